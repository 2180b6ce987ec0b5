''' <summary>
''' Presents one tbillperiod row as typed properties on top of a DataControlManager, using the table
''' name and the id field as the address. The constructor either creates and loads its own manager
''' or shares a supplied one without loading. Getters call DataDcmGet and setters call DataDcmSet,
''' and Update forwards to DataDcmUpdate. The columns hold Integer references to session, fiscal
''' period, models and diaries, two Boolean flags and an untyped invoice date.
''' </summary>
Public Class Dcm_tbillperiod
    Public dcm As DataControlManager
    Public tableName As String = "tbillperiod"
    ''' <summary>
    ''' Each accessor reads this when called, so reassigning it switches every property to another
    ''' row in the same manager.
    ''' </summary>
    Public id As Integer

    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            ' tableName is already "tbillperiod" here, since field initializers run before this
            ' body.
            Me.dcm = New DataControlManager(tableName)
            ' The 0-to-1 substitution applies only to self-built managers: New(Nothing) reads row
            ' 1, and New(Nothing, 3) reads row 3.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The load uses the resolved Me.id, not the raw parameter.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' No read is made with a shared manager, and id 0 is kept if none was given.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Passes thisId, 0 by default, with the table name and an empty string; the id field is not
    ''' sent.
    ''' </summary>
    Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property billp_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_id", value, id)
        End Set
    End Property

    Public Property billp_billsession As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_billsession", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_billsession", value, id)
        End Set
    End Property

    Public Property billp_fiscperiod As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_fiscperiod", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_fiscperiod", value, id)
        End Set
    End Property

    Public Property billp_periodoption As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_periodoption", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_periodoption", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Declared without a type, so it is Object: the value returned by DataDcmGet passes through
    ''' unconverted, and any value can be assigned.
    ''' </summary>
    Public Property billp_invoicedate
        Get
            Return dcm.DataDcmGet(tableName, "billp_invoicedate", id)
        End Get
        Set(value)
            ' The untyped setter forwards the value as received, without the conversion the typed
            ' setters perform.
            dcm.DataDcmSet(tableName, "billp_invoicedate", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Boolean flags convert the manager's value to Boolean in the getter and pass True or False in
    ''' the setter.
    ''' </summary>
    Public Property billp_exclude As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "billp_exclude", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "billp_exclude", value, id)
        End Set
    End Property

    Public Property billp_impossible As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "billp_impossible", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "billp_impossible", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Several model columns sit side by side (invoice, invoice deb, proforma, proforma deb,
    ''' provision, credit note), each a separate Integer in the same row.
    ''' </summary>
    Public Property billp_modelinvoice As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_modelinvoice", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_modelinvoice", value, id)
        End Set
    End Property

    Public Property billp_modelinvoicedeb As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_modelinvoicedeb", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_modelinvoicedeb", value, id)
        End Set
    End Property

    Public Property billp_modelproforma As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_modelproforma", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_modelproforma", value, id)
        End Set
    End Property

    Public Property billp_modelproformadeb As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_modelproformadeb", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_modelproformadeb", value, id)
        End Set
    End Property

    Public Property billp_modelprovision As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_modelprovision", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_modelprovision", value, id)
        End Set
    End Property

    Public Property billp_modelcreditnote As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_modelcreditnote", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_modelcreditnote", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The three diary columns follow the same pattern, one Integer each for proforma, invoice and
    ''' credit note.
    ''' </summary>
    Public Property billp_diaryproforma As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_diaryproforma", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_diaryproforma", value, id)
        End Set
    End Property

    Public Property billp_diaryinvoice As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_diaryinvoice", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_diaryinvoice", value, id)
        End Set
    End Property

    Public Property billp_diarycreditnote As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billp_diarycreditnote", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billp_diarycreditnote", value, id)
        End Set
    End Property

End Class
