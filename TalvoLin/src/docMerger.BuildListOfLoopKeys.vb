' Collects the distinct loop keys in the merge text held in currentCicData, in first-seen order. A
' line contributes a key when its text after the first character starts with the given prefix; the
' key is the part between that prefix and a dot.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Web
Imports Aspose.Words
Imports Aspose.Words.Drawing
Imports Aspose.Words.Fonts
Imports Aspose.Words.Loading
Imports Aspose.Words.Lists
Imports Aspose.Words.Markup
Imports Aspose.Words.Properties
Imports Aspose.Words.Tables
Imports Garretec
Imports System.Web.UI.WebControls
Imports System.Windows.Forms

Partial Public Class docMerger
    Implements System.IDisposable

    Function BuildListOfLoopKeys(ByVal startKey As String) As List(Of String)
        Dim returnList As New List(Of String)
        Try
            Dim allLines() As String = currentCicData.Split(vbCrLf)
            For Each aLine In allLines
                If Trim(aLine) <> "" And Len(aLine) > 1 Then
                    ' The match ignores case and skips the line's first character, so for startKey
                    ' "LOOP" the line "#loop1.NAME" qualifies.
                    If Left(Trim(aLine.ToUpper).Substring(1), Len(startKey.ToUpper)).ToUpper = startKey.ToUpper Then
                        ' Only the first occurrence of the prefix is removed, so "#LOOP1.NAME"
                        ' becomes "1.NAME". The value is then cut at the position IndexOfOccurence
                        ' reports for the dot.
                        Dim testValue As String = Replace(Trim(aLine.ToUpper).Substring(1), startKey.ToUpper, "", 1, 1).ToUpper
                        testValue = testValue.Substring(0, IndexOfOccurence(testValue, ".", 1))
                        If returnList.LastIndexOf(testValue) = -1 Then
                            returnList.Add(testValue.ToUpper)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        ' Any exception ends the scan, and the keys gathered up to that point are returned.
        Return returnList
    End Function


End Class
