''' <summary>
''' Counts elapsed time in 10-second steps with System.Timers.Timer. Start stops earlier timers and
''' sets the count to 1. Each Elapsed tick then adds 10 while its timer is enabled. Finish sets the
''' count to 0 and stops the timers, so getTimeElapsed returns 0 after Finish. cliTimers holds every
''' timer that was created so StopAllTimers can detach them, and _lock guards the count against tick
''' threads.
''' </summary>
Class CLITimer

    Private cliTimers As New ComponentModel.BindingList(Of System.Timers.Timer)

    Private Property _timerValue() As Timers.Timer
        Get
            Return _timer
        End Get
        Set(ByVal value As Timers.Timer)
            _timer = value
        End Set
    End Property
    Private _timer As Timers.Timer

    Private Property _secondsValue() As Integer
        Get
            Return _seconds
        End Get
        Set(ByVal value As Integer)
            _seconds = value
        End Set
    End Property
    Private _seconds As Integer
    Private ReadOnly _lock As New Object

    Sub Start()
        Try
            SyncLock _lock
            StopAllTimers()

            ' For example, 25 seconds after Start there have been two ticks, so the count is 1 +
            ' 10 + 10 = 21.
            _secondsValue = 1
            End SyncLock
            _timerValue = New Timers.Timer(10000)

            cliTimers.Add(_timerValue)

            AddHandler _timerValue.Elapsed, AddressOf Handler
            _timerValue.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    Sub Finish()
        SyncLock _lock
        Try
            _secondsValue = 0
            _timerValue.Enabled = False

            StopAllTimers()
            _timerValue.Stop()
        Catch ex As Exception
        End Try
        End SyncLock

    End Sub

    Sub Handler(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Try
            SyncLock _lock
                ' A tick that was already queued when its timer was disabled does not add to the
                ' count.
                If CType(sender, Timers.Timer).Enabled Then
                    _secondsValue = _secondsValue + 10
                End If
            End SyncLock
        Catch ex As Exception
        End Try
    End Sub

    Public Function getTimeElapsed()
        Try
            Return _secondsValue
        Catch ex As Exception
            Return 0
        End Try
    End Function


    Public Sub StopAllTimers()

        Try
            For Each timer As Timers.Timer In cliTimers
                timer.Enabled = False
                timer.Stop()

                ' Removing the handler prevents a timer that has been stopped from still updating
                ' the shared count.
                RemoveHandler timer.Elapsed, AddressOf Handler
            Next

            cliTimers.Clear()
        Catch ex As Exception
        End Try

    End Sub
End Class
