Option Compare Text

Imports System
Imports System.Threading
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.IO
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports AddinExpress.OL
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Outlook
Imports System.Web.Services
Imports ElbeTro.selriRia
Imports System.Drawing
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinToolTip
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Toolkit.Forms.UI.Controls
Imports Microsoft.Win32
Imports Aspose.Words
Imports System.Management
Imports ElbeTro.DBI_1
Imports ElbeTro.Browser

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


    ''' <summary>
    ''' Books the open or inline mail item in six steps. It works out the sender, exports and
    ''' uploads the item, and shows the filing page in a modal browser. It then tags the item or
    ''' removes the uploads, depending on whether the page booked it. Errors end in a message box
    ''' from the outer Catch or are swallowed locally.
    ''' </summary>
    Public Sub BookInspectorMSG(ByVal mustSave As Boolean, ByVal doUpdateSubmissionDT As Boolean, Optional ByVal isNewMail As Boolean = False, Optional ByVal inlineItem As Object = Nothing, Optional ByVal isStoreMe As Boolean = False)
        Try

            Dim timeElapsed As Integer = 0
            ' The elapsed time is read before Finish is called. When the timer is off, the value
            ' stays 0 and is sent to the page as timerSeconds=0.
            If CBool(st.GetRegSetting("TimerEnabled", "")) Then
                timeElapsed = clTimer.getTimeElapsed
                clTimer.Finish()
            End If

            CheckLogin()

            Dim objselriRia As ElbeTro.selriRia.selriRia = New ElbeTro.selriRia.selriRia
            objselriRia.Url = st.GetRegSetting("CICEROWebUrl", "") & "/webservices/selriRia.asmx"

            Dim intLanguage As Integer = 0

            ' The stored language index maps to the web service code: 0 gives 1, 1 gives 2 and 2
            ' gives 5. Any other value gives 1, and so does a non-numeric one, since Val reads it
            ' as 0.
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                intLanguage = 1
            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                intLanguage = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then

                intLanguage = 5
            Else
                intLanguage = 1
            End If



            Dim item As Object = Nothing

            ' An inline reply or forward is passed in directly. Otherwise the item in the active
            ' inspector window is used, which throws into the outer Catch if no inspector is open.
            If inlineItem IsNot Nothing Then
                item = inlineItem
            Else
                item = OutlookApp.ActiveInspector.CurrentItem
            End If

            Dim mItem As Object = Nothing
            Dim senderEmail As String = ""
            Dim senderDisplay As String = ""

            Dim keepUnsentMessageRequested As Boolean = False

            If IsValidItem(item) Then
                mItem = item
                If inlineItem IsNot Nothing Then mItem.Save()



                ' A set Sender means the message came in rather than being composed, so no editing
                ' time is reported for it.
                If mItem.sender IsNot Nothing Then
                    'It is on inbox
                    timeElapsed = 0
                End If

                Try
                    ' --- the message has not yet a "sender property"
                    If mItem.SendUsingAccount Is Nothing Then

                        'Please note that the SmtpAddress of the account isn’t necessarily trustworthy. If Outlook has the wrong email address (even though everything else is right), then it will return that incorrect email.

                        Try
                            Dim objSession As Microsoft.Office.Interop.Outlook.NameSpace

                            For Each objAcc As Microsoft.Office.Interop.Outlook.Account In OutlookApp.Session.Accounts
                                If objAcc.AccountType = Microsoft.Office.Interop.Outlook.OlAccountType.olExchange Then
                                    objSession = OutlookApp.Session
                                    Dim objRecipient As Microsoft.Office.Interop.Outlook.Recipient
                                    If mItem.SenderEmailAddress Is Nothing Then
                                        objRecipient = objSession.CreateRecipient(objAcc.SmtpAddress)
                                    Else
                                        objRecipient = objSession.CreateRecipient(mItem.SenderEmailAddress)
                                    End If
                                    Dim objEU As Microsoft.Office.Interop.Outlook.ExchangeUser
                                    objEU = objRecipient.AddressEntry.GetExchangeUser()
                                    senderDisplay = objEU.Name
                                    senderEmail = objEU.PrimarySmtpAddress
                                    Exit For
                                End If
                            Next

                            ' Reached when the profile has no Exchange account. The display name
                            ' falls back to the decrypted stored user name, and the address is
                            ' fetched from the web service.
                            If senderDisplay = "" And senderEmail = "" Then
                                senderDisplay = st.DecryptValue(st.GetRegSetting("Username", ""), False)
                                senderEmail = objselriRia.getCICExchangeAddress(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage)

                            End If
                        Catch ex As Exception
                            ' Any directory failure lands here and uses the same fallback as
                            ' above. One example is GetExchangeUser returning Nothing, so that
                            ' reading Name throws.
                            senderDisplay = st.DecryptValue(st.GetRegSetting("Username", ""), False)
                            senderEmail = objselriRia.getCICExchangeAddress(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage)
                        End Try


                    Else
                        ' --- we use sendUsingAccount


                        If mItem.SendUsingAccount.AccountType = Microsoft.Office.Interop.Outlook.OlAccountType.olExchange Then
                            Try
                                ' Resolving through the directory gives the primary SMTP address
                                ' and full name. If that throws, the raw account values are used
                                ' instead.
                                Dim objEU As Microsoft.Office.Interop.Outlook.ExchangeUser = OutlookApp.Session.CreateRecipient(mItem.SendUsingAccount.SmtpAddress).AddressEntry.GetExchangeUser()
                                senderDisplay = objEU.Name
                                senderEmail = objEU.PrimarySmtpAddress
                            Catch ex As Exception
                                senderEmail = mItem.SendUsingAccount.SmtpAddress
                                senderDisplay = mItem.SendUsingAccount.DisplayName
                            End Try

                            ' When the display name only repeats the address, the account user
                            ' name is used so the page gets a readable name.
                            If senderDisplay = senderEmail Then
                                senderDisplay = mItem.SendUsingAccount.UserName
                            End If

                        Else
                            ' --- standard IMAP account
                            senderEmail = mItem.SendUsingAccount.SmtpAddress
                            ' Non-Exchange accounts take the address and name straight from the
                            ' account settings, with the same fallback to the user name when both
                            ' are equal.
                            senderDisplay = mItem.SendUsingAccount.DisplayName

                            If senderDisplay = senderEmail Then
                                senderDisplay = mItem.SendUsingAccount.UserName
                            End If
                        End If

                    End If

                    ' An address containing "cn=recipients" is an Exchange X.500 form rather than
                    ' SMTP. It is replaced by the address the web service reports for the
                    ' logged-in user. If that call fails, the X.500 value is kept.
                    If InStr(senderEmail.ToLower, "cn=recipients") > 0 Then

                        Try
                            senderEmail = objselriRia.getCICExchangeAddress(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage)
                        Catch ex As Exception

                        End Try

                    End If


                    ' A new, unsent mail is saved here and flagged, so the page receives
                    ' keepUnsent=True. After a successful booking it is deleted again near the
                    ' end.
                    If isNewMail = True Then
                        keepUnsentMessageRequested = True
                        mItem.Save()
                    End If


                    If mustSave = True Then
                        mItem.Save()
                    End If
                Catch ex As Exception

                End Try


            Else

                Exit Sub
            End If


            Dim caseCode As String = ""
            Dim listFileID As New List(Of Object)

            ' Saving right before the export makes the exported file match the current content. A
            ' failed save is ignored and the export goes ahead.
            Try
                mItem.Save()
            Catch ex As Exception

            End Try

            ' The item is remembered so its subject can be tagged once the booking is confirmed.
            listFileID.Add(mItem)

            ' Each export path is followed by "|", giving a pipe-separated list whose trailing
            ' separator is stripped below. With one item, "x|" becomes "x".
            caseCode = caseCode & SaveMSG(mItem) & "|"

            Try

                ' The "CICDocMerge|" marker is removed from the item's subject,
                ' case-insensitively. This happens only after the export, so the uploaded copy
                ' still carries it.
                mItem.Subject = Replace(mItem.Subject, "CICDocMerge|", "", 1, -1, vbTextCompare)
                mItem.Save()

            Catch ex As Exception

            End Try


            docProps.intParentAgeIdValue = 0
            docProps.intSublevelValue = 0


            If Len(caseCode) > 0 Then
                caseCode = caseCode.Substring(0, Len(caseCode) - 1)
            Else
                MsgBox("No message found")
                Exit Sub
            End If


            Dim result As String = ""
            Dim resultAllFileID As String = ""

            ' Each exported file is uploaded as a buffer. An "OK" reply carries the new file ID
            ' after the two status letters and one separator character, so OK plus a separator
            ' plus 57 adds "57|". Any other reply jumps to dbError and is shown as is. A reply
            ' shorter than two characters makes Substring throw into the outer Catch.
            For Each file In caseCode.Split("|")
                result = objselriRia.saveCLIMail(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage, st.createFileBuffer(file))
                If result.Substring(0, 2) = "OK" Then
                    resultAllFileID = resultAllFileID & result.Substring(3) & "|"
                    Thread.Sleep(100)
                Else
                    GoTo dbError
                End If

            Next

            If Len(resultAllFileID) > 0 Then
                resultAllFileID = resultAllFileID.Substring(0, Len(resultAllFileID) - 1)
            End If


            ' A fresh GUID is sent to the page and later used to ask the service what the page did
            ' with this upload.
            Dim mGUID As Guid = Guid.NewGuid


            ' CleanHtml is applied to the display name before it is URL-encoded into the query
            ' string.
            senderDisplay = CleanHtml(senderDisplay)

            Dim myBrowser As New BrowserDMS

            ' Both URLs carry the same parameters; isStoreMe only adds type=store at the front.
            If isStoreMe Then
                myBrowser.LoadUrl(st.GetRegSetting("CICEROWebUrl", "") & "/contents/tools/fileCLImail.aspx?type=store&u=" & HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) &
                              "&timerSeconds=" & timeElapsed & "&l=" & intLanguage & "&fileID=" & resultAllFileID & "&doUpdateSubmissionDT=" & doUpdateSubmissionDT & "&senderEmail=" & HttpUtility.UrlEncode(senderEmail) & "&senderDisplay=" & HttpUtility.UrlEncode(senderDisplay) &
                              "&mGUID=" & HttpUtility.UrlEncode(mGUID.ToString) & "&keepUnsent=" & keepUnsentMessageRequested.ToString)


            Else
                myBrowser.LoadUrl(st.GetRegSetting("CICEROWebUrl", "") & "/contents/tools/fileCLImail.aspx?u=" & HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) &
                              "&timerSeconds=" & timeElapsed & "&l=" & intLanguage & "&fileID=" & resultAllFileID & "&doUpdateSubmissionDT=" & doUpdateSubmissionDT & "&senderEmail=" & HttpUtility.UrlEncode(senderEmail) & "&senderDisplay=" & HttpUtility.UrlEncode(senderDisplay) &
                              "&mGUID=" & HttpUtility.UrlEncode(mGUID.ToString) & "&keepUnsent=" & keepUnsentMessageRequested.ToString)
            End If


            myBrowser.StartPosition = FormStartPosition.CenterScreen
            myBrowser.MaximizeBox = True
            myBrowser.MinimizeBox = False

            ' The window opens 200 pixels smaller than the screen in each direction and can be
            ' resized between 1024x768 and full screen. On a 1920x1080 screen it opens at
            ' 1720x880.
            Dim sizeMax As New Size
            sizeMax.Width = (My.Computer.Screen.Bounds.Size.Width)
            sizeMax.Height = (My.Computer.Screen.Bounds.Size.Height)

            Dim sizeMin As New Size
            sizeMin.Width = 1024
            sizeMin.Height = 768

            Dim sizeNormal As New Size
            sizeNormal.Width = (My.Computer.Screen.Bounds.Size.Width - 200)
            sizeNormal.Height = (My.Computer.Screen.Bounds.Size.Height - 200)

            myBrowser.MinimumSize = sizeMin
            myBrowser.MaximumSize = sizeMax
            myBrowser.Size = sizeNormal

            myBrowser.FormBorderStyle = FormBorderStyle.Sizable
            myBrowser.SizeGripStyle = SizeGripStyle.Auto

            ' ShowDialog blocks until the user closes the page, so the booking query below runs
            ' only after the user has finished with it.
            myBrowser.ShowDialog()

            Try
                myBrowser.Dispose()
            Catch ex As Exception

            End Try


            ' The same GUID links this query to the page session. An "OK" reply carries the booked
            ' mail ID after the status letters and separator.
            result = objselriRia.getCLIMailBookedOnMatter(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage, mGUID)


            If result.Substring(0, 2) = "OK" Then
                Dim mailID As String = result.Substring(3)
                If mailID <> "" Then

                    For Each listItem In listFileID
                        Try

                            ' Subjects that already contain "#" are left alone, so a mail is
                            ' tagged at most once. A subject "Offer" with ID 42 becomes "Offer
                            ' #42#".
                            If InStr(listItem.Subject, "#") = 0 Then
                                listItem.Subject = listItem.Subject & " " & "#" & mailID & "#"
                                listItem.Save()
                            End If


                        Catch ex As Exception

                        End Try

                    Next
                    Try
                        ' A new mail that was saved only for booking is removed once booked,
                        ' unless it has been sent in the meantime.
                        If isNewMail And mItem.Sent = False Then
                            mItem.Delete()
                        End If
                    Catch ex As Exception

                    End Try
                    Exit Sub
                Else
                    ' An empty ID means nothing was booked, so every uploaded file is removed from
                    ' the server, with a 100 ms pause between calls.
                    Try
                        For Each file In resultAllFileID.Split("|")
                            objselriRia.removeCLIMail(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage, file)
                            Thread.Sleep(100)
                        Next
                    Catch ex As Exception

                    End Try
                    Exit Sub
                End If

            Else

                ' A non-OK reply is treated the same way: the uploads are removed and the method
                ' ends without tagging.
                Try
                    For Each file In resultAllFileID.Split("|")
                        objselriRia.removeCLIMail(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage, file)
                        Thread.Sleep(100)
                    Next
                Catch ex As Exception

                End Try
                Exit Sub

' Reached only from the upload loop. The failing service reply is shown to the user and nothing is
' tagged.
dbError:
                'ADM-92.DB Error.
                MsgBox(result)
                Exit Sub
            End If

        Catch ex As Exception
            ' Errors not caught locally anywhere in the flow end here, and only the exception text
            ' is shown.
            MsgBox(ex.Message)

        End Try
    End Sub
End Class
