''' <summary>
''' Reads and writes the lo_ columns of one tlock row through a DataControlManager. The object
''' stores only the manager, the table name and the row id. Every property access goes through the
''' manager with those values.
''' </summary>
Public Class Dcm_tlock
    Public dcm As DataControlManager
    ''' <summary>
    ''' The field initializer runs before the constructor body, which is why New
    ''' DataControlManager(tableName) receives "tlock". If this were assigned later, the private
    ''' manager would be built with Nothing.
    ''' </summary>
    Public tableName As String = "tlock"
    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' For example, New Dcm_tlock(Nothing) leaves id at 1 and reads row 1, while New
            ' Dcm_tlock(Nothing, 7) reads row 7.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The optional thisId is independent of the id the properties use. Callers who want the same
    ''' row must pass it explicitly.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property lo_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "lo_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "lo_id", value, id)
        End Set
    End Property

    Public Property lo_userid() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "lo_userid", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "lo_userid", value, id)
        End Set
    End Property

    Public Property lo_prognr() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "lo_prognr", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "lo_prognr", value, id)
        End Set
    End Property

    Public Property lo_recid() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "lo_recid", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "lo_recid", value, id)
        End Set
    End Property

    Public Property lo_type() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "lo_type", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "lo_type", value, id)
        End Set
    End Property

End Class
