' Scans each requested text fragment for tokens between a start and an end character and collects
' them in order. It then resolves each token against data and rewrites the Aspose.Words paragraph
' through ReplaceRuns. The marker after the opening brace picks the path: line, nothing, series,
' block start, block end, input field, action or remark markers each take their own path. Block
' and series handling read and set class state such as workingOnBlock, workingOnWisReeks,
' hasGoneBack and stopWorkingOnForParKey, so a call depends on what earlier calls left set.
' orgString is kept in step with the paragraph by applying each replacement to both.
Imports Aspose.Words.Tables
Imports Aspose.Words
Imports TalvoLin.Utilities
Imports GarretecSoftware
Imports Microsoft.VisualBasic

Partial Public Class docMerger
    Implements IDisposable

    ''' <summary>
    ''' Works in two passes: first it splits every string in requestValue into tokens in newValues,
    ''' then it handles the tokens one by one, looking up values with GetDataValue and editing
    ''' docParagraph in place. Several branches leave the method after deleting text, and the tokens
    ''' after that point are then not processed in this call.
    ''' </summary>
    Sub GetValueFromCicData(ByVal doc1 As Document, ByVal docParagraph As Paragraph, ByVal strCicData As String, ByVal type As Integer,
                                   ByVal requestValue As List(Of String), orgString As String, contentValue As String, doWisReeks As Boolean, Optional startSplitChar As String = "{", Optional endSplitChar As String = "}", Optional hasTextAfter As Boolean = False, Optional hasTextBefore As Boolean = False)

        ' Both stop flags are class fields; while either is set, calls return here without
        ' touching the paragraph.
        If docHasStop Then
            Exit Sub
        End If
        If stopWorkingOnForParKey Then
            Exit Sub
        End If

        ' Tokens from all requestValue strings in order of appearance; the second pass uses this
        ' order to find the first and last token of a series.
        Dim newValues As New List(Of String)
        Dim replaceString As String = ""
        Dim wisType As String = ""
        Dim isFirstRun As Boolean = True
        ' Set when a block end is met while a block is open, and cleared once that end has been
        ' handled.
        Dim workingOnRemainder As Boolean = False
        For Each spacedText As String In requestValue
            ' A fragment reported as faulty ends collection for it and all following fragments,
            ' but tokens already gathered are still processed.
            If itemHasErrors(Nothing, spacedText) Then
                Exit For
            End If
            ' isSplit means characters are being collected into tmpString; workingOnTable marks a
            ' token opened by the {ßf sequence, which closes at its first closing brace.
            Dim tmpString As String = ""
            Dim isSplit As Boolean = False
            Dim workingOnTable As Boolean = False

            Dim chars = spacedText.ToCharArray()
            Dim charIndex As Integer = 0
            ' With the angle bracket as start character, a fragment that still holds an opening
            ' brace and is not just a lone brace once spaces are removed sets the shared
            ' hasGoneBack flag used by the series handling.
            If startSplitChar.ToLower = "<" And InStr(spacedText.ToLower, "{") > 0 And ClearValue(Replace(spacedText.ToLower, " ", ""), True, False) <> "{" Then
                hasGoneBack = True
            End If
            ' A fragment that reduces to a lone opening brace becomes one token and, in series
            ' mode, records that a series start was found at the end of the paragraph.
            If ClearValue(spacedText, True, False) = "{" Then
                newValues.Add(Trim(StripValue(ClearValue(spacedText, True, False), "{", "}")))
                If doWisReeks Then foundWisReeksStartOnParEnd = True
            Else
                Dim startAddCount As Boolean = False
                Dim stopAdd As Boolean = False
                ' charIndex is advanced by hand, so each Continue For below also increments it
                ' before skipping the increment at the bottom of the loop.
                For Each currChar In chars
                    If (currChar = startSplitChar Or isSplit) Then
                        If stopAdd Then
                            startAddCount = False
                            isSplit = False
                        Else
                            ' In angle-bracket mode a '<' opens a skipped region only when
                            ' [STARTREPLACE] occurs in the text from 15 characters before it;
                            ' within the first 15 characters Substring throws and foundStart stays
                            ' 0.
                            If currChar = "<" And startSplitChar.ToLower = "<" Then
                                Dim foundStart As Integer = 0
                                Try
                                    foundStart = InStr(spacedText.Substring(charIndex - 15), "[STARTREPLACE]")
                                Catch ex As Exception
                                End Try
                                If foundStart > 0 Then
                                    startAddCount = True
                                    isSplit = True
                                End If
                            ElseIf currChar = "[" And startAddCount Then
                                Try
                                    If InStr(spacedText.Substring(charIndex, 12), "[ENDREPLACE]") > 0 Then
                                        stopAdd = True
                                    End If
                                Catch ex As Exception
                                    stopAdd = True
                                End Try
                            End If
                        End If
                        ' Characters are appended only outside a skipped region, so text between
                        ' the start and end replace markers never becomes part of a token.
                        If Not startAddCount And (currChar = startSplitChar Or isSplit) Then
                            tmpString = tmpString & currChar
                            ' On an end character the token closes unless the next two characters
                            ' are an empty start/end pair; then collection goes on, so '{a}{}'
                            ' becomes one token that keeps the empty pair.
                            If currChar = endSplitChar Then
                                Try
                                    If chars(charIndex + 1) = startSplitChar And chars(charIndex + 2) = endSplitChar Then
                                        'volgende is geneste wisitem
                                        isSplit = True
                                    Else
                                        isSplit = False
                                        newValues.Add(StripValue(tmpString, "{", "}"))
                                        tmpString = ""
                                    End If
                                    charIndex += 1
                                    Continue For
                                Catch
                                    isSplit = False
                                    newValues.Add(StripValue(tmpString, "{", "}"))
                                    tmpString = ""
                                    charIndex += 1
                                    Continue For
                                End Try
                            Else
                                ' Table tokens end at the first closing brace even when
                                ' endSplitChar differs; for any other character collection simply
                                ' goes on.
                                If workingOnTable And currChar = "}" Then
                                    isSplit = False
                                    newValues.Add(StripValue(tmpString, "{", "}"))
                                    tmpString = ""
                                Else
                                    isSplit = True
                                End If
                            End If
                        End If
                    Else
                        ' Outside a token, the guard makes sure two more characters exist before
                        ' testing for {ßf, which opens a table token even when startSplitChar is
                        ' not a brace.
                        If chars.Length > charIndex + 2 Then
                            'finds {ßf 
                            If currChar = "{" And chars(charIndex + 1) = "ß" And chars(charIndex + 2) = "f" Then
                                tmpString = tmpString & currChar
                                isSplit = True
                                workingOnTable = True
                            End If
                        End If
                    End If
                    charIndex += 1
                Next
            End If
        Next


        ' workingRepeatNr is the 1-based position of the current token, compared to
        ' newValues.Count to spot the first and last token of a series.
        Dim workingRepeatNr As Integer = 0
        Dim isForPar As Boolean = True
        Dim doForParForParentTextProcess As String = ""
        ' doForParForParentTextProcess holds the paragraph text before the first block start; it
        ' stays empty when the paragraph begins with the marker, when the first '{@' is the block
        ' end itself, or when the text cannot be read.
        Try
            Dim remarkToCheck As Integer = InStr(docParagraph.ToString(SaveFormat.Text), "{@")
            Dim remarkEndToCheck As Integer = InStr(docParagraph.ToString(SaveFormat.Text), "{@}")
            ' Example: 'Intro {@12}body{@}' puts '{' at position 7, before the block end, so
            ' Substring takes the first 6 characters, 'Intro '.
            If remarkToCheck > 1 And (remarkEndToCheck = 0 Or remarkToCheck < remarkEndToCheck) Then
                doForParForParentTextProcess = docParagraph.ToString(SaveFormat.Text).Substring(0, remarkToCheck - 1)
            End If
        Catch ex As Exception
        End Try
        For Each newWisValue As String In newValues
            ' Once a token contains {ßfk, isForPar stays False for it and every later token of
            ' this call, which limits the WisNiets replacement further down.
            If InStr(newWisValue.ToLower, "{ßfk") > 0 Then
                If isForPar Then
                    isForPar = False
                End If
            End If
            replaceString = ""
            workingRepeatNr += 1


            ' In series mode, where the for-par key may be detected in the paragraph, this token
            ' ends the call and sets the class flag that makes later calls return at the top.
            If InStr(newWisValue.ToLower, "{ßfk") > 0 And doWisReeks And canDetectForParKeyInPar Then
                stopWorkingOnForParKey = True
                Exit Sub
            End If

            ' Only the local copy loses its empty pairs; the entries in newValues keep them, and
            ' the series check over newValues below looks for them.
            If InStr(newWisValue.ToLower, "{}") > 0 Then
                newWisValue = Replace(newWisValue, "{}", "")
            End If

            ' Markers are tested in this order, so a token holding several takes the first match,
            ' and any '<' makes a series token; a token with none of them leaves wisType empty.
            If InStr(newWisValue.ToLower, "{\") > 0 Then
                wisType = "WisLijn"
            ElseIf InStr(newWisValue.ToLower, "{#") > 0 Then
                wisType = "WisNiets"
            ElseIf InStr(newWisValue.ToLower, "<") > 0 Then
                wisType = "WisReeks"
            ElseIf InStr(newWisValue.ToLower, "{@") > 0 And newWisValue.ToLower <> "{@}" Then
                wisType = "WisBlokStart"
            ElseIf newWisValue.ToLower = "{@}" Then
                wisType = "WisBlokEind"
            ElseIf InStr(newWisValue.ToLower, "{?") > 0 Then
                wisType = "IntikVeld"
            ElseIf InStr(newWisValue.ToLower, "{$") > 0 Then
                wisType = "Action"
            ElseIf InStr(newWisValue.ToLower, "{""") > 0 Then
                wisType = "Remark"
            ElseIf InStr(newWisValue.ToLower, "{}") <= 0 Then
                wisType = ""
            End If
            ' Series tokens are resolved here only in series mode; otherwise they fall through to
            ' the last branch at the end of the loop.
            If wisType = "WisLinks" Or wisType = "WisLijn" Or wisType = "WisNiets" Or wisType = "WisBlokStart" Or wisType = "WisBlokEind" Or (doWisReeks And wisType = "WisReeks") Then
                ' Strips every marker form, tabs and spaces to get the data key, removing the
                ' forms with a 0 before the shorter ones so the 0 is not left behind; e.g. '{#0 12
                ' }' gives ' 12 }', then ' 12 ', then '12'.
                Dim cleanedString As String = newWisValue
                cleanedString = Replace(cleanedString, "{}", "")
                cleanedString = Replace(cleanedString, "{#0", "")
                cleanedString = Replace(cleanedString, "{#", "")
                cleanedString = Replace(cleanedString, "{\0", "")
                cleanedString = Replace(cleanedString, "{\", "")
                cleanedString = Replace(cleanedString, "{@0", "")
                cleanedString = Replace(cleanedString, "{@", "")
                cleanedString = Replace(cleanedString, "{<0", "")
                cleanedString = Replace(cleanedString, "{<", "")
                cleanedString = Replace(cleanedString, "<0", "")
                cleanedString = Replace(cleanedString, "<", "")
                cleanedString = Replace(cleanedString, ">", "")
                cleanedString = Replace(cleanedString, "}", "")
                cleanedString = Replace(cleanedString, vbTab, "")
                cleanedString = Trim(cleanedString).Replace(" ", "")
                ' The lookup result becomes the replacement text; an empty result drives the block
                ' and series decisions that follow.
                replaceString = GetDataValue(cleanedString, contentValue, type, 1, True)

                If replaceString = "" And wisType = "WisLinks" Then
                    replaceString = "{}"
                ElseIf replaceString = "" And wisType = "WisLijn" Then
                    replaceString = "[|RL|]"
                ElseIf wisType = "WisBlokStart" Then
                    If replaceString = "" Then
                        workingOnBlock = True
                    Else
                        replaceString = ""
                        workingOnBlock = False
                    End If
                ElseIf wisType = "WisBlokEind" Then
                    ' A block end met inside an open block sets workingOnRemainder so the end
                    ' branch below also removes the text before it; the end marker itself is
                    ' replaced by an empty string.
                    If workingOnBlock Then
                        workingOnRemainder = True
                    End If
                    replaceString = ""
                ElseIf wisType = "WisReeks" Then
                    ' A series token starts series work only when it is not a lone brace, has no
                    ' value and this is the first run; any collected token that still carries an
                    ' empty pair cancels it again.
                    If (ClearValue(newWisValue, True, False) <> "{") And replaceString = "" And isFirstRun Then
                        workingOnWisReeks = True
                        For Each tmpCheck As String In newValues
                            If InStr(tmpCheck, "{}") > 0 Then
                                workingOnWisReeks = False
                                Exit For
                            End If
                        Next
                    Else
                        workingOnWisReeks = False
                    End If
                End If

                ' From here the token is handled as part of a block: either the block is open or
                ' its end is being closed.
                If workingOnBlock = True Or workingOnRemainder Then

                    ' addRemainder is the literal text between the last closing brace and the
                    ' block end in orgString, e.g. '{@5}abc{@}' gives 'abc'; it is deleted
                    ' together with the end marker.
                    Dim addRemainder As String = ""
                    If InStr(orgString.ToLower, "{@}") > 0 Then
                        addRemainder = orgString.Substring(0, InStr(orgString.ToLower, "{@}") - 1)
                        If InStr(addRemainder.ToLower, "}") > 0 Then
                            addRemainder = addRemainder.Substring(addRemainder.LastIndexOf("}") + 1)
                        End If
                    End If
                    If wisType = "WisBlokEind" And workingOnRemainder Then
                        ' With an open block, no remainder text and braces still in the paragraph,
                        ' an end marker at the very start of the paragraph is removed alone;
                        ' otherwise the text before it is removed and the paragraph is cleared.
                        If workingOnBlock And addRemainder = "" And (InStr(docParagraph.Range.Text, "{") > 0 Or InStr(docParagraph.Range.Text, "}") > 0) Then
                            If newWisValue = "{@}" And docParagraph.Range.Text.IndexOf(newWisValue) = 0 Then
                                ReplaceRuns(docParagraph, addRemainder & newWisValue, "", True)
                                orgString = Replace(orgString, newWisValue, replaceString, 1, 1)
                            Else
                                ' If the paragraph has text before its first block start, deletion
                                ' begins after that text so it survives; otherwise everything
                                ' before the end marker is deleted.
                                If doForParForParentTextProcess <> "" Then

                                    Dim startTextAfterForParForParent As Integer = 0
                                    ' InStr is 1-based, so adding the length and subtracting 1
                                    ' gives the 0-based index just after the prefix.
                                    startTextAfterForParForParent = InStr(docParagraph.Range.Text, doForParForParentTextProcess) + Len(doForParForParentTextProcess) - 1
                                    If startTextAfterForParForParent < docParagraph.Range.Text.IndexOf(newWisValue) Then
                                        ReplaceRuns(docParagraph, ClearValue(docParagraph.Range.Text.Substring(startTextAfterForParForParent, docParagraph.Range.Text.IndexOf(newWisValue) - startTextAfterForParForParent), False, False), "", True)
                                    End If
                                Else
                                    ReplaceRuns(docParagraph, ClearValue(docParagraph.Range.Text.Substring(0, docParagraph.Range.Text.IndexOf(newWisValue)), False, False), "", True)
                                End If
                                ReplaceRuns(docParagraph, addRemainder & newWisValue, "", True)
                                ClearParagraph(doc1, docParagraph)


                            End If
                        Else
                            ' Otherwise only the remainder and the end marker are deleted, and
                            ' orgString gets the same change.
                            ReplaceRuns(docParagraph, addRemainder & newWisValue, "", True)
                            orgString = Replace(orgString, newWisValue, replaceString, 1, 1)
                        End If

                        ' Both flags are reset so the next block starts closed.
                        workingOnRemainder = False
                        workingOnBlock = False
                    ElseIf wisType = "WisBlokEind" Then

                        If workingOnBlock And addRemainder = "" And (InStr(docParagraph.Range.Text, "{") > 0 Or InStr(docParagraph.Range.Text, "}") > 0) Then
                            If newWisValue = "{@}" And docParagraph.Range.Text.IndexOf(newWisValue) = 0 Then
                                ReplaceRuns(docParagraph, addRemainder & newWisValue, "", True)
                                orgString = Replace(orgString, newWisValue, replaceString, 1, 1)
                            Else
                                ReplaceRuns(docParagraph, ClearValue(docParagraph.Range.Text.Substring(0, docParagraph.Range.Text.IndexOf(newWisValue)), False, False), "", True)
                                ReplaceRuns(docParagraph, addRemainder & newWisValue, "", True)
                                ClearParagraph(doc1, docParagraph)


                            End If
                        Else
                            ReplaceRuns(docParagraph, addRemainder & newWisValue, "", True)
                            orgString = Replace(orgString, newWisValue, replaceString, 1, 1)
                        End If
                        workingOnBlock = False
                    Else


                        ' A block start with no end marker in orgString means the block runs past
                        ' this paragraph: text from the block start onward is removed, or the
                        ' whole paragraph when its cleared text equals the cleared slice, and the
                        ' call ends.
                        If InStr(orgString.ToLower, "{@}") = 0 And workingOnBlock And wisType = "WisBlokStart" Then

                            ' InStr gives a 1-based position, hence the minus 1 for Substring.
                            Dim startingChar As Integer = InStr(docParagraph.Range.Text, "{@")
                            Dim sliceString As String = ClearValue(docParagraph.Range.Text.Substring(startingChar - 1), False, False)
                            If ClearValue(docParagraph.Range.Text, False, False) = sliceString Then
                                RemoveParagraph(doc1, docParagraph, False, False)
                            Else
                                ReplaceRuns(docParagraph, sliceString, "", True)
                                ClearParagraph(doc1, docParagraph)

                            End If
                            Exit Sub
                        Else
                            ' Other tokens inside a block are removed, and orgString gets the same
                            ' change so later searches still match the paragraph.
                            ReplaceRuns(docParagraph, newWisValue, "", True)
                            orgString = Replace(orgString, newWisValue, replaceString, 1, 1)

                        End If
                    End If
                Else
                    ' Series path: old [REEKSSTART]/[REEKSEND] markers are deleted, then the
                    ' opening brace of the first token and the closing brace of the last token are
                    ' turned into these markers.
                    If wisType = "WisReeks" Then

                        ' Old markers are deleted only when an end marker is present; a start
                        ' marker without an end stays.
                        Dim reeksStartAdd As Integer = InStr(docParagraph.Range.Text, "[REEKSSTART]")
                        If InStr(docParagraph.Range.Text, "[REEKSEND]") > 0 Then
                            If reeksStartAdd > 0 Then
                                ReplaceRuns(docParagraph, "[REEKSSTART]", "", True)
                                ReplaceRuns(docParagraph, "[REEKSEND]", "", True)
                            Else
                                ReplaceRuns(docParagraph, "[REEKSEND]", "", True)
                            End If
                        End If
                        ' With several tokens the first places the start marker and the last
                        ' places the end marker; a single token places both.
                        If newValues.Count > 1 Then
                            If workingRepeatNr = 1 Then
                                If InStr(docParagraph.Range.Text.ToLower, "{") > 0 Then
                                    If InStr(docParagraph.Range.Text.ToLower, "}") > 0 Then
                                        ' The first '{' becomes the start marker only when it
                                        ' comes before the first '}' or there is no '}';
                                        ' otherwise, with an empty value, series work stays on and
                                        ' hasGoneBack is cleared.
                                        If InStr(docParagraph.Range.Text.ToLower, "{") < InStr(docParagraph.Range.Text.ToLower, "}") Then
                                            ReplaceRuns(docParagraph, "{", "[REEKSSTART]", True)
                                            orgString = Replace(orgString, "{", "[REEKSSTART]", 1, 1)
                                        Else
                                            If replaceString = "" Then
                                                workingOnWisReeks = True
                                                hasGoneBack = False
                                            End If
                                        End If
                                    Else
                                        ReplaceRuns(docParagraph, "{", "[REEKSSTART]", True)
                                        orgString = Replace(orgString, "{", "[REEKSSTART]", 1, 1)
                                    End If
                                Else
                                    If replaceString = "" Then
                                        workingOnWisReeks = True
                                        hasGoneBack = False
                                    End If
                                End If
                            ElseIf workingRepeatNr = newValues.Count Then
                                If InStr(docParagraph.Range.Text.ToLower, "}") > 0 Then
                                    If InStr(docParagraph.Range.Text.ToLower, "{") > 0 Then
                                        If InStr(docParagraph.Range.Text.ToLower, "}") < InStr(docParagraph.Range.Text.ToLower, "{") Then
                                            ReplaceRuns(docParagraph, "}", "[REEKSEND]", True)
                                            orgString = Replace(orgString, "}", "[REEKSEND]", 1, 1)
                                        End If
                                    Else
                                        ReplaceRuns(docParagraph, "}", "[REEKSEND]", True)
                                        orgString = Replace(orgString, "}", "[REEKSEND]", 1, 1)
                                    End If

                                End If
                            End If
                        Else
                            ' Single-token case: both markers are placed by the same rules as
                            ' above.
                            If InStr(docParagraph.Range.Text.ToLower, "{") > 0 Then
                                If InStr(docParagraph.Range.Text.ToLower, "}") > 0 Then
                                    If InStr(docParagraph.Range.Text.ToLower, "{") < InStr(docParagraph.Range.Text.ToLower, "}") Then
                                        ReplaceRuns(docParagraph, "{", "[REEKSSTART]", True)
                                        orgString = Replace(orgString, "{", "[REEKSSTART]", 1, 1)
                                    Else
                                        If replaceString = "" Then
                                            workingOnWisReeks = True
                                            hasGoneBack = False
                                        End If
                                    End If
                                Else
                                    ReplaceRuns(docParagraph, "{", "[REEKSSTART]", True)
                                    orgString = Replace(orgString, "{", "[REEKSSTART]", 1, 1)
                                End If
                            Else
                                If replaceString = "" Then
                                    workingOnWisReeks = True
                                    hasGoneBack = False
                                End If
                            End If
                            If InStr(docParagraph.Range.Text.ToLower, "}") > 0 Then
                                If InStr(docParagraph.Range.Text.ToLower, "{") > 0 Then
                                    If InStr(docParagraph.Range.Text.ToLower, "}") < InStr(docParagraph.Range.Text.ToLower, "{") Then
                                        ReplaceRuns(docParagraph, "}", "[REEKSEND]", True)
                                        orgString = Replace(orgString, "}", "[REEKSEND]", 1, 1)
                                    End If
                                Else
                                    ReplaceRuns(docParagraph, "}", "[REEKSEND]", True)
                                    orgString = Replace(orgString, "}", "[REEKSEND]", 1, 1)
                                End If

                            End If
                        End If


                        ' A complete start/end pair ends series work; a start without an end
                        ' before the last token also ends it when the value is empty.
                        If InStr(orgString, "[REEKSSTART]") > 0 And InStr(orgString, "[REEKSEND]") > 0 Then
                            workingOnWisReeks = False
                        ElseIf InStr(orgString, "[REEKSSTART]") > 0 And workingRepeatNr < newValues.Count Then
                            If replaceString = "" Then
                                workingOnWisReeks = False
                            End If
                        End If
                        ' When orgString occurs literally in the paragraph it is replaced as a
                        ' whole, otherwise its ClearValue form is used on both sides; an empty
                        ' value deletes the whole series text and ends the call.
                        If InStr(docParagraph.Range.Text, orgString) > 0 Then
                            If replaceString = "" Then
                                ReplaceRuns(docParagraph, orgString, "", True)
                                Exit Sub
                            Else
                                ReplaceRuns(docParagraph, orgString, Replace(orgString, newWisValue, replaceString, 1, 1), True)
                            End If
                        Else
                            If replaceString = "" Then
                                ReplaceRuns(docParagraph, ClearValue(orgString, False, False), "", True)
                                Exit Sub
                            Else
                                ReplaceRuns(docParagraph, ClearValue(orgString, False, False), ClearValue(Replace(orgString, newWisValue, replaceString, 1, 1), False, False), True)
                            End If
                        End If
                        ' orgString follows the paragraph so the next token's search and replace
                        ' still match.
                        orgString = Replace(orgString, newWisValue, replaceString, 1, 1)
                    ElseIf workingOnForParKey And handleDoForParByAddRuns And wisType = "WisNiets" Then
                        If isForPar Then
                            ReplaceRuns(docParagraph, newWisValue, replaceString, True)
                        End If
                    Else
                        ' Every other resolved token is replaced by its value, which may be the
                        ' [|RL|] marker.
                        ReplaceRuns(docParagraph, newWisValue, replaceString, True)
                    End If
                End If
            ElseIf wisType = "Remark" Then
                ' Remark tokens are deleted whether or not a block is open.
                If workingOnBlock Then
                    ReplaceRuns(docParagraph, newWisValue, "", True)
                Else
                    ReplaceRuns(docParagraph, newWisValue, "", True)
                End If

            ElseIf wisType = "IntikVeld" Then
                ' Input field tokens are deleted only inside an open block; outside one they stay
                ' in place.
                If workingOnBlock Then
                    ReplaceRuns(docParagraph, newWisValue, "", True)

                End If


            Else
                ' Action tokens, untyped tokens and series tokens outside series mode are deleted
                ' inside a block; outside one, only when a series start was found at paragraph
                ' end, and then by their cleared text.
                If workingOnBlock Then
                    ReplaceRuns(docParagraph, newWisValue, "", True)

                Else
                    If foundWisReeksStartOnParEnd Then
                        ReplaceRuns(docParagraph, ClearValue(newWisValue, True, False), "", True)
                    End If

                End If
            End If
        Next

    End Sub

End Class
