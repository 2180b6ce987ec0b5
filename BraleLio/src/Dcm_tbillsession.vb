''' <summary>
''' Wraps one row of the "tbillsession" table as typed properties, passing every read and write to a
''' DataControlManager. The constructor decides which manager is used. With no manager passed, it
''' builds one for this table and loads a row, using row 1 when no id is given. With a manager
''' passed, it reuses it and loads nothing. Every property sends the same three keys: tableName, a
''' column-name literal and the id field. Changing the dcm or id fields therefore changes what all
''' later property calls and Update act on.
''' </summary>
Public Class Dcm_tbillsession
    ''' <summary>
    ''' The manager that holds this row's data. The constructor either creates it or takes it from
    ''' the caller, so two wrappers built on one manager read and write the same data. The field is
    ''' public, so replacing it later changes where every property goes.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body, so this value is already set when the
    ''' constructor passes it to the new manager. Every Get, Set and Update call also passes it as
    ''' the table key.
    ''' </summary>
    Public tableName As String = "tbillsession"
    ''' <summary>
    ''' The row key passed as the last argument to every DataDcmGet and DataDcmSet. It is public and
    ''' can be changed after construction, so one wrapper can be moved between rows without building
    ''' a new one.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' Leaving id at 0 means different things on the two paths. A new manager maps 0 to row 1,
    ''' while a passed-in manager keeps 0 as the row key.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' When no manager is passed, the wrapper builds its own for this table and loads a row
        ' into it before returning.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            ' Row 0 is never requested here. New(Nothing) reads row 1, and New(Nothing, 7) reads
            ' row 7.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The row is loaded in this branch only, so properties read from a new manager already
            ' have data behind them.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' The shared manager is taken as it is, with no read. The caller must have loaded the
            ' wanted row first. The id is stored unchanged, 0 included.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The row argument sent to the manager is thisId, not the id field, so a call with no argument
    ''' passes 0. The empty string is always the third argument.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' The string literal is the only link between this property and its column. Renaming the
    ''' property leaves the column unchanged, but a changed or misspelled literal points the
    ''' property at a different column name.
    ''' </summary>
    Public Property bills_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_id", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' String columns follow the same pattern. The value from DataDcmGet is returned as String, and
    ''' the setter passes the caller's string on without checking it.
    ''' </summary>
    Public Property bills_tag As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_tag", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bills_tag", value, Me.id)
        End Set
    End Property
    Public Property bills_isinvoice As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_isinvoice", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_isinvoice", value, Me.id)
        End Set
    End Property
    Public Property bills_office As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_office", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_office", value, Me.id)
        End Set
    End Property
    Public Property bills_type1 As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_type1", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_type1", value, Me.id)
        End Set
    End Property
    Public Property bills_type2 As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_type2", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_type2", value, Me.id)
        End Set
    End Property
    Public Property bills_type3 As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_type3", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_type3", value, Me.id)
        End Set
    End Property
    Public Property bills_type4 As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_type4", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_type4", value, Me.id)
        End Set
    End Property
    Public Property bills_type5 As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_type5", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_type5", value, Me.id)
        End Set
    End Property
    Public Property bills_dossier As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_dossier", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_dossier", value, Me.id)
        End Set
    End Property
    Public Property bills_dosdominus As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_dosdominus", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_dosdominus", value, Me.id)
        End Set
    End Property
    Public Property bills_dosperformer As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_dosperformer", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_dosperformer", value, Me.id)
        End Set
    End Property
    Public Property bills_performer As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_performer", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_performer", value, Me.id)
        End Set
    End Property
    Public Property bills_client As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_client", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_client", value, Me.id)
        End Set
    End Property
    Public Property bills_dgroup As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_dgroup", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bills_dgroup", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' No type is declared, so in Visual Basic this property is Object. Values pass between caller
    ''' and manager with no conversion in either direction.
    ''' </summary>
    Public Property bills_datefrom
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_datefrom", Me.id)
        End Get
        Set(value)
            Me.dcm.DataDcmSet(Me.tableName, "bills_datefrom", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed like bills_datefrom. Nothing here compares it with bills_datefrom, so any order
    ''' between the two is up to the caller.
    ''' </summary>
    Public Property bills_dateto
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_dateto", Me.id)
        End Get
        Set(value)
            Me.dcm.DataDcmSet(Me.tableName, "bills_dateto", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' The manager's value is returned as Decimal, and the setter passes any Decimal on without a
    ''' range check.
    ''' </summary>
    Public Property bills_minimum As Decimal
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_minimum", Me.id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(Me.tableName, "bills_minimum", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Boolean columns use the same DataDcmGet call, and the result is returned as Boolean. The
    ''' setter hands True or False to DataDcmSet under this column name.
    ''' </summary>
    Public Property bills_dosclosedincl As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_dosclosedincl", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_dosclosedincl", value, Me.id)
        End Set
    End Property
    Public Property bills_excludecost As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_excludecost", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_excludecost", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Stored as given. No bound on the percentage is enforced in this class.
    ''' </summary>
    Public Property bills_fixcostpct As Decimal
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_fixcostpct", Me.id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(Me.tableName, "bills_fixcostpct", value, Me.id)
        End Set
    End Property
    Public Property bills_fee As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_fee", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_fee", value, Me.id)
        End Set
    End Property
    Public Property bills_costs As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_costs", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_costs", value, Me.id)
        End Set
    End Property
    Public Property bills_costt As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_costt", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_costt", value, Me.id)
        End Set
    End Property
    Public Property bills_costo As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_costo", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_costo", value, Me.id)
        End Set
    End Property
    Public Property bills_extcostc As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_extcostc", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_extcostc", value, Me.id)
        End Set
    End Property
    Public Property bills_extcost As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_extcost", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_extcost", value, Me.id)
        End Set
    End Property
    Public Property bills_goods As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_goods", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_goods", value, Me.id)
        End Set
    End Property
    Public Property bills_hasselection As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_hasselection", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_hasselection", value, Me.id)
        End Set
    End Property
    Public Property bills_havetoexecute As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_havetoexecute", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_havetoexecute", value, Me.id)
        End Set
    End Property
    Public Property bills_isexecuted As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_isexecuted", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_isexecuted", value, Me.id)
        End Set
    End Property
    Public Property bills_isinjg As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_isinjg", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_isinjg", value, Me.id)
        End Set
    End Property
    Public Property bills_isended As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_isended", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_isended", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' This class never fills in the create and modify columns by itself. They change only when a
    ''' caller uses these setters.
    ''' </summary>
    Public Property bills_createwho As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_createwho", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bills_createwho", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed like the other columns declared without a type, so whatever the caller assigns
    ''' reaches DataDcmSet unchanged.
    ''' </summary>
    Public Property bills_createdate
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_createdate", Me.id)
        End Get
        Set(value)
            Me.dcm.DataDcmSet(Me.tableName, "bills_createdate", value, Me.id)
        End Set
    End Property
    Public Property bills_modifywho As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_modifywho", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bills_modifywho", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Like bills_modifywho, this column is not updated automatically when other properties are
    ''' set. The caller must assign it if it should change.
    ''' </summary>
    Public Property bills_modifydate
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_modifydate", Me.id)
        End Get
        Set(value)
            Me.dcm.DataDcmSet(Me.tableName, "bills_modifydate", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' A Boolean column read and written through the same table name and id as every other property
    ''' in this class.
    ''' </summary>
    Public Property bills_project As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bills_project", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bills_project", value, Me.id)
        End Set
    End Property


End Class
