' Binds one tjargon row to properties that fetch and store through the DataControlManager on every
' access, addressed by tableName, column and id. The constructor either reads the row into a
' private manager, with id 0 becoming row 1, or shares the caller's manager.
Imports BrileRio
Imports System.Data.SqlClient

Public Class Dcm_tjargon
	Public dcm As DataControlManager
	Public tableName As String = "tjargon"
	Public id As Integer

	Sub New(dcm As DataControlManager, Optional id As Integer = 0)


		If dcm Is Nothing Then
			Me.dcm = New DataControlManager("tjargon")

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
	''' The row sent is thisId, not id, so Update() without an argument passes 0 even when the
	''' object addresses another row.
	''' </summary>
	Public Sub Update(Optional thisId As Integer = 0)

		dcm.DataDcmUpdate("tjargon", thisId, "")

	End Sub

	Public Property jar_id As Integer
		Get
			Return dcm.DataDcmGet(tableName, "jar_id", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "jar_id", value, id)
		End Set
	End Property

	Public Property jar_language As Integer
		Get
			Return dcm.DataDcmGet(tableName, "jar_language", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "jar_language", value, id)
		End Set
	End Property

	Public Property jar_tag As String
		Get
			Return dcm.DataDcmGet(tableName, "jar_tag", id)
		End Get
		Set(value As String)
			dcm.DataDcmSet(tableName, "jar_tag", value, id)
		End Set
	End Property

	Public Property jar_text As String
		Get
			Return dcm.DataDcmGet(tableName, "jar_text", id)
		End Get
		Set(value As String)
			dcm.DataDcmSet(tableName, "jar_text", value, id)
		End Set
	End Property

End Class
