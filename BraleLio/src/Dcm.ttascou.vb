''' <summary>
''' Wraps one row of the "ttascou" data held by a DataControlManager as typed properties. The
''' constructor either builds and loads its own manager or borrows one from the caller. Every
''' property then reads or writes through that manager using tableName, its own key string and the
''' id field, and Update hands the table back to DataDcmUpdate.
''' </summary>
Public Class Dcm_ttascou
    Public dcm As DataControlManager
    Public tableName As String = "ttascou"
    Public id As Integer

    ''' <summary>
    ''' With no manager, it creates one for tableName and reads row id, with 0 mapped to 1. With a
    ''' manager, it stores id unchanged, 0 included, and reads nothing.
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

    Public Sub Update(Optional thisId As Integer = 0)
        ' Passes thisId, not the id field, so Update() with no argument sends 0.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


    Public Property tascou_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "tascou_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "tascou_id", value, id)
        End Set
    End Property

    Public Property tascou_task As Integer
        Get
            Return dcm.DataDcmGet(tableName, "tascou_task", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "tascou_task", value, id)
        End Set
    End Property

    Public Property tascou_country As Integer
        Get
            Return dcm.DataDcmGet(tableName, "tascou_country", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "tascou_country", value, id)
        End Set
    End Property

    Public Property tascou_exempted As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "tascou_exempted", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "tascou_exempted", value, id)
        End Set
    End Property

    Public Property tascou_comment As String
        Get
            Return dcm.DataDcmGet(tableName, "tascou_comment", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "tascou_comment", value, id)
        End Set
    End Property

End Class
