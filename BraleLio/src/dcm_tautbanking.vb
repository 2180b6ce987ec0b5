''' <summary>
''' Wraps one row of the "tautbanking" table as typed properties, reading and writing every column
''' through a DataControlManager rather than holding any values itself. The constructor decides
''' which manager and row id the instance uses. Every getter passes tableName, a column name and the
''' current id to DataDcmGet, and every setter passes the same with the new value to DataDcmSet.
''' Update is a separate call that hands the table to DataDcmUpdate. Because tableName and id are
''' public fields read on every access, changing either later redirects all following reads and
''' writes.
''' </summary>
Public Class Dcm_tautbanking
    ''' <summary>
    ''' Holds all row data; either passed in by the caller and possibly shared, or created by the
    ''' constructor when none is given.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body, so this name is already set when the
    ''' constructor builds its own manager from it.
    ''' </summary>
    Public tableName As String = "tautbanking"
    ''' <summary>
    ''' Row key passed on every property access; it can differ from the autb_id column, which is
    ''' read and written like any other column.
    ''' </summary>
    Public id As Integer


    Public Sub New(dcm As DataControlManager, Optional ByVal id As Integer = 0)

        ' Standalone mode: with no manager supplied, the instance builds one for its own table and
        ' loads a row immediately.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            ' An id of 0 means no row was chosen, so standalone mode falls back to row 1; New
            ' Dcm_tautbanking(Nothing) therefore reads row 1, while New Dcm_tautbanking(Nothing,
            ' 7) reads row 7.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' Reads only in standalone mode; the branch that takes a supplied manager never calls
            ' DataDcmRead.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' A supplied manager is used as given and the id is kept unchanged, even 0, so the
            ' caller must have the row ready in that manager.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Sends the caller's thisId, not Me.id, with an empty third argument; calling Update() with no
    ''' argument therefore passes 0.
    ''' </summary>
    Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Every property below follows this pattern: the column name is a literal that must match the
    ''' table's column, and the declared property type decides the type the value is returned as.
    ''' </summary>
    Public Property autb_banbic As String
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_banbic", Me.id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(Me.tableName, "autb_banbic", value, Me.id)
        End Set
    End Property

    Public Property autb_bankp As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_bankp", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "autb_bankp", value, Me.id)
        End Set
    End Property

    Public Property autb_banks As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_banks", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "autb_banks", value, Me.id)
        End Set
    End Property

    Public Property autb_dossier As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_dossier", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "autb_dossier", value, Me.id)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column; the value from DataDcmGet is returned as Boolean, and setting it passes a
    ''' Boolean to DataDcmSet.
    ''' </summary>
    Public Property autb_executed As Boolean
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_executed", Me.id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(Me.tableName, "autb_executed", value, Me.id)
        End Set
    End Property

    Public Property autb_expired As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_expired", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "autb_expired", value, Me.id)
        End Set
    End Property

    Public Property autb_id As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_id", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "autb_id", value, Me.id)
        End Set
    End Property

    Public Property autb_info As String
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_info", Me.id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(Me.tableName, "autb_info", value, Me.id)
        End Set
    End Property

    Public Property autb_journalglobal As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_journalglobal", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "autb_journalglobal", value, Me.id)
        End Set
    End Property

    Public Property autb_nature As String
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_nature", Me.id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(Me.tableName, "autb_nature", value, Me.id)
        End Set
    End Property

    ''' <summary>
    ''' Monetary values use Decimal, which keeps exact base-10 fractions, so an amount such as 0.10
    ''' stays exact when added up.
    ''' </summary>
    Public Property autb_payamount As Decimal
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_payamount", Me.id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(Me.tableName, "autb_payamount", value, Me.id)
        End Set
    End Property

    ''' <summary>
    ''' Held as an Integer, not a Date, so any date meaning it has comes from callers that read or
    ''' write it.
    ''' </summary>
    Public Property autb_paydt As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_paydt", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "autb_paydt", value, Me.id)
        End Set
    End Property

    Public Property autb_paymode As String
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_paymode", Me.id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(Me.tableName, "autb_paymode", value, Me.id)
        End Set
    End Property

    Public Property autb_person As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_person", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "autb_person", value, Me.id)
        End Set
    End Property

    Public Property autb_session As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_session", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "autb_session", value, Me.id)
        End Set
    End Property

    Public Property autb_staff As Integer
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_staff", Me.id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(Me.tableName, "autb_staff", value, Me.id)
        End Set
    End Property

    Public Property autb_structured As String
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_structured", Me.id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(Me.tableName, "autb_structured", value, Me.id)
        End Set
    End Property

    ''' <summary>
    ''' Separate from autb_executed; the two flags are stored in different columns, and nothing in
    ''' this class keeps them in step.
    ''' </summary>
    Public Property autb_toexecute As Boolean
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_toexecute", Me.id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(Me.tableName, "autb_toexecute", value, Me.id)
        End Set
    End Property

    Public Property autb_balance As Decimal
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_balance", Me.id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(Me.tableName, "autb_balance", value, Me.id)
        End Set
    End Property

    Public Property autb_banaccount As String
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_banaccount", Me.id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(Me.tableName, "autb_banaccount", value, Me.id)
        End Set
    End Property

    Public Property autb_baaccountnr As String
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_baaccountnr", Me.id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(Me.tableName, "autb_baaccountnr", value, Me.id)
        End Set
    End Property

    Public Property autb_babic As String
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_babic", Me.id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(Me.tableName, "autb_babic", value, Me.id)
        End Set
    End Property

    ''' <summary>
    ''' Last column wrapper; adding a column means adding one more property in this same shape with
    ''' its literal column name.
    ''' </summary>
    Public Property autb_sepa As Boolean
        Get
            Return dcm.DataDcmGet(Me.tableName, "autb_sepa", Me.id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(Me.tableName, "autb_sepa", value, Me.id)
        End Set
    End Property

End Class
