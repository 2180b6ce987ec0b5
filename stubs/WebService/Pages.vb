' The pages under /contents/tools/ of the web-service replacement (part of WebServiceHost), in their
' plainest form. The person's choice comes as a query value (matter=, files=); a page without it says
' which value to add. With redirectToClose=true a finished page redirects to iframeEmpty11.aspx, the
' address the add-in's Browser forms close on.
Imports System.Collections.Specialized

Partial Public Class WebServiceHost

    Private Sub HandlePage(ByVal ctx As HttpListenerContext, ByVal name As String)
        Dim q As NameValueCollection = ctx.Request.QueryString
        If name = "iframeempty11.aspx" Then
            Reply(ctx, 200, "text/html", Html("Done", ""))
            Return
        End If
        If Not {"fileelbetro.aspx", "filecliexcel.aspx", "fileclimail.aspx", "fileclidms.aspx", "fileclirelation.aspx", "filecliappointment.aspx"}.Contains(name) Then
            Reply(ctx, 404, "text/plain", "Not found: " & name)
        ElseIf q("u") <> Setting("UserName") OrElse q("p") <> Setting("Password") Then
            Reply(ctx, 403, "text/html", Html("Login failed", "<p>Unknown user or password (query values u and p).</p>"))
        ElseIf name = "fileelbetro.aspx" Then
            BookPage(ctx, q, "ElbeTro", "dGUID")
        ElseIf name = "filecliexcel.aspx" Then
            BookPage(ctx, q, "CLIExcel", "xGUID")
        ElseIf name = "fileclimail.aspx" Then
            BookPage(ctx, q, "CLIMail", "mGUID")
        ElseIf name = "fileclidms.aspx" Then
            DmsPage(ctx, q)
        Else
            ' Relation search and new appointment: show what was asked for.
            Dim rows As New StringBuilder()
            For Each k As String In q.AllKeys
                If k IsNot Nothing AndAlso k <> "p" Then rows.Append("<tr><th>" & Enc(k) & "</th><td>" & Enc(q(k)) & "</td></tr>")
            Next
            Dim ticks As Long
            If Long.TryParse(q("start"), ticks) Then rows.Append("<tr><th>start date</th><td>" & New Date(ticks).ToString("yyyy-MM-dd HH:mm") & "</td></tr>")
            Reply(ctx, 200, "text/html", Html(If(name = "fileclirelation.aspx", "Relation", "New appointment"), "<table>" & rows.ToString() & "</table>"))
        End If
    End Sub

    ' Booking (or with type=store storing) of uploaded items on the chosen matter: each item is copied
    ' to matters/<matter>/ and the booking is recorded under the page's guid for the *BookedOnMatter calls.
    Private Sub BookPage(ByVal ctx As HttpListenerContext, ByVal q As NameValueCollection, ByVal kind As String, ByVal guidKey As String)
        Dim g As Guid
        If Not Guid.TryParse(q(guidKey), g) Then
            Reply(ctx, 400, "text/html", Html("Bad request", "<p>The query value " & guidKey & " is missing.</p>"))
            Return
        End If
        Dim ids As New List(Of String)
        For Each id As String In If(q("fileID"), "").Split("|"c)
            If id = "" Then Continue For
            If id.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse Not File.Exists(Path.Combine(_state, kind, id & ".xml")) Then
                Reply(ctx, 400, "text/html", Html("Bad request", "<p>Unknown fileID " & Enc(id) & ".</p>"))
                Return
            End If
            ids.Add(id)
        Next
        Dim action As String = If(q("type") = "store", "store", "book")
        Dim title As String = If(action = "store", "Store ", "Book ") & kind & " " & String.Join(", ", ids)
        Dim matter As String = q("matter")
        If ids.Count = 0 OrElse Not IsMatter(matter) Then
            Reply(ctx, 200, "text/html", Html(title, If(ids.Count = 0, "<p>The query value fileID is missing.</p>", "<p>Choose the matter: add <code>&amp;matter=&lt;matter number&gt;</code> to this address.</p>" & MatterList())))
            Return
        End If
        Dim paths As New List(Of String)
        For Each id As String In ids
            Dim recFile As String = Path.Combine(_state, kind, id & ".xml")
            Dim r As Dictionary(Of String, String) = ReadRecord(recFile)
            Dim stored As String = StatePath("matters", matter, id & Extension(kind))
            File.Copy(Path.Combine(_state, kind, id & ".bin"), stored, True)
            r("Matter") = matter
            r("StoredPath") = ServerPath(matter, Path.GetFileName(stored))
            WriteRecord(recFile, r)
            paths.Add(r("StoredPath"))
            Log(matter, Path.GetFileName(stored), action)
        Next
        Dim bookingFile As String = StatePath("bookings", g.ToString("D") & ".xml")
        Dim earlier As Dictionary(Of String, String) = ReadRecord(bookingFile)
        WriteRecord(bookingFile, New Dictionary(Of String, String) From {
            {"Kind", kind}, {"Type", action}, {"Matter", matter}, {"FileIds", String.Join("|", ids)}, {"Paths", String.Join("|", paths)},
            {"AgeId", If(kind <> "CLIMail", "", If(earlier IsNot Nothing AndAlso earlier("AgeId") <> "", earlier("AgeId"), NextId()))},
            {"Seconds", If(q("timerSeconds"), "")}, {"User", Setting("UserName")}, {"Date", XmlConvert.ToString(Now, XmlDateTimeSerializationMode.Local)}})
        Finish(ctx, q, title, "<p>Done on matter " & matter & ":</p><ul><li>" & String.Join("</li><li>", paths.Select(AddressOf Enc)) & "</li></ul>")
    End Sub

    ' Choosing files kept for a matter to attach to a mail; getDMSAttachments answers from the choice.
    Private Sub DmsPage(ByVal ctx As HttpListenerContext, ByVal q As NameValueCollection)
        Dim g As Guid
        If Not Guid.TryParse(q("dGUID"), g) Then
            Reply(ctx, 400, "text/html", Html("Bad request", "<p>The query value dGUID is missing.</p>"))
            Return
        End If
        Dim matter As String = If(IsMatter(q("matter")), q("matter"), q("dosId"))
        If Not IsMatter(matter) Then
            Reply(ctx, 200, "text/html", Html("Attach files", "<p>Choose the matter: add <code>&amp;matter=&lt;matter number&gt;</code> to this address.</p>" & MatterList()))
            Return
        End If
        Dim dir As String = Path.Combine(_state, "matters", matter)
        Dim kept As List(Of String) = If(Directory.Exists(dir), Directory.GetFiles(dir).Select(AddressOf Path.GetFileName).ToList(), New List(Of String))
        Dim chosen As List(Of String) = If(q("files"), "").Split("|"c).Where(Function(f) f <> "").ToList()
        Dim listing As String = "<p>Files of matter " & matter & ": " & Enc(String.Join(", ", kept)) & "</p>"
        If chosen.Count = 0 OrElse chosen.Any(Function(f) Not kept.Contains(f)) Then
            Reply(ctx, 200, "text/html", Html("Attach files", listing & "<p>Choose the files: add <code>&amp;files=name1|name2</code> (names of this matter) to this address.</p>"))
            Return
        End If
        WriteRecord(StatePath("dms", g.ToString("D") & ".xml"), New Dictionary(Of String, String) From {{"Matter", matter}, {"Files", String.Join("|", chosen)}})
        Finish(ctx, q, "Attach files", listing & "<p>Chosen: " & Enc(String.Join(", ", chosen)) & "</p>")
    End Sub

    Private Sub Finish(ByVal ctx As HttpListenerContext, ByVal q As NameValueCollection, ByVal title As String, ByVal body As String)
        If String.Equals(q("redirectToClose"), "true", StringComparison.OrdinalIgnoreCase) Then
            ctx.Response.StatusCode = 302
            ctx.Response.RedirectLocation = BaseUrl & "/contents/tools/iframeEmpty11.aspx"
            ctx.Response.Close()
        Else
            Reply(ctx, 200, "text/html", Html(title, body))
        End If
    End Sub

    Private Shared Function IsMatter(ByVal value As String) As Boolean
        Dim n As Integer
        Return Integer.TryParse(value, n) AndAlso n > 0 AndAlso CStr(n) = value
    End Function

    Private Function MatterList() As String
        Dim dir As String = Path.Combine(_state, "matters")
        Dim names() As String = If(Directory.Exists(dir), Directory.GetDirectories(dir).Select(AddressOf Path.GetFileName).ToArray(), New String() {})
        Return "<p>Matters with files: " & If(names.Length = 0, "none yet", Enc(String.Join(", ", names))) & "</p>"
    End Function

    Private Shared Function Enc(ByVal text As String) As String
        Return WebUtility.HtmlEncode(If(text, ""))
    End Function

    Private Shared Function Html(ByVal title As String, ByVal body As String) As String
        Return "<!DOCTYPE html><html><head><meta charset=""utf-8""><title>" & Enc(title) & "</title></head><body><h1>" & Enc(title) & "</h1>" & body & "</body></html>"
    End Function

End Class
