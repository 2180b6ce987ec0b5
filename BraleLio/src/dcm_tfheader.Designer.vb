Public Class Dcm_tfheader
    Public dcm As DataControlManager
    Public tableName As String = "tfheader"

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

    Public Property fh_id As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fh_id", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fh_id", value, id)
        End Set
    End Property

    Public Property fh_partner As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fh_partner", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fh_partner", value, id)
        End Set
    End Property

    Public Property fh_financialyear As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fh_financialyear", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fh_financialyear", value, id)
        End Set
    End Property

    Public Property fh_diary As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fh_diary", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fh_diary", value, id)
        End Set
    End Property

    Public Property fh_yeardiary As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fh_yeardiary", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fh_yeardiary", value, id)
        End Set
    End Property

    Public Property fh_bookdate
        Get
            Return dcm.DataDcmGet(tableName, "fh_bookdate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fh_bookdate", value, id)
        End Set
    End Property

    Public Property fh_number As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fh_number", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fh_number", value, id)
        End Set
    End Property

    Public Property fh_date
        Get
            Return dcm.DataDcmGet(tableName, "fh_date", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fh_date", value, id)
        End Set
    End Property

    Public Property fh_period As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fh_period", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fh_period", value, id)
        End Set
    End Property

    Public Property fh_session As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fh_session", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fh_session", value, id)
        End Set
    End Property

    Public Property fh_dbval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fh_dbval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fh_dbval", value, id)
        End Set
    End Property

    Public Property fh_deval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fh_deval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fh_deval", value, id)
        End Set
    End Property

    Public Property fh_dcr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fh_dcr", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fh_dcr", value, id)
        End Set
    End Property

    Public Property fh_ddb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fh_ddb", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fh_ddb", value, id)
        End Set
    End Property

    Public Property fh_dtot As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fh_dtot", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fh_dtot", value, id)
        End Set
    End Property

    Public Property fh_cbval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fh_cbval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fh_cbval", value, id)
        End Set
    End Property

    Public Property fh_ceval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fh_ceval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fh_ceval", value, id)
        End Set
    End Property

    Public Property fh_ccr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fh_ccr", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fh_ccr", value, id)
        End Set
    End Property

    Public Property fh_cdb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fh_cdb", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fh_cdb", value, id)
        End Set
    End Property

    Public Property fh_ctot As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fh_ctot", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fh_ctot", value, id)
        End Set
    End Property

    Public Property fh_processed As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "fh_processed", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "fh_processed", value, id)
        End Set
    End Property

    Public Property fh_vatprocessed As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "fh_vatprocessed", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "fh_vatprocessed", value, id)
        End Set
    End Property

    Public Property fh_createwho As String
        Get
            Return dcm.DataDcmGet(tableName, "fh_createwho", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fh_createwho", value, id)
        End Set
    End Property

    Public Property fh_createdate
        Get
            Return dcm.DataDcmGet(tableName, "fh_createdate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fh_createdate", value, id)
        End Set
    End Property

    Public Property fh_modifywho As String
        Get
            Return dcm.DataDcmGet(tableName, "fh_modifywho", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fh_modifywho", value, id)
        End Set
    End Property

    Public Property fh_modifydate
        Get
            Return dcm.DataDcmGet(tableName, "fh_modifydate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fh_modifydate", value, id)
        End Set
    End Property

    Public Property fh_datetime
        Get
            Return dcm.DataDcmGet(tableName, "fh_datetime", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fh_datetime", value, id)
        End Set
    End Property

    Public Property fh_batch As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fh_batch", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fh_batch", value, id)
        End Set
    End Property

End Class
