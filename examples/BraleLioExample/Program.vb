' Example for BraleLio: starts the library on the SQL replacement, writes a person, a dossier and
' a jargon text, then runs some of its jobs on them and prints the results.
Imports System.Data.SqlClient
Imports BraleLio

Module Program

    Sub Main()
        Dim all As New All
        Console.WriteLine("Initialization          : " & all.Initialization("127.0.0.1,14331", "garretec", "example", "example", "", False))

        ' Per-user store (tpit) and its bag format.
        Dim key As String = "XAGENDA.KID." & all.UserNameUpper
        Qnuc.qPitPut(key, vbCrLf & "hotrid=12")
        Qnuc.qPitConcatenate(key, vbCrLf & "view=week")
        Console.WriteLine("pit view                : " & Qnuc.qPitGet(key, "view="))
        Console.WriteLine("pit hotrid              : " & Qnuc.qPitUserHotrid("XAGENDA"))
        Dim bag As String = Qnuc.qBapRead("SELECT lan_id, lan_tag FROM tlanguage WHERE lan_id = 4")
        Console.WriteLine("language 4 from its bag : " & Qnuc.qBapPic(bag, "lan_tag"))

        ' Texts: jargon in the firm's language, synonyms, and the lex file shipped beside the library.
        Exec("DELETE FROM tjargon WHERE jar_tag = @p0", "Xexample")
        Exec("INSERT INTO tjargon (jar_language, jar_tag, jar_text) VALUES (2, @p0, @p1)", "Xexample", "Erelonen")
        Console.WriteLine("jargon Xexample         : " & all.qJargon("Xexample"))
        AllGlobal.PathLex = AppDomain.CurrentDomain.BaseDirectory & "lex/"
        Console.WriteLine("lex dos_tag (nl-BE)     : " & all.LexFileItemGet("dos_tag", "nl-BE"))
        Console.WriteLine("message 1 (nl-BE)       : " & all.LexFileMsgGet(1, "nl-BE"))

        ' Dossier folder under the firm's document folder, grouped by the dominus person.
        Dim tag As String = "EX" & DateTime.Now.ToString("HHmmss")
        Exec("INSERT INTO tperson (per_tag) VALUES (@p0)", "DOMINUS")
        Exec("INSERT INTO tdossier (dos_tag, dos_name, dos_dominus) VALUES (@p0, @p1, (SELECT MAX(per_id) FROM tperson WHERE per_tag = @p2))", tag, "Example", "DOMINUS")
        Dim dosId As Integer = CInt(Exec("SELECT MAX(dos_id) FROM tdossier WHERE dos_tag = @p0", tag))
        ' The program's paths are Windows paths ending in "\" (run with MONO_IOMAP=all under Mono).
        AllGlobal.PathDoc = IO.Path.Combine(IO.Path.GetTempPath(), "BraleLioExample") & "\"
        Console.WriteLine("dossier folder          : " & Qnuc.FilePathNameDossier(dosId))
        Console.WriteLine("its invoices folder     : " & Qnuc.FilePathNameDossierInvoices(Qnuc.FilePathNameDossier(dosId)))

        ' Files: a temporary file in the program's temp folder.
        AllGlobal.PathTmp = AllGlobal.PathDoc
        Dim tmp As String = qFile.qFileCreateTemp()
        qFile.qFilePut(tmp, "written by the example")
        Console.WriteLine("temp file " & qFile.qFileName(tmp).PadRight(14) & ": " & qFile.qFileGet(tmp))
        qFile.qFileDelete(tmp)
    End Sub

    ''' <summary>Runs one statement with its values as parameters @p0, @p1, ... and gives its first value.</summary>
    Function Exec(wSql As String, ParamArray wValues() As Object) As Object
        Using connection As SqlConnection = BrileRio.DbConn.GetSqlConn()
            connection.Open()
            Using command As New SqlCommand(wSql, connection)
                For i As Integer = 0 To wValues.Length - 1
                    command.Parameters.AddWithValue("@p" & i, wValues(i))
                Next
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

End Module
