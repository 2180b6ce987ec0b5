Imports Aspose.Words
Imports Aspose.Words.Tables
Imports TalvoLin

''' <summary>
''' Each test drives one docMerger rule on hand-made data or a small template and checks the text
''' that comes out.
''' </summary>
Public Class DocMergerRulesTests

    <Fact>
    Public Sub GetDataValueFindsFieldsByName()
        ' Each record line reads FLD.<name>, padding, a colon and a quoted value ending in a
        ' semicolon; the line whose name is empty closes the record, as the record-cutting test
        ' shows.
        Dim data = "FLD.1   : ""One"";" & vbCrLf & "FLD.12  : ""Twelve"";" & vbCrLf & "FLD.7   : ""?"";" & vbCrLf & "FLD.    : ""RecTag"";" & vbCrLf
        Dim m As New docMerger
        ' With the fifth argument False the value comes back bare; the last assertion leaves the
        ' later arguments at their defaults and gets the markers.
        Assert.Equal("One", m.GetDataValue("1", data, 1, 1, False))
        ' A leading zero goes and an underscore suffix is ignored.
        Assert.Equal("Twelve", m.GetDataValue("012", data, 1, 1, False))
        ' The name is matched whole, so "1" finds FLD.1 and not FLD.12, and the FLD. prefix may be
        ' given or left out.
        Assert.Equal("One", m.GetDataValue("FLD.1_old", data, 1, 1, False))
        ' A lone question mark is no value; found values get the capitals markers.
        Assert.Equal("", m.GetDataValue("7", data, 1, 1, True))
        Assert.Equal("^[STARTREPLACE]One[ENDREPLACE]", m.GetDataValue("1", data, 1))
    End Sub

    <Fact>
    Public Sub DocumentPathsAreCutFromTheDataUnlessGiven()
        Dim m As New docMerger
        ' The data line names two quoted paths; index 1 takes the first and index 2 the second.
        Dim open = "x;" & vbCrLf & "wll_docopen( 'base.docx', 'type.docx' );" & vbCrLf
        Assert.Equal("base.docx", m.GetDocPath(1, "", open))
        Assert.Equal("type.docx", m.GetDocPath(2, "", open))
        ' A non-empty given path is returned as it stands, whatever the data holds.
        Assert.Equal("given.docx", m.GetDocPath(1, "given.docx", open))
    End Sub

    <Fact>
    Public Sub GetCurrentCicDataCutsTheFirstRecordWithItsEndLine()
        Dim first = "// IncDos" & vbCrLf & "FLD.1   : ""One"";" & vbCrLf & "FLD.    : ""RecTag"";" & vbCrLf
        ' Two records back to back that differ only in the value, so the assertions can tell which
        ' one was cut.
        Dim current = New docMerger().GetCurrentCicData(first & first.Replace("One", "Two"))
        ' StartsWith takes the expected start first: the result begins at "IncDos" without the
        ' comment slashes and runs through the RecTag end line.
        Assert.StartsWith(first.Substring(3), current)
        Assert.DoesNotContain("Two", current)
    End Sub

    <Fact>
    Public Sub CleanUpVisitorsRemoveMarkedRowsAndParagraphs()
        Dim path = TempFile("marked.docx")
        ' [|RL|] takes its whole row or paragraph even beside other text ("a", "text"); a [|RLC|]
        ' row goes only when the rest of it is blank, otherwise just the marker goes, leaving
        ' "Keep|x".
        MakeDocx(path, Nothing, Tbl({"[|RLC|]", " "}, {"Keep[|RLC|]", "x"}, {"a", "[|RL|]"}), P("text[|RL|]"), P("stay"))
        Dim doc As New Document(path)
        doc.Accept(New RemoveEmptyRow())
        doc.Accept(New RemoveEmptyRowConditional())
        doc.Accept(New RemoveEmptyParagraph())
        doc.Accept(New LocaleChanger(1043))
        doc.Save(path)

        ' BodyLines skips blank lines, so emptied paragraphs left in place do not show here.
        Assert.Equal({"Keep|x", "stay"}, BodyLines(path))
        Dim run = DirectCast(New Document(path).GetChildNodes(NodeType.Run, True)(0), Run)
        Assert.Equal(1043, run.Font.LocaleId)
        ' A negative locale id is rejected in the constructor, before any document is visited.
        Assert.ThrowsAny(Of ArgumentException)(Function() New LocaleChanger(-1))
    End Sub

    <Fact>
    Public Sub ASecondConditionBeforeTheFirstCloseIsEvaluatedWhereItStands()
        Dim tpl = TempFile("template.docx"), dataPath = TempFile("data.txt"), outPath = TempFile("letter.docx")
        IO.File.WriteAllText(dataPath, "// IncDos" & vbCrLf & "FLD.1   : ""ACME NV"";" & vbCrLf & "FLD.    : ""RecTag"";" & vbCrLf)
        ' The first {ß} closes the inner OTHER condition, which is false and takes " hidden" with
        ' it; the second {ß} closes the outer condition, which is true, so "shown" and " tail"
        ' stay.
        MakeDocx(tpl, Nothing, P("Intro {ßif <1> ""=""ACME NV""}shown{ßif <1> ""=""OTHER""} hidden{ß} tail{ß}"), P("Bye"))

        DocMergerMergeTests.MergeAsTheProgramDoes(New docMerger, tpl, dataPath, outPath)

        Assert.Equal({"Intro shown tail", "Bye"}, BodyLines(outPath))
    End Sub

    <Fact>
    Public Sub DoHeaderRemovesTheHeaderBlockWithItsClosingTag()
        Dim path = TempFile("header.docx")
        MakeDocx(path, Nothing, P("{ßheader}Kop{ß}Text"))
        Dim doc As New Document(path)
        Dim par = doc.FirstSection.Body.FirstParagraph

        Dim m As New docMerger
        ' The header tag, its text and its closing {ß} are cut from the paragraph in place, so the
        ' same paragraph object is read back.
        m.DoHeader(doc, par, "")

        ' Text output ends with the paragraph break, which TrimEnd drops.
        Assert.Equal("Text", par.ToString(SaveFormat.Text).TrimEnd())
    End Sub

End Class
