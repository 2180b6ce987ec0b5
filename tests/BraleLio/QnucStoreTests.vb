Imports System.IO
Imports BraleLio

<Collection("sql")>
Public Class QnucStoreTests

    <Fact>
    Public Sub PitPutGetLikeConcatenateDelete()
        JobsDb.Ready()
        Dim key As String = JobsDb.UniqueTag("XAGENDA.KID.")
        ' Keys are unique per run, because the rows stay in the shared database until qPitDel
        ' removes them.
        Assert.False(Qnuc.qPitExists(key))
        Qnuc.qPitPut(key, vbCrLf & "hotrid=12")
        Assert.True(Qnuc.qPitExists(key))
        Assert.Equal(vbCrLf & "hotrid=12", Qnuc.qPitGet(key))
        ' A second put replaces the value, and concatenate then appends to it.
        Qnuc.qPitPut(key, vbCrLf & "hotrid=13")
        Qnuc.qPitConcatenate(key, vbCrLf & "view= week ")
        ' With a prefix, qPitGet returns the rest of the line that starts with it, trimmed, so "
        ' week " reads as week. A prefix that is absent gives an empty string.
        Assert.Equal("13", Qnuc.qPitGet(key, "hotrid="))
        Assert.Equal("week", Qnuc.qPitGet(key, "view="))
        Assert.Equal("", Qnuc.qPitGet(key, "zoom="))
        Assert.Equal("13", Qnuc.qPitBagGetValue(Qnuc.qPitGet(key), "hotrid"))
        ' qPitLike matches stored keys by their leading part, here the first 15 characters.
        Assert.True(Qnuc.qPitLike(key.Substring(0, 15)))
        Qnuc.qPitDel(key)
        Assert.False(Qnuc.qPitExists(key))
        Assert.True(Qnuc.qPitGet(key) = "")
        Assert.False(Qnuc.qPitLike(key))
    End Sub

    <Fact>
    Public Sub PitNewModAndConcatenateOnAMissingKey()
        JobsDb.Ready()
        Dim key As String = JobsDb.UniqueTag("JOBS.PIT.")
        ' Concatenate on a missing key creates it. qPitMod keeps the apostrophe, and qPitNew with
        ' an empty value still makes the key exist.
        Qnuc.qPitConcatenate(key, "a")
        Assert.Equal("a", Qnuc.qPitGet(key))
        Qnuc.qPitMod(key, "b'c")
        Assert.Equal("b'c", Qnuc.qPitGet(key))
        Dim other As String = key & ".2"
        Qnuc.qPitNew(other, "")
        Assert.True(Qnuc.qPitExists(other))
        ' Both keys are deleted so the run leaves no rows behind.
        Qnuc.qPitDel(key)
        Qnuc.qPitDel(other)
    End Sub

    ''' <summary>
    ''' Qnuc reads its culture settings when it is first used; a web application first uses it inside a
    ''' request with a session. A fresh application domain makes that first use happen here.
    ''' </summary>
    <Fact>
    Public Sub StoreWorksWhenQnucStartsInAWebSession()
        ' As in WebUserInFrenchGetsTheDictionary, a config copy points at the fixture's port and a
        ' fresh domain is made, so Qnuc's first use happens there.
        Dim port As Integer = SqlServerFixture.Start().Port
        Dim config As String = NewTempDir() & "Tests.dll.config"
        File.WriteAllText(config, File.ReadAllText(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile).Replace("127.0.0.1,14331", "127.0.0.1," & port))
        Dim domain As AppDomain = AppDomain.CreateDomain("web", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = config})
        Try
            domain.DoCallBack(AddressOf PitInAWebSession)
        Finally
            AppDomain.Unload(domain)
        End Try
    End Sub

    Private Shared Sub PitInAWebSession()
        ' The new domain has its own statics and runs no start-up, so the server name is set
        ' before the first store call. A failure is thrown and surfaces through DoCallBack.
        BrileRio.DbConn.DbServername = "127.0.0.1"
        WebRequest()
        Qnuc.qPitPut("JOBS.WEB.SESSION", "x")
        If Qnuc.qPitGet("JOBS.WEB.SESSION") <> "x" Then Throw New Exception("tpit row not read back")
        Qnuc.qPitDel("JOBS.WEB.SESSION")
    End Sub

End Class
