''' <summary>
''' Gives access to one row of the tledgertype table through a DataControlManager. The constructor
''' either builds its own manager and reads a row, or borrows a manager the caller passes in. Each
''' property then reads or writes one column through that manager, keyed by id.
''' </summary>
Public Class Dcm_tledgertype
    Public dcm As DataControlManager
    Public tableName As String = "tledgertype"
    Public id As Integer

    ''' <summary>
    ''' Passing Nothing creates a private manager, turns id 0 into 1 and reads that row. Passing a
    ''' manager keeps id exactly as given, even 0, and reads nothing, so the caller's manager must
    ''' already hold the row.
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
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property lt_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "lt_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "lt_id", value, id)
        End Set
    End Property

    Public Property lt_tag() As String
        Get
            Return dcm.DataDcmGet(tableName, "lt_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "lt_tag", value, id)
        End Set
    End Property

    Public Property lt_code() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "lt_code", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "lt_code", value, id)
        End Set
    End Property

End Class
