''' <summary>
''' Presents the many mu_ columns of a tmut row as typed properties over a DataControlManager. The
''' constructor either creates a manager for this table and reads the requested row (id 0 becoming
''' 1), or reuses a manager the caller already filled and keeps the given id. No column value is
''' stored in this object. Each getter calls DataDcmGet and each setter calls DataDcmSet with
''' tableName, the column name and id, so changing id or tableName redirects later accesses. Update
''' is a separate call to DataDcmUpdate whose row argument comes from its own parameter.
''' </summary>
Public Class Dcm_tmut
    Public dcm As DataControlManager
    ''' <summary>
    ''' Set by its initializer before the constructor body runs, so the private manager is created
    ''' for "tmut".
    ''' </summary>
    Public tableName As String = "tmut"
    ''' <summary>
    ''' The row key passed to every DataDcmGet and DataDcmSet. Changing it after construction makes
    ''' the same object address another row without a new read.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' For example, New Dcm_tmut(Nothing) reads row 1, while New Dcm_tmut(Nothing, 42) reads row
    ''' 42. New Dcm_tmut(m, 0) keeps id 0 and reads nothing, relying on m.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read happens only on this branch, so a private manager holds data for Me.id
            ' before any property is used.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The id sent to DataDcmUpdate is thisId, not the id field. Update() with no argument
    ''' therefore sends 0 even when id is 42.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Like every property here, each get or set goes straight to dcm. Two reads in a row can
    ''' differ if the manager's data changed between them.
    ''' </summary>
    Public Property mu_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_id", value, id)
        End Set
    End Property

    Public Property mu_header() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_header", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_header", value, id)
        End Set
    End Property

    Public Property mu_order() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_order", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_order", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column. The getter's result is returned as Boolean, and the setter passes a Boolean
    ''' to DataDcmSet.
    ''' </summary>
    Public Property mu_isinvoice() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "mu_isinvoice", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "mu_isinvoice", value, id)
        End Set
    End Property

    Public Property mu_salerule() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_salerule", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_salerule", value, id)
        End Set
    End Property

    Public Property mu_buyrule() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_buyrule", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_buyrule", value, id)
        End Set
    End Property

    Public Property mu_ledger() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_ledger", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_ledger", value, id)
        End Set
    End Property

    Public Property mu_itemvat() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_itemvat", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_itemvat", value, id)
        End Set
    End Property

    Public Property mu_itemvatbe() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_itemvatbe", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_itemvatbe", value, id)
        End Set
    End Property

    Public Property mu_itemquarter() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_itemquarter", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_itemquarter", value, id)
        End Set
    End Property

    Public Property mu_itemlawer() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_itemlawer", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_itemlawer", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Decimal column. Amounts and percentages such as this keep Decimal precision, while code-like
    ''' fields such as mu_ledger are Integer.
    ''' </summary>
    Public Property mu_vatpct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mu_vatpct", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "mu_vatpct", value, id)
        End Set
    End Property

    Public Property mu_dbcr() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mu_dbcr", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "mu_dbcr", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The only String column in this class. Everything else is Integer, Decimal or Boolean.
    ''' </summary>
    Public Property mu_ref() As String
        Get
            Return dcm.DataDcmGet(tableName, "mu_ref", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "mu_ref", value, id)
        End Set
    End Property

    Public Property mu_impuv5() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_impuv5", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_impuv5", value, id)
        End Set
    End Property

    Public Property mu_person() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_person", value, id)
        End Set
    End Property

    ''' <summary>
    ''' mu_rulesale and mu_rulebuy are distinct columns from mu_salerule and mu_buyrule. Each
    ''' property names its own column, so setting one pair leaves the other untouched.
    ''' </summary>
    Public Property mu_rulesale() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_rulesale", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_rulesale", value, id)
        End Set
    End Property

    Public Property mu_rulebuy() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_rulebuy", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_rulebuy", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Boolean like mu_isinvoice, mu_verlegd and mu_exempted. The other flag-like columns here are
    ''' typed Integer.
    ''' </summary>
    Public Property mu_facimpu() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "mu_facimpu", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "mu_facimpu", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Separate Decimal column from mu_dbcr. Writing one does not change the other through this
    ''' class.
    ''' </summary>
    Public Property mu_dbcrtmp() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mu_dbcrtmp", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "mu_dbcrtmp", value, id)
        End Set
    End Property

    Public Property mu_dossier() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_dossier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_dossier", value, id)
        End Set
    End Property

    ''' <summary>
    ''' mu_vatp, mu_vatd and mu_vatno are Decimal, whereas the similarly named mu_levatp, mu_levatd
    ''' and mu_levatno further down are Integer. Callers must use the matching type for each.
    ''' </summary>
    Public Property mu_vatp() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mu_vatp", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "mu_vatp", value, id)
        End Set
    End Property

    Public Property mu_vatd() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mu_vatd", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "mu_vatd", value, id)
        End Set
    End Property

    Public Property mu_vatno() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mu_vatno", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "mu_vatno", value, id)
        End Set
    End Property

    Public Property mu_verlegd() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "mu_verlegd", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "mu_verlegd", value, id)
        End Set
    End Property

    Public Property mu_ivp() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_ivp", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_ivp", value, id)
        End Set
    End Property

    Public Property mu_ivd() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_ivd", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_ivd", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Assigning a fractional value through Visual Basic conversion to this Integer
    ''' property rounds it before it reaches DataDcmSet.
    ''' </summary>
    Public Property mu_levatno() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_levatno", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_levatno", value, id)
        End Set
    End Property

    Public Property mu_levatp() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_levatp", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_levatp", value, id)
        End Set
    End Property

    Public Property mu_levatd() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_levatd", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_levatd", value, id)
        End Set
    End Property

    Public Property mu_vatspecial() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_vatspecial", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_vatspecial", value, id)
        End Set
    End Property

    Public Property mu_office() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_office", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_office", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column read and written with the same id as all other columns.
    ''' </summary>
    Public Property mu_exempted() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "mu_exempted", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "mu_exempted", value, id)
        End Set
    End Property

    Public Property mu_vatactivity() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_vatactivity", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_vatactivity", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Decimal column, independent of mu_dbcr and mu_dbcrtmp.
    ''' </summary>
    Public Property mu_dbcrbe() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mu_dbcrbe", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "mu_dbcrbe", value, id)
        End Set
    End Property

    Public Property mu_exception() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_exception", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_exception", value, id)
        End Set
    End Property

    Public Property mu_agebill() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_agebill", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_agebill", value, id)
        End Set
    End Property

    Public Property mu_vatsale() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_vatsale", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_vatsale", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Typed Integer despite its flag-like name. Callers compare the number rather than a Boolean,
    ''' and the setter passes that Integer to DataDcmSet unchanged.
    ''' </summary>
    Public Property mu_isprovpre2014() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mu_isprovpre2014", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mu_isprovpre2014", value, id)
        End Set
    End Property

End Class
