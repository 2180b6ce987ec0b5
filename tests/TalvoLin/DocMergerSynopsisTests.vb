Imports System.IO
Imports Aspose.Words
Imports TalvoLin

Public Class DocMergerSynopsisTests

    ''' <summary>
    ''' Only the body's top-level paragraphs, each with its trailing paragraph break trimmed.
    ''' </summary>
    Private Shared Function Texts(doc As Document) As String()
        Return doc.FirstSection.Body.Paragraphs.ToArray().Select(Function(p) p.ToString(SaveFormat.Text).TrimEnd()).ToArray()
    End Function

    <Fact>
    Public Sub ReadSynopsisReturnsTheFirstLogBlockWithoutFields()
        Dim path = TempFile("letter.docx")
        ' The first block spans three paragraphs, the middle one holding a PAGE field whose shown
        ' result is "3"; the second block uses the upper-case start marker.
        MakeDocx(path, Nothing, P("Intro"), P("{$logstart} Start"), FieldP("Page ", " PAGE ", "3", " of the log"),
                 P("End {$logstop}"), P("After"), P("{$LOGSTART}second"), P("{$logstop}"))
        Dim doc As New Document(path)

        ' The field's code, result and marks all go from the text read.
        Assert.Equal(" Start" & vbCrLf & "Page  of the log" & vbCrLf & "End ", New docMerger().ReadSynopsis(doc))
        ' The markers of the block read are blocked in the document, later blocks are left.
        Assert.Equal({"Intro", "{$logstartblocked} Start", "Page 3 of the log", "End {$logstopblocked}", "After", "{$LOGSTART}second", "{$logstop}"}, Texts(doc))
    End Sub

    <Fact>
    Public Sub ReplaceSynopsisStopsAtTheLicenceCheckAndDistributeFillsTheLaterBlocks()
        Dim path = TempFile("letter.docx")
        MakeDocx(path, Nothing, P("Intro"), P("{$logstart}A"), P("B"), P("C{$logstop}"), P("Mid"), P("{$logstart}old"), P("old too"), P("{$logstop}"), P("Tail"))
        Dim before = File.ReadAllBytes(path)
        Dim m As New docMerger
        ' The call throws before anything is saved, so the file's bytes must match those read
        ' beforehand.
        Assert.Throws(Of InvalidOperationException)(Function() m.ReplaceSynopsis(path, 12, "", 1, "", True))
        Assert.Equal(before, File.ReadAllBytes(path))

        ' What ReplaceSynopsis collects behind the check: the first block, its markers blocked.
        Dim doc As New Document(path)
        Dim body = doc.FirstSection.Body
        ' Body paragraphs 1 to 3 are the first block (0 is "Intro"), so its start marker sits in 1
        ' and its stop marker in 3.
        m.ReplaceRuns(body.Paragraphs(1), "{$logstart}", "{$logstartblocked}", True)
        m.ReplaceRuns(body.Paragraphs(3), "{$logstop}", "{$logstopblocked}", True)
        ' Deep clones give detached copies that stay independent of the first block still in the
        ' body; the outer list holds one list per block.
        Dim stored As New List(Of List(Of Paragraph)) From {New List(Of Paragraph) From {body.Paragraphs(1).Clone(True), body.Paragraphs(2).Clone(True), body.Paragraphs(3).Clone(True)}}

        ' Only the later block changes: its three paragraphs ("old", "old too" and the stop line)
        ' become copies of A, B and C.
        m.DistributeSynopsis(doc, stored, 0, 1)
        ' Turning the blocked markers back into plain ones lets the expected texts show the
        ' markers as they were written.
        doc.Range.Replace("{$logstopblocked}", "{$logstop}", m.getReplaceOptions())
        doc.Range.Replace("{$logstartblocked}", "{$logstart}", m.getReplaceOptions())

        ' The paragraph count stays at nine, so the replaced block took exactly as many paragraphs
        ' as the stored one.
        Assert.Equal({"Intro", "{$logstart}A", "B", "C{$logstop}", "Mid", "{$logstart}A", "B", "C{$logstop}", "Tail"}, Texts(doc))
    End Sub

End Class
