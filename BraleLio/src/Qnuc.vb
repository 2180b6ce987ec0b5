' Shared helpers for a dossier, party and invoicing application. They read and write the tpit
' key/value store, look up parties, addresses, languages, synonyms and VAT rates through the one
' module-level db helper, and build document folder paths under AllGlobal.PathDoc. Much data
' travels as bags: strings whose fields are QSEPFLD, name, QSEPTAG, value, with records joined by
' QSEPREC. The qBag*, qBuc4* and qBapRec functions build bags, and qBagPic, qBagFind, qBagPicNext
' and qBapPic read them back. Text resources come from lex files: qLex chooses the file from the
' key prefix, qLexPagGet cuts out a page and qLexTagDo or qLexTyp take one entry from it. Jobs for
' other programs are written as bag records to a job list file and announced by posting a key
' message to a window that qSysExecLex finds or starts by its title.
Imports System.Web

Public Module Qnuc
#Region "declarations, constants"
#Region "constants"
    ''' <summary>
    ''' A single double-quote character; qDigWordAt uses it to recognise a word written in double
    ''' quotes.
    ''' </summary>
    Public Const QDQUOTE As String = """"
    Public Const WOP_VARIATAGLEN As Integer = 17
    Public Const QVORM_MENS As Integer = 2
    Public Const QVORM_ZAAK As Integer = 3
    ''' <summary>
    ''' Phone type codes as stored in tphone.pho_type. qBap4PerLoc reads the QTEL_FAX and QTEL_EML
    ''' rows, and qQesPersonTelecomByType groups numbers by these codes.
    ''' </summary>
    Public Const QTEL_NUL As Integer = 1
    Public Const QTEL_TEL As Integer = 2
    Public Const QTEL_FAX As Integer = 3
    Public Const QTEL_GSM As Integer = 4
    Public Const QTEL_EML As Integer = 5
    Public Const QTEL_WEB As Integer = 6
    Public Const QTEL_TLX As Integer = 7
    Public Const QSF_DEFAULT As String = "<{DEFAULT}>"
    Public Const QLAC_LABEL As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789_"
    ''' <summary>
    ''' Default atom name that qFixAtomGot checks when it is called without a name.
    ''' </summary>
    Public Const QATOMIC As String = "XSTARTUP"

    Public Const QLOC_DOS As Long = 1
    Public Const QLOC_FAC As Long = 2
    Public Const QLOC_MIL As Long = 3
    Public Const QLOC_MAD As Long = 4
    Public Const QLOC_RAP As Long = 5

    ''' <summary>
    ''' Special amount value that qPayFormat shows as zero before formatting.
    ''' </summary>
    Public Const QKILPAY As Decimal = -922337203685477D
    Public Const NO_REFUS0 As Integer = 0

    ''' <summary>
    ''' Passed as wParam of the key-down message that qJobRecSend posts to the target program.
    ''' </summary>
    Public Const QKEYJOB As Integer = 250

    ''' <summary>
    ''' Page break marker in lex text. qLexPagGet finds a page by this marker followed by the page
    ''' key, and the page ends at the next marker.
    ''' </summary>
    Public Const QPBREAK As String = vbCrLf & vbTab & vbCrLf
    ''' <summary>
    ''' Bag separators: each field is QSEPFLD, name, QSEPTAG, value, and records are joined with
    ''' QSEPREC. qBufFilterBucket replaces all three in a value with "!", so user text cannot split
    ''' a bag.
    ''' </summary>
    Public Const QSEPFLD As String = ChrW(8)
    Public Const QSEPREC As String = ChrW(12) 'formfeed control ascii 12 =chrw(12) 
    Public Const QSEPTAG As String = ChrW(11)
    Public Const QSF_ERROR As String = "<{ERR}>"

    ''' <summary>
    ''' Win32 values for GetWindow's next-window command, ShowWindow's restore command and the
    ''' WM_KEYDOWN message. qBin2Word also uses yWM_KEYDOWN as the byte multiplier 256.
    ''' </summary>
    Public Const yGW_HWNDNEXT As Integer = 2
    Public Const ySW_RESTORE As Integer = 9
    Public Const yWM_KEYDOWN As Integer = &H100

#End Region
#Region "declarations"
''' <summary>
''' One database helper shared by all database calls of the module; the SQL is built as text and run
''' through it.
''' </summary>
Private db As BrileRio.Db = New BrileRio.Db()
''' <summary>
''' Supplies the current date for qFacLanguage, the synonym term codes for qBap4PerLoc and the
''' upper-case user name for qKidNam.
''' </summary>
Private all As All = New All()
Private ag As Agenda = New Agenda()
#End Region
#Region "functions"
#Region "yBringWindowToTop"
Declare Function yBringWindowToTop Lib "user32" Alias "BringWindowToTop" (ByVal hWnd As Integer) As Integer
#End Region
#Region "yFindWindow"
''' <summary>
''' qWinhan4Title calls this with two null strings to get a first top-level window, then walks the
''' window list from there.
''' </summary>
Declare Function yFindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
#End Region
#Region "yGetParent"
Declare Function yGetParent Lib "user32" Alias "GetParent" (ByVal hWnd As Integer) As Integer
#End Region
#Region "yGetWindow"
Declare Function yGetWindow Lib "user32" Alias "GetWindow" (ByVal hWnd As Integer, ByVal wCmd As Integer) As Integer
#End Region
#Region "yGetWindowText"
''' <summary>
''' The ANSI version writes the title into the passed string, so the caller must size it in advance.
''' qWinhan4Title passes 512 spaces and cuts the result to the returned length.
''' </summary>
Declare Function yGetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hWnd As Integer, ByVal lpString As String, ByVal cch As Integer) As Integer
#End Region
#Region "yIsIconic"
Declare Function yIsIconic Lib "user32" Alias "IsIconic" (ByVal hWnd As Integer) As Integer
#End Region
#Region "yPostMessage"
''' <summary>
''' qJobRecSend uses this to queue a message to another program's window without waiting for that
''' program to handle it.
''' </summary>
Declare Function yPostMessage Lib "user32" Alias "PostMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
#End Region
#Region "yShowWindow"
Declare Function yShowWindow Lib "user32" Alias "ShowWindow" (ByVal hWnd As Integer, ByVal nCmdShow As Integer) As Integer
#End Region
#Region "ySleep"
Declare Sub ySleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Integer)
#End Region
#Region "yAtomFind"
''' <summary>
''' Returns the atom number, or 0 when no global atom has that name; qFixAtomGot turns the number
''' into a Boolean.
''' </summary>
Declare Function yAtomFind Lib "kernel32" Alias "GlobalFindAtomA" (ByVal lpString As String) As Integer
#End Region
#End Region
#End Region

#Region "properties"
''' <summary>
''' Culture settings that Sub New reads. The first five go into the thread culture, and the two
''' CICData separators are what qPayFormat writes in its output.
''' </summary>
Friend useCustomCultureForAmountInput As String = ""
Friend customCultureDecimalSeparator As String = ""
Friend currencyGroupSeparator As String = ""
Friend numberDecimalSeparator As String = ""
Friend numberGroupSeparator As String = ""
Friend currencySymbol As String = ""
Friend customCultureDecimalSeparatorCICData As String = ""
Friend customCultureGroupSeparatorCICData As String = ""

''' <summary>
''' As the module's Sub New, this runs once before the module is first used. The culture change
''' therefore reaches only the thread that first touches the module, while qPayFormat reads the
''' culture of whichever thread calls it.
''' </summary>
Sub New()
    If useCustomCultureForAmountInput = "" Then
        useCustomCultureForAmountInput = GetConfigSettings("useCustomCultureForAmountInput", 1, False)
        ' The number and currency separators come from the same two settings, so both formats
        ' change together.
        customCultureDecimalSeparator = GetConfigSettings("customCultureDecimalSeparator", 1, False)
        currencyGroupSeparator = GetConfigSettings("customCultureGroupSeparator", 1, False)
        numberDecimalSeparator = GetConfigSettings("customCultureDecimalSeparator", 1, False)
        numberGroupSeparator = GetConfigSettings("customCultureGroupSeparator", 1, False)
        currencySymbol = GetConfigSettings("customCultureCurrencySymbol", 1, False)
        customCultureDecimalSeparatorCICData = GetConfigSettings("customCultureDecimalSeparatorCICData", 1, False)
        customCultureGroupSeparatorCICData = GetConfigSettings("customCultureGroupSeparatorCICData", 1, False)
        If useCustomCultureForAmountInput = "" Then useCustomCultureForAmountInput = "false"
    End If
    ' CBool needs text it can convert, such as "true", "false" or a number. GetConfigSettings
    ' gives "false" when the lookup fails, and "" (taken as "false") for a name missing in a session.
    If CBool(useCustomCultureForAmountInput) Then
        Dim currentCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        ' A culture built from its name is writable, while the current culture object may be
        ' read-only. Setting the NumberFormat separators on it directly could then throw.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(currentCulture.Name)
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = customCultureDecimalSeparator
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = currencyGroupSeparator
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = numberDecimalSeparator
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = numberGroupSeparator
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencySymbol = currencySymbol
    End If
End Sub
#End Region

#Region "functions"
#Region "qPartyClient"
''' <summary>
''' Returns one row holding the billing client, person and partner with their language ids and tags.
''' When no such client exists, the row has ids of 1 and tags of "?", so callers read the same named
''' columns either way.
''' </summary>
Public Function qPartyClient(wDosId As Integer) As DataRow
    Dim ds As New Dcm_tdossier(Nothing, wDosId)
    Dim wDosIdFac As Integer = wDosId

    ' When the dossier has a mother (id above 1) and dos_bolbokmam is nonzero, the billing parties
    ' are read from the mother dossier instead.
    If ds.dos_ridmother > 1 AndAlso ds.dos_bolbokmam <> 0 Then
        wDosIdFac = ds.dos_ridmother
    End If

    Dim dr As DataRow = Nothing
    ' Only parties with a client and a billing end of 0, or one not before today (qDay4Now, a
    ' yyyymmdd number), count. The person also needs an invoice mailing address, and
    ' parlanid/parlantag start as 1 and "?" so they can be overwritten below.
    Dim sql As String = "select Top 1  parlanid=1, parlantag='?', " &
                        " perlanid=perlan.lan_id, perlantag=perlan.lan_tag, " &
                        " perlanaddid=perlanadd.lan_id, perlanaddtag=perlanadd.lan_tag," &
                        " doslanid=doslan.lan_id, doslantag=doslan.lan_tag, " &
                        " par_id, dos_tag, cl_id, cl_tag, cl_vatcode, per_id, per_tag, cl_egcode, pa_id, pa_tag " &
                        " From tdossier inner join tparty On (par_dossier=dos_id And par_client>1 And (par_billenddate=0 or par_billenddate>=" & qDay4Now() & "))" &
                        " inner join tclient On (cl_id=par_client)" &
                        " inner join tpartner On (pa_id=cl_partner)" &
                        " inner join tperson On (per_id=cl_person)" &
                        " inner join tlanguage perlan On (perlan.lan_id=per_language)" &
                        " inner join taddress peraddress On (peraddress.add_person=per_id and peraddress.add_mailinvoice=1)" &
                        " inner join tlanguage perlanadd On (perlanadd.lan_id=peraddress.add_language)" &
                        " inner join tlanguage doslan On (doslan.lan_id=dos_language)" &
                        " Where dos_id=" & wDosIdFac
    dr = db.DbDataRow(sql, Nothing)

    If Not dr Is Nothing Then
        ' If the party has its own invoice address linked through tparadd, that address's language
        ' replaces the party language in the returned row; the change stays in the in-memory row.
        Dim drParadd As DataRow = db.DbDataRow("Select lan_id, lan_tag From tparadd, taddress, tlanguage " &
                        " Where lan_id=add_language And add_id=paradd_address And" &
                        " add_mailinvoice=1 And paradd_party=" & dr("par_id").ToString, Nothing)
        If Not drParadd Is Nothing Then
            dr("parlanid") = drParadd("lan_id")
            dr("parlantag") = drParadd("lan_tag")
        End If
    Else
        ' Built from SQL literals alone, so it carries the column names callers read, each set to
        ' 1, "?" or 0.
        sql = " Select parlanid=1, parlantag='?'," &
            " perlanid=1, perlantag='?'," &
            " perlanaddid=1, perlanaddtag='?'," &
            " doslanid=1, doslantag='?', " &
            " dos_tag='?', cl_id=1, cl_tag='?', cl_vatcode=0, per_id=1, per_tag='?', per_egcode=0, cl_egcode=0, pa_id=1, pa_tag='?' "
        dr = db.DbDataRow(sql, Nothing)
    End If
    Return dr
End Function
#End Region
#Region "qFacLanguage"
Public Function qFacLanguage(wDosId As Integer, Optional wClId As Integer = 1) As DataRow
    'In Garretec, the language of the invoice (=Payer language) might different from the dossier language, 
    'this happens when the first (main) payer client differs from the language of the local debtor 
    'this function takes this into account

    Dim wFaclanId As Integer = 1

    'look if there is a mama 
    Dim wDosIdFac As Integer = wDosId
    ' A mother dossier replaces wDosId for every lookup below when dos_ridmother > 1 and
    ' dos_bolbokmam > 0.
    Dim sql As String = "Select dos_ridmother From tdossier Where dos_ridmother>1 And dos_bolbokmam>0 And dos_id=" & wDosIdFac
    Dim dr As DataRow = db.DbDataRow(sql, Nothing)
    If Not dr Is Nothing Then
        wDosIdFac = dr("dos_ridmother")
    End If

    'The invoice is sent always to the main payer
    'look for the main payer of the dossier
    Dim wClIdFac As Integer = wClId
    If wClIdFac < 2 Then
        ' The first party with a client is taken, with billing end 0 or not before all.DtNow. A
        ' wClId of 2 or more skips this search.
        sql = "Select top 1 par_client From tparty Where par_client>1 And (par_billenddate=0 or par_billenddate>=" & all.DtNow.ToString & ")" &
    " And par_dossier=" & wDosIdFac
        dr = db.DbDataRow(sql, Nothing)
        If Not dr Is Nothing Then
            wClIdFac = dr("par_client")
        End If
    End If

    'search the language of the payer
    If wClIdFac > 1 Then
        'first check if there is a mailing of the invoice for a company (client=partner)
        sql = "select TOP 1 * from tparty,tparadd,taddress " &
            " Where add_language>1 And add_mailinvoice=1" &
            " And add_id=paradd_address And paradd_party=par_id " &
            " And par_dossier=" & wDosIdFac & " And par_client=" & wClIdFac &
            " Order By add_order"
        ' add_order decides which invoice address wins when several party addresses qualify. Only
        ' addresses with a language above 1 count, so a language of 1 falls through to the next
        ' search.
        dr = db.DbDataRow(sql, Nothing)
        If Not dr Is Nothing Then
            wFaclanId = dr("add_language")
        Else
            'maybe it is not a company (client=partner) , but a natuar person
            sql = "select TOP 1 * from taddress,tparty " &
                " Where add_language>1 And add_mailinvoice=1" &
                " And add_person=par_person " &
                " And par_dossier=" & wDosIdFac & " And par_client=" & wClIdFac &
                " Order By add_order"
            dr = db.DbDataRow(sql, Nothing)
            If Not dr Is Nothing Then
                wFaclanId = dr("add_language")
            End If
        End If
    End If

    'if wFaclanId has still to be defined, look for the lanuage of the dossier
    If wFaclanId < 2 Then
        ' Fallback order: payer address language, then dossier language, then the default
        ' qid_language. Any id below 2 counts as unset.
        wFaclanId = db.DbInt32("Select dos_language From tdossier Where dos_id=" & wDosIdFac.ToString, Nothing)
        If wFaclanId < 2 Then
            wFaclanId = AllGlobal.DcmQid.qid_language
        End If
    End If

    ' Returns the full tlanguage row for the chosen id.
    dr = db.DbDataRow("select * from tlanguage where lan_id=" & wFaclanId.ToString, Nothing)
    Return dr
End Function
#End Region
#Region "qPifGetRaw"
Function qPifGetRaw(Wpitbuf As String, Wvarnam As String, Optional Wdefaul As String = "") As String
    'Wpitbuf=the data to be searched
    'Wvarnam=the name of the variable we are looking for  
    'wdefaul=the contents of this variable to be returned when not found
    'The data in Wpitbuf is assumed to be a list of variables with contents, eg:
    '{cr lf}varam1={contents1}
    '{cr lf}varam2={contents2}
    'each variable and contents is finished with carriage returns
    'we look fot the SECOND {cr}varnam ='(first one was in fact the code to indicate that we look for a varname)
    Dim Wposit As Long
    ' vbCrLf is part of the search key, so a variable matches only when a line break comes before
    ' it; a variable on the very first line of the buffer is not found. Example: for buffer vbCrLf
    ' & "a=xy" & vbCrLf and name "a", the match is at 1, the value starts at 1+1+3=5, ends before
    ' the break at 7, and gives "xy".
    Wposit = InStr(1, Wpitbuf, vbCrLf & Wvarnam & "=", vbBinaryCompare)
    If Wposit = 0 Then Return Wdefaul
    'now add {cr lf} and the variable itself=> wposit point to the first character of the buffer
    Wposit = Wposit + Len(Wvarnam) + 3
    'Wposit2 points to the end of carriage character of the line
    Dim Wposit2 As Long = InStr(Wposit, Wpitbuf, vbCrLf, vbTextCompare)
    ' A last value with no closing line break runs to the end of the buffer.
    If Wposit2 = 0 Then Wposit2 = Len(Wpitbuf) + 1
    Return Mid(Wpitbuf, Wposit, Wposit2 - Wposit)
End Function
#End Region
#Region "FileNameClean"
''' <summary>
''' makes a filepathname wit unallowed file characters changed in allowed ones
''' </summary>
''' <param name="fileName">filepathname to be cleaned</param>
''' <param name="filterSlash">if true, filter the slask in the filepathname, usually you do not filter the \ and / in a filepathnam, because in  this case you will need it later to create it, 
''' if you filter the slas in f file, you will get a underscore.
''' If you only want the file you have filter the slash</param>
''' <returns>string without disallowed filenam characters</returns>
Public Function FileNameClean(ByVal fileName As String, Optional ByVal filterSlash As Boolean = False) As String
    ' Spaces are kept unless qid_usepathunderscores is 1, in which case they become "_". The three
    ' clean functions below share this switch. Example with spaces kept: "C:\a b" gives "C_-a b".
    Dim keepSpaces As Boolean = False
    If AllGlobal.DcmQid.qid_usepathunderscores = 1 Then keepSpaces = False Else keepSpaces = True

    Dim tempText As String = ""
    Dim word As String = ""
    Dim counter As Integer = 0

    While (counter < fileName.Length)
        word = fileName.Substring(counter, 1)
        ' Control characters (codes 0 to 31), including tabs and line breaks, become "_" before
        ' the mapping below is tried.
        If Asc(word) >= 0 AndAlso Asc(word) < 32 Then
            word = "_"
            tempText += word
            counter += 1
            Continue While
        End If
        Select Case word
            Case " "
                If keepSpaces Then
                    'do nothing
                Else
                    word = "_"
                End If
            Case "|"
                word = "_"
            ' Without filterSlash both slashes become "-", so the result stays a single folder
            ' level. With filterSlash they are dropped, so "a/b" gives "ab".
            Case "/"
                If Not filterSlash Then word = "-" Else word = ""
            Case "\"
                If Not filterSlash Then word = "-" Else word = ""
            Case """"
                word = "^"
            Case ":"
                word = "_"
            Case "*"
                word = "$"
            Case "?"
                word = "^"
            Case "<"
                word = "^"
            Case ">"
                word = "^"
            ' Single quotes and backticks are removed rather than replaced.
            Case "'"
                word = ""
            Case "`"
                word = ""
        End Select
        tempText += word
        counter += 1
    End While
    Return tempText
End Function
#End Region
#Region "FilePathNameClean"
''' <summary>
''' Cleans a whole path. Unlike FileNameClean it keeps "\" and "/", and so the folder structure, and
''' it also drops the typographic apostrophe.
''' </summary>
Public Function FilePathNameClean(pathName As String) As String
    Dim keepSpaces As Boolean = False
    If AllGlobal.DcmQid.qid_usepathunderscores = 1 Then keepSpaces = False Else keepSpaces = True

    Dim tempText As String = ""
    Dim word As String = ""
    Dim counter As Integer = 0
    Dim ZeroPosColonC As Integer = pathName.IndexOf(":")
    If Not ZeroPosColonC = -1 Then
        Replace(pathName, ":", "_", ZeroPosColonC + 1)
    End If

    While (counter < pathName.Length)
        word = pathName.Substring(counter, 1)
        If Asc(word) >= 0 AndAlso Asc(word) < 32 Then
            word = "_"
            tempText += word
            counter += 1
            Continue While
        End If
        Select Case word
            Case " "
                If keepSpaces Then
                    'do nothing
                Else
                    word = "_"
                End If
            Case "|"
                word = "_"
            Case "*"
                word = "$"
            Case "?"
                word = "^"
            Case "<"
                word = "^"
            Case ">"
                word = "^"
            Case """"
                word = "^"
            Case "’"
                word = ""
            Case "'"
                word = ""
            Case "`"
                word = ""
        End Select
        tempText += word
        counter += 1
    End While
    Return tempText
End Function
#End Region
#Region "FilePathNameCleanGraph"
''' <summary>
''' Same mapping as FilePathNameClean, except that both slashes become "-", so the result is a
''' single name segment.
''' </summary>
Public Function FilePathNameCleanGraph(pathName As String) As String
    Dim keepSpaces As Boolean = False
    If AllGlobal.DcmQid.qid_usepathunderscores = 1 Then keepSpaces = False Else keepSpaces = True

    Dim tempText As String = ""
    Dim word As String = ""
    Dim counter As Integer = 0
    Dim ZeroPosColonC As Integer = pathName.IndexOf(":")
    If Not ZeroPosColonC = -1 Then
        Replace(pathName, ":", "_", ZeroPosColonC + 1)
    End If

    While (counter < pathName.Length)
        word = pathName.Substring(counter, 1)
        If Asc(word) >= 0 AndAlso Asc(word) < 32 Then
            word = "_"
            tempText += word
            counter += 1
            Continue While
        End If
        Select Case word
            Case " "
                If keepSpaces Then
                    'do nothing
                Else
                    word = "_"
                End If
            Case "|"
                word = "_"
            Case "\"
                word = "-"
            Case "/"
                word = "-"
            Case "*"
                word = "$"
            Case "?"
                word = "^"
            Case "<"
                word = "^"
            Case ">"
                word = "^"
            Case """"
                word = "^"
            Case "’"
                word = ""
            Case "'"
                word = ""
            Case "`"
                word = ""
        End Select
        tempText += word
        counter += 1
    End While
    Return tempText
End Function
#End Region
#Region "FilePathNameDossierInvoices"
''' <summary>
''' Returns the INVOICES subfolder of a dossier folder, created when missing, with a trailing
''' backslash. The EndsWith check avoids a doubled separator when the input already ends with one.
''' </summary>
Function FilePathNameDossierInvoices(filePathDossier As String) As String
    Dim pathName = filePathDossier & "\INVOICES"
    If filePathDossier.EndsWith("\") Then pathName = filePathDossier & "INVOICES"

    Try
        ' qid_filenamecase 1 upper-cases the whole path and 2 lower-cases it; FilePathNameDossier
        ' applies the same rule.
        If AllGlobal.DcmQid.qid_filenamecase = 1 Then
            pathName = pathName.ToUpper()
        ElseIf AllGlobal.DcmQid.qid_filenamecase = 2 Then
            pathName = pathName.ToLower()
        Else
            'nothing, keep it in original case
        End If
    Catch ex As Exception
    End Try

    ' CreateDirectory also creates any missing parent folders.
    If (Not System.IO.Directory.Exists(pathName)) Then
        System.IO.Directory.CreateDirectory(pathName)
    End If
    Return pathName + "\"
End Function
#End Region
#Region "FilePathNameDossier"
''' <summary>
''' returns the filePathName of the documents associated with the dosid
''' </summary>
Function FilePathNameDossier(ByVal dosId As Integer, Optional ByVal canMakeDirectory As Boolean = True,
                       Optional ByVal dosTag As String = "",
                       Optional ByVal dominusPerTag As String = "") As String
    Dim filePathName As String = ""

    ' Builds the dossier folder under PathDoc in one of three layouts chosen by qid_boktypsavdoc,
    ' creates it when allowed, and returns it with a trailing backslash. Passing dosTag or
    ' dominusPerTag skips their lookup, but the QGETdossier row is still read for the office.
    Dim drDos As DataRow = db.DbDataRow("QGETdossier " & dosId, Nothing)

    'tag
    Dim WdosTag As String = dosTag
    ' Empty arguments fall back to the dossier row. The tag is trimmed; domper_tag is not.
    If WdosTag = "" Then WdosTag = drDos("dos_tag")
    WdosTag = Trim(WdosTag)

    'domper_tag
    Dim domper_tag As String = dominusPerTag
    If domper_tag = "" Then domper_tag = drDos("domper_tag")

    'directory of the documents of dossiers
    Dim dirDoc As String = AllGlobal.PathDoc
    If AllGlobal.DcmQid.qid_boktypsavdoc = 1 Then dirDoc = AllGlobal.PathDoc
    If Not dirDoc.EndsWith("\") Then dirDoc = dirDoc & "\"
    dirDoc = FilePathNameClean(dirDoc)

    'office directory
    Dim officeDir As String = db.DbString("select off_tag From toffice Where off_id=" & drDos("dos_offices").ToString(), Nothing)
    ' An office tag of "" or "?" means layout 5 has no office folder level.
    If officeDir = "" Or officeDir = "?" Then officeDir = ""

    ' Layout 3 spreads dossiers over two folder levels taken from the first and second character
    ' pairs of the cleaned tag, padded with "_" for short tags and stripped of "-" and "/".
    ' Example: tag "AB12/3" cleans to "AB12-3" and gives dirDoc\AB\12\AB12-3; tag "A" gives
    ' dirDoc\A_\__\A.
    If AllGlobal.DcmQid.qid_boktypsavdoc = 3 Then 'id-structure
        filePathName = dirDoc &
            Replace(Replace(Mid(FileNameClean(WdosTag) & "__", 1, 2), "-", ""), "/", "") &
            "\" &
            Replace(Replace(Mid(FileNameClean(WdosTag) & "____", 3, 2), "-", ""), "/", "") &
            "\" & FileNameClean(WdosTag)
    ElseIf AllGlobal.DcmQid.qid_boktypsavdoc = 5 Then
        If officeDir = "" Then
            filePathName = dirDoc & FileNameClean(WdosTag)
        Else
            filePathName = dirDoc & FileNameClean(officeDir) & "\" & FileNameClean(WdosTag)
        End If
    Else
        ' Any other qid_boktypsavdoc value files the dossier under the domper_tag folder.
        filePathName = dirDoc & FileNameClean(domper_tag) & "\" & FileNameClean(WdosTag)
    End If

    Try
        If AllGlobal.DcmQid.qid_filenamecase = 1 Then
            filePathName = filePathName.ToUpper()
        ElseIf AllGlobal.DcmQid.qid_filenamecase = 2 Then
            filePathName = filePathName.ToLower()
        Else
            'nothing
        End If
    Catch ex As Exception
    End Try

    ' With canMakeDirectory False only the path is computed, so the folder may not exist.
    If canMakeDirectory AndAlso Not System.IO.Directory.Exists(filePathName) Then
        System.IO.Directory.CreateDirectory(filePathName)
    End If
    Return filePathName + "\"
End Function
#End Region
#Region "GetVatPctFromCountry"
''' <summary>
''' returns the vat percentage of the country for the vat code 0 to 3.
''' vatwhoCode can be 4 => intra community purchase, for such case 0 is returned.
''' </summary>
Public Function GetVatPctFromCountry(billVat As Long, Optional couId As Long = 1) As Decimal
    ' Picks one of four VAT rate columns of the country by billVat 0 to 3. Code 4 returns 0 before
    ' any lookup, and other codes or an unknown country also return 0. A couId of 1 means the
    ' default country qid_country.
    Dim vatPct As Decimal = 0

    Dim fromCountry As Long = 1
    If billVat = 4 Then Return 0 'vatWhoCode VatWhoIntraUEBuyer = 4
    If couId = 1 Then fromCountry = AllGlobal.DcmQid.qid_country Else fromCountry = couId
    Dim drcou As DataRow = db.DbDataRow("Select * from Tcountry Where cou_id=" & fromCountry, Nothing)

    If Not drcou Is Nothing Then
        Select Case billVat
            Case 0
                vatPct = drcou("cou_vatpct0")
            Case 1
                vatPct = drcou("cou_vatpct1")
            Case 2
                vatPct = drcou("cou_vatpct2")
            Case 3
                vatPct = drcou("cou_vatpct3")
        End Select
    End If
    Return vatPct
End Function
#End Region
#Region "qTim4Minutes"
Function qTim4Minutes(Wminuts As Integer) As Decimal
    ' Gives an hours.minutes decimal whose fraction holds minutes, not a fraction of an hour.
    ' Example: 135 minutes gives 2 + 15/100 = 2.15.
    Return Fix(Wminuts / 60) + ((Wminuts Mod 60) / 100)
End Function
#End Region
#Region "qTim4MSDos"
Public Function qTim4MSDos(Wdostim As Integer) As Integer
    'retrieves time from a MSDos time value: BEWARE, TIM values are EVEN numbers
    Dim Whour, Wminute, Wsecond As Integer
    ' The packed value holds the hour in bits 11 to 15, the minutes in bits 5 to 10 and half the
    ' seconds in bits 0 to 4, hence the doubling. The result is an hhmmss number like qTim4vb's.
    ' Example: 14*2048 + 30*32 + 10 = 29642 gives 143020.
    Whour = ((Wdostim \ (2 ^ 11)) And 31)
    Wminute = ((Wdostim \ (2 ^ 5)) And 63)
    Wsecond = (Wdostim And 31) * 2
    Return (Whour * 10000) + (Wminute * 100) + Wsecond
End Function
#End Region
#Region "qBufQuote"
Public Function qBufQuote(Wstring As String) As String
    ' Doubles single quotes so the text can sit inside a '...' literal. GetConfigSettings relies
    ' on this for both its SQL and its DataTable.Select filters.
    Return Wstring.Replace("'", "''")
End Function
#End Region
#Region "qDiskPath"
Public Function qDiskPath(Optional Wdiskid As String = "") As String
    'retrieves the current directory on the wdiskid drive. Since the drivepart may be lost by currentdirectory
    'command WE HAVE TO DO A dchdrv+curdir sequence
    Dim Wcursav, Wpataut As String
    Dim Wdiskle As String
    Dim Wstatut As Integer

    ' Only the first character of Wdiskid is used, as a drive letter.
    Wdiskle = Mid(Wdiskid, 1, 1)
    'currently we do not select another disk
    If Wdiskle = "" Then
        Wpataut = CurDir()
        ' A root such as "C:\" is three characters and already ends in a backslash; longer paths
        ' get one added.
        If Len(Wpataut) > 3 Then Wpataut = Wpataut & "\"
        qDiskPath = Wpataut
        Exit Function
    End If
    Wcursav = CurDir()
    On Error Resume Next
    ChDrive(Wdiskle)
    ' A ChDrive failure is captured in Wstatut and passed to qSysErr along with the drive letter.
    Wstatut = Err.Number
    On Error GoTo 0
    If Wstatut <> 0 Then qSysErr(23079, Wdiskle & ", status " & Wstatut, "")
    Wpataut = CurDir()
    If Len(Wpataut) > 3 Then Wpataut = Wpataut & "\"
    ' Switching back uses the saved directory, whose first letter names the original drive.
    ChDrive(Wcursav)
    qDiskPath = Wpataut
End Function
#End Region
#Region "qTim2Minutes"
Function qTim2Minutes(Whours As Decimal) As Integer
    ' Inverse of qTim4Minutes. 2.15 gives 2*60 plus the two digits after the point, 15, so 135
    ' minutes; Fix drops any third decimal digit.
    Return CInt((Fix(Whours) * 60) + (Fix(Whours * 100) Mod 100))
End Function
#End Region
#Region "qTim4Now"
Public Function qTim4Now() As Integer
    Return qTim4vb(Date.Now)
End Function
#End Region
#Region "qTim4vb"
Function qTim4vb(Wwen As Date) As Integer
    ' Packs a time of day as hhmmss in one integer, so 14:05:09 becomes 140509.
    Return (Wwen.Hour * 10000) + (Wwen.Minute * 100) + Wwen.Second
End Function
#End Region
#Region "qFixAtomGot"
Public Function qFixAtomGot(Optional Watomic As String = "") As Boolean
    'atomic is used to make special fixing of progm=QATOMIC="XSTARTUP"
    'this function returns true if an atomic has been set by a previous call for QFIX
    'the atomic is set to avoid a second call of qFix qirst thing while coming in qfix
    Dim Wcodato As String
    ' Global atoms are system-wide, so an atom added by another process is also seen. Any nonzero
    ' atom number converts to True.
    Wcodato = Watomic
    If Wcodato = "" Then Wcodato = QATOMIC
    Return (yAtomFind(Wcodato))
End Function
#End Region

#Region "qPitConcatenate"
''' <summary>
''' Appends text to a pit bag, creating the row when the key is new. The stored bag is first cut to
''' its first 64000 characters, and the new text goes after that.
''' </summary>
Public Sub qPitConcatenate(pitKey As String, StringToConcatenate As String)
    If qPitExists(pitKey) Then
        db.DbExecute("Update tpit set pit_bag=substring(pit_bag,1,64000) + " & db.QQ.SqlStr(StringToConcatenate) & " Where pit_key=" & db.QQ.SqlStr(pitKey), True, False, False)
    Else
        qPitNew(pitKey, StringToConcatenate)
    End If
End Sub
#End Region
#Region "qPitRemove"
''' <summary>
''' Removes every occurrence of the text from an existing bag and writes the result back; a missing
''' key is left alone.
''' </summary>
Public Sub qPitRemove(pitKey As String, StringToRemove As String)
    If qPitExists(pitKey) Then
        Dim pitBag As String = qPitGet(pitKey).Replace(StringToRemove, "")
        qPitMod(pitKey, pitBag)
    End If
End Sub
#End Region
#Region "qPitDel"
Public Sub qPitDel(pitKey As String)
    db.DbExecute("Delete From tpit Where pit_key =" & db.QQ.SqlStr(pitKey), True, False, False)
End Sub
#End Region
#Region "qPitExists"
Public Function qPitExists(pitKey As String) As Boolean
    ' Any pit_id above 0 means the key exists.
    If db.DbInt32("Select pit_id From tpit Where pit_key =" & db.QQ.SqlStr(pitKey), Nothing) > 0 Then
        Return True
    Else
        Return False
    End If
End Function
#End Region
#Region "qPitGet"
''' <summary>
''' Returns the trimmed text after the first "=" of the first piece that contains pitBagEqualTo
''' anywhere, not only as a name. A piece without "=" comes back whole, because IndexOf gives -1 and
''' the start becomes 0.
''' </summary>
Function qPitGet(pitKey As String, pitBagEqualTo As String) As String
    Dim bag As String = qPitGet(pitKey)
    If bag = "" Then Return ""
    If bag.IndexOf(pitBagEqualTo) = -1 Then Return ""
    Dim splittedBag() As String = bag.Split(vbCrLf)
    Dim counter As Integer = 0
    For counter = 0 To splittedBag.Length - 1
        If Not splittedBag(counter).ToString.IndexOf(pitBagEqualTo) = -1 Then
            Exit For
        End If
    Next
    If counter = splittedBag.Length Then Return ""
    Dim valueStartPos As Integer = splittedBag(counter).IndexOf("=", 0) + 1
    Return Trim(splittedBag(counter).ToString.Substring(valueStartPos))
End Function

Public Function qPitGet(pitKey As String) As String
    Return db.DbString("Select pit_bag From tpit Where pit_key=" & db.QQ.SqlStr(pitKey), Nothing)
End Function
#End Region
#Region "qPitLike"
Public Function qPitLike(pitKey As String) As Boolean
    ' SQL LIKE prefix match, so a "%" or "_" inside pitKey also acts as a wildcard.
    If db.DbCount("Select count(pit_id) From tpit Where pit_key like " & db.QQ.SqlStr(pitKey & "%")) > 0 Then
        Return True
    Else
        Return False
    End If
End Function
#End Region
#Region "qPitMod"
Public Sub qPitMod(pitKey As String, pitBag As String)
    db.DbExecute("Update tpit set pit_bag=" & db.QQ.SqlStr(pitBag) & " Where pit_key=" & db.QQ.SqlStr(pitKey), True, False, False)
End Sub
#End Region
#Region "qPitNew"
Public Sub qPitNew(pitKey As String, pitBag As String)
    db.DbExecute("Insert Into tpit (pit_key, pit_bag) Values(" & db.QQ.SqlStr(pitKey) & "," & db.QQ.SqlStr(pitBag) & ")", True, False, False)
End Sub
#End Region
#Region "qPitPut"
Public Sub qPitPut(pitKey As String, pitBag As String)
    ' Insert or update by key; the existence check and the write are separate statements.
    If qPitExists(pitKey) Then
        qPitMod(pitKey, pitBag)
    Else
        qPitNew(pitKey, pitBag)
    End If
End Sub
#End Region
#Region "qPitUserHotrid"
Public Function qPitUserHotrid(Wprogram As String) As Integer
    Dim Whotrid As Integer = 0
    ' Reads the user's pit row for a program (key PROGRAM.KID.USERNAME, upper-cased) and parses
    ' the text after "hotrid=" with db.QQ.CtLong. A missing row, a missing tag or a value of 0 all
    ' give 1.
    Dim sql As String = "SELECT TOP 1 pit_bag FROM tpit WHERE pit_key=" & db.QQ.SqlStr(UCase(Wprogram & ".KID." & qKidNam()))
    Dim dr As DataRow = db.DbDataRow(sql, Nothing)
    If Not dr Is Nothing Then
        Dim Wpos As Integer = dr("pit_bag").ToString().IndexOf("hotrid=")
        If Wpos > -1 Then
            Whotrid = db.QQ.CtLong(dr("pit_bag").ToString().Substring(Wpos + 7))
        End If
    End If
    If Whotrid = 0 Then
        Return 1
    Else
        Return Whotrid
    End If
End Function
#End Region
#Region "GetVatPctFromCountry"
''' <summary>
''' Integer overload doing the same lookup as the Long version above.
''' </summary>
Public Function GetVatPctFromCountry(billVat As Integer, Optional couId As Integer = 1) As Decimal
    Dim vatPct As Decimal = 0

    Dim fromCountry As Integer = 1
    If billVat = 4 Then Return 0 'vatWhoCode VatWhoIntraUEBuyer = 4
    If couId = 1 Then fromCountry = AllGlobal.DcmQid.qid_country Else fromCountry = couId
    Dim drcou As DataRow = db.DbDataRow("Select * from Tcountry Where cou_id=" & fromCountry, Nothing)

    If Not drcou Is Nothing Then
        Select Case billVat
            Case 0
                vatPct = drcou("cou_vatpct0")
            Case 1
                vatPct = drcou("cou_vatpct1")
            Case 2
                vatPct = drcou("cou_vatpct2")
            Case 3
                vatPct = drcou("cou_vatpct3")
        End Select
    End If
    Return vatPct
End Function
#End Region
#Region "qSyn"
Public Function qSyn(qSyn_TERM As Integer, id As Integer, Optional lanId As Integer = 0) As String
    Dim wLanId As Integer = lanId
    ' lanId below 2 means the default language. Only an explicit language above 1 gets a second
    ' try in the default language, because otherwise the first query already used it. When neither
    ' exists the result is "".
    If wLanId < 2 Then wLanId = AllGlobal.DcmQid.qid_language
    Dim sql As String = "select Top 1 * from tsynonym where syn_term=" & qSyn_TERM.ToString() & " and syn_key=" & id.ToString() & " and syn_language="
    Dim dr As DataRow = db.DbDataRow(sql & wLanId.ToString(), Nothing)
    If dr Is Nothing AndAlso lanId > 1 Then
        dr = db.DbDataRow(sql & AllGlobal.DcmQid.qid_language.ToString(), Nothing)
    End If
    If Not dr Is Nothing Then
        Return dr("syn_name")
    Else
        Return ""
    End If
End Function
#End Region
#Region "qQesParty"
Public Function qQesParty(Wriddos As Integer, Wridper As Integer, Wtyppar As Integer) As DataTable
    ' Parties of a dossier for one person whose group has the given code; each row also carries
    ' the tgroup columns.
    Return db.DbDataTable(" SELECT    * FROM tparty, tgroup " &
                          " WHERE     gro_id      = par_group " &
                          " AND       gro_code    = " & Wtyppar.ToString() &
                          " AND       par_dossier = " & Wriddos.ToString() &
                          " AND       par_person  = " & Wridper.ToString())
End Function
#End Region
#Region "qQesPartyAddress"
Public Function qQesPartyAddress(Wridper As Integer, Wridpar As Integer) As DataTable
    Dim wPerId As Integer = Wridper
    ' A Wridper of 0 takes the person from the party row.
    If wPerId = 0 Then
        wPerId = db.DbInt32("select par_person from tparty where par_id=" & Wridpar.ToString(), Nothing)
    End If
    Dim dt As DataTable = db.DbDataTable("exec QSUMparadd " & Wridpar.ToString())
    If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
        Return dt
    End If
    ' With no address links yet, the person's dossier-mail address (Wprefer 1) is linked as order
    ' 1, copying its specimen and copy counts, and the links are read again.
    Dim drAddress As DataRow = qQesPersonAddress(wPerId, 1)
    Dim sql As String = "INSERT INTO tparadd (paradd_party, paradd_order, paradd_address, paradd_reference, paradd_specimen, paradd_copy, paradd_invoice, paradd_memo ) VALUES(" &
        Wridpar.ToString() & ", 1," & drAddress("add_id").ToString() & ", '?', " & drAddress("add_specimen").ToString() & "," & drAddress("add_copy").ToString() & ", 0, '')"
    db.DbExecute(sql, True, False, False)
    Return db.DbDataTable("exec QSUMparadd " & Wridpar)
End Function
#End Region
#Region "qQesPersonAddress"
Public Function qQesPersonAddress(wPerId As Integer, Optional Wprefer As Integer = 1) As DataRow
    Dim sql As String = "select * from taddress where add_person=" & wPerId.ToString() & " order by add_order"
    Dim dt As DataTable = db.DbDataTable(sql)
    ' A person with no address first gets one created from the person row by qBap4PerLoc, and the
    ' addresses are read again.
    If dt Is Nothing OrElse dt.Rows.Count = 0 Then
        qBap4PerLoc(db.DbDataRow("Qgetperson " & wPerId, Nothing), 1, True)
        dt = db.DbDataTable(sql)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Return Nothing
        End If
    End If
    Dim dr As DataRow = Nothing
    ' Takes the first address by add_order carrying the flag chosen by Wprefer: 1 dossier mail, 2
    ' invoice, 3 campaign, and 5 either add_mailrappel or add_mailinvoice. dr is declared outside
    ' the loop, so when no address carries the flag the loop ends on the last address, which is
    ' returned. Any other Wprefer value returns Nothing.
    For Each dr In dt.Rows
        Select Case Wprefer
            Case 1
                If 0 <> dr("add_maildossier") Then Exit For
            Case 2
                If 0 <> dr("add_mailinvoice") Then Exit For
            Case 3
                If 0 <> dr("add_mailcampaign") Then Exit For
            Case 5
                If 0 <> dr("add_mailrappel") Then Exit For
                If 0 <> dr("add_mailinvoice") Then Exit For
            Case Else
                dr = Nothing
                Exit For
        End Select
    Next
    Return dr
End Function
#End Region
#Region "qQerSumTex"
Public Function qQerSumTex(Wqerjob As String, wFieldname As String, Optional Wseptor As String = "") As String
    Dim Wsumtex As String = ""
    ' Joins one column of every row, with the separator after each value including the last: rows
    ' "a" and "b" with ";" give "a;b;".
    Dim dt As DataTable = db.DbDataTable(Wqerjob)
    If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
        For Each dr As DataRow In dt.Rows
            Wsumtex &= dr(wFieldname) & Wseptor
        Next
    End If
    Return Wsumtex
End Function
#End Region
#Region "qQesFacLoc"
Public Function qQesFacLoc(wDosid As Integer, wDebtorPerId As Integer) As DataRow
    ' The invoice address of a debtor is the first invoice-mail address linked to the debtor's
    ' party in the dossier, ordered by par_order. Without one, the person's own invoice address
    ' comes from qQesPersonAddress.
    Dim sql As String = "select TOP 1 * from tparty,tparadd,taddress " &
        " Where add_mailinvoice = 1 And add_id = paradd_address " &
        " and paradd_party=par_id " &
        " and par_dossier=" & wDosid.ToString() & " and par_person=" & wDebtorPerId.ToString() &
        " order by par_order"
    Dim dr As DataRow = db.DbDataRow(sql, Nothing)
    If dr Is Nothing Then
        dr = qQesPersonAddress(wDebtorPerId, 2)
    End If
    Return dr
End Function
#End Region
#Region "qQesPersonTelecomByType"
Public Function qQesPersonTelecomByType(Wridper As Integer, Optional Wlinsep As String = "  ") As String
    Dim Wtelbag As String = ""
    ' Builds a bag keyed by pho_type, where each entry is number, space, memo and entries of the
    ' same type are joined by Wlinsep. Example: two type 2 rows give one field "2" holding "n1 m1
    ' n2 m2".
    Dim dt As DataTable = db.DbDataTable("exec QSUMphone " & Wridper)
    For Each dr As DataRow In dt.Rows
        Dim Wphotyp As Integer = dr("pho_type")
        Dim Wphotex As String = qBagPic(Wtelbag, Wphotyp, "")
        If Wphotex <> "" Then Wphotex &= Wlinsep
        Wphotex = Wphotex & dr("pho_number") & " " & dr("pho_memo")
        Wtelbag = qBagPin(Wtelbag, Wphotyp, Wphotex)
    Next
    Return Wtelbag
End Function
#End Region
#Region "qQesPar4Typ"
Public Function qQesPar4Typ(wDosId As Integer, wTypPar As Integer) As DataRow
    ' First party of the dossier with the given group code by par_order. Without one, the
    ' tparty/tgroup row of party id 1 is returned, so callers get a row with the same columns.
    Dim dt As DataTable = db.DbDataTable(" SELECT    * FROM tparty, tgroup " &
                                         " WHERE     gro_id      = par_group " &
                                         " AND       gro_code    = " & wTypPar &
                                         " AND       par_dossier = " & wDosId &
                                         " ORDER     by par_order")
    If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
        Return dt.Rows(0)
    Else
        Return db.DbDataRow("select * from tparty, tgroup where par_group = gro_id AND par_id=1", Nothing)
    End If
End Function
#End Region
#Region "qQesPar4Add"
Public Function qQesPar4Add(wDosId As Integer, wAddId As Integer) As DataRow
    ' First client party of the dossier linked to the address through tparadd; without one, the
    ' row of party id 1 is returned.
    Dim dt As DataTable = db.DbDataTable("SELECT * FROM tparty, tgroup, tparadd WHERE paradd_address = " & wAddId &
                                         " AND paradd_party = par_id AND gro_id=par_group AND par_client > 1 " &
                                         " AND par_dossier=" & wDosId & " ORDER by par_order")
    If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
        Return dt.Rows(0)
    Else
        Return db.DbDataRow("SELECT * FROM tparty, tgroup, tparadd WHERE paradd_party = par_id AND gro_id=par_group AND par_id=1", Nothing)
    End If
End Function
#End Region
#Region "qQesPartyType"
Public Function qQesPartyType(Wridpar As Integer) As String
    ' Returns the group code as a character. Party 0 gives "L", and codes below 65 become 88, the
    ' character "X".
    If Wridpar = 0 Then
        Return "L"
    End If
    Dim Wgrocode As Integer = db.DbInt32(" select gro_code from tparty, tgroup where par_id=" & Wridpar.ToString() & " and gro_id = par_group", Nothing)
    If Wgrocode < 65 Then Wgrocode = 88
    Return Chr(Wgrocode)
End Function
#End Region
#Region "qQesPartyFeerate"
Public Function qQesPartyFeerate(dossierId As Integer, partyPersonId As Integer, typeParty As Integer) As Decimal
    Dim sql As String = "Select par_feerate From tparty, tgroup Where gro_id= par_group And gro_code=" & typeParty.ToString() &
        " AND par_dossier=" & dossierId.ToString() & " And par_person=" & partyPersonId.ToString()
    Return db.DbDecimal(sql, Nothing)
End Function
#End Region
#End Region
#Region "functions unders"

#Region "qPitBagGetValue"
Public Function qPitBagGetValue(pitBag As String, ByVal varName As String,
                                Optional ByVal wDefault As String = "") As String
    ''' <summary>
    ''' Finds the value of a variable in a pitBag per varName
    ''' </summary>
    ''' <param name="pitBag">the pitBag in which we search</param>
    ''' <param name="varName">The name of the variable for which we search the value</param>
    ''' <param name="wDefault">the value to return if the search is unsuccessful </param>
    ''' <returns>the value when varName found, else the value of wDefault</returns>

    Dim StartPos As Integer = 0
    Dim endPos As Integer = 0
    ' Zero-based twin of qPifGetRaw: the name must follow a line break, and the value runs to the
    ' next break or to the end. Example: in vbCrLf & "x=5" the match is at 0, the value starts at
    ' 0+1+3=4, runs to length 5 and gives "5".
    StartPos = pitBag.IndexOf(vbCrLf & varName & "=")
    If StartPos = -1 Then 'not found
        Return wDefault
    End If
    'BStartPos points to the startposition of the value of varname
    StartPos = StartPos + (varName.Length + 3)
    '+3 is {cr}{cr} and =
    endPos = pitBag.IndexOf(vbCrLf, StartPos)
    If endPos = -1 Then endPos = pitBag.Length
    Return pitBag.Substring(StartPos, endPos - StartPos)
End Function
#End Region
#Region "qTimAdd"
Public Function qTimAdd(Whours1 As Decimal, Whours2 As Decimal, Optional percentage As Decimal = 100D) As Decimal
    ' Adds the two hours.minutes values as minutes through db.QQ and converts the sum back. A
    ' percentage other than 100 scales only the second value, rounded to whole minutes by
    ' Math.Round, which by default rounds halves to even.
    If percentage <> 100 Then
        Return db.QQ.MinutesToHoursMinutes(CInt(db.QQ.HoursMinutesToMinutes(Whours1) + Math.Round(db.QQ.HoursMinutesToMinutes(Whours2) / 100 * percentage, 0)))
    Else
        Return db.QQ.MinutesToHoursMinutes(db.QQ.HoursMinutesToMinutes(Whours1) + db.QQ.HoursMinutesToMinutes(Whours2))
    End If
End Function
#End Region
#Region "qTiqSum"
Public Function qTiqSum(Wvalue1 As Decimal, Wvalue2 As Decimal, Wtimjob As Boolean) As Decimal
    ' With Wtimjob the values are hours.minutes and are added as minutes; otherwise they are plain
    ' decimals.
    If Wtimjob Then
        Return db.QQ.MinutesToHoursMinutes(db.QQ.HoursMinutesToMinutes(Wvalue1) + db.QQ.HoursMinutesToMinutes(Wvalue2))
    Else
        Return Wvalue1 + Wvalue2
    End If
End Function
#End Region
#Region "qBuf4AZ"
Public Function qBuf4AZ(wString As String) As String
    ' Returns the text before the first null character, as found in a buffer filled by a Win32
    ' call. A string with no null character gives "".
    Dim Wpos As Integer = InStr(1, wString, vbNullChar)
    If Wpos = 0 Then
        Return ""
    Else
        Return Mid(wString, 1, Wpos - 1)
    End If
End Function
#End Region
#Region "qBuf4Hex"
Public Function qBuf4Hex(Whexbuf As String, Optional Wseplen As Integer = 0) As String
    ' Each hex digit pair is followed by Wseplen separator characters. CInt rounds, so a final
    ' pair without its separator still counts: "41-42" with Wseplen 1 gives 5/3, rounded to 2, and
    ' so the characters with codes &H41 and &H42.
    Dim Wstep As Integer = 2 + Wseplen
    Dim Wlength As Integer = CInt(Len(Whexbuf) / Wstep)
    Dim Wresult As String = StrDup(Wlength, "0")
    For Wi As Integer = 1 To Wlength
        Dim Wbyte As Integer = CInt(Val("&H" & Mid(Whexbuf, (Wi - 1) * Wstep + 1, 2)))
        Mid(Wresult, Wi, 1) = Chr(Wbyte)
    Next
    Return Wresult
End Function
#End Region
#Region "qBufEncrypt"
''' <summary>
''' Reversible scrambling. The buffer is read as 16-bit words from the end backwards, and each word
''' is shifted by a running seed, added when Wishide and subtracted otherwise. Decoding with the
''' same seed produces the same seed sequence in the same order, so it undoes the shifts.
''' </summary>
Public Function qBufEncrypt(Wbuffer As String, Optional Wishide As Boolean = True, Optional Wseedme As Integer = 0) As String
    Dim Wresult As String = ""
    Dim Wword As Integer
    Dim Wseed As Integer = Wseedme
    ' A seed of 0 selects the fixed default, so encoding and decoding must both pass 0 or the same
    ' nonzero seed.
    If Wseed = 0 Then Wseed = 4660
    ' Steps through 1-based positions Len-1, Len-3 and so on, taking pairs from the end. For
    ' length 5 the pairs start at 4 and 2, leaving the first character for the odd-length step
    ' below.
    For Wpos As Integer = Len(Wbuffer) - 2 + 1 To 1 Step -2
        Wword = qBin2Word(Wbuffer, Wpos)
        ' Results may go beyond 16 bits or below zero; qBin4Word keeps only the low 16 bits, so
        ' the arithmetic wraps modulo 65536.
        If Wishide Then Wword = Wword + Wseed Else Wword = Wword - Wseed
        Wresult = qBin4Word(Wword) & Wresult
        ' Computed in Decimal so that the square of a 16-bit seed cannot overflow before
        ' qBinForceWord reduces it modulo 65536.
        Wseed = qBinForceWord(194D * Wseed * Wseed + 1771D * Wseed + 32749D)
    Next
    ' An odd first character is shifted with the seed left after all pairs, and qBin4byte wraps it
    ' to 8 bits.
    If Len(Wbuffer) Mod 2 <> 0 Then
        Wword = qBin2byte(Wbuffer, 1)
        If Wishide Then Wword = Wword + Wseed Else Wword = Wword - Wseed
        Wresult = qBin4byte(Wword) & Wresult
    End If
    Return Wresult
End Function
#End Region
#Region "qBin2byte"
Public Function qBin2byte(Wbinary As String, Optional Wbytpos As Integer = 1) As Integer
    Return Asc(Mid(Wbinary, Wbytpos, 1))
End Function
#End Region
#Region "qBin4byte"
Public Function qBin4byte(Wbyteme As Integer) As String
    ' And 255 keeps the low byte, so negative or large values wrap.
    Return Chr(Wbyteme And 255)
End Function
#End Region
#Region "qBin4Word"
Public Function qBin4Word(Wwordme As Integer) As String
    ' Writes the low 16 bits as two characters, low byte first. A negative Integer's Hex already
    ' has eight digits, and the padding brings others to eight, so the last four digits are the
    ' low word. Example: 258 gives "00000102", so the low byte is &H02 and the high byte &H01.
    Dim Whex As String = "00000000" & Hex(Wwordme)
    Whex = Mid(Whex, Len(Whex) - 7, 8)
    Dim Wlow As Integer = CLng("&H" & Mid(Whex, 7, 2))
    Dim Whigh As Integer = CLng("&H" & Mid(Whex, 5, 2))
    Return Chr(Wlow) & Chr(Whigh)
End Function
#End Region
#Region "qBin2Word"
Public Function qBin2Word(Wbinary As String, Optional Wbytpos As Integer = 1) As Integer
    Dim Wlow As Integer = Asc(Mid(Wbinary, Wbytpos + 0, 1))
    ' Little-endian read: yWM_KEYDOWN equals &H100, which is 256, so the second character is the
    ' high byte.
    Return Asc(Mid(Wbinary, Wbytpos + 1, 1)) * yWM_KEYDOWN + Wlow
End Function
#End Region
#Region "qBinForceWord"
''' <summary>
''' Reduces a value to 0..65535 by removing whole multiples of 65536 after cutting off the fraction,
''' so 70000 becomes 4464. A negative value shows a message box and returns 0.
''' </summary>
Public Function qBinForceWord(Wvalbig As Decimal) As Integer
    If Wvalbig < 0 Then
        MsgBox("$ (qBinForceWord) Value is negative", MsgBoxStyle.Critical)
        Return 0
    Else
        Dim Wvalue As Decimal = Fix(Wvalbig)
        If Wvalue > 65535 Then
            Dim Wwords As Decimal = Fix(Wvalue / 65536.0)
            Wwords = Wwords * 65536.0
            Wvalue = Wvalue - Wwords
        End If
        Return CLng(Wvalue)
    End If
End Function
#End Region
#Region "qBap4PerLoc"
Public Function qBap4PerLoc(wPersonDatarow As Object, Optional wOrders As Integer = 1, Optional wCreateAddress As Boolean = False) As String
    Dim Waddress1 As String = ""
    ' Builds an address bag for a person given as a DataRow or as a person bag (read through
    ' qMux), using the joined form, language, city, country, title and profession rows. The bag
    ' holds SQL-formatted values from qBuc4Num and qBuc4Tex.
    Dim drLoc As DataRow = db.DbDataRow(" SELECT  TOP 1 * FROM tform, tlanguage, tcity, tcountry, ttitle, tprofession " &
                                        " WHERE   for_id = " & qMux(wPersonDatarow, "per_form") &
                                        " AND     lan_id = " & qMux(wPersonDatarow, "per_language") &
                                        " AND     cit_id = " & qMux(wPersonDatarow, "per_city") &
                                        " AND     pro_id = " & qMux(wPersonDatarow, "per_profession") &
                                        " AND     tit_id = for_title " &
                                        " AND     cou_id = cit_country", Nothing)
    Dim wPerId As Integer = qMux(wPersonDatarow, "per_id")
    Dim wLastName As String = qMux(wPersonDatarow, "per_lastname")
    Dim wFirstName As String = qMux(wPersonDatarow, "per_firstname")
    Dim wBuilding As String = qMux(wPersonDatarow, "per_building")
    Dim wStreet As String = qMux(wPersonDatarow, "per_street")
    Dim wStreetNr As String = qMux(wPersonDatarow, "per_streetnr")
    Dim wStreetBox As String = qMux(wPersonDatarow, "per_streetbox")
    Dim wStreet2 As String = qMux(wPersonDatarow, "per_street2")
    Dim wSubLocation As String = qMux(wPersonDatarow, "per_sublocation")
    Dim wForm As String = qSyn(all.QSYN_FORM, drLoc("for_id"), drLoc("lan_id"))

    ' Form code 3 gets only the form and the last name. Other forms add the first name and, when
    ' the profession is flagged for addresses, the profession after a "` " marker, which
    ' qBufLfShow turns into a line break.
    If drLoc("for_code") = 3 Then
        If wForm <> "" And wForm <> "?" Then Waddress1 = wForm & " "
        If wLastName <> "" And wLastName <> "?" Then Waddress1 &= wLastName
    Else
        Dim wProfession As String = ""
        If drLoc("pro_onaddress") <> 0 Then
            wProfession = qSyn(all.QSYN_PROFESSION, drLoc("pro_id"), drLoc("lan_id"))
            If wProfession <> "" And wProfession <> "?" Then
                wProfession &= "` "
            Else
                wProfession = ""
            End If
        End If
        If wForm <> "" And wForm <> "?" Then Waddress1 = wForm & " "
        If wFirstName <> "" Then Waddress1 = Waddress1 & wFirstName & " "
        If wLastName <> "" And wLastName <> "?" Then Waddress1 &= wLastName
        If wProfession <> "" Then Waddress1 = Waddress1 & "` " & wProfession
    End If

    Dim wFax As String = ""
    ' Fax and e-mail come from the person's first tphone row of that type by pho_order, and stay
    ' empty when there is none.
    Dim drPhone As DataRow = db.DbDataRow(" select TOP 1 * from tphone where pho_person=" & wPerId.ToString() & " and pho_type=" & QTEL_FAX.ToString() & " order by pho_order", Nothing)
    If Not drPhone Is Nothing Then
        wFax = drPhone("pho_number")
    End If
    Dim wEmail As String = ""
    drPhone = db.DbDataRow(" select * from tphone where pho_person=" & wPerId.ToString() & " and pho_type=" & QTEL_EML.ToString() & " order by pho_order", Nothing)
    If Not drPhone Is Nothing Then
        wEmail = drPhone("pho_number")
    End If
    Dim wMailFlag As String = "0"
    ' Only the first address (wOrders 1) gets its four mailing flags set.
    If wOrders = 1 Then wMailFlag = "1"

    Dim Wbag As String = ""
    Wbag &= qBuc4Num("add_id          ", 0)
    Wbag &= qBuc4Num("add_person      ", wPerId)
    Wbag &= qBuc4Num("add_dossier     ", 1)
    Wbag &= qBuc4Num("add_order       ", wOrders)
    Wbag &= qBuc4Num("add_language    ", drLoc("lan_id"))
    Wbag &= qBuc4Tex("add_address1    ", Waddress1)
    Wbag &= qBuc4Tex("add_preposition ", "")
    Wbag &= qBuc4Tex("add_ctitle      ", "")
    Wbag &= qBuc4Tex("add_cfirstname  ", "")
    Wbag &= qBuc4Tex("add_contact     ", "")
    Wbag &= qBuc4Tex("add_cfunction     ", "")
    Wbag &= qBuc4Tex("add_building    ", wBuilding)
    Wbag &= qBuc4Tex("add_street      ", wStreet)
    Wbag &= qBuc4Tex("add_streetnr    ", wStreetNr)
    Wbag &= qBuc4Tex("add_streetbox   ", wStreetBox)
    Wbag &= qBuc4Tex("add_street2     ", wStreet2)
    Wbag &= qBuc4Tex("add_sublocation ", wSubLocation)
    Wbag &= qBuc4Num("add_city        ", drLoc("cit_id"))
    Wbag &= qBuc4Num("add_title       ", drLoc("tit_id"))
    Wbag &= qBuc4Tex("add_subtitle    ", "")
    Wbag &= qBuc4Tex("add_reference   ", "")
    Wbag &= qBuc4Num("add_specimen    ", AllGlobal.DcmQid.qid_percntdocorg)
    Wbag &= qBuc4Num("add_copy        ", AllGlobal.DcmQid.qid_percntdoccpy)
    Wbag &= qBuc4Num("add_mailinvoice ", wMailFlag)
    Wbag &= qBuc4Num("add_maildossier ", wMailFlag)
    Wbag &= qBuc4Num("add_mailnewyear ", wMailFlag)
    Wbag &= qBuc4Num("add_mailcampaign", wMailFlag)
    Wbag &= qBuc4Tex("add_phone       ", "")
    Wbag &= qBuc4Tex("add_mobile      ", "")
    Wbag &= qBuc4Tex("add_memo        ", "")
    Wbag &= qBuc4Num("add_faxcity     ", 1)
    Wbag &= qBuc4Tex("add_fax         ", wFax)
    Wbag &= qBuc4Tex("add_email       ", wEmail)
    Wbag &= qBuc4Tex("add_revdate     ", 0)
    Wbag &= qBuc4Tex("add_revwho      ", "")
    Wbag &= qBuc4Tex("add_add_genrec  ", 0)
    Wbag &= qBuc4Tex("add_change      ", 0)
    Wbag &= qBuc4Tex("add_modifywho   ", "")
    Wbag &= qBuc4Tex("add_modifydate  ", 0)

    ' With wCreateAddress the same values are inserted into taddress; text goes through
    ' db.QQ.SqlStr, and the fixed empty strings and zeros match the empty bag fields above.
    If wCreateAddress Then
        Dim sql As String = "INSERT INTO taddress (add_person, add_dossier, add_order, add_language, add_address1, add_preposition, add_ctitle, add_cfirstname , add_contact, add_cfunction, add_building, add_street, add_streetnr, add_streetbox, add_street2, add_sublocation, add_city, add_title, add_subtitle, add_reference, add_specimen, add_copy, add_mailinvoice, add_maildossier, add_mailnewyear, add_mailcampaign, add_phone, add_mobile, add_memo, add_faxcity, add_fax, add_email, add_revdate, add_revwho, add_genrec, add_change, add_modifywho, add_modifydate) VALUES (" &
            wPerId.ToString() & ",1, " & wOrders.ToString() & "," & drLoc("lan_id").ToString() & "," &
            db.QQ.SqlStr(Waddress1) & ",'', '', '', '', '', " &
            db.QQ.SqlStr(wBuilding) & "," & db.QQ.SqlStr(wStreet) & "," & db.QQ.SqlStr(wStreetNr) & "," &
            db.QQ.SqlStr(wStreetBox) & "," & db.QQ.SqlStr(wStreet2) & "," & db.QQ.SqlStr(wSubLocation) & "," &
            drLoc("cit_id").ToString() & "," & drLoc("tit_id").ToString() & ",'', '', " &
            AllGlobal.DcmQid.qid_percntdocorg.ToString() & "," & AllGlobal.DcmQid.qid_percntdoccpy.ToString() & "," &
            wMailFlag.ToString() & "," & wMailFlag.ToString() & "," & wMailFlag.ToString() & "," & wMailFlag.ToString() &
            ", '', '', '',1, " & db.QQ.SqlStr(wFax) & "," & db.QQ.SqlStr(wEmail) & ",0,'',0, 0, '',0)"
        db.DbInsert(sql, True, False, False)
    End If
    ' Appending the joined lookup row lets callers read the language, city, country, title and
    ' profession columns from the same bag.
    Wbag &= qBapRec(drLoc)
    Return Wbag
End Function
#End Region
#Region "qBapPic"
Public Function qBapPic(wMap As String, wFieldname As String, Optional wDefault As String = "") As String
    Dim Wvalue As String = qBagPic(wMap, wFieldname, wDefault)
    ' Undoes the SQL quoting of bag values: 'O''Neil' gives O'Neil, and N'x' gives x. A quoted
    ' value is taken to end with a quote, which the length arithmetic drops.
    If Left(Wvalue, 1) = "'" Then
        Return qBufTrans(Mid(Wvalue, 2, Len(Wvalue) - 2), "''", "'")
    ElseIf Left(Wvalue, 2) = "N'" Then
        Return qBufTrans(Mid(Wvalue, 3, Len(Wvalue) - 3), "''", "'")
    Else
        Return Wvalue
    End If
End Function
#End Region
#Region "qBapPicCurrency"
Public Function qBapPicCurrency(wMap As String, wFieldname As String, Optional wDefault As String = "") As Decimal
    ' Parses the unquoted value with db.QQ.DPStrToDec, as qBapPicDouble, qBapPicPay and qBapPicQan
    ' also do.
    Dim Wvalue As String = qBapPic(wMap, wFieldname, wDefault)
    Return db.QQ.DPStrToDec(Wvalue)
End Function
#End Region
#Region "qBapPicDouble"
Public Function qBapPicDouble(wMap As String, wFieldname As String, Optional wDefault As String = "") As Double
    Dim Wvalue As String = qBapPic(wMap, wFieldname, wDefault)
    Return db.QQ.DPStrToDec(Wvalue)
End Function
#End Region
#Region "qBapPicPay"
Public Function qBapPicPay(wMap As String, wFieldname As String, Optional wDefault As String = "") As Decimal
    Dim Wvalue As String = qBapPic(wMap, wFieldname, wDefault)
    Return db.QQ.DPStrToDec(Wvalue)
End Function
#End Region
#Region "qBapPicPayFormat"
Public Function qBapPicPayFormat(wMap As String, wFieldname As String, Optional wDefault As String = "", Optional wNumberOfDecimals As Integer = -1, Optional wCurrencySymbol As String = "") As String
    Dim Wvalue As String = qBapPic(wMap, wFieldname, wDefault)
    ' An empty or missing value returns wDefault as text instead of a formatted zero.
    If String.IsNullOrEmpty(Wvalue) Then
        Return wDefault
    End If
    Dim Wamount As Decimal = db.QQ.DPStrToDec(Wvalue)
    Return db.QQ.CurFormat(Wamount, wNumberOfDecimals, True, True, wCurrencySymbol)
End Function
#End Region
#Region "qBapPicQan"
Public Function qBapPicQan(wMap As String, wFieldname As String, Optional wDefault As String = "") As Double
    Dim Wvalue As String = qBapPic(wMap, wFieldname, wDefault)
    Return db.QQ.DPStrToDec(Wvalue)
End Function
#End Region
#Region "qBapPicQanFormat"
Public Function qBapPicQanFormat(wMap As String, wFieldname As String, Optional wDefault As String = "", Optional wNumberOfDecimals As Integer = -1) As String
    Dim Wvalue As String = qBapPic(wMap, wFieldname, wDefault)
    If String.IsNullOrEmpty(Wvalue) Then
        Return wDefault
    End If
    Dim Wqan As Double = db.QQ.DPStrToDec(Wvalue)
    Return db.QQ.NbFormat(Wqan, wNumberOfDecimals, True, True)
End Function
#End Region
#Region "qBapRead"
Public Function qBapRead(Wqerjob As String) As String
    ' Runs the query and turns all its rows into a multi-record bag.
    Return qBapRecbag(db.DbDataTable(Wqerjob))
End Function
#End Region
#Region "qBapRec"
Public Function qBapRec(wDataRow As DataRow) As String
    Dim Wbag As String = ""
    Dim Wcol As Integer = 0
    If wDataRow Is Nothing Then qSysErr(23137, "", "")
    ' Writes each column as a field named by its caption: strings in quotes with doubled single
    ' quotes, dates and numbers as SQL literals through db.QQ. A DBNull cannot be assigned to the
    ' String, so its exception is swallowed before the caption is written, and null columns are
    ' left out of the bag.
    For Wcol = 0 To wDataRow.Table.Columns.Count - 1
        Try
            Dim Wvalue As String = ""
            Wvalue = wDataRow(Wcol)
            Wbag = Wbag & QSEPFLD & wDataRow.Table.Columns(Wcol).Caption & QSEPTAG
            If wDataRow.Table.Columns(Wcol).DataType Is GetType(String) Then
                Wbag = Wbag & "'" & qBufTrans(Wvalue, "'", "''") & "'"
            ElseIf wDataRow.Table.Columns(Wcol).DataType Is GetType(Date) Then
                Wbag &= db.QQ.SqlDate(CDate(wDataRow(Wcol)))
            ElseIf wDataRow.Table.Columns(Wcol).DataType Is GetType(Decimal) Then
                Wbag &= db.QQ.SqlNb(wDataRow(Wcol))
            ElseIf wDataRow.Table.Columns(Wcol).DataType Is GetType(Integer) Then
                Wbag &= db.QQ.SqlNb(wDataRow(Wcol))
            Else
                Wbag &= Wvalue
            End If
        Catch ex As Exception
        End Try
    Next
    Return Wbag
End Function
#End Region
#Region "qBapRecbag"
Public Function qBapRecbag(wDatatable As DataTable) As String
    Dim Wbag As String = ""
    ' Records are joined with QSEPREC, which goes only between records.
    If Not wDatatable.Rows Is Nothing And wDatatable.Rows.Count > 0 Then
        For Each dr As DataRow In wDatatable.Rows
            If Wbag <> "" Then Wbag &= QSEPREC
            Wbag &= qBapRec(dr)
        Next
    End If
    Return Wbag
End Function
#End Region
#Region "qBag"
Public Sub qBag(ByRef wBag As String, wFieldname As String, wFieldValue As String, Optional wDefault As String = "")
    ' A null or empty value is replaced by wDefault. The name is trimmed, so padded names match
    ' later lookups, which also trim.
    If String.IsNullOrEmpty(wFieldValue) Then
        wBag = wBag & QSEPFLD & Trim(wFieldname) & QSEPTAG & wDefault
    Else
        wBag = wBag & QSEPFLD & Trim(wFieldname) & QSEPTAG & wFieldValue
    End If
End Sub
#End Region
#Region "qBagDt"
Public Sub qBagDt(ByRef wBag As String, wFieldname As String, wFieldValue As Object, Optional wDefault As String = "")
    ' Takes the day as an Integer, or from text reduced to its digits by db.QQ.NumericExcl. A 0
    ' day, from empty text or any other type, writes wDefault; any other day is formatted by
    ' db.QQ.DtToString.
    Dim Wdayval As Integer = 0
    If TypeOf wFieldValue Is String Then
        Dim Wtext As String = wFieldValue
        If String.IsNullOrEmpty(Wtext) Then
            Wdayval = 0
        Else
            Wdayval = Convert.ToInt32(db.QQ.NumericExcl(Wtext))
        End If
    ElseIf TypeOf wFieldValue Is Integer Then
        Wdayval = wFieldValue
    End If
    If Wdayval = 0 Then
        wBag = wBag & QSEPFLD & Trim(wFieldname) & QSEPTAG & wDefault
    Else
        wBag = wBag & QSEPFLD & Trim(wFieldname) & QSEPTAG & db.QQ.DtToString(Wdayval, 0)
    End If
End Sub
#End Region
#Region "qBagQan"
Public Sub qBagQan(ByRef wBag As String, wFieldname As String, wFieldValue As Decimal, Optional wNumberOfdecimals As Integer = 2, Optional wDefault As String = "0")
    ' Zero writes wDefault ("0" unless given), and other values are formatted by db.QQ.NbFormat;
    ' qBagCur below does the same with CurFormat.
    If wFieldValue = 0 Then
        wBag = wBag & QSEPFLD & Trim(wFieldname) & QSEPTAG & wDefault
    Else
        wBag = wBag & QSEPFLD & Trim(wFieldname) & QSEPTAG & db.QQ.NbFormat(wFieldValue, wNumberOfdecimals, True, True)
    End If
End Sub
#End Region
#Region "qBagCur"
Public Sub qBagCur(ByRef wBag As String, wFieldname As String, wFieldValue As Decimal, Optional wNumberOfdecimals As Integer = 2, Optional wDefault As String = "0")
    If wFieldValue = 0 Then
        wBag = wBag & QSEPFLD & Trim(wFieldname) & QSEPTAG & wDefault
    Else
        wBag = wBag & QSEPFLD & Trim(wFieldname) & QSEPTAG & db.QQ.CurFormat(wFieldValue, wNumberOfdecimals, True, True, "")
    End If
End Sub
#End Region
#Region "qBagFind"
Public Function qBagFind(ByRef wBag As String, Wprefix As String, ByRef Wcelpos As Integer, ByRef wFieldname As String, ByRef wFieldvalue As String) As Boolean
    ' Finds the next field whose name starts with Wprefix, searching from Wcelpos, and leaves
    ' Wcelpos on the separator after its value so repeated calls walk all matches. Example: in
    ' S"ab"T"1"S"ac"T"2", with S and T the separators, prefix "a" yields ab=1 with Wcelpos 6, then
    ' ac=2 with Wcelpos 11, then False with Wcelpos back at 0.
    Dim Wpos As Integer = Wcelpos
    If Wpos = 0 Then Wpos = 1
    ' InStr gives 0 when nothing is found, so Wpos becomes 1, which marks the miss. Otherwise the
    ' +1 skips the QSEPFLD to the first character of the name.
    Wpos = InStr(Wpos, wBag, QSEPFLD & Wprefix) + 1
    If Wpos = 1 Then
        Wcelpos = 0
        Return False
    End If
    Dim Wnamlen As Integer = InStr(Wpos, wBag, QSEPTAG) - Wpos
    If Wnamlen < 0 Then qSysErr(23350, "", "")
    wFieldname = Mid(wBag, Wpos, Wnamlen)
    Wpos = Wpos + Wnamlen + 1
    Dim Wvallen As Integer = InStr(Wpos, wBag, QSEPFLD) - Wpos
    If Wvallen < 0 Then Wvallen = Len(wBag) - Wpos + 1
    wFieldvalue = Mid(wBag, Wpos, Wvallen)
    Wcelpos = Wpos + Wvallen
    Return True
End Function
#End Region
#Region "qBagPac"
Public Function qBagPac(wFieldname As String, Wfldval As String) As String
    Return QSEPFLD & Trim(wFieldname) & QSEPTAG & Wfldval
End Function
#End Region
#Region "qBagPic"
Public Function qBagPic(wBag As String, wFieldname As String, Optional wDefault As String = "") As String
    ' Exact-name lookup of the first matching field: the key includes both separators, so "ab"
    ' does not match "abc". The value runs to the next QSEPFLD or to the end of the bag.
    Dim Wkey As String = QSEPFLD & Trim(wFieldname) & QSEPTAG
    Dim Wpos As Integer = wBag.IndexOf(Wkey)
    If Wpos = -1 Then
        Return wDefault
    End If
    Wpos = Wpos + Wkey.Length
    Dim [Wend] As Integer = wBag.IndexOf(QSEPFLD, Wpos)
    If [Wend] = -1 Then [Wend] = Len(wBag)
    [Wend] = [Wend] - Wpos
    Return wBag.Substring(Wpos, [Wend])
End Function
#End Region
#Region "qBagPicNext"
Public Function qBagPicNext(ByRef wBag As String, ByRef Wcelpos As Integer, ByRef wFieldname As String, ByRef wFieldvalue As String) As Boolean
    ' Walks fields in order whatever their name. Starting from Wcelpos 0 it begins at position 2,
    ' just after a leading QSEPFLD, and each call leaves Wcelpos on the first name character of
    ' the next field. In S"ab"T"1"S"ac"T"2" the calls give ab=1 (Wcelpos 7), then ac=2 (Wcelpos
    ' 12), then False with Wcelpos back at 0.
    Dim Wpos As Integer = Wcelpos
    If Wpos = 0 Then Wpos = 2
    If Wpos > Len(wBag) Then
        Wcelpos = 0
        Return False
    End If
    Dim Wnamlen As Integer = InStr(Wpos, wBag, QSEPTAG) - Wpos
    If Wnamlen < 0 Then
        Return False
    End If
    wFieldname = Mid(wBag, Wpos, Wnamlen)
    Wpos = Wpos + Wnamlen + 1
    Dim Wvallen As Integer = InStr(Wpos, wBag, QSEPFLD) - Wpos
    If Wvallen < 0 Then Wvallen = Len(wBag) - Wpos + 1
    wFieldvalue = Mid(wBag, Wpos, Wvallen)
    Wcelpos = Wpos + Wvallen + 1
    Return True
End Function
#End Region
#Region "qBagPin"
Public Function qBagPin(wBag As String, wFieldname As String, Wnewdat As String) As String
    ' Replaces the value of an existing field in place through qBufReplace. A new field goes in
    ' front of the bag.
    Dim Wkey As String = QSEPFLD & Trim(wFieldname) & QSEPTAG
    Dim Wpos As Integer = InStr(1, wBag, Wkey)
    If Wpos <> 0 Then
        Wpos = Wpos + Len(Wkey)
        Dim [Wend] As Integer = InStr(Wpos, wBag, QSEPFLD)
        If [Wend] = 0 Then [Wend] = Len(wBag) + 1
        [Wend] = [Wend] - Wpos
        wBag = qBufReplace(wBag, Wpos, [Wend], Wnewdat)
    Else
        wBag = Wkey & Wnewdat & wBag
    End If
    Return wBag
End Function
#End Region
#Region "qBagRecAdd"
Public Sub qBagRecAdd(ByRef Wmambag As String, Wkidbag As String)
    ' An empty bag takes the record as it is, so no separator leads the bag.
    If Wmambag <> "" Then
        Wmambag = Wmambag & QSEPREC & Wkidbag
    Else
        Wmambag = Wkidbag
    End If
End Sub
#End Region
#Region "qBagRecDel"
Public Sub qBagRecDel(ByRef wBag As String, Wrecnum As Integer)
    ' Deletes the 1-based record Wrecnum, and 0 does nothing. Record 1 is cut up to and including
    ' the first QSEPREC; a single-record bag becomes empty because Wpos is set to its length. For
    ' later records the separator before the record goes with it, so deleting record 2 of A, B, C
    ' leaves A and C.
    If Wrecnum <> 0 Then
        Dim Wpos As Integer
        If Wrecnum = 1 Then
            Wpos = InStr(1, wBag, QSEPREC)
            If Wpos = 0 Then Wpos = Len(wBag)
            wBag = Mid(wBag, Wpos + 1)
            Return
        End If
        Wpos = qBufPosX(wBag, QSEPREC, Wrecnum - 1)
        If Wpos = 0 Then qSysErr(23123, "", "")
        Dim Wreclen As Integer = InStr(Wpos + 1, wBag, QSEPREC) - Wpos
        ' The last record has no separator after it, so its length runs to the end of the bag.
        If Wreclen < 0 Then Wreclen = Len(wBag) - Wpos + 1
        wBag = Mid(wBag, 1, Wpos - 1) & Mid(wBag, Wpos + Wreclen)
    End If
End Sub
#End Region
#Region "qBagRecNum"
Public Function qBagRecNum(wBag As String, wFieldname As String, wFieldvalue As String) As Integer
    ' Returns the 1-based record holding a field with exactly this name and value, or 0. A hit
    ' whose value is only the start of a longer value, because no QSEPFLD, QSEPREC or bag end
    ' follows it, is skipped and the search goes on. The record number is the count of QSEPREC
    ' before the hit plus 1.
    Dim Wkey As String = QSEPFLD & wFieldname & QSEPTAG & wFieldvalue
    Dim Wstart As Integer = 1
    Dim Wpos As Integer
    Do
        Wpos = InStr(Wstart, wBag, Wkey)
        If Wpos = 0 Then Return 0
        Wstart = Wpos + Len(Wkey)
    Loop While Wstart <= Len(wBag) AndAlso (Mid(wBag, Wstart, 1) <> QSEPFLD AndAlso Mid(wBag, Wstart, 1) <> QSEPREC)
    Return qBufCount(Mid(wBag, 1, Wpos), QSEPREC) + 1
End Function
#End Region
#Region "qBagRecPut"
Public Sub qBagRecPut(ByRef wBag As String, Wnewrec As String, Wkeynam As String)
    ' Replaces the record whose key field has the new record's key value, or appends the new
    ' record. A replaced record is deleted and the new one goes to the end, so record order
    ' changes.
    Dim Wkeyval As String = qBagPic(Wnewrec, Wkeynam, "")
    Dim Wrecnum As Integer = qBagRecNum(wBag, Wkeynam, Wkeyval)
    If Wrecnum <> 0 Then qBagRecDel(wBag, Wrecnum)
    qBagRecAdd(wBag, Wnewrec)
End Sub
#End Region
#Region "qBuc4Num"
Public Function qBuc4Num(wFieldname As String, Wfldval As Object) As String
    ' The qBuc4 builders store values as SQL literals through db.QQ (SqlNb, SqlCur, SqlStr), the
    ' form that qBapRec writes and qBapPic unquotes.
    Return QSEPFLD & Trim(wFieldname) & QSEPTAG & db.QQ.SqlNb(Wfldval)
End Function
#End Region
#Region "qBuc4Pay"
Public Function qBuc4Pay(wFieldname As String, Wfldval As Object) As String
    Return QSEPFLD & Trim(wFieldname) & QSEPTAG & db.QQ.SqlCur(Wfldval)
End Function
#End Region
#Region "qBuc4Qan"
Public Function qBuc4Qan(wFieldname As String, Wfldval As Object) As String
    Return QSEPFLD & Trim(wFieldname) & QSEPTAG & db.QQ.SqlNb(Wfldval)
End Function
#End Region
#Region "qBuc4Tex"
Public Function qBuc4Tex(wFieldname As String, Wfldval As String) As String
    Return QSEPFLD & Trim(wFieldname) & QSEPTAG & db.QQ.SqlStr(Wfldval)
End Function
#End Region
#Region "qBuf2Null"
Public Function qBuf2Null(Wbuffer As String) As String
    ' Blank text or Nothing gives the SQL keyword null. Other text is quoted with doubled single
    ' quotes, and its line breaks are hidden as "` ".
    If Wbuffer Is Nothing OrElse Wbuffer.Trim().Length = 0 Then
        Return " null "
    Else
        Return "'" & qBufLfHide(qBufQuote(Wbuffer)) & "'"
    End If
End Function
#End Region
#Region "qBuf2Seg"
Public Function qBuf2Seg(Wbuffer As String, Wsegnum As Integer, Wseptex As String) As String
    ' Returns 1-based segment Wsegnum, or QSEPFLD when the buffer is empty or the segment does not
    ' exist, so a missing segment can be told from an empty one. Example: "a\b\c" with "\" gives
    ' "a" for 1, "b" for 2 and QSEPFLD for 4.
    If Len(Wbuffer) = 0 Then Return QSEPFLD
    Dim Wpos As Integer = qBufPosX(Wbuffer, Wseptex, Wsegnum - 1)
    If Wpos = 0 Then Return QSEPFLD
    If Wsegnum > 1 Then Wpos = Wpos + Len(Wseptex)
    Dim [Wend] As Integer = InStr(Wpos, Wbuffer, Wseptex)
    If [Wend] = 0 Then [Wend] = Len(Wbuffer) + 1
    Return Mid(Wbuffer, Wpos, [Wend] - Wpos)
End Function
#End Region
#Region "qBuf2SegNext"
Public Function qBuf2SegNext(Wbuffer As String, ByRef Wsegpos As Integer, Wtermin As String) As String
    ' Start with Wsegpos 0. Each call returns the next segment and moves Wsegpos past its
    ' terminator; after the last one, the next call returns "" and sets Wsegpos to 0 to mark the
    ' end. Example: "a" & vbCrLf & "b" gives "a" (Wsegpos 4), then "b" (Wsegpos 7), then "" with
    ' 0.
    Dim Wpos As Integer = Wsegpos
    If Wpos = 0 Then Wpos = 1
    ' Len+1 is still accepted, so a buffer ending in the terminator yields a final empty segment.
    If Wpos > Len(Wbuffer) + 1 Then
        Wsegpos = 0
        Return ""
    End If
    Dim Wseglen As Integer = InStr(Wpos, Wbuffer, Wtermin) - Wpos
    If Wseglen < 0 Then Wseglen = Len(Wbuffer) - Wpos + 1
    Wsegpos = Wpos + Wseglen + Len(Wtermin)
    Return Mid(Wbuffer, Wpos, Wseglen)
End Function
#End Region
#Region "qBufFilter"
Public Function qBufFilter(Wvictim As String, WFilter As String) As String
    Dim Wresult As String = ""
    ' Keeps only the characters that occur in WFilter, in their original order.
    For Wpos As Integer = 1 To Len(Wvictim)
        If InStr(1, WFilter, Mid(Wvictim, Wpos, 1)) <> 0 Then
            Wresult &= Mid(Wvictim, Wpos, 1)
        End If
    Next
    Return Wresult
End Function
#End Region
#Region "qBufFilterBucket"
Public Function qBufFilterBucket(Wstring As String) As String
    Return Wstring.Replace(QSEPFLD, "!").Replace(QSEPREC, "!").Replace(QSEPTAG, "!").Replace(vbTab, " ")
End Function
#End Region
#Region "qBufCount"
Public Function qBufCount(Wmother As String, Wjunior As String) As Integer
    Dim Wpos As Integer = 0
    Dim Wcount As Integer = 0
    Do
        ' The search restarts one character after each hit, so overlapping matches count: "aa"
        ' occurs twice in "aaa".
        Wpos = InStr(Wpos + 1, Wmother, Wjunior)
        If Wpos = 0 Then Exit Do
        Wcount += 1
    Loop
    Return Wcount
End Function
#End Region
#Region "qBufCountBlack"
Public Function qBufCountBlack(Wmother As String, Optional Wtoppos As Integer = 1) As Integer
    Dim Wcount As Integer = 0
    ' Counts characters above code 32 from Wtoppos up to the first space or control character;
    ' qBufCountWhite below counts the opposite kind.
    Dim Wmax As Integer = Len(Wmother) - Wtoppos + 1
    Do While Wcount < Wmax
        If Asc(Mid(Wmother, Wcount + Wtoppos, 1)) <= 32 Then Exit Do
        Wcount += 1
    Loop
    Return Wcount
End Function
#End Region
#Region "qBufCountWhite"
Public Function qBufCountWhite(Wmother As String, Optional Wtoppos As Integer = 1) As Integer
    Dim Wcount As Integer = 0
    Dim Wmax As Integer = Len(Wmother) - Wtoppos + 1
    Do While Wcount < Wmax
        If Asc(Mid(Wmother, Wcount + Wtoppos, 1)) > 32 Then Exit Do
        Wcount += 1
    Loop
    Return Wcount
End Function
#End Region
#Region "qBufCutSplit"
Public Function qBufCutSplit(Wbuffer As String, Wlinmax As Integer) As String
    Dim Wresult As String = ""
    Dim Wline As String = ""
    Dim Wsegpos As Integer = 0
    ' Wraps each line to at most Wlinmax characters, cutting after the last space within the
    ' limit, or hard at Wlinmax when there is none. The space stays at the end of the cut piece,
    ' so "aaa bbb ccc" at 5 gives "aaa ", "bbb ", "ccc". A Wlinmax below 1 returns the buffer
    ' unchanged.
    If Wlinmax < 1 Then Return Wbuffer
    Do
        Wline = qBuf2SegNext(Wbuffer, Wsegpos, vbCrLf)
        If Wsegpos = 0 Then Exit Do
        Do While Len(Wline) > Wlinmax
            Dim Wcutpos As Integer = InStrRev(Wline, " ", Wlinmax)
            If Wcutpos = 0 Then Wcutpos = Wlinmax
            Wresult = Wresult & Mid(Wline, 1, Wcutpos) & vbCrLf
            Wline = Mid(Wline, Wcutpos + 1)
        Loop
        Wresult = Wresult & Wline & vbCrLf
    Loop
    ' Every line was followed by vbCrLf, so the last one is removed.
    If Wresult <> "" Then
        Return Mid(Wresult, 1, Len(Wresult) - Len(vbCrLf))
    Else
        Return Wresult
    End If
End Function
#End Region
#Region "qBufLfHide"
Public Function qBufLfHide(Wstring As String) As String
    If Wstring Is Nothing Then Return ""
    ' Line breaks become "` " so the text fits on one line of a bag or SQL literal, and qBufLfShow
    ' reverses this. A lone vbCr is left as it is.
    Wstring = Wstring.Replace(vbCrLf, "` ")
    Wstring = Wstring.Replace(vbLf, "` ")
    Return Wstring
End Function
#End Region
#Region "qBufLfShow"
Public Function qBufLfShow(Wstring As String) As String
    If Wstring = "" Then Return ""
    ' A trailing "`" gets its space back so it still turns into a line break.
    If Wstring.EndsWith("`") Then Wstring &= " "
    Return Wstring.Replace("` ", vbCrLf)
End Function
#End Region
#Region "qBufPosX"
Public Function qBufPosX(Wmamstr As String, Wkidstr As String, Wfincnt As Integer) As Integer
    Dim Wpos As Integer
    Dim Wcount As Integer = Wfincnt
    ' Returns the 1-based position of the Wfincnt-th occurrence. A count of 0 gives 1, so segment
    ' and record 1 start at the beginning, and fewer occurrences give 0.
    If Wfincnt = 0 Then Return 1
    Do While Wcount > 0
        Wpos = InStr(Wpos + 1, Wmamstr, Wkidstr)
        If Wpos = 0 Then Exit Do
        Wcount -= 1
    Loop
    Return Wpos
End Function
#End Region
#Region "qBufRepeat"
Public Function qBufRepeat(wString As String, Wrepcnt As Integer) As Object
    Dim Wresult As String = ""
    For Wi As Integer = 1 To Wrepcnt
        Wresult &= wString
    Next
    Return Wresult
End Function
#End Region
#Region "qBufReplace"
Public Function qBufReplace(Wmother As String, Wdelpos As Integer, Wdelsiz As Integer, Optional Wnewstr As String = "") As String
    ' Replaces Wdelsiz characters from 1-based Wdelpos: "abcdef", 3, 2, "X" gives "abXef".
    Wmother = Left(Wmother, Wdelpos - 1) & Wnewstr & Mid(Wmother, Wdelpos + Wdelsiz)
    Return Wmother
End Function
#End Region
#Region "qBufSep"
Public Function qBufSep(wString As String, Wsepara As String) As String
    If wString <> "" Then
        Return wString & Wsepara
    Else
        Return ""
    End If
End Function
#End Region
#Region "qBufTrans"
Public Function qBufTrans(Wmother As String, Woldkid As String, Wnewkid As String) As String
    Return Wmother.Replace(Woldkid, Wnewkid)
End Function
#End Region
#Region "qBufTrim"
Public Function qBufTrim(wString As String) As String
    Dim Wpos As Integer = Len(wString)
    ' Removes trailing spaces and control characters; leading ones stay.
    Do While Wpos > 0
        If Mid(wString, Wpos, 1) > " " Then Exit Do
        Wpos -= 1
    Loop
    Return Mid(wString, 1, Wpos)
End Function
#End Region
#Region "qDay2Text"
Public Function qDay2Text(Wdayval As Integer) As String
    ' Only eight-digit day numbers are formatted by db.QQ.DtToString; anything else, such as 0,
    ' gives ten spaces.
    If Len(CStr(Wdayval)) <> 8 Then
        Return "          "
    Else
        Return db.QQ.DtToString(Wdayval, 0)
    End If
End Function
#End Region
#Region "qDay2TextTrim"
Public Function qDay2TextTrim(Wdayval As Object) As String
    Return Trim(qDay2Text(Wdayval))
End Function
#End Region
#Region "qday2vb"
Public Function qday2vb(Wdayval As Integer) As Date
    Return CDate(db.QQ.DtToDate(Wdayval, 0))
End Function
#End Region
#Region "qDay2WeekdayName"
Public Function qDay2WeekdayName(Wdayval As Integer) As String
    Return qLexTag("££CatWeekday", qDay2Weekday(Wdayval), True)
End Function
#End Region
#Region "qDay2Weekday"
Public Function qDay2Weekday(Wdayval As Integer) As Integer
    ' Weekday number with Sunday as 1; qDay2WeekdayName looks this number up as a tag in the
    ' ££CatWeekday lex page.
    Return Weekday(qday2vb(Wdayval), FirstDayOfWeek.Sunday)
End Function
#End Region
#Region "qDay4Now"
Public Function qDay4Now() As Integer
    Return qDay4vb(Date.Now)
End Function
#End Region
#Region "qDay4vb"
Public Function qDay4vb(Wday As Date) As Integer
    ' Packs a date as the yyyymmdd integer year*10000 + month*100 + day. Such numbers sort in date
    ' order and compare directly in SQL, as in qPartyClient.
    Return (Wday.Year * 10000) + (Wday.Month * 100) + Wday.Day
End Function
#End Region
#Region "qDigWordAt"
Public Function qDigWordAt(Wbuffer As String, ByRef Wcurpos As Integer) As String
    Dim Wword As String = ""
    Dim [Wend] As Integer = 0
    ' Reads one word from a 1-based Wcurpos. Leading white space is skipped, a word in double or
    ' single quotes is taken without them and may contain spaces, and an unclosed quote runs to
    ' the end. Wcurpos ends after any white space following the word. Example: open "my file" x
    ' gives open, then my file, then x.
    Wcurpos = Wcurpos + qBufCountWhite(Wbuffer, Wcurpos)
    If Mid(Wbuffer, Wcurpos, 1) = QDQUOTE Then
        Wcurpos = Wcurpos + 1
        [Wend] = InStr(Wcurpos, Wbuffer, QDQUOTE)
        If [Wend] <> 0 Then
            Wword = Mid(Wbuffer, Wcurpos, [Wend] - Wcurpos)
            Wcurpos = [Wend] + 1
        Else
            Wword = Mid(Wbuffer, Wcurpos, Len(Wbuffer) - Wcurpos + 1)
            Wcurpos = Len(Wbuffer) + 1
        End If
    ElseIf Mid(Wbuffer, Wcurpos, 1) = "'" Then
        Wcurpos = Wcurpos + 1
        [Wend] = InStr(Wcurpos, Wbuffer, "'")
        If [Wend] <> 0 Then
            Wword = Mid(Wbuffer, Wcurpos, [Wend] - Wcurpos)
            Wcurpos = [Wend] + 1
        Else
            Wword = Mid(Wbuffer, Wcurpos, Len(Wbuffer) - Wcurpos + 1)
            Wcurpos = Len(Wbuffer) + 1
        End If
    Else
        Dim Wwordlen As Integer = qBufCountBlack(Wbuffer, Wcurpos)
        Wword = Mid(Wbuffer, Wcurpos, Wwordlen)
        Wcurpos = Wcurpos + Wwordlen
    End If
    Wcurpos = Wcurpos + qBufCountWhite(Wbuffer, Wcurpos)
    Return Wword
End Function
#End Region
#Region "qDigWordX"
Public Function qDigWordX(Wbuffer As String, Optional wNumber As Integer = 1) As String
    Return qDigWord(Wbuffer, wNumber)
End Function
#End Region
#Region "qDigWord"
Public Function qDigWord(Wbuffer As String, Optional wNumber As Integer = 1) As String
    Dim Wcurpos As Integer = 1
    Dim Wword As String = ""
    ' Calls qDigWordAt wNumber times and keeps the last word; past the last word the result is "".
    For Wi As Integer = 1 To wNumber
        Wword = qDigWordAt(Wbuffer, Wcurpos)
    Next
    Return Wword
End Function
#End Region
#Region "qJobFilnam"
Public Function qJobFilnam(Optional Wbolhyp As Boolean = False) As String
    ' Wbolhyp selects the job list under PathBas\tmp instead of PathTmp.
    If Wbolhyp Then
        Return AllGlobal.PathBas & "tmp\Xjoblist.bag"
    Else
        Return AllGlobal.PathTmp & "Xjoblist.bag"
    End If
End Function
#End Region
#Region "qJobRecPut"
Public Sub qJobRecPut(Wjobrec As String, Optional Wbolhyp As Boolean = False)
    Dim Wjobbag As String = Wjobrec
    ' Adds this program's nick as sender. In the job list file, the record with the same xecnic
    ' value is replaced, or the new record is appended, and the whole file is written back. A new
    ' job therefore replaces an earlier job for the same target.
    qBag(Wjobbag, "sender", Qxecnic(), "")
    Dim Wjoblist As String = Nothing
    If qFile.qFileExist(qJobFilnam(Wbolhyp)) Then
        Wjoblist = qFile.qFileGet(qJobFilnam(Wbolhyp))
    End If
    qBagRecPut(Wjoblist, Wjobbag, "xecnic")
    qFile.qFilePut(qJobFilnam(Wbolhyp), Wjoblist)
End Sub
#End Region
#Region "qJob_age_future"
Public Sub qJob_age_future(Wriddos As Integer)
    Dim Wjobrec As String = ""
    ' Asks XAGENDA to run its age_future job for one dossier.
    qBag(Wjobrec, "xecnic", "XAGENDA", "")
    qBag(Wjobrec, "jobnam", "age_future", "")
    qBag(Wjobrec, "riddos", Wriddos, "")
    qJobRecSend(Wjobrec)
End Sub
#End Region
#Region "qJobRecSend"
Public Sub qJobRecSend(Wjobrec As String)
    ' Writes the job to the list file before posting the key-down with QKEYJOB to the target's
    ' window, so the job is already stored when the message arrives. qSysExecLex finds or starts
    ' that window.
    Dim Wxecnic As String = qBagPic(Wjobrec, "xecnic", "")
    qJobRecPut(Wjobrec, False)
    yPostMessage(qSysExecLex(Wxecnic, 1, 0), yWM_KEYDOWN, QKEYJOB, 16711681)
End Sub
#End Region
#Region "qJob_mux_manage"
Public Sub qJob_mux_manage(Wxecnic As String, Waction As String, Wridnum As Integer, Optional Wschkey As String = "")
    Dim Wactnam As String = Waction
    Dim Wfusion As Integer
    ' A leading "!" in Waction is stripped and sets fusion to 1 in the job.
    If Mid(Wactnam, 1, 1) = "!" Then
        Wactnam = Mid(Wactnam, 2)
        Wfusion = 1
    End If
    Dim Wjobrec As String = ""
    qBag(Wjobrec, "jobnam", "mux_manage", "")
    qBag(Wjobrec, "xecnic", Wxecnic, "")
    qBag(Wjobrec, "action", Wactnam, "")
    qBag(Wjobrec, "ridnum", Wridnum, "")
    qBag(Wjobrec, "schkey", Wschkey, "")
    qBag(Wjobrec, "fusion", Wfusion, "")
    qJobRecSend(Wjobrec)
End Sub
#End Region
#Region "qKidNam"
Public Function qKidNam() As String
    Return all.UserNameUpper
End Function
#End Region
#Region "Qlewkid"
Public Function Qlewkid() As Integer
    Return AllGlobal.LivingLewkid
End Function
#End Region
#Region "qLex"
Public Function qLex(Wlexkey As String, Optional Wrefus0 As Boolean = True) As String
    ' Text not starting with "£" is returned as it is. "page\tag" goes through qLexTag,
    ' "£(file)page" reads the page from file.LX plus Qlewkid in the lex path, and "££page" uses
    ' the system lex. "£$" gives "", and "£page" uses the current program's lex.
    If Left(Wlexkey, 1) <> "£" Then
        Return Wlexkey
    ElseIf InStr(1, Wlexkey, "\") <> 0 Then
        Return qLexTag(qBuf2Seg(Wlexkey, 1, "\"), qBuf2Seg(Wlexkey, 2, "\"), Wrefus0)
    ElseIf Left(Wlexkey, 2) = "£(" Then
        ' For "£(ABC)Page" the ")" is at 6, so Wnamlen is 3, the file name is Mid from 3 ("ABC")
        ' and the page key starts at 4+3=7 ("Page").
        Dim Wnamlen As Integer = InStr(1, Wlexkey, ")") - 3
        If Wnamlen < 0 Then qSysErr(23095, Wlexkey, "")
        Return qLexPagGet(qFile.qFileGet(Qpatlex() & Mid(Wlexkey, 3, Wnamlen) & ".LX" & Qlewkid()), Mid(Wlexkey, 4 + Wnamlen), Wlexkey, Wrefus0)
    ElseIf Left(Wlexkey, 2) = "££" Then
        Return qLexPagGet(Qleysys(), Mid(Wlexkey, 3), Wlexkey, Wrefus0)
    ElseIf Left(Wlexkey, 2) = "£$" Then
        Return ""
    Else
        Return qLexPagGet(Qleyxec(), Mid(Wlexkey, 2), Wlexkey, Wrefus0)
    End If
End Function
#End Region
#Region "qLexPagGet"
Public Function qLexPagGet(Wlexbuf As String, Wpagkey As String, Wbigkey As String, Optional Wrefus0 As Boolean = True) As String
    ' Finds QPBREAK followed by the key, skips the rest of that header line and any following
    ' lines starting with "//", and returns the text up to the next QPBREAK or the end. The key is
    ' matched as a prefix, so the first page whose key starts with it wins; an absent page gives
    ' Nothing.
    Dim Wpos As Integer = Wlexbuf.IndexOf(QPBREAK & Wpagkey)
    If Wpos = -1 Then Return Nothing
    Wpos = vbCrLf.Length + Wlexbuf.IndexOf(vbCrLf, Wpos + Len(QPBREAK))
    Do While Wlexbuf(Wpos) = "/"c AndAlso Wlexbuf(Wpos + 1) = "/"c
        Wpos = vbCrLf.Length + Wlexbuf.IndexOf(vbCrLf, Wpos)
    Loop
    Dim [Wend] As Integer = Wlexbuf.IndexOf(QPBREAK, Wpos)
    If [Wend] = -1 Then [Wend] = Wlexbuf.Length
    Return Wlexbuf.Substring(Wpos, [Wend] - Wpos)
End Function
#End Region
#Region "qLexTag"
Public Function qLexTag(Wpagkey As String, Wprefix As String, Optional Wrefus0 As Boolean = True) As String
    Return qLexTagDo(qLex(Wpagkey, Wrefus0), Wpagkey, Wprefix, Wrefus0)
End Function
#End Region
#Region "qLexTagDo"
Public Function qLexTagDo(Wpagtex As String, Wpagkey As String, Wprefix As String, Optional Wrefus0 As Boolean = True) As String
    ' The leading vbCrLf lets a tag on the first line match like any other tag.
    Dim Wpagbuf As String = vbCrLf & Wpagtex
    Dim Wtagkey As String = vbCrLf & Wprefix & " "
    ' Takes the text after the tag and its spaces, then appends each following line that starts
    ' with a space, dropping as many characters as the first text's column. Example: "AB   hello"
    ' then "     world" gives hello and world on two lines, with an indent of 5. A missing tag
    ' goes to qSysErr when Wrefus0 is set and returns Nothing.
    Dim Wpos As Integer = InStr(1, Wpagbuf, Wtagkey)
    If Wpos = 0 Then
        If Wrefus0 Then qSysErr(23006, "Pag=" & Wpagkey & ", Tag=" & Wprefix, "")
        Return Nothing
    End If
    Dim Wtexpos As Integer = Wpos + Len(Wtagkey)
    Do While Mid(Wpagbuf, Wtexpos, 1) = " "
        Wtexpos += 1
    Loop
    Dim Windent As Integer = Wtexpos - Wpos - 2
    Dim [Wend] As Integer = InStr(Wtexpos, Wpagbuf, vbCrLf)
    If [Wend] = 0 Then [Wend] = Len(Wpagbuf) + 1
    Dim Wtext As String = Mid(Wpagbuf, Wtexpos, [Wend] - Wtexpos)
    Wtexpos = [Wend] + 2
    Do While Mid(Wpagbuf, Wtexpos, 1) = " "
        Wtexpos = Wtexpos + Windent
        [Wend] = InStr(Wtexpos, Wpagbuf, vbCrLf)
        If [Wend] = 0 Then [Wend] = Len(Wpagbuf) + 1
        Wtext = Wtext & vbCrLf & Mid(Wpagbuf, Wtexpos, [Wend] - Wtexpos)
        Wtexpos = [Wend] + 2
    Loop
    Return Wtext
End Function
#End Region
#Region "qLexTyp"
Public Function qLexTyp(Wlexkey As String, Wtypnum As Integer, Optional Wtabdel As Boolean = False) As String
    Dim Wlexpag As String = qLex(Wlexkey, True)
    ' Finds the line starting with the type number as three zero-padded digits and a space, so 7
    ' becomes "007 ", and returns the rest of that line.
    Dim Wtypkey As String = vbCrLf & Format(Wtypnum, "000") & " "
    Dim Wpos As Integer = InStr(1, Wlexpag, Wtypkey)
    If Wpos = 0 Then qSysErr(23101, Wlexkey & " " & Wtypnum, "")
    Wpos = Wpos + Len(Wtypkey)
    Dim Wlen As Integer = InStr(Wpos, Wlexpag, vbCrLf) - Wpos
    If Wlen < 0 Then Wlen = Len(Wlexpag) - Wpos + 1
    Dim Wtext As String = Mid(Wlexpag, Wpos, Wlen)
    If Wtabdel Then Wtext = qBufTrans(Wtext, vbTab, " ")
    Return Wtext
End Function
#End Region
#Region "Qleysys"
Public Function Qleysys() As String
    Static Wleysys As String = Nothing
    ' The system lex is read once and then kept in the Static variable for later calls.
    If Wleysys Is Nothing Then
        Wleysys = qFile.qFileGet(Qpatlex() & "XSYSTEM.LX" & Qlewkid())
    End If
    Return Wleysys
End Function
#End Region
#Region "Qleyxec"
Public Function Qleyxec() As String
    Static Wleyxec As String = Nothing
    ' The Static is assigned on every call, so the program's lex file is read again each time and
    ' follows Qxecnic when it changes between requests.
    Wleyxec = qFile.qFileGet(Qpatlex() & Qxecnic() & ".LX" & Qlewkid())
    Return Wleyxec
End Function
#End Region
#Region "Qmaswin"
Public Function Qmaswin() As System.Windows.Forms.Form
    ' Returns the first open form, which qWinhan4Title uses to exclude this program's own window;
    ' with no form open, indexing throws.
    Return System.Windows.Forms.Application.OpenForms(0)
End Function
#End Region
#Region "qMsgWait"
Public Sub qMsgWait(Optional Wprompt As String = "<<end>>")
End Sub
#End Region
#Region "qMux"
Public Function qMux(wStrOrDatarow As Object, wFieldname As String, Optional wDefault As String = "") As String
    ' Nothing gives "". A DBNull field or an empty string gives wDefault, and a bag field is
    ' unquoted by qBapPic, giving "" when absent.
    If wStrOrDatarow Is Nothing Then
        Return ""
    ElseIf TypeOf wStrOrDatarow Is DataRow Then
        If IsDBNull(wStrOrDatarow(wFieldname)) Then
            Return wDefault
        Else
            Return wStrOrDatarow(wFieldname)
        End If
    ElseIf Len(wStrOrDatarow) = 0 Then
        Return wDefault
    Else
        Return qBapPic(wStrOrDatarow, wFieldname, "")
    End If
End Function
#End Region
#Region "qNum4Bol"
Public Function qNum4Bol(Wboller As Boolean) As Integer
    If Wboller Then
        Return 1
    Else
        Return 0
    End If
End Function
#End Region
#Region "Qpatlex"
Public Function Qpatlex() As String
    Return AllGlobal.PathLex
End Function
#End Region
#Region "Qpatpgm"
Public Function Qpatpgm() As String
    Return AllGlobal.PathPgm
End Function
#End Region
#Region "Qpatdoc"
Public Function Qpatdoc() As String
    Return AllGlobal.PathDoc
End Function
#End Region
#Region "Qpatmat"
Public Function Qpatmat() As String
    Return AllGlobal.PathMat
End Function
#End Region
#Region "Qpattmp"
Public Function Qpattmp() As String
    Return AllGlobal.PathTmp
End Function
#End Region
#Region "qPayFormat"
Public Function qPayFormat(wAmount As Decimal, Optional wEmpty0 As Boolean = False, Optional wLeader As Integer = 1, Optional wQandcm As Integer = 2) As String
    Dim Wpayval As Decimal = wAmount
    ' QKILPAY is shown as 0, wEmpty0 turns zero into "", and a negative wQandcm uses qid_decimals.
    ' FormatNumber adds a leading zero and digit grouping.
    If Wpayval = QKILPAY Then Wpayval = 0
    If wEmpty0 And Wpayval = 0 Then
        Return ""
    End If
    Dim Wdecimals As Integer = wQandcm
    If Wdecimals < 0 Then Wdecimals = AllGlobal.DcmQid.qid_decimals
    Dim Wresult As String = FormatNumber(Wpayval, Wdecimals, TriState.True, TriState.False, TriState.True)
    ' The decimal separator is replaced only in the last Wdecimals+1 characters and the group
    ' separator only before them, so the two can be swapped without mixing them up. Example:
    ' culture decimal "," and group ".", CIC data "." and ",": 1234.5 formats as 1.234,50, becomes
    ' 1.234.50, then 1,234.50.
    If CBool(useCustomCultureForAmountInput) Then
        Dim Wculture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        If Wculture.NumberFormat.CurrencyDecimalSeparator <> customCultureDecimalSeparatorCICData And customCultureDecimalSeparatorCICData <> "" Then
            Try
                Wresult = Wresult.Substring(0, Len(Wresult) - (Wdecimals + 1)) & Replace(Right(Wresult, Wdecimals + 1), Wculture.NumberFormat.CurrencyDecimalSeparator, customCultureDecimalSeparatorCICData)
            Catch ex As Exception
                ' Substring throws when the text is shorter than Wdecimals+1, and then the whole
                ' text is searched instead.
                Wresult = Replace(Wresult, Wculture.NumberFormat.CurrencyDecimalSeparator, customCultureDecimalSeparatorCICData)
            End Try
        End If
        If Wculture.NumberFormat.CurrencyGroupSeparator <> customCultureGroupSeparatorCICData And customCultureGroupSeparatorCICData <> "" Then
            Try
                Wresult = Replace(Wresult.Substring(0, Len(Wresult) - (Wdecimals + 1)), Wculture.NumberFormat.CurrencyGroupSeparator, customCultureGroupSeparatorCICData) & Right(Wresult, Wdecimals + 1)
            Catch ex As Exception
                Wresult = Replace(Wresult, Wculture.NumberFormat.CurrencyGroupSeparator, customCultureGroupSeparatorCICData)
            End Try
        End If
    End If
    Return Wresult
End Function
#End Region
#Region "GetConfigSettings"
Public Function GetConfigSettings(configName As String, Optional userId As Integer = 1, Optional reloadInMemory As Boolean = False) As Object
    Dim Wvalue As String = ""
    Try
        ' Without an HTTP context or session, user 1's general settings are queried directly by
        ' wsName. Rows(0) throws when nothing matches, and the Catch turns that into "false".
        If HttpContext.Current Is Nothing Then
            Try
                Return db.DbDataTable("SELECT B.value FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 AND wsName = '" & qBufQuote(configName) & "' ORDER BY A.wsOrder ASC").Rows(0)(0)
            Catch ex As Exception
                Return "false"
            End Try
        End If
        If HttpContext.Current.Session Is Nothing Then
            Try
                Return db.DbDataTable("SELECT B.value FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 AND wsName = '" & qBufQuote(configName) & "' ORDER BY A.wsOrder ASC").Rows(0)(0)
            Catch ex As Exception
                Return "false"
            End Try
        End If

        Dim dtSettings As New DataTable
        ' The table is cached per session and rebuilt only when missing or when reloadInMemory is
        ' set; it holds the user's specific settings plus a fixed list of setting ids. A userId
        ' above 1 with no rows falls back to all of user 1's settings; otherwise user 1's general
        ' settings are merged in.
        If HttpContext.Current.Session("configSettings") Is Nothing Or reloadInMemory Then
            dtSettings = db.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE (A.wsUserSpecific = 1 AND B.userId = " & userId & ") OR A.wsId IN (110,113,133,136) ORDER BY A.wsOrder ASC")
            HttpContext.Current.Session("configSettings") = dtSettings
            If dtSettings.Rows.Count = 0 And userId > 1 Then
                dtSettings = db.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE B.userId = 1 ORDER BY A.wsOrder ASC")
                HttpContext.Current.Session("configSettings") = dtSettings
            Else
                Dim dtGeneral As New DataTable
                dtGeneral = db.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 ORDER BY A.wsOrder ASC")
                For Each dr As DataRow In dtGeneral.Rows
                    dtSettings.ImportRow(dr)
                Next
                dtSettings.AcceptChanges()
                dtGeneral = Nothing
                HttpContext.Current.Session("configSettings") = dtSettings
            End If
        Else
            dtSettings = CType(HttpContext.Current.Session("configSettings"), DataTable)
        End If

        Dim found As Boolean = False
        Dim drs As DataRow()
        ' DUMMY in any letter case returns "false" without a lookup, but only after the cache has
        ' been loaded.
        If configName.ToUpper() = "DUMMY" Then
            Wvalue = "false"
            Return Wvalue
        End If
        Try
            ' DataTable.Select uses the same doubled-quote escaping as SQL, so qBufQuote also
            ' protects this filter.
            drs = dtSettings.Select("wsConfigName = '" & qBufQuote(configName) & "'")
            If drs.Count() > 0 Then
                Wvalue = drs(0)("value")
                found = True
            End If
        Catch ex As Exception
        End Try
        ' A name missing from the cache is looked up among user 1's user-specific settings; a name
        ' found nowhere leaves "".
        If Not found Then
            Dim dtUser As New DataTable
            dtUser = db.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 1 AND B.userId = 1 ORDER BY A.wsOrder ASC")
            Try
                drs = dtUser.Select("wsConfigName = '" & qBufQuote(configName) & "'")
                If drs.Count() > 0 Then
                    Wvalue = drs(0)("value")
                End If
            Catch ex As Exception
                Wvalue = "false"
            End Try
        End If
    Catch ex As Exception
        Wvalue = "false"
    End Try
    Return Wvalue
End Function
#End Region
#Region "qQesPerson4Staff"
Public Function qQesPerson4Staff(Wridsta As Integer) As Integer
    ' The row is indexed directly, so a staff id without a row raises an exception.
    Return db.DbDataRow("select sta_person from tstaff where sta_id=" & Wridsta, Nothing)(0)
End Function
#End Region
#Region "qQesRelationCode"
Public Function qQesRelationCode(wRelTyp As Integer) As Integer
    ' First relation of the type by rel_tag. A missing one shows a message naming the type from
    ' the ££TypRelation lex page and returns 1.
    Dim dr As DataRow = db.DbDataRow("select TOP 1 * from trelation where rel_code = " & wRelTyp & " order by rel_tag", Nothing)
    If dr Is Nothing Then
        MsgBox(qLexTyp("££TypRelation", wRelTyp, True) & " doesnot exist. Create it before continuing.", MsgBoxStyle.Critical)
        Return 1
    Else
        Return dr("rel_id")
    End If
End Function
#End Region
#Region "qSysErr"
Public Sub qSysErr(Werrnum As Integer, Optional Wcontex As String = "", Optional Wdetail As String = "")
End Sub
#End Region
#Region "qSysExecLex"
Public Function qSysExecLex(Wcmdlin As String, Optional Wshowme As Integer = 1, Optional Wprefer As Integer = 0) As Integer
    Dim Wwinhan As Integer
    ' The first word is the executable, completed by qFile.qFileCarve with the program path and
    ' "EXE", and the rest are arguments. A title prefix for the program's nick in the ££bagmastit
    ' lex page lets qSysExecTitle find or start its window and return the handle. Without a prefix
    ' the program is started with Shell and 0 is returned.
    Dim Wexelen As Integer = InStr(1, Wcmdlin, " ") - 1
    If Wexelen = -1 Then Wexelen = Len(Wcmdlin)
    Dim Wexejob As String = qFile.qFileCarve(Mid(Wcmdlin, 1, Wexelen), Qpatpgm(), "EXE")
    Wexejob &= Mid(Wcmdlin, Wexelen + 1)
    Dim Wexenic As String = UCase(qFile.qFileNick(Mid(Wcmdlin, 1, Wexelen)))
    Dim Wprefix As String = qLex("££bagmastit\" & Wexenic, False)
    ' qLexTagDo returns Nothing for a missing tag, and VB compares Nothing as equal to "".
    If Wprefix = "" Then
        Shell(Wexejob, Wshowme)
    Else
        Wwinhan = qSysExecTitle(Wprefix, Wexejob, Wshowme, Wprefer, "P")
    End If
    Return Wwinhan
End Function
#End Region
#Region "qSysExecTitle"
Public Function qSysExecTitle(Wprefix As String, Wexejob As String, Optional Wshowme As Integer = 1, Optional Wprefer As Integer = 0, Optional Wposhow As String = "P") As Integer
    ' Bit 1 of Wprefer forces a new instance even when a matching window exists.
    Dim Wbolnew As Boolean = (Wprefer And 1) <> 0
    Dim Wwinhan As Integer = qWinhan4Title(Wprefix, Wposhow)
    Dim Wbolcli As Boolean
    ' True converts to -1 in the bitwise And, which keeps the handle's bits. The branch therefore
    ' runs when a handle was found and no new instance is forced.
    If Wwinhan And Not Wbolnew Then
        qWinStart(Wwinhan)
    Else
        If InStr(1, Wprefix, "CLI ") = 1 Then Wbolcli = True
        If Wbolcli Then qMsgWait(Mid(Wprefix, 4))
        Shell(Wexejob, Wshowme)
        ' After Shell, the title search runs up to 19 times with 500 ms pauses, about 9.5 seconds,
        ' before qSysErr is called and 0 is returned.
        Dim Wretry As Integer = 20
        Do
            Wretry -= 1
            If Wretry = 0 Then
                qSysErr(23099, Wexejob, "")
                Exit Do
            End If
            Wwinhan = qWinhan4Title(Wprefix, Wposhow)
            If Wwinhan <> 0 Then Exit Do
            ySleep(500)
        Loop
        If Wbolcli Then qMsgWait("<<nofocus>>")
    End If
    Return Wwinhan
End Function
#End Region
#Region "qTiqVal"
Public Function qTiqVal(Wamount As Decimal, Wtimjob As Boolean) As Decimal
    ' Converts to minutes: hours.minutes through db.QQ when Wtimjob is set, otherwise decimal
    ' hours times 60.
    If Wtimjob Then
        Return db.QQ.HoursMinutesToMinutes(Wamount)
    Else
        Return Wamount * 60
    End If
End Function
#End Region
#Region "qWinhan4Title"
Public Function qWinhan4Title(Wprefix As String, Optional Wposhow As String = "P") As Integer
    Dim Wresult As Integer
    Dim Wwinhan As Integer
    ' Walks the top-level windows with GetWindow(GW_HWNDNEXT) and returns the first whose title
    ' contains Wprefix, ignoring case, at the place Wposhow sets: "P" start, "I" anywhere, "S"
    ' end. This program's main form is skipped, and 0 means no match.
    Wwinhan = yFindWindow(vbNullString, vbNullString)
    Do While Wwinhan <> 0
        If yGetParent(Wwinhan) = 0 Then
            ' GetWindowText fills at most 511 characters plus the terminator, so longer titles are
            ' cut before matching.
            Dim Wtitle As String = Space(512)
            Dim Wtitlen As Integer = yGetWindowText(Wwinhan, Wtitle, Len(Wtitle))
            Wtitle = Mid(Wtitle, 1, Wtitlen)
            Dim Wpos As Integer = InStr(1, Wtitle, Wprefix, CompareMethod.Text)
            Select Case UCase(Wposhow)
                Case "P"
                    If Wpos <> 1 Then Wpos = 0
                Case "I"
                Case "S"
                    If Wpos <> Len(Wtitle) - Len(Wprefix) + 1 Then Wpos = 0
                Case Else
                    qSysErr(23253, "", "")
            End Select
            If Wpos <> 0 AndAlso CType(Wwinhan, IntPtr) <> Qmaswin().Handle Then
                Wresult = Wwinhan
                Exit Do
            End If
        End If
        Wwinhan = yGetWindow(Wwinhan, yGW_HWNDNEXT)
    Loop
    Return Wresult
End Function
#End Region
#Region "qWinStart"
Public Sub qWinStart(Wwinhan As Integer)
    ' A minimized window is restored; any other window is only brought to the top.
    If yIsIconic(Wwinhan) <> 0 Then
        yShowWindow(Wwinhan, ySW_RESTORE)
    Else
        yBringWindowToTop(Wwinhan)
    End If
End Sub
#End Region
#Region "Qxecnic"
Public Function Qxecnic() As String
    ' Maps the request's app query value to a program nick; an unknown or missing app gives
    ' XPRESCRIPTION. For reports, a report named in the query, or otherwise in the session, gives
    ' "Reports". A current HTTP request is required.
    If HttpContext.Current.Request.QueryString("app") = "matter" Then
        Return "XDOSSIER"
    ElseIf HttpContext.Current.Request.QueryString("app") = "finance" Then
        Return "XFACTUUR"
    ElseIf HttpContext.Current.Request.QueryString("app") = "relation" Then
        Return "XPERSOON"
    ElseIf HttpContext.Current.Request.QueryString("app") = "task" Then
        Return "XAGENDA"
    ElseIf HttpContext.Current.Request.QueryString("app") = "collection" Then
        Return "XINCASSO"
    ElseIf HttpContext.Current.Request.QueryString("app") = "reports" Then
        Dim Wreport As String = ""
        If HttpContext.Current.Request.QueryString("report") <> "" Then
            Wreport = HttpContext.Current.Request.QueryString("report")
        Else
            Wreport = HttpContext.Current.Session("report")
        End If
        If Wreport <> "" Then
            Return "Reports"
        Else
            Return "XFINAN"
        End If
    ElseIf HttpContext.Current.Request.QueryString("app") = "accounting" Then
        Return "XCOMPTA"
    Else
        Return "XPRESCRIPTION"
    End If
End Function
#End Region
#Region "QWipeLeadingZeros"
Public Function QWipeLeadingZeros(wDostag As String) As String
    ' Strips leading zeros from each "/"-separated part, so "007/0012" gives "7/12". A "/" met
    ' while still among leading zeros is kept and the next part is trimmed too, so "0/05" gives
    ' "/5".
    Dim Wresult As String = ""
    Dim Wleading As Boolean = True
    For Each Wchar As Char In wDostag
        If Wleading Then
            If Wchar <> "0" Then
                Wresult &= Wchar
                If Wchar <> "/" Then Wleading = False
            End If
        Else
            Wresult &= Wchar
            If Wchar = "/" Then Wleading = True
        End If
    Next
    Return Wresult
End Function
#End Region
#Region "qWipeChars"
Public Function qWipeChars(wStrToFilter As String, wCharstoWipe As String) As String
    ' Keeps only the characters found in wCharstoWipe and drops all others: "a1b2" with "12" gives
    ' "12".
    Dim Wresult As String = ""
    For Each Wchar As Char In wStrToFilter
        If wCharstoWipe.Contains(Wchar) Then
            Wresult &= Wchar
        End If
    Next
    Return Wresult
End Function
#End Region
#Region "qNumNot"
Public Function qNumNot(wNumber As Integer) As Integer
    ' Logical not on a flag: 0 gives 1, and any other value gives 0.
    If wNumber = 0 Then
        Return 1
    Else
        Return 0
    End If
End Function
#End Region
#End Region
End Module
