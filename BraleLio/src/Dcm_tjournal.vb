''' <summary>
''' Wraps one record of the tjournal table behind typed properties, with every read and write going
''' through a DataControlManager. The constructor either builds its own manager and loads a row into
''' it, or adopts a caller's manager without loading anything, so several wrappers can share one
''' manager. Each property getter calls DataDcmGet, and each setter calls DataDcmSet, with the table
''' name, a column name and the current id. Update hands the table name and a given id to
''' DataDcmUpdate. The class itself holds no column values, only the manager, the table name and the
''' id.
''' </summary>
Public Class Dcm_tjournal


    ''' <summary>
    ''' Manager that serves every get, set and update. It is either created in the constructor for
    ''' this table or shared from the caller, and it is public so other code can reach the same
    ''' instance.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Passed as the table argument on every manager call and used to build a new manager in the
    ''' constructor. It is initialised before the constructor body runs, which the constructor
    ''' relies on when dcm is Nothing. Reassigning it later changes the table named in later calls
    ''' but not the one an owned manager was built with.
    ''' </summary>
    Public tableName As String = "tjournal"
    ''' <summary>
    ''' Row key sent with every property get and set; Update ignores it and uses its own argument.
    ''' Because it is public, changing it retargets later property calls without any new read.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' Works in two modes: with dcm Nothing it owns a fresh manager and reads a row, and with a
    ''' manager supplied it only stores the manager and id. For example, New(Nothing) reads row 1,
    ''' New(Nothing, 7) reads row 7, and New(m) keeps id 0 and performs no read, leaving it to the
    ''' caller to have loaded m.
    ''' </summary>
    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' Id 0 means no id was given, so the owned manager defaults to row 1; any other value,
            ' negatives included, is used as it is.
            If id = 0 Then Me.id = 1 Else Me.id = id
            ' The read uses Me.id rather than the parameter, so the defaulted 1 is what gets
            ' loaded.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' A supplied manager is kept as it is and the id is not defaulted, so id 0 stays 0 and
            ' is what the properties then pass to the manager.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Takes its id from the argument, defaulting to 0, rather than from the id field. Calling
    ''' Update() without an argument therefore sends 0 even when the wrapper points at another row,
    ''' and the third argument is always an empty string.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Like every property below, the getter returns DataDcmGet(tableName, column, id) and the
    ''' setter calls DataDcmSet with the same table, column and id. The column name is a string
    ''' literal, so renaming a property does not rename the column it reads.
    ''' </summary>
    Public Property jo_id As Integer
        Get
            ' The manager's result is returned as Integer, so whatever DataDcmGet gives for this
            ' column has to be convertible to Integer.
            Return dcm.DataDcmGet(tableName, "jo_id", id)
        End Get
        Set(ByVal value As Integer)
            ' Writes with the same id the getter reads, so a get after a set on the same wrapper
            ' targets the same column and row.
            dcm.DataDcmSet(tableName, "jo_id", value, id)
        End Set
    End Property


    Public Property jo_yeardiary As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_yeardiary", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_yeardiary", value, id)
        End Set
    End Property


    Public Property jo_sale As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_sale", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_sale", value, id)
        End Set
    End Property


    Public Property jo_buy As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_buy", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_buy", value, id)
        End Set
    End Property


    Public Property jo_financial As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_financial", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_financial", value, id)
        End Set
    End Property


    Public Property jo_mutationsale As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_mutationsale", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_mutationsale", value, id)
        End Set
    End Property


    Public Property jo_mutationbuy As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_mutationbuy", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_mutationbuy", value, id)
        End Set
    End Property


    Public Property jo_mutationfin As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_mutationfin", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_mutationfin", value, id)
        End Set
    End Property


    Public Property jo_payment As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_payment", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_payment", value, id)
        End Set
    End Property


    Public Property jo_period As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_period", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_period", value, id)
        End Set
    End Property


    Public Property jo_bookdate As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_bookdate", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_bookdate", value, id)
        End Set
    End Property


    Public Property jo_date As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_date", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_date", value, id)
        End Set
    End Property


    Public Property jo_number As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_number", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_number", value, id)
        End Set
    End Property


    Public Property jo_page As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_page", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_page", value, id)
        End Set
    End Property


    Public Property jo_order As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_order", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_order", value, id)
        End Set
    End Property


    ''' <summary>
    ''' String columns follow the same pattern; only the declared type of the value changes.
    ''' </summary>
    Public Property jo_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "jo_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "jo_tag", value, id)
        End Set
    End Property


    Public Property jo_name As String
        Get
            Return dcm.DataDcmGet(tableName, "jo_name", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "jo_name", value, id)
        End Set
    End Property


    Public Property jo_code As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_code", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_code", value, id)
        End Set
    End Property


    Public Property jo_lebank As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_lebank", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_lebank", value, id)
        End Set
    End Property


    Public Property jo_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_ledger", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_ledger", value, id)
        End Set
    End Property


    Public Property jo_client As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_client", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_client", value, id)
        End Set
    End Property


    Public Property jo_supplier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_supplier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_supplier", value, id)
        End Set
    End Property


    Public Property jo_reference As String
        Get
            Return dcm.DataDcmGet(tableName, "jo_reference", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "jo_reference", value, id)
        End Set
    End Property


    Public Property jo_refpay As String
        Get
            Return dcm.DataDcmGet(tableName, "jo_refpay", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "jo_refpay", value, id)
        End Set
    End Property


    Public Property jo_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_dossier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_dossier", value, id)
        End Set
    End Property


    Public Property jo_itemlawer As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_itemlawer", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_itemlawer", value, id)
        End Set
    End Property


    Public Property jo_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_person", value, id)
        End Set
    End Property


    Public Property jo_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jo_currency", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "jo_currency", value, id)
        End Set
    End Property


    ''' <summary>
    ''' From here on the columns are Decimal, so values read come back as Decimal and setters pass
    ''' Decimal values to DataDcmSet.
    ''' </summary>
    Public Property jo_irate As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_irate", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_irate", value, id)
        End Set
    End Property


    Public Property jo_idb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_idb", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_idb", value, id)
        End Set
    End Property


    Public Property jo_icr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_icr", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_icr", value, id)
        End Set
    End Property


    Public Property jo_ibalance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_ibalance", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_ibalance", value, id)
        End Set
    End Property


    Public Property jo_ddb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_ddb", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_ddb", value, id)
        End Set
    End Property


    Public Property jo_dcr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_dcr", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_dcr", value, id)
        End Set
    End Property


    Public Property jo_dbalance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_dbalance", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_dbalance", value, id)
        End Set
    End Property


    Public Property jo_pdb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_pdb", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_pdb", value, id)
        End Set
    End Property


    Public Property jo_pcr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_pcr", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_pcr", value, id)
        End Set
    End Property


    Public Property jo_pbalance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_pbalance", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_pbalance", value, id)
        End Set
    End Property


    Public Property jo_ydb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_ydb", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_ydb", value, id)
        End Set
    End Property


    Public Property jo_ycr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_ycr", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_ycr", value, id)
        End Set
    End Property


    ''' <summary>
    ''' Last column. Adding a column means adding another property of this shape, with the matching
    ''' literal column name in both the getter and the setter.
    ''' </summary>
    Public Property jo_ybalance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jo_ybalance", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "jo_ybalance", value, id)
        End Set
    End Property

End Class
