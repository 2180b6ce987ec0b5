''' <summary>
''' Wraps one row of the tperage table, forwarding each property to a DataControlManager with the
''' table name, column name and current id, and building and reading its own manager only when none
''' is given.
''' </summary>
Public Class Dcm_tperage
    Public dcm As DataControlManager
    Public tableName As String = "tperage"
    Public id As Integer
    ''' <summary>
    ''' Without a manager, id 0 becomes 1 and that row is read; with a manager, the id is stored as
    ''' given and nothing is read.
    ''' </summary>
    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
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
    ''' Passes thisId, default 0, not the id field.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub
    Public Property perage_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "perage_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "perage_id", value, id)
        End Set
    End Property
    Public Property perage_person() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "perage_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "perage_person", value, id)
        End Set
    End Property
    ''' <summary>
    ''' perage_dt and perage_time have no As clause, so they are Object and pass values through
    ''' unconverted.
    ''' </summary>
    Public Property perage_dt()
        Get
            Return dcm.DataDcmGet(tableName, "perage_dt", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "perage_dt", value, id)
        End Set
    End Property
    Public Property perage_time()
        Get
            Return dcm.DataDcmGet(tableName, "perage_time", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "perage_time", value, id)
        End Set
    End Property
    Public Property perage_memo() As String
        Get
            Return dcm.DataDcmGet(tableName, "perage_memo", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "perage_memo", value, id)
        End Set
    End Property
End Class
