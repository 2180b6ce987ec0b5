' Presents one tdiary row as typed properties over a DataControlManager. With no manager supplied,
' the constructor creates one for the table, turns id 0 into 1 and calls DataDcmRead. With a
' manager supplied, it stores the manager and id untouched. Every property then calls DataDcmGet
' or DataDcmSet with the table name, its column literal and the current id. Changes are handed on
' only when Update is called.
Imports BrileRio

Public Class Dcm_tdiary

    Public dcm As DataControlManager
    Public tableName As String = "tdiary"

    ''' <summary>
    ''' Because every property reads this at call time, reusing one object for several rows works by
    ''' assigning id between accesses.
    ''' </summary>
    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' For example, New(Nothing, 7) creates a manager and reads row 7. New(Nothing) reads row
        ' 1. New(shared, 7) reads nothing and simply uses row 7 of the shared manager.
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
        ' thisId is passed straight through, so an argument-free call sends 0 regardless of the id
        ' field.
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' di_id is an ordinary column here. Setting it does not move the object to a different row.
    ''' </summary>
    Public Property di_id As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_id", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "di_id", value, id)
        End Set
    End Property

    Public Property di_tag As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_tag", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "di_tag", value, id)
        End Set
    End Property

    Public Property di_name As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_name", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "di_name", value, id)
        End Set
    End Property

    Public Property di_partner As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_partner", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "di_partner", value, id)
        End Set
    End Property

    Public Property di_diarytype As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_diarytype", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "di_diarytype", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This and the other di_is properties convert a non-Boolean result on return, so a stored 0
    ''' reads as False and any nonzero number reads as True.
    ''' </summary>
    Public Property di_isinvoice As Boolean
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_isinvoice", id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(tableName, "di_isinvoice", value, id)
        End Set
    End Property

    Public Property di_isbegin As Boolean
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_isbegin", id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(tableName, "di_isbegin", value, id)
        End Set
    End Property

    ''' <summary>
    ''' A fractional numeric result is rounded to even on conversion: 4.5 gives 4, 5.5 gives 6.
    ''' </summary>
    Public Property di_currency As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_currency", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "di_currency", value, id)
        End Set
    End Property

    Public Property di_ledger As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_ledger", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "di_ledger", value, id)
        End Set
    End Property

    Public Property di_bankp As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_bankp", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "di_bankp", value, id)
        End Set
    End Property

    Public Property di_isxfactuur As Boolean
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_isxfactuur", id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(tableName, "di_isxfactuur", value, id)
        End Set
    End Property

    Public Property di_iscontra As Boolean
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_iscontra", id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(tableName, "di_iscontra", value, id)
        End Set
    End Property

    Public Property di_isstop As Boolean
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_isstop", id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(tableName, "di_isstop", value, id)
        End Set
    End Property

    Public Property di_isxproforma As Boolean
        Get
            Return Me.dcm.DataDcmGet(tableName, "di_isxproforma", id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(tableName, "di_isxproforma", value, id)
        End Set
    End Property

End Class
