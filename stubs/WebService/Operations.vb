' The SOAP operations of the web-service replacement (part of WebServiceHost): only those the add-in
' calls, working on the state folder. Results take the forms the add-in's callers parse.
Partial Public Class WebServiceHost

    Private Function Invoke(ByVal op As String, ByVal a As Args) As Object
        If op = "getElbeTroVersion" Then Return Setting("Version")
        Dim loggedIn As Boolean = a.S("webserviceKey") = Setting("WebServiceKey") AndAlso a.S("userName") = Setting("UserName") AndAlso a.S("userPassword") = Setting("Password")
        If op = "checkLogin" Then Return If(loggedIn, "OK", "NOK|Login failed: unknown web-service key, user name or password")
        If Not loggedIn Then
            Select Case op
                Case "getLocks", "getDocumentMetaData", "getDMSAttachment", "getElbeTroTaskLog"
                    Throw New SoapFault("soap:Client", "Login failed")
            End Select
            Return "NOK|Login failed"
        End If
        Select Case op
            Case "saveElbeTro", "saveCLIExcel", "saveCLIMail"
                Return SaveItem(op.Substring(4), a.B("CLIFile"))
            Case "updateElbeTro", "updateCLIExcel", "updateCLIMail"
                Return UpdateItem(op.Substring(6), a.B("CLIFile"), a.S("savePath"))
            Case "removeElbeTro", "removeCLIExcel", "removeCLIMail"
                Return RemoveItem(op.Substring(6), a.S("fileId"))
            Case "getElbeTroBookedOnMatter", "getElbeTroBookedOnMatterV2", "getCLIExcelBookedOnMatter", "getCLIExcelBookedOnMatterV2"
                Return BookedOnMatter(op.Substring(3, op.IndexOf("BookedOnMatter") - 3), a.G("msgGUID"))
            Case "getCLIMailBookedOnMatter"
                Dim b As Dictionary(Of String, String) = ReadRecord(Path.Combine(_state, "bookings", a.G("msgGUID") & ".xml"))
                If b Is Nothing OrElse b("Kind") <> "CLIMail" Then Return "NOK|Not booked"
                Return "OK|" & b("AgeId")
            Case "getCLIMailMatterIdByTag"
                For Each b As Dictionary(Of String, String) In Records("bookings")
                    If b("Kind") = "CLIMail" AndAlso b("AgeId") = a.S("dosTag") Then Return b("Matter")
                Next
                Return "0"
            Case "setLock"
                Return SetLock(a.S("docPath"))
            Case "removeLocks"
                For Each f As String In LockFiles(a.S("docPath"))
                    File.Delete(f)
                Next
                Return "OK"
            Case "getLocks"
                Dim t As DataTable = NewTable("lock_path", "per_tag", "lock_date")
                For Each f As String In LockFiles(a.S("docPath"))
                    Dim l As Dictionary(Of String, String) = ReadRecord(f)
                    t.Rows.Add(l("Path"), l("Tag"), XmlConvert.ToDateTime(l("Date"), XmlDateTimeSerializationMode.Local))
                Next
                Return t.DataSet
            Case "getDocumentMetaData"
                Return DocumentMetaData(a.S("docPath"))
            Case "getDMSAttachments"
                Dim c As Dictionary(Of String, String) = ReadRecord(Path.Combine(_state, "dms", a.G("msgGUID") & ".xml"))
                If c Is Nothing Then Return "NOK|No files chosen"
                Return "OK|" & c("Files").Replace("|", vbLf)
            Case "getDMSAttachment"
                Dim c As Dictionary(Of String, String) = ReadRecord(Path.Combine(_state, "dms", a.G("msgGUID") & ".xml"))
                Dim name As String = a.S("strFile")
                If c Is Nothing OrElse Array.IndexOf(c("Files").Split("|"c), name) < 0 Then Throw New SoapFault("soap:Client", "File not chosen: " & name)
                Return File.ReadAllBytes(Path.Combine(_state, "matters", c("Matter"), name))
            Case "getCICExchangeAddress"
                Return Setting("ExchangeAddress")
            Case "exchangeGetItemIDByEntryID"
                Return ExchangeId(a.S("itemMailBox"), a.S("itemId"))
            Case "updateAgendaByExchangeIdV2", "updateAgendaByExchangeIdV4"
                Return UpdateAgenda(a, op.EndsWith("V4"))
            Case "getElbeTroTaskLog"
                Return TaskLog(a.I("type"))
        End Select
        Throw New SoapFault("soap:Client", "Operation not served by this replacement: " & op)
    End Function

    Private Shared Function Extension(ByVal kind As String) As String
        Return If(kind = "CLIExcel", ".xlsx", If(kind = "CLIMail", ".msg", ".docx"))
    End Function

    Private Shared Function NewTable(ByVal ParamArray columns() As String) As DataTable
        Dim ds As New DataSet("NewDataSet")
        Dim t As DataTable = ds.Tables.Add("Table")
        For Each c As String In columns
            t.Columns.Add(c, If(c.EndsWith("_date") OrElse c = "Datum", GetType(Date), GetType(String)))
        Next
        Return t
    End Function

#Region "Uploaded items (documents, workbooks, mails)"

    Private Function SaveItem(ByVal kind As String, ByVal data() As Byte) As String
        If data.Length = 0 Then Return "NOK|Empty file"
        Dim id As String = NextId()
        File.WriteAllBytes(StatePath(kind, id & ".bin"), data)
        WriteRecord(StatePath(kind, id & ".xml"), New Dictionary(Of String, String) From {
            {"Id", id}, {"Kind", kind}, {"User", Setting("UserName")}, {"Date", XmlConvert.ToString(Now, XmlDateTimeSerializationMode.Local)}, {"Matter", ""}, {"StoredPath", ""}})
        Return "OK|" & id
    End Function

    ' savePath is what the add-in kept of a booking: the stored path, the item id, or for a mail the
    ' booking's id (the #tag# in its subject).
    Private Function UpdateItem(ByVal kind As String, ByVal data() As Byte, ByVal savePath As String) As String
        Dim key As String = If(savePath, "").Trim()
        Dim mailTags As New List(Of String)
        If kind = "CLIMail" Then
            For Each b As Dictionary(Of String, String) In Records("bookings")
                If b("Kind") = kind AndAlso b("AgeId") = key Then mailTags.AddRange(b("FileIds").Split("|"c))
            Next
        End If
        Dim done As Integer = 0
        For Each r As Dictionary(Of String, String) In Records(kind)
            If key <> "" AndAlso (r("Id") = key OrElse String.Equals(r("StoredPath"), key, StringComparison.OrdinalIgnoreCase) OrElse mailTags.Contains(r("Id"))) Then
                File.WriteAllBytes(Path.Combine(_state, kind, r("Id") & ".bin"), data)
                If r("StoredPath") <> "" Then File.WriteAllBytes(LocalPath(r("StoredPath")), data)
                Log(r("Matter"), Path.GetFileName(LocalPath(r("StoredPath"))), "update")
                done += 1
            End If
        Next
        Return If(done > 0, "OK", "NOK|Unknown document: " & savePath)
    End Function

    Private Function RemoveItem(ByVal kind As String, ByVal fileId As String) As String
        Dim rec As String = Path.Combine(_state, kind, fileId & ".xml")
        If String.IsNullOrEmpty(fileId) OrElse fileId.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse Not File.Exists(rec) Then Return "NOK|Unknown file id: " & fileId
        Dim r As Dictionary(Of String, String) = ReadRecord(rec)
        File.Delete(rec)
        File.Delete(Path.Combine(_state, kind, fileId & ".bin"))
        Log(r("Matter"), fileId & Extension(kind), "remove")
        Return "OK"
    End Function

    ' V1 and V2 alike: "OK_<stored path>", the form given in the add-in's comments. V2 has no
    ' "|<matter>|<path>|<save path>" fields, so the add-in reads it as V1 and names its local working
    ' copy after the stored file (from V2's fields it would put it in a folder it never creates).
    Private Function BookedOnMatter(ByVal kind As String, ByVal guid As String) As String
        Dim b As Dictionary(Of String, String) = ReadRecord(Path.Combine(_state, "bookings", guid & ".xml"))
        If b Is Nothing OrElse b("Kind") <> kind Then Return "NOK|Not booked"
        Return "OK_" & b("Paths").Split("|"c)(0)
    End Function

    ' One row (dos_id, save_path) for the stored item at docPath, matched on the path or its file name.
    Private Function DocumentMetaData(ByVal docPath As String) As DataSet
        Dim t As DataTable = NewTable("dos_id", "save_path")
        Dim name As String = If(docPath, "").Substring(If(docPath, "").LastIndexOfAny({"/"c, "\"c}) + 1)
        For Each kind As String In {"ElbeTro", "CLIExcel", "CLIMail"}
            For Each r As Dictionary(Of String, String) In Records(kind)
                If r("StoredPath") <> "" AndAlso t.Rows.Count = 0 AndAlso (String.Equals(r("StoredPath"), docPath, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(Path.GetFileName(LocalPath(r("StoredPath"))), name, StringComparison.OrdinalIgnoreCase)) Then
                    t.Rows.Add(r("Matter"), r("StoredPath"))
                End If
            Next
        Next
        Return t.DataSet
    End Function

#End Region

#Region "Locks"

    Private Function LockFiles(ByVal docPath As String) As String()
        Dim dir As String = Path.Combine(_state, "locks")
        If Not Directory.Exists(dir) Then Return New String() {}
        Return Directory.GetFiles(dir, KeyName(If(LocalPath(docPath), "").ToLowerInvariant()) & "_*.xml")
    End Function

    ' A lock per path and user tag; a path locked by another tag stays theirs.
    Private Function SetLock(ByVal docPath As String) As String
        If String.IsNullOrEmpty(docPath) Then Return "NOK|No path"
        Dim tag As String = Setting("UserTag")
        For Each f As String In LockFiles(docPath)
            Dim l As Dictionary(Of String, String) = ReadRecord(f)
            If l("Tag") <> tag Then Return "NOK|Locked by " & l("Tag")
        Next
        WriteRecord(StatePath("locks", KeyName(LocalPath(docPath).ToLowerInvariant()) & "_" & KeyName(tag) & ".xml"), New Dictionary(Of String, String) From {
            {"Path", docPath}, {"Tag", tag}, {"Date", XmlConvert.ToString(Now, XmlDateTimeSerializationMode.Local)}})
        Return "OK"
    End Function

#End Region

#Region "Agenda (kept by Exchange id)"

    ' The Exchange id of a mailbox item, known by its entry id; a new one is given on first sight.
    Private Function ExchangeId(ByVal mailbox As String, ByVal entryId As String) As String
        If String.IsNullOrEmpty(entryId) Then Return ""
        Dim f As String = StatePath("exchangeids", KeyName(If(mailbox, "").ToLowerInvariant() & "|" & entryId) & ".xml")
        Dim r As Dictionary(Of String, String) = ReadRecord(f)
        If r IsNot Nothing Then Return r("ExchangeId")
        Dim id As String = Guid.NewGuid().ToString("N")
        WriteRecord(f, New Dictionary(Of String, String) From {{"Mailbox", mailbox}, {"EntryId", entryId}, {"ExchangeId", id}})
        Return id
    End Function

    ' Creates or updates the agenda item; answers "<agenda id>|yyyyMMdd|HHmmss|<hours>.<minutes>".
    Private Function UpdateAgenda(ByVal a As Args, ByVal v4 As Boolean) As String
        Dim exId As String = a.S("exchangeId")
        If String.IsNullOrEmpty(exId) Then Return "NOK|No Exchange id"
        Dim f As String = StatePath("agenda", KeyName(exId) & ".xml")
        Dim r As Dictionary(Of String, String) = If(ReadRecord(f), New Dictionary(Of String, String) From {{"ExchangeId", exId}, {"AgeId", NextId()}})
        Dim startDate As Date = a.D("startDate"), endDate As Date = a.D("endDate")
        r("Start") = XmlConvert.ToString(startDate, XmlDateTimeSerializationMode.Unspecified)
        r("End") = XmlConvert.ToString(endDate, XmlDateTimeSerializationMode.Unspecified)
        r("ItemType") = CStr(a.I("itemType"))
        r("Status") = CStr(a.I("taskStatus"))
        r("Prio") = CStr(a.I("taskPrio"))
        r("Location") = a.S("location")
        If v4 Then
            r("Body") = a.S("body")
            r("IsTeams") = CStr(a.Bool("isTeams"))
        End If
        r("User") = Setting("UserName")
        WriteRecord(f, r)
        Dim minutes As Integer = CInt(Math.Max(0, (endDate - startDate).TotalMinutes))
        Return r("AgeId") & "|" & startDate.ToString("yyyyMMdd") & "|" & CStr(CInt(startDate.ToString("HHmmss"))) & "|" & (minutes \ 60) & "." & (minutes Mod 60).ToString("00")
    End Function

#End Region

    ' Type 1: the caller's own entries; any other type: everyone's. Newest first.
    Private Function TaskLog(ByVal type As Integer) As DataSet
        Dim t As DataTable = NewTable("Datum", "Dossier", "Bestandsnaam", "Action")
        Dim f As String = Path.Combine(_state, "tasklog.txt")
        If File.Exists(f) Then
            Dim lines() As String = File.ReadAllLines(f)
            Array.Reverse(lines)
            For Each line As String In lines
                Dim p() As String = line.Split(CChar(vbTab))
                If p.Length = 5 AndAlso (type <> 1 OrElse p(1) = Setting("UserName")) Then t.Rows.Add(XmlConvert.ToDateTime(p(0), XmlDateTimeSerializationMode.Local), p(2), p(3), p(4))
            Next
        End If
        Return t.DataSet
    End Function

End Class
