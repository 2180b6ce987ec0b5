''' <summary>
''' Presents one row of the tmutnul table as typed mun_ properties, and each get or set is forwarded
''' to a DataControlManager with the table name, the column name and the current id. The constructor
''' decides whether the manager is private and preloaded with one row, or shared with the caller and
''' left as it is. Nothing is cached in the object, so each property access is a fresh manager call.
''' Update hands saving to the manager with its own row argument, apart from the id the properties
''' use.
''' </summary>
Public Class Dcm_tmutnul

    ''' <summary>
    ''' Replacing this field after construction redirects all later property calls and Update to the
    ''' new manager, and no reload happens.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' The initializer runs before the constructor body, so New can already pass this name to a
    ''' manager it creates.
    ''' </summary>
    Public tableName As String = "tmutnul"
    ''' <summary>
    ''' Current row key for every property. Changing it retargets all columns at once, and no read
    ''' is issued.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' New(Nothing) gives its own manager reading row 1, and New(Nothing, 5) reads row 5. New(m) or
    ''' New(m, 5) shares m, keeps id as 0 or 5, and reads nothing.
    ''' </summary>
    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' An id of 0 is the omitted-argument value and is mapped to row 1 before the read.
            If id = 0 Then Me.id = 1 Else Me.id = id
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' A bare Update() passes 0, not Me.id. To send this instance's row, pass its id explicitly.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Each property forwards to DataDcmGet or DataDcmSet with a literal column name. The declared
    ''' type decides what the getter returns and what the setter accepts.
    ''' </summary>
    Public Property mun_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_id", value, id)
        End Set
    End Property
    Public Property mun_header As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_header", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_header", value, id)
        End Set
    End Property
    Public Property mun_order As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_order", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_order", value, id)
        End Set
    End Property
    ''' <summary>
    ''' mun_isinvoice is Boolean while mb_isinvoice in the buy table is Integer. Copying between
    ''' them goes through Visual Basic conversion, where True becomes -1 and not 1.
    ''' </summary>
    Public Property mun_isinvoice As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "mun_isinvoice", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "mun_isinvoice", value, id)
        End Set
    End Property
    ''' <summary>
    ''' mun_salerule and mun_buyrule here, and mun_rulesale and mun_rulebuy further down, are four
    ''' distinct columns. Setting one pair leaves the other pair unchanged.
    ''' </summary>
    Public Property mun_salerule As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_salerule", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_salerule", value, id)
        End Set
    End Property
    Public Property mun_buyrule As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_buyrule", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_buyrule", value, id)
        End Set
    End Property
    Public Property mun_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_ledger", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_ledger", value, id)
        End Set
    End Property
    Public Property mun_itemvat As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_itemvat", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_itemvat", value, id)
        End Set
    End Property
    Public Property mun_itemvatbe As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_itemvatbe", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_itemvatbe", value, id)
        End Set
    End Property
    Public Property mun_itemquarter As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_itemquarter", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_itemquarter", value, id)
        End Set
    End Property
    Public Property mun_itemlawer As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_itemlawer", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_itemlawer", value, id)
        End Set
    End Property
    Public Property mun_vatpct As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mun_vatpct", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mun_vatpct", value, id)
        End Set
    End Property
    ''' <summary>
    ''' mun_dbcr, mun_dbcrtmp and mun_dbcrbe are three separate Decimal columns, and no member
    ''' copies or derives one from another.
    ''' </summary>
    Public Property mun_dbcr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mun_dbcr", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mun_dbcr", value, id)
        End Set
    End Property
    Public Property mun_ref As String
        Get
            Return dcm.DataDcmGet(tableName, "mun_ref", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "mun_ref", value, id)
        End Set
    End Property
    Public Property mun_impuv5 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_impuv5", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_impuv5", value, id)
        End Set
    End Property
    Public Property mun_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_person", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_person", value, id)
        End Set
    End Property
    Public Property mun_rulesale As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_rulesale", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_rulesale", value, id)
        End Set
    End Property
    Public Property mun_rulebuy As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_rulebuy", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_rulebuy", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This is one of four Boolean columns, with mun_isinvoice, mun_verlegd and mun_exempted. Each
    ''' is stored and returned as True or False as the manager supplies it.
    ''' </summary>
    Public Property mun_facimpu As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "mun_facimpu", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "mun_facimpu", value, id)
        End Set
    End Property
    Public Property mun_dbcrtmp As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mun_dbcrtmp", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mun_dbcrtmp", value, id)
        End Set
    End Property
    Public Property mun_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_dossier", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_dossier", value, id)
        End Set
    End Property
    ''' <summary>
    ''' mun_vatp, mun_vatd and mun_vatno are Decimal, whereas mun_ivp, mun_ivd and the mun_levat
    ''' columns below are Integer, so those return whole numbers.
    ''' </summary>
    Public Property mun_vatp As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mun_vatp", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mun_vatp", value, id)
        End Set
    End Property
    Public Property mun_vatd As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mun_vatd", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mun_vatd", value, id)
        End Set
    End Property
    Public Property mun_vatno As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mun_vatno", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mun_vatno", value, id)
        End Set
    End Property
    Public Property mun_verlegd As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "mun_verlegd", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "mun_verlegd", value, id)
        End Set
    End Property
    Public Property mun_ivp As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_ivp", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_ivp", value, id)
        End Set
    End Property
    Public Property mun_ivd As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_ivd", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_ivd", value, id)
        End Set
    End Property
    Public Property mun_levatno As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_levatno", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_levatno", value, id)
        End Set
    End Property
    Public Property mun_levatp As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_levatp", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_levatp", value, id)
        End Set
    End Property
    Public Property mun_levatd As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_levatd", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_levatd", value, id)
        End Set
    End Property
    Public Property mun_vatspecial As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_vatspecial", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_vatspecial", value, id)
        End Set
    End Property
    Public Property mun_office As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_office", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_office", value, id)
        End Set
    End Property
    Public Property mun_exempted As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "mun_exempted", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "mun_exempted", value, id)
        End Set
    End Property
    Public Property mun_vatactivity As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_vatactivity", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_vatactivity", value, id)
        End Set
    End Property
    Public Property mun_dbcrbe As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mun_dbcrbe", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mun_dbcrbe", value, id)
        End Set
    End Property
    Public Property mun_exception As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_exception", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_exception", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Like every property here, this makes a fresh manager call on each access. Reading many
    ''' columns in a loop costs one call per column per pass.
    ''' </summary>
    Public Property mun_agebill As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mun_agebill", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mun_agebill", value, id)
        End Set
    End Property

End Class
