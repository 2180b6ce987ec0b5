' Behaves the same as BrowserRelation. It navigates WebView2 when st.HasNewBrowser is true and
' WebView1 otherwise, always adding "&redirectToClose=true". It then closes itself when a
' navigation URI contains "iframeEmpty11" in any letter case.
Option Compare Text
Imports Microsoft.Toolkit.Win32.UI.Controls.Interop.WinRT

Public Class BrowserStore
    Inherits Form
    Dim st As New ElbeTro.standard
    Private Sub webbrowser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Public Sub LoadUrl(url As String)
        If st.HasNewBrowser Then
            ' The url passed in needs an existing query string, because the added parameter begins
            ' with "&" and not "?".
            WebView2.Navigate(New Uri(url & "&redirectToClose=true"))
            WebView1.Visible = False
        Else
            WebView1.Navigate(New Uri(url & "&redirectToClose=true"))
        End If

    End Sub

    Private Sub WebView1_NavigationStarting(sender As Object, e As WebViewControlNavigationStartingEventArgs) Handles WebView1.NavigationStarting
        ' The check runs while navigation starts, so the marker page can be cancelled before it
        ' loads.
        If InStr(e.Uri.AbsoluteUri, "iframeEmpty11") > 0 Then
            e.Cancel = True
            WebView1.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub WebView1_NavigationCompleted(sender As Object, e As WebViewControlNavigationCompletedEventArgs) Handles WebView1.NavigationCompleted

        ' Matching again on completion also closes the form when the marker URI finishes loading
        ' without having been cancelled.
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
