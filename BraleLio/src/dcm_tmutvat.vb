' Maps the columns of one tmutvat row onto properties that read and write through a
' DataControlManager. The constructor either creates and loads a manager for this table or reuses
' one handed in. Every getter then calls DataDcmGet and every setter calls DataDcmSet with the
' table name, the column name and the id field. Update passes its own row argument to
' DataDcmUpdate.
Imports BrileRio.DataControlManager 'Cette classe utilise la classe manager de la com. De donnees

Public Class Dcm_tmutvat
    Public dcm As DataControlManager
    Public tableName As String = "tmutvat"
    Public id As Integer
    ''' <summary>
    ''' Example: New(Nothing, 0) and New(Nothing) both load row 1, while New(shared, 0) addresses
    ''' row 0 without loading anything.
    ''' </summary>
    Sub New(ByVal dcm As DataControlManager, Optional id As Integer = 0)
        If (dcm Is Nothing) Then 'Aucun manager ou connexion n'est fourni
            Me.dcm = New DataControlManager(Me.tableName)
            If (id = 0) Then Me.id = 1 Else Me.id = id 'Utilise par defaut la ligne 1 du dossier si id n'est pas fourni
            ' Only the branch that owns the manager reads, and the row read is Me.id after the
            ' 0-to-1 remap.
            Me.dcm.DataDcmRead(Me.id)
        Else 'Connexion de type "webinate" ou Manager deja disponible
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' The row written is chosen by thisId, separately from id, so an instance built for row 5
    ''' still sends 0 unless 5 is passed.
    ''' </summary>
    Sub Update(Optional ByVal thisId As Integer = 0)
        'Permet de mettre a jour une base de donnees
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


''' <summary>
''' Nothing here treats the key column specially; assigning mv_id sends the new value to the manager
''' like any other column.
''' </summary>
Public Property mv_id As Integer
Get
    mv_id = dcm.DataDcmGet(tableName, "mv_id", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mv_id", value, id)
End Set
End Property


Public Property mv_period As Integer
Get
    mv_period = dcm.DataDcmGet(tableName, "mv_period", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mv_period", value, id)
End Set
End Property


Public Property mv_header As Integer
Get
    mv_header = dcm.DataDcmGet(tableName, "mv_header", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mv_header", value, id)
End Set
End Property


Public Property mv_mut As Integer
Get
    mv_mut = dcm.DataDcmGet(tableName, "mv_mut", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mv_mut", value, id)
End Set
End Property


Public Property mv_itemvat As Integer
Get
    mv_itemvat = dcm.DataDcmGet(tableName, "mv_itemvat", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mv_itemvat", value, id)
End Set
End Property


Public Property mv_pct As Decimal
Get
    mv_pct = dcm.DataDcmGet(tableName, "mv_pct", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "mv_pct", value, id)
End Set
End Property


''' <summary>
''' mv_db and mv_cr are separate Decimal columns, and each setter writes only its own column, so
''' nothing in this class ties the two together.
''' </summary>
Public Property mv_db As Decimal
Get
    mv_db = dcm.DataDcmGet(tableName, "mv_db", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "mv_db", value, id)
End Set
End Property


Public Property mv_cr As Decimal
Get
    mv_cr = dcm.DataDcmGet(tableName, "mv_cr", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "mv_cr", value, id)
End Set
End Property


Public Property mv_partner As Integer
Get
    mv_partner = dcm.DataDcmGet(tableName, "mv_partner", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mv_partner", value, id)
End Set
End Property


Public Property mv_financialyear As Integer
Get
    mv_financialyear = dcm.DataDcmGet(tableName, "mv_financialyear", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mv_financialyear", value, id)
End Set
End Property


Public Property mv_fheader As Integer
Get
    mv_fheader = dcm.DataDcmGet(tableName, "mv_fheader", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mv_fheader", value, id)
End Set
End Property


Public Property mv_fmut As Integer
Get
    mv_fmut = dcm.DataDcmGet(tableName, "mv_fmut", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mv_fmut", value, id)
End Set
End Property


''' <summary>
''' Typed Integer, so a value read for this column is converted to Integer on return.
''' </summary>
Public Property mv_defintif As Integer
Get
    mv_defintif = dcm.DataDcmGet(tableName, "mv_defintif", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mv_defintif", value, id)
End Set
End Property


End Class    
