' Gives typed access to one row of the tcurrency table through a DataControlManager, which is
' either created and read here or supplied by the caller. Every property passes tableName, its own
' column name and the id field to the manager's get or set method. Update passes only the table
' and a caller-chosen id.
Imports BrileRio

Public Class Dcm_tcurrency

    Public dcm As DataControlManager
    ''' <summary>
    ''' The field initializer runs before the constructor body, so Me.tableName already holds the
    ''' table name when the constructor creates its own manager.
    ''' </summary>
    Public tableName As String = "tcurrency"

    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            'New
            Me.dcm = New DataControlManager(Me.tableName)
            ' Zero is replaced by 1 only on this branch, so New(Nothing) and New(Nothing, 1) read
            ' the same row.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            'Read
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ' update to database
    Public Sub Update(Optional thisId As Integer = 0)
        ' The id sent is thisId, independent of the id field. To target this object's row, pass it
        ' explicitly, e.g. Update(obj.id).
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    Public Property cur_id As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cur_id", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cur_id", value, id)
        End Set
    End Property

    Public Property cur_tag As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "cur_tag", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "cur_tag", value, id)
        End Set
    End Property

    ''' <summary>
    ''' cur_dec is declared Decimal, so decimal fractions are held exactly: 0.1 + 0.2 equals 0.3
    ''' with no binary rounding.
    ''' </summary>
    Public Property cur_dec As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "cur_dec", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "cur_dec", value, id)
        End Set
    End Property

    Public Property cur_iseur As Boolean
        Get
            Return Me.dcm.DataDcmGet(tableName, "cur_iseur", id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(tableName, "cur_iseur", value, id)
        End Set
    End Property

    Public Property cur_eur99 As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "cur_eur99", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "cur_eur99", value, id)
        End Set
    End Property

    Public Property cur_eur00 As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "cur_eur00", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "cur_eur00", value, id)
        End Set
    End Property

    Public Property cur_eur01 As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "cur_eur01", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "cur_eur01", value, id)
        End Set
    End Property

    Public Property cur_eur02 As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "cur_eur02", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "cur_eur02", value, id)
        End Set
    End Property

End Class
