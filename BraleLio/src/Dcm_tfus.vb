' Maps the columns of one tfus row to properties, each forwarding to a DataControlManager with the
' table name, column and row id. The constructor either makes and loads a manager for tfus, with
' id 0 read as row 1, or takes over a caller's manager and id without reading. Update hands the
' write-back to the manager, keyed by its own argument.
Imports CsnDb.Cmds.Cmds

Public Class Dcm_tfus
    Public dcm As DataControlManager
    Public tableName As String = "tfus"
    Public id As Integer
    ''' <summary>
    ''' New(Nothing) loads row 1, and New(m, 0) keeps id 0 and performs no read, so with a supplied
    ''' manager the caller decides which row is present.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then Me.id = 1 Else Me.id = id
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' The row key here comes from thisId, which defaults to 0, rather than from the id field used
    ''' by the properties.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property fus_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "fus_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "fus_id", value, id)
        End Set
    End Property
    Public Property fus_nic As String
        Get
            Return dcm.DataDcmGet(tableName, "fus_nic", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fus_nic", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Untyped, so Object. fus_day and fus_tim pass values through unconverted, unlike the typed
    ''' properties.
    ''' </summary>
    Public Property fus_day
        Get
            Return dcm.DataDcmGet(tableName, "fus_day", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fus_day", value, id)
        End Set
    End Property
    Public Property fus_tim
        Get
            Return dcm.DataDcmGet(tableName, "fus_tim", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "fus_tim", value, id)
        End Set
    End Property
    Public Property fus_kid As String
        Get
            Return dcm.DataDcmGet(tableName, "fus_kid", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fus_kid", value, id)
        End Set
    End Property
    Public Property fus_ray As String
        Get
            Return dcm.DataDcmGet(tableName, "fus_ray", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fus_ray", value, id)
        End Set
    End Property
    Public Property fus_xec As String
        Get
            Return dcm.DataDcmGet(tableName, "fus_xec", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fus_xec", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Declared String, unlike the Integer fus_id. fus_id1 through fus_id4 are four separate String
    ''' columns with no link to the row key.
    ''' </summary>
    Public Property fus_id1 As String
        Get
            Return dcm.DataDcmGet(tableName, "fus_id1", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fus_id1", value, id)
        End Set
    End Property
    Public Property fus_id2 As String
        Get
            Return dcm.DataDcmGet(tableName, "fus_id2", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fus_id2", value, id)
        End Set
    End Property
    Public Property fus_id3 As String
        Get
            Return dcm.DataDcmGet(tableName, "fus_id3", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fus_id3", value, id)
        End Set
    End Property
    Public Property fus_id4 As String
        Get
            Return dcm.DataDcmGet(tableName, "fus_id4", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fus_id4", value, id)
        End Set
    End Property
End Class
