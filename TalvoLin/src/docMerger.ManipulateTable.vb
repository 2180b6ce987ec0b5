' Fills in a Word table through Aspose.Words: it walks each row and cell, sends each paragraph to
' ManipulateParagraph, recurses into nested tables, puts today's date in for the date placeholder
' and strips "{}" markers. While walking, it tracks ß-if, ß-fk and closing markers row by row.
' From these it decides whether a row's first cell becomes a "[|RL|]" marker, whether cell text is
' cleared, or whether the whole table is removed. The work depends on shared flags held on the
' instance (workingOnBlock, workingOnDoIf, workingOnCapitals and others), which ResetParams
' returns to their starting values. Smaller helpers count overlapping substrings, find the nth
' occurrence, turn new-page section breaks into continuous ones, and replace only the first match
' inside one paragraph through a callback.
Imports TalvoLin.Ciceroapp
Imports TalvoLin.GarretecData
Imports TalvoLin.GarretecWeb
Imports Aspose.Words
Imports Aspose.Words.Drawing
Imports Aspose.Words.Fields
Imports Aspose.Words.Tables
Imports Aspose.Words.Reporting
Imports Aspose.Words.Replacing
Imports System.Web.Hosting
Imports System.Web
Imports System.Text.RegularExpressions

Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class docMerger
    Implements IDisposable

#Region "Private members"



#End Region

#Region "New"
    ''' <summary>
    ''' 21-10-2021
    ''' manipulateTable
    ''' </summary>
    ''' <param name="doc1"></param>
    ''' <param name="docTable"></param>
    ''' <param name="strCicData"></param>
    ''' <param name="doWisReeks"></param>
    ''' <param name="isDoIf"></param>
    ''' <param name="doSetCapitals"></param>
    ''' <remarks></remarks>
    Public Sub ManipulateTable(ByVal doc1 As Document, ByVal docTable As Tables.Table, ByVal strCicData As String, ByVal doWisReeks As Boolean, ByVal isDoIf As Boolean, Optional doSetCapitals As Boolean = False)
        ' Region flags carry from one row to the next. hasIF marks a row whose first cell opens
        ' with {ßif or {ßfk. hasIfAndClosing means that row's last cell also holds {ß}, and
        ' hasIfAndFk means it does not. hasClosing marks a later row that only closes. They are
        ' cleared at the end of each row.
        Dim hasIF As Boolean = False
        Dim hasIfAndClosing As Boolean = False
        Dim hasIfAndFk As Boolean = False
        Dim hasClosing As Boolean = False
        Dim strErrors As New List(Of String)

        For Each tableRow As Tables.Row In docTable.Rows
            If isDoIf Then
                ' Openings are looked for only in the first cell and closings only in the last
                ' cell. The text is lowercased, so "{ßIF" matches as well.
                If InStr(tableRow.Cells(0).ToString(SaveFormat.Text).ToLower, "{ßif") > 0 Or InStr(tableRow.Cells(0).ToString(SaveFormat.Text).ToLower, "{ßfk") > 0 Then
                    hasIF = True
                    If InStr(tableRow.Cells(tableRow.Cells.Count - 1).ToString(SaveFormat.Text).ToLower, "{ß}") > 0 Then
                        hasIfAndClosing = True
                    Else
                        hasIfAndFk = True
                    End If
                Else
                    ' hasClosing is set only on rows that do not themselves open a region.
                    If InStr(tableRow.Cells(tableRow.Cells.Count - 1).ToString(SaveFormat.Text).ToLower, "{ß}") > 0 Then
                        hasClosing = True
                    End If
                End If
            End If
            For Each cell As Tables.Cell In tableRow.Cells
                ' In block-removal mode outside a per-paragraph key, the table owning this cell is
                ' removed and the method returns at once, so later rows are never visited.
                If workingOnBlock = True And workingOnForParKey = False Then
                    cell.ParentRow.ParentTable.Remove()
                    Return

                End If
                If InStr(cell.ToString(SaveFormat.Text).ToLower, "{$date}") > 0 Then
                    ' Day and month are zero-padded to two digits, so day 5 becomes "05" and month
                    ' 11 stays "11".
                    Dim curDay As String = CStr(DateAndTime.Day(Now()))
                    If Len(curDay) = 1 Then
                        curDay = "0" & curDay
                    End If
                    Dim curMonth As String = CStr(DateAndTime.Month(Now()))
                    If Len(curMonth) = 1 Then
                        curMonth = "0" & curMonth
                    End If
                    ' The placeholder is found in any case; text around it keeps its own.
                    ' Example: 5 March 2024 gives "05/03/2024".
                    Dim strDate As String = Replace(Replace(cell.ToString(SaveFormat.Text), "{$date}", curDay & "/" & curMonth & "/" & DateAndTime.Year(Now()), , , CompareMethod.Text), vbCrLf, "")
                    ' The search text is the whole cell text with CRLF dropped, so the entire cell
                    ' content is swapped for strDate in one replace. After that, its paragraphs
                    ' and nested tables are still processed.
                    stripCell(cell, doc1).Range.Replace(Replace(cell.ToString(SaveFormat.Text), vbCrLf, ""), strDate, getReplaceOptions)
                    For Each para As Paragraph In cell.Paragraphs
                        ManipulateParagraph(doc1, para, strCicData, doWisReeks, isDoIf, "", doSetCapitals, False)
                    Next
                    For Each subTable As Tables.Table In cell.Tables
                        ManipulateTable(doc1, subTable, strCicData, doWisReeks, isDoIf, doSetCapitals)
                    Next
                Else
                    ' Any "{" is treated as a possible placeholder. Cells without one go to the
                    ' capitals or do-if handling below.
                    If InStr(cell.ToString(SaveFormat.Text).ToLower, "{") > 0 Then
                        If InStr(cell.ToString(SaveFormat.Text).ToLower, "{ßfk") > 0 Then
                            ' Openings ({ßfk plus {ßif) must balance the {ß} closings inside this
                            ' cell. For example, one {ßfk, one {ßif and two {ß} gives 2 = 2, so
                            ' the cell is handled here; otherwise the row goes to DoForParTable.
                            If CharCount(cell.ToString(SaveFormat.Text).ToLower, "{ßfk") + CharCount(cell.ToString(SaveFormat.Text).ToLower, "{ßif") = CharCount(cell.ToString(SaveFormat.Text).ToLower, "{ß}") Then
                                For Each para As Paragraph In cell.Paragraphs
                                    ManipulateParagraph(doc1, para, strCicData, doWisReeks, isDoIf, "", doSetCapitals, False)
                                Next
                                ' Runs after ManipulateParagraph, so "{\" and "{}" are tested on
                                ' the already changed text. ReplaceRuns is called once per
                                ' occurrence, using a count taken before the loop.
                                For Each para As Paragraph In cell.Paragraphs
                                    If InStr(para.ToString(SaveFormat.Text).ToUpper, "{\") = 0 And InStr(para.ToString(SaveFormat.Text).ToUpper, "{}") = 0 Then
                                        If InStr(para.ToString(SaveFormat.Text).ToUpper, "[|RL|]") > 0 Then
                                            Dim rlCount As Integer = CharCount(para.ToString(SaveFormat.Text).ToUpper, "[|RL|]")
                                            For i As Integer = 0 To rlCount - 1
                                                ReplaceRuns(para, "[|RL|]", "[|RLC|]", True)
                                            Next
                                        End If
                                    Else
                                        If InStr(para.ToString(SaveFormat.Text).ToUpper, "[|RL|]") > 0 Then
                                            Dim rlCount As Integer = CharCount(para.ToString(SaveFormat.Text).ToUpper, "[|RL|]")
                                            For i As Integer = 0 To rlCount - 1
                                                ReplaceRuns(para, "[|RL|]", "[|RLS|]", True)
                                            Next
                                        End If
                                    End If
                                Next
                                ' Cell-level pass: any "[|RL|]" still present becomes "[|RLC|]",
                                ' and only then is "[|RLS|]" turned back into "[|RL|]". In the
                                ' reverse order the restored markers would be turned into
                                ' "[|RLC|]" too. The net result is that markers in paragraphs
                                ' holding "{\" or "{}" stay "[|RL|]", while others become
                                ' "[|RLC|]".
                                If (InStr(cell.ToString(SaveFormat.Text), "[|RL|]")) > 0 Then
                                    cell.Range.Replace("[|RL|]", "[|RLC|]", getReplaceOptions)
                                End If
                                If (InStr(cell.ToString(SaveFormat.Text), "[|RLS|]")) > 0 Then
                                    cell.Range.Replace("[|RLS|]", "[|RL|]", getReplaceOptions)
                                End If

                                For Each subTable As Tables.Table In cell.Tables
                                    ManipulateTable(doc1, subTable, strCicData, doWisReeks, isDoIf, doSetCapitals)
                                Next
                            Else
                                ' An unbalanced ß-fk cell hands its row to DoForParTable, and the
                                ' return leaves the rest of this table untouched.
                                DoForParTable(doc1, docTable, cell.ParentRow, strCicData, "")
                                Return
                            End If
                        Else
                            For Each para As Paragraph In cell.Paragraphs
                                ' Unlike the ß-fk branch, hasSlash is read before
                                ' ManipulateParagraph changes the paragraph.
                                Dim hasSlash As Boolean = False
                                If InStr(para.ToString(SaveFormat.Text).ToUpper, "{\") > 0 Or InStr(para.ToString(SaveFormat.Text).ToUpper, "{}") > 0 Then
                                    hasSlash = True
                                End If
                                ManipulateParagraph(doc1, para, strCicData, doWisReeks, isDoIf, "", doSetCapitals, False)
                                If hasSlash = False Then
                                    If InStr(para.ToString(SaveFormat.Text).ToUpper, "[|RL|]") > 0 Then
                                        Dim rlCount As Integer = CharCount(para.ToString(SaveFormat.Text).ToUpper, "[|RL|]")
                                        For i As Integer = 0 To rlCount - 1
                                            ReplaceRuns(para, "[|RL|]", "[|RLC|]", True)
                                        Next
                                    End If
                                Else
                                    If InStr(para.ToString(SaveFormat.Text).ToUpper, "[|RL|]") > 0 Then
                                        Dim rlCount As Integer = CharCount(para.ToString(SaveFormat.Text).ToUpper, "[|RL|]")
                                        For i As Integer = 0 To rlCount - 1
                                            ReplaceRuns(para, "[|RL|]", "[|RLS|]", True)
                                        Next
                                    End If
                                End If
                            Next
                            If (InStr(cell.ToString(SaveFormat.Text), "[|RL|]")) > 0 Then
                                cell.Range.Replace("[|RL|]", "[|RLC|]", getReplaceOptions)
                            End If
                            If (InStr(cell.ToString(SaveFormat.Text), "[|RLS|]")) > 0 Then
                                cell.Range.Replace("[|RLS|]", "[|RL|]", getReplaceOptions)
                            End If


                            For Each subTable As Tables.Table In cell.Tables
                                ManipulateTable(doc1, subTable, strCicData, doWisReeks, isDoIf, doSetCapitals)
                            Next

                        End If
                    Else
                        ' Cells without placeholders are still passed through ManipulateParagraph
                        ' when capitals mode is on, either by argument or by the shared flag.
                        If doSetCapitals = True Or workingOnCapitals = True Then
                            For Each para As Aspose.Words.Paragraph In cell.Paragraphs
                                ManipulateParagraph(doc1, para, strCicData, doWisReeks, isDoIf, "", doSetCapitals, False)
                            Next
                            For Each subTable As Tables.Table In cell.Tables
                                ManipulateTable(doc1, subTable, strCicData, doWisReeks, isDoIf, doSetCapitals)
                            Next
                        Else
                            ' Inside a removing do-if, a row within an open region has its
                            ' non-empty cell text cleared. A row outside such a region removes the
                            ' whole table and ends the method.
                            If workingOnDoIf And workingOnDoIfRemove = True Then
                                If hasIF = True And (hasIfAndClosing = True Or hasIfAndFk = True) And workingOnDoIfRemove Then
                                    ' A cell whose text is empty, a lone paragraph mark or CRLF is
                                    ' left as it is.
                                    If cell.ToString(SaveFormat.Text) <> "" And cell.ToString(SaveFormat.Text) <> vbCr And cell.ToString(SaveFormat.Text) <> vbCrLf Then
                                        stripCell(cell, doc1).Range.Replace(Replace(cell.ToString(SaveFormat.Text), vbCrLf, ""), "", getReplaceOptions)
                                    End If
                                Else
                                    cell.ParentRow.ParentTable.Remove()
                                    Return
                                End If
                            End If
                        End If
                    End If
                End If
                ' Cleanup of "{}" markers. For example, "Name{}" becomes "Name", while a cell
                ' starting with "{}", such as "{}Name", is cleared completely.
                If cell.ToString(SaveFormat.Text) <> "{}" And Left(cell.ToString(SaveFormat.Text), 2) <> "{}" Then
                    If cell.ToString(SaveFormat.Text) <> "" Then
                        stripCell(cell, doc1).Range.Replace("{}", "", getReplaceOptions)
                    End If
                Else
                    If Left(cell.ToString(SaveFormat.Text).Trim, 2) = "{}" Then
                        stripCell(cell, doc1).Range.Replace(Replace(cell.ToString(SaveFormat.Text), vbCrLf, ""), "", getReplaceOptions)
                    End If
                End If


            Next cell
            ' A row qualifies when it contains "[|RL|]" or has no text apart from line breaks or a
            ' single paragraph mark.
            If (InStr(tableRow.ToString(SaveFormat.Text).ToUpper, "[|RL|]") > 0 Or Replace(tableRow.ToString(SaveFormat.Text), vbCrLf, "") = "" Or tableRow.Range.Text = vbCr) Then

                ' Exit For limits the marker to the first cell. hasIfAndFk is not cleared here, so
                ' an fk region keeps marking later rows.
                If hasIF = True And (hasIfAndClosing = True Or hasIfAndFk = True) Then
                    For Each celli As Tables.Cell In tableRow.Cells
                        ReplaceCellText(celli, "[|RL|]")
                        Exit For
                    Next
                    hasIF = False
                    hasIfAndClosing = False
                ElseIf hasIfAndFk = True Then
                    For Each celli As Tables.Cell In tableRow.Cells
                        ReplaceCellText(celli, "[|RL|]")
                        Exit For
                    Next
                    If hasClosing = True Then
                        hasIfAndFk = False
                        hasClosing = False


                    End If
                End If
            Else
                ' A row that does not qualify ends any open region. hasClosing is not cleared
                ' here.
                hasIF = False
                hasIfAndClosing = False
                hasIfAndFk = False
            End If

        Next
    End Sub
    ''' <summary>
    ''' Leaves the cell holding only cellText. A new paragraph with the text is written after the
    ''' old last paragraph, and then that old paragraph and every sibling before it, nested tables
    ''' included, are removed.
    ''' </summary>
    Private Sub ReplaceCellText(ByVal cell As Tables.Cell, ByVal cellText As String)
        Dim paraToDelete As Node = cell.LastParagraph

        Dim builder As New DocumentBuilder(cell.Document)
        builder.MoveTo(cell.LastParagraph)
        ' Writeln ends the old last paragraph, so the text lands in a fresh paragraph that
        ' survives the deletion loop.
        builder.Writeln("")
        builder.Write(cellText)

        While paraToDelete IsNot Nothing
            Dim previous As Node = paraToDelete.PreviousSibling
            paraToDelete.Remove()
            paraToDelete = previous
        End While

    End Sub
    ''' <summary>
    ''' Matching ignores case and also finds text inside words, so markers glued to other text are
    ''' still found. Each call builds a new options object, so callers can change it freely.
    ''' </summary>
    Public Function getReplaceOptions() As FindReplaceOptions
        Dim replaceOptions As New FindReplaceOptions
        replaceOptions.MatchCase = False
        replaceOptions.FindWholeWordsOnly = False
        Return replaceOptions
    End Function
    ''' <summary>
    ''' Returns every shared flag, text parameter and counter used during merging to its starting
    ''' value, so state from an earlier document does not leak into the next one.
    ''' </summary>
    Public Sub ResetParams()
        workingOnBlock = False
        closingWorkingOnBlock = False
        wisReeksInProgress = False
        workingOnWisReeks = False
        closingWorkingOnWisReeks = False
        foundWisReeksStartOnParEnd = False
        workingOnDoIf = False
        workingOnDoIfRemove = False
        workingOnForKey = False
        workingOnForParKey = False
        stopWorkingOnForParKey = False
        workingOnCapitals = False
        closingWorkingOnCapitals = False
        hasGoneBack = False
        doParameter = ""
        doParameterValue = ""
        loopPreFixValue = ""
        workingOnClone = False
        workingOnHeader = False
        closingWorkingOnHeader = False
        handleDoForParByAddRuns = False
        parCounter = 0
        parSubCounter = 0
        docHasErrors = False
        docHasStop = False
        ' This counter starts at 1, while parCounter and parSubCounter start at 0.
        globalRectopCounter = 1
    End Sub
    ''' <summary>
    ''' Counts occurrences of Chars in OrigString and ignores case unless CaseSensitive is set.
    ''' Matches may overlap, so "aaaa" with "aa" gives 3.
    ''' </summary>
    Public Function CharCount(ByVal OrigString As String, ByVal Chars As String, Optional ByVal CaseSensitive As Boolean = False) As Long
        Dim i As Long
        Dim Hits As Long
        Dim CompareMode As Byte

        Select Case OrigString
            ' An empty OrigString skips the count, and the function returns its default of 0.
            Case Is = ""
            Case Else
                Dim OrigLength As Long = Len(OrigString)
                Dim CharsLength As Long = Len(Chars)
                ' Number of start positions where Chars fits. If Chars is longer than OrigString
                ' this is zero or negative, the loop does not run, and the result is 0.
                Dim SearchLength As Long = OrigLength - CharsLength + 1
                CompareMode = IIf(CaseSensitive, vbBinaryCompare, vbTextCompare)
                For i = 1 To SearchLength
                    If StrComp(Mid(OrigString, i, CharsLength), Chars, CompareMode) = 0 Then
                        Hits = Hits + 1
                    End If
                Next i
                CharCount = Hits
        End Select
    End Function
    ''' <summary>
    ''' Returns the zero-based index of the nth match. Searching starts at index 1, so a match at
    ''' index 0 is not counted. For example, "a,b,c" with "," and occurence 2 gives 1, then 3. An
    ''' occurence below 1 returns -1.
    ''' </summary>
    Private Function IndexOfOccurence(s As String, match As String, occurence As Integer) As Integer
        Dim i As Integer = 1
        Dim fromIndex As Integer = 0
        Do While (i <= occurence)
            fromIndex = fromIndex + s.Substring(fromIndex + 1).IndexOf(match) + 1

            If i = occurence Then
                Return fromIndex
            End If
            i += 1
        Loop

        Return -1
    End Function
    ''' <summary>
    ''' Each section after the first that starts on a new page is made continuous, and a page break
    ''' is added to the end of the section before it. The page still turns at the same place, but no
    ''' new-page section break remains.
    ''' </summary>
    Public Sub RemoveContinuousSectionBreak(ByRef doc1 As Document)
        Dim pageBreakParagraph As New Paragraph(doc1)
        pageBreakParagraph.AppendChild(New Run(doc1, ControlChar.PageBreak)) ' Using page break to add new page.
        ' A 1-point break font and zero spacing keep the added paragraph from adding visible
        ' height.
        pageBreakParagraph.ParagraphBreakFont.Size = 1.0
        pageBreakParagraph.ParagraphFormat.SpaceAfter = 0
        pageBreakParagraph.ParagraphFormat.SpaceBefore = 0

        Dim sectionRemove As New ArrayList
        Dim counter As Integer = 0
        For Each sect_on As Section In doc1.Sections
            ' counter > 0 skips the first section, which has no section before it to receive the
            ' break.
            If counter > 0 And sect_on.PageSetup.SectionStart = SectionStart.NewPage Then
                ' Make the section continuous. We are adding new page using page break.
                sect_on.PageSetup.SectionStart = SectionStart.Continuous
                ' Clone(True) is needed because one node can have only one parent, so each section
                ' gets its own copy of the template paragraph.
                doc1.Sections(counter - 1).Body.AppendChild(pageBreakParagraph.Clone(True))

            End If
            counter += 1
        Next

        For Each s As Section In sectionRemove
            doc1.RemoveChild(s)
        Next

    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' Reads and writes the strCicDataOrg field.
    ''' </summary>
    Public Property strCicDataOrgValue As String
        Get
            Return strCicDataOrg
        End Get
        Set(ByVal value As String)
            strCicDataOrg = value
        End Set
    End Property
#End Region
#Region "disposables"
    ''' <summary>
    ''' Nothing is released yet; the call only records that disposal happened.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose

        Dispose(True)

        ' Stops the garbage collector from finalizing an object that has already been disposed.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Microsoft"
#Region "stuff"
    Partial Private Class ParagraphReplaceHelper

        ' Holds a reference to the Paragraph, the Find and Replace applies to.
        Private mParagraph As Paragraph

        ''' <summary>
        ''' Each helper is bound to one paragraph, and every Replace call searches only inside it.
        ''' </summary>
        Public Sub New(ByVal docParagraph As Paragraph)
            ' Store a reference to the paragraph we will replace inside.
            mParagraph = docParagraph
        End Sub

        ''' <summary>
        ''' Replaces the first case-insensitive match of oldText in the paragraph. Any exception
        ''' from the replace is caught and dropped, so the caller gets no sign of failure.
        ''' </summary>
        Public Sub Replace(ByVal oldText As String, ByVal newText As String, Optional ByVal isForward As Boolean = True)
            ' Default Find and Replace to use.
            Try
                Dim options As New Aspose.Words.Replacing.FindReplaceOptions
                options.MatchCase = False
                ' Use our own general callback to insert previously rejected
                ' Formula in a valid way.
                options.ReplacingCallback = New ReplaceEvaluatorFindAndInsertText(oldText, newText)

                ' When isForward is False, Direction is left at the options' default.
                If isForward Then options.Direction = Aspose.Words.FindReplaceDirection.Forward
                ' Replace the first instance in this paragraph.
                ' This belongs here, NOT in the callback.

                mParagraph.Range.Replace(New Regex(Regex.Escape(oldText)), newText, options)
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' runs voor replace
        ''' </summary>
        ''' <remarks></remarks>
        Partial Private Class ReplaceEvaluatorFindAndInsertText
            Implements Aspose.Words.Replacing.IReplacingCallback
            Private mText As String
            Private oText As String
            ''' <summary>
            ''' Set on the first match so later matches make the callback stop the replace. A
            ''' callback instance therefore serves a single replace.
            ''' </summary>
            Private mDone As Boolean
            ''' <summary>
            ''' Same settings as the outer getReplaceOptions: case-insensitive, with matches allowed
            ''' inside words.
            ''' </summary>
            Public Function getReplaceOptions() As FindReplaceOptions
                Dim replaceOptions As New FindReplaceOptions
                replaceOptions.MatchCase = False
                replaceOptions.FindWholeWordsOnly = False
                Return replaceOptions
            End Function
            Public Sub New(ByVal oldText As String, ByVal newText As String)
                ' Store references to the original and modified text.
                mText = newText
                ' The old text is kept next to the replacement; Replacing reads only mText.
                oText = oldText
            End Sub
            ' The first match, even one spread over several runs, gets the new text as it is (no
            ' "$" substitutions); the replace stops at the next, so each call replaces one.
            Public Function Replacing(ByVal args As ReplacingArgs) As ReplaceAction Implements IReplacingCallback.Replacing
                If mDone Then Return ReplaceAction.Stop
                mDone = True
                args.Replacement = mText
                Return ReplaceAction.Replace
            End Function
        End Class
    End Class
#End Region
#End Region
End Class
