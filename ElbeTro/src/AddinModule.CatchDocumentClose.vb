' Runs as the active Word document or Excel workbook closes, and uses the shared docprops state to
' decide whether the file came from the document service and needs its edits sent back. For such a
' file it saves the document, moves it into the PathTmpGet folder, copies it under a tick-stamped
' name and passes that copy to the selriRia service once per ID in savePathValue. It then releases
' the lock and resets docprops through ClearDocProps. The skipCatchBeforeSave flag (Word) and
' docprops.boolSkipAfterSaveValue (Excel) are raised around each save the method makes and lowered
' afterwards. Option Compare Text makes every plain = and <> string comparison here
' case-insensitive, including the "BOOKED", "TMP" and "OK" tests.
Option Compare Text

Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports AddinExpress.MSO

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Handles the active Word document or Excel workbook on close. A document opened with GARRETEC
    ''' is offered for saving, and a copy is uploaded for each ID in savePathValue. Its lock is then
    ''' released and docprops cleared. For Outlook only the state is cleared. Every error is
    ''' swallowed.
    ''' </summary>
    Public Sub CatchDocumentClose()
        ' The outer Try ends in an empty Catch, so any exception that escapes a branch's own
        ' handler ends the method silently and skips the final ClearDocProps.
        Try
            ' This early return also skips the final ClearDocProps, so docprops keeps its values
            ' when boolIsO365 is True.
            If docProps.boolIsO365 Then
                Exit Sub
            End If
            ' A setting that compares equal to False returns here as well, before Wn is read or
            ' any state is changed.
            If st.GetRegSetting("isEnabled", "") = False Then
                Exit Sub
            End If
            Dim Wn As Object = Nothing

            ' Any exception while reading ActiveWindow is swallowed and leaves Wn as Nothing. That
            ' skips all host-specific work, but the final ClearDocProps still runs.
            Try
                Wn = Me.HostApplication.ActiveWindow
            Catch


            End Try



            If Not Wn Is Nothing Then

                ' Only Word, Excel and Outlook are handled. For any other HostType the only work
                ' here is releasing Wn.
                Select Case Me.HostType
                    Case ADXOfficeHostApp.ohaWord
                        Try

                            ' A document counts as opened with GARRETEC in two cases. The first is
                            ' when savePathValue contains "BOOKED|" in any case and
                            ' boolSkipAfterSaveValue is False. The second is when strDosIdValue is
                            ' "-1". Any error while reading docprops leaves it False.
                            Dim isOpenedWithGarretec As Boolean = False
                            If st.GetRegSetting("isEnabled", "") = True Then

                                Try
                                    ' InStr with CompareMethod.Text matches "BOOKED|" in any case,
                                    ' so "booked|42" counts. A value of just "BOOKED", with no
                                    ' pipe, does not match.
                                    If InStr(docprops.savePathValue, "BOOKED|", CompareMethod.Text) > 0 And docprops.boolSkipAfterSaveValue = False Then
                                        isOpenedWithGarretec = True
                                    ElseIf docprops.strDosIdValue = "-1" Then
                                        isOpenedWithGarretec = True
                                    End If
                                Catch
                                End Try

                            End If

                            ' A name starting with "TMP", in any case, gets special handling. If
                            ' the document was not opened with GARRETEC, only the Save As dialog
                            ' is shown and nothing is uploaded. Otherwise it is first saved in
                            ' place and then offered for upload.
                            If Left(WordApp.ActiveDocument.Name, 3).ToUpper = "TMP" Then
                                If isOpenedWithGarretec = False Then
                                    ' The dialog's result is not checked. Whether the user saved
                                    ' or cancelled, the document is marked as saved further down.
                                    WordApp.Dialogs(WdWordDialog.wdDialogFileSaveAs).Show()
                                Else
                                    ' The in-place save puts the latest edits on disk before the
                                    ' user is asked. The flag is raised only for the length of
                                    ' this Save call.
                                    skipCatchBeforeSave = True
                                    WordApp.ActiveDocument.Save()
                                    WordApp.ActiveDocument.Saved = True
                                    skipCatchBeforeSave = False

                                    ' Maps the Language setting to the code sent to the service.
                                    ' Val gives 0 for an empty or non-numeric value, so "", "0"
                                    ' and "abc" give 1, "1" gives 2, "2" gives 5, and anything
                                    ' else, such as "3", gives 1.
                                    Dim intTaalCode% = 0
                                    If Val(st.GetRegSetting("Language", "")) = 0 Then
                                        intTaalCode = 1
                                    ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                                        intTaalCode = 2
                                    ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                                        intTaalCode = 5
                                    Else
                                        intTaalCode = 1
                                    End If

                                    Dim strAlertText As String = ""
                                    ' Only code 1 gets the Dutch prompt. Codes 2 and 5 both get
                                    ' the English text.
                                    If intTaalCode = 1 Then
                                        strAlertText = "Wilt u de (eventuele) aanpassingen opslaan naar GARRETEC?"
                                    Else
                                        strAlertText = "Save changes to GARRETEC?"
                                    End If

                                    ' After No, no ID is uploaded. The document is still marked as
                                    ' saved after this block, so Word treats it as unchanged.
                                    If MessageBox.Show(strAlertText, "GARRETEC ElbeTro Alert", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then


                                        ' Chr(124) is the pipe, so "BOOKED|12|34" splits into
                                        ' "BOOKED", "12" and "34", and the loop uploads twice,
                                        ' once for 12 and once for 34. An empty savePathValue
                                        ' yields a single empty ID, which passes the filter below.
                                        Dim ar_ids() As String = docprops.savePathValue.Split(Chr(124))
                                        For Each strID In ar_ids
                                            ' Under Option Compare Text this test also drops
                                            ' "booked" or "Booked" entries.
                                            If strID <> "BOOKED" Then

                                                ' The folder is created on demand because SaveAs and
                                                ' File.Copy below both write into it.
                                                If Not System.IO.Directory.Exists(PathTmpGet) Then
                                                    System.IO.Directory.CreateDirectory(PathTmpGet)
                                                End If

                                                ' Where PathTmpGet and the appended part both supply
                                                ' a backslash, the Replace(…, "\\", "\") calls
                                                ' collapse the doubled separator into one.
                                                Dim strNewWDName As String = PathTmpGet & WordApp.ActiveDocument.Name
                                                Dim updatedFilePath As String = ""

                                                ' Appending "" turns a Nothing value into an empty
                                                ' string before the comparison. The document is
                                                ' moved only if it is not yet at the target path.
                                                ' After the first ID, FullName already equals the
                                                ' target, so later IDs skip this block.
                                                If WordApp.ActiveDocument.FullName & "" <> Replace(strNewWDName, "\\", "\") & "" Then
                                                    Dim currentFilePath As String = WordApp.ActiveDocument.FullName
                                                    ' An existing file with the same name is deleted
                                                    ' first so SaveAs can write to the target path.
                                                    If System.IO.File.Exists(Replace(strNewWDName, "\\", "\")) Then
                                                        System.IO.File.Delete(Replace(strNewWDName, "\\", "\"))
                                                    End If
                                                    skipCatchBeforeSave = True
                                                    ' After SaveAs the open document is the new file in
                                                    ' PathTmpGet, and the old file is then deleted, so
                                                    ' the document is moved rather than copied. If that
                                                    ' delete fails, the error is ignored and the old
                                                    ' file stays.
                                                    WordApp.ActiveDocument.SaveAs(Replace(strNewWDName, "\\", "\"), WdSaveFormat.wdFormatDocumentDefault)
                                                    skipCatchBeforeSave = False

                                                    Try
                                                        System.IO.File.Delete(Replace(currentFilePath, "\\", "\"))
                                                    Catch ex As Exception
                                                    End Try
                                                End If

                                                ' This save runs on every ID, even right after
                                                ' SaveAs, so the file on disk matches the open
                                                ' document before it is copied.
                                                skipCatchBeforeSave = True
                                                WordApp.ActiveDocument.Save()
                                                skipCatchBeforeSave = False
                                                ' When ChangeNormalDotM compares equal to False, the
                                                ' Normal template is marked as saved so Word does
                                                ' not ask to save changes to it.
                                                If st.GetRegSetting("ChangeNormalDotM", "") = False Then
                                                    WordApp.NormalTemplate.Saved = True
                                                End If
                                                WordApp.ActiveDocument.Saved = True

                                                ' Now.Ticks gives a new name on each pass, so copies
                                                ' for different IDs do not overwrite each other. The
                                                ' existence check below covers two passes that fall
                                                ' on the same tick.
                                                updatedFilePath = PathTmpGet & "\copy_" & Now.Ticks & ".docx"

                                                If System.IO.File.Exists(Replace(updatedFilePath, "\\", "\")) Then
                                                    System.IO.File.Delete(Replace(updatedFilePath, "\\", "\"))
                                                End If

                                                ' The upload reads this separate copy, not the file
                                                ' the open document is using.
                                                System.IO.File.Copy(WordApp.ActiveDocument.FullName, Replace(updatedFilePath, "\\", "\"))

                                                ' CheckLogin is called before each upload, once per
                                                ' ID.
                                                CheckLogin()

                                                ' A new service proxy is built for each ID. Its Url
                                                ' is the GARRETECWebUrl setting plus the fixed
                                                ' service path.
                                                Dim cws As New selriRia.selriRia
                                                cws.Url = st.GetRegSetting("GARRETECWebUrl", "") & "/webservices/selriRia.asmx"
                                                Dim strResult As String = ""
                                                ' Sends the decrypted key, user name, password, the
                                                ' language code from above, the result of
                                                ' st.createFileBuffer for the copy, and the current
                                                ' ID.
                                                strResult = cws.updateElbeTro(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intTaalCode, st.createFileBuffer(updatedFilePath), strID)

                                                ' Any reply other than "OK", in any case, is shown
                                                ' to the user, and the loop still goes on to the
                                                ' next ID.
                                                If strResult <> "OK" Then
                                                    MsgBox(strResult)
                                                End If

                                            End If
                                        Next

                                    End If

                                End If
                                ' Runs after both the Save As dialog and the upload path, so Word
                                ' treats the TMP document as unchanged either way.
                                WordApp.ActiveDocument.Saved = True
                            Else
                                ' A non-TMP document not opened with the service gets no prompt
                                ' and no save here. It only goes through the template and lock
                                ' steps below.
                                If isOpenedWithGarretec = True Then

                                    Dim intTaalCode% = 0
                                    If Val(st.GetRegSetting("Language", "")) = 0 Then
                                        intTaalCode = 1
                                    ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                                        intTaalCode = 2
                                    ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                                        intTaalCode = 5
                                    Else
                                        intTaalCode = 1
                                    End If

                                    Dim strAlertText As String = ""
                                    If intTaalCode = 1 Then
                                        strAlertText = "Wilt u de (eventuele) aanpassingen opslaan naar GARRETEC?"
                                    Else
                                        strAlertText = "Save changes to GARRETEC?"
                                    End If

                                    ' Unlike the TMP branch, nothing is saved before this prompt.
                                    ' The first in-place save happens only inside the loop after a
                                    ' Yes.
                                    If MessageBox.Show(strAlertText, "GARRETEC ElbeTro Alert", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then


                                        Dim ar_ids() As String = docprops.savePathValue.Split(Chr(124))
                                        For Each strID In ar_ids
                                            If strID <> "BOOKED" Then

                                                If Not System.IO.Directory.Exists(PathTmpGet) Then
                                                    System.IO.Directory.CreateDirectory(PathTmpGet)
                                                End If

                                                Dim strNewWDName As String = PathTmpGet & WordApp.ActiveDocument.Name
                                                Dim updatedFilePath As String = ""

                                                ' Same move-once logic as above: only the first ID
                                                ' relocates the document, and later IDs find
                                                ' FullName already at the target.
                                                If WordApp.ActiveDocument.FullName & "" <> Replace(strNewWDName, "\\", "\") & "" Then
                                                    Dim currentFilePath As String = WordApp.ActiveDocument.FullName
                                                    If System.IO.File.Exists(Replace(strNewWDName, "\\", "\")) Then
                                                        System.IO.File.Delete(Replace(strNewWDName, "\\", "\"))
                                                    End If
                                                    skipCatchBeforeSave = True
                                                    WordApp.ActiveDocument.SaveAs(Replace(strNewWDName, "\\", "\"), WdSaveFormat.wdFormatDocumentDefault)
                                                    skipCatchBeforeSave = False

                                                    Try
                                                        System.IO.File.Delete(Replace(currentFilePath, "\\", "\"))
                                                    Catch ex As Exception
                                                    End Try
                                                End If

                                                skipCatchBeforeSave = True
                                                WordApp.ActiveDocument.Save()
                                                skipCatchBeforeSave = False
                                                If st.GetRegSetting("ChangeNormalDotM", "") = False Then
                                                    WordApp.NormalTemplate.Saved = True
                                                End If
                                                WordApp.ActiveDocument.Saved = True

                                                updatedFilePath = PathTmpGet & "\copy_" & Now.Ticks & ".docx"

                                                If System.IO.File.Exists(Replace(updatedFilePath, "\\", "\")) Then
                                                    System.IO.File.Delete(Replace(updatedFilePath, "\\", "\"))
                                                End If

                                                System.IO.File.Copy(WordApp.ActiveDocument.FullName, Replace(updatedFilePath, "\\", "\"))

                                                CheckLogin()

                                                Dim cws As New selriRia.selriRia
                                                cws.Url = st.GetRegSetting("GARRETECWebUrl", "") & "/webservices/selriRia.asmx"
                                                Dim strResult As String = ""
                                                strResult = cws.updateElbeTro(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intTaalCode, st.createFileBuffer(updatedFilePath), strID)

                                                If strResult <> "OK" Then
                                                    MsgBox(strResult)
                                                End If

                                            End If
                                        Next
                                    End If
                                    ' Also runs after No, so Word closes without asking about the
                                    ' edits that were not sent.
                                    WordApp.ActiveDocument.Saved = True
                                End If

                            End If


                            ' Applies to every Word document closed here, not only those opened
                            ' with GARRETEC.
                            If st.GetRegSetting("ChangeNormalDotM", "") = False Then
                                WordApp.NormalTemplate.Saved = True
                            End If

                            'remove garretec lock

                            If boolDoCleanLocks = True Then
                                ' Locks are released only when boolDoCleanLocks is True. With
                                ' strDosIdValue "-1" the whole savePathValue is passed to
                                ' RemoveLock. If savePathValue is empty, the first test fails and
                                ' so does the second, so no lock is removed.
                                If docprops.strDosIdValue = "-1" And docprops.savePathValue <> "" Then
                                    RemoveLock(docprops.savePathValue)
                                ElseIf InStr(docprops.savePathValue, "BOOKED|", CompareMethod.Text) > 0 And docprops.boolSkipAfterSaveValue = False Then
                                    ' Replace from position 1 with count -1 removes every
                                    ' "BOOKED|" in any case, so "BOOKED|12|34" becomes "12|34". If
                                    ' boolSkipAfterSaveValue is True at this point, the BOOKED
                                    ' lock is kept.
                                    RemoveLock(Replace(docprops.savePathValue, "BOOKED|", "", 1, -1, CompareMethod.Text))
                                End If
                            End If

                            ' Reached only if every step before it succeeded. After an exception,
                            ' docprops is cleared only by the final call after the Select.
                            ClearDocProps()

                        Catch ex As Exception
                            ' Lowers the flag so an exception thrown during one of the saves does
                            ' not leave it raised.
                            skipCatchBeforeSave = False
                            Dim strError As String = ex.Message
                        End Try
                    ' Follows the same flow as Word, but saves with the workbook API, guards the
                    ' loop's saves with docprops.boolSkipAfterSaveValue, and uploads through
                    ' updateCLIExcel.
                    Case ADXOfficeHostApp.ohaExcel
                        Try

                            Dim isOpenedWithGarretec As Boolean = False
                            If st.GetRegSetting("isEnabled", "") = True Then

                                Try
                                    If InStr(docprops.savePathValue, "BOOKED|", CompareMethod.Text) > 0 And docprops.boolSkipAfterSaveValue = False Then
                                        isOpenedWithGarretec = True
                                    ElseIf docprops.strDosIdValue = "-1" Then
                                        isOpenedWithGarretec = True
                                    End If
                                Catch
                                End Try

                            End If

                            ' Same case-insensitive "TMP" prefix test on the workbook name as for
                            ' Word.
                            If Left(ExcelApp.ActiveWorkbook.Name, 3).ToUpper = "TMP" Then
                                If isOpenedWithGarretec = False Then
                                    ' The dialog's result is not checked. The workbook is marked
                                    ' as saved after this block whatever the user chose.
                                    ExcelApp.Dialogs(Excel.XlBuiltInDialog.xlDialogSaveAs).Show()
                                Else
                                    ' This first in-place save is guarded by skipCatchBeforeSave,
                                    ' while the saves inside the loop below use
                                    ' boolSkipAfterSaveValue.
                                    skipCatchBeforeSave = True
                                    ExcelApp.ActiveWorkbook.Save()
                                    ExcelApp.ActiveWorkbook.Saved = True
                                    skipCatchBeforeSave = False

                                    Dim intTaalCode% = 0
                                    If Val(st.GetRegSetting("Language", "")) = 0 Then
                                        intTaalCode = 1
                                    ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                                        intTaalCode = 2
                                    ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                                        intTaalCode = 5
                                    Else
                                        intTaalCode = 1
                                    End If

                                    Dim strAlertText As String = ""
                                    If intTaalCode = 1 Then
                                        strAlertText = "Wilt u de (eventuele) aanpassingen opslaan naar GARRETEC?"
                                    Else
                                        strAlertText = "Save changes to GARRETEC?"
                                    End If

                                    If MessageBox.Show(strAlertText, "GARRETEC ElbeTro Alert", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                                        ' Split on the pipe as for Word: "BOOKED|7" uploads once,
                                        ' for 7.
                                        Dim ar_ids() As String = docprops.savePathValue.Split(Chr(124))
                                        For Each strID In ar_ids
                                            If strID <> "BOOKED" Then

                                                If Not System.IO.Directory.Exists(PathTmpGet) Then
                                                    System.IO.Directory.CreateDirectory(PathTmpGet)
                                                End If

                                                Dim strNewWDName As String = PathTmpGet & ExcelApp.ActiveWorkbook.Name
                                                Dim updatedFilePath As String = ""

                                                ' Moves the workbook only on the first ID. Later IDs
                                                ' find FullName already at the target path.
                                                If ExcelApp.ActiveWorkbook.FullName & "" <> Replace(strNewWDName, "\\", "\") & "" Then
                                                    Dim currentFilePath As String = ExcelApp.ActiveWorkbook.FullName
                                                    If System.IO.File.Exists(Replace(strNewWDName, "\\", "\")) Then
                                                        System.IO.File.Delete(Replace(strNewWDName, "\\", "\"))
                                                    End If
                                                    ' Excel guards its own saves with
                                                    ' docprops.boolSkipAfterSaveValue rather than
                                                    ' skipCatchBeforeSave. The flag must be False again
                                                    ' before the lock check below, which only releases a
                                                    ' BOOKED lock while it is False. It is also part of
                                                    ' the isOpenedWithGarretec test.
                                                    docprops.boolSkipAfterSaveValue = True
                                                    ' Keeps the file type. A name ending in ".xls", in
                                                    ' any case, is saved as xlExcel8, so "tmp1.XLS"
                                                    ' stays in that format. Any other extension, such as
                                                    ' ".xlsx", is saved as xlOpenXMLWorkbook.
                                                    If currentFilePath.Substring(currentFilePath.LastIndexOf(".")).ToLower = ".xls" Then
                                                        ExcelApp.ActiveWorkbook.SaveAs(Replace(strNewWDName, "\\", "\"), Excel.XlFileFormat.xlExcel8)
                                                    Else
                                                        ExcelApp.ActiveWorkbook.SaveAs(Replace(strNewWDName, "\\", "\"), Excel.XlFileFormat.xlOpenXMLWorkbook)
                                                    End If
                                                    docprops.boolSkipAfterSaveValue = False

                                                    Try
                                                        ' A failed delete of the old workbook is ignored and
                                                        ' leaves that file in place.
                                                        System.IO.File.Delete(Replace(currentFilePath, "\\", "\"))
                                                    Catch ex As Exception
                                                    End Try
                                                End If

                                                ' Raised again for the in-place save and lowered
                                                ' right after, so the lock check at the end sees
                                                ' False after an upload.
                                                docprops.boolSkipAfterSaveValue = True
                                                ExcelApp.ActiveWorkbook.Save()
                                                ExcelApp.ActiveWorkbook.Saved = True
                                                docprops.boolSkipAfterSaveValue = False

                                                updatedFilePath = PathTmpGet & "\copy_" & Now.Ticks & ".xlsx"

                                                If System.IO.File.Exists(Replace(updatedFilePath, "\\", "\")) Then
                                                    System.IO.File.Delete(Replace(updatedFilePath, "\\", "\"))
                                                End If

                                                System.IO.File.Copy(ExcelApp.ActiveWorkbook.FullName, Replace(updatedFilePath, "\\", "\"))

                                                ' CheckLogin runs before each workbook upload, once
                                                ' per ID.
                                                CheckLogin()

                                                Dim cws As New selriRia.selriRia
                                                cws.Url = st.GetRegSetting("GARRETECWebUrl", "") & "/webservices/selriRia.asmx"
                                                Dim strResult As String = ""
                                                ' Takes the same arguments as the Word call: the
                                                ' decrypted key, user name, password, language code,
                                                ' file buffer of the copy and current ID.
                                                strResult = cws.updateCLIExcel(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intTaalCode, st.createFileBuffer(updatedFilePath), strID)

                                                If strResult <> "OK" Then
                                                    MsgBox(strResult)
                                                End If

                                            End If
                                        Next

                                    End If

                                End If
                                ' Marks the workbook as unchanged after either the Save As dialog
                                ' or the upload path.
                                ExcelApp.ActiveWorkbook.Saved = True

                            Else
                                ' A non-TMP workbook not opened with the service is neither
                                ' prompted for nor saved, and goes straight to the lock step.
                                If isOpenedWithGarretec = True Then

                                    ' Here the workbook is marked as saved before the prompt, so
                                    ' after No nothing is saved in place and Excel treats it as
                                    ' unchanged.
                                    ExcelApp.ActiveWorkbook.Saved = True

                                    Dim intTaalCode% = 0
                                    If Val(st.GetRegSetting("Language", "")) = 0 Then
                                        intTaalCode = 1
                                    ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                                        intTaalCode = 2
                                    ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                                        intTaalCode = 5
                                    Else
                                        intTaalCode = 1
                                    End If

                                    Dim strAlertText As String = ""
                                    If intTaalCode = 1 Then
                                        strAlertText = "Wilt u de (eventuele) aanpassingen opslaan naar GARRETEC?"
                                    Else
                                        strAlertText = "Save changes to GARRETEC?"
                                    End If

                                    ' Yes runs the same per-ID move, save, copy and upload as the
                                    ' TMP branch, but without a save before the prompt.
                                    If MessageBox.Show(strAlertText, "GARRETEC ElbeTro Alert", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                                        Dim ar_ids() As String = docprops.savePathValue.Split(Chr(124))
                                        For Each strID In ar_ids
                                            If strID <> "BOOKED" Then

                                                If Not System.IO.Directory.Exists(PathTmpGet) Then
                                                    System.IO.Directory.CreateDirectory(PathTmpGet)
                                                End If

                                                Dim strNewWDName As String = PathTmpGet & ExcelApp.ActiveWorkbook.Name
                                                Dim updatedFilePath As String = ""

                                                If ExcelApp.ActiveWorkbook.FullName & "" <> Replace(strNewWDName, "\\", "\") & "" Then
                                                    Dim currentFilePath As String = ExcelApp.ActiveWorkbook.FullName
                                                    If System.IO.File.Exists(Replace(strNewWDName, "\\", "\")) Then
                                                        System.IO.File.Delete(Replace(strNewWDName, "\\", "\"))
                                                    End If
                                                    docprops.boolSkipAfterSaveValue = True
                                                    If currentFilePath.Substring(currentFilePath.LastIndexOf(".")).ToLower = ".xls" Then
                                                        ExcelApp.ActiveWorkbook.SaveAs(Replace(strNewWDName, "\\", "\"), Excel.XlFileFormat.xlExcel8)
                                                    Else
                                                        ExcelApp.ActiveWorkbook.SaveAs(Replace(strNewWDName, "\\", "\"), Excel.XlFileFormat.xlOpenXMLWorkbook)
                                                    End If
                                                    docprops.boolSkipAfterSaveValue = False

                                                    Try
                                                        System.IO.File.Delete(Replace(currentFilePath, "\\", "\"))
                                                    Catch ex As Exception
                                                    End Try
                                                End If

                                                ' Each pass saves in place and lowers
                                                ' boolSkipAfterSaveValue again before copying.
                                                docprops.boolSkipAfterSaveValue = True
                                                ExcelApp.ActiveWorkbook.Save()
                                                ExcelApp.ActiveWorkbook.Saved = True
                                                docprops.boolSkipAfterSaveValue = False

                                                updatedFilePath = PathTmpGet & "\copy_" & Now.Ticks & ".xlsx"

                                                If System.IO.File.Exists(Replace(updatedFilePath, "\\", "\")) Then
                                                    System.IO.File.Delete(Replace(updatedFilePath, "\\", "\"))
                                                End If

                                                System.IO.File.Copy(ExcelApp.ActiveWorkbook.FullName, Replace(updatedFilePath, "\\", "\"))

                                                CheckLogin()

                                                Dim cws As New selriRia.selriRia
                                                cws.Url = st.GetRegSetting("GARRETECWebUrl", "") & "/webservices/selriRia.asmx"
                                                Dim strResult As String = ""
                                                strResult = cws.updateCLIExcel(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), intTaalCode, st.createFileBuffer(updatedFilePath), strID)

                                                If strResult <> "OK" Then
                                                    MsgBox(strResult)
                                                End If

                                            End If
                                        Next
                                    End If

                                End If
                            End If

                            'remove garretec lock
                            If boolDoCleanLocks = True Then
                                ' The lock rules match Word: with "-1" the whole savePathValue is
                                ' used, and otherwise each "BOOKED|" is stripped. Every save above
                                ' ends by setting boolSkipAfterSaveValue to False, so after an
                                ' upload the BOOKED test can pass.
                                If docprops.strDosIdValue = "-1" And docprops.savePathValue <> "" Then
                                    RemoveLock(docprops.savePathValue)
                                ElseIf InStr(docprops.savePathValue, "BOOKED|", CompareMethod.Text) > 0 And docprops.boolSkipAfterSaveValue = False Then
                                    RemoveLock(Replace(docprops.savePathValue, "BOOKED|", "", 1, -1, CompareMethod.Text))
                                End If
                            End If

                            ' As for Word, this is skipped when an exception reaches the Catch
                            ' below.
                            ClearDocProps()

                        Catch ex As Exception
                            ' Only skipCatchBeforeSave is lowered here.
                            ' docprops.boolSkipAfterSaveValue keeps whatever value it had when the
                            ' exception was thrown.
                            skipCatchBeforeSave = False
                        End Try
                    Case ADXOfficeHostApp.ohaOutlook
                        Try
                            ' For Outlook there is no save or upload. The branch only clears
                            ' docprops, and any error is swallowed.
                            ClearDocProps()
                        Catch ex As Exception
                        End Try
                End Select

                ' Releases the COM reference taken from ActiveWindow. It runs after the Select
                ' whichever host branch ran, because each branch catches its own errors.
                Marshal.ReleaseComObject(Wn)

            End If

            Try
                ' Runs whether or not a window was found, so docprops is cleared on every path
                ' past the two early exits. For Word, Excel and Outlook this is a second call
                ' after the one inside the branch.
                ClearDocProps()
            Catch ex As Exception
            End Try


        Catch ex As Exception

        End Try

    End Sub

End Class
