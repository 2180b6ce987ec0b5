Imports System.ComponentModel
Imports System.Timers

''' <summary>
''' Counts elapsed seconds in 10-second steps. Every timer created is kept in cliTimersExcel so that
''' a later Start or Finish can stop it.
''' </summary>
Friend Class CLITimerExcel

    Dim cliTimersExcel As New BindingList(Of Timers.Timer)

    Dim _timer As Timer
    Dim _seconds As Integer
    Private ReadOnly _lock As New Object

    Private Property _timerValue() As Timer
        Get
            Return _timer
        End Get
        Set(ByVal Value As Timer)
            _timer = Value
        End Set
    End Property
    Private Property _secondsValue() As Integer
        Get
            Return _seconds
        End Get
        Set(ByVal Value As Integer)
            _seconds = Value
        End Set
    End Property

    Sub Start()

        ' Set the Elapsed event handler method for a TIMER instance.
        ' Call another procedure from a procedure (Handler) that is in charge of handling the elapsed events.

        Try

            ' Older timers are stopped first so that a second Start never leaves two timers adding
            ' to the same count.
            SyncLock _lock
            StopAllTimers()

            ' The count starts at 1, not 0. After three ticks getTimeElapsed returns 31.
            _secondsValue = 1
            End SyncLock

            ' Step 1
            '   Choose an interval (here 10 seconds). The elapsed event is fired automatically within the elapsed interval.

            _timerValue = New Timer(10000) ' 10 sec, Note : the interval setting is not modifiable "on fly". We have to stop it, eventually use Timer.AutoReset=False for multiple events, etc.
            cliTimersExcel.Add(_timerValue)
            ' Step 2
            '   Associates TimerValue event with the method Handler that will handle the Elapsed event.

            AddHandler _timerValue.Elapsed, New ElapsedEventHandler(AddressOf Handler)

            ' Step 3 Start Timer

            _timerValue.Enabled = True

        Catch ex As Exception

        End Try

    End Sub

    Sub Finish()

        SyncLock _lock
        Try

            _secondsValue = 0
            _timerValue.Enabled = False 'stop timer
            StopAllTimers()
            _timerValue.Stop() 'stop the TIMER instance

        Catch ex As Exception

        End Try
        End SyncLock

    End Sub

    Sub Handler(sender As Object, e As Timers.ElapsedEventArgs)

        Try

            ' This runs on a thread-pool thread, not the caller's thread. The step is 10 seconds,
            ' so a 25-second run reports 21.
            SyncLock _lock
                If CType(sender, Timers.Timer).Enabled Then
                    _secondsValue += 10
                End If
            End SyncLock

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The return type is undeclared, so this returns an Object holding an Integer. After Finish it
    ''' holds 0.
    ''' </summary>
    Function getTimeElapsed()

        Try

            Return _secondsValue

        Catch ex As Exception

            Return 0

        End Try

    End Function

    Sub StopAllTimers()

        Try

            For Each timer As Timers.Timer In cliTimersExcel

                timer.Enabled = False
                timer.Stop()
                ' A new delegate to the same method compares equal to the one added in Start, so
                ' this detaches that handler.
                RemoveHandler timer.Elapsed, New Timers.ElapsedEventHandler(AddressOf Handler)

            Next

            ' The list is cleared after the loop, because changing a list inside For Each over it
            ' throws.
            cliTimersExcel.Clear()

        Catch ex As Exception

        End Try

    End Sub

End Class
