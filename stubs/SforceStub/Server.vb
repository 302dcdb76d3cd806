' Stand-in for the Salesforce partner SOAP service (API 3.0), which cannot be reached from here.
' It listens on 127.0.0.1 at the port given on its command line and answers the calls that the
' program's Sforce30 client makes (login, search, query, queryMore, retrieve, describeSObject,
' create, update, delete) on records held in memory, seeded from data.xml beside it. It also
' answers /secur/frontdoor.jsp with a page showing a record. One line per call goes to stdout.
' Usage: SforceStub.exe PORT [DATAFILE]
Public Module Server

    Private Const partnerNs As String = "urn:partner.soap.sforce.com"

    Public Class Record
        Public Type As String
        Public ReadOnly Fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    End Class

    Private Class Cursor
        Public Records As List(Of Record)
        Public FieldNames As String()
        Public BatchSize As Integer
        Public Total As Integer
    End Class

    Public Class Fault
        Inherits Exception
        Public ReadOnly Code As String

        Public Sub New(ByVal code As String, ByVal message As String)
            MyBase.New(message)
            Me.Code = code
        End Sub
    End Class

    Private ReadOnly objects As New Dictionary(Of String, XmlElement)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly users As New List(Of XmlElement)
    Public ReadOnly Records As New List(Of Record)
    ''' <summary>
    ''' Sessions are kept until the process ends and nothing here expires them, unlike the service,
    ''' which ends a session after a period without calls.
    ''' </summary>
    Private ReadOnly sessions As New HashSet(Of String)
    Private ReadOnly cursors As New Dictionary(Of String, Cursor)
    Private nextId As Integer = 1000

    Public Sub Main(ByVal args() As String)
        Start(CInt(args(0)), If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.xml")))
        Console.WriteLine("listening on http://127.0.0.1:" & args(0) & "/services/Soap/u/3.0")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Loads the data file and starts answering requests, one at a time.
    ''' </summary>
    Public Function Start(ByVal port As Integer, ByVal dataFile As String) As HttpListener
        Dim data As New XmlDocument
        data.Load(dataFile)
        For Each el As XmlElement In data.DocumentElement.ChildNodes.OfType(Of XmlElement)()
            If el.Name = "user" Then
                users.Add(el)
            ElseIf el.Name = "object" Then
                objects(el.GetAttribute("name")) = el
            Else
                Dim rec As New Record With {.Type = el.Name}
                For Each a As XmlAttribute In el.Attributes
                    rec.Fields(a.Name) = a.Value
                Next
                Records.Add(rec)
            End If
        Next
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        listener.BeginGetContext(AddressOf Accept, listener)
        Return listener
    End Function

    Private Sub Accept(ByVal result As IAsyncResult)
        Dim listener As HttpListener = CType(result.AsyncState, HttpListener)
        Dim ctx As HttpListenerContext = listener.EndGetContext(result)
        listener.BeginGetContext(AddressOf Accept, listener)
        SyncLock Records
            Try
                Handle(ctx)
            Catch ex As Exception
                Console.WriteLine("error " & ex.Message)
            End Try
        End SyncLock
    End Sub

    Private Sub Handle(ByVal ctx As HttpListenerContext)
        Dim req As HttpListenerRequest = ctx.Request
        Dim zip As Boolean = ("" & req.Headers("Accept-Encoding")).Contains("gzip")
        If req.HttpMethod = "GET" AndAlso req.Url.AbsolutePath = "/secur/frontdoor.jsp" Then
            Console.WriteLine("frontdoor " & req.Url.Query)
            Reply(ctx, 200, "text/html", FrontDoor(req.QueryString("sid"), req.QueryString("retURL")), False)
            Return
        End If
        Dim body As Stream = req.InputStream
        If req.Headers("Content-Encoding") = "gzip" Then body = New Compression.GZipStream(body, Compression.CompressionMode.Decompress)
        Dim doc As New XmlDocument
        doc.Load(body)
        Dim op As XmlElement = doc.GetElementsByTagName("Body", "http://schemas.xmlsoap.org/soap/envelope/")(0).ChildNodes.OfType(Of XmlElement)().First()
        Dim xml As String
        Dim status As Integer = 200
        Try
            If Not req.Url.AbsolutePath.StartsWith("/services/Soap/u/3.0") Then Throw New Fault("INVALID_OPERATION", "No service at " & req.Url.AbsolutePath)
            If op.LocalName <> "login" AndAlso Not sessions.Contains(ChildText(doc.DocumentElement, "sessionId")) Then
                Throw New Fault("INVALID_SESSION_ID", "Invalid Session ID found in SessionHeader")
            End If
            xml = "<" & op.LocalName & "Response xmlns=""" & partnerNs & """>" & Dispatch(op, doc.DocumentElement, req) & "</" & op.LocalName & "Response>"
        Catch f As Fault
            Console.WriteLine("fault " & f.Code & ": " & f.Message)
            status = 500
            xml = "<soapenv:Fault xmlns:sf=""urn:fault.partner.soap.sforce.com""><faultcode>sf:" & f.Code & "</faultcode><faultstring>" & Esc(f.Code & ": " & f.Message) & "</faultstring><detail><sf:exceptionCode>" & f.Code & "</sf:exceptionCode></detail></soapenv:Fault>"
        End Try
        Reply(ctx, status, "text/xml; charset=utf-8", "<?xml version=""1.0"" encoding=""UTF-8""?><soapenv:Envelope xmlns:soapenv=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:sf=""urn:sobject.partner.soap.sforce.com""><soapenv:Body>" & xml & "</soapenv:Body></soapenv:Envelope>", zip)
    End Sub

    Private Sub Reply(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal contentType As String, ByVal content As String, ByVal zip As Boolean)
        Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(content)
        If zip Then
            Dim packed As New MemoryStream
            Using gz As New Compression.GZipStream(packed, Compression.CompressionMode.Compress)
                gz.Write(bytes, 0, bytes.Length)
            End Using
            bytes = packed.ToArray()
            ctx.Response.AddHeader("Content-Encoding", "gzip")
        End If
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    Private Function Dispatch(ByVal op As XmlElement, ByVal envelope As XmlElement, ByVal req As HttpListenerRequest) As String
        Console.WriteLine(op.LocalName & " " & String.Join(" ", op.ChildNodes.OfType(Of XmlElement)().Where(Function(e) e.LocalName <> "sObjects").Select(Function(e) e.InnerText).Take(1)))
        Select Case op.LocalName
            Case "login"
                Dim user As XmlElement = users.FirstOrDefault(Function(u) u.GetAttribute("username") = ChildText(op, "username") AndAlso u.GetAttribute("password") = ChildText(op, "password"))
                If user Is Nothing Then Throw New Fault("INVALID_LOGIN", "Invalid username or password or locked out.")
                Dim session As String = Guid.NewGuid().ToString("N")
                sessions.Add(session)
                Return "<result><passwordExpired>false</passwordExpired><serverUrl>http://" & req.Url.Authority & "/services/Soap/u/3.0/" & "</serverUrl><sessionId>" & session & "</sessionId><userId>" & user.GetAttribute("id") & "</userId></result>"
            Case "search"
                Return Search(ChildText(op, "searchString"))
            Case "query"
                Dim batch As String = ChildText(envelope, "batchSize")
                ' A batchSize is used exactly as given, even below 200 records, while the service
                ' treats it as a request and may answer with batches of another size.
                Return Query(ChildText(op, "queryString"), If(batch = "", 500, CInt(batch)))
            Case "queryMore"
                Dim locator As String = ChildText(op, "queryLocator")
                If Not cursors.ContainsKey(locator) Then Throw New Fault("INVALID_QUERY_LOCATOR", "Unknown query locator")
                Return Page(cursors(locator), locator)
            Case "retrieve"
                Dim def As XmlElement = Definition(ChildText(op, "sObjectType"))
                Dim names() As String = ChildText(op, "fieldList").Split(","c).Select(Function(f) f.Trim()).ToArray()
                Dim sb As New Text.StringBuilder
                For Each id As XmlElement In op.GetElementsByTagName("ids", partnerNs)
                    Dim rec As Record = Find(def.GetAttribute("name"), id.InnerText)
                    sb.Append(If(rec Is Nothing, "<result xsi:nil=""true""/>", RecordXml("result", rec, names)))
                Next
                Return sb.ToString()
            Case "describeSObject"
                Dim def As XmlElement = Definition(ChildText(op, "sObjectType"))
                Dim sb As New Text.StringBuilder("<result>")
                For Each f As XmlElement In def.ChildNodes.OfType(Of XmlElement)()
                    ' Here label repeats the API name, while the service answers a readable label
                    ' that can differ from the name; only name, soapType and type are given, far
                    ' fewer properties than the service describes.
                    sb.Append("<fields><label>" & f.GetAttribute("name") & "</label><name>" & f.GetAttribute("name") & "</name><soapType>" & f.GetAttribute("soapType") & "</soapType><type>" & f.GetAttribute("type") & "</type></fields>")
                Next
                Return sb.Append("<label>" & def.GetAttribute("name") & "</label><name>" & def.GetAttribute("name") & "</name></result>").ToString()
            Case "create", "update"
                Dim sb As New Text.StringBuilder
                If op.GetElementsByTagName("sObjects", partnerNs).Count > 200 Then Throw New Fault("EXCEEDED_ID_LIMIT", "At most 200 records can be sent in one call")
                For Each obj As XmlElement In op.GetElementsByTagName("sObjects", partnerNs)
                    sb.Append(Save(obj, op.LocalName = "create"))
                Next
                Return sb.ToString()
            Case "delete"
                Dim sb As New Text.StringBuilder
                For Each id As XmlElement In op.GetElementsByTagName("ids", partnerNs)
                    Dim rec As Record = Records.FirstOrDefault(Function(r) r.Fields("Id") = id.InnerText)
                    If rec Is Nothing Then
                        sb.Append(ErrorResult("INVALID_ID_FIELD", "No record with id " & id.InnerText))
                    Else
                        Records.Remove(rec)
                        sb.Append("<result><id>" & rec.Fields("Id") & "</id><success>true</success></result>")
                    End If
                Next
                Return sb.ToString()
        End Select
        Throw New Fault("INVALID_OPERATION", "Unknown call " & op.LocalName)
    End Function

    ''' <summary>
    ''' FIND {term} RETURNING object(fields),...: every record of a listed object one of whose
    ''' string fields contains the term, ignoring case.
    ''' </summary>
    Private Function Search(ByVal sosl As String) As String
        Dim m As Match = Regex.Match(sosl, "^\s*FIND\s*\{((?:\\.|[^\\}])*)\}\s*RETURNING\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If Not m.Success Then Throw New Fault("MALFORMED_SEARCH", "Cannot parse " & sosl)
        Dim term As String = m.Groups(1).Value
        If term.Length >= 2 AndAlso term.StartsWith("""") AndAlso term.EndsWith("""") Then term = term.Substring(1, term.Length - 2)
        term = Regex.Replace(term, "\\(.)", "$1")
        If term.Trim() = "" Then Throw New Fault("MALFORMED_SEARCH", "The search term is empty")
        Dim sb As New Text.StringBuilder("<result>")
        For Each part As Match In Regex.Matches(m.Groups(2).Value, "(\w+)\s*\(([^)]*)\)")
            Dim def As XmlElement = Definition(part.Groups(1).Value)
            Dim textFields = def.ChildNodes.OfType(Of XmlElement)().Where(Function(f) f.GetAttribute("soapType") = "xsd:string").Select(Function(f) f.GetAttribute("name")).ToList()
            Dim names() As String = part.Groups(2).Value.Split(","c).Select(Function(f) f.Trim()).ToArray()
            For Each rec As Record In Records.Where(Function(r) r.Type = def.GetAttribute("name")).ToList()
                ' Here a term matches anywhere inside a field's text, whereas the service matches
                ' search terms as whole words, with * and ? as wildcards.
                If textFields.Any(Function(f) rec.Fields.ContainsKey(f) AndAlso rec.Fields(f).IndexOf(term, StringComparison.OrdinalIgnoreCase) >= 0) Then
                    sb.Append("<searchRecords>" & RecordXml("record", rec, names) & "</searchRecords>")
                End If
            Next
        Next
        Return sb.Append("</result>").ToString()
    End Function

    ''' <summary>
    ''' SELECT f1, f2 FROM Object [WHERE field = value], the value quoted with \' and \\ escapes
    ''' or bare (number, boolean, date). Answers the first page of batchSize records.
    ''' </summary>
    Private Function Query(ByVal soql As String, ByVal batchSize As Integer) As String
        ' Only a single WHERE field = value test is understood; AND, LIKE, ORDER BY or LIMIT makes
        ' the query fail as MALFORMED_QUERY, where the service accepts them.
        Dim m As Match = Regex.Match(soql, "^\s*SELECT\s+(.+?)\s+FROM\s+(\w+)(?:\s+WHERE\s+(\w+)\s*=\s*('(?:\\.|[^\\'])*'|[^\s']+))?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If Not m.Success Then Throw New Fault("MALFORMED_QUERY", "Cannot parse " & soql)
        Dim def As XmlElement = Definition(m.Groups(2).Value)
        Dim matches As List(Of Record) = Records.Where(Function(r) r.Type = def.GetAttribute("name")).ToList()
        If m.Groups(3).Success Then
            Dim field As String = m.Groups(3).Value
            Dim value As String = m.Groups(4).Value
            Dim quoted As Boolean = value.StartsWith("'")
            If quoted Then value = Regex.Replace(value.Substring(1, value.Length - 2), "\\(.)", "$1")
            matches = matches.Where(Function(r) r.Fields.ContainsKey(field) AndAlso SameValue(r.Fields(field), value, quoted)).ToList()
        End If
        Dim cursor As New Cursor With {.Records = matches, .FieldNames = m.Groups(1).Value.Split(","c).Select(Function(f) f.Trim()).ToArray(), .BatchSize = batchSize, .Total = matches.Count}
        Return Page(cursor, Nothing)
    End Function

    Private Function SameValue(ByVal stored As String, ByVal value As String, ByVal quoted As Boolean) As Boolean
        Dim a, b As Double
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        If Not quoted AndAlso Double.TryParse(stored, Globalization.NumberStyles.Float, inv, a) AndAlso Double.TryParse(value, Globalization.NumberStyles.Float, inv, b) Then Return a = b
        Return String.Equals(stored, value, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The cursor's next page; a new locator continues it while records remain.
    ''' </summary>
    Private Function Page(ByVal cursor As Cursor, ByVal locator As String) As String
        Dim take As List(Of Record) = cursor.Records.Take(cursor.BatchSize).ToList()
        cursor.Records = cursor.Records.Skip(take.Count).ToList()
        If locator IsNot Nothing Then cursors.Remove(locator)
        Dim done As Boolean = (cursor.Records.Count = 0)
        Dim sb As New Text.StringBuilder("<result><done>" & done.ToString().ToLower() & "</done>")
        If done Then
            sb.Append("<queryLocator xsi:nil=""true""/>")
        Else
            locator = Guid.NewGuid().ToString("N")
            cursors(locator) = cursor
            sb.Append("<queryLocator>" & locator & "</queryLocator>")
        End If
        For Each rec As Record In take
            sb.Append(RecordXml("records", rec, cursor.FieldNames))
        Next
        Return sb.Append("<size>" & cursor.Total & "</size></result>").ToString()
    End Function

    ''' <summary>
    ''' Creates a record, or updates the one with the sObject's Id: its fields are set and its
    ''' fieldsToNull are emptied.
    ''' </summary>
    Private Function Save(ByVal obj As XmlElement, ByVal create As Boolean) As String
        Dim type As String = ChildText(obj, "type")
        If Not objects.ContainsKey(type) Then Return ErrorResult("INVALID_TYPE", "sObject type '" & type & "' is not supported.")
        Dim def As XmlElement = objects(type)
        Dim rec As Record
        If create Then
            rec = New Record With {.Type = def.GetAttribute("name")}
        Else
            rec = Find(def.GetAttribute("name"), ChildText(obj, "Id"))
            If rec Is Nothing Then Return ErrorResult("INVALID_ID_FIELD", "No " & type & " with id " & ChildText(obj, "Id"))
        End If
        Dim values As New Dictionary(Of String, String)(rec.Fields, StringComparer.OrdinalIgnoreCase)
        For Each field As XmlElement In obj.ChildNodes.OfType(Of XmlElement)()
            If field.LocalName = "fieldsToNull" Then
                values.Remove(field.InnerText)
            ElseIf field.LocalName <> "type" AndAlso field.LocalName <> "Id" Then
                ' A field the object does not define is stored under the name as sent, while the
                ' service rejects such a field with an INVALID_FIELD fault.
                values(FieldName(def, field.LocalName)) = field.InnerText
            End If
        Next
        For Each f As XmlElement In def.ChildNodes.OfType(Of XmlElement)()
            If f.GetAttribute("required") = "true" AndAlso (Not values.ContainsKey(f.GetAttribute("name")) OrElse values(f.GetAttribute("name")) = "") Then
                Return ErrorResult("REQUIRED_FIELD_MISSING", "Required fields are missing: [" & f.GetAttribute("name") & "]", f.GetAttribute("name"))
            End If
        Next
        If create Then
            nextId += 1
            ' The last three characters are always AAA here; in the service they are derived from
            ' the letter case of the id before them.
            values("Id") = def.GetAttribute("prefix") & nextId.ToString("D12") & "AAA"
            Records.Add(rec)
        End If
        rec.Fields.Clear()
        For Each pair As KeyValuePair(Of String, String) In values
            rec.Fields(pair.Key) = pair.Value
        Next
        Return "<result><id>" & rec.Fields("Id") & "</id><success>true</success></result>"
    End Function

    Private Function ErrorResult(ByVal code As String, ByVal message As String, Optional ByVal field As String = Nothing) As String
        Return "<result><errors>" & If(field Is Nothing, "", "<fields>" & field & "</fields>") & "<message>" & Esc(message) & "</message><statusCode>" & code & "</statusCode></errors><success>false</success></result>"
    End Function

    ''' <summary>
    ''' The record as an sObject: its type, its Id, then the named fields in order.
    ''' </summary>
    Private Function RecordXml(ByVal tag As String, ByVal rec As Record, ByVal names() As String) As String
        Dim def As XmlElement = objects(rec.Type)
        Dim sb As New Text.StringBuilder("<" & tag & "><sf:type>" & rec.Type & "</sf:type><sf:Id>" & rec.Fields("Id") & "</sf:Id>")
        For Each name As String In names
            name = FieldName(def, name)
            If rec.Fields.ContainsKey(name) AndAlso rec.Fields(name) <> "" Then
                sb.Append("<sf:" & name & ">" & Esc(rec.Fields(name)) & "</sf:" & name & ">")
            Else
                ' A field the object does not define comes back as nil here, where the service
                ' fails the query or retrieve with an INVALID_FIELD fault.
                sb.Append("<sf:" & name & " xsi:nil=""true""/>")
            End If
        Next
        Return sb.Append("</" & tag & ">").ToString()
    End Function

    ''' <summary>
    ''' Renders the record directly, while the service's frontdoor.jsp signs the browser in with sid
    ''' and then redirects to retURL.
    ''' </summary>
    Private Function FrontDoor(ByVal sid As String, ByVal retURL As String) As String
        If sid Is Nothing OrElse Not sessions.Contains(sid) Then Return "<html><body><h1>The session is not valid.</h1></body></html>"
        Dim rec As Record = Records.FirstOrDefault(Function(r) "/" & r.Fields("Id") = retURL)
        If rec Is Nothing Then Return "<html><body><h1>No record " & Esc(retURL) & "</h1></body></html>"
        Dim sb As New Text.StringBuilder("<html><body><h1>" & rec.Type & " " & rec.Fields("Id") & "</h1><table>")
        For Each pair As KeyValuePair(Of String, String) In rec.Fields
            If pair.Key <> "Body" Then sb.Append("<tr><th>" & pair.Key & "</th><td>" & Esc(pair.Value) & "</td></tr>")
        Next
        Return sb.Append("</table></body></html>").ToString()
    End Function

    Private Function Definition(ByVal name As String) As XmlElement
        If Not objects.ContainsKey(name) Then Throw New Fault("INVALID_TYPE", "sObject type '" & name & "' is not supported.")
        Return objects(name)
    End Function

    Private Function Find(ByVal type As String, ByVal id As String) As Record
        Return Records.FirstOrDefault(Function(r) r.Type = type AndAlso r.Fields("Id") = id)
    End Function

    ''' <summary>
    ''' The field's name as the object defines it, or the name as given for a field it does not.
    ''' </summary>
    Private Function FieldName(ByVal def As XmlElement, ByVal name As String) As String
        Dim f As XmlElement = def.ChildNodes.OfType(Of XmlElement)().FirstOrDefault(Function(e) String.Equals(e.GetAttribute("name"), name, StringComparison.OrdinalIgnoreCase))
        Return If(f Is Nothing, name, f.GetAttribute("name"))
    End Function

    Private Function ChildText(ByVal parent As XmlElement, ByVal name As String) As String
        Dim el As XmlElement = parent.GetElementsByTagName("*").OfType(Of XmlElement)().FirstOrDefault(Function(e) e.LocalName = name)
        Return If(el Is Nothing, "", el.InnerText)
    End Function

    Private Function Esc(ByVal value As String) As String
        Return Security.SecurityElement.Escape(value)
    End Function
End Module
