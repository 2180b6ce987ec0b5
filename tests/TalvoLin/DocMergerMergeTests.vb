Imports System.IO
Imports Aspose.Words
Imports DocumentFormat.OpenXml.Packaging
Imports TalvoLin
Imports W = DocumentFormat.OpenXml.Wordprocessing

Public Class DocMergerMergeTests

    ''' <summary>
    ''' Each line sets a key to a quoted value, and a key ending in a bare dot closes its record.
    ''' The two wll_rectop lines each start a record with its own FLD.1 value, which the loops
    ''' repeat. FLD.2 is empty, so template parts that use field 2 drop out.
    ''' </summary>
    Private Shared ReadOnly Data As String = String.Join(vbCrLf, {
        "// IncDos",
        "Z.1.23  : ""Jan Peeters"";",
        "Z.1.24  : ""PEETERS"";",
        "Z.1.    : ""RecTag"";",
        "FLD.1   : ""ACME NV"";",
        "FLD.2   : """";",
        "FLD.3   : ""Kerkstraat 1"";",
        "FLD.    : ""RecTag"";",
        "ART.1.NAME : ""Bolt"";",
        "ART.1.PRICE : ""1,50"";",
        "ART.1.  : ""RecTag"";",
        "ART.2.NAME : ""Nut"";",
        "ART.2.PRICE : ""0,20"";",
        "ART.2.  : ""RecTag"";",
        "wll_rectop( '1' );",
        "FLD.1   : ""R-one"";",
        "FLD.    : ""RecTag"";",
        "wll_rectop( '2' );",
        "FLD.1   : ""R-two"";",
        "FLD.    : ""RecTag"";", ""})

    ''' <summary>
    ''' The steps MergeDocuments takes after its licence check for one record and no merge
    ''' target, in its order: prerequisites, fields, DoReplace, save, per-record letters (given the
    ''' template's copy), reload, clean-up visitors, marker removal, printer trays, hyperlinks, save.
    ''' </summary>
    Friend Shared Sub MergeAsTheProgramDoes(m As docMerger, templatePath As String, dataPath As String, outPath As String, Optional cloneMain As Document = Nothing)
        ' Only the part of the data file that GetCurrentCicData returns is used for the whole
        ' letter.
        Dim current As String = m.GetCurrentCicData(File.ReadAllText(dataPath))
        SetCurrentCicData(m, current)
        ' The same load options are used here and for both reloads below.
        Dim doc As Document = m.LoadAsposeDocument(templatePath, m.GetLoadOptions())
        m.DoPrerequisites(doc, current, 12)
        m.DoReplaceFields(doc, False)
        m.DoReplace(doc, current)
        ' The later steps work on the file as saved here, read back from disk, not on the document
        ' in memory.
        doc.Save(outPath)
        If cloneMain IsNot Nothing Then
            ' Per-record letters: from "wll_rectop( '2' )" on, a filled copy of the template is appended.
            PrivateField("docLoop").SetValue(m, m.LoadAsposeDocument(outPath, m.GetLoadOptions()))
            ' A counter of 2 matches starting at the second record, as the comment above says.
            PrivateField("globalRectopCounter").SetValue(m, 2)
            PrivateField("workingOnTandem").SetValue(m, True)
            m.AddMultipleSelectionToDocument(cloneMain, current, False, 0, outPath)
            ' The appended letters are in docLoop, not in doc, so docLoop is the one saved over
            ' the output.
            DirectCast(PrivateField("docLoop").GetValue(m), Document).Save(outPath)
        End If
        doc = m.LoadAsposeDocument(outPath, m.GetLoadOptions())
        ' The three visitors drop rows and paragraphs left empty by the earlier steps, for example
        ' a block whose field was blank.
        doc.Accept(New RemoveEmptyRow())
        doc.Accept(New RemoveEmptyRowConditional())
        doc.Accept(New RemoveEmptyParagraph())
        ' These markers are still in the text after the earlier steps and would show in the letter
        ' if left.
        For Each marker In {"^[STARTREPLACE]", "[ENDREPLACE]", "[REEKSSTART]", "[REEKSEND]", "{!lc=1}", "{!lc=0}"}
            doc.Range.Replace(marker, "", m.getReplaceOptions())
        Next
        ' The placeholders turn back into curly-brace text, so the expected line "Remark {?Your
        ' text}" comes out as it was typed.
        doc.Range.Replace("[|SCS|]", "{?", m.getReplaceOptions())
        doc.Range.Replace("[|SCE|]", "}", m.getReplaceOptions())
        ' The tray markers become a PaperSource with first 3 and other 2, which the first test
        ' checks in the saved XML.
        m.DoPrinterTrays(doc)
        ' The second pass, with True, runs after the clean-up so the hyperlink field code is there
        ' in the saved file.
        m.DoReplaceFields(doc, True)
        doc.Save(outPath)
    End Sub

    <Fact>
    Public Sub DoReplaceFillsATemplateFromCicDataAndTheSavedDocxReadsBack()
        ' Each test writes its own template, data and output file, so the tests share no files.
        Dim tpl = TempFile("template.docx"), dataPath = TempFile("data.txt"), outPath = TempFile("letter.docx")
        File.WriteAllText(dataPath, Data)
        MakeDocx(tpl, "Ref {#Z.1.23}",
            P("Dear {#Z.1.23},"), P("Line {\2}"), P("Street {#3}, {$date}"),
            P("{ßif <1> ""=""ACME NV""}ACME only{ß}"), P("{ßif <1> ""=""OTHER""}Not shown{ß}"),
            P("{ßfi,x}"), P("Rec {#1}"), P("{ß}"),
            P("{@ 2}Hidden block{@}"), P("{@ 3}Shown block{@}"),
            P("{Phone: <2>}"), P("{Street: <3>}"),
            P("{!lc=1}{#Z.1.24} {!lc=0}"), P("Remark {?Your text}"),
            P("{ßfk,x,ART.*}"), P("Item {#NAME}"), P("{ß}"),
            Tbl({"Name", "{#1}"}, {"Empty", "{\2}"}),
            Tbl({"Art", "Price"}, {"{ßfk,x,ART.*}{#NAME}", "{#PRICE}{ß}"}),
            Tbl({"{}Gone", "Stay"}),
            New W.Table(New W.TableProperties(), New W.TableRow(New W.TableCell(P("{ßfk,x,ART.*}{#NAME}{ß}"), P("{}Line {\2}")), New W.TableCell(P("z")))),
            FieldP("Visit ", " HYPERLINK ""http://example.org/"" ", "site", " now"),
            P("{!firsttray3}{!othertray2}Bye"))

        ' A new docMerger per test keeps the private fields set by other tests out of this merge.
        MergeAsTheProgramDoes(New docMerger, tpl, dataPath, outPath)

        ' The escaped slashes are literal, so the expected date does not depend on the culture's
        ' date separator.
        Dim today = Now.ToString("dd\/MM\/yyyy")
        ' Table rows read as cells joined by "|". The condition that matches field 1 keeps its
        ' block and the other condition drops its block, and every line using the empty field 2
        ' disappears. The capitals markers turn the all-capitals surname into a form with an
        ' initial capital only.
        Assert.Equal({"Dear Jan Peeters,", "Street Kerkstraat 1, " & today, "ACME only", "Rec R-one", "Rec R-two",
                      "Shown block", "Street: Kerkstraat 1", "Peeters ", "Remark {?Your text}", "Item Bolt", "Item Nut",
                      "Name|ACME NV", "Art|Price", "Bolt|1,50", "Nut|0,20", "|Stay", "Visit site now", "Bye"}, BodyLines(outPath))
        Using wd = WordprocessingDocument.Open(outPath, False)
            Dim main = wd.MainDocumentPart
            ' Fields in the page header are filled as well, with the same value as in the body.
            Assert.Equal("Ref Jan Peeters", main.HeaderParts.Single().Header.InnerText)
            Assert.Contains(main.Document.Body.Descendants(Of W.FieldCode)(), Function(c) c.Text.Contains("HYPERLINK ""http://example.org/"""))
            Dim tray = main.Document.Body.Descendants(Of W.PaperSource)().Single()
            Assert.Equal({3, 2}, {CInt(tray.First.Value), CInt(tray.Other.Value)})
            ' The document's Creator property is set to the name from Z.1.23.
            Assert.Equal("Jan Peeters", wd.PackageProperties.Creator)
        End Using
    End Sub

    <Fact>
    Public Sub OneParagraphLoopsAndLinkTextKeepEveryRecordAndBlank()
        Dim tpl = TempFile("template.docx"), dataPath = TempFile("data.txt"), outPath = TempFile("letter.docx")
        File.WriteAllText(dataPath, Data & Data)
        ' One paragraph that holds a whole loop, with or without text before it, gives one line
        ' per record, just like a loop spread over three paragraphs.
        MakeDocx(tpl, Nothing, P("Dear {#Z.1.23},"), P("{ßfi,x}Rec {#1}{ß}"), P("Intro {ßfi,x}Rec {#1}{ß}"), P("{ßfi,x}"), P("Row {#1}"), P("{ß}"),
                 FieldP("Visit ", " HYPERLINK ""http://example.org/"" ", "our site", " now"))

        MergeAsTheProgramDoes(New docMerger, tpl, dataPath, outPath)

        ' The data holds two letters: the second one's data stays out, the first one's record end stays in.
        Assert.Equal({"Dear Jan Peeters,", "Rec R-one", "Rec R-two", "Intro Rec R-one", "Rec R-two", "Row R-one", "Row R-two", "Visit our site now"}, BodyLines(outPath))
    End Sub

    <Fact>
    Public Sub OneParagraphSeriesAndTwoBlocksInAParagraphFillEachMatchOnce()
        Dim tpl = TempFile("template.docx"), dataPath = TempFile("data.txt"), outPath = TempFile("letter.docx")
        ' Builds three POS records, numbered 1 to 3 by i + 1, each with a DESC value and a closing
        ' line.
        Dim pos = String.Concat({"Pallet", "Box", "Crate"}.Select(Function(d, i) "POS." & (i + 1) & ".DESC : """ & d & """;" & vbCrLf & "POS." & (i + 1) & ".  : ""RecTag"";" & vbCrLf))
        ' FLD.2 gets a value so that the ", Tel" block shows. The POS records go before the first
        ' wll_rectop so they belong to the letter's shared part.
        File.WriteAllText(dataPath, Data.Replace("FLD.2   : """"", "FLD.2   : ""0470 11""").Replace("wll_rectop( '1' );", pos & "wll_rectop( '1' );"))
        MakeDocx(tpl, Nothing, P("Items: {ßfk,x,POS.*}{#DESC};{ß} end"), P("{Street <3>}{, Tel <2>}"), P("Bye {#Z.1.23}"))

        MergeAsTheProgramDoes(New docMerger, tpl, dataPath, outPath)

        ' The series fills each record once within its single paragraph, and both blocks in the
        ' second paragraph are kept.
        Assert.Equal({"Items: Pallet; Box; Crate; end", "Street Kerkstraat 1, Tel 0470 11", "Bye Jan Peeters"}, BodyLines(outPath))
    End Sub

    <Fact>
    Public Sub CapitalsMarkersAroundOneValueAreBothStripped()
        Dim tpl = TempFile("template.docx"), dataPath = TempFile("data.txt"), outPath = TempFile("letter.docx")
        ' A two-word all-capitals value checks that the capitals markers on each side of one field
        ' are both stripped.
        File.WriteAllText(dataPath, Data.Replace("""PEETERS""", """VAN DAM"""))
        MakeDocx(tpl, Nothing, P("{!lc=1}{#Z.1.24}{!lc=0}"))

        MergeAsTheProgramDoes(New docMerger, tpl, dataPath, outPath)

        ' Each word keeps only its first letter in capitals.
        Assert.Equal({"Van Dam"}, BodyLines(outPath))
    End Sub

    <Fact>
    Public Sub PerRecordLettersOfADataFileFillTheirLoop()
        Dim tpl = TempFile("template.docx"), dataPath = TempFile("data.txt"), outPath = TempFile("letter.docx")
        File.WriteAllText(dataPath, Data)
        MakeDocx(tpl, Nothing, P("Dear {#Z.1.23},"), P("{ßfi,x}"), P("Rec {#1}"), P("{ß}"))
        Dim m As New docMerger
        ' MergeDocuments given pathCicData keeps it for DoFor, behind its licence check.
        PrivateField("strPathCicData").SetValue(m, dataPath)

        ' The template is loaded a second time so that the appended copies start unfilled.
        MergeAsTheProgramDoes(m, tpl, dataPath, outPath, m.LoadAsposeDocument(tpl, m.GetLoadOptions()))

        Dim letter = {"Dear Jan Peeters,", "Rec R-one", "Rec R-two"}
        ' The letter appears twice, once from the merge and once from the per-record copy.
        Assert.Equal(letter.Concat(letter), BodyLines(outPath))
    End Sub

    <Fact>
    Public Sub DateInATableCellKeepsTheCasingOfTheCell()
        Dim tpl = TempFile("template.docx"), dataPath = TempFile("data.txt"), outPath = TempFile("letter.docx")
        File.WriteAllText(dataPath, Data)
        ' An upper-case {$DATE} inside a table cell gives the same date text, and the rest of the
        ' cell keeps its casing.
        MakeDocx(tpl, Nothing, Tbl({"Printed {$DATE} by ACME", "Name"}))

        MergeAsTheProgramDoes(New docMerger, tpl, dataPath, outPath)

        Assert.Equal({"Printed " & Now.ToString("dd\/MM\/yyyy") & " by ACME|Name"}, BodyLines(outPath))
    End Sub

    <Fact>
    Public Sub MergeEntryPointsRunUpToTheLicenceCheckAndReportItsRefusal()
        Dim tpl = TempFile("template.docx"), dataPath = TempFile("data.txt"), outPath = TempFile("letter.docx")
        File.WriteAllText(dataPath, Data)
        MakeDocx(tpl, Nothing, P("Dear {#Z.1.23},"))
        Dim m As New docMerger

        ' The call goes through the licence check, which refuses, so the result is an error text
        ' and not a path.
        Dim result = m.MergeDocuments(tpl, "", outPath, "", 12, 1, "", dataPath)
        Assert.StartsWith("[ERROR]", result)
        Assert.Contains("refused", result)
        ' Merge and DoMergeDocuments pass the refusal on in the same form, not the path.
        Assert.Equal(result, m.Merge(tpl, outPath, 12, 1, "", dataPath))
        Assert.Equal(result, m.DoMergeDocuments(tpl, "", outPath, "", 12, 1, "", dataPath))
        ' Because of the refusal, none of the three calls wrote the output file.
        Assert.False(File.Exists(outPath))
    End Sub

    <Fact>
    Public Sub TableLoopBelowTwoHeaderRowsFillsTheRowsAfterThem()
        Dim tpl = TempFile("template.docx"), dataPath = TempFile("data.txt"), outPath = TempFile("letter.docx")
        File.WriteAllText(dataPath, Data)
        ' Both header rows stay in place, and only the row holding the loop is repeated, once per
        ' ART record.
        MakeDocx(tpl, Nothing, Tbl({"Art", "Price"}, {"Name", "Unit"}, {"{ßfk,x,ART.*}{#NAME}", "{#PRICE}{ß}"}))

        MergeAsTheProgramDoes(New docMerger, tpl, dataPath, outPath)

        Assert.Equal({"Art|Price", "Name|Unit", "Bolt|1,50", "Nut|0,20"}, BodyLines(outPath))
    End Sub

    <Fact>
    Public Sub NestedLoopWhoseBlockHoldsATableEnds()
        Dim tpl = TempFile("template.docx"), dataPath = TempFile("data.txt"), outPath = TempFile("letter.docx")
        File.WriteAllText(dataPath, Data)
        ' The inner loop's ".SUB." keys have no data, and its block holds a table.
        MakeDocx(tpl, Nothing, P("{ßfk,x,ART.*}Item {#NAME}"), P("{ßfk,x,[p].SUB.*}Sub"), Tbl({"a", "b"}), P("{ß}"), P("{ß}"))

        ' Running the merge on a task lets a merge that never ends fail this test after 30 seconds
        ' instead of stopping the test run.
        Dim merge = Threading.Tasks.Task.Run(Sub() MergeAsTheProgramDoes(New docMerger, tpl, dataPath, outPath))

        Assert.True(merge.Wait(TimeSpan.FromSeconds(30)), "The merge did not end.")
    End Sub

End Class
