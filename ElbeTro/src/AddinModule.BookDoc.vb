Option Compare Text

Imports Word = Microsoft.Office.Interop.Word
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Sync"

    ''' <summary>
    ''' Books the active Word document. It saves the document to a free temp file, uploads a copy
    ''' through the web service and lets the user pick a destination in a browser dialog. It then
    ''' reopens the document at the returned location, or falls back to a local copy with a lock.
    ''' isStore only changes which dialog and page type are shown. Failures not caught locally end
    ''' in the outer Catch with a message box.
    ''' </summary>
    Public Sub BookDoc(Optional ByVal isStore As Boolean = False)
        Try
            WordApp.ActiveDocument.Saved = False
            Dim intTimer As Integer = 0

            ' The current Subject is kept so it can be restored after the document name has been
            ' carried through the save as a temporary Subject.
            Dim strSaveSubject As String = ""
            Try
                strSaveSubject = WordApp.ActiveDocument.BuiltInDocumentProperties("Subject").Value.ToString()
            Catch ex As Exception

            End Try

            Try
                WordApp.ActiveDocument.BuiltInDocumentProperties("Subject") = WordApp.ActiveDocument.Name
            Catch ex As Exception

            End Try

            ' The elapsed time is read before Finish stops the timer, and is later sent as
            ' timerSeconds in the dialog URL.
            intTimer = clTimerWord.getTimeElapsed()
            clTimerWord.Finish()

            ' Turning -1 into -2 sends the id test below into the branch that clears the id and
            ' empties Comments.
            If Not docProps.boolIsO365 Then
                'this makes sure the doc gets saved prior to saving locally
                If docProps.strDosIdValue = "-1" Then
                    docProps.strDosIdValue = "-2"
                End If
            End If

            ' A folder created here gets no ACL changes, unlike the one made by InitPathTmp at
            ' startup.
            If Not System.IO.Directory.Exists(PathTmpGet) Then
                System.IO.Directory.CreateDirectory(PathTmpGet)
            End If
            'Create a temp local file path that, if needed, we will save the changed to this 
            Dim intwordTmp As Integer = 1
            Dim localTmpPathExists As Boolean = False
            Dim localTmpPath As String = ""
            Dim LocalProtectedCopyFilePath As String = ""

            ' Probes TMP001, TMP002 and so on in PathTmpGet. A name that does not exist is taken,
            ' one held open elsewhere is skipped, and a leftover not in use is deleted and reused.
            ' With TMP001 and TMP002 locked, TMP003 is chosen.
            While localTmpPathExists = False
                Dim strIntwordTmp As String = ""

                ' Pads to three digits: 7 gives "007", 42 gives "042", and from 100 on the number
                ' is used as is.
                If intwordTmp < 10 Then
                    strIntwordTmp = "00" & intwordTmp
                ElseIf intwordTmp < 100 Then
                    strIntwordTmp = "0" & intwordTmp
                Else
                    strIntwordTmp = intwordTmp
                End If

                If Not System.IO.File.Exists(PathTmpGet & "TMP" & strIntwordTmp & ".DOCX") Then
                    'good to use temp file
                    localTmpPath = PathTmpGet & "TMP" & strIntwordTmp & ".DOCX"
                    localTmpPathExists = True
                ElseIf FileInUse(PathTmpGet & "TMP" & strIntwordTmp & ".DOCX") Then
                    'go to next filename
                    intwordTmp += 1
                Else
                    'this temp file exists but is not in use, clean it up and use it
                    System.IO.File.Delete(PathTmpGet & "TMP" & strIntwordTmp & ".DOCX")
                    localTmpPath = PathTmpGet & "TMP" & strIntwordTmp & ".DOCX"
                    localTmpPathExists = True
                End If
            End While
            ' The tick count makes the name unique per call. PathTmpGet already ends in a
            ' backslash, so this yields a doubled separator that the Replace calls below collapse.
            LocalProtectedCopyFilePath = PathTmpGet & "\copy_" & Now.Ticks & ".docx"

            ' Both paths are cleared so that SaveAs and File.Copy never meet an existing file.
            If System.IO.File.Exists(Replace(localTmpPath, "\\", "\")) Then System.IO.File.Delete(Replace(localTmpPath, "\\", "\"))
            If System.IO.File.Exists(Replace(LocalProtectedCopyFilePath, "\\", "\")) Then System.IO.File.Delete(Replace(LocalProtectedCopyFilePath, "\\", "\"))

            'Default Word SaveAs.  This will only be used if we are unable to save the file to the DAV or if it's a local file
            WordApp.ActiveDocument.BuiltInDocumentProperties("Title") = "CICDocMerge|" & Now.Ticks
            docProps.strdocTitle = "CICDocMerge|" & Now.Ticks

            ' A count of 0 is treated as unknown and recomputed; if that fails it stays 0.
            If docProps.intPageCountValue = 0 Then
                'then set to 0 so compute it here
                Try
                    docProps.intPageCountValue = WordApp.ActiveDocument.Content.ComputeStatistics(Word.WdStatistic.wdStatisticPages)
                Catch ex As Exception

                End Try
            End If
            Try
                ' The string id is converted to a number for this test. A value that does not
                ' convert throws, and the Catch then skips both branches.
                If docProps.strDosIdValue > 1 Then
                    ' Ten docProps values are joined with pipes, id first and save path second.
                    ' The copy kept in strDocComments is what the O365 branch writes back before
                    ' exporting.
                    WordApp.ActiveDocument.BuiltInDocumentProperties("Comments") = docProps.strDosIdValue & "|" & docProps.savePathValue & "|" & docProps.intTypeIdValue & "|" & docProps.strEmailValue & "|" & docProps.intPageCountValue & "|" & docProps.strSynopsisValue & "|" & docProps.intUseDescValue & "|" & docProps.strUseDocValue & "|" & docProps.intParentAgeIdValue & "|" & docProps.intSublevelValue
                    docProps.strDocComments = WordApp.ActiveDocument.BuiltInDocumentProperties("Comments").Value.ToString()
                ElseIf docProps.strDosIdValue = "-2" Then
                    If Not docProps.boolIsO365 Then
                        'Suppress BEFORE SAVE and AFTER SAVE APS events
                        'LocalBeforeAndAfterHandling passes these to Cliconnect
                        docProps.strDosIdValue = Nothing
                    End If
                    ' An id of -2 leaves Comments empty, so the saved temp file carries no booking
                    ' fields.
                    WordApp.ActiveDocument.BuiltInDocumentProperties("Comments") = ""
                End If
            Catch ex As Exception

            End Try

            ' O365 documents are not saved with SaveAs. Instead the document's WordOpenXML is
            ' written as UTF-8 bytes to the temp path, so the open document keeps its own path.
            If docProps.boolIsO365 Then
                ' The current values are read first so the temporary ones can be put back after
                ' the export.
                Dim currentTitle As String = WordApp.ActiveDocument.BuiltInDocumentProperties("Title").Value.ToString()
                Dim currentComments As String = WordApp.ActiveDocument.BuiltInDocumentProperties("Comments").Value.ToString()
                'Set the title and comments so the ids are lost when save as occurs
                If docProps.strDosIdValue > 1 Then
                    WordApp.ActiveDocument.BuiltInDocumentProperties("Title") = docProps.strdocTitle
                    WordApp.ActiveDocument.BuiltInDocumentProperties("Comments") = docProps.strDocComments
                End If

                Dim strWordOpenXML As String = WordApp.ActiveDocument.WordOpenXML
                Dim bytestrWordOpenXML() As Byte = System.Text.Encoding.UTF8.GetBytes(strWordOpenXML)
                System.IO.File.WriteAllBytes(localTmpPath, bytestrWordOpenXML)
                'Now set the title and comments back
                WordApp.ActiveDocument.BuiltInDocumentProperties("Title") = currentTitle
                WordApp.ActiveDocument.BuiltInDocumentProperties("Comments") = currentComments
            Else
                ' After SaveAs the open document is the temp file, so the later Save and SaveAs
                ' calls act on that file.
                WordApp.ActiveDocument.SaveAs(Replace(localTmpPath, "\\", "\"), Word.WdSaveFormat.wdFormatDocumentDefault)
            End If

            ' Only non-O365 documents run CleanUpRecentFiles and ClearDocProps here. The O365
            ' branches further down still read docProps.savePathValue.
            If Not docProps.boolIsO365 Then
                CleanUpRecentFiles(False)

                ClearDocProps()
            End If
            'save current converted local doc to a protected copy in the TMP folder...only called in the case the file is protected and or outside the DAV.
            System.IO.File.Copy(Replace(localTmpPath, "\\", "\"), Replace(LocalProtectedCopyFilePath, "\\", "\"))



            ' Subject is restored only after both temp files exist, so they carry the document
            ' name as Subject.
            Try
                WordApp.ActiveDocument.BuiltInDocumentProperties("Subject") = strSaveSubject
            Catch ex As Exception

            End Try


            ' CheckLogin runs before the upload, which sends the stored credentials.
            CheckLogin()


            Dim cWS As New selriRia.selriRia
            cWS.Url = st.GetRegSetting("GARRETECWebUrl", "") & "/webservices/selriRia.asmx"
            ' Maps the Language setting to the service's code: 0 gives 1, 1 gives 2, 2 gives 5,
            ' and anything else gives 1.
            Dim int_Lang As Integer = 0
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                int_Lang = 1
            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                int_Lang = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                int_Lang = 5
            Else
                int_Lang = 1
            End If

            ' The upload sends the protected copy, not the open document. The key is decrypted,
            ' while user name and password are passed exactly as stored.
            Dim result As String = cWS.saveElbeTro(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), int_Lang, st.createFileBuffer(LocalProtectedCopyFilePath))

            ' Title and Comments are blanked before Save, so the document on disk keeps no booking
            ' markers from this call.
            WordApp.ActiveDocument.BuiltInDocumentProperties("Title") = ""
            WordApp.ActiveDocument.BuiltInDocumentProperties("Comments") = ""

            WordApp.ActiveDocument.Save()

            ' A reply shorter than two characters makes Substring throw into the outer Catch. The
            ' file id is everything after the first three characters, so "OK|123" gives "123".
            If result.Substring(0, 2) = "OK" Then


                Dim newFileID As String = result.Substring(3)

                ' The same GUID goes into the dialog URL and into the booked-on lookup below,
                ' which ties the user's choice in the dialog to this upload.
                Dim locationGuid As Guid = System.Guid.NewGuid()


                ' isStore opens the page with type=store; otherwise the default page opens. Both
                ' receive the same credentials, language, timer, file id and GUID.
                If isStore Then
                    Dim BrowserStore As New BrowserStore
                    BrowserStore.LoadUrl(st.GetRegSetting("GARRETECWebUrl", "") & "/contents/tools/fileElbeTro.aspx?type=store&u=" & HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) & "&l=" & int_Lang & "&timerSeconds=" & intTimer & "&fileID=" & newFileID & "&dGUID=" & HttpUtility.UrlEncode(locationGuid.ToString))
                    BrowserStore.StartPosition = FormStartPosition.CenterScreen
                    BrowserStore.MaximizeBox = True
                    BrowserStore.MinimizeBox = False

                    Dim maxSize As New Size With {.Width = My.Computer.Screen.Bounds.Size.Width, .Height = My.Computer.Screen.Bounds.Size.Height}

                    ' On a 1920x1080 screen the dialog opens at 1720x880. It can shrink to
                    ' 1024x768 and grow to the full screen.
                    Dim minSize As New Size With {.Width = 1024, .Height = 768}
                    Dim defaultsize As New Size With {.Width = My.Computer.Screen.Bounds.Size.Width - 200, .Height = My.Computer.Screen.Bounds.Size.Height - 200}

                    With BrowserStore
                        .MinimumSize = minSize
                        .MaximumSize = maxSize
                        .Size = defaultsize
                        .FormBorderStyle = FormBorderStyle.Sizable
                        .SizeGripStyle = SizeGripStyle.Auto
                    End With

                    ' ShowDialog blocks until the user closes the page, so the lookup below runs
                    ' only after the choice is made.
                    BrowserStore.ShowDialog()

                    Try
                        BrowserStore.Dispose()
                    Catch ex As Exception

                    End Try


                Else
                    Dim Browser As New BrowserDMS
                    Browser.LoadUrl(st.GetRegSetting("GARRETECWebUrl", "") & "/contents/tools/fileElbeTro.aspx?u=" & HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) & "&l=" & int_Lang & "&timerSeconds=" & intTimer & "&fileID=" & newFileID & "&dGUID=" & HttpUtility.UrlEncode(locationGuid.ToString))
                    Browser.StartPosition = FormStartPosition.CenterScreen
                    Browser.MaximizeBox = True
                    Browser.MinimizeBox = False
                    Dim maxSize As New Size With {.Width = My.Computer.Screen.Bounds.Size.Width, .Height = My.Computer.Screen.Bounds.Size.Height}

                    Dim minSize As New Size With {.Width = 1024, .Height = 768}
                    Dim defaultsize As New Size With {.Width = My.Computer.Screen.Bounds.Size.Width - 200, .Height = My.Computer.Screen.Bounds.Size.Height - 200}

                    With Browser
                        .MinimumSize = minSize
                        .MaximumSize = maxSize
                        .Size = defaultsize
                        .FormBorderStyle = FormBorderStyle.Sizable
                        .SizeGripStyle = SizeGripStyle.Auto
                    End With

                    Browser.ShowDialog()

                    Try
                        Browser.Dispose()
                    Catch ex As Exception

                    End Try
                End If

                ' iswebdav ends True only for a non-O365 document whose V2 reply has at least two
                ' pipe fields after the first three characters; otherwise the probe below throws
                ' and resets it. For "OK|42|\\srv\docs\a.docx|P" the fields are 42, the path and
                ' P.
                Dim iswebdav As Boolean = False
                Try
                    result = cWS.getElbeTroBookedOnMatterV2(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), int_Lang, locationGuid)
                    If Not docProps.boolIsO365 Then
                        iswebdav = True

                        Try
                            Try
                                IIf(iswebdav, result.Substring(3).Split(CChar("|"))(1), result.Substring(3))
                            Catch ex As Exception
                                iswebdav = False
                                result.Substring(3)
                            End Try
                        Catch ex As Exception
                            iswebdav = False
                        End Try
                    End If
                Catch ex As Exception
                    ' On any failure of the V2 call the older method is used. iswebdav then stays
                    ' False, so that reply is read as one location.
                    result = cWS.getElbeTroBookedOnMatter(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), int_Lang, locationGuid)
                End Try

                If result.Substring(0, 2) = "OK" Then

                    Dim newLocation As String = ""
                    'Parse result to remove the OK | from the returned string
                    Try
                        ' With iswebdav the location is the second pipe field; otherwise it is the
                        ' whole reply after the first three characters.
                        newLocation = IIf(iswebdav, result.Substring(3).Split(CChar("|"))(1), result.Substring(3))
                    Catch ex As Exception
                        newLocation = result.Substring(3)
                    End Try
                    'added check to ensure CICEROWEB is setting non webdav save location
                    'changed to check for blank location
                    If newLocation <> "" And Not docProps.boolIsO365 Then
                        docProps.savePathValue = "BOOKED|" & newLocation
                    ElseIf newLocation <> "" And docProps.boolIsO365 And docProps.savePathValue = "" Then
                        Try
                            docProps.savePathValue = result.Substring(3).Split(CChar("|"))(2)
                        Catch ex As Exception
                        End Try
                    Else
                        ' An empty location, or an O365 document that already had a save path,
                        ' removes the uploaded file by its id and ends the booking.
                        Try
                            cWS.removeElbeTro(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), int_Lang, newFileID)
                        Catch ex As Exception

                        End Try
                        Exit Sub
                    End If

                Else
                    ' A reply without OK also removes the uploaded file by its id and ends here.
                    Try

                        cWS.removeElbeTro(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), int_Lang, newFileID)

                    Catch ex As Exception

                    End Try
                    Exit Sub
                End If
                If Not docProps.boolIsO365 Then
                    Try
                        ' This is the temp file's folder without a trailing separator; the booked
                        ' file's name is appended below.
                        Dim localFolder As String = localTmpPath.Substring(0, localTmpPath.LastIndexOf("\"))
                        Dim arrResult() As String = Nothing

                        ' With iswebdav, arrResult holds only the location. Otherwise it is the
                        ' whole reply split on pipes, so element 0 begins with the status text.
                        If iswebdav Then
                            arrResult = result.Substring(3).Split(CChar("|"))(1).Split(CChar("|"))
                        Else
                            arrResult = result.Split(CChar("|"))
                        End If
                        ' Takes the name after the last backslash of arrResult(0), with any OK_
                        ' removed, so "\\srv\docs\a.docx" gives "a.docx". Without a backslash
                        ' Substring throws and the fallback name is used.
                        Try
                            'ReOpen the local doc as the WebDAV doc
                            localFolder = localFolder & "\" & Replace(arrResult(0), "OK_", "").Substring(Replace(arrResult(0), "OK_", "").LastIndexOf("\")).Substring(1)
                        Catch ex As Exception
                            localFolder = localFolder & "\WebDAV_OPEN_FAILED.docx"
                        End Try

                        'Cleanup local file
                        Try
                            ' A file of that name from an earlier booking is deleted so that a
                            ' fallback SaveAs can write there.
                            If System.IO.File.Exists(localFolder) And Not docProps.boolIsO365 Then
                                System.IO.File.Delete(localFolder)
                            End If
                        Catch ex As Exception

                        End Try
                        'Hit WebDav file location
                        Try

                            'HIT WEBDAV AND CLOSE

                            'HIT A NON WEBDAV FOLDER
                            Dim driveLocation As String = ""
                            Try

                                driveLocation = IIf(iswebdav, result.Substring(3).Split(CChar("|"))(1), result.Substring(3))

                            Catch ex As Exception
                                driveLocation = result.Substring(3)
                            End Try

                            ' A location starting with http is treated as WEBDAV. Otherwise the
                            ' text from index 2 up to the next backslash becomes the server name:
                            ' "\\srv\docs\a.docx" gives "srv", while "X:\docs\a.docx" gives "" and
                            ' goes to the local fallback. A location under four characters throws,
                            ' and the Catch applies the same cut.
                            Try
                                If driveLocation.Substring(0, 4).ToLower = "http" Then
                                    driveLocation = "WEBDAV"
                                Else
                                    driveLocation = driveLocation.Substring(2, driveLocation.IndexOf("\", 2) - 2)
                                End If

                            Catch ex As Exception
                                driveLocation = driveLocation.Substring(2, driveLocation.IndexOf("\", 2) - 2)
                            End Try


                            If driveLocation <> "" Then

                                Select Case driveLocation
                                    Case "WEBDAV"
                                        Try
                                            ' savePathValue is cleared before SaveAs and
                                            ' boolIsO365 is set after it, so the document follows
                                            ' the O365 paths from here on. With iswebdav, the id
                                            ' and save path come from the first and third fields.
                                            docProps.savePathValue = ""
                                            Dim newSavedPath As String = ""
                                            Try
                                                newSavedPath = IIf(iswebdav, result.Substring(3).Split(CChar("|"))(1), result.Substring(3))

                                            Catch ex As Exception
                                                newSavedPath = result.Substring(3)
                                            End Try
                                            WordApp.ActiveDocument.SaveAs(newSavedPath, Word.WdSaveFormat.wdFormatDocumentDefault)
                                            'a save on close occurs at this point with wordapp
                                            'Does not exec the click save so change mime also supressed in LocalBeforeAndAfterHandling
                                            docProps.boolIsO365 = True
                                            If iswebdav Then
                                                docProps.strDosIdValue = result.Substring(3).Split(CChar("|"))(0)
                                                docProps.savePathValue = result.Substring(3).Split(CChar("|"))(2)
                                            End If

                                            CleanUpRecentFiles(False)

                                        Catch ex As Exception
                                            'Save back to local path that was initially used by SaveAs
                                            docProps.boolSkipAfterSaveValue = True
                                            ' If that fails, the document is saved to the local
                                            ' file instead and locked there.
                                            ' boolSkipAfterSaveValue is raised only for the
                                            ' duration of that SaveAs.
                                            WordApp.ActiveDocument.SaveAs(localFolder, Word.WdSaveFormat.wdFormatDocumentDefault)
                                            'Does not exec the click save so change mime also supressed in LocalBeforeAndAfterHandling
                                            docProps.boolSkipAfterSaveValue = False
                                            SetLock(localFolder)
                                            CleanUpRecentFiles(False)

                                        End Try
                                        'END NON DFS OPEN METHOD
                                    Case Else
                                        'DFS OPEN
                                        If IsDriveReady(driveLocation) Then
                                            'checks for webdav mapping
                                            Dim newSavedPath As String = ""
                                            ' When the server is reachable, the document is saved
                                            ' over the booked file only if that file already
                                            ' exists there; otherwise it falls back to the local
                                            ' copy.
                                            Try
                                                newSavedPath = IIf(iswebdav, result.Substring(3).Split(CChar("|"))(1), result.Substring(3))
                                            Catch ex As Exception
                                                newSavedPath = result.Substring(3)
                                            End Try
                                            If System.IO.File.Exists(newSavedPath) Then
                                                'this saveas triggers SAVE ON CLOSE but on click save so mime won't change, this would initiate a recall revison event so supressing in LocalBeforeAndAfterHandling
                                                docProps.savePathValue = ""
                                                '20180917 - clear before save event if continuing               
                                                WordApp.ActiveDocument.SaveAs(newSavedPath, Word.WdSaveFormat.wdFormatDocumentDefault)
                                                ' ClearDocProps follows the SaveAs, because
                                                ' savePathValue was emptied just before it.
                                                ClearDocProps()
                                                CleanUpRecentFiles(False)

                                            Else

                                                'OTHER
                                                'Save back to local path that was initially used by SaveAs

                                                docProps.boolSkipAfterSaveValue = True
                                                WordApp.ActiveDocument.SaveAs(localFolder, Word.WdSaveFormat.wdFormatDocumentDefault)
                                                docProps.boolSkipAfterSaveValue = False
                                                SetLock(localFolder)
                                                CleanUpRecentFiles(False)


                                            End If
                                        Else
                                            'NO DFS MAPPING
                                            'Save back to local path that was initially used by SaveAs
                                            docProps.boolSkipAfterSaveValue = True
                                            WordApp.ActiveDocument.SaveAs(localFolder, Word.WdSaveFormat.wdFormatDocumentDefault)
                                            docProps.boolSkipAfterSaveValue = False
                                            ' Without a ready drive the local copy is saved, but
                                            ' the lock is set on the booked path from the reply,
                                            ' not on the local file.
                                            SetLock(Replace(arrResult(0), "OK_", ""))
                                            CleanUpRecentFiles(False)
                                        End If
                                End Select

                            Else
                                'Save back to local path that was initially used by SaveAs
                                docProps.boolSkipAfterSaveValue = True
                                ' An empty server name, as from a drive-letter path, takes the
                                ' same local fallback with the lock on the local file.
                                WordApp.ActiveDocument.SaveAs(localFolder, Word.WdSaveFormat.wdFormatDocumentDefault)
                                docProps.boolSkipAfterSaveValue = False
                                SetLock(localFolder)
                                CleanUpRecentFiles(False)

                            End If

                        Catch ex As Exception
                            'Save back to local path that was initially used by SaveAs
                            docProps.boolSkipAfterSaveValue = True
                            ' Any error in the reopening steps ends with the same local save and
                            ' lock.
                            WordApp.ActiveDocument.SaveAs(localFolder, Word.WdSaveFormat.wdFormatDocumentDefault)
                            docProps.boolSkipAfterSaveValue = False
                            SetLock(localFolder)
                            CleanUpRecentFiles(False)
                        End Try
                    Catch ex As Exception
                        ' This shows errors raised outside the fallback handlers, for example when
                        ' the reply cannot be split.
                        MsgBox(ex.Message)
                    End Try
                End If

            Else ' if not result ok
                ' The upload reply is shown as is when it does not start with OK.
                MsgBox(result)
            End If


        Catch ex As Exception

            ' This catches everything not handled above, including a failed temp folder, file or
            ' SaveAs step; the Subject restore is then skipped.
            MsgBox(ex.Message)

        End Try
    End Sub

#End Region

End Class
