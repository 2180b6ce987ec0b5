Imports System.IO
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Word = Microsoft.Office.Interop.Word
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Mail, agenda and pane jobs of the add-in, driven as a host drives it (AddinHarness) against the web-service
''' replacement: DMS attach, relations, merge follow-up, auto-filing, time logging, agenda sync,
''' Joblogger appointment, the DMS pane and the task log.
''' </summary>
<Collection("ElbeTro settings file")>
Public Class AddinJobsTests

    Private Shared Function NewMail(ol As Outlook.Application, subject As String, Optional body As String = "") As Outlook.MailItem
        Dim m As Outlook.MailItem = CType(ol.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)
        m.Subject = subject
        m.Body = body
        m.HTMLBody = "<p>" & body & "</p>"
        m.To = "client@example.test"
        Return m
    End Function

    ''' <summary>The records the replacement keeps in a state folder (bookings, agenda, dms).</summary>
    Private Shared Function Records(h As AddinHarness, folder As String) As List(Of Dictionary(Of String, String))
        Dim list As New List(Of Dictionary(Of String, String))
        Dim d As String = Path.Combine(h.Folder, "ws", folder)
        If Directory.Exists(d) Then
            For Each f As String In Directory.GetFiles(d, "*.xml")
                list.Add(XDocument.Load(f).Root.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value))
            Next
        End If
        Return list
    End Function

    ''' <summary>A .docx with this text, title and comments, written by a Word of its own.</summary>
    Private Shared Function WordFile(h As AddinHarness, name As String, text As String, title As String, Optional comments As String = "") As String
        Dim d As Word.Document = New Word.Application().Documents.Add()
        d.Content.Text = text
        d.BuiltInDocumentProperties("Title").Value = title
        d.BuiltInDocumentProperties("Comments").Value = comments
        d.SaveAs(Path.Combine(h.Folder, name))
        Return d.FullName
    End Function

    ''' <summary>The add-in holds no "new item" flag (set on adding a task or appointment, cleared by the
    ''' change it suppresses).</summary>
    Private Shared Function NoNewItemPending(h As AddinHarness) As Boolean
        Return Not CBool(h.Get("boolIsNewItemOther")) AndAlso Not CBool(h.Get("boolIsNewItem"))
    End Function

    ''' <summary>For OnForm: on a page the add-in opens (a modal form; the DMS pane is not one) the
    ''' person adds this to the address.</summary>
    Private Shared Function Chooses(addition As String) As Action(Of Form)
        Return Sub(f As Form)
                   If f.Modal Then AddinHarness.TypeAddress(addition)(f)
               End Sub
    End Function

    ''' <summary>For OnForm: once the page has loaded, keeps its text in pages and closes the form.</summary>
    Private Shared Function ReadPage(pages As List(Of String)) As Action(Of Form)
        Return Sub(f As Form)
                   If Not f.Modal Then Return
                   Dim tm As New Timer With {.Interval = 100}
                   AddHandler tm.Tick, Sub()
                                           Dim wv As Control = AddinHarness.FindWebView(f)
                                           If wv Is Nothing OrElse CStr(CallByName(wv, "DocumentText", CallType.Get)) = "" Then Return
                                           tm.Stop()
                                           pages.Add(CStr(CallByName(wv, "DocumentText", CallType.Get)))
                                           f.Close()
                                       End Sub
                   tm.Start()
               End Sub
    End Function

    ' A mail on a booked matter gets the files chosen on the DMS page as attachments.
    <Fact>
    Public Sub DmsAttachAddsTheFilesChosenOnTheMatter()
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim ol As Outlook.Application = CType(h.App, Outlook.Application)
            Dim booked As Outlook.MailItem = NewMail(ol, "Offer", "See offer")
            booked.Display()
            h.OnForm = Chooses("&matter=7")
            h.Click("AdxRibbonButton24")
            Assert.Matches("^Offer #\d+#$", booked.Subject)
            File.WriteAllText(Path.Combine(h.Folder, "ws", "matters", "7", "brief.docx"), "letter text")

            Dim reply As Outlook.MailItem = NewMail(ol, "RE: " & booked.Subject)
            reply.Display()
            h.OnForm = Chooses("&files=brief.docx")
            h.Click("AdxRibbonButton9")
            Assert.Equal(1, reply.Attachments.Count)
            Assert.Equal("brief.docx", reply.Attachments(1).DisplayName)
            Assert.Equal("letter text", Text.Encoding.UTF8.GetString(reply.Attachments(1).Data))

            ' The page closed without a choice: nothing is attached.
            Dim other As Outlook.MailItem = NewMail(ol, "RE: " & booked.Subject)
            other.Display()
            h.OnForm = Nothing
            h.Click("AdxRibbonButton9")
            Assert.Equal(0, other.Attachments.Count)
        End Using
    End Sub

    ' Add/Search Sender take the selected mail (or the inline response) and hand the sender
    ' to the relation page; without a mail the person is told so.
    <Fact>
    Public Sub RelationButtonsNeedAMail()
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim ol As Outlook.Application = CType(h.App, Outlook.Application)
            h.Click("AdxRibbonButton27")
            h.Click("AdxRibbonButton28")
            Assert.Equal(2, h.Dialogs.Count)
            Assert.All(h.Dialogs, Sub(d) Assert.EndsWith("|No message found", d))

            Dim received As Outlook.MailItem = NewMail(ol, "Question")
            received.SenderEmailAddress = "anna@client.test"
            received.SenderName = "Anna Client"
            ol.ActiveExplorer().Selection.Add(received)
            h.Click("AdxRibbonButton27")
            ol.ActiveExplorer().Selection.Clear()
            ol.RaiseExplorerInlineResponse(received.Reply())
            h.Click("AdxRibbonButton28")
            ' Each reached Process.Start of the relation page (a browser the host does not have).
            Assert.DoesNotContain(h.Dialogs.Skip(2), Function(d) d.EndsWith("|No message found"))
        End Using
    End Sub

    ' A merged mail opened in an inspector moves to Drafts with its first field selected;
    ' F9 then goes to the next field once the person has filled the selected one.
    <Fact>
    Public Sub MergedMailMovesToDraftsAndF9WalksTheFields()
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim ol As Outlook.Application = CType(h.App, Outlook.Application)
            Dim mail As Outlook.MailItem = NewMail(ol, "CICDocMerge|Letter[42]{3}", "Dear {?name}, from {?city}.")
            mail.Move(ol.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox))
            mail.Display()
            Dim drafts As Outlook.MAPIFolder = ol.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderDrafts)
            Assert.Same(drafts, mail.Parent)
            Assert.Equal("Letter", mail.Subject)
            Assert.Equal(42, h.DocProps.intParentAgeIdValue)
            Assert.Equal(3, h.DocProps.intSublevelValue)
            Dim editor As Word.Document = CType(mail.GetInspector().WordEditor, Word.Document)
            Assert.Equal("{?name}", editor.Application.Selection.Text)
            Assert.True(h.WaitFor(Function() ol.Inspectors.Count = 0))

            mail.Display()
            editor.Application.Selection.TypeText("Jan")
            h.Addin.RaiseKeyDown(120)
            Assert.Equal("{?city}", editor.Application.Selection.Text)
            ' F9 on a field left as it is removes it; with no field left the merge session ends.
            h.Addin.RaiseKeyDown(120)
            Assert.Equal("Dear Jan, from .", editor.Content.Text)
            Assert.False(h.DocProps.canUseF9Value)

            ' A field at the very start of the body is selected as well.
            Dim atStart As Outlook.MailItem = NewMail(ol, "CICDocMerge|Note[42]{3}", "{?name} wrote.")
            atStart.Move(ol.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox))
            atStart.Display()
            Assert.Equal("{?name}", CType(atStart.GetInspector().WordEditor, Word.Document).Application.Selection.Text)
        End Using
    End Sub

    ' A merged document (its title holds "CICDocMerge|") opened in Word starts a merge
    ' session: F9 selects the next field, removes one left as it is and, with none left, drops the log
    ' markers and ends the session; Shift+F9 distributes the synopsis and stops at the document
    ' library's licence check, which refuses.
    <Fact>
    Public Sub WordF9SelectsFieldsAndShiftF9StopsAtTheLicence()
        Using h As New AddinHarness()
            h.Start("Word")
            Dim wa As Word.Application = CType(h.App, Word.Application)
            Dim doc As Word.Document = wa.Documents.Open(WordFile(h, "letter.docx", "{$logstart}To {?name} in {?city}{$logstop}", "CICDocMerge|Letter"))
            h.Addin.RaiseKeyDown(120)
            Assert.Equal("{?name}", wa.Selection.Text)
            wa.Selection.TypeText("Jan")
            h.Addin.RaiseKeyDown(120)
            Assert.Equal("{?city}", wa.Selection.Text)

            h.Addin.RaiseKeyDown(120, shift:=True)
            Assert.Contains(h.Dialogs, Function(d) d.Contains("is refused"))
            Assert.False(h.DocProps.usedShiftF9Value)
            Assert.Empty(Directory.GetFiles(Path.Combine(h.Folder, "tmp"), "TMP*.DOCX", SearchOption.AllDirectories))

            h.Addin.RaiseKeyDown(120)
            Assert.Equal("To Jan in ", doc.Content.Text)
            Assert.False(h.DocProps.hasMergeSessionValue)
            Assert.False(h.DocProps.canUseF9Value)
        End Using
    End Sub

    ' Word: a document handed out with "_ElbeTro" in its title and its stored path in Comments:
    ' opening it locks that path, saving sends the update, closing removes the lock.
    <Fact>
    Public Sub WordElbeTroDocumentSendsItsUpdateAndHoldsTheLock()
        Using h As New AddinHarness()
            h.Start("Word")
            Dim wa As Word.Application = CType(h.App, Word.Application)
            wa.Documents.Add().Content.Text = "Letter"
            h.OnForm = AddinHarness.TypeAddress("&matter=7")
            h.Click("AdxRibbonButton2")
            Dim stored As String = Records(h, "ElbeTro").Single()("StoredPath")
            ' The booked document's close removes the lock BookMe took.
            wa.ActiveDocument.Close()
            Assert.DoesNotContain(Records(h, "locks"), Function(r) r("Path") = stored)
            Dim doc As Word.Document = wa.Documents.Open(WordFile(h, "letter.docx", "Letter", "Letter_ElbeTro", stored))
            Assert.Contains(Records(h, "locks"), Function(r) r("Path") = stored)
            doc.Content.Text = "Letter, signed"
            doc.Save()
            Dim uploaded As String = Path.Combine(h.Folder, "ws", "ElbeTro", Records(h, "ElbeTro").Single()("Id") & ".bin")
            Assert.Equal("Letter, signed", New Word.Application().Documents.Open(uploaded).Content.Text)
            doc.Close()
            Assert.DoesNotContain(Records(h, "locks"), Function(r) r("Path") = stored)
        End Using
    End Sub

    ' Sending a mail books it (AutoBookMe, the default) or stores it (AutoStoreMe).
    <Theory>
    <InlineData("True", "False", "book")>
    <InlineData("False", "True", "store")>
    <InlineData("True", "True", "book")>
    <InlineData("False", "False", "")>
    Public Sub SendFilesTheMailAsSet(autoBook As String, autoStore As String, filed As String)
        Using h As New AddinHarness({"AutoBookMe|" & autoBook, "AutoStoreMe|" & autoStore})
            h.Start("Outlook")
            Dim ol As Outlook.Application = CType(h.App, Outlook.Application)
            Dim mail As Outlook.MailItem = NewMail(ol, "Quote", "Our quote")
            mail.Display()
            h.OnForm = Chooses("&matter=7")
            mail.Send()
            Assert.True(mail.Sent)
            Dim bookings As List(Of Dictionary(Of String, String)) = Records(h, "bookings")
            If filed = "" Then
                Assert.Empty(bookings)
                Assert.Equal("Quote", mail.Subject)
            Else
                Assert.Equal(filed, bookings.Single()("Type"))
                Assert.Equal("Quote #" & bookings.Single()("AgeId") & "#", mail.Subject)
                Assert.Contains("Subject: Quote", File.ReadAllText(Path.Combine(h.Folder, "ws", "matters", "7", bookings.Single()("Paths").Split("\"c).Last())))
            End If
        End Using
    End Sub

    ' The time spent in a new mail's inspector and in a new workbook goes with the booking;
    ' a received mail carries no time.
    <Fact>
    Public Sub TimeSpentGoesWithTheBooking()
        Using h As New AddinHarness({"TimerEnabled|True"})
            h.Start("Outlook")
            Dim ol As Outlook.Application = CType(h.App, Outlook.Application)
            Dim mail As Outlook.MailItem = NewMail(ol, "Advice", "Text")
            mail.Display()
            h.OnForm = Chooses("&matter=7")
            h.Click("AdxRibbonButton24")
            Dim received As Outlook.MailItem = NewMail(ol, "Question")
            received.SenderEmailAddress = "anna@client.test"
            received.Display()
            h.Click("AdxRibbonButton24")
            Dim seconds As List(Of String) = Records(h, "bookings").OrderBy(Function(b) b("Date")).Select(Function(b) b("Seconds")).ToList()
            Assert.Equal({"1", "0"}, seconds)
        End Using
        Using h As New AddinHarness({"TimerEnabled|True"})
            h.Start("Excel")
            Dim xl As Excel.Application = CType(h.App, Excel.Application)
            xl.Workbooks.Add()
            h.OnForm = Chooses("&matter=7")
            h.Click("AdxRibbonButton2")
            Assert.Equal("1", Records(h, "bookings").Single()("Seconds"))
        End Using
    End Sub

    ' The time spent in a new document goes with its booking.
    <Fact>
    Public Sub TimeSpentInANewWordDocumentGoesWithTheBooking()
        Using h As New AddinHarness({"TimerEnabled|True"})
            h.Start("Word")
            CType(h.App, Word.Application).Documents.Add().Content.Text = "Letter"
            h.OnForm = Chooses("&matter=7")
            h.Click("AdxRibbonButton2")
            Assert.Equal("1", Records(h, "bookings").Single()("Seconds"))
        End Using
    End Sub

    ' The Word functions for another program answer with the active document's text and name.
    <Fact>
    Public Sub WordFunctionsGiveTheActiveDocumentsTextAndName()
        Using h As New AddinHarness()
            h.Start("Word")
            CType(h.App, Word.Application).Documents.Add().Content.Text = "Letter"
            Assert.Equal("Letter", h.Addin.WordContentText())
            Assert.Equal("Document1", h.Addin.WordDocumentName())
        End Using
    End Sub

    ' Calendar and task changes reach the agenda (not the one Outlook raises itself right
    ' after adding an item); a Teams link sends the body too; deleting asks the person.
    <Fact>
    Public Sub CalendarAndTaskChangesReachTheAgenda()
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim ol As Outlook.Application = CType(h.App, Outlook.Application)
            Dim ap As Outlook.AppointmentItem = CType(ol.CreateItem(Outlook.OlItemType.olAppointmentItem), Outlook.AppointmentItem)
            ap.Subject = "Hearing"
            ap.Start = #1/5/2027 9:00:00 AM#
            ap.End = #1/5/2027 10:00:00 AM#
            ap.Location = "Room 1"
            ap.Save()
            Assert.True(h.WaitFor(Function() NoNewItemPending(h)))
            Assert.Empty(Records(h, "agenda"))
            ap.Start = #1/5/2027 10:00:00 AM#
            ap.End = #1/5/2027 11:30:00 AM#
            ap.Location = "Room 2"
            ap.Body = "Join: https://teams.microsoft.com/l/meetup-join/abc"
            ap.Save()
            Assert.True(h.WaitFor(Function() Records(h, "agenda").Count = 1))
            Dim a As Dictionary(Of String, String) = Records(h, "agenda").Single()
            Assert.Equal({"2027-01-05T10:00:00", "2027-01-05T11:30:00", "1", "Room 2", "True"}, {a("Start"), a("End"), a("ItemType"), a("Location"), a("IsTeams")})

            Dim task As Outlook.TaskItem = CType(ol.CreateItem(Outlook.OlItemType.olTaskItem), Outlook.TaskItem)
            task.Subject = "File brief"
            task.StartDate = #1/6/2027 2:30:00 PM#
            task.Status = Outlook.OlTaskStatus.olTaskInProgress
            task.Save()
            Assert.True(h.WaitFor(Function() NoNewItemPending(h)))
            Assert.Single(Records(h, "agenda"))
            task.Importance = Outlook.OlImportance.olImportanceHigh
            task.Save()
            Assert.True(h.WaitFor(Function() Records(h, "agenda").Count = 2))
            Dim t As Dictionary(Of String, String) = Records(h, "agenda").Single(Function(r) r("ItemType") = "2")
            Assert.Equal({"2027-01-06T14:30:00", "2", "3"}, {t("Start"), t("Status"), t("Prio")})
            ' The agenda's answer (its date, time and hours) sets the task's start and due date.
            Assert.True(h.WaitFor(Function() task.DueDate = #1/6/2027 2:30:00 PM#))

            Dim before As Integer = h.Dialogs.Count
            ap.Delete()
            Assert.Equal("Delete from CICERO?|Delete from CICERO", h.Dialogs(before))
            Assert.EndsWith("|OK", h.Dialogs(before + 1))
        End Using
    End Sub

    ' The agenda's answer gives hours as "1.30"; the change handler (the item-change thread's work, run
    ' here on a thread with a Dutch culture) must keep 1 h 30.
    <Fact>
    Public Sub AgendaAnswerKeepsTheDurationInADutchCulture()
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim ol As Outlook.Application = CType(h.App, Outlook.Application)
            Dim ap As Outlook.AppointmentItem = CType(ol.CreateItem(Outlook.OlItemType.olAppointmentItem), Outlook.AppointmentItem)
            ap.Start = #1/5/2027 10:00:00 AM#
            ap.End = #1/5/2027 11:30:00 AM#
            ap.Save()
            ap.Location = "Room 1"
            ap.Save()
            Assert.True(h.WaitFor(Function() NoNewItemPending(h)))
            Dim old As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("nl-BE")
            Try
                h.Addin.DoAppointmentItems_Itemchange(ap)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = old
            End Try
            Assert.Equal(#1/5/2027 11:30:00 AM#, ap.End)
            Assert.Equal("2027-01-05T11:30:00", Records(h, "agenda").Single()("End"))
        End Using
    End Sub

    ' Appointment (Joblogger) from the calendar's context menu opens the appointment page
    ' for the selected time slot.
    <Fact>
    Public Sub JobloggerOpensTheAppointmentPageForTheSelectedSlot()
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim ol As Outlook.Application = CType(h.App, Outlook.Application)
            Dim view As Outlook.CalendarView = CType(ol.ActiveExplorer().CurrentView, Outlook.CalendarView)
            view.SelectedStartTime = #1/5/2027 2:00:00 PM#
            view.SelectedEndTime = #1/5/2027 3:30:00 PM#
            Dim pages As New List(Of String)
            h.OnForm = ReadPage(pages)
            h.Click("AdxRibbonButton14")
            Assert.Contains("New appointment", pages.Single())
            Assert.Contains("duration90", pages.Single().Replace(" ", "").Replace(vbCrLf, ""))
            Assert.Contains("2027-01-05 14:00", pages.Single())
        End Using
    End Sub

    ' The DMS pane shows the DMS page while the add-in is on and starts again when a task in
    ' it ends; the task log shows what was done; with the add-in off the pane shows its notice.
    <Fact>
    Public Sub DmsPaneAndTaskLog()
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim ol As Outlook.Application = CType(h.App, Outlook.Application)
            Dim pane As Form = CType(h.Get("AdxOlFormsCollectionItem1"), AddinExpress.OL.ADXOlFormsCollectionItem).GetCurrentForm()
            Assert.True(pane.Visible)
            Dim wv As Control = AddinHarness.FindWebView(pane)
            Assert.True(h.WaitFor(Function() CStr(CallByName(wv, "DocumentText", CallType.Get)).Contains("Choose the matter")))
            Dim first As String = CallByName(wv, "Source", CallType.Get).ToString()
            Assert.Contains("/contents/tools/fileCLIDms.aspx?", first)

            Dim mail As Outlook.MailItem = NewMail(ol, "Offer", "See offer")
            mail.Display()
            h.OnForm = Chooses("&matter=7")
            h.Click("AdxRibbonButton24")
            AddinHarness.TypeAddress("&matter=7&files=1.msg&redirectToClose=true")(pane)
            Assert.True(h.WaitFor(Function() Records(h, "dms").Count = 1 AndAlso CStr(CallByName(wv, "DocumentText", CallType.Get)).Contains("Choose the matter") AndAlso CallByName(wv, "Source", CallType.Get).ToString() <> first))
            Assert.Equal("1.msg", Records(h, "dms").Single()("Files"))

            Using log As New ElbeTro.CiceroTaskLog
                Dim rows As IEnumerable(Of String) = log.Controls.OfType(Of DataGridView).Single().Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value))))
                Assert.Contains(rows, Function(r) r.Contains("|7|1.msg|book"))
            End Using
        End Using
        Using h As New AddinHarness({"isEnabled|False"})
            h.Start("Outlook")
            Dim pane As Form = CType(h.Get("AdxOlFormsCollectionItem1"), AddinExpress.OL.ADXOlFormsCollectionItem).GetCurrentForm()
            Assert.False(pane.Visible)
            Assert.Null(CallByName(pane.Controls.Find("WebView1", True).Single(), "Source", CallType.Get))
        End Using
    End Sub

    ' The Task log button beside Settings shows the task log form with what BookMe and
    ' StoreMe did, newest first.
    <Fact>
    Public Sub TaskLogButtonShowsTheEntriesNewestFirst()
        Using h As New AddinHarness()
            h.Start("Word")
            Dim wa As Word.Application = CType(h.App, Word.Application)
            wa.Documents.Add().Content.Text = "Letter"
            h.OnForm = AddinHarness.TypeAddress("&matter=7")
            h.Click("AdxRibbonButton2")
            wa.Documents.Add().Content.Text = "Memo"
            h.OnForm = AddinHarness.TypeAddress("&matter=8")
            h.Click("AdxRibbonButton18")
            Dim rows As New List(Of String)
            h.OnForm = Sub(f As Form)
                           rows.AddRange(f.Controls.OfType(Of DataGridView).Single().Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)))))
                           f.Close()
                       End Sub
            h.Click("AdxRibbonButton30")
            Assert.IsType(Of ElbeTro.CiceroTaskLog)(h.Forms.Last())
            Assert.Equal(2, rows.Count)
            Assert.Matches("\|8\|[^|]+\.docx\|store$", rows(0))
            Assert.Matches("\|7\|[^|]+\.docx\|book$", rows(1))
        End Using
    End Sub

End Class
