Option Compare Text

Imports System.Drawing
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports ElbeTro.selriRia
Imports System.Web
Imports System.IO

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Uploads the active workbook to a web service and, for a workbook not flagged O365, then
    ''' saves it where the service says it was filed. It stamps temporary Title, Comments and
    ''' Subject values and writes a numbered TMP copy; with docProps.boolIsO365 set only a copy is
    ''' written, otherwise the open workbook itself is switched to that file. A second timestamped
    ''' copy goes to selriRia, and a modal browser form keyed by a new GUID lets the user file it.
    ''' After the form closes, the service is asked whether the file was booked; an unbooked upload
    ''' is removed, and a booked one leads to a save at a WebDAV URL, a server path or a local
    ''' fallback. Errors that reach the outer handler are shown in a message box.
    ''' </summary>
    Sub BookXLS(Optional ByVal isStore As Boolean = False)
        Try
            ' The elapsed time is read before Finish is called and is passed to the browser page
            ' as timerSeconds.
            Dim intTimer As Integer = clTimerExcel.getTimeElapsed
            clTimerExcel.Finish()

            Dim strSubject As String = ""
            ' The current Subject is kept so it can be put back once both temp copies exist; if
            ' the property cannot be read, it stays empty.
            Try
                strSubject = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Subject")
            Catch ex As Exception

            End Try

            ' While the copies are written, Subject holds the workbook's own name.
            Try
                ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Subject") = ExcelApp.ActiveWorkbook.Name
            Catch ex As Exception

            End Try


            ' For a workbook not flagged O365, an strDosIdValue of "-1" becomes "-2", which the
            ' Comments step below treats as a signal to clear both the id and Comments.
            If docProps.boolIsO365 = False Then
                If docProps.strDosIdValue = "-1" Then
                    docProps.strDosIdValue = "-2"
                End If
            End If

            ' PathTmpGet is joined directly to the TMP file names, so it must end with a separator
            ' for those files to land inside this folder.
            If Not System.IO.Directory.Exists(PathTmpGet) Then
                System.IO.Directory.CreateDirectory(PathTmpGet)
            End If

            ' Tries TMP001, TMP002 and so on until it finds a name that is free or held by a file
            ' not in use. A file in use is skipped, and an unused one is deleted so its name can
            ' be reused. There is no upper limit on i.
            Dim i As Integer = 1
            Dim boolLoopFinished As Boolean = False
            Dim PathTemp As String = ""
            Dim PathTemp2 As String = ""

            While boolLoopFinished = False
                Dim strPadded As String = ""
                ' Pads the number to three digits: i = 7 gives TMP007 and i = 42 gives TMP042.
                ' From 100 on the number is used as it is, so i = 1000 gives TMP1000.
                If i < 10 Then
                    strPadded = "00" & i
                ElseIf i < 100 Then
                    strPadded = "0" & i
                Else
                    strPadded = "" & i

                End If

                If Not System.IO.File.Exists(PathTmpGet & "TMP" & strPadded & ".XLSX") Then
                    PathTemp = PathTmpGet & "TMP" & strPadded & ".XLSX"
                    boolLoopFinished = True
                Else
                    If FileInUse(PathTmpGet & "TMP" & strPadded & ".XLSX") Then
                        i = i + 1
                    Else
                        System.IO.File.Delete(PathTmpGet & "TMP" & strPadded & ".XLSX")
                        PathTemp = PathTmpGet & "TMP" & strPadded & ".XLSX"
                        boolLoopFinished = True
                    End If
                End If
            End While
            ' Now.Ticks gives each run a new name. The Replace calls below collapse the doubled
            ' separator that appears when PathTmpGet already ends with a backslash.
            PathTemp2 = PathTmpGet & "\" & "copy_" & Now.Ticks & ".XLSX"


            ' These deletes make sure neither target exists before SaveAs, SaveCopyAs and
            ' File.Copy write to them.
            If System.IO.File.Exists(Replace(PathTemp, "\\", "\")) Then
                System.IO.File.Delete(Replace(PathTemp, "\\", "\"))
            End If

            If System.IO.File.Exists(Replace(PathTemp2, "\\", "\")) Then
                System.IO.File.Delete(Replace(PathTemp2, "\\", "\"))
            End If


            'set a temp name with timestamp to avoid collision with older files
            ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title") = "CICDocMerge|" & Now.Ticks
            'store a flag with same value - this flag will be used to prevent collisions after server side save process
            docProps.strdocTitle = "CICDocMerge|" & Now.Ticks
            'store saving metadata in doc comments for later use
            Try

                ' CDbl throws on a non-numeric id, and the Catch then leaves Comments as it is.
                ' Above 1, ten docProps values are joined with "|" into Comments, and the stored
                ' text is read back into strDocComments so that field matches what the workbook
                ' holds.
                If CDbl(docProps.strDosIdValue) > 1 Then
                    ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments") = docProps.strDosIdValue & "|" & docProps.savePathValue & "|" & docProps.intTypeIdValue & "|" &
                                                                            docProps.strEmailValue & "|" & docProps.intPageCountValue & "|" & docProps.strSynopsisValue & "|" &
                                                                            docProps.intUseDescValue & "|" & docProps.strUseDocValue & "|" & docProps.intParentAgeIdValue & "|" &
                                                                            docProps.intSublevelValue

                    docProps.strDocComments = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments").Value.ToString
                ElseIf docProps.strDosIdValue = "-2" Then
                    If Not docProps.boolIsO365 Then
                        docProps.strDosIdValue = Nothing
                    End If

                    ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments") = ""

                End If
            Catch ex As Exception

            End Try


            Dim strSaveAsCiceroTitle As String = ""
            Dim strSaveAsCiceroComments As String = ""

            ' With the O365 flag the open workbook stays where it is. Title and Comments are
            ' stamped only for the saved copy, then set back to the values read just before.
            If docProps.boolIsO365 Then
                strSaveAsCiceroTitle = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").Value.ToString
                strSaveAsCiceroComments = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments").Value.ToString
                'Save a copy with currently defined values
                'On this temp save as path, set a flag to prevent collisions in the Excel Write
                If Not CDbl(docProps.strDosIdValue) = 1 Then
                    ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title") = docProps.strdocTitle
                    ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments") = docProps.strDocComments
                End If


                ' SaveCopyAs writes the file without changing the open workbook's path or name.
                ExcelApp.ActiveWorkbook.SaveCopyAs(Replace(PathTemp, "\\", "\"))

                ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title") = strSaveAsCiceroTitle
                ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments") = strSaveAsCiceroComments
            Else
                ' Without the O365 flag the open workbook itself is saved as PathTemp in xlsx
                ' format, so from here on it lives in the temp folder.
                ExcelApp.ActiveWorkbook.SaveAs(Replace(PathTemp, "\\", "\"), FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
            End If

            ' CleanUpRecentFiles and ClearDocProps run here only for a workbook not flagged O365,
            ' after it has been switched to the temp file.
            If Not docProps.boolIsO365 Then
                CleanUpRecentFiles(True)
                ClearDocProps()
            End If


            ' The upload reads PathTemp2, a separate copy, rather than PathTemp, which the
            ' workbook may now be open as.
            System.IO.File.Copy(Replace(PathTemp, "\\", "\"), Replace(PathTemp2, "\\", "\"))

            Try
                ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Subject") = strSubject
            Catch ex As Exception

            End Try


            'create ws object
            CheckLogin()
            ' CheckLogin runs before the service address is built from the web URL setting plus
            ' the fixed asmx path.
            Dim xWS As New selriRia.selriRia
            xWS.Url = st.GetRegSetting("CICEROWebUrl", "") & "/webservices/selriRia.asmx"
            Dim intLanguage As Integer = 0
            ' Maps the Language setting to the id the service expects: 0 gives 1, 1 gives 2, 2
            ' gives 5, and anything else gives 1. Val of an empty or non-numeric setting is 0, so
            ' a missing setting also gives 1.
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                intLanguage = 1
            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                intLanguage = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                intLanguage = 5
            Else
                intLanguage = 1
            End If
            'save
            Dim documentWebServiceReturnString As String = xWS.saveCLIExcel(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage, st.createFileBuffer(PathTemp2))
            'reset Cicero Post save lock 
            ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title") = ""
            ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments") = ""

            ' Writes the cleared Title and Comments into the workbook's current file, which for a
            ' workbook not flagged O365 is PathTemp.
            ExcelApp.ActiveWorkbook.Save()

            ' Option Compare Text makes this test case-insensitive, and a reply shorter than two
            ' characters throws into the outer handler. fileID is everything after the third
            ' character, so a reply of OK_57 gives 57.
            If documentWebServiceReturnString.Substring(0, 2) = "OK" Then
                'get fileid
                Dim fileID As String = documentWebServiceReturnString.Substring(3)
                'create guid
                Dim xGUID As Guid = Guid.NewGuid()

                'launch browser
                If isStore Then
                    ' The store branch differs from the other only in its form class and the extra
                    ' type=store query value.
                    Dim xForm As New BrowserStore
                    xForm.LoadUrl(st.GetRegSetting("CICEROWebUrl", "") & "/contents/tools/fileCLIexcel.aspx?type=store&u=" & System.Web.HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & System.Web.HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) & "&l=" & intLanguage & "&timerSeconds=" & intTimer & "&fileID=" & fileID & "&xGUID=" & System.Web.HttpUtility.UrlEncode(xGUID.ToString))
                    xForm.StartPosition = FormStartPosition.CenterScreen
                    xForm.MaximizeBox = True
                    xForm.MinimizeBox = False
                    ' The form's minimum size is 1024 by 768, its maximum is the full screen, and
                    ' it opens at the screen size less 200 each way, so a 1920 by 1080 screen
                    ' opens it at 1720 by 880.
                    Dim maxFullSize As New Size With {.Width = My.Computer.Screen.Bounds.Size.Width, .Height = My.Computer.Screen.Bounds.Size.Height}
                    Dim maxFallbackSize As New Size With {.Width = 1024, .Height = 768}
                    Dim defaultSize As New Size With {.Width = My.Computer.Screen.Bounds.Size.Width - 200, .Height = My.Computer.Screen.Bounds.Size.Height - 200}
                    xForm.MinimumSize = maxFallbackSize
                    xForm.MaximumSize = maxFullSize
                    xForm.Size = defaultSize
                    xForm.FormBorderStyle = FormBorderStyle.Sizable
                    xForm.SizeGripStyle = SizeGripStyle.Auto
                    ' ShowDialog blocks until the user closes the form, so the booking check below
                    ' runs only afterwards.
                    xForm.ShowDialog()
                    Try
                        xForm.Dispose()
                    Catch ex As Exception

                    End Try
                Else

                    Dim xForm As New BrowserDMS
                    xForm.LoadUrl(st.GetRegSetting("CICEROWebUrl", "") & "/contents/tools/fileCLIexcel.aspx?u=" & System.Web.HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & System.Web.HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) & "&l=" & intLanguage & "&timerSeconds=" & intTimer & "&fileID=" & fileID & "&xGUID=" & System.Web.HttpUtility.UrlEncode(xGUID.ToString))
                    xForm.StartPosition = FormStartPosition.CenterScreen
                    xForm.MaximizeBox = True
                    xForm.MinimizeBox = False
                    Dim maxFullSize As New Size With {.Width = My.Computer.Screen.Bounds.Size.Width, .Height = My.Computer.Screen.Bounds.Size.Height}
                    Dim maxFallbackSize As New Size With {.Width = 1024, .Height = 768}
                    Dim defaultSize As New Size With {.Width = My.Computer.Screen.Bounds.Size.Width - 200, .Height = My.Computer.Screen.Bounds.Size.Height - 200}
                    xForm.MinimumSize = maxFallbackSize
                    xForm.MaximumSize = maxFullSize
                    xForm.Size = defaultSize
                    xForm.FormBorderStyle = FormBorderStyle.Sizable
                    xForm.SizeGripStyle = SizeGripStyle.Auto
                    xForm.ShowDialog()

                    Try
                        xForm.Dispose()
                    Catch ex As Exception

                    End Try
                End If

                'check if file is booked on a matter
                Dim boolUseV2 As Boolean = False
                ' The V2 lookup is tried first. If it throws, the older getCLIExcelBookedOnMatter
                ' call supplies the reply and boolUseV2 stays False.
                Try

                    documentWebServiceReturnString = xWS.getCLIExcelBookedOnMatterV2(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage, xGUID)
                    'Try for file/name
                    'OK_EXCELSDONOTDELETE-1234$FILENAME
                    'OK_EXCELSDONOTDELETE-1234|FILENAME
                    'OK_EXCELSDONOTDELETE-1234$BOOKED$FILENAME
                    'OK_EXCELSDONOTDELETE-1234|BOOKED|FILENAME
                    If docProps.boolIsO365 = False Then
                        ' Only for a workbook not flagged O365, V2 parsing is kept when the text
                        ' after the first three characters has a second "|" field. Otherwise
                        ' Split(...)(1) throws and boolUseV2 goes back to False.
                        boolUseV2 = True
                        Try
                            Dim newFn As String = ""
                            Try
                                newFn = IIf(boolUseV2, documentWebServiceReturnString.Substring(3).Split("|")(1), documentWebServiceReturnString.Substring(3))
                            Catch exV2 As Exception
                                'maybe a newbie did not install or upgrade
                                boolUseV2 = False
                                newFn = documentWebServiceReturnString.Substring(3)
                            End Try
                        Catch exCheck As Exception
                            boolUseV2 = False
                        End Try
                    End If
                Catch ex As Exception
                    documentWebServiceReturnString = xWS.getCLIExcelBookedOnMatter(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage, xGUID)
                End Try

                ' strReturn is the second "|" field under V2 parsing, otherwise all text after the
                ' first three characters; for OK_A|B|C these give B and A|B|C.
                If documentWebServiceReturnString.Substring(0, 2) = "OK" Then
                    Dim strReturn As String = ""
                    Try
                        strReturn = IIf(boolUseV2, documentWebServiceReturnString.Substring(3).Split("|")(1), documentWebServiceReturnString.Substring(3))
                    Catch exV2 As Exception
                        'maybe a newbie did not install or upgrade
                        strReturn = documentWebServiceReturnString.Substring(3)
                    End Try

                    'only open if answered
                    If Not strReturn = "" And Not docProps.boolIsO365 Then
                        'open
                        docProps.savePathValue = "BOOKED|" & strReturn

                    ElseIf Not strReturn = "" And docProps.boolIsO365 And docProps.savePathValue = "" Then

                        ' A non-empty answer on a workbook not flagged O365 sets savePathValue to
                        ' BOOKED| plus strReturn and goes on to the save below. With the O365 flag
                        ' and an empty savePathValue, the third "|" field is used instead, and a
                        ' reply with fewer fields leaves it empty.
                        Try
                            docProps.savePathValue = documentWebServiceReturnString.Substring(3).Split("|")(2)
                        Catch ex As Exception

                        End Try

                    Else
                        'remove from cicero web
                        Try

                            ' Reached for an empty answer, and also for an O365 workbook whose
                            ' savePathValue is already set. The upload is removed by fileID and
                            ' the method ends with the workbook where it was saved above.
                            xWS.removeCLIExcel(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage, fileID)
                        Catch ex As Exception

                        End Try
                        Exit Sub

                    End If
                Else
                    'remove from cicero web
                    Try

                        ' A booking reply not starting with OK also removes the upload and ends
                        ' the method without a message.
                        xWS.removeCLIExcel(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intLanguage, fileID)
                    Catch ex As Exception

                    End Try
                    Exit Sub

                End If


                ' Only a workbook not flagged O365 is moved. newPath starts as the temp folder,
                ' which is PathTemp without its file name.
                If Not docProps.boolIsO365 Then
                    Try

                        Dim newPath As String = PathTemp.Substring(0, PathTemp.LastIndexOf("\"))
                        Dim aFn() As String = Nothing
                        ' Under V2 the second field is split again on "|", which leaves just that
                        ' field. Otherwise aFn(0) is the reply's first field, still with its OK_
                        ' prefix.
                        If boolUseV2 Then
                            aFn = documentWebServiceReturnString.Substring(3).Split("|")(1).Split("|")
                        Else
                            aFn = documentWebServiceReturnString.Split("|")
                        End If

                        Try
                            ' Keeps the text after the last backslash, so X:\f\Book.xlsx gives
                            ' Book.xlsx. With no backslash, LastIndexOf returns -1, Substring
                            ' throws, and the fixed fallback name is used.
                            newPath = newPath & "\" & Replace(aFn(0), "OK_", "").Substring(Replace(aFn(0), "OK_", "").LastIndexOf("\")).Substring(1)
                        Catch exNewPath As Exception
                            'use convention
                            newPath = newPath & "\" & "WebDAV_OPEN_FAILED.xlsx"
                        End Try

                        Try
                            ' Any file already at newPath is deleted so the SaveAs calls below can
                            ' write there. DisplayAlerts stays off until the Finally turns it back
                            ' on.
                            If System.IO.File.Exists(newPath) And Not docProps.boolIsO365 Then
                                System.IO.File.Delete(newPath)
                            End If

                        Catch ex As Exception

                        End Try

                        Try
                            ExcelApp.DisplayAlerts = False
                            Dim strCheckDrive As String = ""
                            Try
                                strCheckDrive = IIf(boolUseV2, documentWebServiceReturnString.Substring(3).Split("|")(1), documentWebServiceReturnString.Substring(3))
                            Catch exV2 As Exception
                                'maybe a newbie did not install or upgrade
                                strCheckDrive = documentWebServiceReturnString.Substring(3)
                            End Try
                            Try
                                ' A reply starting with http is treated as WebDAV. Otherwise the
                                ' text between index 2 and the next backslash is taken:
                                ' \\srv\share\a.xlsx gives srv, while X:\a.xlsx gives an empty
                                ' string and leads to the plain local save at the end.
                                If strCheckDrive.Substring(0, 4).ToLower() = "http" Then
                                    'UNC
                                    strCheckDrive = "WEBDAV"
                                Else
                                    strCheckDrive = strCheckDrive.Substring(2, strCheckDrive.IndexOf("\", 2) - 2)
                                End If
                            Catch exSubstring As Exception
                                ' A reply shorter than four characters makes the http test throw,
                                ' so the extraction is tried again. If it throws as well, the
                                ' outer Catch saves to newPath.
                                strCheckDrive = strCheckDrive.Substring(2, strCheckDrive.IndexOf("\", 2) - 2)
                            End Try

                            If Not strCheckDrive = "" Then
                                ' The workbook is saved straight to the returned URL and flagged
                                ' O365, so later runs take the SaveCopyAs branch above. Under V2,
                                ' the first and third fields become the id and the save path. If
                                ' that SaveAs throws, the workbook is saved to newPath and locked
                                ' there instead.
                                If strCheckDrive = "WEBDAV" Then
                                    'O365
                                    Try
                                        docProps.savePathValue = ""
                                        Dim strRealPathExcel As String = ""
                                        Try
                                            strRealPathExcel = IIf(boolUseV2, documentWebServiceReturnString.Substring(3).Split("|")(1), documentWebServiceReturnString.Substring(3))
                                        Catch exV2 As Exception
                                            'maybe a newbie did not install or upgrade
                                            strRealPathExcel = documentWebServiceReturnString.Substring(3)
                                        End Try
                                        ExcelApp.ActiveWorkbook.SaveAs(strRealPathExcel, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                        docProps.boolIsO365 = True
                                        If boolUseV2 Then
                                            docProps.strDosIdValue = documentWebServiceReturnString.Substring(3).Split("|")(0)
                                            docProps.savePathValue = documentWebServiceReturnString.Substring(3).Split("|")(2)
                                        End If
                                        CleanUpRecentFiles(True)

                                    Catch ex As Exception
                                        ExcelApp.ActiveWorkbook.SaveAs(newPath, Excel.XlFileFormat.xlOpenXMLWorkbook)

                                        SetLock(newPath)
                                        CleanUpRecentFiles(True)
                                    End Try

                                Else
                                    'just point to the www copy if available
                                    If IsDriveReady(strCheckDrive) Then
                                        Dim strNewPath As String = ""
                                        Try
                                            strNewPath = IIf(boolUseV2, documentWebServiceReturnString.Substring(3).Split("|")(1), documentWebServiceReturnString.Substring(3))
                                        Catch exV2 As Exception
                                            'maybe a newbie did not install or upgrade
                                            strNewPath = documentWebServiceReturnString.Substring(3)
                                        End Try
                                        If System.IO.File.Exists(strNewPath) Then

                                            docProps.savePathValue = ""
                                            ExcelApp.ActiveWorkbook.SaveAs(strNewPath, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                            ClearDocProps()
                                            CleanUpRecentFiles(True)
                                        Else
                                            ' boolSkipAfterSaveValue is True only around this
                                            ' SaveAs and is reset right after it.
                                            docProps.boolSkipAfterSaveValue = True
                                            ExcelApp.ActiveWorkbook.SaveAs(newPath, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                            docProps.boolSkipAfterSaveValue = False

                                            SetLock(newPath)
                                            CleanUpRecentFiles(True)
                                        End If

                                    Else
                                        docProps.boolSkipAfterSaveValue = True
                                        ExcelApp.ActiveWorkbook.SaveAs(newPath, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                        docProps.boolSkipAfterSaveValue = False

                                        ' Here the lock is set on the returned path taken from
                                        ' aFn(0), not on the local newPath the workbook was saved
                                        ' to.
                                        SetLock(Replace(aFn(0), "OK_", ""))
                                        CleanUpRecentFiles(True)
                                    End If


                                End If


                            Else
                                ' An empty server name, as from a drive-letter path, leads to a
                                ' save at newPath and a lock on it.
                                docProps.boolSkipAfterSaveValue = True
                                ExcelApp.ActiveWorkbook.SaveAs(newPath, Excel.XlFileFormat.xlOpenXMLWorkbook)

                                docProps.boolSkipAfterSaveValue = False

                                SetLock(newPath)
                                CleanUpRecentFiles(True)
                            End If


                        Catch ex As Exception
                            ' A failure anywhere in the steps above ends the same way, with a save
                            ' to newPath and a lock on it.
                            docProps.boolSkipAfterSaveValue = True
                            ExcelApp.ActiveWorkbook.SaveAs(newPath, Excel.XlFileFormat.xlOpenXMLWorkbook)

                            docProps.boolSkipAfterSaveValue = False

                            SetLock(newPath)
                            CleanUpRecentFiles(True)
                        Finally
                            ' Runs on every exit from this block, so Excel's alerts come back on
                            ' even after a failure.
                            ExcelApp.DisplayAlerts = True
                        End Try


                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If


            Else
                ' A first reply that does not start with OK is shown to the user exactly as it
                ' came back.
                MsgBox(documentWebServiceReturnString)
            End If

        Catch excBook As Exception
            MsgBox(excBook.Message)
        End Try



    End Sub

End Class
