' Starts the add-in and reacts to host events: it builds the per-user temporary folder path in
' Qpattmp and, for a newly created folder, narrows its access list; it localizes and hides ribbon
' buttons per host; it writes Office and browser-emulation values under HKEY_CURRENT_USER; and it
' handles F9 field merging, document open and close, and new-document timing. Most steps first
' read the isEnabled value through st.GetRegSetting and do nothing when it is off. Flags on the
' shared docProps object carry merge state from the open handler and DoFirstF9 to the F9 key
' handler. Option Compare Text makes the = comparisons and the InStr calls without an explicit
' compare method case-insensitive, so "c:\clidocs\" matches "C:\CLIDOCS\". Exceptions are
' swallowed almost everywhere, so a failed step ends silently.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal

Imports AddinExpress.MSO
Imports ElbeTro.adxlib
Imports VB = Microsoft.VisualBasic
Imports MSWord = Microsoft.Office.Interop.Word
Imports MSExcel = Microsoft.Office.Interop.Excel
Imports MSOutlook = Microsoft.Office.Interop.Outlook
Imports GarretecIO = com.garretec_software.it.webio
Imports GarretecEnc = com.garretec_software.it.crypt
Imports Microsoft.Win32

Imports ElbeTro.ADXHelper
Imports System.Windows.Forms

Partial Public Class AddinModule

    Inherits ADXAddinModule


    ''' <summary>
    ''' Builds Qpattmp as the TMPFolder value, or C:\CLIDOCS, followed by the decrypted Username and
    ''' a trailing backslash. It falls back to C:\CLIDOCS\UNKNOWN\ whenever the result would be a
    ''' bare root. Qpattmp is set before the first Try, so a lookup or decryption that throws still
    ''' leaves the fallback in place. When isEnabled is on, the method then creates the folder and,
    ''' only if it had to create it, replaces the folder's access list.
    ''' </summary>
    Public Sub InitQPathTmp()
        Qpattmp = "C:\CLIDOCS\UNKNOWN\"
        Try
            If st.GetRegSetting("TMPFolder", "") = "" Then
                If st.GetRegSetting("Username", "") = "" Or st.GetRegSetting("Username", "") Is Nothing Then
                    Qpattmp = "C:\CLIDOCS\UNKNOWN\"
                Else
                    Qpattmp = "C:\CLIDOCS\" & st.DecryptValue(st.GetRegSetting("Username", ""), False) & "\"
                End If
            Else
                ' The TMPFolder value is used as given with a backslash appended, so a value that
                ' already ends in a backslash produces a doubled separator; the collapse step
                ' below removes it.
                Qpattmp = st.GetRegSetting("TMPFolder", "") & "\" & st.DecryptValue(st.GetRegSetting("Username", ""), False) & "\"
            End If

        Catch ex As Exception
        End Try

        ' Runs the same computation a second time when the first pass produced only a root, that
        ' is C:\CLIDOCS with or without a trailing backslash, or exactly the TMPFolder value.
        If Qpattmp = "C:\CLIDOCS\" Or Qpattmp = "C:\CLIDOCS" Or Qpattmp = st.GetRegSetting("TMPFolder", "") Then
            Try
                If st.GetRegSetting("TMPFolder", "") = "" Then
                    If st.GetRegSetting("Username", "") = "" Or st.GetRegSetting("Username", "") Is Nothing Then
                        Qpattmp = "C:\CLIDOCS\UNKNOWN\"
                    Else
                        Qpattmp = "C:\CLIDOCS\" & st.DecryptValue(st.GetRegSetting("Username", ""), False) & "\"
                    End If
                Else
                    Qpattmp = st.GetRegSetting("TMPFolder", "") & "\" & st.DecryptValue(st.GetRegSetting("Username", ""), False) & "\"
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            Qpattmp = Left(Qpattmp, 2) & Replace(Qpattmp.Substring(2), "\\", "\")
        Catch ex As Exception
        End Try

        ' Final guard, so the result is never the bare root itself. Example: TMPFolder D:\Tmp and
        ' a user part that comes out empty give D:\Tmp\\. That collapses to D:\Tmp\, matches
        ' D:\Tmp after trailing backslashes are trimmed, and becomes C:\CLIDOCS\UNKNOWN\.
        If Qpattmp = "C:\CLIDOCS\" Or Qpattmp = "C:\CLIDOCS" Or Qpattmp = "C:\CLIDOCS\\" Or Qpattmp.TrimEnd("\"c) = st.GetRegSetting("TMPFolder", "").TrimEnd("\"c) Then
            Qpattmp = "C:\CLIDOCS\UNKNOWN\"
        End If

        Try
            ' Set only when this call creates the folder; the access-list step runs only then, so
            ' a folder that already exists keeps its permissions.
            Dim boolNewDir As Boolean = False
            'check temp folder
            If st.GetRegSetting("isEnabled", "") Then

                'try to get active window
                Try
                    If (HostApplication.ActiveWindow) Is Nothing Then

                    End If
                Catch

                End Try

                ' The three host branches differ only in that Word also checks ChangeNormalDotM;
                ' any other host creates no folder, so boolNewDir stays False.
                Select Case HostType
                    Case ADXOfficeHostApp.ohaExcel
                        Try
                            If Not Directory.Exists(Qpattmp) Then

                                boolNewDir = True
                                Try
                                    System.IO.Directory.CreateDirectory(Qpattmp)

                                Catch objexpTMP As Exception
                                    MsgBox("Can't create TMP-folder, check your settings!")
                                    ' Returning here skips the access-list step; Qpattmp keeps the
                                    ' path even though that folder does not exist.
                                    Exit Sub

                                End Try

                            End If
                        Catch ex As Exception
                            MsgBox("Can't create TMP-folder, check your settings!")
                            Exit Sub
                        End Try
                    Case ADXOfficeHostApp.ohaWord
                        Try


                            If st.GetRegSetting("ChangeNormalDotM", "") = True Then
                            Else
                                ' Unless ChangeNormalDotM is True, the Normal template is marked
                                ' as saved, so Word treats its pending changes as already saved
                                ' and does not ask about them.
                                WordApp.NormalTemplate.Saved = True
                            End If

                            If Not Directory.Exists(Qpattmp) Then

                                boolNewDir = True
                                Try
                                    System.IO.Directory.CreateDirectory(Qpattmp)

                                Catch objexpTMP As Exception
                                    MsgBox("Can't create TMP-folder, check your settings!")
                                    Exit Sub

                                End Try

                            End If
                        Catch ex As Exception
                            MsgBox("Can't create TMP-folder, check your settings!")
                            Exit Sub
                        End Try

                    Case ADXOfficeHostApp.ohaOutlook
                        Try
                            If Not Directory.Exists(Qpattmp) Then

                                boolNewDir = True
                                Try
                                    System.IO.Directory.CreateDirectory(Qpattmp)

                                Catch objexpTMP As Exception
                                    MsgBox("Can't create TMP-folder, check your settings!")
                                    Exit Sub

                                End Try

                            End If
                        Catch ex As Exception
                            MsgBox("Can't create TMP-folder, check your settings!")
                            Exit Sub
                        End Try

                End Select

                Try
                    If boolNewDir Then

                        Dim di As New DirectoryInfo(Qpattmp)
                        ' Protecting the rules with preserveInheritance set to True copies the
                        ' inherited rules in as explicit ones and cuts the folder off from its
                        ' parent. The folder is then read again, so those copies appear as
                        ' explicit rules that can be removed.
                        Dim ds As DirectorySecurity = New DirectorySecurity(Qpattmp, AccessControlSections.Access)
                        'Disable inherited access settings
                        ds.SetAccessRuleProtection(True, True)
                        di.SetAccessControl(ds)

                        'Change the access settings
                        di = New DirectoryInfo(Qpattmp)
                        ds = New DirectorySecurity(Qpattmp, AccessControlSections.Access)

                        ' Reads both explicit and inherited rules with identities as account
                        ' names, so the text match below works on names such as BUILTIN\Users.
                        Dim rules As AuthorizationRuleCollection = _
                            ds.GetAccessRules(True, True, GetType(NTAccount))

                        ' Every rule whose identity name contains neither SYSTEM nor ADMIN, in any
                        ' case, is removed. For example, NT AUTHORITY\SYSTEM and
                        ' BUILTIN\Administrators stay, while BUILTIN\Users and ordinary accounts,
                        ' including the current one, go.
                        For Each ar As FileSystemAccessRule In rules
                            'Exclude System and Admin rights from removed access settings
                            If (InStr(ar.IdentityReference.Value, "SYSTEM", CompareMethod.Text) = 0 And _
                                InStr(ar.IdentityReference.Value, "ADMIN", CompareMethod.Text) = 0) Then
                                ds.RemoveAccessRule(ar)
                            End If
                        Next

                        ' Two FullControl grants for the current Windows account, one inherited by
                        ' subfolders and one by files, so content later created inside the folder
                        ' carries full control for this account.
                        ds.AddAccessRule(New FileSystemAccessRule(WindowsIdentity.GetCurrent().Name.ToString, _
                            FileSystemRights.FullControl, _
                            InheritanceFlags.ContainerInherit, _
                            PropagationFlags.None, _
                            AccessControlType.Allow))

                        ds.AddAccessRule(New FileSystemAccessRule(WindowsIdentity.GetCurrent().Name.ToString, _
                            FileSystemRights.FullControl, _
                            InheritanceFlags.ObjectInherit, _
                            PropagationFlags.None, _
                            AccessControlType.Allow))

                        ' Writes the edited list back. Any failure in this block is swallowed,
                        ' leaving the folder with whatever access it had at that point.
                        di.SetAccessControl(ds)

                    End If
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sets captions by language, hides buttons that do not apply to the host, then enables or
    ''' disables the add-in according to isEnabled. One Try covers everything, so an exception in an
    ''' early step skips all later ones, including the enable or disable call.
    ''' </summary>
    Public Sub DoInitialize()

        Try
            ' Val gives 0 for an empty or non-numeric setting as well as for 0, so any such value
            ' selects the Dutch captions and any other number selects English.
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                AdxRibbonButton4.Caption = "Document Sluiten"
                AdxRibbonButton13.Caption = "Afzender toevoegen"
                AdxRibbonButton16.Caption = "Afzender zoeken"
                AdxRibbonButton27.Caption = "Afzender toevoegen"
                AdxRibbonButton28.Caption = "Afzender zoeken"
            Else
                AdxRibbonButton4.Caption = "Close Document"
                AdxRibbonButton13.Caption = "Add Sender"
                AdxRibbonButton16.Caption = "Search Sender"
                AdxRibbonButton27.Caption = "Add Sender"
                AdxRibbonButton28.Caption = "Search Sender"
            End If

            'try to get active window
            Try
                If (HostApplication.ActiveWindow) Is Nothing Then

                End If
            Catch

            End Try

            ' Word and Excel hide the same seven buttons, while Outlook hides only button 4, the
            ' close-document button. Excel also has AutoRecover turned off for the whole
            ' application.
            Select Case HostType
                Case ADXOfficeHostApp.ohaExcel
                    AdxRibbonButton3.Visible = False
                    AdxRibbonButton6.Visible = False
                    AdxRibbonButton7.Visible = False
                    AdxRibbonButton8.Visible = False
                    AdxRibbonButton9.Visible = False
                    AdxRibbonButton13.Visible = False
                    AdxRibbonButton16.Visible = False
                    ExcelApp.AutoRecover.Enabled = False
                Case ADXOfficeHostApp.ohaWord
                    AdxRibbonButton3.Visible = False
                    AdxRibbonButton6.Visible = False
                    AdxRibbonButton7.Visible = False
                    AdxRibbonButton8.Visible = False
                    AdxRibbonButton9.Visible = False
                    AdxRibbonButton13.Visible = False
                    AdxRibbonButton16.Visible = False
                Case ADXOfficeHostApp.ohaOutlook
                    AdxRibbonButton4.Visible = False
            End Select

            If st.GetRegSetting("isEnabled", "") Then
                EnableAddIn()
                EnableWebDAV()
                SetBrowserMode()
            Else
                DisableAddIn()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Finds the first Office version key under HKEY_CURRENT_USER, trying 15.0, 14.0, 13.0 and then
    ''' 12.0, and writes OpenDocumentsReadWriteWhileBrowsing only under that one. When none of these
    ''' keys exists, nothing is written. Keys are opened writable and closed in Finally on every
    ''' path.
    ''' </summary>
    Public Sub EnableWebDAV()
        Dim regKeyApp As RegistryKey = Nothing
        Dim officeRegKey As RegistryKey = Nothing

        Try

            ' open the Office subkey
            regKeyApp = _
                Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\15.0\", True)
            If regKeyApp Is Nothing Then
                regKeyApp = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\14.0\", True)
                If regKeyApp Is Nothing Then
                    regKeyApp = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\13.0\", True)
                    If regKeyApp Is Nothing Then
                        regKeyApp = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\12.0\", True)

                    End If

                End If
            End If

            If regKeyApp Is Nothing Then Exit Sub

            ' get Internet key
            officeRegKey = regKeyApp.OpenSubKey("Common\Internet\", True)
            ' create it if don't exist
            If officeRegKey Is Nothing Then
                ' CreateSubKey creates both Common and Internet as needed beneath the version key.
                officeRegKey = regKeyApp.CreateSubKey( _
                    "Common\Internet\", RegistryKeyPermissionCheck.ReadWriteSubTree)
            End If

            ' The string "1" is stored as a DWord, so SetValue converts it to the number 1; a text
            ' that is not a number would throw and be swallowed.
            officeRegKey.SetValue("OpenDocumentsReadWriteWhileBrowsing", "1", RegistryValueKind.DWord)
            officeRegKey.Close()


        Catch ex As Exception

        Finally
            If officeRegKey IsNot Nothing Then officeRegKey.Close()
            If regKeyApp IsNot Nothing Then regKeyApp.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Writes the same FEATURE_BROWSER_EMULATION value for Outlook.exe, Winword.exe and Excel.exe
    ''' twice under HKEY_CURRENT_USER: once below Software\Microsoft and once below
    ''' Software\WOW6432Node\Microsoft, creating any missing keys. The two passes have separate Try
    ''' blocks, so a failure in the first does not stop the second.
    ''' </summary>
    Public Sub SetBrowserMode()
        Dim regKeySoft As RegistryKey = Nothing
        Dim officeRegKey As RegistryKey = Nothing

        Try

            ' open the Software\Microsoft subkey
            ' with write permission
            regKeySoft = _
                Registry.CurrentUser.OpenSubKey("Software\Microsoft\Internet Explorer\", True)
            ' create it if don't exist
            If regKeySoft Is Nothing Then
                regKeySoft = Registry.CurrentUser.CreateSubKey( _
                    "Software\Microsoft\Internet Explorer\", RegistryKeyPermissionCheck.ReadWriteSubTree)
            End If

            ' open the browser emulation subkey
            officeRegKey = regKeySoft.OpenSubKey("Main\FeatureControl\FEATURE_BROWSER_EMULATION\", True)
            ' create it if don't exist
            If officeRegKey Is Nothing Then
                officeRegKey = regKeySoft.CreateSubKey( _
                    "Main\FeatureControl\FEATURE_BROWSER_EMULATION\", RegistryKeyPermissionCheck.ReadWriteSubTree)
            End If

            ' The executable names are the value names, and the text "11001" is stored as a DWord,
            ' so SetValue converts it to that number.
            officeRegKey.SetValue("Outlook.exe", "11001", RegistryValueKind.DWord)
            officeRegKey.SetValue("Winword.exe", "11001", RegistryValueKind.DWord)
            officeRegKey.SetValue("Excel.exe", "11001", RegistryValueKind.DWord)

            officeRegKey.Close()

        Catch ex As Exception

        Finally
            If officeRegKey IsNot Nothing Then officeRegKey.Close()
            If regKeySoft IsNot Nothing Then regKeySoft.Close()
            ' Clearing both variables keeps the second pass's Finally from closing these keys
            ' again when its first open throws before they are reassigned.
            officeRegKey = Nothing
            regKeySoft = Nothing
        End Try

        'set for 64 bit versions

        Try

            ' open the Software\Microsoft subkey
            ' with write permission
            regKeySoft = _
                Registry.CurrentUser.OpenSubKey("Software\WOW6432Node\Microsoft\Internet Explorer\", True)
            ' create it if don't exist
            If regKeySoft Is Nothing Then
                regKeySoft = Registry.CurrentUser.CreateSubKey( _
                    "Software\WOW6432Node\Microsoft\Internet Explorer\", RegistryKeyPermissionCheck.ReadWriteSubTree)
            End If

            ' open the browser emulation subkey
            officeRegKey = regKeySoft.OpenSubKey("Main\FeatureControl\FEATURE_BROWSER_EMULATION\", True)
            ' create it if don't exist
            If officeRegKey Is Nothing Then
                officeRegKey = regKeySoft.CreateSubKey( _
                    "Main\FeatureControl\FEATURE_BROWSER_EMULATION\", RegistryKeyPermissionCheck.ReadWriteSubTree)
            End If

            officeRegKey.SetValue("Outlook.exe", "11001", RegistryValueKind.DWord)
            officeRegKey.SetValue("Winword.exe", "11001", RegistryValueKind.DWord)
            officeRegKey.SetValue("Excel.exe", "11001", RegistryValueKind.DWord)

            officeRegKey.Close()

        Catch ex As Exception

        Finally
            If officeRegKey IsNot Nothing Then officeRegKey.Close()
            If regKeySoft IsNot Nothing Then regKeySoft.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Init runs once host startup has completed; any exception it throws is swallowed and does not
    ''' propagate to the host.
    ''' </summary>
    Private Sub AddinModule_AddinStartupComplete(sender As Object, e As EventArgs) Handles Me.AddinStartupComplete

        Try
            Init()


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Every error reported through this event is marked handled, whatever its source; nothing is
    ''' logged or shown.
    ''' </summary>
    Private Sub AddinModule_OnError(e As AddinExpress.MSO.ADXErrorEventArgs) Handles Me.OnError
        Try
            e.Handled = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Acts only on F9, with or without Shift, when isEnabled converts to True. And evaluates both
    ''' sides, so the setting is read on every key press. Nothing happens without an active window,
    ''' and the window is released after the host branch.
    ''' </summary>
    Private Sub AddinModule_OnKeyDown(sender As Object, e As AddinExpress.MSO.ADXKeyDownEventArgs) Handles Me.OnKeyDown

        Try
            If CBool(st.GetRegSetting("isEnabled", "")) And e.VirtualKey = Keys.F9 Then
                Try
                    Dim objWindow As Object = Nothing

                    'try to get active window
                    Try
                        objWindow = HostApplication.ActiveWindow
                    Catch

                    End Try

                    If objWindow IsNot Nothing Then
                        Select Case HostType
                            Case ADXOfficeHostApp.ohaWord
                                Cursor.Current = Cursors.WaitCursor
                                ' Plain F9 saves and merges fields only when canUseF9Value is set.
                                ' Shift+F9 saves and runs DoSynopsis(True) whenever the text
                                ' contains "{$logstart}", whether or not canUseF9Value is set.
                                If docProps.canUseF9Value Then
                                    If e.VirtualKey = Keys.F9 And Not e.Shift Then
                                        WordApp.ActiveDocument.Save()
                                        HandleFieldItems(False)
                                    ElseIf e.VirtualKey = Keys.F9 And e.Shift And InStr(WordApp.ActiveDocument.Range().Text, "{$logstart}", CompareMethod.Text) > 0 Then
                                        WordApp.ActiveDocument.Save()
                                        DoSynopsis(True)
                                    End If
                                Else
                                    If e.VirtualKey = Keys.F9 And e.Shift And InStr(WordApp.ActiveDocument.Range().Text, "{$logstart}", CompareMethod.Text) > 0 Then
                                        WordApp.ActiveDocument.Save()
                                        DoSynopsis(True)
                                    End If
                                End If
                                Cursor.Current = Cursors.Default

                            Case ADXOfficeHostApp.ohaOutlook
                                Cursor.Current = Cursors.WaitCursor
                                ' In Outlook only plain F9 with canUseF9Value set does anything,
                                ' and Shift+F9 is ignored. The active window is cast to an
                                ' Inspector, and only a MailItem as its current item is merged
                                ' through the Word editor's Application and then saved.
                                If docProps.canUseF9Value AndAlso (e.VirtualKey = Keys.F9 And Not e.Shift) Then
                                    Dim objInspector As MSOutlook.Inspector = CType(objWindow, MSOutlook.Inspector)
                                    Dim objItem As Object = objInspector.CurrentItem
                                    If TypeOf objItem Is MSOutlook.MailItem Then
                                        Dim objMail As MSOutlook.MailItem = CType(objItem, MSOutlook.MailItem)
                                        Dim objEditor As Object = objInspector.WordEditor
                                        HandleFieldItemsMail(objMail, objEditor.Application)
                                        objMail.Save()
                                        ' Releases the item, editor and mail references in this
                                        ' order; any failure is ignored.
                                        Try
                                            If objItem IsNot Nothing Then
                                                Runtime.InteropServices.Marshal.ReleaseComObject(objItem)
                                            End If
                                            If objEditor IsNot Nothing Then
                                                Runtime.InteropServices.Marshal.ReleaseComObject(objEditor)
                                            End If
                                            If objMail IsNot Nothing Then
                                                Runtime.InteropServices.Marshal.ReleaseComObject(objMail)
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                                Cursor.Current = Cursors.Default

                            ' Excel has no F9 handling; only the window release below runs.
                            Case ADXOfficeHostApp.ohaExcel

                        End Select

                        Try
                            If objWindow IsNot Nothing Then
                                Runtime.InteropServices.Marshal.ReleaseComObject(objWindow)
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Brings to the front the first running process whose main window title contains a_strDocName,
    ''' matched case-insensitively. The order comes from Process.GetProcesses, which is unsorted, so
    ''' with several matches any one of them may be picked. An empty name matches the first process
    ''' with any title, because InStr finds an empty text at position 1. Any exception ends the
    ''' search silently.
    ''' </summary>
    Private Sub ActivateDocumentWindow(ByVal a_strDocName As String)

        ' Loop until a process is found whose window title contains the document name
        Try
            Dim l_prcTemp As System.Diagnostics.Process
            Dim l_prcAll() As System.Diagnostics.Process = Process.GetProcesses
            For Each l_prcTemp In l_prcAll
                ' Processes without a main window have an empty title and are skipped.
                If Not l_prcTemp.MainWindowTitle.ToString = "" Then
                    If InStr(l_prcTemp.MainWindowTitle.ToString, a_strDocName) > 0 Then
                        ' change the focus to that process
                        VB.AppActivate(l_prcTemp.Id)
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Prepares a mail for merging: it shows the mail, gets its Word editor, rewrites its body from
    ''' the HTML, marks a merge session in docProps and merges at once if the HTML body holds "{?".
    ''' The Finally runs on every exit, including the early ones, so the two blocking flags are
    ''' cleared and mailItem is released. Because mailItem is passed in by the caller and released
    ''' here, the caller must not use it afterwards.
    ''' </summary>
    Private Sub DoFirstF9(ByVal mailItem As MSOutlook.MailItem)

        Dim objWord As Object = Nothing

        Try

            If st.GetRegSetting("isEnabled", "") = False Then Exit Sub

            mailItem.Display()

            Try
                ' we are going to use HTML version of the body
                ' hence we need the Outlook WordEditor object for the both cases
                'of replacing the HTML body or the RTF body. Hence:

                objWord = mailItem.GetInspector.WordEditor ' Application
                ' The editor may not be ready right after Display, so one retry follows after 500
                ' ms and the method leaves if the editor is still missing. The Catch repeats the
                ' same read-and-retry once when the first read throws.
                If objWord Is Nothing Then
                    Threading.Thread.Sleep(500)
                    objWord = mailItem.GetInspector.WordEditor
                    If objWord Is Nothing Then Exit Sub 'P-Out
                End If

            Catch ex As Exception
                Try
                    objWord = mailItem.GetInspector.WordEditor
                    If objWord Is Nothing Then
                        Threading.Thread.Sleep(500)
                        objWord = mailItem.GetInspector.WordEditor
                        If objWord Is Nothing Then Exit Sub 'P-Out
                    End If
                Catch ex2 As Exception
                    Exit Sub 'P-Out
                End Try


            End Try

            Try
                ' Reading HTMLBody, clearing Body and assigning the saved HTML back leaves the
                ' mail with that HTML as its body; any failure is ignored and the method
                ' continues.
                Dim stHTML As String = mailItem.HTMLBody
                mailItem.Body = ""
                mailItem.HTMLBody = stHTML

            Catch ex As Exception

            End Try

            ' Uses the same session state as a merge document opened in Word: no selection range
            ' or text, and F9 enabled. This lets the key handler merge this mail on later plain F9
            ' presses.
            docProps.hasMergeSessionValue = True

            docProps.startSelectIdValue = 0
            docProps.endSelectIdValue = 0
            docProps.selectedTextValue = Nothing
            docProps.isDocMergerDocValue = True
            docProps.canUseF9Value = True

            'If a field is found, handle the fields

            If (InStr(mailItem.HTMLBody, "{?", CompareMethod.Text) > 0) Then
                ' Merging runs through the Word editor's Application object only when a "{?"
                ' marker is present; otherwise the mail is left for a later F9.
                HandleFieldItemsMail(mailItem, objWord.Application)
            End If

        Catch ex As Exception
        Finally
            Try
                docProps.boolSkipAfterSaveValue = False
                docProps.boolBlockInspectorAction = False


                If Not mailItem Is Nothing Then
                    Runtime.InteropServices.Marshal.ReleaseComObject(mailItem)
                End If

                If Not objWord Is Nothing Then
                    Runtime.InteropServices.Marshal.ReleaseComObject(objWord)
                End If
            Catch ex As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' boolDoCatchDocClose works as a one-shot skip. When it is False, this close goes through
    ''' without CatchDocumentClose and the flag is set back to True, so the next close is caught
    ''' again. Nothing happens when isEnabled is off.
    ''' </summary>
    Private Sub adxWordEvents_DocumentBeforeClose(ByVal sender As Object, ByVal e As AddinExpress.MSO.ADXHostBeforeActionEventArgs) Handles adxWordEvents.DocumentBeforeClose
        Try
            If st.GetRegSetting("isEnabled", "") Then
                If boolDoCatchDocClose Then
                    CatchDocumentClose()
                Else
                    boolDoCatchDocClose = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Word twin of the two title branches of adxExcelEvents_WorkbookOpen: a document whose title
    ''' holds "CICDocMerge|" without "_ElbeTro" starts a merge session for F9 (as DoFirstF9 does for
    ''' a mail); a "_ElbeTro" document is enabled with the stored path from Comments, which it locks.
    ''' </summary>
    Private Sub adxWordEvents_DocumentOpen(ByVal sender As Object, ByVal hostObj As Object) Handles adxWordEvents.DocumentOpen
        ' docProps is shared rather than kept per document, and a title that matches neither
        ' branch leaves it unchanged, so flags set by an earlier merge document stay set.
        Try
            If st.GetRegSetting("isEnabled", "") Then
                Dim doc As MSWord.Document = CType(hostObj, MSWord.Document)
                If VB.InStr(doc.BuiltInDocumentProperties("Title").Value, "CICDocMerge|") > 0 And VB.InStr(doc.BuiltInDocumentProperties("Title").Value, "_ElbeTro") = 0 Then
                    docProps.hasMergeSessionValue = True
                    docProps.startSelectIdValue = 0
                    docProps.endSelectIdValue = 0
                    docProps.selectedTextValue = Nothing
                    docProps.isDocMergerDocValue = True
                    docProps.canUseF9Value = True
                ElseIf VB.InStr(doc.BuiltInDocumentProperties("Title").Value, "_ElbeTro") > 0 Then
                    docProps.strDosIdValue = "-1"
                    docProps.savePathValue = doc.BuiltInDocumentProperties("Comments").Value
                    SetLock(docProps.savePathValue)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Both settings go through CBool and And evaluates both, so an empty or non-Boolean text in
    ''' either makes CBool throw; the Catch swallows this and the timer is not started.
    ''' </summary>
    Private Sub adxWordEvents_NewDocument(ByVal sender As Object, ByVal hostObj As Object) Handles adxWordEvents.NewDocument
        Try
            ' As adxExcelEvents_NewWorkbook: the time spent in a new document goes with its booking.
            If CBool(st.GetRegSetting("isEnabled", "")) And CBool(st.GetRegSetting("TimerEnabled", "")) Then clTimerWord.Start()
        Catch ex As Exception

        End Try

    End Sub

End Class
