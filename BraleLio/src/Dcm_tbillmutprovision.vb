''' <summary>
''' Wraps one tbillmutprovision row in typed properties whose values live in a DataControlManager.
''' The constructor picks between a private manager, which it loads immediately with the chosen id,
''' and a caller's manager, which it uses without loading. Every property forwards tableName, its
''' column name and id to DataDcmGet or DataDcmSet, and Update calls DataDcmUpdate for the table.
''' </summary>
Public Class Dcm_tbillmutprovision
    Public dcm As DataControlManager
    Public tableName As String = "tbillmutprovision"
    ''' <summary>
    ''' All accessors take the row key from here at call time; no property caches a value.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' With dcm Nothing and no id the wrapper loads row 1; with a shared manager and no id it stays
    ''' on id 0.
    ''' </summary>
    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            ' The field initializer for tableName has already run, so the manager is built for
            ' "tbillmutprovision".
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' This is the only read in the class; the shared-manager branch below skips it.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' The caller's manager is kept as is, so the data seen depends on what that manager
            ' has already loaded.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The id field is not forwarded; thisId is 0 unless the caller passes one.
    ''' </summary>
    Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property billmupr_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmupr_id", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Points to the owning provision; the columns that follow match tbillmutcreditnote one for one
    ''' under the billmupr prefix.
    ''' </summary>
    Public Property billmupr_billprovision As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_billprovision", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmupr_billprovision", value, id)
        End Set
    End Property

    Public Property billmupr_rulesale As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_rulesale", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmupr_rulesale", value, id)
        End Set
    End Property

    Public Property billmupr_itemvat As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_itemvat", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmupr_itemvat", value, id)
        End Set
    End Property

    Public Property billmupr_itemlawer As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_itemlawer", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmupr_itemlawer", value, id)
        End Set
    End Property

    Public Property billmupr_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_ledger", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmupr_ledger", value, id)
        End Set
    End Property

    Public Property billmupr_catcode As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_catcode", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmupr_catcode", value, id)
        End Set
    End Property

    Public Property billmupr_staff As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_staff", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmupr_staff", value, id)
        End Set
    End Property

    Public Property billmupr_office As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_office", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmupr_office", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The Decimal getters return the manager's value converted to Decimal, and the setters pass a
    ''' Decimal on.
    ''' </summary>
    Public Property billmupr_vatpct As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_vatpct", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billmupr_vatpct", value, id)
        End Set
    End Property

    Public Property billmupr_dbcr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_dbcr", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billmupr_dbcr", value, id)
        End Set
    End Property

    Public Property billmupr_reference As String
        Get
            Return dcm.DataDcmGet(tableName, "billmupr_reference", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "billmupr_reference", value, id)
        End Set
    End Property

End Class
