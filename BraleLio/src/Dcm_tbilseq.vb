''' <summary>
''' Wraps one row of the "tbilseq" table as typed properties that read and write through a
''' DataControlManager. The constructor either creates a manager for this table and loads a row,
''' using row 1 when no id is given, or reuses the caller's manager without reading. Each property
''' sends tableName, its column literal and the id field, so wrappers sharing a manager and id see
''' each other's writes. Columns declared without a type are Object and pass through unconverted.
''' Update is a separate call whose row argument comes from the caller, not from the id field.
''' </summary>
Public Class Dcm_tbilseq
    Public dcm As DataControlManager
    Public tableName As String = "tbilseq"
    Public id As Integer

    ''' <summary>
    ''' The id defaults to 0, which means row 1 for a new manager but stays 0 for a shared one.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The load happens here only. New(Nothing) loads row 1, and New(Nothing, 5) loads row
            ' 5.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' No read is made for a shared manager. The caller must have loaded the row this id
            ' names.
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Passes thisId, which is 0 when omitted, and an empty string as the third argument.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub
    Public Property bilseq_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_id", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' An Integer column, and the literal "bilseq_bildos" must match the manager's column name
    ''' exactly.
    ''' </summary>
    Public Property bilseq_bildos As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_bildos", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_bildos", value, Me.id)
        End Set
    End Property
    Public Property bilseq_num As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_num", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_num", value, Me.id)
        End Set
    End Property
    Public Property bilseq_actions As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_actions", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_actions", value, Me.id)
        End Set
    End Property
    Public Property bilseq_option As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_option", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_option", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Stored as given. No check against negative day counts is made in this class.
    ''' </summary>
    Public Property bilseq_waitdays As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_waitdays", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_waitdays", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' The value is returned as Decimal, and the setter passes any Decimal to DataDcmSet unchecked.
    ''' </summary>
    Public Property bilseq_vallimit As Decimal
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_vallimit", Me.id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_vallimit", value, Me.id)
        End Set
    End Property
    Public Property bilseq_document As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_document", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_document", value, Me.id)
        End Set
    End Property
    Public Property bilseq_text As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_text", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_text", value, Me.id)
        End Set
    End Property
    Public Property bilseq_party As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_party", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_party", value, Me.id)
        End Set
    End Property
    Public Property bilseq_person As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_person", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_person", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' No type is declared, so this property is Object and the manager's value is returned without
    ''' conversion.
    ''' </summary>
    Public Property bilseq_executedday
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_executedday", Me.id)
        End Get
        Set(value)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_executedday", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' This class does not tie this flag to bilseq_stopday. Each is set on its own by the caller.
    ''' </summary>
    Public Property bilseq_stop As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_stop", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_stop", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed like bilseq_executedday. Any value assigned is passed to DataDcmSet unchanged.
    ''' </summary>
    Public Property bilseq_stopday
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_stopday", Me.id)
        End Get
        Set(value)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_stopday", value, Me.id)
        End Set
    End Property
    Public Property bilseq_malletter As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_malletter", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_malletter", value, Me.id)
        End Set
    End Property
    Public Property bilseq_malact As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_malact", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_malact", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed, with no conversion on read or write.
    ''' </summary>
    Public Property bilseq_postponedday
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_postponedday", Me.id)
        End Get
        Set(value)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_postponedday", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' The last property, a Boolean read and written through the same table name and id as every
    ''' other property in this class.
    ''' </summary>
    Public Property bilseq_organi As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilseq_organi", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "bilseq_organi", value, Me.id)
        End Set
    End Property


End Class
