''' <summary>
''' Maps the columns of one tbillclient row onto typed properties, and every property reads or
''' writes through a shared or private DataControlManager keyed by id. The class stores no column
''' values itself, so everything a caller sees comes from the manager at the moment of the call. The
''' constructor either adopts a manager that is already loaded, or builds one for tbillclient and
''' reads the chosen row. Property sets change the manager's data, and Update is the separate step
''' that asks the manager to write them.
''' </summary>
Public Class Dcm_tbillclient
    ''' <summary>
    ''' Public and possibly shared. When the constructor receives an existing manager, every wrapper
    ''' built on it reads and writes the same data, because the properties here only forward to it.
    ''' </summary>
    Public dcm As DataControlManager
    Public tableName As String = "tbillclient"
    Public id As Integer

    ''' <summary>
    ''' Example: New(Nothing) builds a manager and reads row 1, New(Nothing, 12) reads row 12, and
    ''' New(existing) keeps id 0 and reads nothing, relying on the state that manager already has.
    ''' </summary>
    Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)

        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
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
    ''' Forwards thisId (0 when omitted) and an empty string to DataDcmUpdate, without using the id
    ''' field that the properties use.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Every property below follows this pattern: both accessors pass tableName, the column name as
    ''' a literal string and the current id, so renaming a column means changing the string in both
    ''' the getter and the setter.
    ''' </summary>
    Public Property billcl_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billcl_id", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcl_id", Value, id)
        End Set
    End Property
    Public Property billcl_client() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billcl_client", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcl_client", Value, id)
        End Set
    End Property
    Public Property billcl_billdossier() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billcl_billdossier", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcl_billdossier", Value, id)
        End Set
    End Property
    Public Property billcl_agenda() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billcl_agenda", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcl_agenda", Value, id)
        End Set
    End Property
    Public Property billcl_ordernumber() As String
        Get
            Return dcm.DataDcmGet(tableName, "billcl_ordernumber", id)
        End Get
        Set(ByVal Value As String)
            dcm.DataDcmSet(tableName, "billcl_ordernumber", Value, id)
        End Set
    End Property
    Public Property billcl_location() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billcl_location", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcl_location", Value, id)
        End Set
    End Property
    Public Property billcl_novat() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "billcl_novat", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billcl_novat", Value, id)
        End Set
    End Property
    Public Property billcl_vatpct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billcl_vatpct", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcl_vatpct", Value, id)
        End Set
    End Property
    Public Property billcl_vatcode() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billcl_vatcode", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcl_vatcode", Value, id)
        End Set
    End Property
    Public Property billcl_isbillactivity() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billcl_isbillactivity", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billcl_isbillactivity", Value, id)
        End Set
    End Property
    Public Property billcl_fixcostpct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billcl_fixcostpct", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcl_fixcostpct", Value, id)
        End Set
    End Property
    Public Property billcl_pct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billcl_pct", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcl_pct", Value, id)
        End Set
    End Property
    Public Property billcl_dbcr() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billcl_dbcr", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcl_dbcr", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' The four numbered vatpct columns are stored apart from billcl_vatpct, and this class neither
    ''' links nor checks their values against each other.
    ''' </summary>
    Public Property billcl_vatpct0() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billcl_vatpct0", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcl_vatpct0", Value, id)
        End Set
    End Property
    Public Property billcl_vatpct1() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billcl_vatpct1", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcl_vatpct1", Value, id)
        End Set
    End Property
    Public Property billcl_vatpct2() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billcl_vatpct2", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcl_vatpct2", Value, id)
        End Set
    End Property
    Public Property billcl_vatpct3() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billcl_vatpct3", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billcl_vatpct3", Value, id)
        End Set
    End Property
End Class
