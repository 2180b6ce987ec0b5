' Drives a Word document merge built on Aspose.Words and reads the application settings the merge
' depends on. The constructor fills the shared culture fields once through GetConfigSettings.
' GetConfigSettings answers from those shared fields first, and otherwise from the database or
' from a settings table cached in the web session. The constructor may then change the number
' format of the current thread's culture. Merge rewrites .DOC paths to .DOCX, records the export
' flag and data path, and passes the work to DoMergeDocuments. ReadSynopsis collects the plain
' text between the {$logstart} and {$logstop} markers of a document's body paragraphs.
Imports Aspose.Words
Imports Aspose.Words.Drawing
Imports Aspose.Words.Drawing.Charts
Imports Aspose.Words.Fields
Imports Aspose.Words.Tables
Imports System.Web

Imports System.Threading

Partial Public Class docMerger
    Implements IDisposable

    Private hasDoIf As Boolean = True
    Private hasDoForPar As Boolean = True
    Private hasDoFor As Boolean = True
    Private hasWisBlok As Boolean = True
    Private hasWisReeks As Boolean = True
    Private hasStopCode As Boolean = True

    Private workingOnBlock As Boolean = False
    Private closingWorkingOnBlock As Boolean = False

    Private wisReeksInProgress As Boolean = False
    Private workingOnWisReeks As Boolean = False
    Private closingWorkingOnWisReeks As Boolean = False

    Private foundWisReeksStartOnParEnd As Boolean = False

    Private workingOnDoIf As Boolean = False
    Private workingOnDoIfRemove As Boolean = False

    Private workingOnForKey As Boolean = False

    Private workingOnForParKey As Boolean = False
    Private stopWorkingOnForParKey As Boolean = False

    Private workingOnCapitals As Boolean = False
    Private closingWorkingOnCapitals As Boolean = False

    Private hasGoneBack As Boolean = False

    Private doParameter As String = ""
    Private doParameterValue As String = ""

    Private loopPreFixValue As String = ""

    Private workingOnClone As Boolean = False
    Private workingOnHeader As Boolean = False
    Private closingWorkingOnHeader As Boolean = False

    Private canDetectForParKeyInPar As Boolean = True
    Private handleDoForParByAddRuns As Boolean = False

    ''' <summary>
    ''' Merge sets this to True when intTypeId is 2, before merging.
    ''' </summary>
    Private forceMonoRec As Boolean = False

    Private startPreFixValue As String = ""

    Private currentCicData As String = ""

    Private docMain As Document = Nothing
    Private docLoop As Document = Nothing
    Private docTypeLetter As Document = Nothing 'nieuw
    Private orgDoc As Document = Nothing

    Private parCounter As Int32 = 0
    Private parSubCounter As Int32 = 0

    Public Shared isExport As Boolean = False

    Private docHasErrors As Boolean = False
    Private docHasStop As Boolean = False
    Private globalRectopCounter As Int32 = 1

    Private doMergeCurCicData As String = ""
    Private doCalcMergeCurCicData As String = ""

    Private strContinuousLoopDetection As String = ""
    Private intContinuousLoopCounter As Int32 = 0

    Private workingOnTandem As Boolean = False
    Private setWorkingOnTandem As Boolean = False

    Private strPathCicData As String = ""

    Private db As BrileRio.Db = New BrileRio.Db

    Private strCicDataOrg As String

    ''' <summary>
    ''' These shared values are filled once, by the first constructor that runs with a database
    ''' server name while useCustomCultureForAmountInput is still empty. After that,
    ''' GetConfigSettings returns them directly for their setting names, whatever userId or
    ''' reloadInMemory it is given.
    ''' </summary>
    Friend Shared useCustomCultureForAmountInput As String = ""
    Friend Shared customCultureDecimalSeparator As String = ""
    ''' <summary>
    ''' CurrencyGroupSeparator and NumberGroupSeparator both come from the
    ''' customCultureGroupSeparator setting. In the same way, both decimal separators come from
    ''' customCultureDecimalSeparator.
    ''' </summary>
    Friend Shared CurrencyGroupSeparator As String = ""
    Friend Shared NumberDecimalSeparator As String = ""
    Friend Shared NumberGroupSeparator As String = ""
    Friend Shared CurrencySymbol As String = ""
    Friend Shared cultureLCID As String = ""
    Friend Shared useNormalDotMStyles As String = ""

    Friend Shared elbeTroO365Enabled As String = ""

    Public Sub New()
        Try
            ' With no database server name, the constructor touches neither the settings nor the
            ' thread culture.
            If BrileRio.DbConn.DbServername = "" Then
                'nothing
            Else
                If useCustomCultureForAmountInput = "" Then
                    useCustomCultureForAmountInput = GetConfigSettings("useCustomCultureForAmountInput")
                    customCultureDecimalSeparator = GetConfigSettings("customCultureDecimalSeparator")
                    CurrencyGroupSeparator = GetConfigSettings("customCultureGroupSeparator")
                    ' This second read of customCultureDecimalSeparator is answered from the
                    ' shared field set two lines earlier when that value is non-empty, so it does
                    ' not query again. The same holds for customCultureGroupSeparator on the next
                    ' line.
                    NumberDecimalSeparator = GetConfigSettings("customCultureDecimalSeparator")
                    NumberGroupSeparator = GetConfigSettings("customCultureGroupSeparator")
                    CurrencySymbol = GetConfigSettings("customCultureCurrencySymbol")
                    cultureLCID = GetConfigSettings("cultureLCID")
                    useNormalDotMStyles = GetConfigSettings("useNormalDotMStyles")
                    elbeTroO365Enabled = GetConfigSettings("elbeTroO365Enabled")
                End If
                ' Visual Basic converts the string setting to Boolean. Values such as "true" or
                ' "false" convert; a value that does not convert throws, the empty Catch below
                ' swallows it, and the culture stays unchanged.
                If useCustomCultureForAmountInput Then
                    Dim originalCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
                    ' A CultureInfo newly built from the current culture's name is writable, so
                    ' its NumberFormat can be changed. The change applies only to the current
                    ' thread.
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(originalCulture.Name)
                    System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = customCultureDecimalSeparator
                    System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = CurrencyGroupSeparator
                    System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = NumberDecimalSeparator
                    System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = NumberGroupSeparator
                    System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencySymbol = CurrencySymbol
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resolves a setting value by name and returns "false" when a lookup throws. Outside a web
    ''' request, or without a session, it queries user 1's non-user-specific value on every call and
    ''' ignores userId. With a session, it builds or reuses a table under Session("configSettings")
    ''' and takes the first row whose wsConfigName matches.
    ''' </summary>
    Public Function GetConfigSettings(ByVal configName As String, Optional ByVal userId As Integer = 1, Optional ByVal reloadInMemory As Boolean = False) As Object
        Dim cValue As String = ""
        Dim tempDb As BrileRio.Db = New BrileRio.Db
        Try
            If configName = "useCustomCultureForAmountInput" And useCustomCultureForAmountInput <> "" Then
                Return useCustomCultureForAmountInput
            End If
            If configName = "customCultureDecimalSeparator" And customCultureDecimalSeparator <> "" Then
                Return customCultureDecimalSeparator
            End If
            If configName = "customCultureGroupSeparator" And CurrencyGroupSeparator <> "" Then
                Return CurrencyGroupSeparator
            End If
            If configName = "customCultureCurrencySymbol" And CurrencySymbol <> "" Then
                Return CurrencySymbol
            End If
            If configName = "cultureLCID" And cultureLCID <> "" Then
                Return cultureLCID
            End If
            If configName = "useNormalDotMStyles" And useNormalDotMStyles <> "" Then
                Return useNormalDotMStyles
            End If

            If configName = "elbeTroO365Enabled" And elbeTroO365Enabled <> "" Then
                Return elbeTroO365Enabled
            End If
            If HttpContext.Current Is Nothing Then
                Try
                    ' Rows(0) throws when no row matches, and the Catch turns that into "false".
                    Return (tempDb.DbDataTable("SELECT B.value FROM web_settings A " & _
                                                "JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId " & _
                                                "WHERE A.wsUserSpecific = 0 AND B.userId = 1 AND wsName = '" & Replace(configName, "'", "''") & "' " & _
                                                "ORDER BY A.wsOrder ASC").Rows(0).Item(0))
                Catch ex As Exception
                    Return "false"
                End Try
            End If
            If HttpContext.Current.Session Is Nothing Then
                Try
                    Return (tempDb.DbDataTable("SELECT B.value FROM web_settings A " & _
                                                "JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId " & _
                                                "WHERE A.wsUserSpecific = 0 AND B.userId = 1 AND wsName = '" & Replace(configName, "'", "''") & "' " & _
                                                "ORDER BY A.wsOrder ASC").Rows(0).Item(0))
                Catch ex As Exception
                    Return "false"
                End Try
            Else

                Dim configSettings As New DataTable
                ' The table is rebuilt when it is absent from the session or when reloadInMemory
                ' is True. It starts with the user-specific rows of userId plus every row whose
                ' wsId is in the listed set.
                If (HttpContext.Current.Session("configSettings") Is Nothing) Or reloadInMemory Then
                    configSettings = tempDb.DbDataTable("SELECT * FROM web_settings A " & _
                                                    "JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId " & _
                                                    "WHERE (A.wsUserSpecific = 1 AND B.userId = " & userId & ") OR A.wsId IN (110,113,133,136) " & _
                                                    "ORDER BY A.wsOrder ASC")
                    HttpContext.Current.Session("configSettings") = configSettings
                    ' If nothing is found for a userId above 1, the table is replaced by all of
                    ' user 1's rows. Otherwise, including an empty result for user 1, user 1's
                    ' non-user-specific rows are appended, so both kinds sit in one table.
                    If configSettings.Rows.Count = 0 And userId > 1 Then
                        configSettings = tempDb.DbDataTable("SELECT * FROM web_settings A " & _
                                                    "JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId " & _
                                                    "WHERE B.userId = 1 " & _
                                                    "ORDER BY A.wsOrder ASC")
                        HttpContext.Current.Session("configSettings") = configSettings
                    Else
                        Dim defaultSettings As New DataTable
                        defaultSettings = tempDb.DbDataTable("SELECT * FROM web_settings A " & _
                                                         "JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId " & _
                                                         "WHERE A.wsUserSpecific = 0 AND B.userId = 1 " & _
                                                         "ORDER BY A.wsOrder ASC")
                        Dim dr1 As DataRow
                        For Each dr1 In defaultSettings.Rows
                            ' ImportRow copies each row into configSettings. Both tables come from
                            ' the same SELECT * join, so their columns line up.
                            configSettings.ImportRow(dr1)
                        Next dr1
                        configSettings.AcceptChanges()
                        defaultSettings = Nothing
                        HttpContext.Current.Session("configSettings") = configSettings
                    End If

                Else
                    configSettings = HttpContext.Current.Session("configSettings")
                End If

                ' A session table that holds no rows, for instance because both queries above
                ' found nothing, is loaded again the same way before the lookup.
                If configSettings.Rows.Count = 0 Then
                    configSettings = tempDb.DbDataTable("SELECT * FROM web_settings A " & _
                                                   "JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId " & _
                                                   "WHERE (A.wsUserSpecific = 1 AND B.userId = " & userId & ") OR A.wsId IN (110,113,133,136) " & _
                                                   "ORDER BY A.wsOrder ASC")
                    HttpContext.Current.Session("configSettings") = configSettings
                    If configSettings.Rows.Count = 0 And userId > 1 Then
                        configSettings = tempDb.DbDataTable("SELECT * FROM web_settings A " & _
                                                    "JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId " & _
                                                    "WHERE B.userId = 1 " & _
                                                    "ORDER BY A.wsOrder ASC")
                        HttpContext.Current.Session("configSettings") = configSettings
                    Else
                        Dim defaultSettings As New DataTable
                        defaultSettings = tempDb.DbDataTable("SELECT * FROM web_settings A " & _
                                                         "JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId " & _
                                                         "WHERE A.wsUserSpecific = 0 AND B.userId = 1 " & _
                                                         "ORDER BY A.wsOrder ASC")
                        Dim dr2 As DataRow
                        For Each dr2 In defaultSettings.Rows
                            configSettings.ImportRow(dr2)
                        Next dr2
                        configSettings.AcceptChanges()
                        defaultSettings = Nothing
                        HttpContext.Current.Session("configSettings") = configSettings
                    End If
                End If

                Dim alreadyHaveTheSetting As Boolean = False
                ' In this session branch, the name DUMMY in any letter case yields "false" without
                ' a lookup.
                If configName.ToUpper = "DUMMY" Then
                    cValue = "false"
                    Return cValue
                End If
                Try
                    ' Quotes in the name are doubled for the Select filter. A DBNull value makes
                    ' the assignment to cValue throw; that is swallowed here, so
                    ' alreadyHaveTheSetting stays False and the fallback below runs.
                    Dim dr As DataRow() = configSettings.Select("wsConfigName = '" + Replace(configName, "'", "''") + "'")
                    If dr.Length > 0 Then
                        cValue = dr(0)("value")
                        alreadyHaveTheSetting = True
                    End If
                Catch ex As Exception

                End Try
                If Not alreadyHaveTheSetting Then
                    Dim defaultSettings As New DataTable
                    ' The fallback reads user 1's user-specific rows. A name missing there too
                    ' leaves cValue at its initial value; a failure sets it to "false".
                    defaultSettings = tempDb.DbDataTable("SELECT * FROM web_settings A " & _
                                                     "JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId " & _
                                                     "WHERE A.wsUserSpecific = 1 AND B.userId = 1 " & _
                                                     "ORDER BY A.wsOrder ASC")
                    Try
                        Dim dr As DataRow() = defaultSettings.Select("wsConfigName = '" + Replace(configName, "'", "''") + "'")
                        If dr.Length > 0 Then
                            cValue = dr(0)("value")
                        End If
                    Catch ex As Exception
                        cValue = "false"
                    End Try

                End If

            End If
        Catch ex As Exception
            cValue = "false"
        End Try
        Return cValue
    End Function

    Public Function Merge(ByVal strTempPath As String, ByVal strSavePath As String, ByVal intDosId As Integer, ByVal intTypeId As Integer, ByVal strEmail As String, ByVal pathCicData As String, Optional ByVal skipDocUpdates As Boolean = False, Optional ByVal useDesc As Integer = 0, Optional ByVal useDoc As String = "", Optional ByVal addElbeTroTag As Boolean = True, Optional ByVal countDoc As Integer = 0, Optional ByVal parentAgeId As Integer = 1, Optional ByVal subLevel As Integer = 0, Optional ByVal isDocExport As Boolean = False, Optional ByVal useLetterHeadFont As Boolean = False, Optional ByVal removeLogStartLogStop As Boolean = False, Optional ByVal isO365 As Boolean = False, Optional ByVal processHyperlinks As Boolean = False) As String

        ' Returns the path merged to, or "[ERROR]" followed by the message when the merge failed,
        ' as MergeDocuments does.
        Try
            ' Both values outlive this call: isExport is shared by every instance, while
            ' strPathCicData belongs to this instance.
            isExport = isDocExport
            strPathCicData = pathCicData
            ' Only a path ending in .doc, in any letter case, is rewritten; for example A.doc
            ' becomes A.DOCX. A .docx path ends in DOCX and is left as it is.
            If Microsoft.VisualBasic.Right(strTempPath, 4).ToUpper = ".DOC" Then
                strTempPath = Microsoft.VisualBasic.Left(strTempPath, strTempPath.Length - 4) & ".DOCX"
            End If
            If Microsoft.VisualBasic.Right(strSavePath, 4).ToUpper = ".DOC" Then
                strSavePath = Microsoft.VisualBasic.Left(strSavePath, strSavePath.Length - 4) & ".DOCX"
            End If

            If intTypeId = 2 Then
                forceMonoRec = True
            End If
            ' DoMergeDocuments gets empty strings for its first two and its eighth to tenth
            ' arguments, and its result is returned unchanged.
            Return DoMergeDocuments("", "", strTempPath, strSavePath, intDosId, intTypeId, strEmail, "", "", "", skipDocUpdates, useDesc, useDoc, addElbeTroTag, countDoc, parentAgeId, subLevel, useLetterHeadFont, removeLogStartLogStop, isO365, processHyperlinks)
        Catch ex As Exception
            Return "[ERROR]" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Expects a path ending in one digit followed by ".DOCX" in any case; any other character there
    ''' makes CInt throw. Example: if REPORT1.DOCX exists, REPORT2.DOCX is tried, and so on until a
    ''' name is free.
    ''' </summary>
    Public Function updateTMPFileName(tmpFileName As String) As String
        If System.IO.File.Exists(tmpFileName) = True Then
            ' Reads the single character six from the end, which is the digit before .DOCX.
            Dim intNumberString As Integer = CInt(Microsoft.VisualBasic.Left(Right(tmpFileName, 6), 1))
            Dim newNumberString As Integer = intNumberString + 1
            ' Rebuilds the name with the incremented number. From 9 the number gains a digit, so
            ' REPORT9.DOCX becomes REPORT10.DOCX; if that name exists, the next call reads the 0
            ' and tries REPORT11.DOCX.
            tmpFileName = Microsoft.VisualBasic.Left(tmpFileName, tmpFileName.Length - 6) & newNumberString & Microsoft.VisualBasic.Right(tmpFileName, 5)

            If System.IO.File.Exists(tmpFileName) = True Then
                ' The recursion continues until it reaches a name with no existing file.
                tmpFileName = updateTMPFileName(tmpFileName)
                Return tmpFileName
            Else
                Return tmpFileName
            End If
        Else
            Return tmpFileName
        End If
    End Function

    ''' <summary>
    ''' Returns the text from the first body paragraph containing {$logstart} (compared without
    ''' case) through the next paragraph containing {$logstop}, or to the end of the document when
    ''' no stop follows. Field nodes are stripped from the text. It returns "ERROR" at once for a
    ''' paragraph in that range that has more than 535 child nodes and whose text contains PAGE. The
    ''' marker paragraphs in doc1 itself are handed to ReplaceRuns with the blocked marker names.
    ''' </summary>
    Public Function ReadSynopsis(doc1 As Document) As String
        Dim index1 As Integer = 0
        Dim index2 As Integer = 0
        Dim reader1 As New List(Of List(Of Paragraph))
        ' One list per section is prepared, so that index1 can address the section being read in
        ' the loop below.
        For Each curSection As Section In doc1.Sections
            reader1.Add(New List(Of Paragraph))
            index1 = index1 + 1
        Next
        index1 = 0
        Dim str As String = ""
        Dim foundMarkerStart As Boolean = False
        For Each curSection As Section In doc1.Sections
            For Each curParagraph As Paragraph In curSection.Body.Paragraphs
                ' Once the start marker has been seen, foundMarkerStart keeps every later
                ' paragraph in this branch until the stop marker ends the reading.
                If InStr(curParagraph.Range.Text.ToLower, "{$logstart}") > 0 Or foundMarkerStart Then
                    Dim str1 As Integer = InStr(curParagraph.Range.Text.ToLower, "{$logstart}")
                    ' The text comes from a deep clone, so removing field nodes below leaves
                    ' doc1's paragraph intact. The ERROR check that follows looks at the original
                    ' paragraph.
                    Dim clonePar As Node = curParagraph.Clone(True)
                    If curParagraph.ChildNodes.Count > 535 And InStr(curParagraph.Range.Text, "PAGE") > 0 Then
                        str = "ERROR"
                        Return str
                    End If

                    Dim tmpNode As Node = DirectCast(clonePar, Paragraph).FirstChild
                    Dim isAllBold As Boolean = False
                    Dim iCheck As Integer = 0
                    Dim childTotal As Integer = DirectCast(clonePar, Paragraph).ChildNodes.Count

                    ' iCheck caps the walk at the clone's child count before any node is removed.
                    While Not tmpNode Is Nothing And iCheck < childTotal
                        Try

                            ' The sibling is taken before any Remove, because removing tmpNode
                            ' detaches it from the sibling chain.
                            Dim sibling As Node = tmpNode.NextSibling


                            ' A FieldStart sets isAllBold, so the field code, separator, result
                            ' and FieldEnd are all dropped from the clone, and the FieldEnd clears
                            ' the flag. For example, the runs "Page ", FieldStart, code,
                            ' separator, "3", FieldEnd leave only "Page ". In a nested field, the
                            ' inner FieldEnd clears the flag, so the outer result after it is
                            ' kept.
                            If tmpNode.NodeType = NodeType.FieldStart Then
                                Try
                                    tmpNode.Remove()
                                    tmpNode = sibling
                                    isAllBold = True
                                Catch ex As Exception
                                End Try
                            ElseIf tmpNode.NodeType = NodeType.FieldSeparator Then
                                Try
                                    tmpNode.Remove()
                                    tmpNode = sibling
                                Catch ex As Exception
                                End Try
                            ElseIf tmpNode.NodeType = NodeType.FieldEnd Then
                                Try
                                    tmpNode.Remove()
                                    tmpNode = sibling
                                    isAllBold = False
                                Catch ex As Exception
                                End Try
                            ElseIf isAllBold Then
                                Try
                                    tmpNode.Remove()
                                    tmpNode = sibling
                                Catch ex As Exception
                                End Try
                            Else
                                tmpNode = sibling
                            End If
                            ' When a Remove throws, tmpNode is not advanced and only iCheck grows,
                            ' so the cap still ends the loop.
                            iCheck += 1
                        Catch ex As Exception
                            Exit While
                        End Try
                    End While

                    If Not foundMarkerStart Then
                        ReplaceRuns(curParagraph, "{$logstart}", "{$logstartblocked}", True)
                    End If

                    ' The first marker paragraph is kept unless it contains [|RL|] or {$logstop}.
                    ' Later paragraphs are kept unless they contain {$logstop}, which the branch
                    ' below handles. Vertical tabs, which are line breaks inside a paragraph,
                    ' become CrLf.
                    If (foundMarkerStart And InStr(curParagraph.Range.Text.ToLower, "{$logstop}") = 0) Or (Not foundMarkerStart And InStr(curParagraph.Range.Text.ToUpper, "[|RL|]") = 0 And InStr(curParagraph.Range.Text.ToLower, "{$logstop}") = 0 And InStr(curParagraph.Range.Text.ToLower, "{$logstop}") = 0) Then
                        reader1(index1).Add(curParagraph.Clone(True))
                        str = str & Replace(clonePar.Range.Text, vbVerticalTab, vbCrLf) & vbCrLf
                    End If
                    foundMarkerStart = True
                    ' A paragraph holding both markers is added only once, here, with no trailing
                    ' CrLf, and the GoTo leaves both loops.
                    If InStr(curParagraph.Range.Text.ToLower, "{$logstop}") > 0 Then 'deze moet de laatste zijn

                        ReplaceRuns(curParagraph, "{$logstop}", "{$logstopblocked}", True)
                        reader1(index1).Add(curParagraph.Clone(True))
                        str = str & Replace(clonePar.Range.Text, vbVerticalTab, vbCrLf)
                        foundMarkerStart = False
                        GoTo doneReading
                    End If
                End If
                index2 = index2 + 1
            Next
            index1 = index1 + 1
        Next
doneReading:
        str = Replace(str, "{$logstopblocked}", "")
        str = Replace(str, "{$logstartblocked}", "")
        str = Replace(str, "{$logstop}", "")
        str = Replace(str, "{$logstart}", "")
        ' CrLf pairs are parked under the literal vbCrLf while lone Lf, vertical tab, form feed
        ' and Cr characters are deleted; then the pairs are restored. Example: a paragraph A, line
        ' break, B, paragraph mark is collected as A, CrLf, B, Cr, CrLf, and ends as A, CrLf, B,
        ' CrLf.
        str = Replace(str, vbCrLf, "vbCrLf")
        str = Replace(str, vbLf, "")
        str = Replace(str, vbVerticalTab, "")
        str = Replace(str, vbFormFeed, "")
        str = Replace(str, vbCr, "")
        str = Replace(str, "vbCrLf", vbCrLf)
        reader1 = Nothing
        Return str
    End Function

    Private disposedValue As Boolean

End Class
