' Expands a repeating-block template in an Aspose.Words document, marked by an opening "{ßfk…}"
' tag and closing "{ß}" tags, against the flat data string strCicData. DoForPar reads the key
' prefix from the tag, finds it in the data and collects the loop body with
' CollectForParParagraphs. A first pass makes one copy per sub-key, either as sibling nodes or,
' for a balanced single-paragraph body, as runs appended to one paragraph. A second pass walks
' those copies and fills them through ManipulateParagraph, ManipulateTable and DoForParSub while
' moving the data position forward. "[|S|]" and "[|E|]" marker paragraphs bracket the region so
' the template and the markers can be removed afterwards, or the whole region dropped on error,
' and tags with more than two commas are handled one group per recursive call.
Imports Aspose.Words.Tables
Imports Aspose.Words
Imports GarretecSoftware.Syncing
Imports GarretecSoftware.Classes
Imports Aspose.Words.Bidi
Imports GarretecSoftware
Imports GarretecSoftware.Extensions

Partial Public Class docMerger
    Implements IDisposable

    ''' <summary>
    ''' Returns docParagraph, which clean-up may have moved forward, or back to an earlier loop tag,
    ''' so callers get the node where processing ended. strItem is never read here; it is only
    ''' passed to some recursive calls. workingOnMultipleIdentifiers is dropped unless the tag is a
    ''' multi-comma list, and workingInLine starts inline mode. Any exception is caught at the end:
    ''' the marker-bounded region is removed and docHasErrors is set instead of the exception
    ''' propagating.
    ''' </summary>
    Public Function DoForPar(ByVal doc1 As Aspose.Words.Document, ByVal docParagraph As Aspose.Words.Node, ByVal strCicData As String, Optional ByVal strItem As String = "", Optional ByVal workingOnMultipleIdentifiers As Boolean = False, Optional ByVal workingInLine As Boolean = False) As Aspose.Words.Node

        ' Drives the forward walks after each DoForParSub call; it goes False when a paragraph
        ' that still holds a "{ß" tag is reached, or on any exception.
        Dim nextEl As Boolean = True

        ' True when the opening tag holds more than two commas; that mode handles one identifier
        ' group and then recurses with the rest.
        Dim workingOnxING As Boolean = False
        Dim strKeyPreFix As String = ""

        ' In multi-comma mode this first holds the full original tag, then the tag without the key
        ' prefix and its comma; that shorter tag is written back before each recursion.
        Dim strResult As String = ""
        ' Gates both passes; it is cleared when the key is missing from the data or no further
        ' sub-key follows, and set True again between the passes.
        Dim enumerateOverParagraphs As Boolean = True

        ' Cursor of the second pass; the start-marker searches after it walk backwards from here,
        ' so it has to stay in the same sibling chain as the markers.
        Dim startParLoop As Node = Nothing
        ' Local copy of workingInLine; inline passes set it True and clean-up reads it, and it
        ' decides whether the backward sibling walks run.
        Dim workingInLineNow As Boolean = workingInLine

        Try

            Dim strError As String = ""
            ' Plain-text snapshot taken before any change; the last inline clean-up branch removes
            ' the paragraph only if its text still equals this snapshot.
            Dim docParagraphText As String = docParagraph.ToString(SaveFormat.Text)
            'Stellt sicher, dass der Schleifenkey verarbeitet wird
            workingOnForParKey = True
            ' True when a copy's ClearValue text is exactly the concrete opening tag, so that
            ' paragraph still counts as analysed; it is cleared from the third body node on.
            Dim breakLoop2 As Boolean = False
            Dim enumerateOverParagraphsHasForParElement As Boolean = True
            'Zählt die Anzahl der Absätze, die wiederholt werden
            Dim parCount As Integer = 0
            ' Set during the inline second pass once only one "{ßfk" remains, marking the last
            ' copy, whose own closing "{ß}" is then stripped too.
            Dim OnStartFirstPartFound As Boolean = False

            ' Text after the loop end of a trimmed inline copy; in multi-comma inline clean-up it
            ' is cut from the produced paragraph before recursing.
            Dim removeStartFirstPartText As String = ""
            ' Set when the caller asked for multiple identifiers but this tag has at most two
            ' commas, i.e. the last group; block passes then strip text before the tag and
            ' clean-up leaves inline mode.
            Dim workingOnLoopBodyNotDone As Boolean = False
            ' Running count of "{ß}" tags inside table cells that were expanded cell by cell; it
            ' is subtracted before the nested-loop node count below.
            Dim numberOfTags As Integer = 0


            ' InStr is one-based and gives 0 when absent, so this is the zero-based index of the
            ' first "{ßfk", ignoring case; a missing tag gives -1, the Substring calls below then
            ' throw, and the outer Catch runs the marker clean-up.
            Dim positionOfSearchTags As Integer = InStr(docParagraph.Range.Text.ToLower(), "{ßfk") - 1
            Dim secondCicTagInNewParPos As Integer = 0
            Dim secondCicTagInNewParText As String = ""


            ' The span from the tag start to its first "}" is checked for commas: a tag with four
            ' identifiers has three commas, exceeds 2 and enters multi-comma mode, which keeps the
            ' whole tag text in strResult.
            If CharCount((docParagraph.Range.Text.Substring(positionOfSearchTags, InStr(docParagraph.Range.Text.Substring(positionOfSearchTags).ToLower(), "}"))), ",", False) > 2L Then
                workingOnxING = True
                secondCicTagInNewParPos = InStr(docParagraph.Range.Text.Substring(positionOfSearchTags).ToLower(), "}")
                strResult = docParagraph.Range.Text.Substring(positionOfSearchTags, secondCicTagInNewParPos)
            Else
                workingOnxING = False
                ' A recursive call made for the last identifier group arrives here with at most
                ' two commas; the request is recorded in workingOnLoopBodyNotDone and the flag
                ' itself is dropped.
                If workingOnMultipleIdentifiers = True Then
                    workingOnLoopBodyNotDone = True
                End If
                workingOnMultipleIdentifiers = False
            End If

            If workingOnxING = True Then
                ' In multi-comma mode the tag is cut where IndexOfOccurence finds the third comma
                ' and closed with "}", so only the first group is handled in this call; otherwise
                ' the tag ends at its first "}".
                secondCicTagInNewParPos = IndexOfOccurence(docParagraph.Range.Text.Substring(positionOfSearchTags), ",", 3)
            Else
                secondCicTagInNewParPos = InStr(docParagraph.Range.Text.Substring(positionOfSearchTags).ToLower(), "}")
            End If

            If workingOnxING = True Then
                secondCicTagInNewParText = docParagraph.Range.Text.Substring(positionOfSearchTags, secondCicTagInNewParPos) & "}"
            Else
                secondCicTagInNewParText = docParagraph.Range.Text.Substring(positionOfSearchTags, secondCicTagInNewParPos)
            End If
            ' Both branches take the tag from index 7 with every "}" removed, skipping "{ßfk" and
            ' the three characters after it whatever sits at index 5; "{ßfk" + "xyz" + "order.*}"
            ' yields "order.*".
            If secondCicTagInNewParText.Substring(5, 1) = ":" Then
                strKeyPreFix = Replace(secondCicTagInNewParText.Substring(7), "}", "")

            Else
                strKeyPreFix = Replace(secondCicTagInNewParText.Substring(7), "}", "")
            End If

            Dim strKeyMainPart As String = ""
            Try
                ' When another "{ßfk" follows the first closing "{ß}", the paragraph from that tag
                ' on is kept; a non-empty value later starts a further DoForPar call for that next
                ' loop in inline mode. Index errors leave it empty.
                If InStr(docParagraph.Range.Text.Substring(InStr(docParagraph.Range.Text.Substring(positionOfSearchTags), "{ß}") + positionOfSearchTags), "{ßfk") > 0 Then

                    Dim loopLevelWithIndentation = docParagraph.Range.Text.Substring(InStr(docParagraph.Range.Text.Substring(positionOfSearchTags), "{ß}") + positionOfSearchTags - 1 + InStr(docParagraph.Range.Text.Substring(InStr(docParagraph.Range.Text.Substring(positionOfSearchTags), "{ß}") + positionOfSearchTags), "{ßfk"))
                    strKeyMainPart = loopLevelWithIndentation

                End If
            Catch ex As Exception
                strKeyMainPart = ""
            End Try


            If workingOnxING = True Then
                ' The full multi-comma tag in the paragraph is swapped for its shortened
                ' first-group form; strResult then loses the key prefix and its comma and keeps
                ' the remaining identifiers for the next recursion.
                ReplaceRuns(docParagraph, strResult, secondCicTagInNewParText, True)
                strResult = Replace(strResult, strKeyPreFix & ",", "")
            End If

            Dim startCusXingkey As String = ""

            ' ".*" marks an enumerated key: the star is dropped, so "order.*" becomes "order.",
            ' and each loopKeys entry is appended in turn; without it a single pass uses the
            ' prefix plus ".".
            If InStr(strKeyPreFix.ToLower(), ".*") > 0 Then
                startCusXingkey = Replace(strKeyPreFix, "*", "")
                enumerateOverParagraphsHasForParElement = True
            Else
                startCusXingkey = strKeyPreFix
                enumerateOverParagraphsHasForParElement = False
            End If

            ' One-based index into loopKeys of the sub-key being processed; it also equals the
            ' number of copies made so far, which sizes the backward walk to the first copy.
            Dim actPartOfInsertedText As Integer = 1

            Dim startCusXing As String = ""
            ' Filled by CollectForParParagraphs; its Count is used throughout as the number of
            ' nodes in one loop body.
            Dim lastParIfxING As New List(Of Node)
            Dim lastParIfxINGByStrItemComplete As New List(Of Node)
            ' Node reached by walking back from docParagraph; in inline mode it is the paragraph
            ' the copies are appended to.
            Dim lastActNodeDone As Node = Nothing

            'wenn der Key mit Stern gekennzeichnet ist, wird die while Schleife durchlaufen bis der Suchbaum ergibt, dass eine forPar Schleife nicht vorliegt. Ohne Stern, wird nur ein Durchlauf gestartet
            Dim loopKeys As List(Of String) = BuildListOfLoopKeys(startCusXingkey)

            ' posInCicData gives a one-based position, since the data is cut at that value minus
            ' 1, and 0 means absent, which leads to the linking-field handling. A starred key
            ' needs both a first loop key and data for the key, that loop key and ".".
            If enumerateOverParagraphsHasForParElement = True Then
                If loopKeys.Count >= actPartOfInsertedText Then
                    If posInCicData(strCicData.ToLower(), (startCusXingkey.ToLower() & loopKeys(actPartOfInsertedText - 1) & "."), 0) > 0 Then
                        ' Each later sub-key search runs inside this tail of the data, so sub-keys
                        ' must appear in the data in loopKeys order, or the pass ends early.
                        startCusXing = strCicData.Substring(posInCicData(strCicData.ToLower(), (startCusXingkey.ToLower() & loopKeys(actPartOfInsertedText - 1) & "."), 0) - 1)
                        ' These shared fields hold the current concrete prefix (key, loop key and
                        ' "."), e.g. "order." plus the first loop key plus ".", for the methods
                        ' called while filling.
                        loopPreFixValue = startCusXingkey & loopKeys(actPartOfInsertedText - 1) & "."
                        startPreFixValue = loopPreFixValue
                    Else
                        'wenn kein Loopkey da ist, liegt LingkingField vor
                        Me.CollectForParParagraphs(docParagraph, lastParIfxING, Nothing, 0, False, False, 0)
                        ' One collected body node with at least one "{ß}" and an even number of
                        ' "{ß" openings switches to inline mode; "{ß" also matches "{ßfk" and
                        ' "{ß}", so "{ßfk…}x{ß}" counts 2 openings and 1 closing.
                        If ((lastParIfxING.Count = 1) And (CharCount(docParagraph.Range.Text, "{ß}", False) > 0L) And (CharCount(docParagraph.Range.Text, "{ß", False) Mod 2L) = 0L) Then
                            handleDoForParByAddRuns = True
                        End If
                        ' In multi-comma mode a group without data produces nothing: the remaining
                        ' identifiers are put back in place of the shortened tag and the next
                        ' group is tried by recursion.
                        If (workingOnxING And (strResult <> "")) Then
                            ReplaceRuns(docParagraph, secondCicTagInNewParText, strResult, True)
                            DoForPar(doc1, docParagraph, strCicData, strItem, workingOnMultipleIdentifiers, workingInLine)
                            Return docParagraph
                        End If
                        ' With no data neither pass runs; only the clean-up after the passes acts
                        ' on the template.
                        enumerateOverParagraphs = False
                    End If
                Else
                    ' A starred key for which BuildListOfLoopKeys returned no entry is treated
                    ' like a key missing from the data.
                    Me.CollectForParParagraphs(docParagraph, lastParIfxING, Nothing, 0, False, False, 0)
                    If ((lastParIfxING.Count = 1) And (CharCount(docParagraph.Range.Text, "{ß}", False) > 0L) And (CharCount(docParagraph.Range.Text, "{ß", False) Mod 2L) = 0L) Then
                        handleDoForParByAddRuns = True
                    End If
                    If (workingOnxING And (strResult <> "")) Then
                        ReplaceRuns(docParagraph, secondCicTagInNewParText, strResult, True)
                        DoForPar(doc1, docParagraph, strCicData, strItem, workingOnMultipleIdentifiers, workingInLine)
                        Return docParagraph
                    End If
                    enumerateOverParagraphs = False
                End If
            Else
                'beim einfachen forPar-Key kein Suchbaum wird angelegt
                If posInCicData(strCicData.ToLower(), (startCusXingkey.ToLower() & "."), 0) > 0 Then
                    ' For a plain key the data is positioned at key plus "." and exactly one pass
                    ' is made, since the advance steps need a starred key.
                    startCusXing = strCicData.Substring(posInCicData(strCicData.ToLower(), (startCusXingkey.ToLower() & "."), 0) - 1)
                    loopPreFixValue = startCusXingkey & "."
                    startPreFixValue = loopPreFixValue

                Else
                    'wenn kein KeyPreFix ist, liegt LinkingField vor
                    Me.CollectForParParagraphs(docParagraph, lastParIfxING, Nothing, 0, False, False, 0)
                    If ((lastParIfxING.Count = 1) And (CharCount(docParagraph.Range.Text, "{ß}", False) > 0L) And (CharCount(docParagraph.Range.Text, "{ß", False) Mod 2L) = 0L) Then
                        handleDoForParByAddRuns = True
                    End If
                    If (workingOnxING And (strResult <> "")) Then
                        ReplaceRuns(docParagraph, secondCicTagInNewParText, strResult, True)
                        DoForPar(doc1, docParagraph, strCicData, strItem, workingOnMultipleIdentifiers, workingInLine)
                        Return docParagraph
                    End If
                    enumerateOverParagraphs = False
                End If
            End If


            '*****forPar-Loop***** (beliebige Anzahl ineinander geschachtelter forPars) Alle forPar durchlaufen.
            If ((enumerateOverParagraphs = True)) Then

                Dim lastParIfxINGByStrItemCompleteAddedToloopBody As New List(Of Node)
                Dim firstPar As Aspose.Words.Paragraph = Nothing

                'prevents crash when loopkey starts with {ßif
                If docParagraph.NodeType = NodeType.Paragraph Then
                    ' A deep clone keeps an unchanged source that each inline pass copies from, so
                    ' edits made to the document do not leak into later copies; for a node that is
                    ' not a paragraph it stays Nothing.
                    firstPar = CType(CType(docParagraph, Paragraph).Clone(True), Paragraph)
                End If

                ' A leading form feed (page break) is cut from the first run of the clone, so
                ' inline copies built from it do not carry it.
                If ((firstPar IsNot Nothing) AndAlso (firstPar.NodeType = NodeType.Paragraph) AndAlso (Left(firstPar.Range.Text, 1) = vbFormFeed)) Then
                    firstPar.Runs(0).Text = firstPar.Runs(0).Text.Substring(1)
                End If

                Dim counterOfloops As Integer = 0
                ' The first pass is capped at 1000 iterations by counterOfloops; the second pass
                ' tests the same counter.
                While ((enumerateOverParagraphs = True) And (counterOfloops < 1000))

                    counterOfloops = counterOfloops + 1

                    ' Each pass starts from a fresh clone of the unchanged source, not from the
                    ' previous copy.
                    Dim actPar As Aspose.Words.Paragraph = If(firstPar Is Nothing, Nothing, CType(firstPar.Clone(True), Paragraph))
                    'Zählt, die Anzahl der Schleifendurchläufe für boVorherigerDoForKey
                    parCount = parCount + 1

                    'Wenn zwei {ßfors} hintereinander stehen und ein {ßif}{{ß}} in diese Schleifen und nur die innere Schleife den Key hat und die äussere den $ / SCAN.ELEMENT, wird der gespeicherte Absatz in den aktuellen kopiert
                    If ((handleDoForParByAddRuns = True) And (parCount > 1)) Then

                        'Nodes, the loop is based on are deleted
                        Dim posBeginnStartFor As Integer = 0
                        Dim posEndStartFor As Integer = 0
                        ' Length taken before any trimming; the trailing cut below is applied only
                        ' when the computed end lies inside it.
                        Dim lengthOfText As Integer = actPar.Range.Text.Length

                        'attention if actPar contains only {ßfk... and not {ßfk...}
                        posBeginnStartFor = InStr(actPar.Range.Text.ToLower(), "{ßfk") - 1

                        ' With no further "{ßfk", posEndStartFor is one past the start of the last
                        ' "{ß}", so posEndStartFor + 2 is the first character after it (last "{ß}"
                        ' at 30 gives 31 and a cut from 33). Otherwise the same arithmetic lands
                        ' exactly on the next "{ßfk".
                        If actPar.Range.Text.Substring(posBeginnStartFor + 1).IndexOf("{ßfk") = -1 Then
                            'wenn actPar nur eine Schleifen beinhaltet
                            posEndStartFor = (actPar.Range.Text.LastIndexOf("{ß}")) + 1
                        Else
                            posEndStartFor = (posBeginnStartFor + actPar.Range.Text.Substring(posBeginnStartFor + 1).IndexOf("{ßfk")) - 1

                        End If

                        ' Only text standing before the tag is removed, so the copy begins with
                        ' the loop itself.
                        If posBeginnStartFor > 0 Then
                            If (ClearValue(actPar.Range.Text.Substring(0, posBeginnStartFor), False, False) <> "") Then
                                'Wenn vor dem {ßfos} Text oder Returns sind, werden die gelöscht
                                ReplaceRuns(actPar, CType(ClearValue(actPar.Range.Text.Substring(0, posBeginnStartFor), False, False), String), "", True)
                            End If
                        End If

                        If (posEndStartFor > 0 And posEndStartFor < lengthOfText) Then
                            ' posBeginnStartFor is subtracted because the leading text was just
                            ' removed, shifting the loop end left by that many characters.
                            removeStartFirstPartText = CType(ClearValue(actPar.Range.Text.Substring((posEndStartFor + 2 - posBeginnStartFor)), False, False), String)
                            ' Trailing text is cut only when the data holds the next sub-key, i.e.
                            ' another copy will follow this one.
                            If ((loopKeys.Count >= (actPartOfInsertedText + 1)) AndAlso (posInCicData(startCusXing.ToLower(), startCusXingkey.ToLower() & loopKeys(actPartOfInsertedText) & ".", 0) > 0) AndAlso (ClearValue(actPar.Range.Text.Substring((posEndStartFor + 2 - posBeginnStartFor)), False, False) <> "")) Then
                                'Wenn hinter dem {ßfoe} Text oder Returns sind, aber eine verschachtelte forPar Schleife vorliegt.
                                ReplaceRuns(actPar, CType(ClearValue(actPar.Range.Text.Substring((posEndStartFor + 2 - posBeginnStartFor)), False, False), String), "", False)
                            End If
                        End If

                        ' The trimmed copy's children are cloned into a list and appended to
                        ' lastActNodeDone after the walk below.
                        For Each childNode As Node In actPar.ChildNodes
                            lastParIfxINGByStrItemCompleteAddedToloopBody.Add(childNode.Clone(True))
                        Next

                        Me.CollectForParParagraphs(docParagraph, lastParIfxING, Nothing, 0, False, False, 0)

                    Else


                        ' Inline passes collect without a sub-key number; block passes pass the
                        ' flag and the current sub-key index.
                        If workingInLineNow = True Then
                            Me.CollectForParParagraphs(docParagraph, lastParIfxING, Nothing, 0, False, False, 0)
                        Else
                            Me.CollectForParParagraphs(docParagraph, lastParIfxING, Nothing, 0, True, False, actPartOfInsertedText)
                        End If


                    End If

                    lastActNodeDone = docParagraph

                    If workingInLineNow = False Then
                        ' Only paragraph and table siblings advance the count. parCounter is a
                        ' shared field, so it keeps its value across passes and is reset only when
                        ' the next sub-key is taken.
                        While parCounter < lastParIfxING.Count
                            If ((lastActNodeDone.PreviousSibling.NodeType = NodeType.Paragraph) Or (lastActNodeDone.PreviousSibling.NodeType = NodeType.Table)) Then
                                lastActNodeDone = lastActNodeDone.PreviousSibling
                                parCounter = parCounter + 1
                            End If

                        End While
                    End If


                    ' On the first pass, a single balanced body node switches to inline mode; the
                    ' walked node must be a paragraph because it is cast to one when copies are
                    ' appended.
                    If (parCount = 1) And (lastParIfxING.Count = 1) And (CharCount(docParagraph.Range.Text, "{ß}", False) > 0L) And (CharCount(docParagraph.Range.Text, "{ß", False) Mod 2L) = 0L And (lastActNodeDone.NodeType = NodeType.Paragraph) Then

                        handleDoForParByAddRuns = True

                        Dim nextStartPos = 1
                        ' The number of "{ßif" between the loop tag and the first "{ß}" picks the
                        ' closing tag of the loop: in "{ßfk…}{ßif…}x{ß}y{ß}" one "{ßif" is found,
                        ' so the second "{ß}" is taken.
                        Dim ifCicTagCount As Integer = CharCount(docParagraph.Range.Text.Substring(docParagraph.Range.Text.IndexOf("{ßfk"), (docParagraph.Range.Text.IndexOf("{ß}") + 3 - docParagraph.Range.Text.IndexOf("{ßfk"))), "{ßif", False)
                        Dim posNextIfCicTags As Integer = IndexOfOccurence(docParagraph.Range.Text, "{ß}", nextStartPos + ifCicTagCount)

                        'Es wird der Aktuelle CicTag aus dem aktuellen Absatz entfernt, der den nächsten CicTag in den vorligenden Absatz kopiert
                        'der gespeicherte Absatz {ßif}cic{ß}{Rückgabewert}{ß}{ß}  {ßfoe}{ßed}   EndSearchTags = PosNextStartSearchTags
                        '                                        (StartSearchTags = actParPosStartTags + Startpos)---für Berechnung der EndePos von PosNextStartSearchTags
                        If strResult <> "" Then
                            Dim docPar1 As String = docParagraph.Range.Text.Substring(0, (posNextIfCicTags + 3))
                            Dim docPar2 As String = docParagraph.Range.Text.Substring((posNextIfCicTags + 3))
                            Dim docPar3 As String = Replace((docParagraph.Range.Text.Substring(docParagraph.Range.Text.IndexOf("{ßfk"), (posNextIfCicTags - docParagraph.Range.Text.IndexOf("{ßfk") + 3))), secondCicTagInNewParText, strResult)
                            Dim docPar As String = docPar1 & docPar3 & docPar2
                            docPar = CType(ClearValue(docPar, False, False), String)

                            ReplaceRuns(docParagraph, CType(ClearValue(docParagraph.Range.Text, False, False), String), docPar, True)
                        End If
                        Dim startPosSearchTags As Integer = 0
                        Dim endPosSearchTags As Integer = 0
                        startPosSearchTags = InStr(lastActNodeDone.Range.Text.ToLower(), "{ßfk") - 1

                        If lastActNodeDone.Range.Text.Substring(startPosSearchTags + 1).IndexOf("{ßfk") = -1 Then
                            endPosSearchTags = posNextIfCicTags + 1
                        Else
                            endPosSearchTags = (startPosSearchTags + lastActNodeDone.Range.Text.Substring(startPosSearchTags + 1).IndexOf("{ßfk")) - 1
                        End If

                        ' Text after the loop end is cut when another copy will follow (next
                        ' sub-key in the data) or in multi-comma mode, so trailing template text
                        ' is not repeated between copies.
                        If ((endPosSearchTags > 0) And (endPosSearchTags < lastActNodeDone.Range.Text.Length)) AndAlso (loopKeys.Count >= actPartOfInsertedText + 1) AndAlso ((posInCicData(startCusXing.ToLower(), startCusXingkey.ToLower() & loopKeys(actPartOfInsertedText) & ".", 0) > 0) Or workingOnxING) AndAlso (ClearValue(actPar.Range.Text.Substring(endPosSearchTags + 2), False, False) <> "") Then
                            'chirurgischer Schnitt
                            ReplaceRuns(lastActNodeDone, CType(ClearValue(lastActNodeDone.Range.Text.Substring(endPosSearchTags + 2), False, False), String), "", False)
                        End If

                    End If


                    ' Copies are appended as runs to the same paragraph, with a single space added
                    ' when the paragraph does not already end in one.
                    If handleDoForParByAddRuns = True Then
                        Dim lastActNodeDoneAsPar As Paragraph = CType(lastActNodeDone, Paragraph)
                        If (Right(CType(ClearValue(lastActNodeDoneAsPar.Range.Text, False, False), String), 1) <> " ") Then
                            Dim whiteSpace = New Run(doc1, " ")
                            lastActNodeDoneAsPar.Runs.Add(whiteSpace)
                        End If

                        For Each addNode As Node In lastParIfxINGByStrItemCompleteAddedToloopBody
                            lastActNodeDoneAsPar.Runs.Add(addNode)
                        Next
                        lastParIfxINGByStrItemCompleteAddedToloopBody.Clear()
                        lastActNodeDone = lastActNodeDoneAsPar
                    End If

                    ' The starred prefix in the copy is renamed to the concrete one, e.g.
                    ' "order.*" to "order." plus the current loop key, so each copy addresses its
                    ' own data.
                    If enumerateOverParagraphsHasForParElement Then
                        ReplaceRuns(CType(lastActNodeDone, Paragraph), strKeyPreFix, startCusXingkey & loopKeys(actPartOfInsertedText - 1), True)
                    End If

                    ' The next sub-key is taken only if the data after the current position
                    ' contains it; the body list and parCounter are then reset for a fresh
                    ' collection.
                    If ((enumerateOverParagraphsHasForParElement = True) And (loopKeys.Count >= (actPartOfInsertedText + 1))) Then
                        'zu überprüfen, ob erster Loop ohne Punkt vorliegt. Wenn nicht, wird der loop nicht durchgelaufen

                        If posInCicData(startCusXing.ToLower(), (startCusXingkey.ToLower() & loopKeys(actPartOfInsertedText) & "."), 0) > 0 Then
                            actPartOfInsertedText = actPartOfInsertedText + 1
                            startCusXing = startCusXing.Substring(posInCicData(startCusXing.ToLower(), startCusXingkey.ToLower() & loopKeys((actPartOfInsertedText - 1)) & ".", 0) - 1)

                            loopPreFixValue = startCusXingkey & loopKeys(actPartOfInsertedText - 1) & "."
                            startPreFixValue = loopPreFixValue
                            lastParIfxING.Clear()
                            parCounter = 0
                        Else
                            enumerateOverParagraphs = False
                        End If
                    Else
                        enumerateOverParagraphs = False
                    End If
                End While

                ' Both passes are controlled by the same flag, so it is set again before the
                ' second pass.
                enumerateOverParagraphs = True

                lastActNodeDone = docParagraph
                parCounter = 0

                ' Outside multi-identifier mode, an "[|E|]" marker paragraph is inserted after the
                ' last template body node, counted Count - 1 siblings forward from docParagraph.
                If ((workingOnMultipleIdentifiers = False) And (workingOnxING = False)) Then
                    Dim lastParIfxNode As Node = lastActNodeDone
                    For i As Integer = 1 To lastParIfxING.Count - 1
                        lastParIfxNode = lastParIfxNode.NextSibling
                    Next

                    lastParIfxNode.ParentNode.InsertAfter(New Aspose.Words.Paragraph(doc1), lastParIfxNode)
                    CType(lastParIfxNode.NextSibling, Paragraph).Runs.Add(New Run(doc1, "[|E|]"))

                End If

                ' The walk back finds the first copy: block mode goes back body size times sub-key
                ' count, e.g. 2 body nodes and 3 sub-keys step back 6 paragraphs or tables.
                If workingInLineNow = False Then
                    If handleDoForParByAddRuns = True Then
                        While parCounter < lastParIfxING.Count
                            If ((lastActNodeDone.PreviousSibling.NodeType = NodeType.Paragraph) Or (lastActNodeDone.PreviousSibling.NodeType = NodeType.Table)) Then
                                lastActNodeDone = lastActNodeDone.PreviousSibling
                                parCounter = parCounter + 1
                            End If
                        End While
                    Else
                        While parCounter < lastParIfxING.Count * actPartOfInsertedText
                            If ((lastActNodeDone.PreviousSibling.NodeType = NodeType.Paragraph) Or (lastActNodeDone.PreviousSibling.NodeType = NodeType.Table)) Then
                                lastActNodeDone = lastActNodeDone.PreviousSibling
                                parCounter = parCounter + 1
                            End If
                        End While

                    End If
                End If

                ' A start marker is added only if the document has no "[|S|]" yet, so nested calls
                ' share the outer marker and the clean-up finds a single start.
                If ((workingInLineNow = False) And (workingOnMultipleIdentifiers = False) And (InStr(doc1.Range.Text, "[|S|]") = 0)) Then
                    lastActNodeDone.ParentNode.InsertBefore(New Aspose.Words.Paragraph(doc1), lastActNodeDone)
                    CType(lastActNodeDone.PreviousSibling, Paragraph).Runs.Add(New Run(doc1, "[|S|]"))

                End If

                ' The data position and sub-key index are rewound to the first sub-key, so the
                ' second pass fills copies in the same order the first pass made them.
                actPartOfInsertedText = 1
                parCounter = 0

                If enumerateOverParagraphsHasForParElement = True Then
                    If posInCicData(strCicData.ToLower(), (startCusXingkey.ToLower() & loopKeys(actPartOfInsertedText - 1) & "."), 0) > 0 Then
                        startCusXing = strCicData.Substring(posInCicData(strCicData.ToLower(), (startCusXingkey.ToLower() & loopKeys(actPartOfInsertedText - 1) & "."), 0) - 1)
                        loopPreFixValue = startCusXingkey & loopKeys(actPartOfInsertedText - 1) & "."
                        startPreFixValue = loopPreFixValue
                    End If
                Else
                    If posInCicData(strCicData.ToLower(), (startCusXingkey.ToLower() & "."), 0) > 0 Then
                        startCusXing = strCicData.Substring(posInCicData(strCicData.ToLower(), (startCusXingkey.ToLower() & "."), 0) - 1)
                        loopPreFixValue = startCusXingkey & "."
                        startPreFixValue = loopPreFixValue
                    End If
                End If

                ' The second pass starts at the node the backward walk reached, i.e. the first
                ' copy.
                startParLoop = lastActNodeDone

                Dim getAnSecondChildNodeList As Boolean = False
                Dim refreshLoopPos As Integer = 0

                While ((enumerateOverParagraphs = True) And (counterOfloops < 1000))

                    ' The star in the shortened tag is replaced by the current loop key to get the
                    ' concrete tag text written into that copy.
                    If ((ClearValue(startParLoop.Range.Text, True, False) = Replace(secondCicTagInNewParText, "*", loopKeys(actPartOfInsertedText - 1)))) Then
                        breakLoop2 = True
                    Else
                        breakLoop2 = False
                    End If

                    ' Shared flag that is True during block passes and False during inline passes.
                    canDetectForParKeyInPar = True

                    If handleDoForParByAddRuns = True Then
                        canDetectForParKeyInPar = False
                        'startpositions for deleting the nodes
                        Dim positionLoopStart As Integer = 0
                        Dim positionLoopEnd As Integer = 0

                        ' In inline mode each pass handles the first remaining "{ßfk" in the
                        ' paragraph; when no second "{ßfk" follows, this is the last copy and its
                        ' end is the loop's closing "{ß}".
                        positionLoopStart = InStr(startParLoop.Range.Text.ToLower(), "{ßfk") - 1

                        Dim nextStartPos = 1
                        Dim ifCicTagCount As Integer = CharCount(startParLoop.Range.Text.Substring(startParLoop.Range.Text.IndexOf("{ßfk"), (startParLoop.Range.Text.IndexOf("{ß}") + 3 - startParLoop.Range.Text.IndexOf("{ßfk"))), "{ßif", False)
                        Dim posNextIfCicTags As Integer = IndexOfOccurence(startParLoop.Range.Text, "{ß}", nextStartPos + ifCicTagCount)


                        If startParLoop.Range.Text.Substring(positionLoopStart + 1).IndexOf("{ßfk") = -1 Then
                            positionLoopEnd = posNextIfCicTags + 1
                            OnStartFirstPartFound = True
                        Else
                            positionLoopEnd = positionLoopStart + (startParLoop.Range.Text.Substring(positionLoopStart + 1).IndexOf("{ßfk")) - 2
                        End If

                        ' The span runs from the loop tag through two characters past
                        ' positionLoopEnd; the concrete tag is then removed from it.
                        Dim firstLoopCorrectedicTag = startParLoop.Range.Text.Substring(positionLoopStart, (positionLoopEnd - positionLoopStart + 2))
                        Dim firstLoopCorrectedText = Replace(firstLoopCorrectedicTag, Replace(secondCicTagInNewParText, "*", loopKeys(actPartOfInsertedText - 1)), "")

                        ' Closing tags of copies before the last are shared with later copies, so
                        ' two "{ß}" shrink to one, or all "{ß}" in the span are dropped; the last
                        ' copy is tidied afterwards.
                        If Not OnStartFirstPartFound Then
                            'it deletes the end tags only of the firstloop, not of the rest of the loops, if the end tags were shared over more than one paragraph
                            If CharCount(firstLoopCorrectedText, "{ß}", False) = 2L Then

                                firstLoopCorrectedText = Replace(firstLoopCorrectedText, "{ß}{ß}", "{ß}")
                            Else
                                'if not cropt the endtag of the firstpart
                                firstLoopCorrectedText = Replace(firstLoopCorrectedText, "{ß}", "")
                            End If

                        End If

                        'deletes the {ßif...}{{ß} -tag of the the analyzed loop
                        ReplaceRuns(startParLoop, firstLoopCorrectedicTag, firstLoopCorrectedText, True)

                        ' ManipulateParagraph runs three times in this fixed order, with flag
                        ' pairs (False,True), (False,False) and (True,False), against the data
                        ' positioned at the current sub-key; the block branch uses the same order.
                        ManipulateParagraph(doc1, startParLoop, startCusXing, False, True, "", False, False)
                        ManipulateParagraph(doc1, startParLoop, startCusXing, False, False, "", False, False)
                        ManipulateParagraph(doc1, startParLoop, startCusXing, True, False, "", False, False)

                        If OnStartFirstPartFound = True Then
                            ReplaceRuns(startParLoop, "{ß}", "", True)

                        End If

                        ' Markers are removed one ReplaceRuns call at a time; the loop stops once
                        ' the text no longer changes, so it cannot spin.
                        If InStr(startParLoop.Range.Text.ToUpper, "[|RL|]") > 0 Then
                            Dim loop1 As Integer = 0
                            Dim lastParRange = startParLoop.Range.Text
                            While (loop1 < CharCount(startParLoop.Range.Text, "[|RL|]", False))

                                ReplaceRuns(startParLoop, "[|RL|]", "", True)
                                loop1 = loop1 + 1
                                If startParLoop.Range.Text = lastParRange Then
                                    Exit While
                                Else
                                    lastParRange = startParLoop.Range.Text
                                End If

                            End While
                        End If

                        ' Once an inline pass ran, later clean-up treats the paragraph as inline;
                        ' a plain key allows only this one pass.
                        If enumerateOverParagraphsHasForParElement = True Then
                            workingInLineNow = True
                            If ((loopKeys.Count >= (actPartOfInsertedText + 1))) Then
                                'zu überprüfen, ob erster Loop ohne Punkt geren
                                'Wenn der nächste Loop mit Punkt vorliegt wird er durchlaufen. Wenn der nächste Loop alphanum vorliegt, wird der loop nicht durchgelaufen

                                If posInCicData(startCusXing.ToLower(), (startCusXingkey.ToLower() & loopKeys(actPartOfInsertedText) & "."), 0) > 0 Then
                                    actPartOfInsertedText = actPartOfInsertedText + 1
                                    startCusXing = startCusXing.Substring(posInCicData(startCusXing.ToLower(), startCusXingkey.ToLower() & loopKeys((actPartOfInsertedText - 1)) & ".", 0) - 1)
                                    loopPreFixValue = startCusXingkey & loopKeys(actPartOfInsertedText - 1) & "."
                                    startPreFixValue = loopPreFixValue
                                Else
                                    enumerateOverParagraphs = False
                                End If
                            Else
                                enumerateOverParagraphs = False
                            End If

                        Else
                            workingInLineNow = True
                            enumerateOverParagraphs = False
                        End If

                    Else 'kein Einfügen
                        ' In block mode text before the concrete tag is removed from the copy when
                        ' the body was not handled inline before, in multi-identifier mode, or
                        ' after the first sub-key.
                        If (workingOnLoopBodyNotDone = True Or workingOnMultipleIdentifiers = True Or actPartOfInsertedText > 1) And (InStr(startParLoop.Range.Text.ToLower(), Replace(secondCicTagInNewParText, "*", loopKeys(actPartOfInsertedText - 1)).ToLower()) > 1) Then
                            Dim textForParStart As String = startParLoop.Range.Text.Substring(0, InStr(startParLoop.Range.Text.ToLower(), Replace(secondCicTagInNewParText, "*", loopKeys(actPartOfInsertedText - 1)).ToLower()) - 1)
                            ReplaceRuns(startParLoop, textForParStart, "", True)


                        End If

                        ' The concrete opening tag itself is removed from the copy before its
                        ' nodes are filled.
                        ReplaceRuns(startParLoop, Replace(secondCicTagInNewParText, "*", loopKeys(actPartOfInsertedText - 1)), "", True)


                        Dim loopBodyAnalyzed As Boolean = False
                        Dim parToDelete As Integer = 0

                        ' Walks the nodes of one copy; parCounter counts them against the body
                        ' size.
                        While parCounter < lastParIfxING.Count

                            If (parCounter > 1) And (lastParIfxING.Count > 1) Then
                                breakLoop2 = False
                            End If

                            'For Paragraphs
                            If startParLoop.NodeType = NodeType.Paragraph Then


                                If (ClearValue(startParLoop.Range.Text, True, False) <> "" Or breakLoop2) Then
                                    loopBodyAnalyzed = True
                                Else
                                    loopBodyAnalyzed = False

                                End If

                                'muss nach RemoveParagraph kommen, da bei schachtelung der forPars bereits schon der {ßed}-Tag entfernt wurde
                                If parCounter = (lastParIfxING.Count - 1) Then
                                    Dim cropEnd As Integer = 0

                                    ' cropEnd is one-based, so Substring(cropEnd + 2) starts right
                                    ' after that "{ß}": in "ab{ß}cd", InStr gives 3 and
                                    ' Substring(5) is "cd". Up to two further "{ß}" are skipped
                                    ' the same way, reaching at most the third closing tag.
                                    cropEnd = InStr(startParLoop.Range.Text, "{ß}")

                                    If (InStr(startParLoop.Range.Text.Substring(cropEnd + 2), "{ß}") > 0L) Then

                                        cropEnd = cropEnd + 2 + InStr(startParLoop.Range.Text.Substring(cropEnd + 2), "{ß}")
                                        If (InStr(startParLoop.Range.Text.Substring(cropEnd + 2), "{ß}") > 0L) Then
                                            cropEnd = cropEnd + 2 + InStr(startParLoop.Range.Text.Substring(cropEnd + 2), "{ß}")
                                        End If
                                    End If
                                    ' Text after the closing tags is cut from every copy before
                                    ' the last, and from the last one in multi-comma mode.
                                    If ((workingOnxING And (actPartOfInsertedText = parCount)) Or (actPartOfInsertedText < parCount)) AndAlso (ClearValue(startParLoop.Range.Text.Substring(cropEnd + 2), True, False) IsNot Nothing) Then
                                        'bringt die Rumpf auf Einschnitthöhe
                                        ReplaceRuns(startParLoop, CType(ClearValue(startParLoop.Range.Text.Substring(cropEnd + 2), False, False), String), "", True)

                                    End If
                                End If

                                'remove the ifCic{ßif}{{ß} and the {ßifeCic{ßif}{{ß}
                                If InStr(startParLoop.Range.Text, "{ßfk") > 0 Then
                                    ' A "{ßfk" with no "{" before it opens a nested loop: that
                                    ' paragraph is not filled here, but handed to the nested-loop
                                    ' handling through stopWorkingOnForParKey.
                                    If ((InStr(startParLoop.Range.Text, "{") > 0) And (InStr(startParLoop.Range.Text, "{") < InStr(startParLoop.Range.Text, "{ßfk"))) Then
                                        ManipulateParagraph(doc1, startParLoop, startCusXing, False, True, "", False, False)
                                        ManipulateParagraph(doc1, startParLoop, startCusXing, False, False, "", False, False)
                                        ManipulateParagraph(doc1, startParLoop, startCusXing, True, False, "", False, False)
                                    Else

                                        stopWorkingOnForParKey = True
                                    End If
                                Else
                                    ManipulateParagraph(doc1, startParLoop, startCusXing, False, True, "", False, False)
                                    ManipulateParagraph(doc1, startParLoop, startCusXing, False, False, "", False, False)
                                    ManipulateParagraph(doc1, startParLoop, startCusXing, True, False, "", False, False)
                                End If

                                '********For Tables
                            ElseIf startParLoop.NodeType = NodeType.Table Then

                                ' Tables are expanded cell by cell: cells with equal, non-zero
                                ' counts of "{ßfk" and "{ß}" get one DoForParSub call per loop
                                ' tag.
                                loopBodyAnalyzed = False

                                'handle cells of loop
                                For Each tableRow As Aspose.Words.Tables.Row In CType(startParLoop, Table).Rows
                                    For Each tableCell As Aspose.Words.Tables.Cell In tableRow.Cells

                                        If CharCount(tableCell.Range.Text, "{ßfk", False) > 0L And CharCount(tableCell.Range.Text, "{ß}", False) > 0L Then
                                            If CharCount(tableCell.Range.Text, "{ßfk", False) = CharCount(tableCell.Range.Text, "{ß}", False) Then
                                                Dim number2 As Integer = 1
                                                Dim number As Integer = CharCount(tableCell.Range.Text, "{ßfk", False)
                                                Dim k As Integer = 0
                                                numberOfTags = numberOfTags + CharCount(tableCell.Range.Text, "{ß}", False)
                                                'It does not work, when two Loopkeys in different cells of one row
                                                For Each parCell As Paragraph In tableCell.Paragraphs
                                                    ' k is not reset per cell paragraph, so the cell
                                                    ' gets exactly as many DoForParSub calls as it has
                                                    ' loop tags, spread over its paragraphs.
                                                    While (k < number)

                                                        Try

                                                            parCell = DoForParSub(doc1, actPartOfInsertedText, number2, startCusXing, startCusXingkey, parCell, lastParIfxINGByStrItemComplete, enumerateOverParagraphsHasForParElement, loopKeys)
                                                            ' DoForParSub can set docHasErrors; the jump drops
                                                            ' the whole marker-bounded region.
                                                            If docHasErrors Then GoTo HandleDocErrors


                                                            If Not parCell Is Nothing Then
                                                                nextEl = True
                                                                While nextEl = True

                                                                    Try

                                                                        If Not (parCell Is Nothing) Then

                                                                            'clears the area between loop start and loop end, but not the end of the loop
                                                                            ClearParagraph(doc1, parCell)


                                                                            ' After each call the walk moves forward over
                                                                            ' paragraphs holding "[|RL|]" or no "{ß" tag and
                                                                            ' stops at the next tagged paragraph.
                                                                            If InStr(parCell.Range.Text.ToUpper, "[|RL|]") > 0 Then
                                                                                ReplaceRuns(parCell, "[|RL|]", "", True)
                                                                                'muss nach der for-Verarbeitung passieren, da sonst das PAragraph object verloren geht
                                                                                parCell = CType(parCell.NextSibling, Paragraph)
                                                                            ElseIf InStr(parCell.Range.Text.ToLower(), "{ß") = 0 Then
                                                                                parCell = CType(parCell.NextSibling, Paragraph)
                                                                            Else
                                                                                nextEl = False
                                                                            End If

                                                                        Else
                                                                            nextEl = False
                                                                        End If
                                                                    Catch ex As Exception
                                                                        nextEl = False
                                                                    End Try
                                                                End While

                                                            End If
                                                            ' k advances on success and on exception alike, so a
                                                            ' failing call cannot repeat forever.
                                                            k = (k + 1)
                                                        Catch ex As Exception
                                                            k = (k + 1)
                                                        End Try

                                                    End While
                                                Next

                                            End If

                                        End If

                                    Next
                                Next

                                ' Like paragraphs, each table gets three ManipulateTable calls in
                                ' a fixed flag order against the current data position.
                                ManipulateTable(doc1, CType(startParLoop, Table), startCusXing, False, True, False)
                                ManipulateTable(doc1, CType(startParLoop, Table), startCusXing, False, False, False)
                                ManipulateTable(doc1, CType(startParLoop, Table), startCusXing, True, False, False)

                            End If

                            ' Nodes of a nested loop are counted in parToDelete and skipped; the
                            ' flag stays set until a node holding a "{ß}" closes the nested part.
                            If stopWorkingOnForParKey Then
                                parToDelete = parToDelete + 1
                                getAnSecondChildNodeList = True

                                If loopBodyAnalyzed = True Then
                                    ClearParagraph(doc1, CType(startParLoop, Paragraph))
                                End If

                                parCounter = parCounter + 1
                                If InStr(startParLoop.ToString(SaveFormat.Text), "{ß}") > 0 Then
                                    stopWorkingOnForParKey = False
                                End If
                                startParLoop = startParLoop.NextSibling
                            Else
                                ' At the last body node the walk stops without advancing, so the
                                ' closing handling below works on that node.
                                If parCounter = (lastParIfxING.Count - 1) Then
                                    Exit While
                                Else
                                    If loopBodyAnalyzed = True Then ClearParagraph(doc1, CType(startParLoop, Paragraph))
                                    If parToDelete > 0 Then
                                        parToDelete = parToDelete + 1
                                    End If
                                    parCounter = parCounter + 1 'muss nach InStr order b.NextibSeibling kommen, da sonst bei mehreren Absätzen beim nächsten Durchlauf der Absatzzähler parCouter bereits hochgesetzt wurde und der Text nicht in den ersten Absatz kopiert wird
                                    startParLoop = startParLoop.NextSibling
                                End If
                            End If
                        End While 'for alle cic-Tags mit Punkt

                        Dim workingLoop As Integer = 1

                        ' After a nested loop was skipped, the cursor steps back parToDelete nodes
                        ' and then on to the paragraph that opens it with "{ßfk".
                        If getAnSecondChildNodeList = True Then

                            Dim carriageReturn As Integer = 0

                            If parToDelete > 0 Then
                                'back one level
                                For stepBack As Integer = 0 To parToDelete - 1
                                    startParLoop = startParLoop.PreviousSibling
                                Next

                                While InStr(startParLoop.ToString(SaveFormat.Text), "{ßfk") = 0
                                    startParLoop = startParLoop.PreviousSibling
                                End While
                            End If

                            ' carriageReturn is the number of DoForParSub calls: 1 for a
                            ' single-node body, otherwise counted in the walk below.
                            If (lastParIfxING.Count = 1) And getAnSecondChildNodeList Then
                                carriageReturn = 1
                            End If

                            Dim cycledLastActNodeDone As Node = startParLoop
                            Dim numberOfFoundIfTagsPerCarriage As Integer = 0

                            For Each item As Node In lastParIfxING
                                numberOfFoundIfTagsPerCarriage = numberOfFoundIfTagsPerCarriage + CharCount(item.Range.Text, "{ß}", False)
                            Next
                            numberOfFoundIfTagsPerCarriage = numberOfFoundIfTagsPerCarriage - numberOfTags
                            Dim startSearchNext As Boolean = True
                            ' Closing tags in the body, minus those already handled in table
                            ' cells, are counted off node by node until none remain: a node with
                            ' "{ßfk" and one "{ß}" adds a call and leaves 2 of 3, a node with only
                            ' "{ßfk" adds a call, a node with two "{ß}" reaches 0, giving 2 calls.
                            While startSearchNext = True And lastParIfxING.Count > 1
                                Try

                                    If cycledLastActNodeDone.NodeType = NodeType.Paragraph Then
                                        If (InStr(cycledLastActNodeDone.Range.Text.ToLower(), "{ßfk") > 0 And InStr(cycledLastActNodeDone.Range.Text.ToLower(), "{ß}") > 0) Then
                                            numberOfFoundIfTagsPerCarriage = CInt(numberOfFoundIfTagsPerCarriage - CharCount(cycledLastActNodeDone.Range.Text, "{ß}", False))
                                            If InStr(cycledLastActNodeDone.Range.Text.ToLower(), "{ßfk") < InStr(cycledLastActNodeDone.Range.Text.ToLower(), "{ß}") Then
                                                carriageReturn = carriageReturn + 1
                                            Else
                                                carriageReturn = carriageReturn + 1
                                            End If
                                            If numberOfFoundIfTagsPerCarriage = 0 Then
                                                startSearchNext = False
                                            End If
                                        Else
                                            If (InStr(cycledLastActNodeDone.Range.Text.ToLower(), "{ßfk") > 0 And InStr(cycledLastActNodeDone.Range.Text.ToLower(), "{ß}") = 0) Then
                                                carriageReturn = carriageReturn + 1
                                            ElseIf (InStr(cycledLastActNodeDone.Range.Text.ToLower(), "{ßfk") = 0 And InStr(cycledLastActNodeDone.Range.Text.ToLower(), "{ß}") > 0) Then

                                                numberOfFoundIfTagsPerCarriage = CInt(numberOfFoundIfTagsPerCarriage - CharCount(cycledLastActNodeDone.Range.Text, "{ß}", False))
                                                If numberOfFoundIfTagsPerCarriage = 0 Then
                                                    startSearchNext = False
                                                End If
                                            End If

                                        End If
                                    End If

                                    cycledLastActNodeDone = cycledLastActNodeDone.NextSibling
                                Catch
                                    startSearchNext = False
                                End Try
                            End While

                            ' Each call fills one nested loop from the cursor; the walk after it
                            ' skips marker and tag-free paragraphs up to the next tagged
                            ' paragraph.
                            For i As Integer = 0 To carriageReturn - 1

                                startParLoop = DoForParSub(doc1, actPartOfInsertedText, workingLoop, startCusXing, startCusXingkey, startParLoop, lastParIfxINGByStrItemComplete, enumerateOverParagraphsHasForParElement, loopKeys)
                                If docHasErrors Then GoTo HandleDocErrors


                                If Not (startParLoop Is Nothing) Then

                                    nextEl = True
                                    While nextEl = True


                                        Try

                                            'clears the area between loop start and loop end, but not the end of the loop
                                            ClearParagraph(doc1, CType(startParLoop, Paragraph))

                                            ' A paragraph holding only "[|RL|]" loses the marker
                                            ' and is passed over; a mixed one is handled the same
                                            ' way only when no nested loop was skipped.
                                            If ClearValue(startParLoop.ToString(SaveFormat.Text).ToUpper, True, False) = "[|RL|]" Then
                                                ReplaceRuns(CType(startParLoop, Paragraph), "[|RL|]", "", True)
                                                startParLoop = startParLoop.NextSibling
                                            ElseIf InStr(startParLoop.Range.Text.ToUpper, "[|RL|]") > 0 And parToDelete = 0 Then
                                                ReplaceRuns(CType(startParLoop, Paragraph), "[|RL|]", "", True)
                                                startParLoop = startParLoop.NextSibling
                                            ElseIf InStr(startParLoop.Range.Text.ToLower(), "{ß") = 0 Then
                                                startParLoop = startParLoop.NextSibling
                                            Else
                                                nextEl = False
                                            End If

                                        Catch ex As Exception
                                            nextEl = False

                                        End Try
                                    End While


                                End If
                            Next

                        End If


                        'handle rest of loopParagraph

                        If Not (startParLoop Is Nothing) Then
                            nextEl = True
                            While nextEl = True
                                Try

                                    If (startParLoop.NodeType = NodeType.Paragraph) Then
                                        'clears the area between loop start and loop end, but not the end of the loop
                                        ClearParagraph(doc1, CType(startParLoop, Paragraph))
                                        If InStr(startParLoop.Range.Text.ToUpper, "[|RL|]") > 0 Then
                                            startParLoop = startParLoop.NextSibling
                                        ElseIf InStr(startParLoop.Range.Text.ToLower(), "{ß") = 0 And Not workingOnxING Then
                                            startParLoop = startParLoop.NextSibling
                                        Else
                                            nextEl = False
                                        End If
                                    Else
                                        startParLoop = startParLoop.NextSibling
                                    End If

                                Catch ex As Exception
                                    nextEl = False

                                End Try
                            End While

                            Dim RLCount As Integer = 0
                            If (startParLoop.NodeType = NodeType.Paragraph) Then
                                Dim numberOfTags3 As Integer = CharCount(startParLoop.Range.Text, "{ß}", False)
                                ' If the paragraph has at most one more "{ß" opening than "{ß}"
                                ' closings, each of its closing tags is removed, one ReplaceRuns
                                ' call per tag counted before removal.
                                If CharCount(startParLoop.Range.Text, "{ß", False) - CharCount(startParLoop.Range.Text, "{ß}", False) <= 1 Then
                                    While RLCount < numberOfTags3
                                        ReplaceRuns(CType(startParLoop, Paragraph), "{ß}", "", True)
                                        RLCount = RLCount + 1
                                    End While
                                End If
                                ClearParagraph(doc1, CType(startParLoop, Paragraph))
                            End If


                        End If

                        ' Same advance rule as the first pass, so both passes visit the same
                        ' sub-keys in the same order.
                        If enumerateOverParagraphsHasForParElement = True Then

                            If ((loopKeys.Count >= (actPartOfInsertedText + 1))) Then
                                'zu überprüfen, ob erster Loop ohne Punkt geren
                                'Wenn der nächste Loop mit Punkt vorliegt wird er durchlaufen. Wenn der nächste Loop alphanum vorliegt, wird der loop nicht durchgelaufen
                                If posInCicData(startCusXing.ToLower(), (startCusXingkey.ToLower() & loopKeys(actPartOfInsertedText) & "."), 0) > 0 Then
                                    actPartOfInsertedText = actPartOfInsertedText + 1
                                    startCusXing = startCusXing.Substring(posInCicData(startCusXing.ToLower(), startCusXingkey.ToLower() & loopKeys((actPartOfInsertedText - 1)) & ".", 0) - 1)
                                    loopPreFixValue = startCusXingkey & loopKeys(actPartOfInsertedText - 1) & "."
                                    startPreFixValue = loopPreFixValue
                                Else
                                    enumerateOverParagraphs = False
                                End If
                            Else
                                enumerateOverParagraphs = False
                            End If
                        Else
                            enumerateOverParagraphs = False
                        End If

                        workingLoop = 1

                        parCounter = 0

                        ' If the cursor does not hold the next concrete tag, it moves one sibling
                        ' on, to where the next copy should begin.
                        If Not (startParLoop Is Nothing) AndAlso InStr(startParLoop.Range.Text.ToLower(), Replace(secondCicTagInNewParText, "*", loopKeys(actPartOfInsertedText - 1)).ToLower()) <= 0 Then
                            startParLoop = startParLoop.NextSibling
                        End If

                    End If
                    refreshLoopPos = refreshLoopPos + 1

                End While

            End If
            '******************************

            Try
                ' Clean-up walks body-size nodes from docParagraph, i.e. the template itself,
                ' trimming or removing each one.
                While parCounter < lastParIfxING.Count

                    ' In inline mode the "[|E|]" marker may be docParagraph or its next sibling;
                    ' either one is removed, and a missing sibling is ignored.
                    If handleDoForParByAddRuns Then
                        If docParagraph.NodeType = NodeType.Paragraph AndAlso InStr(CStr(ClearValue(docParagraph.Range.Text, True, False)), "[|E|]") > 0 Then
                            If docParagraph.NodeType = NodeType.Paragraph Then
                                RemoveParagraph(doc1, CType(docParagraph, Paragraph), False, False)
                            ElseIf docParagraph.NodeType = NodeType.Table Then
                                RemoveTable(doc1, CType(docParagraph, Table))
                            End If
                        End If
                        Try
                            If docParagraph.NextSibling.NodeType = NodeType.Paragraph AndAlso InStr(CStr(ClearValue(docParagraph.NextSibling.Range.Text, True, False)), "[|E|]") > 0 Then
                                If docParagraph.NextSibling.NodeType = NodeType.Paragraph Then
                                    RemoveParagraph(doc1, CType(docParagraph.NextSibling, Paragraph), False, False)
                                ElseIf docParagraph.NextSibling.NodeType = NodeType.Table Then
                                    RemoveTable(doc1, CType(docParagraph.NextSibling, Table))
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                    Else
                        If (docParagraph.NodeType = NodeType.Paragraph) AndAlso (InStr(CStr(ClearValue(docParagraph.Range.Text, True, False)), "[|E|]") > 0) Then
                            If docParagraph.NodeType = NodeType.Paragraph Then
                                RemoveParagraph(doc1, CType(docParagraph, Paragraph), False, False)
                            ElseIf docParagraph.NodeType = NodeType.Table Then
                                RemoveTable(doc1, CType(docParagraph, Table))
                            End If
                            docParagraph = docParagraph.NextSibling
                        End If
                    End If


                    If (docParagraph.NodeType = NodeType.Paragraph) Then


                        ' In multi-comma mode clean-up hands over to a recursive call for the next
                        ' group and returns at once; the rest of the clean-up below is skipped for
                        ' this call.
                        If workingOnxING = True Then
                            If handleDoForParByAddRuns = True Then
                                If Not (removeStartFirstPartText Is Nothing) And removeStartFirstPartText <> "" Then
                                    ReplaceRuns(CType(lastActNodeDone, Paragraph), removeStartFirstPartText, "", False)
                                End If
                                ' Inline: the text before the second "{ßfk" is replaced by the
                                ' produced paragraph's text plus a space, and that produced
                                ' paragraph is removed, so the remaining group loops in place.
                                Dim newText As String = docParagraph.Range.Text.Substring(0, IndexOfOccurence(docParagraph.Range.Text, "{ßfk", 2))

                                ReplaceRuns(CType(docParagraph, Paragraph), newText, CStr(ClearValue(lastActNodeDone.Range.Text, False, False) & " "), False)
                                lastActNodeDone.Remove()

                                DoForPar(doc1, docParagraph, strCicData,, workingOnxING, True)
                                Return docParagraph
                            Else
                                ReplaceRuns(CType(docParagraph, Paragraph), secondCicTagInNewParText, strResult, True)
                                DoForPar(doc1, docParagraph, strCicData,, workingOnxING, False)
                                Return docParagraph

                            End If
                        Else

                            Dim numberOfTags2 As Integer = 0
                            Dim onCloningHoleLastPartText As String = ""
                            ' In inline mode the tag position is moved one character back, unless
                            ' it is already 0.
                            If (workingInLineNow AndAlso (positionOfSearchTags > 0)) Then
                                positionOfSearchTags = positionOfSearchTags - 1
                            End If
                            If ((workingOnLoopBodyNotDone = True)) Then
                                workingInLineNow = False
                            End If

                            Dim startNextPos = 1
                            Dim ifCicTagCount As Integer = 0
                            Dim endLoopNode = 0
                            Dim onCloningLastPartEndsInNextPart As Boolean = False
                            ' endLoopNode is the loop's closing "{ß}", found by the same "{ßif"
                            ' count as above; if this paragraph has no tag left the lookup throws
                            ' and the paragraph is treated as ending in the next node.
                            Try
                                ifCicTagCount = CInt(CharCount(docParagraph.Range.Text.Substring(docParagraph.Range.Text.IndexOf("{ßfk"), (docParagraph.Range.Text.IndexOf("{ß}") + 3 - docParagraph.Range.Text.IndexOf("{ßfk"))), "{ßif", False))
                                endLoopNode = IndexOfOccurence(docParagraph.Range.Text, "{ß}", startNextPos + ifCicTagCount)
                            Catch
                                onCloningLastPartEndsInNextPart = True
                            End Try

                            If handleDoForParByAddRuns Then
                                ' Inline clean-up picks by tag position (0 or later) and by
                                ' whether the loop span has closing tags and an even "{ß" count: a
                                ' balanced span is cut out, an unbalanced one at the start removes
                                ' the paragraph, and one later in the text removes from the tag to
                                ' the end.
                                If ((positionOfSearchTags = 0) And (CharCount(docParagraph.Range.Text.Substring((positionOfSearchTags + 1), (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) > 0L) And ((CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) Mod 2L) = 0L)) And Not workingInLineNow Then
                                    'forPar
                                    numberOfTags2 = (endLoopNode - positionOfSearchTags + 3)
                                    ' Span length endLoopNode - pos + 3: a tag at 4 and a closing
                                    ' tag at 20 give 19 characters, indices 4 to 22, ending on
                                    ' that tag's "}".
                                    onCloningHoleLastPartText = CType(ClearValue(docParagraph.Range.Text.Substring(positionOfSearchTags, numberOfTags2), False, False), String)
                                    ReplaceRuns(CType(docParagraph, Paragraph), onCloningHoleLastPartText, "", True)

                                ElseIf ((positionOfSearchTags = 0) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) > 0L) And ((CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) Mod 2L) <> 0L)) And Not workingInLineNow Then
                                    'remove Par

                                    RemoveParagraph(doc1, CType(docParagraph, Paragraph), False, False)
                                ElseIf ((positionOfSearchTags = 0) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) > 0L) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) = 0L)) And Not workingInLineNow Then
                                    'remove par
                                    RemoveParagraph(doc1, CType(docParagraph, Paragraph), False, False)

                                    'remove until first carriage Return
                                ElseIf ((positionOfSearchTags > 0) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) > 0L) And ((CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) Mod 2L) <> 0L)) And Not workingInLineNow Then
                                    'remove start until last ChicTag
                                    onCloningHoleLastPartText = CType(ClearValue(docParagraph.Range.Text.Substring(positionOfSearchTags), False, False), String)
                                    ReplaceRuns(CType(docParagraph, Paragraph), onCloningHoleLastPartText, "", True)

                                ElseIf ((positionOfSearchTags > 0) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) > 0L) And ((CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) Mod 2L) = 0L)) And Not workingInLineNow Then
                                    'remove strart until last {ßif}cic{ß}... Tag (if{ßif}cic...{ß}...{ß}{ßfe) in SchleifePar and forPar{ßfk}pk
                                    'counts the positions of the loop tags
                                    numberOfTags2 = (endLoopNode - positionOfSearchTags + 3)
                                    onCloningHoleLastPartText = CType(ClearValue(docParagraph.Range.Text.Substring(positionOfSearchTags, numberOfTags2), False, False), String)
                                    ReplaceRuns(CType(docParagraph, Paragraph), onCloningHoleLastPartText, "", True)

                                ElseIf ((positionOfSearchTags > 0) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) > 0L) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) = 0L)) And Not workingInLineNow Then
                                    'remove start of last {ßif}cic{ß} tag until {fe}
                                    onCloningHoleLastPartText = CType(ClearValue(docParagraph.Range.Text.Substring(positionOfSearchTags), False, False), String)
                                    ReplaceRuns(CType(docParagraph, Paragraph), onCloningHoleLastPartText, "", True)

                                ElseIf docParagraphText = docParagraph.ToString(SaveFormat.Text) Then
                                    RemoveParagraph(doc1, CType(docParagraph, Paragraph), False, False)

                                End If
                            Else
                                ' In block mode a template node that holds no tag is removed
                                ' outright.
                                If onCloningLastPartEndsInNextPart = True Then
                                    RemoveParagraph(doc1, CType(docParagraph, Paragraph), True, False)
                                Else
                                    'beim letzten durchlauf wird der endcic-Tag entfernt und dementsprechend nicht nach ihm gesucht
                                    If parCounter = (lastParIfxING.Count - 1) Then
                                        ' On the last template node the span is measured from the
                                        ' paragraph start, so a balanced span is cut and anything
                                        ' else removes the paragraph.
                                        positionOfSearchTags = 0
                                        If ((positionOfSearchTags = 0) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) > 0L) And ((CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) Mod 2L) = 0L)) Then
                                            'remove paragraph
                                            numberOfTags2 = (endLoopNode - positionOfSearchTags + 3)
                                            onCloningHoleLastPartText = CType(ClearValue(docParagraph.Range.Text.Substring(positionOfSearchTags, numberOfTags2), False, False), String)
                                            ReplaceRuns(CType(docParagraph, Paragraph), onCloningHoleLastPartText, "", True)

                                        ElseIf ((positionOfSearchTags = 0) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) > 0L) And ((CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) Mod 2L) <> 0L)) Then
                                            'remove paragraph
                                            RemoveParagraph(doc1, CType(docParagraph, Paragraph), True, False)

                                        ElseIf ((positionOfSearchTags = 0) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) > 0L) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) = 0L)) Then
                                            'remove paragraph
                                            RemoveParagraph(doc1, CType(docParagraph, Paragraph), True, False)

                                            'remove until first carriage Return
                                        ElseIf ((positionOfSearchTags > 0) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) > 0L) And ((CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) Mod 2L) <> 0L)) Then

                                            RemoveParagraph(doc1, CType(docParagraph, Paragraph), True, False)

                                        ElseIf ((positionOfSearchTags > 0) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) > 0L) And ((CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) Mod 2L) = 0L)) Then
                                            'remove start until first carriage Return in SchleifePar and forPar{ßf}pk
                                            numberOfTags2 = (endLoopNode - positionOfSearchTags + 3)
                                            onCloningHoleLastPartText = CType(ClearValue(docParagraph.Range.Text.Substring(positionOfSearchTags, numberOfTags2), False, False), String)
                                            ReplaceRuns(CType(docParagraph, Paragraph), onCloningHoleLastPartText, "", True)

                                            'remove start until beginning of loop 
                                        ElseIf ((positionOfSearchTags > 0) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß", False) > 0L) And (CharCount(docParagraph.Range.Text.Substring(positionOfSearchTags, (endLoopNode - positionOfSearchTags + 2)), "{ß}", False) = 0L)) Then
                                            RemoveParagraph(doc1, CType(docParagraph, Paragraph), True, False)

                                        Else
                                            RemoveParagraph(doc1, CType(docParagraph, Paragraph), True, False)

                                        End If

                                    Else
                                        ' Template nodes before the last one are removed whole.
                                        RemoveParagraph(doc1, CType(docParagraph, Paragraph), True, False)
                                    End If
                                End If
                            End If
                        End If

                    ElseIf docParagraph.NodeType = NodeType.Table Then
                        RemoveTable(doc1, CType(docParagraph, Table))
                    End If

                    ' The cursor stops at the last sibling instead of becoming Nothing, so the
                    ' checks after the loop still have a node.
                    If Not docParagraph.NextSibling Is Nothing Then
                        docParagraph = docParagraph.NextSibling
                    End If
                    parCounter = parCounter + 1
                End While

            Catch ex As Exception

                ' Clean-up errors end the loop early; the message is stored and processing
                ' continues with the closing-tag tidy-up.
                strError = ex.Message

            End Try

            ' A stray closing tag at the start is removed: in "  {ß}x", InStr gives 3,
            ' Substring(0, 5) is "  {ß}", which equals "{ß}" once spaces and tabs are gone.
            If (docParagraph.NodeType = NodeType.Paragraph) Then
                If Not (InStr(docParagraph.Range.Text, "{ß}") = 0) Then
                    Dim cropLastCicTag As Integer = InStr(CType(docParagraph, Paragraph).ToString(SaveFormat.Text), "{ß}")

                    If Replace(Replace((docParagraph.ToString(SaveFormat.Text).Substring(0, (cropLastCicTag + 2))), " ", ""), vbTab, "") = "{ß}" Then
                        ReplaceRuns(CType(docParagraph, Paragraph), "{ß}", "", True)
                        ClearParagraph(doc1, CType(docParagraph, Paragraph))
                    End If
                End If
            End If
            ' The next sibling is tidied the same way, only when the current paragraph has no "{"
            ' at all; a missing sibling is ignored.
            Try
                If docParagraph.NextSibling.NodeType = NodeType.Paragraph Then
                    If Not (InStr(docParagraph.NextSibling.Range.Text, "{ß}") = 0) And (InStr(docParagraph.Range.Text, "{") = 0) Then
                        Dim cropLastCicTag As Integer = InStr(CType(docParagraph.NextSibling, Paragraph).ToString(SaveFormat.Text), "{ß}")

                        If Replace(Replace((docParagraph.NextSibling.ToString(SaveFormat.Text).Substring(0, (cropLastCicTag + 2))), " ", ""), vbTab, "") = "{ß}" Then
                            ReplaceRuns(CType(docParagraph.NextSibling, Paragraph), "{ß}", "", True)
                            ClearParagraph(doc1, CType(docParagraph.NextSibling, Paragraph))
                        End If
                    End If
                End If

            Catch ex As Exception
            End Try

            ' The end marker is removed here only if the cursor stopped on it.
            If InStr(doc1.Range.Text, "[|E|]") > 0 Then
                If InStr(docParagraph.Range.Text, "[|E|]") > 0 Then
                    If docParagraph.NodeType = NodeType.Paragraph Then
                        RemoveParagraph(doc1, CType(docParagraph, Paragraph), False, False)

                    ElseIf docParagraph.NodeType = NodeType.Table Then
                        RemoveTable(doc1, CType(docParagraph, Table))
                    End If
                End If
            End If

            ' The start marker is searched backwards from the last cursor; if that walk runs off
            ' the chain and throws, each section body is scanned and its first "[|S|]" node
            ' removed.
            If InStr(doc1.Range.Text, "[|S|]") > 0 Then

                Try
                    'Folgender Row darf den "{ßif}"-Tag nicht beinhlten, da sonst der Absatz entfernt wird, der die Schleife beinhaltet! (0806)
                    While InStr(startParLoop.Range.Text, "[|S|]") = 0
                        startParLoop = startParLoop.PreviousSibling
                    End While
                    If startParLoop.NodeType = NodeType.Paragraph Then
                        RemoveParagraph(doc1, CType(startParLoop, Paragraph), False, False)

                    ElseIf startParLoop.NodeType = NodeType.Table Then
                        RemoveTable(doc1, CType(startParLoop, Table))
                    End If
                Catch

                    For Each sec11 As Section In doc1.Sections
                        For Each n2 As Node In sec11.Body.ChildNodes
                            If InStr(n2.Range.Text, "[|S|]") > 0 Then
                                If n2.NodeType = NodeType.Paragraph Then
                                    RemoveParagraph(doc1, CType(n2, Paragraph), False, False)
                                ElseIf n2.NodeType = NodeType.Table Then
                                    RemoveTable(doc1, CType(n2, Table))
                                End If
                                Exit For
                            End If
                        Next
                    Next

                End Try


            End If
            'Aufräumen
            parCounter = 0
            ' Shared state is reset so the next DoForPar call starts clean; workingOnForParKey,
            ' set True at entry, is cleared here.
            parSubCounter = 0
            actPartOfInsertedText = 0
            lastParIfxING.Clear()
            lastParIfxINGByStrItemComplete.Clear()
            loopPreFixValue = ""
            startPreFixValue = ""
            workingOnForParKey = False

            ' When another loop tag followed in the paragraph, the cursor moves back to a node
            ' holding "{ßfk" and DoForPar runs again with the original arguments; its failures are
            ' ignored.
            If handleDoForParByAddRuns Then
                Try
                    If strKeyMainPart <> "" Then
                        While InStr(docParagraph.Range.Text, "{ßfk") = 0
                            docParagraph = docParagraph.PreviousSibling
                        End While

                        DoForPar(doc1, docParagraph, strCicData, strItem, workingOnMultipleIdentifiers, workingInLine)
                    End If


                Catch ex As Exception

                End Try
            End If

            ' Cleared after any recursive call so a later call does not start in inline mode.
            handleDoForParByAddRuns = False

            Return docParagraph

HandleDocErrors:
            ' Reached when DoForParSub reported errors: the nodes from the "[|S|]" marker through
            ' the "[|E|]" marker are removed, dropping the whole generated region.
            If docHasErrors Then
                'Folgender Row darf den "{ßif}"-Tag nicht beinhlten, da sonst der Absatz entfernt wird, der die Schleife beinhaltet! (0806)
                While InStr(startParLoop.Range.Text, "[|S|]") = 0
                    startParLoop = startParLoop.PreviousSibling
                End While
                If startParLoop.NodeType = NodeType.Paragraph Then
                    RemoveParagraph(doc1, CType(startParLoop, Paragraph), False, False)

                ElseIf startParLoop.NodeType = NodeType.Table Then
                    RemoveTable(doc1, CType(startParLoop, Table))
                End If
                While InStr(startParLoop.Range.Text, "[|E|]") = 0
                    If startParLoop.NodeType = NodeType.Paragraph Then
                        RemoveParagraph(doc1, CType(startParLoop, Paragraph), False, False)

                    ElseIf startParLoop.NodeType = NodeType.Table Then
                        RemoveTable(doc1, CType(startParLoop, Table))
                    End If
                    startParLoop = startParLoop.NextSibling
                End While
                If startParLoop.NodeType = NodeType.Paragraph Then
                    RemoveParagraph(doc1, CType(startParLoop, Paragraph), False, False)

                ElseIf startParLoop.NodeType = NodeType.Table Then
                    RemoveTable(doc1, CType(startParLoop, Table))

                End If
            End If

            Return docParagraph

        Catch ex As Exception
            ' On any exception the start marker is emptied and cleared rather than removed, the
            ' nodes up to and including "[|E|]" are deleted, and docHasErrors is set; if that
            ' clean-up fails too, the flag is still set before returning.
            Try
                While InStr(startParLoop.Range.Text, "[|S|]") = 0
                    startParLoop = startParLoop.PreviousSibling
                End While
                ReplaceRuns(CType(startParLoop, Paragraph), "[|S|]", "", True)
                ClearParagraph(doc1, CType(startParLoop, Paragraph))
                While InStr(startParLoop.Range.Text, "[|E|]") = 0
                    If startParLoop.NodeType = NodeType.Paragraph Then
                        RemoveParagraph(doc1, CType(startParLoop, Paragraph), False, False)

                    ElseIf startParLoop.NodeType = NodeType.Table Then
                        RemoveTable(doc1, CType(startParLoop, Table))
                    End If
                    startParLoop = startParLoop.NextSibling
                End While
                If startParLoop.NodeType = NodeType.Paragraph Then
                    RemoveParagraph(doc1, CType(startParLoop, Paragraph), False, False)

                ElseIf startParLoop.NodeType = NodeType.Table Then
                    RemoveTable(doc1, CType(startParLoop, Table))

                End If
                docHasErrors = True
                Return docParagraph
            Catch

                docHasErrors = True
                Return docParagraph

            End Try

        End Try

    End Function

End Class
