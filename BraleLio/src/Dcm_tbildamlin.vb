' Exposes one row of the tbildamlin table as typed Integer and Decimal properties that go straight
' through a DataControlManager on every get and set, keyed by table name, column name and the
' stored id, with nothing cached locally. The constructor chooses between a private manager that
' it loads immediately and a shared one it only adopts. Update then goes through that same
' manager.
Imports BrileRio

Public Class Dcm_tbildamlin
    Public dcm As DataControlManager
    Public tableName As String = "tbildamlin"
    Public id As Integer
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' With no manager given, id 0 becomes 1 before DataDcmRead, so New(Nothing) loads row
            ' 1.
            If id = 0 Then Me.id = 1 Else Me.id = id
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' A shared manager is used without any read, and id stays as given, even 0.
            Me.id = id
        End If

    End Sub
    ''' <summary>
    ''' Update passes thisId rather than the stored id, with an empty third argument, so a call
    ''' without an argument sends 0.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    '<Exclude>
    Public Property bildamlin_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildamlin_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "bildamlin_id", value, id)
        End Set
    End Property
    '<Exclude>
    Public Property bildamlin_ridmam As Integer
        Get
            ' Each property forwards its own column name with the stored id, so changing id
            ' redirects every later get and set.
            Return dcm.DataDcmGet(tableName, "bildamlin_ridmam", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "bildamlin_ridmam", value, id)
        End Set
    End Property
    '<Exclude>
    Public Property bildamlin_valtop As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildamlin_valtop", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "bildamlin_valtop", value, id)
        End Set
    End Property
    '<Exclude>
    Public Property bildamlin_pct As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildamlin_pct", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "bildamlin_pct", value, id)
        End Set
    End Property


End Class
