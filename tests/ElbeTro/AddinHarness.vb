Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

''' <summary>
''' Test harness: does Office's part for the add-in, against the web-service replacement in-process.
''' Use (in a class in the collection "ElbeTro settings file", which runs apart from other tests):
'''     Using h As New AddinHarness()                ' or New AddinHarness({"AutoBookMe|True", ...})
'''         h.Start("Outlook")                       ' or "Word", "Excel": stand-in app, New AddinModule, ConnectHost(app)
'''         Dim m = h.ReceiveMail("Offer")           ' Outlook: a mail in the Inbox, selected in the explorer
'''         h.OnForm = AddinHarness.TypeAddress("&matter=7")   ' a booking page: the person picks matter 7
'''         h.Click("AdxRibbonButton24")             ' the ribbon button in the add-in's field of that name: OnClick
'''         Assert.Contains("...", h.Dialogs(0))     ' "caption|text" of each message box answered
'''         h.Shutdown()                             ' DisconnectHost (AddinBeginShutdown)
'''     End Using                                    ' shutdown when still connected, service stopped, folder removed
''' It starts WebService.WebServiceHost on a free 127.0.0.1 port with a state folder under a temp folder
''' (h.Ws, h.Folder), points XDG_CONFIG_HOME (Mono's ApplicationData) at that folder and writes the
''' add-in's settings file with the add-in's own SetRegSetting/EncryptValue (user testuser, password
''' testpass, key test-key, isEnabled, Language 1, TMPFolder under the folder); extra "key|value" lines
''' override. Outlook gets an Exchange account testuser@example.test, whose store carries its address.
''' A watcher answers every message box the add-in opens with the next of h.Answers, else h.Answer (OK
''' by default; the box's first button when it has no such button), and records "caption|text" in
''' h.Dialogs; every other new form is added to h.Forms and handed to h.OnForm (on the form's thread),
''' or when OnForm is Nothing closed if modal; those still open are closed at the end. h.Get/h.SetField
''' reach the add-in's private members by name, h.DocProps its document state, h.WaitFor pumps
''' messages until a condition holds.
''' </summary>
Public Class AddinHarness
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "elbetro-host-" & Guid.NewGuid.ToString("N"))
    Public ReadOnly Ws As WebService.WebServiceHost
    Public ReadOnly St As New ElbeTro.standard
    Public Addin As ElbeTro.AddinModule
    Public App As Object
    Public ReadOnly Dialogs As New List(Of String)
    Public ReadOnly Forms As New List(Of Form)
    Public Property Answer As DialogResult = DialogResult.OK
    ''' <summary>Answers for the next message boxes, in turn; Answer once it is empty.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Public Property OnForm As Action(Of Form)

    Private ReadOnly oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    ' Mono's web-service client puts System.Web's config reader in place; the program's .config file is put back at the end.
    Private Shared ReadOnly configSystem As Reflection.FieldInfo = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
    Private ReadOnly oldConfigSystem As Object = configSystem?.GetValue(Nothing)
    Private ReadOnly watcher As Threading.Thread
    Private disposed As Boolean = False
    Private ReadOnly seen As New HashSet(Of Form)
    Private connected As Boolean = False

    Public Sub New(Optional ByVal settings As String() = Nothing)
        Directory.CreateDirectory(Path.Combine(Folder, "config"))
        Dim state As String = Path.Combine(Folder, "ws")
        Directory.CreateDirectory(state)
        File.WriteAllLines(Path.Combine(state, "settings.txt"), {"WebServiceKey|test-key", "UserName|" & St.EncryptValue("testuser", False), "Password|testpass", "UserTag|TU", "Version|1.0.0.0", "ExchangeAddress|testuser@example.test"})
        Ws = New WebService.WebServiceHost(FreePort(), state)
        Ws.Start()
        Dim lines As New List(Of String) From {"CICEROWebUrl|" & Ws.BaseUrl, "GARRETECWebUrl|" & Ws.BaseUrl, "Username|" & St.EncryptValue("testuser", False), "Password|testpass",
            "WebServiceKey|" & St.EncryptValue("test-key", False), "isEnabled|True", "isConverted|true", "Language|1", "TimerEnabled|False", "TMPFolder|" & Path.Combine(Folder, "tmp")}
        If settings IsNot Nothing Then lines.AddRange(settings)
        ' Written whole (a later line of a key replaces the earlier one, as SetRegSetting does) before
        ' XDG_CONFIG_HOME points at it: a thread left from an earlier test never meets a missing file
        ' (which GetRegSetting would create empty) or a half-written one.
        Dim byKey As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each l As String In lines
            byKey(l.Split("|"c)(0)) = l
        Next
        File.WriteAllLines(Path.Combine(Folder, "config", "ElbeTro_Settings.cic"), byKey.Values)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Folder, "config"))
        ' Forms left open by earlier tests are not this harness's.
        For Each f As Form In Application.OpenForms
            seen.Add(f)
        Next
        ' A thread of its own (not the thread pool, which page loads can keep busy); it stops on Dispose.
        watcher = New Threading.Thread(Sub()
                                           Do Until disposed
                                               Watch()
                                               Threading.Thread.Sleep(100)
                                           Loop
                                       End Sub) With {.IsBackground = True}
        watcher.Start()
    End Sub

    Public Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    ''' <summary>Creates the Office stand-in ("Outlook", "Word" or "Excel") and the add-in, and connects them.</summary>
    Public Sub Start(ByVal host As String)
        Select Case host
            Case "Word" : App = New Microsoft.Office.Interop.Word.Application
            Case "Excel" : App = New Microsoft.Office.Interop.Excel.Application
            Case Else
                Dim ol As New Microsoft.Office.Interop.Outlook.Application
                ol.Session.Accounts.Add(New Microsoft.Office.Interop.Outlook.Account With {.SmtpAddress = "testuser@example.test", .DisplayName = "Test User", .UserName = "testuser"})
                ol.Session.Directory.Add(New Microsoft.Office.Interop.Outlook.ExchangeUser With {.PrimarySmtpAddress = "testuser@example.test", .Name = "Test User", .Address = "testuser@example.test"})
                ol.Session.Folders(0).Name = "testuser@example.test"
                App = ol
        End Select
        Addin = New ElbeTro.AddinModule
        Addin.ConnectHost(App)
        connected = True
    End Sub

    ''' <summary>Outlook: a mail from a client arrives in the Inbox and is selected in the explorer.</summary>
    Public Function ReceiveMail(ByVal subject As String) As Microsoft.Office.Interop.Outlook.MailItem
        Dim ol As Microsoft.Office.Interop.Outlook._Application = CType(App, Microsoft.Office.Interop.Outlook._Application)
        Dim m As Microsoft.Office.Interop.Outlook.MailItem = CType(ol.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem), Microsoft.Office.Interop.Outlook.MailItem)
        m.Subject = subject
        m.Body = "Text of " & subject
        m.SenderEmailAddress = "client@example.test"
        m.SenderName = "Client"
        m.Sent = True
        m.SentOn = Now
        m.ReceivedTime = Now
        m.Recipients.Add("testuser@example.test")
        m.Move(ol.Session.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderInbox))
        ol.ActiveExplorer().Selection.Clear()
        ol.ActiveExplorer().Selection.Add(m)
        Return m
    End Function

    Public Sub Shutdown()
        If connected Then Addin.DisconnectHost()
        connected = False
    End Sub

    ''' <summary>Pumps the message loop until cond holds; False after the timeout.</summary>
    Public Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            Try
                If cond() Then Return True
            Catch ex As Exception
            End Try
            Threading.Thread.Sleep(20)
        Loop While Now < until
        Return False
    End Function

    Public Function [Get](ByVal name As String) As Object
        Dim t As Type = GetType(ElbeTro.AddinModule)
        Const flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim p As PropertyInfo = t.GetProperty(name, flags)
        If p IsNot Nothing Then Return p.GetValue(Addin)
        Return t.GetField(name, flags).GetValue(Addin)
    End Function

    Public Sub SetField(ByVal name As String, ByVal value As Object)
        GetType(ElbeTro.AddinModule).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Addin, value)
    End Sub

    ''' <summary>The add-in's DocProperties (docProps), whose members are public.</summary>
    Public ReadOnly Property DocProps As Object
        Get
            Return [Get]("docProps")
        End Get
    End Property

    Public Function Button(ByVal name As String) As AddinExpress.MSO.ADXRibbonButton
        Return CType([Get](name), AddinExpress.MSO.ADXRibbonButton)
    End Function

    ''' <summary>A click on the ribbon or context-menu button held in the add-in's field of this name.</summary>
    Public Sub Click(ByVal name As String)
        Button(name).PerformClick()
    End Sub

    Private Sub Watch()
        Dim open() As Form
        Try
            open = Application.OpenForms.Cast(Of Form)().ToArray()
        Catch ex As Exception
            Return
        End Try
        For Each f As Form In open
            If Not f.IsHandleCreated Then Continue For
            SyncLock seen
                If seen.Contains(f) Then Continue For
                seen.Add(f)
            End SyncLock
            Try
                f.BeginInvoke(New Action(Sub() Handle(f)))
            Catch ex As Exception
                SyncLock seen
                    seen.Remove(f)
                End SyncLock
            End Try
        Next
    End Sub

    Private Sub Handle(ByVal f As Form)
        If disposed Then Return
        Dim t As Type = f.GetType()
        If t.Name = "MessageBoxForm" Then
            Const flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
            Dim text As String = CStr(t.GetField("msgbox_text", flags).GetValue(f))
            Dim buttons As MessageBoxButtons = CType(t.GetField("msgbox_buttons", flags).GetValue(f), MessageBoxButtons)
            Dim allowed() As DialogResult
            Select Case buttons
                Case MessageBoxButtons.OKCancel : allowed = {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo : allowed = {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.YesNoCancel : allowed = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.RetryCancel : allowed = {DialogResult.Retry, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore : allowed = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case Else : allowed = {DialogResult.OK}
            End Select
            SyncLock Dialogs
                Dialogs.Add(f.Text & "|" & text)
            End SyncLock
            Dim wanted As DialogResult = Answer
            SyncLock Answers
                If Answers.Count > 0 Then wanted = Answers.Dequeue()
            End SyncLock
            f.DialogResult = If(Array.IndexOf(allowed, wanted) >= 0, wanted, allowed(0))
            Return
        End If
        SyncLock Forms
            Forms.Add(f)
        End SyncLock
        If OnForm IsNot Nothing Then
            OnForm.Invoke(f)
        ElseIf f.Modal Then
            f.Close()
        End If
    End Sub

    ''' <summary>For OnForm: once the form's page has loaded, a person adds this text to the address
    ''' (e.g. "&amp;matter=7") and presses Enter.</summary>
    Public Shared Function TypeAddress(ByVal addition As String) As Action(Of Form)
        Return Sub(f As Form)
                   Dim tm As New Timer With {.Interval = 100}
                   AddHandler tm.Tick, Sub()
                                           Dim wv As Control = FindWebView(f)
                                           If wv Is Nothing OrElse f.IsDisposed Then tm.Stop() : Return
                                           If CallByName(wv, "Source", CallType.Get) Is Nothing Then Return
                                           tm.Stop()
                                           Dim box As TextBox = wv.Controls.OfType(Of TextBox)().First(Function(b) b.Dock = DockStyle.Top)
                                           box.Focus()
                                           box.Text &= addition
                                           GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {New KeyEventArgs(Keys.Enter)})
                                       End Sub
                   tm.Start()
               End Sub
    End Function

    ''' <summary>The visible WebView control of a browser form.</summary>
    Public Shared Function FindWebView(ByVal f As Control) As Control
        For Each c As Control In f.Controls
            If c.GetType().Name.StartsWith("WebView") AndAlso c.Visible Then Return c
            Dim inner As Control = FindWebView(c)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Shutdown()
        Catch ex As Exception
        End Try
        disposed = True
        watcher.Join(2000)
        For Each f As Form In Forms.ToArray()
            Try
                If Not f.IsDisposed Then f.Close()
            Catch ex As Exception
            End Try
        Next
        Ws.Stop()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfig)
        configSystem?.SetValue(Nothing, oldConfigSystem)
        Try
            Directory.Delete(Folder, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
