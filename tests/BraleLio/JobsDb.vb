Imports System.Data.SqlClient
Imports BraleLio

''' <summary>
''' Database side of the tests of dossier folders, settings, texts, store, job messages and paths (collection "sql", whose SqlServerFixture runs the SQL
''' replacement): runs the program's start-up (All.Initialization) once and writes test rows with
''' parameterised SQL.
''' </summary>
Public Module JobsDb

    Private started As Boolean

    Public Sub Ready()
        SyncLock GetType(JobsDb)
            If Not started Then
                Dim all As New All
                all.Initialization("127.0.0.1", "garretec", "tests", "tests", "", False)
                started = True
            End If
        End SyncLock
    End Sub

    ''' <summary>Runs one statement with its values as parameters @p0, @p1, ...</summary>
    Public Sub Exec(wSql As String, ParamArray wValues() As Object)
        Using connection As SqlConnection = BrileRio.DbConn.GetSqlConn()
            connection.Open()
            Using command As New SqlCommand(wSql, connection)
                For i As Integer = 0 To wValues.Length - 1
                    command.Parameters.AddWithValue("@p" & i, wValues(i))
                Next
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Id of the row of wTable whose wTagColumn holds wTag (tags in tests are unique).</summary>
    Public Function IdOf(wTable As String, wIdColumn As String, wTagColumn As String, wTag As String) As Integer
        Using connection As SqlConnection = BrileRio.DbConn.GetSqlConn()
            connection.Open()
            Using command As New SqlCommand("SELECT " & wIdColumn & " FROM " & wTable & " WHERE " & wTagColumn & " = @p0", connection)
                command.Parameters.AddWithValue("@p0", wTag)
                Return CInt(command.ExecuteScalar())
            End Using
        End Using
    End Function

    Public Function UniqueTag(wPrefix As String) As String
        Return wPrefix & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    End Function

End Module
