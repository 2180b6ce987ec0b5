''' <summary>
''' Wraps a single row of the tagenda table, and below it a row of the tageclient table, exposing
''' each column as a typed property backed by a DataControlManager. A wrapper either creates its own
''' manager for its table and asks it at once to read a row, or takes a manager the caller already
''' holds, in which case no read happens here. Each getter passes the table name, column name and
''' current id to DataDcmGet and converts the result with CType. Each setter passes the same key
''' with the new value to DataDcmSet. Update is the one method here that calls DataDcmUpdate, so a
''' caller constructs, reads or sets properties, then calls Update.
''' </summary>
Public Class Dcm_tagenda
    ''' <summary>
    ''' Public, so callers can read or replace the manager. Every property call goes through
    ''' whatever instance this holds at that moment. A wrapper built with a caller's manager shares
    ''' that instance with the caller.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Set in the constructor to the literal table name and passed on every manager call in this
    ''' class. A manager shared between wrappers is therefore told on each call which table a column
    ''' belongs to.
    ''' </summary>
    Public tableName As String
    ''' <summary>
    ''' Row key used by every property getter and setter. It is read afresh on each access, so
    ''' assigning a new value here makes later gets and sets address another row without any new
    ''' read by this class.
    ''' </summary>
    Public id As Integer

    'Class constructor
    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = Nothing)
        'Set table name
        tableName = "tagenda"

        ' For an Integer parameter, Nothing is 0, so the id = Nothing test below is true both when
        ' the argument is omitted and when 0 is passed. For example, New Dcm_tagenda(Nothing) and
        ' New Dcm_tagenda(Nothing, 0) both read row 1, while New Dcm_tagenda(Nothing, 7) reads row
        ' 7. With no manager the wrapper creates and loads one itself; with a manager supplied,
        ' loading is left to the caller.
        If dcm Is Nothing Then
            'DataControlManager doesn't exist
            'Instantiate new DataControlManager
            Me.dcm = New DataControlManager(tableName)

            'Read specified line
            If id = Nothing Then
                'No Id specified, read first line
                Me.id = 1
            Else
                'Assign specified Id
                Me.id = id
            End If

            'Read data row using DataControlManager
            Me.dcm.DataDcmRead(Me.id)
        Else
            'DataControlManager already exists
            'Save dcm and line id
            Me.dcm = dcm
            ' No read is made on this path and the id is stored exactly as given. An omitted id
            ' therefore stays 0 here instead of becoming 1, and the properties address row 0 until
            ' the caller assigns id.
            Me.id = id
        End If
    End Sub

    'Update line
    Sub Update(Optional ByVal thisId As Integer = 0)
        ' Forwards the thisId argument, not the id field, together with an empty third argument.
        ' Called with no argument it passes 0, so a caller who wants the row this wrapper
        ' addresses passes it explicitly, as in Update(wrapper.id).
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Getters write Id and setters write id. Visual Basic names are case-insensitive, so both
    ''' refer to the same field. CType turns a Nothing result into 0 and throws InvalidCastException
    ''' for a value that cannot convert to Integer, such as DBNull.Value.
    ''' </summary>
    Public Property age_id() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_id", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_id", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Same read and write path as age_id. The value is converted on every get, not cached, so two
    ''' reads can differ if the manager's data changes between them.
    ''' </summary>
    Public Property age_batch() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_batch", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_batch", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Typed Object, so CType(..., Object) leaves the value as it is. Whatever the manager returns,
    ''' including DBNull if it returns that, reaches the caller unconverted and must be cast there.
    ''' The same holds for the other Object-typed columns.
    ''' </summary>
    Public Property age_date() As Object
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_date", Id), Object)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "age_date", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Kept as Object like age_date, so no conversion can fail in this getter; any type mismatch
    ''' surfaces later in the caller's own cast.
    ''' </summary>
    Public Property age_time() As Object
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_time", Id), Object)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "age_time", value, id)
        End Set
    End Property

    ''' <summary>
    ''' age_expirybegin through age_comissiondate are typed Integer, unlike age_date and age_time. A
    ''' value the manager returns in a non-numeric form fails the conversion here rather than being
    ''' passed through.
    ''' </summary>
    Public Property age_expirybegin() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_expirybegin", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_expirybegin", value, id)
        End Set
    End Property

    Public Property age_expiryend() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_expiryend", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_expiryend", value, id)
        End Set
    End Property

    Public Property age_alertdate() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_alertdate", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_alertdate", value, id)
        End Set
    End Property

    Public Property age_alerttime() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_alerttime", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_alerttime", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The column name is used exactly as spelled, in both getter and setter, so any rename must
    ''' change both strings together.
    ''' </summary>
    Public Property age_comissiondate() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_comissiondate", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_comissiondate", value, id)
        End Set
    End Property

    Public Property age_category() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_category", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_category", value, id)
        End Set
    End Property

    Public Property age_task() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_task", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_task", value, id)
        End Set
    End Property

    ''' <summary>
    ''' CType to Decimal accepts other numeric types and numeric strings. A Double 21.0 comes back
    ''' as 21D, and a non-numeric string throws InvalidCastException.
    ''' </summary>
    Public Property age_tas_vatrate() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_tas_vatrate", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_tas_vatrate", value, id)
        End Set
    End Property

    Public Property age_tas_timesheet() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_tas_timesheet", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_tas_timesheet", value, id)
        End Set
    End Property

    Public Property age_tas_price() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_tas_price", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_tas_price", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer conversion rounds a fractional value to the nearest even whole number. A stored 2.5
    ''' reads as 2 and 3.5 as 4.
    ''' </summary>
    Public Property age_tas_currency() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_tas_currency", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_tas_currency", value, id)
        End Set
    End Property

    Public Property age_tas_code() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_tas_code", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_tas_code", value, id)
        End Set
    End Property

    Public Property age_vatcode() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_vatcode", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_vatcode", value, id)
        End Set
    End Property

    Public Property age_vatrate() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_vatrate", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_vatrate", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Declared Decimal, so fractional values survive a get and set round trip. The same holds for
    ''' every Decimal-typed column in this class.
    ''' </summary>
    Public Property age_sta_speciality() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_sta_speciality", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_sta_speciality", value, id)
        End Set
    End Property

    Public Property age_dos_speciality() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_dos_speciality", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_dos_speciality", value, id)
        End Set
    End Property

    Public Property age_speciality() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_speciality", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_speciality", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Read and written on its own. Nothing in this class links it to age_price, age_unitprice or
    ''' age_totalprice.
    ''' </summary>
    Public Property age_quantity() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_quantity", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_quantity", value, id)
        End Set
    End Property

    Public Property age_declared() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_declared", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_declared", value, id)
        End Set
    End Property

    Public Property age_price() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_price", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_price", value, id)
        End Set
    End Property

    Public Property age_pricechanged() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_pricechanged", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_pricechanged", value, id)
        End Set
    End Property

    ''' <summary>
    ''' CType to Boolean maps 0 to False and any other number to True, so stored values 1 and -1
    ''' both read as True. A string must be "True" or "False", or text that parses as a number.
    ''' </summary>
    Public Property age_isdeclared() As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_isdeclared", Id), Boolean)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "age_isdeclared", value, id)
        End Set
    End Property

    Public Property age_isdefinitive() As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_isdefinitive", Id), Boolean)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "age_isdefinitive", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the neighbouring Boolean flags, this one is typed Integer. Callers get the raw number
    ''' rather than True or False and compare it themselves.
    ''' </summary>
    Public Property age_isprovisionally() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_isprovisionally", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_isprovisionally", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Object-typed like age_date, so a missing invoice date is not turned into a default value
    ''' here.
    ''' </summary>
    Public Property age_invoicedate() As Object
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_invoicedate", Id), Object)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "age_invoicedate", value, id)
        End Set
    End Property

    Public Property age_invoicenumber() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_invoicenumber", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_invoicenumber", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Plain Integer column; nothing in this class checks it against age_invoicenumber or any other
    ''' table.
    ''' </summary>
    Public Property age_invoiceid() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_invoiceid", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_invoiceid", value, id)
        End Set
    End Property

    Public Property age_lineoninvoice() As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_lineoninvoice", Id), Boolean)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "age_lineoninvoice", value, id)
        End Set
    End Property

    Public Property age_lineonagenda() As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_lineonagenda", Id), Boolean)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "age_lineonagenda", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Like the other key-like columns, this is returned as a bare Integer. Loading the referenced
    ''' row is left to the caller.
    ''' </summary>
    Public Property age_dossier() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_dossier", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_dossier", value, id)
        End Set
    End Property

    Public Property age_performer() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_performer", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_performer", value, id)
        End Set
    End Property

    Public Property age_owner() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_owner", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_owner", value, id)
        End Set
    End Property

    Public Property age_payer() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_payer", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_payer", value, id)
        End Set
    End Property

    ''' <summary>
    ''' CType to String returns Nothing when the manager returns Nothing, so callers check before
    ''' calling string methods. A numeric value comes back as its text form.
    ''' </summary>
    Public Property age_description() As String
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_description", Id), String)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "age_description", value, id)
        End Set
    End Property

    Public Property age_createwho() As String
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_createwho", Id), String)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "age_createwho", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The create and modify columns are plain properties. No code in this class fills them
    ''' automatically when a value is set or Update is called.
    ''' </summary>
    Public Property age_createdate() As Object
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_createdate", Id), Object)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "age_createdate", value, id)
        End Set
    End Property

    Public Property age_modifywho() As String
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_modifywho", Id), String)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "age_modifywho", value, id)
        End Set
    End Property

    Public Property age_modifydate() As Object
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_modifydate", Id), Object)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "age_modifydate", value, id)
        End Set
    End Property

    Public Property age_modifytime() As Object
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_modifytime", Id), Object)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "age_modifytime", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The bup-prefixed columns mix Integer and Decimal types. Each follows its own declared type,
    ''' so an assignment must match it or a narrowing conversion applies.
    ''' </summary>
    Public Property age_bupbillvat() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_bupbillvat", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_bupbillvat", value, id)
        End Set
    End Property

    Public Property age_bupbuyhon() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_bupbuyhon", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_bupbuyhon", value, id)
        End Set
    End Property

    Public Property age_bupbuyjob() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_bupbuyjob", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_bupbuyjob", value, id)
        End Set
    End Property

    Public Property age_bupvatjob() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_bupvatjob", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_bupvatjob", value, id)
        End Set
    End Property

    Public Property age_buptypcat() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_buptypcat", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_buptypcat", value, id)
        End Set
    End Property

    Public Property age_bupridvas() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_bupridvas", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_bupridvas", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column; a nonzero stored number reads as True.
    ''' </summary>
    Public Property age_bolrom() As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_bolrom", Id), Boolean)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "age_bolrom", value, id)
        End Set
    End Property

    Public Property age_offices() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_offices", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_offices", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Typed Decimal, so fractional values are kept.
    ''' </summary>
    Public Property age_todo() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_todo", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_todo", value, id)
        End Set
    End Property

    Public Property age_officesp() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_officesp", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_officesp", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Object like the other date and time columns. It is read and written independently of
    ''' age_date and age_time, with no combining done here.
    ''' </summary>
    Public Property age_datetime() As Object
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_datetime", Id), Object)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "age_datetime", value, id)
        End Set
    End Property

    ''<summary>
    '' Outlook Agenda Id
    ''</summary>
    Public Property age_outlookid() As Boolean
        Get
            ' The value is converted to Boolean, so a nonzero stored number reads as True and 0 as
            ' False.
            Return CType(dcm.DataDcmGet(tableName, "age_outlookid", Id), Boolean)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "age_outlookid", value, id)
        End Set
    End Property

    ''<summary>
    '' Pour verouiller l'enregistrement par l'invoice
    ''</summary>
    Public Property age_lock() As Boolean
        Get
            ' Boolean, and separate from the Integer age_islocked further down. The two columns
            ' are read and written independently here, so setting one does not change the other.
            Return CType(dcm.DataDcmGet(tableName, "age_lock", Id), Boolean)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "age_lock", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Stored beside age_payer and age_clpayer, but nothing in this class copies one into another
    ''' when age_payer is set.
    ''' </summary>
    Public Property age_oldpayer() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_oldpayer", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_oldpayer", value, id)
        End Set
    End Property

    Public Property age_clpayer() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_clpayer", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_clpayer", value, id)
        End Set
    End Property

    Public Property age_bupfeerate() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_bupfeerate", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_bupfeerate", value, id)
        End Set
    End Property

    Public Property age_billonoffice() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_billonoffice", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_billonoffice", value, id)
        End Set
    End Property

    Public Property age_billonstaff() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_billonstaff", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_billonstaff", value, id)
        End Set
    End Property

    Public Property age_billondossier() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_billondossier", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_billondossier", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Decimal column with the same name as the moretobill column in tageclient. Each wrapper
    ''' passes its own table name, so the two never collide in a shared manager.
    ''' </summary>
    Public Property age_moretobill() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_moretobill", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_moretobill", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Typed Integer, not Boolean, so any number the manager holds is returned unchanged rather
    ''' than reduced to True or False.
    ''' </summary>
    Public Property age_isinvoice() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_isinvoice", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_isinvoice", value, id)
        End Set
    End Property

    Public Property age_isaccepted() As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_isaccepted", Id), Boolean)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "age_isaccepted", value, id)
        End Set
    End Property

    Public Property age_isdelayed() As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_isdelayed", Id), Boolean)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "age_isdelayed", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer flag, independent of the Boolean age_lock above.
    ''' </summary>
    Public Property age_islocked() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_islocked", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_islocked", value, id)
        End Set
    End Property

    Public Property age_billdossier() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_billdossier", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_billdossier", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Not computed here from price, quantity or unit price. It is read and written as its own
    ''' column, so callers keep those values consistent.
    ''' </summary>
    Public Property age_totalprice() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_totalprice", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_totalprice", value, id)
        End Set
    End Property

    Public Property age_totalparty() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_totalparty", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_totalparty", value, id)
        End Set
    End Property

    Public Property age_language() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_language", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_language", value, id)
        End Set
    End Property

    Public Property age_cumulate() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_cumulate", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "age_cumulate", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Plain Decimal column with no conversion beyond CType; see age_totalprice for how the price
    ''' columns relate.
    ''' </summary>
    Public Property age_unitprice() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_unitprice", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "age_unitprice", value, id)
        End Set
    End Property

    Public Property age_inrequest() As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "age_inrequest", Id), Boolean)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "age_inrequest", value, id)
        End Set
    End Property

    ''<summary>
    '' Location name of the date
    ''</summary>
    Public Property age_location() As String
        Get
            ' CType to String returns Nothing when the manager returns Nothing. An empty stored
            ' location and a missing one therefore need separate checks in the caller.
            Return CType(dcm.DataDcmGet(tableName, "age_location", Id), String)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "age_location", value, id)
        End Set
    End Property

End Class
''' <summary>
''' Repeats the Dcm_tagenda pattern for the tageclient table. Each property call names this table,
''' so a Dcm_tagenda and a Dcm_tageclient can be built over one shared manager instance.
''' </summary>
Public Class Dcm_tageclient
    ''' <summary>
    ''' Created here when the constructor receives Nothing, otherwise the caller's instance is
    ''' shared.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Set to "tageclient" in the constructor and sent with every get, set and update call.
    ''' </summary>
    Public tableName As String
    ''' <summary>
    ''' Row key read by each property at call time; changing it redirects later calls without a new
    ''' read.
    ''' </summary>
    Public id As Integer

    'Class constructor
    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = Nothing)
        'Set table name
        tableName = "tageclient"

        ' As in Dcm_tagenda, an omitted id and an explicit 0 both equal Nothing for an Integer, so
        ' both load row 1 when this wrapper creates its own manager.
        If dcm Is Nothing Then
            'DataControlManager doesn't exist
            'Instantiate new DataControlManager
            Me.dcm = New DataControlManager(tableName)

            'Read specified line
            If id = Nothing Then
                'No Id specified, read first line
                Me.id = 1
            Else
                'Assign specified Id
                Me.id = id
            End If

            'Read data row using DataControlManager
            Me.dcm.DataDcmRead(Me.id)
        Else
            'DataControlManager already exists
            'Save dcm and line id
            Me.dcm = dcm
            ' No read on this path; an omitted id stays 0 here.
            Me.id = id
        End If
    End Sub

    'Update line
    Sub Update(Optional ByVal thisId As Integer = 0)
        ' Passes thisId, which defaults to 0, not the id field, with an empty third argument.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Getters use Id and setters id, which Visual Basic treats as the same field. CType throws
    ''' InvalidCastException if the value cannot convert to Integer.
    ''' </summary>
    Public Property agecl_id() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_id", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_id", value, id)
        End Set
    End Property

    Public Property agecl_client() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_client", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_client", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column holding a plain number; nothing here loads the matching tagenda row.
    ''' </summary>
    Public Property agecl_agenda() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_agenda", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_agenda", value, id)
        End Set
    End Property

    Public Property agecl_location() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_location", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_location", value, id)
        End Set
    End Property

    ''' <summary>
    ''' A nonzero stored number reads as True through the Boolean conversion.
    ''' </summary>
    Public Property agecl_novat() As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_novat", Id), Boolean)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "agecl_novat", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Decimal, so fractional percentages are kept; a Double 21.5 returns 21.5D.
    ''' </summary>
    Public Property agecl_vatpct() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_vatpct", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "agecl_vatpct", value, id)
        End Set
    End Property

    Public Property agecl_vatcode() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_vatcode", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_vatcode", value, id)
        End Set
    End Property

    Public Property agecl_isbillactivity() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_isbillactivity", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_isbillactivity", value, id)
        End Set
    End Property

    Public Property agecl_fixcostpct() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_fixcostpct", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "agecl_fixcostpct", value, id)
        End Set
    End Property

    Public Property agecl_pct() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_pct", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "agecl_pct", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Decimal column; its sign and range are whatever the manager holds, with no check in this
    ''' class.
    ''' </summary>
    Public Property agecl_dbcr() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_dbcr", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "agecl_dbcr", value, id)
        End Set
    End Property

    Public Property agecl_moretobill() As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_moretobill", Id), Decimal)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "agecl_moretobill", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer, not Boolean, so the raw stored number is returned.
    ''' </summary>
    Public Property agecl_exempt() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_exempt", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_exempt", value, id)
        End Set
    End Property

    ''' <summary>
    ''' String column; CType returns Nothing when the manager returns Nothing.
    ''' </summary>
    Public Property agecl_exemptcom() As String
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_exemptcom", Id), String)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "agecl_exemptcom", value, id)
        End Set
    End Property

    Public Property agecl_rulesalecat() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_rulesalecat", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_rulesalecat", value, id)
        End Set
    End Property

    Public Property agecl_exception() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_exception", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_exception", value, id)
        End Set
    End Property

    Public Property agecl_agebill() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_agebill", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_agebill", value, id)
        End Set
    End Property

    Public Property agecl_performer() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_performer", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_performer", value, id)
        End Set
    End Property

    Public Property agecl_office() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_office", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_office", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Last column of the wrapper. As with every property above, its getter and setter name the
    ''' column by the same literal, so a rename must change both.
    ''' </summary>
    Public Property agecl_rulesalesubcat() As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "agecl_rulesalesubcat", Id), Integer)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "agecl_rulesalesubcat", value, id)
        End Set
    End Property

End Class
