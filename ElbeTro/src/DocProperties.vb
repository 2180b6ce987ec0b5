''' <summary>
''' Holds per-document state in private fields. Each field has a public property whose getter
''' returns it and whose setter stores the value unchanged. Nothing is computed or validated here,
''' so callers own every rule about what the values mean and the order in which they are set. Until
''' a value is assigned, Booleans read False, Integers read 0, and the String and List fields read
''' Nothing.
''' </summary>
Public Class DocProperties

    Dim boolKeepSession As Boolean
    Dim boolSkipAfterSave As Boolean
    Dim intUseDesc As Integer
    Dim strUseDoc As String
    Dim intPageCount As Integer
    Dim strDosId As String
    Dim strTmpFileSpaarvarken As String
    Dim strEmail As String
    Dim intTypeId As Integer
    ''' <summary>
    ''' startSelectId and endSelectId are stored separately, and nothing checks that start comes
    ''' before end, so a caller that reads them as a range must order them itself.
    ''' </summary>
    Dim startSelectId As Integer
    Dim endSelectId As Integer
    Dim selectedText As String
    Dim strSynopsis As String
    ''' <summary>
    ''' savePath and tempPath are independent strings; nothing here ties one to the other or checks
    ''' that either path exists.
    ''' </summary>
    Dim savePath As String
    Dim tempPath As String
    Dim isDocMergerDoc As Boolean
    Dim canUseF9 As Boolean
    ''' <summary>
    ''' The explicit False is the same as the Boolean default, so it changes nothing at runtime; the
    ''' same is true of hasMergeSession below.
    ''' </summary>
    Dim usedShiftF9 As Boolean = False
    Dim hasMergeSession As Boolean = False
    Dim intParentAgeId As Integer
    Dim intSublevel As Integer
    ''' <summary>
    ''' This list is never created here, so listOfMsgSavePathsValue returns Nothing until a caller
    ''' assigns one, and adding to it before then throws a NullReferenceException.
    ''' </summary>
    Dim listOfMsgSavePaths As List(Of String)
    Dim blockInspectorAction As Boolean
    Dim isO365 As Boolean
    Dim docTitle As String
    Dim docSubject As String
    Dim docComments As String

    ''' <summary>
    ''' Every property below follows this pattern: a plain read and write of its backing field, with
    ''' no side effect or change notification, so setting a value triggers nothing else.
    ''' </summary>
    Public Property boolKeepSessionValue As Boolean
        Get
            Return boolKeepSession
        End Get
        Set(value As Boolean)
            boolKeepSession = value
        End Set
    End Property

    Public Property boolSkipAfterSaveValue As Boolean
        Get
            Return boolSkipAfterSave
        End Get
        Set(value As Boolean)
            boolSkipAfterSave = value
        End Set
    End Property

    ''' <summary>
    ''' Integer properties accept any Int32 value, including negatives; no range is enforced.
    ''' </summary>
    Public Property intUseDescValue As Integer
        Get
            Return intUseDesc
        End Get
        Set(value As Integer)
            intUseDesc = value
        End Set
    End Property

    ''' <summary>
    ''' String setters keep Nothing and empty strings exactly as given, so readers must handle both.
    ''' </summary>
    Public Property strUseDocValue As String
        Get
            Return strUseDoc
        End Get
        Set(value As String)
            strUseDoc = value

        End Set
    End Property

    ''' <summary>
    ''' intPageCountValue is not derived from any document; it holds whatever count was last
    ''' assigned, or 0 if none was.
    ''' </summary>
    Public Property intPageCountValue As Integer
        Get
            Return intPageCount
        End Get
        Set(value As Integer)
            intPageCount = value
        End Set
    End Property

    Public Property strDosIdValue As String
        Get
            Return strDosId
        End Get
        Set(value As String)
            strDosId = value
        End Set
    End Property

    Public Property strTmpFileSpaarvarkenValue As String
        Get
            Return strTmpFileSpaarvarken
        End Get
        Set(value As String)
            strTmpFileSpaarvarken = value
        End Set
    End Property

    Public Property strEmailValue As String
        Get
            Return strEmail
        End Get
        Set(value As String)
            strEmail = value
        End Set
    End Property

    Public Property intTypeIdValue As Integer
        Get
            Return intTypeId
        End Get
        Set(value As Integer)
            intTypeId = value
        End Set
    End Property

    Public Property startSelectIdValue As Integer
        Get
            Return startSelectId
        End Get
        Set(value As Integer)
            startSelectId = value
        End Set
    End Property

    Public Property endSelectIdValue As Integer
        Get
            Return endSelectId
        End Get
        Set(value As Integer)
            endSelectId = value
        End Set
    End Property

    Public Property selectedTextValue As String
        Get
            Return selectedText
        End Get
        Set(value As String)
            selectedText = value
        End Set
    End Property

    Public Property strSynopsisValue As String
        Get
            Return strSynopsis
        End Get
        Set(value As String)
            strSynopsis = value
        End Set
    End Property

    Public Property savePathValue As String
        Get
            Return savePath
        End Get
        Set(value As String)
            savePath = value
        End Set
    End Property

    Public Property tempPathValue As String
        Get
            Return tempPath
        End Get
        Set(value As String)
            tempPath = value
        End Set
    End Property


    Public Property isDocMergerDocValue As Boolean
        Get
            Return isDocMergerDoc
        End Get
        Set(value As Boolean)
            isDocMergerDoc = value
        End Set
    End Property

    Public Property canUseF9Value As Boolean
        Get
            Return canUseF9
        End Get
        Set(value As Boolean)
            canUseF9 = value
        End Set
    End Property

    Public Property usedShiftF9Value As Boolean
        Get
            Return usedShiftF9
        End Get
        Set(value As Boolean)
            usedShiftF9 = value
        End Set
    End Property


    Public Property hasMergeSessionValue As Boolean
        Get
            Return hasMergeSession
        End Get
        Set(value As Boolean)
            hasMergeSession = value
        End Set
    End Property

    Public Property intParentAgeIdValue As Integer
        Get
            Return intParentAgeId
        End Get
        Set(value As Integer)
            intParentAgeId = value
        End Set
    End Property

    Public Property intSublevelValue As Integer
        Get
            Return intSublevel
        End Get
        Set(value As Integer)
            intSublevel = value
        End Set
    End Property


    ''' <summary>
    ''' The setter stores the reference, not a copy, so a list passed in and later changed by the
    ''' caller is the same list this property returns.
    ''' </summary>
    Public Property listOfMsgSavePathsValue As List(Of String)
        Get
            Return listOfMsgSavePaths
        End Get
        Set(value As List(Of String))
            listOfMsgSavePaths = value
        End Set
    End Property

    ''' <summary>
    ''' From here on, property names no longer mirror their field names: boolBlockInspectorAction
    ''' backs blockInspectorAction, boolIsO365 backs isO365, and the three strDoc properties back
    ''' docTitle, docSubject and docComments.
    ''' </summary>
    Public Property boolBlockInspectorAction As Boolean
        Get
            Return blockInspectorAction
        End Get
        Set(value As Boolean)
            blockInspectorAction = value
        End Set
    End Property

    Public Property boolIsO365 As Boolean
        Get
            Return isO365
        End Get
        Set(value As Boolean)
            isO365 = value
        End Set
    End Property

    ''' <summary>
    ''' strdocTitle is capitalized differently from strDocSubject and strDocComments; Visual Basic
    ''' ignores case, so callers can still write strDocTitle.
    ''' </summary>
    Public Property strdocTitle As String
        Get
            Return docTitle
        End Get
        Set(value As String)
            docTitle = value
        End Set
    End Property

    Public Property strDocSubject As String
        Get
            Return docSubject
        End Get
        Set(value As String)
            docSubject = value
        End Set
    End Property

    Public Property strDocComments As String
        Get
            Return docComments
        End Get
        Set(value As String)
            docComments = value
        End Set
    End Property
End Class
