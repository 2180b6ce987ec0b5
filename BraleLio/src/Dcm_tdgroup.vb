' Wraps one tdgroup row: the constructor chooses or builds a DataControlManager and a row id, and
' the three properties forward their column names with that id to DataDcmGet and DataDcmSet.
' Update sends the table and a caller-chosen id to DataDcmUpdate.
Imports BrileRio

Public Class Dcm_tdgroup

    Public dcm As DataControlManager
    Public tableName As String = "tdgroup"

    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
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
            ' A passed-in manager keeps the id exactly as given, so New(dcm) addresses row 0
            ' rather than row 1.
            Me.id = id
        End If
    End Sub

    ' update to database
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Writing dgr_id changes a column value only. The object keeps addressing the row held in its
    ''' id field.
    ''' </summary>
    Public Property dgr_id As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dgr_id", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dgr_id", value, id)
        End Set
    End Property

    Public Property dgr_tag As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "dgr_tag", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "dgr_tag", value, id)
        End Set
    End Property

    Public Property dgr_code As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dgr_code", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dgr_code", value, id)
        End Set
    End Property

End Class
