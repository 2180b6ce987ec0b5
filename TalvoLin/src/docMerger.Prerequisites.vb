' Extends docMerger with helpers for merging Aspose.Words documents. One trims a string to its
' brace-delimited span, one fills a document's built-in properties from a merge data string, and
' one strips series markers from a paragraph. DoPrerequisites and ClearWisReeks change the passed
' document or paragraph in place, and property values come from GetDataValue lookups keyed by
' codes.
Imports System.Web.UI.WebControls
Imports afWord = Aspose.Words
Imports afTab = Aspose.Words.Tables
Imports afDrawing = Aspose.Words.Drawing
Imports afLists = Aspose.Words.Lists
Imports System.Web
Imports System.Runtime.InteropServices
Imports Aspose.Words
Imports System.Data.SqlClient


Partial Public Class docMerger
    Implements IDisposable

    ''' <summary>
    ''' Returns the span from the first start character to the last end character, with both
    ''' characters kept. For example, "ab{x}cd" gives st1 2, en1 5 and the result "{x}". The
    ''' presence checks look for literal braces, not for the parameters.
    ''' </summary>
    Public Function StripValue(ByVal strRun As String, Optional ByVal stripStartChar As String = "{", Optional ByVal stripEndChar As String = "}") As String
        Dim st1 As Integer = 0
        Dim en1 As Integer = 0

        If InStr(strRun.ToLower(), "{") <> 0 Then
            st1 = strRun.IndexOf(stripStartChar)
        Else
            st1 = 0
        End If

        If InStr(strRun.ToLower(), "}") <> 0 Then
            en1 = strRun.LastIndexOf(stripEndChar) + 1
        Else
            en1 = Len(strRun)
        End If

        ' A closing brace before the first opening brace resets the start to 0, so "a}b{c" gives
        ' st1 0, en1 2 and the result "a}".
        If InStr(strRun.ToLower(), "}") > 0 And InStr(strRun.ToLower(), "}") < st1 + 1 Then
            st1 = 0
        End If

        If en1 < st1 Then
            Return strRun
        Else
            Return strRun.Substring(st1, en1 - st1)
        End If
    End Function

    Public Sub DoPrerequisites(doc1 As Aspose.Words.Document, strCicData As String, dosId As Integer)

        ' Adds the full local UTC offset, so a +05:30 zone gets +5 hours 30 minutes.
        doc1.BuiltInDocumentProperties.CreatedTime = System.DateTime.UtcNow.Add(System.TimeZone.CurrentTimeZone.GetUtcOffset(Now))
        doc1.BuiltInDocumentProperties.LastSavedTime = System.DateTime.UtcNow.Add(System.TimeZone.CurrentTimeZone.GetUtcOffset(Now))

        doc1.BuiltInDocumentProperties.Author = GetDataValue("Z.1.23", strCicData, 1, 1, False)


        Try

            ' Any exception while reading the global tag is swallowed, so Company keeps its
            ' earlier value.
            doc1.BuiltInDocumentProperties.Company = BraleLio.AllGlobal.DcmQid.qid_tag
        Catch ex As Exception

        End Try

        ' Keywords are set only for a positive id, as five looked-up values joined by a comma and
        ' a space.
        If dosId > 0 Then
            doc1.BuiltInDocumentProperties.Keywords = GetDataValue("Z.1.41", strCicData, 1, 1, False) & ", " & GetDataValue("Z.1.42", strCicData, 1, 1, False) & ", " & GetDataValue("Z.1.43", strCicData, 1, 1, False) & ", " & GetDataValue("Z.1.44", strCicData, 1, 1, False) & ", " & GetDataValue("Z.1.45", strCicData, 1, 1, False)
        End If
        doc1.BuiltInDocumentProperties.LastSavedBy = GetDataValue("Z.1.23", strCicData, 1, 1, False)

    End Sub

    Public Function ClearWisReeks(doc1 As Aspose.Words.Document, docParagraph As Aspose.Words.Paragraph) As Aspose.Words.Paragraph
        If InStr(docParagraph.Range.Text, "[REEKSSTART]") > 0 Then
            ' Each marker found is removed before the paragraph goes to ClearParagraph, and the
            ' same paragraph object is returned.
            If InStr(docParagraph.Range.Text, "[REEKSEND]") > 0 Then
                Call ReplaceRuns(docParagraph, "[REEKSEND]", "", True)
            End If
            Call ReplaceRuns(docParagraph, "[REEKSSTART]", "", True)
            Call ClearParagraph(doc1, docParagraph)

        ElseIf InStr(docParagraph.Range.Text, "[REEKSEND]") > 0 Then
            Call ReplaceRuns(docParagraph, "[REEKSEND]", "", True)
            Call ClearParagraph(doc1, docParagraph)
        End If
        Return docParagraph
    End Function

End Class
