Imports Aspose.Words

''' <summary>
''' Sets the language of every run to one Windows locale id, so spelling and number formats in the
''' saved letter follow the configured culture. An unknown id throws in the constructor.
''' </summary>
Public Class LocaleChanger
    Inherits DocumentVisitor

    Private ReadOnly lcid As Integer

    Public Sub New(ByVal lcid As Integer)
        ' Fails early for an id the framework does not know, before any run is touched.
        Dim culture As New System.Globalization.CultureInfo(lcid)
        Me.lcid = culture.LCID
    End Sub

    Public Overrides Function VisitRun(ByVal run As Run) As VisitorAction
        run.Font.LocaleId = lcid
        Return VisitorAction.Continue
    End Function

End Class
