' Presents one row of the tparadd table as properties that delegate to a DataControlManager. The
' constructor sets up the manager and the row id in one of two ways: it creates and loads its own
' manager, or it adopts a shared one without loading. All later property access passes the table
' name, the column name and the id field to that manager.
Imports BrileRio.DataControlManager 'Cette classe utilise la classe manager de la com. De donnees

Public Class Dcm_tparadd
    Public dcm As DataControlManager
    Public tableName As String = "tparadd"
    Public id As Integer
    ''' <summary>
    ''' Example: New(Nothing, 3) creates a manager for tparadd and reads row 3, while New(mgr, 3)
    ''' only records 3 and reads nothing.
    ''' </summary>
    Sub New(ByVal dcm As DataControlManager, Optional id As Integer = 0)
        If (dcm Is Nothing) Then 'Aucun manager ou connexion n'est fourni
            ' Field initialisers have already run, so the table name is available to this
            ' constructor call.
            Me.dcm = New DataControlManager(Me.tableName)
            If (id = 0) Then Me.id = 1 Else Me.id = id 'Utilise par defaut la ligne 1 du dossier si id n'est pas fourni
            Me.dcm.DataDcmRead(Me.id)
        Else 'Connexion de type "webinate" ou Manager deja disponible
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' DataDcmUpdate receives thisId rather than the id field, with 0 when the argument is omitted.
    ''' </summary>
    Sub Update(Optional ByVal thisId As Integer = 0)
        'Permet de mettre a jour une base de donnees
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


Public Property paradd_id As Integer
Get
    paradd_id = dcm.DataDcmGet(tableName, "paradd_id", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "paradd_id", value, id)
End Set
End Property


Public Property paradd_party As Integer
Get
    paradd_party = dcm.DataDcmGet(tableName, "paradd_party", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "paradd_party", value, id)
End Set
End Property


Public Property paradd_order As Integer
Get
    paradd_order = dcm.DataDcmGet(tableName, "paradd_order", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "paradd_order", value, id)
End Set
End Property


Public Property paradd_address As Integer
Get
    paradd_address = dcm.DataDcmGet(tableName, "paradd_address", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "paradd_address", value, id)
End Set
End Property


''' <summary>
''' The manager's value is converted to String when returned.
''' </summary>
Public Property paradd_reference As String
Get
    paradd_reference = dcm.DataDcmGet(tableName, "paradd_reference", id)
End Get
Set (value As String)
    dcm.DataDcmSet(tableName, "paradd_reference", value, id)
End Set
End Property


Public Property paradd_specimen As Integer
Get
    paradd_specimen = dcm.DataDcmGet(tableName, "paradd_specimen", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "paradd_specimen", value, id)
End Set
End Property


Public Property paradd_copy As Integer
Get
    paradd_copy = dcm.DataDcmGet(tableName, "paradd_copy", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "paradd_copy", value, id)
End Set
End Property


Public Property paradd_invoice As Integer
Get
    paradd_invoice = dcm.DataDcmGet(tableName, "paradd_invoice", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "paradd_invoice", value, id)
End Set
End Property


''' <summary>
''' Like every setter here, the value goes to the manager unchanged, with no length or content check
''' in this class.
''' </summary>
Public Property paradd_memo As String
Get
    paradd_memo = dcm.DataDcmGet(tableName, "paradd_memo", id)
End Get
Set (value As String)
    dcm.DataDcmSet(tableName, "paradd_memo", value, id)
End Set
End Property


End Class    
