' Presents a tledger row as typed properties that mix Integer, String, Boolean and Decimal
' columns, each routed through a DataControlManager by table name, column name and the id field.
' Construction either creates and reads a private manager for the table, turning id 0 into row 1,
' or shares a caller's manager and stores id unchanged without reading. Each property is a direct
' pass-through with no caching in this class, so every access goes to the manager again.
Imports System.Data.SqlClient
Imports BrileRio

Public Class Dcm_tledger
  ''' <summary>
  ''' This is read on every call and used once in New to build the private manager. Field
  ''' initialisation runs before the constructor body, so the manager created there receives this
  ''' value.
  ''' </summary>
  Public tableName As String = "tledger"
  Public dcm As DataControlManager
  Public id As Integer

  ''' <summary>
  ''' For example, New(Nothing, 0) stores id 1 and reads row 1. New(sharedDcm, 0) stores 0 and reads
  ''' nothing, so the properties then query id 0 on the shared manager.
  ''' </summary>
  Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      If id = 0 Then
        Me.id = 1
      Else
        Me.id = id
      End If
      ' Reading after the id choice keeps the requested row and the stored id identical.
      Me.dcm.DataDcmRead(Me.id)
    Else
      ' This branch adopts the manager without a read, so any loading for this id is left to the
      ' caller that supplied the manager.
      Me.dcm = dcm
      Me.id = id
    End If
  End Sub
  ''' <summary>
  ''' The optional argument defaults to 0, and it is what reaches DataDcmUpdate; the id field is not
  ''' consulted.
  ''' </summary>
  Public Sub Update(Optional thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub
  ''' <summary>
  ''' Writing le_id changes the stored column but not the id field, so the wrapper keeps addressing
  ''' the original row.
  ''' </summary>
  Public Property le_id As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_id", value, id)
    End Set
  End Property
  Public Property le_partner As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_partner", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_partner", value, id)
    End Set
  End Property
  Public Property le_tag As String
    Get
      Return dcm.DataDcmGet(tableName, "le_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "le_tag", value, id)
    End Set
  End Property
  Public Property le_name As String
    Get
      Return dcm.DataDcmGet(tableName, "le_name", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "le_name", value, id)
    End Set
  End Property
  ''' <summary>
  ''' Boolean columns like this one rely on the value from DataDcmGet converting to Boolean on
  ''' return; the class adds no handling of its own.
  ''' </summary>
  Public Property le_subtotal As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "le_subtotal", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "le_subtotal", value, id)
    End Set
  End Property
  Public Property le_analytic As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "le_analytic", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "le_analytic", value, id)
    End Set
  End Property
  Public Property le_ledgertype As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_ledgertype", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_ledgertype", value, id)
    End Set
  End Property
  Public Property le_ledgerrel As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_ledgerrel", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_ledgerrel", value, id)
    End Set
  End Property
  Public Property le_itemlawer As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_itemlawer", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_itemlawer", value, id)
    End Set
  End Property
  ''' <summary>
  ''' le_dbcr, le_pctdeductif, le_pctvatdeductif and le_budget are the Decimal columns. Percentages
  ''' are passed through as they are, with no scaling or range check here.
  ''' </summary>
  Public Property le_dbcr As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "le_dbcr", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "le_dbcr", value, id)
    End Set
  End Property
  Public Property le_pctdeductif As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "le_pctdeductif", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "le_pctdeductif", value, id)
    End Set
  End Property
  Public Property le_pctvatdeductif As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "le_pctvatdeductif", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "le_pctvatdeductif", value, id)
    End Set
  End Property
  Public Property le_ledgervat As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_ledgervat", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_ledgervat", value, id)
    End Set
  End Property
  Public Property le_level As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_level", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_level", value, id)
    End Set
  End Property
  Public Property le_history As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "le_history", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "le_history", value, id)
    End Set
  End Property
  ''' <summary>
  ''' le_schema1 to le_schema3 and le_code1 to le_code4 are numbered Integer columns, each handled
  ''' by its own property; the numeric suffix is part of the column name string, not an index.
  ''' </summary>
  Public Property le_schema1 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_schema1", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_schema1", value, id)
    End Set
  End Property
  Public Property le_schema2 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_schema2", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_schema2", value, id)
    End Set
  End Property
  Public Property le_schema3 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_schema3", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_schema3", value, id)
    End Set
  End Property
  Public Property le_ledgercode As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_ledgercode", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_ledgercode", value, id)
    End Set
  End Property
  Public Property le_ifdossier As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_ifdossier", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_ifdossier", value, id)
    End Set
  End Property
  Public Property le_ifperson As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_ifperson", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_ifperson", value, id)
    End Set
  End Property
  Public Property le_ifbudget As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "le_ifbudget", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "le_ifbudget", value, id)
    End Set
  End Property
  Public Property le_ifdirect As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "le_ifdirect", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "le_ifdirect", value, id)
    End Set
  End Property
  Public Property le_code1 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_code1", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_code1", value, id)
    End Set
  End Property
  Public Property le_code2 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_code2", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_code2", value, id)
    End Set
  End Property
  Public Property le_code3 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_code3", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_code3", value, id)
    End Set
  End Property
  Public Property le_code4 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_code4", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_code4", value, id)
    End Set
  End Property
  Public Property le_incasso As Boolean
    Get
      Return dcm.DataDcmGet(tableName, "le_incasso", id)
    End Get
    Set(ByVal value As Boolean)
      dcm.DataDcmSet(tableName, "le_incasso", value, id)
    End Set
  End Property
  Public Property le_itemquarter As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_itemquarter", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_itemquarter", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The property name mirrors the column name exactly, digits included, because the string literal
  ''' is the only mapping to the table column.
  ''' </summary>
  Public Property le_28150 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_28150", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_28150", value, id)
    End Set
  End Property
  Public Property le_budget As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "le_budget", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "le_budget", value, id)
    End Set
  End Property
  Public Property le_staoff As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_staoff", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_staoff", value, id)
    End Set
  End Property
  Public Property le_contra As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_contra", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_contra", value, id)
    End Set
  End Property
  ''' <summary>
  ''' This is the last column wrapper. A new column is added by copying this pattern with the exact
  ''' column name and a matching type.
  ''' </summary>
  Public Property le_firstexclude As Integer
    Get
      Return dcm.DataDcmGet(tableName, "le_firstexclude", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "le_firstexclude", value, id)
    End Set
  End Property
End Class
