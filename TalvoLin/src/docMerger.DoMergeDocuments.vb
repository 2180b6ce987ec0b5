' Rewrites printer-tray tags and hyperlink fields in Aspose.Words documents, and drives repeated
' calls to MergeDocuments. Tray tags written as text are read, removed and applied to the page
' setup of every section. Hyperlinks go through two passes of DoReplaceFields. The first pass
' calls ReplaceHyperlink to turn each field's start, separator and end nodes into the text markers
' [|HLSTART|], [|HLSEPA|] and [|HLEND|]. The second pass finds those markers in body and
' header/footer paragraphs, calls CreateHyperlink to build a real hyperlink from them, and strips
' leftover markers. DoMergeDocuments runs MergeDocuments once, then reruns it for later parts of
' doMergeCurCicData that begin with one of five "//" markers.
Imports System.IO
Imports Aspose.Words
Imports Aspose.Words.Drawing
Imports Aspose.Words.Fields
Imports Aspose.Words.Tables
Imports System.Data.SqlClient
Imports GarretecSoftware
Imports Aspose.Words.Saving
Imports Aspose.Words.Reporting
Imports Aspose.Words.Replacing
Imports System.Web

Partial Public Class docMerger
    Implements IDisposable

#Region "File Merge Variables"
#End Region

    '   Code for supporting documents that have been through Microsoft Word. 
    Public Sub DoPrinterTrays(ByVal docMain As Document)
        ' Tray numbers are kept across the section loop, so the value from the last section
        ' holding a tag is the one applied to all sections; 0 means no tag was found and leaves
        ' the trays as they are.
        Dim firstTrayNumber As Integer = 0
        Dim otherTrayNumber As Integer = 0
        ' Any exception, such as a tag without digits, ends the whole routine silently, and tray
        ' values not yet applied are then never set.
        Try
            For Each section As Aspose.Words.Section In docMain.Sections
                Dim strInsert As Integer = 0
                Dim strInsertLen As Integer = 0
                ' InStr is 1-based, so strInsert is the position of "{" counted from 1, which is
                ' also the 0-based index of the character after it. Example: for section text
                ' "{!firsttray7}" strInsert is 1, "}" is at position 12 of the remainder, the
                ' number is Substring(11, 1) = "7", and Substring(0, 13) is the whole tag that
                ' gets removed.
                strInsert = InStr(section.Range.Text, "{!firsttray")
                If strInsert > 0 Then
                    strInsertLen = InStr(section.Range.Text.Substring(strInsert), "}")
                    ' "{!firsttray" is 11 characters, so strInsert + 10 is the 0-based index just
                    ' past the tag name and strInsertLen - 11 is the length of the digits before
                    ' "}".
                    firstTrayNumber = CInt(section.Range.Text.Substring(strInsert + 10, strInsertLen - 11))
                    section.Range.Replace(section.Range.Text.Substring(strInsert - 1, strInsertLen + 1), "", getReplaceOptions())
                End If

                ' The search is repeated after the first tag has been removed, so a second copy of
                ' the same tag in this section is also consumed; its value overrides the first.
                strInsert = 0
                strInsertLen = 0
                strInsert = InStr(section.Range.Text, "{!firsttray")
                If strInsert > 0 Then
                    strInsertLen = InStr(section.Range.Text.Substring(strInsert), "}")
                    firstTrayNumber = CInt(section.Range.Text.Substring(strInsert + 10, strInsertLen - 11))
                    section.Range.Replace(section.Range.Text.Substring(strInsert - 1, strInsertLen + 1), "", getReplaceOptions())
                End If

                strInsert = 0
                strInsertLen = 0
                ' "{!othertray" is also 11 characters, so the same offsets as the first-tray tag
                ' apply.
                strInsert = InStr(section.Range.Text, "{!othertray")
                If strInsert > 0 Then
                    strInsertLen = InStr(section.Range.Text.Substring(strInsert), "}")
                    otherTrayNumber = CInt(section.Range.Text.Substring(strInsert + 10, strInsertLen - 11))
                    section.Range.Replace(section.Range.Text.Substring(strInsert - 1, strInsertLen + 1), "", getReplaceOptions())
                End If

                strInsert = 0
                strInsertLen = 0
                strInsert = InStr(section.Range.Text, "{!othertray")
                If strInsert > 0 Then
                    strInsertLen = InStr(section.Range.Text.Substring(strInsert), "}")
                    otherTrayNumber = CInt(section.Range.Text.Substring(strInsert + 10, strInsertLen - 11))
                    section.Range.Replace(section.Range.Text.Substring(strInsert - 1, strInsertLen + 1), "", getReplaceOptions())
                End If
            Next
            ' The trays are set on every section of the document, not only on the section that
            ' held the tag.
            If firstTrayNumber > 0 Then
                For Each section As Aspose.Words.Section In docMain.Sections
                    section.PageSetup.FirstPageTray = firstTrayNumber
                Next
            End If
            If otherTrayNumber > 0 Then
                For Each section As Aspose.Words.Section In docMain.Sections
                    section.PageSetup.OtherPagesTray = otherTrayNumber
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    '   Code for supporting documents that have been through Microsoft Word. 
    Public Sub DoReplaceFields(ByVal doc1 As Document, ByVal isReReplace As Boolean)
        ' The first pass (isReReplace False) turns hyperlink fields into marker text. The second
        ' pass turns marker text back into hyperlinks, so it must run after the first, because it
        ' reacts only to the markers.
        If isReReplace = False Then
            Dim fieldStarts As NodeList = doc1.SelectNodes("//FieldStart")
            For Each fStart As FieldStart In fieldStarts
                If fStart.FieldType.Equals(FieldType.FieldHyperlink) Then
                    Try
                        ' Hyperlinks whose next sibling's text contains "toc" are left as fields.
                        ' If reading that sibling throws, for example when there is no next
                        ' sibling, the field is converted anyway.
                        If InStr(fStart.NextSibling.Range.Text.ToLower, "toc") = 0 Then
                            ReplaceHyperlink(doc1, fStart)
                        End If
                    Catch ex As Exception
                        ReplaceHyperlink(doc1, fStart)
                    End Try
                End If
            Next
        Else
            '   Code for pocessing created {HYPERLINK field in a document.
            For Each secsDoc As Section In doc1.Sections
                If secsDoc.HeadersFooters.Count > 0 Then
                    For Each hf As HeaderFooter In secsDoc.HeadersFooters
                        For Each para As Paragraph In hf.Paragraphs
                            Try
                                Dim replaceFieldsCntr As Integer = 0
                                ' Each CreateHyperlink call rebuilds the first marked hyperlink in
                                ' the paragraph and blanks its markers, so the loop ends once none
                                ' remain. The cap of 50 stops it when a call fails before the
                                ' markers are blanked.
                                While (InStr(para.ToString(SaveFormat.Text).ToUpper, "[|HLSTART|]") > 0 And replaceFieldsCntr < 50)
                                    CreateHyperlink(doc1, para)
                                    replaceFieldsCntr = replaceFieldsCntr + 1
                                End While
                            Catch ex As Exception
                            End Try
                        Next
                        ' Only the top-level tables of each header or footer are scanned;
                        ' paragraphs in nested tables are not visited here.
                        For Each hfTable As Table In hf.Tables
                            For Each hfRow As Row In hfTable.Rows
                                For Each hfCell As Cell In hfRow.Cells
                                    For Each hfCellPara As Paragraph In hfCell.Paragraphs
                                        Try
                                            Dim replaceFieldsCntr As Integer = 0
                                            While (InStr(hfCellPara.ToString(SaveFormat.Text).ToUpper, "[|HLSTART|]") > 0 And replaceFieldsCntr < 50)
                                                CreateHyperlink(doc1, hfCellPara)
                                                replaceFieldsCntr = replaceFieldsCntr + 1
                                            End While
                                        Catch ex As Exception
                                        End Try
                                    Next
                                Next
                            Next
                        Next
                    Next
                End If
                ' Body paragraphs and top-level body tables are scanned in the same way as headers
                ' and footers.
                For Each para As Paragraph In secsDoc.Body.Paragraphs
                    Try
                        Dim replaceFieldsCntr As Integer = 0
                        While (InStr(para.ToString(SaveFormat.Text).ToUpper, "[|HLSTART|]") > 0 And replaceFieldsCntr < 50)
                            CreateHyperlink(doc1, para)
                            replaceFieldsCntr = replaceFieldsCntr + 1
                        End While
                    Catch ex As Exception
                    End Try
                Next
                For Each bodyTable As Table In secsDoc.Body.Tables
                    For Each bodyRow As Row In bodyTable.Rows
                        For Each bodyCell As Cell In bodyRow.Cells
                            For Each bodyCellPara As Paragraph In bodyCell.Paragraphs
                                Try
                                    Dim replaceFieldsCntr As Integer = 0
                                    While (InStr(bodyCellPara.ToString(SaveFormat.Text).ToUpper, "[|HLSTART|]") > 0 And replaceFieldsCntr < 50)
                                        CreateHyperlink(doc1, bodyCellPara)
                                        replaceFieldsCntr = replaceFieldsCntr + 1
                                    End While
                                Catch ex As Exception
                                End Try
                            Next
                        Next
                    Next
                Next
            Next
            Try
                ' Removes marker text and field-code remnants still left anywhere in the document,
                ' such as in paragraphs whose hyperlink could not be rebuilt; failures here are
                ' ignored.
                doc1.Range.Replace(" HYPERLINK " & ControlChars.Quote & "YPERLINK" & ControlChars.Quote & " ", "", getReplaceOptions())
                doc1.Range.Replace("HYPERLINK " & ControlChars.Quote & "YPERLINK" & ControlChars.Quote, "", getReplaceOptions())
                doc1.Range.Replace("[|HLSTART|] HYPERLINK ", "", getReplaceOptions())
                doc1.Range.Replace("[|HLSEPA|]", "", getReplaceOptions())
                doc1.Range.Replace("[|HLEND|]", "", getReplaceOptions())
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the first marked hyperlink in docParagraph. It expects text of the form [|HLSTART|]
    ''' HYPERLINK "url" ... [|HLSEPA|]display[|HLEND|], with each marker in a run of its own, as
    ''' ReplaceHyperlink produces. Any exception ends the call and does not restore runs already
    ''' blanked.
    ''' </summary>
    Public Sub CreateHyperlink(doc1 As Document, docParagraph As Paragraph)
        Try
            Dim dBuilder As New Aspose.Words.DocumentBuilder(doc1)
            dBuilder.MoveTo(docParagraph)
            ' "[|HLSTART|] HYPERLINK" is 21 characters and InStr is 1-based, so adding 22 skips
            ' the marker, one space and the opening quote. Example: with the marker at position 1,
            ' the URL starts at 0-based index 23.
            Dim linkString As Integer = InStr(docParagraph.ToString(SaveFormat.Text).ToUpper, "[|HLSTART|] HYPERLINK") + 22
            ' This is the URL length up to the closing quote; a quote right after the opening one
            ' gives 0.
            Dim linkStringLen As Integer = InStr(docParagraph.ToString(SaveFormat.Text).Substring(linkString), ControlChars.Quote) - 1
            Dim linkUrl As String = docParagraph.ToString(SaveFormat.Text).Substring(linkString, linkStringLen)
            ' A deep clone is trimmed down to the display text, so its text and its first run's
            ' font can still be read while the original runs are blanked.
            Dim cloneHlParagraph As Paragraph = docParagraph.Clone(True)
            ' Blanks every run up to and including the first run containing [|HLSEPA|], which
            ' removes the start marker and field code from the clone.
            For Each par As Run In cloneHlParagraph.Runs
                If InStr(par.Text.ToUpper, "[|HLSEPA|]") = 0 Then
                    par.Text = ""
                ElseIf InStr(par.Text.ToUpper, "[|HLSEPA|]") > 0 Then
                    par.Text = ""
                    Exit For
                End If
            Next
            Dim stopAdd As Boolean = False
            ' Blanks the run holding [|HLEND|] and every run after it, which leaves only the runs
            ' between the separator and end markers.
            For Each par As Run In cloneHlParagraph.Runs
                If InStr(par.Text.ToUpper, "[|HLEND|]") > 0 And stopAdd = False Then
                    par.Text = ""
                    stopAdd = True
                ElseIf stopAdd = True Then
                    par.Text = ""
                End If
            Next
            Dim runCount As Integer = 0
            ' Finds the first non-empty run of the trimmed clone, checking at most 50 runs; its
            ' font becomes the hyperlink's font. If every run is empty, reading past the last run
            ' throws, and the call ends before the paragraph is changed.
            While runCount < 50
                If cloneHlParagraph.Runs.Item(runCount).ToString(SaveFormat.Text) <> "" Then
                    Exit While
                End If
                runCount += 1
            End While
            Dim startEndLoop As Boolean = False
            Dim runCountParaOld As Integer = 0
            Dim runCountParaDelete As Integer = 0
            ' Blanks the original runs from the run that is exactly [|HLSTART|] through the run
            ' that is exactly [|HLEND|]. It records the start run's index so the hyperlink can be
            ' inserted at that spot.
            For Each par As Run In docParagraph.Runs
                If par.ToString(SaveFormat.Text) = "[|HLSTART|]" Or startEndLoop = True Then
                    If par.ToString(SaveFormat.Text) = "[|HLSTART|]" Then
                        runCountParaDelete = runCountParaOld
                    ElseIf par.ToString(SaveFormat.Text) = "[|HLEND|]" Then
                        docParagraph.Runs.Item(runCountParaOld).Text = ""
                        startEndLoop = False
                        Exit For
                    End If
                    docParagraph.Runs.Item(runCountParaOld).Text = ""
                    startEndLoop = True
                End If
                runCountParaOld = runCountParaOld + 1
            Next
            ' The cursor goes to the emptied start run, and the builder takes the bold, color,
            ' italic, size, underline and font name of the display text.
            dBuilder.MoveTo(docParagraph.Runs.Item(runCountParaDelete))
            dBuilder.Font.Bold = cloneHlParagraph.Runs.Item(runCount).Font.Bold
            dBuilder.Font.Color = cloneHlParagraph.Runs.Item(runCount).Font.Color
            dBuilder.Font.Italic = cloneHlParagraph.Runs.Item(runCount).Font.Italic
            dBuilder.Font.Size = cloneHlParagraph.Runs.Item(runCount).Font.Size
            dBuilder.Font.Underline = cloneHlParagraph.Runs.Item(runCount).Font.Underline
            dBuilder.Font.Name = cloneHlParagraph.Runs.Item(runCount).Font.Name
            ' The final False inserts the link as an address rather than a bookmark; the display
            ' text is whatever text remains in the clone.
            dBuilder.InsertHyperlink(CStr(ClearValue(cloneHlParagraph.ToString(SaveFormat.Text), False, False)), CStr(ClearValue(linkUrl, True, False)), False)
            dBuilder.Font.ClearFormatting()
        Catch ex As Exception
        End Try
    End Sub


    '   Code for supporting documents that have been through Microsoft Word. 
    Public Sub ReplaceHyperlink(ByVal doc1 As Document, ByVal fieldNode As Node)
        ' Walks the siblings of a hyperlink's FieldStart. Each field start, separator and end node
        ' is replaced by a marker run, and other nodes are passed over unchanged, so the field
        ' code and result text stay as plain runs for CreateHyperlink to read.
        Dim prevNode As Node = Nothing
        Dim nodeEndFound As Boolean = False
        Dim replaceFieldsCntrF As Integer = 0
        ' The walk stops at the first FieldEnd it reaches, so a field nested inside the hyperlink
        ' ends it at the nested field's end; 1000 steps is the upper limit.
        While nodeEndFound = False And replaceFieldsCntrF < 1000
            Try
                If fieldNode.NodeType = NodeType.FieldStart Then
                    ' The marker is inserted after the field node before the node is removed, so
                    ' NextSibling is the new marker run; that run is visited next and passed over
                    ' by the Else branch.
                    fieldNode.ParentNode.InsertAfter(New Run(doc1, "[|HLSTART|]"), fieldNode)
                    prevNode = fieldNode.NextSibling
                    fieldNode.Remove()
                ElseIf fieldNode.NodeType = NodeType.FieldSeparator Then
                    fieldNode.ParentNode.InsertAfter(New Run(doc1, "[|HLSEPA|]"), fieldNode)
                    prevNode = fieldNode.NextSibling
                    fieldNode.Remove()
                ElseIf fieldNode.NodeType = NodeType.FieldEnd Then
                    fieldNode.ParentNode.InsertAfter(New Run(doc1, "[|HLEND|]"), fieldNode)
                    prevNode = fieldNode.NextSibling
                    fieldNode.Remove()
                    nodeEndFound = True
                Else
                    prevNode = fieldNode.NextSibling
                End If
                replaceFieldsCntrF = replaceFieldsCntrF + 1
                fieldNode = prevNode
            Catch ex As Exception
                ' When the sibling chain runs out, fieldNode becomes Nothing and reading NodeType
                ' throws, which ends the walk; this also happens when a field spans paragraphs.
                Exit While
            End Try
        End While
    End Sub

    Public Function DoMergeDocuments(Optional ByVal docPath1 As String = "", Optional ByVal docPath2 As String = "", Optional ByVal tempPath As String = "", Optional ByVal savePath As String = "", Optional ByVal dosId As Integer = 0, Optional ByVal typeId As Integer = 1, Optional ByVal emailAddress As String = "", Optional ByVal pathCicData As String = "", Optional ByVal strCicDataValue As String = "", Optional ByVal mergeDocPath As String = "", Optional ByVal skipDocUpdates As Boolean = False, Optional ByVal useDesc As Integer = 0, Optional ByVal useDoc As String = "", Optional ByVal addElbeTroTag As Boolean = True, Optional ByVal countDoc As Integer = 0, Optional ByVal parentAgeId As Integer = 1, Optional ByVal subLevel As Integer = 0, Optional ByVal useLetterHeadFont As Boolean = False, Optional ByVal removeLogStartLogStop As Boolean = False, Optional ByVal isO365 As Boolean = False, Optional ByVal processHyperlinks As Boolean = False) As String
        Dim mergeResult As String = MergeDocuments(docPath1, docPath2, tempPath, savePath, dosId, typeId, emailAddress, pathCicData, strCicDataValue, mergeDocPath, skipDocUpdates, useDesc, useDoc, addElbeTroTag, countDoc, parentAgeId, subLevel, useLetterHeadFont, removeLogStartLogStop, isO365, processHyperlinks)
        ' A failed merge is passed on with its "[ERROR]" text instead of the path.
        If mergeResult.StartsWith("[ERROR]") Then Return mergeResult
        ' The five blocks below rerun MergeDocuments while doMergeCurCicData still holds a second
        ' copy of their marker, passing tempPath.ToUpper as mergeDocPath. The return values of
        ' these calls are not checked.
        Dim prevCicData As String = ""
        ' The length check keeps Substring in range when the marker is absent: InStr then gives 0,
        ' the search offset is 10, and the data must be longer than 11.
        If Len(doMergeCurCicData) > 11 Then
            prevCicData = doMergeCurCicData
            ' The second search starts two characters past the end of the first "// IncDos", and
            ' the data passed on is cut at that second copy. Example: for "// IncDos A// IncDos
            ' B", the first marker is at 1, Substring(11) finds the second at 1, and 1 + 1 + 9 =
            ' 11 passes "// IncDos B".
            While InStr(doMergeCurCicData.Substring(InStr(doMergeCurCicData, "// IncDos") + 10), "// IncDos") > 0
                MergeDocuments(docPath1, docPath2, tempPath, savePath, dosId, typeId, emailAddress, pathCicData, doMergeCurCicData.Substring(InStr(doMergeCurCicData.Substring(InStr(doMergeCurCicData, "// IncDos") + 10), "// IncDos") + InStr(doMergeCurCicData, "// IncDos") + 9), tempPath.ToUpper, skipDocUpdates, useDesc, useDoc, addElbeTroTag, countDoc, parentAgeId, subLevel, useLetterHeadFont, removeLogStartLogStop, isO365, processHyperlinks)
                ' The loop depends on each rerun changing doMergeCurCicData; an unchanged value
                ' stops it.
                If doMergeCurCicData = prevCicData Then
                    Exit While
                End If
                prevCicData = doMergeCurCicData
            End While
        End If
        ' prevCicData starts empty in this block and the later ones, so an unchanged value is
        ' noticed only after a second identical call.
        prevCicData = ""
        If Len(doMergeCurCicData) > 11 Then
            ' "// FacDos" is also 9 characters, so the offsets 10 and 9 and the guard of 11 are
            ' the same as for "// IncDos".
            While InStr(doMergeCurCicData.Substring(InStr(doMergeCurCicData, "// FacDos") + 10), "// FacDos") > 0
                MergeDocuments(docPath1, docPath2, tempPath, savePath, dosId, typeId, emailAddress, pathCicData, doMergeCurCicData.Substring(InStr(doMergeCurCicData.Substring(InStr(doMergeCurCicData, "// FacDos") + 10), "// FacDos") + InStr(doMergeCurCicData, "// FacDos") + 9), tempPath.ToUpper, skipDocUpdates, useDesc, useDoc, addElbeTroTag, countDoc, parentAgeId, subLevel, useLetterHeadFont, removeLogStartLogStop, isO365, processHyperlinks)
                If doMergeCurCicData = prevCicData Then
                    Exit While
                End If
                prevCicData = doMergeCurCicData
            End While
        End If
        prevCicData = ""
        ' "// ClRap" is 8 characters, so the offsets drop to 9 and 8 and the length guard to 10.
        If Len(doMergeCurCicData) > 10 Then
            While InStr(doMergeCurCicData.Substring(InStr(doMergeCurCicData, "// ClRap") + 9), "// ClRap") > 0
                MergeDocuments(docPath1, docPath2, tempPath, savePath, dosId, typeId, emailAddress, pathCicData, doMergeCurCicData.Substring(InStr(doMergeCurCicData.Substring(InStr(doMergeCurCicData, "// ClRap") + 9), "// ClRap") + InStr(doMergeCurCicData, "// ClRap") + 8), tempPath.ToUpper, skipDocUpdates, useDesc, useDoc, addElbeTroTag, countDoc, parentAgeId, subLevel, useLetterHeadFont, removeLogStartLogStop, isO365, processHyperlinks)
                If doMergeCurCicData = prevCicData Then
                    Exit While
                End If
                prevCicData = doMergeCurCicData
            End While
        End If
        prevCicData = ""
        ' "// IncClient" is 12 characters, which gives offsets 13 and 12 and a length guard of 14.
        If Len(doMergeCurCicData) > 14 Then
            While InStr(doMergeCurCicData.Substring(InStr(doMergeCurCicData, "// IncClient") + 13), "// IncClient") > 0
                MergeDocuments(docPath1, docPath2, tempPath, savePath, dosId, typeId, emailAddress, pathCicData, doMergeCurCicData.Substring(InStr(doMergeCurCicData.Substring(InStr(doMergeCurCicData, "// IncClient") + 13), "// IncClient") + InStr(doMergeCurCicData, "// IncClient") + 12), tempPath.ToUpper, skipDocUpdates, useDesc, useDoc, addElbeTroTag, countDoc, parentAgeId, subLevel, useLetterHeadFont, removeLogStartLogStop, isO365, processHyperlinks)
                If doMergeCurCicData = prevCicData Then
                    Exit While
                End If
                prevCicData = doMergeCurCicData
            End While
        End If
        prevCicData = ""
        ' "// Dag" is 6 characters, which gives offsets 7 and 6 and a length guard of 8.
        If Len(doMergeCurCicData) > 8 Then
            While InStr(doMergeCurCicData.Substring(InStr(doMergeCurCicData, "// Dag") + 7), "// Dag") > 0
                MergeDocuments(docPath1, docPath2, tempPath, savePath, dosId, typeId, emailAddress, pathCicData, doMergeCurCicData.Substring(InStr(doMergeCurCicData.Substring(InStr(doMergeCurCicData, "// Dag") + 7), "// Dag") + InStr(doMergeCurCicData, "// Dag") + 6), tempPath.ToUpper, skipDocUpdates, useDesc, useDoc, addElbeTroTag, countDoc, parentAgeId, subLevel, useLetterHeadFont, removeLogStartLogStop, isO365, processHyperlinks)
                If doMergeCurCicData = prevCicData Then
                    Exit While
                End If
                prevCicData = doMergeCurCicData
            End While
        End If
        ' After a successful first merge, returns the tempPath argument as it was passed.
        Return tempPath
    End Function

End Class
