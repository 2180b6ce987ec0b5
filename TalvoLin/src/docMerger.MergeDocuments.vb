' Merges a main Word document with an optional type letter using Aspose.Words, fills it from a
' data text, and saves the result. The main document and type letter are loaded first, and the
' letter's sections are appended to the main document. The combined document is then passed
' through the replacement routines and saved to tempPath. When the data holds several records, the
' saved first record is reloaded into docLoop, and an unfilled clone of the template is handed
' repeatedly to AddMultipleSelectionToDocument together with the remaining data. After that,
' markers are stripped, and the result is either appended to the document at mergeDocPath or saved
' to tempPath with Title and Comments properties set. The call reads and writes shared fields such
' as docMain, docTypeLetter, docLoop, orgDoc, currentCicData, strCicDataOrgValue and
' globalRectopCounter.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports Aspose.Words
Imports Aspose.Words.Constants
Imports Aspose.Words.Drawing.Charts
Imports Aspose.Words.Drawing
Imports Aspose.Words.Fields
Imports Aspose.Words.Lists
Imports Aspose.Words.Replacing
Imports Aspose.Words.Reporting
Imports Aspose.Words.Saving
Imports Aspose.Words.Settings
Imports Aspose.Words.Tables
Imports Microsoft.SqlServer
Imports Microsoft.VisualBasic.FileIO
Imports System.Web
Partial Public Class docMerger
    Implements IDisposable

    ''' <summary>
    ''' Every parameter is optional. The function returns the full data text that was used, or
    ''' "[ERROR]" followed by the exception message, so callers must check for that prefix. tempPath
    ''' and mergeDocPath are upper-cased when the document is saved.
    ''' </summary>
    Public Function MergeDocuments(Optional ByVal docPath1 As String = "", _
                                       Optional ByVal docPath2 As String = "", _
                                       Optional ByVal tempPath As String = "", _
                                       Optional ByVal savePath As String = "", _
                                       Optional ByVal dosId As Integer = 0I, _
                                       Optional ByVal typeId As Integer = 1, _
                                       Optional ByVal emailAddress As String = "", _
                                       Optional ByVal pathCicData As String = "", _
                                       Optional ByVal strCicDataValue As String = "", _
                                       Optional ByVal mergeDocPath As String = "", _
                                       Optional ByVal skipDocUpdates As Boolean = False, _
                                       Optional ByVal useDesc As Integer = 0I, _
                                       Optional ByVal useDoc As String = "", _
                                       Optional ByVal addElbeTroTag As Boolean = True, _
                                       Optional ByVal countDocs As Integer = 0, _
                                       Optional ByVal parentAgeId As Integer = 1, _
                                       Optional ByVal subLevel As Integer = 0, _
                                       Optional ByVal useLetterHeadFont As Boolean = False, _
                                       Optional ByVal removeLogStartLogStop As Boolean = False, _
                                       Optional ByVal isO365 As Boolean = False, _
                                       Optional ByVal processHyperlinks As Boolean = False) As String

        Try


            ' These shared fields are cleared so that documents from an earlier call are not
            ' reused. The type-letter step further down relies on docTypeLetter staying Nothing
            ' when no letter is loaded.
            docMain = Nothing
            docTypeLetter = Nothing

            SetLicense("")

            Dim cicData As String

            ' The data text is cached in strCicDataOrgValue, so a file is read only while that
            ' cache is empty. Without pathCicData, the stored path strPathCicData is read and its
            ' text is cached. With pathCicData, that path replaces strPathCicData, but text read
            ' from it is not written to the cache.
            If pathCicData = "" Then
                If strCicDataOrgValue = "" Then
                    ' FileShare.ReadWrite lets the file be read while another process still has it
                    ' open for writing. Disposing the StreamReader also closes the FileStream.
                    Dim fileStream As New FileStream(strPathCicData, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Using sreader = New StreamReader(fileStream)
                        cicData = sreader.ReadToEnd()
                    End Using
                    strCicDataOrgValue = cicData
                Else
                    cicData = strCicDataOrgValue
                End If
            Else
                strPathCicData = pathCicData
                If strCicDataOrgValue = "" Then
                    Dim fileStream As New FileStream(pathCicData, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Using sreader = New StreamReader(fileStream)
                        cicData = sreader.ReadToEnd()
                    End Using
                Else
                    cicData = strCicDataOrgValue
                End If
            End If
            ' A non-empty strCicDataValue overrides both the file and the cache for this call
            ' only; it is not stored in strCicDataOrgValue.
            If strCicDataValue <> "" Then
                cicData = strCicDataValue
            End If
            ' currentCicData is the working copy that the record loops below cut down with
            ' Substring. cicData keeps the full text for the marker checks and for the return
            ' value.
            currentCicData = GetCurrentCicData(cicData)
            docMain = LoadAsposeDocument(GetDocPath(1, docPath1, currentCicData), GetLoadOptions())
            docMain.AutomaticallyUpdateSyles = CBool(GetConfigSettings("useNormalDotMStyles", 1, False))
            Dim cloneMain As Document = Nothing
            ' cloneMain is an untouched copy of the template, taken before any replacement, for
            ' repeating records. It is taken only when the text, compared in lower case, has no
            ' "{!monorec=1}" tag and forceMonoRec is off. InStr returns 0 when there is no match.
            If InStr(docMain.Range.Text.ToLower, "{!monorec=1}") = 0 AndAlso forceMonoRec = False Then
                cloneMain = docMain.Clone()
            End If

            ' When GetDocPath returns an empty string for the second document, no type letter is
            ' loaded and docTypeLetter stays Nothing.
            If GetDocPath(2, docPath2, currentCicData) <> "" Then
                docTypeLetter = LoadAsposeDocument(GetDocPath(2, docPath2, currentCicData), GetLoadOptions())

                Try
                    ' The letterhead font is taken from the first run in docMain whose text
                    ' contains "logstart" in any case. The outer loop stops at the first section
                    ' where such a run is found; if none is found, the type letter keeps its own
                    ' fonts.
                    If useLetterHeadFont = True Then
                        Dim logStartRuns As NodeCollection
                        Dim letterHeadFont As String = ""
                        Dim typeLetterRuns As NodeCollection
                        For Each secEle As Section In docMain.Sections
                            logStartRuns = secEle.GetChildNodes(NodeType.Run, True)
                            For Each runEle As Run In logStartRuns
                                If InStr(runEle.Range.Text.ToLower, "logstart") > 0 Then
                                    letterHeadFont = runEle.Font.Name
                                    Exit For
                                End If
                            Next
                            If letterHeadFont <> "" Then
                                Exit For
                            End If
                        Next
                        ' When one is found, every run and form field of the type letter gets that
                        ' letterhead font.
                        ' The surrounding Catch means a failure here leaves fonts partly changed
                        ' but does not stop the merge.
                        For Each wordFile As Section In docTypeLetter.Sections
                            typeLetterRuns = wordFile.GetChildNodes(NodeType.Run, True)
                            For Each runEle As Run In typeLetterRuns
                                If letterHeadFont <> "" Then runEle.Font.Name = letterHeadFont
                            Next
                            For Each formF As FormField In wordFile.Range.FormFields
                                If letterHeadFont <> "" Then formF.Font.Name = letterHeadFont
                            Next
                        Next
                    End If
                Catch ex As Exception

                End Try

                If cloneMain Is Nothing Then
                    If InStr(docTypeLetter.Range.Text.ToLower, "{!monorec=1}") = 0 And _
                        InStr(docMain.Range.Text.ToLower, "{!monorec=1}") = 0 AndAlso forceMonoRec = False Then
                        cloneMain = docTypeLetter.Clone()
                    End If
                End If
            End If


            ' When the main document contains "{$logstop}", its closing block is detached so that
            ' it can be put back after the type letter. Paragraphs holding "{$logstart}" go to
            ' RemoveParagraph. From the "{$logstop}" paragraph onward, every body node in that
            ' section and in all later sections is deep-cloned into nodeList and then removed. The
            ' presence check ignores case, but the per-paragraph checks match the lower-case
            ' markers exactly.
            If Not docTypeLetter Is Nothing Then

                Dim builderList As DocumentBuilder = New DocumentBuilder(docMain)
                Dim addLogStop As Boolean = False
                Dim nodeList As New List(Of Node)()
                If InStr(docMain.Range.Text.ToLower, "{$logstop}") > 0 Then
                    For Each wordSec As Section In docMain.Sections

                        For Each bodyNode As Node In wordSec.Body.ChildNodes

                            If bodyNode.NodeType = NodeType.Paragraph Then
                                If InStr(bodyNode.Range.Text, "{$logstart}") > 0 Then
                                    RemoveParagraph(docMain, bodyNode, False, True)
                                Else
                                    If InStr(bodyNode.Range.Text, "{$logstop}") > 0 Or addLogStop = True Then
                                        addLogStop = True
                                        ' The deep clone is taken before removal so that the saved
                                        ' copy survives the node being detached from docMain.
                                        nodeList.Add(bodyNode.Clone(True))
                                        RemoveParagraph(docMain, bodyNode, False, False)
                                    End If
                                End If
                            Else
                                ' Once addLogStop is set, non-paragraph body nodes such as tables
                                ' are saved in the same way and passed to RemoveTable.
                                If addLogStop = True Then
                                    nodeList.Add(bodyNode.Clone(True))
                                    RemoveTable(docMain, bodyNode)
                                End If
                            End If
                        Next

                    Next
                End If
                ' Placing the builder in the last section makes the first letter section go in
                ' after all of the main document's content.
                builderList.MoveToSection(docMain.Sections.Count - 1)

                ' A continuous section start lets the letter flow on directly after the main
                ' content instead of starting a new page.
                docTypeLetter.FirstSection.PageSetup.SectionStart = SectionStart.Continuous
                ' Each letter section takes the margins and page size of the main document's last
                ' section, so the appended pages keep the same layout.
                For Each secTypeLetter As Section In docTypeLetter.Sections
                    secTypeLetter.PageSetup.LeftMargin = docMain.LastSection.PageSetup.LeftMargin
                    secTypeLetter.PageSetup.RightMargin = docMain.LastSection.PageSetup.RightMargin
                    secTypeLetter.PageSetup.TopMargin = docMain.LastSection.PageSetup.TopMargin
                    secTypeLetter.PageSetup.BottomMargin = docMain.LastSection.PageSetup.BottomMargin
                    secTypeLetter.PageSetup.PageWidth = docMain.LastSection.PageSetup.PageWidth
                    secTypeLetter.PageSetup.PageHeight = docMain.LastSection.PageSetup.PageHeight
                Next

                For Each wordFile As Section In docTypeLetter.Sections
                    ' ImportNode brings the section into docMain's context while keeping the
                    ' letter's own formatting. The builder then moves to the new last section, so
                    ' the next letter section goes after this one and the original order is kept.
                    docMain.InsertAfter(docMain.ImportNode(wordFile, True, ImportFormatMode.KeepSourceFormatting), builderList.CurrentSection)
                    builderList.MoveToSection(docMain.Sections.Count - 1)
                Next

                ' Each saved closing node is appended at the end of the last section's body,
                ' so the nodes end up in their original order.
                If nodeList.Count > 0 Then
                    For Each nodeL As Node In nodeList
                        docMain.Sections(docMain.Sections.Count - 1).Body.AppendChild(nodeL)
                    Next
                End If

                ' The clone is taken again after the merge, so repeated records include the
                ' appended letter and closing block. This replaces any clone taken before the
                ' letter was added.
                If InStr(docMain.Range.Text.ToLower, "{!monorec=1}") = 0 AndAlso forceMonoRec = False Then
                    cloneMain = docMain.Clone()
                End If

            End If

            ' The order of these calls matters: prerequisites first, then the field pass with
            ' False (skipped when processHyperlinks is set), and then DoReplace with the current
            ' data.
            DoPrerequisites(docMain, currentCicData, dosId)

            If processHyperlinks = False Then
                DoReplaceFields(docMain, False)
            End If
            DoReplace(docMain, currentCicData)

            ' Without a merge target, the filled first record is written to tempPath at this
            ' point, so the record loop below can reload it into docLoop.
            If mergeDocPath = "" Then
                Try
                    ' cultureLCID may hold two parts separated by "|". For example, "x|1043"
                    ' splits into index 1, "1043", which gives LocaleChanger(1043). Without a "|",
                    ' index 1 throws, and the whole value is converted instead. If that also
                    ' fails, the locale is left unchanged.
                    Dim lc As New LocaleChanger(CInt(GetConfigSettings("cultureLCID", 1, False).ToString.Split("|"c)(1)))
                    docMain.Accept(lc)
                Catch
                    Try
                        Dim lc As New LocaleChanger(CInt(GetConfigSettings("cultureLCID", 1, False)))
                        docMain.Accept(lc)
                    Catch
                    End Try
                End Try
                ' Cleanup removes unused styles and lists before the document is saved.
                docMain.Cleanup()
                ' With elbeTroO365Enabled, the file is saved as ISO 29500 transitional .docx tuned
                ' for Word 2016. Otherwise the format follows the file extension.
                If CBool(GetConfigSettings("elbeTroO365Enabled", 1, False)) = True Then
                    Dim ooxmlSave = New OoxmlSaveOptions With {.Compliance = OoxmlCompliance.Iso29500_2008_Transitional, .SaveFormat = SaveFormat.Docx}
                    docMain.CompatibilityOptions.OptimizeFor(MsWordVersion.Word2016)
                    docMain.Save(tempPath.ToUpper(), ooxmlSave)
                Else
                    docMain.Save(tempPath.ToUpper())
                End If
                ' docMain is dropped here; it is reloaded from tempPath after the record loops.
                docMain = Nothing
            End If

            ' The counter starts at 1 and is raised to 2 before the first check. The first search
            ' is therefore for "wll_rectop( '2' )" in the lower-cased data.
            globalRectopCounter = 1
            Try
                If cloneMain Is Nothing = False Then
                    ' workingOnClone stays True for the whole record phase. It is reset both in
                    ' the Catch block and after the Try block.
                    workingOnClone = True
                    globalRectopCounter += 1
                    'check rectop of loop comp / rol
                    If InStr(currentCicData.ToLower, "wll_rectop( '" & globalRectopCounter & "' )") > 0 Then
                        docLoop = LoadAsposeDocument(tempPath.ToUpper, GetLoadOptions())
                        workingOnTandem = True
                        AddMultipleSelectionToDocument(cloneMain, currentCicData, False, 0, tempPath)
                    Else
                        ' This tests whether "FLD.    : "RecTag";" occurs twice. InStr gives the
                        ' 1-based position p of the first match, and Substring(p + 10) skips past
                        ' it. A second match at an InStr position above 1 counts as a repeat. If
                        ' the data is shorter than the offset, Substring throws and the call
                        ' returns an "[ERROR]" string.
                        If InStr(currentCicData.Substring(InStr(currentCicData, "FLD.    : ""RecTag"";") + 10), "FLD.    : ""RecTag"";") > 1 Then
                            ' Repetition is skipped when any of "// Dag", "// IncClient", "//
                            ' IncDos", "// FacDos" or "// ClRap" is present. "// Dag" is checked
                            ' in the full cicData; the others are checked in currentCicData.
                            If InStr(cicData, "// Dag") = 0 And _
                                                InStr(currentCicData, "// IncClient") = 0 And _
                                                InStr(currentCicData, "// IncDos") = 0 And _
                                                InStr(currentCicData, "// FacDos") = 0 And _
                                                InStr(currentCicData, "// ClRap") = 0 Then

                                docLoop = LoadAsposeDocument(tempPath.ToUpper, GetLoadOptions())
                                globalRectopCounter = 1
                                ' The two cuts make the data start exactly at the second "FLD.1
                                ' :" header. The first cut drops everything up to just past the
                                ' first header. The second cut uses InStr - 1 to turn the 1-based
                                ' position into a 0-based index: a header at position 40 gives
                                ' Substring(39).
                                currentCicData = currentCicData.Substring(InStr(currentCicData, "FLD.1   :") + 10)
                                currentCicData = currentCicData.Substring(InStr(currentCicData, "FLD.1   :") - 1)

                                ' Each call returns the data that is still unprocessed. The loop
                                ' runs while at least two RecTag markers remain. It also ends once
                                ' globalRectopCounter is no longer 1, which this method does not
                                ' change inside the loop. The last record is handled by the single
                                ' call after the loop.
                                While InStr(currentCicData.Substring(InStr(currentCicData, "FLD.    : ""RecTag"";") + 10), "FLD.    : ""RecTag"";") > 1 And globalRectopCounter = 1
                                    If InStr(currentCicData, "// Dag") = 0 And _
                                                                InStr(currentCicData, "// IncClient") = 0 And _
                                                                InStr(currentCicData, "// IncDos") = 0 And _
                                                                InStr(currentCicData, "// FacDos") = 0 And _
                                                                InStr(currentCicData, "// ClRap") = 0 Then
                                        currentCicData = AddMultipleSelectionToDocument(cloneMain, currentCicData, False, 0, tempPath)
                                    End If
                                End While
                                If InStr(currentCicData, "// Dag") = 0 And _
                                             InStr(currentCicData, "// IncClient") = 0 And _
                                             InStr(currentCicData, "// IncDos") = 0 And _
                                             InStr(currentCicData, "// FacDos") = 0 And _
                                             InStr(currentCicData, "// ClRap") = 0 Then
                                    AddMultipleSelectionToDocument(cloneMain, currentCicData, False, 0, tempPath)
                                End If
                            End If
                        Else
                            ' When no RecTag record repeats, "// Maildos" blocks are used as
                            ' separators instead. The data is trimmed to start at the second
                            ' block, and blocks are processed in the loop until one is left. The
                            ' call after the loop handles that last one.
                            If InStr(currentCicData.Substring(InStr(currentCicData, "// Maildos") + 10), "// Maildos") > 1 Then
                                docLoop = LoadAsposeDocument(tempPath.ToUpper, GetLoadOptions())
                                globalRectopCounter = 1
                                currentCicData = currentCicData.Substring(InStr(currentCicData, "// Maildos") + 10)
                                currentCicData = currentCicData.Substring(InStr(currentCicData, "// Maildos") - 1)

                                While InStr(currentCicData.Substring(InStr(currentCicData, "// Maildos") + 10), "// Maildos") > 1
                                    currentCicData = AddMultipleSelectionToDocument(cloneMain, currentCicData, False, 0, tempPath)
                                End While

                                AddMultipleSelectionToDocument(cloneMain, currentCicData, False, 0, tempPath)
                            Else
                                ' When "ROL.1.  : "RecTag";" repeats and the full data has no "//
                                ' Dag", the data is trimmed to the second "FLD.1   :" header and
                                ' processed with a single call.
                                If InStr(currentCicData.Substring(InStr(currentCicData, "ROL.1.  : ""RecTag"";") + 10), "ROL.1.  : ""RecTag"";") > 1 Then

                                    If InStr(cicData, "// Dag") = 0 Then

                                        docLoop = LoadAsposeDocument(tempPath.ToUpper, GetLoadOptions())
                                        globalRectopCounter = 1
                                        currentCicData = currentCicData.Substring(InStr(currentCicData, "FLD.1   :") + 10)
                                        currentCicData = currentCicData.Substring(InStr(currentCicData, "FLD.1   :") - 1)
                                        AddMultipleSelectionToDocument(cloneMain, currentCicData, False, 0, tempPath)
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If

                ' Any docLoop loaded by one of the branches above gets the same locale and save
                ' handling as the first record, and overwrites the file at tempPath.
                If docLoop Is Nothing = False Then
                    Try
                        Dim lc As New LocaleChanger(CInt(GetConfigSettings("cultureLCID", 1, False).ToString.Split("|"c)(1)))
                        docLoop.Accept(lc)
                    Catch
                        Try
                            Dim lc As New LocaleChanger(CInt(GetConfigSettings("cultureLCID", 1, False)))
                            docLoop.Accept(lc)
                        Catch
                        End Try
                    End Try

                    If CBool(GetConfigSettings("elbeTroO365Enabled", 1, False)) = True Then
                        Dim ooxmlSave = New OoxmlSaveOptions With {.Compliance = OoxmlCompliance.Iso29500_2008_Transitional, .SaveFormat = SaveFormat.Docx}
                        docLoop.CompatibilityOptions.OptimizeFor(MsWordVersion.Word2016)
                        docLoop.Save(tempPath.ToUpper(), ooxmlSave)
                    Else
                        docLoop.Save(tempPath.ToUpper())
                    End If
                    docLoop = Nothing
                End If
            Catch ex As Exception
                Dim exMsg = ex.Message
                workingOnClone = False
                docLoop = Nothing
                Throw
            End Try
            workingOnClone = False
            ' Without a merge target, the document saved at tempPath is reloaded, including any
            ' records written through docLoop. With a merge target, docMain is still the filled
            ' document in memory.
            If mergeDocPath = "" Then
                docMain = LoadAsposeDocument(tempPath, GetLoadOptions())
            End If
            ' Three visitors run in this order over the document before the marker text is
            ' stripped.
            Dim rml = New RemoveEmptyRow()
            docMain.Accept(rml)
            Dim rmlc = New RemoveEmptyRowConditional()
            docMain.Accept(rmlc)
            Dim remPara = New RemoveEmptyParagraph()
            docMain.Accept(remPara)
            ' Bracket markers are removed, and "[|SCS|]" and "[|SCE|]" are turned back into the
            ' literal "{?" and "}".
            docMain.Range.Replace("^[STARTREPLACE]", "", getReplaceOptions())
            docMain.Range.Replace("[ENDREPLACE]", "", getReplaceOptions())
            docMain.Range.Replace("[REEKSSTART]", "", getReplaceOptions())
            docMain.Range.Replace("[REEKSEND]", "", getReplaceOptions())
            docMain.Range.Replace("[|SCS|]", "{?", getReplaceOptions())
            docMain.Range.Replace("[|SCE|]", "}", getReplaceOptions())

            ' Directive tags such as mono-record, debug and header markers are removed from the
            ' final output.
            docMain.Range.Replace("{!monorec=1}", "", getReplaceOptions())
            docMain.Range.Replace("{!lc=1}", "", getReplaceOptions())
            docMain.Range.Replace("{!lc=0}", "", getReplaceOptions())
            docMain.Range.Replace("{!rpb=0}", "", getReplaceOptions())
            docMain.Range.Replace("{ßheader}", "", getReplaceOptions())
            docMain.Range.Replace("{!debug=1}", "", getReplaceOptions())
            docMain.Range.Replace("{!afn=1}", "", getReplaceOptions())
            docMain.Range.Replace("{!rpb=0}", "", getReplaceOptions())
            'remove logStart and logStop

            If removeLogStartLogStop = True Then
                docMain.Range.Replace("{$logstart}", "", getReplaceOptions())
                docMain.Range.Replace("{$logstop}", "", getReplaceOptions())
            End If

            ' This check is case-sensitive. Failures in DoPrinterTrays are ignored, so the
            ' document is still saved.
            If InStr(docMain.Range.Text, "{!firsttray") > 0 Or InStr(docMain.Range.Text, "{!othertray") > 0 Then
                Try
                    DoPrinterTrays(docMain)
                Catch ex As Exception

                End Try
            End If

            ' orgDoc is loaded from mergeDocPath only while the field is Nothing. Later calls keep
            ' appending to the same document in memory. The appended part starts on a new page,
            ' and any error while updating the layout is ignored.
            If mergeDocPath <> "" Then
                If orgDoc Is Nothing Then
                    orgDoc = LoadAsposeDocument(mergeDocPath, GetLoadOptions())
                End If
                docMain.FirstSection.PageSetup.SectionStart = SectionStart.NewPage
                Try
                    docMain.Cleanup()
                    docMain.UpdatePageLayout()
                Catch ex As Exception

                End Try
                orgDoc.AppendDocument(docMain, ImportFormatMode.KeepSourceFormatting)

                ' The target is finished and saved only when none of the markers occurs a second
                ' time in cicData. Each offset is the marker length plus one; for example, "//
                ' ClRap" has 8 characters, so the offset is 9. When a marker does repeat, docMain
                ' is appended in memory only and this call does not save.
                If (InStr(cicData.Substring(InStr(cicData, "// IncDos") + 10), "// IncDos") <= 0) AndAlso (InStr(cicData.Substring(InStr(cicData, "// FacDos") + 10), "// FacDos") <= 0) AndAlso _
                    (InStr(cicData.Substring(InStr(cicData, "// ClRap") + 9), "// ClRap") <= 0) AndAlso (InStr(cicData.Substring(InStr(cicData, "// IncClient") + 13), "// IncClient") <= 0) AndAlso _
                   (InStr(cicData.Substring(InStr(cicData, "// Dag") + 7), "// Dag") <= 0) Then

                    If skipDocUpdates = False Then
                        Try
                            orgDoc.UpdatePageLayout()
                            ' The page count is computed only after the layout has been updated,
                            ' and it is stored as the Pages property.
                            orgDoc.BuiltInDocumentProperties.Pages = orgDoc.PageCount
                        Catch ex As Exception

                        End Try
                        Try
                            orgDoc.UpdateFields()
                        Catch ex As Exception

                        End Try
                    End If
                    ' Both isO365 branches set the same Title, "CICDocMerge|<author>|<ticks>", or
                    ' leave out the prefix when addElbeTroTag is False. The author is always taken
                    ' from docMain, even when the Title is written to orgDoc.
                    If isO365 = False Then
                        If addElbeTroTag = True Then
                            orgDoc.BuiltInDocumentProperties.Title = "CICDocMerge|" & docMain.BuiltInDocumentProperties.Author & "|" & Now.Ticks
                        Else
                            orgDoc.BuiltInDocumentProperties.Title = docMain.BuiltInDocumentProperties.Author & "|" & Now.Ticks
                        End If
                    Else
                        If addElbeTroTag = True Then
                            orgDoc.BuiltInDocumentProperties.Title = "CICDocMerge|" & docMain.BuiltInDocumentProperties.Author & "|" & Now.Ticks
                        Else
                            orgDoc.BuiltInDocumentProperties.Title = docMain.BuiltInDocumentProperties.Author & "|" & Now.Ticks
                        End If

                    End If
                    ' Comments is written only when dosId is greater than 0, as nine "|"-separated
                    ' fields. For example, dosId 12, savePath "out.docx" and all other arguments
                    ' at their defaults give "12|out.docx|1||0|0||1|0". Both branches produce the
                    ' same text, because countDocs 0 is written as 0.
                    If dosId > 0 Then
                        If countDocs = 0 Then
                            orgDoc.BuiltInDocumentProperties.Comments = dosId & "|" & savePath & "|" & typeId & "|" & emailAddress & "|" & 0 & "|" & useDesc & "|" & useDoc & "|" & parentAgeId & "|" & subLevel
                        Else
                            orgDoc.BuiltInDocumentProperties.Comments = dosId & "|" & savePath & "|" & typeId & "|" & emailAddress & "|" & countDocs & "|" & useDesc & "|" & useDoc & "|" & parentAgeId & "|" & subLevel
                        End If
                    End If

                    ' This second field pass runs with True, after all other content has been
                    ' merged.
                    If processHyperlinks = False Then
                        DoReplaceFields(orgDoc, True)
                    End If

                    Try
                        Dim lc As New LocaleChanger(CInt(GetConfigSettings("cultureLCID", 1, False).ToString.Split("|"c)(1)))
                        orgDoc.Accept(lc)
                    Catch
                        Try
                            Dim lc As New LocaleChanger(CInt(GetConfigSettings("cultureLCID", 1, False)))
                            orgDoc.Accept(lc)
                        Catch
                        End Try
                    End Try
                    orgDoc.Cleanup()
                    If CBool(GetConfigSettings("elbeTroO365Enabled", 1, False)) = True Then
                        Dim ooxmlSave = New OoxmlSaveOptions With {.Compliance = OoxmlCompliance.Iso29500_2008_Transitional, .SaveFormat = SaveFormat.Docx}
                        orgDoc.CompatibilityOptions.OptimizeFor(MsWordVersion.Word2016)
                        orgDoc.Save(mergeDocPath.ToUpper(), ooxmlSave)

                    Else
                        orgDoc.Save(mergeDocPath.ToUpper())
                    End If

                End If
                tempPath = mergeDocPath

                docMain = Nothing
            Else
                ' Without a merge target, docMain itself is finished in the same order: layout and
                ' page count, properties, field pass, field update, locale, cleanup and save.
                ' Every step marked optional is skipped when skipDocUpdates is set.
                If skipDocUpdates = False Then
                    Try
                        docMain.UpdatePageLayout()
                        docMain.BuiltInDocumentProperties.Pages = docMain.PageCount
                    Catch ex As Exception

                    End Try

                End If
                If isO365 = False Then
                    If addElbeTroTag = True Then
                        docMain.BuiltInDocumentProperties.Title = "CICDocMerge|" & docMain.BuiltInDocumentProperties.Author & "|" & Now.Ticks
                    Else
                        docMain.BuiltInDocumentProperties.Title = docMain.BuiltInDocumentProperties.Author & "|" & Now.Ticks
                    End If
                Else
                    If addElbeTroTag = True Then
                        docMain.BuiltInDocumentProperties.Title = "CICDocMerge|" & docMain.BuiltInDocumentProperties.Author & "|" & Now.Ticks
                    Else
                        docMain.BuiltInDocumentProperties.Title = docMain.BuiltInDocumentProperties.Author & "|" & Now.Ticks
                    End If

                End If

                If dosId > 0 Then
                    If countDocs = 0 Then
                        docMain.BuiltInDocumentProperties.Comments = dosId & "|" & savePath & "|" & typeId & "|" & emailAddress & "|" & 0 & "|" & useDesc & "|" & useDoc & "|" & parentAgeId & "|" & subLevel
                    Else
                        docMain.BuiltInDocumentProperties.Comments = dosId & "|" & savePath & "|" & typeId & "|" & emailAddress & "|" & countDocs & "|" & useDesc & "|" & useDoc & "|" & parentAgeId & "|" & subLevel
                    End If
                End If
                If processHyperlinks = False Then
                    DoReplaceFields(docMain, True)
                End If

                Try
                    If skipDocUpdates = False Then
                        docMain.UpdateFields()
                    End If
                Catch ex As Exception

                End Try

                Try
                    Dim lc As New LocaleChanger(CInt(GetConfigSettings("cultureLCID", 1, False).ToString.Split("|"c)(1)))
                    docMain.Accept(lc)
                Catch
                    Try
                        Dim lc As New LocaleChanger(CInt(GetConfigSettings("cultureLCID", 1, False)))
                        docMain.Accept(lc)
                    Catch
                    End Try
                End Try
                Try
                    docMain.Cleanup()
                Catch ex As Exception

                End Try
                If CBool(GetConfigSettings("elbeTroO365Enabled", 1, False)) = True Then
                    Dim ooxmlSave = New OoxmlSaveOptions With {.Compliance = OoxmlCompliance.Iso29500_2008_Transitional, .SaveFormat = SaveFormat.Docx}
                    docMain.CompatibilityOptions.OptimizeFor(MsWordVersion.Word2016)
                    docMain.Save(tempPath.ToUpper(), ooxmlSave)

                Else
                    docMain.Save(tempPath.ToUpper())
                End If
            End If

            ' The shared documents are released between two ResetParams calls. doMergeCurCicData
            ' then keeps the full data text of this call.
            ResetParams()

            cloneMain = Nothing
            docMain = Nothing
            docTypeLetter = Nothing

            ResetParams()
            doMergeCurCicData = cicData

            ' The full data text is returned, not the trimmed currentCicData.
            Return cicData
        Catch ex As System.OutOfMemoryException
            System.Windows.Forms.MessageBox.Show("Not enough Memory available; document incomplete!")
            Return "[ERROR]" & ex.Message
        Catch ex As Exception
            Return "[ERROR]" & ex.Message
        End Try
    End Function


End Class
