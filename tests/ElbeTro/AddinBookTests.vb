Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports S = DocumentFormat.OpenXml.Spreadsheet
Imports Excel = Microsoft.Office.Interop.Excel
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' Booking and storing jobs of the add-in, driven as Office drives it (AddinHarness): BookMe, StoreMe and
''' the mail shortcuts.
''' </summary>
<Collection("ElbeTro settings file")>
Public Class AddinBookTests

    ''' <summary>
    ''' Lists the files the web service keeps in a folder under its state folder. A folder that was
    ''' never made counts as empty, so the Empty asserts hold before anything is stored.
    ''' </summary>
    Private Shared Function Kept(h As AddinHarness, folder As String) As String()
        Dim d As String = Path.Combine(h.Ws.StateFolder, folder)
        Return If(Directory.Exists(d), Directory.GetFiles(d), New String() {})
    End Function

    Private Shared Function Record(h As AddinHarness, kind As String) As String
        ' Single needs exactly one .xml record in the folder and throws if there are none or
        ' several.
        Return File.ReadAllText(Kept(h, kind).Single(Function(f) f.EndsWith(".xml")))
    End Function

    <Fact>
    Public Sub BookMeMailTagsSubjectAndCategory()
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim m As Outlook.MailItem = h.ReceiveMail("Offer")
            m.Categories = "Red"
            h.OnForm = AddinHarness.TypeAddress("&matter=7")
            ' The click opens the booking page, where the form handler adds matter 7 to the
            ' address.
            h.Click("AdxRibbonButton24")
            ' Booking appends a " #number#" tag to the subject and puts the booked category before
            ' the one already set.
            Assert.Matches("^Offer #\d+#$", m.Subject)
            Assert.Equal("CICERO BOOKED, Red", m.Categories)
            Assert.Contains("<Matter>7</Matter>", Record(h, "CLIMail"))
            Assert.Contains("Subject: Offer", File.ReadAllText(Kept(h, Path.Combine("matters", "7")).Single()))
            ' A .MSG copy waits under the TMPFolder for testuser until shutdown removes that
            ' folder.
            Assert.NotEmpty(Directory.GetFiles(Path.Combine(h.Folder, "tmp", "testuser"), "TMP*.MSG"))
            h.Shutdown()
            Assert.False(Directory.Exists(Path.Combine(h.Folder, "tmp", "testuser")))
        End Using
    End Sub

    <Fact>
    Public Sub BookMeWithoutASelectedMailSaysSo()
        Using h As New AddinHarness()
            h.Start("Outlook")
            h.Click("AdxRibbonButton24")
            ' With no mail selected, only a message box appears and no browser form is opened.
            Assert.Equal({"ElbeTro|No message found"}, h.Dialogs.ToArray())
            Assert.Empty(h.Forms.OfType(Of ElbeTro.BrowserDMS)())
        End Using
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub BookMeInAnOpenMailTagsItAndDropsItWhenUnsent(received As Boolean)
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim m As Outlook.MailItem
            If received Then
                m = h.ReceiveMail("Offer")
            Else
                m = CType(CType(h.App, Outlook.Application).CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)
                m.Subject = "Offer"
                m.To = "client@example.test"
            End If
            m.Display()
            h.OnForm = AddinHarness.TypeAddress("&matter=7")
            h.Click("AdxRibbonButton2")
            Assert.Matches("^Offer #\d+#$", m.Subject)
            ' A received mail stays in its folder, while an unsent one is dropped after booking,
            ' which leaves its Parent as Nothing.
            Assert.Equal(received, m.Parent IsNot Nothing)
            Assert.Single(Kept(h, Path.Combine("matters", "7")))
        End Using
    End Sub

    <Theory>
    <InlineData("Outlook", "CLIMail", "AdxRibbonButton24")>
    <InlineData("Word", "ElbeTro", "AdxRibbonButton2")>
    <InlineData("Excel", "CLIExcel", "AdxRibbonButton2")>
    Public Sub BookMeUploadIsUndoneWhenNothingWasBooked(host As String, kind As String, button As String)
        Using h As New AddinHarness()
            h.Start(host)
            If host = "Outlook" Then h.ReceiveMail("Offer")
            If host = "Word" Then CType(h.App, Word.Application).Documents.Add().Content.Text = "Letter"
            If host = "Excel" Then CType(h.App, Excel.Application).Workbooks.Add()
            ' OnForm is not set, so the harness closes the modal booking form without any matter
            ' being picked.
            h.Click(button)
            Assert.NotEmpty(h.Forms)
            ' The task log then holds a line ending in a tab and "remove", and nothing is kept
            ' either as a record or as a booking.
            Assert.Contains(File.ReadAllLines(Path.Combine(h.Ws.StateFolder, "tasklog.txt")), Function(l) l.EndsWith(vbTab & "remove"))
            Assert.Empty(Kept(h, kind))
            Assert.Empty(Kept(h, "bookings"))
        End Using
    End Sub

    <Theory>
    <InlineData("Word", "ElbeTro", ".docx")>
    <InlineData("Excel", "CLIExcel", ".xlsx")>
    Public Sub BookMeDocumentUploadsAndKeepsTheBookedPath(host As String, kind As String, ext As String)
        Using h As New AddinHarness()
            h.Start(host)
            If host = "Word" Then CType(h.App, Word.Application).Documents.Add().Content.Text = "Letter" Else CType(h.App, Excel.Application).Workbooks.Add()
            h.OnForm = AddinHarness.TypeAddress("&matter=7")
            h.Click("AdxRibbonButton2")
            Dim stored As String = Kept(h, Path.Combine("matters", "7")).Single()
            Assert.EndsWith(ext, stored)
            ' The document state keeps "BOOKED|" followed by the stored path on the file server,
            ' whose last part is the name of the kept file.
            Assert.Equal("BOOKED|\\fileserver.invalid\matters\7\" & Path.GetFileName(stored), CStr(h.DocProps.savePathValue))
            Assert.Contains("<Type>book</Type>", File.ReadAllText(Kept(h, "bookings").Single()))
            ' For Word, the stored document is opened again to check that its text arrived.
            If host = "Word" Then Assert.Equal("Letter", New Word.Application().Documents.Open(stored).Content.Text)
        End Using
    End Sub

    ' A workbook Excel opened is booked as it is: its sheets and cells arrive on the matter.
    <Fact>
    Public Sub BookMeWorkbookArrivesWithItsSheets()
        Using h As New AddinHarness()
            Dim file_ As String = Path.Combine(h.Folder, "Budget.xlsx")
            ' The workbook is built with the Open XML SDK: a core title and two sheets, each with
            ' one inline string in A1.
            Using d As SpreadsheetDocument = SpreadsheetDocument.Create(file_, DocumentFormat.OpenXml.SpreadsheetDocumentType.Workbook)
                Using w As New StreamWriter(d.AddCoreFilePropertiesPart().GetStream())
                    w.Write("<cp:coreProperties xmlns:cp=""http://schemas.openxmlformats.org/package/2006/metadata/core-properties"" xmlns:dc=""http://purl.org/dc/elements/1.1/""><dc:title>Budget</dc:title></cp:coreProperties>")
                End Using
                Dim wb As WorkbookPart = d.AddWorkbookPart()
                wb.Workbook = New S.Workbook(New S.Sheets())
                For Each sheet As String In {"Costs|Fee", "Hours|Call"}
                    Dim ws As WorksheetPart = wb.AddNewPart(Of WorksheetPart)()
                    ws.Worksheet = New S.Worksheet(New S.SheetData(New S.Row(New S.Cell With {.CellReference = "A1", .DataType = S.CellValues.InlineString, .InlineString = New S.InlineString(New S.Text(sheet.Split("|"c)(1)))})))
                    ' SheetId is the number of sheets appended so far plus one, so the sheets get
                    ' 1 and 2. Id links each sheet to its worksheet part.
                    wb.Workbook.Sheets.Append(New S.Sheet With {.Name = sheet.Split("|"c)(0), .SheetId = CUInt(wb.Workbook.Sheets.ChildElements.Count + 1), .Id = wb.GetIdOfPart(ws)})
                Next
            End Using
            h.Start("Excel")
            CType(h.App, Excel.Application).Workbooks.Open(file_)
            h.OnForm = AddinHarness.TypeAddress("&matter=7")
            h.Click("AdxRibbonButton2")
            Using d As SpreadsheetDocument = SpreadsheetDocument.Open(Kept(h, Path.Combine("matters", "7")).Single(), False)
                Dim sheets As List(Of S.Sheet) = d.WorkbookPart.Workbook.Sheets.Elements(Of S.Sheet)().ToList()
                ' Each stored sheet is read back as name|cell text, in the order the sheets were
                ' made.
                Assert.Equal({"Costs|Fee", "Hours|Call"}, sheets.Select(Function(x) x.Name.Value & "|" & CType(d.WorkbookPart.GetPartById(x.Id), WorksheetPart).Worksheet.InnerText))
            End Using
        End Using
    End Sub

    <Theory>
    <InlineData("Outlook", "AdxRibbonButton25")>
    <InlineData("Word", "AdxRibbonButton18")>
    <InlineData("Excel", "AdxRibbonButton18")>
    Public Sub StoreMeStoresOnTheStorePage(host As String, button As String)
        Using h As New AddinHarness()
            h.Start(host)
            If host = "Outlook" Then h.ReceiveMail("Offer")
            If host = "Word" Then CType(h.App, Word.Application).Documents.Add().Content.Text = "Letter"
            If host = "Excel" Then CType(h.App, Excel.Application).Workbooks.Add()
            h.OnForm = AddinHarness.TypeAddress("&matter=8")
            h.Click(button)
            ' Storing writes a bookings record of type store and keeps one file for matter 8.
            Assert.Contains("<Type>store</Type>", File.ReadAllText(Kept(h, "bookings").Single()))
            Assert.Single(Kept(h, Path.Combine("matters", "8")))
            ' For Word and Excel, a file is also kept in the locks folder.
            If host <> "Outlook" Then Assert.NotEmpty(Kept(h, "locks"))
        End Using
    End Sub

    <Fact>
    Public Sub MailShortcutsCarryTheMatterTag()
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim ol As Outlook.Application = CType(h.App, Outlook.Application)
            Dim m As Outlook.MailItem = h.ReceiveMail("Offer")
            h.OnForm = AddinHarness.TypeAddress("&matter=7")
            ' The first click, with the form handler set, books the mail, so its subject carries
            ' the tag taken from the first "#".
            h.Click("AdxRibbonButton19")
            Dim tag As String = m.Subject.Substring(m.Subject.IndexOf("#"c))
            Assert.Matches("^#\d+#$", tag)
            ' From here no matter is picked, and each button opens a new mail whose subject must
            ' carry the tag.
            h.OnForm = Nothing
            For Each pair As String In {"AdxRibbonButton19|" & tag, "AdxRibbonButton20|RE: Offer " & tag, "AdxRibbonButton21|RE: Offer " & tag, "AdxRibbonButton22|FW: Offer " & tag}
                Dim kv() As String = pair.Split("|"c)
                ' The open inspector is closed with its changes discarded, so that ActiveInspector
                ' then holds the mail the next click opens.
                If ol.ActiveInspector() IsNot Nothing Then ol.ActiveInspector().Close(Outlook.OlInspectorClose.olDiscard)
                h.Click(kv(0))
                Dim reply As Outlook.MailItem = CType(ol.ActiveInspector().CurrentItem, Outlook.MailItem)
                Assert.Equal(kv(1), reply.Subject)
                ' Buttons 20 and 21 both answer the sender, so their mail goes to the client.
                ' Button 22 forwards with "FW:", and no address is checked for it.
                If kv(0) = "AdxRibbonButton20" OrElse kv(0) = "AdxRibbonButton21" Then Assert.Equal("client@example.test", reply.To)
            Next
        End Using
    End Sub
End Class
