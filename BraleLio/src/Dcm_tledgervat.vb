''' <summary>
''' Maps the three lv_ columns of tledgervat onto typed properties. Every get and set goes to the
''' shared or privately created DataControlManager, using tableName and the id field, so this class
''' keeps no column values of its own.
''' </summary>
Public Class Dcm_tledgervat
    Public dcm As DataControlManager
    Public tableName As String = "tledgervat"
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
    ''' Sends thisId, not the id field. A bare Update() therefore passes 0, whichever row the
    ''' properties address, and the third argument is always an empty string.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property lv_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "lv_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "lv_id", value, id)
        End Set
    End Property

    Public Property lv_tag() As String
        Get
            Return dcm.DataDcmGet(tableName, "lv_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "lv_tag", value, id)
        End Set
    End Property

    Public Property lv_code() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "lv_code", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "lv_code", value, id)
        End Set
    End Property

End Class
