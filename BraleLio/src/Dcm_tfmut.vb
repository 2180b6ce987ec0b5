' Gives typed, per-column access to one row of the tfmut table through a DataControlManager. The
' constructor either builds its own manager for tfmut and reads a row into it, or adopts a manager
' and row id from the caller without reading anything. Every property forwards to that manager
' with the table name, a column name and the id field. Reads and writes therefore go through dcm
' each time, and this class caches nothing. Update asks the manager to write back, keyed by the id
' passed to Update rather than by the id field.
Imports CsnDb.Cmds.Cmds

Public Class Dcm_tfmut
    ''' <summary>
    ''' Public and possibly shared with the caller that supplied it. Every getter, setter and Update
    ''' dereferences it, so it must not be Nothing when they run.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body, so this name is already set when New
    ''' DataControlManager(tableName) uses it. Changing it later points all properties and Update at
    ''' another table, while dcm stays the manager it was built as.
    ''' </summary>
    Public tableName As String = "tfmut"
    ''' <summary>
    ''' Row key passed to every DataDcmGet and DataDcmSet call. Update does not use it.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' With no manager, the constructor builds one for this table, maps an id of 0 to 1 and reads
    ''' that row: New(Nothing) reads row 1 and New(Nothing, 7) reads row 7. With a manager, the id
    ''' is kept as given, even 0, and nothing is read, so loading that row is left to the caller.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' 0 is the optional parameter's default, so here it stands for "no id given" and
            ' becomes 1.
            If id = 0 Then Me.id = 1 Else Me.id = id
            ' The read uses Me.id after the 0-to-1 mapping, not the raw parameter.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' DataDcmUpdate receives thisId, not the id field, and gets 0 when the argument is omitted.
    ''' The third argument is always an empty string.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' Each property follows this shape. The getter fetches this column of row id from dcm and
    ''' converts the result to the declared type on return, and the setter hands the value to dcm
    ''' for the same table, column and row.
    ''' </summary>
    Public Property fm_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_id", value, id)
        End Set
    End Property
    Public Property fm_fheader As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_fheader", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_fheader", value, id)
        End Set
    End Property
    Public Property fm_order As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_order", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_order", value, id)
        End Set
    End Property
    Public Property fm_page As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_page", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_page", value, id)
        End Set
    End Property
    ''' <summary>
    ''' With no As clause this property is Object, so values pass to and from dcm without
    ''' conversion. fm_vdate below works the same way and is the only other such property here.
    ''' </summary>
    Public Property fm_date
        Get
            Return dcm.DataDcmGet(tableName, "fm_date", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fm_date", value, id)
        End Set
    End Property
    Public Property fm_vdate
        Get
            Return dcm.DataDcmGet(tableName, "fm_vdate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fm_vdate", value, id)
        End Set
    End Property
    Public Property fm_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_currency", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_currency", value, id)
        End Set
    End Property
    ''' <summary>
    ''' One of six Decimal properties (fm_rate, fm_pval, fm_dval, fm_hval, fm_cval, fm_pay).
    ''' Whatever dcm holds for them must convert to Decimal for the getter to return.
    ''' </summary>
    Public Property fm_rate As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fm_rate", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fm_rate", value, id)
        End Set
    End Property
    Public Property fm_pval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fm_pval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fm_pval", value, id)
        End Set
    End Property
    ''' <summary>
    ''' fm_refpay and fm_ref are the only String properties in this class.
    ''' </summary>
    Public Property fm_refpay As String
        Get
            Return dcm.DataDcmGet(tableName, "fm_refpay", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fm_refpay", value, id)
        End Set
    End Property
    ''' <summary>
    ''' fm_pval, fm_dval, fm_hval and fm_cval are independent columns, and nothing here checks one
    ''' against another.
    ''' </summary>
    Public Property fm_dval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fm_dval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fm_dval", value, id)
        End Set
    End Property
    Public Property fm_hval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fm_hval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fm_hval", value, id)
        End Set
    End Property
    Public Property fm_cval As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fm_cval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fm_cval", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Integer setters pass any value, including 0 or negatives, to dcm unchecked. Ranges, if any,
    ''' are up to dcm or the table.
    ''' </summary>
    Public Property fm_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_ledger", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_ledger", value, id)
        End Set
    End Property
    Public Property fm_client As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_client", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_client", value, id)
        End Set
    End Property
    Public Property fm_sale As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_sale", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_sale", value, id)
        End Set
    End Property
    Public Property fm_supplier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_supplier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_supplier", value, id)
        End Set
    End Property
    Public Property fm_buy As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_buy", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_buy", value, id)
        End Set
    End Property
    Public Property fm_itemlawer As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_itemlawer", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_itemlawer", value, id)
        End Set
    End Property
    Public Property fm_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_dossier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_dossier", value, id)
        End Set
    End Property
    Public Property fm_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_person", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Separate column from fm_refpay, and setting one leaves the other as it was.
    ''' </summary>
    Public Property fm_ref As String
        Get
            Return dcm.DataDcmGet(tableName, "fm_ref", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fm_ref", value, id)
        End Set
    End Property
    Public Property fm_impu As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_impu", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_impu", value, id)
        End Set
    End Property
    Public Property fm_report As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_report", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_report", value, id)
        End Set
    End Property
    Public Property fm_climpu As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_climpu", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_climpu", value, id)
        End Set
    End Property
    Public Property fm_spimpu As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_spimpu", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_spimpu", value, id)
        End Set
    End Property
    Public Property fm_impuv5 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_impuv5", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_impuv5", value, id)
        End Set
    End Property
    ''' <summary>
    ''' fm_person1 is its own column, so setting it leaves fm_person untouched.
    ''' </summary>
    Public Property fm_person1 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_person1", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_person1", value, id)
        End Set
    End Property
    Public Property fm_office As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_office", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_office", value, id)
        End Set
    End Property
    Public Property fm_bh As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_bh", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_bh", value, id)
        End Set
    End Property
    Public Property fm_split As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_split", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_split", value, id)
        End Set
    End Property
    Public Property fm_splitbet As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_splitbet", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_splitbet", value, id)
        End Set
    End Property
    Public Property fm_div As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_div", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_div", value, id)
        End Set
    End Property
    Public Property fm_impusession As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_impusession", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_impusession", value, id)
        End Set
    End Property
    ''' <summary>
    ''' An argument of another numeric type is converted to Decimal at the call site before
    ''' DataDcmSet sees it.
    ''' </summary>
    Public Property fm_pay As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "fm_pay", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "fm_pay", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Last column mapped. dcm is reached only by column name, so a new column needs another
    ''' property of this same shape.
    ''' </summary>
    Public Property fm_agebill As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fm_agebill", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fm_agebill", value, id)
        End Set
    End Property
End Class
