''' <summary>
''' Typed wrapper over one tbildut record. Every call to the manager carries tableName and id, so a
''' manager passed in can serve other tables and records as well.
''' </summary>
Public Class Dcm_tbildut
    ''' <summary>
    ''' Every property and Update reach data only through this field. Assigning another manager
    ''' after construction sends all later calls to that manager, and assigning Nothing makes each
    ''' of them fail with a NullReferenceException.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Public and writable; changing it after construction points every property and Update at
    ''' another table.
    ''' </summary>
    Public tableName As String = "tbildut"
    ''' <summary>
    ''' Also public; assigning a new id retargets later gets and sets without reading that record.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' The parameter dcm hides the field of the same name, which is why the body writes Me.dcm and
    ''' Me.id. New(Nothing) gives id 1 and reads record 1. New(Nothing, 7) gives id 7 and reads
    ''' record 7. New(m) keeps id 0 and reads nothing, and New(m, 7) keeps id 7 and reads nothing.
    ''' </summary>
    Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)

        ' With no manager given, the wrapper creates one for tbildut and reads the record itself.
        If dcm Is Nothing Then
            ' Field initializers run before the constructor body, so tableName already holds
            ' "tbildut" when it is handed to the new manager here.
            Me.dcm = New DataControlManager(tableName)
            ' An id of 0 is taken as record 1 here, so New(Nothing) loads record 1.
            If id = 0 Then
                Me.id = 1
            Else
                ' Any id other than 0 is kept unchanged and is the one passed to the read below.
                ' This includes a negative id, since nothing here rejects it.
                Me.id = id
            End If
            ' The read comes before any property can be used on this manager.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' A caller's manager is taken as is: no read is made here and id 0 stays 0, unlike the
            ' branch above.
            Me.dcm = dcm
            ' No check is made that the caller's manager holds this id. Gets and sets simply pass
            ' it along as the key.
            Me.id = id
        End If
    End Sub


    ''' <summary>
    ''' Hands the write-back to the manager with thisId and an empty string. The id field is not
    ''' passed, and thisId defaults to 0.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        ' tableName is read at call time, but the id field is not used. Update() on a wrapper
        ' built for record 7 therefore passes 0, and the caller has to write Update(wrapper.id) or
        ' Update(7) to pass 7. Setters reach the manager as separate calls before this one, so
        ' what gets written back is decided by the manager, not by this class.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' The setter changes the stored column only. The id field used as the key is left as it was,
    ''' so later calls still address the same record.
    ''' </summary>
    Public Property bildut_id() As Integer
        Get
            ' Each getter makes a fresh call with the current tableName and id. The class keeps no
            ' copy of column values, so reading the same property twice means two calls to the
            ' manager.
            Return dcm.DataDcmGet(tableName, "bildut_id", id)
        End Get
        Set(ByVal Value As Integer)
            ' Setters pass the column, then the value, then the same id the getter uses. Only the
            ' string literal picks the column, so the literal and the property name have to be
            ' kept in step by hand.
            dcm.DataDcmSet(tableName, "bildut_id", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Integer setters turn Nothing into 0 before the call, so a null cannot be written through
    ''' them.
    ''' </summary>
    Public Property bildut_ridbildos() As Integer
        Get
            ' The result is converted to Integer on return; a value that cannot convert raises an
            ' error in this getter.
            Return dcm.DataDcmGet(tableName, "bildut_ridbildos", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_ridbildos", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Stored and read as a plain Integer. This wrapper makes no check against any other table
    ''' before writing it.
    ''' </summary>
    Public Property bildut_ridbilcat() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_ridbilcat", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_ridbilcat", Value, id)
        End Set
    End Property
    Public Property bildut_ridmun() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_ridmun", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_ridmun", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' The same get/set pattern as the properties above. Because an Integer setter turns Nothing
    ''' into 0, a write of 0 and a write of Nothing arrive at the manager identically.
    ''' </summary>
    Public Property bildut_allseq() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_allseq", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_allseq", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Declared Object, unlike its Integer and Decimal neighbours: the value goes in and out
    ''' unconverted, so Nothing or a database null can pass through.
    ''' </summary>
    Public Property bildut_allday() As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildut_allday", id)
        End Get
        Set(ByVal Value As Object)
            ' Assigning Nothing here forwards Nothing itself. The same assignment to an Integer,
            ' Decimal or Boolean property forwards 0 or False instead.
            dcm.DataDcmSet(tableName, "bildut_allday", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' String is a reference type, so this setter forwards Nothing unchanged. It is not turned into
    ''' an empty string or a 0 the way the value-typed setters do.
    ''' </summary>
    Public Property bildut_alltip() As String
        Get
            Return dcm.DataDcmGet(tableName, "bildut_alltip", id)
        End Get
        Set(ByVal Value As String)
            dcm.DataDcmSet(tableName, "bildut_alltip", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Decimal setters turn Nothing into 0, and reads are converted to Decimal.
    ''' </summary>
    Public Property bildut_allval() As Decimal
        Get
            ' The return is converted to Decimal. If the manager hands back a Double such as 0.5,
            ' the caller receives 0.5D, and a value that cannot be converted raises an error in
            ' this getter.
            Return dcm.DataDcmGet(tableName, "bildut_allval", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_allval", Value, id)
        End Set
    End Property
    Public Property bildut_mixtyprat() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_mixtyprat", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_mixtyprat", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed like bildut_allday. A caller reading it gets the manager's value untouched and
    ''' must do any conversion itself.
    ''' </summary>
    Public Property bildut_mixdayrat() As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildut_mixdayrat", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "bildut_mixdayrat", Value, id)
        End Set
    End Property
    Public Property bildut_mixvalmul() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_mixvalmul", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_mixvalmul", Value, id)
        End Set
    End Property
    Public Property bildut_mixvaldiv() As Decimal
        Get
            ' Like its neighbours, this value is stored exactly as given. The wrapper performs no
            ' arithmetic with it and applies no range check.
            Return dcm.DataDcmGet(tableName, "bildut_mixvaldiv", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_mixvaldiv", Value, id)
        End Set
    End Property
    Public Property bildut_mixvalpop() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_mixvalpop", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_mixvalpop", Value, id)
        End Set
    End Property
    Public Property bildut_mixvaljob() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_mixvaljob", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_mixvaljob", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Integer getters convert on return. If the manager hands back a Long of 3000000000, that
    ''' conversion raises an OverflowException here rather than returning a truncated number.
    ''' </summary>
    Public Property bildut_dextyp() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_dextyp", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_dextyp", Value, id)
        End Set
    End Property
    Public Property bildut_dexbas() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_dexbas", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_dexbas", Value, id)
        End Set
    End Property
    Public Property bildut_dexfal() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_dexfal", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_dexfal", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' The same pattern again: one manager call per get or set, keyed by tableName and id.
    ''' </summary>
    Public Property bildut_dextun() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_dextun", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_dextun", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed like bildut_dexbot below; this wrapper neither converts nor compares the two.
    ''' </summary>
    Public Property bildut_dextop() As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildut_dextop", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "bildut_dextop", Value, id)
        End Set
    End Property
    Public Property bildut_dexbot() As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildut_dexbot", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "bildut_dexbot", Value, id)
        End Set
    End Property
    Public Property bildut_dexhow() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_dexhow", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_dexhow", Value, id)
        End Set
    End Property
    Public Property bildut_dexcnt() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_dexcnt", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_dexcnt", Value, id)
        End Set
    End Property
    Public Property bildut_dexpun() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_dexpun", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_dexpun", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Each property addresses one column under the same id. Setting several properties in a row
    ''' therefore issues one DataDcmSet call per property, in the order the caller writes them.
    ''' </summary>
    Public Property bildut_rentypfal() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_rentypfal", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_rentypfal", Value, id)
        End Set
    End Property
    Public Property bildut_renqanfal() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_renqanfal", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_renqanfal", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' A separate column from bildut_renvalminm; writing one leaves the other unchanged.
    ''' </summary>
    Public Property bildut_renvalmin() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_renvalmin", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_renvalmin", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Returned as Object with no conversion. Comparisons or date handling on this value are left
    ''' to the caller.
    ''' </summary>
    Public Property bildut_rendayyel() As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildut_rendayyel", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "bildut_rendayyel", Value, id)
        End Set
    End Property
    Public Property bildut_damtypjob() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damtypjob", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_damtypjob", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' A plain Integer column. Assigning it never reads or changes any other property of this
    ''' record.
    ''' </summary>
    Public Property bildut_damridbildam() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damridbildam", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_damridbildam", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Stored as given. Nothing here limits it to any range, so both 150 and -5 are passed on to
    ''' the manager.
    ''' </summary>
    Public Property bildut_dampctfix() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_dampctfix", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_dampctfix", Value, id)
        End Set
    End Property
    Public Property bildut_damtypfal() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damtypfal", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_damtypfal", Value, id)
        End Set
    End Property
    Public Property bildut_damqanfal() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damqanfal", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_damqanfal", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Stored as given; this wrapper does not compare it with bildut_damvalmax.
    ''' </summary>
    Public Property bildut_damvalmin() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damvalmin", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_damvalmin", Value, id)
        End Set
    End Property
    Public Property bildut_damvalmax() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damvalmax", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_damvalmax", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Like bildut_damvalmin and bildut_damvalmax, this value is written independently. No relation
    ''' among the three is enforced in this class.
    ''' </summary>
    Public Property bildut_damvaladm() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damvaladm", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_damvaladm", Value, id)
        End Set
    End Property
    Public Property bildut_damdayyel() As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damdayyel", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "bildut_damdayyel", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Boolean setters turn Nothing into False, and reads are converted to Boolean.
    ''' </summary>
    Public Property bildut_damboldon() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damboldon", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "bildut_damboldon", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed, so Nothing set here reaches the manager as Nothing rather than a default
    ''' value.
    ''' </summary>
    Public Property bildut_jobdayhot() As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildut_jobdayhot", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "bildut_jobdayhot", Value, id)
        End Set
    End Property
    Public Property bildut_jobrenqan() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_jobrenqan", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_jobrenqan", Value, id)
        End Set
    End Property
    Public Property bildut_jobrentop() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_jobrentop", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_jobrentop", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed as well. A value of any type the caller passes in is forwarded as is, and no
    ''' type check is made in this wrapper.
    ''' </summary>
    Public Property bildut_jobrengot() As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildut_jobrengot", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "bildut_jobrengot", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Decimal setters forward the exact value given. With Nothing turned into 0, clearing the
    ''' column through this property stores 0 rather than a null.
    ''' </summary>
    Public Property bildut_jobremdut() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_jobremdut", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_jobremdut", Value, id)
        End Set
    End Property
    Public Property bildut_jobsumren() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_jobsumren", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_jobsumren", Value, id)
        End Set
    End Property
    Public Property bildut_jobremren() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_jobremren", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_jobremren", Value, id)
        End Set
    End Property
    Public Property bildut_jobcatguf() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_jobcatguf", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_jobcatguf", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' A Boolean read converts on return. Under Visual Basic rules a numeric 2 becomes True and 0
    ''' becomes False, so any nonzero stored number reads as True.
    ''' </summary>
    Public Property bildut_bolguf() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bildut_bolguf", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "bildut_bolguf", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Writing False and writing Nothing are indistinguishable here, because the setter turns
    ''' Nothing into False before the call.
    ''' </summary>
    Public Property bildut_allrex() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bildut_allrex", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "bildut_allrex", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Kept as a plain Integer. This wrapper attaches no list of allowed values to it.
    ''' </summary>
    Public Property bildut_country() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_country", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_country", Value, id)
        End Set
    End Property
    Public Property bildut_rentypjob() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_rentypjob", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_rentypjob", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Distinct from bildut_renvalmin above; each property addresses only its own column.
    ''' </summary>
    Public Property bildut_renvalminm() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_renvalminm", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_renvalminm", Value, id)
        End Set
    End Property
    Public Property bildut_renpropay() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_renpropay", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_renpropay", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Accepted as given, so a caller may store 19 or 0.19 and neither is checked or rescaled in
    ''' this class.
    ''' </summary>
    Public Property bildut_damvatpct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damvatpct", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bildut_damvatpct", Value, id)
        End Set
    End Property
    Public Property bildut_damtypmin() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damtypmin", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_damtypmin", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' The same pattern: the id field is the key and tableName the table, both read at the moment
    ''' of the call.
    ''' </summary>
    Public Property bildut_damonren() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damonren", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildut_damonren", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Separate from bildut_damonren. Writing one of the two leaves the other column unchanged.
    ''' </summary>
    Public Property bildut_damonrenmin() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildut_damonrenmin", id)
        End Get
        Set(ByVal Value As Integer)
            ' Like every setter, this is a direct call to the manager. Nothing is queued in this
            ' class, and no ordering among setters is required by it.
            dcm.DataDcmSet(tableName, "bildut_damonrenmin", Value, id)
        End Set
    End Property
End Class
