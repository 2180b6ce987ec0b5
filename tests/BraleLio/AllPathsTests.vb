Imports BraleLio

<Collection("Jobs8to14")>
Public Class AllPathsTests

    <Fact>
    Public Sub StartupParameterFromXstartupHow()
        AllGlobal.XstartupHowFullname = NewTempDir() & "Xstartup.how"
        qFile.qFilePut(AllGlobal.XstartupHowFullname, "[CBasic]" & vbCrLf & "Server=""SQL1""" & vbCrLf & "Database=""cli""" & vbCrLf & "Last=""x""")
        Try
            Dim all As New All
            Assert.Equal("SQL1", all.StartupGetParam("Server"))
            Assert.Equal("cli", all.StartupGetParam("Database"))
            Assert.Equal("", all.StartupGetParam("Missing"))
        Finally
            AllGlobal.XstartupHowFullname = ""
        End Try
    End Sub

End Class
