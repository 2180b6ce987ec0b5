' Working replacement for the web site that the add-in talks to (written from the add-in's callers):
' SOAP 1.1 at /webservices/selriRia.asmx (the operations the add-in calls, in Operations.vb) and the
' pages under /contents/tools/ (Pages.vb), served by an HttpListener on http://127.0.0.1:<port>/.
' Everything it knows is kept in files in the state folder (layout in the README).
' Tests start it in-process: New WebServiceHost(port, stateFolder).Start() ... .Stop().
Imports System.Security.Cryptography
Imports System.Threading

Public Class WebServiceHost

    Public Const ServiceNs As String = "http://ciceroweb.org/"
    Private Const EnvNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const XsiNs As String = "http://www.w3.org/2001/XMLSchema-instance"
    Private Const XsdNs As String = "http://www.w3.org/2001/XMLSchema"

    Private ReadOnly _port As Integer
    Private ReadOnly _state As String
    Private _listener As HttpListener
    Private _thread As Thread

    Public Sub New(ByVal port As Integer, ByVal stateFolder As String)
        _port = port
        _state = Path.GetFullPath(stateFolder)
        Directory.CreateDirectory(_state)
        EnsureSettings()
    End Sub

    Public ReadOnly Property BaseUrl As String
        Get
            Return "http://127.0.0.1:" & _port
        End Get
    End Property

    Public ReadOnly Property StateFolder As String
        Get
            Return _state
        End Get
    End Property

    Public Sub Start()
        _listener = New HttpListener()
        _listener.Prefixes.Add(BaseUrl & "/")
        _listener.Start()
        _thread = New Thread(AddressOf Serve) With {.IsBackground = True}
        _thread.Start(_listener)
    End Sub

    Public Sub [Stop]()
        If _listener Is Nothing Then Return
        Try
            _listener.Stop()
            _listener.Close()
        Catch ex As Exception
        End Try
        _thread.Join(3000)
        _listener = Nothing
    End Sub

    ' One request at a time, so the state files need no locking.
    Private Sub Serve(ByVal listenerObj As Object)
        Dim listener As HttpListener = CType(listenerObj, HttpListener)
        ' Unlike an ASP.NET site, which serves requests in parallel, this loop finishes each
        ' request before it takes the next, so one slow call holds up every later one.
        Do
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Try
                Dim p As String = ctx.Request.Url.AbsolutePath.ToLowerInvariant()
                ' Only a POST reaches the SOAP handler. A GET of the .asmx address gets a plain
                ' 404 here, whereas an ASP.NET web service answers it with its help page, or with
                ' its service description when ?WSDL is added.
                If p = "/webservices/selriria.asmx" AndAlso ctx.Request.HttpMethod = "POST" Then
                    HandleSoap(ctx)
                ElseIf p.StartsWith("/contents/tools/") Then
                    HandlePage(ctx, p.Substring("/contents/tools/".Length))
                Else
                    Reply(ctx, 404, "text/plain", "Not found: " & ctx.Request.Url.AbsolutePath)
                End If
            Catch ex As Exception
                Try
                    Reply(ctx, 500, "text/plain", ex.Message)
                Catch ex2 As Exception
                End Try
            End Try
        Loop
    End Sub

    Private Shared Sub Reply(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal contentType As String, ByVal text As String)
        Dim data() As Byte = New UTF8Encoding(False).GetBytes(text)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = contentType & "; charset=utf-8"
        ctx.Response.ContentLength64 = data.Length
        ctx.Response.OutputStream.Write(data, 0, data.Length)
        ctx.Response.Close()
    End Sub

#Region "SOAP"

    ' A fault the service answers with instead of a result (soap:Client for bad requests and logins).
    Private Class SoapFault
        Inherits Exception
        Public ReadOnly Code As String
        Public Sub New(ByVal code As String, ByVal message As String)
            MyBase.New(message)
            Me.Code = code
        End Sub
    End Class

    ' The wrapped request element of one call; parameters are read by their names in the proxy.
    Private Class Args
        Private ReadOnly _e As XmlElement
        Public Sub New(ByVal e As XmlElement)
            _e = e
        End Sub
        Public Function S(ByVal name As String) As String
            For Each n As XmlNode In _e.ChildNodes
                If n.NodeType = XmlNodeType.Element AndAlso n.LocalName = name Then Return n.InnerText
            Next
            Return Nothing
        End Function
        Public Function I(ByVal name As String) As Integer
            Dim v As String = S(name)
            Return If(String.IsNullOrEmpty(v), 0, XmlConvert.ToInt32(v))
        End Function
        Public Function B(ByVal name As String) As Byte()
            Return Convert.FromBase64String(If(S(name), ""))
        End Function
        Public Function G(ByVal name As String) As String
            Return New Guid(S(name)).ToString("D")
        End Function
        Public Function D(ByVal name As String) As Date
            Return XmlConvert.ToDateTime(S(name), XmlDateTimeSerializationMode.Local)
        End Function
        Public Function Bool(ByVal name As String) As Boolean
            Dim v As String = S(name)
            Return Not String.IsNullOrEmpty(v) AndAlso XmlConvert.ToBoolean(v)
        End Function
    End Class

    Private Sub HandleSoap(ByVal ctx As HttpListenerContext)
        Dim op As String = ""
        Dim result As Object
        Try
            Dim doc As New XmlDocument()
            doc.Load(ctx.Request.InputStream)
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("soap", EnvNs)
            ' Only the SOAP 1.1 envelope namespace is matched, so a SOAP 1.2 request ends in the
            ' "No SOAP 1.1 body" fault here, although an ASP.NET web service accepts SOAP 1.2 by
            ' default.
            Dim call_ As XmlElement = TryCast(doc.SelectSingleNode("/soap:Envelope/soap:Body/*", ns), XmlElement)
            If call_ Is Nothing Then Throw New SoapFault("soap:Client", "No SOAP 1.1 body")
            op = call_.LocalName
            If call_.NamespaceURI <> ServiceNs Then Throw New SoapFault("soap:Client", "Element " & op & " is not in namespace " & ServiceNs)
            Dim action As String = ctx.Request.Headers("SOAPAction")
            If action IsNot Nothing AndAlso action.Trim(""""c) <> "" AndAlso action.Trim(""""c) <> ServiceNs & op Then
                Throw New SoapFault("soap:Client", "SOAPAction " & action & " does not match " & op)
            End If
            result = Invoke(op, New Args(call_))
        Catch ex As Exception
            Dim code As String = If(TypeOf ex Is SoapFault, CType(ex, SoapFault).Code, If(TypeOf ex Is XmlException OrElse TypeOf ex Is FormatException, "soap:Client", "soap:Server"))
            WriteEnvelope(ctx, 500, Sub(w)
                                        w.WriteStartElement("soap", "Fault", EnvNs)
                                        w.WriteElementString("faultcode", code)
                                        w.WriteElementString("faultstring", ex.Message)
                                        w.WriteEndElement()
                                    End Sub)
            Return
        End Try
        WriteEnvelope(ctx, 200, Sub(w)
                                    w.WriteStartElement(op & "Response", ServiceNs)
                                    If result IsNot Nothing Then
                                        w.WriteStartElement(op & "Result", ServiceNs)
                                        If TypeOf result Is DataSet Then
                                            ' Schema then diffgram: the form a .NET proxy reads a DataSet from.
                                            CType(result, DataSet).AcceptChanges()
                                            CType(result, DataSet).WriteXmlSchema(w)
                                            CType(result, DataSet).WriteXml(w, XmlWriteMode.DiffGram)
                                        ElseIf TypeOf result Is Byte() Then
                                            ' An Object result: the type attribute makes the proxy return a Byte().
                                            w.WriteAttributeString("xsi", "type", XsiNs, "xsd:base64Binary")
                                            Dim data() As Byte = CType(result, Byte())
                                            w.WriteBase64(data, 0, data.Length)
                                        Else
                                            w.WriteString(CStr(result))
                                        End If
                                        w.WriteEndElement()
                                    End If
                                    w.WriteEndElement()
                                End Sub)
    End Sub

    Private Shared Sub WriteEnvelope(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal writeBody As Action(Of XmlWriter))
        Dim sb As New StringBuilder()
        Using w As XmlWriter = XmlWriter.Create(New StringWriter(sb), New XmlWriterSettings With {.OmitXmlDeclaration = True})
            w.WriteStartElement("soap", "Envelope", EnvNs)
            w.WriteAttributeString("xmlns", "xsi", Nothing, XsiNs)
            w.WriteAttributeString("xmlns", "xsd", Nothing, XsdNs)
            w.WriteStartElement("soap", "Body", EnvNs)
            writeBody(w)
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        Reply(ctx, status, "text/xml", "<?xml version=""1.0"" encoding=""utf-8""?>" & sb.ToString())
    End Sub

#End Region

#Region "State files"

    ' The replacement's own settings, key|value per line like the add-in's settings file.
    Private ReadOnly Property SettingsFile As String
        Get
            Return Path.Combine(_state, "settings.txt")
        End Get
    End Property

    Private Sub EnsureSettings()
        If File.Exists(SettingsFile) Then Return
        File.WriteAllLines(SettingsFile, {
            "# Settings of the web-service replacement, key|value per line. A call is accepted when its",
            "# webserviceKey, userName and userPassword equal these values exactly (as they arrive).",
            "WebServiceKey|test-key",
            "UserName|testuser",
            "Password|testpass",
            "# The user's tag, shown as the holder of the user's locks",
            "UserTag|TU",
            "# Answer of getElbeTroVersion and getCICExchangeAddress",
            "Version|1.0.0.0",
            "ExchangeAddress|testuser@example.test",
            "# The file server in the stored paths answered (\\<FileServer>\matters\<matter>\<file>); by",
            "# default a name no ping reaches, so the add-in works on a local copy of a stored file",
            "FileServer|fileserver.invalid"})
    End Sub

    Private Function Setting(ByVal key As String) As String
        For Each line As String In File.ReadAllLines(SettingsFile)
            Dim i As Integer = line.IndexOf("|"c)
            If i > 0 AndAlso Not line.StartsWith("#") AndAlso line.Substring(0, i).Trim().ToLowerInvariant() = key.ToLowerInvariant() Then Return line.Substring(i + 1)
        Next
        Return ""
    End Function

    ' A stored file as the file server holds it: \\<FileServer>\matters\<matter>\<file> (fileserver.invalid
    ' when settings.txt names none). LocalPath maps such a path, as the add-in sends it back, to matters/.
    Private Function ServerPath(ByVal matter As String, ByVal fileName As String) As String
        Return "\\" & If(Setting("FileServer") = "", "fileserver.invalid", Setting("FileServer")) & "\matters\" & matter & "\" & fileName
    End Function

    Private Function LocalPath(ByVal received As String) As String
        Dim prefix As String = ServerPath("", "").TrimEnd("\"c) & "\"
        If Not If(received, "").StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then Return received
        Return Path.Combine(_state, "matters", received.Substring(prefix.Length).Replace("\"c, Path.DirectorySeparatorChar))
    End Function

    Private Function StatePath(ByVal ParamArray parts() As String) As String
        Dim p As String = Path.Combine(_state, Path.Combine(parts))
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        Return p
    End Function

    ' One record per item: <item><Key>value</Key>...</item>.
    Private Shared Function ReadRecord(ByVal file_ As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        If Not File.Exists(file_) Then Return Nothing
        Dim doc As New XmlDocument()
        doc.Load(file_)
        For Each n As XmlNode In doc.DocumentElement.ChildNodes
            If n.NodeType = XmlNodeType.Element Then d(n.LocalName) = n.InnerText
        Next
        Return d
    End Function

    Private Shared Sub WriteRecord(ByVal file_ As String, ByVal d As Dictionary(Of String, String))
        Using w As XmlWriter = XmlWriter.Create(file_, New XmlWriterSettings With {.Indent = True})
            w.WriteStartElement("item")
            For Each kv As KeyValuePair(Of String, String) In d
                w.WriteElementString(kv.Key, If(kv.Value, ""))
            Next
            w.WriteEndElement()
        End Using
    End Sub

    Private Function Records(ByVal folder As String) As List(Of Dictionary(Of String, String))
        Dim list As New List(Of Dictionary(Of String, String))
        Dim dir As String = Path.Combine(_state, folder)
        If Directory.Exists(dir) Then
            For Each f As String In Directory.GetFiles(dir, "*.xml")
                list.Add(ReadRecord(f))
            Next
        End If
        Return list
    End Function

    ' Ids of uploaded items and of mail bookings come from one counter.
    Private Function NextId() As String
        Dim f As String = StatePath("lastid.txt")
        Dim n As Integer = If(File.Exists(f), CInt(File.ReadAllText(f).Trim()), 0) + 1
        File.WriteAllText(f, CStr(n))
        Return CStr(n)
    End Function

    ' A file name for a free-text key (a path, an Exchange id).
    Private Shared Function KeyName(ByVal text As String) As String
        Using sha As SHA1 = SHA1.Create()
            Return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(text))).Replace("-", "").ToLowerInvariant()
        End Using
    End Function

    Private Sub Log(ByVal matter As String, ByVal fileName As String, ByVal action As String)
        File.AppendAllText(StatePath("tasklog.txt"), String.Join(vbTab, {XmlConvert.ToString(Now, XmlDateTimeSerializationMode.Local), Setting("UserName"), matter, fileName, action}) & vbLf)
    End Sub

#End Region

End Class
