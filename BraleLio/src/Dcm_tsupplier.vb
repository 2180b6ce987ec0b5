''' <summary>
''' Exposes one tsupplier record as properties, each bound to one column and forwarded to a
''' DataControlManager: getters call DataDcmGet and convert the result to the declared type, and
''' setters call DataDcmSet. All of them share the dcm, tableName and id fields set up by the
''' constructor, which either creates and loads a manager of its own or takes over one already in
''' use. Update is a separate call that passes the table to DataDcmUpdate, so property changes and
''' that call are distinct steps.
''' </summary>
Public Class Dcm_tsupplier

    Public dcm As DataControlManager
    ''' <summary>
    ''' Used by the constructor and by every get, set and Update call, so changing it redirects all
    ''' of them.
    ''' </summary>
    Public tableName As String = "tsupplier"

    ''' <summary>
    ''' Key for every get and set; it can be changed at any time to address another id with the same
    ''' manager.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' Owning mode loads immediately; sharing mode only stores references, so the supplied manager
    ''' must already hold the wanted data.
    ''' </summary>
    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' Example: New(Nothing) and New(Nothing, 0) both end with id 1; New(Nothing, 12) keeps
            ' 12.
            If id = 0 Then Me.id = 1 Else Me.id = id
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' Kept unchanged, so an id of 0 here stays 0.
            Me.id = id
        End If

    End Sub

    ''' <summary>
    ''' The id field is not used: the optional thisId, 0 when omitted, is what DataDcmUpdate
    ''' receives.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property sp_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_id", value, id)
        End Set
    End Property
    Public Property sp_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_person", value, id)
        End Set
    End Property
    Public Property sp_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "sp_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sp_tag", value, id)
        End Set
    End Property
    Public Property sp_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_partner", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_partner", value, id)
        End Set
    End Property
    Public Property sp_buyrule As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_buyrule", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_buyrule", value, id)
        End Set
    End Property
    Public Property sp_financialrule As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_financialrule", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_financialrule", value, id)
        End Set
    End Property
    Public Property sp_term As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_term", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_term", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Decimal column; a value DataDcmGet returns that cannot be converted raises an exception
    ''' here.
    ''' </summary>
    Public Property sp_vatdeduction As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sp_vatdeduction", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sp_vatdeduction", value, id)
        End Set
    End Property
    Public Property sp_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_currency", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_currency", value, id)
        End Set
    End Property
    ''' <summary>
    ''' sp_climit and sp_balance are read and written independently; no comparison between them is
    ''' made here.
    ''' </summary>
    Public Property sp_climit As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sp_climit", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sp_climit", value, id)
        End Set
    End Property
    Public Property sp_balance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "sp_balance", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "sp_balance", value, id)
        End Set
    End Property
    Public Property sp_banks As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_banks", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_banks", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed, since no As clause is given, so values pass through unconverted in both
    ''' directions.
    ''' </summary>
    Public Property sp_lstinvoice
        Get
            Return dcm.DataDcmGet(tableName, "sp_lstinvoice", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "sp_lstinvoice", value, id)
        End Set
    End Property
    Public Property sp_lstpayment
        Get
            Return dcm.DataDcmGet(tableName, "sp_lstpayment", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "sp_lstpayment", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed like sp_lstinvoice; setting it does not alter sp_nbreminder.
    ''' </summary>
    Public Property sp_lstreminder
        Get
            Return dcm.DataDcmGet(tableName, "sp_lstreminder", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "sp_lstreminder", value, id)
        End Set
    End Property
    Public Property sp_nbreminder As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_nbreminder", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_nbreminder", value, id)
        End Set
    End Property
    ''' <summary>
    ''' sp_buyrule1 to sp_buyrule4 are four separate Integer columns, independent of sp_buyrule and
    ''' of each other.
    ''' </summary>
    Public Property sp_buyrule1 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_buyrule1", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_buyrule1", value, id)
        End Set
    End Property
    Public Property sp_buyrule2 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_buyrule2", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_buyrule2", value, id)
        End Set
    End Property
    Public Property sp_buyrule3 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_buyrule3", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_buyrule3", value, id)
        End Set
    End Property
    Public Property sp_buyrule4 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "sp_buyrule4", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "sp_buyrule4", value, id)
        End Set
    End Property
    ''' <summary>
    ''' String column kept separate from sp_tag; nothing copies one into the other.
    ''' </summary>
    Public Property sp_oldtag As String
        Get
            Return dcm.DataDcmGet(tableName, "sp_oldtag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "sp_oldtag", value, id)
        End Set
    End Property
End Class
