' Maps a tlcmut row onto five typed properties, two of them Decimal amounts, by delegating each
' get and set to a DataControlManager with the table name and the id field. A Nothing manager
' argument makes the constructor create and read its own, turning id 0 into row 1. A manager that
' is passed in is kept and nothing is read.
Imports System.Data.SqlClient
Imports BrileRio

Public Class Dcm_tlcmut
  Public tableName As String = "tlcmut"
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
  ''' Update sends its own argument to DataDcmUpdate, so Update() without a value passes 0 rather
  ''' than the id field.
  ''' </summary>
  Public Sub Update(Optional thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub
  Public Property lcmut_id As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lcmut_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lcmut_id", value, id)
    End Set
  End Property
  Public Property lcmut_ledgercost As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lcmut_ledgercost", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lcmut_ledgercost", value, id)
    End Set
  End Property
  Public Property lcmut_mut As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lcmut_mut", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lcmut_mut", value, id)
    End Set
  End Property
  ''' <summary>
  ''' lcmut_db and lcmut_cr are separate Decimal columns; this class neither balances nor checks
  ''' them against each other.
  ''' </summary>
  Public Property lcmut_db As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "lcmut_db", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "lcmut_db", value, id)
    End Set
  End Property
  Public Property lcmut_cr As Decimal
    Get
      Return dcm.DataDcmGet(tableName, "lcmut_cr", id)
    End Get
    Set(ByVal value As Decimal)
      dcm.DataDcmSet(tableName, "lcmut_cr", value, id)
    End Set
  End Property
End Class
