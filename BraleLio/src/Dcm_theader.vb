''' <summary>
''' Wraps one row of the theader table in typed properties that read and write through a
''' DataControlManager. The constructor decides where the manager comes from: with none passed in it
''' builds one for this table and loads a row itself, otherwise it reuses the caller's manager and
''' loads nothing. Every property then forwards to DataDcmGet or DataDcmSet with the fixed table
''' name, a column literal identical to the property name, and the id field as row key. Writes reach
''' DataDcmUpdate only when Update is called, and that call uses its own argument rather than the id
''' field.
''' </summary>
Public Class Dcm_theader
    ''' <summary>
    ''' Public, and shared with whoever passed it to the constructor; replacing it after
    ''' construction sends every later get and set to the new manager.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Set once in the constructor and passed first in every manager call; changing it would point
    ''' all properties at another table while keeping these column literals.
    ''' </summary>
    Public tableName As String
    ''' <summary>
    ''' Row key handed to every DataDcmGet and DataDcmSet: 1 or the given id when the class builds
    ''' its own manager, and the raw argument, 0 included, when a manager is passed in.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' Example: New Dcm_theader(Nothing) creates a manager and reads row 1, New
    ''' Dcm_theader(Nothing, 42) reads row 42, and New Dcm_theader(m) keeps id 0 and issues no read.
    ''' </summary>
    Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        tableName = "theader"
        ' Only the self-owned branch loads data; a passed-in manager is used as it stands, so
        ' whatever it already holds is what the properties query.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' Zero, the optional default, becomes 1 so the read below gets a nonzero key; negative
            ' ids pass through unchanged.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read uses Me.id, not the parameter, so the defaulted 1 is the row loaded.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' No defaulting in this branch: an id of 0 stays 0 and is the row key for every
            ' property.
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' Update ignores the id field; called with no argument it sends 0 to DataDcmUpdate whichever
    ''' row the properties were addressing.
    ''' </summary>
    Sub Update(Optional thisId As Integer = 0)
        ' None of the setters call this, so Update is the only path from this class to
        ' DataDcmUpdate.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' Setting he_id only writes that column through the manager; the id field used as row key is
    ''' untouched, so later gets still address the original row.
    ''' </summary>
    Public Property he_id As Integer
        Get
            ' Each get is a fresh DataDcmGet call; the class caches nothing, so reading one
            ' property twice queries the manager twice.
            Return dcm.DataDcmGet(tableName, "he_id", id)
        End Get
        Set(value As Integer)
            ' Only the string literal reaches the manager, so renaming the property leaves the
            ' column unchanged, and changing the literal retargets both get and set only if both
            ' are edited.
            dcm.DataDcmSet(tableName, "he_id", value, id)
        End Set
    End Property
    Public Property he_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_partner", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_partner", value, id)
        End Set
    End Property
    Public Property he_financialyear As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_financialyear", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_financialyear", value, id)
        End Set
    End Property
    Public Property he_diary As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_diary", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_diary", value, id)
        End Set
    End Property
    Public Property he_yeardiary As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_yeardiary", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_yeardiary", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Any conversion of the returned value to the declared Boolean happens on return here, so a
    ''' value the runtime cannot convert raises in this getter.
    ''' </summary>
    Public Property he_isinvoice As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "he_isinvoice", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "he_isinvoice", value, id)
        End Set
    End Property
    Public Property he_isprovision As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "he_isprovision", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "he_isprovision", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Typed Object rather than Date, so the getter hands back the manager's value unconverted and
    ''' the setter accepts any value, Nothing included; callers get no Date typing from it.
    ''' </summary>
    Public Property he_bookdate As Object
        Get
            Return dcm.DataDcmGet(tableName, "he_bookdate", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "he_bookdate", value, id)
        End Set
    End Property
    Public Property he_number As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_number", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_number", value, id)
        End Set
    End Property
    ''' <summary>
    ''' A separate column from he_bookdate; the class sets neither from the other.
    ''' </summary>
    Public Property he_date As Object
        Get
            Return dcm.DataDcmGet(tableName, "he_date", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "he_date", value, id)
        End Set
    End Property
    Public Property he_period As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_period", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_period", value, id)
        End Set
    End Property
    Public Property he_session As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_session", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_session", value, id)
        End Set
    End Property
    Public Property he_client As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_client", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_client", value, id)
        End Set
    End Property
    Public Property he_supplier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_supplier", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_supplier", value, id)
        End Set
    End Property
    Public Property he_term As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_term", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_term", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Stored independently of he_date and he_term; nothing here derives the expiry from them, so
    ''' changing one leaves the others as they were.
    ''' </summary>
    Public Property he_expire As Object
        Get
            Return dcm.DataDcmGet(tableName, "he_expire", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "he_expire", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Decimal keeps a fractional amount such as 12.345 exact on its way to DataDcmSet; how the
    ''' manager stores it is decided there.
    ''' </summary>
    Public Property he_discountpay As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "he_discountpay", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "he_discountpay", value, id)
        End Set
    End Property
    Public Property he_toexhort As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "he_toexhort", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "he_toexhort", value, id)
        End Set
    End Property
    Public Property he_exhorted As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "he_exhorted", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "he_exhorted", value, id)
        End Set
    End Property
    Public Property he_reference As String
        Get
            Return dcm.DataDcmGet(tableName, "he_reference", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "he_reference", value, id)
        End Set
    End Property
    Public Property he_refpay As String
        Get
            Return dcm.DataDcmGet(tableName, "he_refpay", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "he_refpay", value, id)
        End Set
    End Property
    Public Property he_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_dossier", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_dossier", value, id)
        End Set
    End Property
    Public Property he_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_person", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_person", value, id)
        End Set
    End Property
    Public Property he_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_currency", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_currency", value, id)
        End Set
    End Property
    Public Property he_icurrency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_icurrency", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_icurrency", value, id)
        End Set
    End Property
    ''' <summary>
    ''' he_itotal, he_rate and he_total are independent columns here; nothing in this class
    ''' multiplies or converts between them.
    ''' </summary>
    Public Property he_itotal As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "he_itotal", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "he_itotal", value, id)
        End Set
    End Property
    Public Property he_rate As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "he_rate", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "he_rate", value, id)
        End Set
    End Property
    Public Property he_volume As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "he_volume", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "he_volume", value, id)
        End Set
    End Property
    Public Property he_vatno As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "he_vatno", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "he_vatno", value, id)
        End Set
    End Property
    Public Property he_vatp As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "he_vatp", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "he_vatp", value, id)
        End Set
    End Property
    Public Property he_vatd As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "he_vatd", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "he_vatd", value, id)
        End Set
    End Property
    ''' <summary>
    ''' he_vatno, he_vatp, he_vatd, he_total and he_balance are each read and written alone; the
    ''' class sums nothing, so no consistency among them is kept here.
    ''' </summary>
    Public Property he_total As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "he_total", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "he_total", value, id)
        End Set
    End Property
    Public Property he_balance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "he_balance", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "he_balance", value, id)
        End Set
    End Property
    Public Property he_processed As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "he_processed", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "he_processed", value, id)
        End Set
    End Property
    Public Property he_vatprocessed As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "he_vatprocessed", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "he_vatprocessed", value, id)
        End Set
    End Property
    ''' <summary>
    ''' he_code1 to he_code5 are five separate columns with identical wrappers; there is no indexed
    ''' access, so each is reached only through its own property.
    ''' </summary>
    Public Property he_code1 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_code1", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_code1", value, id)
        End Set
    End Property
    Public Property he_code2 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_code2", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_code2", value, id)
        End Set
    End Property
    Public Property he_code3 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_code3", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_code3", value, id)
        End Set
    End Property
    Public Property he_code4 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_code4", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_code4", value, id)
        End Set
    End Property
    Public Property he_code5 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_code5", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_code5", value, id)
        End Set
    End Property
    ''' <summary>
    ''' he_createwho, he_createdate, he_modifywho and he_modifydate are plain pass-throughs; no
    ''' setter here stamps them, so they change only when a caller assigns them.
    ''' </summary>
    Public Property he_createwho As String
        Get
            Return dcm.DataDcmGet(tableName, "he_createwho", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "he_createwho", value, id)
        End Set
    End Property
    Public Property he_createdate As Object
        Get
            Return dcm.DataDcmGet(tableName, "he_createdate", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "he_createdate", value, id)
        End Set
    End Property
    Public Property he_modifywho As String
        Get
            Return dcm.DataDcmGet(tableName, "he_modifywho", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "he_modifywho", value, id)
        End Set
    End Property
    Public Property he_modifydate As Object
        Get
            Return dcm.DataDcmGet(tableName, "he_modifydate", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "he_modifydate", value, id)
        End Set
    End Property
    Public Property he_impuv5 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_impuv5", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_impuv5", value, id)
        End Set
    End Property
    Public Property he_facimpu As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "he_facimpu", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "he_facimpu", value, id)
        End Set
    End Property
    Public Property he_refbank As String
        Get
            Return dcm.DataDcmGet(tableName, "he_refbank", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "he_refbank", value, id)
        End Set
    End Property
    ''' <summary>
    ''' A third Object column beside he_date and he_bookdate, each addressed only by its own
    ''' literal.
    ''' </summary>
    Public Property he_datetime As Object
        Get
            Return dcm.DataDcmGet(tableName, "he_datetime", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "he_datetime", value, id)
        End Set
    End Property
    Public Property he_buyaccepted As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "he_buyaccepted", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "he_buyaccepted", value, id)
        End Set
    End Property
    Public Property he_memo As String
        Get
            Return dcm.DataDcmGet(tableName, "he_memo", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "he_memo", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The bill columns are Integer values only; the class loads nothing based on them.
    ''' </summary>
    Public Property he_billheader As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_billheader", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_billheader", value, id)
        End Set
    End Property
    Public Property he_billheaderclient As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_billheaderclient", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_billheaderclient", value, id)
        End Set
    End Property
    Public Property he_billprovision As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_billprovision", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_billprovision", value, id)
        End Set
    End Property
    Public Property he_billcreditnote As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_billcreditnote", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_billcreditnote", value, id)
        End Set
    End Property
    Public Property he_billsession As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_billsession", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_billsession", value, id)
        End Set
    End Property
    Public Property he_batch As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_batch", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_batch", value, id)
        End Set
    End Property
    Public Property he_address As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_address", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_address", value, id)
        End Set
    End Property
    Public Property he_filename As String
        Get
            Return dcm.DataDcmGet(tableName, "he_filename", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "he_filename", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Last column of the wrapper; a new column needs a new property whose name and literal match,
    ''' following this pattern.
    ''' </summary>
    Public Property he_creditnotefor As Integer
        Get
            Return dcm.DataDcmGet(tableName, "he_creditnotefor", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "he_creditnotefor", value, id)
        End Set
    End Property
End Class
