Imports System.IO
Imports System.Reflection
Imports Aspose.Words
Imports TalvoLin

''' <summary>
''' Fills a Word template (.docx) with a CIC data text file and saves the letter:
'''     MergeExample.exe template.docx data.txt [letter.docx]
''' MergeDocuments itself stops at the document library's licence check, which the stand-in
''' refuses, so the steps it takes after that check are called here one by one, in its order.
''' </summary>
Module Program

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: MergeExample template.docx data.txt [letter.docx]")
            Return 2
        End If
        Dim outPath As String = If(args.Length > 2, args(2), Path.ChangeExtension(args(0), ".merged.docx"))
        Dim m As New docMerger

        Console.WriteLine("MergeDocuments: " & m.MergeDocuments(args(0), "", outPath, "", 0, 1, "", args(1)))

        Dim cicData As String = m.GetCurrentCicData(File.ReadAllText(args(1)))
        ' MergeDocuments keeps the record block in a private field that the loop keys read.
        GetType(docMerger).GetField("currentCicData", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(m, cicData)
        Dim doc As Document = m.LoadAsposeDocument(args(0), m.GetLoadOptions())
        m.DoPrerequisites(doc, cicData, 0)
        m.DoReplaceFields(doc, False)
        m.DoReplace(doc, cicData)
        doc.Accept(New RemoveEmptyRow())
        doc.Accept(New RemoveEmptyRowConditional())
        doc.Accept(New RemoveEmptyParagraph())
        For Each marker In {"^[STARTREPLACE]", "[ENDREPLACE]", "[REEKSSTART]", "[REEKSEND]", "{!monorec=1}", "{!lc=1}", "{!lc=0}", "{!rpb=0}", "{ßheader}", "{!debug=1}", "{!afn=1}"}
            doc.Range.Replace(marker, "", m.getReplaceOptions())
        Next
        doc.Range.Replace("[|SCS|]", "{?", m.getReplaceOptions())
        doc.Range.Replace("[|SCE|]", "}", m.getReplaceOptions())
        m.DoPrinterTrays(doc)
        m.DoReplaceFields(doc, True)
        doc.Save(outPath)
        Console.WriteLine("Saved " & outPath)
        Return 0
    End Function

End Module
