''' <summary>
''' Exposes the three columns of one thotlib row through a DataControlManager, creating one and
''' reading row 1 or the given id when none is passed, and otherwise using the caller's manager and
''' id as given without a read.
''' </summary>
Public Class Dcm_thotlib
    Public dcm As DataControlManager
    Public tableName As String
    Public id As Integer
    Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        tableName = "thotlib"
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
    ''' Sends its own argument, 0 by default, not the id field.
    ''' </summary>
    Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property hot_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hot_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hot_id", value, id)
        End Set
    End Property
    ''' <summary>
    ''' hot_tag and hot_bag are separate String columns, each read or written through its own
    ''' literal.
    ''' </summary>
    Public Property hot_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "hot_tag", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hot_tag", value, id)
        End Set
    End Property
    Public Property hot_bag As String
        Get
            Return dcm.DataDcmGet(tableName, "hot_bag", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hot_bag", value, id)
        End Set
    End Property
End Class
