Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Timers
Imports AddinExpress.OL
Imports AddinExpress.MSO
Imports Office = Microsoft.Office.Core
Imports System.Windows.Forms
Imports System.IO
Imports System.Web
Imports Microsoft.Win32
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTabControl
Imports HtmlAgilityPack
Imports System.Threading.Thread
Imports System.Management
Imports ElbeTro.CICWordUtils
Imports Microsoft.Toolkit.Forms.UI.Controls
Imports Word = Microsoft.Office.Interop.Word
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Uploads the active Excel workbook to a web service and then, depending on the service's
    ''' replies, saves the workbook where it was booked or keeps it in the temp folder. It first
    ''' stamps the workbook's Title and Comments properties from docProps and saves the workbook
    ''' into the temp folder. It then uploads a second, timestamped copy through saveCLIExcel,
    ''' clears those properties and saves again. On an OK reply it shows BrowserStore modally with
    ''' the returned file id and a new GUID, then queries the service with that GUID. The second
    ''' reply decides whether the workbook is saved to a URL or a network path, or stays local under
    ''' SetLock, and docProps.savePathValue records which.
    ''' </summary>
    Public Sub StoreXLS()
        Try
            Dim strSubject As String = ""
            Dim strNewFileName As String
            Dim strFullName As String
            Dim ciceroservice As selriRia.selriRia
            Dim lgLanguage As Integer
            Dim strReturn As String

            Try
                ' If the property can't be read, strSubject stays empty, and that empty value is
                ' written back as the Subject before the later save.
                strSubject = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Subject")
            Catch ex As Exception

            End Try

            Try
                ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Subject") = ExcelApp.ActiveWorkbook.Name
            Catch ex As Exception
                'this document can't have the subject set and there for my ElbeTro corruption concept doesn't work; this is here to test if it can be set at all
            End Try

            'Word Macro will not Read or Change document property when in Protected View
            'setting this flag to true will cause the system to stop trying to prevent reopening
            'this flag gets turned off in CleanUpRecentFiles
            If docProps.boolIsO365 = False Then
                If docProps.strDosIdValue = "-1" Then
                    docProps.strDosIdValue = "-2"
                End If
            End If

            ' The temp folder must exist before the SaveCopyAs or SaveAs below and before the copy
            ' is written next to it.
            If Directory.Exists(PathTmpGet()) = False Then
                Directory.CreateDirectory(PathTmpGet())
            End If

            ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title") = "CICDocMerge|" & Now.Ticks
            docProps.strdocTitle = "CICDocMerge|" & Now.Ticks
            Try
                ' Under Option Strict Off the string is converted to a number for this test. Text
                ' that doesn't convert throws into the empty Catch, so Comments is left untouched.
                If docProps.strDosIdValue > 1 Then
                    ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments") = docProps.strDosIdValue & "|" & docProps.savePathValue & "|" &
                      docProps.intTypeIdValue & "|" & docProps.strEmailValue & "|" & docProps.intPageCountValue & "|" & docProps.strSynopsisValue & "|" &
                      docProps.intUseDescValue & "|" & docProps.strUseDocValue & "|" & docProps.intParentAgeIdValue & "|" & docProps.intSublevelValue

                    ' The text is read back and kept in docProps so the O365 branch can reapply
                    ' exactly these Comments before its SaveCopyAs.
                    docProps.strDocComments = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments").Value.ToString
                Else
                    ' This only matches when the value was switched from "-1" to "-2" above, or
                    ' already held "-2". The id is cleared only for non-O365 documents, but
                    ' Comments is blanked in both cases.
                    If docProps.strDosIdValue = "-2" Then
                        If docProps.boolIsO365 = False Then
                            docProps.strDosIdValue = Nothing
                        End If
                        ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments") = ""
                    End If
                End If
            Catch ex As Exception
            End Try

            'determine the actual path to save
            'save the file in a temp directory
            'save off the copy for attachment use
            strFullName = ""
            Try
                If docProps.boolIsO365 = True Then
                    'For O365 we have a little of a dance to do to get correct file name
                    'This makes sure we doing have a locked file
                    Dim strTitle As String = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").Value.ToString()
                    ' The current Title and Comments are captured so they can be put back once the
                    ' copy is written, leaving the open workbook unchanged.
                    Dim strComments As String = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments").Value.ToString()
                    'Document title needs to be changed
                    'WebDav will not allow a save with a cicdocmerge title or comments
                    If Not (docProps.strDosIdValue = 1) Then
                        ' This is skipped when the id equals 1; otherwise the values stored in
                        ' docProps are stamped on just for the copy.
                        ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title") = docProps.strdocTitle
                        ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments") = docProps.strDocComments
                    End If
                    ' SaveCopyAs leaves the open workbook at its own location. Replace collapses
                    ' the doubled separator that appears when the temp path already ends in a
                    ' backslash, e.g. "C:\tmp\" & "\" & "Book.xlsx" gives "C:\tmp\\Book.xlsx",
                    ' which becomes "C:\tmp\Book.xlsx".
                    ExcelApp.ActiveWorkbook.SaveCopyAs(Replace(PathTmpGet() & "\" & ExcelApp.ActiveWorkbook.Name, "\\", "\"))
                    ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title") = strTitle
                    ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments") = strComments

                Else
                    ' SaveAs moves the open workbook itself into the temp folder, so any older
                    ' file of the same name is removed first.
                    If File.Exists(PathTmpGet() & "\" & ExcelApp.ActiveWorkbook.Name) Then
                        File.Delete(PathTmpGet() & "\" & ExcelApp.ActiveWorkbook.Name)
                    End If
                    ExcelApp.ActiveWorkbook.SaveAs(Replace(PathTmpGet() & "\" & ExcelApp.ActiveWorkbook.Name, "\\", "\"), Excel.XlFileFormat.xlOpenXMLWorkbook)
                End If

            Catch ex As Exception
                ' If the temp save fails, the previous save path is remembered so its lock can be
                ' released once the booking succeeds.
                strFullName = docProps.savePathValue
                Try
                    docProps.boolSkipAfterSaveValue = True
                    ExcelApp.ActiveWorkbook.Saved = False
                    ExcelApp.ActiveWorkbook.Save()
                    docProps.boolSkipAfterSaveValue = False
                Catch inex As Exception
                    'don't worry about it
                End Try
            End Try

            'now create a copy that doesn't have the special title
            strNewFileName = PathTmpGet() & "\" & "copy_" & Now.Ticks & ".xlsx"

            'copy the temp file to the new file name
            If File.Exists(Replace(strNewFileName, "\\", "\")) Then
                ' The name carries Now.Ticks, so a clash is unlikely, but an existing file would
                ' make File.Copy throw.
                File.Delete(Replace(strNewFileName, "\\", "\"))
            End If

            If docProps.boolIsO365 = False Then
                ' For non-O365 documents the recent-file cleanup and the docProps reset run before
                ' the copy and the upload. Later docProps values therefore come from the service
                ' reply rather than from the stamped properties.
                Call CleanUpRecentFiles(True)
                Call ClearDocProps()
            End If

            ' Both save branches above leave the workbook at this temp path. If neither succeeded,
            ' the copy throws and the outer handler shows the message.
            File.Copy(Replace(PathTmpGet() & "\" & ExcelApp.ActiveWorkbook.Name, "\\", "\"), _
                Replace(strNewFileName, "\\", "\"))

            Try
                docProps.boolSkipAfterSaveValue = True
                'reset the workbook to it's original subject and save so that it can be closed without casuing a save
                ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Subject") = strSubject

                'Save the sample workbook copy so it can be opened by the user and not have text inserted into it.

                ExcelApp.ActiveWorkbook.Saved = False
                ' Saved is forced to False so that Save actually writes the restored Subject;
                ' boolSkipAfterSaveValue is raised only around this save.
                ExcelApp.ActiveWorkbook.Save()
                docProps.boolSkipAfterSaveValue = False
            Catch ex As Exception
            End Try

            CheckLogin()
            ciceroservice = New selriRia.selriRia
            ' The service address is the configured web root value followed by the fixed asmx
            ' path.
            ciceroservice.Url = st.GetRegSetting("CICEROWebUrl", "") & "/webservices/selriRia.asmx"
            lgLanguage = 0
            ' Val of an empty or non-numeric value is 0, so both map to code 1. Traced: 0 gives 1,
            ' 1 gives 2, 2 gives 5, and anything else gives 1.
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                lgLanguage = 1
            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                lgLanguage = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                lgLanguage = 5
            Else
                lgLanguage = 1
            End If
            ' The path of the timestamped copy goes through st.createFileBuffer, together with the
            ' values looked up for WebServiceKey, Username and Password and the language code.
            strReturn = ciceroservice.saveCLIExcel(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lgLanguage, st.createFileBuffer(strNewFileName))
            ' Title and Comments are cleared and saved whatever the reply says, so the stamped
            ' values never stay on the workbook after the upload.
            ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title") = ""
            ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments") = ""
            ExcelApp.ActiveWorkbook.Save()
            Try
                ' The uploaded copy is no longer needed once saveCLIExcel has returned.
                File.Delete(strNewFileName)
            Catch ex As Exception
                'ignore error, there will be a clean up on startup
            End Try

            ' Option Compare Text makes this test case-insensitive. A reply shorter than two
            ' characters throws and ends in the outer message box.
            If strReturn.Substring(0, 2) = "OK" Then

                ' Substring(3) drops the two-letter status and the single character after it. The
                ' rest is passed on as the file id and later used to remove the upload.
                Dim strDocIDHash As String = strReturn.Substring(3)
                ' The same GUID goes to the booked-on-matter query after the dialog closes, which
                ' links that query to this dialog session.
                Dim strGUID As System.Guid = System.Guid.NewGuid()
                Dim browser As New BrowserStore
                ' The page receives the user name, password, language code, file id and GUID as
                ' URL-encoded query values.
                browser.LoadUrl(st.GetRegSetting("CICEROWebUrl", "") & "/contents/tools/fileCLIexcel.aspx?type=store" &
                                 "&u=" & System.Web.HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & System.Web.HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) & "&l=" & lgLanguage & "&fileID=" & strDocIDHash & "&xGUID=" & System.Web.HttpUtility.UrlEncode(strGUID.ToString()))

                browser.StartPosition = FormStartPosition.CenterScreen
                browser.MaximizeBox = True
                browser.MinimizeBox = False

                Dim MaxSz As System.Drawing.Size
                Dim MinSz As System.Drawing.Size
                Dim curSz As System.Drawing.Size

                MaxSz = New Size
                MaxSz.Width = My.Computer.Screen.Bounds.Size.Width
                MaxSz.Height = My.Computer.Screen.Bounds.Size.Height


                MinSz = New Size
                MinSz.Width = 1024
                MinSz.Height = 768

                curSz = New Size
                ' The window opens 200 pixels smaller than the screen in each direction, e.g.
                ' 1720x880 on a 1920x1080 screen. On a 1280x720 screen the requested 1080x520 is
                ' raised to the 1024x768 minimum.
                curSz.Width = My.Computer.Screen.Bounds.Size.Width - 200
                curSz.Height = My.Computer.Screen.Bounds.Size.Height - 200

                browser.MinimumSize = MinSz
                browser.MaximumSize = MaxSz
                browser.Size = curSz
                browser.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                browser.SizeGripStyle = Windows.Forms.SizeGripStyle.Auto

                ' ShowDialog blocks until the user closes the page, so the booking queries below
                ' run only after that.
                browser.ShowDialog()
                Try
                    browser.Dispose()
                Catch ex As Exception
                    'ignore
                End Try

                Dim youLosePath As Boolean = False
                Try
                    ' If the V2 call throws, the older call in the Catch is used instead, and
                    ' youLosePath stays False so the whole remainder of that reply is taken as the
                    ' path.
                    strReturn = ciceroservice.getCLIExcelBookedOnMatterV2(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lgLanguage, strGUID)
                    If docProps.boolIsO365 = False Then
                        youLosePath = True
                        Try
                            Try
                                ' This only checks whether the remainder has a second "|" field.
                                ' IIf evaluates both arms, so a reply without one throws here, and
                                ' youLosePath drops back to False.
                                Dim shortName As String = IIf(youLosePath, strReturn.Substring(3).Split("|")(1), strReturn.Substring(3))
                            Catch ex As Exception
                                youLosePath = False
                                Dim shortName As String = strReturn.Substring(3)
                                'Me doesn't have the right new api
                            End Try
                        Catch ex As Exception
                            youLosePath = False
                        End Try

                    End If
                Catch ex As Exception
                    strReturn = ciceroservice.getCLIExcelBookedOnMatter(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lgLanguage, strGUID)

                End Try

                If strReturn.Substring(0, 2) = "OK" Then
                    If strFullName <> "" Then
                        ' This only releases a lock when the first temp save failed and the
                        ' previous save path was remembered.
                        Call RemoveLock(strFullName)
                    End If

                    Dim booked As String = ""
                    Try
                        ' Because IIf evaluates both arms, a reply with no "|" throws even when
                        ' youLosePath is False. The Catch then yields the same whole remainder.
                        booked = IIf(youLosePath, strReturn.Substring(3).Split("|")(1), strReturn.Substring(3))
                    Catch ex As Exception
                        'WebDAV/SharePoint failed
                        booked = strReturn.Substring(3)
                    End Try

                    ' The And operator doesn't short-circuit, but every operand here is a plain
                    ' comparison. Outcomes: a non-empty booking outside O365 is recorded as
                    ' "BOOKED|" plus the path, and an O365 booking with no save path takes the
                    ' third field. Anything else removes the upload and leaves.
                    If booked <> "" And docProps.boolIsO365 = False Then
                        docProps.savePathValue = "BOOKED|" & booked
                    Else
                        If booked <> "" And docProps.boolIsO365 = True And docProps.savePathValue = "" Then
                            'this ws docproductivity failed so don't take the long way out
                            Try
                                ' If the reply has fewer than three fields, the save path simply
                                ' stays empty.
                                docProps.savePathValue = strReturn.Substring(3).Split("|")(2)
                            Catch ex As Exception
                                'they won't get here :)

                            End Try

                        Else
                            Try
                                ' An empty booking, or an O365 document that already has a save
                                ' path, ends here without saving the workbook anywhere new.
                                ciceroservice.removeCLIExcel(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lgLanguage, strDocIDHash)
                            Catch ex As Exception
                                'ignore error, there will be a clean up on startup
                            End Try
                            Exit Sub

                        End If

                    End If


                    If docProps.boolIsO365 = False Then

                        Try
                            ' This keeps the temp folder part of the workbook's temp path, e.g.
                            ' "C:\tmp\Book.xlsx" gives "C:\tmp".
                            Dim strPathName As String = Replace(PathTmpGet() & "\" & ExcelApp.ActiveWorkbook.Name, "\\", "\").Substring(0, Replace(PathTmpGet() & "\" & ExcelApp.ActiveWorkbook.Name, "\\", "\").LastIndexOf("\"))

                            Dim filelist() As String = Nothing
                            If youLosePath Then
                                ' Splitting the second field again by "|" yields a single element,
                                ' that field itself. Without youLosePath the whole reply is split,
                                ' so element 0 still begins with the status.
                                filelist = strReturn.Substring(3).Split("|")(1).Split("|")
                            Else
                                filelist = strReturn.Split("|")
                            End If
                            Try
                                ' "OK_" is removed case-insensitively and only the file name after
                                ' the last backslash is kept. For example, "OK_X:\dir\Book1.xlsx"
                                ' gives "<temp>\Book1.xlsx". With no backslash, Substring(-1)
                                ' throws and the fixed fallback name is used.
                                strPathName = strPathName & "\" & Replace(filelist(0), "OK_", "", 1, -1, vbTextCompare).Substring(Replace(filelist(0), "OK_", "", 1, -1, vbTextCompare).LastIndexOf("\")).Substring(1)
                            Catch ex As Exception
                                strPathName = strPathName & "\" & "WebDAV_OPEN_FAILED.xlsx"
                                'don't worry about this
                            End Try

                            Try
                                ' Removing a same-named temp file lets every later SaveAs to
                                ' strPathName write without finding a file already there.
                                If File.Exists(strPathName) And docProps.boolIsO365 = False Then
                                    File.Delete(strPathName)
                                End If
                            Catch exx As Exception
                                'don't wotty about it
                            End Try

                            Try
                                ' Alerts are off so that SaveAs doesn't stop for prompts; the
                                ' Finally turns them back on whatever branch ran.
                                ExcelApp.DisplayAlerts = False

                                Dim strToOpenPath As String = ""
                                Try
                                    strToOpenPath = IIf(youLosePath, strReturn.Substring(3).Split("|")(1), strReturn.Substring(3))
                                Catch ex As Exception
                                    'WebDAV/SharePoint failed
                                    strToOpenPath = strReturn.Substring(3)
                                End Try

                                Try
                                    ' A path starting with "http" in any case is marked WEBDAV.
                                    ' Otherwise the text between index 2 and the next backslash is
                                    ' taken. "\\srv\share\a.xlsx" gives "srv", but "X:\dir\a.xlsx"
                                    ' has its backslash at index 2 and gives "", which falls to
                                    ' keep local.
                                    If strToOpenPath.Substring(0, 4).ToLower = "http" Then
                                        strToOpenPath = "WEBDAV"
                                    Else
                                        strToOpenPath = strToOpenPath.Substring(2, strToOpenPath.IndexOf("\", 2) - 2)
                                    End If
                                Catch ex As Exception
                                    ' A path shorter than four characters lands here. If this
                                    ' extraction fails as well, the outer Catch saves locally.
                                    strToOpenPath = strToOpenPath.Substring(2, strToOpenPath.IndexOf("\", 2) - 2)
                                End Try
                                If strToOpenPath <> "" Then
                                    If strToOpenPath = "WEBDAV" Then
                                        Try
                                            docProps.savePathValue = ""

                                            Dim strActualFilename As String = ""
                                            Try
                                                strActualFilename = IIf(youLosePath, strReturn.Substring(3).Split("|")(1), strReturn.Substring(3))
                                            Catch ex As Exception
                                                strActualFilename = strReturn.Substring(3)
                                            End Try
                                            ' The workbook is saved straight to the returned URL
                                            ' and then treated as O365. The id and save path come
                                            ' from fields 0 and 2 only when the reply carried the
                                            ' "|" form.
                                            ExcelApp.ActiveWorkbook.SaveAs(strActualFilename, Excel.XlFileFormat.xlOpenXMLWorkbook)

                                            docProps.boolIsO365 = True

                                            If youLosePath Then
                                                docProps.strDosIdValue = strReturn.Substring(3).Split("|")(0)
                                                docProps.savePathValue = strReturn.Substring(3).Split("|")(2)
                                            End If

                                            CleanUpRecentFiles(True)
                                        Catch ex As Exception
                                            ' If the URL save fails, the workbook is kept in the
                                            ' temp folder and locked there instead.
                                            docProps.boolSkipAfterSaveValue = True
                                            ExcelApp.ActiveWorkbook.SaveAs(strPathName, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                            docProps.boolSkipAfterSaveValue = False
                                            docProps.savePathValue = strPathName
                                            Call SetLock(strPathName)
                                            CleanUpRecentFiles(True)
                                        End Try
                                    Else

                                        ' strToOpenPath now holds the server part of the path, so
                                        ' this tests that host before the network file is touched.
                                        If IsDriveReady(strToOpenPath) Then
                                            Dim strActualFilename As String = ""
                                            Try
                                                strActualFilename = IIf(youLosePath, strReturn.Substring(3).Split("|")(1), strReturn.Substring(3))
                                            Catch ex As Exception
                                                strActualFilename = strReturn.Substring(3)
                                            End Try

                                            ' The workbook is written to the network path only
                                            ' when a file already exists there. Otherwise it stays
                                            ' in the temp folder under a lock.
                                            If File.Exists(strActualFilename) Then

                                                docProps.savePathValue = ""
                                                ExcelApp.ActiveWorkbook.SaveAs(strActualFilename, Excel.XlFileFormat.xlOpenXMLWorkbook)


                                                ' After a network save docProps is reset, so
                                                ' savePathValue no longer holds the "BOOKED|" value
                                                ' set earlier.
                                                Call ClearDocProps()
                                                CleanUpRecentFiles(True)
                                            Else
                                                docProps.boolSkipAfterSaveValue = True
                                                ExcelApp.ActiveWorkbook.SaveAs(strPathName, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                                docProps.boolSkipAfterSaveValue = False
                                                docProps.savePathValue = strPathName
                                                Call SetLock(strPathName)
                                                CleanUpRecentFiles(True)
                                            End If
                                        Else
                                            ' When the host isn't ready, the workbook is saved
                                            ' locally but the lock is placed on the booked network
                                            ' path. savePathValue keeps its "BOOKED|" value.
                                            docProps.boolSkipAfterSaveValue = True
                                            ExcelApp.ActiveWorkbook.SaveAs(strPathName, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                            docProps.boolSkipAfterSaveValue = False
                                            Call SetLock(Replace(filelist(0), "OK_", "", 1, -1, vbTextCompare))
                                            CleanUpRecentFiles(True)
                                        End If
                                    End If
                                Else
                                    'keep it local
                                    docProps.boolSkipAfterSaveValue = True
                                    ' A path that yields no server part is treated as local: the
                                    ' workbook is saved in the temp folder and locked there.
                                    ExcelApp.ActiveWorkbook.SaveAs(strPathName, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                    docProps.boolSkipAfterSaveValue = False
                                    docProps.savePathValue = strPathName
                                    Call SetLock(strPathName)
                                    CleanUpRecentFiles(True)

                                End If
                            Catch ex As Exception
                                ' Any failure while choosing or writing the target ends in the
                                ' same local temp save and lock.
                                docProps.boolSkipAfterSaveValue = True
                                ExcelApp.ActiveWorkbook.SaveAs(strPathName, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                docProps.boolSkipAfterSaveValue = False
                                docProps.savePathValue = strPathName
                                Call SetLock(strPathName)
                                CleanUpRecentFiles(True)
                            Finally
                                ExcelApp.DisplayAlerts = True
                            End Try

                        Catch ex As Exception
                            ' Errors that escape the save branches, such as a failing fallback
                            ' SaveAs, are only reported to the user.
                            MsgBox(ex.Message)
                        End Try
                    End If

                Else
                    Try
                        ' When the booking query isn't OK, the uploaded file is removed from the
                        ' service using the id from the upload reply.
                        ciceroservice.removeCLIExcel(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lgLanguage, strDocIDHash)
                    Catch ex As Exception
                        'ignore error, there will be a clean up on startup
                    End Try
                End If
            Else
                ' A failed upload reply is shown as it stands, and the workbook keeps its cleared
                ' Title and Comments.
                MsgBox(strReturn)
            End If


        Catch ex As Exception
            ' Any error not handled above, such as a failed copy or a short reply, is shown to the
            ' user, and the method stops there.
            MsgBox(ex.Message)

            Exit Sub
        End Try

    End Sub

End Class
