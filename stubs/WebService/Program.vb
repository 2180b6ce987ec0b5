' Console program of the web-service replacement (see WebServiceHost.vb): serves the add-in's SOAP service
' and pages on http://127.0.0.1:<port>/ with its state in a folder, until Enter is pressed or it is killed.
' Usage: WebService.exe [port (8085)] [state folder (<temp>/ws-state)]
Module Program

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8085)
        Dim stateFolder As String = If(args.Length > 1, args(1), Path.Combine(Path.GetTempPath(), "ws-state"))
        Dim host As New WebServiceHost(port, stateFolder)
        host.Start()
        Console.WriteLine("Web service at " & host.BaseUrl & "/webservices/selriRia.asmx, pages at " & host.BaseUrl & "/contents/tools/, state in " & host.StateFolder)
        Console.WriteLine("Press Enter to stop.")
        ' Without a console (stdin closed) ReadLine returns Nothing at once: then run until killed.
        If Console.ReadLine() Is Nothing Then System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
        host.Stop()
    End Sub

End Module
