' Wraps a tledgercode row with id, tag and code properties forwarded to a DataControlManager. A
' private manager reads row id, or row 1 for id 0, and a supplied manager is stored without a
' read.
Imports System.Data.SqlClient
Imports BrileRio

Public Class Dcm_tledgercode
  Public tableName As String = "tledgercode"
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
  ''' Update forwards its own argument, which defaults to 0, and not the id field.
  ''' </summary>
  Public Sub Update(Optional thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub
  Public Property lc_id As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lc_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lc_id", value, id)
    End Set
  End Property
  Public Property lc_tag As String
    Get
      Return dcm.DataDcmGet(tableName, "lc_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "lc_tag", value, id)
    End Set
  End Property
  Public Property lc_code As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lc_code", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lc_code", value, id)
    End Set
  End Property
End Class
