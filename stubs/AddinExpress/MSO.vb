' Stand-in for Add-in Express's MSO namespace (AddinExpress.MSO), written for this project: the
' add-in module base class, the Word/Excel/Outlook application event components and the ribbon
' controls, as plain .NET components. Not Add-in Express: nothing loads into Office; a host
' program (or a test) creates the module, hands it the host application with ConnectHost and
' raises the events (RaiseKeyDown, RaiseError, ADXRibbonButton.PerformClick, DisconnectHost).
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Word = Microsoft.Office.Interop.Word
Imports Excel = Microsoft.Office.Interop.Excel

Namespace AddinExpress.MSO

    <Flags>
    Public Enum ADXOfficeHostApp
        ohaNone = 0
        ohaExcel = 1
        ohaWord = 2
        ohaOutlook = 4
        ohaPowerPoint = 8
    End Enum

    <Flags>
    Public Enum ADXRibbons
        msrNone = 0
    End Enum

    Public Enum ADXRibbonXControlSize
        ADXRibbonXControlSizeRegular = 0
        ADXRibbonXControlSizeLarge = 1
    End Enum

    Public Class ADXErrorEventArgs
        Inherits EventArgs
        Public Sub New(ex As Exception)
            ADXError = ex
        End Sub
        Public ReadOnly Property ADXError As Exception
        Public Property Handled As Boolean
    End Class

    Public Class ADXKeyDownEventArgs
        Inherits EventArgs
        Public Sub New(virtualKey As Integer, shift As Boolean, ctrl As Boolean, alt As Boolean)
            Me.VirtualKey = virtualKey
            Me.Shift = shift
            Me.Ctrl = ctrl
            Me.Alt = alt
        End Sub
        Public ReadOnly Property VirtualKey As Integer
        Public ReadOnly Property Shift As Boolean
        Public ReadOnly Property Ctrl As Boolean
        Public ReadOnly Property Alt As Boolean
        Public Property Handled As Boolean
    End Class

    Public Class ADXHostBeforeActionEventArgs
        Inherits EventArgs
        Public Sub New(hostObject As Object, cancel As Boolean)
            Me.HostObject = hostObject
            Me.Cancel = cancel
        End Sub
        Public ReadOnly Property HostObject As Object
        Public Property Cancel As Boolean
    End Class

    Public Class ADXHostBeforeSaveEventArgs
        Inherits ADXHostBeforeActionEventArgs
        Public Sub New(hostObject As Object, saveAsUI As Boolean, cancel As Boolean)
            MyBase.New(hostObject, cancel)
            Me.SaveAsUI = saveAsUI
        End Sub
        Public Property SaveAsUI As Boolean
    End Class

    Public Class ADXOlItemSendEventArgs
        Inherits EventArgs
        Public Sub New(item As Object)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As Object
        Public Property Cancel As Boolean
    End Class

    Public Delegate Sub ADXErrorEventHandler(e As ADXErrorEventArgs)
    Public Delegate Sub ADXKeyDown_EventHandler(sender As Object, e As ADXKeyDownEventArgs)
    Public Delegate Sub ADXHostBeforeAction_EventHandler(sender As Object, e As ADXHostBeforeActionEventArgs)
    Public Delegate Sub ADXHostBeforeSave_EventHandler(sender As Object, e As ADXHostBeforeSaveEventArgs)
    Public Delegate Sub ADXHostActiveObject_EventHandler(sender As Object, hostObj As Object)
    Public Delegate Sub ADXOlInspector_EventHandler(sender As Object, inspector As Object, folderName As String)
    Public Delegate Sub ADXOlItemSend_EventHandler(sender As Object, e As ADXOlItemSendEventArgs)
    Public Delegate Sub ADXClick_EventHandler(sender As Object, control As IRibbonControl, pressed As Boolean)

    ''' <summary>What a ribbon callback receives about the control that fired.</summary>
    Public Interface IRibbonControl
        ReadOnly Property Id As String
        ReadOnly Property Tag As String
        ReadOnly Property Context As Object
    End Interface

    ''' <summary>
    ''' Base of the add-in module. The designer sets the properties; a host calls ConnectHost with
    ''' the Office application object, which connects the app-event components in the module's
    ''' container and raises AddinInitialize, the components' Startup and AddinStartupComplete.
    ''' </summary>
    Public Class ADXAddinModule
        Inherits Component

        Private host As Object

        Public Property AddinName As String = ""
        Public Property HandleShortcuts As Boolean
        Public Property Images As ImageList
        Public Property RegisterForAllUsers As Boolean
        Public Property SupportedApps As ADXOfficeHostApp
        Public Property HostMajorVersion As Integer = 16
        ''' <summary>Outlook 2010+ fast shutdown: 1 when Outlook does not call add-ins on quit.</summary>
        Public Property OutlookShutdownBehavior As Integer = 0

        Public Event AddinInitialize As EventHandler
        Public Event AddinStartupComplete As EventHandler
        Public Event AddinBeginShutdown As EventHandler
        Public Event OnError As ADXErrorEventHandler
        Public Event OnKeyDown As ADXKeyDown_EventHandler

        ''' <summary>The module made last in this process.</summary>
        Public Shared ReadOnly Property CurrentInstance As ADXAddinModule
            Get
                Return current
            End Get
        End Property
        Private Shared current As ADXAddinModule

        Public Sub New()
            current = Me
        End Sub

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function

        Public Overridable Sub UninstallControls()
        End Sub

        Public ReadOnly Property HostApplication As Object
            Get
                Return host
            End Get
        End Property

        Public ReadOnly Property HostType As ADXOfficeHostApp
            Get
                If TypeOf host Is Outlook._Application Then Return ADXOfficeHostApp.ohaOutlook
                If TypeOf host Is Word._Application Then Return ADXOfficeHostApp.ohaWord
                If TypeOf host Is Excel._Application Then Return ADXOfficeHostApp.ohaExcel
                Return ADXOfficeHostApp.ohaNone
            End Get
        End Property

        Public ReadOnly Property OutlookApp As Outlook._Application
            Get
                Return TryCast(host, Outlook._Application)
            End Get
        End Property

        Public ReadOnly Property WordApp As Word._Application
            Get
                Return TryCast(host, Word._Application)
            End Get
        End Property

        Public ReadOnly Property ExcelApp As Excel._Application
            Get
                Return TryCast(host, Excel._Application)
            End Get
        End Property

        Private Function Parts() As IEnumerable(Of Object)
            Dim c As IContainer = GetContainer()
            If c Is Nothing Then Return New Object() {}
            Return c.Components.Cast(Of Object)().ToArray()
        End Function

        ''' <summary>Host side: the Office application loads the add-in.</summary>
        Public Sub ConnectHost(hostApplication As Object, Optional majorVersion As Integer = 16)
            host = hostApplication
            HostMajorVersion = majorVersion
            RaiseEvent AddinInitialize(Me, EventArgs.Empty)
            For Each p As Object In Parts()
                If TypeOf p Is ADXAppEvents Then CType(p, ADXAppEvents).Connect(host)
            Next
            For Each p As Object In Parts()
                If TypeOf p Is ADXAppEvents Then CType(p, ADXAppEvents).RaiseStartup()
            Next
            RaiseEvent AddinStartupComplete(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Host side: the Office application unloads the add-in.</summary>
        Public Sub DisconnectHost()
            RaiseEvent AddinBeginShutdown(Me, EventArgs.Empty)
            For Each p As Object In Parts()
                If TypeOf p Is ADXAppEvents Then CType(p, ADXAppEvents).Connect(Nothing)
            Next
            host = Nothing
        End Sub

        ''' <summary>Host side: a key press in the host; returns whether a handler took it.</summary>
        Public Function RaiseKeyDown(virtualKey As Integer, Optional shift As Boolean = False, Optional ctrl As Boolean = False, Optional alt As Boolean = False) As Boolean
            ' OnKeyDown is raised here whatever HandleShortcuts holds; in Add-in Express the
            ' module raises OnKeyDown only while HandleShortcuts is True.
            Dim e As New ADXKeyDownEventArgs(virtualKey, shift, ctrl, alt)
            RaiseEvent OnKeyDown(Me, e)
            Return e.Handled
        End Function

        ''' <summary>Host side: an exception escaped add-in code; returns whether it was handled.</summary>
        Public Function RaiseError(ex As Exception) As Boolean
            Dim e As New ADXErrorEventArgs(ex)
            RaiseEvent OnError(e)
            Return e.Handled
        End Function

        ''' <summary>The ribbon controls the designer put in the module's container.</summary>
        Public Function RibbonControls() As List(Of ADXRibbonControl)
            Return Parts().OfType(Of ADXRibbonControl)().ToList()
        End Function

        ''' <summary>Writes the key through which Office would load the add-in for each supported
        ''' host (Software\Microsoft\Office\APP\Addins\ProgId in the current user's registry).</summary>
        Public Shared Sub ADXRegister(t As Type)
            Dim m As ADXAddinModule = CType(Activator.CreateInstance(t), ADXAddinModule)
            For Each app As String In AppNames(m.SupportedApps)
                ' Only the Office Addins key is written here; Add-in Express registration also
                ' registers the add-in's COM class, without which Office cannot load it.
                Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\" & app & "\Addins\" & ProgIdOf(t))
                    k.SetValue("FriendlyName", m.AddinName)
                    k.SetValue("LoadBehavior", 3)
                End Using
            Next
        End Sub

        Public Shared Sub ADXUnregister(t As Type)
            For Each app As String In AppNames(ADXOfficeHostApp.ohaExcel Or ADXOfficeHostApp.ohaWord Or ADXOfficeHostApp.ohaOutlook)
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\Microsoft\Office\" & app & "\Addins\" & ProgIdOf(t), False)
            Next
        End Sub

        Private Shared Function ProgIdOf(t As Type) As String
            Dim a As Object = t.GetCustomAttributes(GetType(System.Runtime.InteropServices.ProgIdAttribute), False).FirstOrDefault()
            Return If(a Is Nothing, t.FullName, CType(a, System.Runtime.InteropServices.ProgIdAttribute).Value)
        End Function

        Private Shared Function AppNames(apps As ADXOfficeHostApp) As List(Of String)
            Dim r As New List(Of String)
            If (apps And ADXOfficeHostApp.ohaExcel) <> 0 Then r.Add("Excel")
            If (apps And ADXOfficeHostApp.ohaWord) <> 0 Then r.Add("Word")
            If (apps And ADXOfficeHostApp.ohaOutlook) <> 0 Then r.Add("Outlook")
            Return r
        End Function
    End Class

    ''' <summary>Common part of the application-event components: connects to one host application.</summary>
    Public MustInherit Class ADXAppEvents
        Inherits Component

        Public Event Startup As EventHandler

        Protected Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Friend MustOverride Sub Connect(app As Object)

        Friend Sub RaiseStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ADXWordAppEvents
        Inherits ADXAppEvents

        Private WithEvents app As Word._Application

        Public Event DocumentBeforeClose As ADXHostBeforeAction_EventHandler
        Public Event DocumentBeforeSave As ADXHostBeforeSave_EventHandler
        Public Event DocumentOpen As ADXHostActiveObject_EventHandler
        Public Event NewDocument As ADXHostActiveObject_EventHandler
        Public Event Quit As EventHandler

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Friend Overrides Sub Connect(host As Object)
            app = TryCast(host, Word._Application)
        End Sub

        Private Sub OnBeforeClose(doc As Word.Document, ByRef cancel As Boolean) Handles app.DocumentBeforeClose
            Dim e As New ADXHostBeforeActionEventArgs(doc, cancel)
            RaiseEvent DocumentBeforeClose(Me, e)
            cancel = e.Cancel
        End Sub

        Private Sub OnBeforeSave(doc As Word.Document, ByRef saveAsUI As Boolean, ByRef cancel As Boolean) Handles app.DocumentBeforeSave
            Dim e As New ADXHostBeforeSaveEventArgs(doc, saveAsUI, cancel)
            RaiseEvent DocumentBeforeSave(Me, e)
            saveAsUI = e.SaveAsUI
            cancel = e.Cancel
        End Sub

        Private Sub OnOpen(doc As Word.Document) Handles app.DocumentOpen
            RaiseEvent DocumentOpen(Me, doc)
        End Sub

        Private Sub OnNew(doc As Word.Document) Handles app.NewDocument
            RaiseEvent NewDocument(Me, doc)
        End Sub

        Private Sub OnQuit() Handles app.Quit
            RaiseEvent Quit(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ADXExcelAppEvents
        Inherits ADXAppEvents

        Private WithEvents app As Excel._Application

        Public Event WorkbookBeforeClose As ADXHostBeforeAction_EventHandler
        Public Event WorkbookBeforeSave As ADXHostBeforeSave_EventHandler
        Public Event WorkbookOpen As ADXHostActiveObject_EventHandler
        Public Event NewWorkbook As ADXHostActiveObject_EventHandler

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Friend Overrides Sub Connect(host As Object)
            app = TryCast(host, Excel._Application)
        End Sub

        Private Sub OnBeforeClose(wb As Excel.Workbook, ByRef cancel As Boolean) Handles app.WorkbookBeforeClose
            Dim e As New ADXHostBeforeActionEventArgs(wb, cancel)
            RaiseEvent WorkbookBeforeClose(Me, e)
            cancel = e.Cancel
        End Sub

        Private Sub OnBeforeSave(wb As Excel.Workbook, saveAsUI As Boolean, ByRef cancel As Boolean) Handles app.WorkbookBeforeSave
            Dim e As New ADXHostBeforeSaveEventArgs(wb, saveAsUI, cancel)
            RaiseEvent WorkbookBeforeSave(Me, e)
            cancel = e.Cancel
        End Sub

        Private Sub OnOpen(wb As Excel.Workbook) Handles app.WorkbookOpen
            RaiseEvent WorkbookOpen(Me, wb)
        End Sub

        Private Sub OnNew(wb As Excel.Workbook) Handles app.NewWorkbook
            RaiseEvent NewWorkbook(Me, wb)
        End Sub
    End Class

    Public Class ADXOutlookAppEvents
        Inherits ADXAppEvents

        Private WithEvents app As Outlook._Application

        ''' <summary>Which of the extra Outlook events (explorer/inspector details) are wanted.</summary>
        Public Class HandledOutlookEvents
            Public Sub New(a As Boolean, b As Boolean)
                First = a
                Second = b
            End Sub
            Public ReadOnly Property First As Boolean
            Public ReadOnly Property Second As Boolean
        End Class

        Public Property HandleEvents As HandledOutlookEvents

        Public Event ItemSend As ADXOlItemSend_EventHandler
        Public Event NewInspector As ADXOlInspector_EventHandler
        Public Event InspectorActivate As ADXOlInspector_EventHandler
        Public Event InspectorClose As ADXOlInspector_EventHandler
        Public Event ExplorerInlineResponse As ADXHostActiveObject_EventHandler
        Public Event Quit As EventHandler

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Friend Overrides Sub Connect(host As Object)
            app = TryCast(host, Outlook._Application)
        End Sub

        Private Shared Function FolderOf(insp As Outlook.Inspector) As String
            Dim f As Outlook.MAPIFolder = TryCast(CallByName(insp.CurrentItem, "Parent", CallType.Get), Outlook.MAPIFolder)
            Return If(f Is Nothing, "", f.Name)
        End Function

        Private Sub OnItemSend(item As Object, ByRef cancel As Boolean) Handles app.ItemSend
            Dim e As New ADXOlItemSendEventArgs(item) With {.Cancel = cancel}
            RaiseEvent ItemSend(Me, e)
            cancel = e.Cancel
        End Sub

        Private Sub OnNewInspector(insp As Outlook.Inspector) Handles app.NewInspector
            RaiseEvent NewInspector(Me, insp, FolderOf(insp))
        End Sub

        Private Sub OnInspectorActivate(insp As Outlook.Inspector) Handles app.InspectorActivate
            RaiseEvent InspectorActivate(Me, insp, FolderOf(insp))
        End Sub

        Private Sub OnInspectorClose(insp As Outlook.Inspector) Handles app.InspectorClose
            RaiseEvent InspectorClose(Me, insp, FolderOf(insp))
        End Sub

        Private Sub OnInlineResponse(item As Object) Handles app.ExplorerInlineResponse
            RaiseEvent ExplorerInlineResponse(Me, item)
        End Sub

        Private Sub OnQuit() Handles app.Quit
            RaiseEvent Quit(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Base of the ribbon controls: caption, id, image, enabled/visible and child controls.</summary>
    Public Class ADXRibbonControl
        Inherits Component
        Implements IRibbonControl

        Public Property Caption As String = ""
        Public Property Id As String = "" Implements IRibbonControl.Id
        Public Property Tag As String = "" Implements IRibbonControl.Tag
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property Image As Integer = -1
        Public Property ImageList As ImageList
        Public Property ImageTransparentColor As Drawing.Color
        Public Property Ribbons As ADXRibbons
        Public Property Size As ADXRibbonXControlSize
        Public ReadOnly Property Controls As New List(Of ADXRibbonControl)
        Public Property Context As Object Implements IRibbonControl.Context

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    Public Class ADXRibbonTab
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonGroup
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonSeparator
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonMenu
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonContextMenu
        Inherits ADXRibbonControl
        Public ReadOnly Property ContextMenuNames As New List(Of String)
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonButton
        Inherits ADXRibbonControl

        Public Event OnClick As ADXClick_EventHandler

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        ''' <summary>Host side: a person clicked the button (ignored while it is disabled).</summary>
        Public Function PerformClick(Optional pressed As Boolean = False, Optional context As Object = Nothing) As Boolean
            If Not Enabled Then Return False
            Me.Context = context
            RaiseEvent OnClick(Me, Me, pressed)
            Return True
        End Function
    End Class

End Namespace
