' Expands template loop blocks in an Aspose.Words document: it copies a run of paragraphs or
' tables once per data record, or copies a table row once per matching key, and fills each copy
' from a text data string. CollectForParParagraphs walks sibling nodes recursively and tracks how
' deeply "{ßfk" openers and "{ß}" closers nest to find where a block ends. DoFor reads an optional
' "{$do" tag through SetDo, fills one copy of the block for each "wll_rectop" record, then deletes
' the original block. DoForParTable finds row keys in the data through posInCicData and
' findPosInCicData. All of them share class-level flags such as loopPreFixValue, doParameter,
' workingOnForKey and docHasErrors, so they assume one expansion runs at a time.
Imports System.IO
Imports Aspose.Words
Imports Aspose.Words.Tables


Partial Public Class docMerger
    Implements IDisposable


    ''' <summary>
    ''' Recursively gathers a loop block that starts at node, adding a deep clone of each paragraph
    ''' or table to parCollection and, when addParagraphs is set, inserting another clone before
    ''' startNode. forParCounter carries the open-minus-close depth from one sibling to the next.
    ''' The recursion stops at the node that brings the depth back to zero. Results build up in the
    ''' caller's list, so the return values of the inner calls are ignored.
    ''' </summary>
    Public Function CollectForParParagraphs(node As Node, parCollection As List(Of Node), Optional startNode As Node = Nothing, Optional forParCounter As Integer = 0, Optional addParagraphs As Boolean = True, Optional isSubCounter As Boolean = False, Optional mainParagraphCounter As Integer = 0) As List(Of Node)

        Try

            Dim sNode As Node

            sNode = Nothing

            ' Any other node type leaves sNode Nothing, so nothing is collected and the walk stops
            ' at that sibling.
            If node.NodeType = NodeType.Paragraph Or node.NodeType = NodeType.Table Then
                sNode = node
            End If

            ' startNode is fixed on the first call and passed down unchanged, so every copy lands
            ' just before the original block. Each insert goes after the copies made before it,
            ' which keeps the block order.
            If startNode Is Nothing Then
                startNode = sNode
            End If

            If sNode IsNot Nothing Then

                If sNode.NodeType = NodeType.Paragraph Then
                    ' A paragraph holding a manual line break marks the document as faulty and
                    ' ends the walk without adding that paragraph.
                    If InStr(sNode.Range.Text, ControlChar.LineBreak) > 0 Then
                        docHasErrors = True
                        Return parCollection
                    End If
                End If


                Dim forParOpen As Integer
                Dim forParClose As Integer
                forParOpen = 0
                forParClose = 0
                If sNode.NodeType = NodeType.Paragraph Then
                    ' Table nodes keep both counts at zero, so a table is always treated as plain
                    ' content inside the block.
                    forParOpen = CharCount(sNode.Range.Text, "{ßfk", False)
                    forParClose = CharCount(sNode.Range.Text, "{ß}", False)
                End If
                ' Example: A has "{ßfk" (depth 1), B has no marker (still 1), C has "{ß}" (depth
                ' 0). A and B recurse, and C goes to the closing branch and stops.
                forParCounter = forParCounter + (forParOpen - forParClose)

                If forParOpen = 0 And forParClose = 0 Then

                    ' Paragraph without any counters, so add. 
                    If addParagraphs = True Then
                        startNode.ParentNode.InsertBefore(sNode.Clone(True), startNode)
                    End If


                    '  Add to the current collection
                    parCollection.Add(sNode.Clone(True))

                    If sNode.NextSibling IsNot Nothing Then
                        ' Inner calls always pass 0 for mainParagraphCounter, so only the first
                        ' call's value can trigger shape stripping.
                        CollectForParParagraphs(sNode.NextSibling, parCollection, startNode, forParCounter, addParagraphs, isSubCounter, 0)
                    End If

                ElseIf forParOpen = forParClose And forParCounter = 0 Then

                    ' End of loop
                    If addParagraphs = True Then
                        startNode.ParentNode.InsertBefore(sNode.Clone(True), startNode)
                    End If
                    parCollection.Add(sNode.Clone(True))

                ElseIf forParOpen > forParClose Then

                    ' More loops opened than closed in this paragraph.
                    If isSubCounter = True Then

                        ' sub count loop
                        If addParagraphs = True Then
                            startNode.ParentNode.InsertBefore(sNode.Clone(True), startNode)
                        End If
                        parCollection.Add(sNode.Clone(True))

                        If sNode.NextSibling IsNot Nothing Then
                            CollectForParParagraphs(sNode.NextSibling, parCollection, startNode, forParCounter, addParagraphs, isSubCounter, 0)
                        End If

                    Else

                        ' main count loop
                        If addParagraphs = True Then
                            Dim newPar As Node = sNode.Clone(True)
                            ' Shapes that are direct children are stripped only from the copy
                            ' inserted into the document when mainParagraphCounter is above 1. The
                            ' clone added to parCollection keeps them.
                            If mainParagraphCounter > 1 And newPar.NodeType = NodeType.Paragraph Then
                                For Each n As Node In CType(newPar, Paragraph).ChildNodes.ToArray()
                                    If n.NodeType = NodeType.Shape Then
                                        n.Remove()
                                    End If
                                Next
                            End If

                            startNode.ParentNode.InsertBefore(newPar, startNode)
                        End If
                        parCollection.Add(sNode.Clone(True))

                        If sNode.NextSibling IsNot Nothing Then
                            CollectForParParagraphs(sNode.NextSibling, parCollection, startNode, forParCounter, addParagraphs, isSubCounter, 0)
                        End If

                    End If


                ElseIf forParCounter <= 0 Then

                    ' End of loop inside the paragraph

                    If isSubCounter = True Then

                        ' End of sub ForPar
                        If addParagraphs = True Then
                            startNode.ParentNode.InsertBefore(sNode.Clone(True), startNode)
                        End If
                        parCollection.Add(sNode.Clone(True))

                        ' Returning here ends the recursion for a nested loop without looking at
                        ' later siblings.
                        Return parCollection

                    Else

                        If addParagraphs = True Then
                            Try
                                ' The +3 skips the three-character "{ß}", leaving whatever text
                                ' follows the last closer. If there is no closer, LastIndexOf
                                ' gives -1 and the whole text is taken.
                                Dim txt As String = sNode.Range.Text.Substring(sNode.Range.Text.LastIndexOf("{ß}") + 3)
                                If ClearValue(txt, True, False) = "" Then
                                    startNode.ParentNode.InsertBefore(sNode.Clone(True), startNode)
                                Else
                                    Dim cNode As Node = sNode.Clone(True)
                                    ' Text after the closer is removed from the copy, so it
                                    ' appears once after the original block and not in every
                                    ' repetition.
                                    cNode.Range.Replace(ClearValue(txt, False, False), "", getReplaceOptions())
                                    startNode.ParentNode.InsertBefore(cNode, startNode)
                                End If
                            Catch ex As Exception
                                ' If the trailing text cannot be cut out, the paragraph is copied
                                ' unchanged so the block stays complete.
                                startNode.ParentNode.InsertBefore(sNode.Clone(True), startNode)
                            End Try

                        End If
                        parCollection.Add(sNode.Clone(True))

                        Return parCollection

                    End If

                Else


                    ' Still inside an open loop

                    If isSubCounter = True Then

                        ' Sub ForPar continues

                        If addParagraphs = True Then
                            startNode.ParentNode.InsertBefore(sNode.Clone(True), startNode)
                        End If
                        parCollection.Add(sNode.Clone(True))

                        If sNode.NextSibling IsNot Nothing Then
                            CollectForParParagraphs(sNode.NextSibling, parCollection, startNode, forParCounter, addParagraphs, isSubCounter, 0)
                        End If

                    Else

                        ' Ordinary paragraph end;

                        If addParagraphs = True Then
                            startNode.ParentNode.InsertBefore(sNode.Clone(True), startNode)
                        End If
                        parCollection.Add(sNode.Clone(True))

                        If sNode.NextSibling IsNot Nothing Then
                            CollectForParParagraphs(sNode.NextSibling, parCollection, startNode, forParCounter, addParagraphs, isSubCounter, 0)
                        End If

                    End If

                End If

            End If

            Return parCollection

        Catch ex As Exception
            ' Any exception marks the document as faulty and returns whatever was collected so
            ' far.
            docHasErrors = True
            Return parCollection
        End Try

    End Function

    ''' <summary>
    ''' Parses a "{$do name:value;...}" tag into the shared doParameter and doParameterValue fields,
    ''' then deletes the tag from the paragraph. Example: for the text "{$do x:abc;}", posOfDo=1,
    ''' posOfParameterStart=6, posOfMiddle=6 and posOfParameterClose=10, so doParameter="x" and
    ''' "abc" is passed to GetDataValue.
    ''' </summary>
    Public Function SetDo(ByVal doc1 As Document, ByVal docParagraph As Paragraph, strCicData As String) As Paragraph

        Try

            Dim posOfDo As Integer
            Dim posOfDoClose As Integer
            Dim posOfMiddle As Integer
            Dim posOfParameterStart As Integer
            Dim posOfParameterMiddle As Integer
            Dim posOfParameterClose As Integer

            posOfDo = InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{$do")
            ' Position of "}" counted from just after "{", less one. In the example this gives 11,
            ' and the removal length posOfDoClose-posOfDo+2 becomes 12, the full tag.
            posOfDoClose = InStr(docParagraph.ToString(SaveFormat.Text).Substring(posOfDo).ToLower, "}") + posOfDo - 1
            ' Skips "{$do" and one separator character, landing on the first character of the
            ' parameter name.
            posOfParameterStart = posOfDo + 5
            posOfMiddle = InStr(docParagraph.ToString(SaveFormat.Text).Substring(posOfParameterStart).ToLower, ":") + posOfParameterStart - 1

            posOfParameterMiddle = posOfMiddle + 1
            posOfParameterClose = InStr(docParagraph.ToString(SaveFormat.Text).Substring(posOfDo).ToLower, ";") + posOfDo - 1

            ' The name is the text from posOfParameterStart up to, but not including, the first
            ' ":" after it.
            doParameter = Trim(docParagraph.ToString(SaveFormat.Text).Substring(posOfParameterStart - 1, posOfMiddle - posOfParameterStart + 1))
            doParameterValue = GetDataValue(Trim(docParagraph.ToString(SaveFormat.Text).Substring(posOfParameterMiddle, posOfParameterClose - posOfParameterMiddle)), strCicData, 1, 1, False)

            ' The whole tag, from "{" through "}", is removed across runs, leaving the rest of the
            ' paragraph in place.
            ReplaceRuns(docParagraph, docParagraph.ToString(SaveFormat.Text).Substring(posOfDo - 1, posOfDoClose - posOfDo + 2), "", True)

            Return docParagraph


        Catch ex As Exception
            docHasErrors = True
            Return docParagraph
        End Try

    End Function

    ''' <summary>
    ''' Repeats the block that starts at docParagraph once per "wll_rectop" record in the data,
    ''' filling each copy with that record's data. It then removes the original block and returns
    ''' the node after it.
    ''' </summary>
    Public Function DoFor(ByVal doc1 As Document, ByVal docParagraph As Node, ByVal strCicData As String, Optional ByVal strItem As String = "") As Paragraph
        Try

            If InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{$do") > 0 Then
                SetDo(doc1, docParagraph, strCicData)
            ElseIf docParagraph.PreviousSibling.NodeType = NodeType.Paragraph Then
                If InStr(docParagraph.PreviousSibling.ToString(SaveFormat.Text).ToLower, "$do") > 0 Then
                    SetDo(doc1, docParagraph.PreviousSibling, strCicData)
                End If
            End If


            ' In tandem mode the data is read again from strPathCicData, replacing the string the
            ' caller passed in. The FileShare.ReadWrite setting allows the file to stay open
            ' elsewhere.
            If workingOnTandem = True Then
                setWorkingOnTandem = True
                Dim ms As New System.IO.FileStream(strPathCicData, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                Using sr As New System.IO.StreamReader(ms)
                    strCicData = sr.ReadToEnd
                End Using
            End If

            Dim forParCollection As New List(Of Paragraph)
            Dim forPar1Collection As New List(Of Paragraph)
            Dim subCounter As Integer
            Dim listCounter As Integer
            Dim totalListCounter As Integer
            Dim strStartPreFix As String
            ' The number of "wll_rectop" occurrences sets how many copies of the block are made.
            totalListCounter = CharCount(strCicData, "wll_rectop", False)
            workingOnForKey = True
            strStartPreFix = ""

            Dim preFixPar As Paragraph


            If totalListCounter > 0 Then
                Dim preTextPos As Integer = 0
                ' Text before the first "{ß" is kept as a prefix that should appear only once,
                ' before the first copy.
                preTextPos = InStr(docParagraph.ToString(SaveFormat.Text), "{ß")
                If preTextPos > 1 Then
                    strStartPreFix = docParagraph.ToString(SaveFormat.Text).Substring(0, preTextPos - 1)
                End If
                ReplaceRuns(docParagraph, "{ßfi,x}", "", True)

            End If

            For listCounter = 1 To totalListCounter


                CollectForParagraphs(docParagraph, forParCollection, Nothing, True)

                ' InStr is 1-based but is used as a 0-based index, so the slice starts one
                ' character into this record's marker. If the marker is missing, InStr gives 0 and
                ' the whole data string is used.
                Dim loopCicData As String = strCicData.Substring(InStr(strCicData.ToLower, "wll_rectop( '" & listCounter & "' )"))


                preFixPar = docParagraph
                ' Steps back one paragraph sibling per collected node to reach the first copy just
                ' inserted before docParagraph. A non-paragraph sibling stops the backward step
                ' but still uses up a count.
                Do While subCounter < forParCollection.Count

                    If preFixPar.PreviousSibling.NodeType = NodeType.Paragraph Then
                        preFixPar = preFixPar.PreviousSibling
                    End If
                    subCounter = subCounter + 1

                Loop
                subCounter = 0

                Try
                    ' In tandem mode with more than one record, an empty paragraph holding one
                    ' empty run is placed before the first copy. Any failure here is ignored.
                    If setWorkingOnTandem = True And globalRectopCounter > 1 And listCounter = 1 Then
                        preFixPar.ParentNode.InsertBefore(New Paragraph(doc1), preFixPar)
                        CType(preFixPar.PreviousSibling, Paragraph).Runs.Add(New Run(doc1, ""))
                    End If
                Catch ex As Exception

                End Try

                Dim mainPar As Paragraph = preFixPar

                ' Walks forward over exactly as many siblings as the block has nodes, filling each
                ' one with this record's data.
                Do While subCounter < forParCollection.Count

                    ' Copies after the first record lose the prefix text, so it shows only once.
                    If listCounter > 1 And subCounter = 0 Then
                        If strStartPreFix <> "" Then
                            ReplaceRuns(mainPar, strStartPreFix, "", True)
                        End If
                    Else
                        ' A prefix that holds its own tags is filled from the record numbered
                        ' globalRectopCounter, not from the current record.
                        If strStartPreFix <> "" And InStr(strStartPreFix, "{") > 0 And listCounter = 1 And subCounter = 0 And globalRectopCounter > 1 Then
                            Dim strWithPrefix As String = strCicData.Substring(InStr(strCicData, "wll_rectop( '" & globalRectopCounter & "' )"))
                            ManipulateParagraph(doc1, mainPar, strWithPrefix, False, True, strStartPreFix, False, True)
                        End If
                    End If


                    ManipulateParagraph(doc1, mainPar, loopCicData, False, True, "", False, False)


                    Dim workingOnRemoveRow As Boolean = False
                    ' The copy is marked for row removal when, after the first fill, the paragraph
                    ' holds nothing but the prefix.
                    If ClearValue(mainPar.ToString(SaveFormat.Text), True, False) = ClearValue(strStartPreFix, True, False) And strStartPreFix <> "" And listCounter = 1 And subCounter = 0 Then
                        workingOnRemoveRow = True
                    End If

                    ManipulateParagraph(doc1, mainPar, loopCicData, False, False, "", False, False)
                    ManipulateParagraph(doc1, mainPar, loopCicData, True, False, "", False, False)
                    If workingOnRemoveRow Then

                        Dim lastPar As String = mainPar.ToString(SaveFormat.Text)
                        ' Each pass strips "[|RL|]". The loop stops once a pass leaves the text
                        ' unchanged, so it cannot spin forever.
                        Do While InStr(mainPar.ToString(SaveFormat.Text), "[|RL|]") > 0
                            ReplaceRuns(mainPar, "[|RL|]", "", True)
                            If mainPar.ToString(SaveFormat.Text) = lastPar Then Exit Do
                            lastPar = mainPar.ToString(SaveFormat.Text)
                        Loop

                        Dim removeDoIfInstructions As Boolean = False
                        ' workingOnDoIfRemove is cleared for the extra fill below and set again
                        ' afterwards if it had been set.
                        If workingOnDoIfRemove Then
                            removeDoIfInstructions = True
                        End If

                        workingOnDoIfRemove = False
                        ManipulateParagraph(doc1, mainPar, loopCicData, False, False, "", False, False)

                        If removeDoIfInstructions = True Then
                            workingOnDoIfRemove = True
                        End If


                    End If

                    ' Only the last node of the block holds the closing marker handling.
                    If subCounter = forParCollection.Count - 1 Then


                        ' The last record removes only the "{ß}" markers.
                        If listCounter = totalListCounter Then
                            ReplaceRuns(mainPar, "{ß}", "", True)
                            ClearParagraph(doc1, mainPar)
                        Else
                            ' Earlier records remove everything from the first "{ß}" on, so text
                            ' after the closer appears only under the last copy.
                            Dim texter As String = mainPar.ToString(SaveFormat.Text).Substring(InStr(mainPar.ToString(SaveFormat.Text), "{ß}") - 1)
                            ReplaceRuns(mainPar, ClearValue(texter, True, False), "", True)
                            ClearParagraph(doc1, mainPar)
                        End If

                        If setWorkingOnTandem = True And listCounter = globalRectopCounter And globalRectopCounter > 1 Then
                            ClearParagraph(doc1, mainPar)
                        End If

                    End If


                    ' NextSibling is a Node and is assigned to a Paragraph, so a table in the
                    ' block is converted implicitly here.
                    mainPar = mainPar.NextSibling
                    subCounter = subCounter + 1


                Loop

                ' The last record's list is kept so its count gives the size of the original block
                ' that is removed below.
                If listCounter <> totalListCounter Then
                    forParCollection.Clear()
                End If
                subCounter = 0

            Next listCounter

            ' With no records, the block is measured without inserting copies, so it can still be
            ' removed.
            If forParCollection.Count = 0 Then
                CollectForParagraphs(docParagraph, forParCollection, Nothing, False)
            End If

            ' Removes the original template block node by node, starting at docParagraph and
            ' moving one sibling per collected node.
            Do While subCounter < forParCollection.Count

                If docParagraph.NodeType = NodeType.Paragraph Then
                    RemoveParagraph(doc1, CType(docParagraph, Paragraph), False, False)
                ElseIf docParagraph.NodeType = NodeType.Table Then
                    RemoveTable(doc1, CType(docParagraph, Table))
                End If

                docParagraph = docParagraph.NextSibling
                subCounter = subCounter + 1

            Loop
            forParCollection.Clear()

            ' Shared loop state is reset so the next tag starts clean.
            workingOnForKey = False
            doParameter = ""
            doParameterValue = ""
            If workingOnTandem = True Then
                setWorkingOnTandem = False
            End If

            Return docParagraph

        Catch ex As Exception
            docHasErrors = True
            Return docParagraph
        End Try
    End Function

    ''' <summary>
    ''' Repeats startRow once per matching key in strCicData, up to 1000 rows, filling each copy
    ''' with data from its key onward. When loopPreFixValue is already set on entry, the call is
    ''' treated as nested inside an outer loop, and the outer prefix is restored at the end.
    ''' </summary>
    Public Function DoForParTable(ByVal doc1 As Document, ByVal docTable As Table, ByVal startRow As Row, ByVal strCicData As String, Optional ByVal strItem As String = "") As Table

        Try

            workingOnForParKey = True


            Dim subCounterIsUsed As Boolean = False

            If loopPreFixValue <> "" Then
                subCounterIsUsed = True
            End If

            Dim mainLoopKey As Boolean = True
            Dim firstPar As Paragraph = startRow.Cells(0).Paragraphs(0)
            ' The template is cloned before any filling, so every later copy still holds the tags.
            Dim firstRow As Row = CType(startRow.Clone(True), Row)


            ' Example: a first paragraph "{ßfk,1,orders.*}" gives forPar equal to the whole tag,
            ' fullLoopKeyText "orders.*" and, below, loopKey "orders." with mainLoopKey True.
            Dim firstForPos As Integer = InStr(firstPar.Range.Text.ToLower, "{ßfk") - 1
            Dim firstForPosEnd As Integer = InStr(firstPar.Range.Text.Substring(firstForPos).ToLower, "}")

            Dim forPar As String = firstPar.Range.Text.Substring(firstForPos, firstForPosEnd)
            Dim forParSub As String = forPar.Substring(5, 1)
            Dim fullLoopKeyText As String = Replace(forPar.Substring(7), "}", "")
            Dim loopKey As String = ""

            ' A key ending in ".*" repeats over every suffix from BuildListOfLoopKeys. A key
            ' without it is matched once, as written.
            If InStr(fullLoopKeyText.ToLower, ".*") > 0 Then
                loopKey = Replace(fullLoopKeyText, "*", "")
                mainLoopKey = True

            Else
                loopKey = fullLoopKeyText
                mainLoopKey = False
            End If

            ' In a nested loop, a "[...]" part of the key is replaced by the outer prefix without
            ' its final dot. Example: prefix "orders1." and key "[x].lines." give
            ' "orders1.lines.".
            If loopPreFixValue <> "" Then
                startPreFixValue = loopPreFixValue
                If InStr(loopKey, "[") > 0 And InStr(loopKey, "]") Then

                    Dim startPos As Integer = InStr(loopKey, "[")
                    Dim endPos As Integer = InStr(loopKey, "]")

                    Dim prefixFound As String = loopKey.Substring(startPos - 1, endPos - startPos + 1)

                    Dim replacer As String = loopPreFixValue
                    If Right(replacer, 1) = "." Then
                        replacer = Left(replacer, Len(replacer) - 1)
                    End If

                    loopKey = Replace(loopKey, prefixFound, replacer)
                End If
            End If

            Dim subPos As Integer

            subPos = 1
            Dim loopPosOK As Boolean = True
            Dim nextPosInCicData As String = String.Empty

            Dim loopArrayParts As List(Of String) = BuildListOfLoopKeys(loopKey)

            If mainLoopKey Then
                ' Find the first loop key in the cic data.
                If loopArrayParts.Count >= subPos Then
                    If posInCicData(strCicData.ToLower, loopKey.ToLower & loopArrayParts(subPos - 1), 0) > 0 Then
                        nextPosInCicData = strCicData.Substring(posInCicData(strCicData.ToLower, loopKey.ToLower & loopArrayParts(subPos - 1), 0) - 1)
                        loopPreFixValue = loopKey & loopArrayParts(subPos - 1) & "."
                    Else
                        loopPosOK = False
                        ' If no key is found, the template row is removed and no rows are
                        ' produced.
                        startRow.Remove()
                    End If
                Else
                    loopPosOK = False
                    startRow.Remove()
                End If

            Else
                ' A non-wildcard key never reaches the continuation check below, so it yields at
                ' most one row.
                If posInCicData(strCicData.ToLower, loopKey.ToLower, 0) > 0 Then
                    nextPosInCicData = strCicData.Substring(posInCicData(strCicData.ToLower, loopKey.ToLower, 0) - 1)
                    loopPreFixValue = loopKey & "."
                Else
                    loopPosOK = False
                    startRow.Remove()
                End If
            End If

            Dim catchJammed As Integer

            Dim rowCounter As Integer
            rowCounter = 1

            catchJammed = 0
            ' catchJammed caps the loop at 1000 rows.
            Do While loopPosOK = True And catchJammed < 1000

                Dim neWRow As Row
                ' When the template is the first row, copies go directly after it by index.
                ' Otherwise copies go after the template row's own index.
                If startRow.IsFirstRow = True Then
                    If rowCounter > 1 Then
                        ' When the template is the first row, the first pass fills startRow itself
                        ' at index 0, and pass n inserts at index n-1. Example: with the template
                        ' at index 2 in the other branch, pass 2 inserts at 3 and pass 3 at 4.
                        docTable.Rows.Insert(rowCounter - 1, firstRow.Clone(True))
                    End If
                    neWRow = docTable.Rows(rowCounter - 1)
                Else
                    If rowCounter > 1 Then
                        docTable.Rows.Insert(docTable.Rows.IndexOf(startRow) + rowCounter - 1, firstRow.Clone(True))
                    End If
                    neWRow = docTable.Rows(docTable.Rows.IndexOf(startRow) + rowCounter - 1)
                End If

                Dim cellCount As Integer = 0
                For Each ce As Cell In neWRow.Cells
                    If cellCount = 0 Then
                        ' The loop tag is removed only from the first paragraph of the first cell,
                        ' where it was found.
                        ReplaceRuns(ce.Paragraphs(0), forPar, "", True)
                    End If

                    For Each par As Paragraph In ce.Paragraphs
                        Dim dontReplaceLineFeed As Boolean
                        dontReplaceLineFeed = False
                        ' Paragraphs holding "{\" or "{}" keep their "[|RL|]" markers unchanged.
                        If InStr(par.ToString(SaveFormat.Text).ToUpper, "{\") > 0 Or InStr(par.ToString(SaveFormat.Text).ToUpper, "{}") > 0 Then
                            dontReplaceLineFeed = True
                        End If


                        ' The same data slice is used for all three fill passes. It starts at this
                        ' row's key, so later fields resolve to this row.
                        ManipulateParagraph(doc1, par, nextPosInCicData, False, True, "", False, False)
                        ManipulateParagraph(doc1, par, nextPosInCicData, False, False, "", False, False)

                        ManipulateParagraph(doc1, par, nextPosInCicData, True, False, "", False, False)

                        If dontReplaceLineFeed = False Then
                            ' Markers are renamed to "[|RLC|]", at most once per marker counted,
                            ' and renaming stops early if a pass changes nothing.
                            If InStr(par.ToString(SaveFormat.Text).ToUpper, "[|RL|]") > 0 Then
                                Dim fRun As Integer = 0
                                Dim lastPar As String = par.ToString(SaveFormat.Text)
                                Do While fRun < CharCount(par.ToString(SaveFormat.Text).ToUpper, "[|RL|]", False)
                                    ReplaceRuns(par, "[|RL|]", "[|RLC|]", True)
                                    fRun = fRun + 1
                                    If par.ToString(SaveFormat.Text) = lastPar Then Exit Do
                                    lastPar = par.ToString(SaveFormat.Text)
                                Loop
                            End If
                        End If
                    Next

                    ' Closing "{ß}" markers are removed only in the last cell, with the same
                    ' no-change guard.
                    If cellCount = neWRow.Cells.Count - 1 Then
                        For Each par As Paragraph In ce.Paragraphs
                            Dim fRun As Integer = 0
                            Dim lastPar As String = par.ToString(SaveFormat.Text)
                            Do While fRun < CharCount(par.Range.Text, "{ß}", False)
                                ReplaceRuns(par, "{ß}", "", True)
                                fRun = fRun + 1
                                If par.ToString(SaveFormat.Text) = lastPar Then Exit Do
                                lastPar = par.ToString(SaveFormat.Text)
                            Loop
                        Next
                    End If
                    cellCount = cellCount + 1
                Next

                ' Check next loop key in cic data to see if there is more.

                If mainLoopKey = True And loopArrayParts.Count >= subPos + 1 Then
                    ' The next key is searched only in the data after the current key, so each row
                    ' moves forward through the data.
                    If posInCicData(nextPosInCicData.ToLower, loopKey.ToLower & loopArrayParts(subPos), 0) > 0 Then
                        subPos = subPos + 1
                        nextPosInCicData = nextPosInCicData.Substring(posInCicData(nextPosInCicData.ToLower, loopKey.ToLower & loopArrayParts(subPos - 1), 0) - 1)
                        loopPreFixValue = loopKey & loopArrayParts(subPos - 1) & "."
                    Else
                        loopPosOK = False
                    End If
                Else
                    loopPosOK = False
                End If
                rowCounter = rowCounter + 1
                catchJammed = catchJammed + 1
            Loop

            ' A top-level loop clears all shared loop state. A nested loop puts back the outer
            ' prefix saved at entry.
            If subCounterIsUsed = False Then
                parCounter = 0
                parSubCounter = 0
                subPos = 0
                loopPreFixValue = ""
                workingOnForParKey = False
            Else
                loopPreFixValue = startPreFixValue
            End If

            Return docTable
        Catch ex As Exception
            docHasErrors = True
            Return docTable
        End Try

    End Function

    ''' <summary>
    ''' Returns the 1-based position of findValue as found by findPosInCicData, or 0 when that
    ''' position no longer has the value at or after it.
    ''' </summary>
    Public Function posInCicData(ByVal strCiCData As String, ByVal findValue As String, Optional ByVal prevStartPos As Integer = 0) As Integer

        ' Need to determine what part of the cic data string to look for the data. 
        ' One loop can run until another finished..
        ' Can not find same key before.. 


        Dim startPos As Integer
        startPos = findPosInCicData(strCiCData, findValue, 0)
        If startPos > 0 Then
            ' The value must still occur in the data from the found position onward, or the result
            ' is 0.
            If InStr(strCiCData.ToLower.Substring(startPos - 1), findValue.ToLower) <= 0 Then
                startPos = 0
            End If
        End If

        Return startPos

    End Function

    ''' <summary>
    ''' Searches case-insensitively for findValue and returns its 1-based position in the original
    ''' string, skipping matches that come directly after a ".". It returns 0 when nothing is found.
    ''' A value at position 1 has no preceding character and is accepted.
    ''' </summary>
    Public Function findPosInCicData(ByVal strCiCData As String, ByVal findValue As String, Optional ByVal prevStartPos As Integer = 0) As Integer

        Dim startPos As Integer
        startPos = 0
        If InStr(strCiCData.ToLower, findValue.ToLower) > 0 Then
            If InStr(strCiCData.ToLower, findValue.ToLower) > 1 Then
                ' A dotted match at position p sends the search to the text from index p+15,
                ' passing p+15 as an offset. A match at q there is reported as p+15+q, its
                ' position in the full string.
                If strCiCData.ToLower.Substring(InStr(strCiCData.ToLower, findValue.ToLower) - 2, 1) = "." Then
                    startPos = findPosInCicData(strCiCData.ToLower.Substring(InStr(strCiCData.ToLower, findValue.ToLower) + 15), findValue.ToLower, InStr(strCiCData.ToLower, findValue.ToLower) + 15)
                    If startPos > 0 Then startPos = startPos + prevStartPos
                Else
                    ' A match not preceded by a dot is returned with the offset from any enclosing
                    ' call added.
                    startPos = InStr(strCiCData.ToLower, findValue.ToLower) + prevStartPos
                End If
            Else
                If prevStartPos > 0 Then
                    startPos = InStr(strCiCData.ToLower, findValue.ToLower) + prevStartPos
                Else
                    startPos = InStr(strCiCData.ToLower, findValue.ToLower) + prevStartPos
                End If

            End If
        Else
            If prevStartPos > 0 Then
                startPos = 0
            Else
                startPos = 0
            End If

        End If

        Return startPos

    End Function

End Class
