' Blanks paragraphs and tables in an Aspose.Words document, and fills a repeated block of
' paragraphs once for each numbered sub-entry found in a search string. DoForParSub drives this.
' It collects the block's nodes into parSubCollection and reads the sub-loop key from the "{ßfk"
' marker in the block's first paragraph. It then narrows searchString to the current entry, fills
' each block node through ManipulateParagraph and moves on to the next number. The class-level
' loopPreFixValue, startPreFixValue and parSubCounter carry the active key prefix and the position
' within the block between these steps and the helpers they call.
Imports System.Data.SqlClient
Imports Aspose.Words
Imports Aspose.Words.Tables
Imports BrileRio

Partial Public Class docMerger
    Implements IDisposable

    ''' <summary>
    ''' Empties the text of every run. With isLogStart, the first run keeps "{$logstart}" so the
    ''' paragraph still carries that placeholder. With checkForShapes, Shape children are also
    ''' removed. The paragraph itself is kept, passed to ClearParagraph and returned.
    ''' </summary>
    Public Function RemoveParagraph(ByVal doc1 As Document, docParagraph As Paragraph, Optional checkForShapes As Boolean = False, Optional isLogStart As Boolean = False)
        Dim cnt = 0
        If isLogStart Then
            For Each pr As Run In docParagraph.Runs
                If cnt = 0 Then
                    pr.Text = "{$logstart}"
                Else
                    pr.Text = ""
                End If
                cnt += 1
            Next
        Else
            For Each pr As Run In docParagraph.Runs
                pr.Text = ""
            Next
        End If
        If checkForShapes Then
            ' ToArray takes a snapshot, so calling Remove inside the loop does not change the
            ' collection being enumerated.
            For Each nd As Node In docParagraph.ChildNodes.ToArray()
                If nd.NodeType = NodeType.Shape Then
                    nd.Remove()
                End If
            Next
        End If

        ClearParagraph(doc1, docParagraph)
        Return docParagraph
    End Function

    ''' <summary>
    ''' Does not delete the table. It appends a run with the text "[|RL|]" to the last paragraph of
    ''' every cell. A cell with no paragraph gets an empty one first, so every cell receives the
    ''' marker.
    ''' </summary>
    Public Function RemoveTable(ByVal doc1 As Document, docTable As Table)
        For Each r As Row In docTable.Rows
            For Each c As Cell In r.Cells
                If c.Paragraphs.Count = 0 Then
                    c.Paragraphs.Add(New Paragraph(doc1))
                End If
                Dim paraCounter = c.Paragraphs.Count
                c.Paragraphs(paraCounter - 1).Runs.Add(New Run(doc1, "[|RL|]"))
            Next
        Next
        Return (docTable)
    End Function

    ''' <summary>
    ''' When hasMultiplyer is set, mainParagraphCounter is a 1-based index into listLoopKeys.
    ''' Returns the node reached after processing. On any exception it sets docHasErrors and returns
    ''' the current parItem.
    ''' </summary>
    Public Function DoForParSub(ByVal doc1 As Document, ByVal mainParagraphCounter As Integer, ByVal subParagraphCounter As Integer, ByVal searchString As String, ByVal maskClean As String, ByVal parItem As Node, ByVal parSubCollection As List(Of Node), ByVal hasMultiplyer As Boolean, listLoopKeys As List(Of String))
        Try
            Dim nextSubCounter As Boolean = True
            Dim hasNext As Boolean = True
            Dim subCnt As Integer = 0
            ' subCnt caps the sub-entry passes at 1000, so the loop ends even if the search string
            ' keeps matching.
            Do While hasNext And subCnt < 1000
                ' Refills parSubCollection with the block's nodes, starting from parItem.
                CollectForParParagraphs(parItem, parSubCollection, Nothing, 0, True, True, 0)

                'very first paragraph
                While parSubCounter < parSubCollection.Count
                    ' Steps parItem back one sibling per counted node, but only while the previous
                    ' sibling is a paragraph; otherwise it stays in place.
                    If parItem.PreviousSibling.NodeType = NodeType.Paragraph Then
                        parItem = parItem.PreviousSibling
                    End If
                    parSubCounter += 1
                End While
                '{$f1}
                '/p1.*/
                '/p1.1/....
                Dim idx = InStr(parItem.Range.Text.ToLower, "{ßfk", CompareMethod.Binary) - 1
                Dim idx2 = InStr(parItem.Range.Text.Substring(idx).ToLower, "}", CompareMethod.Binary)
                Dim vfk = parItem.Range.Text.Substring(idx, idx2)
                Dim subTxt1 = vfk.Substring(5, 1)
                ' Everything from index 7 onward, minus "}", is the key. In the example this gives
                ' "p1.*".
                Dim subTxt = Replace(vfk.Substring(7), "}", "", , , CompareMethod.Binary)
                Dim subTxtClear = ""
                ' A ".*" marks a numbered sub-loop: the star is dropped, giving "p1.", and entries
                ' are looked up as key plus counter plus a dot. Without it, the key is fixed and
                ' only one pass runs.
                If InStr(subTxt.ToLower, ".*", CompareMethod.Binary) > 0 Then
                    subTxtClear = Replace(subTxt, "*", "", , , CompareMethod.Binary)
                    nextSubCounter = True
                Else
                    subTxtClear = subTxt
                    nextSubCounter = False
                End If
                If hasMultiplyer Then
                    loopPreFixValue = maskClean & listLoopKeys(mainParagraphCounter - 1) & "."
                    startPreFixValue = loopPreFixValue
                Else
                    loopPreFixValue = maskClean & "."
                    startPreFixValue = loopPreFixValue
                End If
                ' The four characters starting at "[" are replaced with the main-loop prefix.
                ' Example: with maskClean "m" and no multiplier, "[ab]x." becomes "m.x.".
                If InStr(subTxtClear.ToLower, "[", CompareMethod.Binary) > 0 Then
                    subTxtClear = subTxtClear.Replace(subTxtClear.Substring(InStr(subTxtClear.ToLower, "[", CompareMethod.Binary) - 1, 4), loopPreFixValue)
                End If
                'searchString wird immer kürzer (neu definiert)
                Dim hasData As Boolean = True
                Dim alreadyHasContent As Boolean = False
                If nextSubCounter Then
                    ' posInCicData results are used as 1-based positions. searchString is cut to
                    ' start at the current entry, for example "p1.2." when subParagraphCounter is
                    ' 2. alreadyHasContent is set when no entry for the next number follows.
                    If posInCicData(searchString.ToLower, subTxtClear.ToLower & subParagraphCounter & ".", 0) > 0 Then
                        searchString = searchString.Substring(posInCicData(searchString.ToLower, subTxtClear.ToLower & subParagraphCounter & ".", 0) - 1)
                        hasData = True
                        If posInCicData(searchString.ToLower, subTxtClear.ToLower & (subParagraphCounter + 1) & ".", 0) = 0 Then
                            alreadyHasContent = True
                        End If
                    Else
                        hasData = False
                    End If
                Else
                    ' The unnumbered key is searched with a trailing dot, so "p1" is looked for as
                    ' "p1.".
                    If posInCicData(searchString.ToLower, subTxtClear.ToLower & "." & "", 0) > 0 Then
                        searchString = searchString.Substring(posInCicData(searchString.ToLower, subTxtClear.ToLower & "." & "", 0) - 1)
                        hasData = True
                        If posInCicData(searchString.ToLower, subTxtClear.ToLower & (subParagraphCounter + 1) & ".", 0) = 0 Then
                            alreadyHasContent = True
                        End If
                    Else
                        hasData = False
                    End If
                End If

                parSubCounter = 0
                Dim parFrom = 0
                'Schleife für alle Paragraphen in mainloop
                If InStr(ClearValue(parItem.Range.Text, True, False).ToLower(), vfk.ToLower(), CompareMethod.Binary) > 1 Then
                    parFrom = InStr(parItem.Range.Text.ToLower(), vfk.ToLower(), CompareMethod.Binary) - 1
                End If
                ' From the second entry on, the text before the marker in the first paragraph is
                ' removed, and the offset is no longer needed.
                If subParagraphCounter > 1 And parFrom > 0 Then
                    Dim firstVal As String = ClearValue(parItem.Range.Text.Substring(0, parFrom), True, False)
                    ReplaceRuns(parItem, firstVal, "", True)
                    parFrom = 0
                End If
                ReplaceRuns(parItem, vfk, "", True)
                'Zuweisung neuen Suchpfades, um alle Paragraphen in subloop zu bekommen
                If nextSubCounter Then
                    loopPreFixValue = subTxtClear & subParagraphCounter & "."
                    startPreFixValue = loopPreFixValue
                Else
                    loopPreFixValue = subTxtClear & "."
                    startPreFixValue = loopPreFixValue
                End If
                'jetzt alle Paragraphen abarbeiten
                'alle Paragraphen in subloop abarbeiten
                While parSubCounter < parSubCollection.Count
                    ' parFrom applies only to the first node of the block.
                    If parSubCounter > 0 Then
                        parFrom = 0
                    End If
                    ' The three passes run in sequence on the same paragraph with the narrowed
                    ' searchString. Only the last pass has its fourth argument set to True.
                    If hasData Then
                        'clear subloopkeys
                        ManipulateParagraph(doc1, parItem, searchString, False, True, "", False, False)

                        'replace subloop values
                        ManipulateParagraph(doc1, parItem, searchString, False, False, "", False, False)

                        'replace main loop values
                        ManipulateParagraph(doc1, parItem, searchString, True, False, "", False, False)
                        ' On the block's last node, each remaining "{ß}" is removed, once per
                        ' occurrence counted by CharCount, and then the paragraph is cleared.
                        If parSubCounter = parSubCollection.Count - 1 Then
                            'remove paragrafen, bei denen keine subvelder gefüllt sind nach suche
                            For i As Integer = 0 To CInt(CharCount(parItem.Range.Text, "{ß}", False)) - 1
                                ReplaceRuns(parItem, "{ß}", "", True)
                            Next
                            ClearParagraph(doc1, parItem)
                        End If

                        If alreadyHasContent Then
                            'remove it if paragraph has previously been mapped (multilines string for example)
                            ClearParagraph(doc1, parItem)
                        End If
                        parSubCounter += 1
                        ' Walking by NextSibling assumes the block's nodes are consecutive
                        ' siblings.
                        parItem = parItem.NextSibling
                    Else
                        If parSubCounter = parSubCollection.Count - 1 Then
                            ' Removes from parFrom through the first "{ß}". The length is its
                            ' 1-based position plus 2. Example: "abc{ß}x" with parFrom 0 gives
                            ' InStr 4 and length 6, which is "abc{ß}".
                            Dim r = parItem.Range.Text.Substring(parFrom, InStr(parItem.Range.Text.Substring(parFrom).ToLower, "{ß}", CompareMethod.Binary) + 2)
                            ReplaceRuns(parItem, r, "", True)
                            For i As Integer = 0 To CInt(CharCount(parItem.Range.Text, "{ß}", False)) - 1
                                ReplaceRuns(parItem, "{ß}", "", True)
                            Next
                        Else
                            ' Non-empty remaining text is removed using the plain-text export.
                            ' When the range text does not contain that export, the export's last
                            ' two characters are left out of what is removed.
                            If ClearValue(parItem.Range.Text.Substring(parFrom), True, False) <> "" Then
                                If InStr(parItem.Range.Text.Substring(parFrom).ToLower, parItem.ToString(SaveFormat.Text).Substring(parFrom).ToLower, CompareMethod.Binary) = 0 Then
                                    ReplaceRuns(parItem, parItem.ToString(SaveFormat.Text).Substring(parFrom, Len(parItem.ToString(SaveFormat.Text).Substring(parFrom)) - 2), "", True)
                                Else
                                    ReplaceRuns(parItem, parItem.ToString(SaveFormat.Text).Substring(parFrom), "", True)
                                End If
                            End If
                        End If
                        ' Every node without data is cleared and skipped.
                        ClearParagraph(doc1, parItem)
                        parSubCounter += 1
                        parItem = parItem.NextSibling
                    End If
                End While
                'cursor auf query wieder zurücksetzen
                If nextSubCounter Then
                    ' If an entry for the next number exists, the block list is reset, the counter
                    ' advances and searchString is cut to that entry. The next pass then
                    ' re-collects the block from parItem. Otherwise the loop stops.
                    If posInCicData(searchString.ToLower, subTxtClear.ToLower & (subParagraphCounter + 1) & ".", 0) > 0 Then
                        'wenn noch daten vorhanden
                        'die alte queryBlock clearen
                        parSubCollection.Clear()
                        parSubCounter = 0
                        'nächste subQuery dazunehmen
                        subParagraphCounter += 1
                        'Suchstring wird kürzer
                        searchString = searchString.Substring(posInCicData(searchString.ToLower, subTxtClear.ToLower & subParagraphCounter & ".", 0) - 1)
                        loopPreFixValue = subTxtClear & subParagraphCounter & "."
                        startPreFixValue = loopPreFixValue
                    Else
                        'sonst ist der loop zu ende
                        hasNext = False
                    End If
                Else
                    ' An unnumbered key always runs a single pass.
                    hasNext = False
                End If
                subCnt += 1
            Loop
            'Liste mit den Paragraf löschen
            parSubCounter = 0
            ' Starting at parItem, walks as many nodes as parSubCollection holds, blanking
            ' paragraphs and marking tables. If there is no next sibling, it stays on the last
            ' node.
            While parSubCounter < parSubCollection.Count
                If parItem.NodeType = NodeType.Paragraph Then
                    RemoveParagraph(doc1, parItem, False, False)
                ElseIf parItem.NodeType = NodeType.Table Then
                    RemoveTable(doc1, parItem)
                End If
                If Not parItem.NextSibling Is Nothing Then
                    parItem = parItem.NextSibling
                End If

                parSubCounter += 1
            End While
            parSubCounter = 0

            ' The collection and the counter are reset, so the next call starts from an empty
            ' block.
            parSubCollection.Clear()

            Return parItem

        Catch ex As Exception
            ' Any failure is recorded on the document flag rather than rethrown.
            docHasErrors = True
            Return parItem
        End Try
    End Function
End Class
