''' <summary>
''' Exposes one row of the "trdtransfert" table as typed properties backed by a DataControlManager,
''' following the same pattern as the other table wrappers. The constructor either builds its own
''' manager and reads a row, or reuses a manager it is given. Each getter and setter calls
''' DataDcmGet or DataDcmSet with tableName, the column name and the current id, so nothing is
''' cached here. Update passes its own argument to DataDcmUpdate instead of the stored id.
''' </summary>
Public Class Dcm_trdtransfert
    Public dcm As DataControlManager
    Public tableName As String = "trdtransfert"
    Public id As Integer


    ''' <summary>
    ''' New(Nothing) builds a manager and reads row 1; New(Nothing, 12) reads row 12; New(existing,
    ''' 0) reuses the given manager with id 0 and reads nothing.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional ByVal id As Integer = 0)

        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Uses thisId, which defaults to 0, rather than Me.id, so callers that want a specific row
    ''' must pass it explicitly.
    ''' </summary>
    Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Column value, distinct from the id field that selects which row the accessors read and
    ''' write.
    ''' </summary>
    Public Property rdt_id As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_id", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_id", value, Me.id)
        End Set
    End Property

    ''' <summary>
    ''' Decimal keeps the amount exact; rdt_currency is stored separately as an Integer.
    ''' </summary>
    Public Property rdt_val As Decimal
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_val", Me.id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(Me.tableName, "rdt_val", value, Me.id)
        End Set
    End Property

    Public Property rdt_currency As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_currency", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_currency", value, Me.id)
        End Set
    End Property

    Public Property rdt_ref As String
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_ref", Me.id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(Me.tableName, "rdt_ref", value, Me.id)
        End Set
    End Property

    Public Property rdt_dossier As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_dossier", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_dossier", value, Me.id)
        End Set
    End Property

    Public Property rdt_ledger As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_ledger", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_ledger", value, Me.id)
        End Set
    End Property

    Public Property rdt_client As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_client", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_client", value, Me.id)
        End Set
    End Property

    Public Property rdt_supplier As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_supplier", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_supplier", value, Me.id)
        End Set
    End Property

    Public Property rdt_office As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_office", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_office", value, Me.id)
        End Set
    End Property

    ''' <summary>
    ''' Source and target appear as paired columns (frombankp/tobankp and, below,
    ''' fromitemlawer/toitemlawer); each pair is set independently, and nothing here checks that the
    ''' two sides differ.
    ''' </summary>
    Public Property rdt_frombankp As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_frombankp", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_frombankp", value, Me.id)
        End Set
    End Property

    Public Property rdt_tobankp As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_tobankp", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_tobankp", value, Me.id)
        End Set
    End Property

    Public Property rdt_staff As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_staff", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_staff", value, Me.id)
        End Set
    End Property

    ''' <summary>
    ''' The two Boolean flags rdt_banking and rdt_executed are stored independently; setting one
    ''' does not change the other.
    ''' </summary>
    Public Property rdt_banking As Boolean
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_banking", Me.id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(Me.tableName, "rdt_banking", value, Me.id)
        End Set
    End Property

    Public Property rdt_executed As Boolean
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_executed", Me.id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(Me.tableName, "rdt_executed", value, Me.id)
        End Set
    End Property

    Public Property rdt_fromitemlawer As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_fromitemlawer", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_fromitemlawer", value, Me.id)
        End Set
    End Property

    ''' <summary>
    ''' Final column wrapper; new columns follow the same get/set shape with their exact column name
    ''' as a literal.
    ''' </summary>
    Public Property rdt_toitemlawer As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "rdt_toitemlawer", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "rdt_toitemlawer", value, Me.id)
        End Set
    End Property

End Class
