''' <summary>
''' Wrapper over one row of tbilldossier. Reads and writes go straight through dcm using the current
''' tableName and id, so reassigning either field retargets every property.
''' </summary>
Public Class Dcm_tbilldossier
    ''' <summary>
    ''' Holds the manager used by every property and by Update; because it is a public field,
    ''' wrappers built with the same passed-in manager all read and write through one shared
    ''' instance.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body, so this name is already set when the
    ''' constructor builds a private manager from it; it is also the table argument of every get,
    ''' set and update call.
    ''' </summary>
    Public tableName As String = "tbilldossier"

    ''' <summary>
    ''' Row key for every DataDcmGet and DataDcmSet call; only the constructor and outside callers
    ''' assign it, and the properties never change it.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' Without a dcm, a private manager is created and the row is read immediately, with id 0
    ''' becoming 1. With a shared dcm, no read happens and id 0 is kept as is.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' Examples: New(Nothing) reads row 1 and keeps id 1, New(Nothing, 7) reads row 7, and
        ' New(m) leaves id at 0 without any read.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            ' Optional id defaults to 0, so omitting it lands here; a negative id is not remapped
            ' and goes straight to the read.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' Reads with Me.id after the remap, not the parameter, so the loaded row is the one
            ' the properties later address.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' No DataDcmRead is issued on this path, so the properties depend on whatever the
            ' caller has already loaded into this manager.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The row sent to DataDcmUpdate is thisId, which defaults to 0; Me.id is not used here.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)

        ' The empty string is passed as the third argument on every call; to update the wrapper's
        ' own row a caller must pass that row explicitly, as in Update(w.id).
        dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub

    ''' <summary>
    ''' Writing this column does not move the wrapper; Me.id still selects the row.
    ''' </summary>
    Public Property billd_id() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billd_id", id)
        End Get
        Set(ByVal Value As Integer)
            ' With id 3, setting billd_id to 5 writes into row 3, and later reads and writes still
            ' target row 3.
            dcm.DataDcmSet(tableName, "billd_id", Value, id)
        End Set
    End Property
    Public Property billd_billsession() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billd_billsession", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billd_billsession", Value, id)
        End Set
    End Property
    Public Property billd_dossier() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billd_dossier", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billd_dossier", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Integer, not Boolean, so values other than 0 and 1 survive a get and set round trip.
    ''' </summary>
    Public Property billd_isinvoice() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billd_isinvoice", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billd_isinvoice", Value, id)
        End Set
    End Property
    Public Property billd_isdelayed() As Boolean

        Get
            ' Read as Boolean, so any nonzero stored value comes back as True; a stored 2 reads as
            ' True here, while billd_isinvoice would return 2.
            Return dcm.DataDcmGet(tableName, "billd_isdelayed", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billd_isdelayed", Value, id)
        End Set
    End Property
    Public Property billd_impossible() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billd_impossible", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billd_impossible", Value, id)
        End Set
    End Property
    Public Property billd_fee() As Decimal

        Get
            ' Decimal holds fractional amounts without binary rounding, so 0.1 plus 0.2 is exactly
            ' 0.3 when summed from these properties.
            Return dcm.DataDcmGet(tableName, "billd_fee", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billd_fee", Value, id)
        End Set
    End Property
    Public Property billd_costs() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billd_costs", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billd_costs", Value, id)
        End Set
    End Property
    Public Property billd_costt() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billd_costt", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billd_costt", Value, id)
        End Set
    End Property
    Public Property billd_costo() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billd_costo", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billd_costo", Value, id)
        End Set
    End Property
    Public Property billd_extcostc() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billd_extcostc", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billd_extcostc", Value, id)
        End Set
    End Property
    Public Property billd_extcost() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billd_extcost", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billd_extcost", Value, id)
        End Set
    End Property
    Public Property billd_goods() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billd_goods", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billd_goods", Value, id)
        End Set
    End Property
    Public Property billd_total() As Decimal

        Get
            ' Read and written as its own column; nothing in this class computes it from
            ' billd_fee, the cost columns or billd_goods.
            Return dcm.DataDcmGet(tableName, "billd_total", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billd_total", Value, id)
        End Set
    End Property
    Public Property billd_havetoexecute() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billd_havetoexecute", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billd_havetoexecute", Value, id)
        End Set
    End Property
    Public Property billd_isexecuted() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billd_isexecuted", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billd_isexecuted", Value, id)
        End Set
    End Property
    Public Property billd_isinjg() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billd_isinjg", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billd_isinjg", Value, id)
        End Set
    End Property
    Public Property billd_comment() As String

        Get
            ' The getter's result is converted to String on return, so a numeric value in this
            ' column comes back as its text.
            Return dcm.DataDcmGet(tableName, "billd_comment", id)
        End Get
        Set(ByVal Value As String)
            dcm.DataDcmSet(tableName, "billd_comment", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object, so no Date conversion happens here.
    ''' </summary>
    Public Property billd_duedate() As Object

        Get
            Return dcm.DataDcmGet(tableName, "billd_duedate", id)
        End Get
        Set(ByVal Value As Object)
            ' Passed through untyped, so a Date, a string or Nothing reaches DataDcmSet unchanged.
            dcm.DataDcmSet(tableName, "billd_duedate", Value, id)
        End Set
    End Property
End Class
