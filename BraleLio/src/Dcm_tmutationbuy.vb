''' <summary>
''' Presents one row of the tmutationbuy table as typed properties, where every read and write goes
''' through a DataControlManager and is not held in the object. The constructor either builds and
''' loads its own manager for one row, or attaches to a manager the caller supplies. After that,
''' each property call passes the table name, its column name and the current id to the manager.
''' Nothing is cached here, so two reads of the same property make two manager calls and see
''' whatever the manager holds at that moment. Update hands saving back to the manager, and the row
''' key it sends is separate from the row the properties address.
''' </summary>
Public Class Dcm_tmutationbuy

    ''' <summary>
    ''' Public and replaceable: assigning another manager after construction redirects every later
    ''' property call and Update, and no reload is done here.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body in Visual Basic, so this name is already
    ''' set when New passes it to a fresh manager. It stays public and writable, so changing it
    ''' makes the properties and Update name a different table from the one a self-built manager was
    ''' created for.
    ''' </summary>
    Public tableName As String = "tmutationbuy"
    ''' <summary>
    ''' Row key used by every getter and setter. Reassigning it points all properties at another
    ''' row, and no read is issued here when that happens.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' There are two modes. With dcm Nothing, a new manager is made for this table, an id of 0
    ''' becomes 1, and that row is read at once: New(Nothing) reads row 1 and New(Nothing, 7) reads
    ''' row 7. With a manager given, it is shared as it is, id is kept even when it is 0, and
    ''' nothing is read, so New(m) addresses row 0 of whatever m holds.
    ''' </summary>
    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' Zero is the Optional default, so here it means no id was given and is mapped to row
            ' 1. This branch therefore can never address row 0.
            If id = 0 Then Me.id = 1 Else Me.id = id
            ' Reads using Me.id, the mapped value, so the row loaded is the same row the
            ' properties later address.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' The caller's manager is kept by reference. Sets made through this object are visible
            ' to every other wrapper that shares the same manager, and their sets are visible
            ' here.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' thisId is passed on independently of the id field, so a bare Update() sends 0 and not the
    ''' row this instance points at. What the manager does with that key is decided there.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Every property follows one pattern. The getter asks the manager for the named column of row
    ''' id and returns it as the declared type, and the setter hands the typed value to the manager
    ''' for the same row and column. Column names are string literals, so a misspelt name is not
    ''' caught at compile time.
    ''' </summary>
    Public Property mb_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_id", value, id)
        End Set
    End Property
    Public Property mb_buy As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_buy", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_buy", value, id)
        End Set
    End Property
    Public Property mb_isinvoice As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_isinvoice", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_isinvoice", value, id)
        End Set
    End Property
    Public Property mb_order As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_order", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_order", value, id)
        End Set
    End Property
    Public Property mb_buyrule As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_buyrule", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_buyrule", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The Decimal columns from here to mb_ybalance form three parallel runs with the prefixes i, d
    ''' and y. Each run holds volume, disco, vatno, vatp, vatd, total and balance. No member derives
    ''' a total or a balance from the other columns, so each value is stored and read exactly as
    ''' given.
    ''' </summary>
    Public Property mb_vatpct As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_vatpct", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_vatpct", value, id)
        End Set
    End Property
    Public Property mb_ivolume As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_ivolume", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_ivolume", value, id)
        End Set
    End Property
    Public Property mb_idisco As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_idisco", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_idisco", value, id)
        End Set
    End Property
    Public Property mb_ivatno As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_ivatno", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_ivatno", value, id)
        End Set
    End Property
    Public Property mb_ivatp As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_ivatp", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_ivatp", value, id)
        End Set
    End Property
    Public Property mb_ivatd As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_ivatd", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_ivatd", value, id)
        End Set
    End Property
    Public Property mb_itotal As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_itotal", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_itotal", value, id)
        End Set
    End Property
    Public Property mb_ibalance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_ibalance", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_ibalance", value, id)
        End Set
    End Property
    Public Property mb_dvolume As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_dvolume", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_dvolume", value, id)
        End Set
    End Property
    Public Property mb_ddisco As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_ddisco", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_ddisco", value, id)
        End Set
    End Property
    Public Property mb_dvatno As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_dvatno", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_dvatno", value, id)
        End Set
    End Property
    Public Property mb_dvatp As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_dvatp", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_dvatp", value, id)
        End Set
    End Property
    Public Property mb_dvatd As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_dvatd", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_dvatd", value, id)
        End Set
    End Property
    Public Property mb_dtotal As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_dtotal", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_dtotal", value, id)
        End Set
    End Property
    Public Property mb_dbalance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_dbalance", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_dbalance", value, id)
        End Set
    End Property
    Public Property mb_yvolume As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_yvolume", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_yvolume", value, id)
        End Set
    End Property
    Public Property mb_ydisco As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_ydisco", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_ydisco", value, id)
        End Set
    End Property
    Public Property mb_yvatno As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_yvatno", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_yvatno", value, id)
        End Set
    End Property
    Public Property mb_yvatp As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_yvatp", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_yvatp", value, id)
        End Set
    End Property
    Public Property mb_yvatd As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_yvatd", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_yvatd", value, id)
        End Set
    End Property
    Public Property mb_ytotal As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_ytotal", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_ytotal", value, id)
        End Set
    End Property
    Public Property mb_ybalance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "mb_ybalance", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "mb_ybalance", value, id)
        End Set
    End Property
    ''' <summary>
    ''' From here the le and iv columns are typed Integer, unlike the Decimal runs above. Setters
    ''' accept only Integer values and getters return whole numbers.
    ''' </summary>
    Public Property mb_levolume As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_levolume", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_levolume", value, id)
        End Set
    End Property
    Public Property mb_ledisco As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_ledisco", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_ledisco", value, id)
        End Set
    End Property
    Public Property mb_levatno As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_levatno", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_levatno", value, id)
        End Set
    End Property
    Public Property mb_levatp As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_levatp", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_levatp", value, id)
        End Set
    End Property
    Public Property mb_levatd As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_levatd", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_levatd", value, id)
        End Set
    End Property
    Public Property mb_ivtype As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_ivtype", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_ivtype", value, id)
        End Set
    End Property
    Public Property mb_ivvolume As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_ivvolume", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_ivvolume", value, id)
        End Set
    End Property
    Public Property mb_ivvatp As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_ivvatp", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_ivvatp", value, id)
        End Set
    End Property
    Public Property mb_ivvatd As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_ivvatd", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_ivvatd", value, id)
        End Set
    End Property
    ''' <summary>
    ''' mb_ref is the only String column in this class, and it is passed through with no trimming or
    ''' length check here.
    ''' </summary>
    Public Property mb_ref As String
        Get
            Return dcm.DataDcmGet(tableName, "mb_ref", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "mb_ref", value, id)
        End Set
    End Property
    Public Property mb_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_dossier", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_dossier", value, id)
        End Set
    End Property
    Public Property mb_itemlawer As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_itemlawer", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_itemlawer", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Like every property, this one needs dcm to be non-Nothing. If the manager is set to Nothing
    ''' after construction, each access throws a NullReferenceException.
    ''' </summary>
    Public Property mb_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mb_person", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "mb_person", value, id)
        End Set
    End Property

End Class
