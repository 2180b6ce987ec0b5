' Example for BrileRio: writes a setting into the SQL replacement, reads it back through Db and
' Regsettings the way the program does, and prints a few conversions.
Imports System.Data.SqlClient
Imports BrileRio

Module Program

    Sub Main()
        ' Db answers nothing while no server name is set; the connection itself comes from App.config.
        DbConn.DbServername = "127.0.0.1,14331"
        Dim db As New Db

        Exec("DELETE FROM web_user_settings WHERE wsId = @p0", 9501)
        Exec("DELETE FROM web_settings WHERE wsId = @p0", 9501)
        Exec("INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (@p0, @p1, @p1, 0, 1)", 9501, "exampleGreeting")
        Exec("INSERT INTO web_user_settings (wsId, userId, value) VALUES (@p0, 1, @p1)", 9501, "hello from the settings table")

        Console.WriteLine("setting exampleGreeting : " & CStr(db.QQ.GetConfigSettings("exampleGreeting")))
        Console.WriteLine("setting notThere        : " & CStr(db.QQ.GetConfigSettings("notThere")))
        Console.WriteLine("settings rows           : " & db.DbCount("SELECT COUNT(*) FROM web_settings"))
        For Each row As DataRow In db.DbDataTable("SELECT wsId, wsName FROM web_settings ORDER BY wsId").Rows
            Console.WriteLine("  " & CStr(row("wsId")) & " " & CStr(row("wsName")))
        Next
        Console.WriteLine("2026-12-14 as integer   : " & db.QQ.DateToDt(New Date(2026, 12, 14)))
        Console.WriteLine("20261214 as text        : " & db.QQ.DtToString(20261214))
        Console.WriteLine("SQL literal of O'Neil   : " & db.QQ.SqlStr("O'Neil"))
        Console.WriteLine("1234.5 for SQL          : " & db.QQ.SqlNb(1234.5D))
    End Sub

    ''' <summary>Runs one statement with its values as parameters @p0, @p1, ...</summary>
    Sub Exec(wSql As String, ParamArray wValues() As Object)
        Using connection As SqlConnection = DbConn.GetSqlConn()
            connection.Open()
            Using command As New SqlCommand(wSql, connection)
                For i As Integer = 0 To wValues.Length - 1
                    command.Parameters.AddWithValue("@p" & i, wValues(i))
                Next
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Module
