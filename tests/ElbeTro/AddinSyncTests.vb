Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' Document sync of the add-in and its shutdown, driven as Office drives it (AddinHarness): a
''' stored document kept in sync with the web service.
''' </summary>
<Collection("ElbeTro settings file")>
Public Class AddinSyncTests

    ''' <summary>Books the active workbook or document on matter 7; the stored path.</summary>
    Private Shared Function Book(h As AddinHarness) As String
        ' Types matter 7 into the page that BookMe (button 2) opens. OnForm is then reset so that
        ' later forms go unanswered.
        h.OnForm = AddinHarness.TypeAddress("&matter=7")
        h.Click("AdxRibbonButton2")
        h.OnForm = Nothing
        ' savePathValue holds "BOOKED|" followed by the stored path. Substring(7) drops that
        ' seven-character prefix, so "BOOKED|\\fileserver.invalid\matters\7\12.xlsx" gives
        ' "\\fileserver.invalid\matters\7\12.xlsx".
        Dim saved As String = CStr(h.DocProps.savePathValue)
        Assert.StartsWith("BOOKED|", saved)
        Return saved.Substring(7)
    End Function

    ''' <summary>The file in the replacement's matters/ folder at a stored path (\\fileserver.invalid\matters\7\&lt;file&gt;).</summary>
    Private Shared Function Kept(h As AddinHarness, stored As String) As String
        ' Only the file name after the last backslash is used, always under matters\7. For
        ' example, "…\7\12.docx" gives StateFolder\matters\7\12.docx.
        Return Path.Combine(h.Ws.StateFolder, "matters", "7", stored.Substring(stored.LastIndexOf("\"c) + 1))
    End Function

    ''' <summary>The stored workbook as the web site hands it out: its title marked, its path in Comments.</summary>
    Private Shared Function HandedOut(h As AddinHarness, stored As String) As String
        ' A separate Excel writes the workbook, so the host under test never sees it being made.
        ' Each call overwrites Budget.xlsx.
        Dim file_ As String = Path.Combine(h.Folder, "Budget.xlsx")
        Dim wb As Excel.Workbook = New Excel.Application().Workbooks.Add()
        wb.BuiltinDocumentProperties("Title") = "Budget_ElbeTro"
        wb.BuiltinDocumentProperties("Comments") = stored
        wb.SaveAs(file_)
        Return file_
    End Function

    ''' <summary>The locks the web service holds on this path.</summary>
    Private Shared Function Locks(h As AddinHarness, stored As String) As String()
        ' Each lock file is read whole and kept only if it holds this exact path element. A
        ' missing locks folder gives an empty array, so Assert.Empty also holds before any lock
        ' exists.
        Dim d As String = Path.Combine(h.Ws.StateFolder, "locks")
        Return If(Directory.Exists(d), Directory.GetFiles(d).Select(Function(f) File.ReadAllText(f)).Where(Function(t) t.Contains("<Path>" & stored & "</Path>")).ToArray(), New String() {})
    End Function

    <Fact>
    Public Sub WordSaveAndCloseUploadTheBookedDocument()
        Using h As New AddinHarness()
            h.Start("Word")
            Dim word As Word.Application = CType(h.App, Word.Application)
            word.Documents.Add().Content.Text = "First text"
            Dim stored As String = Book(h)
            word.ActiveDocument.Content.Text = "Second text"
            word.ActiveDocument.Save()
            ' A separate Word reads the kept copy, leaving the host's open document alone.
            Assert.Equal("Second text", New Word.Application().Documents.Open(Kept(h, stored)).Content.Text)
            word.ActiveDocument.Content.Text = "Third text"
            h.Answer = DialogResult.Yes
            word.ActiveDocument.Close()
            Assert.Contains(h.Dialogs, Function(d) d.Contains("Save changes to GARRETEC?"))
            Assert.Equal("Third text", New Word.Application().Documents.Open(Kept(h, stored)).Content.Text)
            Assert.Equal(0, word.Documents.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ExcelOpenLocksSaveAndCloseUploadAndUnlock()
        Using h As New AddinHarness()
            h.Start("Excel")
            Dim xl As Excel.Application = CType(h.App, Excel.Application)
            xl.Workbooks.Add()
            Dim stored As String = Book(h)
            ' "No" to the close question closes the booked workbook without sending it again. Its
            ' write time is then the baseline for the later save.
            h.Answer = DialogResult.No
            xl.ActiveWorkbook.Close()
            Dim before As Date = File.GetLastWriteTime(Kept(h, stored))
            xl.Workbooks.Open(HandedOut(h, stored))
            Assert.Single(Locks(h, stored))
            Assert.Equal("-1", CStr(h.DocProps.strDosIdValue))
            ' The short pause makes sure the upload's write time can be told apart from the
            ' baseline.
            Threading.Thread.Sleep(20)
            xl.ActiveWorkbook.Save()
            Assert.True(File.GetLastWriteTime(Kept(h, stored)) > before)
            h.Answer = DialogResult.Yes
            xl.ActiveWorkbook.Close()
            Assert.Contains(h.Dialogs, Function(d) d.Contains("Save changes to GARRETEC?"))
            Assert.Empty(Locks(h, stored))
        End Using
    End Sub

    <Fact>
    Public Sub OpeningALockedWorkbookAsksAndShutdownCleansUp()
        Using h As New AddinHarness()
            h.Start("Excel")
            Dim xl As Excel.Application = CType(h.App, Excel.Application)
            xl.Workbooks.Add()
            Dim stored As String = Book(h)
            h.Answer = DialogResult.No
            xl.ActiveWorkbook.Close()
            ' The lock is taken before opening, so the add-in finds the path already locked by
            ' another user.
            h.Addin.SetLock(stored)
            h.Dialogs.Clear()
            h.Answer = DialogResult.No
            ' "No" to both the copy question and the lock-removal question leaves the workbook
            ' unopened.
            xl.Workbooks.Open(HandedOut(h, stored))
            Assert.Contains("Document already in use by: TU! Do you want to open a copy?", h.Dialogs(0))
            Assert.Contains("Do you want to remove the exclusive lock", h.Dialogs(1))
            Assert.Equal(0, xl.Workbooks.Count)
            ' Opened again, the lock taken over: shutdown removes the lock and the temp files.
            h.Answers.Enqueue(DialogResult.No)
            h.Answers.Enqueue(DialogResult.Yes)
            h.Dialogs.Clear()
            xl.Workbooks.Open(HandedOut(h, stored))
            Assert.Equal(2, h.Dialogs.Count)
            Assert.Single(Locks(h, stored))
            ' Shutdown must release the lock it took over and delete the user's temp folder.
            h.Shutdown()
            Assert.Empty(Locks(h, stored))
            Assert.False(Directory.Exists(Path.Combine(h.Folder, "tmp", "testuser")))
        End Using
    End Sub

    <Fact>
    Public Sub CloseDocumentButtonRemovesTheLockWithoutUpload()
        Using h As New AddinHarness()
            h.Start("Excel")
            Dim xl As Excel.Application = CType(h.App, Excel.Application)
            xl.Workbooks.Add()
            Dim stored As String = Book(h)
            h.Answer = DialogResult.No
            xl.ActiveWorkbook.Close()
            xl.Workbooks.Open(HandedOut(h, stored))
            Assert.Single(Locks(h, stored))
            h.Dialogs.Clear()
            ' "Yes" answers the close-document confirmation that button 4 asks.
            h.Answer = DialogResult.Yes
            h.Click("AdxRibbonButton4")
            Assert.Equal("Close document?|Weet u het zeker?", h.Dialogs(0))
            Assert.Equal(0, xl.Workbooks.Count)
            Assert.Empty(Locks(h, stored))
        End Using
    End Sub

    ' The replacement answers stored paths as the file server's UNC paths; its server name answers no
    ' ping, so the add-in works on a local copy and locks and updates the stored path.
    <Fact>
    Public Sub WordStoreMeSaveAndCloseDocumentWorkOnTheServerPath()
        Using h As New AddinHarness()
            h.Start("Word")
            Dim word As Word.Application = CType(h.App, Word.Application)
            word.Documents.Add().Content.Text = "First text"
            word.ActiveDocument.SaveAs(Path.Combine(h.Folder, "Letter.docx"))
            h.OnForm = AddinHarness.TypeAddress("&matter=7")
            ' StoreMe (button 18) files the already saved document on matter 7.
            h.Click("AdxRibbonButton18")
            h.OnForm = Nothing
            Dim stored As String = CStr(h.DocProps.savePathValue).Substring(7)
            ' The stored path is a UNC path on the file server, with a numeric file name in matter
            ' folder 7.
            Assert.Matches("^\\\\fileserver\.invalid\\matters\\7\\\d+\.docx$", stored)
            ' Word now edits a local copy in the user's temp folder, named like the stored file.
            Assert.Equal(Path.Combine(h.Folder, "tmp", "testuser", Path.GetFileName(Kept(h, stored))), word.ActiveDocument.FullName)
            Assert.Single(Locks(h, stored))
            word.ActiveDocument.Content.Text = "Second text"
            word.ActiveDocument.Save()
            Assert.Equal("Second text", New Word.Application().Documents.Open(Kept(h, stored)).Content.Text)
            h.Answer = DialogResult.Yes
            h.Click("AdxRibbonButton4")
            Assert.Equal(0, word.Documents.Count)
            Assert.Empty(Locks(h, stored))
        End Using
    End Sub

    <Fact>
    Public Sub SavingAWorkbookTheServiceDoesNotKnowShowsTheRefusal()
        Using h As New AddinHarness()
            h.Start("Excel")
            Dim xl As Excel.Application = CType(h.App, Excel.Application)
            ' This is a path the service never booked. Opening still locks it, but the save is
            ' refused with "NOK|Unknown document".
            Dim stored As String = "\\srv\docs\7\gone.xlsx"
            xl.Workbooks.Open(HandedOut(h, stored))
            Assert.Single(Locks(h, stored))
            xl.ActiveWorkbook.Save()
            Assert.Equal({"ElbeTro|NOK|Unknown document: " & stored}, h.Dialogs.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub SavingABookedWorkbookTheServiceNoLongerKnowsShowsTheRefusal()
        Using h As New AddinHarness()
            h.Start("Excel")
            Dim xl As Excel.Application = CType(h.App, Excel.Application)
            xl.Workbooks.Add()
            Dim stored As String = Book(h)
            ' Deleting the service's CLIExcel records makes it forget the booked workbook. The
            ' dialogs are then cleared so that only the save's refusal remains.
            For Each f As String In Directory.GetFiles(Path.Combine(h.Ws.StateFolder, "CLIExcel"), "*.xml")
                File.Delete(f)
            Next
            h.Dialogs.Clear()
            xl.ActiveWorkbook.Save()
            Assert.Equal({"ElbeTro|NOK|Unknown document: " & stored}, h.Dialogs.ToArray())
        End Using
    End Sub

    ' Each change of a task reaches the agenda, also the one after a change whose answer left the
    ' task's dates as they were.
    <Fact>
    Public Sub EveryTaskChangeReachesTheAgenda()
        Using h As New AddinHarness()
            h.Start("Outlook")
            Dim ol As Microsoft.Office.Interop.Outlook.Application = CType(h.App, Microsoft.Office.Interop.Outlook.Application)
            Dim task As Microsoft.Office.Interop.Outlook.TaskItem = CType(ol.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olTaskItem), Microsoft.Office.Interop.Outlook.TaskItem)
            task.Subject = "File brief"
            task.StartDate = #1/6/2027 2:30:00 PM#
            task.Save()
            ' Waiting until both new-item flags are cleared puts the change Outlook raises on
            ' adding out of the way.
            Assert.True(h.WaitFor(Function() Not CBool(h.Get("boolIsNewItem")) AndAlso Not CBool(h.Get("boolIsNewItemOther"))))
            ' Reads Prio from the agenda's one record. Single fails if a change created a second
            ' record instead of updating this one.
            Dim prio As Func(Of String) = Function() XDocument.Load(Directory.GetFiles(Path.Combine(h.Ws.StateFolder, "agenda"), "*.xml").Single()).Root.Element("Prio").Value
            ' Each importance differs from the one before, so every save is a real change.
            For Each importance As Microsoft.Office.Interop.Outlook.OlImportance In {Microsoft.Office.Interop.Outlook.OlImportance.olImportanceHigh, Microsoft.Office.Interop.Outlook.OlImportance.olImportanceLow, Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal}
                task.Importance = importance
                task.Save()
                ' Prio is the importance's enum value plus one: Low 0 → "1", Normal 1 → "2", High
                ' 2 → "3".
                Assert.True(h.WaitFor(Function() prio() = CStr(CInt(importance) + 1), 5), "Prio after " & importance.ToString())
            Next
        End Using
    End Sub
End Class
