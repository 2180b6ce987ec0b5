Imports BrileRio

''' <summary>
''' Wrapper over one tdog record. Apart from dog_tag, which is a String, every property is Int32.
''' The column name is written twice in each property, once in Get and once in Set. A typo in one of
''' them makes the getter and setter hit different columns, so a new property must repeat the exact
''' column name in both.
''' </summary>
Public Class Dcm_tdog

    ''' <summary>
    ''' Exposes one record of the tdog table as typed properties, where each getter and setter
    ''' forwards to the DataControlManager with the table name, a literal column name and the
    ''' current id. The constructor either builds its own manager and reads the record straight
    ''' away, or adopts a manager the caller passes in without reading anything. All members share
    ''' the three fields dcm, tableName and id and read them at call time, so reassigning id or dcm
    ''' affects every later get and set. Update forwards to the manager's update with an id taken
    ''' from its own argument, not from the id field.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Set before the constructor body runs, so the manager created there is built for this table.
    ''' Changing the field later redirects Get and Set but not the manager's own table.
    ''' </summary>
    Public tableName As String = "tdog"
    ''' <summary>
    ''' Record key passed as the last argument of every DataDcmGet and DataDcmSet call. It is read
    ''' fresh on each access, so after setting id to 5, dog_tcity reads the dog_tcity column of
    ''' record 5 with no new DataDcmRead.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' Without a manager, one is created and the record is read immediately. id 0 becomes 1, so
    ''' New(Nothing) reads record 1. With a supplied manager, id is kept exactly as passed, 0
    ''' included, and no read is done.
    ''' </summary>
    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        ' Decides who owns the manager: a Nothing argument means this wrapper creates and owns
        ' one, and anything else is shared with the caller.
        If dcm Is Nothing Then
            ' tableName already holds "tdog" here because field initializers run before the
            ' constructor body, so the new manager is built for that table.
            Me.dcm = New DataControlManager(tableName)
            ' Only this own-manager branch substitutes 1 for 0, so the first DataDcmRead never
            ' asks for record 0. New(Nothing, 7) keeps 7 and reads record 7.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' Reads with Me.id after the substitution, not with the raw argument, so New(Nothing)
            ' and New(Nothing, 1) do the same read.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' The supplied manager is stored as it is; its table and any loaded data are whatever
            ' the caller set up, and this class does not check that it was built for tdog.
            Me.dcm = dcm
            ' No substitution here: New(m) leaves id at 0, so every property then addresses record
            ' 0 through m until id is reassigned.
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The argument, not the id field, is what gets passed. Calling Update() with no argument
    ''' passes 0 whatever record this wrapper points at.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        ' Passes the tableName field and an empty third argument each time. Callers wanting the
        ' current record must pass id themselves, for example w.Update(w.id).
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' DataDcmGet's result is converted to Int32 on return. A non-numeric value or one outside the
    ''' Int32 range throws here.
    ''' </summary>
    Public Property dog_id As Int32
        Get
            ' Not cached. Two reads of dog_id with a change to the id field between them come from
            ' two different records.
            Return dcm.DataDcmGet(tableName, "dog_id", id)
        End Get
        Set(value As Int32)
            ' Argument order differs from the getter: table, column, value, id. A new setter must
            ' keep value third, or the value and the record key trade places.
            dcm.DataDcmSet(tableName, "dog_id", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The only String-typed property here. Its getter and setter use the same DataDcmGet and
    ''' DataDcmSet calls as the Int32 ones, so the property type alone decides what the caller
    ''' receives.
    ''' </summary>
    Public Property dog_tag As String
        Get
            ' The getter's result is returned through a String-typed property. A numeric value
            ' stored in this column comes back as its text, for example 42 as "42".
            Return dcm.DataDcmGet(tableName, "dog_tag", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "dog_tag", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Getter and setter are separate calls through dcm. Taking a next number by reading, adding
    ''' one and setting it back is two steps, and nothing in this class joins them into one. The
    ''' setter also stores value unchanged and checks for no duplicates.
    ''' </summary>
    Public Property dog_tagenda As Int32
        Get
            ' Worked interleaving: reader A gets 4, writer B sets 9, and A then sets 4+1 = 5. B's
            ' 9 is overwritten, because each Set stores its value without comparing it with what
            ' is there.
            Return dcm.DataDcmGet(tableName, "dog_tagenda", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tagenda", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Getter and setter both repeat "dog_tbilcat"; changing the column means editing both literals
    ''' together.
    ''' </summary>
    Public Property dog_tbilcat As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tbilcat", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tbilcat", value, id)
        End Set
    End Property

    Public Property dog_tbildam As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tbildam", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tbildam", value, id)
        End Set
    End Property

    Public Property dog_tbildos As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tbildos", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tbildos", value, id)
        End Set
    End Property

    Public Property dog_tbilren As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tbilren", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tbilren", value, id)
        End Set
    End Property

    Public Property dog_tbilway As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tbilway", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tbilway", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Like every Int32 property here, it has no range or default handling of its own. Whatever
    ''' DataDcmGet returns is converted on return and whatever the caller assigns is passed on.
    ''' </summary>
    Public Property dog_tcategory As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tcategory", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tcategory", value, id)
        End Set
    End Property

    Public Property dog_tcity As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tcity", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tcity", value, id)
        End Set
    End Property

    Public Property dog_tcountry As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tcountry", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tcountry", value, id)
        End Set
    End Property

    Public Property dog_tcurrency As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tcurrency", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tcurrency", value, id)
        End Set
    End Property

    Public Property dog_tdgroup As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tdgroup", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tdgroup", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Despite sharing the table's name, this is an ordinary Int32 column. It is read and written
    ''' through the id field like the others and has no link to which record this wrapper addresses.
    ''' </summary>
    Public Property dog_tdog As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tdog", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tdog", value, id)
        End Set
    End Property

    Public Property dog_tdossier As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tdossier", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tdossier", value, id)
        End Set
    End Property

    Public Property dog_tform As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tform", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tform", value, id)
        End Set
    End Property

    Public Property dog_tgroup As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tgroup", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tgroup", value, id)
        End Set
    End Property

    Public Property dog_tlanguage As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tlanguage", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tlanguage", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes go to the record in id at the moment of the call, so a loop that reassigns
    ''' id can walk several records through one wrapper and one manager.
    ''' </summary>
    Public Property dog_tperson As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tperson", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tperson", value, id)
        End Set
    End Property

    Public Property dog_tprofession As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tprofession", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tprofession", value, id)
        End Set
    End Property

    Public Property dog_trelation As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_trelation", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_trelation", value, id)
        End Set
    End Property

    Public Property dog_tresidence As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tresidence", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tresidence", value, id)
        End Set
    End Property

    Public Property dog_tstaff As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tstaff", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tstaff", value, id)
        End Set
    End Property

    Public Property dog_ttask As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_ttask", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_ttask", value, id)
        End Set
    End Property

    Public Property dog_ttitle As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_ttitle", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_ttitle", value, id)
        End Set
    End Property

    Public Property dog_tvaria As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tvaria", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tvaria", value, id)
        End Set
    End Property

    Public Property dog_twk As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_twk", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_twk", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The dog_x columns go through exactly the same path as the dog_t columns; the prefix changes
    ''' nothing in how they are read or written.
    ''' </summary>
    Public Property dog_xbok As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xbok", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xbok", value, id)
        End Set
    End Property

    Public Property dog_xcompta As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xcompta", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xcompta", value, id)
        End Set
    End Property

    Public Property dog_xconfig As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xconfig", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xconfig", value, id)
        End Set
    End Property

    Public Property dog_xfactuur As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xfactuur", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xfactuur", value, id)
        End Set
    End Property

    Public Property dog_xfix As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xfix", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xfix", value, id)
        End Set
    End Property

    Public Property dog_xrol As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xrol", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xrol", value, id)
        End Set
    End Property

    Public Property dog_xwll As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xwll", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xwll", value, id)
        End Set
    End Property

    Public Property dog_xwop As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xwop", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xwop", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The properties after this point break the alphabetical order of those above. Declaration
    ''' order has no effect on behaviour, so a new property can go anywhere in the class.
    ''' </summary>
    Public Property dog_tfamat As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tfamat", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tfamat", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern; the literal "dog_tquid" appears twice, and both copies must stay spelled the
    ''' same.
    ''' </summary>
    Public Property dog_tquid As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tquid", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tquid", value, id)
        End Set
    End Property

    Public Property dog_tjargon As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tjargon", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tjargon", value, id)
        End Set
    End Property

    Public Property dog_tmal As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tmal", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tmal", value, id)
        End Set
    End Property

    Public Property dog_tpartner As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tpartner", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tpartner", value, id)
        End Set
    End Property

    Public Property dog_tray As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tray", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tray", value, id)
        End Set
    End Property

    Public Property dog_tvast As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_tvast", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_tvast", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Assigning this property calls DataDcmSet once, with the current id and the "dog_xfinan"
    ''' column; nothing else in this class runs on a set.
    ''' </summary>
    Public Property dog_xfinan As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xfinan", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xfinan", value, id)
        End Set
    End Property

    Public Property dog_xfixrex As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xfixrex", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xfixrex", value, id)
        End Set
    End Property

    Public Property dog_xprestl As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xprestl", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xprestl", value, id)
        End Set
    End Property

    Public Property dog_xbanking As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xbanking", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xbanking", value, id)
        End Set
    End Property

    Public Property dog_thotlib As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_thotlib", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_thotlib", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Last of the single dog_x columns before the numbered and lettered groups that follow.
    ''' </summary>
    Public Property dog_xfixvox As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_xfixvox", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xfixvox", value, id)
        End Set
    End Property

    ''' <summary>
    ''' dog_mcompta1 to dog_mcompta4 and the lettered dog_mcompta columns are separate columns.
    ''' Setting one from this class never touches another.
    ''' </summary>
    Public Property dog_mcompta1 As Int32
        Get
            ' Reads only dog_mcompta1; no property here combines or totals the numbered and
            ' lettered dog_mcompta values.
            Return dcm.DataDcmGet(tableName, "dog_mcompta1", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_mcompta1", value, id)
        End Set
    End Property

    Public Property dog_mcompta2 As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_mcompta2", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_mcompta2", value, id)
        End Set
    End Property

    Public Property dog_mcompta3 As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_mcompta3", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_mcompta3", value, id)
        End Set
    End Property

    Public Property dog_mcompta4 As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_mcompta4", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_mcompta4", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Lettered suffix s. Like the numbered ones, it is a column name of its own, not an index into
    ''' the others.
    ''' </summary>
    Public Property dog_mcomptas As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_mcomptas", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_mcomptas", value, id)
        End Set
    End Property

    Public Property dog_mcomptab As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_mcomptab", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_mcomptab", value, id)
        End Set
    End Property

    Public Property dog_mcomptaf As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_mcomptaf", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_mcomptaf", value, id)
        End Set
    End Property

    Public Property dog_mcomptad As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_mcomptad", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_mcomptad", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Stands alone after the dog_mcompta group and follows the same get and set pattern.
    ''' </summary>
    Public Property dog_mdosmodfam As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_mdosmodfam", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_mdosmodfam", value, id)
        End Set
    End Property

    ''' <summary>
    ''' dog_ttype1 to dog_ttype5 are five independent columns with no indexer. Code that picks one
    ''' by number must map the number to the property itself, and a number outside 1 to 5 has no
    ''' column.
    ''' </summary>
    Public Property dog_ttype1 As Int32
        Get
            ' Getter for slot 1. A caller mapping a number n to a slot needs a Select Case over 1
            ' to 5 that calls the matching property, and it must handle any other n itself.
            Return dcm.DataDcmGet(tableName, "dog_ttype1", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_ttype1", value, id)
        End Set
    End Property

    Public Property dog_ttype2 As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_ttype2", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_ttype2", value, id)
        End Set
    End Property

    Public Property dog_ttype3 As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_ttype3", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_ttype3", value, id)
        End Set
    End Property

    Public Property dog_ttype4 As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_ttype4", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_ttype4", value, id)
        End Set
    End Property

    Public Property dog_ttype5 As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dog_ttype5", id)
        End Get
        Set(value As Int32)
            ' Last of the five slots; a sixth would need a new property with its own literal
            ' column name in both accessors.
            dcm.DataDcmSet(tableName, "dog_ttype5", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Only a column suffixed 1 exists here. No other dog_xoutlook column is reachable through this
    ''' wrapper.
    ''' </summary>
    Public Property dog_xoutlook1 As Int32
        Get
            ' The suffix 1 is part of the column name and is not a parameter; the id field chooses
            ' the record, not the column.
            Return dcm.DataDcmGet(tableName, "dog_xoutlook1", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xoutlook1", value, id)
        End Set
    End Property

    Public Property dog_xfacf6 As Int32
        Get
            ' Only suffixes 6 and 9 have dog_xfacf properties, so there is no dog_xfacf7 or
            ' dog_xfacf8 to reach through this class.
            Return dcm.DataDcmGet(tableName, "dog_xfacf6", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xfacf6", value, id)
        End Set
    End Property

    Public Property dog_xfacf9 As Int32
        Get
            ' Last accessor in the class; like all the others it depends on dcm being set, which
            ' the constructor does on both branches.
            Return dcm.DataDcmGet(tableName, "dog_xfacf9", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dog_xfacf9", value, id)
        End Set
    End Property


End Class
