''' <summary>
''' Typed wrapper over one tsale record. Every property reads or writes through dcm on each access,
''' and nothing is cached here. The value seen is whatever dcm holds for tableName and id at that
''' moment.
''' </summary>
Public Class Dcm_tsale
    Public dcm As DataControlManager
    ''' <summary>
    ''' Every DataDcmGet, DataDcmSet and DataDcmUpdate call passes this value. It is public and
    ''' writable, so changing it after construction sends later calls to another table, while an
    ''' owned dcm was built for "tsale".
    ''' </summary>
    Public tableName As String = "tsale"
    ''' <summary>
    ''' Row key used by every property. Only the constructor sets it, and Update does not read it.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' If dcm is Nothing, this wrapper creates and loads its own manager. Otherwise the given
    ''' manager is shared and nothing is read here, so the caller must already have loaded the row.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            ' Field initialisers run before the constructor body, so tableName already holds
            ' "tsale" here.
            Me.dcm = New DataControlManager(tableName)
            ' On this path an id of 0 becomes 1, so an owned manager never reads key 0.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read must follow the id choice, because it loads the row for Me.id and every
            ' property later looks up that same id.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' With a shared manager the id is kept exactly as given, including 0. It is not
            ' replaced by 1 on this branch.
            Me.id = id
        End If

    End Sub

    ''' <summary>
    ''' Writes back using thisId, not the id field, and always passes an empty string as the last
    ''' argument. Called with no argument, it passes 0 whatever row this wrapper was built for.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Field : sa_id
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : ID
    ''' </summary>
    Public Property sa_id As Integer
        Get
            ' CType on the returned Object turns Nothing into 0 and raises InvalidCastException
            ' for a value that cannot convert to Integer. The same holds for every Integer
            ' property in this class.
            Return CType(dcm.DataDcmGet(tableName, "sa_id", id), Integer)
        End Get
        Set(Value As Integer)
            ' Value goes to DataDcmSet unchecked, with no range or reference test. The same is
            ' true of every setter in this class.
            dcm.DataDcmSet(tableName, "sa_id", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_yeardiary
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Year
    ''' </summary>
    Public Property sa_yeardiary As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_yeardiary", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_yeardiary", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_isinvoice
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Fatturato
    ''' </summary>
    Public Property sa_isinvoice As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_isinvoice", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_isinvoice", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_isprovision
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Proforma
    ''' </summary>
    Public Property sa_isprovision As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_isprovision", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_isprovision", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_bookdate
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Data Prima Nota
    ''' </summary>
    Public Property sa_bookdate As Integer
        Get
            ' sa_bookdate, sa_date and the other date-like fields are plain Integers. No date
            ' conversion happens here, so callers must use the table's own encoding.
            Return CType(dcm.DataDcmGet(tableName, "sa_bookdate", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_bookdate", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_number
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Numero Documento
    ''' </summary>
    Public Property sa_number As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_number", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_number", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_date
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Data Document
    ''' </summary>
    Public Property sa_date As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_date", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_date", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_period
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Mese
    ''' </summary>
    Public Property sa_period As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_period", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_period", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_session
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Sezionale
    ''' </summary>
    Public Property sa_session As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_session", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_session", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_client
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Conto del Cliente/Fornitore
    ''' </summary>
    Public Property sa_client As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_client", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_client", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_salerule
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Schema ReSO
    ''' </summary>
    Public Property sa_salerule As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_salerule", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_salerule", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_term
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Pagamento al
    ''' </summary>
    Public Property sa_term As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_term", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_term", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_expire
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : A giorni
    ''' </summary>
    Public Property sa_expire As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_expire", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_expire", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_discountpct
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : Sconto %
    ''' </summary>
    Public Property sa_discountpct As Decimal
        Get
            ' The column is Double but the property is Decimal. When a Double is stored, each read
            ' converts it, NaN or infinity raises OverflowException, and the result keeps at most
            ' 15 significant digits. The same applies to every Decimal property below.
            Return CType(dcm.DataDcmGet(tableName, "sa_discountpct", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_discountpct", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_discountpay
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : Immediato
    ''' </summary>
    Public Property sa_discountpay As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_discountpay", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_discountpay", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_toexhort
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Nessun sollecito
    ''' </summary>
    Public Property sa_toexhort As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_toexhort", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_toexhort", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_exhorted
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Data
    ''' </summary>
    Public Property sa_exhorted As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_exhorted", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_exhorted", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_lediscopay
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : In modo diverso
    ''' </summary>
    Public Property sa_lediscopay As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_lediscopay", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_lediscopay", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_reference
    ''' Type : nVarchar
    ''' Size : 50
    ''' Constraint : Default '0'
    ''' Description : Riferimento Documento
    ''' </summary>
    Public Property sa_reference As String
        Get
            ' A Nothing result stays Nothing rather than becoming an empty string. The
            ' 50-character size is not checked before Value is passed on.
            Return CType(dcm.DataDcmGet(tableName, "sa_reference", id), String)
        End Get
        Set(Value As String)
            dcm.DataDcmSet(tableName, "sa_reference", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_refpay
    ''' Type : nVarchar
    ''' Size : 100
    ''' Constraint : Default ''
    ''' Description : Riferim. Versamento
    ''' </summary>
    Public Property sa_refpay As String
        Get
            ' This column defaults to an empty string, while sa_reference defaults to '0', so an
            ' unset value looks different in the two fields.
            Return CType(dcm.DataDcmGet(tableName, "sa_refpay", id), String)
        End Get
        Set(Value As String)
            dcm.DataDcmSet(tableName, "sa_refpay", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_dossier
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Dossier
    ''' </summary>
    Public Property sa_dossier As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_dossier", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_dossier", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_itemlawer
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : N. Parcella
    ''' </summary>
    Public Property sa_itemlawer As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_itemlawer", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_itemlawer", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_person
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Persona ref.
    ''' </summary>
    Public Property sa_person As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_person", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_person", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_currency
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Valuta
    ''' </summary>
    Public Property sa_currency As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_currency", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_currency", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_irate
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_irate As Decimal
        Get
            ' The i, d and y groups each hold six separate fields: rate, volume, disco, vat, total
            ' and balance. Nothing in this class derives a total or balance from the others, so
            ' callers must keep them consistent.
            Return CType(dcm.DataDcmGet(tableName, "sa_irate", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_irate", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_ivolume
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_ivolume As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_ivolume", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_ivolume", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_idisco
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_idisco As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_idisco", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_idisco", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_ivat
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_ivat As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_ivat", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_ivat", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_itotal
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_itotal As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_itotal", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_itotal", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_ibalance
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_ibalance As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_ibalance", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_ibalance", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_drate
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_drate As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_drate", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_drate", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_dvolume
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_dvolume As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_dvolume", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_dvolume", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_ddisco
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_ddisco As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_ddisco", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_ddisco", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_dvat
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_dvat As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_dvat", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_dvat", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_dtotal
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_dtotal As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_dtotal", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_dtotal", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_dbalance
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_dbalance As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_dbalance", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_dbalance", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_yrate
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_yrate As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_yrate", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_yrate", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_yvolume
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_yvolume As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_yvolume", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_yvolume", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_ydisco
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_ydisco As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_ydisco", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_ydisco", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_yvat
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_yvat As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_yvat", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_yvat", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_ytotal
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_ytotal As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_ytotal", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_ytotal", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_ybalance
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : in Valuta
    ''' </summary>
    Public Property sa_ybalance As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_ybalance", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sa_ybalance", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_processed
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Da Contabilizzare Si/No
    ''' </summary>
    Public Property sa_processed As Integer
        Get
            ' sa_processed and sa_vatprocessed are Integers, not Booleans, so any Integer can be
            ' stored and read back.
            Return CType(dcm.DataDcmGet(tableName, "sa_processed", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_processed", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_vatprocessed
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Da Stampare Si/No
    ''' </summary>
    Public Property sa_vatprocessed As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_vatprocessed", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_vatprocessed", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_code1
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Conto Custom 1
    ''' </summary>
    Public Property sa_code1 As Integer
        Get
            ' sa_code1 to sa_code5 share one shape and are independent. Setting one leaves the
            ' others untouched.
            Return CType(dcm.DataDcmGet(tableName, "sa_code1", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_code1", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_code2
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Conto Custom 2
    ''' </summary>
    Public Property sa_code2 As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_code2", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_code2", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_code3
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Conto Custom 3
    ''' </summary>
    Public Property sa_code3 As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_code3", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_code3", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_code4
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Conto Custom 4
    ''' </summary>
    Public Property sa_code4 As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_code4", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_code4", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_code5
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Conto Custom 5
    ''' </summary>
    Public Property sa_code5 As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_code5", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_code5", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_createwho
    ''' Type : nVarchar
    ''' Size : 50
    ''' Constraint : Default '-'
    ''' Description : Created from user
    ''' </summary>
    Public Property sa_createwho As String
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_createwho", id), String)
        End Get
        Set(Value As String)
            dcm.DataDcmSet(tableName, "sa_createwho", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_createdate
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Created from date
    ''' </summary>
    Public Property sa_createdate As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_createdate", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_createdate", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_modifywho
    ''' Type : nVarchar
    ''' Size : 50
    ''' Constraint : Default '-'
    ''' Description : Modify from user
    ''' </summary>
    Public Property sa_modifywho As String
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_modifywho", id), String)
        End Get
        Set(Value As String)
            dcm.DataDcmSet(tableName, "sa_modifywho", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sa_modifydate
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Modify from date
    ''' </summary>
    Public Property sa_modifydate As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sa_modifydate", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sa_modifydate", Value, id)
        End Set
    End Property

End Class
