' Presents one row of the timp table as typed properties. Each getter and setter calls the
' DataControlManager with tableName, its own column name and the id field, so nothing is cached in
' this object. The constructor fixes which manager and row are used, and Update hands writing back
' to that manager.
Imports BrileRio
Imports System.Data.SqlClient

Public Class Dcm_timp
	Public dcm As DataControlManager
	Public tableName As String = "timp"
	Public id As Integer

	''' <summary>
	''' When dcm is Nothing, a manager is built for timp and an id of 0 becomes 1, so New(Nothing)
	''' reads row 1 and New(Nothing, 7) reads row 7. A supplied manager is kept as it is, with id
	''' unchanged and no read, so New(m) leaves id at 0 and the caller must have loaded the manager.
	''' </summary>
	Sub New(dcm As DataControlManager, Optional id As Integer = 0)


		If dcm Is Nothing Then
			Me.dcm = New DataControlManager("timp")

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
	''' Sends the literal table name and thisId rather than the id field, so a bare Update() passes
	''' 0 whatever row the properties address.
	''' </summary>
	Public Sub Update(Optional thisId As Integer = 0)

		dcm.DataDcmUpdate("timp", thisId, "")

	End Sub

	Public Property imp_id As Integer
		Get
			Return dcm.DataDcmGet(tableName, "imp_id", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "imp_id", value, id)
		End Set
	End Property

	Public Property imp_userid As Integer
		Get
			Return dcm.DataDcmGet(tableName, "imp_userid", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "imp_userid", value, id)
		End Set
	End Property

	Public Property imp_betimpid As Integer
		Get
			Return dcm.DataDcmGet(tableName, "imp_betimpid", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "imp_betimpid", value, id)
		End Set
	End Property

	Public Property imp_dbcrid As Integer
		Get
			Return dcm.DataDcmGet(tableName, "imp_dbcrid", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "imp_dbcrid", value, id)
		End Set
	End Property

	Public Property imp_dintid As Integer
		Get
			Return dcm.DataDcmGet(tableName, "imp_dintid", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "imp_dintid", value, id)
		End Set
	End Property

	Public Property imp_dt
		Get
			Return dcm.DataDcmGet(tableName, "imp_dt", id)
		End Get
		Set(value)
			dcm.DataDcmSet(tableName, "imp_dt", value, id)
		End Set
	End Property

	Public Property imp_cr As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "imp_cr", id)
		End Get
		Set(value As Decimal)
			dcm.DataDcmSet(tableName, "imp_cr", value, id)
		End Set
	End Property

	Public Property imp_nb As Integer
		Get
			Return dcm.DataDcmGet(tableName, "imp_nb", id)
		End Get
		Set(value As Integer)
			dcm.DataDcmSet(tableName, "imp_nb", value, id)
		End Set
	End Property

	Public Property imp_volgorde As String
		Get
			Return dcm.DataDcmGet(tableName, "imp_volgorde", id)
		End Get
		Set(value As String)
			dcm.DataDcmSet(tableName, "imp_volgorde", value, id)
		End Set
	End Property

	Public Property imp_regel As String
		Get
			Return dcm.DataDcmGet(tableName, "imp_regel", id)
		End Get
		Set(value As String)
			dcm.DataDcmSet(tableName, "imp_regel", value, id)
		End Set
	End Property

End Class
