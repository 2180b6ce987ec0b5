' Evaluates two kinds of inline markup in merge-document paragraphs: conditional blocks opened by
' "{ßif" and closed by "{ß}", and recasing blocks opened by "{!lc=1}" and closed by "{!lc=0}".
' Both methods read the paragraph's plain text, or a leftover piece of it passed as strItem, find
' tags by their 1-based InStr positions, and then edit the real paragraph by matching text through
' ReplaceRuns or by calling RemoveParagraph. A block can span several paragraphs, so progress is
' kept between calls in the class fields workingOnDoIf, workingOnDoIfRemove, workingOnCapitals and
' closingWorkingOnCapitals. This requires callers to pass paragraphs in document order. Both
' methods can call themselves on the text after a handled block to reach further blocks in the
' same paragraph.
Imports System.Web
Imports System.Drawing.Drawing2D
Imports Aspose.Words
Imports System.Data.SqlClient
Imports Aspose.Words.Drawing
Imports Aspose.Words.Tables

Partial Public Class docMerger
    Implements IDisposable

    ''' <summary>
    ''' Returns the same paragraph it was given, edited in place. When isdoIf is False, only the
    ''' handling of closing tags runs and no condition is evaluated. When strItem is set, tag
    ''' positions are measured in that piece of text, but the edits still find their targets by
    ''' matching text anywhere in docParagraph.
    ''' </summary>
    Function DoIf(ByVal doc1 As Document, ByVal docParagraph As Aspose.Words.Paragraph, ByVal strCicData As String, ByVal isdoIf As Boolean, Optional ByVal strItem As String = "") As Aspose.Words.Paragraph
        Try

            Dim strString As String
            If strItem <> "" Then
                strString = strItem
            Else
                strString = docParagraph.ToString(SaveFormat.Text)
            End If

            Dim arrParagraphFull As New List(Of String)
            Dim complete As String = False
            Dim iterateArray As String = False
            Dim posStart As Integer = 0
            Dim posEnd As Integer = 0
            Dim locOperator As String = ""
            Dim locValue As String = ""
            Dim locCriteria As String = ""
            Dim locData As String = ""

            ' InStr is 1-based and returns 0 when the tag is absent. Lowercasing the text makes
            ' tag matching case-insensitive.
            Dim doIfPos As Integer = InStr(strString.ToLower, "{ßif")
            Dim doIfClosingPos As Integer = InStr(strString.ToLower, "{ß}")

            ' If a second opening tag follows the first before any closing tag, doIfPos becomes
            ' the position of that second tag in the whole text.
            If InStr(strString.Substring(doIfPos).ToLower, "{ßif") > 0 And doIfClosingPos = 0 And doIfPos > 0 Then
                doIfPos = InStr(strString.Substring(doIfPos).ToLower, "{ßif") + doIfPos
            ElseIf InStr(strString.Substring(doIfPos).ToLower, "{ßif") > 0 And doIfClosingPos > 0 And
                    InStr(strString.Substring(doIfPos).ToLower, "{ßif") + doIfPos < doIfClosingPos And doIfPos > 0 Then
                doIfPos = InStr(strString.Substring(doIfPos).ToLower, "{ßif") + doIfPos
            ElseIf doIfPos > 0 And doIfClosingPos = 0 AndAlso docParagraph.NextSibling IsNot Nothing _
                AndAlso FindIfinIf(docParagraph.NextSibling) = True Then
                doIfPos = 0
            End If

            ' The paragraph holds only a closing tag, which ends a block opened in an earlier
            ' paragraph. If that block's condition failed, everything up to and including "{ß}" is
            ' removed. For example, in "abc{ß}x" doIfClosingPos is 4, and Substring(0, 6) is
            ' "abc{ß}".
            If doIfPos = 0 And doIfClosingPos > 0 Then
                If workingOnDoIfRemove = True Then
                    ReplaceRuns(docParagraph, strString.Substring(0, doIfClosingPos + 2), "", True)
                    ' Replace with count 1 removes only the first match, so the local copy stays
                    ' in step with the paragraph edit.
                    strString = Replace(strString, strString.Substring(0, doIfClosingPos + 2), "", 1, 1)
                Else
                    ReplaceRuns(docParagraph, "{ß}", "", True)
                    strString = Replace(strString, "{ß}", "", 1, 1)
                End If

                workingOnDoIf = False
                workingOnDoIfRemove = False
                ' With the block finished, ManipulateParagraph processes the rest of the
                ' paragraph.
                ManipulateParagraph(doc1, docParagraph, strCicData, False, isdoIf, "", False, False)
                Return docParagraph
            ElseIf doIfClosingPos > 0 And doIfPos > doIfClosingPos Then
                If workingOnDoIfRemove = True Then
                    ReplaceRuns(docParagraph, strString.Substring(0, doIfClosingPos + 2), "", True)
                    strString = Replace(strString, strString.Substring(0, doIfClosingPos + 2), "", 1, 1)
                Else
                    ReplaceRuns(docParagraph, "{ß}", "", True)
                    strString = Replace(strString, "{ß}", "", 1, 1)
                End If
                doIfPos = InStr(strString.ToLower, "{ßif")
                doIfClosingPos = InStr(strString.ToLower, "{ß}")
            ElseIf doIfPos <= 0 Then
                workingOnDoIf = False
                workingOnDoIfRemove = False
                Return docParagraph
            End If

            ' Both flags are cleared before the new condition is evaluated, and its outcome sets
            ' them again.
            workingOnDoIf = False
            workingOnDoIfRemove = False

            If isdoIf = True Then
                ' posStart is the 1-based position of "<", which equals the 0-based index of the
                ' character after it. For "{ßif <Name>" this gives posStart 6 and posEnd 11, so
                ' locData is Substring(6, 4), which is "Name".
                posStart = InStr(strString.Substring(doIfPos).ToLower, "<") + doIfPos
                posEnd = InStr(strString.Substring(doIfPos).ToLower, ">") + doIfPos
                locData = strString.Substring(posStart, posEnd - posStart - 1)

                ' The operator is the trimmed text between the first and second double quotes
                ' after ">". The value is the trimmed text between the second and third quotes.
                Dim posStart1 As Integer = InStr(strString.Substring(posEnd).ToLower, """") + posEnd
                Dim posEnd1 As Integer = InStr(strString.Substring(posStart1).ToLower, """") + posStart1
                locOperator = Trim(strString.Substring(posStart1, posEnd1 - posStart1 - 1))
                Dim posStart2 As Integer = InStr(strString.Substring(posEnd1).ToLower, """") + posEnd1
                locValue = Trim(strString.Substring(posEnd1, posStart2 - posEnd1 - 1))
                If locValue = " " Then locValue = ""

                ' The field's data value is lowercased here, and the same is done for every
                ' looked-up value, so all comparisons below ignore case.
                locCriteria = GetDataValue(locData, strCicData, 1, 1, False).ToLower
                ' An empty data value counts as equal to a zero literal. For example, an empty
                ' field tested against "0,00" makes the criteria "0,00", so "=" succeeds.
                If locCriteria = "" And (locValue = "0" Or locValue = "0.00" Or locValue = "0,00" Or locValue = "0.0" Or locValue = "0,0") Then
                    locCriteria = locValue
                End If
                ' When the tested field is the current doParameter, the roles swap: the value
                ' (with its angle brackets stripped) is looked up as a field, and it is compared
                ' against doParameterValue.
                If doParameter.ToLower = locData.ToLower And doParameter <> "" Then
                    locValue = Replace(Replace(locValue, "<", ""), ">", "").Trim
                    locCriteria = GetDataValue(locValue, strCicData, 1, 1, False).ToLower
                    locValue = doParameterValue.ToLower
                End If
                Try
                    ' A value written as <Field> is looked up as a field instead of used
                    ' literally. Any failure during the lookup leaves locValue as it was.
                    If InStr(locValue, "<") > 0 And InStr(locValue, ">") > 0 AndAlso InStr(locValue, ">") > InStr(locValue, "<") Then
                        locValue = Replace(Replace(locValue, "<", ""), ">", "").Trim
                        locValue = GetDataValue(locValue, strCicData, 1, 1, False).ToLower
                    End If
                Catch ex As Exception
                End Try

                ' All six operators compare strings, not numbers, so "10" < "9" is true. An
                ' operator outside these six removes no tags here.
                If locOperator = "=" Then
                    If locCriteria.ToLower = locValue.ToLower Then
                        ' On success only the tags are dropped. The length is the offset of the
                        ' first "}" after the tag plus 1 (the doIfPos terms cancel), so the
                        ' removed text runs from "{" through "}". The closing "{ß}" is then
                        ' removed as well.
                        ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.Substring(doIfPos).ToLower, "}") + doIfPos - doIfPos + 1), False, False), "", True)
                        ReplaceRuns(docParagraph, "{ß}", "", True)
                    ElseIf doIfClosingPos > 0 Then
                        ' On failure with the closing tag in the same paragraph, everything from
                        ' the opening tag through "{ß}" is removed. The length is closingPos -
                        ' doIfPos + 3, so an opening at 5 and a closing at 20 give 18 characters.
                        ' The raw text is used if the paragraph contains it; otherwise the text is
                        ' first passed through ClearValue.
                        If InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), False, False), "", True)
                        End If
                    Else

                        ' On failure with the block continuing into later paragraphs, a paragraph
                        ' that starts with the tag is removed entirely. Otherwise the text from
                        ' the tag to the end is cut.
                        If doIfPos = 1 Then
                            RemoveParagraph(doc1, docParagraph, False, False)
                        ElseIf InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1), False, False), "", True)
                        End If
                        ' Tells the next paragraph that holds the closing tag to drop its text
                        ' before "{ß}".
                        workingOnDoIfRemove = True
                    End If
                ElseIf locOperator = "<" Then
                    If locCriteria.ToLower < locValue.ToLower Then
                        ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.Substring(doIfPos).ToLower, "}") + doIfPos - doIfPos + 1), False, False), "", True)
                        ReplaceRuns(docParagraph, "{ß}", "", True)
                    ElseIf doIfClosingPos > 0 Then
                        If InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), False, False), "", True)
                        End If

                    Else

                        If doIfPos = 1 Then
                            RemoveParagraph(doc1, docParagraph, False, False)
                        ElseIf InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1), False, False), "", True)
                        End If
                        workingOnDoIfRemove = True
                    End If
                ElseIf locOperator = "<=" Then
                    If locCriteria.ToLower <= locValue.ToLower Then
                        ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.Substring(doIfPos).ToLower, "}") + doIfPos - doIfPos + 1), False, False), "", True)
                        ReplaceRuns(docParagraph, "{ß}", "", True)
                    ElseIf doIfClosingPos > 0 Then
                        If InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), False, False), "", True)
                        End If
                    Else

                        If doIfPos = 1 Then
                            RemoveParagraph(doc1, docParagraph, False, False)
                        ElseIf InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1), False, False), "", True)
                        End If
                        workingOnDoIfRemove = True
                    End If
                ElseIf locOperator = ">" Then
                    If locCriteria.ToLower > locValue.ToLower Then
                        ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.Substring(doIfPos).ToLower, "}") + doIfPos - doIfPos + 1), False, False), "", True)
                        ReplaceRuns(docParagraph, "{ß}", "", True)
                    ElseIf doIfClosingPos > 0 Then
                        If InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), False, False), "", True)
                        End If
                    Else

                        If doIfPos = 1 Then
                            RemoveParagraph(doc1, docParagraph, False, False)
                        ElseIf InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1), False, False), "", True)
                        End If
                        workingOnDoIfRemove = True
                    End If
                ElseIf locOperator = ">=" Then
                    If locCriteria.ToLower >= locValue.ToLower Then
                        ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.Substring(doIfPos).ToLower, "}") + doIfPos - doIfPos + 1), False, False), "", True)
                        ReplaceRuns(docParagraph, "{ß}", "", True)
                    ElseIf doIfClosingPos > 0 Then
                        If InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), False, False), "", True)
                        End If
                    Else

                        If doIfPos = 1 Then
                            RemoveParagraph(doc1, docParagraph, False, False)
                        ElseIf InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1), False, False), "", True)
                        End If
                        workingOnDoIfRemove = True
                    End If
                ElseIf locOperator = "<>" Then
                    If locCriteria.ToLower <> locValue.ToLower Then
                        ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.Substring(doIfPos).ToLower, "}") + doIfPos - doIfPos + 1), False, False), "", True)
                        ReplaceRuns(docParagraph, "{ß}", "", True)
                    ElseIf doIfClosingPos > 0 Then
                        If InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1, InStr(strString.ToLower, "{ß}") - doIfPos + 3), False, False), "", True)
                        End If
                    Else

                        If doIfPos = 1 Then
                            RemoveParagraph(doc1, docParagraph, False, False)
                        ElseIf InStr(docParagraph.Range.Text, strString.Substring(doIfPos - 1)) > 0 Then
                            ReplaceRuns(docParagraph, strString.Substring(doIfPos - 1), "", True)
                        Else
                            ReplaceRuns(docParagraph, ClearValue(strString.Substring(doIfPos - 1), False, False), "", True)
                        End If
                        workingOnDoIfRemove = True
                    End If
                End If
                ' No closing tag in this paragraph means the block stays open for the following
                ' paragraphs.
                If doIfClosingPos = 0 Then workingOnDoIf = True
                ClearParagraph(doc1, docParagraph)
                ' After a block closes in this paragraph, the text following its "{ß}" is
                ' processed recursively if it opens another "{ßif". This happens only when no
                ' "{ßfk" appears there, or when the "{ßif" comes before the first "{ßfk".
                If InStr(strString.Substring(doIfClosingPos + 2).ToLower, "{ßif") > 0 And doIfClosingPos > doIfPos Then
                    If InStr(strString.Substring(doIfClosingPos + 2).ToLower, "{ßfk") > 0 And InStr(strString.Substring(doIfClosingPos + 2).ToLower, "{ßif") < InStr(strString.Substring(doIfClosingPos + 2).ToLower, "{ßfk") Then
                        workingOnDoIf = False
                        DoIf(doc1, docParagraph, strCicData, isdoIf, strString.Substring(doIfClosingPos + 2))
                    ElseIf InStr(strString.Substring(doIfClosingPos + 2).ToLower, "{ßfk") = 0 Then
                        workingOnDoIf = False
                        DoIf(doc1, docParagraph, strCicData, isdoIf, strString.Substring(doIfClosingPos + 2))
                    End If
                End If
                ' While a failed block is open or being removed, and workingOnForParKey is not
                ' set, a table directly after this paragraph is passed to ManipulateTable.
                If workingOnDoIfRemove = True And Not workingOnForParKey Then
                    Dim nodeDoIf = docParagraph.NextSibling
                    If nodeDoIf IsNot Nothing AndAlso nodeDoIf.NodeType = NodeType.Table Then
                        ManipulateTable(doc1, nodeDoIf, strCicData, False, isdoIf, False)
                    End If
                End If
            End If

            Return docParagraph
        Catch ex As Exception
            ' Any error marks the whole document as having errors and returns the paragraph with
            ' whatever edits were already made.
            docHasErrors = True
            Return docParagraph
        End Try
    End Function
    ''' <summary>
    ''' Recases words inside "{!lc=1}" … "{!lc=0}" blocks and removes the replace markers. A block
    ''' may span paragraphs: an opening without a closing sets workingOnCapitals for the next calls.
    ''' Text on either side of the handled block is processed by recursive calls.
    ''' </summary>
    Function DoCapitals(ByVal doc1 As Document, ByVal docParagraph As Aspose.Words.Paragraph, ByVal strCicData As String, Optional ByVal strItem As String = "") As Aspose.Words.Paragraph
        Dim docCicMerges As New List(Of String)
        Dim strCodeCick As String = ""
        Dim strFirstHalf As String = ""
        Dim strSecondHalf As String = ""
        Dim noFirstcapital As Boolean = False

        Dim strParagraph As String
        If strItem <> "" Then
            strParagraph = strItem
        Else
            strParagraph = docParagraph.ToString(SaveFormat.Text)
        End If

        ' Both markers are 7 characters long, which explains the +6 and +7 offsets used below.
        Dim doCapitals1 As Integer = InStr(strParagraph.ToLower, "{!lc=1}")
        Dim doCapitals0 As Integer = InStr(strParagraph.ToLower, "{!lc=0}")

        If doCapitals1 > 0 Then
            If doCapitals0 > 0 Then
                If doCapitals0 > doCapitals1 Then
                    ' The start marker comes first, so the block runs from it through the end
                    ' marker. For a start at 3 and an end at 20, Substring(2, 24) ends on the last
                    ' character of "{!lc=0}".
                    strCodeCick = strParagraph.Substring(doCapitals1 - 1, doCapitals0 - doCapitals1 + 7)
                    Try
                        ' Substring(doCapitals0 + 6) starts right after the end marker. That text
                        ' is kept for a recursive call only if another block opens there.
                        If InStr(strParagraph.Substring(doCapitals0 + 6, strParagraph.Length - (doCapitals0 + 6)).ToLower, "{!lc=1}") > 0 Then
                            strSecondHalf = strParagraph.Substring(doCapitals0 + 6, strParagraph.Length - (doCapitals0 + 6))
                        End If
                    Catch ex As Exception
                    End Try
                    workingOnCapitals = False
                Else
                    ' The end marker comes first, so this paragraph closes a block from an earlier
                    ' paragraph. Its text from the start through the end marker is recased.
                    strCodeCick = strParagraph.Substring(0, doCapitals0 + 6)
                    Try
                        If InStr(strParagraph.Substring(doCapitals0 + 6, strParagraph.Length - (doCapitals0 + 6)).ToLower, "{") > 0 Then
                            strSecondHalf = strParagraph.Substring(doCapitals0 + 6, strParagraph.Length - (doCapitals0 + 6))
                        End If
                    Catch ex As Exception
                    End Try
                    workingOnCapitals = False
                End If
            Else
                ' The block opens here and runs past the paragraph's end. Any "{" before the
                ' marker sends that earlier text to a recursive call.
                strCodeCick = strParagraph.Substring(doCapitals1 - 1)
                Try
                    If InStr(strParagraph.Substring(0, doCapitals1 - 1).ToLower, "{") > 0 Then
                        strFirstHalf = strParagraph.Substring(0, doCapitals1 - 1)
                    End If
                Catch ex As Exception
                End Try
                ' Both flags stay set until a later paragraph closes the block, so paragraphs
                ' without markers in between are still recased.
                closingWorkingOnCapitals = True
                workingOnCapitals = True
            End If
        ElseIf doCapitals0 > 0 Then
            strCodeCick = strParagraph.Substring(0, doCapitals0 + 6)
            Try
                If InStr(strParagraph.Substring(doCapitals0 + 6, strParagraph.Length - (doCapitals0 + 6)).ToLower, "{") > 0 Then
                    strSecondHalf = strParagraph.Substring(doCapitals0 + 6, strParagraph.Length - (doCapitals0 + 6))
                End If
            Catch ex As Exception
            End Try
            workingOnCapitals = False
        Else
            ' Without markers, the whole paragraph is scanned. Recasing is disabled unless a block
            ' from an earlier paragraph is still open.
            strCodeCick = strParagraph
            If Not workingOnCapitals Then noFirstcapital = True
        End If
        Try
            strCodeCick = Replace(Replace(strCodeCick, "{!lc=1}", ""), "{!lc=0}", "")
            Dim myCharacter = "^"
            ' Only "^"-separated parts containing "[STARTREPLACE]" are edited. Each such part is
            ' split on spaces, and the words are handled one by one.
            Dim myWords = strCodeCick.Split(New Char() {myCharacter(0)})
            For Each myWord In myWords
                Try
                    If InStr(myWord, "[STARTREPLACE]") > 0 Then
                        Dim myWords2 = myWord.Split(New Char() {" "c})
                        For Each myWord2 In myWords2
                            Dim myNewWord = Replace(myWord2, "[STARTREPLACE]", "")
                            myNewWord = Replace(myNewWord, "[ENDREPLACE]", "")
                            ' InStr finds the word inside its own uppercase form only when the
                            ' word has no lowercase letters. So "SMITH" becomes "Smith", while
                            ' "McDonald" stays as it is.
                            If noFirstcapital = False AndAlso InStr(myNewWord.ToUpper, myNewWord) > 0 Then
                                myNewWord = Left(myNewWord, 1).ToUpper + myNewWord.Substring(1).ToLower
                            End If
                            ' The Split removed the "^" that precedes "[STARTREPLACE]" in the
                            ' paragraph, so it is added back for the match.
                            If InStr(myWord2, "[STARTREPLACE]") > 0 Then
                                ReplaceRuns(docParagraph, ClearValue("^" + myWord2, False, False), ClearValue(myNewWord, True, False), True)
                            Else
                                ReplaceRuns(docParagraph, ClearValue(myWord2, False, False), ClearValue(myNewWord, True, False), True)
                            End If
                            ' Words after the one carrying "[ENDREPLACE]" are left unchanged.
                            If InStr(myWord2, "[ENDREPLACE]") > 0 Then Exit For
                        Next
                    End If
                Catch ex As Exception
                End Try

            Next
        Catch ex As Exception
        Finally
            ' When further text still has to be processed recursively, the leftover markers are
            ' kept for that call. Otherwise they are stripped now.
            If strSecondHalf.Length = 0 Then
                ReplaceRuns(docParagraph, "^[STARTREPLACE]", "", True)
                ReplaceRuns(docParagraph, "[ENDREPLACE]", "", True)
            End If
        End Try
        If strFirstHalf.Length > 0 Then
            DoCapitals(doc1, docParagraph, strCicData, strFirstHalf)
        End If
        If strSecondHalf.Length > 0 Then
            DoCapitals(doc1, docParagraph, strCicData, strSecondHalf)
        End If
        ' closingWorkingOnCapitals is cleared only after a later call has closed the block that
        ' set it.
        If Not workingOnCapitals And closingWorkingOnCapitals Then
            closingWorkingOnCapitals = False
        End If
        Return docParagraph
    End Function

End Class
