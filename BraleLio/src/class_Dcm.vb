''' <summary>
''' Four wrapper classes expose rows of the tables tamortization, tamortizationtable, tbalance and
''' tbankout as typed properties. Every read and write is delegated to a DataControlManager. Each
''' class holds three public fields: the manager, the table name and the row id. Each property
''' getter or setter passes that table name, its own column name and the current id to DataDcmGet or
''' DataDcmSet. A wrapper either builds its own manager and reads one row when it is constructed, or
''' borrows a manager from the caller and reads nothing. Writes are sent back through Update, which
''' takes a row argument of its own rather than using the id field.
''' </summary>
Public Class Dcm_tamortization
    ''' <summary>
    ''' This is the handle used for all column access. It is public and mutable, so reassigning it
    ''' redirects every property at once. Several wrappers can hold the same manager when it is
    ''' passed to their constructors.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initialisers run before the constructor body, which is why the constructor can already
    ''' hand this name to New DataControlManager. Every getter, setter and Update sends this value,
    ''' so changing it points all of them at another table name.
    ''' </summary>
    Public tableName As String = "tamortization"
    ''' <summary>
    ''' Every property reads this key on each access; it is not captured once. Assigning a new value
    ''' therefore retargets all later reads and writes without reloading anything in this class.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' There are two modes. With no manager, one is created for this table, an id of 0 becomes 1,
    ''' and that row is read at once. With a caller's manager, the id is kept exactly as given, even
    ''' 0, and no read happens. Examples: New(Nothing) ends with id 1 and row 1 read; New(Nothing,
    ''' 7) reads row 7; New(m) keeps id 0.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, 
        Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read comes after Me.id is settled, so the substituted 1, rather than the raw
            ' argument 0, is the row that gets loaded.
            Me.dcm.DataDcmRead(Me.id)

        Else
            Me.dcm = dcm
            ' This branch does no substitution, so an id of 0 reaches every later property call
            ' unchanged. Loading data into the shared manager is left to whoever created it.
            Me.id = id

        End If
    End Sub
    ''' <summary>
    ''' The row sent is thisId, not the id field, and the third argument is always an empty string.
    ''' Calling Update() with no argument sends 0, whatever row this wrapper addresses. To send this
    ''' wrapper's row, a caller passes its id field.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Each getter returns DataDcmGet's result as the declared property type, so Visual Basic
    ''' converts it on return. Each setter hands the column name, the new value and the current id
    ''' to DataDcmSet. The same pattern holds for every property in the four classes.
    ''' </summary>
    Public Property am_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_id", value, id)
        End Set
    End Property
    Public Property am_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_partner", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_partner", value, id)
        End Set
    End Property
    Public Property am_num As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_num", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_num", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This property is typed String. If the manager yields Nothing, the getter returns Nothing
    ''' rather than an empty string, so callers comparing text should allow for that.
    ''' </summary>
    Public Property am_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "am_tag", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "am_tag", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The value is typed Integer, like am_createdate and am_modifydate, while am_datetime is
    ''' Object. A value the manager holds in another form must convert to Integer, or the getter
    ''' throws when read.
    ''' </summary>
    Public Property am_date As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_date", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_date", value, id)
        End Set
    End Property
    Public Property am_months As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_months", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_months", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Decimal properties keep exact base-ten values through the wrapper. An Integer coming from
    ''' the manager widens to Decimal without loss.
    ''' </summary>
    Public Property am_value As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "am_value", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "am_value", value, id)
        End Set
    End Property
    Public Property am_time As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_time", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_time", value, id)
        End Set
    End Property
    ''' <summary>
    ''' am_residue is stored on its own. The wrapper does not derive it from am_value, am_limitation
    ''' or any other column, so keeping them consistent is up to the caller.
    ''' </summary>
    Public Property am_residue As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "am_residue", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "am_residue", value, id)
        End Set
    End Property
    Public Property am_type As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_type", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_type", value, id)
        End Set
    End Property
    Public Property am_limitation As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "am_limitation", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "am_limitation", value, id)
        End Set
    End Property
    Public Property am_ledgerinvestment As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_ledgerinvestment", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_ledgerinvestment", value, id)
        End Set
    End Property
    Public Property am_ledgeramort As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_ledgeramort", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_ledgeramort", value, id)
        End Set
    End Property
    Public Property am_ledgercost As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_ledgercost", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_ledgercost", value, id)
        End Set
    End Property
    Public Property am_automatic As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_automatic", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_automatic", value, id)
        End Set
    End Property
    Public Property am_createwho As String
        Get
            Return dcm.DataDcmGet(tableName, "am_createwho", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "am_createwho", value, id)
        End Set
    End Property
    Public Property am_createdate As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_createdate", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_createdate", value, id)
        End Set
    End Property
    Public Property am_modifywho As String
        Get
            Return dcm.DataDcmGet(tableName, "am_modifywho", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "am_modifywho", value, id)
        End Set
    End Property
    Public Property am_modifydate As Integer
        Get
            Return dcm.DataDcmGet(tableName, "am_modifydate", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "am_modifydate", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The wrapper does no conversion here. The getter hands back whatever object the manager
    ''' holds, so callers cast it themselves, and the setter accepts a value of any type.
    ''' </summary>
    Public Property am_datetime As Object
        Get
            Return dcm.DataDcmGet(tableName, "am_datetime", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "am_datetime", value, id)
        End Set
    End Property
End Class

''' <summary>
''' The construction and access pattern is the same as in Dcm_tamortization, bound to
''' tamortizationtable. An instance holds no reference to a Dcm_tamortization, so relating rows of
''' the two tables is left to the caller.
''' </summary>
Public Class Dcm_tamortizationtable
    Public dcm As DataControlManager
    Public tableName As String = "tamortizationtable"
    Public id As Integer
    ''' <summary>
    ''' When the caller passes a manager built for another table, the properties still name
    ''' tamortizationtable in each call. Which table is addressed therefore rests on the name sent,
    ''' not on how the manager was created.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, 
        Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' With a self-built manager, New(Nothing) loads row 1 of this table. Any other row has
            ' to be asked for through the id argument.
            Me.dcm.DataDcmRead(Me.id)

        Else
            Me.dcm = dcm
            Me.id = id

        End If
    End Sub
    ''' <summary>
    ''' The row argument defaults to 0, exactly as in the other wrappers, and is independent of the
    ''' id field.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property at_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "at_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "at_id", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This Integer column is named after the other table. The wrapper does no lookup; it only
    ''' reads and writes the stored number.
    ''' </summary>
    Public Property at_amortization As Integer
        Get
            Return dcm.DataDcmGet(tableName, "at_amortization", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "at_amortization", value, id)
        End Set
    End Property
    Public Property at_year As Integer
        Get
            Return dcm.DataDcmGet(tableName, "at_year", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "at_year", value, id)
        End Set
    End Property
    ''' <summary>
    ''' at_amount, at_pct and at_solde are all Decimal and are each read and written on their own.
    ''' Setting one never recomputes the others.
    ''' </summary>
    Public Property at_amount As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "at_amount", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "at_amount", value, id)
        End Set
    End Property
    Public Property at_pct As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "at_pct", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "at_pct", value, id)
        End Set
    End Property
    Public Property at_solde As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "at_solde", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "at_solde", value, id)
        End Set
    End Property
    Public Property at_financialyear As Integer
        Get
            Return dcm.DataDcmGet(tableName, "at_financialyear", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "at_financialyear", value, id)
        End Set
    End Property
    Public Property at_header As Integer
        Get
            Return dcm.DataDcmGet(tableName, "at_header", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "at_header", value, id)
        End Set
    End Property
    Public Property at_mutamort As Integer
        Get
            Return dcm.DataDcmGet(tableName, "at_mutamort", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "at_mutamort", value, id)
        End Set
    End Property
    Public Property at_mutcost As Integer
        Get
            Return dcm.DataDcmGet(tableName, "at_mutcost", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "at_mutcost", value, id)
        End Set
    End Property
End Class

''' <summary>
''' The pattern is the same for tbalance, which has the most columns of the four classes. Most of
''' them are Decimal properties with an m prefix, three are Object, and the rest are Integer.
''' </summary>
Public Class Dcm_tbalance
    Public dcm As DataControlManager
    Public tableName As String = "tbalance"
    Public id As Integer
    Public Sub New(dcm As DataControlManager, 
        Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The row is read only when this wrapper owns its manager. Otherwise the properties
            ' see whatever the shared manager already holds for tbalance at this id.
            Me.dcm.DataDcmRead(Me.id)

        Else
            Me.dcm = dcm
            ' Two wrappers can share one manager with different ids. Each one addresses its own
            ' row through this field while using the same underlying store.
            Me.id = id

        End If
    End Sub
    Public Sub Update(Optional thisId As Integer = 0)
        ' The empty string and the 0 default behave just as in the other Update methods. Only the
        ' row argument supplied by the caller decides which row is sent.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property b_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "b_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "b_id", value, id)
        End Set
    End Property
    Public Property b_financialyear As Integer
        Get
            Return dcm.DataDcmGet(tableName, "b_financialyear", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "b_financialyear", value, id)
        End Set
    End Property
    Public Property b_client As Integer
        Get
            Return dcm.DataDcmGet(tableName, "b_client", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "b_client", value, id)
        End Set
    End Property
    Public Property b_supplier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "b_supplier", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "b_supplier", value, id)
        End Set
    End Property
    Public Property b_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "b_ledger", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "b_ledger", value, id)
        End Set
    End Property
    Public Property b_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "b_dossier", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "b_dossier", value, id)
        End Set
    End Property
    Public Property b_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "b_person", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "b_person", value, id)
        End Set
    End Property
    Public Property b_itemlawer As Integer
        Get
            Return dcm.DataDcmGet(tableName, "b_itemlawer", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "b_itemlawer", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Each m-prefixed property is an independent Decimal column. The wrapper neither sums nor
    ''' cross-checks them, so any totals are computed outside this class.
    ''' </summary>
    Public Property b_m1 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m1", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m1", value, id)
        End Set
    End Property
    Public Property b_m2 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m2", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m2", value, id)
        End Set
    End Property
    Public Property b_m3 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m3", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m3", value, id)
        End Set
    End Property
    Public Property b_m4 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m4", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m4", value, id)
        End Set
    End Property
    Public Property b_m5 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m5", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m5", value, id)
        End Set
    End Property
    Public Property b_m10 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m10", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m10", value, id)
        End Set
    End Property
    Public Property b_m11 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m11", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m11", value, id)
        End Set
    End Property
    Public Property b_m12 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m12", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m12", value, id)
        End Set
    End Property
    Public Property b_m13 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m13", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m13", value, id)
        End Set
    End Property
    Public Property b_m14 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m14", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m14", value, id)
        End Set
    End Property
    Public Property b_m20 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m20", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m20", value, id)
        End Set
    End Property
    Public Property b_m22 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m22", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m22", value, id)
        End Set
    End Property
    Public Property b_m23 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m23", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m23", value, id)
        End Set
    End Property
    Public Property b_m24 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m24", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m24", value, id)
        End Set
    End Property
    Public Property b_m30 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m30", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m30", value, id)
        End Set
    End Property
    Public Property b_m31 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m31", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m31", value, id)
        End Set
    End Property
    Public Property b_m32 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m32", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m32", value, id)
        End Set
    End Property
    Public Property b_m33 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m33", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m33", value, id)
        End Set
    End Property
    Public Property b_m40 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m40", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m40", value, id)
        End Set
    End Property
    Public Property b_m41 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m41", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m41", value, id)
        End Set
    End Property
    Public Property b_m42 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m42", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m42", value, id)
        End Set
    End Property
    Public Property b_m43 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m43", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m43", value, id)
        End Set
    End Property
    Public Property b_m50 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m50", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m50", value, id)
        End Set
    End Property
    Public Property b_m51 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_m51", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_m51", value, id)
        End Set
    End Property
    ''' <summary>
    ''' b_climit is a plain Decimal pass-through. No comparison against the m-prefixed amounts
    ''' happens here.
    ''' </summary>
    Public Property b_climit As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "b_climit", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "b_climit", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This column is Object, like the two that follow, so its value passes through unconverted and
    ''' callers decide how to treat it.
    ''' </summary>
    Public Property b_lstinvoice As Object
        Get
            Return dcm.DataDcmGet(tableName, "b_lstinvoice", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "b_lstinvoice", value, id)
        End Set
    End Property
    Public Property b_lstpayment As Object
        Get
            Return dcm.DataDcmGet(tableName, "b_lstpayment", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "b_lstpayment", value, id)
        End Set
    End Property
    Public Property b_lstreminder As Object
        Get
            Return dcm.DataDcmGet(tableName, "b_lstreminder", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "b_lstreminder", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This is an Integer column. Incrementing it takes a get followed by a set, which are two
    ''' separate manager calls.
    ''' </summary>
    Public Property b_nbreminder As Integer
        Get
            Return dcm.DataDcmGet(tableName, "b_nbreminder", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "b_nbreminder", value, id)
        End Set
    End Property
End Class

''' <summary>
''' The pattern is the same for tbankout, which adds Boolean columns. Its creation and modification
''' dates are Object here, whereas in Dcm_tamortization they are Integer.
''' </summary>
Public Class Dcm_tbankout
    Public dcm As DataControlManager
    Public tableName As String = "tbankout"
    Public id As Integer
    Public Sub New(dcm As DataControlManager, 
        Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' Only this branch loads data. A wrapper built on a shared manager relies on rows that
            ' were already read into it.
            Me.dcm.DataDcmRead(Me.id)

        Else
            Me.dcm = dcm
            Me.id = id

        End If
    End Sub
    Public Sub Update(Optional thisId As Integer = 0)
        ' The row sent is thisId, so Update() with no argument sends 0, the same as in the other
        ' classes.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property bo_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bo_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "bo_id", value, id)
        End Set
    End Property
    Public Property bo_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bo_partner", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "bo_partner", value, id)
        End Set
    End Property
    Public Property bo_fheader As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bo_fheader", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "bo_fheader", value, id)
        End Set
    End Property
    Public Property bo_bankp As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bo_bankp", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "bo_bankp", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Typed Object, so the wrapper neither converts nor checks the value. A caller reading it
    ''' chooses the cast.
    ''' </summary>
    Public Property bo_paydt As Object
        Get
            Return dcm.DataDcmGet(tableName, "bo_paydt", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "bo_paydt", value, id)
        End Set
    End Property
    Public Property bo_type As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bo_type", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "bo_type", value, id)
        End Set
    End Property
    Public Property bo_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bo_currency", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "bo_currency", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Decimal keeps exact base-ten values. The wrapper does not compute bo_total from any other
    ''' column.
    ''' </summary>
    Public Property bo_total As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bo_total", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "bo_total", value, id)
        End Set
    End Property
    Public Property bo_file As String
        Get
            Return dcm.DataDcmGet(tableName, "bo_file", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "bo_file", value, id)
        End Set
    End Property
    ''' <summary>
    ''' bo_filenbr and bo_file are written independently. Setting one does not touch the other.
    ''' </summary>
    Public Property bo_filenbr As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bo_filenbr", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "bo_filenbr", value, id)
        End Set
    End Property
    Public Property bo_createwho As String
        Get
            Return dcm.DataDcmGet(tableName, "bo_createwho", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "bo_createwho", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This is Object here, whereas am_createdate in Dcm_tamortization is Integer, so code moving
    ''' audit values between the two classes has to convert explicitly.
    ''' </summary>
    Public Property bo_createdate As Object
        Get
            Return dcm.DataDcmGet(tableName, "bo_createdate", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "bo_createdate", value, id)
        End Set
    End Property
    Public Property bo_modifywho As String
        Get
            Return dcm.DataDcmGet(tableName, "bo_modifywho", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "bo_modifywho", value, id)
        End Set
    End Property
    Public Property bo_modifydate As Object
        Get
            Return dcm.DataDcmGet(tableName, "bo_modifydate", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "bo_modifydate", value, id)
        End Set
    End Property
    Public Property bo_datetime As Object
        Get
            Return dcm.DataDcmGet(tableName, "bo_datetime", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "bo_datetime", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The getter converts the manager's value to Boolean under Visual Basic's rules, where a
    ''' numeric 0 gives False and any other number gives True. The setter passes True or False on to
    ''' DataDcmSet.
    ''' </summary>
    Public Property bo_inout As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bo_inout", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "bo_inout", value, id)
        End Set
    End Property
    Public Property bo_staff As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bo_staff", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "bo_staff", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This is a second Boolean column, converted on read in the same way. It is independent of
    ''' bo_inout.
    ''' </summary>
    Public Property bo_isauto As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bo_isauto", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "bo_isauto", value, id)
        End Set
    End Property
End Class
