' Gives typed access to one titemlawer row, with every property delegating to the
' DataControlManager using tableName, the column name and the id field. The constructor chooses
' between a manager it creates, which reads the row immediately, and a shared one the caller
' supplies already loaded.
Imports BrileRio
Imports System.Data.SqlClient

Public Class Dcm_titemlawer
    Public dcm As DataControlManager
    Public tableName As String = "titemlawer"
    Public id As Integer

    Sub New(dcm As DataControlManager, Optional id As Integer = 0)


		If dcm Is Nothing Then
			Me.dcm = New DataControlManager("titemlawer")

			If id = 0 Then
				Me.id = 1
			Else
				Me.id = id
			End If
			' Only a manager created here is read, and the default of row 1 applies only on this
			' path.
			Me.dcm.DataDcmRead(Me.id)
		Else
			Me.dcm = dcm
			Me.id = id
		End If

	End Sub

    Public Sub Update(Optional thisId As Integer = 0)

        dcm.DataDcmUpdate("titemlawer", thisId, "")

    End Sub

    ''' <summary>
    ''' il_id is a stored column, not the id field: assigning it writes a new value into the current
    ''' row, but every property still addresses the same id.
    ''' </summary>
    Public Property il_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "il_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "il_id", value, id)
        End Set
    End Property

    Public Property il_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "il_tag", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "il_tag", value, id)
        End Set
    End Property

    Public Property il_name As String
        Get
            Return dcm.DataDcmGet(tableName, "il_name", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "il_name", value, id)
        End Set
    End Property

    Public Property il_plus As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "il_plus", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "il_plus", value, id)
        End Set
    End Property

    Public Property il_column As Integer
        Get
            Return dcm.DataDcmGet(tableName, "il_column", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "il_column", value, id)
        End Set
    End Property

End Class
