''' <summary>
''' Typed view of one tbankouthistory row. Properties key on tableName and the id field, so the
''' instance addresses one row at a time.
''' </summary>
Public Class Dcm_tbankouthistory
    ''' <summary>
    ''' The manager holds the row data that every property reads and writes. When one is passed in,
    ''' this field refers to that same object, so a Set made here is visible to other code holding
    ''' the manager.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body, so tableName already holds
    ''' "tbankouthistory" when the constructor builds a new manager. Every Get, Set and Update
    ''' passes this field, so changing it retargets them all.
    ''' </summary>
    Public tableName As String = "tbankouthistory"
    ''' <summary>
    ''' This is the row key passed to every property call. It is public and can be changed after
    ''' construction; the properties then address the new row at once, but the class makes no new
    ''' DataDcmRead call for it.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' Without a manager, it creates one for tbankouthistory and loads a row. With a manager, it
    ''' shares it and loads nothing.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' A missing manager means this instance builds and loads its own. A supplied manager is
        ' joined as it is.
        If dcm Is Nothing Then
            ' The manager is built for this table name only, so this instance is its sole user
            ' unless the dcm field is later handed to other code.
            Me.dcm = New DataControlManager(tableName)
            ' 0, also the default, maps to 1: New(Nothing) loads row 1, and New(Nothing, 12) loads
            ' row 12.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The load uses Me.id, after the substitution.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' id is taken as given, including 0, and no read is made. Values come from what the
            ' shared manager already holds.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' The row id sent is thisId, 0 when omitted, not the id field. The last argument is always
    ''' empty.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        ' For an instance built as New(Nothing, 12), Update() sends row 0 and Update(12) sends row
        ' 12. The third argument is the same empty string in both.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' bh_id is a column of the row, read through dcm. It is not the id field that picks the row,
    ''' so setting it does not change which row these properties address.
    ''' </summary>
    Public Property bh_id As Integer
        Get
            ' Each getter passes the table, then the column name, then the row, and converts the
            ' result to the declared type on return. A misspelled column string is not caught when
            ' compiling.
            Return dcm.DataDcmGet(tableName, "bh_id", id)
        End Get
        Set(ByVal value As Integer)
            ' Setters use a different order from getters: the value comes third and the row last.
            ' A copied line must keep that order.
            dcm.DataDcmSet(tableName, "bh_id", value, id)
        End Set
    End Property
    Public Property bh_bankout As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bh_bankout", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bh_bankout", value, id)
        End Set
    End Property
    Public Property bh_order As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bh_order", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bh_order", value, id)
        End Set
    End Property
    Public Property bh_fmut As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bh_fmut", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bh_fmut", value, id)
        End Set
    End Property
    Public Property bh_journalglobal As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bh_journalglobal", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bh_journalglobal", value, id)
        End Set
    End Property
    Public Property bh_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bh_dossier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bh_dossier", value, id)
        End Set
    End Property
    Public Property bh_reference As String
        Get
            Return dcm.DataDcmGet(tableName, "bh_reference", id)
        End Get
        Set(ByVal value As String)
            ' The setter only hands the value to dcm; nothing here reads it back or checks its
            ' length.
            dcm.DataDcmSet(tableName, "bh_reference", value, id)
        End Set
    End Property
    Public Property bh_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bh_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bh_person", value, id)
        End Set
    End Property
    ''' <summary>
    ''' bh_personIdentity is a String column separate from the Integer bh_person. Writing one
    ''' through this class does not touch the other.
    ''' </summary>
    Public Property bh_personIdentity As String
        Get
            Return dcm.DataDcmGet(tableName, "bh_personIdentity", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bh_personIdentity", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Decimal keeps the amount exact, so 19.99 stays 19.99 instead of a nearby binary value.
    ''' </summary>
    Public Property bh_pay As Decimal
        Get
            ' The getter converts dcm's value to Decimal on return. A value that cannot convert
            ' makes the getter throw rather than return 0.
            Return dcm.DataDcmGet(tableName, "bh_pay", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "bh_pay", value, id)
        End Set
    End Property
    Public Property bh_ban As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bh_ban", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bh_ban", value, id)
        End Set
    End Property
    Public Property bh_refbank As String
        Get
            Return dcm.DataDcmGet(tableName, "bh_refbank", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bh_refbank", value, id)
        End Set
    End Property
    Public Property bh_blwi As String
        Get
            Return dcm.DataDcmGet(tableName, "bh_blwi", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bh_blwi", value, id)
        End Set
    End Property
    Public Property bh_blwicom As String
        Get
            Return dcm.DataDcmGet(tableName, "bh_blwicom", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bh_blwicom", value, id)
        End Set
    End Property
    Public Property bh_paymod As String
        Get
            Return dcm.DataDcmGet(tableName, "bh_paymod", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bh_paymod", value, id)
        End Set
    End Property
    Public Property bh_itemlawer As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bh_itemlawer", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bh_itemlawer", value, id)
        End Set
    End Property
    Public Property bh_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bh_ledger", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bh_ledger", value, id)
        End Set
    End Property
    Public Property bh_bankaccount As String
        Get
            Return dcm.DataDcmGet(tableName, "bh_bankaccount", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bh_bankaccount", value, id)
        End Set
    End Property
    Public Property bh_sepa As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bh_sepa", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bh_sepa", value, id)
        End Set
    End Property
    ''' <summary>
    ''' A numeric value from dcm converts as 0 to False and anything else to True.
    ''' </summary>
    Public Property bh_isthird As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bh_isthird", id)
        End Get
        Set(ByVal value As Boolean)
            ' The Boolean goes to dcm unchanged. The numeric-to-Boolean rule applies only on the
            ' way back through the getter.
            dcm.DataDcmSet(tableName, "bh_isthird", value, id)
        End Set
    End Property
End Class

''' <summary>
''' Typed view of one tbankoutprepare row, following the same constructor, keying and Update rules
''' as Dcm_tbankouthistory.
''' </summary>
Public Class Dcm_tbankoutprepare
    ''' <summary>
    ''' Two wrappers built on one shared manager with different ids address different rows of the
    ''' same data.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' This initializer has also run before the constructor body, so the new manager in the first
    ''' branch is built for "tbankoutprepare".
    ''' </summary>
    Public tableName As String = "tbankoutprepare"
    Public id As Integer
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            ' As in Dcm_tbankouthistory, the manager built here is used by this instance alone.
            Me.dcm = New DataControlManager(tableName)
            ' 0 becomes 1, so the default instance reads row 1.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' This is the class's only DataDcmRead. Later gets and sets go through the manager
            ' without another read.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' With a shared manager there is no read, and id may remain 0.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' This sends thisId, 0 by default, not the id field.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        ' New(Nothing) holds id 1, yet Update() still sends 0 as the row.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property bp_ban As Integer
        Get
            ' Every call in this class names tableName and a bp_ column for the row in id.
            Return dcm.DataDcmGet(tableName, "bp_ban", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_ban", value, id)
        End Set
    End Property
    Public Property bp_bankaccount As String
        Get
            Return dcm.DataDcmGet(tableName, "bp_bankaccount", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bp_bankaccount", value, id)
        End Set
    End Property
    Public Property bp_bankp As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_bankp", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_bankp", value, id)
        End Set
    End Property
    Public Property bp_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_currency", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_currency", value, id)
        End Set
    End Property
    ''' <summary>
    ''' bp_id is an ordinary column, distinct from the id field. Writing it leaves the addressed row
    ''' unchanged.
    ''' </summary>
    Public Property bp_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_id", value, id)
        End Set
    End Property
    Public Property bp_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_dossier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_dossier", value, id)
        End Set
    End Property
    Public Property bp_inout As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_inout", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_inout", value, id)
        End Set
    End Property
    Public Property bp_itemlawer As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_itemlawer", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_itemlawer", value, id)
        End Set
    End Property
    Public Property bp_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_ledger", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_ledger", value, id)
        End Set
    End Property
    Public Property bp_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_partner", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_partner", value, id)
        End Set
    End Property
    ''' <summary>
    ''' bp_pay and bp_total are Decimal, so sums stay exact: 0.10 added three times gives exactly
    ''' 0.30.
    ''' </summary>
    Public Property bp_pay As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bp_pay", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "bp_pay", value, id)
        End Set
    End Property
    ''' <summary>
    ''' With no As clause, this is Object. The stored value passes through unconverted, and any type
    ''' is accepted on write; bp_enddate and bp_paydtlast behave the same way.
    ''' </summary>
    Public Property bp_paydt
        Get
            ' Because the property is Object, no conversion happens here, so even an unusual
            ' stored value does not throw in the getter. Any conversion error surfaces where the
            ' caller converts it.
            Return dcm.DataDcmGet(tableName, "bp_paydt", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "bp_paydt", value, id)
        End Set
    End Property
    Public Property bp_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_person", value, id)
        End Set
    End Property
    Public Property bp_personIdentity As String
        Get
            Return dcm.DataDcmGet(tableName, "bp_personIdentity", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bp_personIdentity", value, id)
        End Set
    End Property
    Public Property bp_refbank As String
        Get
            Return dcm.DataDcmGet(tableName, "bp_refbank", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bp_refbank", value, id)
        End Set
    End Property
    Public Property bp_reference As String
        Get
            Return dcm.DataDcmGet(tableName, "bp_reference", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bp_reference", value, id)
        End Set
    End Property
    Public Property bp_session As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_session", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_session", value, id)
        End Set
    End Property
    Public Property bp_total As Decimal
        Get
            ' bp_total converts to Decimal the same way bp_pay does. The two are separate columns,
            ' and setting one never updates the other.
            Return dcm.DataDcmGet(tableName, "bp_total", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "bp_total", value, id)
        End Set
    End Property
    Public Property bp_who As String
        Get
            Return dcm.DataDcmGet(tableName, "bp_who", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bp_who", value, id)
        End Set
    End Property
    Public Property bp_periodicity As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_periodicity", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_periodicity", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Also Object, so a caller that needs a Date must convert it.
    ''' </summary>
    Public Property bp_enddate
        Get
            Return dcm.DataDcmGet(tableName, "bp_enddate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "bp_enddate", value, id)
        End Set
    End Property
    Public Property bp_nbr As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bp_nbr", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bp_nbr", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Also Object, with no conversion on read or write.
    ''' </summary>
    Public Property bp_paydtlast
        Get
            Return dcm.DataDcmGet(tableName, "bp_paydtlast", id)
        End Get
        Set(ByVal value)
            ' The untyped value reaches dcm exactly as the caller gave it.
            dcm.DataDcmSet(tableName, "bp_paydtlast", value, id)
        End Set
    End Property
End Class
