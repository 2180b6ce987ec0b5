''' <summary>
''' Wraps one record of the tjournalexpire table in the same way as the journal wrapper, routing
''' every property read and write through a DataControlManager keyed by table name, column name and
''' id. The constructor either builds and loads its own manager or adopts a caller's, and Update
''' forwards a given id to DataDcmUpdate. Integer, String and Decimal columns are typed, while the
''' two date columns are exposed as Object.
''' </summary>
Public Class Dcm_tjournalexpire


    ''' <summary>
    ''' Owned or shared manager behind every call; when it is shared, this wrapper and the others
    ''' using it read and write through the same instance.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Table argument for every call and for building an owned manager. Its initialiser runs before
    ''' the constructor body, so it is already set when the constructor needs it.
    ''' </summary>
    Public tableName As String = "tjournalexpire"
    ''' <summary>
    ''' Row key for all property calls but not for Update; 0 stays 0 when a manager is supplied.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' With dcm Nothing, a new manager for tjournalexpire is built and row id is read, or row 1
    ''' when id is 0. With a manager supplied nothing is read, so New(m, 5) only records m and 5.
    ''' </summary>
    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' Only the owned-manager path maps 0 to 1, so New(Nothing) and New(Nothing, 1) load
            ' the same row.
            If id = 0 Then Me.id = 1 Else Me.id = id
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' No read happens on this path; loading the row is left to whoever supplied the
            ' manager.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Uses the argument, default 0, instead of the id field, so Update() sends 0 regardless of
    ''' which row the properties address.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Each property passes the table name, its literal column name and the id field. Getters
    ''' return DataDcmGet's result in the declared type, and setters forward the value to DataDcmSet
    ''' with the same column and id.
    ''' </summary>
    Public Property je_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "je_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "je_id", value, id)
        End Set
    End Property


    Public Property je_user As Integer
        Get
            Return dcm.DataDcmGet(tableName, "je_user", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "je_user", value, id)
        End Set
    End Property


    Public Property je_tri As Integer
        Get
            Return dcm.DataDcmGet(tableName, "je_tri", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "je_tri", value, id)
        End Set
    End Property


    ''' <summary>
    ''' String columns such as this one are returned as String, so the value DataDcmGet gives must
    ''' be convertible to String.
    ''' </summary>
    Public Property je_partnertag As String
        Get
            Return dcm.DataDcmGet(tableName, "je_partnertag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "je_partnertag", value, id)
        End Set
    End Property


    Public Property je_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "je_partner", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "je_partner", value, id)
        End Set
    End Property


    Public Property je_diarytag As String
        Get
            Return dcm.DataDcmGet(tableName, "je_diarytag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "je_diarytag", value, id)
        End Set
    End Property


    Public Property je_debiteurtag As String
        Get
            Return dcm.DataDcmGet(tableName, "je_debiteurtag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "je_debiteurtag", value, id)
        End Set
    End Property


    Public Property je_debiteur As Integer
        Get
            Return dcm.DataDcmGet(tableName, "je_debiteur", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "je_debiteur", value, id)
        End Set
    End Property


    Public Property je_dossiertag As String
        Get
            Return dcm.DataDcmGet(tableName, "je_dossiertag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "je_dossiertag", value, id)
        End Set
    End Property


    Public Property je_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "je_dossier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "je_dossier", value, id)
        End Set
    End Property


    Public Property je_name As String
        Get
            Return dcm.DataDcmGet(tableName, "je_name", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "je_name", value, id)
        End Set
    End Property


    ''' <summary>
    ''' Typed Object, so no conversion happens in this wrapper and callers get whatever value
    ''' DataDcmGet returns for the column.
    ''' </summary>
    Public Property je_date As Object
        Get
            Return dcm.DataDcmGet(tableName, "je_date", id)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "je_date", value, id)
        End Set
    End Property


    ''' <summary>
    ''' Also Object, like je_date, so callers must handle the returned value's actual type
    ''' themselves.
    ''' </summary>
    Public Property je_expire As Object
        Get
            Return dcm.DataDcmGet(tableName, "je_expire", id)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "je_expire", value, id)
        End Set
    End Property


    Public Property je_number As Integer
        Get
            Return dcm.DataDcmGet(tableName, "je_number", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "je_number", value, id)
        End Set
    End Property


    Public Property je_days As Integer
        Get
            Return dcm.DataDcmGet(tableName, "je_days", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "je_days", value, id)
        End Set
    End Property


    Public Property je_todate As Integer
        Get
            Return dcm.DataDcmGet(tableName, "je_todate", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "je_todate", value, id)
        End Set
    End Property


    ''' <summary>
    ''' Decimal column: the manager's result must convert to Decimal on return.
    ''' </summary>
    Public Property je_jc As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "je_jc", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "je_jc", value, id)
        End Set
    End Property


    Public Property je_j0 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "je_j0", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "je_j0", value, id)
        End Set
    End Property


    Public Property je_j1 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "je_j1", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "je_j1", value, id)
        End Set
    End Property


    Public Property je_j2 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "je_j2", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "je_j2", value, id)
        End Set
    End Property


    Public Property je_j3 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "je_j3", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "je_j3", value, id)
        End Set
    End Property


    Public Property je_j4 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "je_j4", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "je_j4", value, id)
        End Set
    End Property


    Public Property je_j5 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "je_j5", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "je_j5", value, id)
        End Set
    End Property


    Public Property je_j6 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "je_j6", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "je_j6", value, id)
        End Set
    End Property


    Public Property je_pardeb As String
        Get
            Return dcm.DataDcmGet(tableName, "je_pardeb", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "je_pardeb", value, id)
        End Set
    End Property


    Public Property je_pardom As String
        Get
            Return dcm.DataDcmGet(tableName, "je_pardom", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "je_pardom", value, id)
        End Set
    End Property


    Public Property je_parresp As String
        Get
            Return dcm.DataDcmGet(tableName, "je_parresp", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "je_parresp", value, id)
        End Set
    End Property


    ''' <summary>
    ''' Last column; the class ends here with no logic beyond forwarding each read and write to the
    ''' manager.
    ''' </summary>
    Public Property je_debnbreminder As Integer
        Get
            Return dcm.DataDcmGet(tableName, "je_debnbreminder", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "je_debnbreminder", value, id)
        End Set
    End Property

End Class
