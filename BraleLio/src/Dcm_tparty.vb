''' <summary>
''' Wraps one row of the tparty table as typed properties, each forwarding to a DataControlManager
''' with the table name, its column name and the current id. It follows the same construction rule
''' as the other wrappers: build a manager and read a row, or take a given manager and read nothing.
''' The values themselves stay in the manager; getters call DataDcmGet, setters call DataDcmSet, and
''' Update calls DataDcmUpdate for the whole table.
''' </summary>
Public Class Dcm_tparty
    Public dcm As DataControlManager
    Public tableName As String = "tparty"
    Public id As Integer
    ''' <summary>
    ''' New(Nothing) creates a manager for tparty and reads row 1; New(Nothing, 4) reads row 4;
    ''' New(m, 4) reads nothing and uses row 4 of whatever m holds.
    ''' </summary>
    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' The defaulting of 0 to 1 applies only when this wrapper creates the manager.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' Loads the row into the newly created manager before any property can be read.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' Kept exactly as given, so 0 is a valid key on this branch.
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' Uses thisId, default 0, rather than the id field, together with an empty third argument.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' Keyed by the id field, not by this column's value; writing par_id leaves the other
    ''' properties on the same row.
    ''' </summary>
    Public Property par_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "par_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "par_id", value, id)
        End Set
    End Property
    Public Property par_dossier() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "par_dossier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "par_dossier", value, id)
        End Set
    End Property
    Public Property par_order() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "par_order", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "par_order", value, id)
        End Set
    End Property
    Public Property par_group() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "par_group", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "par_group", value, id)
        End Set
    End Property
    Public Property par_person() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "par_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "par_person", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Boolean conversion on read: a numeric 0 from DataDcmGet becomes False and any other number
    ''' True.
    ''' </summary>
    Public Property par_state() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "par_state", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "par_state", value, id)
        End Set
    End Property
    Public Property par_register() As String
        Get
            Return dcm.DataDcmGet(tableName, "par_register", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "par_register", value, id)
        End Set
    End Property
    Public Property par_note() As String
        Get
            Return dcm.DataDcmGet(tableName, "par_note", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "par_note", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Untyped, hence Object: dates pass through without conversion in both directions.
    ''' </summary>
    Public Property par_date()
        Get
            Return dcm.DataDcmGet(tableName, "par_date", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "par_date", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Decimal column; a non-Decimal value from DataDcmGet is converted implicitly, so a value that
    ''' cannot convert raises an exception at the getter.
    ''' </summary>
    Public Property par_feerate() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_feerate", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_feerate", value, id)
        End Set
    End Property
    Public Property par_enddate()
        Get
            Return dcm.DataDcmGet(tableName, "par_enddate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "par_enddate", value, id)
        End Set
    End Property
    Public Property par_billenddate()
        Get
            Return dcm.DataDcmGet(tableName, "par_billenddate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "par_billenddate", value, id)
        End Set
    End Property
    Public Property par_client() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "par_client", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "par_client", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Declared Integer, not Boolean, so any integer value passes through unchanged instead of
    ''' being reduced to True or False.
    ''' </summary>
    Public Property par_isbillactivity() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "par_isbillactivity", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "par_isbillactivity", value, id)
        End Set
    End Property
    Public Property par_ordernumber() As String
        Get
            Return dcm.DataDcmGet(tableName, "par_ordernumber", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "par_ordernumber", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The pct properties and the max properties below are independent Decimal columns; no code
    ''' here checks a range or compares a percentage with its maximum.
    ''' </summary>
    Public Property par_billfixcostpct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billfixcostpct", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billfixcostpct", value, id)
        End Set
    End Property
    Public Property par_billfeepct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billfeepct", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billfeepct", value, id)
        End Set
    End Property
    Public Property par_billcostspct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billcostspct", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billcostspct", value, id)
        End Set
    End Property
    Public Property par_billcosttpct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billcosttpct", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billcosttpct", value, id)
        End Set
    End Property
    Public Property par_billcostopct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billcostopct", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billcostopct", value, id)
        End Set
    End Property
    Public Property par_billextcostpct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billextcostpct", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billextcostpct", value, id)
        End Set
    End Property
    Public Property par_billgoodspct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billgoodspct", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billgoodspct", value, id)
        End Set
    End Property
    Public Property par_billfeemax() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billfeemax", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billfeemax", value, id)
        End Set
    End Property
    Public Property par_billcostsmax() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billcostsmax", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billcostsmax", value, id)
        End Set
    End Property
    Public Property par_billcosttmax() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billcosttmax", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billcosttmax", value, id)
        End Set
    End Property
    Public Property par_billcostomax() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billcostomax", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billcostomax", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Last wrapper in the table; like every other property, it does nothing but forward to the
    ''' manager.
    ''' </summary>
    Public Property par_billextcostmax() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "par_billextcostmax", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "par_billextcostmax", value, id)
        End Set
    End Property
End Class
