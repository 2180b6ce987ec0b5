''' <summary>
''' Exposes one tbillmutclient row as typed properties, keyed by the id field and backed by a
''' DataControlManager that is either created here or handed in. Every getter goes through
''' DataDcmGet and every setter through DataDcmSet, each time with tableName, a literal column name
''' and id. Update forwards to DataDcmUpdate.
''' </summary>
Public Class Dcm_tbillmutclient
    Public dcm As DataControlManager
    ''' <summary>
    ''' Used to build a private manager and passed on every call, so changing it at run time points
    ''' later accesses at another table name.
    ''' </summary>
    Public tableName As String = "tbillmutclient"
    Public id As Integer

    ''' <summary>
    ''' The optional id has a default meaning only when dcm is Nothing; with a shared manager the
    ''' value is stored unchanged, including 0.
    ''' </summary>
    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            ' Field initializers have already run, so the new manager is built for
            ' "tbillmutclient".
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The row is loaded with the resolved id, so New(Nothing) reads row 1 and New(Nothing,
            ' 12) reads row 12.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' No read happens on this branch, so the wrapper sees whatever row data the supplied
            ' manager already holds.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' A call without an argument sends 0 as thisId, because the id field is not used here.
    ''' </summary>
    Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property billmucl_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucl_id", value, id)
        End Set
    End Property

    Public Property billmucl_rulesale As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_rulesale", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucl_rulesale", value, id)
        End Set
    End Property

    Public Property billmucl_rule As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_rule", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucl_rule", value, id)
        End Set
    End Property

    Public Property billmucl_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_ledger", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucl_ledger", value, id)
        End Set
    End Property

    Public Property billmucl_catcode As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_catcode", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucl_catcode", value, id)
        End Set
    End Property

    Public Property billmucl_staff As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_staff", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucl_staff", value, id)
        End Set
    End Property

    Public Property billmucl_office As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_office", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucl_office", value, id)
        End Set
    End Property

    Public Property billmucl_vatpct As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_vatpct", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billmucl_vatpct", value, id)
        End Set
    End Property

    Public Property billmucl_dbcr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_dbcr", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billmucl_dbcr", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The only String column in this table; like the others, it reads and writes straight through
    ''' the manager with no caching in this class.
    ''' </summary>
    Public Property billmucl_reference As String
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_reference", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "billmucl_reference", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Where tbillmut has billmu_billheader, this table links through billmucl_billheaderclient and
    ''' also carries billmucl_billdossier.
    ''' </summary>
    Public Property billmucl_billheaderclient As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_billheaderclient", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucl_billheaderclient", value, id)
        End Set
    End Property

    Public Property billmucl_billdossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmucl_billdossier", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmucl_billdossier", value, id)
        End Set
    End Property

End Class
