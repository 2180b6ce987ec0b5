' Merges a synopsis block, the text between the {$logstart} and {$logstop} markers, into a Word
' container document through Aspose.Words, and cuts command data apart for the merge.
' ReplaceSynopsis collects the first marked block and returns its plain text. It can call
' DistributeSynopsis, which copies that block into every other marked block and then calls itself
' until no unblocked start marker remains. Both methods need the "blocked" marker names, so
' ReplaceSynopsis renames the markers before distribution and restores them just before saving.
' GetDocPath and GetCurrentCicData slice paths and record blocks out of the command text.
' AddMultipleSelectionToDocument appends one filled copy of the container to docLoop for each
' record, and uses the shared globalRectopCounter across its recursive calls.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Linq
Imports System.Text
Imports System.Threading
Imports System.Web
Imports System.Windows
Imports Aspose.Words
Imports Aspose.Words.Fields
Imports Aspose.Words.Programming
Imports Aspose.Words.Replacing
Imports Aspose.Words.Tables
Imports GarretecSoftware.cicHATTUSA1
Imports GarretecSoftware.CicHatUsa21
Imports GarretecSoftware.CicHatUsa22
Imports GarretecNameSpace
Imports System.Globalization.CultureInfo
Imports System.Net.Mime.MediaTypeNames
Imports Aspose.Words.Styles


Partial Public Class docMerger : Implements IDisposable


    ''' <summary>
    ''' Add the synopsis document to the container document at the LogStart field position and remove other data 
    ''' </summary>
    ''' <param name="docPath"> The path where the container document is </param>
    Public Function ReplaceSynopsis(ByVal docPath As String, ByVal dosId As Integer, ByVal savePath As String, ByVal typeId As Integer, emailAddress As String, doDistribute As Boolean, Optional useDesc As Integer = 0, Optional useDoc As String = "", Optional parentAgeId As Integer = 1, Optional subLevel As Integer = 0) As String
        Dim lic As New Aspose.Words.License
        lic.SetLicense("Aspose.Words.lic")
        ' Every load goes through GetLoadOptions, which sets Encoding.Unicode on the load options.
        Dim doc1 As New Aspose.Words.Document(docPath, GetLoadOptions())

        Dim z As Integer = 0
        Dim y As Integer = 0
        ' One list per section, in section order; each list collects clones of the block's
        ' paragraphs that lie in that section.
        Dim arrSectionsList As New List(Of List(Of Paragraph))
        For Each sect As Section In doc1.Sections
            arrSectionsList.Add(New List(Of Aspose.Words.Paragraph)) : z += 1
        Next
        z = 0
        Dim dataAll As String = ""
        Dim sectionStart As Integer = 0
        ' y is never reset between sections, so parStart is a paragraph index counted across the
        ' whole document.
        Dim parStart As Integer = 0
        Dim startStory As Boolean = False
        For Each docSection As Section In doc1.Sections
            For Each p As Aspose.Words.Paragraph In docSection.Body.Paragraphs

                ' True for the start paragraph and for every paragraph after it until the stop
                ' paragraph closes the story.
                If InStr(p.Range.Text.ToLower(), "{$logstart}") > 0 Or startStory Then

                    If InStr(p.Range.Text.ToLower(), "{$logstart}") > 0 Then sectionStart = z : parStart = y
                    ' The clone fp is stripped of fields only to build the returned text; the live
                    ' paragraph p keeps its fields.
                    Dim fp As Aspose.Words.Paragraph = p.Clone(True)
                    ' A paragraph with more than 535 child nodes whose text contains "PAGE" makes
                    ' the method return "ERROR" at once, with nothing saved.
                    If p.ChildNodes.Count > (525 + 10) And InStr(p.Range.Text, "PAGE") > 0 Then Return "ERROR"
                    Dim n As Node = fp.FirstChild
                    Dim isBold As Boolean = False
                    Dim tNo As Integer = 0
                    Dim childTotal As Integer = fp.ChildNodes.Count
                    ' tNo caps the loop at the child count taken before any removal, so it cannot
                    ' run past the original nodes.
                    While Not n Is Nothing And tNo < childTotal
                        Try
                            ' The sibling is read before Remove, because a removed node no longer
                            ' links to the rest of the paragraph.
                            Dim nextNode As Node = n.NextSibling 'Get the next sibling node.


                            ' isBold marks "inside a field": it is set at FieldStart and cleared
                            ' at FieldEnd, and every node in between (field code and shown result)
                            ' is removed. For example, "Page {PAGE} 3 end" leaves only "Page
                            ' end".
                            If n.NodeType = NodeType.FieldStart Then
                                Try
                                    n.Remove()
                                    n = nextNode

                                    isBold = True
                                Catch ex As Exception

                                End Try
                            ElseIf n.NodeType = NodeType.FieldSeparator Then
                                Try
                                    n.Remove()
                                    n = nextNode

                                Catch ex As Exception

                                End Try
                            ElseIf n.NodeType = NodeType.FieldEnd Then
                                Try
                                    n.Remove()
                                    n = nextNode
                                    isBold = False
                                Catch ex As Exception

                                End Try
                            ElseIf isBold Then
                                Try
                                    n.Remove()
                                    n = nextNode
                                Catch ex As Exception

                                End Try
                            Else
                                n = nextNode
                            End If
                            tNo = tNo + 1

                        Catch ex As Exception

                            ' Any failure stops stripping, and the rest of fp stays as it is.
                            Exit While

                        End Try
                    End While

                    ' The start marker is renamed in the live paragraph before it is cloned, so
                    ' neither the stored copies nor this spot match "{$logstart}" again during
                    ' distribution.
                    If startStory = False Then ReplaceRuns(p, "{$logstart}", "{$logstartblocked}", True)
                    ' The start paragraph is stored only when it has no "[|RL|]" and no stop
                    ' marker; later paragraphs are stored unless they hold the stop marker, which
                    ' the branch below handles.
                    If (startStory And InStr(p.Range.Text.ToLower(), "{$logstop}") = 0) Or (startStory = False And InStr(p.Range.Text.ToUpper(), "[|RL|]") = 0 And InStr(p.Range.Text.ToLower(), "{$logstop}") = 0 And InStr(p.Range.Text.ToLower(), "{$logstop}") = 0) Then
                        arrSectionsList(z).Add(p.Clone(True))
                        ' Line breaks inside a paragraph (vbVerticalTab) become CRLF in the returned
                        ' text.
                        dataAll = dataAll + Replace(fp.Range.Text, vbVerticalTab, vbCrLf) + vbCrLf
                    End If
                    startStory = True

                    ' The stop paragraph is always stored and its text is added without a trailing
                    ' CRLF. The jump leaves both loops, so only the first marked block in the
                    ' document is collected.
                    If InStr(p.Range.Text.ToLower(), "{$logstop}") > 0 Then
                        ReplaceRuns(p, "{$logstop}", "{$logstopblocked}", True)
                        arrSectionsList(z).Add(p.Clone(True))
                        dataAll = dataAll + Replace(fp.Range.Text, vbVerticalTab, vbCrLf)
                        startStory = False
                        GoTo SynopsisCollected
                    End If

                End If
                y = y + 1

            Next
            z = z + 1


        Next

SynopsisCollected:
        dataAll = Replace(dataAll, "{$logstopblocked}", "")
        dataAll = Replace(dataAll, "{$logstartblocked}", "")
        dataAll = Replace(dataAll, "{$logstop}", "")
        dataAll = Replace(dataAll, "{$logstart}", "")
        ' CRLF is hidden behind a placeholder while stray LF, VT, FF and CR are removed. For
        ' example, the paragraph text "abc" & vbCr plus the added vbCrLf gives "abc\r\r\n", which
        ' becomes "abc" + CRLF. Any literal text "vbCrLf" in the content also turns into a line
        ' break.
        dataAll = Replace(dataAll, vbCrLf, "vbCrLf")
        dataAll = Replace(dataAll, vbLf, "")
        dataAll = Replace(dataAll, vbVerticalTab, "")
        dataAll = Replace(dataAll, vbFormFeed, "")
        dataAll = Replace(dataAll, vbCr, "")

        dataAll = Replace(dataAll, "vbCrLf", vbCrLf)

        If doDistribute Then
            DistributeSynopsis(doc1, arrSectionsList, sectionStart, parStart)
        End If

        Try
            ' The layout is refreshed so that PageCount, written below, matches the current
            ' content; if this fails, the old layout is used.
            doc1.UpdatePageLayout()
        Catch ex As Exception

        End Try

        doc1.BuiltInDocumentProperties.Title = "CICDocMerge" & "|" & doc1.BuiltInDocumentProperties.Author & "|" & Now.Ticks
        If dosId > 0 Then
            ' Nine pipe-separated fields are stored in the Comments property, only when dosId is
            ' positive.
            doc1.BuiltInDocumentProperties.Comments = dosId & "|" & savePath & "|" & typeId & "|" & emailAddress & "|" & doc1.PageCount & "|" & useDesc & "|" & useDoc & "|" & parentAgeId & "|" & subLevel
        End If

        ' The blocked names are turned back into the real markers across the whole document,
        ' including the copies inserted by DistributeSynopsis.
        doc1.Range.Replace("{$logstopblocked}", "{$logstop}", getReplaceOptions())

        doc1.Range.Replace("{$logstartblocked}", "{$logstart}", getReplaceOptions())


        Try
            ' The LCID is taken from the second pipe-separated part of the setting; if that fails,
            ' the whole value is tried; if both fail, the locale is left unchanged.
            Dim localeChanger As LocaleChanger = New LocaleChanger(GetConfigSettings("cultureLCID", 1, False).ToString.Split("|")(1))
            doc1.Accept(localeChanger)
        Catch
            Try
                Dim localeChanger As LocaleChanger = New LocaleChanger(GetConfigSettings("cultureLCID", 1, False))
                doc1.Accept(localeChanger)
            Catch
            End Try
        End Try

        ' The document is saved over docPath; savePath is only recorded in the Comments property.
        doc1.Save(docPath)
        doc1 = Nothing
        arrSectionsList = Nothing
        Return dataAll
    End Function

    ''' <summary>
    ''' Walks the document for further unblocked start markers and replaces each such block with
    ''' clones of the list for the current section. It relies on ReplaceSynopsis having blocked the
    ''' first block's markers.
    ''' </summary>
    Public Function DistributeSynopsis(ByVal doc1 As Aspose.Words.Document, ByVal arrSectionsList As List(Of List(Of Aspose.Words.Paragraph)), sectionStart As Integer, parStart As Integer)
        Dim z As Integer = 0
        Dim y As Integer = 0
        Dim startStory As Boolean = False
        For Each docSection As Section In doc1.Sections
            Dim x As Integer = 0
            Dim y1 As Integer = 0
            For Each p As Aspose.Words.Paragraph In docSection.Body.Paragraphs

                If InStr(p.Range.Text.ToLower(), "{$logstart}") > 0 Or startStory Then

                    ' Each start marker resets z and y1 to the section and paragraph positions
                    ' where the collected block began.
                    If InStr(p.Range.Text.ToLower(), "{$logstart}") > 0 Then z = sectionStart : y1 = parStart

                    If Not startStory Then
                        ' A multi-paragraph block only opens the story here. A one-paragraph
                        ' block, where start and stop share a paragraph, is replaced at once.
                        If arrSectionsList(z).Count > 1 And InStr(p.Range.Text.ToLower(), "{$logstop}") = 0 Then
                            startStory = True
                        Else
                            startStory = True
                            If InStr(p.Range.Text.ToLower(), "{$logstop}") > 0 Then
                                For Each p1 As Aspose.Words.Paragraph In arrSectionsList(z)
                                    p.ParentNode.InsertBefore(p1.Clone(True), p)
                                Next
                                p.Remove()
                                startStory = False
                                GoTo SynopsisDistributed
                            End If
                        End If


                    Else
                        If InStr(p.Range.Text.ToLower(), "{$logstop}") > 0 Then
                            ' Each middle paragraph removes the one before it, so by the stop
                            ' paragraph only the last middle paragraph is left to remove before
                            ' the stored clones go in.
                            If arrSectionsList(z).Count > 1 Then p.PreviousSibling.Remove()
                            For Each p1 As Aspose.Words.Paragraph In arrSectionsList(z)
                                p.ParentNode.InsertBefore(p1.Clone(True), p)
                            Next
                            p.Remove()
                            startStory = False
                            GoTo SynopsisDistributed
                        Else
                            Try
                                p.PreviousSibling.Remove()
                            Catch ex As Exception
                                ' With no previous sibling (first paragraph of a section), a
                                ' stored paragraph is put in place of the previous section's last
                                ' paragraph. It is taken from list z when its text holds
                                ' "{logstart}", otherwise from list z-1. In the first section the
                                ' index -1 fails and is ignored.
                                Try
                                    If InStr(arrSectionsList(z)(y1).Range.Text.ToLower(), "{logstart}") > 0 Then
                                        doc1.Sections(y - 1).Body.LastParagraph.ParentNode.InsertBefore(arrSectionsList(z)(y1).Clone(True), doc1.Sections(y - 1).Body.LastParagraph)
                                    Else
                                        doc1.Sections(y - 1).Body.LastParagraph.ParentNode.InsertBefore(arrSectionsList(z - 1)(y1).Clone(True), doc1.Sections(y - 1).Body.LastParagraph)
                                    End If

                                    doc1.Sections(y - 1).Body.LastParagraph.Remove()
                                Catch ex1 As Exception

                                End Try

                            End Try

                        End If
                    End If


                End If
                y1 = y1 + 1
                x = x + 1

            Next
            z = z + 1
            ' Here y counts sections, unlike the paragraph counter of the same name in
            ' ReplaceSynopsis.
            y = y + 1


        Next

SynopsisDistributed:
        ' Each pass replaces one block, and the inserted clones carry blocked markers, so only
        ' blocks not yet handled start another pass.
        If InStr(doc1.Range.Text.ToLower(), "{$logstart}") > 0 Then
            DistributeSynopsis(doc1, arrSectionsList, sectionStart, parStart)
        End If
        Return doc1
    End Function


    ''' <summary>
    ''' Return the path of the supporting document
    ''' </summary>
    Public Function GetDocPath(ByVal type As Integer, ByVal docPath As String, ByVal strCicData As String) As String
        Dim canDisplay As Boolean = True
        Try
            Dim a As String = ""
            ' The field strPathCicData is read, not the parameter; FileShare.ReadWrite lets the
            ' file open while another process holds it for writing.
            Dim fileStream As New FileStream(strPathCicData, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using textReader As New StreamReader(fileStream)
                a = textReader.ReadToEnd
            End Using

            ' The file's text replaces strCicData only when it looks like record data; a read
            ' failure keeps the passed text.
            If InStr(a.ToUpper, "ROL.1.") > 0 Or InStr(a.ToUpper, "// MAILDOS") > 0 Then
                strCicData = a
            End If
        Catch ex As Exception

        End Try

        If docPath = "" Then
            Dim v As String = ""
            If InStr(strCicData.ToLower, "wll_docopen") > 0 Then
                ' v runs from the keyword through the first following ";" inclusive, e.g.
                ' "wll_docopen('a.doc');". The +2 makes up for the search starting one character
                ' past the keyword start.
                v = strCicData.Substring(InStr(strCicData.ToLower, "wll_docopen") - 1, strCicData.Substring(InStr(strCicData.ToLower, "wll_docopen")).IndexOf(";") + 2)
            ElseIf InStr(strCicData.ToLower, "wll_docjoin") > 0 Then
                v = strCicData.Substring(InStr(strCicData.ToLower, "wll_docjoin") - 1, strCicData.Substring(InStr(strCicData.ToLower, "wll_docjoin")).IndexOf(";") + 2)
            ElseIf InStr(strCicData, "wll_docmerge") > 0 Then
                v = strCicData.Substring(InStr(strCicData.ToLower, "wll_docmerge") - 1, strCicData.Substring(InStr(strCicData.ToLower, "wll_docmerge")).IndexOf(";") + 2)
                canDisplay = False
            End If

            ' Type 1 takes the first quoted argument: for "wll_docopen('a.doc');", v1 is 12, v2 is
            ' 6, and the result is "a.doc".
            If type = 1 Then
                Dim v1 = InStr(v.ToLower, "'")
                Dim v2 = InStr(v.ToLower.Substring(v1), "'")

                docPath = v.Substring(v1, v2 - 1)
            ElseIf type = 2 And canDisplay Then
                ' Type 2 takes the quoted argument after "',": "wll_docjoin('a.doc','b.doc');"
                ' gives "b.doc"; with no second argument the path is empty.
                If InStr(v.ToLower, "',") > 0 Then
                    v = v.Substring(InStr(v.ToLower, "',"))
                    Dim v1 = InStr(v.ToLower, "'")
                    Dim v2 = InStr(v.Substring(v1).ToLower, "'")

                    docPath = v.Substring(v1, v2 - 1)
                Else
                    docPath = ""
                End If
            End If
        End If

        Return docPath
    End Function


    Public Function GetLoadOptions() As LoadOptions
        Return New LoadOptions With {.Encoding = System.Text.Encoding.Unicode}
    End Function

    ''' <summary>
    ''' Multiply the FlyLeaveDocumentTableObjects (first line and the list of documents) by the number of selected Rectop tags
    ''' </summary>
    ''' <param name="docClone"> The container document </param>
    ''' <param name="strCicData"> Part of the document data from which different information is obtained </param>
    Public Function AddMultipleSelectionToDocument(ByVal docClone As Aspose.Words.Document, ByVal strCicData As String, Optional isCounting As Boolean = False, Optional startStepsAmount As Integer = 0,
    Optional tempPath As String = "") As String

        ' In counting mode nothing is appended; only the counter and the cut record data advance.
        If Not isCounting Then
            Dim tmp As Aspose.Words.Document = docClone.Clone
            DoReplace(tmp, strCicData)
            ' "{!rpb=0}" in the container makes the appended copy run on continuously instead of
            ' starting a new page.
            If InStr(docClone.Range.Text.ToLower, "{!rpb=0}") > 0 Then
                tmp.FirstSection.PageSetup.SectionStart = Aspose.Words.SectionStart.Continuous
            Else
                tmp.FirstSection.PageSetup.SectionStart = Aspose.Words.SectionStart.NewPage
            End If


            Try
                ' A failed append is ignored, and the method still goes on to the next record.
                docLoop.AppendDocument(tmp, ImportFormatMode.KeepSourceFormatting)
            Catch ex As Exception

            Finally
                tmp = Nothing
            End Try
        End If

        Try
            ' Each "wll_rectop( 'N' )" tag, with N one above the counter, adds one more filled
            ' copy through recursion, e.g. a counter of 0 looks for '1'.
            If InStr(strCicData.ToLower, "wll_rectop( '" & globalRectopCounter + 1 & "' )") > 0 Then
                globalRectopCounter = globalRectopCounter + 1
                AddMultipleSelectionToDocument(docClone, strCicData, isCounting, startStepsAmount, tempPath)
            ElseIf InStr(strCicData.Substring(InStr(strCicData, "FLD.    : ""RecTag"";") + 10), "FLD.    : ""RecTag"";") > 1 And globalRectopCounter = 1 Then
                If Not (InStr(strCicData, "// Dag") = 0 And InStr(strCicData, "// IncClient") = 0 And InStr(strCicData, "// IncDos") = 0 And InStr(strCicData, "// FacDos") = 0 And InStr(strCicData, "// ClRap") = 0) Then Exit Try
                ' The first Substring skips 11 characters past the first tag's start, which is
                ' past the 9-character tag, and the second starts at the next occurrence.
                strCicData = strCicData.Substring(InStr(strCicData, "FLD.1   :") + 10)
                strCicData = strCicData.Substring(InStr(strCicData, "FLD.1   :") - 1)
                Return strCicData
            ElseIf InStr(strCicData.Substring(InStr(strCicData, "// Maildos") + 10), "// Maildos") > 1 And globalRectopCounter = 1 Then
                strCicData = strCicData.Substring(InStr(strCicData, "// Maildos") + 10)
                strCicData = strCicData.Substring(InStr(strCicData, "// Maildos") - 1)
                Return strCicData
            ElseIf InStr(strCicData.Substring(InStr(strCicData, "ROL.1.  : ""RecTag"";") + 10), "ROL.1.  : ""RecTag"";") > 1 Then
                If InStr(strCicData, "// Dag") = 0 Then
                    globalRectopCounter = 1
                    strCicData = strCicData.Substring(InStr(strCicData, "FLD.1   :") + 10)
                    strCicData = strCicData.Substring(InStr(strCicData, "FLD.1   :") - 1)
                    AddMultipleSelectionToDocument(docClone, strCicData, isCounting, startStepsAmount, tempPath)
                Else
                    Exit Try
                End If
            Else
                Return strCicData
            End If
        Catch ex As Exception

        End Try
        ' Any exception while cutting returns strCicData as it stood at that point.
        Return strCicData
    End Function

    ''' <summary>
    ''' Cut the data of the first record block and return it
    ''' </summary>
    ''' <param name="strCicData">Text from which to cut</param>
    Public Function GetCurrentCicData(ByVal strCicData As String) As String
        Dim p1 As Integer = 0
        Dim p2 As Integer = 0
        If InStr(strCicData, "IncDos") > 0 Then
            p1 = InStr(strCicData, "IncDos")
            ' Offsets 7, 6 and 10 are the tag length plus one, so the second search starts past
            ' the first tag; adding the offset back makes p2 the length from the first tag to the
            ' next one. Tags are tried in the order IncDos, FacDos, ClRap, IncClient, and only the
            ' first one found is used.
            If InStr(strCicData.Substring(p1 + 7), "IncDos") > 0 Then p2 = InStr(strCicData.Substring(p1 + 7), "IncDos") + 7
        ElseIf InStr(strCicData, "FacDos") > 0 Then
            p1 = InStr(strCicData, "FacDos")
            If InStr(strCicData.Substring(p1 + 7), "FacDos") > 0 Then p2 = InStr(strCicData.Substring(p1 + 7), "FacDos") + 7
        ElseIf InStr(strCicData, "ClRap") > 0 Then
            p1 = InStr(strCicData, "ClRap")
            If InStr(strCicData.Substring(p1 + 6), "ClRap") > 0 Then p2 = InStr(strCicData.Substring(p1 + 6), "ClRap") + 6
        ElseIf InStr(strCicData, "IncClient") > 0 Then
            p1 = InStr(strCicData, "IncClient")
            If InStr(strCicData.Substring(p1 + 10), "IncClient") > 0 Then p2 = InStr(strCicData.Substring(p1 + 10), "IncClient") + 10
        End If

        ' With no second tag of the same kind, p2 stays 0 and the text is returned whole.
        If p1 > 0 AndAlso p2 > 0 Then
            strCicData = strCicData.Substring(p1 - 1, p2)
        End If
        Return strCicData
    End Function

    Public Sub SetLicense(Optional path As String = "")
        Dim lic As New Aspose.Words.License
        ' The license is applied by file name alone, as at the start of ReplaceSynopsis.
        lic.SetLicense("Aspose.Words.lic")
    End Sub

    Public Function LoadAsposeDocument(ByVal filePath As String, ByVal lo As LoadOptions) As Aspose.Words.Document
        Dim attempt As Integer = 0
        Dim loadedDoc As Aspose.Words.Document = Nothing
        ' Up to five tries, with a one-second pause after each failure, so about five seconds at
        ' worst. Nothing is returned if every try fails.
        While attempt < 5
            Try
                loadedDoc = New Aspose.Words.Document(filePath, lo)
                If loadedDoc IsNot Nothing Then Exit While
            Catch ex As Exception

            End Try
            Thread.Sleep(1000)
            attempt = attempt + 1
        End While
        Return loadedDoc
    End Function

End Class
