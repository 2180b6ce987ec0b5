' Exposes one row of the tbuy table as typed properties, each forwarding to a DataControlManager
' by table name, column name and row id. The constructor can build its own manager and load a row
' through DataDcmRead. It can instead adopt a manager supplied by the caller, in which case it
' loads nothing itself. Every getter calls DataDcmGet and every setter calls DataDcmSet on each
' access, with no copy kept here. Update hands the table to DataDcmUpdate with the id passed to
' Update rather than the instance's id.
Imports BrileRio

Public Class Dcm_tbuy

    ''' <summary>
    ''' Every property and Update go through this manager. When one is passed to the constructor,
    ''' this holds the caller's instance rather than a new one, so several wrapper objects can share
    ''' it.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Passed as the table argument on every call. It is a public mutable field, so reassigning it
    ''' after construction sends all later reads, writes and updates to another table, while a
    ''' manager built in the constructor was created with the original value.
    ''' </summary>
    Public tableName As String = "tbuy"

    ''' <summary>
    ''' Row selector handed to every DataDcmGet and DataDcmSet. Changing it later points all
    ''' properties at another row without calling DataDcmRead again. It is separate from the bu_id
    ''' property, which reads the bu_id column of whichever row this selects.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' The optional id defaults to Nothing, which for Integer is 0, so omitting it and passing 0
    ''' explicitly behave the same.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = Nothing)

        If dcm Is Nothing Then

            ' Without a manager, a new one is built for this table and row 1 is used unless
            ' another id is given. For example, New(Nothing) and New(Nothing, 0) both read row 1,
            ' while New(Nothing, 7) reads row 7.
            Me.dcm = New DataControlManager(tableName)
            ' Because Integer cannot be null, id = Nothing is a comparison with 0 here, not a null
            ' test.
            Me.id = If(id = Nothing, 1, id)
            ' Reads with Me.id, the value after the 0-to-1 substitution, not the raw argument.
            Me.dcm.DataDcmRead(Me.id)

        Else

            ' With a supplied manager, the id is kept as given, including 0. No substitution to 1
            ' is made and DataDcmRead is not called, so New(mgr) addresses row 0.
            Me.dcm = dcm
            Me.id = id

        End If

    End Sub

    ''' <summary>
    ''' Persists through DataDcmUpdate using thisId, not the id field, so calling Update() with no
    ''' argument passes 0.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = Nothing)

        ' The table name is read from the tableName field at call time, and the last argument is
        ' always an empty string.
        Me.dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub

    ''' <summary>
    ''' Every property follows one pattern: the getter asks the manager for the named column of row
    ''' id, and the setter passes the new value for that column and row. The string literal, not the
    ''' property name, selects the column, so renaming a property leaves the column unchanged while
    ''' editing a literal changes which column is read or written.
    ''' </summary>
    Public Property bu_id As Integer
        Get
            ' Nothing is cached, so each read calls the manager again and reflects whatever it
            ' holds at that moment.
            Return Me.dcm.DataDcmGet(tableName, "bu_id", id)
        End Get
        Set(value As Integer)
            ' Writing this column changes only the stored bu_id value. The id field used to
            ' address the row stays the same.
            Me.dcm.DataDcmSet(tableName, "bu_id", value, id)
        End Set
    End Property

    Public Property bu_yeardiary As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_yeardiary", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_yeardiary", value, id)
        End Set
    End Property

    Public Property bu_isinvoice As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_isinvoice", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_isinvoice", value, id)
        End Set
    End Property

    Public Property bu_isprovision As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_isprovision", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_isprovision", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This column, like bu_date, bu_createdate and bu_modifydate, is typed Integer, so no Date
    ''' conversion happens here and the value moves to and from the manager as a whole number.
    ''' </summary>
    Public Property bu_bookdate As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_bookdate", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_bookdate", value, id)
        End Set
    End Property

    Public Property bu_number As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_number", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_number", value, id)
        End Set
    End Property

    Public Property bu_date As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_date", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_date", value, id)
        End Set
    End Property

    Public Property bu_period As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_period", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_period", value, id)
        End Set
    End Property

    Public Property bu_session As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_session", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_session", value, id)
        End Set
    End Property

    Public Property bu_supplier As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_supplier", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_supplier", value, id)
        End Set
    End Property

    Public Property bu_buyrule As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_buyrule", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_buyrule", value, id)
        End Set
    End Property

    Public Property bu_term As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_term", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_term", value, id)
        End Set
    End Property

    Public Property bu_expire As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_expire", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_expire", value, id)
        End Set
    End Property

    ''' <summary>
    ''' From here the Decimal properties carry fractional values to and from the manager. Each
    ''' setter takes a Decimal, so a Double or Single from a caller is converted at the call.
    ''' </summary>
    Public Property bu_discountpct As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_discountpct", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_discountpct", value, id)
        End Set
    End Property

    Public Property bu_vatdeducpct As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_vatdeducpct", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_vatdeducpct", value, id)
        End Set
    End Property

    Public Property bu_discountpay As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_discountpay", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_discountpay", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Although it sits among the Decimal columns, this one is Integer, so through this property it
    ''' only carries whole numbers.
    ''' </summary>
    Public Property bu_lediscopay As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_lediscopay", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_lediscopay", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Together with bu_refpay, this is typed String, so text moves through unchanged instead of
    ''' being converted to a number.
    ''' </summary>
    Public Property bu_reference As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_reference", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "bu_reference", value, id)
        End Set
    End Property

    Public Property bu_refpay As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_refpay", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "bu_refpay", value, id)
        End Set
    End Property

    Public Property bu_dossier As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_dossier", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_dossier", value, id)
        End Set
    End Property

    Public Property bu_itemlawer As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_itemlawer", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_itemlawer", value, id)
        End Set
    End Property

    Public Property bu_person As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_person", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_person", value, id)
        End Set
    End Property

    Public Property bu_currency As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_currency", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_currency", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This property opens three parallel blocks prefixed i, d and y. Each block has the same eight
    ''' Decimal suffixes: rate, volume, disco, vatno, vatp, vatd, total and balance. A column added
    ''' to one block has no counterpart in the others unless it is added there too.
    ''' </summary>
    Public Property bu_irate As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_irate", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_irate", value, id)
        End Set
    End Property

    Public Property bu_ivolume As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_ivolume", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_ivolume", value, id)
        End Set
    End Property

    Public Property bu_idisco As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_idisco", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_idisco", value, id)
        End Set
    End Property

    Public Property bu_ivatno As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_ivatno", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_ivatno", value, id)
        End Set
    End Property

    Public Property bu_ivatp As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_ivatp", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_ivatp", value, id)
        End Set
    End Property

    Public Property bu_ivatd As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_ivatd", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_ivatd", value, id)
        End Set
    End Property

    Public Property bu_itotal As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_itotal", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_itotal", value, id)
        End Set
    End Property

    Public Property bu_ibalance As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_ibalance", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_ibalance", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Second of the three blocks, mirroring the i block column for column with the d prefix.
    ''' </summary>
    Public Property bu_drate As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_drate", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_drate", value, id)
        End Set
    End Property

    Public Property bu_dvolume As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_dvolume", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_dvolume", value, id)
        End Set
    End Property

    Public Property bu_ddisco As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_ddisco", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_ddisco", value, id)
        End Set
    End Property

    Public Property bu_dvatno As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_dvatno", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_dvatno", value, id)
        End Set
    End Property

    Public Property bu_dvatp As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_dvatp", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_dvatp", value, id)
        End Set
    End Property

    Public Property bu_dvatd As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_dvatd", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_dvatd", value, id)
        End Set
    End Property

    Public Property bu_dtotal As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_dtotal", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_dtotal", value, id)
        End Set
    End Property

    Public Property bu_dbalance As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_dbalance", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_dbalance", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Third block, with the y prefix and the same eight suffixes.
    ''' </summary>
    Public Property bu_yrate As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_yrate", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_yrate", value, id)
        End Set
    End Property

    Public Property bu_yvolume As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_yvolume", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_yvolume", value, id)
        End Set
    End Property

    Public Property bu_ydisco As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_ydisco", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_ydisco", value, id)
        End Set
    End Property

    Public Property bu_yvatno As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_yvatno", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_yvatno", value, id)
        End Set
    End Property

    Public Property bu_yvatp As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_yvatp", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_yvatp", value, id)
        End Set
    End Property

    Public Property bu_yvatd As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_yvatd", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_yvatd", value, id)
        End Set
    End Property

    Public Property bu_ytotal As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_ytotal", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_ytotal", value, id)
        End Set
    End Property

    Public Property bu_ybalance As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_ybalance", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "bu_ybalance", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This and bu_vatprocessed are Integer, so whatever state they hold comes back as a number,
    ''' not a Boolean.
    ''' </summary>
    Public Property bu_processed As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_processed", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_processed", value, id)
        End Set
    End Property

    Public Property bu_vatprocessed As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_vatprocessed", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_vatprocessed", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Five numbered columns, bu_code1 to bu_code5, each Integer and each addressed independently
    ''' by its own literal.
    ''' </summary>
    Public Property bu_code1 As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_code1", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_code1", value, id)
        End Set
    End Property

    Public Property bu_code2 As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_code2", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_code2", value, id)
        End Set
    End Property

    Public Property bu_code3 As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_code3", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_code3", value, id)
        End Set
    End Property

    Public Property bu_code4 As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_code4", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_code4", value, id)
        End Set
    End Property

    Public Property bu_code5 As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_code5", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_code5", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The create and modify who columns are String while their matching date columns are Integer.
    ''' Nothing in this class fills them in, so they hold only what callers set or what the manager
    ''' already has.
    ''' </summary>
    Public Property bu_createwho As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_createwho", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "bu_createwho", value, id)
        End Set
    End Property

    Public Property bu_createdate As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_createdate", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_createdate", value, id)
        End Set
    End Property

    Public Property bu_modifywho As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_modifywho", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "bu_modifywho", value, id)
        End Set
    End Property

    Public Property bu_modifydate As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "bu_modifydate", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "bu_modifydate", value, id)
        End Set
    End Property

End Class
