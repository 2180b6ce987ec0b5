''' <summary>
''' Wraps one row of the "tbilpay" table as typed properties, each passing the table name, a column
''' literal and the id field to a DataControlManager. The constructor either builds and loads a
''' manager of its own, or reuses one handed in without reading. Update is a separate call that
''' passes the table and a caller-given row to DataDcmUpdate. Several columns are declared without a
''' type, so they are Object and pass through unconverted.
''' </summary>
Public Class Dcm_tbilpay
    Public dcm As DataControlManager
    Public tableName As String = "tbilpay"
    Public id As Integer

    ''' <summary>
    ''' The id defaults to 0, which becomes row 1 only when no manager is passed in.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            ' For example, New(Nothing, 0) and New(Nothing) both load row 1, while New(Nothing,
            ' 12) loads row 12.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read happens before any property can be used, so a freshly built manager already
            ' holds the selected row.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' Neither path checks whether the row exists. A reused manager is trusted to hold row
            ' id, even when id is 0.
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The manager receives thisId, which defaults to 0, and not the id field. Callers who want a
    ''' particular row must pass it explicitly.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' The column literal must match the manager's column name exactly. Every property in this
    ''' class sends the same id field as the row key.
    ''' </summary>
    Public Property bilpay_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_id", value, Me.id)
        End Set
    End Property
    Public Property bilpay_ridbildos As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_ridbildos", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_ridbildos", value, Me.id)
        End Set
    End Property
    Public Property bilpay_ridbilcat As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_ridbilcat", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_ridbilcat", value, Me.id)
        End Set
    End Property
    Public Property bilpay_ridmun As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_ridmun", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_ridmun", value, Me.id)
        End Set
    End Property
    Public Property bilpay_allseq As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_allseq", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_allseq", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' No type is declared, so this property is Object. The value from the manager is returned
    ''' unconverted, and any object assigned is passed on as is.
    ''' </summary>
    Public Property bilpay_allday
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_allday", Me.id)
        End Get
        Set(value)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_allday", value, Me.id)
        End Set
    End Property
    Public Property bilpay_alltip As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_alltip", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_alltip", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' The value is returned as Decimal. The setter adds no rounding of its own before handing it
    ''' to DataDcmSet.
    ''' </summary>
    Public Property bilpay_allval As Decimal
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_allval", Me.id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_allval", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed like bilpay_allday, with no conversion on read or write.
    ''' </summary>
    Public Property bilpay_mixdayrat
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_mixdayrat", Me.id)
        End Get
        Set(value)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_mixdayrat", value, Me.id)
        End Set
    End Property
    Public Property bilpay_mixtyprat As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_mixtyprat", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_mixtyprat", value, Me.id)
        End Set
    End Property
    Public Property bilpay_mixvalmul As Decimal
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_mixvalmul", Me.id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_mixvalmul", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Stored as given, zero included. No division is performed and no value is checked in this
    ''' class.
    ''' </summary>
    Public Property bilpay_mixvaldiv As Decimal
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_mixvaldiv", Me.id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_mixvaldiv", value, Me.id)
        End Set
    End Property
    Public Property bilpay_mixvalpop As Decimal
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_mixvalpop", Me.id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_mixvalpop", value, Me.id)
        End Set
    End Property
    Public Property bilpay_mixvaljob As Decimal
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_mixvaljob", Me.id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_mixvaljob", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' This column has the same name suffix as bilrul_ruldut in Dcm_tbilrul. Nothing here copies
    ''' values between the two tables.
    ''' </summary>
    Public Property bilpay_ruldut As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_ruldut", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_ruldut", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' A String column passed through unchanged in both directions.
    ''' </summary>
    Public Property bilpay_rulbit As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_rulbit", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_rulbit", value, Me.id)
        End Set
    End Property
    Public Property bilpay_rulseq As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_rulseq", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_rulseq", value, Me.id)
        End Set
    End Property
    Public Property bilpay_jobcatguf As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_jobcatguf", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_jobcatguf", value, Me.id)
        End Set
    End Property
    Public Property bilpay_jobremain As Decimal
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_jobremain", Me.id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_jobremain", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' The manager's value is returned as Boolean, and the setter sends True or False under this
    ''' column name.
    ''' </summary>
    Public Property bilpay_bolguf As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_bolguf", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_bolguf", value, Me.id)
        End Set
    End Property
    Public Property bilpay_country As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_country", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_country", value, Me.id)
        End Set
    End Property
    Public Property bilpay_allrex As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_allrex", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_allrex", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' The last property, wired exactly like the others, through tableName and the id field.
    ''' </summary>
    Public Property bilpay_allcn As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilpay_allcn", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bilpay_allcn", value, Me.id)
        End Set
    End Property


End Class
