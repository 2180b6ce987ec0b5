' Console host of the SQL Server replacement (stubs/SqlServer):
'     mono SqlServer.exe port schemaFile [dbFile]
' listens on 127.0.0.1:port, runs the schema file into a new database (in memory, or dbFile when given
' and not there yet) and serves until stopped.
Module Program
    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: SqlServer.exe port schemaFile [dbFile]")
            Return 2
        End If
        Dim server As New TdsServer(CInt(args(0)), args(1), If(args.Length > 2, args(2), ""))
        server.Start()
        Console.WriteLine("SQL Server replacement listening on 127.0.0.1:" & server.Port)
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function
End Module
