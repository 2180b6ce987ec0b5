Option Compare Text
Imports System
Imports System.Text
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Text.RegularExpressions
Imports AddinExpress.OL
Imports Microsoft.Toolkit.Forms.UI.Controls
Imports System.Management
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.Linq
Imports System.DirectoryServices.ActiveDirectory
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports Infragistics.Win.UltraWinTree
Imports System.Web
Imports ElbeTro.clsMetadata
Imports System.Web.Script.Serialization
Imports System.Runtime.Serialization.Formatters.Binary


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Uploads a copy of the active Word document to a web service, lets the user choose a target
    ''' in a modal browser dialog, then asks the service where the document was booked and re-saves
    ''' the open document there or in the temp folder, recording the result in docProps. The outer
    ''' Catch turns every failure, including the rethrow at the upload, into a message box, so
    ''' callers never receive an exception.
    ''' </summary>
    Sub StoreDoc()

        Try
            ' The original Subject is kept so it can be written back before the temp save is
            ' finalised, after being overwritten with the document name.
            Dim subjValue As String = ""
            Try
                subjValue = WordApp.ActiveDocument.BuiltInDocumentProperties("Subject")
            Catch ex As Exception

            End Try
            Try
                ' Failures here, for example when properties cannot be written, are ignored and
                ' the method carries on.
                WordApp.ActiveDocument.BuiltInDocumentProperties("Subject") = WordApp.ActiveDocument.Name
            Catch ex As Exception

            End Try
            ' For non-O365 documents an id of "-1" becomes "-2", which the Comments step below
            ' treats as a marker: it resets the id to Nothing and empties Comments.
            If Not docProps.boolIsO365 Then

                If docProps.strDosIdValue = "-1" Then
                    docProps.strDosIdValue = "-2"
                End If
            End If
            ' The temp folder must exist before the WriteAllBytes, SaveAs and Copy calls below
            ' write into it.
            If Not Directory.Exists(PathTmpGet) Then
                Directory.CreateDirectory(PathTmpGet)
            End If

            ' Title gets a tag built from the current tick count; the same text is kept in
            ' docProps so the O365 branch can apply it again after reading the current properties.
            WordApp.ActiveDocument.BuiltInDocumentProperties("Title") = "CICDocMerge|" & Now.Ticks
            docProps.strdocTitle = "CICDocMerge|" & Now.Ticks

            Try
                ' strDosIdValue is a string compared with a number, so VB converts it; only ids
                ' converting to more than 1 take this branch, and a non-numeric id throws and is
                ' swallowed by the Catch below.
                If docProps.strDosIdValue > 1 Then
                    ' Comments carries ten pipe-separated docProps fields in fixed order, starting
                    ' with the id and save path, e.g. id 42 gives "42|<savePath>|<typeId>|...".
                    WordApp.ActiveDocument.BuiltInDocumentProperties("Comments") = docProps.strDosIdValue & "|" & docProps.savePathValue & "|" & docProps.intTypeIdValue & "|" & docProps.strEmailValue &
                            "|" & docProps.intPageCountValue & "|" & docProps.strSynopsisValue & "|" & docProps.intUseDescValue & "|" & docProps.strUseDocValue & "|" &
                            docProps.intParentAgeIdValue & "|" & docProps.intSublevelValue
                    ' The exact written string is cached so the O365 branch can restore it onto
                    ' the document.
                    docProps.strDocComments = WordApp.ActiveDocument.BuiltInDocumentProperties("Comments").Value.ToString
                Else
                    If docProps.strDosIdValue = "-2" Then
                        If Not docProps.boolIsO365 Then
                            docProps.strDosIdValue = Nothing
                        End If
                        WordApp.ActiveDocument.BuiltInDocumentProperties("Comments") = ""
                    End If
                End If
            Catch ex As Exception

            End Try
            ' savePath stays empty unless the temp save fails; it then holds the previous save
            ' path so its lock can be released once the booking succeeds.
            Dim savePath As String = ""
            Try
                If docProps.boolIsO365 Then
                    ' O365 documents are not moved: the current Title and Comments are captured so
                    ' they can be put back after the export.
                    Dim docTitle As String = WordApp.ActiveDocument.BuiltInDocumentProperties("Title").Value.ToString
                    Dim docComments As String = WordApp.ActiveDocument.BuiltInDocumentProperties("Comments").Value.ToString

                    If docProps.strDosIdValue > 1 Then
                        WordApp.ActiveDocument.BuiltInDocumentProperties("Title") = docProps.strdocTitle
                        WordApp.ActiveDocument.BuiltInDocumentProperties("Comments") = docProps.strDocComments
                    End If

                    ' WordOpenXML returns the whole document as one XML string; its UTF-8 bytes go
                    ' into the temp folder under the document's name without changing where Word
                    ' has the document open. Replace collapses the doubled backslash produced when
                    ' PathTmpGet already ends in one.
                    Dim xmlDoc As String = WordApp.ActiveDocument.WordOpenXML
                    Dim tmpByte() As Byte = System.Text.Encoding.UTF8.GetBytes(xmlDoc)
                    File.WriteAllBytes(Replace(PathTmpGet & "\" & WordApp.ActiveDocument.Name, "\\", "\"), tmpByte)

                    ' The captured values are put back so the export leaves the open document's
                    ' properties as they were.
                    WordApp.ActiveDocument.BuiltInDocumentProperties("Title") = docTitle
                    WordApp.ActiveDocument.BuiltInDocumentProperties("Comments") = docComments

                Else
                    ' Non-O365: a stale temp file of the same name is deleted, then SaveAs moves
                    ' the open document to the temp path, so later Save calls in this method write
                    ' to that file.
                    If File.Exists(PathTmpGet & "\" & WordApp.ActiveDocument.Name) Then
                        File.Delete(PathTmpGet & "\" & WordApp.ActiveDocument.Name)
                    End If
                    WordApp.ActiveDocument.SaveAs(Replace(PathTmpGet & "\" & WordApp.ActiveDocument.Name, "\\", "\"), WdSaveFormat.wdFormatDocumentDefault)
                End If
            Catch exit_notification As Exception
                ' On a failed temp save the previous save path is remembered and the document is
                ' saved in place instead.
                savePath = docProps.savePathValue

                Try
                    ' The skip flag brackets this internal save, as it does around every internal
                    ' save and SaveAs in this method.
                    docProps.boolSkipAfterSaveValue = True
                    WordApp.ActiveDocument.Saved = False
                    WordApp.ActiveDocument.Save()
                    docProps.boolSkipAfterSaveValue = False
                Catch ex As Exception

                End Try

            End Try
            ' The tick count gives each upload copy its own file name in the temp folder.
            Dim DocCopy As String = PathTmpGet & "\copy_" & Now.Ticks & ".docx"
            If File.Exists(Replace(DocCopy, "\\", "\")) Then
                File.Delete(Replace(DocCopy, "\\", "\"))
            End If
            ' Recent-file entries and document properties are cleared for non-O365 documents
            ' before the copy is taken.
            If Not docProps.boolIsO365 Then
                CleanUpRecentFiles(False)
                ClearDocProps()
            End If
            ' The upload reads this separate copy rather than the temp file that Word holds open
            ' after the SaveAs above.
            File.Copy(Replace(PathTmpGet & "\" & WordApp.ActiveDocument.Name, "\\", "\"), Replace(DocCopy, "\\", "\"))
            Try
                docProps.boolSkipAfterSaveValue = True
                ' The original Subject is written back and saved into the temp file, leaving the
                ' uploaded copy with the document name as Subject.
                WordApp.ActiveDocument.BuiltInDocumentProperties("Subject") = subjValue
                WordApp.ActiveDocument.Saved = False
                WordApp.ActiveDocument.Save()
                docProps.boolSkipAfterSaveValue = False
            Catch ex As Exception

            End Try

            ' Login is checked before the stored username, password and key are sent to the
            ' service.
            CheckLogin()

            Dim cWS As New ElbeTro.selriRia.selriRia
            ' The service address is the base URL from the settings plus a fixed path.
            cWS.Url = st.GetRegSetting("CICEROWebUrl", "") & "/webservices/selriRia.asmx"
            Dim langToSend As Integer = 0
            ' The language setting is mapped to the service's codes: 0 to 1, 1 to 2, 2 to 5,
            ' anything else to 1; an empty setting gives Val 0 and so code 1.
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                langToSend = 1
            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                langToSend = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                langToSend = 5
            Else
                langToSend = 1
            End If
            Dim xRes As String = ""
            Try
                ' The key is decrypted from the settings and the copy is sent as a byte buffer; on
                ' failure the copy is deleted and the exception is rethrown to the outer handler,
                ' which shows it.
                xRes = cWS.saveElbeTro(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), langToSend, st.createFileBuffer(DocCopy))
            Catch ex As Exception
                Try
                    System.IO.File.Delete(DocCopy)
                Catch ex2 As Exception

                End Try
                Throw
            End Try

            ' Title and Comments markers are cleared and saved now that the copy has been
            ' uploaded.
            WordApp.ActiveDocument.BuiltInDocumentProperties("Title") = ""
            WordApp.ActiveDocument.BuiltInDocumentProperties("Comments") = ""
            WordApp.ActiveDocument.Save()
            Try
                System.IO.File.Delete(DocCopy)
            Catch ex As Exception

            End Try
            ' A successful reply is "OK", one separator character and the file id, so Substring(3)
            ' yields the id; a reply shorter than two characters makes Substring throw into the
            ' outer handler.
            If xRes.Substring(0, 2) = "OK" Then
                'access the web here.
                Dim tmpGUID As String = xRes.Substring(3)
                ' This fresh id goes to the web page as dGUID and is later sent to the service to
                ' ask for the booking result, linking the two requests.
                Dim tmpGuid2 As Guid = Guid.NewGuid
                Dim browserDialogStore As New BrowserStore
                ' The page receives the store type, URL-encoded username and password, language
                ' code, uploaded file id and the dGUID.
                browserDialogStore.LoadUrl(st.GetRegSetting("CICEROWebUrl", "") & "/contents/tools/fileElbeTro.aspx?type=store&u=" & System.Web.HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & System.Web.HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) & "&l=" & langToSend & "&fileID=" & tmpGUID & "&dGUID=" & System.Web.HttpUtility.UrlEncode(tmpGuid2.ToString))
                browserDialogStore.StartPosition = FormStartPosition.CenterScreen
                browserDialogStore.MaximizeBox = True
                browserDialogStore.MinimizeBox = False
                ' Maximum size is the full screen, minimum 1024x768, start size the screen less
                ' 200 in each direction, e.g. 1920x1080 gives 1720x880.
                Dim sizeTmp As Size = New Size
                sizeTmp.Width = My.Computer.Screen.Bounds.Size.Width
                sizeTmp.Height = My.Computer.Screen.Bounds.Size.Height
                Dim sizeTmpMin As Size = New Size
                sizeTmpMin.Width = 1024
                sizeTmpMin.Height = 768
                Dim sizeStart As Size = New Size
                sizeStart.Width = My.Computer.Screen.Bounds.Size.Width - 200
                sizeStart.Height = My.Computer.Screen.Bounds.Size.Height - 200

                browserDialogStore.MinimumSize = sizeTmpMin
                browserDialogStore.MaximumSize = sizeTmp
                browserDialogStore.Size = sizeStart

                browserDialogStore.FormBorderStyle = FormBorderStyle.Sizable
                browserDialogStore.SizeGripStyle = Windows.Forms.SizeGripStyle.Auto
                ' ShowDialog blocks until the user closes the page, so the booking query below
                ' runs only afterwards.
                browserDialogStore.ShowDialog()

                Try
                    browserDialogStore.Dispose()
                Catch ex As Exception

                End Try

                ' When True, the reply payload after "OK" and the separator is
                ' "docId|path|savePath" and the booked path is field 1; when False the whole
                ' payload is the path.
                Dim _isFromLgaServer As Boolean = False

                Try
                    ' The V2 query is tried first; if it throws, the older query at the Catch is
                    ' used and the flag stays False.
                    xRes = cWS.getElbeTroBookedOnMatterV2(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), langToSend, tmpGuid2)
                    If Not docProps.boolIsO365 Then
                        ' The flag is set for non-O365 documents, then tested by reading field 1;
                        ' IIf evaluates both branches, and a payload with fewer than two fields
                        ' throws and resets the flag to False.
                        _isFromLgaServer = True
                        Try
                            Try
                                Dim _docId As String = IIf(_isFromLgaServer, xRes.Substring(3).Split("|")(1), xRes.Substring(3))
                            Catch ex As Exception
                                _isFromLgaServer = False
                                Dim _docId As String = xRes.Substring(3)
                            End Try
                        Catch ex As Exception
                            _isFromLgaServer = False
                        End Try
                    End If
                Catch ex As Exception
                    xRes = cWS.getElbeTroBookedOnMatter(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), langToSend, tmpGuid2)
                End Try

                ' Only an "OK" booking reply leads to re-saving; otherwise the uploaded entry is
                ' removed.
                If xRes.Substring(0, 2) = "OK" Then
                    'need to change filepath to match filepath in the database
                    If savePath <> "" Then
                        ' Releases the lock on the path kept when the temp save failed.
                        RemoveLock(savePath)
                    End If
                    Dim tmpPath As String = ""
                    Try
                        ' The booked path is field 1 in the new layout, or the whole payload
                        ' otherwise.
                        tmpPath = IIf(_isFromLgaServer, xRes.Substring(3).Split("|")(1), xRes.Substring(3))
                    Catch ex As Exception
                        tmpPath = xRes.Substring(3)
                    End Try
                    ' Non-O365 documents record the booked path with a "BOOKED|" prefix.
                    If tmpPath <> "" And Not docProps.boolIsO365 Then
                        docProps.savePathValue = "BOOKED|" & tmpPath
                    Else
                        ' An O365 document without a save path takes it from field 2; a missing
                        ' field is ignored.
                        If tmpPath <> "" And docProps.boolIsO365 And docProps.savePathValue = "" Then
                            Try
                                docProps.savePathValue = (xRes.Substring(3).Split("|")(2))
                            Catch ex As Exception

                            End Try
                        Else
                            ' Reached when the booked path is empty or an O365 document already
                            ' has a save path: the uploaded entry is removed and the method ends
                            ' without re-saving.
                            Try
                                'Remove the database row

                                cWS.removeElbeTro(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), langToSend, tmpGUID)
                            Catch ex As Exception

                            End Try
                            Exit Sub

                        End If
                    End If
                    If Not docProps.boolIsO365 Then
                        Try
                            ' openPath starts as the temp folder, the directory part of the temp
                            ' file path.
                            Dim openPath As String = Replace(PathTmpGet & "\" & WordApp.ActiveDocument.Name, "\\", "\").Substring(0, Replace(PathTmpGet & "\" & WordApp.ActiveDocument.Name, "\\", "\").LastIndexOf("\"))
                            Dim docIdPath() As String = Nothing
                            ' docIdPath(0) holds the booked path: field 1 in the new layout, or
                            ' the first field of the whole reply, still prefixed with "OK_", in
                            ' the old one.
                            If _isFromLgaServer Then
                                docIdPath = xRes.Substring(3).Split("|")(1).Split("|")
                            Else
                                docIdPath = xRes.Split("|")
                            End If
                            Try
                                ' The file name after the last backslash is appended, e.g.
                                ' "\\srv\share\a.docx" gives "a.docx"; a path without a backslash
                                ' makes Substring(-1) throw, giving the placeholder name below.
                                openPath = openPath & "\" & Replace(docIdPath(0), "OK_", "").Substring(Replace(docIdPath(0), "OK_", "").LastIndexOf("\")).Substring(1)
                            Catch ex As Exception
                                openPath = openPath & "\" & "WebDAV_OPEN_FAILED.docx"
                            End Try
                            Try
                                ' An existing file at openPath is deleted so a later SaveAs there
                                ' does not meet it.
                                If File.Exists(openPath) And Not docProps.boolIsO365 Then
                                    File.Delete(openPath)
                                End If
                            Catch ex As Exception

                            End Try
                            Try

                                Dim tmpDocPath As String = ""
                                Try
                                    tmpDocPath = IIf(_isFromLgaServer, xRes.Substring(3).Split("|")(1), xRes.Substring(3))
                                Catch ex As Exception
                                    tmpDocPath = xRes.Substring(3)
                                End Try
                                Try
                                    ' An http path is marked WEBDAV; otherwise the server name is
                                    ' cut from a UNC path, e.g. "\\srv\share\a.docx" has its next
                                    ' backslash at 5, giving Substring(2, 3) = "srv". A path
                                    ' shorter than four characters throws and the Catch retries
                                    ' the UNC parse.
                                    If tmpDocPath.Substring(0, 4).ToLower = "http" Then
                                        tmpDocPath = "WEBDAV"
                                    Else
                                        tmpDocPath = tmpDocPath.Substring(2, tmpDocPath.IndexOf("\", 2) - 2)
                                    End If
                                Catch ex As Exception
                                    tmpDocPath = tmpDocPath.Substring(2, tmpDocPath.IndexOf("\", 2) - 2)
                                End Try

                                ' A drive-letter path such as "C:\x\a.docx" finds a backslash at 2
                                ' and yields an empty name, so it falls to the local-save branch.
                                If tmpDocPath <> "" Then
                                    If tmpDocPath = "WEBDAV" Then
                                        Try
                                            docProps.savePathValue = ""
                                            Dim tmpDocPath2 As String = ""
                                            ' The full booked address is re-read so the document
                                            ' can be saved directly to the web location.
                                            Try
                                                tmpDocPath2 = IIf(_isFromLgaServer, xRes.Substring(3).Split("|")(1), xRes.Substring(3))
                                            Catch ex As Exception
                                                tmpDocPath2 = xRes.Substring(3)
                                            End Try
                                            'this is when the document is opened via webDAV
                                            'So the CLI Opens the word Document directly from the Sharepoint folder
                                            WordApp.ActiveDocument.SaveAs(tmpDocPath2, WdSaveFormat.wdFormatDocumentDefault)

                                            ' After saving to the web location the document counts
                                            ' as O365; in the new layout its id and save path come
                                            ' from fields 0 and 2.
                                            docProps.boolIsO365 = True

                                            If _isFromLgaServer Then
                                                docProps.strDosIdValue = xRes.Substring(3).Split("|")(0)
                                                docProps.savePathValue = xRes.Substring(3).Split("|")(2)
                                            End If

                                            CleanUpRecentFiles(False)

                                        Catch ex As Exception
                                            ' If the web save fails, the document is saved to
                                            ' openPath, which becomes the save path and is locked.
                                            docProps.boolSkipAfterSaveValue = True
                                            WordApp.ActiveDocument.SaveAs(openPath, WdSaveFormat.wdFormatDocumentDefault)
                                            docProps.boolSkipAfterSaveValue = False
                                            docProps.savePathValue = openPath
                                            SetLock(openPath)
                                            CleanUpRecentFiles(False)
                                        End Try
                                    Else

                                        'Check if the network path is ready
                                        If IsDriveReady(tmpDocPath) Then

                                            ' The server is reachable, so the booked path is
                                            ' re-read to check whether the file is already there.
                                            Dim appPath As String = ""
                                            Try
                                                appPath = IIf(_isFromLgaServer, xRes.Substring(3).Split("|")(1), xRes.Substring(3))
                                            Catch ex As Exception
                                                appPath = xRes.Substring(3)
                                            End Try
                                            'file is on a hard drive that is ready
                                            'make sure the file is there before opening
                                            If File.Exists(appPath) Then
                                                ' If the booked file exists, the document is saved
                                                ' over it, the save path is cleared and the document
                                                ' properties are reset.
                                                docProps.savePathValue = ""
                                                WordApp.ActiveDocument.SaveAs(appPath, WdSaveFormat.wdFormatDocumentDefault)
                                                ClearDocProps()
                                                CleanUpRecentFiles(False)
                                            Else
                                                ' If the booked file is missing, the document falls
                                                ' back to openPath, which is recorded and locked.
                                                docProps.boolSkipAfterSaveValue = True
                                                WordApp.ActiveDocument.SaveAs(openPath, WdSaveFormat.wdFormatDocumentDefault)
                                                docProps.boolSkipAfterSaveValue = False
                                                docProps.savePathValue = openPath
                                                SetLock(openPath)
                                                CleanUpRecentFiles(False)
                                            End If
                                        Else
                                            'file is on hd that is not ready
                                            'application will work on savepath
                                            docProps.boolSkipAfterSaveValue = True
                                            ' The server is not ready: the document is saved to
                                            ' openPath but the lock goes on the booked path
                                            ' without its "OK_" prefix, and savePathValue is left
                                            ' unchanged.
                                            WordApp.ActiveDocument.SaveAs(openPath, WdSaveFormat.wdFormatDocumentDefault)
                                            docProps.boolSkipAfterSaveValue = False
                                            SetLock(Replace(docIdPath(0), "OK_", ""))
                                            CleanUpRecentFiles(False)
                                        End If

                                    End If

                                Else
                                    'savepath and docid are not returning proper values
                                    'so cli objects will work on open path
                                    'SO OPEN PATH IS FROM LOCAL DRIVE AS OF NOW
                                    docProps.boolSkipAfterSaveValue = True
                                    ' With no server name, the document is saved to openPath,
                                    ' which becomes the save path and is locked.
                                    WordApp.ActiveDocument.SaveAs(openPath, WdSaveFormat.wdFormatDocumentDefault)
                                    docProps.boolSkipAfterSaveValue = False
                                    docProps.savePathValue = openPath
                                    SetLock(openPath)
                                    CleanUpRecentFiles(False)
                                End If
                            Catch ex As Exception
                                ' Any failure while handling the booked path ends in the same
                                ' local save and lock on openPath.
                                docProps.boolSkipAfterSaveValue = True
                                WordApp.ActiveDocument.SaveAs(openPath, WdSaveFormat.wdFormatDocumentDefault)
                                docProps.boolSkipAfterSaveValue = False
                                docProps.savePathValue = openPath
                                SetLock(openPath)
                                CleanUpRecentFiles(False)
                            End Try
                        Catch ex As Exception
                            ' Failures outside those fallbacks, such as building openPath, are
                            ' shown to the user.
                            MsgBox(ex.Message)
                        End Try
                    End If

                Else
                    Try
                        ' The uploaded entry, identified by the id from the first reply, is
                        ' removed when the booking reply is not OK; failures here are ignored.
                        cWS.removeElbeTro(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), langToSend, tmpGUID)
                    Catch ex As Exception

                    End Try
                End If
            Else
                ' A first reply that is not OK is shown to the user as it stands.
                MsgBox(xRes)
            End If
        Catch ex As Exception
            ' Every failure not handled above, including the rethrown upload error, ends here as a
            ' message.
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
