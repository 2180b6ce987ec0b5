' Runs the full set of template replacements over an Aspose.Words document, one section at a time,
' doing each header and footer first and then the body. For every story it calls passes in a fixed
' order: a first stop-code pass, conditional and loop passes, plain text, wisReeks with a later
' ClearWisReeks cleanup, the matching table passes, a closing stop-code pass and, last, user
' fields. Flags such as hasDoIf, hasWisReeks and hasStopCode, together with CheckReplaceItems,
' decide which passes run. The {!lc=...} markers are swapped to placeholder text while most passes
' run and swapped back before the stop-code and user-field passes. The shared docHasErrors field,
' plus itemHasErrors per paragraph, end the whole run early, leaving an [ERROR] marker when the
' failing item is a paragraph.
Imports System.Drawing
Imports Aspose.Words
Imports Aspose.Words.Saving
Imports Aspose.Words.Fields
Imports Aspose.Words.Tables
Imports System.Data.SqlClient
Imports GarretecSoftware.Cryptography
Imports GarretecSoftware.DmsHelpers.WordAddinDataModels


Partial Public Class docMerger
    Implements IDisposable

    ''' <summary>
    ''' Changes doc1 in place and returns nothing. strCicData goes unchanged to every
    ''' ManipulateParagraph and ManipulateTable call. Because each step checks docHasErrors, an
    ''' error in one section stops the run before any later section is touched, so the document can
    ''' be left partly merged.
    ''' </summary>
    Public Sub DoReplace(ByVal doc1 As Document, strCicData As String)
        'reset the docHasErrors boolean
        docHasErrors = False

        ' One Run is built up front and shared by every error branch. Each branch exits straight
        ' after adding it, so it is attached at most once per call.
        Dim errorRun = New Run(doc1, "[ERROR]")

        ' White bold 14-point text on a red highlight makes the marker stand out in the merged
        ' output.
        errorRun.Font.Color = Color.White
        errorRun.Font.Bold = True
        errorRun.Font.HighlightColor = Color.Red
        errorRun.Font.Size = 14

        ' This runs before the first CheckReplaceItems query. It is called again for each section
        ' once that section's header and footer passes have changed the document.
        SetReplaceItems(doc1)

        For Each sc As Section In doc1.Sections

            'replace the headers and footers per section, as required
            If sc.HeadersFooters.Count > 0 Then

                ' Header and footer passes ask CheckReplaceItems about the single HeaderFooter,
                ' while the body passes further down ask about the whole document.
                For Each hf As HeaderFooter In sc.HeadersFooters

                    ' Replace works on doc1.Range, so the markers in the body and in every other
                    ' header and footer become placeholders too, not only those in hf. They stay
                    ' that way until the reverse swap after the table passes.
                    doc1.Range.Replace("{!lc=1}", "[SETCAPITALSON]", getReplaceOptions)
                    doc1.Range.Replace("{!lc=0}", "[SETCAPITALSOFF]", getReplaceOptions)

                    'in the header and footer, replace any stopcodes, if necessary
                    If hasStopCode And CheckReplaceItems(hf, 6) Then
                        ' This first stop-code pass runs with the third argument False, before any
                        ' other replacement. The matching pass with True comes after the capital
                        ' markers are restored.
                        For Each p As Paragraph In hf.Paragraphs

                            If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                                ReplaceStopCodes(doc1, p, False, "")
                            Else
                                ' On an error, an empty paragraph is inserted right after p, so
                                ' p.NextSibling is that new paragraph and receives the [ERROR]
                                ' run. Exit Sub follows at once, so the For Each never resumes
                                ' over the collection it just changed, and every later pass and
                                ' section is skipped. The other paragraph error branches work the
                                ' same way.
                                p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                                CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                                Exit Sub
                            End If

                        Next
                    End If

                    'replace doifs and tables across the  document in any headers or footers
                    If (hasDoIf Or hasDoFor Or hasDoForPar) And (CheckReplaceItems(hf, 5) Or CheckReplaceItems(hf, 3) Or CheckReplaceItems(hf, 4)) Then
                        ' This conditional and loop pass runs with the fifth argument True. It
                        ' needs at least one of the three has* flags set and CheckReplaceItems to
                        ' match code 5, 3 or 4 for hf.
                        For Each p As Paragraph In hf.Paragraphs

                            If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                                ManipulateParagraph(doc1, p, strCicData, False, True, "", False, False)
                            Else
                                p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                                CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                                Exit Sub
                            End If
                        Next
                    End If

                    ' This is the same ManipulateParagraph call without the has* flag condition. A
                    ' paragraph in hf therefore gets this pass twice when a flag is set, and once
                    ' when no flag is set but CheckReplaceItems still matches.
                    If CheckReplaceItems(hf, 5) Or CheckReplaceItems(hf, 3) Or CheckReplaceItems(hf, 4) Then

                        For Each p As Paragraph In hf.Paragraphs

                            If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                                ManipulateParagraph(doc1, p, strCicData, False, True, "", False, False)
                            Else
                                p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                                CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                                Exit Sub
                            End If
                        Next
                    End If

                    ' The plain text pass runs for every paragraph of hf with every flag False,
                    ' whatever CheckReplaceItems reports.
                    For Each p As Paragraph In hf.Paragraphs

                        If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                            ManipulateParagraph(doc1, p, strCicData, False, False, "", False, False)
                        Else
                            p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                            CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                            Exit Sub
                        End If

                    Next 'next paragraph in the header

                    'in the header and footer, replace any reeks if required
                    If hasWisReeks And CheckReplaceItems(hf, 2) Then
                        ' These are two separate loops, so every paragraph gets its wisReeks
                        ' replacement (fourth argument True) before ClearWisReeks runs on any of
                        ' them.
                        For Each p As Paragraph In hf.Paragraphs

                            If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                                ManipulateParagraph(doc1, p, strCicData, True, False, "", False, False)
                            Else
                                p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                                CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                                Exit Sub
                            End If
                        Next

                        For Each p As Paragraph In hf.Paragraphs

                            If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                                ClearWisReeks(doc1, p)
                            Else
                                p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                                CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                                Exit Sub
                            End If
                        Next
                    End If

                    'replace doifs and tables across the  document in any headers or footers
                    If CheckReplaceItems(hf, 5) Or CheckReplaceItems(hf, 3) Or CheckReplaceItems(hf, 4) Then
                        ' Table passes never insert an [ERROR] marker. They only check
                        ' docHasErrors before each table, so an error raised inside
                        ' ManipulateTable takes effect at the next table or at a later check.
                        For Each tab As Table In hf.Tables
                            If Not docHasErrors Then
                                ManipulateTable(doc1, tab, strCicData, False, True, False)
                            Else
                                Exit Sub
                            End If
                        Next
                    End If

                    ' This has the same condition and arguments as the block above, so each table
                    ' in hf goes through this pass twice when the condition holds.
                    If CheckReplaceItems(hf, 5) Or CheckReplaceItems(hf, 3) Or CheckReplaceItems(hf, 4) Then
                        For Each tab As Table In hf.Tables
                            If Not docHasErrors Then
                                ManipulateTable(doc1, tab, strCicData, False, True, False)
                            Else
                                Exit Sub
                            End If
                        Next
                    End If

                    'considering only the content of tables, if there is a table within the header and footer
                    For Each tab As Table In hf.Tables
                        If Not docHasErrors Then
                            ManipulateTable(doc1, tab, strCicData, False, False, False)
                        Else
                            Exit Sub
                        End If
                    Next

                    'in the header and footer, replace any reeks if required
                    If hasWisReeks And CheckReplaceItems(hf, 2) Then
                        'replace wisReeks in header and footer tables
                        For Each tab As Table In hf.Tables
                            If Not docHasErrors Then
                                ' The wisReeks table pass uses the same flag order as the
                                ' paragraph pass: fourth argument True, fifth False.
                                ManipulateTable(doc1, tab, strCicData, True, False, False)
                            Else
                                Exit Sub
                            End If
                        Next

                        'do the clean up of any unmatched reekscodes in tables
                        For Each tab As Table In hf.Tables
                            If Not docHasErrors Then
                                ' This cleanup walks every row, cell and paragraph of each table
                                ' without calling itemHasErrors, so a faulty paragraph here adds
                                ' no marker and does not stop the loop.
                                For Each r As Row In tab.Rows
                                    For Each c As Cell In r.Cells
                                        For Each p As Paragraph In c.Paragraphs
                                            ClearWisReeks(doc1, p)
                                        Next
                                    Next
                                Next
                            Else
                                Exit Sub
                            End If
                        Next
                    End If

                    ' This runs once per header or footer, matching the swap to markers at the
                    ' start of each header or footer.
                    doc1.Range.Replace("[SETCAPITALSON]", "{!lc=1}", getReplaceOptions)
                    doc1.Range.Replace("[SETCAPITALSOFF]", "{!lc=0}", getReplaceOptions)

                    ' This closing stop-code pass (third argument True) runs after the markers
                    ' have been restored, so it sees the original {!lc=...} text rather than the
                    ' placeholders.
                    If hasStopCode And CheckReplaceItems(hf, 6) Then
                        For Each p As Paragraph In hf.Paragraphs

                            If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                                ReplaceStopCodes(doc1, p, True, "")
                            Else
                                p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                                CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                                Exit Sub
                            End If
                        Next
                    End If

                    'replace userfields in the header and footer
                    For Each p As Paragraph In hf.Paragraphs

                        If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                            ' The user-field pass (seventh argument True) comes last for
                            ' paragraphs, followed by the matching table pass with its sixth
                            ' argument True.
                            ManipulateParagraph(doc1, p, strCicData, False, False, "", True, False)
                        Else
                            p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                            CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                            Exit Sub
                        End If
                    Next

                    For Each tab As Table In hf.Tables
                        If Not docHasErrors Then
                            ManipulateTable(doc1, tab, strCicData, False, False, True)
                        Else
                            Exit Sub
                        End If
                    Next

                Next

            End If

            'reset the capitalization switches
            SetReplaceItems(doc1)

            ' The body sequence mirrors the header and footer one. Here the marker swap again
            ' covers the whole document, including headers and footers already processed.
            doc1.Range.Replace("{!lc=1}", "[SETCAPITALSON]", getReplaceOptions)
            doc1.Range.Replace("{!lc=0}", "[SETCAPITALSOFF]", getReplaceOptions)

            If hasStopCode And CheckReplaceItems(doc1, 6) Then
                ' This loops over the paragraphs directly under the body; content inside tables is
                ' reached only by the table loops further down.
                For Each p As Paragraph In sc.Body.Paragraphs
                    If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                        ReplaceStopCodes(doc1, p, False, "")
                    Else
                        p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                        CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                        Exit Sub
                    End If
                Next
            End If

            'replace doifs and tables across the  document
            If (hasDoIf Or hasDoFor Or hasDoForPar) And (CheckReplaceItems(doc1, 5) Or CheckReplaceItems(doc1, 3) Or CheckReplaceItems(doc1, 4)) Then
                ' The body conditional and loop pass needs a has* flag plus a document-level match
                ' on code 5, 3 or 4.
                For Each p As Paragraph In sc.Body.Paragraphs
                    If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                        ManipulateParagraph(doc1, p, strCicData, False, True, "", False, False)
                    Else
                        p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                        CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                        Exit Sub
                    End If

                Next

            End If

            ' As in the header and footer sequence, this repeats the previous call without the
            ' has* condition, so a paragraph can get this pass twice.
            If CheckReplaceItems(doc1, 5) Or CheckReplaceItems(doc1, 3) Or CheckReplaceItems(doc1, 4) Then
                For Each p As Paragraph In sc.Body.Paragraphs
                    If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                        ManipulateParagraph(doc1, p, strCicData, False, True, "", False, False)
                    Else
                        p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                        CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                        Exit Sub
                    End If

                Next

            End If

            'replace only the text  across the  document
            For Each p As Paragraph In sc.Body.Paragraphs
                ' The unconditional plain text pass for the body runs after both conditional
                ' passes and before wisReeks.
                If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                    ManipulateParagraph(doc1, p, strCicData, False, False, "", False, False)
                Else
                    p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                    CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                    Exit Sub
                End If
            Next

            'replace wisReeks across the  document
            If hasWisReeks And CheckReplaceItems(doc1, 2) Then

                Dim cntReeks = 0

                For Each p As Paragraph In sc.Body.Paragraphs
                    If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                        ' Every body paragraph gets its wisReeks replacement before the
                        ' ClearWisReeks loop starts.
                        ManipulateParagraph(doc1, p, strCicData, True, False, "", False, False)
                    Else
                        p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                        CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                        Exit Sub
                    End If
                    cntReeks += 1
                Next

                For Each p As Paragraph In sc.Body.Paragraphs

                    If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                        ClearWisReeks(doc1, p)
                    Else
                        p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                        CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                        Exit Sub
                    End If
                Next

            End If

            'replace doifs and tables across the  document
            If CheckReplaceItems(doc1, 5) Or CheckReplaceItems(doc1, 3) Or CheckReplaceItems(doc1, 4) Then
                ' Body tables get the conditional pass here and, under the same condition, again
                ' in the next block.
                For Each t As Table In sc.Body.Tables
                    If Not docHasErrors Then
                        ManipulateTable(doc1, t, strCicData, False, True, False)

                    Else
                        Exit Sub
                    End If


                Next

            End If

            If CheckReplaceItems(doc1, 5) Or CheckReplaceItems(doc1, 3) Or CheckReplaceItems(doc1, 4) Then
                For Each t As Table In sc.Body.Tables
                    If Not docHasErrors Then
                        ManipulateTable(doc1, t, strCicData, False, True, False)

                    Else
                        Exit Sub
                    End If
                Next

            End If

            'replace tables across the  document
            For Each t As Table In sc.Body.Tables
                If Not docHasErrors Then
                    ' The plain table pass runs for every body table whatever CheckReplaceItems
                    ' reports, but stops at the first table met with docHasErrors set.
                    ManipulateTable(doc1, t, strCicData, False, False, False)

                Else
                    Exit Sub
                End If
            Next

            'replace wisReeks across the  document
            If hasWisReeks And CheckReplaceItems(doc1, 2) Then

                For Each t As Table In sc.Body.Tables
                    If Not docHasErrors Then
                        ' The wisReeks table pass and the cell-by-cell ClearWisReeks cleanup below
                        ' follow the same order as in headers and footers.
                        ManipulateTable(doc1, t, strCicData, True, False, False)
                    Else
                        Exit Sub
                    End If

                Next

                'do the clean up of any unmatched reekscodes in tables
                For Each t As Table In sc.Body.Tables
                    If Not docHasErrors Then
                        ' Paragraphs inside cells are cleaned without an itemHasErrors check, so
                        ' no [ERROR] marker is placed in a table.
                        For Each r As Row In t.Rows
                            For Each c As Cell In r.Cells
                                For Each p As Paragraph In c.Paragraphs
                                    ClearWisReeks(doc1, p)
                                Next
                            Next
                        Next
                    Else
                        Exit Sub
                    End If
                Next
            End If

            If hasStopCode And CheckReplaceItems(doc1, 6) Then
                ' This closing body stop-code pass runs while the placeholders are still in place,
                ' unlike the header and footer version, which runs after they are restored.
                For Each p As Paragraph In sc.Body.Paragraphs

                    If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                        ReplaceStopCodes(doc1, p, True, "")
                    Else
                        p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                        CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                        Exit Sub
                    End If
                Next
            End If

            ' The markers are restored before the user-field passes, so those passes see the
            ' original {!lc=...} text.
            doc1.Range.Replace("[SETCAPITALSON]", "{!lc=1}", getReplaceOptions)
            doc1.Range.Replace("[SETCAPITALSOFF]", "{!lc=0}", getReplaceOptions)

            'replace userfields across the  document

            For Each p As Paragraph In sc.Body.Paragraphs

                If Not itemHasErrors(p, "[NOTHING]") And Not docHasErrors Then
                    ' The user-field pass over body paragraphs is the last paragraph-level work
                    ' for the section.
                    ManipulateParagraph(doc1, p, strCicData, False, False, "", True, False)
                Else
                    p.ParentNode.InsertAfter(New Paragraph(doc1), p)
                    CType(p.NextSibling, Paragraph).Runs.Add(errorRun)
                    Exit Sub
                End If
            Next

            'after the other tables and paragraphs, replace udfs in all the tables across the  document
            For Each t As Table In sc.Body.Tables
                If Not docHasErrors Then
                    ' Tables get their user-field pass only after every other paragraph and table
                    ' pass in the section has finished.
                    ManipulateTable(doc1, t, strCicData, False, False, True)
                Else
                    Exit Sub
                End If
            Next

        Next

    End Sub


End Class
