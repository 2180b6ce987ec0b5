' Wraps a tclcat row as two properties read and written through a DataControlManager by table,
' column and row id. A self-built manager loads row 1 or the nonzero id given, while a supplied
' manager is not read.
Imports BrileRio

Public Class Dcm_tclcat

    Public dcm As DataControlManager
    Public tableName As String = "tclcat"

    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = Nothing)

        If dcm Is Nothing Then

            Me.dcm = New DataControlManager(tableName)
            Me.id = If(id = Nothing, 1, id)
            Me.dcm.DataDcmRead(Me.id)

        Else

            Me.dcm = dcm
            Me.id = id

        End If

    End Sub

    Public Sub Update(Optional thisId As Integer = Nothing)

        Me.dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub

    ''' <summary>
    ''' The id field selects the row, and this property only reads or writes the clcat_id column of
    ''' that row.
    ''' </summary>
    Public Property clcat_id As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "clcat_id", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "clcat_id", value, id)
        End Set
    End Property

    Public Property clcat_tag As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "clcat_tag", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "clcat_tag", value, id)
        End Set
    End Property

End Class
