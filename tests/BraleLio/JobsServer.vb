' Starts the SQL replacement once for the jobs tests and points the connection string at it.
Public Module JobsServer
    Public Sub Start()
        Throw New NotImplementedException("SQL replacement not merged yet")
    End Sub
End Module
