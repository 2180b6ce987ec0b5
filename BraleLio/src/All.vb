' Shared helper class: it works out the install folder layout from the registry or the startup
' folder, sets up the database connection settings, data dictionary and per-session user data, and
' reads keyed text (labels, messages, lists) from fixed-column lexicon files chosen by culture. It
' also converts between integer-coded dates and times and Date, parses and formats amounts for the
' current culture, builds SQL and XML text, and looks up web settings cached in the session.
' Initialization must run before methods that read UserStafDataSet, DcmQid or CultureName.
' PathsSet fills the path values that the lexicon and temp-file helpers build on. Session-backed
' properties fall back to defaults outside a web request, and several lookups keep file text in
' per-instance Static locals.
Imports System.Globalization
Imports System.Text
Imports Microsoft.Win32
Imports System.IO
Imports System.Web
Imports System.Drawing.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Public Class All : Implements System.IDisposable

    ''' <summary>
    ''' Database helper used by the queries in this class; GetConfigSettings opens its own
    ''' BrileRio.Db instead.
    ''' </summary>
    Private db As New BrileRio.Db

    Public ReadOnly QPAR_NON As Integer = 1
    Public ReadOnly QPAR_LAW As Integer = 65
    Public ReadOnly QPAR_DEB As Integer = 66
    Public ReadOnly QPAR_CUS As Integer = 67
    Public ReadOnly QPAR_YEL As Integer = 68
    Public ReadOnly QPAR_REX As Integer = 71
    Public ReadOnly QPAR_MIX As Integer = 73
    Public ReadOnly QPAR_JUS As Integer = 74
    Public ReadOnly QPAR_LOS As Integer = 76
    Public ReadOnly QPAR_DOM As Integer = 79
    Public ReadOnly QPAR_BOY As Integer = 80
    Public ReadOnly QPAR_ROL As Integer = 82
    Public ReadOnly QPAR_MOR As Integer = 83
    Public ReadOnly QPAR_BAD As Integer = 84
    Public ReadOnly QPAR_KYK As Integer = 87
    Public ReadOnly QPAR_XEN As Integer = 88
    Public ReadOnly QPAR_YEN As Integer = 89
    ''' <summary>
    ''' Synonym-table codes from 0 to 18, with 10 and 13 not defined here.
    ''' </summary>
    Public ReadOnly QSYN_NONE As Integer = 0
    Public ReadOnly QSYN_LANGUAGE As Integer = 1
    Public ReadOnly QSYN_TITLE As Integer = 2
    Public ReadOnly QSYN_RESIDENCE As Integer = 3
    Public ReadOnly QSYN_FORM As Integer = 4
    Public ReadOnly QSYN_PROFESSION As Integer = 5
    Public ReadOnly QSYN_CURRENCY As Integer = 6
    Public ReadOnly QSYN_COUNTRY As Integer = 7
    Public ReadOnly QSYN_NATIONALITY As Integer = 8
    Public ReadOnly QSYN_CITY As Integer = 9
    Public ReadOnly QSYN_GROUP As Integer = 11
    Public ReadOnly QSYN_RELATION As Integer = 12
    Public ReadOnly QSYN_DGROUP As Integer = 14
    Public ReadOnly QSYN_CATEGORY As Integer = 15
    Public ReadOnly QSYN_TASK As Integer = 16
    Public ReadOnly QSYN_TASKTIP As Integer = 17
    Public ReadOnly QSYN_BILCAT As Integer = 18
    ''' <summary>
    ''' Date bounds: day 1 of month 1 in 1754 through day 31 of month 12 in 9997; Dt2Date also turns
    ''' year 9999 into 9997, the same upper year.
    ''' </summary>
    Public ReadOnly DayStartOn As Integer = 1
    Public ReadOnly MonthStartOn As Integer = 1
    Public ReadOnly YearStartOn As Integer = 1754
    Public ReadOnly DayEndOn As Integer = 31
    Public ReadOnly MonthEndOn As Integer = 12
    Public ReadOnly YearEndOn As Integer = 9997
    ''' <summary>
    ''' In .NET custom date formats the slash stands for the current culture's date separator, so
    ''' the printed separator follows the culture.
    ''' </summary>
    Public Const FormatGridDate As String = "dd/MM/yyyy"
    ''' <summary>
    ''' Rights levels from 1 to 9, then 99 and 999; DogCanRead and DogCanRun share the value 3.
    ''' </summary>
    Public ReadOnly DogNoRights As Integer = 1
    Public ReadOnly DogCanBrowse As Integer = 2
    Public ReadOnly DogCanRead As Integer = 3
    Public ReadOnly DogCanRun As Integer = 3
    Public ReadOnly DogCanNew As Integer = 4
    Public ReadOnly DogCanModify As Integer = 5
    Public ReadOnly DogCanDelete As Integer = 6
    Public ReadOnly DogCanSetup As Integer = 7
    Public ReadOnly DogCanBulldozer As Integer = 8
    Public ReadOnly DogCanWipe As Integer = 9
    Public ReadOnly DogCanAll As Integer = 99
    Public ReadOnly DogIsSupervisor As Integer = 999
    ''' <summary>
    ''' Width of the key column in the lexicon, message and list-fields files: every key is padded
    ''' with spaces to this many characters, and the text starts right after it.
    ''' </summary>
    Public ReadOnly LexFileFirstColumnFormat As Integer = 80
    ''' <summary>
    ''' Base file names. The lexicon helpers add a dot and a culture name, for example Clilex.nl-BE,
    ''' and look in PathLex; CliListFields is a complete file name read from PathPgm.
    ''' </summary>
    Public Clilex As String = "Clilex"
    Public Climsg As String = "Climsg"
    Public CliListFields As String = "Clilistfields.txt"
    Public Clilist As String = "Clilist"
    Public ReadOnly AgeDescriptionMaxLen As Integer = 128
    ''' <summary>
    ''' Bill categories. QCAT_MIN and QCAT_MAX bound the real ones to 1..8, and 2 to 8 are the same
    ''' codes that AgeBillTitleSum and BilltypeQcat switch on.
    ''' </summary>
    Public ReadOnly QCAT_ANY As Integer = 0
    Public ReadOnly QCAT_NO As Integer = 1
    Public ReadOnly QCAT_FEE As Integer = 2
    Public ReadOnly QCAT_EXTCOSTC As Integer = 3
    Public ReadOnly QCAT_EXTCOST As Integer = 4
    Public ReadOnly QCAT_COSTS As Integer = 5
    Public ReadOnly QCAT_COSTT As Integer = 6
    Public ReadOnly QCAT_COSTO As Integer = 7
    Public ReadOnly QCAT_GOODS As Integer = 8
    Public ReadOnly QCAT_MIN As Integer = 1
    Public ReadOnly QCAT_MAX As Integer = 8
    ''' <summary>
    ''' Each DIARYTYPEREC value is the matching DIARYTYPE value plus one.
    ''' </summary>
    Public ReadOnly DIARYTYPEBUY As Integer = 1
    Public ReadOnly DIARYTYPESALE As Integer = 2
    Public ReadOnly DIARYTYPEFINANCIAL As Integer = 3
    Public ReadOnly DIARYTYPEMEMORIAL As Integer = 4
    Public ReadOnly DIARYTYPERECBUY As Integer = 2
    Public ReadOnly DIARYTYPERECSALE As Integer = 3
    Public ReadOnly DIARYTYPERECFINANCIAL As Integer = 4
    Public ReadOnly DIARYTYPERECMEMORIAL As Integer = 5
    Private disposedValue As Boolean
    ''' <summary>
    ''' Shared by every instance in the process: New fills them once from the web settings, and
    ''' GetConfigSettings answers from them once they are no longer empty.
    ''' </summary>
    Friend Shared useCustomCultureForAmountInput As String = ""
    Friend Shared customCultureDecimalSeparator As String = ""
    Friend Shared currencyGroupSeparator As String = ""
    Friend Shared numberDecimalSeparator As String = ""
    Friend Shared numberGroupSeparator As String = ""
    Friend Shared currencySymbol As String = ""
    ''' <summary>
    ''' Marker amount: qPay2Tex prints it as blanks instead of as a number.
    ''' </summary>
    Public Const QKILPAY As Decimal = -922337203685477D

    ''' <summary>
    ''' A Static local in an instance method exists once per instance, so each All object creates
    ''' the font once and then returns the same Font object on every call.
    ''' </summary>
    Public Function FontFixed() As System.Drawing.Font
        Static fontFixedPrr As System.Drawing.Font
        If fontFixedPrr Is Nothing Then
            fontFixedPrr = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        End If
        FontFixed = fontFixedPrr
    End Function
    ''' <summary>
    ''' Looks the label up through the QPICjargon procedure, passing the wanted language and the
    ''' system language from DcmQid; with wLanId 0 both are the system language. The tag goes
    ''' through Qnuc.qBufQuote before it is put between quotes. When no row comes back the tag
    ''' itself is returned, so callers always get a printable string.
    ''' </summary>
    Public Function qJargon(wJartag As String, Optional wLanId As Integer = 0) As String
        Dim t As DataRow
        Dim language As Integer = wLanId
        If language = 0 Then
            language = DcmQid.qid_language
        End If
        t = db.DbDataRow("exec QPICjargon " & language & "," & DcmQid.qid_language & ",'" & Qnuc.qBufQuote(wJartag) & "'")
        If t Is Nothing Then
            qJargon = wJartag
        Else
            qJargon = t("jar_text")
        End If
    End Function
    ''' <summary>
    ''' Starts from the Xfac_lin_hon label. Only for the fee category (the default 2) it appends the
    ''' performer tag, with the office tag and a slash in front of it when DcmQid.qid_forceoffice is
    ''' set. Any other category returns the bare label.
    ''' </summary>
    Public Function AgeBillTitle(wAgecl_office_off_tag As String, wAgecl_performer_per_tag As String, Optional wCatCode As Integer = 2) As String
        AgeBillTitle = qJargon("Xfac_lin_hon")

        If wCatCode = QCAT_FEE Then
            If DcmQid.qid_forceoffice Then
                AgeBillTitle = AgeBillTitle & wAgecl_office_off_tag & "/" & wAgecl_performer_per_tag
            Else
                AgeBillTitle = AgeBillTitle & wAgecl_performer_per_tag
            End If
        End If
    End Function
    ''' <summary>
    ''' Maps a category or summary-line code to its label: 2 to 8 follow the QCAT values, and 91 to
    ''' 98 are other bill lines. Code 95 and every code not listed give an empty string.
    ''' </summary>
    Public Function AgeBillTitleSum(wCatCode As Integer) As String
        AgeBillTitleSum = ""
        Select Case wCatCode
            Case 2
                AgeBillTitleSum = qJargon("Xfac_sum_hon")
            Case 3
                AgeBillTitleSum = qJargon("Xfac_lin_bel")
            Case 4
                AgeBillTitleSum = qJargon("Xfac_lin_onb")
            Case 5
                AgeBillTitleSum = qJargon("Xfac_lin_sec")
            Case 6
                AgeBillTitleSum = qJargon("Xfac_lin_ver")
            Case 7
                AgeBillTitleSum = qJargon("Xfac_lin_var")
            Case 8
                AgeBillTitleSum = qJargon("Xfac_lin_roc")
            Case 91
                AgeBillTitleSum = qJargon("Xfac_lin_kan")
            Case 92
                AgeBillTitleSum = qJargon("Xfac_vor_bel")
            Case 93
                AgeBillTitleSum = qJargon("Xfac_vor_onb")
            Case 94
                AgeBillTitleSum = qJargon("Xfac_lin_btw")
            Case 96
                AgeBillTitleSum = qJargon("Xfac_beg_bel")
            Case 97
                AgeBillTitleSum = qJargon("Xfac_beg_onb")
            Case 98
                AgeBillTitleSum = qJargon("Xfac_lin_der")
            Case 95
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' Joins staff to person on sta_person and matches the person tag; the result is whatever
    ''' db.DbInt32 yields when no staff row matches.
    ''' </summary>
    Public Function StaffIdFromPerson(wPertag As String) As Integer
        StaffIdFromPerson = db.DbInt32("SELECT sta_id FROM tstaff,tperson WHERE sta_person=per_id AND per_tag=" & db.QQ.SqlStr(wPertag))
    End Function ' StaffIdFromPerson
Public Function StaffBelongsToOffice(WstaffId As Integer, WofficeId As Integer, Optional Wtype As Integer = 0) As Boolean

    'staoff
    'staoff_staff	Int	
    'staoff_office 	int	
    'staoff_comments	Text	 (16)

    Dim Wqer As String
    ' Exclusive upper bound on sta_type: Wtype 0 allows types below 4, and any other Wtype allows
    ' types up to Wtype itself, e.g. Wtype 2 gives sta_type < 3.
    Dim Wtocod As Integer

    ' WTYPE voor definiteis van werkvorm / 0 = all 
    If Wtype = 0 Then
        Wtocod = 4
    Else
        Wtocod = Wtype + 1
    End If

    Wqer = "SELECT staoff_id FROM tstaoff,tstaff WHERE staoff_office = " & WofficeId.ToString & " AND staoff_staff=sta_id AND sta_type<" & Wtocod.ToString & " AND sta_id=" & WstaffId.ToString

    ' Only a staoff_id above 1 counts as membership; an id of 1 or less gives False.
    If Me.db.DbInt32(Wqer) > 1 Then StaffBelongsToOffice = True Else StaffBelongsToOffice = False

End Function ' Function StaffBelongsToOffice

    ' ==================================================================
    ' tstaff : types werknemers (mederwerker, freelancer, Vennoot)
    '        + deviseur, ...
    ' tdefcod : deviseur => tstaff=ww.  dus waar gezet hoe haar naam ...
    ' tstaran : in tdocwor
    ' tstaoff : toegwezen staff aan office
    ' qpos : ww
    ' staff : Vennoot, Secretaris
    '       : Persoon, (functie) werknemer, freelancer, deviseur, ...
    ' HIERARCHIE:
    '       + firm, vennootschap, company, stitching, office
    '       + staff, werknemer, 
    '       + single person, als het maar een werknemers is.

    Sub PathsSet()
        ' PathBas is filled first, so the getters below find it set and do not resolve it again.
        ' XstartupHowSet queries the database, so the connection settings must be in place before
        ' PathsSet runs.
        PathBas = PathBasGet()
        Drive = DriveGet()
        PathPgm = PathPgmGet()
        PathLex = PathLexGet()
        PathMat = PathMatGet()
        PathQer = PathQerGet()
        PathRep = PathRepGet()
        PathImp = PathImpGet()
        PathTmp = PathTmpGet()
        PathHot = PathHotGet()
        XstartupHowSet()
        PathDoc = PathDocGet()
        PathHome = PathHomeGet()
    End Sub
    Function PcNameGet() As String
        Return My.Computer.Name
    End Function

    ''' <summary>
    ''' Registry.GetValue returns the default NIHIL when the key exists but has no such value, and
    ''' Nothing when the key itself is missing. Only the second case tries the Wow6432Node view that
    ''' 32-bit installs use on 64-bit Windows. The result is upper-cased, or empty when nothing was
    ''' found.
    ''' </summary>
    Function PathBasFromRegistry() As String

        Dim wq As String

        wq = Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\cli32", "patbas", "NIHIL")
        If wq Is Nothing Then wq = Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\cli32", "patbas", "NIHIL")
        If wq Is Nothing Then wq = "NIHIL"
        If wq = "NIHIL" Then PathBasFromRegistry = "" Else PathBasFromRegistry = wq.ToUpper

    End Function ' Function PathBasFromRegistry

    ''' <summary>
    ''' Always ends with a folder that has a trailing backslash. Trace: a registry value C:\CLI\
    ''' contains \CLI, so PGM is added to give C:\CLI\PGM. That ends with \CLI\PGM, and cutting the
    ''' last three characters returns C:\CLI\. Without a registry value the startup folder is used,
    ''' which must itself end in \CLI\PGM.
    ''' </summary>
    Function PathBasGet() As String

        ' Geef basis path munt van cli32 daarbij inclsief de trailing "\"

        PathBasGet = PathBasFromRegistry()
        If PathBasGet = "" Then
            PathBasGet = System.Windows.Forms.Application.StartupPath.ToUpper
        ElseIf PathBasGet.Contains("\CLI") Then
            PathBasGet &= "PGM"
        End If

        If PathBasGet.EndsWith("\CLI\PGM") Then

            ' Drops PGM but keeps the backslash in front of it.
            PathBasGet = PathBasGet.Substring(0, PathBasGet.Length - 3)
            Exit Function

        ElseIf PathBasGet.IndexOf("\$") > 0 Then

            ' De -bin directory
            ' Localiseerd de CLI-directory
            PathBasGet = "C:\CLI\"
            Exit Function

        End If

        ' Any other layout shows a critical message and still falls back to C:\CLI\, so callers
        ' always receive a path.
        MsgBox("PathBasGet :" & vbCrLf & "CLI Path not found." & vbCrLf & _
               "Startup Path = " & PathBasGet & vbCrLf & _
               "Close program." _
               , vbCritical Or vbOKOnly _
               )
        PathBasGet = "C:\CLI\"

    End Function ' Function PathBasGet

    ''' <summary>
    ''' Root of the base path, e.g. C:\ for C:\CLI\.
    ''' </summary>
    Function DriveGet() As String
        If PathBas = "" Then PathBas = PathBasGet()
        DriveGet = IO.Path.GetPathRoot(PathBas)
    End Function

    ''' <summary>
    ''' Each of these getters fills PathBas on demand, so it can be called before PathsSet.
    ''' </summary>
    Function PathPgmGet() As String
        If PathBas = "" Then PathBas = PathBasGet()
        PathPgmGet = PathBas & "PGM\"
    End Function ' Function PathPgmGet

    Function PathMatGet() As String
        If PathBas = "" Then PathBas = PathBasGet()
        PathMatGet = PathBas & "MAT\"
    End Function ' Function PathMatGet

    Function PathImpGet() As String
        If PathBas = "" Then PathBas = PathBasGet()
        PathImpGet = PathBas & "IMPORT\"
    End Function ' Function PathImpGet

    Function PathLexGet() As String
        If PathBas = "" Then PathBas = PathBasGet()
        PathLexGet = PathBas & "LEX\"
    End Function ' Function PathLexGet

    Function PathQerGet() As String
        If PathBas = "" Then PathBas = PathBasGet()
        PathQerGet = PathBas & "QER\"
    End Function ' Function PathQerGet

    Function PathRepGet() As String
        If PathBas = "" Then PathBas = PathBasGet()
        PathRepGet = PathBas & "REP\"
    End Function ' Function PathRepGet

    ''' <summary>
    ''' Per-machine subfolder: with base C:\CLI\ and PcName PC01 this yields C:\CLI\TMP\PC01\.
    ''' PcName is looked up once and then reused.
    ''' </summary>
    Function PathTmpGet() As String
        If PcName = "" Then PcName = PcNameGet()
        If PathBas = "" Then PathBas = PathBasGet()
        PathTmpGet = PathBas & "TMP\" & PcName & "\"
    End Function ' Function PathTmpGet

    ''' <summary>
    ''' Same per-machine layout as the TMP folder, under HOT.
    ''' </summary>
    Function PathHotGet() As String
        If PcName = "" Then PcName = PcNameGet()
        If PathBas = "" Then PathBas = PathBasGet()
        PathHotGet = PathBas & "HOT\" & PcName & "\"
    End Function ' Function PathHotGet

    ''' <summary>
    ''' Full name of the startup settings file that StartupGetParam reads, inside the per-machine
    ''' HOT folder.
    ''' </summary>
    Function XstartupHowGetFullname() As String
        If PathHot = "" Then PathHot = PathHotGet()
        XstartupHowGetFullname = PathHot & "Xstartup.how"
    End Function ' Function XstartupHowGetFullname

    ' PC dependent PATHS : TMP, HOT, DOC, (HOME)
    ' TMP   : Tmp is for cpy- and print files 
    ' HOT   : Post it.
    ' DOC   : Blueprint files.
    ' HOME  : Machine dependent user option data. Not users dos dependent.

    Function PathHomeGet() As String
        ' Per-user application data folder from My, with a trailing backslash added.
        PathHomeGet = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\"
    End Function ' Function PathHomeGet
    ''' <summary>
    ''' CommonDskdoc is used only when it is exactly a drive letter and a colon, e.g. D: gives
    ''' D:\ALL\; anything else gives M:\ALL\.
    ''' </summary>
    Function PathDocGet() As String
        If CommonDskdoc <> "" _
        AndAlso CommonDskdoc.Length = 2 _
        AndAlso CommonDskdoc.IndexOf(":") = 1 Then
            PathDocGet = CommonDskdoc & "\ALL\"
        Else
            PathDocGet = "M:\ALL\"
        End If
    End Function ' Function PathDocGet

    ''' <summary>
    ''' Session-backed. Outside a web request HttpContext.Current is Nothing, so the access throws:
    ''' the getter then answers ? and the setter silently does nothing. The next three properties
    ''' follow the same pattern, with Nothing and an empty string as their fallbacks.
    ''' </summary>
    Property UserNameLower As String
        Get
            Try
                UserNameLower = HttpContext.Current.Session("UserNameLower")
            Catch ex As System.Exception
                UserNameLower = "?"
            End Try
        End Get
        Set(value As String)
            Try
                HttpContext.Current.Session("UserNameLower") = value
            Catch ex As System.Exception
                Return
            End Try
        End Set
    End Property
    Property UserNameUpper As String
        Get
            Try
                UserNameUpper = HttpContext.Current.Session("UserNameUpper")
            Catch ex As System.Exception
                UserNameUpper = "?"
            End Try
        End Get
        Set(value As String)
            Try
                HttpContext.Current.Session("UserNameUpper") = value
            Catch ex As System.Exception
                Return
            End Try
        End Set
    End Property
    Property UserStafDataSet As DataTable
        Get
            Try
                UserStafDataSet = HttpContext.Current.Session("UserStafDataSet")
            Catch ex As System.Exception
                UserStafDataSet = Nothing
            End Try

        End Get
        Set(value As DataTable)
            Try
                HttpContext.Current.Session("UserStafDataSet") = value
            Catch ex As System.Exception
                Return
            End Try

        End Set
    End Property
    Property CultureName As String
        Get
            Try
                CultureName = HttpContext.Current.Session("CultureName")
            Catch ex As System.Exception
                CultureName = ""
            End Try
        End Get
        Set(value As String)
            Try
                HttpContext.Current.Session("CultureName") = value
            Catch ex As System.Exception
                Return
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 on success, 2 when a named web user has no staff row, and 99 on any uncaught
    ''' exception. The connection settings and the three definition collections are replaced only
    ''' when the table collection is missing or empty. That same flag decides whether the dictionary
    ''' and DcmQid are loaded again, so a second call reuses what the first one built.
    ''' </summary>
    Function Initialization(dbServer As String _
        , dbName As String _
        , dbUser As String _
        , dbPwd As String _
        , Optional username As String = "" _
        , Optional isWeb As Boolean = True _
        , Optional isEuroAccounting As Boolean = True _
    ) As Integer
        Try
            Dim doDictionaryLoad As Boolean = False
            ' Both branches do the same work; they differ only in whether the collection object
            ' exists yet.
            If DefinitionsDcm.TDcollection Is Nothing Then
                doDictionaryLoad = True
                BrileRio.DbConn.DbServername = dbServer
                BrileRio.DbConn.DbDatabasename = dbName
                BrileRio.DbConn.DbUsername = dbUser
                BrileRio.DbConn.DbPassword = dbPwd
                DefinitionsDcm.TDcollection = New TablesDefinitionCollection()
                DefinitionsDcm.CDcollection = New ColumnsDefinitionCollection()
                DefinitionsDcm.BDcollection = New BrowsersDefinitionCollection()
            ElseIf DefinitionsDcm.TDcollection.Count = 0 Then
                doDictionaryLoad = True
                BrileRio.DbConn.DbServername = dbServer
                BrileRio.DbConn.DbDatabasename = dbName
                BrileRio.DbConn.DbUsername = dbUser
                BrileRio.DbConn.DbPassword = dbPwd
                DefinitionsDcm.TDcollection = New TablesDefinitionCollection()
                DefinitionsDcm.CDcollection = New ColumnsDefinitionCollection()
                DefinitionsDcm.BDcollection = New BrowsersDefinitionCollection()
            End If
            ' Web mode resolves the user: a name other than empty or ? is stored in lower and
            ' upper case in the session. Otherwise both become ? and the dictionary loads in
            ' nl-NL.
            If isWeb Then
                Try
                    If username <> "" And username <> "?" Then
                        UserNameLower = username.ToLower
                        UserNameUpper = UserNameLower.ToUpper
                    Else
                        UserNameLower = "?"
                        UserNameUpper = "?"
                    End If
                Catch ex As System.Exception
                End Try
                If UserNameUpper = "?" Then
                    Try
                        If doDictionaryLoad Then
                            DefinitionsDcm.DefinitionsLoad("nl-NL")
                        End If
                    Catch ex As Exception
                    End Try
                Else
                    ' Staff and person row for the user. Its sta_language sets the session
                    ' culture, which then drives the dictionary language and the lexicon files.
                    UserStafDataSet = db.DbDataTable("SELECT * FROM tstaff,tperson WHERE sta_person=per_id AND per_tag=" & db.QQ.SqlStr(UserNameUpper))
                    If UserStafDataSet Is Nothing Then
                        Return 2
                    ElseIf UserStafDataSet.Rows.Count = 0 Then
                        Return 2
                    Else
                        ' sta_language is a language id, so LanguageIdGetCultureName maps it, e.g.
                        ' 3 gives fr.
                        CultureName = LanguageIdGetCultureName(UserStafDataSet.Rows(0)("sta_language"))
                        Try
                            If doDictionaryLoad Then
                                DefinitionsDcm.DefinitionsLoad(CultureName)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Else
                Try
                    If doDictionaryLoad Then
                        DefinitionsDcm.DefinitionsLoad("nl-NL")
                    End If
                Catch ex As Exception
                End Try
            End If
            ' Finds the placeholder dossier: tag NIHIL first, then tag 0. When the tag 0 lookup
            ' yields an id above 1 its tag is recorded; otherwise the id becomes 1.
            NihilDossierId = db.DbInt32("Select dos_id From tdossier Where dos_tag='NIHIL'")
            If NihilDossierId = 0 Then
                NihilDossierId = db.DbInt32("Select dos_id From tdossier Where dos_tag='0'")
                If NihilDossierId > 1 Then
                    NihilDossierTag = "0"
                Else
                    NihilDossierId = 1
                End If
            End If
            ' Euro mode looks up a country whose tag starts with EUROP and the EUR currency.
            ' Otherwise both come from the country of the first tqid row above id 1.
            If isEuroAccounting Then
                jEUROPA = db.DbInt32("Select TOP 1 cou_id From tcountry Where cou_tag like 'EUROP%'")
                jEUR = db.DbInt32("Select cur_id From tcurrency Where cur_tag='EUR'")
            Else
                jEUROPA = db.DbInt32("Select TOP 1 cou_id From tcountry Where cou_id = (Select TOP 1 qid_country FROM tqid WHERE qid_id >1)")
                jEUR = db.DbInt32("Select cou_currency From tcountry Where cou_id = (Select TOP 1 qid_country FROM tqid WHERE qid_id >1)")
            End If

            ' Currency of the newest tqid row, that is the highest qid_id above 1.
            jCUR = db.DbInt32("SELECT TOP 1 qid_currency FROM tqid WHERE qid_id > 1 ORDER BY qid_id DESC")
            Try
                If doDictionaryLoad Then
                    ' The tqid record is loaded with key 2. XstartupHowSet then stores the newest
                    ' tqid language in LivingLewkid and LivingLexkid.
                    DcmQid = New Dcm_tqid(Nothing, 2)
                    XstartupHowSet()
                Else
                    Try
                        If DcmQid Is Nothing Then
                            DcmQid = New Dcm_tqid(Nothing, 2)
                        End If
                    Catch ex As System.Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            Return 0
        Catch ex As Exception
            Return 99
        End Try
    End Function 'Initialization
    Sub ServerDatabaseSet()
        Return
    End Sub

    ''' <summary>
    ''' Lines have the form Name=value, with the value optionally quoted. Trace for wParam Server
    ''' and a line Server="X1" followed by CrLf: InStr finds the S, the next CrLf ends the slice,
    ''' Server= is removed and the quotes are dropped, giving X1. The search takes the first
    ''' occurrence of the text anywhere in the file. A parameter on a last line without CrLf returns
    ''' an empty string. The text is cached per instance after the first non-empty read, so an empty
    ''' or missing file is read again on each call.
    ''' </summary>
    Public Function StartupGetParam(wParam As String) As String
        ' --- Read Startup parameter from Xstartup.how file
        ' Nota. the Startup parameter where setup at installation time.
        '       The groups are: CBasic, Server, Hardware
        '       parameters are entered to file / WIPED / SETUP

        Static wStartupHow As String = ""
        Dim li, lf As Integer

        If AllGlobal.XstartupHowFullname = "" Then XstartupHowFullname = XstartupHowGetFullname()
        If wStartupHow = "" Then wStartupHow = FileGetText(AllGlobal.XstartupHowFullname)
        If wStartupHow = "" Then Return ""

        li = InStr(1, wStartupHow, wParam)
        If li = 0 Then Return ""

        lf = InStr(li, wStartupHow, vbCrLf)
        If lf = 0 Then Return ""

        Return Replace(Replace(Mid(wStartupHow, li, lf - li), wParam & "=", ""), ControlChars.Quote, "")

    End Function ' Function StartupGetParam
    ''' <summary>
    ''' Stores the lan_code of the newest tqid row's language in both LivingLewkid and LivingLexkid.
    ''' It reads Rows(0) directly, so the query must return a row or an exception follows.
    ''' </summary>
    Sub XstartupHowSet()

        Dim languageTable As New DataTable

        languageTable = db.DbDataTable("SELECT * FROM tlanguage WHERE lan_id in (SELECT TOP 1 qid_language FROM tqid ORDER BY qid_id DESC)")
        LivingLewkid = languageTable.Rows(0)("lan_code")
        LivingLexkid = languageTable.Rows(0)("lan_code")

    End Sub ' Sub XstartupHowSet

    ''' <summary>
    ''' wDogRight is used as a tdog column name, so it is accepted only when it consists of ASCII
    ''' letters, digits and underscores; anything else, or Nothing, returns 0 without a query. The
    ''' row read is the rights record named by sta_riddog of the logged-on staff row, so
    ''' Initialization must have filled UserStafDataSet with at least one row.
    ''' </summary>
    Function ProgramRights(wDogRight As String) As Integer

        Dim wrk As String

        If wDogRight Is Nothing OrElse Not Regex.IsMatch(wDogRight, "^[A-Za-z0-9_]+$") Then Return 0

        wrk = "SELECT " & wDogRight & " FROM tdog WHERE dog_id=" & UserStafDataSet.Rows(0)("sta_riddog").ToString
        ProgramRights = db.DbInt32(wrk)

    End Function ' Function ProgramRights

    Function UserNameGet() As String

        If TypeOf My.User.CurrentPrincipal Is  _
           System.Security.Principal.WindowsPrincipal Then
            Return Split(My.User.Name, "\")(1)
        Else
            Return My.User.Name
        End If

    End Function 'UserNameGet

    ''' <summary>
    ''' A missing file gives an empty string. FileShare.ReadWrite allows reading a file that another
    ''' process holds open for writing. The reader takes the encoding from a byte order mark and
    ''' reads UTF-8 when there is none.
    ''' </summary>
    Function FileGetText(wFullName As String _
                     , Optional NoMessage As Boolean = False _
                     ) As String

        Dim wtex As String = ""

        If Not IO.File.Exists(wFullName) Then Return wtex
        Dim fs As System.IO.FileStream
        fs = File.Open(wFullName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim sr As StreamReader = New StreamReader(fs, True)
        wtex = sr.ReadToEnd
        sr.Close()
        fs.Close()
        Return wtex
    End Function 'FileGetText
    ''' <summary>
    ''' Overwrites the file using Encoding.Default. Any failure, such as a missing folder, shows a
    ''' message box instead of raising.
    ''' </summary>
    Sub FilePutText(wFullName As String _
                    , wText As String _
    )

        Try

        Dim sw As StreamWriter
        sw = New StreamWriter(wFullName, False, Encoding.[Default])
        sw.Write(wText)
        sw.Close()

        Catch ex As Exception

            MsgBox("$ (FilePutText) File " & wFullName & " is not created", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly)
            Return

        End Try

    End Sub ' Sub FilePutText

    ''' <summary>
    ''' Counts up from 1 and returns the first PathTmp name not yet taken: with tmp1.pdf and
    ''' tmp2.pdf present and xExtension .pdf, the result is PathTmp plus tmp3.pdf. The extension
    ''' must include its dot.
    ''' </summary>
    Function FileGetTempFilename(Optional xExtension As String = "") As String

        Dim Wcnt As Integer = 0
        Dim Wfylnam As String = ""

        Do

            Wcnt = Wcnt + 1
            Wfylnam = String.Format("{0}tmp{1}{2}", PathTmp, Wcnt.ToString, xExtension)

        Loop While qFile.qFileExist(Wfylnam)

        Return Wfylnam

    End Function ' Function FileGetTempFilename
    ''' <summary>
    ''' Reads the whole file as code page 1252 text; a missing file gives an empty string.
    ''' </summary>
    Function FileGetContent(fileName As String) As String
        If Not System.IO.File.Exists(fileName) Then
            Return ""
        End If

        Dim stream As System.IO.FileStream = File.Open(fileName, System.IO.FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim reader As System.IO.StreamReader = New StreamReader(stream, Encoding.GetEncoding(1252))
        Dim cont = reader.ReadToEnd()
        reader.Close()
        stream.Close()
        Return cont
    End Function
    Function FileGetUTF8(fileName As String) As String
        If Not System.IO.File.Exists(fileName) Then
            Return ""
        End If

        Dim stream As System.IO.FileStream = File.Open(fileName, System.IO.FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim reader As System.IO.StreamReader = New StreamReader(stream, Encoding.UTF8)
        Dim cont = reader.ReadToEnd()
        reader.Close()
        stream.Close()
        Return cont
    End Function
    Sub FilePutContent(Wfylnam As String, Wtexbuf As String _
                       , Optional DoAppend As Boolean = False)
        ' Writes in code page 1252, the encoding FileGetContent reads, so the text round-trips.
        ' DoAppend adds to an existing file instead of replacing it.
        Dim sw As New StreamWriter(Wfylnam, DoAppend, Encoding.GetEncoding(1252))
        sw.Write(Wtexbuf)
        sw.Close()
    End Sub
    Sub FilePutUTF8(Wfylnam As String, Wtexbuf As String)
        ' Encoding.UTF8 makes the writer put a byte order mark at the start of the file.
        Dim sw As New StreamWriter(Wfylnam, False, Encoding.UTF8)
        sw.Write(Wtexbuf)
        sw.Close()
    End Sub

    ''' <summary>
    ''' Accepts only ids 2 to 11, the ids LanguageIdGetCultureName knows. The default argument 1 is
    ''' outside that range, so it falls through to the system language from DcmQid and, if that is
    ''' also outside the range, to 2.
    ''' </summary>
    Public Function LanIdDefault(Optional lanId As Integer = 1) As Integer

        If lanId > 1 And lanId < 12 Then
            Return lanId
        ElseIf DcmQid.qid_language > 1 And DcmQid.qid_language < 12 Then
            Return DcmQid.qid_language
        End If
        Return 2 'english

    End Function ' Function LanIdDefault

    ''' <summary>
    ''' Language codes are the language ids minus two: code 1 and id 3 both give fr, and code 9 and
    ''' id 11 both give nl-NL. Code 0 and any unknown code keep nl-BE.
    ''' </summary>
    Function LanguageCodeGetCultureName(languageCode As Integer) As String

        LanguageCodeGetCultureName = "nl-BE"

        Select Case languageCode

            Case 0  ' 0 Nederlands-belgisch

            Case 1  ' 1     Frans

                LanguageCodeGetCultureName = "fr"

            Case 2  ' 2 Engels
                LanguageCodeGetCultureName = "en"

            Case 3  ' 3     Duits

                LanguageCodeGetCultureName = "de"

            Case 4  ' 4     Spaans

                LanguageCodeGetCultureName = "es"

            Case 5  ' 5     Italiaans

                LanguageCodeGetCultureName = "it"

            Case 6  ' 6     Portugees

                LanguageCodeGetCultureName = "pt"

            Case 7  ' 7     Deens

                LanguageCodeGetCultureName = "da"

            Case 8  ' 8     Russisch

                LanguageCodeGetCultureName = "ru"


            Case 9 ' 9 Nederlands/Nederland

                LanguageCodeGetCultureName = "nl-NL"

        End Select

    End Function

    Function LanguageIdGetCultureName(languageId As Integer) As String

        Select Case languageId
            Case 2  ' Nederlands-belgisch
                LanguageIdGetCultureName = "nl-BE"
            Case 3  ' Frans
                LanguageIdGetCultureName = "fr"
            Case 4  ' Engels
                LanguageIdGetCultureName = "en"
            Case 5  ' Duits
                LanguageIdGetCultureName = "de"
            Case 6  ' Spaans
                LanguageIdGetCultureName = "es"
            Case 7  ' Italiaans
                LanguageIdGetCultureName = "it"
            Case 8  ' Portugees
                LanguageIdGetCultureName = "pt"
            Case 9  ' Deens
                LanguageIdGetCultureName = "da"
            Case 10 ' Russisch
                LanguageIdGetCultureName = "ru"
            Case 11 ' Nederlands/Nederland
                LanguageIdGetCultureName = "nl-NL"
            Case Else
                LanguageIdGetCultureName = "nl-BE"
        End Select

    End Function ' Function LanguageIdGetCultureName

    Function LexFileItemGet(wfieldname As String, Optional wCultureName As String = "") As String

        ' Static locals live per All instance and are set only on the first call, from PathLex and
        ' CultureName as they stand then; later calls change the name only through the check
        ' below.
        Static lexFileName As String = PathLex & Clilex & "." & CultureName
        Static lexText As String = ""
        Dim item As String
        Dim cultureToUse As String
        Dim startPos, endPos As Integer

        item = ""
        cultureToUse = ""
        If wCultureName <> "" Then
            cultureToUse = wCultureName
        Else
            cultureToUse = CultureName
        End If

        ' When the culture changes the cached text is dropped. A missing culture file falls back
        ' to Clilex.nl-BE, on the first call too.
        If Not lexFileName.EndsWith("." & cultureToUse) OrElse Not IO.File.Exists(lexFileName) Then
            lexFileName = PathLex & Clilex & "." & cultureToUse
            If Not IO.File.Exists(lexFileName) Then
                lexFileName = PathLex & Clilex & ".nl-BE"
            End If
            lexText = ""
        End If

        ' The file is read once per culture and kept. A missing or empty file leaves lexText
        ' empty, so the next call reads it again.
        If lexText = "" Then lexText = FileGetText(lexFileName)

        ' Entry layout: the key is padded with spaces to LexFileFirstColumnFormat (80) columns and
        ' the text follows on the same line. A line whose first character is a space continues the
        ' entry, and its text also starts at column 80; the entry on the file's last line ends there.
        ' Keys longer than 80 characters are cut to 80 before the search.
        startPos = lexText.IndexOf(Left(wfieldname & Space(LexFileFirstColumnFormat), LexFileFirstColumnFormat))
        ' An unknown key returns an empty string, while a key whose text is empty returns <?key>,
        ' so callers can tell the two cases apart.
        If startPos = -1 Then Return ""

        ' Example: a key found at index 100 has its text from 180 up to the next CrLf. A following
        ' line that starts with a space at endPos+2 adds its text from endPos+2+80, joined with
        ' CrLf.
        startPos = startPos + LexFileFirstColumnFormat
        endPos = lexText.IndexOf(vbCrLf, startPos)
        item = lexText.Substring(startPos, endPos - startPos)
        Do While endPos + 2 < lexText.Length AndAlso lexText.Substring(endPos + 2, 1) = " "
            startPos = endPos + 2 + LexFileFirstColumnFormat
            endPos = lexText.IndexOf(vbCrLf, startPos)
            item = item & vbCrLf & lexText.Substring(startPos, endPos - startPos)
        Loop

        If item = "" Then Return "<?" & wfieldname & ">"
        Return item

    End Function ' Function LexFileItemGet

    Function MsgFileItemGet(wfieldname As String, Optional wCultureName As String = "", Optional lexPath As String = "") As String

        ' A non-empty lexPath replaces the shared PathLex for every later lookup, not only for
        ' this call.
        If lexPath <> "" Then PathLex = lexPath

        Dim cultureToUse As String = ""
        If wCultureName <> "" Then
            cultureToUse = wCultureName
        Else
            cultureToUse = CultureName
        End If

        ' Set once per instance on the first call, with that call's culture.
        Static msgFileName As String = PathLex & Climsg & "." & cultureToUse
        Static msgText As String = ""
        Dim item As String
        Dim startPos, endPos As Integer

        item = ""
        ' The cache is reset when the culture differs or the cached file is gone; a missing
        ' culture file falls back to Climsg.nl-BE.
        If Not msgFileName.EndsWith("." & cultureToUse) OrElse Not IO.File.Exists(msgFileName) Then
            msgFileName = PathLex & Climsg & "." & cultureToUse
            If Not IO.File.Exists(msgFileName) Then
                msgFileName = PathLex & Climsg & ".nl-BE"
            End If
            msgText = ""
        End If

        If msgText = "" Then
            ' When the cached name does not lie under the current PathLex, PathLex is put in front
            ' of it before reading.
            If Not msgFileName.ToLower.Contains(PathLex.ToLower) Then
                msgText = FileGetText(PathLex & msgFileName)
            Else
                msgText = FileGetText(msgFileName)
            End If
        End If

        ' Same fixed-column layout and continuation rules as LexFileItemGet, including an empty
        ' string for an unknown key and <?key> for empty text.
        startPos = msgText.IndexOf(Left(wfieldname & Space(LexFileFirstColumnFormat), LexFileFirstColumnFormat))
        If startPos = -1 Then Return ""

        startPos = startPos + LexFileFirstColumnFormat
        endPos = msgText.IndexOf(vbCrLf, startPos)
        item = msgText.Substring(startPos, endPos - startPos)
        Do While endPos + 2 < msgText.Length AndAlso msgText.Substring(endPos + 2, 1) = " "
            startPos = endPos + 2 + LexFileFirstColumnFormat
            endPos = msgText.IndexOf(vbCrLf, startPos)
            item = item & vbCrLf & msgText.Substring(startPos, endPos - startPos)
        Loop

        If item = "" Then Return "<?" & wfieldname & ">"
        Return item

    End Function ' Function MsgFileItemGet

    Function LexFileMsgGet(MessageNumber As Integer, Optional wCultureName As String = "", Optional lexPath As String = "") As String
        ' Message keys are msg plus the number padded to six digits: 42 gives msg000042. Right
        ' keeps only the last six digits, so 1234567 gives msg234567.
        Return MsgFileItemGet("msg" & Right("000000" & MessageNumber.ToString, 6), wCultureName, lexPath)
    End Function ' Function LexFileMsgGet

    ''' <summary>
    ''' Reads Clilistfields.txt from PathPgm once per instance and never reloads it; each entry is a
    ''' single line, with no continuation lines. A missing or empty file, or an unknown key, gives
    ''' an empty string.
    ''' </summary>
    Function QueryFileListNameGet(wFieldname As Object) As String

        Static listFieldsFileName As String = PathPgm & CliListFields
        Static listFieldsText As String = ""
        Dim startPos, endPos As Integer

        If listFieldsText = "" Then listFieldsText = FileGetText(listFieldsFileName)
        If listFieldsText = "" Then Return listFieldsText

        startPos = listFieldsText.IndexOf(Left(wFieldname & Space(LexFileFirstColumnFormat), LexFileFirstColumnFormat))
        If startPos = -1 Then Return ""

        startPos = startPos + LexFileFirstColumnFormat
        endPos = listFieldsText.IndexOf(vbCrLf, startPos)
        Return listFieldsText.Substring(startPos, endPos - startPos)

    End Function ' Function QueryFileListNameGet

    ''' <summary>
    ''' Lists are sections that start with a form feed directly followed by the list name. The name
    ''' line is skipped, and the text up to the next form feed is returned without the CrLf in front
    ''' of it. Example: FF LISTA CrLf a CrLf b CrLf FF gives a CrLf b. An unknown list gives
    ''' Nothing; a missing or empty file gives an empty string.
    ''' </summary>
    Function QueryFileListNameExists(wListName As String, Optional wCultureName As String = "") As String

        Static listFileName As String = PathLex & Clilist & "." & CultureName
        Static listText As String = ""
        Dim cultureToUse As String
        Dim listStart, textStart, textEnd As Integer

        cultureToUse = ""
        If wCultureName <> "" Then
            cultureToUse = wCultureName
        Else
            cultureToUse = CultureName
        End If

        ' Unlike the lexicon lookups, the cache here is dropped only when the culture changes, not
        ' when the file disappears.
        If Not listFileName.EndsWith("." & cultureToUse) Then
            listFileName = PathLex & Clilist & "." & cultureToUse
            If Not IO.File.Exists(listFileName) Then
                listFileName = PathLex & Clilist & ".nl-BE"
            End If
            listText = ""
        End If

        If listText = "" Then listText = FileGetText(listFileName)
        If listText = "" Then Return listText

        listStart = listText.IndexOf(vbFormFeed & wListName)
        If listStart = -1 Then Return Nothing

        listStart = listStart + 1
        textStart = listStart
        For lineCount As Integer = 1 To 1
            textStart = listText.IndexOf(vbCrLf, textStart) + Len(vbCrLf)
        Next
        ' Minus 2 drops the CrLf that ends the last line before the next form feed; the search
        ' expects a form feed after every list.
        textEnd = listText.IndexOf(vbFormFeed, textStart) - 2
        Return listText.Substring(textStart, textEnd - textStart)

    End Function ' Function QueryFileListNameExists

    ''' <summary>
    ''' Builds an INSERT from the hashtable entries whose key starts with the column prefix
    ''' idFieldName, skipping the prefix plus id. Example: prefix add_ with entries add_id=7,
    ''' add_city=5 and add_street='Main' gives insert into taddress ( add_city, add_street ) values(
    ''' 5, 'Main'). Columns come in Hashtable order, which is not defined. With no matching key the
    ''' statement inserts DEFAULT VALUES.
    ''' </summary>
    Function QueryToInsert(Whaz As Hashtable, idFieldName As String, tableName As String) As String

        Dim columns As String = ""
        Dim values As String = ""
        Dim idColumn As String = idFieldName & "id"
        Dim query As String

        For Each entry As DictionaryEntry In Whaz
            Dim key As String = entry.Key
            If key.StartsWith(idFieldName) AndAlso key <> idColumn Then
                Dim value As Object = entry.Value
                If TypeOf value Is String Then
                    ' A string value is quoted and keeps its commas. Values that are not strings go
                    ' in as their text under the current culture, with a decimal comma made a dot.
                    value = db.QQ.SqlStr(value)
                Else
                    value = SqlCurStr(CStr(value))
                End If
                columns &= entry.Key & ", "
                values &= value & ", "
            End If
        Next

        query = "insert into " & tableName
        If columns.Length <> 0 Then
            ' The trailing comma and space are cut from both lists.
            query = query & " ( " & columns.Substring(0, columns.Length - 2) & " ) values( " & values.Substring(0, values.Length - 2) & ")"
        Else
            query &= " DEFAULT VALUES"
        End If
        Return query

    End Function ' Function QueryToInsert

    ''' <summary>
    ''' True when the column definition from DefinitionsDcm has control 15; the next two functions
    ''' test 6 and 7 the same way.
    ''' </summary>
    Function CliIntBitExists(wFieldName As String) As Boolean
        If DefinitionsDcm.CDget(wFieldName, False).control = 15 Then Return True
        Return False
    End Function

    Function CliIntDateExists(wFieldName As String) As Boolean
        If DefinitionsDcm.CDget(wFieldName, False).control = 6 Then Return True
        Return False
    End Function

    Function CliIntTimeExists(wFieldName As String) As Boolean
        If DefinitionsDcm.CDget(wFieldName, False).control = 7 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Month to quarter, e.g. month 5 gives 2.
    ''' </summary>
    Function DateTrimester(wDate As Date) As Integer
        Select Case wDate.Month
            Case 1, 2, 3
                DateTrimester = 1
            Case 4, 5, 6
                DateTrimester = 2
            Case 7, 8, 9
                DateTrimester = 3
            Case 10, 11, 12
                DateTrimester = 4
        End Select
    End Function ' Function DateTrimester

    ''' <summary>
    ''' Weekday with Monday first numbers Monday 1 to Sunday 7, so 8 minus it is the number of days
    ''' to the next Monday. Saturday (6) moves 2 days and Sunday (7) moves 1; Monday to Friday give
    ''' 3 or more and stay put. The time of day is kept.
    ''' </summary>
    Function SkipWeekend(Wdate As Date) As Date
        Dim daysToMonday As Integer = 8 - Weekday(Wdate, FirstDayOfWeek.Monday)
        If daysToMonday < 3 Then Return DateAdd("d", daysToMonday, Wdate)
        Return Wdate
    End Function ' Function SkipWeekend

    ''' <summary>
    ''' Encodes the date as the digits yyyyMMdd: year times 10000 plus month times 100 plus day. The
    ''' value 19000101 maps to 0, and Dt2Date turns 0 into DateStartOn.
    ''' </summary>
    Function Date2Dt(wDate As Date) As Integer
        Dim dateText As String = Right("0000" & wDate.Year.ToString, 4) & Right("00" & wDate.Month.ToString, 2) & Right("00" & wDate.Day.ToString, 2)
        If dateText = "19000101" Then Return 0
        Return Convert.ToInt32(dateText)
    End Function ' Function Date2Dt

    ''' <summary>
    ''' HHmmss as an Integer without a leading zero on the hour: 9:05:07 gives 90507 and 0:00:05
    ''' gives 5.
    ''' </summary>
    Function Date2t(wDate As Date) As Integer
        Return CInt(Hour(wDate) & Minute(wDate).ToString("00") & Second(wDate).ToString("00"))
    End Function ' Function Date2t

    ''' <summary>
    ''' Accepts yyyyMMdd (8 digits) or yyMMdd (6 digits); anything else, including 0 and negatives,
    ''' takes the date of DateStartOn. A six-digit year above 30 lands in the 1900s (85 gives 1985),
    ''' and 30 or below in the 2000s (07 gives 2007). An impossible month or day makes the Date
    ''' constructor throw.
    ''' </summary>
    Function Dt2Date(Wdt As Integer, Optional Wtime As Integer = 0, Optional forceDate As Boolean = False) As Date

        Dim wYear, wMonth, wDay As Integer

        If Wdt > 0 And Len(CStr(Wdt)) = 8 Then
            wYear = Convert.ToInt32(Left(CStr(Wdt), 4))
            If wYear = 9999 Then wYear = 9997
            wMonth = Convert.ToInt32(Mid(CStr(Wdt), 5, 2))
            wDay = Convert.ToInt32(Mid(CStr(Wdt), 7, 2))
        ElseIf Wdt > 0 And Len(CStr(Wdt)) = 6 Then
            wYear = 1900
            If Val(Left(CStr(Wdt), 2)) > 30 Then
                wYear = CInt(wYear + Val(Left(CStr(Wdt), 2)))
            Else
                wYear = CInt(2000 + Val(Left(CStr(Wdt), 2)))
            End If
            wMonth = Convert.ToInt32(Mid(CStr(Wdt), 3, 2))
            wDay = Convert.ToInt32(Mid(CStr(Wdt), 5, 2))
        Else
            wYear = DateStartOn.Year
            wMonth = DateStartOn.Month
            wDay = DateStartOn.Day
        End If

        Dim wHour, wMinute, wSecond As Integer
        ' Wtime is HHmmss, left-padded to six digits: 93005 gives 09:30:05. An hour over 23
        ' becomes 0, and minutes or seconds over 59 become 59. Without a time the hour defaults to
        ' 9, with minutes and seconds 0.
        If Wtime > 0 Then
            Dim timeText As String = Right("000000" & CStr(Wtime), 6)
            wHour = Convert.ToInt32(Left(timeText, 2))
            If wHour > 23 Then wHour = 0
            wMinute = Convert.ToInt32(Mid(timeText, 3, 2))
            If wMinute > 59 Then wMinute = 59
            wSecond = Convert.ToInt32(Right(timeText, 2))
            If wSecond > 59 Then wSecond = 59
        Else
            wHour = 9
        End If

        ' forceDate with no time returns midnight with an unspecified kind instead of the 9
        ' o'clock default.
        If Wtime = 0 And forceDate Then
            Return New Date(wYear, wMonth, wDay)
        End If
        Return New Date(wYear, wMonth, wDay, wHour, wMinute, wSecond, DateTimeKind.Local)

    End Function ' Function Dt2Date

    Function DtNow() As Integer
        Return Date2Dt(Now)
    End Function

    ''' <summary>
    ''' Nothing, DBNull and any date before DateStartOn count as empty. The comparison is late
    ''' bound, so a value that is not a date is converted at run time.
    ''' </summary>
    Function IsDateEmpty(wDate As Object) As Boolean
        If wDate Is Nothing Then
            Return True
        ElseIf TypeOf wDate Is DBNull Then
            Return True
        ElseIf wDate < DateStartOn Then
            Return True
        End If
        Return False
    End Function ' Function IsDateEmpty

    ''' <summary>
    ''' Date.MinValue, which TimeInt2Date returns for 0, prints as an empty string.
    ''' </summary>
    Function Date2String(wDate As Date) As String
        If wDate = Date.MinValue Then Return ""
        Return wDate.ToString(FormatGridDate)
    End Function

    ''' <summary>
    ''' Puts the time on the base date 19000101, which Date2Dt encodes as 0; a time of 0 itself
    ''' returns Date.MinValue.
    ''' </summary>
    Function TimeInt2Date(tim As Integer) As Date
        If tim = 0 Then Return Date.MinValue
        Return Dt2Date(19000101, tim)
    End Function

    ''' <summary>
    ''' True as soon as one character is a digit, e.g. A12 gives True; Nothing as argument throws on
    ''' ToString.
    ''' </summary>
    Function HoldsNumeric(Wvalue As Object) As Boolean
        Dim valueText As String = Wvalue.ToString
        For Each valueChar As Char In valueText
            If IsNumeric(valueChar) Then Return True
        Next
        Return False
    End Function ' Function HoldsNumeric

    ''' <summary>
    ''' Turns a decimal comma into the dot that SQL literals need, e.g. 12,50 becomes 12.50.
    ''' </summary>
    Function SqlCurStr(strValue As String) As String
        Return Replace(strValue, ",", ".")
    End Function

    ''' <summary>
    ''' Doubles each single quote and wraps the text in quotes: it's becomes 'it''s'.
    ''' </summary>
    Function SqlStr(strValue As String) As String
        Return "'" & Replace(strValue, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Keeps only what reads as an amount in the current culture. The currency symbol, group
    ''' separators and spaces are removed first. Then digits, the first decimal separator and one
    ''' minus sign at the very start or end survive, and everything else is dropped. With decimal ,
    ''' and group ., the input " 1.234,56 " gives 1234,56. When nothing is left the result is 0.
    ''' </summary>
    Function CnumericCurrency(Wvalue As Object) As String

        Dim decimalSeparator As String = CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
        Dim groupSeparator As String = CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator
        Dim symbol As String = CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol
        Dim valueText As String = Wvalue.ToString.Replace(symbol, "").Trim
        valueText = valueText.Replace(groupSeparator, "")
        valueText = valueText.Replace(" ", "")
        Dim result As String = ""
        Dim valueLength As Integer = valueText.Length
        Dim hasDecimal As Boolean = False
        Dim hasMinus As Boolean = False

        If valueLength <> 0 Then
            For i As Integer = 0 To valueLength - 1
                If IsNumeric(valueText.Substring(i, 1)) Then
                    result &= valueText.Substring(i, 1)
                ElseIf valueText.Substring(i, 1) = decimalSeparator Then
                    If Not hasDecimal Then
                        result &= valueText.Substring(i, 1)
                        hasDecimal = True
                    End If
                ElseIf valueText.Substring(i, 1) = "-" AndAlso Not hasMinus Then
                    ' A minus in the middle is dropped, e.g. 12-3 gives 123.
                    If i = 0 OrElse i = valueLength - 1 Then
                        result &= valueText.Substring(i, 1)
                        hasMinus = True
                    End If
                End If
            Next
        End If

        If Len(result) = 0 Then Return "0"
        Return result

    End Function ' Function CnumericCurrency

    ''' <summary>
    ''' Rounds by formatting through qPay2Tex and converting the text back with CDec under the
    ''' current culture; the decimal count follows the same -1/-2/-3 rules.
    ''' </summary>
    Function qPayRound(Wvarian As Object, Optional Wdcmcnt As Long = -1) As Object
        qPayRound = CDec(qPay2Tex(Wvarian, Wdcmcnt))
    End Function

    ''' <summary>
    ''' Counts the characters after the first dot of the value's text: 12.345 gives 3, and no dot
    ''' gives 0. CStr uses the current culture, so a culture with a decimal comma yields 0.
    ''' </summary>
    Function qPay2DcmCnt(Wvarian As Object) As Long
        Dim valueText As String = CStr(Wvarian)
        Dim dotPos As Long = InStr(1, valueText, ".")
        If dotPos = 0 Then Return 0
        Return Len(valueText) - dotPos
    End Function ' Function qPay2DcmCnt

    Function qPay2Tex(Wvarian As Object, Optional Wdcmcnt As Long = -1, Optional Wtotsiz As Long = 0, Optional Wempty0 As Boolean = False) As String

        Dim payText As String

        ' QKILPAY is never printed as a number: it becomes as many blanks as the width Wtotsiz
        ' gives, whatever its sign. Wempty0 does the same for zero.
        If Wvarian = QKILPAY Then Return Space(CInt(Math.Abs(Wtotsiz)))
        If Wempty0 AndAlso Wvarian = 0D Then Return Space(CInt(Math.Abs(Wtotsiz)))

        ' Wdcmcnt -1 takes DcmQid.qid_decimals, -2 keeps as many decimals as the value's text
        ' holds, and -3 does the same with at most 4; any other value is used as given.
        Dim decimalCount As Long = Wdcmcnt
        If Wdcmcnt = -1 Then decimalCount = DcmQid.qid_decimals
        If Wdcmcnt = -2 Then decimalCount = qPay2DcmCnt(Wvarian)
        If Wdcmcnt = -3 Then
            decimalCount = qPay2DcmCnt(Wvarian)
            If decimalCount > 4 Then decimalCount = 4
        End If

        ' In Format patterns , and . stand for the current culture's group and decimal separators,
        ' so 1234.5 with 2 decimals prints 1,234.50 or 1.234,50 depending on the culture.
        Dim formatText As String = "###,###,###,##0"
        If decimalCount > 0 Then formatText = formatText & "." & New String("0"c, CInt(decimalCount))

        payText = Trim(Format(Wvarian, formatText))
        ' A positive Wtotsiz right-aligns the text to that width: 1,234.50 (8 characters) at width
        ' 12 gets 4 leading spaces. Text already at or over the width is left as it is. A negative
        ' width pads by a different rule that also counts the integer part.
        If Wtotsiz <> 0 AndAlso Len(payText) < Math.Abs(Wtotsiz) Then
            If Wtotsiz > 0 Then
                payText = Space(CInt(Wtotsiz - Len(payText))) & payText
            Else
                payText = Space(CInt((Len(Fix(Wvarian)) - 1) \ 3 + 2 * (0 - Wtotsiz - Len(payText)))) & payText
            End If
        End If
        Return payText

    End Function ' Function qPay2Tex

    ''' <summary>
    ''' Same filtering as CnumericCurrency but with the number separators; a currency symbol is not
    ''' removed first, so it is dropped like any other character that is not a digit.
    ''' </summary>
    Function Cnumeric(Wvalue As Object) As String

        Dim decimalSeparator As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim groupSeparator As String = CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
        Dim valueText As String = Wvalue.ToString.Replace(groupSeparator, "").Trim
        valueText = valueText.Replace(" ", "")
        Dim result As String = ""
        Dim valueLength As Integer = valueText.Length
        Dim hasDecimal As Boolean = False
        Dim hasMinus As Boolean = False

        If valueLength <> 0 Then
            For i As Integer = 0 To valueLength - 1
                If IsNumeric(valueText.Substring(i, 1)) Then
                    result &= valueText.Substring(i, 1)
                ElseIf valueText.Substring(i, 1) = decimalSeparator Then
                    If Not hasDecimal Then
                        result &= valueText.Substring(i, 1)
                        hasDecimal = True
                    End If
                ElseIf valueText.Substring(i, 1) = "-" AndAlso Not hasMinus Then
                    If i = 0 OrElse i = valueLength - 1 Then
                        result &= valueText.Substring(i, 1)
                        hasMinus = True
                    End If
                End If
            Next
        End If

        If Len(result) = 0 Then Return "0"
        Return result

    End Function ' Function Cnumeric

    ''' <summary>
    ''' Keeps ASCII letters and digits only; empty input gives an empty string, whereas CnumericExcl
    ''' gives 0.
    ''' </summary>
    Function CalphaNumericExcl(Wvalue As Object) As String
        Dim valueText As String = Wvalue.ToString
        If valueText.Length = 0 Then Return ""
        Dim result As String = ""
        For i As Integer = 0 To valueText.Length - 1
            If IsAlphaDigit(valueText.Substring(i, 1)) Then
                result &= valueText.Substring(i, 1)
            End If
        Next
        Return result
    End Function ' Function CalphaNumericExcl

    ''' <summary>
    ''' Digits only, with signs and separators dropped: -12.5 gives 125.
    ''' </summary>
    Function CnumericExcl(Wvalue As Object) As String
        Dim valueText As String = Wvalue.ToString
        Dim result As String = ""
        Dim valueLength As Integer = valueText.Length
        If valueLength <> 0 Then
            For i As Integer = 0 To valueLength - 1
                If IsDigit(valueText.Substring(i, 1)) Then
                    result &= valueText.Substring(i, 1)
                End If
            Next
        End If
        If Len(result) = 0 Then Return "0"
        Return result
    End Function ' Function CnumericExcl

    ''' <summary>
    ''' CInt rounds halves to even, so with a decimal comma 2,5 gives 2 and 3,5 gives 4. CtLong
    ''' works the same way and also returns Integer.
    ''' </summary>
    Function CtInt32(Wst As String) As Integer
        Return CInt(Cnumeric(Wst))
    End Function

    Function CtLong(Wst As String) As Integer
        Return CInt(Cnumeric(Wst))
    End Function

    ''' <summary>
    ''' CDec reads the filtered text under the current culture.
    ''' </summary>
    Function CtDec(Wvalue As Object) As Decimal
        Return CDec(Cnumeric(Wvalue))
    End Function

    Function CtBooleanToInt(Wvalue As Boolean) As Integer
        Return CInt(IIf(Not Wvalue, 0, 1))
    End Function

    ''' <summary>
    ''' Only 1 is True; 2 or -1 give False.
    ''' </summary>
    Function CtIntToBoolean(Wvalue As Integer) As Boolean
        Return CBool(IIf(Wvalue = 1, True, False))
    End Function

    ''' <summary>
    ''' A zero divisor yields 0 instead of an exception.
    ''' </summary>
    Function Divide(Wdenominator As Decimal, Wdivisor As Decimal) As Decimal
        If Wdivisor = 0D Then Return 0
        Return Wdenominator / Wdivisor
    End Function

    ''' <summary>
    ''' Tests only the code Asc gives for the first character, against the ASCII ranges A-Z (65-90),
    ''' a-z (97-122) and 0-9 (48-57); an empty string makes Asc throw. The next four functions apply
    ''' the same ranges one or two at a time.
    ''' </summary>
    Function IsAlphaDigit(wValue As String) As Boolean
        If (Asc(wValue) >= 65 AndAlso Asc(wValue) <= 90) OrElse (Asc(wValue) >= 97 AndAlso Asc(wValue) <= 122) OrElse (Asc(wValue) >= 48 AndAlso Asc(wValue) <= 57) Then
            Return True
        End If
        Return False
    End Function

    Function IsAlphaUpper(wValue As String) As Boolean
        If Asc(wValue) >= 65 AndAlso Asc(wValue) <= 90 Then Return True
        Return False
    End Function

    Function IsAlphaLower(wValue As String) As Boolean
        If Asc(wValue) >= 97 AndAlso Asc(wValue) <= 122 Then Return True
        Return False
    End Function

    Function IsAlpha(wValue As String) As Boolean
        If (Asc(wValue) >= 65 AndAlso Asc(wValue) <= 90) OrElse (Asc(wValue) >= 97 AndAlso Asc(wValue) <= 122) Then
            Return True
        End If
        Return False
    End Function

    Function IsDigit(wValue As String) As Boolean
        If Asc(wValue) >= 48 AndAlso Asc(wValue) <= 57 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Upper-cases the first character only; the rest keeps its case.
    ''' </summary>
    Function UCaseFirst(str As String) As String
        Return UCase(Left(str, 1)) & Mid(str, 2)
    End Function

    ''' <summary>
    ''' Works through Double: scales by 10^decimals, adds 0.5 and floors, then restores the sign and
    ''' scales back. Worked: 2.5 at 0 decimals gives Floor(3.0) = 3, while -2.5 gives Floor(-2.0) =
    ''' -2, whose absolute value 2 gets sign -1, so -2.
    ''' </summary>
    Function RoundDecimal(expression As Decimal, decimals As Integer) As Decimal
        Dim result As Decimal = CDec(Convert.ToDouble(expression) * Math.Pow(10, decimals))
        result = CDec(Math.Sign(result) * Math.Abs(Math.Floor(Convert.ToDouble(result) + 0.5)))
        Return CDec(Convert.ToDouble(result) / Math.Pow(10, decimals))
    End Function ' Function RoundDecimal

    ''' <summary>
    ''' Cuts after the last occurrence of wCutOnString: a\b\c.txt with \ gives a\b\ when the first
    ''' character is included and a\b when it is not. Only the first character of a longer separator
    ''' is kept. With no occurrence the string comes back unchanged.
    ''' </summary>
    Function StrCutLeft(wString As String, wCutOnString As String, Optional wIncludeFirstCharacter As Boolean = True) As String
        Dim cutPos As Integer = wString.LastIndexOf(wCutOnString)
        If cutPos > -1 Then
            If wIncludeFirstCharacter Then
                Return wString.Substring(0, cutPos + 1)
            Else
                Return wString.Substring(0, cutPos)
            End If
        End If
        Return wString
    End Function ' Function StrCutLeft

    ''' <summary>
    ''' Prepares text for a WordprocessingML text run. The UTF-8 bytes are read back as
    ''' Encoding.Default characters. The ampersand is escaped first so the entities added later are
    ''' not escaped again. Each CrLf closes the w:t run, inserts a w:br break and opens a new run.
    ''' </summary>
    Function String2XmlChars(Wtex As String) As String
        Wtex = Encoding.Default.GetString(Encoding.UTF8.GetBytes(Wtex))
        Wtex = Wtex.Replace("&", "&amp;")
        Wtex = Wtex.Replace("<", "&lt;")
        Wtex = Wtex.Replace(">", "&gt;")
        Wtex = Wtex.Replace(vbCrLf, "</w:t><w:br/><w:t>")
        Return Wtex
    End Function ' Function String2XmlChars

    ''' <summary>
    ''' Switches the thread to the invariant culture only for the ToString call, so the number
    ''' format does not depend on the user's culture, then puts the previous culture back.
    ''' </summary>
    Function StringInvariantCulture(Wmad As Object) As String
        Dim currentCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Dim invariantText As String = Wmad.ToString
        Thread.CurrentThread.CurrentCulture = currentCulture
        Return invariantText
    End Function ' Function StringInvariantCulture

    ''' <summary>
    ''' Maps bill categories to bill types: 1 gives 0, 2 gives 1, 3 and 4 keep their value, the
    ''' three cost categories 5 to 7 share 2, 8 gives 5, and anything else gives 0.
    ''' </summary>
    Function BilltypeQcat(qCat As Integer) As Integer
        Select Case qCat
            Case 1
                Return 0
            Case 2
                Return 1
            Case 3
                Return 3
            Case 4
                Return 4
            Case 5, 6, 7
                Return 2
            Case 8
                Return 5
            Case Else
                Return 0
        End Select
    End Function ' Function BilltypeQcat

    ''' <summary>
    ''' DoEvents lets the UI repaint the cursor before the long work starts; WaitCursorOff does the
    ''' same when it ends.
    ''' </summary>
    Sub WaitCursorOn()
        System.Windows.Forms.Application.UseWaitCursor = True
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Sub WaitCursorOff()
        System.Windows.Forms.Application.UseWaitCursor = False
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Booleans pass through, and Integers are True unless 0. Strings are True unless they read
    ''' FALSE in any case, so an empty string and 0 are True. Any other type, DBNull and Long
    ''' included, gives False.
    ''' </summary>
    Function DbBoolean(wBoolOrInteger As Object) As Boolean
        If TypeOf wBoolOrInteger Is Boolean Then
            Return CBool(wBoolOrInteger)
        ElseIf TypeOf wBoolOrInteger Is Integer Then
            If wBoolOrInteger = 0 Then Return False
            Return True
        ElseIf TypeOf wBoolOrInteger Is String Then
            If CStr(wBoolOrInteger).ToUpper = "FALSE" Then Return False
            Return True
        End If
        Return False
    End Function ' Function DbBoolean

    ''' <summary>
    ''' Builds a multi-line address: the first address field with every backquote-space turned into
    ''' a line break, then the optional contact (with its preposition), building, street line and
    ''' sub-location. When add_city is above 1, a zip-and-city line from the city record follows.
    ''' Each part ends with a line break.
    ''' </summary>
    Function AddressToText(wAddressId As Integer) As String

        Dim addressText As New StringBuilder(4000)
        Dim address As New Dcm_taddress(Nothing, wAddressId)

        addressText.AppendLine(address.add_address1.Replace("` ", vbCrLf))
        If address.add_contact <> "" Then
            If address.add_preposition <> "" Then
                addressText.Append(address.add_preposition & " ")
            End If
            addressText.AppendLine(address.add_contact)
        End If
        If address.add_building <> "" Then
            addressText.AppendLine(address.add_building)
        End If
        If address.add_street <> "" Then
            addressText.Append(address.add_street & " ")
            If address.add_streetnr <> "" Then
                addressText.Append(address.add_streetnr & " ")
            End If
            If address.add_streetbox <> " " Then
                addressText.Append(address.add_streetbox)
            End If
            ' The street line always ends with a space before its line break.
            addressText.AppendLine(" ")
        End If
        If address.add_sublocation <> "" Then
            addressText.AppendLine(address.add_sublocation)
        End If
        If address.add_city > 1 Then
            Dim city As New Dcm_tcity(Nothing, address.add_city)
            addressText.AppendLine(city.cit_zip & " " & city.cit_city)
        End If
        Return addressText.ToString

    End Function ' Function AddressToText

    ''' <summary>
    ''' Escapes the five XML special characters, the ampersand first so the entities added
    ''' afterwards keep their own ampersands.
    ''' </summary>
    Function XmlAmpersand(wText As Object) As String
        Return CStr(wText.replace("&", "&amp;")).Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&apos;")
    End Function ' Function XmlAmpersand

    ''' <summary>
    ''' Reduces text to ASCII for XML. Codes below 128 pass, and accented letters from 192 to 255
    ''' become their base letter (e.g. code 233, between 231 and 236, gives e). Every other code
    ''' (128 to 191, 198, 223, 240, 247) is dropped. Asc gives the code in the system ANSI code
    ''' page. The result is then escaped with XmlAmpersand.
    ''' </summary>
    Function XmlStr(Xstring As String) As String

        Dim xChar As String
        Dim xCode, i As Long
        Dim result As String = ""

        For i = 1 To Len(Xstring)
            xChar = Mid(Xstring, CInt(i), 1)
            xCode = Asc(xChar)
            If xCode < 128 Then
                result &= xChar
            ElseIf xCode > 191 And xCode < 198 Then
                result &= "A"
            ElseIf xCode = 199 Then
                result &= "C"
            ElseIf xCode > 199 And xCode < 204 Then
                result &= "E"
            ElseIf xCode > 203 And xCode < 208 Then
                result &= "I"
            ElseIf xCode = 208 Then
                result &= "D"
            ElseIf xCode = 209 Then
                result &= "N"
            ElseIf xCode > 209 And xCode < 215 Or xCode = 216 Then
                result &= "O"
            ElseIf xCode = 215 Then
                result &= "x"
            ElseIf xCode > 216 And xCode < 221 Then
                result &= "U"
            ElseIf xCode = 221 Then
                result &= "Y"
            ElseIf xCode = 222 Or xCode = 254 Then
                result &= "b"
            ElseIf xCode > 223 And xCode < 231 Then
                result &= "a"
            ElseIf xCode = 231 Then
                result &= "c"
            ElseIf xCode > 231 And xCode < 236 Then
                result &= "e"
            ElseIf xCode > 235 And xCode < 240 Then
                result &= "i"
            ElseIf xCode = 241 Then
                result &= "n"
            ElseIf xCode > 241 And xCode < 247 Or xCode = 248 Then
                result &= "o"
            ElseIf xCode > 248 And xCode < 253 Then
                result &= "u"
            ElseIf xCode = 253 Or xCode = 255 Then
                result &= "y"
            End If
        Next

        Return XmlAmpersand(result)

    End Function ' Function XmlStr

    ''' <summary>
    ''' Does no culture work until a database server is set. The custom-culture settings are read
    ''' once per process into the shared fields. The decimal-separator setting feeds both the
    ''' currency and number formats, and the group-separator setting does the same. A flag that
    ''' CBool cannot parse ends in the empty Catch and leaves the culture untouched.
    ''' </summary>
    Public Sub New()
        Try
            If BrileRio.DbConn.DbServername = "" Then Return
            If useCustomCultureForAmountInput = "" Then
                useCustomCultureForAmountInput = GetConfigSettings("useCustomCultureForAmountInput")
                customCultureDecimalSeparator = GetConfigSettings("customCultureDecimalSeparator")
                currencyGroupSeparator = GetConfigSettings("customCultureGroupSeparator")
                numberDecimalSeparator = GetConfigSettings("customCultureDecimalSeparator")
                numberGroupSeparator = GetConfigSettings("customCultureGroupSeparator")
                currencySymbol = GetConfigSettings("customCultureCurrencySymbol")
            End If
            If CBool(useCustomCultureForAmountInput) Then
                Dim currentCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
                ' A new CultureInfo built from the name is writable, which changing NumberFormat
                ' needs; the culture the thread already has may be read-only.
                Thread.CurrentThread.CurrentCulture = New CultureInfo(currentCulture.Name)
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = customCultureDecimalSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = currencyGroupSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = numberDecimalSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = numberGroupSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencySymbol = currencySymbol
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Once the shared fields are filled, four culture settings come straight from them. Without a
    ''' web context or session, only general settings of user 1 are queried, and a failure gives
    ''' false. Otherwise the session table configSettings is built once, or again when
    ''' reloadInMemory is set. The value is looked up by wsConfigName, then among user 1's
    ''' user-specific rows. Not found gives an empty string, and any error gives false.
    ''' </summary>
    Public Function GetConfigSettings(configName As String, Optional userId As Integer = 1, Optional reloadInMemory As Boolean = False) As Object

        Dim configValue As String = ""
        Dim settingsDb As New BrileRio.Db

        Try
            ' customCultureGroupSeparator is answered from currencyGroupSeparator, which New fills
            ' from that same setting.
            If configName = "useCustomCultureForAmountInput" And useCustomCultureForAmountInput <> "" Then
                Return useCustomCultureForAmountInput
            End If
            If configName = "customCultureDecimalSeparator" And customCultureDecimalSeparator <> "" Then
                Return customCultureDecimalSeparator
            End If
            If configName = "customCultureGroupSeparator" And currencyGroupSeparator <> "" Then
                Return currencyGroupSeparator
            End If
            If configName = "customCultureCurrencySymbol" And currencySymbol <> "" Then
                Return currencySymbol
            End If

            Dim settings As DataTable
            Dim found As Boolean
            Dim rows As DataRow()

            If HttpContext.Current Is Nothing Then
                Try
                    ' Returns the first row's value; an empty result throws on Rows(0), which the
                    ' Catch turns into false.
                    Return settingsDb.DbDataTable("SELECT B.value FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 AND wsName = " & SqlStr(configName) & " ORDER BY A.wsOrder ASC").Rows(0)(0)
                Catch ex As Exception
                    Return "false"
                End Try
            End If
            If HttpContext.Current.Session Is Nothing Then
                Try
                    Return settingsDb.DbDataTable("SELECT B.value FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 AND wsName = " & SqlStr(configName) & " ORDER BY A.wsOrder ASC").Rows(0)(0)
                Catch ex As Exception
                    Return "false"
                End Try
            End If

            settings = New DataTable
            If HttpContext.Current.Session("configSettings") Is Nothing Or reloadInMemory Then
                ' Loads the user's own rows plus wsIds 110, 113, 133 and 136. When none come back
                ' and userId is above 1, all of user 1's rows replace them; otherwise the general
                ' rows of user 1 are appended.
                settings = settingsDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE (A.wsUserSpecific = 1 AND B.userId = " & userId & ") OR A.wsId IN (110,113,133,136) ORDER BY A.wsOrder ASC")
                HttpContext.Current.Session("configSettings") = settings
                If settings.Rows.Count = 0 And userId > 1 Then
                    settings = settingsDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE B.userId = 1 ORDER BY A.wsOrder ASC")
                    HttpContext.Current.Session("configSettings") = settings
                Else
                    Dim generalSettings As New DataTable
                    generalSettings = settingsDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 ORDER BY A.wsOrder ASC")
                    For Each row As DataRow In generalSettings.Rows
                        settings.ImportRow(row)
                    Next
                    settings.AcceptChanges()
                    generalSettings = Nothing
                    HttpContext.Current.Session("configSettings") = settings
                End If
            Else
                settings = HttpContext.Current.Session("configSettings")
            End If

            ' An empty table, cached or fresh, triggers the same load again, so a session that
            ' stored no rows retries on the next call.
            If settings.Rows.Count = 0 Then
                settings = settingsDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE (A.wsUserSpecific = 1 AND B.userId = " & userId & ") OR A.wsId IN (110,113,133,136) ORDER BY A.wsOrder ASC")
                HttpContext.Current.Session("configSettings") = settings
                If settings.Rows.Count = 0 And userId > 1 Then
                    settings = settingsDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE B.userId = 1 ORDER BY A.wsOrder ASC")
                    HttpContext.Current.Session("configSettings") = settings
                Else
                    Dim generalSettings As New DataTable
                    generalSettings = settingsDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 ORDER BY A.wsOrder ASC")
                    For Each row As DataRow In generalSettings.Rows
                        settings.ImportRow(row)
                    Next
                    settings.AcceptChanges()
                    generalSettings = Nothing
                    HttpContext.Current.Session("configSettings") = settings
                End If
            End If

            found = False
            ' DUMMY always answers false, but only after the settings table has been loaded.
            If configName.ToUpper = "DUMMY" Then
                configValue = "false"
                Return configValue
            End If

            Try
                rows = settings.Select("wsConfigName = " & SqlStr(configName))
                If rows.Count > 0 Then
                    configValue = rows(0)("value")
                    found = True
                End If
            Catch ex As Exception
            End Try

            ' User-specific settings of user 1 act as defaults for names the current user has no
            ' row for.
            If Not found Then
                Dim userSettings As New DataTable
                userSettings = settingsDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 1 AND B.userId = 1 ORDER BY A.wsOrder ASC")
                Try
                    rows = userSettings.Select("wsConfigName = " & SqlStr(configName))
                    If rows.Count > 0 Then
                        configValue = rows(0)("value")
                    End If
                Catch ex As Exception
                    configValue = "false"
                End Try
            End If
        Catch ex As Exception
            configValue = "false"
        End Try

        Return configValue

    End Function ' Function GetConfigSettings

    ''' <summary>
    ''' Only sets disposedValue; nothing else is released.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
