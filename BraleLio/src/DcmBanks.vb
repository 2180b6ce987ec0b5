''' <summary>
''' Typed wrapper over one row of the table named in tableName. Each property reads or writes a
''' single column through the DataControlManager, passing the table name, the column name and the
''' current id, so this class itself caches no column value.
''' </summary>
Public Class Dcm_tbilcat
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body, so this name is already set when the
    ''' constructor builds its own manager from it. Because the field is public and writable,
    ''' changing it later points every accessor and Update at another table.
    ''' </summary>
    Public tableName As String = "tbilcat"
    ''' <summary>
    ''' Every accessor reads this key when it is called. Assigning a new value retargets all
    ''' properties at once, and no new read takes place.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' There are two ways to build: with Nothing the wrapper creates and loads its own manager;
    ''' with an existing manager it shares that manager and loads nothing.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' Example: New Dcm_tbilcat(Nothing) ends with id 1 and reads row 1, while New
        ' Dcm_tbilcat(Nothing, 7) ends with id 7 and reads row 7.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' Only on this path is 0, the default of the optional argument, turned into 1, so a
            ' self-created manager never reads row 0.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read happens once, after id is final. Later property reads use whatever the
            ' manager then holds, and this class issues no further read.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' With a supplied manager the id is kept exactly as given, including 0, and
            ' DataDcmRead is not called. Loading is left to whoever built that manager, which also
            ' lets several wrappers share one manager.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' The row sent is the argument, not the id field; with no argument, 0 is passed. Values set
    ''' through the properties leave this class only through this call.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        ' The table name is always this wrapper's own tableName, so one call covers only this
        ' table, even when the manager is shared with other wrappers.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' Each getter hands back the manager's value, and VB converts it to the property's declared
    ''' type on return. The declared type, not the manager, therefore decides the conversion.
    ''' </summary>
    Public Property bilcat_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilcat_id", id)
        End Get
        Set(ByVal value As Integer)
            ' The write goes to the manager only, and nothing is sent on until Update is called.
            dcm.DataDcmSet(tableName, "bilcat_id", value, id)
        End Set
    End Property
    Public Property bilcat_tag As String
        Get
            ' For String columns the returned value is converted to String on return, so the
            ' caller always gets a String or Nothing.
            Return dcm.DataDcmGet(tableName, "bilcat_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "bilcat_tag", value, id)
        End Set
    End Property
    Public Property bilcat_sorter As Integer
        Get
            ' Integer columns such as this one convert the manager's value to Integer on return,
            ' and a value that can't be converted fails here in the getter.
            Return dcm.DataDcmGet(tableName, "bilcat_sorter", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "bilcat_sorter", value, id)
        End Set
    End Property

End Class

''' <summary>
''' This is the same wrapper pattern for the table "tbanks": a shared or self-created manager, an id
''' that defaults to 1 when self-created, and one accessor per column that forwards to DataDcmGet
''' and DataDcmSet.
''' </summary>
Public Class Dcm_tbanks
    Public dcm As DataControlManager
    Public tableName As String = "tbanks"
    Public id As Integer
    ''' <summary>
    ''' Example: New Dcm_tbanks(m, 3) keeps m and id 3 without reading, while New
    ''' Dcm_tbanks(Nothing) builds a manager for "tbanks" and reads row 1.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read uses Me.id, not the argument, so the 0-to-1 substitution made just above is
            ' what reaches the manager.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' The given id is stored unchanged here, so an omitted id leaves the wrapper pointing
            ' at row 0 of the shared manager.
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' As in the other wrappers, Update ignores the id field and uses only thisId.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' The id column is reachable like any other column, and setting it writes to the manager only.
    ''' The wrapper's own id field, which picks the row, is not changed by this setter.
    ''' </summary>
    Public Property ban_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ban_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ban_id", value, id)
        End Set
    End Property
    Public Property ban_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ban_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ban_person", value, id)
        End Set
    End Property
    Public Property ban_order As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ban_order", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ban_order", value, id)
        End Set
    End Property
    Public Property ban_name As String
        Get
            Return dcm.DataDcmGet(tableName, "ban_name", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ban_name", value, id)
        End Set
    End Property
    Public Property ban_count As String
        Get
            Return dcm.DataDcmGet(tableName, "ban_count", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ban_count", value, id)
        End Set
    End Property
    Public Property ban_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ban_currency", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ban_currency", value, id)
        End Set
    End Property
    Public Property ban_memo As String
        Get
            Return dcm.DataDcmGet(tableName, "ban_memo", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ban_memo", value, id)
        End Set
    End Property
    Public Property ban_street As String
        Get
            Return dcm.DataDcmGet(tableName, "ban_street", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ban_street", value, id)
        End Set
    End Property
    Public Property ban_city As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ban_city", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ban_city", value, id)
        End Set
    End Property
    Public Property ban_branch As String
        Get
            Return dcm.DataDcmGet(tableName, "ban_branch", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ban_branch", value, id)
        End Set
    End Property
    Public Property ban_bic As String
        Get
            Return dcm.DataDcmGet(tableName, "ban_bic", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ban_bic", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This column is typed Integer, so both the getter's conversion and the setter's argument are
    ''' Integer, whatever the manager stores.
    ''' </summary>
    Public Property ban_iban As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ban_iban", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ban_iban", value, id)
        End Set
    End Property
    Public Property ban_clearing As String
        Get
            Return dcm.DataDcmGet(tableName, "ban_clearing", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ban_clearing", value, id)
        End Set
    End Property
    Public Property ban_clearnr As String
        Get
            Return dcm.DataDcmGet(tableName, "ban_clearnr", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ban_clearnr", value, id)
        End Set
    End Property
    Public Property ban_swift As String
        Get
            Return dcm.DataDcmGet(tableName, "ban_swift", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ban_swift", value, id)
        End Set
    End Property
    Public Property ban_com As String
        Get
            Return dcm.DataDcmGet(tableName, "ban_com", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ban_com", value, id)
        End Set
    End Property
    Public Property ban_com1 As String
        Get
            Return dcm.DataDcmGet(tableName, "ban_com1", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ban_com1", value, id)
        End Set
    End Property
    Public Property ban_banking As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ban_banking", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ban_banking", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The Boolean type means the getter's result is converted to True or False by VB on return,
    ''' while the setter passes the Boolean itself to the manager.
    ''' </summary>
    Public Property ban_inl As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "ban_inl", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "ban_inl", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This is the last column accessor of "tbanks"; like the rest, it finds its row through id at
    ''' call time.
    ''' </summary>
    Public Property ban_country As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ban_country", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ban_country", value, id)
        End Set
    End Property

End Class
''' <summary>
''' This wrapper for "tbankp" is built and used like the two classes above. It differs only in its
''' columns, which include Decimal amounts and one untyped column.
''' </summary>
Public Class Dcm_tbankp
    Public dcm As DataControlManager
    Public tableName As String = "tbankp"
    Public id As Integer
    ''' <summary>
    ''' Construction follows the same rules: with Nothing, an id of 0 becomes 1 and that row is
    ''' read; with a manager, the id is kept as given and nothing is read.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' As in the other classes, this is the only read the wrapper ever makes, and it runs
            ' only on the self-created path.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        ' The row comes from thisId alone, so a caller that set values for row id must pass that
        ' id here.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property ba_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ba_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ba_id", value, id)
        End Set
    End Property
    Public Property ba_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ba_partner", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ba_partner", value, id)
        End Set
    End Property
    Public Property ba_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_tag", value, id)
        End Set
    End Property
    Public Property ba_name As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_name", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_name", value, id)
        End Set
    End Property
    Public Property ba_street As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_street", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_street", value, id)
        End Set
    End Property
    Public Property ba_city As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ba_city", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ba_city", value, id)
        End Set
    End Property
    Public Property ba_accountnr As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_accountnr", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_accountnr", value, id)
        End Set
    End Property
    Public Property ba_inland As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "ba_inland", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "ba_inland", value, id)
        End Set
    End Property
    Public Property ba_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ba_currency", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ba_currency", value, id)
        End Set
    End Property
    Public Property ba_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ba_ledger", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ba_ledger", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Like every accessor here, this pair touches only its own column, so setting one amount
    ''' changes no related amount such as ba_tot within this class.
    ''' </summary>
    Public Property ba_balance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "ba_balance", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "ba_balance", value, id)
        End Set
    End Property
    Public Property ba_minimum As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "ba_minimum", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "ba_minimum", value, id)
        End Set
    End Property
    Public Property ba_inpayment As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "ba_inpayment", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "ba_inpayment", value, id)
        End Set
    End Property
    Public Property ba_tot As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "ba_tot", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "ba_tot", value, id)
        End Set
    End Property
    Public Property ba_batchnr As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ba_batchnr", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ba_batchnr", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Without an As clause the property is of type Object, so the getter returns the manager's
    ''' value unconverted and the setter accepts any value, passing it on as is.
    ''' </summary>
    Public Property ba_batchdate
        Get
            Return dcm.DataDcmGet(tableName, "ba_batchdate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "ba_batchdate", value, id)
        End Set
    End Property
    Public Property ba_idnr As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_idnr", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_idnr", value, id)
        End Set
    End Property
    Public Property ba_registernr As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_registernr", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_registernr", value, id)
        End Set
    End Property
    Public Property ba_paymentfile As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_paymentfile", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_paymentfile", value, id)
        End Set
    End Property
    Public Property ba_telebankfile As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_telebankfile", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_telebankfile", value, id)
        End Set
    End Property
    Public Property ba_batchcount As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ba_batchcount", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ba_batchcount", value, id)
        End Set
    End Property
    Public Property ba_bic As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_bic", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_bic", value, id)
        End Set
    End Property
    Public Property ba_bic1 As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_bic1", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_bic1", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This column is typed Integer here, as its counterpart in Dcm_tbanks is, so values pass
    ''' through Integer conversion in both wrappers.
    ''' </summary>
    Public Property ba_iban As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ba_iban", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ba_iban", value, id)
        End Set
    End Property
    Public Property ba_accountnrcost As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_accountnrcost", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_accountnrcost", value, id)
        End Set
    End Property
    Public Property ba_registernrrem As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_registernrrem", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_registernrrem", value, id)
        End Set
    End Property
    Public Property ba_bilateral As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_bilateral", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_bilateral", value, id)
        End Set
    End Property
    Public Property ba_dtexecode As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_dtexecode", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_dtexecode", value, id)
        End Set
    End Property
    Public Property ba_globalisation As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ba_globalisation", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ba_globalisation", value, id)
        End Set
    End Property
    Public Property ba_modepay As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_modepay", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_modepay", value, id)
        End Set
    End Property
    Public Property ba_codecost As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_codecost", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_codecost", value, id)
        End Set
    End Property
    Public Property ba_com As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_com", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_com", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This is the last column accessor. Like the rest, it resolves the row through id at call time
    ''' and leaves storage to Update.
    ''' </summary>
    Public Property ba_inscription As String
        Get
            Return dcm.DataDcmGet(tableName, "ba_inscription", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ba_inscription", value, id)
        End Set
    End Property
End Class
