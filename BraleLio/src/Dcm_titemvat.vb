' Exposes a titemvat row as typed properties, each a direct pass-through to DataDcmGet or
' DataDcmSet with tableName, its column name and the id field. Without a supplied manager the
' constructor creates one and reads the row, using 1 when id is 0; with one, it only stores the
' references.
Imports BrileRio
Imports System.Data.SqlClient

Public Class Dcm_titemvat
	Public dcm As DataControlManager
	Public tableName As String = "titemvat"
	Public id As Integer

	Sub New(dcm As DataControlManager, Optional id As Integer = 0)


		If dcm Is Nothing Then
			Me.dcm = New DataControlManager("titemvat")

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

		dcm.DataDcmUpdate("titemvat", thisId, "")

	End Sub

	''' <summary>
	''' A column value of the row; writing it does not change the id field that every property uses
	''' to locate the row.
	''' </summary>
	Public Property iv_id As Integer
		Get
			Return dcm.DataDcmGet(tableName, "iv_id", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "iv_id", value, id)
		End Set
	End Property

	Public Property iv_tag As String
		Get
			Return dcm.DataDcmGet(tableName, "iv_tag", id)
		End Get
		Set(value As String)
			dcm.DataDcmSet(tableName, "iv_tag", value, id)
		End Set
	End Property

	Public Property iv_name As String
		Get
			Return dcm.DataDcmGet(tableName, "iv_name", id)
		End Get
		Set(value As String)
			dcm.DataDcmSet(tableName, "iv_name", value, id)
		End Set
	End Property

    Public Property iv_duty As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "iv_duty", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "iv_duty", value, id)
        End Set
    End Property

    Public Property iv_country As Integer
        Get
            Return dcm.DataDcmGet(tableName, "iv_country", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "iv_country", value, id)
        End Set
    End Property

End Class
