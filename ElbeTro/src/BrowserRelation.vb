' Shows a web page in one of two embedded web view controls and closes the form once navigation
' reaches a URL containing "iframeEmpty11". LoadUrl picks the control from st.HasNewBrowser and
' adds a redirectToClose flag, and the four navigation handlers watch for the marker. Option
' Compare Text makes each InStr match ignore case.
Option Compare Text
Imports Microsoft.Toolkit.Win32.UI.Controls.Interop.WinRT
Public Class BrowserRelation
    Inherits Form
    Dim st As New ElbeTro.standard
    Private Sub webbrowser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Public Sub LoadUrl(url As String)
        If st.HasNewBrowser Then
            ' The flag is joined with "&", so url must already carry a query string for it to
            ' become a separate parameter.
            WebView2.Navigate(New Uri(url & "&redirectToClose=true"))
            ' Hidden so that only WebView2 shows on the form.
            WebView1.Visible = False
        Else
            WebView1.Navigate(New Uri(url & "&redirectToClose=true"))
        End If

    End Sub

    Private Sub WebView1_NavigationStarting(sender As Object, e As WebViewControlNavigationStartingEventArgs) Handles WebView1.NavigationStarting
        ' InStr returns 0 when the marker is absent and its 1-based position otherwise.
        If InStr(e.Uri.AbsoluteUri, "iframeEmpty11") > 0 Then
            ' Cancelling stops the marker page from loading while the control is disposed and the
            ' form closes.
            e.Cancel = True
            WebView1.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub WebView1_NavigationCompleted(sender As Object, e As WebViewControlNavigationCompletedEventArgs) Handles WebView1.NavigationCompleted

        If InStr(e.Uri.AbsoluteUri, "iframeEmpty11") > 0 Then
            WebView1.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub WebView2_NavigationStarting(sender As Object, e As WebViewControlNavigationStartingEventArgs) Handles WebView2.NavigationStarting
        If InStr(e.Uri.AbsoluteUri, "iframeEmpty11") > 0 Then
            e.Cancel = True
            WebView2.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub WebView2_NavigationCompleted(sender As Object, e As WebViewControlNavigationCompletedEventArgs) Handles WebView2.NavigationCompleted

        If InStr(e.Uri.AbsoluteUri, "iframeEmpty11") > 0 Then
            WebView2.Dispose()
            Me.Close()
        End If
    End Sub

End Class
