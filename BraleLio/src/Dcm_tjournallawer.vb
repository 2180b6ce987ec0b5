' Exposes one row of the tjournallawer table as typed properties by routing every read and write
' through a DataControlManager, keyed by table name, column name and row id. The constructor
' decides where that manager comes from: it either builds a private one for this table and loads a
' row at once, or adopts a manager supplied by the caller without loading anything. Each getter
' calls DataDcmGet and each setter calls DataDcmSet with the same tableName and id fields, so
' those two fields tie every property to one row. Update is the only member that calls
' DataDcmUpdate, and it takes its id from its own argument rather than from the id field.
Imports System.Data.SqlClient
Imports BrileRio

Public Class Dcm_tjournallawer
  ''' <summary>
  ''' This field is public and writable, yet every member reads it on each call. Field initialisers
  ''' run before the constructor body, so the manager created in New is built with this value.
  ''' Changing it later sends gets and sets to a different table key than the one the manager was
  ''' created with.
  ''' </summary>
  Public tableName As String = "tjournallawer"
  ''' <summary>
  ''' This may be shared with other wrapper objects when it is passed into the constructor; this
  ''' class never replaces it after construction.
  ''' </summary>
  Public dcm As DataControlManager
  ''' <summary>
  ''' This is the row key passed to every DataDcmGet and DataDcmSet call. It is set only in the
  ''' constructor and is independent of the jl_id column.
  ''' </summary>
  Public id As Integer

  ''' <summary>
  ''' There are two construction paths. When dcm is Nothing, a new manager is created for tableName
  ''' and row Me.id is read at once, with 0 treated as 1: New(Nothing) reads row 1 and New(Nothing,
  ''' 7) reads row 7. When a manager is supplied, id is stored unchanged, so New(mgr) leaves id at 0
  ''' and no read occurs.
  ''' </summary>
  Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      ' The substitution of 1 for 0 happens only on this private-manager path.
      If id = 0 Then
        Me.id = 1
      Else
        Me.id = id
      End If
      ' The read comes after the id decision so that the stored id and the row requested from the
      ' manager are the same value.
      Me.dcm.DataDcmRead(Me.id)
    Else
      ' No DataDcmRead is issued on this path; any loading for this id is left to whoever prepared
      ' the shared manager.
      Me.dcm = dcm
      Me.id = id
    End If
  End Sub
  ''' <summary>
  ''' This passes thisId, not the id field, to DataDcmUpdate along with the table name and an empty
  ''' string. Calling Update() with no argument therefore sends 0, whatever row the constructor
  ''' chose.
  ''' </summary>
  Public Sub Update(Optional thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub
  ''' <summary>
  ''' Setting jl_id writes the column through the manager but leaves the id field untouched, so
  ''' later gets and sets still address the row identified by id.
  ''' </summary>
  Public Property jl_id As Integer
    Get
      ' The getter returns whatever DataDcmGet yields, as the declared property type. Every
      ' property below repeats this pattern, and only the column name string and the type change.
      Return dcm.DataDcmGet(tableName, "jl_id", id)
    End Get
    Set(ByVal value As Integer)
      ' The setter passes the value before the id, which is the reverse of the getter's argument
      ' order; every setter in these classes keeps this order.
      dcm.DataDcmSet(tableName, "jl_id", value, id)
    End Set
  End Property
  Public Property jl_financialyear As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_financialyear", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_financialyear", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The date is carried as an Integer. No Date conversion happens in this class, so callers read
  ''' and write the raw integer form.
  ''' </summary>
  Public Property jl_date As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_date", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_date", value, id)
    End Set
  End Property
  Public Property jl_reference As String
    Get
      Return dcm.DataDcmGet(tableName, "jl_reference", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "jl_reference", value, id)
    End Set
  End Property
  ''' <summary>
  ''' jl_c3 through jl_c18 form a run of sixteen Decimal columns handled identically. Adding another
  ''' means adding a property with the exact column name, because the name string is the only link
  ''' to the table.
  ''' </summary>
  Public Property jl_c3 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c3", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c3", value, id)
    End Set
  End Property
  Public Property jl_c4 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c4", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c4", value, id)
    End Set
  End Property
  Public Property jl_c5 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c5", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c5", value, id)
    End Set
  End Property
  Public Property jl_c6 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c6", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c6", value, id)
    End Set
  End Property
  Public Property jl_c7 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c7", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c7", value, id)
    End Set
  End Property
  Public Property jl_c8 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c8", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c8", value, id)
    End Set
  End Property
  Public Property jl_c9 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c9", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c9", value, id)
    End Set
  End Property
  Public Property jl_c10 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c10", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c10", value, id)
    End Set
  End Property
  Public Property jl_c11 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c11", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c11", value, id)
    End Set
  End Property
  Public Property jl_c12 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c12", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c12", value, id)
    End Set
  End Property
  Public Property jl_c13 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c13", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c13", value, id)
    End Set
  End Property
  Public Property jl_c14 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c14", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c14", value, id)
    End Set
  End Property
  Public Property jl_c15 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c15", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c15", value, id)
    End Set
  End Property
  Public Property jl_c16 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c16", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c16", value, id)
    End Set
  End Property
  Public Property jl_c17 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c17", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c17", value, id)
    End Set
  End Property
  Public Property jl_c18 As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "jl_c18", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "jl_c18", value, id)
    End Set
  End Property
  ''' <summary>
  ''' jl_s1 through jl_s10 are ten String columns that follow the same get and set pattern.
  ''' </summary>
  Public Property jl_s1 As String
    Get
      Return dcm.DataDcmGet(tableName, "jl_s1", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "jl_s1", value, id)
    End Set
  End Property
  Public Property jl_s2 As String
    Get
      Return dcm.DataDcmGet(tableName, "jl_s2", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "jl_s2", value, id)
    End Set
  End Property
  Public Property jl_s3 As String
    Get
      Return dcm.DataDcmGet(tableName, "jl_s3", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "jl_s3", value, id)
    End Set
  End Property
  Public Property jl_s4 As String
    Get
      Return dcm.DataDcmGet(tableName, "jl_s4", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "jl_s4", value, id)
    End Set
  End Property
  Public Property jl_s5 As String
    Get
      Return dcm.DataDcmGet(tableName, "jl_s5", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "jl_s5", value, id)
    End Set
  End Property
  Public Property jl_s6 As String
    Get
      Return dcm.DataDcmGet(tableName, "jl_s6", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "jl_s6", value, id)
    End Set
  End Property
  Public Property jl_s7 As String
    Get
      Return dcm.DataDcmGet(tableName, "jl_s7", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "jl_s7", value, id)
    End Set
  End Property
  Public Property jl_s8 As String
    Get
      Return dcm.DataDcmGet(tableName, "jl_s8", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "jl_s8", value, id)
    End Set
  End Property
  Public Property jl_s9 As String
    Get
      Return dcm.DataDcmGet(tableName, "jl_s9", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "jl_s9", value, id)
    End Set
  End Property
  Public Property jl_s10 As String
    Get
      Return dcm.DataDcmGet(tableName, "jl_s10", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "jl_s10", value, id)
    End Set
  End Property
  ''' <summary>
  ''' The Integer columns from here to the end are passed through unchecked; nothing in this class
  ''' verifies that a value refers to an existing row elsewhere.
  ''' </summary>
  Public Property jl_dossier As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_dossier", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_dossier", value, id)
    End Set
  End Property
  Public Property jl_person As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_person", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_person", value, id)
    End Set
  End Property
  Public Property jl_ledger As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_ledger", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_ledger", value, id)
    End Set
  End Property
  Public Property jl_client As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_client", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_client", value, id)
    End Set
  End Property
  Public Property jl_supplier As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_supplier", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_supplier", value, id)
    End Set
  End Property
  Public Property jl_sale As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_sale", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_sale", value, id)
    End Set
  End Property
  Public Property jl_buy As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_buy", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_buy", value, id)
    End Set
  End Property
  Public Property jl_financial As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_financial", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_financial", value, id)
    End Set
  End Property
  Public Property jl_mutationfin As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_mutationfin", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_mutationfin", value, id)
    End Set
  End Property
  Public Property jl_payment As Integer
    Get
      Return dcm.DataDcmGet(tableName, "jl_payment", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "jl_payment", value, id)
    End Set
  End Property
End Class
