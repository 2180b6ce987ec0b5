' Wraps a row of the tbuyrule table in five typed properties that read and write through a
' DataControlManager using the table name, a column name and the row id. A manager created here
' reads row 1 by default, or the given nonzero id. A supplied manager is used as is, with no read.
Imports BrileRio

Public Class Dcm_tbuyrule

    Public dcm As DataControlManager
    Public tableName As String = "tbuyrule"

    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = Nothing)

        If dcm Is Nothing Then

            Me.dcm = New DataControlManager(tableName)
            ' An id of 0, whether explicit or omitted, becomes 1 before the read.
            Me.id = If(id = Nothing, 1, id)
            Me.dcm.DataDcmRead(Me.id)

        Else

            Me.dcm = dcm
            Me.id = id

        End If

    End Sub

    Public Sub Update(Optional thisId As Integer = Nothing)

        ' Update uses its own thisId argument, defaulting to 0, rather than the id field.
        Me.dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub

    Public Property br_id As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "br_id", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "br_id", value, id)
        End Set
    End Property

    Public Property br_partner As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "br_partner", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "br_partner", value, id)
        End Set
    End Property

    ''' <summary>
    ''' br_tag is the only String column here, and the other four are Integer.
    ''' </summary>
    Public Property br_tag As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "br_tag", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "br_tag", value, id)
        End Set
    End Property

    Public Property br_ledger As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "br_ledger", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "br_ledger", value, id)
        End Set
    End Property

    Public Property br_rulebuy As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "br_rulebuy", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "br_rulebuy", value, id)
        End Set
    End Property

End Class
