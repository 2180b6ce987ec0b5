' When the "isEnabled" setting holds, this handler takes over Excel's before-save event and does
' the save itself. It then copies the saved file and uploads the copy through the selriRia web
' service, once for each label in docProps.savePathValue, and cancels Excel's own save. There are
' two paths: a booked path when the value carries the "BOOKED|" marker, and a path for
' docProps.strDosIdValue "-1" that first moves the workbook into the temp folder with SaveAs. Two
' flags stop the nested saves from re-entering: skipCatchBeforeSave skips the next event outright,
' and boolSkipAfterSaveValue lets a nested Save pass through untouched. Option Compare Text makes
' the "BOOKED" comparisons case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports AddinExpress.MSO
Imports ElbeTro.Functions

Partial Public Class AddinModule
    Inherits ADXAddinModule

    Private Sub adxExcelEvents_WorkbookBeforeSave(ByVal sender As Object, ByVal e As ADXHostBeforeSaveEventArgs) Handles adxExcelEvents.WorkbookBeforeSave
        ' This outer Try drops any exception without a trace, including one thrown by the MsgBox
        ' in the inner Catch.
        Try
            ' This is a one-shot flag set just before the SaveAs calls below. The event that
            ' SaveAs raises exits here and clears the flag, so only that single event is skipped.
            If skipCatchBeforeSave = True Then
                skipCatchBeforeSave = False
                Exit Sub
            End If
            Try
                If st.GetRegSetting("isEnabled", "") Then
                    ' Both branches require boolSkipAfterSaveValue to be False. The event raised
                    ' by the handler's own Save() call therefore matches neither branch and saves
                    ' normally.
                    If InStr(docProps.savePathValue, "BOOKED|", CompareMethod.Text) > 0 And docProps.boolSkipAfterSaveValue = False Then
                        ' Every "BOOKED|" marker is removed before splitting, so each remaining
                        ' label gets its own upload. For example, "BOOKED|A|B" becomes "A|B",
                        ' which gives the labels A and B.
                        For Each strBookLabel As String In Replace(docProps.savePathValue, "BOOKED|", "").Split("|")
                            If strBookLabel <> "BOOKED" Then
                                If Directory.Exists(PathTmpGet) = False Then Directory.CreateDirectory(PathTmpGet)

                                Dim cnt As Integer = 1
                                Dim flgFound As Boolean = False
                                Dim tmpFileName As String = ""

                                ' This picks the first TMPnnn.XLSX slot that is absent, or present
                                ' but not in use (that file is deleted). Only in-use files push
                                ' the counter on. The counter is padded to three digits: 7 gives
                                ' TMP007, 42 gives TMP042 and 123 gives TMP123.
                                Do While flgFound = False
                                    Dim cntTxt As String = ""
                                    If cnt < 10 Then
                                        cntTxt = "00" & cnt
                                    ElseIf cnt < 100 Then
                                        cntTxt = "0" & cnt
                                    Else
                                        cntTxt = cnt
                                    End If
                                    If File.Exists(PathTmpGet & "TMP" & cntTxt & ".XLSX") = False Then
                                        tmpFileName = PathTmpGet & "TMP" & cntTxt & ".XLSX"
                                        flgFound = True
                                    Else
                                        If FileInUse(PathTmpGet & "TMP" & cntTxt & ".XLSX") = False Then
                                            File.Delete(PathTmpGet & "TMP" & cntTxt & ".XLSX")
                                            tmpFileName = PathTmpGet & "TMP" & cntTxt & ".XLSX"
                                            flgFound = True
                                        Else
                                            cnt += 1
                                        End If
                                    End If
                                Loop

                                ' The tick count makes each copy name distinct between iterations.
                                Dim copyTMPLocation As String = PathTmpGet & "\copy_" & Now.Ticks & ".XLSX"

                                ' The flag is raised only for the nested Save, and Finally clears
                                ' it even when Save throws, so later user saves are still handled.
                                docProps.boolSkipAfterSaveValue = True
                                Try
                                    ExcelApp.ActiveWorkbook.Save()
                                Finally
                                    docProps.boolSkipAfterSaveValue = False
                                End Try

                                ' The upload reads this separate copy rather than the workbook
                                ' file Excel has open.
                                File.Copy(ExcelApp.ActiveWorkbook.FullName, copyTMPLocation)
                                CheckLogin()
                                Dim ciWS As New selriRia.selriRia
                                ciWS.Url = st.GetRegSetting("CICEROWebUrl", "") & "/webservices/selriRia.asmx"
                                Dim lanEp As Integer = 0
                                ' This maps the Language setting to the service code: 0 gives 1, 1
                                ' gives 2 and 2 gives 5. Any other value, including text that Val
                                ' reads as 0, falls back to 1.
                                If Val(st.GetRegSetting("Language", "")) = 0 Then
                                    lanEp = 1
                                ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                                    lanEp = 2
                                ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                                    lanEp = 5
                                Else
                                    lanEp = 1
                                End If

                                Dim Ret As String = ""
                                ' The service returns "OK" on success. Any other text is shown to
                                ' the user, and the loop carries on with the next label.
                                Ret = ciWS.updateCLIExcel(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lanEp, st.createFileBuffer(copyTMPLocation), strBookLabel)
                                If Ret <> "OK" Then MsgBox(Ret)
                            End If
                        Next
                        ' The workbook was already saved inside the loop, so Excel's own save is
                        ' cancelled and no Save As dialog is shown.
                        e.Cancel = True
                        e.SaveAsUI = False
                    ElseIf docProps.strDosIdValue = "-1" And docProps.boolSkipAfterSaveValue = False Then
                        For Each saveAs As String In docProps.savePathValue.Split("|")
                            If saveAs <> "BOOKED" Then
                                If Directory.Exists(PathTmpGet) = False Then Directory.CreateDirectory(PathTmpGet)

                                ' This is the path in the temp folder under the workbook's current
                                ' name. The Replace calls below collapse doubled backslashes from
                                ' the string joins before any path comparison or file operation.
                                Dim tmpLocationOld As String = PathTmpGet & ExcelApp.ActiveWorkbook.Name
                                Dim copyTMPLocation As String = ""

                                ' The workbook is moved only when it is not already at the temp
                                ' location. Once moved, later labels in the loop skip this block.
                                If ExcelApp.ActiveWorkbook.FullName <> Replace(tmpLocationOld, "\\", "\") Then
                                    Dim bookOldName As String = ExcelApp.ActiveWorkbook.FullName

                                    If File.Exists(Replace(tmpLocationOld, "\\", "\")) Then File.Delete(Replace(tmpLocationOld, "\\", "\"))
                                    ' The raised flag makes the event fired by SaveAs return at
                                    ' once, instead of running this handler recursively.
                                    skipCatchBeforeSave = True
                                    ' A ".xls" extension keeps the Excel 8 format, and every other
                                    ' extension is saved as an OpenXML workbook. For example,
                                    ' "Book.xlsm" yields ".xlsm", which is saved as
                                    ' xlOpenXMLWorkbook.
                                    If bookOldName.Substring(bookOldName.LastIndexOf(".")).ToLower = ".xls" Then
                                        CType(ExcelApp.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).SaveAs(Replace(tmpLocationOld, "\\", "\"), Microsoft.Office.Interop.Excel.XlFileFormat.xlExcel8)
                                    Else
                                        CType(ExcelApp.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).SaveAs(Replace(tmpLocationOld, "\\", "\"), Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)
                                    End If


                                    ' The flag is cleared again here so that a SaveAs which raised
                                    ' no event cannot leave the next user save skipped.
                                    skipCatchBeforeSave = False
                                    Try
                                        ' After SaveAs the original file is no longer the open
                                        ' one, so it is deleted. Failures such as a locked or
                                        ' missing file are ignored.
                                        File.Delete(Replace(bookOldName, "\\", "\"))
                                    Catch ex As Exception
                                    End Try
                                End If

                                docProps.boolSkipAfterSaveValue = True
                                Try
                                    ExcelApp.ActiveWorkbook.Save()
                                    ' Marking the workbook as saved keeps Excel from treating it
                                    ' as changed after the handler's own save.
                                    ExcelApp.ActiveWorkbook.Saved = True
                                Finally
                                    docProps.boolSkipAfterSaveValue = False
                                End Try

                                copyTMPLocation = PathTmpGet & "\copy_" & Now.Ticks & ".xlsx"
                                ' Any earlier copy with the same stamped name is removed first so
                                ' that File.Copy does not fail on an existing target.
                                If File.Exists(Replace(copyTMPLocation, "\\", "\")) Then File.Delete(Replace(copyTMPLocation, "\\", "\"))

                                File.Copy(ExcelApp.ActiveWorkbook.FullName, Replace(copyTMPLocation, "\\", "\"))
                                CheckLogin()
                                Dim ciWS As New selriRia.selriRia
                                ciWS.Url = st.GetRegSetting("CICEROWebUrl", "") & "/webservices/selriRia.asmx"
                                Dim lanEp As Integer = 0
                                If Val(st.GetRegSetting("Language", "")) = 0 Then
                                    lanEp = 1
                                ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                                    lanEp = 2
                                ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                                    lanEp = 5
                                Else
                                    lanEp = 1
                                End If

                                Dim Ret As String = ""
                                Ret = ciWS.updateCLIExcel(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lanEp, st.createFileBuffer(copyTMPLocation), saveAs)
                                If Ret <> "OK" Then MsgBox(Ret)
                            End If
                        Next
                        e.Cancel = True
                        e.SaveAsUI = False
                    End If
                End If
            Catch ex As Exception
                ' On any failure the one-shot flag is reset, so the next save event is not
                ' silently skipped, and the error text is shown.
                skipCatchBeforeSave = False
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
        End Try
    End Sub


End Class
