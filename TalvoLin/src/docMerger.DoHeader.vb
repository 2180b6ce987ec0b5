' Expands template tags inside Aspose.Words paragraphs during a document merge.
' ManipulateParagraph reads a paragraph's text, picks one handler by the first tag pattern that
' matches (header, capitals, for, forpar, if, date, wisreeks, block, regular tag), and then routes
' emptied paragraphs through ClearParagraph, which appends a "[|RL|]" run. A tag that opens in one
' paragraph and closes in a later one is tracked through shared class flags such as
' workingOnHeader and workingOnBlock, with closingWorking... flags. Those flags make the following
' paragraphs go back to the same handler until "{ß}" or "{@}" is found. ReplaceStopCodes turns
' "{?...}" codes into "[|SCS|]...[|SCE|]" markers and back again. Failures are recorded in
' docHasErrors instead of being thrown.
Imports Aspose.Words
Imports Aspose.Words.Tables
Imports CD = TalvoLin
Imports CDMerg = TalvoLin.docMerger


Partial Public Class docMerger
    Implements IDisposable

    'header{ß}
    Public Function DoHeader(doc1 As Document, docParagraph As Paragraph, strCicData As String, Optional strItem As String = "") As Paragraph

        Dim myList As New List(Of String)
        Dim strHeaderText As String = ""
        Dim headerString As String
        ' An empty strItem means the whole paragraph's plain text is parsed; otherwise only the
        ' given fragment is.
        If strItem = "" Then
            headerString = docParagraph.ToString(SaveFormat.Text)
        Else
            headerString = strItem
        End If

        'Get Tag
        Dim intStartPosIf As Integer = InStr(headerString.ToLower, "{ßheader}")
        Dim intStartPosIfClose As Integer = InStr(headerString.ToLower, "{ß}")
        If intStartPosIf > 0 Then
            If intStartPosIfClose > 0 Then
                ' The slice runs from the opening tag through the 3-character "{ß}". Example: in
                ' "ab{ßheader}x{ß}c" the open tag is at 3 and the close at 13, so Substring(2, 13)
                ' gives "{ßheader}x{ß}".
                strHeaderText = headerString.Substring(intStartPosIf - 1, intStartPosIfClose - intStartPosIf + 3)
                ' Open and close are in the same paragraph, so the header ends here.
                workingOnHeader = False
            Else
                ' The header has no close yet, so everything from the tag on is removed. The flags
                ' make ManipulateParagraph send the following paragraphs here too.
                strHeaderText = headerString.Substring(intStartPosIf - 1)
                closingWorkingOnHeader = True
                workingOnHeader = True
            End If
        Else
            If intStartPosIfClose > 0 Then
                ' A later paragraph closes the header: remove from the start through "{ß}", which
                ' is intStartPosIfClose - 1 + 3 characters.
                strHeaderText = headerString.Substring(0, intStartPosIfClose + 2)
                workingOnHeader = False
            Else
                ' A paragraph in the middle of an open header is removed whole.
                strHeaderText = headerString
            End If
        End If

        ' The header text is replaced with nothing in the paragraph's runs.
        ReplaceRuns(docParagraph, strHeaderText, "", True)

        ' Clears the pending capitals-close flag once capitals mode has ended.
        If workingOnCapitals = False And closingWorkingOnCapitals = True Then closingWorkingOnCapitals = False
        Return docParagraph
    End Function

    '@
    Public Function WisBlock(doc1 As Document, docParagraph As Paragraph, strCicData As String, doWisReeks As Boolean, isDoIf As Boolean, Optional strItem As String = "") As Paragraph

        ' Any exception inside marks the document as having errors, and the paragraph is still
        ' returned.
        Try
            Dim myList As New List(Of String)
            Dim strIfText As String = ""
            Dim strBeforeText As String = ""
            Dim strAfterText As String = ""
            Dim strAddBefore As String = False
            Dim strAddAfter As String = False
            Dim arString As String
            If strItem = "" Then
                ' Range.Text is used here, which includes the paragraph's end mark, unlike the
                ' plain-text export used in DoHeader.
                arString = docParagraph.Range.Text
            Else
                arString = strItem
            End If

            'Get Tag
            Dim intStartPosIf As Integer = InStr(arString.ToLower, "{@")
            Dim intStartPosIfClose As Integer = InStr(arString.ToLower, "{@}")
            If intStartPosIf > 0 Then
                If intStartPosIfClose > 0 Then
                    ' Equal positions mean the first "{@" found is really the closing tag, so the
                    ' else branch treats this as the end of a block opened earlier.
                    If intStartPosIfClose > intStartPosIf Then
                        ' The block slice ends after the 3-character "{@}", counted the same way
                        ' as the header slice.
                        strIfText = arString.Substring(intStartPosIf - 1, intStartPosIfClose - intStartPosIf + 3)
                        Try
                            ' Text before the block is kept only when it holds another "{" tag, so
                            ' it can be reprocessed at the end of the method.
                            If InStr(arString.Substring(0, intStartPosIf - 1).ToLower, "{") > 0 Then
                                strBeforeText = arString.Substring(0, intStartPosIf - 1)
                            End If
                            Try
                                ' strAddBefore is set when anything follows the first "}" of the
                                ' block text. Any failed Substring is ignored.
                                If Len(strIfText.Substring(InStr(strIfText.ToLower, "}"))) > 0 Then
                                    strAddBefore = True
                                End If
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try

                        Try
                            ' The text starting just after "{@}" (0-based index intStartPosIfClose
                            ' + 2) is kept for reprocessing if it contains another "{".
                            If InStr(arString.Substring(intStartPosIfClose + 2, arString.Length - (intStartPosIfClose + 2)).ToLower, "{") > 0 Then
                                strAfterText = arString.Substring(intStartPosIfClose + 2, arString.Length - (intStartPosIfClose + 2))
                            End If
                            Try
                                ' strAddAfter is set when the closing tag is not at the very start
                                ' of the block slice.
                                If InStr(strIfText.ToLower, "{@}") > 1 Then
                                    strAddAfter = True
                                End If
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                        ' Open and close are both in this paragraph, so no block carries over.
                        workingOnBlock = False
                    Else
                        ' In the closing paragraph, the slice runs from the start through "{@}".
                        strIfText = arString.Substring(0, intStartPosIfClose + 2)

                        Try
                            If InStr(arString.Substring(intStartPosIfClose + 2, arString.Length - (intStartPosIfClose + 2)).ToLower, "{") > 0 Then
                                strAfterText = arString.Substring(intStartPosIfClose + 2, arString.Length - (intStartPosIfClose + 2))
                            End If
                            Try
                                If InStr(strIfText.ToLower, "{@}") > 1 Then
                                    strAddAfter = True
                                End If
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                    End If

                Else
                    ' The block opens here without closing, so the slice runs to the end of the
                    ' paragraph and the flags keep the block open.
                    strIfText = arString.Substring(intStartPosIf - 1)
                    Try
                        If InStr(arString.Substring(0, intStartPosIf - 1).ToLower, "{") > 0 Then
                            strBeforeText = arString.Substring(0, intStartPosIf - 1)
                        End If
                        Try
                            If Len(strIfText.Substring(InStr(strIfText.ToLower, "}"))) > 0 Then
                                strAddBefore = True
                            End If
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                    closingWorkingOnBlock = True
                    workingOnBlock = True

                End If
            Else
                If intStartPosIfClose > 0 Then
                    strIfText = arString.Substring(0, intStartPosIfClose + 2)
                    Try
                        If InStr(arString.Substring(intStartPosIfClose + 2, arString.Length - (intStartPosIfClose + 2)).ToLower, "{") > 0 Then
                            strAfterText = arString.Substring(intStartPosIfClose + 2, arString.Length - (intStartPosIfClose + 2))
                        End If
                        Try
                            If InStr(strIfText.ToLower, "{@}") > 1 Then
                                strAddAfter = True
                            End If
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try

                Else
                    ' A paragraph inside an open block, with no markers, is passed on whole.
                    strIfText = arString
                End If
            End If

            ' The slice and the current block and wisreeks flags are handed to updateParagraph,
            ' with "{" and "}" as the tag delimiters.
            updateParagraph(doc1, docParagraph, "", strIfText, strCicData, doWisReeks, workingOnWisReeks, workingOnBlock, closingWorkingOnBlock, strAddAfter, strAddBefore, "{", "}")

            ' Tables are siblings of paragraphs, not children. So while a block is open (and no
            ' forpar key is being processed), a table that directly follows is merged with the
            ' same data.
            If workingOnBlock = True And workingOnForParKey = False Then
                Dim tbTest As Node = docParagraph.NextSibling
                If Not tbTest Is Nothing Then
                    If tbTest.NodeType = NodeType.Table Then
                        ManipulateTable(doc1, CType(tbTest, Table), strCicData, doWisReeks, isDoIf, False)
                    End If
                End If
            End If

            ' After a block closes, its pending-close flag is reset so the next block starts
            ' clean.
            If workingOnBlock = False And closingWorkingOnBlock = True Then closingWorkingOnBlock = False

            ' The saved text around the block goes back through the dispatcher as a fragment, so
            ' other tags in it are expanded. Capitals and pre-rectop handling are turned off for
            ' this pass.
            If strBeforeText.Length > 0 Then
                ManipulateParagraph(doc1, docParagraph, strCicData, doWisReeks, isDoIf, strBeforeText, False, False)
            End If

            If strAfterText.Length > 0 Then
                ManipulateParagraph(doc1, docParagraph, strCicData, doWisReeks, isDoIf, strAfterText, False, False)
            End If
        Catch ex As Exception
            docHasErrors = True
        End Try

        Return docParagraph
    End Function

    'HitReg
    Public Function HitRegularParagraph(docParagraph As Paragraph, strCicData As String, doWisReeks As Boolean, isDoIf As Boolean, doc1 As Document) As Paragraph
        ' Only acts while a block, wisreeks or if-removal is open. A plain paragraph is then
        ' consumed rather than left in the output.
        If workingOnBlock = True Or workingOnWisReeks = True Or workingOnDoIfRemove = True Then
            ' Any "}" in the paragraph ends wisreeks mode and resets hasGoneBack.
            If InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "}") > 0 Then
                workingOnWisReeks = False
                hasGoneBack = False
            End If

            Dim tbTest As Node
            ' A table that directly follows is processed here, because the paragraph walk does not
            ' reach tables.
            tbTest = docParagraph.NextSibling
            If Not tbTest Is Nothing Then
                If workingOnForParKey = False Then
                    If tbTest.NodeType = NodeType.Table Then
                        ManipulateTable(doc1, CType(tbTest, Table), strCicData, doWisReeks, isDoIf, False)
                    End If
                End If
            End If

            ' The stripped paragraph gets the "[|RL|]" marker run.
            stripParagraph(docParagraph).Runs.Add(New Run(doc1, "[|RL|]"))

            ClearParagraph(doc1, docParagraph)

        End If

        Return docParagraph
    End Function

    'Back To WisReeks Start
    Public Sub GoToWisReeksStart(currentobject As Object, doWisReeks As Boolean, isDoIf As Boolean, doc1 As Document)
        Dim newParagraph As Paragraph

        ' currentobject is late-bound, so PreviousSibling and NodeType are resolved at run time.
        ' The walk goes backward one sibling per recursive call.
        If currentobject.PreviousSibling.NodeType = NodeType.Paragraph Then
            newParagraph = stripParagraph(CType(currentobject.PreviousSibling, Paragraph))
            ' Each paragraph passed before the "[REEKSSTART]" marker is found gets "[|RL|]"
            ' appended, and the walk continues further back.
            If InStr(newParagraph.ToString(SaveFormat.Text), "[REEKSSTART]") = 0 Then
                newParagraph.Runs.Add(New Run(doc1, "[|RL|]"))
                GoToWisReeksStart(newParagraph, doWisReeks, isDoIf, doc1)
            Else
                ' From the marker's position to the end, the paragraph text is cleaned of line
                ' breaks, tabs and form feeds (spaces are kept). That text is removed from the
                ' runs, and the paragraph is marked if it is now empty.
                Dim strReplace As String = ClearValue(newParagraph.Range.Text.Substring(InStr(newParagraph.ToString(SaveFormat.Text), "[REEKSSTART]") - 1), False, False)
                ReplaceRuns(newParagraph, strReplace, "", True)
                ClearParagraph(doc1, newParagraph)
            End If
        Else
            Dim tbTest As Table
            ' Any previous sibling that is not a paragraph is treated as a table. It is merged
            ' with empty data before the walk continues above it.
            tbTest = currentobject.PreviousSibling
            ManipulateTable(doc1, tbTest, "", doWisReeks, isDoIf, False)
            GoToWisReeksStart(tbTest, doWisReeks, isDoIf, doc1)
        End If

    End Sub

    Public Function ReplaceStopCodes(doc1 As Document, docParagraph As Paragraph, isRestore As Boolean, Optional ByVal stringAfter As String = "") As Paragraph
        Try

            Dim myList As New List(Of String)
            Dim strIfText As String = ""
            Dim strAfterText As String = ""
            Dim aftString As String = ""

            If stringAfter = "" Then
                aftString = docParagraph.ToString(SaveFormat.Text)
            Else
                aftString = stringAfter
            End If

            ' And binds tighter than Or, so the test means: "{?" present when encoding, or
            ' "[|SCS|]" present when restoring.
            If InStr(aftString.ToLower, "{?") > 0 And isRestore = False Or InStr(aftString.ToUpper, "[|SCS|]") > 0 And isRestore = True Then

                Dim intStartPos As Integer = 0
                If isRestore = False Then
                    intStartPos = InStr(aftString.ToLower, "{?")
                Else
                    intStartPos = InStr(aftString.ToUpper, "[|SCS|]")
                End If
                Dim intEndPos As Integer = 0
                If isRestore = False Then
                    ' Substring(intStartPos) starts just after "{". Adding intStartPos turns the
                    ' found position back into the 1-based position of "}" in the full text.
                    ' Example: in "a{?x}b" the start is 2, "}" is at 3 in "?x}b", so the end is 5.
                    intEndPos = InStr(aftString.ToLower.Substring(intStartPos), "}") + intStartPos
                Else
                    intEndPos = InStr(aftString.ToUpper.Substring(intStartPos), "[|SCE|]") + intStartPos
                End If

                If isRestore = False Then
                    ' For "a{?x}b" this is Substring(1, 5 - 2 + 1) = "{?x}".
                    strIfText = aftString.Substring(intStartPos - 1, intEndPos - intStartPos + 1)
                Else
                    ' When restoring, the end is the start of "[|SCE|]", so adding its length of 7
                    ' keeps the whole marker. Example: "[|SCS|]x[|SCE|]" gives 9 - 1 + 7 = 15
                    ' characters.
                    strIfText = aftString.Substring(intStartPos - 1, intEndPos - intStartPos + 7)
                End If
                Try
                    If isRestore = False Then
                        ' The rest after the first code is kept only when it holds another code.
                        ' It then drives a recursive call for the next one.
                        If InStr(aftString.Substring(intEndPos, aftString.Length - intEndPos).ToLower, "{?") > 0 Then
                            strAfterText = aftString.Substring(intEndPos, aftString.Length - intEndPos)
                        End If
                    Else
                        ' The start of "[|SCE|]" is at 0-based index intEndPos - 1, so intEndPos +
                        ' 6 points just past the marker.
                        If InStr(aftString.Substring(intEndPos + 6, aftString.Length - (intEndPos + 6)).ToUpper, "[|SCS|]") > 0 Then
                            strAfterText = aftString.Substring(intEndPos + 6, aftString.Length - (intEndPos + 6))
                        End If
                    End If

                Catch ex As Exception
                End Try

                Dim repString As String = ""
                If isRestore = False Then
                    ' "{?" becomes the start marker, dropping the "?". So "{?x}" becomes
                    ' "[|SCS|]x[|SCE|]", and restoring gives back "{?x}".
                    repString = Replace(strIfText, "{?", "[|SCS|]")
                    repString = Replace(repString, "}", "[|SCE|]")
                Else
                    repString = Replace(strIfText, "[|SCS|]", "{?")
                    repString = Replace(repString, "[|SCE|]", "}")
                End If

                ReplaceRuns(docParagraph, strIfText, repString, True)

                If strAfterText.Length > 0 Then
                    ' The recursion parses only the remainder, but its replacement still acts on
                    ' the whole paragraph's runs.
                    ReplaceStopCodes(doc1, docParagraph, isRestore, strAfterText)
                End If
            End If
            ReplaceStopCodes = docParagraph
        Catch ex As Exception
            docHasErrors = True
            ReplaceStopCodes = docParagraph
        End Try

    End Function

    Public Sub ManipulateParagraph(doc1 As Document, docParagraph As Paragraph, strCicData As String, doWisReeks As Boolean, isDoIf As Boolean, Optional strItem As String = "", Optional doSetCapitals As Boolean = False, Optional isPreRectopReplace As Boolean = False)

        ' Any "$stop" text in the paragraph flags the document.
        If InStr(docParagraph.Range.Text.ToLower, "$stop") > 0 Then docHasStop = True

        ' The branches are tested in order, and only the first match runs. A header is handled
        ' only in a clone pass or while a header is still open, and never during if-removal.
        If ((InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ßheader}") > 0 And workingOnClone) Or workingOnHeader) And workingOnDoIfRemove = False Then
            Dim originalText As String = docParagraph.Range.Text
            DoHeader(doc1, docParagraph, strCicData, strItem)
            ClearParagraph(doc1, docParagraph)
            ' Text that is unchanged after the handler means the tag was not consumed, and this is
            ' reported as an error.
            If docParagraph.Range.Text = originalText Then docHasErrors = True
        ElseIf (doSetCapitals = True Or workingOnCapitals = True) And workingOnDoIfRemove = False Then
            DoCapitals(doc1, docParagraph, strCicData, strItem)
        ElseIf InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ßfi") > 0 And workingOnForKey = False And workingOnDoIfRemove = False And isPreRectopReplace = False Then
            Dim originalText As String = docParagraph.Range.Text
            DoFor(doc1, docParagraph, strCicData, strItem)
            ClearParagraph(doc1, docParagraph)
            If docParagraph.Range.Text = originalText Then docHasErrors = True
        ElseIf InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ßfk") > 0 And workingOnForParKey = False And workingOnDoIfRemove = False Then
            Dim originalText As String = docParagraph.Range.Text
            DoForPar(doc1, docParagraph, strCicData, strItem, False, False)
            ClearParagraph(doc1, docParagraph)
            If docParagraph.Range.Text = originalText Then docHasErrors = True
        ElseIf (InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ßif") > 0 Or (workingOnDoIf = True And InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{ß}") > 0)) And isPreRectopReplace = False Then
            Dim originalText As String = docParagraph.Range.Text
            DoIf(doc1, docParagraph, strCicData, isDoIf, strItem)
            ClearParagraph(doc1, docParagraph)
            If docParagraph.Range.Text = originalText Then docHasErrors = True
        ElseIf InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{$date}") > 0 And workingOnDoIfRemove = False Then
            Dim originalText As String = docParagraph.Range.Text
            ReplaceDate(doc1, docParagraph, strCicData)
            If docParagraph.Range.Text = originalText Then
                docHasErrors = True
                Exit Sub
            Else
                ManipulateParagraph(doc1, docParagraph, strCicData, doWisReeks, isDoIf, strItem, doSetCapitals, False)
            End If
        ElseIf InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{") > 0 Or InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "<") > 0 Then


            If ((isWisReeks(docParagraph) And doWisReeks) Or (foundWisReeksStartOnParEnd = True And doWisReeks = True) Or workingOnWisReeks) And workingOnDoIfRemove = False Then
                If foundWisReeksStartOnParEnd = True Then

                    ' A flagged wisreeks start is completed only if this paragraph has "<". In
                    ' that case a "{" run goes before the first run. Otherwise the paragraph is
                    ' only marked, and dispatch ends.
                    If InStr(docParagraph.Range.Text.ToLower, "<") > 0 Then
                        docParagraph.InsertBefore(New Run(doc1, "{"), docParagraph.Runs(0))
                        foundWisReeksStartOnParEnd = False
                    Else
                        ClearParagraph(doc1, docParagraph)
                        Exit Sub
                    End If

                End If
                WisReeks(doc1, docParagraph, strCicData, doWisReeks, isDoIf, strItem)


                ' After WisReeks, text that still has tags is dispatched again, unless runs are
                ' being added for forpar or an if is open.
                If InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{") > 0 And handleDoForParByAddRuns = False And workingOnDoIf = False Then
                    If InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "}") > 0 Then
                        Dim intOpenTag As Integer = InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{")
                        Dim intCloseTag As Integer = InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "}")

                        ' Identical text seen on a repeat pass adds to the counter. Reaching 1000
                        ' stops the recursion and flags an error.
                        If strContinuousLoopDetection = docParagraph.ToString(SaveFormat.Text) Then
                            intContinuousLoopCounter = intContinuousLoopCounter + 1
                        Else
                            strContinuousLoopDetection = docParagraph.ToString(SaveFormat.Text)
                        End If

                        Try
                            ' The tag runs from the first "{" to the first "}". If "}" comes
                            ' first, Substring throws and the catch only resets the loop
                            ' detection.
                            Dim strTagText As String = docParagraph.ToString(SaveFormat.Text).Substring(intOpenTag - 1, intCloseTag - intOpenTag + 1)

                            ' Removing spaces makes "{ }" count as the empty tag "{}".
                            strTagText = Trim(Replace(strTagText, " ", ""))

                            ' Empty, "{\}" and "{ß}" tags are not reprocessed, and neither is
                            ' anything once forpar work has been stopped.
                            If strTagText <> "{}" And strTagText <> "{\}" And strTagText <> "{ß}" And stopWorkingOnForParKey = False Then
                                If intContinuousLoopCounter < 1000 Then
                                    ManipulateParagraph(doc1, docParagraph, strCicData, doWisReeks, isDoIf, "", doSetCapitals, False)
                                Else
                                    intContinuousLoopCounter = 0
                                    strContinuousLoopDetection = ""
                                    docHasErrors = True
                                    Exit Sub
                                End If
                            End If
                        Catch ex As Exception
                            intContinuousLoopCounter = 0
                            strContinuousLoopDetection = ""
                        End Try
                    Else
                        intContinuousLoopCounter = 0
                        strContinuousLoopDetection = ""
                    End If
                Else
                    intContinuousLoopCounter = 0
                    strContinuousLoopDetection = ""
                End If
                ClearParagraph(doc1, docParagraph)
            ElseIf InStr(docParagraph.ToString(SaveFormat.Text).ToLower, "{@") > 0 And workingOnDoIfRemove = False Then
                ' Blocks are expanded outside if and wisreeks passes, or inside an open if, for or
                ' forpar. Otherwise the "{@" paragraph is left as it is.
                If isDoIf = False And doWisReeks = False Then
                    WisBlock(doc1, docParagraph, strCicData, doWisReeks, isDoIf, strItem)
                    ClearParagraph(doc1, docParagraph)
                ElseIf workingOnDoIf = True Or workingOnForKey = True Or workingOnForParKey = True Then
                    WisBlock(doc1, docParagraph, strCicData, doWisReeks, isDoIf, strItem)
                    ClearParagraph(doc1, docParagraph)
                End If
            Else
                ' Anything else with "{" or "<" is treated as a regular data tag.
                ReplaceRegularTag(doc1, docParagraph, strCicData, doWisReeks, isDoIf)
                ClearParagraph(doc1, docParagraph)
            End If
        Else
            HitRegularParagraph(docParagraph, strCicData, doWisReeks, isDoIf, doc1)
        End If

        ' Leftover "{}" pairs are removed, except when the paragraph is empty, is exactly "{}", or
        ' starts with "{}".
        If docParagraph.ToString(SaveFormat.Text) <> "{}" And Left(docParagraph.ToString(SaveFormat.Text), 2) <> "{}" And docParagraph.ToString(SaveFormat.Text) <> "" Then
            docParagraph.Range.Replace("{}", "", getReplaceOptions())
        End If
    End Sub

    Public Function ClearParagraph(doc1 As Document, docParagraph As Paragraph) As Paragraph

        ' Removes CR, tab, LF, form feed and spaces before testing for emptiness. For example, "
        ' \t\r" becomes "", so the marker run is added.
        Dim strParText As String = Replace(Replace(Replace(Replace(Replace(Replace(docParagraph.ToString(SaveFormat.Text), vbCr, ""), vbTab, ""), vbCrLf, ""), vbFormFeed, ""), vbLf, ""), " ", "")
        If strParText = "" Then
            docParagraph.Runs.Add(New Run(doc1, "[|RL|]"))
        End If

        Return docParagraph
    End Function

    ''' <summary>
    ''' Strips the same control characters as ClearParagraph. Spaces are removed only when
    ''' clearWhiteSpaces is True.
    ''' </summary>
    Public Function ClearValue(strValue As String, Optional clearWhiteSpaces As Boolean = True, Optional doAlert As Boolean = False)
        Dim strClearString As String = strValue

        strClearString = Replace(strClearString, vbCr, "")
        strClearString = Replace(strClearString, vbTab, "")
        strClearString = Replace(strClearString, vbCrLf, "")
        strClearString = Replace(strClearString, vbFormFeed, "")
        strClearString = Replace(strClearString, vbLf, "")
        If clearWhiteSpaces = True Then strClearString = Replace(strClearString, " ", "")

        Return strClearString
    End Function


End Class
