' Exposes a tledgercost row through five properties that delegate to a DataControlManager by
' table, column and the id field. The constructor either builds and reads its own manager, mapping
' id 0 to row 1, or keeps a caller's manager without reading.
Imports System.Data.SqlClient
Imports BrileRio

Public Class Dcm_tledgercost
  Public tableName As String = "tledgercost"
  Public dcm As DataControlManager
  Public id As Integer

  Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
    If dcm Is Nothing Then
      Me.dcm = New DataControlManager(tableName)
      If id = 0 Then
        Me.id = 1
      Else
        Me.id = id
      End If
      Me.dcm.DataDcmRead(Me.id)
    Else
      Me.dcm = dcm
      Me.id = id
    End If
  End Sub
  ''' <summary>
  ''' Update passes its argument, 0 by default, rather than the id field.
  ''' </summary>
  Public Sub Update(Optional thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub
  Public Property lec_id As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lec_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lec_id", value, id)
    End Set
  End Property
  Public Property lec_ledger As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lec_ledger", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lec_ledger", value, id)
    End Set
  End Property
  Public Property lec_dt3 As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lec_dt3", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lec_dt3", value, id)
    End Set
  End Property
  ''' <summary>
  ''' lec_pct is passed through as a Decimal with no range check, and lec_order below is likewise an
  ''' unchecked Integer.
  ''' </summary>
  Public Property lec_pct As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "lec_pct", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "lec_pct", value, id)
    End Set
  End Property
  Public Property lec_order As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lec_order", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lec_order", value, id)
    End Set
  End Property
End Class
