' Gives typed access to the tpal table's columns for a single row through a DataControlManager.
' The constructor either makes and loads its own manager for this table or takes one from the
' caller. Each property forwards to DataDcmGet or DataDcmSet with the table name, the column name
' and the id field.
Imports BrileRio.DataControlManager 'Cette classe utilise la classe manager de la com. De donnees

Public Class Dcm_tpal
    Public dcm As DataControlManager
    Public tableName As String = "tpal"
    Public id As Integer
    Sub New(ByVal dcm As DataControlManager, Optional id As Integer = 0)
        If (dcm Is Nothing) Then 'Aucun manager ou connexion n'est fourni
            Me.dcm = New DataControlManager(Me.tableName)
            If (id = 0) Then Me.id = 1 Else Me.id = id 'Utilise par defaut la ligne 1 du dossier si id n'est pas fourni
            ' The row loaded is the final Me.id, so New(Nothing) loads row 1.
            Me.dcm.DataDcmRead(Me.id)
        Else 'Connexion de type "webinate" ou Manager deja disponible
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' thisId defaults to 0 and is not taken from the id field.
    ''' </summary>
    Sub Update(Optional ByVal thisId As Integer = 0)
        'Permet de mettre a jour une base de donnees
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


Public Property pal_id As Integer
Get
    pal_id = dcm.DataDcmGet(tableName, "pal_id", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "pal_id", value, id)
End Set
End Property


Public Property pal_dossier As Integer
Get
    pal_dossier = dcm.DataDcmGet(tableName, "pal_dossier", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "pal_dossier", value, id)
End Set
End Property


Public Property pal_footer As String
Get
    pal_footer = dcm.DataDcmGet(tableName, "pal_footer", id)
End Get
Set (value As String)
    dcm.DataDcmSet(tableName, "pal_footer", value, id)
End Set
End Property


''' <summary>
''' Typed Object, so the manager's value is returned and passed on with no conversion, and the
''' caller must cast it itself.
''' </summary>
Public Property pal_date As Object
Get
    pal_date = dcm.DataDcmGet(tableName, "pal_date", id)
End Get
Set (value As Object)
    dcm.DataDcmSet(tableName, "pal_date", value, id)
End Set
End Property


Public Property pal_modules As String
Get
    pal_modules = dcm.DataDcmGet(tableName, "pal_modules", id)
End Get
Set (value As String)
    dcm.DataDcmSet(tableName, "pal_modules", value, id)
End Set
End Property


Public Property pal_maxpc As Integer
Get
    pal_maxpc = dcm.DataDcmGet(tableName, "pal_maxpc", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "pal_maxpc", value, id)
End Set
End Property


''' <summary>
''' Boolean properties rely on the manager's value converting to Boolean; under VB rules a numeric 0
''' becomes False and any other number becomes True.
''' </summary>
Public Property pal_isupdating As Boolean
Get
    pal_isupdating = dcm.DataDcmGet(tableName, "pal_isupdating", id)
End Get
Set (value As Boolean)
    dcm.DataDcmSet(tableName, "pal_isupdating", value, id)
End Set
End Property


Public Property pal_serial As Boolean
Get
    pal_serial = dcm.DataDcmGet(tableName, "pal_serial", id)
End Get
Set (value As Boolean)
    dcm.DataDcmSet(tableName, "pal_serial", value, id)
End Set
End Property


End Class    
