''' <summary>
''' Reads and writes eight tfacqur columns for one row key through a DataControlManager, each
''' property sending the table name, its column name and the id field. When New gets no manager, it
''' makes one for this table and reads the row, turning id 0 into 1. When it gets one, it shares it,
''' reads nothing and keeps id as passed. Update ignores the id field and uses only the key handed
''' to it.
''' </summary>
Public Class Dcm_tfacqur
Public dcm As DataControlManager
Public tableName As String = "tfacqur"
Public id As Integer
Public Sub New(dcm As DataControlManager, Optional ByVal id As Integer = 0)
    If (dcm Is Nothing) Then
        Me.dcm = New DataControlManager(tableName)
        If (id = 0) Then
            Me.id = 1
        Else
            Me.id = id
        End If
        Me.dcm.DataDcmRead(Me.id)
    Else
        Me.dcm = dcm
        Me.id = id
    End If
End Sub
''' <summary>
''' For example, after New(Nothing, 5), Update() still sends key 0, while Update(5) sends key 5,
''' matching the row read in New.
''' </summary>
Public Sub Update(Optional ByVal thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
End Sub
Public Property facqur_id As Integer
    Get
        Return dcm.DataDcmGet(tableName, "facqur_id", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "facqur_id", (value), (Id))
    End Set
End Property
Public Property facqur_ridkid As Integer
    Get
        Return dcm.DataDcmGet(tableName, "facqur_ridkid", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "facqur_ridkid", (value), (Id))
    End Set
End Property
Public Property facqur_ridboy As Integer
    Get
        Return dcm.DataDcmGet(tableName, "facqur_ridboy", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "facqur_ridboy", (value), (Id))
    End Set
End Property
Public Property facqur_typcat As Integer
    Get
        Return dcm.DataDcmGet(tableName, "facqur_typcat", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "facqur_typcat", (value), (Id))
    End Set
End Property
''' <summary>
''' facqur_valfax and facqur_fotvat are Decimal while the other columns here are Integer, so each
''' Return converts its result to the matching type.
''' </summary>
Public Property facqur_valfax As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "facqur_valfax", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "facqur_valfax", (value), (Id))
    End Set
End Property
Public Property facqur_fotvat As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "facqur_fotvat", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "facqur_fotvat", (value), (Id))
    End Set
End Property
Public Property facqur_officep As Integer
    Get
        Return dcm.DataDcmGet(tableName, "facqur_officep", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "facqur_officep", (value), (Id))
    End Set
End Property
Public Property facqur_exempted As Integer
    Get
        Return dcm.DataDcmGet(tableName, "facqur_exempted", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "facqur_exempted", (value), (Id))
    End Set
End Property
End Class
