Option Compare Text


Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Web

Imports System.Resources


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule
    ' must be public - full name of the class is used for the registration

#Region "additional commands"

    ''' <summary>
    ''' Opens the settings dialog and then re-applies the add-in state. The host is mapped to
    ''' appType: Excel 3, Word 1, Outlook 2. The value is 0 when no window is active or the host is
    ''' another one. isEnabled is read before and after the dialog. A change from False to True runs
    ''' Init, and every other outcome runs DoInitialize.
    ''' </summary>
    Public Sub ShowSettings()
        Try
            Dim appType As Integer = 0
            Dim selObj As Object = Nothing
            ' ActiveWindow can throw when no window is open. The empty Catch keeps selObj as
            ' Nothing, so appType stays 0 and the dialog still opens.
            Try
                selObj = Me.HostApplication.ActiveWindow
            Catch
            End Try
            If selObj IsNot Nothing Then
                Select Case Me.HostType
                    Case AddinExpress.MSO.ADXOfficeHostApp.ohaExcel
                        appType = 3
                    Case AddinExpress.MSO.ADXOfficeHostApp.ohaWord
                        appType = 1
                    Case AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook
                        appType = 2
                    Case Else
                End Select
                Try
                    ' The window reference is only used to test that a window exists, so it is
                    ' released as soon as the host type is known.
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(selObj)
                Catch ex As Exception
                End Try
            End If
            ' This snapshot is taken before the dialog runs, so the comparison after the dialog
            ' can tell whether the add-in was switched on there.
            Dim webonly As Boolean = CBool(st.GetRegSetting("isEnabled", ""))

            Dim sf As New ElbeTro.Settings()
            sf.appType = appType
            sf.StartPosition = FormStartPosition.CenterScreen
            ' ShowDialog blocks until the user closes the dialog, so the second read of isEnabled
            ' below happens only after the dialog has finished.
            sf.ShowDialog()

            Try
                sf.Dispose()
            Catch ex As Exception

            End Try
            ' Example: isEnabled False before the dialog and True after it runs Init. True before
            ' and True after, or any change to False, runs DoInitialize, which calls DisableAddIn
            ' when isEnabled is False.
            If webonly = False And CBool(st.GetRegSetting("isEnabled", "")) = True Then
                Init()
            Else
                DoInitialize()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Finds a doId for the active Word document or Outlook item and opens the fileCLIDms page,
    ''' with the stored credentials, in the handler registered for the URL. Excel and a missing
    ''' window keep the default id.
    ''' </summary>
    Sub LoadDMS()
        Try

            Dim url As String
            ' 1 is the "no id" value. Only ids above 1 add a dosId parameter to the URL.
            Dim doId As Integer = 1
            Dim selObj As Object = Nothing
            Try
                selObj = Me.HostApplication.ActiveWindow
            Catch

            End Try
            Dim outlookItem As Object = Nothing
            Try
                If selObj IsNot Nothing Then
                    Select Case Me.HostType
                        Case AddinExpress.MSO.ADXOfficeHostApp.ohaExcel
                        Case AddinExpress.MSO.ADXOfficeHostApp.ohaWord
                            ' DocumentOpen sets strDosIdValue to "-1" for "_ElbeTro" documents, so
                            ' such a document gets a URL without dosId. A non-numeric value makes
                            ' CInt throw, and the outer Catch leaves doId at 1.
                            doId = CInt(docProps.strDosIdValue)
                        Case AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook
                            Try
                                ' An open inspector wins. Otherwise the first item of the explorer
                                ' selection is used; Outlook collections start at 1. An empty
                                ' selection makes oSel(1) throw, and the Outlook Catch skips the
                                ' subject lookup, so doId stays 1.
                                Dim oInsp As Microsoft.Office.Interop.Outlook._Inspector = Me.OutlookApp.ActiveInspector
                                If oInsp Is Nothing Then
                                    Dim oExpl As Microsoft.Office.Interop.Outlook._Explorer = Me.OutlookApp.ActiveExplorer
                                    Dim oSel As Microsoft.Office.Interop.Outlook.Selection = Nothing
                                    Try
                                        oSel = oExpl.Selection
                                        outlookItem = oSel(1)
                                    Finally
                                        Try
                                            If oSel IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oSel)
                                            If oExpl IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oExpl)
                                        Catch ex As Exception
                                        End Try
                                    End Try
                                Else
                                    Try
                                        outlookItem = oInsp.CurrentItem
                                    Finally
                                        Try
                                            System.Runtime.InteropServices.Marshal.ReleaseComObject(oInsp)
                                        Catch ex As Exception
                                        End Try
                                    End Try
                                End If
                                Dim strSubject As String = ""
                                Try
                                    ' Subject is read late-bound. An item without a Subject leaves
                                    ' the string empty.
                                    strSubject = CStr(outlookItem.Subject)
                                Catch ex As Exception
                                End Try

                                Dim iStartPos As Integer = 0
                                Dim iEndPos As Integer = 0
                                ' The id is the text between the first two "#" characters.
                                ' Example: "Re: #A12# x" gives iStartPos 5. Substring(5) is "A12#
                                ' x", whose "#" is at position 4, so Substring(5, 3) yields "A12".
                                ' A subject with fewer than two "#" makes Substring throw, and the
                                ' Catch below leaves doId at 1.
                                iStartPos = InStr(strSubject, "#", vbTextCompare)
                                iEndPos = InStr(strSubject.Substring(iStartPos), "#", vbTextCompare)
                                Dim linkId As String = strSubject.Substring(iStartPos, iEndPos - 1)
                                ' Two adjacent "#" give an empty linkId. Example: "a##b" gives
                                ' Substring(2, 0) = "", so no web service call is made.
                                If linkId <> "" Then
                                    ' CheckLogin runs before the web service is contacted, so the
                                    ' call below uses the credentials as they are after that
                                    ' check.
                                    CheckLogin()
                                    Dim wsci As New selriRia.selriRia()
                                    ' The service address is built from the same GARRETECWebUrl
                                    ' setting as the page opened at the end.
                                    wsci.Url = st.GetRegSetting("GARRETECWebUrl", "") & "/webservices/selriRia.asmx"
                                    Dim iLang As Integer = 0
                                    ' Language 0 maps to 1, 1 maps to 2, 2 maps to 5, and anything
                                    ' else falls back to 1. Val of a non-numeric string is 0, so
                                    ' it also maps to 1.
                                    If Val(st.GetRegSetting("Language", "")) = 0 Then
                                        iLang = 1
                                    ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                                        iLang = 2
                                    ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                                        iLang = 5
                                    Else
                                        iLang = 1
                                    End If

                                    ' The service result replaces doId. A returned value of 1 or
                                    ' less gives the same URL as having no id.
                                    doId = wsci.getCLIMailMatterIdByTag(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), iLang, linkId)
                                End If
                            Catch ex As Exception
                            End Try
                    End Select
                End If
            Catch ex As Exception
            Finally
                Try
                    ' The inspector, explorer and selection are released in their own Finally
                    ' blocks. Only the item and the window are left to release here.
                    If outlookItem IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(outlookItem)
                    If selObj IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(selObj)
                Catch ex As Exception
                End Try
            End Try
            ' The same mapping as above is repeated here, so that the page URL also gets a
            ' language when the Outlook branch never ran.
            Dim iLanguage As Integer = 0
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                iLanguage = 1
            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                iLanguage = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                iLanguage = 5
            Else
                iLanguage = 1
            End If

            ' A new GUID is made on each call and passed as dGUID.
            Dim myGUID As Guid = Guid.NewGuid

            Try
                ' Example: doId 42 with Language 1 gives
                ' "...fileCLIDms.aspx?u=...&p=...&l=2&dGUID=...&dosId=42". Username and password
                ' are sent as stored in the registry, URL-encoded.
                If doId > 1 Then
                    url = st.GetRegSetting("GARRETECWebUrl", "") & "/contents/tools/fileCLIDms.aspx?u=" & HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) & "&l=" & iLanguage & "&dGUID=" & HttpUtility.UrlEncode(myGUID.ToString) & "&dosId=" & doId
                Else
                    url = st.GetRegSetting("GARRETECWebUrl", "") & "/contents/tools/fileCLIDms.aspx?u=" & HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) & "&l=" & iLanguage & "&dGUID=" & HttpUtility.UrlEncode(myGUID.ToString)
                End If
            Catch ex As Exception
                ' If building the URL throws, the support page is opened instead.
                url = "https://www.vendor.example/nl/support/"
            End Try
            If InStr(url, "http", vbTextCompare) = 0 Then url = "http://" & url
            st.EncryptValue(CStr(Year(Today)) & "-" & Month(Today) & "-" & Microsoft.VisualBasic.DateAndTime.Day(Today), False)
            ' Process.Start hands the URL to the shell, which opens it with the default handler
            ' for its scheme.
            System.Diagnostics.Process.Start(url)

        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "ribbonButtons"
    ''' <summary>
    ''' This button passes True as the third StoreMe argument. Buttons 25 and 17 pass False for all
    ''' three arguments.
    ''' </summary>
    Private Sub AdxRibbonButton18_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton18.OnClick
        Try
            StoreMe(False, False, True)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AdxCommandBarButton25_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton25.OnClick
        Try
            StoreMe(False, False, False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AdxRibbonButton17_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton17.OnClick
        Try
            StoreMe(False, False, False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' It shares ShowSettings with AdxRibbonButton29.
    ''' </summary>
    Private Sub AdxRibbonButton1_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton1.OnClick
        Try
            ShowSettings()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The task log is shown modally and is disposed once it closes.
    ''' </summary>
    Private Sub AdxRibbonButton30_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton30.OnClick
        Try
            Dim tl As New CiceroTaskLog()
            tl.StartPosition = FormStartPosition.CenterScreen
            tl.ShowDialog()
            tl.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only this button passes True as the third BookMe argument. The other booking buttons pass
    ''' False for all four.
    ''' </summary>
    Private Sub AdxRibbonButton2_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton2.OnClick
        Try
            BookMe(False, False, True, False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AdxRibbonButton4_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton4.OnClick
        Try
            OnClearDocClick()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AdxRibbonButton5_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton5.OnClick
        Try

            ' It shares LoadDMS with AdxRibbonButton26.
            LoadDMS()


        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "CommandBarComponents"
    Private Sub AdxCommandBarButton4_Click(ByVal sender As System.Object)
        Try
            ' The same BookMe call is used by AdxRibbonButton24 and AdxRibbonButton15.
            BookMe(False, False, False, False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxCommandBarButton24_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton24.OnClick 'BookMe
        Try
            BookMe(False, False, False, False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxCommandBarButton26_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton26.OnClick
        Try
            LoadDMS()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxCommandBarButton29_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton29.OnClick
        Try
            ShowSettings()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxCommandBarButton19_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton19.OnClick
        Try
            ' The New, Reply, Reply All and Forward actions each have two buttons, and both call
            ' the same method.
            DoNew()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub AdxCommandBarButton20_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton20.OnClick
        Try
            DoReply()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxCommandBarButton21_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton21.OnClick
        Try
            DoReplyAll()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxCommandBarButton22_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton22.OnClick
        Try
            DoForward()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxRibbonButton3_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton3.OnClick
        Try
            DoNew()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxRibbonButton6_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton6.OnClick
        Try
            DoReply()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxRibbonButton7_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton7.OnClick
        Try
            DoReplyAll()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxRibbonButton8_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton8.OnClick
        Try
            DoForward()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxRibbonButton9_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton9.OnClick
        Try
            ' Attaching from the DMS is Outlook-only here. DoInitialize hides this button in Excel
            ' and Word.
            DoDMSAttach()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxCommandBarButton27_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton27.OnClick
        Try
            DoAddRelation()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxRibbonButton13_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton13.OnClick
        ' Unlike its twin AdxRibbonButton27, this call has no Try, so an exception from
        ' DoAddRelation leaves the handler.
        DoAddRelation()

    End Sub

    Private Sub AdxRibbonButton16_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton16.OnClick
        Try
            DoSearchRelation()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxCommandBarButton28_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton28.OnClick
        Try
            DoSearchRelation()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxRibbonButton14_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton14.OnClick
        Try
            ' CurrentView is cast to CalendarView. Any other view type makes the cast throw, and
            ' the outer Catch ends the click silently.
            Dim outView As Microsoft.Office.Interop.Outlook.CalendarView = Me.OutlookApp.ActiveWindow.CurrentView
            Dim startDate As Date = outView.SelectedStartTime
            Dim endDate As Date = outView.SelectedEndTime
            ' The duration is the selection length in whole minutes. Example: 09:00 to 10:30 gives
            ' 90.
            Dim duration As Integer = DateDiff(DateInterval.Minute, startDate, endDate)
            Dim iLanguage As Integer = 0
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                iLanguage = 1
            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                iLanguage = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                iLanguage = 5
            Else
                iLanguage = 1
            End If

            Dim f As New BrowserDMS()
            ' The start is sent as DateTime ticks (100-nanosecond units since 01-01-0001), so the
            ' page gets the exact selected start without any date format.
            f.LoadUrl(st.GetRegSetting("GARRETECWebUrl", "") & "/contents/tools/fileCLIAppointment.aspx?u=" & HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) & "&l=" & iLanguage & "&start=" & CStr(startDate.Ticks) & "&duration=" & CStr(duration))
            f.StartPosition = FormStartPosition.CenterScreen
            f.MaximizeBox = True
            f.MinimizeBox = False
            Dim formSizeMax As System.Drawing.Size = New System.Drawing.Size()
            ' The maximum size is the full screen. The starting size is the screen minus 200
            ' pixels in each direction. Example: 1920x1080 starts at 1720x880.
            formSizeMax.Width = My.Computer.Screen.Bounds.Size.Width
            formSizeMax.Height = My.Computer.Screen.Bounds.Size.Height
            Dim formSizeMin As System.Drawing.Size = New System.Drawing.Size()
            ' The 1024x768 minimum is applied before Size, so WinForms raises a smaller starting
            ' size to it. Example: a 1280x800 screen gives 1080x600, and the height is lifted to
            ' 768.
            formSizeMin.Width = 1024
            formSizeMin.Height = 768
            Dim formSize As System.Drawing.Size = New System.Drawing.Size()
            formSize.Width = My.Computer.Screen.Bounds.Size.Width - 200
            formSize.Height = My.Computer.Screen.Bounds.Size.Height - 200
            f.MinimumSize = formSizeMin
            f.MaximumSize = formSizeMax
            f.Size = formSize
            f.FormBorderStyle = FormBorderStyle.Sizable
            f.SizeGripStyle = SizeGripStyle.Auto
            ' The browser form is modal. Dispose runs only after the user closes it.
            f.ShowDialog()
            Try
                f.Dispose()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxRibbonButton15_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton15.OnClick
        Try
            ' Plain booking with all flags False, as AdxRibbonButton24 also does.
            BookMe(False, False, False, False)
        Catch ex As Exception

        End Try
    End Sub


#End Region
End Class
