''' <summary>
''' Gives typed access to one tbillmutcreditnote row through a DataControlManager, addressed by the
''' table name and the id field. Construction decides whether the manager is new, in which case a
''' row is read at once, or shared, in which case nothing is read. Each property getter and setter
''' is a single DataDcmGet or DataDcmSet call, and Update passes the table to DataDcmUpdate.
''' </summary>
Public Class Dcm_tbillmutcreditnote
    Public dcm As DataControlManager
    Public tableName As String = "tbillmutcreditnote"
    ''' <summary>
    ''' Public and read on every property call, so changing it moves all later access to another row
    ''' of the same manager.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' Two modes: pass Nothing to get a self-loading wrapper, or pass an existing manager to share
    ''' it.
    ''' </summary>
    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            ' tableName has already been set by its initializer, so the manager is built for
            ' "tbillmutcreditnote".
            Me.dcm = New DataControlManager(tableName)
            ' 0 stands for "no id given" only on this path and is replaced by row 1; New(Nothing,
            ' 4) keeps 4.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read uses Me.id, not the parameter, so the 0-to-1 substitution above takes
            ' effect.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' The supplied manager is not read here, and id is stored as given, so New(mgr)
            ' addresses id 0.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Sends thisId, which defaults to 0, together with the table name and an empty string; Me.id
    ''' is not involved.
    ''' </summary>
    Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property billmucn_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucn_id", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Links this row to a credit note by id, where the sibling tables use a bill header or
    ''' provision column instead.
    ''' </summary>
    Public Property billmucn_billcreditnote As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_billcreditnote", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucn_billcreditnote", value, id)
        End Set
    End Property

    Public Property billmucn_rulesale As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_rulesale", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucn_rulesale", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This table has item VAT and item lawyer columns but no rule column, unlike tbillmut and
    ''' tbillmutclient.
    ''' </summary>
    Public Property billmucn_itemvat As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_itemvat", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucn_itemvat", value, id)
        End Set
    End Property

    Public Property billmucn_itemlawer As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_itemlawer", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucn_itemlawer", value, id)
        End Set
    End Property

    Public Property billmucn_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_ledger", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucn_ledger", value, id)
        End Set
    End Property

    Public Property billmucn_catcode As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_catcode", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucn_catcode", value, id)
        End Set
    End Property

    Public Property billmucn_staff As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_staff", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucn_staff", value, id)
        End Set
    End Property

    Public Property billmucn_office As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_office", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucn_office", value, id)
        End Set
    End Property

    Public Property billmucn_vatpct As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_vatpct", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billmucn_vatpct", value, id)
        End Set
    End Property

    Public Property billmucn_dbcr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_dbcr", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billmucn_dbcr", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Text column; the getter's value is returned as a String.
    ''' </summary>
    Public Property billmucn_reference As String
        Get
            Return dcm.DataDcmGet(tableName, "billmucn_reference", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "billmucn_reference", value, id)
        End Set
    End Property

End Class
