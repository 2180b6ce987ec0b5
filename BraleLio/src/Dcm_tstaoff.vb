''' <summary>
''' Represents one tstaoff record whose columns are all Integer properties, each converting what
''' DataDcmGet returns and forwarding new values to DataDcmSet with tableName and id. A caller
''' either passes an existing DataControlManager, which is used as is, or passes Nothing so the
''' constructor creates one and calls DataDcmRead with the id.
''' </summary>
Public Class Dcm_tstaoff

    Public dcm As DataControlManager
    Public tableName As String = "tstaoff"

    Public id As Integer

    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' New(Nothing) reads id 1 because 0 is replaced; New(Nothing, 3) reads id 3.
            If id = 0 Then Me.id = 1 Else Me.id = id
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If

    End Sub

    ''' <summary>
    ''' thisId defaults to 0 and is sent instead of the id field.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property staoff_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "staoff_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "staoff_id", value, id)
        End Set
    End Property
    Public Property staoff_staff As Integer
        Get
            Return dcm.DataDcmGet(tableName, "staoff_staff", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "staoff_staff", value, id)
        End Set
    End Property
    Public Property staoff_office As Integer
        Get
            Return dcm.DataDcmGet(tableName, "staoff_office", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "staoff_office", value, id)
        End Set
    End Property
    Public Property staoff_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "staoff_ledger", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "staoff_ledger", value, id)
        End Set
    End Property
    Public Property staoff_access As Integer
        Get
            Return dcm.DataDcmGet(tableName, "staoff_access", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "staoff_access", value, id)
        End Set
    End Property
End Class
