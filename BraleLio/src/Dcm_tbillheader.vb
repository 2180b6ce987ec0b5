''' <summary>
''' Wrapper over one row of tbillheader. Every property delegates to dcm with the current tableName
''' and id; nothing is cached in this class.
''' </summary>
Public Class Dcm_tbillheader
    ''' <summary>
    ''' Every property and Update go through this manager; assigning a different one after
    ''' construction redirects all later reads and writes.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Set by its initializer before the constructor body runs, so the private manager is created
    ''' for this table; it is also the table argument of every call below.
    ''' </summary>
    Public tableName As String = "tbillheader"

    ''' <summary>
    ''' Selects the row for every get and set; reassigning it moves all properties to another row
    ''' without a new read.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' Only a self-created manager is loaded, and id 0 then means row 1. A passed-in dcm is neither
    ''' read nor checked, and id is stored unchanged.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' Examples: New(Nothing, 0) reads row 1, New(Nothing, 12) reads row 12, and New(m, 0)
        ' keeps id 0 and reads nothing.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            ' Omitting the optional argument also lands here, since it defaults to 0; negative ids
            ' pass through unchanged.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' Uses Me.id rather than the parameter, so the remapped value is the one loaded.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' The caller's manager is used as is; any loading it needs must already have happened.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Uses the argument, not Me.id, so a bare Update() hands 0 to DataDcmUpdate.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)

        ' A caller that wants the wrapper's own row must pass it, as in Update(h.id); the third
        ' argument is always an empty string.
        dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub

    ''' <summary>
    ''' Changing this value does not change Me.id, which still selects the row.
    ''' </summary>
    Public Property billhe_id() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhe_id", id)
        End Get
        Set(ByVal Value As Integer)
            ' If id is 4, setting billhe_id to 9 still writes into row 4, and later calls keep
            ' using row 4.
            dcm.DataDcmSet(tableName, "billhe_id", Value, id)
        End Set
    End Property
    Public Property billhe_billdossier() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhe_billdossier", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhe_billdossier", Value, id)
        End Set
    End Property
    Public Property billhe_billperiod() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhe_billperiod", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhe_billperiod", Value, id)
        End Set
    End Property
    Public Property billhe_fiscperiod() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhe_fiscperiod", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhe_fiscperiod", Value, id)
        End Set
    End Property
    Public Property billhe_periodoption() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhe_periodoption", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhe_periodoption", Value, id)
        End Set
    End Property
    Public Property billhe_model() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhe_model", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhe_model", Value, id)
        End Set
    End Property
    Public Property billhe_reference() As String

        Get
            ' Returned as String; a numeric value stored in this column comes back as its text.
            Return dcm.DataDcmGet(tableName, "billhe_reference", id)
        End Get
        Set(ByVal Value As String)
            dcm.DataDcmSet(tableName, "billhe_reference", Value, id)
        End Set
    End Property
    Public Property billhe_client() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhe_client", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhe_client", Value, id)
        End Set
    End Property
    Public Property billhe_address() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhe_address", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhe_address", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Kept as Integer; a Boolean conversion would collapse every nonzero value to True.
    ''' </summary>
    Public Property billhe_isinvoice() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhe_isinvoice", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhe_isinvoice", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object rather than Date, so the value is returned exactly as DataDcmGet gives it.
    ''' </summary>
    Public Property billhe_invoicedate() As Object

        Get
            Return dcm.DataDcmGet(tableName, "billhe_invoicedate", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "billhe_invoicedate", Value, id)
        End Set
    End Property
    Public Property billhe_billsession() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhe_billsession", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhe_billsession", Value, id)
        End Set
    End Property
    Public Property billhe_volume() As Decimal

        Get
            ' Decimal keeps fractional volumes exact, with no binary floating-point rounding.
            Return dcm.DataDcmGet(tableName, "billhe_volume", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billhe_volume", Value, id)
        End Set
    End Property
    Public Property billhe_isexecuted() As Boolean

        Get
            ' Boolean on both sides, so any nonzero stored value reads as True, unlike
            ' billhe_isinvoice, which returns the number itself.
            Return dcm.DataDcmGet(tableName, "billhe_isexecuted", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billhe_isexecuted", Value, id)
        End Set
    End Property
    Public Property billhe_isinjg() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billhe_isinjg", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billhe_isinjg", Value, id)
        End Set
    End Property
    Public Property billhe_filename() As String

        Get
            ' Converted to String on return; the name is passed to DataDcmSet as given, with no
            ' path checks here.
            Return dcm.DataDcmGet(tableName, "billhe_filename", id)
        End Get
        Set(ByVal Value As String)
            dcm.DataDcmSet(tableName, "billhe_filename", Value, id)
        End Set
    End Property
    Public Property billhe_date() As Object

        Get
            ' Like billhe_invoicedate, this is typed Object, so a Date, a string or Nothing passes
            ' through with no conversion in this class.
            Return dcm.DataDcmGet(tableName, "billhe_date", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "billhe_date", Value, id)
        End Set
    End Property
End Class
