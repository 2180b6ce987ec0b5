' Intercepts Word saves of documents linked to the web service and replaces them with the add-in's
' own save, temp copy and upload, then cancels Word's save; it also handles Outlook mails carrying
' marker text in their subject or body, and sends calendar item updates to the same service. The
' skipCatchBeforeSave flag is set around the add-in's own Save and SaveAs calls, so the
' before-save events they raise again return at once. docProps carries state between handlers,
' notably boolSkipAfterSaveValue, which suppresses further inspector handling. Option Compare Text
' makes the plain "=" and "<>" string tests here, such as against "BOOKED" and "OK",
' case-insensitive.
Option Compare Text
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress.MSO
Imports System.Collections.Generic
Imports System.IO

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' When the add-in is enabled and the save path setting marks the document for upload, Word's
    ''' save is replaced: the document is saved by the add-in, copied once per path entry, each copy
    ''' is sent to the web service, and e.Cancel is set. Exceptions caught by the outer handler are
    ''' swallowed and e.Cancel is left as it was, so Word may then save normally.
    ''' </summary>
    Private Sub adxWordEvents_DocumentBeforeSave(sender As Object, e As AddinExpress.MSO.ADXHostBeforeSaveEventArgs) Handles adxWordEvents.DocumentBeforeSave
        Try
            If st.GetRegSetting("isEnabled") Then
                'check if document was saved automatically
                Try
                    'word settings
                    If Not docProps.boolIsO365 Then
                        ' Outside O365 hosts, WordBasic's IsAutoSaveEvent is read by late binding;
                        ' a value of 1 marks an automatic save, which is not uploaded. Any error
                        ' here is ignored and the save is treated as a normal one.
                        Dim WordB As Object = Me.WordApp.WordBasic
                        Dim isAutoSaveEvent As Integer = WordB.GetType.InvokeMember("IsAutoSaveEvent", Reflection.BindingFlags.GetProperty, Nothing, WordB, Nothing).ToString
                        If isAutoSaveEvent = 1 Then
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception

                End Try
                ' A nested event raised by the add-in's own Save or SaveAs clears the flag and
                ' returns without uploading.
                If skipCatchBeforeSave Then
                    skipCatchBeforeSave = False
                    Exit Sub
                End If
                Try

                    'save as word and book
                    If InStr(docProps.savePathValue, "BOOKED|", CompareMethod.Text) > 0 And Not docProps.boolSkipAfterSaveValue And Not docProps.boolIsO365 Then
                        ' Every "BOOKED|" marker is removed before splitting; for example
                        ' "BOOKED|A|B" becomes "A|B" and gives the entries "A" and "B", each
                        ' uploaded once.
                        Dim spList() As String = Replace(docProps.savePathValue, "BOOKED|", "", 1, -1, CompareMethod.Text).Split("|")
                        For Each sp As String In spList
                            'for all both pdf/word path entries, users can simulate doc save from path (but not outlook email)...
                            If sp <> "BOOKED" Then
                                If Not Directory.Exists(PathTmpGet) Then
                                    Directory.CreateDirectory(PathTmpGet)
                                End If
                                Dim saveAsPath As String = ""
                                ' Ticks gives each entry its own copy name; "\\" is collapsed to
                                ' "\" because PathTmpGet may already end in a backslash before
                                ' "\copy_" is appended.
                                saveAsPath = PathTmpGet & "\copy_" & Now.Ticks & ".docx"
                                If System.IO.File.Exists(Replace(saveAsPath, "\\", "\")) Then
                                    System.IO.File.Delete(Replace(saveAsPath, "\\", "\"))
                                End If
                                'save as word document
                                docProps.boolSkipAfterSaveValue = True 'dont fire after save until done
                                ' While boolSkipAfterSaveValue is True, a before-save event raised
                                ' by this Save fails this branch's condition, so it does not
                                ' re-enter this branch.
                                Me.WordApp.ActiveDocument.Save() 'save document to make sure the copy has same content
                                docProps.boolSkipAfterSaveValue = False
                                ' The copy is taken only after the save, so the uploaded bytes
                                ' match the file on disk; the open document stays at its own path.
                                System.IO.File.Copy(Me.WordApp.ActiveDocument.FullName, Replace(saveAsPath, "\\", "\"))
                                'call book document as
                                Call CheckLogin()
                                Dim _ThisWS As New selriRia.selriRia
                                'bind webservice to right url
                                _ThisWS.Url = st.GetRegSetting("CICEROWebUrl") + "/webservices/selriRia.asmx"
                                ' The Language setting maps 0 to 1, 1 to 2 and 2 to 5. Any other
                                ' value maps to 1, and so does non-numeric text, because Val
                                ' returns 0 for it.
                                Dim intLanguageId As Integer = 0
                                If Val(st.GetRegSetting("Language")) = 0 Then
                                    intLanguageId = 1
                                ElseIf Val(st.GetRegSetting("Language")) = 1 Then
                                    intLanguageId = 2
                                ElseIf Val(st.GetRegSetting("Language")) = 2 Then
                                    intLanguageId = 5
                                Else
                                    intLanguageId = 1
                                End If

                                Dim returnValue As String = ""
                                ' The call sends the decrypted key, credentials, language id, the
                                ' temp copy's bytes and the path entry sp. Any reply other than
                                ' "OK" is shown as is, and the loop still goes on to the next
                                ' entry.
                                returnValue = _ThisWS.updateElbeTro(st.DecryptValue(st.GetRegSetting("WebServiceKey")), st.GetRegSetting("Username"), st.GetRegSetting("Password"), intLanguageId, st.createFileBuffer(saveAsPath), sp)
                                If returnValue <> "OK" Then
                                    MsgBox(returnValue)
                                End If

                            End If

                        Next
                        ' The document was already saved above, so Word's own save is cancelled
                        ' and no Save As dialog is shown.
                        e.Cancel = True
                        e.SaveAsUI = False

                    ElseIf docProps.strDosIdValue = "-1" And Not docProps.boolIsO365 Then
                        ' Markers are not removed here; an entry equal to "BOOKED", in any case,
                        ' is skipped by the test below.
                        Dim spList() As String = docProps.savePathValue.Split("|")

                        For Each sp As String In spList
                            'for all both pdf/word path entries, users can simulate doc save from path (but not outlook email)...
                            If sp <> "BOOKED" Then
                                If Not Directory.Exists(PathTmpGet) Then
                                    Directory.CreateDirectory(PathTmpGet)
                                End If
                                'save as word document
                                Dim saveAsWordPath As String = PathTmpGet & WordApp.ActiveDocument.Name
                                Dim saveAsPath As String = ""
                                ' SaveAs runs only while the document is still elsewhere. On the
                                ' second entry of the loop, or on a later save, the paths already
                                ' match, and the move and delete are skipped.
                                If WordApp.ActiveDocument.FullName <> Replace(saveAsWordPath, "\\", "\") Then
                                    'save as WordDoc with same name
                                    Dim tmpFilePath As String = WordApp.ActiveDocument.FullName

                                    ' An older file with the same name is removed first so SaveAs
                                    ' can write to that path.
                                    If System.IO.File.Exists(Replace(saveAsWordPath, "\\", "\")) Then
                                        System.IO.File.Delete(Replace(saveAsWordPath, "\\", "\"))
                                    End If
                                    skipCatchBeforeSave = True
                                    CType(WordApp.ActiveDocument, Word._Document).SaveAs(Replace(saveAsWordPath, "\\", "\"), Word.WdSaveFormat.wdFormatDocumentDefault)
                                    skipCatchBeforeSave = False

                                    ' After SaveAs the open document lives at the temp path, so
                                    ' the file at its previous location is deleted; a failed
                                    ' delete is ignored.
                                    Try
                                        System.IO.File.Delete(Replace(tmpFilePath, "\\", "\"))
                                    Catch ex As Exception

                                    End Try
                                End If

                                ' This Save raises this event again; the flag lets that nested call
                                ' return, as around SaveAs above.
                                skipCatchBeforeSave = True
                                WordApp.ActiveDocument.Save()
                                skipCatchBeforeSave = False
                                ' Unless ChangeNormalDotM is true, the Normal template is marked
                                ' saved so Word does not prompt for it. The document is marked
                                ' saved as well, so closing it raises no prompt.
                                If Not CBool(st.GetRegSetting("ChangeNormalDotM")) Then
                                    WordApp.NormalTemplate.Saved = True
                                End If
                                WordApp.ActiveDocument.Saved = True
                                ' A fresh Ticks-based copy is made after the save, so each entry
                                ' uploads the current content.
                                saveAsPath = PathTmpGet & "\copy_" & Now.Ticks & ".docx"
                                If System.IO.File.Exists(Replace(saveAsPath, "\\", "\")) Then
                                    System.IO.File.Delete(Replace(saveAsPath, "\\", "\"))
                                End If
                                System.IO.File.Copy(WordApp.ActiveDocument.FullName, Replace(saveAsPath, "\\", "\"))
                                'call book document as
                                Call CheckLogin()
                                Dim _ThisWS As New selriRia.selriRia
                                'bind webservice to right url
                                _ThisWS.Url = st.GetRegSetting("CICEROWebUrl") + "/webservices/selriRia.asmx"
                                Dim intLanguageId As Integer = 0
                                If Val(st.GetRegSetting("Language")) = 0 Then
                                    intLanguageId = 1
                                ElseIf Val(st.GetRegSetting("Language")) = 1 Then
                                    intLanguageId = 2
                                ElseIf Val(st.GetRegSetting("Language")) = 2 Then
                                    intLanguageId = 5
                                Else
                                    intLanguageId = 1
                                End If

                                Dim returnValue As String = ""
                                ' This is the same upload as in the first branch; a non-OK reply
                                ' is shown, and the remaining entries are still sent.
                                returnValue = _ThisWS.updateElbeTro(st.DecryptValue(st.GetRegSetting("WebServiceKey")), st.GetRegSetting("Username"), st.GetRegSetting("Password"), intLanguageId, st.createFileBuffer(saveAsPath), sp)
                                If returnValue <> "OK" Then
                                    MsgBox(returnValue)
                                End If

                            End If

                        Next
                        e.Cancel = True
                        e.SaveAsUI = False

                    End If
                Catch ex As Exception
                    ' The flag is cleared in case the exception came between setting and resetting
                    ' it; otherwise the next real save would be skipped. If the error came before
                    ' e.Cancel was set, Word still saves.
                    skipCatchBeforeSave = False
                    MsgBox(ex.Message)
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes entries that point into the temp folder from Word's recent-files list, or from
    ''' Excel's when isExcel is True. Paths are compared in upper case after collapsing "\\", and a
    ''' trailing "\" is added to the recent path. For example, a recent path "C:\TMP" then matches a
    ''' temp folder of "C:\Tmp\". Errors are swallowed.
    ''' </summary>
    Public Sub CleanUpRecentFiles(Optional isExcel As Boolean = False)
        Try
            If Not isExcel Then
                For Each rf As Word.RecentFile In WordApp.RecentFiles
                    If InStr(rf.Path.ToUpper & "\", Replace(PathTmpGet, "\\", "\").ToUpper, CompareMethod.Text) > 0 Then
                        rf.Delete()
                    ElseIf InStr(rf.Path.ToUpper, Replace(PathTmpGet, "\\", "\").ToUpper, CompareMethod.Text) > 0 Then
                        rf.Delete()
                    End If
                Next
            Else
                For Each rf As Excel.RecentFile In ExcelApp.RecentFiles
                    If InStr(rf.Path.ToUpper & "\", Replace(PathTmpGet, "\\", "\").ToUpper, CompareMethod.Text) > 0 Then
                        rf.Delete()
                    ElseIf InStr(rf.Path.ToUpper, Replace(PathTmpGet, "\\", "\").ToUpper, CompareMethod.Text) > 0 Then
                        rf.Delete()
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The handler has no body, so Word startup triggers no add-in work.
    ''' </summary>
    Private Sub adxWordEvents_Startup(sender As Object, e As EventArgs) Handles adxWordEvents.Startup

    End Sub

    ''' <summary>
    ''' When an inline reply opens in an Outlook explorer and TimerEnabled is on, clTimer is
    ''' started; errors are ignored.
    ''' </summary>
    Private Sub adxOutlookEvents_ExplorerInlineResponse(sender As Object, itemObject As Object) Handles adxOutlookEvents.ExplorerInlineResponse
        Try
            If st.GetRegSetting("TimerEnabled") Then
                clTimer.Start()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs each time an Outlook inspector is activated. It first resets boolBlockInspectorAction,
    ''' then returns early while boolSkipAfterSaveValue is set. Mails with the "CICDocMerge|" marker
    ''' are cleaned, moved to Drafts and passed to DoFirstF9. Mails whose subject contains
    ''' "_ElbeTro" are saved as a temp .MSG file and tagged with an index. All errors are swallowed.
    ''' </summary>
    Private Sub adxOutlookEvents_InspectorActivate(sender As Object, inspector As Object, folderName As String) Handles adxOutlookEvents.InspectorActivate
        Try
            docProps.boolBlockInspectorAction = False
            If st.GetRegSetting("isEnabled") Then
                If docProps.boolSkipAfterSaveValue Then
                    Exit Sub
                End If
                Dim currentInspector As Microsoft.Office.Interop.Outlook.Inspector = inspector
                Dim currentItem As Object = currentInspector.CurrentItem
                Dim newItem As Microsoft.Office.Interop.Outlook.MailItem = Nothing
                If TypeOf currentItem Is Microsoft.Office.Interop.Outlook.MailItem Then
                    Dim objMailItem As Microsoft.Office.Interop.Outlook.MailItem = currentItem

                    ' The marker may be in the subject or the HTML body; text comparison ignores
                    ' case. The body marker is stripped everywhere in the body.
                    If InStr(objMailItem.Subject, "CICDocMerge|", CompareMethod.Text) > 0 Or InStr(objMailItem.HTMLBody, "CICDocMerge|", CompareMethod.Text) > 0 Then
                        If InStr(objMailItem.HTMLBody, "CICDocMerge|", CompareMethod.Text) > 0 Then
                            objMailItem.HTMLBody = Replace(objMailItem.HTMLBody, "CICDocMerge|", "", 1, -1, CompareMethod.Text)
                        End If
                        If st.GetRegSetting("TimerEnabled") Then
                            clTimer.Start()
                        End If
                        ' Both flags stay set after this method. Because boolSkipAfterSaveValue is
                        ' True, later activations exit at the check above until it is cleared.
                        docProps.boolBlockInspectorAction = True
                        docProps.boolSkipAfterSaveValue = True
                        Dim olNs As Microsoft.Office.Interop.Outlook.NameSpace = Nothing
                        Dim oFolder As Microsoft.Office.Interop.Outlook.MAPIFolder = Nothing
                        olNs = Me.OutlookApp.GetNamespace("MAPI")
                        oFolder = olNs.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderDrafts)
                        If InStr(objMailItem.Subject, "CICDocMerge|", CompareMethod.Text) > 0 Then
                            'change item subject to read current request item
                            Dim sSubject As String = objMailItem.Subject
                            Try
                                ' For example, "CICDocMerge|Offer[12]{3}" gives "12" from between
                                ' the brackets, "3" from between the braces, and the subject
                                ' "Offer", after the 12-character prefix. If a pair is missing,
                                ' Substring throws and the catch keeps everything after the
                                ' prefix; values assigned before the failure remain.
                                docProps.intParentAgeIdValue = sSubject.Substring(sSubject.IndexOf("[") + 1, sSubject.IndexOf("]") - sSubject.IndexOf("[") - 1)
                                docProps.intSublevelValue = sSubject.Substring(sSubject.IndexOf("{") + 1, sSubject.IndexOf("}") - sSubject.IndexOf("{") - 1)
                                objMailItem.Subject = sSubject.Substring(12, sSubject.IndexOf("[") - 12)
                            Catch ex As Exception
                                objMailItem.Subject = sSubject.Substring(12)
                            End Try
                            Try
                                objMailItem.Save()
                            Catch ex As Exception

                            End Try
                        End If

                        ' Move returns the item as it now exists in Drafts. That object is saved
                        ' and passed on from here, and the namespace and folder references are
                        ' released.
                        newItem = objMailItem.Move(oFolder)
                        newItem.Save()
                        Try
                            If Not olNs Is Nothing Then
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(olNs)
                            End If
                            If Not oFolder Is Nothing Then
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(oFolder)
                            End If
                        Catch ex As Exception

                        End Try


                        ' DoFirstF9 runs in both cases. Only when Outlook has at least one
                        ' explorer window is the inspector also closed, on a new thread that
                        ' receives it as the start argument.
                        If currentInspector.Application.Explorers.Count = 0 Then
                            Call DoFirstF9(newItem)

                        Else
                            Call DoFirstF9(newItem)
                            Dim myT As New Threading.Thread(AddressOf CloseAndOpenInspector)

                            myT.Start(currentInspector)
                        End If

                    ElseIf InStr(objMailItem.Subject, "_ElbeTro", CompareMethod.Text) > 0 Then
                        If Not Directory.Exists(PathTmpGet) Then
                            Directory.CreateDirectory(PathTmpGet)
                        End If
                        Dim i As Integer = 1
                        Dim boolFileMustBeCreated As Boolean = False
                        Dim newFilePath As String = ""
                        ' This picks a temp name TMP001.MSG, TMP002.MSG and so on, zero-padded to
                        ' three digits up to 999. A name is used if no file exists, or if the
                        ' existing file is not in use, in which case it is deleted first; only
                        ' in-use files advance i. Example: TMP001 is locked and TMP002 is absent,
                        ' so TMP002.MSG is chosen.
                        While Not boolFileMustBeCreated
                            Dim numbStr As String = ""
                            If i < 10 Then
                                numbStr = "00" & CStr(i)
                            ElseIf i < 100 Then
                                numbStr = "0" & CStr(i)
                            Else
                                numbStr = CStr(i)
                            End If
                            If Not System.IO.File.Exists(PathTmpGet & "TMP" & numbStr & ".MSG") Then
                                'create file!
                                newFilePath = PathTmpGet & "TMP" & numbStr & ".MSG"
                                boolFileMustBeCreated = True
                            Else
                                'test if another process is using the file
                                If FileInUse(PathTmpGet & "TMP" & numbStr & ".MSG") Then
                                    'if yes: increase i
                                    i += 1
                                Else
                                    System.IO.File.Delete(PathTmpGet & "TMP" & numbStr & ".MSG")
                                    newFilePath = PathTmpGet & "TMP" & numbStr & ".MSG"
                                    boolFileMustBeCreated = True
                                End If
                            End If
                        End While
                        If System.IO.File.Exists(Replace(newFilePath, "\\", "\")) Then
                            System.IO.File.Delete(Replace(newFilePath, "\\", "\"))
                        End If
                        ' The .MSG file is written before the subject is shortened, so the saved
                        ' file keeps the full subject.
                        objMailItem.SaveAs(Replace(newFilePath, "\\", "\"))
                        Dim strSubject As String = objMailItem.Subject
                        ' The subject is expected as "Offer|55_ElbeTro", which gives subject
                        ' "Offer" and msgID "55". Without "|", Substring(0, -1) throws and the
                        ' outer handler ends the method silently.
                        Dim tmpIndex As Integer = strSubject.IndexOf("|")
                        objMailItem.Subject = strSubject.Substring(0, tmpIndex)
                        Try
                            ' Any error from Add is ignored; the Item lookups below then need the
                            ' property to exist on the mail.
                            objMailItem.UserProperties.Add("CLIDocmsgID", Microsoft.Office.Interop.Outlook.OlUserPropertyType.olInteger)
                        Catch ex As Exception

                        End Try

                        Dim msgID As String = strSubject.Substring(tmpIndex + 1)
                        msgID = Replace(msgID, "_ElbeTro", "")
                        'add message save path in userproperty
                        Dim dummyList As List(Of String) = docProps.listOfMsgSavePathsValue
                        If dummyList Is Nothing Then
                            dummyList = New List(Of String)
                        End If
                        ' The index stored on the mail is the list count before adding, so mails
                        ' are numbered 0, 1, 2 in order. The list entry pairs that index with
                        ' msgID, for example "0|55" for the first mail. If the list is Nothing, a
                        ' new one is started and stored back in docProps.
                        objMailItem.UserProperties.Item("CLIDocmsgID").Value = dummyList.Count
                        objMailItem.Save()
                        dummyList.Add(objMailItem.UserProperties.Item("CLIDocmsgID").Value & "|" & msgID)
                        docProps.listOfMsgSavePathsValue = dummyList

                    End If
                    Try
                        If Not objMailItem Is Nothing Then
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(objMailItem)
                        End If
                    Catch ex As Exception

                    End Try
                End If
                Try
                    If Not currentItem Is Nothing Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(currentItem)
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Closes the given Outlook inspector, discarding changes, and releases its COM reference; it
    ''' is started on a worker thread with the inspector as argument. If closing throws, it calls
    ''' itself once with isFinal True, which waits one second and tries again. A second failure is
    ''' ignored, so there are at most two attempts.
    ''' </summary>
    Public Sub CloseAndOpenInspector(ByVal olinspector As Object, Optional isFinal As Boolean = False)
        Try
            If isFinal Then
                Threading.Thread.Sleep(1000)
            End If
            Dim tmpInspector As Microsoft.Office.Interop.Outlook.Inspector = olinspector
            tmpInspector.Close(Microsoft.Office.Interop.Outlook.OlInspectorClose.olDiscard)
            Try
                If Not tmpInspector Is Nothing Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(tmpInspector)
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
            Try
                If Not isFinal Then
                    CloseAndOpenInspector(olinspector, True)
                End If
            Catch ex2 As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Sends a calendar item's dates, type, status, priority and location to the web service. It
    ''' returns "" when the add-in is disabled or the update is skipped. Otherwise it returns the
    ''' service reply, or the exception message if anything throws.
    ''' </summary>
    Public Function UpdateCICEROItem(exchangeId As String, startDate As Date, endDate As Date, itemType As Integer, Optional itemStatus As Integer = 0,
                                     Optional itemPrio As Integer = 0, Optional itemMailbox As String = "",
                                     Optional itemLocation As String = "", Optional itemBody As String = "", Optional isTeams As Boolean = False) As String
        Try
            Dim boolDoUpdate As Boolean = True
            ' If boolIsNewItemOther is set and the mailbox is not the user's primary address, or
            ' boolIsNewItem is set and it is that address, one update is skipped and the matching
            ' flag is cleared. Only that single call is suppressed.
            If boolIsNewItemOther And itemMailbox <> GetUserPrimaryAddressByClient() Then
                boolDoUpdate = False
                boolIsNewItemOther = False
            ElseIf boolIsNewItem And itemMailbox = GetUserPrimaryAddressByClient() Then
                boolDoUpdate = False
                boolIsNewItem = False
            End If
            If st.GetRegSetting("isEnabled") And boolDoUpdate Then
                ' A body containing a Teams meeting-join link switches the call to the V4 variant,
                ' which also sends the body.
                If InStr(itemBody, "https://teams.microsoft.com/l/meetup-join", CompareMethod.Text) > 0 And Not isTeams Then
                    isTeams = True
                End If
                'update!
                Call CheckLogin()

                Dim _ThisWS As New selriRia.selriRia
                'bind webservice to right url
                _ThisWS.Url = st.GetRegSetting("CICEROWebUrl") + "/webservices/selriRia.asmx"
                Dim intLanguageId As Integer = 0
                If Val(st.GetRegSetting("Language")) = 0 Then
                    intLanguageId = 1
                ElseIf Val(st.GetRegSetting("Language")) = 1 Then
                    intLanguageId = 2
                ElseIf Val(st.GetRegSetting("Language")) = 2 Then
                    intLanguageId = 5
                Else
                    intLanguageId = 1
                End If


                ' The Exchange entry id is first resolved to the service's activity id for the
                ' given mailbox; the update calls below take that id.
                Dim activityId As String = _ThisWS.exchangeGetItemIDByEntryID(st.DecryptValue(st.GetRegSetting("WebServiceKey")), st.GetRegSetting("Username"), st.GetRegSetting("Password"), intLanguageId, exchangeId, itemMailbox)

                Dim returnValue As String = ""
                If Not isTeams Then
                    returnValue = _ThisWS.updateAgendaByExchangeIdV2(st.DecryptValue(st.GetRegSetting("WebServiceKey")), st.GetRegSetting("Username"), st.GetRegSetting("Password"), intLanguageId, activityId, startDate, endDate, itemType, itemStatus, itemPrio, itemLocation)
                Else
                    returnValue = _ThisWS.updateAgendaByExchangeIdV4(st.DecryptValue(st.GetRegSetting("WebServiceKey")), st.GetRegSetting("Username"), st.GetRegSetting("Password"), intLanguageId, activityId, startDate, endDate, itemType, itemStatus, itemPrio, itemLocation, itemBody, True)

                End If
                If returnValue = "" Then
                    Return ""
                Else
                    Return returnValue
                End If


            Else
                Return ""
            End If
        Catch ex As Exception
            Try
                Dim _ThisWS As New selriRia.selriRia
                'bind webservice to right url
                _ThisWS.Url = st.GetRegSetting("CICEROWebUrl") + "/webservices/selriRia.asmx"
                If Val(st.GetRegSetting("Language")) = 0 Then
                ElseIf Val(st.GetRegSetting("Language")) = 1 Then
                ElseIf Val(st.GetRegSetting("Language")) = 2 Then
                End If

            Catch ex2 As Exception

            End Try
            Return ex.Message
        End Try


    End Function

End Class
