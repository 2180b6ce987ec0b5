' Resolves brace-delimited tags inside Aspose.Words paragraphs for docMerger: a date tag, regular
' tags looked up through GetValueFromCicData, WisReeks tags, and the scanning and copying of
' paragraphs that belong to {ß...} sections. Control enters through ReplaceRegularTag, ReplaceDate
' or WisReeks and reaches updateParagraph, which either writes a known value with ReplaceRuns or
' hands the tag to GetValueFromCicData. Tables next to a paragraph go to ManipulateTable, and
' leftover text goes to ManipulateParagraph. The methods steer each other through class-level
' flags such as workingOnBlock, workingOnDoIf, workingOnWisReeks, closingWorkingOnWisReeks and
' hasGoneBack, so the order of calls matters. Failures in WisReeks, FindIfinIf and
' CollectForParagraphs are caught and recorded in docHasErrors.
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports GarretecSoftware.GarretecDB.DEBankGegevens
Imports GarretecSoftware.DocumentData.GarretecCustomXmlPart
Imports Aspose.Words
Imports Aspose.Words.Tables
Imports Aspose.Words.Fields
Imports Aspose.Words.Markup
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions.Regex
Imports System.Data.Common

Partial Public Class docMerger
    Implements IDisposable

    Public Function isWisReeks(docParagraph As Aspose.Words.Paragraph) As Boolean
        ' Filled at indexes 0 to 13; index 14 stays Nothing, so one more excluded character fits
        ' without resizing the array.
        Dim excludeList(14) As String
        Dim validDocFieldTag As Boolean = True

        excludeList(0) = "@"
        excludeList(1) = "ß"
        excludeList(2) = "#"
        excludeList(3) = "\"
        excludeList(4) = "{"
        excludeList(5) = "}"
        excludeList(6) = ControlChars.Quote
        excludeList(7) = "?"
        excludeList(8) = "!"
        excludeList(9) = "$"
        excludeList(10) = "&"
        excludeList(11) = ChrW(&H7C)
        excludeList(12) = "^"
        excludeList(13) = "~"


        ' InStr is 1-based and returns 0 when the text is absent, so the comparisons against the
        ' position of { can only hold when { is present and comes after both < and }.
        If (InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "<") > 0 And InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "}") > 0) AndAlso (InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "<") < InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{") And InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "}") < InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{")) Then
            validDocFieldTag = True
        Else
            For Each item In excludeList
                ' The 1-based position of {, used as a 0-based index, points at the character
                ' after it. With no { at all the index is 0, and the paragraph's first character
                ' is tested instead.
                If item = docParagraph.ToString(SaveFormat.Text).Substring(InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{"), 1) Then
                    validDocFieldTag = False
                    Exit For
                End If
            Next
        End If

        Return validDocFieldTag
    End Function

    ''' <summary>
    ''' Fills the {$date} tag with today's date as dd/MM/yyyy, built by hand. Both values are passed
    ''' as replaceValue and currentValue, so updateParagraph takes its direct ReplaceRuns route
    ''' rather than a data lookup.
    ''' </summary>
    Public Function ReplaceDate(doc1 As Aspose.Words.Document, docParagraph As Aspose.Words.Paragraph, strCicData As String) As Aspose.Words.Paragraph
        Dim strDay As String = Microsoft.VisualBasic.DateAndTime.Day(Microsoft.VisualBasic.DateAndTime.Now)
        ' Day is converted to text without padding, so day 5 becomes "05" here; the month gets the
        ' same treatment below.
        If Len(strDay) = 1 Then strDay = "0" & strDay

        Dim strMonth As String = Microsoft.VisualBasic.DateAndTime.Month(Microsoft.VisualBasic.DateAndTime.Now)
        If Len(strMonth) = 1 Then strMonth = "0" & strMonth

        Return updateParagraph(doc1, docParagraph, strDay & "/" & strMonth & "/" & Microsoft.VisualBasic.DateAndTime.Year(Microsoft.VisualBasic.DateAndTime.Now), "{$date}", strCicData)
    End Function

    ''' <summary>
    ''' While a block is being worked on, or inside a DoIf whose content is to be removed, the tag
    ''' is not resolved. Instead, a table right after the paragraph goes to ManipulateTable unless
    ''' workingOnForParKey is set, and the paragraph gets a run with the marker text [|RL|]. In
    ''' every other case the paragraph's text is resolved through updateParagraph.
    ''' </summary>
    Public Function ReplaceRegularTag(doc1 As Aspose.Words.Document, docParagraph As Aspose.Words.Paragraph, strCicData As String, doWisReeks As Boolean, isDoIf As Boolean) As Aspose.Words.Paragraph
        If workingOnBlock Then
            Dim node As Aspose.Words.Node = docParagraph.NextSibling

            ' Only the immediate next sibling is examined; a table further down is not reached
            ' here.
            If Not node Is Nothing And workingOnForParKey = False Then
                If node.NodeType = Aspose.Words.NodeType.Table Then
                    ManipulateTable(doc1, node, strCicData, doWisReeks, isDoIf, False)
                End If
            End If
            ' stripParagraph returns the same paragraph, so the marker run is appended to
            ' docParagraph itself, after its existing runs.
            stripParagraph(docParagraph).Runs.Add(New Aspose.Words.Run(doc1, "[|RL|]"))
        Else
            If workingOnDoIf Then
                If workingOnDoIfRemove Then

                    Dim node As Aspose.Words.Node = docParagraph.NextSibling

                    If Not node Is Nothing And workingOnForParKey = False Then
                        If node.NodeType = Aspose.Words.NodeType.Table Then
                            ManipulateTable(doc1, node, strCicData, doWisReeks, isDoIf, False)
                        End If
                    End If
                    stripParagraph(docParagraph).Runs.Add(New Aspose.Words.Run(doc1, "[|RL|]"))

                Else
                    ' Only the document, paragraph, strCicData and doWisReeks are passed, so
                    ' currentValue falls back to the paragraph's full Range.Text and the lookup
                    ' path is used.
                    updateParagraph(doc1, docParagraph, , , strCicData, doWisReeks)
                End If
            Else
                updateParagraph(doc1, docParagraph, , , strCicData, doWisReeks)
            End If
        End If

        Return docParagraph
    End Function

    ''' <summary>
    ''' With replaceValue set, ClearValue(currentValue) is replaced by replaceValue through
    ''' ReplaceRuns. With it empty, the tag text stripped of { and } becomes the single item of a
    ''' list for GetValueFromCicData, together with the split characters and the text-before/after
    ''' flags. The parameter workingOnBlock hides the class member of the same name, so the checks
    ''' below read only what the caller passed.
    ''' </summary>
    Public Function updateParagraph(doc1 As Aspose.Words.Document, docParagraph As Aspose.Words.Paragraph, Optional replaceValue As String = "", Optional currentValue As String = "", Optional strCicData As String = "",
                                    Optional doWisReeks As Boolean = False, Optional isWorkingOnWisReeks As Boolean = False, Optional workingOnBlock As Boolean = False, Optional closingWorkingOnBlock As Boolean = False,
                                    Optional hasTextBefore As Boolean = False, Optional hasTextAfter As Boolean = False, Optional startSplitChar As String = "{", Optional endSplitChar As String = "}")

        Dim stringList As List(Of String) = New List(Of String)

        ' An empty currentValue makes the paragraph's whole Range.Text, paragraph mark included,
        ' the tag source.
        If currentValue = "" Then currentValue = docParagraph.Range.Text

        If replaceValue = "" Then
            stringList.Add(StripValue(currentValue, "{", "}"))
            GetValueFromCicData(doc1, docParagraph, strCicData, 1, stringList, currentValue, strCicData, doWisReeks, startSplitChar, endSplitChar, hasTextAfter, hasTextBefore)
        Else
            ReplaceRuns(docParagraph, ClearValue(currentValue, False, False), replaceValue, True)
        End If

        ' Both removals require a non-empty replaceValue, so they never run on the lookup path.
        ' They delete each occurrence of the value just written when the caller reports
        ' surrounding text inside or closing a block.
        If workingOnBlock = True And hasTextAfter = True And replaceValue <> "" Then
            docParagraph.Range.Replace(replaceValue, "", getReplaceOptions)
        End If

        If workingOnBlock = False And closingWorkingOnBlock = True And hasTextBefore = True And replaceValue <> "" Then
            docParagraph.Range.Replace(replaceValue, "", getReplaceOptions)
        End If

        Return docParagraph
    End Function

    ''' <summary>
    ''' Hands the paragraph back unchanged. With no As clause the return type is Object, so callers
    ''' such as ReplaceRegularTag reach .Runs on it through late binding.
    ''' </summary>
    Public Function stripParagraph(docParagraph As Aspose.Words.Paragraph)
        Return docParagraph

    End Function

    ''' <summary>
    ''' Rebuilds a cell's direct children without field start, field code, separator and end nodes,
    ''' keeping the field result. A FieldStart sets both flags, which skips every node up to the
    ''' separator. A FieldSeparator leaves only removeSectionBreak set, so that one node is skipped
    ''' and the flag is cleared. A FieldEnd leaves only removeParagraphMark set, so the end is
    ''' skipped and both flags are cleared. Tracing A, FieldStart, code, FieldSeparator, result,
    ''' FieldEnd, B keeps A, result and B.
    ''' </summary>
    Public Function stripCell(docCell As Aspose.Words.Tables.Cell, doc1 As Aspose.Words.Document)
        Dim removeParagraphMark As Boolean = False
        Dim removeSectionBreak As Boolean = False
        ' A detached scratch cell that holds the kept clones while the original cell is emptied.
        Dim workCell As Aspose.Words.Tables.Cell = New Aspose.Words.Tables.Cell(doc1)

        For Each itemNode In docCell.ChildNodes
            If itemNode.NodeType = Aspose.Words.NodeType.FieldStart Then
                removeParagraphMark = True
                removeSectionBreak = True
            ElseIf itemNode.NodeType = Aspose.Words.NodeType.FieldEnd Then
                removeParagraphMark = True
                removeSectionBreak = False
            ElseIf itemNode.NodeType = Aspose.Words.NodeType.FieldSeparator Then
                removeParagraphMark = False
                removeSectionBreak = True
            End If

            ' Both flags clear means the node lies outside every field's start-to-separator span
            ' and is not a field end, so it is kept.
            If removeParagraphMark = False And removeSectionBreak = False Then

                Dim workParagraph As Aspose.Words.Node = New Aspose.Words.Run(doc1)

                workParagraph = itemNode.clone(True)
                workCell.AppendChild(workParagraph)
            ElseIf removeParagraphMark = False And removeSectionBreak = True Then
                removeSectionBreak = False
            ElseIf removeParagraphMark = True And removeSectionBreak = False Then
                removeSectionBreak = False
                removeParagraphMark = False
            End If
        Next

        ' docCell is emptied and refilled with a second round of clones, so the same Cell object
        ' is returned with new contents.
        docCell.RemoveAllChildren()

        For Each itemNode In workCell.ChildNodes
            Dim workParagraph As Aspose.Words.Node = New Aspose.Words.Run(doc1)

            workParagraph = itemNode.clone(True)
            docCell.AppendChild(workParagraph)
        Next

        Return docCell
    End Function

    ''' <summary>
    ''' Handles one WisReeks piece, taken from strItem or, when that is empty, from the paragraph
    ''' text. The first { and the first } decide the piece: {…} when both appear in order, the text
    ''' through } when } comes first or alone, the text from { onward when only { appears, and the
    ''' whole text otherwise. The piece is resolved with &lt; and &gt; as split characters, and
    ''' surrounding text that holds further tags is handed to ManipulateParagraph.
    ''' </summary>
    Public Function WisReeks(doc1 As Aspose.Words.Document, docParagraph As Aspose.Words.Paragraph, strCicData As String, doWisReeks As Boolean, isDoIf As Boolean, Optional strItem As String = "") As Aspose.Words.Paragraph
        Try
            ' A stop request ends the series: wisReeksInProgress is cleared and the paragraph is
            ' left as it is.
            If stopWorkingOnForParKey Then
                wisReeksInProgress = False
                Return docParagraph
            End If

            Dim wisReeksWork As New List(Of String)

            Dim otherChars1 As String = ""
            Dim otherChars2 As String = ""

            Dim tempSearchItem As String
            Dim startPos As Integer = 0
            Dim endPos As Integer = 0

            If Not strItem = "" Then
                tempSearchItem = strItem
            Else
                tempSearchItem = docParagraph.Range.Text
            End If

            startPos = InStr(tempSearchItem.ToLower, "{")
            endPos = InStr(tempSearchItem.ToLower, "}")

            If startPos > 0 Then
                If endPos > 0 Then
                    If endPos > startPos Then
                        ' Positions are 1-based, so "ab {x} cd {y}" gives startPos 4 and endPos 6,
                        ' and Substring(3, 3) yields "{x}".
                        wisReeksWork.Add(tempSearchItem.Substring(startPos - 1, endPos - startPos + 1))
                        Try
                            ' Leading text is kept for a later pass only if it contains a {. If it
                            ' also contains {ßfk, it is kept only when another { comes before that
                            ' {ßfk, so text whose first tag is {ßfk is left alone.
                            If InStr(tempSearchItem.Substring(0, startPos - 1).ToLower, "{") > 0 Then
                                If InStr(tempSearchItem.Substring(0, startPos - 1).ToLower, "{ßfk") > 0 Then
                                    If InStr(tempSearchItem.Substring(0, startPos - 1).ToLower, "{") < InStr(tempSearchItem.Substring(0, startPos - 1).ToLower, "{ßfk") Then
                                        otherChars1 = tempSearchItem.Substring(0, startPos - 1)
                                    End If
                                Else
                                    otherChars1 = tempSearchItem.Substring(0, startPos - 1)
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' The same rule applies to the text after }; in the example above,
                            ' otherChars2 becomes " cd {y}".
                            If InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{") > 0 Then
                                If InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{ßfk") > 0 Then
                                    If InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{") < InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{ßfk") Then
                                        otherChars2 = tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos)
                                    End If
                                Else
                                    otherChars2 = tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos)
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        ' A complete {…} in this text ends any series in progress.
                        workingOnWisReeks = False
                    Else
                        ' Here } comes before the first {, so the piece runs from the start of the
                        ' text through }.
                        wisReeksWork.Add(tempSearchItem.Substring(0, endPos))

                        Try
                            If InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{") > 0 Then
                                If InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{ßfk") > 0 Then
                                    If InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{") < InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{ßfk") Then
                                        otherChars2 = tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos)
                                    End If
                                Else
                                    otherChars2 = tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos)
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        workingOnWisReeks = False
                    End If
                Else
                    ' Only an opening { is present, so the piece runs to the end of the text and
                    ' workingOnWisReeks keeps its current value.
                    wisReeksWork.Add(tempSearchItem.Substring(startPos - 1))

                    Try
                        If InStr(tempSearchItem.Substring(0, startPos - 1).ToLower, "{") > 0 Then
                            If InStr(tempSearchItem.Substring(0, startPos - 1).ToLower, "{ßfk") > 0 Then
                                If InStr(tempSearchItem.Substring(0, startPos - 1).ToLower, "{") < InStr(tempSearchItem.Substring(0, startPos - 1).ToLower, "{ßfk") Then
                                    otherChars1 = tempSearchItem.Substring(0, startPos - 1)
                                End If
                            Else
                                otherChars1 = tempSearchItem.Substring(0, startPos - 1)
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Else
                If endPos > 0 Then
                    wisReeksWork.Add(tempSearchItem.Substring(0, endPos))

                    Try

                        If InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{") > 0 Then
                            If InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{ßfk") > 0 Then
                                If InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{") < InStr(tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos).ToLower, "{ßfk") Then
                                    otherChars2 = tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos)
                                End If
                            Else
                                otherChars2 = tempSearchItem.Substring(endPos, tempSearchItem.Length - endPos)
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    ' A lone } closes a series that was open; closingWorkingOnWisReeks then makes
                    ' the step below delete the piece instead of resolving it.
                    If workingOnWisReeks = True Then closingWorkingOnWisReeks = True
                    workingOnWisReeks = False
                Else
                    ' With no braces at all, the whole text is one piece and the series flags are
                    ' not touched.
                    wisReeksWork.Add(tempSearchItem)
                End If
            End If

            If closingWorkingOnWisReeks = True Then
                ' For a closing piece, the tag text is only removed from the runs.
                ReplaceRuns(docParagraph, wisReeksWork(0), "", True)
            Else
                ' replaceValue is omitted, so updateParagraph passes the piece as currentValue to
                ' GetValueFromCicData with < and > as split characters. Because
                ' closingWorkingOnBlock and hasTextAfter are False, neither removal at its end
                ' applies.
                updateParagraph(doc1, docParagraph, , wisReeksWork(0), strCicData, doWisReeks, workingOnWisReeks, , False, , False, "<", ">")
            End If

            If workingOnWisReeks Then

                ' hasGoneBack keeps later paragraphs of the same open series from calling
                ' GoToWisReeksStart again while the flag stays set.
                If hasGoneBack = False Then
                    GoToWisReeksStart(docParagraph, doWisReeks, isDoIf, doc1)
                    hasGoneBack = True
                End If

                ' A table directly after a paragraph of an open series is processed as part of
                ' that series.
                Dim tableNode As Aspose.Words.Node = docParagraph.NextSibling
                If Not tableNode Is Nothing Then
                    If tableNode.NodeType = Aspose.Words.NodeType.Table Then
                        ManipulateTable(doc1, tableNode, strCicData, doWisReeks, isDoIf, False)
                    End If
                End If
            End If

            ' Leftover text is handed on together with docParagraph, after the main piece has been
            ' written.
            If otherChars1.Length > 0 Then ManipulateParagraph(doc1, docParagraph, strCicData, doWisReeks, isDoIf, otherChars1, False, False)
            If otherChars2.Length > 0 Then ManipulateParagraph(doc1, docParagraph, strCicData, doWisReeks, isDoIf, otherChars2, False, False)

            'check for references to begin and endpars; needed when reeks is within block
            If workingOnWisReeks = False Then
                Dim loopCount As Integer = 0
                Dim testPar As String = docParagraph.ToString(SaveFormat.Text)
                ' CharCount is re-read on each pass while loopCount grows. The loop also exits
                ' when a ReplaceRuns call leaves the text unchanged, so it cannot spin on a marker
                ' it fails to remove.
                Do While loopCount < CharCount(docParagraph.ToString(SaveFormat.Text), "[REEKSSTART]", False)
                    ReplaceRuns(docParagraph, "[REEKSSTART]", "", True)
                    If testPar = docParagraph.ToString(SaveFormat.Text) Then
                        Exit Do
                    End If
                    testPar = docParagraph.ToString(SaveFormat.Text)
                    loopCount = loopCount + 1
                Loop

                loopCount = 0
                testPar = docParagraph.ToString(SaveFormat.Text)
                Do While loopCount < CharCount(docParagraph.ToString(SaveFormat.Text), "[REEKSEND]", False)
                    ReplaceRuns(docParagraph, "[REEKSEND]", "", True)
                    If testPar = docParagraph.ToString(SaveFormat.Text) Then
                        Exit Do
                    End If
                    testPar = docParagraph.ToString(SaveFormat.Text)
                    loopCount = loopCount + 1
                Loop
            End If

            Return docParagraph

        Catch ex As Exception
            ' Any failure is recorded in docHasErrors, and the paragraph is returned in whatever
            ' state it reached.
            docHasErrors = True
            Return docParagraph
        End Try
    End Function

    ''' <summary>
    ''' Walks forward from the given node to tell whether a {ßif opens before the next {ß} closer.
    ''' For each paragraph, {ßif before {ß}, or {ßif alone, gives True; {ß} alone or before {ßif
    ''' gives False. A paragraph with neither, or any non-paragraph node, moves the search on to the
    ''' next sibling. The parameter has no type, so node members are bound late.
    ''' </summary>
    Public Function FindIfinIf(nextSibiling)
        ' hmm... komt te pas als je begin if is gemist....
        Dim foundIf As Boolean = False

        Try
            If nextSibiling.NodeType = NodeType.Paragraph Then
                Dim iStartAt As Integer = InStr(nextSibiling.Range.Text.ToLower, "{ßif")
                Dim iEndAt As Integer = InStr(nextSibiling.Range.Text.ToLower, "{ß}")

                ' A missing tag gives InStr 0, so each branch tests the zero cases explicitly
                ' rather than comparing positions alone.
                If iStartAt < iEndAt And iEndAt > 0 And iStartAt > 0 Then
                    foundIf = True
                ElseIf iStartAt = 0 And iEndAt > 0 Then
                    foundIf = False
                ElseIf iStartAt = 0 And iEndAt = 0 Then
                    foundIf = FindIfinIf(nextSibiling.NextSibling)
                ElseIf iStartAt > 0 And iEndAt = 0 Then
                    foundIf = True
                Else
                    foundIf = False
                End If
            Else
                ' Tables and other non-paragraph siblings are skipped without looking inside them.
                foundIf = FindIfinIf(nextSibiling.NextSibling)
            End If

            Return foundIf
        Catch ex As Exception
            ' Running past the last sibling means reading NodeType on Nothing, which lands here:
            ' docHasErrors is set and False is returned up the recursion.
            docHasErrors = True
            Return foundIf
        End Try


    End Function

    ''' <summary>
    ''' Gathers the paragraphs of a {ß...} section, starting at node and following next siblings
    ''' until a closing {ß} ends it, and adds a deep clone of each to parCollection. With
    ''' addParagraphs, a separate clone is also inserted just above startParagraph, so the copies
    ''' keep document order. The walk stops at the first node that is not a paragraph.
    ''' </summary>
    Public Function CollectForParagraphs(node As Aspose.Words.Node, parCollection As List(Of Aspose.Words.Paragraph), Optional startParagraph As Aspose.Words.Paragraph = Nothing, Optional addParagraphs As Boolean = True) As List(Of Aspose.Words.Paragraph)
        Try
            Dim docParagraph As Aspose.Words.Paragraph = Nothing
            If node.nodetype = Aspose.Words.NodeType.Paragraph Then
                docParagraph = node
            End If

            ' Only the outermost call sees Nothing here. Recursive calls pass the original start
            ' on, so every inserted copy goes before the same paragraph, starting with a copy of
            ' that paragraph itself.
            If startParagraph Is Nothing Then
                startParagraph = docParagraph
            End If

            If Not docParagraph Is Nothing Then
                ' A paragraph whose {ßfi,x} comes before its {ß} is collected but not inserted,
                ' unless it also holds a second {ß}.
                If InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ß}") > 0 And
                   InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ßfi,x}") > 0 And
                   InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ßfi,x}") < InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ß}") Then

                    ' For the first {ß} at 1-based position p, Substring(p + 1) starts at its },
                    ' so the search can only find a later {ß}. For "{ßfi,x}a{ß}b{ß}" a second
                    ' closer exists, and this paragraph ends the collection.
                    If InStr(docParagraph.ToString(SaveFormat.Text).Substring(InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ß}") + 1).ToLower, "{ß}") > 0 Then
                        If addParagraphs Then startParagraph.ParentNode.InsertBefore(docParagraph.Clone(True), startParagraph)
                        parCollection.Add(docParagraph.Clone(True))
                        Return parCollection
                    End If

                    parCollection.Add(docParagraph.Clone(True))

                ElseIf InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ß}") > 0 And
                InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ßif}") > 0 And
                InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ßif}") < InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ß}") Then

                    ' A {ßif} before the closer gets the same second-closer check, but in both
                    ' outcomes the paragraph is inserted as well as collected.
                    If InStr(docParagraph.ToString(SaveFormat.Text).Substring(InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ß}") + 1).ToLower, "{ß}") > 0 Then
                        If addParagraphs Then startParagraph.ParentNode.InsertBefore(docParagraph.Clone(True), startParagraph)
                        parCollection.Add(docParagraph.Clone(True))
                        Return parCollection
                    End If

                    If addParagraphs Then startParagraph.ParentNode.InsertBefore(docParagraph.Clone(True), startParagraph)
                    parCollection.Add(docParagraph.Clone(True))

                ElseIf InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ß}") > 0 Then
                    ' A plain {ß} with no opener before it closes the section: the paragraph is
                    ' taken and the walk ends.
                    If addParagraphs Then startParagraph.ParentNode.InsertBefore(docParagraph.Clone(True), startParagraph)
                    parCollection.Add(docParagraph.Clone(True))

                    Return parCollection
                ElseIf InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ß}") = 0 Then
                    ' Paragraphs without any {ß} belong to the section body and are taken.
                    If addParagraphs Then startParagraph.ParentNode.InsertBefore(docParagraph.Clone(True), startParagraph)
                    parCollection.Add(docParagraph.Clone(True))
                End If

                If Not docParagraph.NextSibling Is Nothing Then
                    ' The recursion goes one level per paragraph. The list is passed by reference,
                    ' so the inner call's return value is not needed.
                    CollectForParagraphs(docParagraph.NextSibling, parCollection, startParagraph, addParagraphs)
                End If
            End If


            Return parCollection

        Catch ex As Exception
            ' On an error, the paragraphs gathered so far are returned and docHasErrors is set.
            docHasErrors = True
            Return parCollection
        End Try


    End Function


End Class
