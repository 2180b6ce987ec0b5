' Exposes the tmutq table's columns for one row as properties backed by a DataControlManager.
' Construction decides whether the object owns a fresh manager loaded with one row or shares a
' caller's manager. Afterwards, each property call forwards the table name, the column name and id
' to that manager.
Imports BrileRio.DataControlManager 'Cette classe utilise la classe manager de la com. De donnees

Public Class Dcm_tmutq
    Public dcm As DataControlManager
    Public tableName As String = "tmutq"
    Public id As Integer
    Sub New(ByVal dcm As DataControlManager, Optional id As Integer = 0)
        If (dcm Is Nothing) Then 'Aucun manager ou connexion n'est fourni
            ' The manager is created with this table's name, which is already set because field
            ' initialisers run before the constructor body.
            Me.dcm = New DataControlManager(Me.tableName)
            If (id = 0) Then Me.id = 1 Else Me.id = id 'Utilise par defaut la ligne 1 du dossier si id n'est pas fourni
            Me.dcm.DataDcmRead(Me.id)
        Else 'Connexion de type "webinate" ou Manager deja disponible
            Me.dcm = dcm
            ' With a supplied manager, an omitted id stays 0 rather than becoming 1.
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' thisId, not the id field, picks the row for DataDcmUpdate, and with no argument that row is
    ''' 0.
    ''' </summary>
    Sub Update(Optional ByVal thisId As Integer = 0)
        'Permet de mettre a jour une base de donnees
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


Public Property mq_id As Integer
Get
    mq_id = dcm.DataDcmGet(tableName, "mq_id", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mq_id", value, id)
End Set
End Property


Public Property mq_header As Integer
Get
    mq_header = dcm.DataDcmGet(tableName, "mq_header", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mq_header", value, id)
End Set
End Property


Public Property mq_mut As Integer
Get
    mq_mut = dcm.DataDcmGet(tableName, "mq_mut", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mq_mut", value, id)
End Set
End Property


Public Property mq_period As Integer
Get
    mq_period = dcm.DataDcmGet(tableName, "mq_period", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mq_period", value, id)
End Set
End Property


Public Property mq_year As Integer
Get
    mq_year = dcm.DataDcmGet(tableName, "mq_year", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mq_year", value, id)
End Set
End Property


Public Property mq_itemquarter As Integer
Get
    mq_itemquarter = dcm.DataDcmGet(tableName, "mq_itemquarter", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mq_itemquarter", value, id)
End Set
End Property


Public Property mq_client As Integer
Get
    mq_client = dcm.DataDcmGet(tableName, "mq_client", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mq_client", value, id)
End Set
End Property


''' <summary>
''' Typed Decimal rather than Integer, so a fractional value read from the manager keeps its
''' decimals.
''' </summary>
Public Property mq_dbcr As Decimal
Get
    mq_dbcr = dcm.DataDcmGet(tableName, "mq_dbcr", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "mq_dbcr", value, id)
End Set
End Property


End Class    
