' Fills the form's grid with a task log fetched from a web service, and separately counts elapsed
' seconds with a recurring timer. LoadTaskLog runs from the constructor after InitializeComponent,
' so the grid already exists when it is filled. CLITimerWord keeps each timer it starts in a list
' so StopAllTimers can detach and clear them before a new Start or on Finish.
Option Compare Text
Imports System.ComponentModel

Public Class CiceroTaskLog

    Dim st As New standard

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LoadTaskLog()

    End Sub

    Public Sub LoadTaskLog()

        '------------------------
        'CICERO API AANMAKEN
        '------------------------
        If st.GetRegSetting("CICEROWebUrl", "") <> "" Then
            Dim selriRia As New ElbeTro.selriRia.selriRia
            selriRia.Url = st.GetRegSetting("CICEROWebUrl", "") & "/webservices/selriRia.asmx"

            Dim taalnummer As Integer = 0
            ' Maps the stored language setting to the service's number: 0 gives 1, 1 gives 2, 2
            ' gives 5, and anything else gives 1; Val reads a non-numeric value as 0, so that also
            ' gives 1.
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                taalnummer = 1
            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                taalnummer = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                taalnummer = 5
            Else
                taalnummer = 1
            End If

            Dim dbData As New DataSet

            dbData = selriRia.getElbeTroTaskLog(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), taalnummer, 1)

            ' Only the first table of the returned DataSet is shown.
            DataGridView1.DataSource = dbData.Tables(0)
            DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        End If

    End Sub

End Class

Friend Class CLITimerWord
    Private cliTimersWord As BindingList(Of Timers.Timer) = New BindingList(Of Timers.Timer)
    Private Property _timerValue As Timers.Timer
    Private Property _secondsValue As Integer

    Public Sub Start()
        Try
            ' Clearing earlier timers first keeps a repeated Start from running several timers
            ' that all add to the same count.
            StopAllTimers()
            _secondsValue = 1
            ' The count starts at 1 and each 10-second tick adds 10, so after 30 seconds
            ' getTimeElapsed returns 31.
            _timerValue = New Timers.Timer(10000)
            cliTimersWord.Add(_timerValue)
            AddHandler _timerValue.Elapsed, AddressOf Handler
            _timerValue.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Finish()
        Try
            ' After Finish, getTimeElapsed returns 0, so read the value before calling Finish.
            _secondsValue = 0
            _timerValue.Enabled = False
            StopAllTimers()
            _timerValue.Stop()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Handler(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Try
            _secondsValue = _secondsValue + 10
        Catch ex As Exception
        End Try
    End Sub

    Public Function getTimeElapsed()
        Try
            getTimeElapsed = _secondsValue
        Catch ex As Exception
            getTimeElapsed = 0
        End Try
    End Function

    Public Sub StopAllTimers()
        Try
            For Each localTimer As Timers.Timer In cliTimersWord
                localTimer.Enabled = False
                localTimer.Stop()
                RemoveHandler localTimer.Elapsed, AddressOf Handler
            Next
            cliTimersWord.Clear()
        Catch ex As Exception
        End Try
    End Sub
End Class
