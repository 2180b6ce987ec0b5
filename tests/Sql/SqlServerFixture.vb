' Shared fixture for every test that needs the database. Put the test class in the "sql" collection:
'
'     <Collection("sql")>
'     Public Class MyTests
'
' or call SqlServerFixture.Start() from a fixture of your own. It starts the SQL Server replacement
' (stubs/SqlServer) once per test run, in-process on a free 127.0.0.1 port, with a new in-memory
' database built from BraleLio/sql/schema.sql; points the connection string web_garretec
' (tests/App.config) at that port and sets DbConn.DbServername, so BrileRio.Db and everything built on
' it talks to it. All tests share the database: make rows or tables under names of your own test.
' SqlServerFixture.InSession(Function() ...) runs code inside a web request with a new session
' (HttpContext.Current.Session), as the code's session branches need; reset HttpContext.Current after.
Imports System.Configuration
Imports System.IO
Imports System.Web
Imports System.Web.SessionState
Imports BrileRio

' DbConn.DbServername and the connection string belong to the whole process, so collections do not run in parallel.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

<CollectionDefinition("sql")>
Public Class SqlCollection
    Implements ICollectionFixture(Of SqlServerFixture)
End Class

Public Class SqlServerFixture
    Private Shared server As SqlServer.TdsServer

    Public Sub New()
        Start()
    End Sub

    ''' <summary>Starts the server once per test run (later calls only set DbServername again) and returns it.</summary>
    Public Shared Function Start() As SqlServer.TdsServer
        SyncLock GetType(SqlServerFixture)
            If server Is Nothing Then
                server = New SqlServer.TdsServer(0, SchemaFile())
                server.Start()
                ' The loaded connection string is read-only; it is opened up to take the port the server got.
                Dim cs = ConfigurationManager.ConnectionStrings("web_garretec")
                For Each name In {"readOnly", "_bReadOnly"}
                    Dim f = GetType(ConfigurationElement).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    If f IsNot Nothing Then f.SetValue(cs, False)
                Next
                cs.ConnectionString = "Data Source=127.0.0.1," & server.Port & ";Initial Catalog=garretec;User ID=sa;Password=x;Pooling=false"
            End If
            DbConn.DbServername = "127.0.0.1"
            Return server
        End SyncLock
    End Function

    ''' <summary>BraleLio/sql/schema.sql, found by walking up from the test assembly's folder (or the current one).</summary>
    Public Shared Function SchemaFile() As String
        For Each folder In {AppDomain.CurrentDomain.BaseDirectory, Environment.CurrentDirectory}
            Dim dir = New DirectoryInfo(folder)
            While dir IsNot Nothing
                Dim f = Path.Combine(dir.FullName, "BraleLio", "sql", "schema.sql")
                If File.Exists(f) Then Return f
                dir = dir.Parent
            End While
        Next
        Throw New FileNotFoundException("BraleLio/sql/schema.sql not found above " & AppDomain.CurrentDomain.BaseDirectory)
    End Function

    ''' <summary>Runs f with HttpContext.Current set to a new request with a new, empty session.</summary>
    Public Shared Function InSession(f As Func(Of Object)) As Object
        ' Mono's System.Web puts its web.config reader in place when a request is made; the tests keep the .config file of the program.
        Dim configSystem = GetType(ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim saved = configSystem?.GetValue(Nothing)
        Dim ctx As New HttpContext(New HttpRequest("", "http://localhost/", ""), New HttpResponse(New StringWriter))
        configSystem?.SetValue(Nothing, saved)
        SessionStateUtility.AddHttpSessionStateToContext(ctx, New HttpSessionStateContainer("s" & Guid.NewGuid.ToString("N"), New SessionStateItemCollection,
            New HttpStaticObjectsCollection, 10, True, HttpCookieMode.UseCookies, SessionStateMode.InProc, False))
        HttpContext.Current = ctx
        Return f()
    End Function
End Class
