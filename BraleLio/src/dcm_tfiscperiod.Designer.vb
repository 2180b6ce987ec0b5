Public Class Dcm_tfiscperiod
    Public dcm As DataControlManager
    Public tableName As String = "tfiscperiod"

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

    Public Property fp_id As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fp_id", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fp_id", value, id)
        End Set
    End Property

    Public Property fp_financialyear As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fp_financialyear", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fp_financialyear", value, id)
        End Set
    End Property

    Public Property fp_period As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fp_period", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fp_period", value, id)
        End Set
    End Property

    Public Property fp_startdate
        Get
            Return dcm.DataDcmGet(tableName, "fp_startdate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fp_startdate", value, id)
        End Set
    End Property

    Public Property fp_enddate
        Get
            Return dcm.DataDcmGet(tableName, "fp_enddate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fp_enddate", value, id)
        End Set
    End Property

    Public Property fp_closed As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "fp_closed", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "fp_closed", value, id)
        End Set
    End Property

    Public Property fp_vatperiod As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fp_vatperiod", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fp_vatperiod", value, id)
        End Set
    End Property

    Public Property fp_vatdate
        Get
            Return dcm.DataDcmGet(tableName, "fp_vatdate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fp_vatdate", value, id)
        End Set
    End Property

    Public Property fp_vatdateclosed
        Get
            Return dcm.DataDcmGet(tableName, "fp_vatdateclosed", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fp_vatdateclosed", value, id)
        End Set
    End Property

End Class
