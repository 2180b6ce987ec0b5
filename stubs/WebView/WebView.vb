' Stand-in for Microsoft.Toolkit's WebView controls (Microsoft.Toolkit.Forms.UI.Controls), written
' for this project: a plain control, not a renderer. Navigate loads the address over HTTP on a
' worker thread, following redirects one hop at a time; for each address it raises
' NavigationStarting (cancellable) and NavigationCompleted on the control's thread, then shows the
' address and the page's text. A person can type another address and press Enter.
Imports System.ComponentModel
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.Toolkit.Win32.UI.Controls.Interop.WinRT

Namespace Microsoft.Toolkit.Forms.UI.Controls

    Public Class WebView
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly address As New TextBox With {.Dock = DockStyle.Top}
        Private ReadOnly page As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both}
        Private pending As Uri
        Private generation As Integer = 0

        Public Event NavigationStarting As EventHandler(Of WebViewControlNavigationStartingEventArgs)
        Public Event NavigationCompleted As EventHandler(Of WebViewControlNavigationCompletedEventArgs)

        ''' <summary>
        ''' The stub only stores these two flags and nothing reads them; in the toolkit's control
        ''' they are passed to the hosted browser, where they allow requests to private network
        ''' hosts and ScriptNotify messages from page script.
        ''' </summary>
        Public Property IsPrivateNetworkClientServerCapabilityEnabled As Boolean
        Public Property IsScriptNotifyAllowed As Boolean
        ''' <summary>The address shown now (the last one reached).</summary>
        Public Property Source As Uri
        ''' <summary>The page's text without its markup.</summary>
        Public ReadOnly Property DocumentText As String
            Get
                Return page.Text
            End Get
        End Property

        Public Sub New()
            Controls.Add(page)
            Controls.Add(address)
            AddHandler address.KeyDown, AddressOf AddressKeyDown
        End Sub

        Private Sub AddressKeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode <> Keys.Enter Then Exit Sub
            e.SuppressKeyPress = True
            Dim typed As String = address.Text.Trim()
            If Not typed.Contains("://") Then typed = "http://" & typed
            Dim u As Uri = Nothing
            If Uri.TryCreate(typed, UriKind.Absolute, u) Then Navigate(u)
        End Sub

        Public Sub Navigate(source As String)
            Navigate(New Uri(source))
        End Sub

        ''' <summary>Starts loading; before the control and its boxes have windows the load waits for them
        ''' (Mono pumps messages while it maps each child window, so a load started at the control's own
        ''' handle could fill a box that is being created).</summary>
        Public Sub Navigate(source As Uri)
            address.Text = source.AbsoluteUri
            pending = source
            If Created Then StartPending()
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If pending IsNot Nothing Then StartPending()
        End Sub

        Private Sub StartPending()
            Dim u As Uri = pending
            pending = Nothing
            generation += 1
            Dim mine As Integer = generation
            Threading.ThreadPool.QueueUserWorkItem(Sub(s) Load(u, mine))
        End Sub

        Private Function OnUi(f As Func(Of Boolean)) As Boolean
            If IsDisposed OrElse Not IsHandleCreated Then Return False
            Try
                Return CBool(Invoke(f))
            Catch ex As ObjectDisposedException
                Return False
            Catch ex As InvalidOperationException
                Return False
            End Try
        End Function

        Private Sub Load(u As Uri, mine As Integer)
            For hop As Integer = 1 To 20
                Dim target As Uri = u
                Dim go As Boolean = OnUi(Function()
                                             If mine <> generation Then Return False
                                             Dim s As New WebViewControlNavigationStartingEventArgs(target)
                                             RaiseEvent NavigationStarting(Me, s)
                                             Return Not s.Cancel
                                         End Function)
                If Not go Then Exit Sub
                Dim text As String = ""
                Dim nextUri As Uri = Nothing
                Dim ok As Boolean = True
                Dim status As WebErrorStatus = WebErrorStatus.Success
                Try
                    Dim req As HttpWebRequest = CType(WebRequest.Create(target), HttpWebRequest)
                    req.AllowAutoRedirect = False
                    Using resp As HttpWebResponse = GetResponse(req)
                        Dim code As Integer = CInt(resp.StatusCode)
                        If code >= 300 AndAlso code < 400 AndAlso resp.Headers("Location") IsNot Nothing Then
                            nextUri = New Uri(target, resp.Headers("Location"))
                        Else
                            Using r As New IO.StreamReader(resp.GetResponseStream())
                                text = PlainText(r.ReadToEnd())
                            End Using
                            ok = code < 400
                            If Not ok Then status = CType(code, WebErrorStatus)
                        End If
                    End Using
                Catch ex As Exception
                    ok = False
                    status = WebErrorStatus.CannotConnect
                    text = ex.Message
                End Try
                Dim shown As String = text
                Dim success As Boolean = ok
                Dim st As WebErrorStatus = status
                Dim isLast As Boolean = nextUri Is Nothing
                If Not OnUi(Function()
                                If mine <> generation Then Return False
                                Source = target
                                address.Text = target.AbsoluteUri
                                If isLast Then page.Text = shown
                                RaiseEvent NavigationCompleted(Me, New WebViewControlNavigationCompletedEventArgs(target, success, st))
                                Return True
                            End Function) Then Exit Sub
                If isLast Then Exit Sub
                u = nextUri
            Next
        End Sub

        Private Shared Function GetResponse(req As HttpWebRequest) As HttpWebResponse
            Try
                Return CType(req.GetResponse(), HttpWebResponse)
            Catch ex As WebException When ex.Response IsNot Nothing
                Return CType(ex.Response, HttpWebResponse)
            End Try
        End Function

        ''' <summary>Drops scripts, styles and tags, and decodes entities.</summary>
        Private Shared Function PlainText(html As String) As String
            Dim t As String = Regex.Replace(html, "<(script|style)[^>]*>.*?</\1>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "<(br|p|div|tr|li|h[1-6])[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "<[^>]+>", "")
            t = Regex.Replace(Net.WebUtility.HtmlDecode(t), "(\r?\n\s*){3,}", vbCrLf & vbCrLf)
            Return t.Trim()
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            generation += 1
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The compatible variant (older systems); the same plain control here.</summary>
    Public Class WebViewCompatible
        Inherits WebView
    End Class

End Namespace

Namespace Microsoft.Toolkit.Win32.UI.Controls.Interop.WinRT

    ''' <summary>
    ''' The WinRT enumeration has many more members, but only these five are named here, so any
    ''' other HTTP error code cast from a response becomes an unnamed value.
    ''' </summary>
    Public Enum WebErrorStatus
        Unknown = 0
        Success = 200
        CannotConnect = 14
        NotFound = 404
        InternalServerError = 500
    End Enum

    Public Class WebViewControlNavigationStartingEventArgs
        Inherits EventArgs
        Public Sub New(uri As Uri)
            Me.Uri = uri
        End Sub
        Public ReadOnly Property Uri As Uri
        Public Property Cancel As Boolean
    End Class

    Public Class WebViewControlNavigationCompletedEventArgs
        Inherits EventArgs
        Public Sub New(uri As Uri, isSuccess As Boolean, status As WebErrorStatus)
            Me.Uri = uri
            Me.IsSuccess = isSuccess
            WebErrorStatus = status
        End Sub
        Public ReadOnly Property Uri As Uri
        Public ReadOnly Property IsSuccess As Boolean
        Public ReadOnly Property WebErrorStatus As WebErrorStatus
    End Class

End Namespace
