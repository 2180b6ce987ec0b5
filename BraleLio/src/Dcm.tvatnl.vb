''' <summary>
''' Exposes one row of the "tvatnl" data as typed properties over a DataControlManager: Integer
''' fields, two Strings, several Boolean flags, and two parallel runs of Decimal amounts (vatnl_1a
''' to vatnl_5g2, and the same suffixes after vatnl_A). It ends with a Decimal vatnl_controle and an
''' untyped vatnl_dt. The constructor decides which manager and row index are used. Each property
''' forwards to DataDcmGet or DataDcmSet with tableName, its own key string and the id field, and
''' Update calls DataDcmUpdate for the table. Nothing is cached in this class, so every read is a
''' fresh call into the manager.
''' </summary>
Public Class Dcm_tvatnl
    ''' <summary>
    ''' Public and possibly shared: when a caller passes its own manager, several wrappers can read
    ''' and write the same store. Replacing this field redirects every later property call.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body, so tableName is already "tvatnl" when
    ''' the constructor passes it to New DataControlManager. It is also the first argument of every
    ''' Get, Set and Update call below.
    ''' </summary>
    Public tableName As String = "tvatnl"
    ''' <summary>
    ''' Row index handed to every DataDcmGet and DataDcmSet. Changing it after construction
    ''' retargets all properties without a DataDcmRead for the new row.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' The optional id defaults to 0, and the two branches below treat 0 differently.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            ' Own-manager path: the wrapper builds a fresh DataControlManager for this table name.
            Me.dcm = New DataControlManager(tableName)
            ' 0 is mapped to 1, so New Dcm_tvatnl(Nothing) reads row 1 and New Dcm_tvatnl(Nothing,
            ' 7) reads row 7. Any other value, negative included, is kept as given.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' Reads with Me.id, the adjusted value rather than the parameter, so the 0-to-1
            ' mapping applies to the load too.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' Shared-manager path: no DataDcmRead happens here, so properties return whatever the
            ' supplied manager already holds for this table at the given id.
            Me.dcm = dcm
            ' Unlike the branch above, id 0 is stored as 0 here.
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' thisId is independent of the id field. The wrapper's own row index is not passed, and the
    ''' default sends 0.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        ' The third argument from this wrapper is always an empty string.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


    ''' <summary>
    ''' The Integer properties from here through vatnl_maand share one get/set pattern. Only the key
    ''' string differs, and that string, not the property name, decides which stored value is used.
    ''' </summary>
    Public Property vatnl_id As Integer
        Get
            ' DataDcmGet backs Integer, String, Boolean, Decimal and Object properties alike, so
            ' its result is converted to Integer on return here. A stored value that can't convert
            ' throws at this line.
            Return dcm.DataDcmGet(tableName, "vatnl_id", id)
        End Get
        Set(value As Integer)
            ' Writes are immediate calls into the manager, since nothing is buffered in this
            ' class. Update is a separate call.
            dcm.DataDcmSet(tableName, "vatnl_id", value, id)
        End Set
    End Property

    ''' <summary>
    ''' vatnl_partner and vatnl_financialyear are plain Integers here, and nothing in this class
    ''' checks them against any other record.
    ''' </summary>
    Public Property vatnl_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_partner", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "vatnl_partner", value, id)
        End Set
    End Property

    Public Property vatnl_financialyear As Integer
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_financialyear", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "vatnl_financialyear", value, id)
        End Set
    End Property

    Public Property vatnl_munt As Integer
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_munt", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "vatnl_munt", value, id)
        End Set
    End Property

    ''' <summary>
    ''' vatnl_vanperiode and vatnl_totperiode are separate keys, and nothing here checks how one
    ''' relates to the other.
    ''' </summary>
    Public Property vatnl_vanperiode As Integer
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_vanperiode", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "vatnl_vanperiode", value, id)
        End Set
    End Property

    Public Property vatnl_totperiode As Integer
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_totperiode", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "vatnl_totperiode", value, id)
        End Set
    End Property

    ''' <summary>
    ''' vatnl_jaar, vatnl_kwartaal and vatnl_maand are stored independently of each other and of
    ''' vatnl_financialyear. Setting one leaves the others unchanged.
    ''' </summary>
    Public Property vatnl_jaar As Integer
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_jaar", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "vatnl_jaar", value, id)
        End Set
    End Property

    Public Property vatnl_kwartaal As Integer
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_kwartaal", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "vatnl_kwartaal", value, id)
        End Set
    End Property

    Public Property vatnl_maand As Integer
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_maand", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "vatnl_maand", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Both String properties return the converted result as is, with no trimming, casing or length
    ''' check here.
    ''' </summary>
    Public Property vatnl_boekhouderland As String
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_boekhouderland", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "vatnl_boekhouderland", value, id)
        End Set
    End Property

    Public Property vatnl_boekhouderbtw As String
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_boekhouderbtw", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "vatnl_boekhouderbtw", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Boolean properties are converted with VB's rules on return. If the stored value is numeric,
    ''' 0 reads as False and any other number as True.
    ''' </summary>
    Public Property vatnl_teruggaaf As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_teruggaaf", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "vatnl_teruggaaf", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Each Boolean flag from vatnl_teruggaaf to vatnl_bestelbetaalform is read and written on its
    ''' own, and none is derived from another here.
    ''' </summary>
    Public Property vatnl_besteletiket As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_besteletiket", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "vatnl_besteletiket", value, id)
        End Set
    End Property

    Public Property vatnl_bestelbetaalform As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_bestelbetaalform", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "vatnl_bestelbetaalform", value, id)
        End Set
    End Property

    ''' <summary>
    ''' First run of Decimal amounts, vatnl_1a through vatnl_5g2. The keys are plain strings, so a
    ''' key and its "b" partner, such as vatnl_1a and vatnl_1ab, are unrelated values with no sum or
    ''' check linking them in this class.
    ''' </summary>
    Public Property vatnl_1a As Decimal
        Get
            ' If the stored value is a string, the Decimal conversion uses the current culture's
            ' number format, so the same text can read differently under another culture.
            Return dcm.DataDcmGet(tableName, "vatnl_1a", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_1a", value, id)
        End Set
    End Property

    Public Property vatnl_1ab As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_1ab", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_1ab", value, id)
        End Set
    End Property

    Public Property vatnl_1b As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_1b", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_1b", value, id)
        End Set
    End Property

    Public Property vatnl_1bb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_1bb", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_1bb", value, id)
        End Set
    End Property

    Public Property vatnl_1c As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_1c", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_1c", value, id)
        End Set
    End Property

    Public Property vatnl_1cb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_1cb", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_1cb", value, id)
        End Set
    End Property

    Public Property vatnl_1d As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_1d", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_1d", value, id)
        End Set
    End Property

    Public Property vatnl_1db As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_1db", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_1db", value, id)
        End Set
    End Property

    ''' <summary>
    ''' vatnl_1e has no "b" partner key, unlike 1a to 1d, so it stands alone.
    ''' </summary>
    Public Property vatnl_1e As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_1e", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_1e", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The lettering has gaps (no 2b, and 3 has no paired keys). Only the keys defined here can be
    ''' reached through typed properties.
    ''' </summary>
    Public Property vatnl_2a As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_2a", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_2a", value, id)
        End Set
    End Property

    Public Property vatnl_2ab As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_2ab", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_2ab", value, id)
        End Set
    End Property

    Public Property vatnl_3a As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_3a", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_3a", value, id)
        End Set
    End Property

    Public Property vatnl_3b As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_3b", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_3b", value, id)
        End Set
    End Property

    Public Property vatnl_3c As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_3c", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_3c", value, id)
        End Set
    End Property

    Public Property vatnl_4a As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_4a", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_4a", value, id)
        End Set
    End Property

    Public Property vatnl_4ab As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_4ab", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_4ab", value, id)
        End Set
    End Property

    Public Property vatnl_4b As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_4b", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_4b", value, id)
        End Set
    End Property

    Public Property vatnl_4bb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_4bb", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_4bb", value, id)
        End Set
    End Property

    Public Property vatnl_5a As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_5a", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_5a", value, id)
        End Set
    End Property

    Public Property vatnl_5b As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_5b", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_5b", value, id)
        End Set
    End Property

    Public Property vatnl_5c As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_5c", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_5c", value, id)
        End Set
    End Property

    Public Property vatnl_5d As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_5d", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_5d", value, id)
        End Set
    End Property

    Public Property vatnl_5e As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_5e", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_5e", value, id)
        End Set
    End Property

    Public Property vatnl_5f As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_5f", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_5f", value, id)
        End Set
    End Property

    ''' <summary>
    ''' 5g is split into vatnl_5g1 and vatnl_5g2, two independent keys read and written separately.
    ''' </summary>
    Public Property vatnl_5g1 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_5g1", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_5g1", value, id)
        End Set
    End Property

    Public Property vatnl_5g2 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_5g2", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_5g2", value, id)
        End Set
    End Property

    ''' <summary>
    ''' vatnl_definitif and vatnl_nihil are only stored flags. No setter in this class checks either
    ''' of them before writing.
    ''' </summary>
    Public Property vatnl_definitif As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_definitif", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "vatnl_definitif", value, id)
        End Set
    End Property

    Public Property vatnl_nihil As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_nihil", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "vatnl_nihil", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Second run of Decimal amounts, using the same suffixes as the first with an A after the
    ''' prefix, from vatnl_A1a to vatnl_A5g2. Each key is passed with that exact capitalisation, and
    ''' nothing here copies or compares the two runs.
    ''' </summary>
    Public Property vatnl_A1a As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A1a", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A1a", value, id)
        End Set
    End Property

    Public Property vatnl_A1ab As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A1ab", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A1ab", value, id)
        End Set
    End Property

    Public Property vatnl_A1b As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A1b", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A1b", value, id)
        End Set
    End Property

    Public Property vatnl_A1bb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A1bb", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A1bb", value, id)
        End Set
    End Property

    Public Property vatnl_A1c As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A1c", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A1c", value, id)
        End Set
    End Property

    Public Property vatnl_A1cb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A1cb", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A1cb", value, id)
        End Set
    End Property

    Public Property vatnl_A1d As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A1d", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A1d", value, id)
        End Set
    End Property

    Public Property vatnl_A1db As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A1db", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A1db", value, id)
        End Set
    End Property

    Public Property vatnl_A1e As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A1e", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A1e", value, id)
        End Set
    End Property

    Public Property vatnl_A2a As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A2a", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A2a", value, id)
        End Set
    End Property

    Public Property vatnl_A2ab As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A2ab", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A2ab", value, id)
        End Set
    End Property

    Public Property vatnl_A3a As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A3a", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A3a", value, id)
        End Set
    End Property

    Public Property vatnl_A3b As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A3b", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A3b", value, id)
        End Set
    End Property

    Public Property vatnl_A3c As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A3c", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A3c", value, id)
        End Set
    End Property

    ''' <summary>
    ''' vatnl_A4a to vatnl_A4bb mirror vatnl_4a to vatnl_4bb by suffix only; each is a separate
    ''' stored value.
    ''' </summary>
    Public Property vatnl_A4a As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A4a", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A4a", value, id)
        End Set
    End Property

    Public Property vatnl_A4ab As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A4ab", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A4ab", value, id)
        End Set
    End Property

    Public Property vatnl_A4b As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A4b", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A4b", value, id)
        End Set
    End Property

    Public Property vatnl_A4bb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A4bb", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A4bb", value, id)
        End Set
    End Property

    Public Property vatnl_A5a As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A5a", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A5a", value, id)
        End Set
    End Property

    Public Property vatnl_A5b As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A5b", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A5b", value, id)
        End Set
    End Property

    Public Property vatnl_A5c As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A5c", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A5c", value, id)
        End Set
    End Property

    Public Property vatnl_A5d As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A5d", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A5d", value, id)
        End Set
    End Property

    Public Property vatnl_A5e As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A5e", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A5e", value, id)
        End Set
    End Property

    Public Property vatnl_A5f As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A5f", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A5f", value, id)
        End Set
    End Property

    ''' <summary>
    ''' As in the first run, A5g is split into two independent keys.
    ''' </summary>
    Public Property vatnl_A5g1 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A5g1", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A5g1", value, id)
        End Set
    End Property

    Public Property vatnl_A5g2 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_A5g2", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_A5g2", value, id)
        End Set
    End Property

    ''' <summary>
    ''' vatnl_controle is stored like any other Decimal; this class computes nothing into it from
    ''' the amounts above.
    ''' </summary>
    Public Property vatnl_controle As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_controle", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "vatnl_controle", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Declared As Object, so the getter returns the stored value without conversion and callers
    ''' must cast it themselves.
    ''' </summary>
    Public Property vatnl_dt As Object
        Get
            Return dcm.DataDcmGet(tableName, "vatnl_dt", id)
        End Get
        Set(value As Object)
            ' The setter accepts any value, Nothing included, and passes it to DataDcmSet
            ' unchecked.
            dcm.DataDcmSet(tableName, "vatnl_dt", value, id)
        End Set
    End Property

End Class
