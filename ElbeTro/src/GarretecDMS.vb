Option Compare Text
Imports Microsoft.Toolkit.Win32.UI.Controls.Interop.WinRT

''' <summary>
''' The DMS pane beside Outlook's explorer (FormClassName of AdxOlFormsCollectionItem1). InitScreen
''' shows the DMS page (fileCLIDms.aspx, the page the DMS button opens) for the stored user while
''' the add-in is enabled, and a notice while it is disabled.
''' </summary>
Public Class GarretecDMS

    Dim st As New standard

    Public Sub InitScreen()
        Try
            If Not CBool(st.GetRegSetting("isEnabled", "")) OrElse st.GetRegSetting("GARRETECWebUrl", "") = "" Then
                WebView1.Visible = False
                lblInfo.Visible = True
                Exit Sub
            End If
            ' Same language numbers as the rest of the add-in: 0, 1, 2 become 1, 2, 5.
            Dim iLanguage As Integer = 1
            If Val(st.GetRegSetting("Language", "")) = 1 Then
                iLanguage = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                iLanguage = 5
            End If
            Dim url As String = st.GetRegSetting("GARRETECWebUrl", "") & "/contents/tools/fileCLIDms.aspx?u=" & System.Web.HttpUtility.UrlEncode(st.GetRegSetting("Username", "")) & "&p=" & System.Web.HttpUtility.UrlEncode(st.GetRegSetting("Password", "")) & "&l=" & iLanguage & "&dGUID=" & System.Web.HttpUtility.UrlEncode(Guid.NewGuid.ToString)
            If InStr(url, "http", vbTextCompare) = 0 Then url = "http://" & url
            lblInfo.Visible = False
            WebView1.Visible = True
            WebView1.Navigate(New Uri(url))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub WebView1_NavigationCompleted(sender As Object, e As WebViewControlNavigationCompletedEventArgs) Handles WebView1.NavigationCompleted
        ' The marker page ends a task in the page; the pane then starts again at the DMS page.
        If InStr(e.Uri.AbsoluteUri, "iframeEmpty11") > 0 Then InitScreen()
    End Sub

End Class
