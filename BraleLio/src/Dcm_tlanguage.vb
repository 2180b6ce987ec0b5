' Wraps one row of the tlanguage table and forwards its three column properties to a
' DataControlManager under tableName and id. A private manager reads row id, or row 1 when id is
' 0, while a supplied manager is used as it is, without a read.
Imports System.Data.SqlClient
Imports BrileRio

Public Class Dcm_tlanguage
  Public tableName As String = "tlanguage"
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
  ''' Assigning lan_id changes only the column; the id field used for lookups stays as it was
  ''' constructed.
  ''' </summary>
  Public Property lan_id As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lan_id", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lan_id", value, id)
    End Set
  End Property
  Public Property lan_tag As String
    Get
      Return dcm.DataDcmGet(tableName, "lan_tag", id)
    End Get
    Set(ByVal value As String)
      dcm.DataDcmSet(tableName, "lan_tag", value, id)
    End Set
  End Property
  Public Property lan_code As Integer
    Get
      Return dcm.DataDcmGet(tableName, "lan_code", id)
    End Get
    Set(ByVal value As Integer)
      dcm.DataDcmSet(tableName, "lan_code", value, id)
    End Set
  End Property
End Class
