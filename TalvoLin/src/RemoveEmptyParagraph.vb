Imports Aspose.Words

''' <summary>
''' Removes every paragraph holding the removal marker "[|RL|]" (set by ClearParagraph,
''' RemoveParagraph and removed blocks). The only paragraph of a body, cell, header or footer
''' cannot go, so there only its text is removed.
''' </summary>
Public Class RemoveEmptyParagraph
    Inherits DocumentVisitor

    Public Overrides Function VisitParagraphEnd(ByVal paragraph As Paragraph) As VisitorAction
        If InStr(paragraph.Range.Text, "[|RL|]") > 0 Then
            If paragraph.ParentNode.GetChildNodes(NodeType.Paragraph, False).Count > 1 Then
                paragraph.Remove()
            Else
                paragraph.RemoveAllChildren()
            End If
        End If
        Return VisitorAction.Continue
    End Function

End Class
