''' <summary>
''' Presents one record of the tstaff table as typed properties, each reading or writing a single
''' named column through a DataControlManager. The constructor either builds and loads a manager of
''' its own or adopts one the caller supplies. From then on the dcm, tableName and id fields are the
''' state every member shares: each getter calls DataDcmGet and each setter calls DataDcmSet with
''' the table name, the column name and id. Update is a separate call that hands the table to
''' DataDcmUpdate. The expected order is construct, then get or set properties, then call Update.
''' </summary>
Public Class Dcm_tstaff

    ''' <summary>
    ''' Manager behind every property and Update call; it is public, so assigning another manager
    ''' redirects all later reads and writes of this instance.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Table name handed to the manager in every call. As a field initializer it is already set
    ''' when the constructor body builds a manager from it, and reassigning it would point all later
    ''' calls at another table.
    ''' </summary>
    Public tableName As String = "tstaff"

    ''' <summary>
    ''' Key passed to every DataDcmGet and DataDcmSet; assigning a new value retargets the same
    ''' instance to another id without triggering any read.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' Two modes: with no manager, the instance creates one for its table and loads it; with a
    ''' manager, it only stores the arguments, so several wrappers can work on one shared, already
    ''' loaded manager.
    ''' </summary>
    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            ' Built from the table name alone, so each instance constructed this way has its own
            ' manager, not shared with any other wrapper.
            Me.dcm = New DataControlManager(tableName)
            ' Zero, the default, becomes 1, so New(Nothing) loads id 1 while New(Nothing, 7) loads
            ' id 7.
            If id = 0 Then Me.id = 1 Else Me.id = id
            ' The read uses the adjusted id, so the manager has been loaded before any property
            ' getter can run.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' No defaulting and no read here: New(existing) keeps id 0, and the properties see
            ' whatever the supplied manager already holds.
            Me.id = id
        End If

    End Sub

    ''' <summary>
    ''' Sends thisId, not the id field, so Update() with no argument passes 0 to DataDcmUpdate even
    ''' when the instance was built for id 5; the table name always comes from tableName.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Every property below has the same shape: the getter converts the value DataDcmGet returns to
    ''' the declared type, and the setter forwards the value together with the current id.
    ''' </summary>
    Public Property sta_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_id", value, id)
        End Set
    End Property
    ''' <summary>
    ''' String getters apply no trimming or default; what DataDcmGet returns is converted to String
    ''' as is.
    ''' </summary>
    Public Property sta_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "sta_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sta_tag", value, id)
        End Set
    End Property
    Public Property sta_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_person", value, id)
        End Set
    End Property
    Public Property sta_order As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_order", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_order", value, id)
        End Set
    End Property
    Public Property sta_function As String
        Get
            Return dcm.DataDcmGet(tableName, "sta_function", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sta_function", value, id)
        End Set
    End Property
    Public Property sta_code As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_code", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_code", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Declared with no As clause, so the property is typed Object and both directions pass values
    ''' through without conversion to a fixed type.
    ''' </summary>
    Public Property sta_contractbegin
        Get
            Return dcm.DataDcmGet(tableName, "sta_contractbegin", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "sta_contractbegin", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed like sta_contractbegin; nothing here checks that the end value follows the
    ''' begin value.
    ''' </summary>
    Public Property sta_contractend
        Get
            Return dcm.DataDcmGet(tableName, "sta_contractend", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "sta_contractend", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Also Object-typed; it is stored independently of sta_promotionamount, which is not touched
    ''' when this changes.
    ''' </summary>
    Public Property sta_promotiondate
        Get
            Return dcm.DataDcmGet(tableName, "sta_promotiondate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "sta_promotiondate", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Decimal conversion happens on get, so a returned value that cannot be converted raises an
    ''' exception in this getter.
    ''' </summary>
    Public Property sta_promotionamount As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sta_promotionamount", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sta_promotionamount", value, id)
        End Set
    End Property
    Public Property sta_holidays As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_holidays", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_holidays", value, id)
        End Set
    End Property
    ''' <summary>
    ''' sta_holidays and sta_holidaysdone are separate columns; nothing here computes or limits one
    ''' from the other.
    ''' </summary>
    Public Property sta_holidaysdone As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_holidaysdone", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_holidaysdone", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Boolean getter: if DataDcmGet returns a number, Visual Basic conversion reads zero as False
    ''' and any other number as True.
    ''' </summary>
    Public Property sta_car As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "sta_car", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "sta_car", value, id)
        End Set
    End Property
    Public Property sta_payunit As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sta_payunit", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sta_payunit", value, id)
        End Set
    End Property
    Public Property sta_paytime As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sta_paytime", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sta_paytime", value, id)
        End Set
    End Property
    Public Property sta_payminimum As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sta_payminimum", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sta_payminimum", value, id)
        End Set
    End Property
    ''' <summary>
    ''' No relation between sta_payminimum and sta_paymaximum is enforced here; each value is read
    ''' and written on its own, so any ordering must be kept by callers.
    ''' </summary>
    Public Property sta_paymaximum As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sta_paymaximum", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sta_paymaximum", value, id)
        End Set
    End Property
    Public Property sta_paygross As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sta_paygross", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sta_paygross", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The returned value is converted to Integer on get, so a fractional number would be rounded
    ''' by the conversion.
    ''' </summary>
    Public Property sta_payperiod As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_payperiod", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_payperiod", value, id)
        End Set
    End Property
    Public Property sta_specialityunit As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sta_specialityunit", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sta_specialityunit", value, id)
        End Set
    End Property
    Public Property sta_specialitytime As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sta_specialitytime", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sta_specialitytime", value, id)
        End Set
    End Property
    Public Property sta_language As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_language", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_language", value, id)
        End Set
    End Property
    Public Property sta_riddog As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_riddog", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_riddog", value, id)
        End Set
    End Property
    ''' <summary>
    ''' sta_tip1 and sta_tip2 are separate String columns with no link between them here.
    ''' </summary>
    Public Property sta_tip1 As String
        Get
            Return dcm.DataDcmGet(tableName, "sta_tip1", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sta_tip1", value, id)
        End Set
    End Property
    Public Property sta_tip2 As String
        Get
            Return dcm.DataDcmGet(tableName, "sta_tip2", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sta_tip2", value, id)
        End Set
    End Property
    Public Property sta_bolgod As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "sta_bolgod", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "sta_bolgod", value, id)
        End Set
    End Property
    Public Property sta_initials As String
        Get
            Return dcm.DataDcmGet(tableName, "sta_initials", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sta_initials", value, id)
        End Set
    End Property
    Public Property sta_namtet As String
        Get
            Return dcm.DataDcmGet(tableName, "sta_namtet", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sta_namtet", value, id)
        End Set
    End Property
    Public Property sta_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_partner", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_partner", value, id)
        End Set
    End Property
    Public Property sta_createwho As String
        Get
            Return dcm.DataDcmGet(tableName, "sta_createwho", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sta_createwho", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed, so any value passes straight through to DataDcmSet.
    ''' </summary>
    Public Property sta_createdate
        Get
            Return dcm.DataDcmGet(tableName, "sta_createdate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "sta_createdate", value, id)
        End Set
    End Property
    Public Property sta_modifywho As String
        Get
            Return dcm.DataDcmGet(tableName, "sta_modifywho", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sta_modifywho", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed; neither this column nor sta_modifywho is filled in automatically when other
    ''' properties are set, so they hold only what callers assign.
    ''' </summary>
    Public Property sta_modifydate
        Get
            Return dcm.DataDcmGet(tableName, "sta_modifydate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "sta_modifydate", value, id)
        End Set
    End Property
    Public Property sta_dominus As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "sta_dominus", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "sta_dominus", value, id)
        End Set
    End Property
    Public Property sta_panmil As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "sta_panmil", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "sta_panmil", value, id)
        End Set
    End Property
    Public Property sta_type As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_type", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_type", value, id)
        End Set
    End Property
    Public Property sta_office As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_office", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_office", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed, with the same untyped pass-through as the other properties declared without a
    ''' type.
    ''' </summary>
    Public Property sta_datetime
        Get
            Return dcm.DataDcmGet(tableName, "sta_datetime", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "sta_datetime", value, id)
        End Set
    End Property
    Public Property sta_rijksregister As String
        Get
            Return dcm.DataDcmGet(tableName, "sta_rijksregister", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sta_rijksregister", value, id)
        End Set
    End Property
    Public Property sta_contributor As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_contributor", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_contributor", value, id)
        End Set
    End Property
    Public Property sta_sector As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_sector", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_sector", value, id)
        End Set
    End Property
    ''' <summary>
    ''' A Decimal column separate from sta_paytime; setting one does not change the other.
    ''' </summary>
    Public Property sta_paytimefix As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sta_paytimefix", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sta_paytimefix", value, id)
        End Set
    End Property
    Public Property sta_prognose As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sta_prognose", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sta_prognose", value, id)
        End Set
    End Property
    Public Property sta_budget As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sta_budget", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sta_budget", value, id)
        End Set
    End Property
    Public Property sta_time As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_time", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_time", value, id)
        End Set
    End Property
    Public Property sta_email As String
        Get
            Return dcm.DataDcmGet(tableName, "sta_email", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sta_email", value, id)
        End Set
    End Property
    Public Property sta_boss As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_boss", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_boss", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Boolean like sta_car, with the same conversion on get; it is independent of sta_checktime.
    ''' </summary>
    Public Property sta_checkprognose As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "sta_checkprognose", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "sta_checkprognose", value, id)
        End Set
    End Property
    Public Property sta_checktime As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sta_checktime", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sta_checktime", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed; the value passes through unconverted in both directions.
    ''' </summary>
    Public Property sta_lstdtchecked
        Get
            Return dcm.DataDcmGet(tableName, "sta_lstdtchecked", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "sta_lstdtchecked", value, id)
        End Set
    End Property
    Public Property sta_todo As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "sta_todo", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "sta_todo", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Last column wrapper; like every property above, it addresses the key held in the id field at
    ''' the moment of the call.
    ''' </summary>
    Public Property sta_namemail As String
        Get
            Return dcm.DataDcmGet(tableName, "sta_namemail", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sta_namemail", value, id)
        End Set
    End Property
End Class
