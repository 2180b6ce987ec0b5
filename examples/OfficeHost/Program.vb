' Example host for the add-in: does Office's part and no more. It creates the Office stand-in named on
' the command line (Outlook, Word or Excel), creates the add-in (AddinModule) and hands it that host
' application (AddinInitialize, Startup, AddinStartupComplete); on close it quits the application and
' raises the add-in's shutdown. Its window shows the add-in's ribbon and context-menu buttons (a click
' raises OnClick) and host actions that raise the events the add-in handles.
'     mono OfficeHost.exe Outlook|Word|Excel [mail address of the Outlook user]
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Word = Microsoft.Office.Interop.Word
Imports Excel = Microsoft.Office.Interop.Excel

Module Program
    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment; the OpenFileDialog and SaveFileDialog
    ''' opened by OpenFile and SaveFile fail on any other thread.
    ''' </summary>
    <STAThread>
    Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Application.Run(New HostForm(If(args.Length > 0, args(0), "Outlook"), If(args.Length > 1, args(1), "testuser@example.test")))
    End Sub
End Module

''' <summary>
''' Owns one host application object and the add-in connected to it, mirrors the add-in's ribbon
''' buttons as plain buttons, and offers host actions; a timer and every action re-read the state so
''' that the add-in's changes show up.
''' </summary>
Public Class HostForm
    Inherits Form

    ''' <summary>
    ''' Typed Object because it holds one of three application types; every use first tests it with
    ''' TypeOf against the Outlook, Word or Excel _Application interface.
    ''' </summary>
    Private ReadOnly app As Object
    Private ReadOnly addin As ElbeTro.AddinModule
    Private ReadOnly items As New ListBox With {.Dock = DockStyle.Fill}
    Private ReadOnly ribbon As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
    Private ReadOnly actions As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
    ''' <summary>
    ''' Links each form button to its ribbon button, so a click is forwarded one way and ShowState
    ''' copies caption, visibility and enabled state the other way.
    ''' </summary>
    Private ReadOnly buttons As New Dictionary(Of Button, AddinExpress.MSO.ADXRibbonButton)
    ''' <summary>
    ''' ShowState runs every 500 ms, so changes the add-in makes on its own show within half a
    ''' second.
    ''' </summary>
    Private ReadOnly refresh As New Timer With {.Interval = 500}
    ''' <summary>
    ''' Shared by ReceiveMail and NewItem, so subjects are numbered across both: receiving a mail
    ''' gives "Mail 1", then adding a task gives "Task 2".
    ''' </summary>
    Private counter As Integer = 0

    Public Sub New(ByVal host As String, ByVal address As String)
        Text = "Office host: " & host
        Size = New Size(1000, 640)
        ' The match ignores case, and any text other than word or excel, a misspelling included,
        ' gives Outlook.
        Select Case host.ToLowerInvariant()
            Case "word" : app = New Word.Application
            Case "excel" : app = New Excel.Application
            Case Else
                Dim ol As New Outlook.Application
                ' The account, the directory entry and the name of the first folder all carry the
                ' same address, and the explorer starts on the Inbox; this is done before
                ' ConnectHost, so the add-in's startup handlers already see this user.
                ol.Session.Accounts.Add(New Outlook.Account With {.SmtpAddress = address, .DisplayName = address, .UserName = address})
                ol.Session.Directory.Add(New Outlook.ExchangeUser With {.PrimarySmtpAddress = address, .Name = address, .Address = address})
                ol.Session.Folders(0).Name = address
                ol.ActiveExplorer().CurrentFolder = ol.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)
                app = ol
        End Select
        ' Docked controls are laid out from the last one added to the first, so ribbon (added
        ' last) sits at the very top, actions below it, and the list fills the rest.
        Controls.Add(items)
        Controls.Add(actions)
        Controls.Add(ribbon)
        addin = New ElbeTro.AddinModule
        addin.ConnectHost(app)
        ' RibbonControls returns every ribbon control in the container, nested or not, so this set
        ' of all children is used to keep only top-level controls; a tab holding a group of
        ' buttons gives one box for the tab, and the group is walked inside AddButtons.
        Dim inner As New HashSet(Of AddinExpress.MSO.ADXRibbonControl)(addin.RibbonControls().SelectMany(Function(c) c.Controls))
        For Each top As AddinExpress.MSO.ADXRibbonControl In addin.RibbonControls().Where(Function(c) Not inner.Contains(c) AndAlso c.Controls.Count > 0)
            Dim box As New GroupBox With {.Text = top.Caption & " (" & If(TypeOf top Is AddinExpress.MSO.ADXRibbonContextMenu, "context menu", "ribbon tab") & ")", .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
            Dim flow As New FlowLayoutPanel With {.Location = New Point(3, 16)}
            box.Controls.Add(flow)
            AddButtons(top, flow)
            ' Three columns of 146 pixels (a 140-pixel button plus margins), with the rows rounded
            ' up: 7 buttons give Ceiling(7/3) = 3 rows, 90 pixels high; this must follow
            ' AddButtons, which fills flow.
            flow.Size = New Size(3 * 146, CInt(Math.Ceiling(flow.Controls.Count / 3)) * 30)
            ribbon.Controls.Add(box)
        Next
        If TypeOf app Is Outlook._Application Then
            Action("Receive mail", AddressOf ReceiveMail)
            Action("Open mail", Sub() Selected()?.Display())
            Action("Close mail", Sub() CType(app, Outlook._Application).ActiveInspector()?.Close(Outlook.OlInspectorClose.olSave))
            Action("Send mail", AddressOf SendMail)
            Action("Add task", Sub() NewItem(Outlook.OlItemType.olTaskItem))
            Action("Change task", Sub() ChangeLast(Outlook.OlDefaultFolders.olFolderTasks))
            Action("Delete task", Sub() DeleteLast(Outlook.OlDefaultFolders.olFolderTasks))
            Action("Add appointment", Sub() NewItem(Outlook.OlItemType.olAppointmentItem))
            Action("Change appointment", Sub() ChangeLast(Outlook.OlDefaultFolders.olFolderCalendar))
            Action("Delete appointment", Sub() DeleteLast(Outlook.OlDefaultFolders.olFolderCalendar))
            ' Only Outlook has an explorer selection to keep in step with the list.
            AddHandler items.SelectedIndexChanged, AddressOf SelectMail
        Else
            Action("New", Sub() If TypeOf app Is Word._Application Then CType(app, Word._Application).Documents.Add() Else CType(app, Excel._Application).Workbooks.Add())
            Action("Open...", AddressOf OpenFile)
            Action("Save", AddressOf SaveFile)
            Action("Close", Sub() If TypeOf app Is Word._Application Then CType(app, Word._Application).ActiveDocument.Close() Else CType(app, Excel._Application).ActiveWorkbook.Close())
        End If
        ' 120 is the Windows virtual-key code of F9; whether a handler took the key is ignored
        ' here.
        Action("F9", Sub() addin.RaiseKeyDown(120))
        Action("Shift+F9", Sub() addin.RaiseKeyDown(120, True))
        ' Closing the form leads to OnFormClosed, which quits the host and disconnects the add-in.
        Action("Quit", AddressOf Close)
        ' The list raises Format only while FormattingEnabled is True, and FormatItem produces the
        ' text of every entry.
        items.FormattingEnabled = True
        AddHandler items.Format, AddressOf FormatItem
        AddHandler refresh.Tick, AddressOf ShowState
        ' Started last, because ShowState reads buttons and app, which are complete only at this
        ' point.
        refresh.Start()
    End Sub

    ''' <summary>
    ''' Walks the controls depth first: each button becomes one form button, and groups, menus and
    ''' other containers only pass on their children, so nested buttons end up flat and in order in
    ''' one panel; the buttons stay blank until ShowState gives them their captions.
    ''' </summary>
    Private Sub AddButtons(ByVal parent As AddinExpress.MSO.ADXRibbonControl, ByVal flow As FlowLayoutPanel)
        For Each c As AddinExpress.MSO.ADXRibbonControl In parent.Controls
            If TypeOf c Is AddinExpress.MSO.ADXRibbonButton Then
                Dim b As New Button With {.Size = New Size(140, 24)}
                buttons(b) = CType(c, AddinExpress.MSO.ADXRibbonButton)
                ' b is declared inside the loop, so each handler looks up its own ribbon button;
                ' PerformClick does nothing while that button is disabled.
                AddHandler b.Click, Sub() buttons(b).PerformClick()
                flow.Controls.Add(b)
            Else
                AddButtons(c, flow)
            End If
        Next
    End Sub

    ''' <summary>
    ''' An exception from an action is shown in a message box titled with the caption and does not
    ''' end the program; ShowState runs afterwards even when the action failed, so the list updates
    ''' at once instead of on the next tick.
    ''' </summary>
    Private Sub Action(ByVal caption As String, ByVal act As Action)
        Dim b As New Button With {.Text = caption, .AutoSize = True, .BackColor = Color.LightYellow}
        AddHandler b.Click, Sub()
                                Try
                                    act()
                                Catch ex As Exception
                                    MessageBox.Show(ex.Message, caption)
                                End Try
                                ShowState()
                            End Sub
        actions.Controls.Add(b)
    End Sub

    ' Captions, visibility and the host's items (mails, tasks and appointments; documents; workbooks).
    Private Sub ShowState()
        For Each kv As KeyValuePair(Of Button, AddinExpress.MSO.ADXRibbonButton) In buttons
            kv.Key.Text = kv.Value.Caption
            kv.Key.Visible = kv.Value.Visible
            kv.Key.Enabled = kv.Value.Enabled
        Next
        ' Items are gathered in a fixed folder order: Inbox, Drafts, Sent Mail, Tasks, Calendar.
        Dim now As New List(Of Object)
        If TypeOf app Is Outlook._Application Then
            Dim ns As Outlook.NameSpace = CType(app, Outlook._Application).Session
            For Each f As Outlook.OlDefaultFolders In {Outlook.OlDefaultFolders.olFolderInbox, Outlook.OlDefaultFolders.olFolderDrafts, Outlook.OlDefaultFolders.olFolderSentMail, Outlook.OlDefaultFolders.olFolderTasks, Outlook.OlDefaultFolders.olFolderCalendar}
                now.AddRange(ns.GetDefaultFolder(f).Items.Cast(Of Object)())
            Next
        ElseIf TypeOf app Is Word._Application Then
            now.AddRange(CType(app, Word._Application).Documents.Cast(Of Object)())
        Else
            now.AddRange(CType(app, Excel._Application).Workbooks.Cast(Of Object)())
        End If
        ' The new items are compared one by one with Equals, in order; when nothing changed, the
        ' list is left alone, so it neither redraws nor loses its selection.
        If now.SequenceEqual(items.Items.Cast(Of Object)()) Then Exit Sub
        Dim sel As Object = items.SelectedItem
        items.Items.Clear()
        items.Items.AddRange(now.ToArray())
        ' If the selected item is no longer in the list, nothing is selected after the refresh.
        items.SelectedItem = sel
    End Sub

    ''' <summary>
    ''' Members are called by name because mails, tasks, appointments, documents and workbooks share
    ''' them only by name; an Outlook entry reads "Inbox: Mail 3  [cats]", and a document or
    ''' workbook shows its full name with " *" added while it is unsaved.
    ''' </summary>
    Private Sub FormatItem(ByVal sender As Object, ByVal e As ListControlConvertEventArgs)
        Dim o As Object = e.ListItem
        If TypeOf o Is Outlook.OutlookItem Then
            e.Value = CType(CallByName(o, "Parent", CallType.Get), Outlook.MAPIFolder).Name & ": " & CallByName(o, "Subject", CallType.Get) & "  [" & CallByName(o, "Categories", CallType.Get) & "]"
        Else
            e.Value = CallByName(o, "FullName", CallType.Get) & If(CBool(CallByName(o, "Saved", CallType.Get)), "", " *")
        End If
    End Sub

    ''' <summary>
    ''' Nothing when no entry is selected or the entry is not an Outlook item.
    ''' </summary>
    Private Function Selected() As Outlook.OutlookItem
        Return TryCast(items.SelectedItem, Outlook.OutlookItem)
    End Function

    ''' <summary>
    ''' Copies the list selection into the explorer's Selection for add-in code that reads it;
    ''' clearing it first leaves at most one item selected.
    ''' </summary>
    Private Sub SelectMail(ByVal sender As Object, ByVal e As EventArgs)
        Dim sel As Outlook.Selection = CType(app, Outlook._Application).ActiveExplorer().Selection
        sel.Clear()
        If Selected() IsNot Nothing Then sel.Add(Selected())
    End Sub

    ''' <summary>
    ''' The mail is built as already sent to the account's address, then moved into the Inbox, as an
    ''' incoming message would arrive.
    ''' </summary>
    Private Sub ReceiveMail()
        Dim ol As Outlook._Application = CType(app, Outlook._Application)
        counter += 1
        Dim m As Outlook.MailItem = CType(ol.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)
        m.Subject = "Mail " & counter
        m.Body = "Text of mail " & counter
        m.SenderEmailAddress = "client" & counter & "@example.test"
        m.SenderName = "Client " & counter
        m.ReceivedTime = Now
        m.Sent = True
        m.SentOn = Now
        m.Recipients.Add(ol.Session.Accounts(0).SmtpAddress)
        m.Move(ol.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox))
    End Sub

    ' Sends the mail open in an inspector, or else a new mail to the selected mail's sender.
    Private Sub SendMail()
        Dim ol As Outlook._Application = CType(app, Outlook._Application)
        Dim m As Outlook._MailItem = Nothing
        ' Only a mail in the open inspector counts; an inspector showing a task or appointment
        ' gives Nothing, and a new mail is made instead.
        If ol.ActiveInspector() IsNot Nothing Then m = TryCast(ol.ActiveInspector().CurrentItem, Outlook._MailItem)
        If m Is Nothing Then
            m = CType(ol.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)
            m.Subject = "New mail"
            m.To = If(TryCast(Selected(), Outlook._MailItem)?.SenderEmailAddress, "someone@example.test")
        End If
        m.Send()
    End Sub

    Private Sub NewItem(ByVal kind As Outlook.OlItemType)
        counter += 1
        Dim o As Object = CType(app, Outlook._Application).CreateItem(kind)
        ' The subject becomes "Task n" or "Appointment n", using the counter shared with
        ' ReceiveMail.
        CallByName(o, "Subject", CallType.Let, If(kind = Outlook.OlItemType.olTaskItem, "Task ", "Appointment ") & counter)
        CallByName(o, "Save", CallType.Method)
    End Sub

    ''' <summary>
    ''' Items are indexed from one here, so its(its.Count) is the last item; an empty folder gives
    ''' Nothing, and ChangeLast and DeleteLast then do nothing.
    ''' </summary>
    Private Function LastOf(ByVal folder As Outlook.OlDefaultFolders) As Outlook.OutlookItem
        Dim its As Outlook.Items = CType(app, Outlook._Application).Session.GetDefaultFolder(folder).Items
        Return If(its.Count = 0, Nothing, CType(its(its.Count), Outlook.OutlookItem))
    End Function

    Private Sub ChangeLast(ByVal folder As Outlook.OlDefaultFolders)
        Dim o As Outlook.OutlookItem = LastOf(folder)
        If o Is Nothing Then Exit Sub
        o.Subject &= " (changed)"
        o.Save()
    End Sub

    Private Sub DeleteLast(ByVal folder As Outlook.OlDefaultFolders)
        LastOf(folder)?.Delete()
    End Sub

    Private Sub OpenFile()
        Using d As New OpenFileDialog
            ' A cancelled dialog opens nothing.
            If d.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If TypeOf app Is Word._Application Then CType(app, Word._Application).Documents.Open(d.FileName) Else CType(app, Excel._Application).Workbooks.Open(d.FileName)
        End Using
    End Sub

    ' Save in place; a document or workbook without a file asks for one (SaveAs).
    Private Sub SaveFile()
        Dim doc As Object = If(TypeOf app Is Word._Application, CObj(CType(app, Word._Application).ActiveDocument), CObj(CType(app, Excel._Application).ActiveWorkbook))
        ' An empty Path means the document or workbook has never been saved to a file, so Save has
        ' no place to write it.
        If CStr(CallByName(doc, "Path", CallType.Get)) <> "" Then
            CallByName(doc, "Save", CallType.Method)
            Exit Sub
        End If
        Using d As New SaveFileDialog With {.DefaultExt = If(TypeOf app Is Word._Application, "docx", "xlsx")}
            If d.ShowDialog(Me) = DialogResult.OK Then CallByName(doc, "SaveAs", CallType.Method, d.FileName)
        End Using
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        ' The timer is stopped first so that ShowState does not run against an application that is
        ' quitting.
        refresh.Stop()
        ' Errors while quitting are swallowed, so DisconnectHost still runs and the add-in's
        ' shutdown is raised.
        Try
            If TypeOf app Is Outlook._Application Then CType(app, Outlook._Application).DoQuit()
            If TypeOf app Is Word._Application Then CType(app, Word._Application).DoQuit()
            If TypeOf app Is Excel._Application Then CType(app, Excel._Application).Quit()
        Catch ex As Exception
        End Try
        addin.DisconnectHost()
        MyBase.OnFormClosed(e)
    End Sub
End Class
