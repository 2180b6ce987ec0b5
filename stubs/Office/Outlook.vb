' Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook), written for this project:
' an in-memory application with a MAPI namespace, folders, mail, appointment and task items,
' user properties, attachments, recipients, explorer, selection and inspectors. SaveAs writes a
' real file (a plain MIME-style text, not the binary .msg format). Not Outlook; no COM.
' Types that are COM interfaces in Outlook are classes here; the underscore types are the bases.
Imports System.IO
Imports System.Text

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olAppointmentItem = 1
        olContactItem = 2
        olTaskItem = 3
    End Enum

    Public Enum OlDefaultFolders
        olFolderDeletedItems = 3
        olFolderOutbox = 4
        olFolderSentMail = 5
        olFolderInbox = 6
        olFolderCalendar = 9
        olFolderContacts = 10
        olFolderTasks = 13
        olFolderDrafts = 16
    End Enum

    Public Enum OlSaveAsType
        olTXT = 0
        olMSG = 3
        olMSGUnicode = 9
    End Enum

    Public Enum OlInspectorClose
        olSave = 0
        olDiscard = 1
        olPromptForSave = 2
    End Enum

    Public Enum OlUserPropertyType
        olText = 1
        olNumber = 3
        olDateTime = 5
        olYesNo = 6
        olInteger = 20
    End Enum

    Public Enum OlAccountType
        olExchange = 0
        olImap = 1
        olPop3 = 2
        olHttp = 3
        olOtherAccount = 5
    End Enum

    Public Enum OlAddressEntryUserType
        olExchangeUserAddressEntry = 0
        olExchangeRemoteUserAddressEntry = 5
        olSmtpAddressEntry = 30
    End Enum

    Public Enum OlImportance
        olImportanceLow = 0
        olImportanceNormal = 1
        olImportanceHigh = 2
    End Enum

    Public Enum OlTaskStatus
        olTaskNotStarted = 0
        olTaskInProgress = 1
        olTaskComplete = 2
        olTaskWaiting = 3
        olTaskDeferred = 4
    End Enum

    Public Delegate Sub ApplicationEvents_11_ItemSendEventHandler(Item As Object, ByRef Cancel As Boolean)
    Public Delegate Sub InspectorsEvents_NewInspectorEventHandler(Inspector As Inspector)
    Public Delegate Sub ItemsEvents_ItemAddEventHandler(Item As Object)
    Public Delegate Sub ItemsEvents_ItemChangeEventHandler(Item As Object)
    Public Delegate Sub ItemEvents_10_BeforeDeleteEventHandler(Item As Object, ByRef Cancel As Boolean)

    Public Class _Application
        Private ReadOnly ns As [NameSpace]
        Friend ReadOnly OpenInspectors As New List(Of Inspector)

        Public Event ItemSend As ApplicationEvents_11_ItemSendEventHandler
        Public Event NewInspector As InspectorsEvents_NewInspectorEventHandler
        Public Event InspectorClose(Inspector As Inspector)
        Public Event InspectorActivate(Inspector As Inspector)
        Public Event ExplorerInlineResponse(Item As Object)
        Public Event Startup()
        Public Event Quit()

        Public Sub New()
            ns = New [NameSpace](Me)
            Explorers.Add(New Explorer(Me))
        End Sub

        Public ReadOnly Property Name As String = "Outlook"
        Public Property Version As String = "16.0.0.0"
        Public ReadOnly Property Explorers As New List(Of Explorer)

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return ns
            End Get
        End Property

        ''' <summary>
        ''' Type is ignored and the one session comes back for any string, while Outlook accepts
        ''' only "MAPI" here.
        ''' </summary>
        Public Function GetNamespace(Type As String) As [NameSpace]
            Return ns
        End Function

        Public ReadOnly Property Inspectors As List(Of Inspector)
            Get
                Return OpenInspectors
            End Get
        End Property

        Public Function ActiveInspector() As Inspector
            If OpenInspectors.Count = 0 Then Return Nothing
            Return OpenInspectors(OpenInspectors.Count - 1)
        End Function

        Public Function ActiveExplorer() As Explorer
            Return If(Explorers.Count = 0, Nothing, Explorers(0))
        End Function

        ''' <summary>The active inspector when one is open, else the explorer.</summary>
        Public Function ActiveWindow() As Object
            Dim i As Inspector = ActiveInspector()
            If i IsNot Nothing Then Return i
            Return ActiveExplorer()
        End Function

        ''' <summary>
        ''' Item kinds without a class here, such as olContactItem, come back as a MailItem, while
        ''' Outlook would return a ContactItem.
        ''' </summary>
        Public Function CreateItem(ItemType As OlItemType) As Object
            Select Case ItemType
                Case OlItemType.olAppointmentItem
                    Return New AppointmentItem(Me)
                Case OlItemType.olTaskItem
                    Return New TaskItem(Me)
                Case Else
                    Return New MailItem(Me)
            End Select
        End Function

        ''' <summary>Host side: raises Startup once the add-ins are connected.</summary>
        Public Sub RaiseStartup()
            RaiseEvent Startup()
        End Sub

        Friend Function DoSend(item As Object) As Boolean
            Dim cancel As Boolean = False
            RaiseEvent ItemSend(item, cancel)
            Return Not cancel
        End Function

        Friend Sub OpenInspector(insp As Inspector)
            OpenInspectors.Add(insp)
            RaiseEvent NewInspector(insp)
            RaiseEvent InspectorActivate(insp)
        End Sub

        Friend Sub CloseInspector(insp As Inspector)
            If OpenInspectors.Remove(insp) Then RaiseEvent InspectorClose(insp)
        End Sub

        ''' <summary>Host side: an item opened as inline response in the explorer's reading pane.</summary>
        Public Sub RaiseExplorerInlineResponse(item As Object)
            ActiveExplorer().ActiveInlineResponse = item
            RaiseEvent ExplorerInlineResponse(item)
        End Sub

        Public Sub DoQuit()
            RaiseEvent Quit()
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("Outlook.Application")>
    Public Class Application
        Inherits _Application
    End Class

    Public Class [NameSpace]
        Private ReadOnly app As _Application
        Private ReadOnly defaults As New Dictionary(Of OlDefaultFolders, MAPIFolder)

        Public ReadOnly Property Accounts As New List(Of Account)
        ''' <summary>Exchange directory known to this session (empty without a server).</summary>
        Public ReadOnly Property Directory As New List(Of ExchangeUser)
        Public ReadOnly Property Folders As New List(Of MAPIFolder)

        Friend Sub New(app As _Application)
            Me.app = app
            Dim root As New Folder(app, Nothing, "Personal Folders")
            Folders.Add(root)
            For Each f As OlDefaultFolders In [Enum].GetValues(GetType(OlDefaultFolders))
                ' Folder names are the enum names after their first eight characters, so
                ' olFolderInbox gives Inbox and olFolderDeletedItems gives DeletedItems, without
                ' the space that Outlook's English folder name has; only SentMail is renamed, to
                ' Sent Items.
                Dim name As String = f.ToString().Substring(8)
                Dim sub1 As New Folder(app, root, If(name = "SentMail", "Sent Items", name))
                root.Folders.Add(sub1)
                defaults(f) = sub1
            Next
        End Sub

        Public ReadOnly Property Application As _Application
            Get
                Return app
            End Get
        End Property

        Public ReadOnly Property CurrentUser As Recipient
            Get
                If Accounts.Count = 0 Then Return New Recipient(Me, "user@localhost")
                Return New Recipient(Me, Accounts(0).SmtpAddress) With {.Name = Accounts(0).DisplayName}
            End Get
        End Property

        Public Function GetDefaultFolder(FolderType As OlDefaultFolders) As MAPIFolder
            Return defaults(FolderType)
        End Function

        Public Function CreateRecipient(RecipientName As String) As Recipient
            Return New Recipient(Me, RecipientName)
        End Function

        ''' <summary>
        ''' Only the default folders are searched, not their subfolders or the root, so an item
        ''' moved anywhere else is not found and an ArgumentException follows, while Outlook finds
        ''' any item in the store by its EntryID.
        ''' </summary>
        Public Function GetItemFromID(EntryIDItem As String, Optional EntryIDStore As Object = Nothing) As Object
            For Each f As MAPIFolder In defaults.Values
                For Each o As OutlookItem In f.Items
                    If o.EntryID = EntryIDItem Then Return o
                Next
            Next
            Throw New ArgumentException("No item " & EntryIDItem)
        End Function
    End Class

    Public Class Account
        Public Property SmtpAddress As String = ""
        Public Property DisplayName As String = ""
        Public Property UserName As String = ""
        Public Property AccountType As OlAccountType = OlAccountType.olExchange
    End Class

    Public Class ExchangeUser
        Public Property PrimarySmtpAddress As String = ""
        Public Property Name As String = ""
        Public Property [Alias] As String = ""
        Public Property Address As String = ""
    End Class

    Public Class PropertyAccessor
        Private ReadOnly values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Public Function GetProperty(SchemaName As String) As Object
            Dim v As Object = Nothing
            If values.TryGetValue(SchemaName, v) Then Return v
            Throw New ArgumentException("Property unknown: " & SchemaName)
        End Function
        Public Sub SetProperty(SchemaName As String, Value As Object)
            values(SchemaName) = Value
        End Sub
    End Class

    Public Class AddressEntry
        Private ReadOnly ns As [NameSpace]
        Public Property Address As String
        Public Property Name As String
        Public ReadOnly Property PropertyAccessor As New PropertyAccessor

        Friend Sub New(ns As [NameSpace], address As String)
            Me.ns = ns
            Me.Address = address
            Me.Name = address
            PropertyAccessor.SetProperty("http://schemas.microsoft.com/mapi/proptag/0x39FE001E", address)
        End Sub

        Public ReadOnly Property AddressEntryUserType As OlAddressEntryUserType
            Get
                Return If(GetExchangeUser() Is Nothing, OlAddressEntryUserType.olSmtpAddressEntry, OlAddressEntryUserType.olExchangeUserAddressEntry)
            End Get
        End Property

        Public Function GetExchangeUser() As ExchangeUser
            If ns Is Nothing Then Return Nothing
            For Each u As ExchangeUser In ns.Directory
                If String.Equals(u.PrimarySmtpAddress, Address, StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(u.Name, Address, StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(u.Address, Address, StringComparison.OrdinalIgnoreCase) Then Return u
            Next
            Return Nothing
        End Function
    End Class

    Public Class Recipient
        Private ReadOnly ns As [NameSpace]
        Friend Owner As Recipients
        Public Property Address As String
        Public Property Name As String
        Public Property Type As Integer = 1
        Public ReadOnly Property Resolved As Boolean = True

        ''' <summary>1-based position in the item's recipients.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return If(Owner Is Nothing, 0, Owner.List.IndexOf(Me) + 1)
            End Get
        End Property

        Friend Sub New(ns As [NameSpace], address As String)
            Me.ns = ns
            Me.Address = address
            Me.Name = address
        End Sub

        Public ReadOnly Property AddressEntry As AddressEntry
            Get
                Return New AddressEntry(ns, Address) With {.Name = Name}
            End Get
        End Property

        ''' <summary>
        ''' Always True with no address-book lookup, as are ResolveAll and Resolved, while Outlook
        ''' checks the name against the address book and returns False when it cannot resolve it.
        ''' </summary>
        Public Function Resolve() As Boolean
            Return True
        End Function

        Public Sub Delete()
            If Owner IsNot Nothing Then Owner.List.Remove(Me)
        End Sub
    End Class

    Public Class Recipients
        Implements IEnumerable
        Private ReadOnly ns As [NameSpace]
        Friend ReadOnly List As New List(Of Recipient)

        Friend Sub New(ns As [NameSpace])
            Me.ns = ns
        End Sub

        Public Function Add(Name As String) As Recipient
            Dim r As New Recipient(ns, Name) With {.Owner = Me}
            List.Add(r)
            Return r
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Recipient
            Get
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public Function ResolveAll() As Boolean
            Return True
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function

        Friend Function Joined(type As Integer) As String
            Return String.Join("; ", List.Where(Function(r) r.Type = type).Select(Function(r) r.Address))
        End Function
    End Class

    Public Class UserProperty
        Friend Owner As UserProperties
        Public Property Name As String
        Public Property Type As OlUserPropertyType
        Public Property Value As Object
        Public Sub Delete()
            Owner.List.Remove(Me)
        End Sub
    End Class

    Public Class UserProperties
        Implements IEnumerable
        Friend ReadOnly List As New List(Of UserProperty)

        Public Function Add(Name As String, Type As OlUserPropertyType, Optional AddToFolderFields As Object = Nothing, Optional DisplayFormat As Object = Nothing) As UserProperty
            Dim p As UserProperty = Find(Name)
            If p IsNot Nothing Then Return p
            p = New UserProperty With {.Owner = Me, .Name = Name, .Type = Type, .Value = If(Type = OlUserPropertyType.olText, CObj(""), CObj(0))}
            List.Add(p)
            Return p
        End Function

        Public Function Find(Name As String, Optional Custom As Object = Nothing) As UserProperty
            For Each p As UserProperty In List
                If String.Equals(p.Name, Name, StringComparison.OrdinalIgnoreCase) Then Return p
            Next
            Return Nothing
        End Function

        Default Public ReadOnly Property Item(Index As Object) As UserProperty
            Get
                If TypeOf Index Is Integer Then Return List(CInt(Index) - 1)
                Return Find(CStr(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Attachment
        Friend Owner As Attachments
        Public Property FileName As String
        Public Property DisplayName As String
        Public Property PathName As String
        Public Property Data As Byte()

        Public ReadOnly Property Size As Integer
            Get
                Return If(Data Is Nothing, 0, Data.Length)
            End Get
        End Property

        Public Sub SaveAsFile(Path As String)
            File.WriteAllBytes(Path, Data)
        End Sub

        Public Sub Delete()
            Owner.List.Remove(Me)
        End Sub
    End Class

    Public Class Attachments
        Implements IEnumerable
        Friend ReadOnly List As New List(Of Attachment)

        ''' <summary>Source is a file path: its bytes are read now, as Outlook copies the file.</summary>
        Public Function Add(Source As Object, Optional Type As Object = Nothing, Optional Position As Object = Nothing, Optional DisplayName As Object = Nothing) As Attachment
            ' Only a file path works as Source, and Type and Position are ignored, while Outlook
            ' also accepts an Outlook item, which it attaches as an embedded item.
            Dim path As String = CStr(Source)
            Dim a As New Attachment With {.Owner = Me, .FileName = System.IO.Path.GetFileName(path), .PathName = path, .Data = File.ReadAllBytes(path)}
            a.DisplayName = If(DisplayName Is Nothing OrElse CStr(DisplayName) = "", a.FileName, CStr(DisplayName))
            List.Add(a)
            Return a
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Attachment
            Get
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public Sub Remove(Index As Integer)
            List.RemoveAt(Index - 1)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>What mail, appointment and task items share.</summary>
    Public MustInherit Class OutlookItem
        Private Shared lastId As Integer = 0
        Protected ReadOnly App As _Application

        Public Event BeforeDelete As ItemEvents_10_BeforeDeleteEventHandler

        Public Property Subject As String = ""
        Public Property Body As String = ""
        Public Property Categories As String
        Public Property Importance As OlImportance = OlImportance.olImportanceNormal
        Public Property EntryID As String = ""
        Public Property Saved As Boolean = False
        Public Property CreationTime As Date = Now
        Public Property LastModificationTime As Date = Now
        Public ReadOnly Property UserProperties As New UserProperties
        Public ReadOnly Property Attachments As New Attachments
        Public ReadOnly Property PropertyAccessor As New PropertyAccessor
        Public Property Parent As Object

        Protected Sub New(app As _Application)
            Me.App = app
        End Sub

        Public ReadOnly Property Application As _Application
            Get
                Return App
            End Get
        End Property

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return App.Session
            End Get
        End Property

        Protected MustOverride ReadOnly Property DefaultFolder As OlDefaultFolders

        ''' <summary>Stores the item in its folder (the default folder of its kind the first time); as in
        ''' Outlook, saving an item unchanged since its last save stores nothing and raises no event.</summary>
        Public Sub Save()
            Dim now_ As String = State()
            If EntryID <> "" AndAlso Parent IsNot Nothing AndAlso now_ = lastSaved Then Saved = True : Exit Sub
            If EntryID = "" Then
                lastId += 1
                EntryID = "0000" & lastId.ToString("X8")
            End If
            ' Taken with the new item's EntryID, so saving it again unchanged raises no ItemChange.
            lastSaved = State()
            LastModificationTime = Now
            Dim f As MAPIFolder = TryCast(Parent, MAPIFolder)
            If f Is Nothing Then f = App.Session.GetDefaultFolder(DefaultFolder)
            f.Store(Me)
            Saved = True
        End Sub

        Private lastSaved As String

        ' The item's own values (strings, numbers, dates, enums) and its user properties and attachments.
        Private Function State() As String
            Dim sb As New StringBuilder
            For Each p As System.Reflection.PropertyInfo In [GetType]().GetProperties()
                If p.CanRead AndAlso p.GetIndexParameters().Length = 0 AndAlso p.Name <> "Saved" AndAlso p.Name <> "LastModificationTime" AndAlso
                   (p.PropertyType.IsPrimitive OrElse p.PropertyType.IsEnum OrElse p.PropertyType Is GetType(String) OrElse p.PropertyType Is GetType(Date)) Then
                    sb.Append(p.Name).Append("=").Append(Convert.ToString(p.GetValue(Me, Nothing))).Append(vbLf)
                End If
            Next
            For Each u As UserProperty In UserProperties.List
                sb.Append(u.Name).Append("=").Append(Convert.ToString(u.Value)).Append(vbLf)
            Next
            ' Recipients enter the snapshot through the To, CC and BCC strings, but attachments
            ' only through their count, so replacing one attachment with another leaves the state
            ' equal and Save stores nothing, while Outlook saves any change.
            Return sb.Append(Attachments.Count).ToString()
        End Function

        Public Function Move(DestFldr As MAPIFolder) As Object
            Dim f As MAPIFolder = TryCast(Parent, MAPIFolder)
            If f IsNot Nothing Then f.Take(Me)
            Parent = DestFldr
            lastSaved = Nothing
            Save()
            Return Me
        End Function

        ''' <summary>
        ''' When not cancelled, the item is only taken out of its folder and left without a parent,
        ''' while Outlook's Delete moves it to the Deleted Items folder.
        ''' </summary>
        Public Sub Delete()
            Dim cancel As Boolean = False
            RaiseEvent BeforeDelete(Me, cancel)
            If cancel Then Exit Sub
            Dim f As MAPIFolder = TryCast(Parent, MAPIFolder)
            If f IsNot Nothing Then f.Take(Me)
            Parent = Nothing
        End Sub

        Private insp As Inspector

        Public Function GetInspector() As Inspector
            If insp Is Nothing Then insp = New Inspector(App, Me)
            Return insp
        End Function

        ''' <summary>Opens the item's inspector (the host shows no window).</summary>
        Public Sub Display(Optional Modal As Object = Nothing)
            GetInspector().Display()
        End Sub

        ''' <summary>
        ''' olPromptForSave acts as olDiscard here, with no prompt, while Outlook asks the user
        ''' whether to save.
        ''' </summary>
        Public Sub Close(SaveMode As OlInspectorClose)
            If SaveMode = OlInspectorClose.olSave Then Save()
            If insp IsNot Nothing Then App.CloseInspector(insp)
        End Sub

        ''' <summary>Writes the item as headers, a blank line, the body and each attachment in base64.</summary>
        Public Sub SaveAs(Path As String, Optional Type As Object = Nothing)
            Dim sb As New StringBuilder
            For Each kv As KeyValuePair(Of String, String) In Headers()
                sb.Append(kv.Key).Append(": ").Append(kv.Value).Append(vbCrLf)
            Next
            For Each p As UserProperty In UserProperties.List
                sb.Append("X-User-Property: ").Append(p.Name).Append("=").Append(CStr(p.Value)).Append(vbCrLf)
            Next
            sb.Append(vbCrLf).Append(Body).Append(vbCrLf)
            For Each a As Attachment In Attachments.List
                sb.Append(vbCrLf).Append("Attachment: ").Append(a.DisplayName).Append(vbCrLf)
                sb.Append(Convert.ToBase64String(a.Data, Base64FormattingOptions.InsertLineBreaks)).Append(vbCrLf)
            Next
            File.WriteAllText(Path, sb.ToString(), Encoding.UTF8)
        End Sub

        Protected Overridable Function Headers() As List(Of KeyValuePair(Of String, String))
            Return New List(Of KeyValuePair(Of String, String)) From {
                New KeyValuePair(Of String, String)("Subject", Subject),
                New KeyValuePair(Of String, String)("Categories", If(Categories, ""))}
        End Function

        Protected Function CopyTo(Of T As OutlookItem)(target As T) As T
            target.Subject = Subject
            target.Body = Body
            Return target
        End Function
    End Class

    Public Class _MailItem
        Inherits OutlookItem

        Private ReadOnly recips As Recipients

        Public Property HTMLBody As String = ""
        Public Property SenderEmailAddress As String = ""
        Public Property SenderName As String = ""
        Public Property SenderEmailType As String = "SMTP"
        Public Property SendUsingAccount As Account
        Public Property Sent As Boolean = False
        Public Property SentOn As Date = #1/1/4501#
        Public Property ReceivedTime As Date = #1/1/4501#
        Public Property ConversationID As String = ""

        Public Sub New(app As _Application)
            MyBase.New(app)
            recips = New Recipients(app.Session)
            If app.Session.Accounts.Count > 0 Then SendUsingAccount = app.Session.Accounts(0)
        End Sub

        Protected Overrides ReadOnly Property DefaultFolder As OlDefaultFolders
            Get
                Return OlDefaultFolders.olFolderDrafts
            End Get
        End Property

        Public ReadOnly Property Recipients As Recipients
            Get
                Return recips
            End Get
        End Property

        ''' <summary>The sender's address entry; Nothing until the item has a sender.</summary>
        Public ReadOnly Property Sender As AddressEntry
            Get
                If SenderEmailAddress = "" Then Return Nothing
                Return New AddressEntry(Session, SenderEmailAddress) With {.Name = SenderName}
            End Get
        End Property

        Public Property [To] As String
            Get
                Return recips.Joined(1)
            End Get
            Set(value As String)
                SetRecipients(1, value)
            End Set
        End Property

        Public Property CC As String
            Get
                Return recips.Joined(2)
            End Get
            Set(value As String)
                SetRecipients(2, value)
            End Set
        End Property

        Public Property BCC As String
            Get
                Return recips.Joined(3)
            End Get
            Set(value As String)
                SetRecipients(3, value)
            End Set
        End Property

        Private Sub SetRecipients(type As Integer, value As String)
            recips.List.RemoveAll(Function(r) r.Type = type)
            For Each a As String In If(value, "").Split(";"c)
                If a.Trim() <> "" Then recips.Add(a.Trim()).Type = type
            Next
        End Sub

        Public Function Reply() As MailItem
            Dim m As MailItem = NewAnswer("RE: ")
            If SenderEmailAddress <> "" Then m.Recipients.Add(SenderEmailAddress)
            Return m
        End Function

        Public Function ReplyAll() As MailItem
            Dim m As MailItem = Reply()
            Dim own As String = If(SendUsingAccount Is Nothing, "", SendUsingAccount.SmtpAddress)
            For Each r As Recipient In recips.List
                If Not String.Equals(r.Address, own, StringComparison.OrdinalIgnoreCase) AndAlso
                   Not String.Equals(r.Address, SenderEmailAddress, StringComparison.OrdinalIgnoreCase) Then
                    m.Recipients.Add(r.Address).Type = If(r.Type = 3, 3, r.Type)
                End If
            Next
            Return m
        End Function

        Public Function Forward() As MailItem
            Dim m As MailItem = NewAnswer("FW: ")
            For Each a As Attachment In Attachments.List
                m.Attachments.List.Add(New Attachment With {.Owner = m.Attachments, .FileName = a.FileName, .DisplayName = a.DisplayName, .Data = a.Data})
            Next
            Return m
        End Function

        Private Function NewAnswer(prefix As String) As MailItem
            Dim m As MailItem = CopyTo(New MailItem(App))
            m.Subject = prefix & Subject
            m.HTMLBody = HTMLBody
            m.ConversationID = ConversationID
            Return m
        End Function

        ''' <summary>Raises the application's ItemSend; when not cancelled the item goes to Sent Items.</summary>
        Public Sub Send()
            ' Recipients are not checked, so an item without any is still sent; Move then stores
            ' it in Sent Items, raising ItemAdd and ItemChange there. Outlook raises an error when
            ' an item has no recipients.
            If Not App.DoSend(Me) Then Exit Sub
            Sent = True
            SentOn = Now
            If SenderEmailAddress = "" AndAlso SendUsingAccount IsNot Nothing Then
                SenderEmailAddress = SendUsingAccount.SmtpAddress
                SenderName = SendUsingAccount.DisplayName
            End If
            Move(Session.GetDefaultFolder(OlDefaultFolders.olFolderSentMail))
            Close(OlInspectorClose.olDiscard)
        End Sub

        Protected Overrides Function Headers() As List(Of KeyValuePair(Of String, String))
            Dim h As List(Of KeyValuePair(Of String, String)) = MyBase.Headers()
            h.Insert(0, New KeyValuePair(Of String, String)("From", SenderEmailAddress))
            h.Insert(1, New KeyValuePair(Of String, String)("To", [To]))
            h.Insert(2, New KeyValuePair(Of String, String)("Cc", CC))
            If Sent Then h.Insert(3, New KeyValuePair(Of String, String)("Date", SentOn.ToString("r")))
            Return h
        End Function
    End Class

    Public Class MailItem
        Inherits _MailItem
        Public Sub New(app As _Application)
            MyBase.New(app)
        End Sub
    End Class

    Public Class MeetingItem
        Inherits _MailItem
        Public Sub New(app As _Application)
            MyBase.New(app)
        End Sub
    End Class

    Public Class _ReportItem
        Inherits _MailItem
        Public Sub New(app As _Application)
            MyBase.New(app)
        End Sub
    End Class

    Public Class AppointmentItem
        Inherits OutlookItem

        Public Property Start As Date = Now
        Public Property [End] As Date = Now.AddMinutes(30)
        Public Property Location As String = ""
        Public Property Organizer As String = ""
        Public Property AllDayEvent As Boolean = False

        Public Sub New(app As _Application)
            MyBase.New(app)
        End Sub

        Public Property Duration As Integer
            Get
                Return CInt(([End] - Start).TotalMinutes)
            End Get
            Set(value As Integer)
                [End] = Start.AddMinutes(value)
            End Set
        End Property

        Protected Overrides ReadOnly Property DefaultFolder As OlDefaultFolders
            Get
                Return OlDefaultFolders.olFolderCalendar
            End Get
        End Property

        Protected Overrides Function Headers() As List(Of KeyValuePair(Of String, String))
            Dim h As List(Of KeyValuePair(Of String, String)) = MyBase.Headers()
            h.Add(New KeyValuePair(Of String, String)("Start", Start.ToString("s")))
            h.Add(New KeyValuePair(Of String, String)("End", [End].ToString("s")))
            h.Add(New KeyValuePair(Of String, String)("Location", Location))
            Return h
        End Function
    End Class

    Public Class TaskItem
        Inherits OutlookItem

        Public Property StartDate As Date = Today
        Public Property DueDate As Date = Today
        Public Property Status As OlTaskStatus = OlTaskStatus.olTaskNotStarted
        Public Property PercentComplete As Integer = 0
        Public Property Owner As String = ""

        Public Sub New(app As _Application)
            MyBase.New(app)
        End Sub

        Public Property Complete As Boolean
            Get
                Return Status = OlTaskStatus.olTaskComplete
            End Get
            Set(value As Boolean)
                ' Marking the task complete sets only Status here, while Outlook also sets
                ' PercentComplete to 100 and records the completion date.
                Status = If(value, OlTaskStatus.olTaskComplete, OlTaskStatus.olTaskInProgress)
            End Set
        End Property

        Protected Overrides ReadOnly Property DefaultFolder As OlDefaultFolders
            Get
                Return OlDefaultFolders.olFolderTasks
            End Get
        End Property
    End Class

    Public Class Items
        Implements IEnumerable
        Friend ReadOnly List As New List(Of OutlookItem)

        Public Event ItemAdd As ItemsEvents_ItemAddEventHandler
        Public Event ItemChange As ItemsEvents_ItemChangeEventHandler

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Friend Sub Store(o As OutlookItem)
            If List.Contains(o) Then
                RaiseEvent ItemChange(o)
            Else
                List.Add(o)
                RaiseEvent ItemAdd(o)
                ' Outlook raises ItemChange right after ItemAdd for a new item.
                RaiseEvent ItemChange(o)
            End If
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class MAPIFolder
        Private ReadOnly app As _Application
        Public Property Name As String
        Public Property Parent As Object
        Public ReadOnly Property Items As New Items
        Public ReadOnly Property Folders As New List(Of MAPIFolder)
        Public ReadOnly Property EntryID As String = Guid.NewGuid().ToString("N")

        Public Sub New(app As _Application, parent As MAPIFolder, name As String)
            Me.app = app
            Me.Parent = parent
            Me.Name = name
        End Sub

        Public ReadOnly Property FolderPath As String
            Get
                Dim p As MAPIFolder = TryCast(Parent, MAPIFolder)
                Return If(p Is Nothing, "\\" & Name, p.FolderPath & "\" & Name)
            End Get
        End Property

        Friend Sub Store(o As OutlookItem)
            o.Parent = Me
            Items.Store(o)
        End Sub

        Friend Sub Take(o As OutlookItem)
            Items.List.Remove(o)
        End Sub
    End Class

    Public Class Folder
        Inherits MAPIFolder
        Public Sub New(app As _Application, parent As MAPIFolder, name As String)
            MyBase.New(app, parent, name)
        End Sub
    End Class

    ''' <summary>A due reminder; Parent is the item it reminds of.</summary>
    Public Class Reminder
        Public Property Parent As Object
        Public Property Caption As String = ""
        Public Property NextReminderDate As Date
        ''' <summary>
        ''' Empty body: the reminder is not dismissed and nothing changes, unlike Outlook, where
        ''' Dismiss turns the reminder off.
        ''' </summary>
        Public Sub Dismiss()
        End Sub
    End Class

    Public Class Selection
        Implements IEnumerable
        Friend ReadOnly List As New List(Of Object)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public Sub Add(item As Object)
            List.Add(item)
        End Sub

        Public Sub Clear()
            List.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class CalendarView
        Public Property SelectedStartTime As Date = Now
        Public Property SelectedEndTime As Date = Now.AddMinutes(30)
    End Class

    Public Class _Explorer
        Private ReadOnly app As _Application
        Public ReadOnly Property Selection As New Selection
        Public Property CurrentFolder As MAPIFolder
        Public Property CurrentView As Object = New CalendarView
        Public Property ActiveInlineResponse As Object
        Public Property Caption As String = "Outlook"

        Public Sub New(app As _Application)
            Me.app = app
        End Sub

        Public ReadOnly Property Application As _Application
            Get
                Return app
            End Get
        End Property

        Public Sub Activate()
        End Sub
    End Class

    Public Class Explorer
        Inherits _Explorer
        Public Sub New(app As _Application)
            MyBase.New(app)
        End Sub
    End Class

    Public Class _Inspector
        Private ReadOnly app As _Application
        Private ReadOnly item As Object
        Private editor As Word.Document

        Public Property Caption As String = ""

        Public Sub New(app As _Application, item As Object)
            Me.app = app
            Me.item = item
        End Sub

        Public ReadOnly Property CurrentItem As Object
            Get
                Return item
            End Get
        End Property

        Public ReadOnly Property Application As _Application
            Get
                Return app
            End Get
        End Property

        ''' <summary>The Word document that edits the body, made on first use.</summary>
        Public ReadOnly Property WordEditor As Object
            Get
                ' A new, separate Word application and document are made, filled once with the
                ' item's Body; edits to the document are never written back to the item, while
                ' Outlook's WordEditor is the editor of the item's own body.
                If editor Is Nothing Then
                    Dim w As New Word.Application
                    editor = w.Documents.Add()
                    editor.Content.Text = CStr(CallByName(item, "Body", CallType.Get))
                End If
                Return editor
            End Get
        End Property

        Public Sub Display(Optional Modal As Object = Nothing)
            If Not app.OpenInspectors.Contains(TryCast(CObj(Me), Inspector)) Then app.OpenInspector(CType(CObj(Me), Inspector))
        End Sub

        Public Sub Activate()
            Display()
        End Sub

        Public Sub Close(SaveMode As OlInspectorClose)
            CType(item, OutlookItem).Close(SaveMode)
            app.CloseInspector(CType(CObj(Me), Inspector))
        End Sub
    End Class

    Public Class Inspector
        Inherits _Inspector
        Public Sub New(app As _Application, item As Object)
            MyBase.New(app, item)
        End Sub
    End Class

End Namespace
