''' <summary>
''' Four wrapper classes each tie one table name to a DataControlManager and expose the table's
''' columns as properties. Every getter and setter passes the table name, a column name and the
''' instance's id to DataDcmGet or DataDcmSet, so the wrapper holds no column values of its own. A
''' wrapper either builds its own manager and reads one row at once, or uses a manager supplied by
''' the caller, in which case the constructor reads nothing and any loading is left to whoever built
''' that manager. Several wrappers can share one manager, each addressing its own table by name.
''' Update only forwards the table name and an id to DataDcmUpdate.
''' </summary>
Public Class Dcm_tclient
    ''' <summary>
    ''' Either created in the constructor or supplied by the caller; when supplied, other wrappers
    ''' may use the same instance, so calls made through this object touch state they also see.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body, so this value is already "tclient" when
    ''' the constructor passes it to New DataControlManager. The field is public and writable, so
    ''' reassigning it sends every later get, set and update to another table name.
    ''' </summary>
    Public tableName As String = "tclient"
    ''' <summary>
    ''' The row identifier passed to every get and set. It is public and mutable, so changing it
    ''' points all later property calls at a different row.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' When dcm is Nothing, the wrapper builds its own manager and loads a row. When dcm is
    ''' supplied, the wrapper only stores the manager and the id and issues no read.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' An id of 0 becomes 1 only on the own-manager path. For example, New
            ' Dcm_tclient(Nothing) reads row 1, whereas New Dcm_tclient(existingDcm) keeps id 0
            ' and no read happens.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If

            ' Reads with Me.id, the value after defaulting, so a call with id 0 loads row 1 rather
            ' than row 0.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' No read is issued on this path. The caller's manager must already hold the row
            ' addressed by id, or later getters depend on whatever that manager returns.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' thisId is separate from the instance's id field. A bare Update() passes 0, not Me.id, and
    ''' always passes an empty string as the third argument. What 0 selects is decided inside
    ''' DataDcmUpdate.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property cl_id As Integer
        Get
            ' The getter returns DataDcmGet's result through an implicit conversion to Integer. A
            ' value that cannot be converted raises InvalidCastException at this return, not
            ' inside the manager.
            Return dcm.DataDcmGet(tableName, "cl_id", id)
        End Get
        Set(value As Integer)
            ' The write goes to the row named by the current id field at the moment of the call,
            ' so a setter used after id changes writes to the new row.
            dcm.DataDcmSet(tableName, "cl_id", value, id)
        End Set
    End Property

    Public Property cl_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_person", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_person", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The stored value is implicitly converted to String on return. A numeric value therefore
    ''' comes back as its text form, for example 12 becomes "12".
    ''' </summary>
    Public Property cl_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "cl_tag", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "cl_tag", value, id)
        End Set
    End Property
    Public Property cl_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_partner", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_partner", value, id)
        End Set
    End Property

    Public Property cl_salerule As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_salerule", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_salerule", value, id)
        End Set
    End Property

    Public Property cl_financialrule As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_financialrule", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_financialrule", value, id)
        End Set
    End Property

    Public Property cl_term As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_term", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_term", value, id)
        End Set
    End Property

    Public Property cl_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_currency", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_currency", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The result is converted to Decimal, so a numeric string such as "1500.50" returns 1500.50D.
    ''' Text that is not a number throws on conversion.
    ''' </summary>
    Public Property cl_climit As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "cl_climit", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "cl_climit", value, id)
        End Set
    End Property

    Public Property cl_balance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "cl_balance", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "cl_balance", value, id)
        End Set
    End Property

    Public Property cl_banks As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_banks", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_banks", value, id)
        End Set
    End Property

    ''' <summary>
    ''' With no As clause this property is typed Object, so the getter and setter pass values
    ''' through with no conversion. Callers must cast the result themselves.
    ''' </summary>
    Public Property cl_lstinvoice
        Get
            Return dcm.DataDcmGet(tableName, "cl_lstinvoice", id)
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "cl_lstinvoice", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Also typed Object, so the value passes through unconverted in both directions.
    ''' </summary>
    Public Property cl_lstpayment
        Get
            Return dcm.DataDcmGet(tableName, "cl_lstpayment", id)
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "cl_lstpayment", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Also typed Object, so nothing is converted here.
    ''' </summary>
    Public Property cl_lstreminder
        Get
            Return dcm.DataDcmGet(tableName, "cl_lstreminder", id)
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "cl_lstreminder", value, id)
        End Set
    End Property

    Public Property cl_nbreminder As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_nbreminder", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_nbreminder", value, id)
        End Set
    End Property
    Public Property cl_director As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_director", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_director", value, id)
        End Set
    End Property
    Public Property cl_brief As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_brief", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_brief", value, id)
        End Set
    End Property
    Public Property cl_brieffix As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_brieffix", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_brieffix", value, id)
        End Set
    End Property
    Public Property cl_oldtag As String
        Get
            Return dcm.DataDcmGet(tableName, "cl_oldtag", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "cl_oldtag", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The Boolean return applies Visual Basic's conversion rules: a numeric 0 gives False and any
    ''' other number gives True, for example 1 or -1. The strings "True" and "False" also convert.
    ''' </summary>
    Public Property cl_noreminder As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "cl_noreminder", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "cl_noreminder", value, id)
        End Set
    End Property

    Public Property cl_clcat As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_clcat", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_clcat", value, id)
        End Set
    End Property

    Public Property cl_vatcode As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cl_vatcode", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cl_vatcode", value, id)
        End Set
    End Property

End Class
''' <summary>
''' Follows the same pattern for "tcompta": own manager with id 0 defaulted to 1 and an immediate
''' read, or a shared manager with no read. Any change to that defaulting has to be repeated in each
''' class, because nothing is shared between them.
''' </summary>
Public Class Dcm_tcompta
    Public dcm As DataControlManager
    ''' <summary>
    ''' Initialized before the constructor body runs, so the manager created there is built for
    ''' "tcompta".
    ''' </summary>
    Public tableName As String = "tcompta"
    Public id As Integer
    Public Sub New(dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' Defaulting happens only when the wrapper owns its manager. A shared manager keeps id
            ' 0 as given.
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

    ''' <summary>
    ''' Sends thisId, not the instance's id, with an empty third argument. Update() with no argument
    ''' therefore passes 0.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property co_id As Integer
        Get
            ' Implicitly converted to Integer on return, and it throws if the stored value is not
            ' convertible.
            Return dcm.DataDcmGet(tableName, "co_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "co_id", value, id)
        End Set
    End Property

    Public Property co_country As Integer
        Get
            Return dcm.DataDcmGet(tableName, "co_country", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "co_country", value, id)
        End Set
    End Property

    Public Property co_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "co_partner", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "co_partner", value, id)
        End Set
    End Property

    Public Property co_financialyear As Integer
        Get
            Return dcm.DataDcmGet(tableName, "co_financialyear", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "co_financialyear", value, id)
        End Set
    End Property

    Public Property co_diary As Integer
        Get
            Return dcm.DataDcmGet(tableName, "co_diary", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "co_diary", value, id)
        End Set
    End Property
    Public Property co_yeardiary As Integer
        Get
            Return dcm.DataDcmGet(tableName, "co_yeardiary", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "co_yeardiary", value, id)
        End Set
    End Property
    Public Property co_tab As Integer
        Get
            Return dcm.DataDcmGet(tableName, "co_tab", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "co_tab", value, id)
        End Set
    End Property
End Class
''' <summary>
''' Wraps "tcomptacountry" in the same way, with the same two constructor paths and the same id
''' defaulting.
''' </summary>
Public Class Dcm_tcomptacountry
    Public dcm As DataControlManager
    ''' <summary>
    ''' Read by the constructor when it builds its own manager, and by every get, set and update
    ''' call.
    ''' </summary>
    Public tableName As String = "tcomptacountry"
    Public id As Integer
    Public Sub New(dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If

            ' Loads row Me.id after defaulting, so New Dcm_tcomptacountry(Nothing) loads row 1.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Independent of the id field: a bare Update() passes 0 together with an empty string.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property cc_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cc_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cc_id", value, id)
        End Set
    End Property

    Public Property cc_country As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cc_country", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cc_country", value, id)
        End Set
    End Property

    Public Property cc_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cc_currency", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cc_currency", value, id)
        End Set
    End Property

    Public Property cc_banking As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cc_banking", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cc_banking", value, id)
        End Set
    End Property
    Public Property cc_useridopv As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cc_useridopv", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cc_useridopv", value, id)
        End Set
    End Property
    Public Property cc_toeur As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cc_toeur", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cc_toeur", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Converted to String on return, so a non-text stored value comes back as its text form.
    ''' </summary>
    Public Property cc_mapbanking As String
        Get
            Return dcm.DataDcmGet(tableName, "cc_mapbanking", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "cc_mapbanking", value, id)
        End Set
    End Property

    Public Property cc_updimpu As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cc_updimpu", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cc_updimpu", value, id)
        End Set
    End Property
    Public Property cc_bankingout As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cc_bankingout", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cc_bankingout", value, id)
        End Set
    End Property

    Public Property cc_updyears As Integer
        Get
            Return dcm.DataDcmGet(tableName, "cc_updyears", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "cc_updyears", value, id)
        End Set
    End Property

End Class
''' <summary>
''' Wraps "tcomptaincasso" in the same way. A supplied manager is kept without any read, and id 0
''' stays 0 on that path.
''' </summary>
Public Class Dcm_tcomptaincasso
    Public dcm As DataControlManager
    ''' <summary>
    ''' Already set when the constructor creates its own manager, because field initializers run
    ''' first.
    ''' </summary>
    Public tableName As String = "tcomptaincasso"
    Public id As Integer
    Public Sub New(dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If

            ' The row read here is the one every later property addresses, unless the public id
            ' field is reassigned.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Passes thisId rather than Me.id, and 0 when no argument is given.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property ci_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ci_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "ci_id", value, id)
        End Set
    End Property

    Public Property ci_mut As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ci_mut", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "ci_mut", value, id)
        End Set
    End Property

    Public Property ci_fmut As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ci_fmut", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "ci_fmut", value, id)
        End Set
    End Property

    Public Property ci_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ci_dossier", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "ci_dossier", value, id)
        End Set
    End Property

    Public Property ci_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ci_currency", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "ci_currency", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Typed Object because there is no As clause, so the stored value passes through unconverted.
    ''' A caller expecting a Date must convert it and handle values that are not dates.
    ''' </summary>
    Public Property ci_date
        Get
            Return dcm.DataDcmGet(tableName, "ci_date", id)
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "ci_date", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Converted to String on return.
    ''' </summary>
    Public Property ci_reference As String
        Get
            Return dcm.DataDcmGet(tableName, "ci_reference", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "ci_reference", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Converted to Decimal on return. A numeric string such as "-25.10" returns -25.10D, and text
    ''' that is not a number throws.
    ''' </summary>
    Public Property ci_dbcr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "ci_dbcr", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "ci_dbcr", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Uses Visual Basic's Boolean conversion: 0 gives False and any other number gives True.
    ''' </summary>
    Public Property ci_isdebt As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "ci_isdebt", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "ci_isdebt", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Same conversion: a stored 0 reads back False, and 1 or -1 reads back True.
    ''' </summary>
    Public Property ci_isset As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "ci_isset", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "ci_isset", value, id)
        End Set
    End Property

End Class
