''' <summary>
''' Binds one tbillprovision row to typed properties, with all storage handled by a
''' DataControlManager and addressed by tableName and the id field. The constructor either creates
''' that manager and reads the row at once, or adopts a caller's manager and reads nothing. Each
''' getter is one DataDcmGet call and each setter one DataDcmSet call, so values are never held in
''' this class. Update forwards the table to DataDcmUpdate. The row mixes Integer links, Decimal
''' amounts and VAT rates, text, Boolean flags and three untyped date columns.
''' </summary>
Public Class Dcm_tbillprovision
    Public dcm As DataControlManager
    Public tableName As String = "tbillprovision"
    ''' <summary>
    ''' Read on every property access, so assigning it redirects all later gets and sets to another
    ''' row of the same manager without a reload.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' Pass Nothing to get a wrapper that loads its own row, or pass a manager to share state with
    ''' other wrappers built on it.
    ''' </summary>
    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            ' The field initializer has already set tableName to "tbillprovision" before this line
            ' runs.
            Me.dcm = New DataControlManager(tableName)
            ' Only here does 0 mean "use row 1"; New(Nothing, 25) reads row 25, and New(Nothing)
            ' reads row 1.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The only load in the class, keyed by the resolved Me.id.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' With a shared manager no read is made, and id stays as passed, 0 by default.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' thisId defaults to 0, and Me.id is not forwarded, so a call without an argument sends 0 with
    ''' the table name and an empty string.
    ''' </summary>
    Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property billpr_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_id", value, id)
        End Set
    End Property

    Public Property billpr_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_dossier", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_dossier", value, id)
        End Set
    End Property

    Public Property billpr_client As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_client", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_client", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Decimal amount; the getter converts the manager's value to Decimal.
    ''' </summary>
    Public Property billpr_volume As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billpr_volume", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billpr_volume", value, id)
        End Set
    End Property

    Public Property billpr_comment As String
        Get
            Return dcm.DataDcmGet(tableName, "billpr_comment", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "billpr_comment", value, id)
        End Set
    End Property

    Public Property billpr_fiscperiod As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_fiscperiod", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_fiscperiod", value, id)
        End Set
    End Property

    Public Property billpr_periodoption As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_periodoption", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_periodoption", value, id)
        End Set
    End Property

    Public Property billpr_model As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_model", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_model", value, id)
        End Set
    End Property

    Public Property billpr_reference As String
        Get
            Return dcm.DataDcmGet(tableName, "billpr_reference", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "billpr_reference", value, id)
        End Set
    End Property

    Public Property billpr_address As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_address", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_address", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Declared without a type, so it is Object, and the date comes back exactly as DataDcmGet
    ''' returns it, with no conversion.
    ''' </summary>
    Public Property billpr_invoicedate
        Get
            Return dcm.DataDcmGet(tableName, "billpr_invoicedate", id)
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "billpr_invoicedate", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The row holds billpr_vatpct as well as four numbered rates from billpr_vatpct0 to
    ''' billpr_vatpct3, each read and written independently.
    ''' </summary>
    Public Property billpr_vatpct As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billpr_vatpct", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billpr_vatpct", value, id)
        End Set
    End Property

    Public Property billpr_location As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_location", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_location", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag stored next to the VAT rates; nothing in this class links it to them or to
    ''' billpr_vatcode.
    ''' </summary>
    Public Property billpr_novat As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "billpr_novat", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "billpr_novat", value, id)
        End Set
    End Property

    Public Property billpr_vatpct0 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billpr_vatpct0", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billpr_vatpct0", value, id)
        End Set
    End Property

    Public Property billpr_vatpct1 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billpr_vatpct1", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billpr_vatpct1", value, id)
        End Set
    End Property

    Public Property billpr_vatpct2 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billpr_vatpct2", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billpr_vatpct2", value, id)
        End Set
    End Property

    Public Property billpr_vatpct3 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billpr_vatpct3", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billpr_vatpct3", value, id)
        End Set
    End Property

    Public Property billpr_vatcode As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_vatcode", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_vatcode", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Typed Integer, unlike the Boolean flags billpr_novat and billpr_definitive, so the getter
    ''' yields a number rather than True or False.
    ''' </summary>
    Public Property billpr_isbillactivity As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_isbillactivity", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_isbillactivity", value, id)
        End Set
    End Property

    Public Property billpr_filename As String
        Get
            Return dcm.DataDcmGet(tableName, "billpr_filename", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "billpr_filename", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The getter converts the manager's value to Boolean; the setter passes True or False.
    ''' </summary>
    Public Property billpr_definitive As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "billpr_definitive", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "billpr_definitive", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The class never fills the audit columns on its own; createwho, createdate, modifywho and
    ''' modifydate change only through these setters.
    ''' </summary>
    Public Property billpr_createwho As String
        Get
            Return dcm.DataDcmGet(tableName, "billpr_createwho", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "billpr_createwho", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Untyped, like billpr_invoicedate, so the setter forwards any value without conversion.
    ''' </summary>
    Public Property billpr_createdate
        Get
            Return dcm.DataDcmGet(tableName, "billpr_createdate", id)
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "billpr_createdate", value, id)
        End Set
    End Property

    Public Property billpr_modifywho As String
        Get
            Return dcm.DataDcmGet(tableName, "billpr_modifywho", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "billpr_modifywho", value, id)
        End Set
    End Property

    Public Property billpr_modifydate
        Get
            Return dcm.DataDcmGet(tableName, "billpr_modifydate", id)
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "billpr_modifydate", value, id)
        End Set
    End Property

    Public Property billpr_header As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_header", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_header", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The last column; like billpr_header, it is an Integer link stored through the same Get and
    ''' Set calls.
    ''' </summary>
    Public Property billpr_batch As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billpr_batch", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billpr_batch", value, id)
        End Set
    End Property

End Class
