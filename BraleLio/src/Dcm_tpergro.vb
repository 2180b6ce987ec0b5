''' <summary>
''' Wraps one row of the tpergro table, forwarding each property to a DataControlManager with the
''' table name, column name and current id; it creates and reads its own manager only when the
''' caller passes none.
''' </summary>
Public Class Dcm_tpergro
    Public dcm As DataControlManager
    Public tableName As String = "tpergro"
    Public id As Integer
    ''' <summary>
    ''' New(Nothing) reads row 1, New(Nothing, 3) reads row 3, and New(m, 3) reads nothing and stays
    ''' on row 3.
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
    ''' Sends thisId, default 0, rather than the id field.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub
    Public Property pergro_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pergro_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pergro_id", value, id)
        End Set
    End Property
    Public Property pergro_person() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pergro_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pergro_person", value, id)
        End Set
    End Property
    Public Property pergro_order() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pergro_order", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pergro_order", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Integer columns read and written one at a time; nothing here keeps order or group values
    ''' consistent across rows.
    ''' </summary>
    Public Property pergro_group() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pergro_group", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pergro_group", value, id)
        End Set
    End Property
End Class
