''' <summary>
''' Presents one row of the tmutationfin table as typed mf_ properties that read and write through a
''' DataControlManager, which is either built and loaded here or supplied by the caller. The
''' constructor, Update and per-column get/set delegation follow the same pattern as the
''' tmutationbuy wrapper, and nothing is cached between calls.
''' </summary>
Public Class Dcm_tmutationfin

    Public dcm As DataControlManager
    Public tableName As String = "tmutationfin"
    Public id As Integer

    ''' <summary>
    ''' With no manager, it creates one for tmutationfin, treats an id of 0 as row 1 and reads that
    ''' row. With a manager, it shares that manager, keeps id unchanged (0 included) and reads
    ''' nothing.
    ''' </summary>
    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then Me.id = 1 Else Me.id = id
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Sends thisId and not the id field, so Update() with no argument passes 0 whichever row the
    ''' properties address.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property mf_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mf_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mf_id", value, id)
        End Set
    End Property
    Public Property mf_financial As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mf_financial", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mf_financial", value, id)
        End Set
    End Property
    Public Property mf_page As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mf_page", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mf_page", value, id)
        End Set
    End Property
    ''' <summary>
    ''' mf_date is declared Integer, so it is read and written as a number and not as a Date. Any
    ''' date encoding is handled outside this class.
    ''' </summary>
    Public Property mf_date As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mf_date", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mf_date", value, id)
        End Set
    End Property
    Public Property mf_order As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mf_order", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mf_order", value, id)
        End Set
    End Property
    ''' <summary>
    ''' mf_ref and mf_refpay are separate String columns, and each is read and written on its own.
    ''' </summary>
    Public Property mf_ref As String
        Get
            Return dcm.DataDcmGet(tableName, "mf_ref", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "mf_ref", value, id)
        End Set
    End Property
    Public Property mf_refpay As String
        Get
            Return dcm.DataDcmGet(tableName, "mf_refpay", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "mf_refpay", value, id)
        End Set
    End Property
    Public Property mf_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mf_currency", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mf_currency", value, id)
        End Set
    End Property
    ''' <summary>
    ''' mf_rate and the four value columns after it are Decimal. Nothing here links them, so no
    ''' value is scaled by the rate when it is read or set.
    ''' </summary>
    Public Property mf_rate As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mf_rate", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mf_rate", value, id)
        End Set
    End Property
    Public Property mf_ival As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mf_ival", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mf_ival", value, id)
        End Set
    End Property
    Public Property mf_dval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mf_dval", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mf_dval", value, id)
        End Set
    End Property
    Public Property mf_pval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mf_pval", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mf_pval", value, id)
        End Set
    End Property
    Public Property mf_yval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mf_yval", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mf_yval", value, id)
        End Set
    End Property

End Class
