Public Class Dcm_tfinancialyear
    Public dcm As DataControlManager
    Public tableName As String = "tfinancialyear"

    Public Sub New(dcm As DataControlManager,
                   Optional id As Integer = 0)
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

    Public id As Integer

    Public Property fy_id As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fy_id", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fy_id", value, id)
        End Set
    End Property

    Public Property fy_partner As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fy_partner", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fy_partner", value, id)
        End Set
    End Property

    Public Property fy_year As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fy_year", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fy_year", value, id)
        End Set
    End Property

    Public Property fy_begindate
        Get
            Return dcm.DataDcmGet(tableName, "fy_begindate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fy_begindate", value, id)
        End Set
    End Property

    Public Property fy_enddate
        Get
            Return dcm.DataDcmGet(tableName, "fy_enddate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fy_enddate", value, id)
        End Set
    End Property

    Public Property fy_periods As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fy_periods", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fy_periods", value, id)
        End Set
    End Property

    Public Property fy_lastperiod As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fy_lastperiod", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fy_lastperiod", value, id)
        End Set
    End Property

    Public Property fy_reportledger As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fy_reportledger", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fy_reportledger", value, id)
        End Set
    End Property

    Public Property fy_reportyear As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fy_reportyear", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fy_reportyear", value, id)
        End Set
    End Property

    Public Property fy_reportdate
        Get
            Return dcm.DataDcmGet(tableName, "fy_reportdate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fy_reportdate", value, id)
        End Set
    End Property

    Public Property fy_reportsession As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fy_reportsession", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fy_reportsession", value, id)
        End Set
    End Property

    Public Property fy_closed As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "fy_closed", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "fy_closed", value, id)
        End Set
    End Property

    Public Property fy_journal As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fy_journal", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fy_journal", value, id)
        End Set
    End Property

    Public Property fy_programclosed As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "fy_programclosed", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "fy_programclosed", value, id)
        End Set
    End Property

End Class
