' Handles add-in start-up and shutdown for the Excel, Word and Outlook hosts. Option Compare Text
' makes plain string comparisons in this file case-insensitive, including the path checks in
' InitPathTmp. Init migrates old settings, runs DoInitialize, converts stored credentials once,
' and starts DoWsInits on a background thread for the version check and login. While that thread
' runs, it builds the per-user temporary folder through InitPathTmp. On shutdown the host type
' decides which lock RemoveLock releases and which file type CleanUpFiles gets. Most steps sit in
' a Try with an empty Catch, so a failed setting read silently skips the rest of that block.
Option Compare Text

Imports System.IO
Imports AddinExpress.MSO
Imports AddinExpress.OL
Imports Microsoft.Office.Interop.Word

Partial Public Class AddinModule

    Inherits AddinExpress.MSO.ADXAddinModule

#Region " Component Designer generated code "

#End Region

    ''' <summary>
    ''' Releases the document lock and removes temporary files of one type on shutdown. CBool on an
    ''' empty isEnabled value throws, and the outer Catch then skips all cleanup, so only a value
    ''' that converts to True runs it.
    ''' </summary>
    Private Sub AddinModule_AddinBeginShutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AddinBeginShutdown

        Try
            If CBool(st.GetRegSetting("isEnabled", "")) = True Then
                Dim HostApplication As Object

                Try
                    HostApplication = Me.HostApplication.ActiveWindow
                Catch
                End Try

                Select Case Me.HostType
                    Case ADXOfficeHostApp.ohaExcel
                        Call CleanUpFiles("XLSX")
                        ' Excel cleans XLSX files before releasing the lock, while Word below
                        ' releases first. A DOS id of "-1" with a save path releases that path.
                        ' Otherwise a path holding the BOOKED| marker, with after-save processing
                        ' not skipped, releases the path without the marker, so
                        ' "BOOKED|D:\Docs\a.xlsx" becomes "D:\Docs\a.xlsx". Exit Select stops the
                        ' later RemoveLock("") call.
                        If docProps.strDosIdValue = "-1" And docProps.savePathValue <> "" Then Call RemoveLock(docProps.savePathValue) : Exit Select
                        If InStr(docProps.savePathValue, "BOOKED|", CompareMethod.Text) > 0 And docProps.boolSkipAfterSaveValue = False Then Call RemoveLock(Replace(docProps.savePathValue, "BOOKED|", "", , , CompareMethod.Text)) : Exit Select
                        Call RemoveLock("")

                    Case ADXOfficeHostApp.ohaWord
                        ' Setting Saved to True on the Normal template keeps Word from prompting
                        ' to save it on exit. An empty ChangeNormalDotM makes CBool throw, which
                        ' skips the lock release and cleanup below.
                        If CBool(st.GetRegSetting("ChangeNormalDotM", "")) = False Then
                            WordApp.NormalTemplate.Saved = True
                        End If

                        ' Same three-way lock choice as the Excel branch, written as If/ElseIf
                        ' instead of Exit Select.
                        If docProps.strDosIdValue = "-1" And docProps.savePathValue <> "" Then
                            Call RemoveLock(docProps.savePathValue)
                        ElseIf InStr(docProps.savePathValue, "BOOKED|", CompareMethod.Text) > 0 And docProps.boolSkipAfterSaveValue = False Then
                            Call RemoveLock(Replace(docProps.savePathValue, "BOOKED|", "", , , CompareMethod.Text))
                        Else
                            Call RemoveLock("")
                        End If
                        Call CleanUpFiles("DOCX")

                    Case ADXOfficeHostApp.ohaOutlook
                        ' Outlook releases no lock here; only MSG temporary files are cleaned.
                        Call CleanUpFiles("MSG")

                End Select

            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub AddinModule_AddinInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AddinInitialize

    End Sub

    ''' <summary>
    ''' Runs on the thread started by Init. Reads the newest version string from the selriRia web
    ''' service at the configured URL plus /webservices/selriRia.asmx and compares it with this
    ''' assembly's version.
    ''' </summary>
    Public Sub DoWsInits()
        'Web Services kunnen trager zijn, dus in een thread uitladen om opstarten OL niet te verleggen

        'toon algemene checks via cicero webservice
        Try
            If CBool(st.GetRegSetting("isEnabled", "")) = True Then
                Dim thisVersion As System.Version = Reflection.Assembly.GetExecutingAssembly.GetName.Version
                Dim wsCC As New selriRia.selriRia
                wsCC.Url = st.GetRegSetting("CICEROWebUrl", "") & "/webservices/selriRia.asmx"
                Dim newVersion As New System.Version(wsCC.getElbeTroVersion)
                If newVersion > thisVersion Then
                    ' Language 0 shows Dutch text, and 1 and 2 show English text. Any other value
                    ' shows nothing.
                    If Val(st.GetRegSetting("Language", 0)) = 0 Then
                        MessageBox.Show("Er is een nieuwere versie van ElbeTro (" & newVersion.ToString & ") beschikbaar die geïnstalleerd dient te worden om een correcte werking te kunnen garanderen! Neem hiervoor contact op met uw netwerkbeheerder.", "ElbeTro Update Beschikbaar!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ElseIf Val(st.GetRegSetting("Language", 0)) = 1 Then
                        MessageBox.Show("A newer version of ElbeTro (" & newVersion.ToString & ") is available; make sure you update to the latest version for correct operation! Please contact your network administrator.", "ElbeTro Update Available!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ElseIf Val(st.GetRegSetting("Language", 0)) = 2 Then
                        MessageBox.Show("A newer version of ElbeTro (" & newVersion.ToString & ") is available; make sure you update to the latest version for correct operation! Please contact your network administrator.", "ElbeTro Update Available!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                ' The caption gains the running version in parentheses. It is set only when the
                ' version call above succeeded.
                AdxRibbonGroup1.Caption = "ElbeTro" & " (" + thisVersion.ToString + ")"
            End If
        Catch ex As Exception
        End Try

        'nu normal login processing:
        CheckLogin()
    End Sub

    ''' <summary>
    ''' Runs only while isConverted is empty. Each of the three values is decrypted with the True
    ''' flag and re-encrypted with the False flag, the form InitPathTmp decrypts. isConverted is
    ''' written last, so an exception earlier leaves it empty and the conversion is tried again on
    ''' the next start.
    ''' </summary>
    Private Sub ConvertCredentials()
        Try
            If st.GetRegSetting("isConverted", "") = "" Then
                st.SetRegSetting("WebServiceKey", st.EncryptValue(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), True), False))
                st.SetRegSetting("Username", st.EncryptValue(st.DecryptValue(st.GetRegSetting("Username", ""), True), False))
                st.SetRegSetting("Password", st.EncryptValue(st.DecryptValue(st.GetRegSetting("Password", ""), True), False))
                st.SetRegSetting("isConverted", "true")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when the roaming AppData folder has no settings file, so an existing file is never
    ''' overwritten. A copy in local AppData is preferred.
    ''' </summary>
    Public Sub CreateCICSettingsFromReg()
        'Gets executed when ElbeTro addin gets loaded in OL

        Try
            Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

            If Not File.Exists(strPath + "\ElbeTro_Settings.cic") Then
                If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\ElbeTro_Settings.cic") Then
                    File.Copy(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\ElbeTro_Settings.cic", strPath + "\ElbeTro_Settings.cic")
                Else
                    ' With no file anywhere, each known setting is carried from GetRegSettingOld
                    ' into SetRegSetting.
                    st.SetRegSetting("CICEROWebUrl", st.GetRegSettingOld("CICEROWebUrl", ""))
                    st.SetRegSetting("WebServiceKey", st.GetRegSettingOld("WebServiceKey", ""))
                    st.SetRegSetting("Username", st.GetRegSettingOld("Username", ""))
                    st.SetRegSetting("Password", st.GetRegSettingOld("Password", ""))
                    st.SetRegSetting("Language", st.GetRegSettingOld("Language", ""))
                    st.SetRegSetting("TMPFolder", st.GetRegSettingOld("TMPFolder", ""))
                    ' isEnabled is forced to True rather than copied, so a migrated install starts
                    ' enabled.
                    st.SetRegSetting("isEnabled", "True")
                    st.SetRegSetting("TimerEnabled", st.GetRegSettingOld("TimerEnabled", ""))
                    st.SetRegSetting("ChangeNormalDotM", st.GetRegSettingOld("ChangeNormalDotM", ""))
                    st.SetRegSetting("AutoBookMe", st.GetRegSettingOld("AutoBookMe", ""))
                    st.SetRegSetting("AutoStoreMe", st.GetRegSettingOld("AutoStoreMe", ""))
                    st.SetRegSetting("AutoBookMeWord", st.GetRegSettingOld("AutoBookMeWord", ""))
                    st.SetRegSetting("AutoStoreMeWord", st.GetRegSettingOld("AutoStoreMeWord", ""))
                    ' Carrying isConverted keeps ConvertCredentials from converting values that
                    ' were already converted.
                    st.SetRegSetting("isConverted", st.GetRegSettingOld("isConverted", ""))
                End If


            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Init()


        Try
            ' Enables TLS 1.2, 1.1 and 1.0 for the process before any web request, including the
            ' one DoWsInits makes on its thread.
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 _
                                                            Or Net.SecurityProtocolType.Tls11 _
                                                            Or Net.SecurityProtocolType.Tls

            ' Migration runs before the isEnabled check below so that check reads the migrated
            ' value.
            CreateCICSettingsFromReg()

            DoInitialize()

            ' A false or empty isEnabled ends Init. An empty value makes CBool throw into the
            ' Catch, with the same result: no conversion, no thread and no temporary folder.
            If Not CBool(st.GetRegSetting("isEnabled", "")) Then
                Return
            End If

            ' Credentials are converted before the thread starts, so InitPathTmp reads them in
            ' the new format.
            ConvertCredentials()

            ' InitPathTmp runs on the calling thread while DoWsInits runs on this one.
            Dim initThread = New System.Threading.Thread(AddressOf DoWsInits)
            initThread.Start()

            InitPathTmp()
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Builds PathTmpGet from a base of C:\CLIDOCS or TMPFolder plus the decrypted user name. It
    ''' creates the folder if missing and restricts the ACL of a newly created folder. The first
    ''' assignment stays in place if the derivation below throws.
    ''' </summary>
    Public Sub InitPathTmp()
        PathTmpGet = "C:\CLIDOCS\UNKNOWN\"
        Try
            If st.GetRegSetting("TMPFolder", "") = "" Then
                If st.GetRegSetting("Username", "") = "" Or st.GetRegSetting("Username", "") Is Nothing Then
                    PathTmpGet = "C:\CLIDOCS\UNKNOWN\"
                Else
                    PathTmpGet = "C:\CLIDOCS\" & st.DecryptValue(st.GetRegSetting("Username", ""), False) & "\"
                End If
            Else
                PathTmpGet = st.GetRegSetting("TMPFolder", "") & "\" & st.DecryptValue(st.GetRegSetting("Username", ""), False) & "\"
            End If
        Catch ex As Exception
        End Try
        If PathTmpGet = "C:\CLIDOCS\" Or PathTmpGet = "C:\CLIDOCS" Or PathTmpGet = st.GetRegSetting("TMPFolder", "") Then
            Try
                If st.GetRegSetting("TMPFolder", "") = "" Then
                    If st.GetRegSetting("Username", "") = "" Or st.GetRegSetting("Username", "") Is Nothing Then
                        PathTmpGet = "C:\CLIDOCS\UNKNOWN\"
                    Else
                        PathTmpGet = "C:\CLIDOCS\" & st.DecryptValue(st.GetRegSetting("Username", ""), False) & "\"
                    End If
                Else
                    PathTmpGet = st.GetRegSetting("TMPFolder", "") & "\" & st.DecryptValue(st.GetRegSetting("Username", ""), False) & "\"
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            PathTmpGet = Left(PathTmpGet, 2) & Replace(PathTmpGet.Substring(2), "\\", "\", , , CompareMethod.Text)
        Catch ex As Exception
        End Try
        ' An empty decrypted user name leaves only the base folder. For example, TMPFolder
        ' "D:\Tmp" gives "D:\Tmp\", which matches the setting after trimming, so the path falls
        ' back to C:\CLIDOCS\UNKNOWN\ instead of the shared base.
        If PathTmpGet = "C:\CLIDOCS\" Or PathTmpGet = "C:\CLIDOCS" Or PathTmpGet = "C:\CLIDOCS\\" Or PathTmpGet.TrimEnd("\"c) = st.GetRegSetting("TMPFolder", "").TrimEnd("\"c) Then
            PathTmpGet = "C:\CLIDOCS\UNKNOWN\"
        End If
        Try
            ' Set only when the folder is created in this call, so ACL changes below never touch a
            ' folder that already existed.
            Dim bTmpFolder As Boolean = False
            If CBool(st.GetRegSetting("isEnabled", "")) = True Then

                Dim HostApplication As Object

                Try
                    HostApplication = Me.HostApplication.ActiveWindow
                Catch
                End Try

                Select Case Me.HostType

                    Case ADXOfficeHostApp.ohaExcel
                        Try
                            ' If creation fails, a message is shown and the method exits before
                            ' the ACL step.
                            If Directory.Exists(PathTmpGet) = False Then
                                bTmpFolder = True

                                Try
                                    Directory.CreateDirectory(PathTmpGet)
                                Catch ex As Exception
                                    MsgBox("Can't create TMP-folder, check your settings!")
                                    Exit Sub
                                End Try
                            End If
                        Catch ex As Exception
                            MsgBox("Can't create TMP-folder, check your settings!")
                            Exit Sub
                        End Try

                    Case ADXOfficeHostApp.ohaWord
                        Try
                            ' Word also marks the Normal template saved here when ChangeNormalDotM
                            ' is false.
                            If CBool(st.GetRegSetting("ChangeNormalDotM", "")) = False Then
                                WordApp.NormalTemplate.Saved = True
                            End If
                            If Directory.Exists(PathTmpGet) = False Then
                                bTmpFolder = True

                                Try
                                    Directory.CreateDirectory(PathTmpGet)
                                Catch ex As Exception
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
                            If Directory.Exists(PathTmpGet) = False Then
                                bTmpFolder = True

                                Try
                                    Directory.CreateDirectory(PathTmpGet)
                                Catch ex As Exception
                                    MsgBox("Can't create TMP-folder, check your settings!")
                                    Exit Sub
                                End Try
                            End If
                        Catch ex As Exception
                            MsgBox("Can't create TMP-folder, check your settings!")
                            Exit Sub
                        End Try
                End Select
                'secure directory
                Try
                    If bTmpFolder = True Then
                        Dim pathInfo As DirectoryInfo = New DirectoryInfo(PathTmpGet)
                        Dim pathSecurity As System.Security.AccessControl.DirectorySecurity = New System.Security.AccessControl.DirectorySecurity(PathTmpGet, Security.AccessControl.AccessControlSections.Access)
                        ' Protection with preservation turns off inheritance from the parent and
                        ' copies inherited rules as explicit ones. Security is then reread from
                        ' disk so those copies appear as removable rules in the loop.
                        pathSecurity.SetAccessRuleProtection(True, True)
                        pathInfo.SetAccessControl(pathSecurity)

                        pathInfo = New DirectoryInfo(PathTmpGet)
                        pathSecurity = New System.Security.AccessControl.DirectorySecurity(PathTmpGet, Security.AccessControl.AccessControlSections.Access)

                        Dim accessrules As System.Security.AccessControl.AuthorizationRuleCollection = pathSecurity.GetAccessRules(True, True, GetType(System.Security.Principal.NTAccount))
                        For Each rule As System.Security.AccessControl.FileSystemAccessRule In accessrules
                            ' Keeps only identities containing SYSTEM or ADMIN,
                            ' case-insensitively, such as NT AUTHORITY\SYSTEM or
                            ' BUILTIN\Administrators. Every other rule is removed, including any
                            ' for the current user.
                            If InStr(rule.IdentityReference.Value, "SYSTEM", CompareMethod.Text) = 0 And InStr(rule.IdentityReference.Value, "ADMIN", CompareMethod.Text) = 0 Then
                                pathSecurity.RemoveAccessRule(rule)
                            End If
                        Next
                        ' The current user gets FullControl twice: ContainerInherit covers
                        ' subfolders, and the next rule's ObjectInherit covers files.
                        pathSecurity.AddAccessRule(New System.Security.AccessControl.FileSystemAccessRule(System.Security.Principal.WindowsIdentity.GetCurrent().Name.ToString(), System.Security.AccessControl.FileSystemRights.FullControl, System.Security.AccessControl.InheritanceFlags.ContainerInherit, System.Security.AccessControl.PropagationFlags.None, System.Security.AccessControl.AccessControlType.Allow))

                        'explicitly set the file-perms
                        pathSecurity.AddAccessRule(New System.Security.AccessControl.FileSystemAccessRule(System.Security.Principal.WindowsIdentity.GetCurrent().Name.ToString(), System.Security.AccessControl.FileSystemRights.FullControl, System.Security.AccessControl.InheritanceFlags.ObjectInherit, System.Security.AccessControl.PropagationFlags.None, System.Security.AccessControl.AccessControlType.Allow))

                        ' Nothing reaches the folder until this write, so an exception earlier in
                        ' the block leaves the protected but unpruned ACL from the first write.
                        pathInfo.SetAccessControl(pathSecurity)
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
