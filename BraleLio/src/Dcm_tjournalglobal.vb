' Exposes one row of the tjournalglobal table through a DataControlManager, with the same
' construction and access pattern as the financial journal wrapper but its own set of columns.
' Construction either creates a manager for tableName and reads the row chosen by id, or adopts a
' caller's manager without a read. Each getter fetches one named column for the current id, and
' each setter passes the new value back under the same table, column and id. Only Update reaches
' DataDcmUpdate. Since dcm and id are public and consulted on every access, reassigning them
' switches all properties to another manager or row.
Imports WelsaVia

Public Class Dcm_tjournalglobal
  ''' <summary>
  ''' Every property call goes through this manager. A caller-supplied manager is used as is and may
  ''' serve other wrappers at the same time.
  ''' </summary>
  Public dcm As DataControlManager
  ''' <summary>
  ''' Set by a field initializer before the constructor body runs, which lets New pass it to the
  ''' DataControlManager constructor.
  ''' </summary>
  Public tableName As String = "tjournalglobal"

  ''' <summary>
  ''' Row key that each getter and setter uses at call time. Assigning a new value after
  ''' construction does not trigger a read.
  ''' </summary>
  Public id As Integer

  ''' <summary>
  ''' Runs in self-managed mode when dcm is Nothing; otherwise it runs in shared mode, where both
  ''' arguments are stored untouched.
  ''' </summary>
  Public Sub New(dcm As DataControlManager, Optional id As Integer = Nothing)
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' An Integer Nothing equals 0, so both an omitted id and an id of 0 select row 1 here. A
      ' value such as 12 is kept, and row 12 is read.
      If id = Nothing Then
        Me.id = 1
      Else
        Me.id = id
      End If
      ' The read happens only in this branch, after the default has been applied.
      Me.dcm.DataDcmRead(Me.id)
    Else
      ' The caller's manager is expected to hold the data already, and an id of 0 is not replaced
      ' by 1 in this path.
      Me.dcm = dcm
      Me.id = id
    End If
  End Sub

  ''' <summary>
  ''' Uses the thisId argument, which defaults to 0, rather than the id field. The empty string is
  ''' passed through as the third argument to DataDcmUpdate.
  ''' </summary>
  Public Sub Update(Optional thisId As Integer = Nothing)
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  ''' <summary>
  ''' The column literal plus the id field choose the cell. This get/set pair repeats for every
  ''' column below, differing only in the literal and the declared type.
  ''' </summary>
  Public Property jg_id As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_id", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_id", value, id)
    End Set
  End Property
  Public Property jg_nr As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_nr", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_nr", value, id)
    End Set
  End Property
  Public Property jg_partner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_partner", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_partner", value, id)
    End Set
  End Property
  Public Property jg_financialyear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_financialyear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_financialyear", value, id)
    End Set
  End Property
  Public Property jg_diary As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_diary", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_diary", value, id)
    End Set
  End Property
  Public Property jg_yeardiary As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_yeardiary", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_yeardiary", value, id)
    End Set
  End Property

  Public Property jg_sale As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_sale", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_sale", value, id)
    End Set
  End Property
  Public Property jg_buy As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_buy", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_buy", value, id)
    End Set
  End Property
  Public Property jg_fheader As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_fheader", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_fheader", value, id)
    End Set
  End Property
  Public Property jg_mutsale As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_mutsale", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_mutsale", value, id)
    End Set
  End Property
  Public Property jg_mutbuy As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_mutbuy", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_mutbuy", value, id)
    End Set
  End Property
  Public Property jg_fmut As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_fmut", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_fmut", value, id)
    End Set
  End Property
  Public Property jg_period As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_period", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_period", value, id)
    End Set
  End Property
  ''' <summary>
  ''' jg_bookdate, jg_date and jg_expire have no As clause, so they are Object and pass values to
  ''' and from the manager with no conversion.
  ''' </summary>
  Public Property jg_bookdate
    Get
      Return dcm.DataDcmGet(tableName, "jg_bookdate", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "jg_bookdate", value, id)
    End Set
  End Property
  Public Property jg_date
    Get
      Return dcm.DataDcmGet(tableName, "jg_date", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "jg_date", value, id)
    End Set
  End Property
  Public Property jg_expire
    Get
      Return dcm.DataDcmGet(tableName, "jg_expire", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "jg_expire", value, id)
    End Set
  End Property
  Public Property jg_number As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_number", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_number", value, id)
    End Set
  End Property
  Public Property jg_page As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_page", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_page", value, id)
    End Set
  End Property
  Public Property jg_order As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_order", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_order", value, id)
    End Set
  End Property
  ''' <summary>
  ''' String columns convert the fetched value to String on read, and their setters hand the string
  ''' over unchanged.
  ''' </summary>
  Public Property jg_tag As String
    Get
      Return dcm.DataDcmGet(tableName, "jg_tag", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jg_tag", value, id)
    End Set
  End Property
  Public Property jg_name As String
    Get
      Return dcm.DataDcmGet(tableName, "jg_name", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jg_name", value, id)
    End Set
  End Property
  Public Property jg_code As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_code", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_code", value, id)
    End Set
  End Property
  Public Property jg_lebank As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_lebank", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_lebank", value, id)
    End Set
  End Property
  Public Property jg_ledger As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_ledger", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_ledger", value, id)
    End Set
  End Property
  Public Property jg_client As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_client", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_client", value, id)
    End Set
  End Property
  Public Property jg_supplier As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_supplier", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_supplier", value, id)
    End Set
  End Property
  Public Property jg_reference As String
    Get
      Return dcm.DataDcmGet(tableName, "jg_reference", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jg_reference", value, id)
    End Set
  End Property
  Public Property jg_refpay As String
    Get
      Return dcm.DataDcmGet(tableName, "jg_refpay", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jg_refpay", value, id)
    End Set
  End Property
  Public Property jg_dossier As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_dossier", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_dossier", value, id)
    End Set
  End Property
  Public Property jg_itemlawer As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_itemlawer", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_itemlawer", value, id)
    End Set
  End Property
  Public Property jg_person As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_person", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_person", value, id)
    End Set
  End Property
  Public Property jg_person1 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_person1", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_person1", value, id)
    End Set
  End Property
  Public Property jg_currency As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_currency", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_currency", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The Decimal block from jg_irate through jg_bacr converts each fetched value to Decimal on
  ''' read. No arithmetic or balancing between these columns happens here, so any relation among
  ''' them must be kept by the code that sets them.
  ''' </summary>
  Public Property jg_irate As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_irate", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_irate", value, id)
    End Set
  End Property
  Public Property jg_idb As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_idb", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_idb", value, id)
    End Set
  End Property
  Public Property jg_icr As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_icr", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_icr", value, id)
    End Set
  End Property
  Public Property jg_ddb As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_ddb", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_ddb", value, id)
    End Set
  End Property
  Public Property jg_dcr As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_dcr", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_dcr", value, id)
    End Set
  End Property
  Public Property jg_dbalance As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_dbalance", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_dbalance", value, id)
    End Set
  End Property
  Public Property jg_cdb As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_cdb", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_cdb", value, id)
    End Set
  End Property
  Public Property jg_ccr As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_ccr", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_ccr", value, id)
    End Set
  End Property
  Public Property jg_cbalance As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_cbalance", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_cbalance", value, id)
    End Set
  End Property
  Public Property jg_badb As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_badb", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_badb", value, id)
    End Set
  End Property
  Public Property jg_bacr As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_bacr", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_bacr", value, id)
    End Set
  End Property
  Public Property jg_clsple As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_clsple", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_clsple", value, id)
    End Set
  End Property
  Public Property jg_impuv5 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_impuv5", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_impuv5", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Boolean property. If the manager returns a number, the implicit conversion gives False for
  ''' zero and True for any other value.
  ''' </summary>
  Public Property jg_impu As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "jg_impu", id)
    End Get
    Set(value As Boolean)
      dcm.DataDcmSet(tableName, "jg_impu", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Untyped like the other date-like columns, so it is Object in both directions.
  ''' </summary>
  Public Property jg_impudt
    Get
      Return dcm.DataDcmGet(tableName, "jg_impudt", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "jg_impudt", value, id)
    End Set
  End Property
  Public Property jg_impuyear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_impuyear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_impuyear", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Second Boolean column, converted in the same way as jg_impu.
  ''' </summary>
  Public Property jg_report As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "jg_report", id)
    End Get
    Set(value As Boolean)
      dcm.DataDcmSet(tableName, "jg_report", value, id)
    End Set
  End Property
  Public Property jg_bankout As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_bankout", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_bankout", value, id)
    End Set
  End Property
  Public Property jg_bankpay As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jg_bankpay", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jg_bankpay", value, id)
    End Set
  End Property
  Public Property jg_rappel As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_rappel", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_rappel", value, id)
    End Set
  End Property
  Public Property jg_refbank As String
    Get
      Return dcm.DataDcmGet(tableName, "jg_refbank", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jg_refbank", value, id)
    End Set
  End Property
  Public Property jg_office As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_office", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_office", value, id)
    End Set
  End Property
  ''' <summary>
  ''' jg_reportfrom and jg_reportto are stored independently; nothing here checks their order
  ''' against each other.
  ''' </summary>
  Public Property jg_reportfrom As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_reportfrom", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_reportfrom", value, id)
    End Set
  End Property
  Public Property jg_reportto As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_reportto", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_reportto", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Last column exposed. Like the others, its setter only calls DataDcmSet; DataDcmUpdate is
  ''' reached solely through Update.
  ''' </summary>
  Public Property jg_reportsession As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jg_reportsession", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jg_reportsession", value, id)
    End Set
  End Property
End Class
