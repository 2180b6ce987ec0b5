' Reacts to Outlook events for the add-in module. When a mail is sent, it books or stores the mail
' according to registry switches. When a mail window closes, it saves a copy of a tagged mail and
' uploads it with its recorded path to a web service. At startup it hooks the default task and
' calendar folders. Task changes are mapped to numeric status and importance codes and sent to an
' update call, and the returned date and duration are written back to the task, with a shared
' entry ID field stopping the add-in's own save from being handled again as a user change. Option
' Compare Text makes the = and <> string comparisons here ignore case, so a reply of "ok" counts
' as "OK" and entry IDs match regardless of case.
Option Compare Text

Imports System.Runtime.InteropServices.Marshal
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports System.Threading
Imports Microsoft.Office.Core
Imports System.IO
Imports System
Imports System.IO.Path
Imports System.IO.Directory
Imports System.IO.File
Imports AddinExpress.OL
Imports System.Runtime.InteropServices
Imports System.Xml.XPath
Imports System.Reflection
Imports Microsoft.Office.Interop.Outlook
Imports Outlook = Microsoft.Office.Interop.Outlook


Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "global variables"
#Region "properties"



#End Region

#End Region

    ''' <summary>
    ''' Runs when an inspector closes. A mail tagged with the CLIDocmsgID user property is matched
    ''' to its entry in docProps.listOfMsgSavePathsValue. When that entry is set and the add-in is
    ''' enabled, a copy is saved under the temp folder and uploaded together with the recorded path.
    ''' The COM references taken here are released in the Finally below.
    ''' </summary>
    Private Sub adxOutlookEvents_InspectorClose(ByVal sender As System.Object, ByVal inspector As Object, ByVal folderName As String) Handles adxOutlookEvents.InspectorClose

        Try

            Dim objItem As Object = Nothing
            Dim objMail As MailItem
            Dim objAppMail As MailItem = Nothing

            'only do this when we are actually not sending the
            'item, otherwise it is deleted before being sent
            If docProps.boolBlockInspectorAction Then Exit Sub

            Try
                objItem = CType(inspector, Inspector).CurrentItem

                objMail = Nothing

                ' Only mail items are considered, and only once the shared list of save paths
                ' exists.
                If TypeOf objItem Is MailItem And docProps.listOfMsgSavePathsValue IsNot Nothing Then

                    objAppMail = CType(objItem, MailItem)

                    Dim listOfMsgSavePaths As List(Of String) = docProps.listOfMsgSavePathsValue
                    Dim path As String = ""

                    Try
                        ' The property value is used as an index into the list. A missing
                        ' property, or an index outside the list, leaves path empty, so the upload
                        ' branch is skipped.
                        If objAppMail.UserProperties.Find("CLIDocmsgID", Missing.Value) IsNot Nothing Then
                            path = listOfMsgSavePaths(objAppMail.UserProperties("CLIDocmsgID").Value)
                        End If

                    Catch ex As System.Exception
                    End Try

                    If path <> "" And CBool(st.GetRegSetting("isEnabled", "")) Then
                        ' Entries hold the message ID and a bar in front of the path, so for ID 3
                        ' the entry "3|X" becomes "X"; only that prefix is removed.
                        path = Microsoft.VisualBasic.Strings.Replace(path, CStr(objAppMail.UserProperties("CLIDocmsgID").Value & "|"), "")
                        If Not Directory.Exists(PathTmpGet) Then
                            Directory.CreateDirectory(PathTmpGet)
                        End If

                        Dim newPath As String = ""
                        ' Now.Ticks gives each saved copy a distinct file name across closes.
                        newPath = PathTmpGet & "\" & "copy_" & CStr(Now.Ticks) & ".msg"

                        ' The existence check collapses doubled backslashes, which appear when
                        ' PathTmpGet already ends with one. An older file with the same name is
                        ' removed first.
                        If File.Exists(Microsoft.VisualBasic.Strings.Replace(newPath, "\\", "\")) Then File.Delete(Microsoft.VisualBasic.Strings.Replace(newPath, "\\", "\"))
                        Try
                            ' Blanking the list entry means a later close of the same mail finds
                            ' an empty path and does not upload again.
                            listOfMsgSavePaths(objAppMail.UserProperties("CLIDocmsgID").Value) = ""
                        Catch ex As System.Exception

                        End Try
                        ' The tag is deleted before SaveAs, so the copy written to disk no longer
                        ' carries it.
                        objAppMail.UserProperties.Find("CLIDocmsgID", Missing.Value).Delete()

                        objAppMail.SaveAs(newPath)

                        Try
                            ' Login is checked before the service proxy is created; its URL is the
                            ' registry base URL plus the fixed service path.
                            Call CheckLogin()
                            Dim selriRia As New ElbeTro.selriRia.selriRia
                            selriRia.Url = st.GetRegSetting("CICEROWebUrl", "") & "/webservices/selriRia.asmx"
                            Dim lang As Integer = 0
                            ' Maps the registry Language setting to the service's language code: 0
                            ' gives 1, 1 gives 2, 2 gives 5, and any other value gives 1. A
                            ' non-numeric value is read by Val as 0 and so also gives 1.
                            If Val(st.GetRegSetting("Language", "")) = 0 Then
                                lang = 1
                            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                                lang = 2
                            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                                lang = 5
                            Else
                                lang = 1
                            End If

                            Dim str As String = ""
                            ' Sends the decrypted service key, the stored credentials, the
                            ' language code, the contents of the saved copy and the recorded path;
                            ' the reply is a status string.
                            str = selriRia.updateCLIMail(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), lang, st.createFileBuffer(newPath), path)

                            ' Any reply other than "OK" is shown to the user as is. Exceptions
                            ' from the call are shown by their message.
                            If str <> "OK" Then
                                MsgBox(str)
                            End If

                        Catch ex As System.Exception
                            MsgBox(ex.Message)
                        End Try

                    Else
                        ' No recorded path, or the add-in is disabled: the mail reference is
                        ' released here, and because it is set to Nothing the Finally does not
                        ' release it a second time.
                        Try
                            If objAppMail IsNot Nothing Then
                                ReleaseComObject(objAppMail)
                            End If
                            objAppMail = Nothing
                        Catch ex As System.Exception
                        End Try

                    End If

                End If

            Catch ex As System.Exception
            Finally
                ' Releases the COM references taken in this handler whether the upload ran, failed
                ' or was skipped.
                Try
                    If objAppMail IsNot Nothing Then
                        ReleaseComObject(objAppMail)
                    End If

                    If objMail IsNot Nothing Then
                        ReleaseComObject(objMail)
                    End If

                    If objItem IsNot Nothing Then
                        ReleaseComObject(objItem)
                    End If
                Catch ex As System.Exception

                End Try
            End Try
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Before a mail is sent, and only when the add-in is enabled, AutoBookMe takes precedence.
    ''' StoreMe runs only if AutoBookMe is off and AutoStoreMe is on. Exceptions, including a
    ''' setting that cannot be read as Boolean, are swallowed.
    ''' </summary>
    Private Sub adxOutlookEvents_ItemSend(ByVal sender As Object, ByVal e As AddinExpress.MSO.ADXOlItemSendEventArgs) Handles adxOutlookEvents.ItemSend
        Try
            If CBool(st.GetRegSetting("isEnabled", "")) Then
                If CBool(st.GetRegSetting("AutoBookMe", "")) Then
                    BookMe(True, False, False, False)
                ElseIf CBool(st.GetRegSetting("AutoStoreMe", "")) Then
                    StoreMe(True, False, False)
                End If
            End If

        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Starts clTimer when a new inspector opens on a mail item with no sender set, provided
    ''' TimerEnabled is true in the registry.
    ''' </summary>
    Private Sub adxOutlookEvents_NewInspector(ByVal sender As System.Object, ByVal inspector As Object, ByVal folderName As String) Handles adxOutlookEvents.NewInspector
        Try
            If CBool(st.GetRegSetting("TimerEnabled", "")) Then
                Dim objItem As Object = inspector.CurrentItem
                If TypeOf objItem Is _MailItem Then
                    If objItem.sender Is Nothing Then
                        If CBool(st.GetRegSetting("TimerEnabled", "")) Then
                            clTimer.Start()
                        End If
                    End If
                End If
                'TIMER HERE, WHICH IS STARTED DEPENDING ON VALUE FROM REGISTRY
            End If

        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub adxOutlookEvents_Quit(ByVal sender As Object, ByVal e As System.EventArgs) Handles adxOutlookEvents.Quit
        Try
            ' File cleanup with the MSG argument runs at quit only for host major version 14 or
            ' later, and only when OutlookShutdownBehavior equals 1.
            If Me.HostMajorVersion >= 14 And Me.OutlookShutdownBehavior = 1 Then
                CleanUpFiles("MSG")
            End If

        Catch ex As System.Exception

        End Try
    End Sub
    ''' <summary>
    ''' Outlook only: joins the task and calendar folders' Items events to their handlers, and watches
    ''' each task and appointment (held in taskItem/appointmentItem) for BeforeDelete.
    ''' </summary>
    Private Sub adxOutlookEvents_Startup(ByVal sender As Object, ByVal e As System.EventArgs) Handles adxOutlookEvents.Startup
        Try
            If OutlookApp Is Nothing Then Exit Sub
            ' Both Items collections are kept in fields so the event sources stay referenced while
            ' their handlers are attached.
            taskItems = OutlookApp.Session.GetDefaultFolder(OlDefaultFolders.olFolderTasks).Items
            AddHandler taskItems.ItemAdd, AddressOf TaskItems_ItemAdd
            AddHandler taskItems.ItemChange, AddressOf TaskItems_ItemChange
            ' WatchItemDelete is also attached to ItemAdd and ItemChange, so tasks created or
            ' edited later get a BeforeDelete handler too.
            AddHandler taskItems.ItemAdd, AddressOf WatchItemDelete
            AddHandler taskItems.ItemChange, AddressOf WatchItemDelete
            appointmentItems = OutlookApp.Session.GetDefaultFolder(OlDefaultFolders.olFolderCalendar).Items
            AddHandler appointmentItems.ItemAdd, AddressOf AppointmentItems_ItemAdd
            AddHandler appointmentItems.ItemChange, AddressOf AppointmentItems_ItemChange
            AddHandler appointmentItems.ItemAdd, AddressOf WatchItemDelete
            AddHandler appointmentItems.ItemChange, AddressOf WatchItemDelete
            ' Items that already exist at startup are hooked here, since ItemAdd only covers new
            ' ones.
            For Each item As Object In taskItems
                WatchItemDelete(item)
            Next
            For Each item As Object In appointmentItems
                WatchItemDelete(item)
            Next
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Attaches a BeforeDelete handler to a task or appointment and ignores any other item type.
    ''' Removing the handler before adding it keeps a single subscription per object, even though
    ''' ItemChange calls this again on every edit.
    ''' </summary>
    Private Sub WatchItemDelete(ByVal item As Object)
        Try
            If TypeOf item Is Outlook.TaskItem Then
                taskItem = item
                RemoveHandler taskItem.BeforeDelete, AddressOf TaskItem_BeforeDelete
                AddHandler taskItem.BeforeDelete, AddressOf TaskItem_BeforeDelete
            ElseIf TypeOf item Is Outlook.AppointmentItem Then
                appointmentItem = item
                RemoveHandler appointmentItem.BeforeDelete, AddressOf AppointmentItem_BeforeDelete
                AddHandler appointmentItem.BeforeDelete, AddressOf AppointmentItem_BeforeDelete
            End If
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks the user before a task is deleted, but only if no earlier handler has already set
    ''' cancel. Cancel is not changed here, so the delete goes ahead whatever the answer.
    ''' </summary>
    Private Sub TaskItem_BeforeDelete(ByVal item As Object, ByRef cancel As Boolean)
        Try

            Dim objTask As Outlook.TaskItem = item

            If cancel = False Then
                If MsgBox("Delete from CICERO", MsgBoxStyle.YesNo, "Delete from CICERO?") = MsgBoxResult.Yes Then
                    MsgBox("OK")
                End If
            End If
        Catch ex As System.Exception

        End Try


    End Sub

    ''' <summary>
    ''' Same prompt as for tasks, applied to calendar items.
    ''' </summary>
    Private Sub AppointmentItem_BeforeDelete(ByVal item As Object, ByRef cancel As Boolean)
        Try
            Dim objAp As Outlook.AppointmentItem = item

            If Not (cancel) Then
                If MsgBox("Delete from CICERO", MsgBoxStyle.YesNo, "Delete from CICERO?") = MsgBoxResult.Yes Then
                    MsgBox("OK")
                End If
            End If

        Catch ex As System.Exception

        End Try

    End Sub
    ''' <summary>
    ''' Entry ID of the task the add-in itself just saved. The ItemChange raised by that save sees a
    ''' match, clears the field and returns, so the write-back is not treated as a new user change
    ''' and does not loop.
    ''' </summary>
    Private taskEntryIdSavedByAddin As String = ""

    ''' <summary>
    ''' This is called by TaskItems_ItemChange. The item passed in is
    ''' released in the Finally below, so callers must not use it afterwards.
    ''' </summary>
    Public Sub DoTaskItems_ItemChange(ByVal item As Object)
        Try
            If CBool(st.GetRegSetting("isEnabled", "")) Then
                Try
                    If taskEntryIdSavedByAddin <> "" AndAlso CStr(item.EntryID) = taskEntryIdSavedByAddin Then
                        taskEntryIdSavedByAddin = ""
                        Exit Sub
                    End If
                    item.Save()
                    Dim stat As Integer = 0
                    Dim importance As Integer = 0
                    ' Task status maps to codes 1 to 5 in the order NotStarted, InProgress,
                    ' Complete, Waiting, Deferred. Importance Low, Normal, High maps to 1, 2, 3.
                    ' Any unmatched value stays 0.
                    If item.Status = OlTaskStatus.olTaskNotStarted Then
                        stat = 1
                    ElseIf item.Status = OlTaskStatus.olTaskInProgress Then
                        stat = 2
                    ElseIf item.Status = OlTaskStatus.olTaskComplete Then
                        stat = 3
                    ElseIf item.Status = OlTaskStatus.olTaskWaiting Then
                        stat = 4
                    ElseIf item.Status = OlTaskStatus.olTaskDeferred Then
                        stat = 5
                    End If

                    If item.Importance = OlImportance.olImportanceLow Then
                        importance = 1
                    ElseIf item.Importance = OlImportance.olImportanceNormal Then
                        importance = 2
                    ElseIf item.Importance = OlImportance.olImportanceHigh Then
                        importance = 3
                    End If

                    ' StartDate is passed for both date arguments. The owner's address is looked
                    ' up with type 2, the task branch of GetUserPrimaryAddressByObject.
                    Dim res As String = UpdateCICEROItem(item.EntryID, item.StartDate, item.StartDate, 2, stat, importance, GetUserPrimaryAddressByObject(item, 2), "", "", False)

                    ' A reply containing a bar is read as key|objectId|descriptionId|duration. A
                    ' missing field or a bad number throws into the Catch, which clears the
                    ' saved-ID marker; since parsing finishes before any assignment, the task is
                    ' left unchanged.
                    If res <> "" AndAlso InStr(res, "|") > 0 Then
                        Dim key As String = res.Split("|")(0)
                        Try
                            Dim objectId As Integer
                            Dim descriptionId As Integer
                            Dim entriTimePoint As Decimal
                            objectId = CInt(res.Split("|")(1))
                            descriptionId = CInt(res.Split("|")(2))
                            entriTimePoint = Decimal.Parse(res.Split("|")(3), System.Globalization.CultureInfo.InvariantCulture)
                            Dim dateCICERO As DateTime = DateTime.MinValue
                            Dim dateCICEROTo As DateTime = DateTime.MinValue
                            Dim dateEnd As DateTime = DateTime.MinValue
                            ' descriptionId is divided by 10000; its integer part gives the hour
                            ' and st.DecimalMinutes gives the minutes. For example, 93000 becomes
                            ' 9.3, with hour 9.
                            Dim timeString As String = CStr(st.IntegerPart(CStr(New Decimal(descriptionId / 10000)))) & ":" & CStr(st.DecimalMinutes(CStr(descriptionId / 10000)))
                            ' st.Dt2Date turns objectId into a calendar date. Its day, combined
                            ' with the hour and minute above, forms the new start.
                            Dim date1 As Date = DateValue(st.Dt2Date(objectId, 0, False))
                            Dim time1 As Date = TimeValue(timeString)

                            If timeString <> "" Then
                                dateCICERO = New DateTime(date1.Year, date1.Month, date1.Day, time1.Hour, time1.Minute, 0)
                            Else
                                dateCICERO = New DateTime(date1.Year, date1.Month, date1.Day, 9, 0, 0)
                            End If
                            ' A positive duration adds its whole hours, then st.DecimalMinutes of
                            ' it as minutes, to the start to give the due date. Zero or less makes
                            ' the due date equal the start.
                            If entriTimePoint > 0 Then
                                dateEnd = DateAdd("h", st.IntegerPart(entriTimePoint), dateCICERO)
                                dateEnd = DateAdd("n", st.DecimalMinutes(entriTimePoint), dateEnd)
                            Else
                                dateEnd = dateCICERO
                            End If

                            ' Writes back only when start or due differ, so an unchanged task is
                            ' not saved again. The marker is set before Save so the ItemChange
                            ' that Save raises is skipped.
                            If item.StartDate <> dateCICERO OrElse item.DueDate <> dateEnd Then
                                item.StartDate = dateCICERO
                                item.DueDate = dateEnd

                                taskEntryIdSavedByAddin = CStr(item.EntryID)
                                item.Save()
                            End If

                        Catch ex As System.Exception
                            taskEntryIdSavedByAddin = ""
                        End Try

                    End If

                Catch ex As System.Exception
                Finally
                    Try
                        If item IsNot Nothing Then
                            ReleaseComObject(item)
                        End If

                    Catch ex As System.Exception

                    End Try
                End Try
            End If

        Catch ex As System.Exception
        End Try
    End Sub
    Private Sub TaskItems_ItemChange(ByVal item As Object)
        ' The changed item is handed over directly, on the thread that raised the event.
        DoTaskItems_ItemChange(item)
    End Sub
    ''' <summary>
    ''' Returns the current user's primary SMTP address by resolving the profile's user name as a
    ''' recipient, falling back to the user's address if that fails. Any failure returns an empty
    ''' string, including a non-Exchange entry where GetExchangeUser gives Nothing.
    ''' </summary>
    Public Function GetUserPrimaryAddressByClient() As String
        Try
            Dim nms As Outlook.NameSpace = OutlookApp.Session ' outlook  NameSpace
            Dim eu As Microsoft.Office.Interop.Outlook.ExchangeUser
            Try
                eu = nms.CreateRecipient(Microsoft.VisualBasic.Strings.Replace(nms.CurrentUser.Name, "\\", "")).AddressEntry.GetExchangeUser()
            Catch ex As System.Exception
                eu = nms.CreateRecipient(Microsoft.VisualBasic.Strings.Replace(nms.CurrentUser.Address, "\\", "")).AddressEntry.GetExchangeUser()
            End Try

            Return eu.PrimarySmtpAddress
        Catch ex As System.Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Finds the address of the mailbox that holds an item: type 1 is an appointment, 2 a task, 3 a
    ''' reminder. It takes the name of the parent of the item's folder, falling back to the
    ''' organizer or owner when that name is empty.
    ''' </summary>
    Public Function GetUserPrimaryAddressByObject(ByVal itemObject As Object, ByVal type As Integer) As String
        Try
            Dim parentFolder As String = ""

            If type = 1 Then
                Dim objAP As AppointmentItem = CType(itemObject, AppointmentItem)
                parentFolder = CType(CType(objAP.Parent, MAPIFolder).Parent, MAPIFolder).Name
                If parentFolder Is Nothing Or parentFolder = "" Then
                    parentFolder = objAP.Organizer
                End If

            ElseIf type = 2 Then
                Dim objAT As TaskItem = CType(itemObject, TaskItem)
                parentFolder = CType(CType(objAT.Parent, MAPIFolder).Parent, MAPIFolder).Name
                If parentFolder Is Nothing Or parentFolder = "" Then
                    parentFolder = objAT.Owner
                End If

            ElseIf type = 3 Then
                parentFolder = CType(CType(CType(itemObject, Reminder).Parent, MAPIFolder).Parent, MAPIFolder).Name

                If parentFolder Is Nothing Or parentFolder = "" Then
                End If

            ElseIf type = 4 Then
                Dim objMI As MailItem = CType(itemObject, MailItem)

            End If

            ' A prefix ending in a dash and a space is cut off: "Mailbox - Owner" has its dash at
            ' index 8, so the text from index 10, "Owner", remains. A dash at index 0, or no dash,
            ' leaves the name as it is.
            Dim i As Integer = parentFolder.IndexOf("-")

            If i > 0 Then
                parentFolder = parentFolder.Substring(i + 2)
            End If

            Try

                ' The name is resolved as a recipient. If it cannot be resolved to an Exchange
                ' user, the name itself is returned instead of an address.
                Return OutlookApp.Session.CreateRecipient(Microsoft.VisualBasic.Strings.Replace(parentFolder, "\\", "")).AddressEntry.GetExchangeUser().PrimarySmtpAddress

            Catch ex As System.Exception

                Return parentFolder

            End Try

        Catch ex As System.Exception

            Return ""

        End Try

    End Function


    ''' <summary>
    ''' Gets a mail sender's SMTP address. Exchange senders ("EX") that are local or remote Exchange
    ''' users are resolved through their ExchangeUser, and other Exchange senders through the
    ''' PR_SMTP_ADDRESS property. Non-Exchange senders return SenderEmailAddress directly. Nothing,
    ''' or any error, gives an empty string.
    ''' </summary>
    Private Function GetSenderSMTPAddress(ByVal mail As MailItem) As String
        Try
            Dim PR_SMTP_ADDRESS As String = "http://schemas.microsoft.com/mapi/proptag/0x39FE001E"
            If mail Is Nothing Then
                Return ""
            End If

            If (mail.SenderEmailType = "EX") Then
                Dim sender As Outlook.AddressEntry = mail.Sender
                If sender IsNot Nothing Then
                    'Now we have an AddressEntry representing the Sender
                    If sender.AddressEntryUserType = Outlook.OlAddressEntryUserType.olExchangeUserAddressEntry _
                        OrElse sender.AddressEntryUserType = Outlook.OlAddressEntryUserType.olExchangeRemoteUserAddressEntry Then
                        'Use the ExchangeUser object PrimarySMTPAddress
                        Dim exchUser As Outlook.ExchangeUser = sender.GetExchangeUser()
                        If exchUser IsNot Nothing Then
                            Return exchUser.PrimarySmtpAddress
                        Else
                            Return ""
                        End If
                    Else
                        ' TryCast yields Nothing rather than throwing when the property value is
                        ' not a string.
                        Return TryCast(sender.PropertyAccessor.GetProperty(PR_SMTP_ADDRESS), String)
                    End If
                Else
                    Return ""
                End If
            Else
                Return mail.SenderEmailAddress
            End If
        Catch ex As System.Exception

            Return ""
        End Try
    End Function
End Class
