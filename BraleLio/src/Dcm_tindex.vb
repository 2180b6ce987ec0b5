' Maps one tindex row onto properties that read and write through the DataControlManager, keyed by
' tableName, column name and id. Construction either creates and reads a private manager, turning
' id 0 into row 1, or reuses a caller's manager without reading.
Imports BrileRio
Imports System.Data.SqlClient

Public Class Dcm_tindex
	Public dcm As DataControlManager
	Public tableName As String = "tindex"
	Public id As Integer

	Sub New(dcm As DataControlManager, Optional id As Integer = 0)


		If dcm Is Nothing Then
			Me.dcm = New DataControlManager("tindex")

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
	''' Uses the literal "tindex" and thisId, so reassigning tableName or id redirects the
	''' properties but not what Update sends.
	''' </summary>
	Public Sub Update(Optional thisId As Integer = 0)

		dcm.DataDcmUpdate("tindex", thisId, "")

	End Sub

	Public Property index_id As Integer
		Get
			Return dcm.DataDcmGet(tableName, "index_id", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "index_id", value, id)
		End Set
	End Property

	Public Property index_tabel As Integer
		Get
			Return dcm.DataDcmGet(tableName, "index_tabel", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "index_tabel", value, id)
		End Set
	End Property

	''' <summary>
	''' No type is declared here or on index_dti, so both are Object and pass values through without
	''' conversion.
	''' </summary>
	Public Property index_dtp
		Get
			Return dcm.DataDcmGet(tableName, "index_dtp", id)
		End Get
		Set(value)
			dcm.DataDcmSet(tableName, "index_dtp", value, id)
		End Set
	End Property

	Public Property index_dti
		Get
			Return dcm.DataDcmGet(tableName, "index_dti", id)
		End Get
		Set(value)
			dcm.DataDcmSet(tableName, "index_dti", value, id)
		End Set
	End Property

	Public Property index_index As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "index_index", id)
		End Get
		Set(value As Decimal)
			dcm.DataDcmSet(tableName, "index_index", value, id)
		End Set
	End Property

End Class
