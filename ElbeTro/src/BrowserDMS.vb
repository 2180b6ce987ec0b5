' Shows a page in one of two embedded web views and closes the form when navigation reaches a
' marker address. LoadUrl picks the view through st.HasNewBrowser. Each view's navigation handlers
' look for the text iframeEmpty11 in the target URI, so the page decides when the form goes away.
Imports Microsoft.Toolkit.Win32.UI.Controls.Interop.WinRT
Public Class BrowserDMS

    Dim st As New standard

    Private Sub webbrowser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Public Sub LoadUrl(url As String)

        If st.HasNewBrowser() Then
            ' The flag is joined with an ampersand, so the URL must already carry a query string.
            ' For example, "page?id=5" becomes "page?id=5&redirectToClose=true". New Uri throws if
            ' the combined string is malformed.
            Me.WebView2.Navigate(New Uri(url & "&redirectToClose=true"))
            Me.WebView1.Visible = False
        Else
            Me.WebView1.Navigate(New Uri(url & "&redirectToClose=true"))
        End If

    End Sub

    Private Sub WebView1_NavigationStarting(sender As Object, e As WebViewControlNavigationStartingEventArgs) Handles WebView1.NavigationStarting
        ' CompareMethod.Text makes the match case-insensitive. Cancelling first stops the marker
        ' page from loading before the control is disposed and the form closes.
        If InStr(e.Uri.AbsoluteUri, "iframeEmpty11", CompareMethod.Text) > 0 Then
            e.Cancel = True
            WebView1.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub WebView1_NavigationCompleted(sender As Object, e As WebViewControlNavigationCompletedEventArgs) Handles WebView1.NavigationCompleted
        If InStr(e.Uri.AbsoluteUri, "iframeEmpty11", CompareMethod.Text) > 0 Then
            WebView1.Dispose()
            Me.Close()
        End If
    End Sub
    Private Sub WebView2_NavigationStarting(sender As Object, e As WebViewControlNavigationStartingEventArgs) Handles WebView2.NavigationStarting
        If InStr(e.Uri.AbsoluteUri, "iframeEmpty11", CompareMethod.Text) > 0 Then
            e.Cancel = True
            WebView2.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub WebView2_NavigationCompleted(sender As Object, e As WebViewControlNavigationCompletedEventArgs) Handles WebView2.NavigationCompleted
        If InStr(e.Uri.AbsoluteUri, "iframeEmpty11", CompareMethod.Text) > 0 Then
            WebView2.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub BrowserDMS_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Only WebView1 is resized, and it takes the size of the whole primary screen rather than
        ' the form's client area.
        Me.WebView1.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        Me.WebView1.Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
    End Sub

End Class
