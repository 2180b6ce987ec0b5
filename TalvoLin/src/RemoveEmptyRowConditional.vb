Imports Aspose.Words
Imports Aspose.Words.Tables

''' <summary>
''' Handles the conditional marker "[|RLC|]": a row that holds nothing else but white space is
''' removed, in any other row only the markers are removed.
''' </summary>
Public Class RemoveEmptyRowConditional
    Inherits DocumentVisitor

    Public Overrides Function VisitRowEnd(ByVal row As Row) As VisitorAction
        If InStr(row.Range.Text, "[|RLC|]") > 0 Then
            Dim rest As String = Replace(row.Range.Text, "[|RLC|]", "")
            For Each c As String In New String() {ControlChar.Cell, vbCr, vbLf, vbTab, vbVerticalTab, vbFormFeed, " "}
                rest = Replace(rest, c, "")
            Next
            If rest = "" Then
                Dim table As Table = row.ParentTable
                row.Remove()
                If table IsNot Nothing AndAlso table.Rows.Count = 0 Then table.Remove()
            Else
                row.Range.Replace("[|RLC|]", "", New Replacing.FindReplaceOptions)
            End If
        End If
        Return VisitorAction.Continue
    End Function

End Class
