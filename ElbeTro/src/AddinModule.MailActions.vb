' Outlook mail commands for the add-in: attach documents chosen in a web DMS browser to the open
' message, and forward, reply, reply-all and new-mail actions. The forward, reply, reply-all and
' new-mail actions use the selection when the active window is an explorer, and the open item
' otherwise. DoDMSAttach and DoNew both read the tag between the first two '#' characters of a
' subject. DoDMSAttach sends that tag to a web service to get a matter id, while DoNew copies it,
' with its '#' marks, into a new mail's subject through the shared field newMailDosTag. Option
' Compare Text makes string '=' and InStr case-insensitive throughout. Empty catch blocks swallow
' every error, so a failed step ends an action silently.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Sel = Microsoft.Office.Interop.Outlook.Selection
Imports Insp = Microsoft.Office.Interop.Outlook.Inspector
Imports MSG = Microsoft.Office.Interop.Outlook.MailItem
Imports appOL = Microsoft.Office.interop.Outlook.Application
Imports System.Web
Imports CiceroWebIO


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Lets the user pick documents in a DMS browser dialog and attaches them to the mail in the
    ''' active inspector. The steps must run in this order: resolve the message, read the subject
    ''' tag, open the dialog keyed by a new GUID, ask the service for the files chosen under that
    ''' GUID, download them to a temp folder, then attach, save and clean up.
    ''' </summary>
    Public Sub DoDMSAttach()

        Try

            Dim currInspector As Outlook._Inspector = OutlookApp.ActiveInspector

            Dim resultado As String = ""
            Dim objDos As Integer = 0

            Dim olApp As Object = Nothing
            Dim itmOutl As Object = Nothing
            Dim olMsg As Object = Nothing

            Try

                ' A non-empty subject means the inspector's item is used directly. Otherwise the
                ' item is fetched through a new Outlook.Application instance, which is released at
                ' the end. If there is no inspector, the exception is caught here and olMsg stays
                ' Nothing.
                If CType(currInspector.CurrentItem, Object).subject <> "" Then
                    itmOutl = currInspector.CurrentItem
                    olMsg = itmOutl
                Else
                    olApp = CreateObject("Outlook.Application")
                    itmOutl = olApp.ActiveInspector
                    olMsg = itmOutl.currentItem
                End If

            Catch ex As Exception

            End Try

            CheckLogin()


            Dim wsinstance As selriRia.selriRia = New selriRia.selriRia

            ' The service endpoint is built from the base URL stored in the registry. The browser
            ' page below uses the same base URL.
            wsinstance.Url = st.GetRegSetting("CICEROWebUrl", "") & "/webservices/selriRia.asmx"

            Dim cliLang As Integer = 0

            ' Maps the stored Language setting to the code the web service expects: 0 gives 1, 1
            ' gives 2, 2 gives 5. Any other value gives 1, including an empty or non-numeric
            ' setting, for which Val returns 0.
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                cliLang = 1
            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                cliLang = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                cliLang = 5
            Else
                cliLang = 1
            End If

            ' One GUID per call links the browser session to the later getDMSAttachments and
            ' getDMSAttachment calls, and it also names the temp folder.
            Dim progTrans As Guid = Guid.NewGuid()


            Try

                Dim SbjText As String = olMsg.Subject
                Dim sbjidx0 As Integer = 0
                Dim sbjidx1 As Integer = 0

                ' Takes the text between the first two '#' characters. InStr is 1-based, so its
                ' result is also the 0-based index just after the first '#'. Example: for "Re:
                ' #ABC# hi", sbjidx0 = 5, Substring(5) = "ABC# hi", sbjidx1 = 4, and Substring(5,
                ' 3) = "ABC".
                sbjidx0 = InStr(SbjText, "#")

                sbjidx1 = InStr(SbjText.Substring(sbjidx0), "#")

                ' If the subject has no '#' or only one, sbjidx1 is 0. The length of -1 then makes
                ' Substring throw, and objDos stays 0. Two adjacent '#' give an empty tag, so the
                ' lookup is skipped.
                Dim tagDos As String = SbjText.Substring(sbjidx0, sbjidx1 - 1)

                If tagDos <> "" Then

                    ' The service returns the matter id as text. CInt throws on a non-numeric
                    ' reply; the catch absorbs it and objDos stays 0.
                    resultado = wsinstance.getCLIMailMatterIdByTag(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), cliLang, tagDos)
                    objDos = CInt(resultado)

                End If

            Catch ex As Exception

            End Try

            Dim browse As New BrowserDMS

            ' The query string carries the username, password, language, transaction GUID and
            ' matter id, which is 0 when no tag was resolved. Text values are URL-encoded; the
            ' integers are appended as they are.
            Dim currUrl = st.GetRegSetting("CICEROWebUrl", "") & "/contents/tools/fileCLIDms.aspx?u=" & HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) & "&l=" & cliLang & "&dGUID=" & HttpUtility.UrlEncode(progTrans.ToString) & "&dosId=" & objDos

            browse.LoadUrl(currUrl)

            browse.StartPosition = FormStartPosition.CenterScreen

            browse.MaximizeBox = True

            browse.MinimizeBox = False

            ' The dialog can grow to the full screen, cannot shrink below 1024 by 768, and opens
            ' 200 pixels smaller than the screen in each direction. On a 1920 by 1080 screen it
            ' opens at 1720 by 880.
            Dim maxForm As New Size

            Dim minForm As New Size

            Dim forSize As New Size

            maxForm.Width = My.Computer.Screen.Bounds.Size.Width
            maxForm.Height = My.Computer.Screen.Bounds.Size.Height

            minForm.Width = 1024
            minForm.Height = 768

            forSize.Width = My.Computer.Screen.Bounds.Size.Width - 200
            forSize.Height = My.Computer.Screen.Bounds.Size.Height - 200

            browse.MinimumSize = minForm

            browse.MaximumSize = maxForm

            browse.Size = forSize

            browse.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable

            browse.SizeGripStyle = Windows.Forms.SizeGripStyle.Auto

            ' ShowDialog blocks until the user closes the browser, so the attachment query below
            ' runs only after the DMS selection is finished.
            browse.ShowDialog()

            Try

                browse.Dispose()

            Catch ex As Exception

            End Try

            ' Returns the selection recorded under progTrans. Only a reply starting with "OK" is
            ' processed. The file names follow from the fourth character on, separated by line
            ' feeds.
            resultado = wsinstance.getDMSAttachments(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), cliLang, progTrans)


            If resultado.Substring(0, 2) = "OK" Then

                Dim fileListArray() As String = resultado.Substring(3).Split(vbLf)

                ' The temp folder is named after the GUID. Any existing copy is deleted first, so
                ' only files from this call get attached.
                Dim dmsAttFolderT As String = Me.PathTmpGet + "\" + progTrans.ToString + "\"

                If Directory.Exists(dmsAttFolderT) Then

                    Directory.Delete(dmsAttFolderT, True)

                End If

                Directory.CreateDirectory(dmsAttFolderT)

                Dim dmsAttFolderFull As String = Path.GetFullPath(dmsAttFolderT)

                For Each itm As String In fileListArray

                    ' Skips empty entries, such as one left by a trailing line feed, and any name
                    ' containing ".cicWS".
                    If Not itm.Contains(".cicWS") And itm <> "" Then

                        Try

                            ' The resolved path must start with the folder path and be longer than
                            ' it, which keeps each written file inside the temp folder. A name
                            ' such as "..\x.txt" resolves outside the folder and is not
                            ' downloaded. If one download fails, that name is skipped and the rest
                            ' continue.
                            Dim attTargetPath As String = Path.GetFullPath(dmsAttFolderT + itm)

                            If attTargetPath.StartsWith(dmsAttFolderFull, StringComparison.OrdinalIgnoreCase) AndAlso attTargetPath.Length > dmsAttFolderFull.Length Then

                                File.WriteAllBytes(attTargetPath, wsinstance.getDMSAttachment(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), cliLang, progTrans, itm))

                            End If

                        Catch ex As Exception

                        End Try

                    End If

                Next

                ' Attaches the files actually present in the folder, not the names in the list, so
                ' names filtered out or failed above are absent. Each file is added with its own
                ' file name as its display name.
                For Each Item As FileData In FastDirectoryEnumerator.EnumerateFiles(dmsAttFolderT)

                    Dim nombreDoc As String = Item.Name

                    Dim rutaDoc As String = Item.Path

                    Try

                        olMsg.Attachments.Add(rutaDoc, , , nombreDoc)

                    Catch ex As Exception

                    End Try

                Next

                ' Saves the attachments onto the item before the temp copies are deleted.
                olMsg.Save()

                Try

                    Directory.Delete(dmsAttFolderT, True)

                Catch ex As Exception

                End Try

            End If

            ' Releases the COM references taken at the start. olApp is set only when the
            ' CreateObject fallback ran.
            Try

                If Not (olMsg Is Nothing) Then

                    Marshal.ReleaseComObject(olMsg)

                End If

                If Not (itmOutl Is Nothing) Then

                    Marshal.ReleaseComObject(itmOutl)

                End If

                If Not (olApp Is Nothing) Then

                    Marshal.ReleaseComObject(olApp)

                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens a forward of one mail: the first selected item in an explorer, otherwise the mail in
    ''' the active inspector. BookMe is called first with the same arguments as in the reply and
    ''' new-mail actions.
    ''' </summary>
    Public Sub DoForward()
        Try
            BookMe(False, True, False, False)

            Dim aw As Object = Nothing

            Try

                aw = Me.HostApplication.ActiveWindow
            Catch
            End Try

            If Not (aw Is Nothing) Then

                If TypeOf (aw) Is Outlook._Explorer Then

                    If OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                        Dim i As Integer = 0

                        ' The loop body always ends with Exit While, so only Selection.Item(1) is
                        ' ever forwarded. Selection is 1-based, hence i + 1. If the selected item
                        ' is not a MailItem, DirectCast throws and the outer catch ends the
                        ' action.
                        While (i < OutlookApp.ActiveExplorer.Selection.Count)

                            Dim mi As Outlook.MailItem = DirectCast(OutlookApp.ActiveExplorer.Selection.Item(i + 1), Outlook.MailItem)

                            Dim nmsg As Outlook._MailItem = CType(mi.Forward, Outlook._MailItem)

                            nmsg.Display(Missing.Value)

                            Try

                                If Not (mi Is Nothing) Then

                                    Marshal.ReleaseComObject(nmsg)

                                End If

                            Catch ex As Exception

                            End Try

                            Exit While
                        End While
                    End If

                Else
                    ' Any window that is not an explorer is treated as an inspector. If its
                    ' current item is not a mail item, nothing happens.
                    Dim ix As Object = OutlookApp.ActiveInspector.CurrentItem

                    Dim nmsg As Outlook._MailItem = Nothing

                    If TypeOf (ix) Is Outlook._MailItem Then
                        nmsg = DirectCast(ix, Outlook._MailItem)
                        Dim nmsgforw As Outlook._MailItem = CType(nmsg.Forward, Outlook._MailItem)
                        nmsgforw.Display(Missing.Value)

                        Try

                            If Not (nmsgforw Is Nothing) Then

                                Marshal.ReleaseComObject(nmsgforw)

                            End If

                            If Not (nmsg Is Nothing) Then

                                Marshal.ReleaseComObject(nmsg)

                            End If


                            If Not (ix Is Nothing) Then

                                Marshal.ReleaseComObject(ix)

                            End If

                        Catch ex As Exception

                        End Try

                    End If

                End If
            End If

            ' Releases aw on every path that obtained it.
            Try

                If Not (aw Is Nothing) Then

                    Marshal.ReleaseComObject(aw)

                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens a reply to one mail, chosen as in DoForward, and overwrites the reply's To line with a
    ''' plain address for the sender.
    ''' </summary>
    Public Sub DoReply()
        Try
            BookMe(False, True, False, False)

            Dim aw As Object = Nothing

            Try

                aw = Me.HostApplication.ActiveWindow
            Catch
            End Try

            If Not (aw Is Nothing) Then

                If TypeOf (aw) Is Outlook._Explorer Then

                    If OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                        Dim i As Integer = 0

                        While (i < OutlookApp.ActiveExplorer.Selection.Count)

                            Dim mi As Outlook.MailItem = DirectCast(OutlookApp.ActiveExplorer.Selection.Item(i + 1), Outlook.MailItem)

                            Dim cnew As Outlook._MailItem = CType(mi.Reply, Outlook._MailItem)

                            Try

                                ' For non-Exchange senders, the raw address is used with
                                ' apostrophes removed. For Exchange ("EX") senders, the address is
                                ' resolved through the session to the Exchange user's primary SMTP
                                ' address. If either path throws, the reply keeps the To line
                                ' Outlook filled in.
                                If Not mi.SenderEmailType.ToLower = "ex" Then

                                    cnew.To = mi.SenderEmailAddress.Replace("'", "")

                                Else

                                    Dim sm As Outlook.ExchangeUser = OutlookApp.Session.CreateRecipient(mi.SenderEmailAddress).AddressEntry.GetExchangeUser

                                    cnew.To = sm.PrimarySmtpAddress

                                End If

                            Catch ex As Exception

                            End Try

                            cnew.Display(Missing.Value)

                            Try

                                If Not (cnew Is Nothing) Then

                                    Marshal.ReleaseComObject(cnew)

                                End If

                                If Not (mi Is Nothing) Then

                                    Marshal.ReleaseComObject(mi)

                                End If

                            Catch ex As Exception

                            End Try

                            Exit While
                        End While

                    End If

                Else
                    Dim oitm As Object = OutlookApp.ActiveInspector.CurrentItem

                    Dim ureply As Outlook._MailItem = Nothing

                    If TypeOf (oitm) Is Outlook._MailItem Then

                        ureply = DirectCast(oitm, Outlook._MailItem)

                        Dim cnew As Outlook._MailItem = CType(ureply.Reply, Outlook._MailItem)

                        Try

                            ' Resolves the sender's address the same way as the explorer branch
                            ' above.
                            If ureply.SenderEmailType.ToLower <> "ex" Then

                                cnew.To = ureply.SenderEmailAddress.Replace("'", "")

                            Else

                                Dim sm As Outlook.ExchangeUser = OutlookApp.Session.CreateRecipient(ureply.SenderEmailAddress).AddressEntry.GetExchangeUser

                                cnew.To = sm.PrimarySmtpAddress

                            End If

                        Catch ex As Exception

                        End Try

                        cnew.Display(Missing.Value)

                        Try

                            If Not (cnew Is Nothing) Then

                                Marshal.ReleaseComObject(cnew)

                            End If

                            If Not (ureply Is Nothing) Then

                                Marshal.ReleaseComObject(ureply)

                            End If

                        Catch ex As Exception

                        End Try

                    End If
                End If

            End If

            Try

                If Not (aw Is Nothing) Then

                    Marshal.ReleaseComObject(aw)

                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens a reply-all to one mail, chosen as in DoForward. For an Exchange sender, the recipient
    ''' carrying the sender's Exchange address is removed, and the sender's primary SMTP address is
    ''' appended to To.
    ''' </summary>
    Public Sub DoReplyAll()

        Try
            BookMe(False, True, False, False)

            Dim aw As Object = Nothing

            Try

                aw = Me.HostApplication.ActiveWindow
            Catch
            End Try

            If Not (aw Is Nothing) Then


                If TypeOf (aw) Is Outlook._Explorer Then

                    If OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                        Dim i As Integer = 0

                        While (i < OutlookApp.ActiveExplorer.Selection.Count)
                            Dim mi As Outlook.MailItem = DirectCast(OutlookApp.ActiveExplorer.Selection.Item(i + 1), Outlook.MailItem)

                            Dim cnew As Outlook._MailItem = CType(mi.ReplyAll, Outlook._MailItem)

                            Try

                                If mi.SenderEmailType.ToLower = "ex" Then

                                    Dim ol As Outlook.NameSpace = Me.OutlookApp.Session

                                    Dim rcpntIndex As Integer = 0

                                    ' Under Option Compare Text this match ignores case. Recipient
                                    ' indexes are 1-based. If nothing matches, rcpntIndex stays 0,
                                    ' Recipients(0) throws, and the catch leaves the reply-all as
                                    ' Outlook built it.
                                    For Each r As Outlook.Recipient In cnew.Recipients

                                        If r.Address = mi.SenderEmailAddress Then

                                            rcpntIndex = r.Index

                                            Exit For

                                        End If

                                    Next

                                    cnew.Recipients(rcpntIndex).Delete()

                                    Dim sm As Outlook.ExchangeUser = ol.CreateRecipient(mi.SenderEmailAddress).AddressEntry.GetExchangeUser

                                    ' The SMTP address is appended to the existing To text, so the
                                    ' other recipients the reply-all already holds are kept.
                                    cnew.To = cnew.To & "; " & sm.PrimarySmtpAddress

                                End If

                            Catch ex As Exception

                            End Try

                            cnew.Display(Missing.Value)

                            Exit While
                        End While
                    End If
                Else
                    Dim oitm As Object = OutlookApp.ActiveInspector.CurrentItem

                    Dim ureply As Outlook._MailItem = Nothing

                    If TypeOf (oitm) Is Outlook._MailItem Then

                        ureply = DirectCast(oitm, Outlook._MailItem)

                        Dim cnew As Outlook._MailItem = CType(ureply.ReplyAll, Outlook._MailItem)

                        Try

                            ' Replaces the sender's recipient entry the same way as the explorer
                            ' branch above.
                            If ureply.SenderEmailType.ToLower = "ex" Then

                                Dim ol As Outlook.NameSpace = Me.OutlookApp.Session

                                Dim rcpntIndex As Integer = 0

                                For Each r As Outlook.Recipient In cnew.Recipients

                                    If r.Address = ureply.SenderEmailAddress Then

                                        rcpntIndex = r.Index

                                        Exit For

                                    End If

                                Next

                                cnew.Recipients(rcpntIndex).Delete()

                                Dim sm As Outlook.ExchangeUser = ol.CreateRecipient(ureply.SenderEmailAddress).AddressEntry.GetExchangeUser

                                cnew.To = cnew.To & "; " & sm.PrimarySmtpAddress

                            End If

                        Catch ex As Exception

                        End Try

                        cnew.Display(Missing.Value)

                        Try

                            If Not (cnew Is Nothing) Then

                                Marshal.ReleaseComObject(cnew)

                            End If


                            If Not (ureply Is Nothing) Then

                                Marshal.ReleaseComObject(ureply)

                            End If

                        Catch ex As Exception

                        End Try

                    End If
                End If
            End If

            Try

                If Not (aw Is Nothing) Then

                    Marshal.ReleaseComObject(aw)

                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates a new mail whose subject is the '#'-delimited tag from a selected or open mail. The
    ''' new message then carries the same tag that DoDMSAttach looks up.
    ''' </summary>
    Public Sub DoNew()
        Try
            BookMe(False, True, False, False)

            Dim aw As Object = Nothing

            Try

                aw = Me.HostApplication.ActiveWindow
            Catch
            End Try

            If Not (aw Is Nothing) Then
                If TypeOf (aw) Is Outlook._Explorer Then

                    If OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                        Dim i As Integer = 0

                        ' Unlike the other actions, this loop walks the whole selection and stops
                        ' at the first item whose subject yields a tag. A failed extraction clears
                        ' newMailDosTag and moves on to the next item.
                        While (i < OutlookApp.ActiveExplorer.Selection.Count)
                            Dim mi As Outlook.MailItem = DirectCast(OutlookApp.ActiveExplorer.Selection.Item(i + 1), Outlook.MailItem)

                            ' InStr returns a position. With Option Strict Off, any non-zero value
                            ' converts to True, so the test passes whenever the subject contains
                            ' '#'.
                            If InStr(mi.Subject, "#") Then

                                Try

                                    Dim SbjText As String = mi.Subject

                                    Dim sbjidx0 As Integer = 0
                                    Dim sbjidx1 As Integer = 0

                                    sbjidx0 = InStr(SbjText, "#")

                                    sbjidx1 = InStr(SbjText.Substring(sbjidx0), "#")

                                    ' Uses the same extraction as DoDMSAttach and puts the
                                    ' delimiters back: "Fwd: #12# x" gives "#12#". A single '#'
                                    ' makes Substring throw and the catch clears the tag; "##"
                                    ' yields "##".
                                    newMailDosTag = "#" + SbjText.Substring(sbjidx0, sbjidx1 - 1) + "#"

                                    Exit While

                                Catch ex As Exception

                                    newMailDosTag = ""

                                End Try

                            End If

                            i += 1
                        End While
                    End If
                Else
                    ' In an inspector, only the open mail is examined, with the same extraction.
                    Dim oitm As Object = OutlookApp.ActiveInspector.CurrentItem

                    Dim uNew As Outlook._MailItem = Nothing

                    If TypeOf (oitm) Is Outlook._MailItem Then

                        uNew = DirectCast(oitm, Outlook._MailItem)

                        If InStr(uNew.Subject, "#") Then

                            Try

                                Dim SbjText As String = uNew.Subject

                                Dim sbjidx0 As Integer = 0
                                Dim sbjidx1 As Integer = 0

                                sbjidx0 = InStr(SbjText, "#")

                                sbjidx1 = InStr(SbjText.Substring(sbjidx0), "#")

                                newMailDosTag = "#" + SbjText.Substring(sbjidx0, sbjidx1 - 1) + "#"

                            Catch ex As Exception

                                newMailDosTag = ""

                            End Try

                        End If

                    End If
                End If
            End If

            Try

                If Not (aw Is Nothing) Then

                    Marshal.ReleaseComObject(aw)

                End If

            Catch ex As Exception

            End Try

            ' newMailDosTag is a field that this method does not reset. When no subject yields a
            ' tag, the new mail gets whatever value the field already held.
            Dim nMail As Outlook._MailItem = CType(OutlookApp.CreateItem(Outlook.OlItemType.olMailItem), Outlook._MailItem)

            nMail.Subject = newMailDosTag

            nMail.Display(Missing.Value)

        Catch ex As Exception
        End Try
    End Sub


End Class
