''' <summary>
''' Maps one row of the "tyeardiary" data in a DataControlManager onto typed properties: Integer
''' fields and four Decimal balances. The constructor either loads its own manager or reuses a
''' caller's. Each property reads or writes through DataDcmGet or DataDcmSet with tableName, a key
''' string and the id field, and Update forwards to DataDcmUpdate. No value is cached, so every read
''' calls the manager.
''' </summary>
Public Class Dcm_tyeardiary
    Public dcm As DataControlManager
    ''' <summary>
    ''' Assigned before the constructor body runs, so the manager created there is built for
    ''' "tyeardiary".
    ''' </summary>
    Public tableName As String = "tyeardiary"
    ''' <summary>
    ''' Every property uses this row index. It can be reassigned later, but no new DataDcmRead
    ''' follows.
    ''' </summary>
    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                ' New Dcm_tyeardiary(Nothing) and New Dcm_tyeardiary(Nothing, 1) both load row 1.
                Me.id = 1
            Else
                Me.id = id
            End If
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' A supplied manager is used as is, with no read, so its current contents for this
            ' table decide what the properties return.
            Me.id = id
        End If
    End Sub

    Public Sub Update(Optional thisId As Integer = 0)
        ' The row sent is thisId, 0 unless given, not the id field.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


    Public Property yd_id As Integer
        Get
            ' The result of DataDcmGet is converted to Integer on return, so an unconvertible
            ' stored value throws here.
            Return dcm.DataDcmGet(tableName, "yd_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "yd_id", value, id)
        End Set
    End Property

    Public Property yd_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "yd_partner", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "yd_partner", value, id)
        End Set
    End Property

    Public Property yd_financialyear As Integer
        Get
            Return dcm.DataDcmGet(tableName, "yd_financialyear", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "yd_financialyear", value, id)
        End Set
    End Property

    Public Property yd_diary As Integer
        Get
            Return dcm.DataDcmGet(tableName, "yd_diary", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "yd_diary", value, id)
        End Set
    End Property

    Public Property yd_pagediary As Integer
        Get
            Return dcm.DataDcmGet(tableName, "yd_pagediary", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "yd_pagediary", value, id)
        End Set
    End Property

    Public Property yd_pageperiod As Integer
        Get
            Return dcm.DataDcmGet(tableName, "yd_pageperiod", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "yd_pageperiod", value, id)
        End Set
    End Property

    Public Property yd_lstdoc As Integer
        Get
            Return dcm.DataDcmGet(tableName, "yd_lstdoc", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "yd_lstdoc", value, id)
        End Set
    End Property

    Public Property yd_lstsession As Integer
        Get
            Return dcm.DataDcmGet(tableName, "yd_lstsession", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "yd_lstsession", value, id)
        End Set
    End Property

    Public Property yd_lstperiod As Integer
        Get
            Return dcm.DataDcmGet(tableName, "yd_lstperiod", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "yd_lstperiod", value, id)
        End Set
    End Property

    ''' <summary>
    ''' yd_balanceend is its own key: setting yd_balancebegin, yd_balancemut or yd_balancemutd
    ''' doesn't change it here, so any total must be set by the caller.
    ''' </summary>
    Public Property yd_balancebegin As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "yd_balancebegin", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "yd_balancebegin", value, id)
        End Set
    End Property

    Public Property yd_balancemut As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "yd_balancemut", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "yd_balancemut", value, id)
        End Set
    End Property

    Public Property yd_balancemutd As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "yd_balancemutd", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "yd_balancemutd", value, id)
        End Set
    End Property

    Public Property yd_balanceend As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "yd_balanceend", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "yd_balanceend", value, id)
        End Set
    End Property

End Class
