' Maps one tdiaryrule row onto Integer properties backed by a DataControlManager, either created
' and read in the constructor or taken from the caller. Each property forwards to DataDcmGet or
' DataDcmSet with the table name, its column literal and the id field. Update forwards the table
' and an explicit id.
Imports BrileRio

Public Class Dcm_tdiaryrule

    Public dcm As DataControlManager
    Public tableName As String = "tdiaryrule"

    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' Only a missing manager triggers DataDcmRead, with 0 mapped to row 1. A supplied manager
        ' and id are stored without a read.
        If dcm Is Nothing Then
            'New
            Me.dcm = New DataControlManager(Me.tableName)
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
        ' Pass the intended row id explicitly, since the default of 0 ignores the object's own id
        ' field.
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' dr_id is read and written as a column at the current id. Setting it does not change which
    ''' row the object addresses.
    ''' </summary>
    Public Property dr_id As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dr_id", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dr_id", value, id)
        End Set
    End Property

    Public Property dr_partner As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dr_partner", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dr_partner", value, id)
        End Set
    End Property

    Public Property dr_order As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dr_order", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dr_order", value, id)
        End Set
    End Property

    Public Property dr_diary As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dr_diary", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dr_diary", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This and the other Integer columns convert a fractional result with round-half-to-even, so
    ''' 0.5 becomes 0 and 1.5 becomes 2.
    ''' </summary>
    Public Property dr_salerule As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dr_salerule", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dr_salerule", value, id)
        End Set
    End Property

    Public Property dr_buyrule As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dr_buyrule", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dr_buyrule", value, id)
        End Set
    End Property

End Class
