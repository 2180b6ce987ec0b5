' Wraps a tledgerrel row with id, tag and code properties forwarded to a DataControlManager. A
' private manager reads row id, or row 1 for id 0, while a supplied manager is kept without a
' read.
Imports System.Data.SqlClient
Imports BrileRio

Public Class Dcm_tledgerrel
  Public tableName As String = "tledgerrel"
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
  Public Sub Update(Optional thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
  End Sub
  ''' <summary>
  ''' Setting lr_id rewrites the column, but the id field used for every lookup stays as it was set
  ''' in New.
  ''' </summary>
  Public Property lr_id As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lr_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lr_id", value, id)
    End Set
  End Property
  Public Property lr_tag As String
    Get
      Return dcm.DataDcmGet(tableName, "lr_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "lr_tag", value, id)
    End Set
  End Property
  Public Property lr_code As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lr_code", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lr_code", value, id)
    End Set
  End Property
End Class
