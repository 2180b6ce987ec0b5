''' <summary>
''' Exposes the four columns of one tholiday row through a DataControlManager, building and reading
''' its own manager for row 1 or the given id when none is passed, and otherwise reusing the
''' caller's manager and id without reading.
''' </summary>
Public Class Dcm_tholiday
    Public dcm As DataControlManager
    Public tableName As String
    Public id As Integer
    Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        tableName = "tholiday"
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
    Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property hol_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hol_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hol_id", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object rather than Date, so the value comes back unconverted and Nothing is accepted on set.
    ''' </summary>
    Public Property hol_date As Object
        Get
            Return dcm.DataDcmGet(tableName, "hol_date", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "hol_date", value, id)
        End Set
    End Property
    Public Property hol_what As String
        Get
            Return dcm.DataDcmGet(tableName, "hol_what", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hol_what", value, id)
        End Set
    End Property
    Public Property hol_legal As Boolean
        Get
            ' Any conversion to the declared Boolean happens on return, so an unconvertible value
            ' raises here.
            Return dcm.DataDcmGet(tableName, "hol_legal", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "hol_legal", value, id)
        End Set
    End Property
End Class
