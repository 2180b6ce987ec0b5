''' <summary>
''' A WebBrowser that raises WBWantsToClose when its hosted window is being destroyed. Closing the
''' form is left to whoever handles the event.
''' </summary>
Public Class extendedBrowserControl
    Inherits WebBrowser


    ' We need to intercept a few windows messages so that we can respond when
    '  an embedded IE browser wants to close us - meaning a script issued a
    '  window.close() inside the browser - we want to close the form in which
    '  we are embedded in that case.  By default, the browser control 
    '  ignores such close() messages.
    Private Const WM_PARENTNOTIFY As Integer = &H210
    Private Const WM_DESTROY As Integer = &H2

#Region "Event"
    ' Raised when a script in the page requests to close the window
    Public Event WBWantsToClose()
#End Region

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Need to watch the web control's window looking for requests to close.
        ' If the control gets a WM_PARENTNOTIFY message and it's wParam is 
        '   WM_DESTROY, that's the control's window getting ready to go away
        '   because it generated a window.close().

        Select Case m.Msg
            Case WM_PARENTNOTIFY
                ' In design mode the event is not raised, so its handlers never run inside the
                ' designer.
                If Not Me.DesignMode _
                Then

                    If m.WParam = WM_DESTROY Then
                        RaiseEvent WBWantsToClose()
                    End If

                End If

                ' DefWndProc bypasses the WebBrowser's own handling for this message only. Every
                ' other message goes through the base WndProc.
                DefWndProc(m)
            Case Else
                MyBase.WndProc(m)
        End Select

    End Sub

End Class
