''' <summary>
''' Wraps one row of tpayment. Each property reads or writes the manager directly with this table
''' name and id, with no local copy.
''' </summary>
Public Class Dcm_tpayment
    ''' <summary>
    ''' Every property and Update go through this manager. When a manager is passed to the
    ''' constructor, this wrapper uses that same object rather than a copy of it.
    ''' </summary>
    Public dcm As DataControlManager
    Public tableName As String = "tpayment"
    ''' <summary>
    ''' Every Get and Set passes this row key, so assigning a new id moves every property to that
    ''' row without rereading. Update does not use it.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' Without a manager, one is created for this table and the row is read, with id 0 meaning row
    ''' 1. With a shared manager, nothing is read and id is kept as given.
    ''' </summary>
    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        ' The constructor has two modes. A Nothing manager means this wrapper owns a new manager
        ' and loads its own row. Otherwise it borrows a manager the caller has already populated.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' For example, New(Nothing) sets id to 1 and reads row 1, while New(Nothing, 5) keeps
            ' 5 and reads row 5.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' Must run before any property access, because the properties read from the manager's
            ' loaded data.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' No DataDcmRead happens on this path, so the properties see only what the caller
            ' already loaded into the shared manager. An id of 0 stays 0 here, unlike on the other
            ' path.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' Key sent is thisId, default 0; the instance id field is not passed.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        ' A wrapper built for row 5 that calls Update() with no argument sends key 0. The third
        ' argument is always an empty string.
        dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' Each Get and Set is a separate call to the manager with the column name and the current id,
    ''' so two reads of the same property can differ if the shared manager's data changed between
    ''' them.
    ''' </summary>
    Public Property pm_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_id", id)
        End Get
        Set(ByVal value As Integer)
            ' The value goes straight to the manager, and nothing is saved until DataDcmUpdate
            ' runs through Update.
            dcm.DataDcmSet(tableName, "pm_id", value, id)
        End Set
    End Property
    Public Property pm_mutationfin() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_mutationfin", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_mutationfin", value, id)
        End Set
    End Property
    Public Property pm_financial() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_financial", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_financial", value, id)
        End Set
    End Property
    Public Property pm_order() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_order", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_order", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This is the only String column in the wrapper. Every other column is either Integer or
    ''' Decimal.
    ''' </summary>
    Public Property pm_ref() As String
        Get
            ' The manager's value is returned as String, with no trimming or null handling done
            ' here.
            Return dcm.DataDcmGet(tableName, "pm_ref", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "pm_ref", value, id)
        End Set
    End Property
    Public Property pm_ledger() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_ledger", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_ledger", value, id)
        End Set
    End Property
    Public Property pm_client() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_client", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_client", value, id)
        End Set
    End Property
    Public Property pm_sale() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_sale", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_sale", value, id)
        End Set
    End Property
    Public Property pm_msale() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_msale", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_msale", value, id)
        End Set
    End Property
    Public Property pm_supplier() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_supplier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_supplier", value, id)
        End Set
    End Property
    Public Property pm_buy() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_buy", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_buy", value, id)
        End Set
    End Property
    Public Property pm_mbuy() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_mbuy", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_mbuy", value, id)
        End Set
    End Property
    Public Property pm_itemlawer() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_itemlawer", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_itemlawer", value, id)
        End Set
    End Property
    Public Property pm_dossier() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_dossier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_dossier", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The Integer link columns end here, and the Decimal amount columns follow.
    ''' </summary>
    Public Property pm_person() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pm_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pm_person", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The five value columns are Decimal, so amounts are kept without floating-point rounding.
    ''' Each is set independently, and no total or relation between them is enforced here.
    ''' </summary>
    Public Property pm_sval() As Decimal
        Get
            ' The manager's value is returned as Decimal, with no rounding or range check done
            ' here.
            Return dcm.DataDcmGet(tableName, "pm_sval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "pm_sval", value, id)
        End Set
    End Property
    Public Property pm_ival() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "pm_ival", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "pm_ival", value, id)
        End Set
    End Property
    Public Property pm_dval() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "pm_dval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "pm_dval", value, id)
        End Set
    End Property
    Public Property pm_pval() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "pm_pval", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "pm_pval", value, id)
        End Set
    End Property
    Public Property pm_yval() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "pm_yval", id)
        End Get
        Set(ByVal value As Decimal)
            ' Setting this amount does not recalculate or touch the other four amounts.
            dcm.DataDcmSet(tableName, "pm_yval", value, id)
        End Set
    End Property
End Class
