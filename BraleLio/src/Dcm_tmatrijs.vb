''' <summary>
''' Wraps a tmatrijs row whose columns mix Integer references and String text. The constructor
''' settles which DataControlManager and row the object uses. After that, each property is a thin
''' pass-through: reading calls DataDcmGet and writing calls DataDcmSet, each with tableName, a
''' column name and id. Update hands the table name and a caller-chosen id to DataDcmUpdate.
''' </summary>
Public Class Dcm_tmatrijs
    Public dcm As DataControlManager
    ''' <summary>
    ''' Public and mutable. Every property call reads this field, so reassigning it after
    ''' construction points later gets and sets at a different table name in the same manager.
    ''' </summary>
    Public tableName As String = "tmatrijs"
    Public id As Integer

    ''' <summary>
    ''' Id 0 is treated as 1 only when no manager is supplied. With a supplied manager, id 0 is kept
    ''' and used as-is in every get and set.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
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
    ''' thisId defaults to 0 and is not taken from the id field, so the row passed to DataDcmUpdate
    ''' can differ from the row the properties address.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property mat_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mat_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mat_id", value, id)
        End Set
    End Property

    ''' <summary>
    ''' mat_ridkid, mat_ridmam and mat_ridgex are three separate Integer columns, each read and
    ''' written independently with the same id.
    ''' </summary>
    Public Property mat_ridkid() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mat_ridkid", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mat_ridkid", value, id)
        End Set
    End Property

    Public Property mat_ridmam() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mat_ridmam", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mat_ridmam", value, id)
        End Set
    End Property

    Public Property mat_ridgex() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mat_ridgex", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mat_ridgex", value, id)
        End Set
    End Property

    Public Property mat_tag() As String
        Get
            Return dcm.DataDcmGet(tableName, "mat_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "mat_tag", value, id)
        End Set
    End Property

    Public Property mat_typdoc() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mat_typdoc", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mat_typdoc", value, id)
        End Set
    End Property

    ''' <summary>
    ''' mat_namdoc and mat_namhed return whatever DataDcmGet yields for these columns, returned as
    ''' String.
    ''' </summary>
    Public Property mat_namdoc() As String
        Get
            Return dcm.DataDcmGet(tableName, "mat_namdoc", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "mat_namdoc", value, id)
        End Set
    End Property

    Public Property mat_namhed() As String
        Get
            Return dcm.DataDcmGet(tableName, "mat_namhed", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "mat_namhed", value, id)
        End Set
    End Property

    Public Property mat_tip() As String
        Get
            Return dcm.DataDcmGet(tableName, "mat_tip", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "mat_tip", value, id)
        End Set
    End Property

    Public Property mat_typmap() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mat_typmap", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mat_typmap", value, id)
        End Set
    End Property

End Class
