Imports BraleLio
Imports System.IO

<Collection("sql")>
Public Class QnucTextFileTests

    <Fact>
    Public Sub LexAndMsgFilesGiveTheTextOfAKey()
        ' The lex folder lies under a folder whose name holds "en" and "de".
        Dim garden As String = NewTempDir() & "garden/lex/"
        ' The shared lex files are copied into a fresh folder, so Climsg.en can be added there
        ' without changing the shared folder.
        Directory.CreateDirectory(garden)
        For Each f As String In Directory.GetFiles(LexDir())
            File.Copy(f, garden & Path.GetFileName(f))
        Next
        ' The key is padded with spaces to 80 characters, so the text starts at character 81. The
        ' file is written in code page 1252.
        File.WriteAllText(garden & "Climsg.en", Left("msg000003" & Space(80), 80) & "Ready." & vbCrLf, Text.Encoding.GetEncoding(1252))
        ' PathLex is shared, so it is set before the All is created, and the other tests set it
        ' again for themselves.
        AllGlobal.PathLex = garden
        Dim all As New All
        Assert.Equal("Dossier", all.LexFileItemGet("dos_tag", "nl-BE"))
        Assert.Equal("Opmerkingen" & vbCrLf & "bij het dossier", all.LexFileItemGet("dos_comments", "nl-BE"))
        ' A key that stands in the file with no text gives "<?key>", while a key that is missing
        ' gives an empty string.
        Assert.Equal("<?dos_spare>", all.LexFileItemGet("dos_spare", "nl-BE"))
        Assert.Equal("", all.LexFileItemGet("dos_unknown", "nl-BE"))
        Assert.Equal("Matter", all.LexFileItemGet("dos_tag", "en"))
        Assert.Equal("Dossier", all.LexFileItemGet("dos_tag", "nl-BE"))
        ' For "de" the nl-BE text comes back, just as for the same key two lines before.
        Assert.Equal("Dossier", all.LexFileItemGet("dos_tag", "de"))
        Assert.Equal("Geen rechten voor dit programma." & vbCrLf & "Vraag het aan de beheerder.", all.LexFileMsgGet(2, "nl-BE"))
        Dim msgAll As New All
        Assert.Equal("Klaar.", msgAll.MsgFileItemGet("msg000003", "nl-BE"))
        Assert.Equal("Ready.", msgAll.MsgFileItemGet("msg000003", "en"))
    End Sub

    <Fact>
    Public Sub LastEntryOfAFileIsRead()
        AllGlobal.PathLex = LexDir()
        Dim all As New All
        Assert.Equal("Sleutel", all.LexFileItemGet("pit_key", "nl-BE"))
        Assert.Equal("Klaar.", all.MsgFileItemGet("msg000003", "nl-BE"))
    End Sub

    <Fact>
    Public Sub MissingCultureFileFallsBackOnTheFirstCall()
        AllGlobal.PathLex = LexDir()
        ' Before any web request is set up, a culture with no file still gives the nl-BE message
        ' on this first call.
        Assert.Equal("Klaar.", New All().LexFileMsgGet(3, "de"))
        WebRequest()
        Try
            Dim all As New All
            all.CultureName = "de"
            Assert.Equal("Dossier", all.LexFileItemGet("dos_tag"))
        Finally
            ' HttpContext.Current is cleared again so that later tests do not run inside this
            ' request.
            System.Web.HttpContext.Current = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub LexPagesAndTags()
        LexSet()
        Assert.Equal("no lex key", Qnuc.qLex("no lex key"))
        ' 20261214 is a Monday, and its name comes back in Dutch.
        Assert.Equal("maandag", Qnuc.qDay2WeekdayName(20261214))
        Assert.Equal("Advocaat", Qnuc.qLexTyp("££TypRelation", 3))
        Assert.Equal("Agenda", Qnuc.qLex("££bagmastit\XAGENDA", False))
        ' Under a "££" page key, a missing entry or a missing page gives Nothing, while a plain
        ' key comes back as it is and "£$" gives an empty string.
        Assert.Null(Qnuc.qLex("££bagmastit\XNOTHERE", False))
        Assert.Null(Qnuc.qLex("££NoSuchPage"))
        Assert.Equal("", Qnuc.qLex("£$anything"))
    End Sub

End Class
