' Wraps one row of the tcomptauser table as typed properties. Each property reads or writes a
' single column by passing the table name, the column name and the row key to a
' DataControlManager. The constructor either builds its own manager and reads a row with
' DataDcmRead, or stores a manager given by the caller without reading anything. Property
' accessors call only DataDcmGet and DataDcmSet, and Update is the only member that calls
' DataDcmUpdate. The tableName and id fields are used by every accessor, so together they decide
' which table and row each call targets.
Imports BrileRio

''' <summary>
''' Holds no column values in fields of its own; the only state is the manager reference, the table
''' name and the row key.
''' </summary>
Public Class Dcm_tcomptauser

  'initate variables
  Public dcm As DataControlManager
  ''' <summary>
  ''' Field initializers run before the constructor body, so the New DataControlManager(tableName)
  ''' call in the constructor already sees this name. The field is public and not constant, so
  ''' reassigning it sends every later get, set and Update to another table under the same column
  ''' names.
  ''' </summary>
  Public tableName As String = "tcomptauser"
  ''' <summary>
  ''' Row key passed as the last argument of every DataDcmGet and DataDcmSet. It is public, so
  ''' assigning it later points every property at a different row, and this class makes no new
  ''' DataDcmRead call when that happens.
  ''' </summary>
  Public id As Integer

  'new instance, with either a datacontrolmanager, or with an id
  Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
    ' The null test decides ownership: this branch creates a manager that only this object holds,
    ' while the Else branch can share one caller's manager among several wrappers.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      'read the line with a specific id
      If id = 0 Then
        'try with fixed id 1
        Me.id = 1
      Else
        Me.id = id
      End If
      ' Reads the key stored in Me.id, not the raw argument, so a zero argument becomes a read of
      ' row 1, and the properties later target that same row.
      Me.dcm.DataDcmRead(Me.id)
    Else
      ' A supplied manager is stored as is, and this class issues no DataDcmRead for it.
      Me.dcm = dcm
      ' Unlike the other branch, a zero id is stored unchanged here, so New(m) with no id makes
      ' every accessor pass key 0 rather than 1.
      Me.id = id
    End If
  End Sub

  ''' <summary>
  ''' Saves through the manager with the table name, the argument as key and an empty third
  ''' argument. The key is thisId, not the id field: Update() passes 0 and Update(5) passes 5, even
  ''' for an object built for row 1, so passing the current row needs Update(id).
  ''' </summary>
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  'start of set and get functions

  Public Property cu_id As Integer
    Get
      ' Every getter follows this pattern. The column literal must match the column exactly, and
      ' the result of DataDcmGet is converted to the declared type on return; if that result is
      ' Nothing, an Integer property yields 0.
      Return dcm.DataDcmGet(tableName, "cu_id", id)
    End Get
    Set(value As Integer)
      ' Every setter passes the typed value with the same column literal and key. This class does
      ' no range or value check before the call.
      dcm.DataDcmSet(tableName, "cu_id", value, id)
    End Set
  End Property
  ''' <summary>
  ''' For this String property, a Nothing result stays Nothing. If DataDcmGet returns a number such
  ''' as 42, the conversion gives the text "42".
  ''' </summary>
  Public Property cu_user As String
    Get
      Return dcm.DataDcmGet(tableName, "cu_user", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "cu_user", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Declared with no type, so the property is Object: the getter returns the result of DataDcmGet
  ''' unconverted, the setter accepts any value, and no conversion happens in either direction in
  ''' this class.
  ''' </summary>
  Public Property cu_firstdt
    Get
      Return dcm.DataDcmGet(tableName, "cu_firstdt", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "cu_firstdt", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Like cu_firstdt, this returns an Object, so callers convert it themselves before any typed
  ''' use.
  ''' </summary>
  Public Property cu_lastdt
    Get
      Return dcm.DataDcmGet(tableName, "cu_lastdt", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "cu_lastdt", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Typed Integer, so assigning a Long over Integer.MaxValue, such as 3000000000, raises
  ''' OverflowException during the implicit conversion, before DataDcmSet runs.
  ''' </summary>
  Public Property cu_partner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_partner", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_partner", value, id)
    End Set
  End Property
  Public Property cu_financialyear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_financialyear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_financialyear", value, id)
    End Set
  End Property
  Public Property cu_diary As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_diary", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_diary", value, id)
    End Set
  End Property
  Public Property cu_yeardiary As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_yeardiary", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_yeardiary", value, id)
    End Set
  End Property
  Public Property cu_tab As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_tab", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_tab", value, id)
    End Set
  End Property
  Public Property cu_selpartner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_selpartner", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_selpartner", value, id)
    End Set
  End Property
  Public Property cu_seldossier As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_seldossier", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_seldossier", value, id)
    End Set
  End Property
  Public Property cu_selperson As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_selperson", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_selperson", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Typed Integer even though it forms a from/to pair with cu_seltodt, so any value read back must
  ''' convert to Integer or the getter throws InvalidCastException.
  ''' </summary>
  Public Property cu_selfrdt As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_selfrdt", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_selfrdt", value, id)
    End Set
  End Property
  Public Property cu_seltodt As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_seltodt", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_seltodt", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The literal differs from cu_seldossier only by the 0, so a typo in either string targets the
  ''' other column without any error here.
  ''' </summary>
  Public Property cu_sel0dossier As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_sel0dossier", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_sel0dossier", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Boolean conversion on return maps a numeric 0 to False and any other number to True, so 1 and
  ''' -1 both read as True.
  ''' </summary>
  Public Property cu_selclosed As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "cu_selclosed", id)
    End Get
    Set(value As Boolean)
      dcm.DataDcmSet(tableName, "cu_selclosed", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Follows the same Boolean rules as cu_selclosed; a Nothing result reads as False.
  ''' </summary>
  Public Property cu_selandere As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "cu_selandere", id)
    End Get
    Set(value As Boolean)
      dcm.DataDcmSet(tableName, "cu_selandere", value, id)
    End Set
  End Property
  Public Property cu_deblist As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_deblist", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_deblist", value, id)
    End Set
  End Property
  ''' <summary>
  ''' A separate column from cu_deblist, even though the two literals differ only by the trailing 0.
  ''' </summary>
  Public Property cu_deblist0 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_deblist0", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_deblist0", value, id)
    End Set
  End Property
  Public Property cu_debpartner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debpartner", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debpartner", value, id)
    End Set
  End Property
  Public Property cu_debsort As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debsort", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debsort", value, id)
    End Set
  End Property
  Public Property cu_debperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debperiod", value, id)
    End Set
  End Property
  Public Property cu_debfryear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debfryear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debfryear", value, id)
    End Set
  End Property
  Public Property cu_debtoyear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debtoyear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debtoyear", value, id)
    End Set
  End Property
  Public Property cu_debfrperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debfrperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debfrperiod", value, id)
    End Set
  End Property
  Public Property cu_debtoperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debtoperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debtoperiod", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Object-typed, like cu_firstdt. Copying this value into the Integer property cu_crefrdate goes
  ''' through that setter's Integer conversion, which throws if the value is not numeric.
  ''' </summary>
  Public Property cu_debfrdate
    Get
      Return dcm.DataDcmGet(tableName, "cu_debfrdate", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "cu_debfrdate", value, id)
    End Set
  End Property
  Public Property cu_debtodate
    Get
      Return dcm.DataDcmGet(tableName, "cu_debtodate", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "cu_debtodate", value, id)
    End Set
  End Property
  Public Property cu_debdebiteur As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debdebiteur", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debdebiteur", value, id)
    End Set
  End Property
  Public Property cu_debclient As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debclient", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debclient", value, id)
    End Set
  End Property
  Public Property cu_debstaff As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debstaff", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debstaff", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Typed Integer, not Boolean, so any integer can be written here, not just 0 or 1.
  ''' </summary>
  Public Property cu_debzero As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debzero", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debzero", value, id)
    End Set
  End Property
  Public Property cu_debimpu As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debimpu", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debimpu", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Decimal keeps exact fractions, so 0.10 stays 0.10. A Double returned by DataDcmGet is
  ''' converted to Decimal on return.
  ''' </summary>
  Public Property cu_debminval As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "cu_debminval", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "cu_debminval", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Starts the cre columns, which repeat the deb pattern of list, list0, partner, sort, period and
  ''' from/to ranges; each still has its own literal.
  ''' </summary>
  Public Property cu_crelist As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_crelist", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_crelist", value, id)
    End Set
  End Property
  Public Property cu_crelist0 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_crelist0", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_crelist0", value, id)
    End Set
  End Property
  Public Property cu_crepartner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_crepartner", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_crepartner", value, id)
    End Set
  End Property
  Public Property cu_cresort As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_cresort", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_cresort", value, id)
    End Set
  End Property
  Public Property cu_creperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_creperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_creperiod", value, id)
    End Set
  End Property
  Public Property cu_crefryear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_crefryear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_crefryear", value, id)
    End Set
  End Property
  Public Property cu_cretoyear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_cretoyear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_cretoyear", value, id)
    End Set
  End Property
  Public Property cu_crefrperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_crefrperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_crefrperiod", value, id)
    End Set
  End Property
  Public Property cu_cretoperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_cretoperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_cretoperiod", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Typed Integer, so on read a value that cannot convert to Integer throws InvalidCastException
  ''' here rather than inside the manager.
  ''' </summary>
  Public Property cu_crefrdate As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_crefrdate", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_crefrdate", value, id)
    End Set
  End Property
  Public Property cu_cretodate As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_cretodate", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_cretodate", value, id)
    End Set
  End Property
  Public Property cu_crecrediteur As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_crecrediteur", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_crecrediteur", value, id)
    End Set
  End Property
  Public Property cu_cresupplier As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_cresupplier", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_cresupplier", value, id)
    End Set
  End Property
  Public Property cu_crezero As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_crezero", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_crezero", value, id)
    End Set
  End Property
  Public Property cu_creimpu As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_creimpu", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_creimpu", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Uses the same Decimal handling as cu_debminval; assigning an Integer such as 50 widens to 50D
  ''' without loss.
  ''' </summary>
  Public Property cu_creminval As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "cu_creminval", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "cu_creminval", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The rek columns have no list0 column but add the cu_rekfrle and cu_rektole pair; each is still
  ''' a plain string literal.
  ''' </summary>
  Public Property cu_reklist As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_reklist", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_reklist", value, id)
    End Set
  End Property
  Public Property cu_rekpartner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rekpartner", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rekpartner", value, id)
    End Set
  End Property
  Public Property cu_reksort As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_reksort", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_reksort", value, id)
    End Set
  End Property
  Public Property cu_rekperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rekperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rekperiod", value, id)
    End Set
  End Property
  Public Property cu_rekfryear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rekfryear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rekfryear", value, id)
    End Set
  End Property
  Public Property cu_rekfrperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rekfrperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rekfrperiod", value, id)
    End Set
  End Property
  Public Property cu_rektoperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rektoperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rektoperiod", value, id)
    End Set
  End Property
  Public Property cu_rekledger As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rekledger", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rekledger", value, id)
    End Set
  End Property
  Public Property cu_rekfrle As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rekfrle", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rekfrle", value, id)
    End Set
  End Property
  Public Property cu_rektole As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rektole", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rektole", value, id)
    End Set
  End Property
  Public Property cu_rekzero As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rekzero", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rekzero", value, id)
    End Set
  End Property
  Public Property cu_rekimpu As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rekimpu", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rekimpu", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Begins the dag columns; cu_dagfrdoc and cu_dagtodoc below are both Integer, so both ends
  ''' convert the same way.
  ''' </summary>
  Public Property cu_daglist As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_daglist", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_daglist", value, id)
    End Set
  End Property
  Public Property cu_daglist0 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_daglist0", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_daglist0", value, id)
    End Set
  End Property
  Public Property cu_dagpartner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_dagpartner", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_dagpartner", value, id)
    End Set
  End Property
  Public Property cu_dagfryear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_dagfryear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_dagfryear", value, id)
    End Set
  End Property
  Public Property cu_dagboek As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_dagboek", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_dagboek", value, id)
    End Set
  End Property
  Public Property cu_dagboektype As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_dagboektype", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_dagboektype", value, id)
    End Set
  End Property
  Public Property cu_dagfrperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_dagfrperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_dagfrperiod", value, id)
    End Set
  End Property
  Public Property cu_dagtoperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_dagtoperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_dagtoperiod", value, id)
    End Set
  End Property
  Public Property cu_dagfrdoc As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_dagfrdoc", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_dagfrdoc", value, id)
    End Set
  End Property
  Public Property cu_dagtodoc As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_dagtodoc", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_dagtodoc", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The doc columns mirror the dag ones and add a session from/to pair and two Boolean columns at
  ''' the end.
  ''' </summary>
  Public Property cu_doclist As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_doclist", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_doclist", value, id)
    End Set
  End Property
  Public Property cu_doclist0 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_doclist0", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_doclist0", value, id)
    End Set
  End Property
  Public Property cu_docpartner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_docpartner", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_docpartner", value, id)
    End Set
  End Property
  Public Property cu_docfryear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_docfryear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_docfryear", value, id)
    End Set
  End Property
  Public Property cu_docboek As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_docboek", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_docboek", value, id)
    End Set
  End Property
  Public Property cu_docboektype As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_docboektype", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_docboektype", value, id)
    End Set
  End Property
  Public Property cu_docfrperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_docfrperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_docfrperiod", value, id)
    End Set
  End Property
  Public Property cu_doctoperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_doctoperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_doctoperiod", value, id)
    End Set
  End Property
  Public Property cu_docfrdoc As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_docfrdoc", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_docfrdoc", value, id)
    End Set
  End Property
  Public Property cu_doctodoc As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_doctodoc", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_doctodoc", value, id)
    End Set
  End Property
  Public Property cu_docfrsession As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_docfrsession", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_docfrsession", value, id)
    End Set
  End Property
  Public Property cu_doctosession As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_doctosession", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_doctosession", value, id)
    End Set
  End Property
  ''' <summary>
  ''' An independent column from cu_docprocessed; nothing in this class keeps the two consistent, so
  ''' both can read True at once.
  ''' </summary>
  Public Property cu_docnoprocessed As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "cu_docnoprocessed", id)
    End Get
    Set(value As Boolean)
      dcm.DataDcmSet(tableName, "cu_docnoprocessed", value, id)
    End Set
  End Property
  Public Property cu_docprocessed As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "cu_docprocessed", id)
    End Get
    Set(value As Boolean)
      dcm.DataDcmSet(tableName, "cu_docprocessed", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The btw columns mix Integer range and option columns with three Boolean columns, and all use
  ''' the same get and set pair.
  ''' </summary>
  Public Property cu_btwpartner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_btwpartner", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_btwpartner", value, id)
    End Set
  End Property
  Public Property cu_btwfryear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_btwfryear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_btwfryear", value, id)
    End Set
  End Property
  Public Property cu_btwfrperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_btwfrperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_btwfrperiod", value, id)
    End Set
  End Property
  Public Property cu_btwtoperiod As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_btwtoperiod", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_btwtoperiod", value, id)
    End Set
  End Property
  Public Property cu_btwoption As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_btwoption", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_btwoption", value, id)
    End Set
  End Property
  Public Property cu_btwmonth As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_btwmonth", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_btwmonth", value, id)
    End Set
  End Property
  Public Property cu_btwquart As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_btwquart", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_btwquart", value, id)
    End Set
  End Property
  Public Property cu_btwterug As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_btwterug", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_btwterug", value, id)
    End Set
  End Property
  Public Property cu_btwetiket As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "cu_btwetiket", id)
    End Get
    Set(value As Boolean)
      dcm.DataDcmSet(tableName, "cu_btwetiket", value, id)
    End Set
  End Property
  Public Property cu_btwform As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "cu_btwform", id)
    End Get
    Set(value As Boolean)
      dcm.DataDcmSet(tableName, "cu_btwform", value, id)
    End Set
  End Property
  Public Property cu_btwdefinitif As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "cu_btwdefinitif", id)
    End Get
    Set(value As Boolean)
      dcm.DataDcmSet(tableName, "cu_btwdefinitif", value, id)
    End Set
  End Property
  Public Property cu_budgetpartner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_budgetpartner", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_budgetpartner", value, id)
    End Set
  End Property
  Public Property cu_budgetfryear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_budgetfryear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_budgetfryear", value, id)
    End Set
  End Property
  Public Property cu_rekextra As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rekextra", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rekextra", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Another Object pair: assigning Nothing here passes Nothing straight to DataDcmSet, while an
  ''' Integer property would turn Nothing into 0 before the call.
  ''' </summary>
  Public Property cu_budgetfrdate
    Get
      Return dcm.DataDcmGet(tableName, "cu_budgetfrdate", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "cu_budgetfrdate", value, id)
    End Set
  End Property
  Public Property cu_budgettodate
    Get
      Return dcm.DataDcmGet(tableName, "cu_budgettodate", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "cu_budgettodate", value, id)
    End Set
  End Property
  Public Property cu_budgetoption As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_budgetoption", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_budgetoption", value, id)
    End Set
  End Property
  Public Property cu_rekgro As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_rekgro", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_rekgro", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Declared apart from the other sel columns, but property order has no effect, since each
  ''' accessor names its column directly.
  ''' </summary>
  Public Property cu_seloffice As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_seloffice", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_seloffice", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The dominus columns for deb, cre and sel are three separate Integer columns; setting one does
  ''' not change the others.
  ''' </summary>
  Public Property cu_debdominus As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debdominus", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debdominus", value, id)
    End Set
  End Property
  Public Property cu_credominus As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_credominus", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_credominus", value, id)
    End Set
  End Property
  Public Property cu_seldominus As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_seldominus", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_seldominus", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Adding a column means adding one more property with the exact column literal, because nothing
  ''' in this class lists or discovers columns.
  ''' </summary>
  Public Property cu_debcat As Integer
    Get
      Return dcm.DataDcmGet(tableName, "cu_debcat", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "cu_debcat", value, id)
    End Set
  End Property
End Class
