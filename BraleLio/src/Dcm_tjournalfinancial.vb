' Wraps one row of the tjournalfinancial table in typed properties over a DataControlManager. The
' constructor either builds its own manager for that table and reads the chosen row, or takes a
' manager from the caller without reading anything. Every property getter asks the manager for one
' column of the row selected by the current id. Every setter hands a value back under the same
' table, column and id. Update is the only member that calls DataDcmUpdate. Because dcm and id are
' public fields read on each access, reassigning either one moves all properties to another
' manager or row at once.
Imports WelsaVia

Public Class Dcm_tjournalfinancial
  ''' <summary>
  ''' Public and possibly shared. When a caller passes its own manager in, this object and the
  ''' caller work against the same instance, and replacing the field redirects every later property
  ''' access.
  ''' </summary>
  Public dcm As DataControlManager
  ''' <summary>
  ''' The instance initializer runs before the constructor body, so the name is already set when New
  ''' uses it to create a manager. Every getter, setter and Update pass it as the first argument,
  ''' including when the manager came from outside.
  ''' </summary>
  Public tableName As String = "tjournalfinancial"

  ''' <summary>
  ''' Key of the row that the properties address. It is read again on each access rather than
  ''' captured at construction, so changing it retargets the object without any new read.
  ''' </summary>
  Public id As Integer

  ''' <summary>
  ''' Works in two modes: with no manager it creates one for tableName and loads the chosen row;
  ''' with a manager it just stores both arguments.
  ''' </summary>
  Public Sub New(dcm As DataControlManager, Optional id As Integer = Nothing)
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' For an Integer, Nothing is 0, so this test is true both for an omitted id and for an
      ' explicit 0. Either one becomes row 1, while an id of 7 stays 7 and row 7 is read.
      If id = Nothing Then
        Me.id = 1
      Else
        Me.id = id
      End If
      ' Reads with Me.id, the adjusted value, rather than the raw parameter, so the default case
      ' loads row 1 and not row 0.
      Me.dcm.DataDcmRead(Me.id)
    Else
      ' No read and no substitution of 1 happen here: an id of 0 stays 0, and the supplied manager
      ' must already hold the rows the properties will address.
      Me.dcm = dcm
      Me.id = id
    End If
  End Sub

  ''' <summary>
  ''' Forwards thisId rather than the id field, with an empty string as the third argument. Called
  ''' with no argument, it passes 0 instead of the row this object wraps.
  ''' </summary>
  Public Sub Update(Optional thisId As Integer = Nothing)
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub

  ''' <summary>
  ''' This getter/setter pattern repeats below. The string literal, not the property name, decides
  ''' which column is touched, so renaming a property alone leaves its column unchanged.
  ''' </summary>
  Public Property jf_id As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_id", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_id", value, id)
    End Set
  End Property

  Public Property jf_financialyear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_financialyear", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_financialyear", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Declared without a type, so it is Object: the getter returns whatever DataDcmGet yields and
  ''' the setter passes any value through with no conversion to a date type.
  ''' </summary>
  Public Property jf_date
    Get
      Return dcm.DataDcmGet(tableName, "jf_date", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "jf_date", value, id)
    End Set
  End Property
  Public Property jf_reference As String
    Get
      Return dcm.DataDcmGet(tableName, "jf_reference", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jf_reference", value, id)
    End Set
  End Property

  ''' <summary>
  ''' jf_c3 through jf_c18 are Decimal. Option Strict is off here, as the untyped properties show,
  ''' so a getter result of another type is converted to Decimal implicitly.
  ''' </summary>
  Public Property jf_c3 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c3", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c3", value, id)
    End Set
  End Property
  Public Property jf_c4 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c4", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c4", value, id)
    End Set
  End Property
  Public Property jf_c5 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c5", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c5", value, id)
    End Set
  End Property
  Public Property jf_c6 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c6", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c6", value, id)
    End Set
  End Property
  Public Property jf_c7 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c7", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c7", value, id)
    End Set
  End Property
  Public Property jf_c8 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c8", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c8", value, id)
    End Set
  End Property
  Public Property jf_c9 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c9", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c9", value, id)
    End Set
  End Property
  Public Property jf_c10 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c10", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c10", value, id)
    End Set
  End Property
  Public Property jf_c11 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c11", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c11", value, id)
    End Set
  End Property
  Public Property jf_c12 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c12", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c12", value, id)
    End Set
  End Property
  Public Property jf_c13 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c13", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c13", value, id)
    End Set
  End Property
  Public Property jf_c14 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c14", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c14", value, id)
    End Set
  End Property
  Public Property jf_c15 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c15", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c15", value, id)
    End Set
  End Property
  Public Property jf_c16 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c16", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c16", value, id)
    End Set
  End Property
  Public Property jf_c17 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c17", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c17", value, id)
    End Set
  End Property
  Public Property jf_c18 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jf_c18", id)
    End Get
    Set(value As Decimal)
      dcm.DataDcmSet(tableName, "jf_c18", value, id)
    End Set
  End Property
  ''' <summary>
  ''' jf_s1 through jf_s10 are String columns handled the same way, with the fetched value converted
  ''' to String on read.
  ''' </summary>
  Public Property jf_s1 As String
    Get
      Return dcm.DataDcmGet(tableName, "jf_s1", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jf_s1", value, id)
    End Set
  End Property
  Public Property jf_s2 As String
    Get
      Return dcm.DataDcmGet(tableName, "jf_s2", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jf_s2", value, id)
    End Set
  End Property
  Public Property jf_s3 As String
    Get
      Return dcm.DataDcmGet(tableName, "jf_s3", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jf_s3", value, id)
    End Set
  End Property
  Public Property jf_s4 As String
    Get
      Return dcm.DataDcmGet(tableName, "jf_s4", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jf_s4", value, id)
    End Set
  End Property
  Public Property jf_s5 As String
    Get
      Return dcm.DataDcmGet(tableName, "jf_s5", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jf_s5", value, id)
    End Set
  End Property
  Public Property jf_s6 As String
    Get
      Return dcm.DataDcmGet(tableName, "jf_s6", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jf_s6", value, id)
    End Set
  End Property
  Public Property jf_s7 As String
    Get
      Return dcm.DataDcmGet(tableName, "jf_s7", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jf_s7", value, id)
    End Set
  End Property
  Public Property jf_s8 As String
    Get
      Return dcm.DataDcmGet(tableName, "jf_s8", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jf_s8", value, id)
    End Set
  End Property
  Public Property jf_s9 As String
    Get
      Return dcm.DataDcmGet(tableName, "jf_s9", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jf_s9", value, id)
    End Set
  End Property
  Public Property jf_s10 As String
    Get
      Return dcm.DataDcmGet(tableName, "jf_s10", id)
    End Get
    Set(value As String)
      dcm.DataDcmSet(tableName, "jf_s10", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The Integer properties from here on forward numbers straight to the manager; nothing in this
  ''' class checks that they refer to an existing row elsewhere.
  ''' </summary>
  Public Property jf_dossier As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_dossier", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_dossier", value, id)
    End Set
  End Property
  Public Property jf_person As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_person", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_person", value, id)
    End Set
  End Property
  Public Property jf_ledger As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_ledger", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_ledger", value, id)
    End Set
  End Property
  Public Property jf_client As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_client", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_client", value, id)
    End Set
  End Property
  Public Property jf_supplier As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_supplier", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_supplier", value, id)
    End Set
  End Property
  Public Property jf_sale As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_sale", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_sale", value, id)
    End Set
  End Property
  Public Property jf_buy As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_buy", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_buy", value, id)
    End Set
  End Property
  Public Property jf_fheader As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_fheader", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_fheader", value, id)
    End Set
  End Property
  Public Property jf_fmut As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_fmut", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_fmut", value, id)
    End Set
  End Property
  Public Property jf_partner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jf_partner", id)
    End Get
    Set(value As Integer)
      dcm.DataDcmSet(tableName, "jf_partner", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Like jf_date, this property is untyped and therefore Object in both directions.
  ''' </summary>
  Public Property jf_docdate
    Get
      Return dcm.DataDcmGet(tableName, "jf_docdate", id)
    End Get
    Set(value)
      dcm.DataDcmSet(tableName, "jf_docdate", value, id)
    End Set
  End Property
End Class
