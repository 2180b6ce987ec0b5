''' <summary>
''' Presents one row of the tbillheaderclient table as typed properties that read and write through
''' a DataControlManager instead of storing values themselves. The constructor either builds and
''' loads a manager for this table, or reuses one handed in without loading anything. Each getter
''' and setter passes tableName, a literal column name and the id field, so those three select the
''' value, and Update passes tableName and its own argument to DataDcmUpdate.
''' </summary>
Public Class Dcm_tbillheaderclient
    Public dcm As DataControlManager
    Public tableName As String = "tbillheaderclient"

    Public id As Integer
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            ' An omitted or zero id becomes row 1 before DataDcmRead runs, so New(Nothing) loads
            ' row 1 and New(Nothing, 5) loads row 5.
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' A supplied manager is used as is with no read, and an id of 0 is kept, so the
            ' properties then address row 0.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Sends thisId, which defaults to 0, rather than the id field to DataDcmUpdate.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)

        dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub

    ''' <summary>
    ''' Setting billhecl_id writes the column only; the id field that selects the row stays
    ''' unchanged.
    ''' </summary>
    Public Property billhecl_id() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_id", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhecl_id", Value, id)
        End Set
    End Property
    Public Property billhecl_billsession() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_billsession", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhecl_billsession", Value, id)
        End Set
    End Property
    Public Property billhecl_billperiod() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_billperiod", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhecl_billperiod", Value, id)
        End Set
    End Property
    Public Property billhecl_fiscperiod() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_fiscperiod", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhecl_fiscperiod", Value, id)
        End Set
    End Property
    Public Property billhecl_periodoption() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_periodoption", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhecl_periodoption", Value, id)
        End Set
    End Property
    Public Property billhecl_model() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_model", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhecl_model", Value, id)
        End Set
    End Property
    Public Property billhecl_client() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_client", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhecl_client", Value, id)
        End Set
    End Property
    Public Property billhecl_address() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_address", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhecl_address", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Declared Integer although the flags around it are Boolean, so any integer stored in the
    ''' column comes back as that number instead of being reduced to True or False.
    ''' </summary>
    Public Property billhecl_isinvoice() As Integer

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_isinvoice", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "billhecl_isinvoice", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Typed Object, so the manager's value passes through without conversion in both directions.
    ''' </summary>
    Public Property billhecl_invoicedate() As Object

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_invoicedate", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "billhecl_invoicedate", Value, id)
        End Set
    End Property
    Public Property billhecl_volume() As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_volume", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "billhecl_volume", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Boolean properties convert the stored value on read; a value that cannot be converted makes
    ''' the getter raise.
    ''' </summary>
    Public Property billhecl_tobill() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_tobill", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billhecl_tobill", Value, id)
        End Set
    End Property
    Public Property billhecl_isexecuted() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_isexecuted", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billhecl_isexecuted", Value, id)
        End Set
    End Property
    Public Property billhecl_isinjg() As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_isinjg", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "billhecl_isinjg", Value, id)
        End Set
    End Property
    Public Property billhecl_filename() As String

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_filename", id)
        End Get
        Set(ByVal Value As String)
            dcm.DataDcmSet(tableName, "billhecl_filename", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Typed Object like billhecl_invoicedate, so the raw value is returned unchanged.
    ''' </summary>
    Public Property billhecl_date() As Object

        Get
            Return dcm.DataDcmGet(tableName, "billhecl_date", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "billhecl_date", Value, id)
        End Set
    End Property
End Class
