' Handles each workbook Excel opens, using the book's Title and Comments properties, the enabled
' setting and the shared docProps state. From these it decides whether to warn, to move the book
' into a fresh Excel instance, or to start a document session in the current one. When the add-in
' is off, a book carrying the merge or "_ElbeTro" marker gets a warning in Dutch or English. When
' it is on and other books are open with no kept session, the new book is closed and reopened in a
' separate, visible Excel.Application. Otherwise the code may fetch metadata for web books, check
' or take a server lock for marked local books, parse merge data from Comments, strip the markers
' and save a working copy in the temporary folder, with failures at most steps swallowed so no
' exception leaves the handler.
Option Compare Text

Imports System
Imports System.Data
Imports System.Runtime.InteropServices

Imports AddinExpress.MSO
Imports VB = Microsoft.VisualBasic

Imports Excel = Microsoft.Office.Interop.Excel

Imports System.IO

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Runs in two exclusive phases keyed on the same enabled setting: a warning phase when it is
    ''' off and a session phase when it is on. The title tests read ExcelApp.ActiveWorkbook while
    ''' the close and reopen steps use hostObj, so both are taken to be the same book when the event
    ''' fires. The final Catch swallows anything the inner blocks let through, including a failed
    ''' cast of hostObj.
    ''' </summary>
    Private Sub adxExcelEvents_WorkbookOpen(ByVal sender As System.Object, ByVal hostObj As System.Object) Handles adxExcelEvents.WorkbookOpen
        Try
            Try
                ' The setting value is used directly as a Boolean; if it can't be converted, the
                ' exception lands in the empty Catch below and no warning appears.
                If Not st.GetRegSetting("isEnabled", "") Then
                    ' Set by either marker test; a book whose title carries neither marker opens
                    ' without any message.
                    Dim boolInactiveMsgReq As Boolean = False
                    ' Option Compare Text makes these InStr calls case-insensitive, so "_ElbeTro"
                    ' here and "_ElbeTro" elsewhere match the same titles. A book counts as booked
                    ' for merge when its title holds "CICDocMerge|" without the "_ElbeTro" marker.
                    If VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "CICDocMerge|") > 0 And VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "_ElbeTro") = 0 Then
                        boolInactiveMsgReq = True
                        'book is booked but not opened with ElbeTro yet
                    Else
                        ' Also reached for titles holding both "CICDocMerge|" and "_ElbeTro", so
                        ' those warn as well.
                        If VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "_ElbeTro") > 0 Then
                            'document has ElbeTro in the title, not enabled yet
                            boolInactiveMsgReq = True
                        End If
                    End If
                    If boolInactiveMsgReq Then
                        ' Val of the Language setting picks the text: 0, or text Val can't parse
                        ' as a number, selects Dutch, and any other number selects English.
                        If Val(st.GetRegSetting("Language", "")) = 0 Then
                            MessageBox.Show("LET OP: ElbeTro is niet ingeschakeld! Wijzigingen aan het document worden niet in GARRETEC bewaard!", "ElbeTro Inactief!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            MessageBox.Show("ATTENTION: ElbeTro is not enabled! Changes to the document will not be saved in GARRETEC!", "ElbeTro Inactive!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Read again rather than reusing the earlier result; together with the earlier If,
            ' exactly one of the two phases runs for a given value.
            If st.GetRegSetting("isEnabled", "") Then

                ' This Try covers the whole session phase, and its Catch turns off F9 transfer and
                ' the merger flag.
                Try
                    ' Every hand-off branch in this chain needs more than one open workbook and
                    ' boolKeepSessionValue False. The tests run in order: merge title, "_ElbeTro"
                    ' title, negative dos id, "BOOKED|" save path, then any book. Whichever
                    ' matches first does the same close-and-reopen, so with two books open and no
                    ' kept session a plain book ends in the last branch.
                    If VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "CICDocMerge|") > 0 And VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "_ElbeTro") = 0 And ExcelApp.Workbooks.Count > 1 And Not docProps.boolKeepSessionValue Then
                        'we have to open a merged book, openWord automatically closes other books except merged books
                        boolDoCleanLocks = False
                        ' Both flags are cleared before the Close call, and nothing in this method
                        ' sets them back.
                        boolDoCatchDocClose = False
                        If Not ExcelApp.ActiveWorkbook.ReadOnly Then
                            ' Marking the book saved lets the Close call below discard it without
                            ' Excel asking to save.
                            ExcelApp.ActiveWorkbook.Saved = True
                        Else
                            ExcelApp.ActiveWorkbook.Saved = True
                        End If
                        ' The path is read before Close, because the Workbook object can't be used
                        ' once it is closed.
                        Dim strActiveBook As String = CType(hostObj, Excel.Workbook).FullName
                        CType(hostObj, Excel.Workbook).Close()
                        'open the new one
                        Dim xlApp As Excel.Application = New Excel.Application
                        ' An Excel.Application created through automation starts hidden, so it is
                        ' made visible before the book is reopened in it.
                        xlApp.Visible = True
                        ' Open receives the path read before closing, so the same file reappears
                        ' in the new instance; the xlApp reference isn't kept after this block.
                        xlApp.Workbooks.Open(strActiveBook)
                    Else
                        ' Reached when the title lacks the merge form tested above; a title
                        ' holding "_ElbeTro", with or without "CICDocMerge|", is handed off here.
                        If VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "_ElbeTro") > 0 And ExcelApp.Workbooks.Count > 1 And Not docProps.boolKeepSessionValue Then
                            'we have to open a locked book, openWord automatically closes other books except new books
                            boolDoCleanLocks = False
                            boolDoCatchDocClose = False
                            If Not ExcelApp.ActiveWorkbook.ReadOnly Then
                                ExcelApp.ActiveWorkbook.Saved = True
                            Else
                                ExcelApp.ActiveWorkbook.Saved = True
                            End If
                            Dim strActiveBook As String = CType(hostObj, Excel.Workbook).FullName
                            CType(hostObj, Excel.Workbook).Close()
                            'open the new one
                            Dim xlApp As Excel.Application = New Excel.Application
                            xlApp.Visible = True
                            xlApp.Workbooks.Open(strActiveBook)
                        Else
                            ' A negative id is what the "_ElbeTro" branch further down stores
                            ' ("-1") when it enables a locked book, so a session started that way
                            ' sends the next book to a new instance.
                            If docProps.strDosIdValue < 0 And ExcelApp.Workbooks.Count > 1 And Not docProps.boolKeepSessionValue Then
                                'we have to open a new book or a local book, openWord automatically closes other books except new and local books
                                boolDoCleanLocks = False
                                boolDoCatchDocClose = False
                                If Not ExcelApp.ActiveWorkbook.ReadOnly Then
                                    ExcelApp.ActiveWorkbook.Saved = True
                                Else
                                    ExcelApp.ActiveWorkbook.Saved = True
                                End If
                                Dim strActiveBook As String = CType(hostObj, Excel.Workbook).FullName
                                CType(hostObj, Excel.Workbook).Close()
                                'open the new one
                                Dim xlApp As Excel.Application = New Excel.Application
                                xlApp.Visible = True
                                xlApp.Workbooks.Open(strActiveBook)
                            Else
                                ' A savePathValue holding "BOOKED|", as left in docProps by an
                                ' earlier session in this instance, hands the book off here.
                                If VB.InStr(docProps.savePathValue, "BOOKED|") > 0 And ExcelApp.Workbooks.Count > 1 And Not docProps.boolKeepSessionValue Then
                                    'we have to open a new book or a local book, openWord automatically closes other books except new and local books
                                    boolDoCleanLocks = False
                                    boolDoCatchDocClose = False
                                    If Not ExcelApp.ActiveWorkbook.ReadOnly Then
                                        ExcelApp.ActiveWorkbook.Saved = True
                                    Else
                                        ExcelApp.ActiveWorkbook.Saved = True
                                    End If
                                    Dim strActiveBook As String = CType(hostObj, Excel.Workbook).FullName
                                    CType(hostObj, Excel.Workbook).Close()
                                    'open the new one
                                    Dim xlApp As Excel.Application = New Excel.Application
                                    xlApp.Visible = True
                                    xlApp.Workbooks.Open(strActiveBook)
                                Else
                                    ' Any remaining book is handed off when another book is open
                                    ' and no session is kept. The branches below therefore run
                                    ' only when Workbooks.Count is at most 1 or
                                    ' boolKeepSessionValue is True.
                                    If ExcelApp.Workbooks.Count > 1 And Not docProps.boolKeepSessionValue Then
                                        'we have to open any other book, openWord automatically closes other books
                                        boolDoCleanLocks = False
                                        boolDoCatchDocClose = False
                                        If Not ExcelApp.ActiveWorkbook.ReadOnly Then
                                            ExcelApp.ActiveWorkbook.Saved = True
                                        Else
                                            ExcelApp.ActiveWorkbook.Saved = True
                                        End If
                                        Dim strActiveBook As String = CType(hostObj, Excel.Workbook).FullName
                                        CType(hostObj, Excel.Workbook).Close()
                                        'open the new one
                                        Dim xlApp As Excel.Application = New Excel.Application
                                        xlApp.Visible = True
                                        xlApp.Workbooks.Open(strActiveBook)
                                    Else
                                        'the new book is the first book, by default openWord will close the other books, so we skip
                                        'check if we have an o365 book with merge content
                                        docProps.boolIsO365 = False
                                        ' boolIsO365 is reset for every book reaching this branch
                                        ' and set when the full name contains "https" in any
                                        ' letter case, since Option Compare Text applies to InStr.
                                        If VB.InStr(CType(hostObj, Excel.Workbook).FullName, "https") > 0 Then
                                            docProps.boolIsO365 = True
                                            ' The lookup is wanted only for web books with neither
                                            ' marker; marked books carry their data in Comments,
                                            ' which the code further down handles.
                                            Dim boolDoMetaLookup = True
                                            If VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "CICDocMerge|") > 0 And VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "_ElbeTro") = 0 Then
                                                'book is booked but not opened with ElbeTro yet
                                                boolDoMetaLookup = False
                                            Else
                                                If VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "_ElbeTro") > 0 Then
                                                    'if already enabled then we can skip the meta lookup
                                                    boolDoMetaLookup = False
                                                End If
                                            End If
                                            If boolDoMetaLookup Then
                                                'store current title and comments in docProps
                                                docProps.strdocTitle = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value
                                                docProps.strDocComments = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments").value
                                                docProps.strDocSubject = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Subject").value
                                                Try
                                                    ' The service URL is built from the configured base
                                                    ' address plus a fixed service path, each time a
                                                    ' proxy is created.
                                                    Dim cicws As ElbeTro.selriRia.selriRia = New ElbeTro.selriRia.selriRia
                                                    cicws.Url = st.GetRegSetting("GARRETECWebUrl", "") & "/webservices/selriRia.asmx"
                                                    Dim lngLang As Integer = 0
                                                    'Language: 0 = Nederlands; 1 = English
                                                    If Val(st.GetRegSetting("Language", "")) = 0 Then
                                                        lngLang = 1
                                                    ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                                                        lngLang = 2
                                                    ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                                                        lngLang = 5
                                                    Else
                                                        lngLang = 1
                                                    End If
                                                    Dim docMetaDataDs As New DataSet
                                                    ' The book's full web path is the lookup key. Column
                                                    ' 0 of the first row becomes strDosIdValue and
                                                    ' column 1 becomes savePathValue. With no table or
                                                    ' no rows both keep their earlier values, and a
                                                    ' failed call is swallowed by the empty Catch below.
                                                    docMetaDataDs = cicws.getDocumentMetaData(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lngLang, CType(hostObj, Excel.Workbook).FullName)
                                                    If docMetaDataDs.Tables.Count > 0 Then
                                                        If docMetaDataDs.Tables(0).Rows.Count > 0 Then
                                                            'harvest the metadata we need to keep the session going...
                                                            docProps.strDosIdValue = docMetaDataDs.Tables(0).Rows(0).Item(0)
                                                            docProps.savePathValue = docMetaDataDs.Tables(0).Rows(0).Item(1)
                                                        End If
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                            End If

                                        End If
                                        ' Cleared here, so a later book opened while this one is
                                        ' open is handed off to a new instance by the chain above
                                        ' unless something sets the flag again.
                                        docProps.boolKeepSessionValue = False
                                        ' Becomes True when the user chooses to open a copy of a
                                        ' locked book; it keeps the "_ElbeTro" branch below from
                                        ' enabling the session.
                                        Dim boolHasLockedBook As Boolean = False
                                        Try
                                            ' Lock handling runs only for local "_ElbeTro" books. A
                                            ' failure in CheckLogin or in a service call is
                                            ' swallowed, and the book stays open without a lock.
                                            If VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "_ElbeTro") > 0 And Not docProps.boolIsO365 Then
                                                ' CheckLogin runs before any lock call; if it
                                                ' throws, the Catch below skips the whole lock step.
                                                CheckLogin()
                                                Dim documentLocks As DataSet = New DataSet
                                                Dim hasLock As Boolean = False
                                                Dim cicws As ElbeTro.selriRia.selriRia = New ElbeTro.selriRia.selriRia
                                                cicws.Url = st.GetRegSetting("GARRETECWebUrl", "") & "/webservices/selriRia.asmx"
                                                Dim lngLang As Integer = 0
                                                'Language: 0 = Nederlands; 1 = English
                                                If Val(st.GetRegSetting("Language", "")) = 0 Then
                                                    lngLang = 1
                                                ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                                                    lngLang = 2
                                                ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                                                    lngLang = 5
                                                Else
                                                    lngLang = 1
                                                End If
                                                'do we already have a lock on this book (lock on path)?
                                                Dim strPath As String = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments").value.ToString
                                                documentLocks = cicws.getLocks(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lngLang, strPath)
                                                If Not documentLocks Is Nothing Then
                                                    ' A lock counts as found only for exactly one table
                                                    ' with at least one row; the per_tag column of its
                                                    ' first row names the holder in both prompts.
                                                    If documentLocks.Tables.Count = 1 Then
                                                        If documentLocks.Tables(0).Rows.Count > 0 Then
                                                            hasLock = True
                                                        End If
                                                    End If
                                                End If
                                                If hasLock Then
                                                    'msgbox for selection
                                                    Dim msgCopy As String = ""
                                                    ' The prompts are Dutch only for service language 1,
                                                    ' which Language 0 or an unrecognized value
                                                    ' produces; every other setting uses English.
                                                    If lngLang = 1 Then
                                                        msgCopy = "Bestand is al in gebruik door: " & documentLocks.Tables(0).Rows(0).Item("per_tag") & "! Wilt u een kopie openen?"
                                                    Else
                                                        msgCopy = "Document already in use by: " & documentLocks.Tables(0).Rows(0).Item("per_tag") & "! Do you want to open a copy?"
                                                    End If
                                                    Dim msgRemove As String = ""
                                                    If lngLang = 1 Then
                                                        msgRemove = "Bestand is al in gebruik door: " & documentLocks.Tables(0).Rows(0).Item("per_tag") & "! Wilt u de exclusieve lock verwijderen en alsnog openen?"
                                                    Else
                                                        msgRemove = "Document already in use by: " & documentLocks.Tables(0).Rows(0).Item("per_tag") & "! Do you want to remove the exclusive lock and open the document anyway?"
                                                    End If
                                                    ' Yes to the first prompt keeps the book open
                                                    ' without taking the lock and without enabling the
                                                    ' session. Its title keeps the marker, and it is
                                                    ' still saved to the temporary folder further down
                                                    ' as a copy.
                                                    If VB.MsgBox(msgCopy,
                                                                      MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                                        boolHasLockedBook = True
                                                    ElseIf VB.MsgBox(msgRemove,
                                                                      MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                                        'take the lock
                                                        'remove others locks first
                                                        RemoveLock(strPath)
                                                        ' After RemoveLock clears the existing locks on the
                                                        ' path, setLock is called with the current Username
                                                        ' and the same path.
                                                        cicws.setLock(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lngLang, strPath)
                                                    Else
                                                        boolHasLockedBook = True
                                                        ' Declining both prompts closes the book unsaved,
                                                        ' and Exit Sub leaves before the final
                                                        ' CleanUpRecentFiles(True) call.
                                                        ExcelApp.ActiveWorkbook.Saved = True
                                                        ExcelApp.ActiveWorkbook.Close()
                                                        Exit Sub
                                                    End If
                                                Else
                                                    ' With no lock found, setLock is called straight
                                                    ' away without asking the user.
                                                    cicws.setLock(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lngLang, strPath)
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            ' Everything below reads ExcelApp.ActiveWorkbook, so
                                            ' the opened book is activated by name first; if that
                                            ' fails, the code goes on with whatever book is
                                            ' active.
                                            ExcelApp.Workbooks(CType(hostObj, Excel.Workbook).Name).Activate()
                                            'and finally, activate the window if needed 
                                            ActivateDocumentWindow(CType(hostObj, Excel.Workbook).Name)
                                        Catch ex As Exception
                                            'error activating window
                                        End Try

                                        If VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "CICDocMerge|") > 0 And VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "_ElbeTro") = 0 Then
                                            'we loaded a booked book, merge content mode
                                            'empty the document and enable ElbeTro
                                            docProps.hasMergeSessionValue = True
                                            ' Selection start, end and text are reset so no
                                            ' selection from an earlier session carries into the
                                            ' merge.
                                            docProps.startSelectIdValue = 0
                                            docProps.endSelectIdValue = 0
                                            docProps.selectedTextValue = Nothing
                                            ' Writable local books are marked saved before the
                                            ' Title and Comments edits below.
                                            If Not ExcelApp.ActiveWorkbook.ReadOnly Then
                                                If Not docProps.boolIsO365 Then
                                                    ExcelApp.ActiveWorkbook.Saved = True
                                                End If
                                            End If
                                            ' Clearing Title means the copy saved below no longer
                                            ' carries the merge marker.
                                            ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value = ""
                                            Try
                                                ' Comments is split on "|", where fields 0 to 4 are
                                                ' required and 5 to 8 optional. For "12|P|3|m|4" the
                                                ' id is "12", the save path "P", the type 3, the
                                                ' email "m" and the page count 4, while fields 5 to
                                                ' 8 fail in their own Try and keep their earlier
                                                ' values. Fewer than five fields, or a required
                                                ' number that won't convert, runs ClearDocProps
                                                ' after the earlier fields are already assigned.
                                                Dim docDosIdArray As String() = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments").value.ToString.Split("|"c)
                                                docProps.strDosIdValue = docDosIdArray(0)
                                                docProps.savePathValue = docDosIdArray(1)
                                                docProps.intTypeIdValue = docDosIdArray(2)
                                                docProps.strEmailValue = docDosIdArray(3)
                                                docProps.intPageCountValue = docDosIdArray(4)
                                                Try
                                                    docProps.intUseDescValue = docDosIdArray(5)
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    docProps.strUseDocValue = docDosIdArray(6)
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    docProps.intParentAgeIdValue = docDosIdArray(7)
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    docProps.intSublevelValue = docDosIdArray(8)
                                                Catch ex As Exception

                                                End Try
                                            Catch ex As Exception
                                                ClearDocProps()
                                            End Try
                                            ' Comments is cleared after parsing so the merge data
                                            ' doesn't stay in the copy saved below.
                                            ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments").value = ""
                                            If Not docProps.boolIsO365 Then
                                                ' Web books skip the temporary copy. Local ones are
                                                ' saved under the first usable TMPnnn.XLSX name in
                                                ' the temporary folder, which is created if missing.
                                                If Not Directory.Exists(PathTmpGet) Then
                                                    Directory.CreateDirectory(PathTmpGet)
                                                End If
                                                Dim idx As Integer = 1
                                                Dim boolFreeIndexFound As Boolean = False
                                                Dim documentNameTmp As String = ""
                                                Do While Not boolFreeIndexFound
                                                    Dim fileIdx As String = ""
                                                    ' The index is padded to three digits: 7 gives
                                                    ' "007", 42 gives "042", 123 stays "123", and 1000
                                                    ' or more is used as it is.
                                                    If idx < 10 Then
                                                        fileIdx = "00" & idx
                                                    Else
                                                        If idx < 100 Then
                                                            fileIdx = "0" & idx
                                                        Else
                                                            fileIdx = idx
                                                        End If
                                                    End If
                                                    ' A slot is taken when no file exists. An existing
                                                    ' file that FileInUse reports busy is skipped, and
                                                    ' one not in use is deleted and reused, and the loop
                                                    ' ends only when a slot is found.
                                                    If Not System.IO.File.Exists(PathTmpGet & "TMP" & fileIdx & ".XLSX") Then
                                                        documentNameTmp = PathTmpGet & "TMP" & fileIdx & ".XLSX"
                                                        boolFreeIndexFound = True
                                                    Else
                                                        If FileInUse(PathTmpGet & "TMP" & fileIdx & ".XLSX") Then
                                                            idx += 1
                                                        Else
                                                            System.IO.File.Delete(PathTmpGet & "TMP" & fileIdx & ".XLSX")
                                                            documentNameTmp = PathTmpGet & "TMP" & fileIdx & ".XLSX"
                                                            boolFreeIndexFound = True
                                                        End If
                                                    End If
                                                Loop


                                                ' Doubled backslashes in the chosen path are
                                                ' collapsed to single ones before the delete and the
                                                ' SaveAs.
                                                If System.IO.File.Exists(VB.Replace(documentNameTmp, "\\", "\")) Then
                                                    System.IO.File.Delete(VB.Replace(documentNameTmp, "\\", "\"))
                                                End If

                                                ' skipCatchBeforeSave is raised just for this
                                                ' SaveAs. The Finally lowers it even when SaveAs
                                                ' throws, and that exception then reaches the outer
                                                ' Catch, which turns off F9 transfer and the merger
                                                ' flag.
                                                skipCatchBeforeSave = True
                                                Try
                                                    ' xlOpenXMLWorkbook writes the .xlsx format,
                                                    ' matching the ".XLSX" file name.
                                                    ExcelApp.ActiveWorkbook.SaveAs(VB.Replace(documentNameTmp, "\\", "\"), Excel.XlFileFormat.xlOpenXMLWorkbook)
                                                Finally
                                                    skipCatchBeforeSave = False
                                                End Try
                                            End If
                                            ' Called with False here; after the session phase the
                                            ' method calls it again with True, so this path calls
                                            ' it twice.
                                            CleanUpRecentFiles(False)
                                        Else
                                            ' A title with "_ElbeTro" but no merge form lands
                                            ' here, whether or not the user took the lock above.
                                            If VB.InStr(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "_ElbeTro") > 0 Then
                                                'enable ElbeTro
                                                If Not boolHasLockedBook Then
                                                    ' Storing "-1" as the id ties this book to the
                                                    ' session. Comments moves into savePathValue, the
                                                    ' same path used as the lock key, and is then
                                                    ' cleared.
                                                    docProps.strDosIdValue = "-1"
                                                    docProps.savePathValue = ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments").value
                                                    ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Comments").value = ""
                                                    ' Replace removes every "_ElbeTro" in any letter
                                                    ' case, from the first character on, so
                                                    ' "Report_ELBETRO" becomes "Report".
                                                    ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value = Replace(ExcelApp.ActiveWorkbook.BuiltinDocumentProperties("Title").value, "_ElbeTro", "", 1, -1, CompareMethod.Text)
                                                    If Not docProps.boolIsO365 Then
                                                        ExcelApp.ActiveWorkbook.Saved = True
                                                    End If
                                                End If
                                                If Not docProps.boolIsO365 Then
                                                    If Not Directory.Exists(PathTmpGet) Then
                                                        Directory.CreateDirectory(PathTmpGet)
                                                    End If
                                                    ' The copy keeps the book's own name in the
                                                    ' temporary folder, so a leftover file of that name
                                                    ' is deleted first.
                                                    Dim documentNameTmp As String = PathTmpGet & ExcelApp.ActiveWorkbook.Name
                                                    If System.IO.File.Exists(Replace(documentNameTmp, "\\", "\")) Then
                                                        System.IO.File.Delete(Replace(documentNameTmp, "\\", "\"))
                                                    End If
                                                    ' Unlike the merge branch, a failed SaveAs here is
                                                    ' swallowed, skipCatchBeforeSave is lowered in the
                                                    ' Catch, and the session goes on.
                                                    Try
                                                        skipCatchBeforeSave = True
                                                        ExcelApp.ActiveWorkbook.SaveAs(VB.Replace(documentNameTmp, "\\", "\"), Excel.XlFileFormat.xlOpenXMLWorkbook)
                                                        skipCatchBeforeSave = False
                                                    Catch ex As Exception
                                                        skipCatchBeforeSave = False
                                                        'error saving in other format
                                                    End Try
                                                End If

                                            Else
                                                ' Books with neither marker are marked saved. If
                                                ' docProps flags a merge session, the book is closed
                                                ' and reopened in a new Excel instance, and for
                                                ' local books that instance's copy is marked saved.
                                                ' Otherwise F9 transfer and the merger flag are
                                                ' turned off.
                                                ExcelApp.ActiveWorkbook.Saved = True
                                                If docProps.hasMergeSessionValue Then
                                                    Dim savePath As String = CType(hostObj, Excel.Workbook).FullName
                                                    CType(hostObj, Excel.Workbook).Close()
                                                    Dim xlApp As Excel.Application = New Excel.Application
                                                    xlApp.Visible = True
                                                    xlApp.Workbooks.Open(savePath)
                                                    If Not docProps.boolIsO365 Then
                                                        xlApp.ActiveWorkbook.Saved = True
                                                    End If
                                                Else
                                                    docProps.canUseF9Value = False
                                                    docProps.isDocMergerDocValue = False
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                    'unable to handle, disable transfer
                    docProps.canUseF9Value = False
                    docProps.isDocMergerDocValue = False
                End Try

                ' Runs after every session-phase path except the one that closed a declined locked
                ' book, and any failure in it is swallowed.
                Try
                    'hmmh, NOT! this causes problems whenever another doc is open, connected or not...
                    CleanUpRecentFiles(True)
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception
            'General error for this event, see above
        End Try
    End Sub

End Class
