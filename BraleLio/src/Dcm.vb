''' <summary>
''' Gives typed property access to single table rows through a DataControlManager, with one class
''' per table; the classes differ only in table name and exposed columns. Each class holds a
''' manager, a table name and a row id. Every getter calls DataDcmGet and every setter calls
''' DataDcmSet, passing that table name, a column name and the id, so the wrapper keeps no column
''' values itself. The constructor either builds its own manager for the table and issues a read for
''' one row, or adopts a manager supplied by the caller without reading. Update is the only member
''' that calls DataDcmUpdate.
''' </summary>
Public Class Dcm_ttask
  ''' <summary>
  ''' Every property in this class reads and writes through this manager. It is public and held by
  ''' reference, so assigning another manager redirects all later property calls on this object.
  ''' </summary>
  Public dcm As DataControlManager
  ''' <summary>
  ''' Sent as the first argument of every manager call in this class, and used to create the manager
  ''' when the constructor builds one. Changing it after construction makes the properties address a
  ''' different table name on the same manager.
  ''' </summary>
  Public tableName As String = "ttask"
  ''' <summary>
  ''' The row key passed to every DataDcmGet and DataDcmSet. Assigning a new value points all
  ''' properties at that row without issuing a new read.
  ''' </summary>
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' With no manager supplied, the wrapper builds its own and issues a read. With one supplied,
    ' it only records the manager and id, leaving any loading to the caller.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' The default id of 0 becomes 1, so New(Nothing) reads row 1. New(Nothing, 7) keeps 7 and
      ' reads row 7.
      If id = 0 Then Me.id = 1 Else Me.id = id
        ' The read is issued only on this branch, with the adjusted id, before the constructor
        ' returns.
        Me.dcm.DataDcmRead(Me.id)
      Else
        ' The supplied manager is kept by reference, not copied. Sets made through this wrapper
        ' and through any other holder of the same manager go to one object.
        Me.dcm = dcm
        ' On this branch the id is not adjusted: New(existing) leaves id at 0, New(existing, 7)
        ' leaves it at 7, and neither issues a read.
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' Sends thisId, not the id field, so a call with no argument passes 0 whatever row the wrapper
    ' addresses. The third argument is always an empty string.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property tas_id() As Integer
    Get
      ' Nothing is cached: each get goes to the manager with the current id, and the result is
      ' converted to the declared Integer type on return.
      Return dcm.DataDcmGet(tableName, "tas_id", id)
    End Get
    Set(ByVal value As Integer)
      ' The value, column name and current id go straight to DataDcmSet. The wrapper keeps no
      ' copy, so a later get reflects whatever the manager now holds.
      dcm.DataDcmSet(tableName, "tas_id", value, id)
    End Set
  End Property
  Public Property tas_category() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_category", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_category", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Column names are plain string literals, so a misspelt name compiles and only shows up when the
  ''' manager is called.
  ''' </summary>
  Public Property tas_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "tas_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "tas_tag", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Same get and set pattern, with the result converted to Decimal instead of Integer.
  ''' </summary>
  Public Property tas_vatrate() As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "tas_vatrate", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "tas_vatrate", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Boolean columns follow the same pattern; the getter's result is converted to Boolean on
  ''' return.
  ''' </summary>
  Public Property tas_vatexception() As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "tas_vatexception", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "tas_vatexception", value, id)
    End Set
  End Property
  Public Property tas_timesheet() As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "tas_timesheet", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "tas_timesheet", value, id)
    End Set
  End Property
  Public Property tas_price() As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "tas_price", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "tas_price", value, id)
    End Set
  End Property
  Public Property tas_currency() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_currency", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_currency", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The expiry days, months and years are three independent properties. Nothing here combines
  ''' them, so a caller needing all three must read each one.
  ''' </summary>
  Public Property tas_expirydays() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_expirydays", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_expirydays", value, id)
    End Set
  End Property
  Public Property tas_expirymonths() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_expirymonths", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_expirymonths", value, id)
    End Set
  End Property
  Public Property tas_expiryyears() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_expiryyears", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_expiryyears", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The fbegin days, months and years columns form a separate trio from the fend columns further
  ''' down. Each is read and written on its own.
  ''' </summary>
  Public Property tas_fbegindays() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_fbegindays", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_fbegindays", value, id)
    End Set
  End Property
  Public Property tas_fbeginmonths() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_fbeginmonths", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_fbeginmonths", value, id)
    End Set
  End Property
  Public Property tas_fbeginyears() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_fbeginyears", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_fbeginyears", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The fend trio works like the fbegin trio, each column through its own manager call.
  ''' </summary>
  Public Property tas_fenddays() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_fenddays", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_fenddays", value, id)
    End Set
  End Property
  Public Property tas_fendmonths() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_fendmonths", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_fendmonths", value, id)
    End Set
  End Property
  Public Property tas_fendyears() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_fendyears", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_fendyears", value, id)
    End Set
  End Property
  Public Property tas_code() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_code", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_code", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Each property here names its own column string. Adding a column means a new property with
  ''' matching names in both the getter and the setter.
  ''' </summary>
  Public Property tas_bolfut() As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "tas_bolfut", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "tas_bolfut", value, id)
    End Set
  End Property
  Public Property tas_appoin() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_appoin", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_appoin", value, id)
    End Set
  End Property
  Public Property tas_ageday() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_ageday", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_ageday", value, id)
    End Set
  End Property
  Public Property tas_rol() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_rol", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_rol", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The last column of this table. Its getter and setter use the same id field as all the others,
  ''' so they share that field's value at call time.
  ''' </summary>
  Public Property tas_billvat() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tas_billvat", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tas_billvat", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Wraps one row of the tterm table with the same manager, id and Update rules as Dcm_ttask.
''' </summary>
Public Class Dcm_tterm
  Public dcm As DataControlManager
  Public tableName As String = "tterm"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' With no manager supplied, a new manager for tterm is created and a read is issued. Otherwise
    ' the supplied manager and id are stored as given.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' As in Dcm_ttask, only this branch turns an id of 0 into 1 before reading.
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        ' No read and no id adjustment here, so a wrapper built on a shared manager with id 0
        ' addresses row key 0.
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' Update ignores the id field and forwards thisId, defaulting to 0, together with the table
    ' name.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property te_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "te_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "te_id", value, id)
    End Set
  End Property
  ''' <summary>
  ''' te_tag and te_name are both String properties and go through separate manager calls, one per
  ''' column.
  ''' </summary>
  Public Property te_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "te_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "te_tag", value, id)
    End Set
  End Property
  Public Property te_name() As String
    Get
      Return dcm.DataDcmGet(tableName, "te_name", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "te_name", value, id)
    End Set
  End Property
  Public Property te_days() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "te_days", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "te_days", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Converted to Boolean on return from DataDcmGet.
  ''' </summary>
  Public Property te_monthend() As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "te_monthend", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "te_monthend", value, id)
    End Set
  End Property
  ''' <summary>
  ''' te_discount and te_discountpay are separate Decimal columns, each read and written with its
  ''' own call.
  ''' </summary>
  Public Property te_discount() As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "te_discount", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "te_discount", value, id)
    End Set
  End Property
  Public Property te_discountpay() As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "te_discountpay", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "te_discountpay", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Wraps one row of the ttimer table, built and updated the same way as the other classes here.
''' </summary>
Public Class Dcm_ttimer
  Public dcm As DataControlManager
  Public tableName As String = "ttimer"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' Same two construction paths: build the manager and issue a read for the row, or adopt the
    ' caller's manager without reading.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' An id of 0 becomes 1 on this branch only.
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        ' The caller's id is kept as is, including 0.
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' Forwards thisId, not the id field, to DataDcmUpdate.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property tim_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tim_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tim_id", value, id)
    End Set
  End Property
  ''' <summary>
  ''' A String column read and written through the manager like the others.
  ''' </summary>
  Public Property tim_user() As String
    Get
      Return dcm.DataDcmGet(tableName, "tim_user", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "tim_user", value, id)
    End Set
  End Property
  Public Property tim_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "tim_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "tim_tag", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Declared without As, so this property is Object. The getter returns whatever DataDcmGet yields
  ''' without converting it.
  ''' </summary>
  Public Property tim_time()
    Get
      Return dcm.DataDcmGet(tableName, "tim_time", id)
    End Get
    Set(ByVal value)
      dcm.DataDcmSet(tableName, "tim_time", value, id)
    End Set
  End Property
  ''' <summary>
  ''' tim_phone and tim_bookme are independent Boolean columns, each with its own manager call.
  ''' </summary>
  Public Property tim_phone() As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "tim_phone", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "tim_phone", value, id)
    End Set
  End Property
  Public Property tim_bookme() As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "tim_bookme", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "tim_bookme", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Wraps one row of the ttitle table, exposing an id, a tag and a code column.
''' </summary>
Public Class Dcm_ttitle
  Public dcm As DataControlManager
  Public tableName As String = "ttitle"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' Builds and reads its own manager when none is given; otherwise adopts the supplied one as
    ' is.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' Default id 0 becomes 1 before the read.
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        ' No adjustment or read on this path.
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' The row key sent is thisId, 0 if omitted, not the id field.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property tit_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tit_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tit_id", value, id)
    End Set
  End Property
  Public Property tit_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "tit_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "tit_tag", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Converted to Integer on return, as with the other Integer columns.
  ''' </summary>
  Public Property tit_code() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tit_code", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tit_code", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Wraps one row of the ttpi table with a key column and a bag column, both strings.
''' </summary>
Public Class Dcm_ttpi
  Public dcm As DataControlManager
  Public tableName As String = "ttpi"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' Same construction rule: a missing manager is created for ttpi and a read is issued, a
    ' supplied one is stored by reference.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' Only this branch maps id 0 to 1.
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' Update sends thisId and an empty string as the third argument, like every other class here.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property tpi_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tpi_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tpi_id", value, id)
    End Set
  End Property
  ''' <summary>
  ''' tpi_key is only a column read and written like any other. This class does no lookup by key,
  ''' only by the id field.
  ''' </summary>
  Public Property tpi_key() As String
    Get
      Return dcm.DataDcmGet(tableName, "tpi_key", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "tpi_key", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The bag value is stored and returned as a String; this class does not parse it.
  ''' </summary>
  Public Property tpi_bag() As String
    Get
      Return dcm.DataDcmGet(tableName, "tpi_bag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "tpi_bag", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Wraps a row of ttype1 with the id, tag and code column trio that the other ttype classes also
''' use.
''' </summary>
Public Class Dcm_ttype1
  Public dcm As DataControlManager
  Public tableName As String = "ttype1"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' Creates and reads its own manager when none is passed in; otherwise stores the one given.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' An id of 0 is read as row 1.
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' Sends thisId, not the id field.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property tp1_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tp1_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tp1_id", value, id)
    End Set
  End Property
  Public Property tp1_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "tp1_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "tp1_tag", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Integer code column, read with the current id on every get.
  ''' </summary>
  Public Property tp1_code() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tp1_code", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tp1_code", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Same layout as Dcm_ttype1, bound to the ttype2 table and tp2 column names.
''' </summary>
Public Class Dcm_ttype2
  Public dcm As DataControlManager
  Public tableName As String = "ttype2"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' Builds its own manager for ttype2 and issues a read when none is given.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' The 0-to-1 id mapping applies on this branch only.
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        ' A supplied id is kept unchanged.
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' Forwards thisId, default 0, regardless of the id field.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property tp2_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tp2_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tp2_id", value, id)
    End Set
  End Property
  Public Property tp2_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "tp2_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "tp2_tag", value, id)
    End Set
  End Property
  Public Property tp2_code() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tp2_code", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tp2_code", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Same layout as Dcm_ttype1, bound to ttype3 and tp3 column names.
''' </summary>
Public Class Dcm_ttype3
  Public dcm As DataControlManager
  Public tableName As String = "ttype3"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' A missing manager is created for ttype3 and a read is issued for the adjusted id.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        ' No read and no adjustment when the caller supplies the manager.
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' Update passes thisId rather than the id field.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property tp3_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tp3_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tp3_id", value, id)
    End Set
  End Property
  Public Property tp3_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "tp3_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "tp3_tag", value, id)
    End Set
  End Property
  Public Property tp3_code() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tp3_code", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tp3_code", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Same layout as Dcm_ttype1, bound to ttype4 and tp4 column names.
''' </summary>
Public Class Dcm_ttype4
  Public dcm As DataControlManager
  Public tableName As String = "ttype4"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' Builds and reads its own manager only when none is supplied.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' An id of 0 becomes 1 before the read.
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' The row key sent is thisId.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property tp4_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tp4_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tp4_id", value, id)
    End Set
  End Property
  Public Property tp4_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "tp4_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "tp4_tag", value, id)
    End Set
  End Property
  Public Property tp4_code() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tp4_code", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tp4_code", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Same layout as Dcm_ttype1, bound to ttype5 and tp5 column names.
''' </summary>
Public Class Dcm_ttype5
  Public dcm As DataControlManager
  Public tableName As String = "ttype5"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' Creates and reads a ttype5 manager when none is given; otherwise adopts the caller's.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' Default id 0 maps to row 1 on this branch only.
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' Sends thisId, not the id field.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property tp5_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tp5_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tp5_id", value, id)
    End Set
  End Property
  Public Property tp5_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "tp5_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "tp5_tag", value, id)
    End Set
  End Property
  Public Property tp5_code() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "tp5_code", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "tp5_code", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Wraps one row of the tvaria table: an id, tag and code column plus an extra Integer dossier
''' column.
''' </summary>
Public Class Dcm_tvaria
  Public dcm As DataControlManager
  Public tableName As String = "tvaria"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' Same construction paths: build and read, or adopt without reading.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' Id 0 becomes 1 here only.
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' Update forwards thisId and ignores the id field.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property var_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "var_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "var_id", value, id)
    End Set
  End Property
  Public Property var_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "var_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "var_tag", value, id)
    End Set
  End Property
  Public Property var_code() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "var_code", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "var_code", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The dossier column is an Integer read and written like the code column. This class does not
  ''' look up any other table with it.
  ''' </summary>
  Public Property var_dossier() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "var_dossier", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "var_dossier", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Wraps one row of the tvast table with id, tag and a Decimal price column.
''' </summary>
Public Class Dcm_tvast
  Public dcm As DataControlManager
  Public tableName As String = "tvast"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' A missing manager is created for tvast and a read is issued. A supplied one is stored by
    ' reference with the id unchanged.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' The 0-to-1 id mapping applies before the read.
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' Sends thisId, default 0, not the id field.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property vas_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "vas_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "vas_id", value, id)
    End Set
  End Property
  Public Property vas_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "vas_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "vas_tag", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Converted to Decimal on return.
  ''' </summary>
  Public Property vas_price() As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "vas_price", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "vas_price", value, id)
    End Set
  End Property
End Class
''' <summary>
''' Wraps one row of the tvat table with id, tag and an Integer unit4 column.
''' </summary>
Public Class Dcm_tvat
  Public dcm As DataControlManager
  Public tableName As String = "tvat"
  Public id As Integer

  '--------------------------------------------------------------------------------------------------------
  'Init
  '--------------------------------------------------------------------------------------------------------
  Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' Builds and reads its own manager only when none is supplied; otherwise stores the caller's
    ' manager and id as given.
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' An id of 0 is read as row 1.
      If id = 0 Then Me.id = 1 Else Me.id = id
        Me.dcm.DataDcmRead(Me.id)
      Else
        Me.dcm = dcm
        ' With a shared manager the id is kept as given, so id 0 stays 0.
        Me.id = id
      End If
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Update
  '--------------------------------------------------------------------------------------------------------
  Public Sub Update(Optional ByVal thisId As Integer = 0)
    ' Update sends thisId and an empty string, not the id field.
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  '--------------------------------------------------------------------------------------------------------
  'Properties
  '--------------------------------------------------------------------------------------------------------
  Public Property vat_id() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "vat_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "vat_id", value, id)
    End Set
  End Property
  Public Property vat_tag() As String
    Get
      Return dcm.DataDcmGet(tableName, "vat_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "vat_tag", value, id)
    End Set
  End Property
  ''' <summary>
  ''' unit4 is an Integer column, read and written through the manager with the current id like
  ''' every other property here.
  ''' </summary>
  Public Property vat_unit4() As Integer
    Get
      Return dcm.DataDcmGet(tableName, "vat_unit4", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "vat_unit4", value, id)
    End Set
  End Property
End Class
