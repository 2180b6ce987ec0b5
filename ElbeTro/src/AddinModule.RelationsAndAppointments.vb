Option Compare Text

Imports System.IO.Path
Imports System.Xml.Serialization
Imports System.Web
Imports System.Management

Imports AddinExpress.MSO
Imports AddinExpress.OL

Imports System.Net.Mail
Imports System.Threading

Imports Microsoft.Office.Interop
Imports ElbeTro.CICHControls


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region " variables "

#End Region

    ''' <summary>
    ''' Finds the mail in focus and opens the relation page for it in the browser with
    ''' isSearch=true. The mail is the explorer's inline reply if there is one, else the first
    ''' selected item, else the inspector's current mail. The page address is built from the
    ''' registry web URL, username, password and language, a fresh GUID, and the sender's name and
    ''' address.
    ''' </summary>
    Public Sub DoSearchRelation()
        Try
            'check for active explorer or inspector
            Dim objCurr As Object = Nothing
            Try
                ' ActiveWindow can throw when no window is available. The error is swallowed and
                ' objCurr stays Nothing, which ends in "No message found".
                objCurr = HostApplication.ActiveWindow
            Catch
                'do nothing
            End Try

            Try
                'get active explorer/inspector
                Dim strSender As String = ""
                Dim strSenderMail As String = ""

                'get active inline response item
                Dim objItemRespond As Outlook._MailItem = Nothing
                Dim objItemTmp As Object
                'get current item
                If Not objCurr Is Nothing Then
                    ' Only the Outlook host is handled. In any other host objItemRespond stays
                    ' Nothing.
                    Select Case HostType
                        Case AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook
                            Dim tmpRespond As Outlook.MailItem
                            Dim objExplorer As Outlook.Explorer
                            ' An explorer window tries its inline reply first. A window of any
                            ' other kind is treated as an inspector.
                            If TypeOf (objCurr) Is Outlook._Explorer Then
                                Try
                                    objExplorer = Nothing
                                    tmpRespond = Nothing

                                    objExplorer = OutlookApp.ActiveExplorer

                                    ' ActiveInlineResponse is read by late binding through
                                    ' reflection. If the property is not there, the call throws
                                    ' and the catch falls back to the selection.
                                    tmpRespond = objExplorer.GetType.InvokeMember("ActiveInlineResponse", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.GetProperty, Nothing, objExplorer, Nothing)
                                    If Not tmpRespond Is Nothing Then
                                        ' objExplorer is released only on this path. The fallback
                                        ' branch reads OutlookApp.ActiveExplorer afresh.
                                        objItemRespond = tmpRespond

                                        'release com object
                                        System.Runtime.InteropServices.Marshal.ReleaseComObject(objExplorer)
                                    Else
                                        If OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                                            ' Only the first selected item is used. The cast
                                            ' throws if that item is not a mail. The catch then
                                            ' repeats the same cast, and a second throw reaches
                                            ' the outer handler, which shows the exception
                                            ' message.
                                            objItemRespond = CType(OutlookApp.ActiveExplorer.Selection.Item(1), Outlook._MailItem)
                                        End If
                                    End If
                                Catch ex As Exception
                                    ' The same selection fallback covers any failure of the
                                    ' reflection call, including a missing ActiveInlineResponse.
                                    If OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                                        objItemRespond = CType(OutlookApp.ActiveExplorer.Selection.Item(1), Outlook._MailItem)
                                    End If
                                End Try
                            Else
                                Dim objInspector As Outlook._Inspector
                                objInspector = OutlookApp.ActiveInspector
                                If Not objInspector Is Nothing Then
                                    objItemTmp = objInspector.CurrentItem
                                    ' A non-mail item in the inspector leaves objItemRespond as
                                    ' Nothing.
                                    If TypeOf (objItemTmp) Is Outlook._MailItem Then
                                        objItemRespond = CType(objItemTmp, Outlook._MailItem)
                                    End If
                                End If
                            End If
                    End Select
                End If

                ' TypeOf on Nothing is False, so every path that found no mail ends in the "No
                ' message found" box.
                If TypeOf (objItemRespond) Is Outlook._MailItem Then
                    CheckLogin()
                    Dim objGarretec As New selriRia.selriRia
                    objGarretec.Url = st.GetRegSetting("GARRETECWebUrl", "") + "/webservices/selriRia.asmx"

                    Dim intUserLanguage As Integer = 0
                    ' Registry language 0, 1 and 2 map to page values 1, 2 and 5, and anything
                    ' else maps to 1. Val of an empty or missing setting is 0, so an unset
                    ' language sends 1.
                    If Val(st.GetRegSetting("Language", "")) = 0 Then
                        intUserLanguage = 1
                    ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                        intUserLanguage = 2
                    ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                        intUserLanguage = 5
                    Else
                        intUserLanguage = 1 'default italiano
                    End If

                    ' A new GUID is made on each call, so every opened page gets a distinct dGUID.
                    Dim mailGUID As Guid = Guid.NewGuid
                    strSender = objItemRespond.SenderName
                    strSenderMail = objItemRespond.SenderEmailAddress

                    Dim url_test As String = ""
                    Try
                        ' Each query value is URL-encoded separately. For example, a sender name
                        ' "A & B" is sent as "A+%26+B", so spaces and ampersands cannot break the
                        ' query string.
                        url_test = st.GetRegSetting("GARRETECWebUrl", "") + "/contents/tools/fileCLIRelation.aspx?isSearch=true&u=" + HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) + "&p=" + HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) + "&l=" + CStr(intUserLanguage) + "&dGUID=" + HttpUtility.UrlEncode(mailGUID.ToString) + "&senderName=" + HttpUtility.UrlEncode(strSender) + "&senderMail=" + HttpUtility.UrlEncode(strSenderMail)
                    Catch ex As Exception
                        ' If building the address throws, a fixed fallback address is opened
                        ' instead.
                        url_test = "http://www.docvendor.example"
                    End Try
                    If InStr(url_test, "http", CompareMethod.Text) = 0 Then
                        url_test = "http://" + url_test
                    End If
                    ' Process.Start with a URL hands it to the system's default handler, normally
                    ' the browser.
                    Process.Start(url_test)

                Else
                    MsgBox("No message found")
                End If

                ' Both COM references are released here. Any failure during the release is
                ' ignored, so it never reaches the user.
                Try
                    If Not objCurr Is Nothing Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(objCurr)
                    End If
                    If Not objItemRespond Is Nothing Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(objItemRespond)
                    End If
                Catch exRelease As Exception
                    'do nothing
                End Try

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Works exactly like DoSearchRelation: same mail lookup, language mapping, GUID and release
    ''' steps. The only difference is that the page URL has no isSearch parameter.
    ''' </summary>
    Public Sub DoAddRelation()
        Try
            'check for active explorer or inspector
            Dim objCurr As Object = Nothing
            Try
                objCurr = HostApplication.ActiveWindow
            Catch
                'do nothing
            End Try

            Try
                'get active explorer/inspector
                Dim strSender As String = ""
                Dim strSenderMail As String = ""

                'get active inline response item
                Dim objItemRespond As Outlook._MailItem = Nothing
                Dim objItemTmp As Object
                'get current item
                If Not objCurr Is Nothing Then
                    Select Case HostType
                        Case AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook
                            Dim tmpRespond As Outlook.MailItem
                            Dim objExplorer As Outlook.Explorer
                            If TypeOf (objCurr) Is Outlook._Explorer Then
                                Try
                                    objExplorer = Nothing
                                    tmpRespond = Nothing

                                    objExplorer = OutlookApp.ActiveExplorer

                                    ' The inline reply is read through reflection here too, with
                                    ' the same fallback to the first selected item.
                                    tmpRespond = objExplorer.GetType.InvokeMember("ActiveInlineResponse", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.GetProperty, Nothing, objExplorer, Nothing)
                                    If Not tmpRespond Is Nothing Then
                                        objItemRespond = tmpRespond

                                        'release com object
                                        System.Runtime.InteropServices.Marshal.ReleaseComObject(objExplorer)
                                    Else
                                        If OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                                            objItemRespond = CType(OutlookApp.ActiveExplorer.Selection.Item(1), Outlook._MailItem)
                                        End If
                                    End If
                                Catch ex As Exception
                                    If OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                                        objItemRespond = CType(OutlookApp.ActiveExplorer.Selection.Item(1), Outlook._MailItem)
                                    End If
                                End Try
                            Else
                                Dim objInspector As Outlook._Inspector
                                objInspector = OutlookApp.ActiveInspector
                                If Not objInspector Is Nothing Then
                                    objItemTmp = objInspector.CurrentItem
                                    If TypeOf (objItemTmp) Is Outlook._MailItem Then
                                        objItemRespond = CType(objItemTmp, Outlook._MailItem)
                                    End If
                                End If
                            End If
                    End Select
                End If

                ' When no mail was found, this shows the same "No message found" box as the search
                ' variant.
                If TypeOf (objItemRespond) Is Outlook._MailItem Then
                    CheckLogin()
                    Dim objGarretec As New selriRia.selriRia
                    objGarretec.Url = st.GetRegSetting("GARRETECWebUrl", "") + "/webservices/selriRia.asmx"

                    Dim intUserLanguage As Integer = 0
                    If Val(st.GetRegSetting("Language", "")) = 0 Then
                        intUserLanguage = 1
                    ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                        intUserLanguage = 2
                    ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                        intUserLanguage = 5
                    Else
                        intUserLanguage = 1 'default italiano
                    End If

                    Dim mailGUID As Guid = Guid.NewGuid
                    strSender = objItemRespond.SenderName
                    strSenderMail = objItemRespond.SenderEmailAddress

                    Dim url_test As String = ""
                    Try
                        ' Same encoded query as the search page, minus isSearch=true.
                        url_test = st.GetRegSetting("GARRETECWebUrl", "") + "/contents/tools/fileCLIRelation.aspx?u=" + HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) + "&p=" + HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) + "&l=" + CStr(intUserLanguage) + "&dGUID=" + HttpUtility.UrlEncode(mailGUID.ToString) + "&senderName=" + HttpUtility.UrlEncode(strSender) + "&senderMail=" + HttpUtility.UrlEncode(strSenderMail)
                    Catch ex As Exception
                        url_test = "http://www.docvendor.example"
                    End Try
                    If InStr(url_test, "http", CompareMethod.Text) = 0 Then
                        url_test = "http://" + url_test
                    End If
                    Process.Start(url_test)

                Else
                    MsgBox("No message found")
                End If

                Try
                    If Not objCurr Is Nothing Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(objCurr)
                    End If
                    If Not objItemRespond Is Nothing Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(objItemRespond)
                    End If
                Catch exRelease As Exception
                    'do nothing
                End Try

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Sends a changed appointment (type 1) to UpdateCICEROItem with its start, end, location and
    ''' body. The reply is parsed and the item's start and end are set from it. Only when enabled;
    ''' the item is released in Finally, so callers must not touch it afterwards. Startup attaches
    ''' this to the calendar's ItemChange event through AppointmentItems_ItemChange.
    ''' </summary>
    Public Sub DoAppointmentItems_Itemchange(ByVal item As Object)
        Try
            If CBool(st.GetRegSetting("isEnabled", "")) Then
                Try
                    Try
                        ' GetUserPrimaryAddressByObject with type 1 supplies the owner address. A
                        ' reply with no pipe leaves the appointment untouched.
                        Dim sDosString As String = UpdateCICEROItem(item.EntryID, item.Start, item.End, 1, 0, 0, GetUserPrimaryAddressByObject(item, 1), item.location, item.Body, False)
                        If sDosString <> "" AndAlso InStr(sDosString, "|") > 0 Then
                            Dim strDosId As String = sDosString.Split("|"c)(0)
                            Try
                                ' Parts 1 and 2 are converted implicitly to Integer. A non-numeric
                                ' or missing part throws into the inner catch, which skips only
                                ' the date write-back.
                                Dim intDosId As Integer = sDosString.Split("|"c)(1)
                                Dim intFasId As Integer = sDosString.Split("|"c)(2)
                                ' The hours come as "1.30" (a comma made a dot), so they are read with the invariant culture.
                                Dim decRowNum As Decimal = Decimal.Parse(Replace(sDosString.Split("|"c)(3), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                                Dim dtRowDate As Date = Nothing
                                Dim dtFinalDate As Date = Nothing
                                Dim dtRowStart As Date = Nothing
                                Dim dtRowEnd As Date = Nothing
                                Dim sRowHour As String = ""

                                'create event new start-end
                                sRowHour = st.IntegerPart(CStr(CDec(intFasId / 10000))) & ":" & st.DecimalMinutes(CStr(intFasId / 10000))

                                ' Only the date part of what st.Dt2Date returns for intDosId is
                                ' kept. The time comes from sRowHour.
                                dtRowDate = DateValue(st.Dt2Date(intDosId, 0, False))
                                dtFinalDate = TimeValue(sRowHour)

                                If sRowHour <> "" Then
                                    dtRowStart = New DateTime(dtRowDate.Year, dtRowDate.Month, dtRowDate.Day, dtFinalDate.Hour, dtFinalDate.Minute, 0)
                                Else
                                    dtRowStart = New DateTime(dtRowDate.Year, dtRowDate.Month, dtRowDate.Day, 9, 0, 0)
                                End If

                                ' The whole part of the duration is added as hours, then
                                ' DecimalMinutes of it as minutes. A zero or negative duration
                                ' makes the end equal the start.
                                If decRowNum > 0 Then
                                    dtRowEnd = DateAdd("h", st.IntegerPart(decRowNum), dtRowStart)
                                    dtRowEnd = DateAdd("n", st.DecimalMinutes(decRowNum), dtRowEnd)
                                Else
                                    dtRowEnd = dtRowStart
                                End If

                                ' The item is only written back when a date differs. Saving raises
                                ' ItemChange again and re-enters this method, and this comparison
                                ' is what stops a further save when the reply is unchanged.
                                If item.Start <> dtRowStart OrElse item.End <> dtRowEnd Then
                                    'modify calendar item date
                                    item.Start = dtRowStart
                                    item.End = dtRowEnd
                                    'save event
                                    item.Save()
                                End If
                            Catch ex As Exception
                                'error retreiving datas
                            End Try
                        End If
                    Catch ex As Exception
                        'binding error
                    End Try
                Finally
                    ' The item is released whether or not the update or parsing failed.
                    Try
                        If Not item Is Nothing Then
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(item)
                        End If
                    Catch exRelease As Exception
                        'do nothing
                    End Try
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Hands the changed item straight to DoAppointmentItems_Itemchange, which releases it.
    ''' </summary>
    Private Sub AppointmentItems_ItemChange(ByVal item As Object)
        DoAppointmentItems_Itemchange(item)
    End Sub

    ''' <summary>
    ''' Flags a newly added calendar item as the user's own or as someone else's. The owner address
    ''' is compared with the client user's address. Both flags are only ever set to True here, never
    ''' cleared.
    ''' </summary>
    Private Sub AppointmentItems_ItemAdd(ByVal item As Object)
        Try
            If CBool(st.GetRegSetting("isEnabled", "")) Then
                Try
                    ' Both lookups return "" when they fail. Two failures compare equal, so the
                    ' item is then counted as the user's own through boolIsNewItem.
                    If GetUserPrimaryAddressByObject(item, 1) <> GetUserPrimaryAddressByClient() Then
                        boolIsNewItemOther = True
                    Else
                        boolIsNewItem = True
                    End If
                Catch ex As Exception
                    'get primary address
                End Try
            End If
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Same own-or-other classification as AppointmentItems_ItemAdd, applied to newly added tasks.
    ''' </summary>
    Private Sub TaskItems_ItemAdd(ByVal item As Object)
        Try
            If CBool(st.GetRegSetting("isEnabled", "")) Then
                Try
                    ' Type 2: the item is a task (type 1 would cast it to an appointment and fail).
                    If GetUserPrimaryAddressByObject(item, 2) <> GetUserPrimaryAddressByClient() Then
                        boolIsNewItemOther = True
                    Else
                        boolIsNewItem = True
                    End If
                Catch ex As Exception
                    'get primary address
                End Try
            End If
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Handles a new Excel workbook while the add-in is enabled. If a merge session is active, the
    ''' stored document id is negative, the save path is marked "BOOKED|", or more than one workbook
    ''' is open, the new workbook is closed and a separate Excel instance opens a blank one.
    ''' Otherwise the workbook is brought to the front.
    ''' </summary>
    Private Sub adxExcelEvents_NewWorkbook(ByVal sender As Object, ByVal hostObj As Object) Handles adxExcelEvents.NewWorkbook
        Try
            If CBool(st.GetRegSetting("isEnabled", "")) Then
                boolDoCleanLocks = True
                boolDoCatchDocClose = True
                ' Or evaluates all three conditions, not just the first true one. The "BOOKED|"
                ' test ignores case because of the text comparison.
                If docProps.hasMergeSessionValue Or docProps.strDosIdValue < 0 Or InStr(docProps.savePathValue, "BOOKED|", CompareMethod.Text) > 0 Then
                    ' Both flags are cleared before Close, so the WorkbookBeforeClose handler
                    ' skips CatchDocumentClose for this close and sets the close flag back to
                    ' True.
                    boolDoCleanLocks = False
                    boolDoCatchDocClose = False

                    Dim DOCAPPLOCKS As Excel.Workbook
                    Dim DOCAPP As Excel.Application

                    DOCAPPLOCKS = CType(hostObj, Excel.Workbook)
                    DOCAPPLOCKS.Close()

                    ' The fresh Excel instance is a new Application object, separate from the
                    ' ExcelApp this add-in is attached to.
                    DOCAPP = New Excel.Application
                    DOCAPP.Visible = True
                    DOCAPP.Workbooks.Add()
                    ' Marking the blank workbook as saved stops Excel from asking to save it when
                    ' it is closed.
                    DOCAPP.ActiveWorkbook.Saved = True
                ElseIf ExcelApp.Workbooks.Count > 1 Then
                    boolDoCleanLocks = False
                    boolDoCatchDocClose = False

                    Dim DOCAPPLOCKS As Excel.Workbook
                    Dim DOCAPP As Excel.Application

                    DOCAPPLOCKS = CType(hostObj, Excel.Workbook)
                    DOCAPPLOCKS.Close()

                    DOCAPP = New Excel.Application
                    DOCAPP.Visible = True
                    DOCAPP.Workbooks.Add()
                    DOCAPP.ActiveWorkbook.Saved = True
                Else
                    ' The timer only starts when TimerEnabled is set. Activating the workbook by
                    ' its full name and raising its window are best effort, and any failure is
                    ' ignored.
                    If CBool(st.GetRegSetting("TimerEnabled", "")) Then clTimerExcel.Start()
                    Try
                        ExcelApp.Workbooks.Item(CType(hostObj, Excel.Workbook).FullName).Activate()
                        ActivateDocumentWindow(CType(hostObj, Excel.Workbook).Name)
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs CatchDocumentClose on workbook close unless NewWorkbook has just cleared
    ''' boolDoCatchDocClose. That skip applies once only.
    ''' </summary>
    Private Sub adxExcelEvents_WorkbookBeforeClose(ByVal sender As Object, ByVal e As AddinExpress.MSO.ADXHostBeforeActionEventArgs) Handles adxExcelEvents.WorkbookBeforeClose
        Try
            If CBool(st.GetRegSetting("isEnabled", "")) Then
                If boolDoCatchDocClose Then
                    CatchDocumentClose()
                Else
                    ' Setting the flag back to True means only the one close started by
                    ' NewWorkbook is skipped. Later closes are handled again.
                    boolDoCatchDocClose = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
