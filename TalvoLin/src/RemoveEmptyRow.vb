Imports Aspose.Words
Imports Aspose.Words.Tables

''' <summary>
''' Removes every table row holding the "[|RL|]" marker (a "{\" tag left without data, or a
''' table marked by RemoveTable), and a table left without rows.
''' </summary>
Public Class RemoveEmptyRow
    Inherits DocumentVisitor

    Public Overrides Function VisitRowEnd(ByVal row As Row) As VisitorAction
        If InStr(row.Range.Text, "[|RL|]") > 0 Then
            Dim table As Table = row.ParentTable
            row.Remove()
            If table IsNot Nothing AndAlso table.Rows.Count = 0 Then table.Remove()
        End If
        Return VisitorAction.Continue
    End Function

End Class
