Public Class Dcm_tfinancial
    Public dcm As DataControlManager
    Public tableName As String = "tfinancial"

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

    Public Property fi_id As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fi_id", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fi_id", value, id)
        End Set
    End Property

    Public Property fi_yeardiary As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fi_yeardiary", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fi_yeardiary", value, id)
        End Set
    End Property

    Public Property fi_bookdate As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fi_bookdate", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fi_bookdate", value, id)
        End Set
    End Property

    Public Property fi_number As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fi_number", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fi_number", value, id)
        End Set
    End Property

    Public Property fi_date As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fi_date", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fi_date", value, id)
        End Set
    End Property

    Public Property fi_period As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fi_period", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fi_period", value, id)
        End Set
    End Property

    Public Property fi_session As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fi_session", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fi_session", value, id)
        End Set
    End Property

    Public Property fi_dbval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_dbval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_dbval", value, id)
        End Set
    End Property

    Public Property fi_deval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_deval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_deval", value, id)
        End Set
    End Property

    Public Property fi_dcr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_dcr", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_dcr", value, id)
        End Set
    End Property

    Public Property fi_ddb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_ddb", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_ddb", value, id)
        End Set
    End Property

    Public Property fi_dtot As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_dtot", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_dtot", value, id)
        End Set
    End Property

    Public Property fi_pbval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_pbval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_pbval", value, id)
        End Set
    End Property

    Public Property fi_peval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_peval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_peval", value, id)
        End Set
    End Property

    Public Property fi_pcr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_pcr", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_pcr", value, id)
        End Set
    End Property

    Public Property fi_pdb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_pdb", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_pdb", value, id)
        End Set
    End Property

    Public Property fi_ptot As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_ptot", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_ptot", value, id)
        End Set
    End Property

    Public Property fi_ybval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_ybval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_ybval", value, id)
        End Set
    End Property

    Public Property fi_yeval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_yeval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_yeval", value, id)
        End Set
    End Property

    Public Property fi_ycr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_ycr", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_ycr", value, id)
        End Set
    End Property

    Public Property fi_ydb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_ydb", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_ydb", value, id)
        End Set
    End Property

    Public Property fi_ytot As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fi_ytot", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fi_ytot", value, id)
        End Set
    End Property

    Public Property fi_processed As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fi_processed", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fi_processed", value, id)
        End Set
    End Property

    Public Property fi_vatprocessed As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fi_vatprocessed", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fi_vatprocessed", value, id)
        End Set
    End Property

    Public Property fi_createwho As String
        Get
            Return dcm.DataDcmGet(tableName, "fi_createwho", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fi_createwho", value, id)
        End Set
    End Property

    Public Property fi_createdate As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fi_createdate", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fi_createdate", value, id)
        End Set
    End Property

    Public Property fi_modifywho As String
        Get
            Return dcm.DataDcmGet(tableName, "fi_modifywho", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fi_modifywho", value, id)
        End Set
    End Property

    Public Property fi_modifydate As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fi_modifydate", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fi_modifydate", value, id)
        End Set
    End Property

End Class
