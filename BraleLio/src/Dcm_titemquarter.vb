' Wraps one titemquarter row with three properties that delegate reads and writes to the
' DataControlManager by tableName, column and id. The constructor first either reads the row into
' a new manager or adopts a caller's manager.
Imports BrileRio
Imports System.Data.SqlClient

Public Class Dcm_titemquarter
	Public dcm As DataControlManager
	Public tableName As String = "titemquarter"
	Public id As Integer

	Sub New(dcm As DataControlManager, Optional id As Integer = 0)


		If dcm Is Nothing Then
			Me.dcm = New DataControlManager("titemquarter")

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
	''' Passes thisId, defaulting to 0, and an empty final argument; the id field is not consulted.
	''' </summary>
	Public Sub Update(Optional thisId As Integer = 0)

		dcm.DataDcmUpdate("titemquarter", thisId, "")

	End Sub

	Public Property iq_id As Integer
		Get
			Return dcm.DataDcmGet(tableName, "iq_id", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "iq_id", value, id)
		End Set
	End Property

	Public Property iq_tag As String
		Get
			Return dcm.DataDcmGet(tableName, "iq_tag", id)
		End Get
		Set(value As String)
			dcm.DataDcmSet(tableName, "iq_tag", value, id)
		End Set
	End Property

	Public Property iq_name As String
		Get
			Return dcm.DataDcmGet(tableName, "iq_name", id)
		End Get
		Set(value As String)
			dcm.DataDcmSet(tableName, "iq_name", value, id)
		End Set
	End Property

End Class
