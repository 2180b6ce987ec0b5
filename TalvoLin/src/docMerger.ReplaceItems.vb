' Detects which template markers a document range contains and pulls field values out of a text
' data block during the merge. SetReplaceItems stores one presence flag per marker in class
' fields. CheckReplaceItems answers the same question for a single marker without changing those
' flags. itemHasErrors flags a paragraph where a second opening brace comes before the first
' closing brace, and ReplaceRuns hands replacement to ParagraphReplaceHelper. GetDataValue
' normalises a field key, narrows the data text to the right record and structure block, and cuts
' out the value that follows the key.
Imports System.Web
Imports Aspose.Words
Imports Aspose.Words.Drawing
Imports System.Math

Imports BrileRio.clsFolder
Imports BrileRio.basisMerker
Imports GarretecDkm
Imports Aspose.Words.Saving
Imports Aspose.Words.Notes
Imports GarretecCalculationEngine
Imports System.Web.UI.WebControls
Imports BrileRio.clsBase64

Imports GarretecDbIo

Partial Public Class docMerger
    Implements IDisposable

    ''' <summary>
    ''' The object is late bound, so any object exposing range.text works at runtime. Each marker
    ''' test lowercases the whole range text again.
    ''' </summary>
    Public Sub SetReplaceItems(asposeObject As Object)
        ' Every flag starts True so that only a missing marker turns it off, and no False value
        ' carries over from an earlier call.
        hasDoIf = True
        hasDoForPar = True
        hasDoFor = True
        hasWisBlok = True
        hasWisReeks = True
        hasStopCode = True

        If InStr(asposeObject.range.text.ToLower, "{@") = 0 Then hasWisBlok = False
        If InStr(asposeObject.range.text.ToLower, "<") = 0 Then hasWisReeks = False
        If InStr(asposeObject.range.text.ToLower, "{ßfi") = 0 Then hasDoFor = False
        If InStr(asposeObject.range.text.ToLower, "{ßfk") = 0 Then hasDoForPar = False
        If InStr(asposeObject.range.text.ToLower, "{ßif") = 0 Then hasDoIf = False
        If InStr(asposeObject.range.text.ToLower, "{?") = 0 Then hasStopCode = False
    End Sub

    ''' <summary>
    ''' Returns False only when the marker for the given type is absent: 1 "{@", 2 "&lt;", 3 "{ßfi",
    ''' 4 "{ßfk", 5 "{ßif", 6 "{?". Any other type, such as 0, yields True.
    ''' </summary>
    Public Function CheckReplaceItems(asposeObject As Object, type As Integer)
        Dim returnBoolean As Boolean

        returnBoolean = True
        If InStr(asposeObject.range.text.ToLower, "{@") = 0 And type = 1 Then returnBoolean = False
        If InStr(asposeObject.range.text.ToLower, "<") = 0 And type = 2 Then returnBoolean = False
        If InStr(asposeObject.range.text.ToLower, "{ßfi") = 0 And type = 3 Then returnBoolean = False
        If InStr(asposeObject.range.text.ToLower, "{ßfk") = 0 And type = 4 Then returnBoolean = False
        If InStr(asposeObject.range.text.ToLower, "{ßif") = 0 And type = 5 Then returnBoolean = False
        If InStr(asposeObject.range.text.ToLower, "{?") = 0 And type = 6 Then returnBoolean = False

        Return returnBoolean

    End Function

    Public Function itemHasErrors(Optional docParagraph As Paragraph = Nothing, Optional strItem As String = "[NOTHING]") As Boolean

        itemHasErrors = False

        ' Without a paragraph the result stays False.
        If docParagraph IsNot Nothing Then
            Dim posEersteOpenAccolade As Integer
            Dim posTweedeOpenAccolade As Integer
            Dim posSluitAccolade As Integer

            posEersteOpenAccolade = InStr(docParagraph.Range.Text, "{")
            ' InStr is 1-based, so Substring(posEersteOpenAccolade) starts just after the first
            ' brace, and adding posEersteOpenAccolade maps the hit back to the full text. For
            ' "{a{b}}" this gives 1, then 2 + 1 = 3, with the closing brace at 5.
            posTweedeOpenAccolade = InStr(docParagraph.Range.Text.Substring(posEersteOpenAccolade), "{") + posEersteOpenAccolade
            posSluitAccolade = InStr(docParagraph.Range.Text, "}")

            ' With no brace both positions are 0. With a single brace the second position equals
            ' the first. Neither case passes the strict ordering, so only an opening brace that
            ' follows another before any closing brace counts as an error.
            If (posTweedeOpenAccolade > 0 And posEersteOpenAccolade > 0 And posSluitAccolade > 0 And posEersteOpenAccolade < posTweedeOpenAccolade AndAlso posTweedeOpenAccolade < posSluitAccolade) Then
                itemHasErrors = True
            End If

        End If
        Return itemHasErrors
    End Function

    Public Sub ReplaceRuns(docParagraph As Aspose.Words.Paragraph, item As String, strListItem As String, Optional isForward As Boolean = True)
        ' Replacement is delegated entirely to the helper, which receives the search direction
        ' flag unchanged.
        Dim target = New ParagraphReplaceHelper(docParagraph)
        target.Replace(item, strListItem, isForward)
    End Sub

    Public Function GetDataValue(strValue As String, contentValue As String, type As Integer, Optional recordNr As Integer = 1, Optional canUseCapitalFunction As Boolean = True) As String
        Dim startValue As Integer = 0
        Dim returnValue As String = ""

        Try
            ' Strips up to two leading zeros from the part after the last dot: "FLD.007" gives
            ' "FLD.7" and "FLD.05" gives "FLD.5". Without a dot LastIndexOf is -1, so the whole
            ' key is treated as that part. Any failure leaves the key as it was.
            Dim strValueLength As Integer = Len(strValue.Substring(0, strValue.LastIndexOf(".") + 1))
            Dim overigeData As String
            overigeData = strValue.Substring(strValueLength)

            If Left(overigeData, 2) = "00" Then
                overigeData = overigeData.Substring(2)
                strValue = strValue.Substring(0, strValueLength) & overigeData
            ElseIf Left(overigeData, 1) = "0" Then
                overigeData = overigeData.Substring(1)
                strValue = strValue.Substring(0, strValueLength) & overigeData
            End If


        Catch errorLocal As Exception

        End Try

        Dim startStructureValue As String
        startStructureValue = ""
        ' When a loop is active, the key is made relative to the loop prefix. A bracketed part,
        ' from the first "[" to the first "]", is replaced by the prefix without its trailing dot;
        ' otherwise the prefix is prepended. With prefix "ABC.", "[x].NAAM" and "NAAM" both become
        ' "ABC.NAAM".
        If loopPreFixValue <> "" And strValue <> "" Then
            If InStr(strValue, "[") > 0 And InStr(strValue, "]") > 0 Then
                Dim posStartSquare As Integer
                Dim posEindSquare As Integer
                posStartSquare = InStr(strValue, "[")
                posEindSquare = InStr(strValue, "]")
                Dim toVervangingsString As String

                toVervangingsString = strValue.Substring(posStartSquare - 1, posEindSquare - posStartSquare + 1)
                Dim newLoopPrefix As String

                newLoopPrefix = ""
                If startPreFixValue <> "" Then
                    newLoopPrefix = startPreFixValue
                    ' With a start prefix, the data searched is switched to currentCicData from
                    ' the point where that prefix occurs, discarding the contentValue passed in.
                    contentValue = currentCicData.Substring(posInCicData(currentCicData.ToLower, newLoopPrefix, 0) - 1)
                Else
                    newLoopPrefix = loopPreFixValue
                End If
                If Right(newLoopPrefix, 1) = "." Then
                    newLoopPrefix = Left(newLoopPrefix, Len(newLoopPrefix) - 1)
                End If
                strValue = Replace(strValue, toVervangingsString, newLoopPrefix)

            Else
                strValue = loopPreFixValue & strValue
            End If
            ' Joining prefix and key can produce a doubled dot, which is collapsed here.
            strValue = Replace(strValue, "..", ".")
        End If

        Dim posUnderstreep As Integer
        ' Everything from the first underscore to the end is dropped, so "ABC.NAAM_2" becomes
        ' "ABC.NAAM".
        posUnderstreep = InStr(strValue.ToLower, "_")

        If posUnderstreep > 0 Then
            Dim lengteUnderstreep As Integer
            Dim tekstUnderstreep As String
            lengteUnderstreep = strValue.Length
            tekstUnderstreep = strValue.Substring(posUnderstreep - 1, lengteUnderstreep - posUnderstreep + 1)

            strValue = Replace(strValue, tekstUnderstreep, "")
        End If

        ' startStructureValue is the block header to search for. A bare number "7" gives "FLD.". A
        ' .VAR. key that contains FLD. or starts with a digit keeps the whole key. Otherwise the
        ' text up to and including the last dot is used, so "ABC.NAAM" gives "ABC.".
        If IsNumeric(strValue) Then
            startStructureValue = ("FLD." & strValue).Substring(0, ("FLD." & strValue).LastIndexOf(".") + 1)
        ElseIf InStr(strValue.ToUpper(), ".VAR.") > 0 And (InStr(strValue.ToUpper(), "FLD.") > 0 Or IsNumeric(Left(strValue.ToUpper(), 1))) Then
            startStructureValue = strValue
        Else
            startStructureValue = strValue.Substring(0, strValue.LastIndexOf(".") + 1)
        End If

        Dim endStructureValue As String
        ' endStructureValue is the RecTag line that closes the block. Names shorter than 8
        ' characters are padded to 8 before ": ", so "ABC." gives "ABC.    : "RecTag";". Longer
        ' names get " : " instead.
        If InStr(strValue.ToUpper(), ".VAR.") > 0 And (InStr(strValue.ToUpper(), "FLD.") > 0 Or IsNumeric(Left(strValue.ToUpper(), 1))) Then
            Try
                endStructureValue = "FLD.    : ""RecTag"";"
            Catch errorLocal As Exception
                endStructureValue = strValue.ToUpper() & " : ""RecTag"";"
            End Try
        Else
            If InStr(strValue.ToUpper(), ".VAR.") > 0 Then
                ' this is a exception, because it can happen that FLD just only is once.
                Try
                    If Len(strValue.Substring(0, strValue.ToUpper().IndexOf(".VAR.") + 1)) > 7 Then
                        endStructureValue = strValue.Substring(0, strValue.ToUpper().IndexOf(".VAR.") + 1).ToUpper() & " : ""RecTag"";"
                    Else
                        Dim needSpaceAdd As String
                        needSpaceAdd = "        "
                        endStructureValue = strValue.Substring(0, strValue.ToUpper().IndexOf(".VAR.") + 1).ToUpper() + needSpaceAdd.Substring(0, 8 - Len(strValue.Substring(0, strValue.ToUpper().IndexOf(".VAR.") + 1))) + ": ""RecTag"";"
                    End If
                Catch errorLocal As Exception
                    endStructureValue = strValue.ToUpper() & " : ""RecTag"";"
                End Try
            Else
                If (Len(startStructureValue) > 7) Then
                    endStructureValue = startStructureValue.ToUpper() & " : ""RecTag"";"
                Else
                    Dim needSpaceAdd As String
                    needSpaceAdd = "        "
                    endStructureValue = startStructureValue.ToUpper() & needSpaceAdd.Substring(0, 8 - Len(startStructureValue)) & ": ""RecTag"";"

                End If

            End If

        End If

        ' For keys starting with a digit, startValue makes the value offset constant once "FLD."
        ' is prefixed. "FLD.7" is 5 long with startValue 5, and "FLD.123" is 7 long with
        ' startValue 3, both reaching 10.
        If IsNumeric(Left(strValue, 1)) Then
            If (Len(strValue) = 1) Then
                startValue = 3
            ElseIf (Len(strValue) = 2) Then
                startValue = 2
            Else
                startValue = 1
            End If
            startValue += 2
        ElseIf strValue <> "" Then
            Try
                ' Other keys look for the colon in the five characters after the key occurrence
                ' and add 2. If that slice runs past the text, the offset falls back to 2.
                startValue = InStr(contentValue.Substring(InStr(contentValue.ToLower, strValue.ToLower) + Len(strValue), 5), ":") + 2
            Catch errorLocal As Exception
                startValue = 2
            End Try
        End If

        If IsNumeric(strValue) Or Left(strValue.ToUpper(), 4) = "FLD." Then
            If IsNumeric(strValue) Then
                strValue = "FLD." & strValue.ToUpper()
            End If
            ' For a later record, the data is cut from that record's "wll_rectop( 'N' )" marker
            ' onward. This uses recordNr when type > 1, or else globalRectopCounter unless a
            ' tandem run is active. If the marker is missing, InStr gives 0 and the whole text is
            ' kept.
            If type > 1 And recordNr > 1 Then
                contentValue = contentValue.Substring(InStr(contentValue.ToLower, "wll_rectop( '" & recordNr & "' )"))
            ElseIf globalRectopCounter > 1 Then
                If setWorkingOnTandem Then
                    contentValue = contentValue
                Else
                    contentValue = contentValue.Substring(InStr(contentValue.ToLower, "wll_rectop( '" & globalRectopCounter & "' )"))
                End If

            End If

        Else
            strValue = strValue.ToUpper()
        End If

        Dim startStructureValuePos As Integer = 0
        Dim endStructureValuePos As Integer = 0
        ' This search is case-sensitive, which is why the header is uppercased while the data is
        ' not.
        startStructureValuePos = InStr(contentValue, startStructureValue.ToUpper())
        Try
            ' Only the first header kind found, in this order, is examined. The position of its
            ' second occurrence is computed, and if that lies before the block header, the block
            ' belongs to a later section and is rejected. With a single occurrence, posValue
            ' equals the first position plus the marker length and nothing changes.
            If InStr(contentValue, "// Maildos") > 0 Then
                Dim posValue As Integer
                posValue = InStr(contentValue, "// Maildos") + 10 + InStr(contentValue.Substring(InStr(contentValue, "// Maildos") + 10), "// Maildos")
                If posValue > 0 And posValue < startStructureValuePos Then
                    If InStr(contentValue, "// Maildos") + 10 <> posValue Then
                        startStructureValuePos = 0
                    End If

                End If

            ElseIf InStr(contentValue, "// IncDos") > 0 Then
                Dim posValue As Integer
                posValue = InStr(contentValue, "// IncDos") + 9 + InStr(contentValue.Substring(InStr(contentValue, "// IncDos") + 9), "// IncDos")
                If posValue > 0 And posValue < startStructureValuePos Then
                    If InStr(contentValue, "// IncDos") + 9 <> posValue Then
                        startStructureValuePos = 0
                    End If

                End If
            ElseIf InStr(contentValue, "// FacDos") > 0 Then
                Dim posValue As Integer
                posValue = InStr(contentValue, "// FacDos") + 9 + InStr(contentValue.Substring(InStr(contentValue, "// FacDos") + 9), "// FacDos")
                If posValue > 0 And posValue < startStructureValuePos Then
                    If InStr(contentValue, "// FacDos") + 9 <> posValue Then
                        startStructureValuePos = 0
                    End If
                End If
            ElseIf InStr(contentValue, "// ClRap") > 0 Then
                Dim posValue As Integer
                posValue = InStr(contentValue, "// ClRap") + 8 + InStr(contentValue.Substring(InStr(contentValue, "// ClRap") + 8), "// ClRap")
                If posValue > 0 And posValue < startStructureValuePos Then
                    If InStr(contentValue, "// ClRap") + 8 <> posValue Then
                        startStructureValuePos = 0
                    End If
                End If

            ElseIf InStr(contentValue, "// IncClient") > 0 Then
                Dim posValue As Integer
                posValue = InStr(contentValue, "// IncClient") + 12 + InStr(contentValue.Substring(InStr(contentValue, "// IncClient") + 12), "// IncClient")
                If posValue > 0 And posValue < startStructureValuePos Then
                    If InStr(contentValue, "// IncClient") + 12 <> posValue Then
                        startStructureValuePos = 0
                    End If
                End If

            ElseIf InStr(contentValue, "// Dag") > 0 Then
                Dim posValue As Integer
                posValue = InStr(contentValue, "// Dag") + 6 + InStr(contentValue.Substring(InStr(contentValue, "// Dag") + 6), "// Dag")
                If posValue > 0 And posValue < startStructureValuePos Then
                    If InStr(contentValue, "// Dag") + 6 <> posValue Then
                        startStructureValuePos = 0
                    End If
                End If
            End If
        Catch errorLocal As Exception

        End Try

        If startStructureValuePos > 0 Then
            startStructureValuePos = startStructureValuePos - 1
            ' Converts to a 0-based start. The slice runs to 10 characters past the start of the
            ' closing RecTag line; if that line is absent, only 10 characters are kept.
            endStructureValuePos = InStr(contentValue.Substring(startStructureValuePos), endStructureValue) + 10
            contentValue = contentValue.Substring(startStructureValuePos, endStructureValuePos)
        Else
            contentValue = ""
        End If

        Dim beginPosDataValue As Integer = 0
        Dim eindPosDataValue As Integer = 0

        If Len(strValue) > 0 Then
            If posInCicData(contentValue.ToLower, strValue.ToLower, 0) > 0 Then
                ' beginPosDataValue skips the key and startValue. The end comes from the first ";"
                ' followed by CRLF after that point.
                beginPosDataValue = posInCicData(contentValue.ToLower, strValue.ToLower, 0) + Len(strValue) + startValue
                Try
                    eindPosDataValue = beginPosDataValue + InStr(contentValue.Substring(beginPosDataValue), ";" & vbCrLf) - 2
                Catch errorLocal As Exception
                    eindPosDataValue = 0
                End Try
            End If

            ' The character at beginPosDataValue - startValue - 1 must be a space. This rejects
            ' matches where the key is only the start of a longer name.
            If beginPosDataValue > 0 And eindPosDataValue > beginPosDataValue AndAlso contentValue.Substring(beginPosDataValue - startValue - 1, 1) <> " " Then
                eindPosDataValue = 0
                beginPosDataValue = 0
            End If

            If eindPosDataValue > beginPosDataValue Then
                returnValue = contentValue.Substring(beginPosDataValue, eindPosDataValue - beginPosDataValue)
                returnValue = Trim(returnValue)

                Try
                    ' When a colon sits one or two characters before the start and the trimmed
                    ' text begins with a double quote, the value is re-cut further in so that the
                    ' opening quote is skipped.
                    If contentValue.Substring(beginPosDataValue - 2, 1) = ":" And Left(returnValue, 1) = """" Then
                        returnValue = contentValue.Substring(beginPosDataValue + 1, eindPosDataValue - beginPosDataValue - 1)
                    ElseIf contentValue.Substring(beginPosDataValue - 1, 1) = ":" And Left(returnValue, 1) = """" Then
                        returnValue = contentValue.Substring(beginPosDataValue + 2, eindPosDataValue - beginPosDataValue - 2)
                    End If
                Catch errorLocal As Exception

                End Try


            Else
                returnValue = ""
            End If

        Else
            returnValue = ""
        End If
        ' A lone "?" in the data counts as no value.
        If returnValue.ToLower = "?" Then
            returnValue = ""
        End If

        ' Non-empty values are wrapped in STARTREPLACE/ENDREPLACE tags unless the caller turns
        ' this off.
        If returnValue <> "" And canUseCapitalFunction = True Then
            returnValue = "^[STARTREPLACE]" & returnValue & "[ENDREPLACE]"
        End If
        Return returnValue
    End Function

End Class
