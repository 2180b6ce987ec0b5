''' <summary>
''' Holds a DataControlManager and a row id for tmodelact and forwards reads and writes of its two
''' columns to that manager. Construction decides whether the manager is new and freshly read or
''' borrowed from the caller.
''' </summary>
Public Class Dcm_tmodelact
    Public dcm As DataControlManager
    Public tableName As String = "tmodelact"
    Public id As Integer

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
    ''' Passes thisId, defaulting to 0, instead of id. An empty string is always sent as the third
    ''' argument.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property modact_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "modact_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "modact_id", value, id)
        End Set
    End Property

    Public Property modact_tag() As String
        Get
            Return dcm.DataDcmGet(tableName, "modact_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "modact_tag", value, id)
        End Set
    End Property

End Class
