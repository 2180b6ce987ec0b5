Imports BraleLio

''' <summary>
''' Being in the xUnit collection named sql keeps these tests from running in parallel with the
''' other classes of that collection, which share the database and the AllGlobal settings changed
''' here.
''' </summary>
<Collection("sql")>
Public Class AllPathsTests

    <Fact>
    Public Sub StartupParameterFromXstartupHow()
        AllGlobal.XstartupHowFullname = NewTempDir() & "Xstartup.how"
        ' The start-up file holds a [CBasic] section with quoted values. The asserts expect
        ' StartupGetParam to return the values without their quotes and to give an empty string
        ' for a key that is absent.
        qFile.qFilePut(AllGlobal.XstartupHowFullname, "[CBasic]" & vbCrLf & "Server=""SQL1""" & vbCrLf & "Database=""cli""" & vbCrLf & "Last=""x""")
        Try
            Dim all As New All
            Assert.Equal("SQL1", all.StartupGetParam("Server"))
            Assert.Equal("cli", all.StartupGetParam("Database"))
            Assert.Equal("", all.StartupGetParam("Missing"))
        Finally
            ' Clearing the global in Finally keeps later tests in the process from reading this
            ' temporary file.
            AllGlobal.XstartupHowFullname = ""
        End Try
    End Sub

    ''' <summary>
    ''' The base folder comes from the registry (HKLM\SOFTWARE\cli32, patbas), which Mono keeps in files:
    ''' the test points Mono at a fresh store before the registry is first used in the process.
    ''' </summary>
    <Fact>
    Public Sub PathsFromTheRegistryBase()
        JobsDb.Ready()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", NewTempDir() & "registry")
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\cli32", "patbas", "c:\cli\")
        Assert.Equal("c:\cli\", Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\cli32", "patbas", "NIHIL"))
        ' The five path globals that PathsSet overwrites are saved here and restored in Finally,
        ' while CommonDskdoc is reset to empty.
        Dim keep() As String = {AllGlobal.PathLex, AllGlobal.PathTmp, AllGlobal.PathPgm, AllGlobal.PathDoc, AllGlobal.PathBas}
        Try
            AllGlobal.PathBas = ""
            AllGlobal.CommonDskdoc = "K:"
            Dim all As New All
            all.PathsSet()
            Dim pc As String = My.Computer.Name
            ' The expected results are that the registry base comes back upper-cased, PGM and LEX
            ' sit under it, TMP and HOT each get a folder named after the machine, and the
            ' document path is CommonDskdoc followed by ALL.
            Assert.Equal("C:\CLI\", AllGlobal.PathBas)
            Assert.Equal("C:\CLI\PGM\", AllGlobal.PathPgm)
            Assert.Equal("C:\CLI\LEX\", AllGlobal.PathLex)
            Assert.Equal("C:\CLI\TMP\" & pc & "\", AllGlobal.PathTmp)
            Assert.Equal("C:\CLI\HOT\" & pc & "\", AllGlobal.PathHot)
            Assert.Equal("C:\CLI\HOT\" & pc & "\Xstartup.how", all.XstartupHowGetFullname())
            Assert.Equal("K:\ALL\", AllGlobal.PathDoc)
            Assert.Equal(New BrileRio.Db().DbString("SELECT lan_code FROM tlanguage WHERE lan_id = 2"), AllGlobal.LivingLewkid)
        Finally
            AllGlobal.CommonDskdoc = ""
            AllGlobal.PathLex = keep(0) : AllGlobal.PathTmp = keep(1) : AllGlobal.PathPgm = keep(2) : AllGlobal.PathDoc = keep(3) : AllGlobal.PathBas = keep(4)
        End Try
    End Sub

End Class
