Imports BraleLio
Imports System.IO
Imports System.Web
Imports System.Web.SessionState

''' <summary>
''' Shared set-up for the tests of dossier folders, settings, texts, store, job messages and paths: the lex files shipped with BraleLio, fresh temporary
''' folders and a web request with a session, as the web application gives the library.
''' </summary>
Public Module JobsEnv

    ''' <summary>Folder of the shipped lex files (copied beside the test assembly), with a trailing separator.</summary>
    Public Function LexDir() As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lex") & "/"
    End Function

    Public Function NewTempDir() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "bralelio_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir & "/"
    End Function

    ''' <summary>Sets HttpContext.Current to a request for wQuery with an empty in-process session.</summary>
    Public Function WebRequest(Optional wQuery As String = "") As HttpContext
        ' As in SqlServerFixture.InSession: Mono's System.Web swaps the .config reader when a request is made.
        Dim configSystem = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim saved = configSystem?.GetValue(Nothing)
        Dim context As New HttpContext(New HttpRequest("", "http://127.0.0.1/default.aspx?" & wQuery, wQuery), New HttpResponse(New StringWriter()))
        configSystem?.SetValue(Nothing, saved)
        SessionStateUtility.AddHttpSessionStateToContext(context, New HttpSessionStateContainer(Guid.NewGuid().ToString("N"), New SessionStateItemCollection(), New HttpStaticObjectsCollection(), 20, True, HttpCookieMode.UseCookies, SessionStateMode.InProc, False))
        HttpContext.Current = context
        Return context
    End Function

    ''' <summary>Lex settings the Qnuc lex readers cache once per process: every test that reads lex pages sets the same.</summary>
    Public Sub LexSet()
        AllGlobal.PathLex = LexDir()
        AllGlobal.LivingLewkid = "0"
    End Sub

End Module
