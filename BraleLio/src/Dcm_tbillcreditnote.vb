''' <summary>
''' Exposes one row of the tbillcreditnote table as typed properties that hold no values of their
''' own and forward every read and write to a DataControlManager. The constructor picks the data
''' source: with no manager it builds one for this table and reads the row at once, otherwise it
''' reuses the caller's manager and reads nothing. Each getter and setter passes tableName, a
''' literal column name and the id field, so those three together select the value. Update hands
''' tableName and its own argument to the manager's DataDcmUpdate.
''' </summary>
Public Class Dcm_tbillcreditnote
    ''' <summary>
    ''' Holds the manager that stores and fetches every column value; it may be shared with other
    ''' wrappers when passed in, or owned by this object when the constructor creates it.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' First argument of every DataDcmGet, DataDcmSet and DataDcmUpdate call here; as a public
    ''' writable field, changing it after construction points all properties at another table, while
    ''' a manager built by the constructor was created with the original name.
    ''' </summary>
    Public tableName As String = "tbillcreditnote"

    ''' <summary>
    ''' Row key used by every property; nothing in this class changes it after the constructor, but
    ''' as a public field callers can repoint the wrapper to another row.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' Two modes: without a manager it creates one for tableName and reads the row at once; with a
    ''' manager it only stores the arguments. Example: New(Nothing) reads row 1 and New(Nothing, 42)
    ''' reads row 42, whereas New(m) keeps id at 0 and reads nothing, relying on m already holding
    ''' the wanted data.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            ' Zero is the Optional default, so an omitted id becomes 1 here; this mapping exists
            ' only in the branch that builds its own manager.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read comes after id is fixed, so the manager loads the same row the properties
            ' will later ask for.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' No replacement of 0 by 1 in this branch: a caller passing a manager without an id
            ' gets id 0 for every get and set.
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Forwards thisId rather than the id field to DataDcmUpdate, so Update() with no argument
    ''' passes 0 even when the instance was built for another row.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)

        dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub

    ''' <summary>
    ''' Each property follows the same pattern: the getter returns DataDcmGet for its column at the
    ''' current id as the declared type, and the setter hands the new value to DataDcmSet for the
    ''' same column and id. Column names are string literals, so the compiler does not check them
    ''' against the table.
    ''' </summary>
    Public Property billcn_id() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_id", id)
        End Get
        Set(ByVal Value As Integer)
            ' Writing this column does not change the id field, so later gets and sets on this
            ' object still address the row chosen in the constructor.
            dcm.DataDcmSet(tableName, "billcn_id", Value, id)
        End Set
    End Property
    Public Property billcn_billsession() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_billsession", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_billsession", Value, id)
        End Set
    End Property
    Public Property billcn_dossier() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_dossier", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_dossier", Value, id)
        End Set
    End Property
    Public Property billcn_client() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_client", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_client", Value, id)
        End Set
    End Property
    Public Property billcn_billperiod() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_billperiod", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_billperiod", Value, id)
        End Set
    End Property
    Public Property billcn_fiscperiod() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_fiscperiod", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_fiscperiod", Value, id)
        End Set
    End Property
    Public Property billcn_periodoption() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_periodoption", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_periodoption", Value, id)
        End Set
    End Property
    Public Property billcn_model() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_model", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_model", Value, id)
        End Set
    End Property
    Public Property billcn_reference() As String

        Get
            Return dcm.DataDcmGet(tableName, "billcn_reference", id)
        End Get
        Set(ByVal Value As String)
            dcm.DataDcmSet(tableName, "billcn_reference", Value, id)
        End Set
    End Property
    Public Property billcn_address() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_address", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_address", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Typed Object rather than a date type, so whatever DataDcmGet returns for this column passes
    ''' through without conversion, and the setter accepts any value.
    ''' </summary>
    Public Property billcn_invoicedate() As Object

        Get
            Return dcm.DataDcmGet(tableName, "billcn_invoicedate", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "billcn_invoicedate", Value, id)
        End Set
    End Property
    Public Property billcn_volume() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billcn_volume", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcn_volume", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Declared Boolean, so the stored value is converted to True or False on read; a value that
    ''' cannot be converted makes the getter raise.
    ''' </summary>
    Public Property billcn_impossible() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billcn_impossible", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billcn_impossible", Value, id)
        End Set
    End Property
    Public Property billcn_isexecuted() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billcn_isexecuted", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billcn_isexecuted", Value, id)
        End Set
    End Property
    Public Property billcn_isinjg() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billcn_isinjg", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billcn_isinjg", Value, id)
        End Set
    End Property
    Public Property billcn_ordernumber() As String

        Get
            Return dcm.DataDcmGet(tableName, "billcn_ordernumber", id)
        End Get
        Set(ByVal Value As String)
            dcm.DataDcmSet(tableName, "billcn_ordernumber", Value, id)
        End Set
    End Property
    Public Property billcn_location() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_location", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_location", Value, id)
        End Set
    End Property
    Public Property billcn_novat() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billcn_novat", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billcn_novat", Value, id)
        End Set
    End Property
    Public Property billcn_vatpct() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billcn_vatpct", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcn_vatpct", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' billcn_vatpct0 to billcn_vatpct3 are read and written independently of billcn_vatpct; this
    ''' class computes no relation between them.
    ''' </summary>
    Public Property billcn_vatpct0() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billcn_vatpct0", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcn_vatpct0", Value, id)
        End Set
    End Property
    Public Property billcn_vatpct1() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billcn_vatpct1", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcn_vatpct1", Value, id)
        End Set
    End Property
    Public Property billcn_vatpct2() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billcn_vatpct2", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcn_vatpct2", Value, id)
        End Set
    End Property
    Public Property billcn_vatpct3() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billcn_vatpct3", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcn_vatpct3", Value, id)
        End Set
    End Property
    Public Property billcn_vatcode() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_vatcode", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_vatcode", Value, id)
        End Set
    End Property
    Public Property billcn_isbillactivity() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_isbillactivity", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_isbillactivity", Value, id)
        End Set
    End Property
    Public Property billcn_comment() As String

        Get
            Return dcm.DataDcmGet(tableName, "billcn_comment", id)
        End Get
        Set(ByVal Value As String)
            dcm.DataDcmSet(tableName, "billcn_comment", Value, id)
        End Set
    End Property
    Public Property billcn_person() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_person", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_person", Value, id)
        End Set
    End Property
    Public Property billcn_currency() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_currency", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_currency", Value, id)
        End Set
    End Property
    Public Property billcn_rate() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billcn_rate", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcn_rate", Value, id)
        End Set
    End Property
    Public Property billcn_header() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billcn_header", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcn_header", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' billcn_itotal, billcn_vatd and billcn_total are plain stored values; no getter here derives
    ''' one from the others, so keeping them consistent rests with the code that sets them.
    ''' </summary>
    Public Property billcn_itotal() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billcn_itotal", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcn_itotal", Value, id)
        End Set
    End Property
    Public Property billcn_vatd() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billcn_vatd", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcn_vatd", Value, id)
        End Set
    End Property
    Public Property billcn_total() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billcn_total", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcn_total", Value, id)
        End Set
    End Property
    Public Property billcn_filename() As String

        Get
            Return dcm.DataDcmGet(tableName, "billcn_filename", id)
        End Get
        Set(ByVal Value As String)
            dcm.DataDcmSet(tableName, "billcn_filename", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Typed Object like billcn_invoicedate, so the manager's raw value is returned unchanged.
    ''' </summary>
    Public Property billcn_date() As Object

        Get
            Return dcm.DataDcmGet(tableName, "billcn_date", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "billcn_date", Value, id)
        End Set
    End Property
End Class
