' Stand-in for the Salesforce org, for running and testing the client: a console program on HttpListener
' (localhost) that answers the client's SOAP partner API calls on Folder and Document and the pages its
' browser opens (frontdoor, document detail and edit). Data lives in memory, starting empty.
' Start: mono SalesforceServer.exe --port 8180 --user U --password P [--read-only]
Option Strict Off
Imports System.Collections.Generic
Imports System.IO
Imports System.IO.Compression
Imports System.Linq
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Xml
Imports Row = System.Collections.Generic.Dictionary(Of String, String)

''' <summary>
''' Serves one port until the process is killed and keeps everything in memory. It answers with a
''' smaller subset of Salesforce's SOAP partner API, its pages and its SOQL than the real service.
''' </summary>
Module Server
    ''' <summary>
    ''' Each query or queryMore page holds at most 25 records here, whereas Salesforce's default
    ''' query batch size is 500.
    ''' </summary>
    Const PageSize As Integer = 25
    ' Fields of each object, canonical spelling; the server sets the Computed ones itself.
    ReadOnly Schema As New Dictionary(Of String, String()) From {
        {"Folder", {"Id", "Name", "Type", "AccessType", "IsReadonly"}},
        {"Document", {"Id", "Name", "FolderId", "Body", "Type", "Description", "AuthorId", "BodyLength"}}}
    ReadOnly Required As New Dictionary(Of String, String()) From {
        {"Folder", {"Name", "Type", "AccessType"}}, {"Document", {"Name", "FolderId"}}}
    ReadOnly Prefix As New Row From {{"Folder", "00l"}, {"Document", "015"}}
    ReadOnly Computed As String() = {"Id", "AuthorId", "BodyLength", "IsReadonly"}
    ' object -> (first 15 characters of the Id -> record: field -> value, Nothing for null)
    ReadOnly Db As New Dictionary(Of String, Dictionary(Of String, Row))
    ''' <summary>
    ''' Session ids stay valid for the life of the process, unlike Salesforce, where a session
    ''' expires after a period of inactivity.
    ''' </summary>
    ReadOnly Sessions As New HashSet(Of String)
    ReadOnly Cursors As New Dictionary(Of String, Object()) ' locator -> {object, fields, rows}
    Dim User, Password, OrgId, UserId As String, ReadOnlyMode As Boolean, Counter As Long

    Class Fault
        Inherits Exception
        Public Field As String
        Sub New(m As String, Optional f As String = Nothing)
            MyBase.New(m) : Field = f
        End Sub
    End Class

    Function Main(args As String()) As Integer
        Dim a As New List(Of String)(args), Opt = Function(n As String) If(a.IndexOf(n) >= 0, a.ElementAtOrDefault(a.IndexOf(n) + 1), Nothing)
        User = Opt("--user") : Password = Opt("--password") : ReadOnlyMode = a.Contains("--read-only")
        Dim port As Integer
        If User Is Nothing OrElse Password Is Nothing OrElse Not Integer.TryParse(If(Opt("--port"), "8180"), port) Then
            Console.Error.WriteLine("usage: --port 8180 --user U --password P [--read-only]")
            Return 2
        End If
        For Each ob In Schema.Keys : Db(ob) = New Dictionary(Of String, Row) : Next
        OrgId = NewId("00D") : UserId = NewId("005")
        Dim l As New HttpListener
        l.Prefixes.Add("http://localhost:" & port & "/")
        l.Prefixes.Add("http://127.0.0.1:" & port & "/")
        Try
            l.Start()
        Catch ex As Exception
            Console.Error.WriteLine("cannot listen on port " & port & ": " & ex.Message)
            Return 1
        End Try
        If ReadOnlyMode Then Console.WriteLine("Read-only: create, update and delete fail.")
        Console.WriteLine("API endpoint: http://localhost:" & port & "/services/Soap/u/3.0")
        Do
            Dim c = l.GetContext()
            Try
                Handle(c)
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString)
                Try : c.Response.Abort() : Catch : End Try
            End Try
        Loop
    End Function

    ' 18 characters: 3 of prefix and 12 of counter (unique in the first 15), then "AAA".
    Function NewId(p As String) As String
        Counter += 1
        ' The last three characters are always "AAA". Salesforce instead derives the 18-character
        ' suffix from the case of the first 15, so these Ids do not carry a real checksum.
        Return p & Counter.ToString("D12") & "AAA"
    End Function
    Function Eq(a As String, b As String) As Boolean
        Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
    End Function

    Sub Handle(c As HttpListenerContext)
        Dim req = c.Request, raw = req.RawUrl, path = raw.Split("?"c)(0)
        Dim q = HttpUtility.ParseQueryString(If(raw.Contains("?"), raw.Substring(raw.IndexOf("?"c) + 1), ""))
        Dim s As Stream = req.InputStream, m As New MemoryStream
        If (req.Headers("Content-Encoding") & "").ToLower.Contains("gzip") Then s = New GZipStream(s, CompressionMode.Decompress)
        s.CopyTo(m)
        Console.WriteLine(req.HttpMethod & " " & path)
        If path.StartsWith("/services/Soap", StringComparison.OrdinalIgnoreCase) AndAlso req.HttpMethod = "POST" Then
            Dim text As String, status = 200
            Try
                text = Soap(m.ToArray, req.Url.GetLeftPart(UriPartial.Authority))
            Catch ex As Exception
                Dim msg = If(TypeOf ex Is Fault, "", "INVALID_REQUEST: ") & ex.Message
                ' Every fault here has faultcode soap:Client and no detail element. Salesforce
                ' puts the exception code, such as sf:INVALID_SESSION_ID, in faultcode and adds an
                ' ApiFault in detail.
                text = "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>" & H(msg) & "</faultstring></soap:Fault>"
                status = 500
            End Try
            Send(c, status, "text/xml; charset=utf-8", "<?xml version=""1.0"" encoding=""UTF-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:sf=""urn:sobject.partner.soap.sforce.com""><soap:Body>" & text & "</soap:Body></soap:Envelope>")
        Else
            Pages(c, path.ToLower, q, Encoding.UTF8.GetString(m.ToArray))
        End If
    End Sub

    Sub Send(c As HttpListenerContext, status As Integer, ct As String, text As String, ParamArray headers As String())
        Dim r = c.Response, b = Encoding.UTF8.GetBytes(text)
        r.StatusCode = status
        If ct <> "" Then r.ContentType = ct
        For i = 0 To headers.Length - 2 Step 2 : r.AddHeader(headers(i), headers(i + 1)) : Next
        If (c.Request.Headers("Accept-Encoding") & "").ToLower.Contains("gzip") Then
            Dim m As New MemoryStream
            Using z As New GZipStream(m, CompressionMode.Compress)
                z.Write(b, 0, b.Length)
            End Using
            b = m.ToArray : r.AddHeader("Content-Encoding", "gzip")
        End If
        r.ContentLength64 = b.Length : r.OutputStream.Write(b, 0, b.Length) : r.Close()
    End Sub

    ' ---- SOAP ----
    Function T(n As String, v As Object) As String
        Return If(v Is Nothing, "<" & n & " xsi:nil=""true""/>", "<" & n & ">" & H(v.ToString) & "</" & n & ">")
    End Function
    Function B(v As Boolean) As String
        Return If(v, "true", "false")
    End Function
    Function Kids(e As XmlNode, name As String) As List(Of XmlElement)
        Dim r As New List(Of XmlElement)
        If e Is Nothing Then Return r
        For Each n As XmlNode In e.ChildNodes
            If TypeOf n Is XmlElement AndAlso (name = "*" OrElse Eq(n.LocalName, name)) Then r.Add(n)
        Next
        Return r
    End Function
    Function Kid(e As XmlNode, name As String) As XmlElement
        Return Kids(e, name).Find(Function(k) True)
    End Function
    Function IsNil(e As XmlElement) As Boolean
        Return e.GetAttribute("nil", "http://www.w3.org/2001/XMLSchema-instance") = "true"
    End Function
    Function Arg(e As XmlNode, name As String) As String
        Dim k = Kid(e, name)
        Return If(k Is Nothing OrElse IsNil(k), Nothing, k.InnerText)
    End Function

    Function Soap(body As Byte(), host As String) As String
        Dim d As New XmlDocument
        d.Load(New MemoryStream(body))
        Dim op = Kid(Kid(d.DocumentElement, "Body"), "*")
        If op Is Nothing Then Throw New Fault("INVALID_REQUEST: no operation in the SOAP Body")
        If op.LocalName <> "login" Then
            Dim sid = Arg(Kid(Kid(d.DocumentElement, "Header"), "SessionHeader"), "sessionId")
            If sid Is Nothing OrElse Not Sessions.Contains(sid) Then Throw New Fault("INVALID_SESSION_ID: Invalid Session ID found in SessionHeader: Illegal Session")
        End If
        Dim res As New StringBuilder
        Select Case op.LocalName
            Case "login"
                If Not Eq(Arg(op, "username"), User) OrElse Arg(op, "password") <> Password Then
                    Throw New Fault("INVALID_LOGIN: Invalid username, password, security token; or user locked out.")
                End If
                Dim sid = OrgId.Substring(0, 15) & "!" & Guid.NewGuid.ToString("N") & Guid.NewGuid.ToString("N")
                Sessions.Add(sid)
                ' The login result holds only serverUrl, sessionId and userId. Salesforce's
                ' LoginResult also carries fields such as passwordExpired and userInfo.
                res.Append("<result>" & T("serverUrl", host & "/services/Soap/u/3.0/" & OrgId) & T("sessionId", sid) & T("userId", UserId) & "</result>")
            Case "describeSObject"
                Dim ob = Canon(Arg(op, "sObjectType")), w = B(Not ReadOnlyMode)
                ' This describe result has only the name and the four access flags, with no field
                ' list. Salesforce returns full field metadata.
                res.Append("<result><createable>" & w & "</createable><deletable>" & w & "</deletable>" & T("name", ob) & "<queryable>true</queryable><updateable>" & w & "</updateable></result>")
            Case "query"
                res.Append(Query(Arg(op, "queryString")))
            Case "queryMore"
                Dim loc = Arg(op, "queryLocator") & "", i = loc.LastIndexOf("-"c), start As Integer
                If i < 0 OrElse Not Cursors.ContainsKey(loc.Substring(0, i)) OrElse Not Integer.TryParse(loc.Substring(i + 1), start) Then
                    Throw New Fault("INVALID_QUERY_LOCATOR: invalid query locator")
                End If
                res.Append(Page(loc.Substring(0, i), start))
            Case "retrieve"
                Dim ob = Canon(Arg(op, "sObjectType")), f = Fields(ob, Arg(op, "fieldList"))
                For Each e In Kids(op, "ids")
                    Dim r = Find(ob, e.InnerText)
                    res.Append(If(r Is Nothing, "<result xsi:nil=""true""/>", Rec("result", ob, r, f)))
                Next
            Case "create", "update", "delete" ' each record fails or succeeds alone
                For Each e In Kids(op, If(op.LocalName = "delete", "ids", "sObjects"))
                    Try
                        If ReadOnlyMode Then Throw New Fault("INSUFFICIENT_ACCESS_OR_READONLY: insufficient access rights on object id")
                        res.Append("<result>" & T("id", If(op.LocalName = "delete", Del(e.InnerText), Save(op.LocalName = "create", e))) & "<success>true</success></result>")
                    Catch ex As Fault
                        Dim p = ex.Message.IndexOf(": "), fl = If(ex.Field Is Nothing, "", T("fields", ex.Field))
                        res.Append("<result><errors>" & fl & T("message", ex.Message.Substring(p + 2)) & T("statusCode", ex.Message.Substring(0, p)) & "</errors><id xsi:nil=""true""/><success>false</success></result>")
                    End Try
                Next
            Case Else
                Throw New Fault("INVALID_OPERATION: No operation available for request {" & op.NamespaceURI & "}" & op.LocalName)
        End Select
        Return "<" & op.LocalName & "Response xmlns=""urn:partner.soap.sforce.com"">" & res.ToString & "</" & op.LocalName & "Response>"
    End Function

    ' Canonical names of objects and fields, found case-insensitively.
    Function Canon(ob As String) As String
        Canon = Schema.Keys.FirstOrDefault(Function(k) Eq(k, ob))
        If Canon Is Nothing Then Throw New Fault("INVALID_TYPE: sObject type '" & ob & "' is not supported.")
    End Function
    Function Fld(ob As String, n As String) As String
        Fld = Schema(ob).FirstOrDefault(Function(k) Eq(k, n.Trim))
        If Fld Is Nothing Then Throw New Fault("INVALID_FIELD: No such column '" & n.Trim & "' on entity '" & ob & "'.", n.Trim)
    End Function
    Function Fields(ob As String, list As String) As List(Of String)
        Return (list & "").Split(","c).Select(Function(n) Fld(ob, n)).ToList
    End Function
    Function Find(ob As String, id As String) As Row
        Dim r As Row = Nothing
        id = (id & "").Trim
        If (id.Length = 15 OrElse id.Length = 18) AndAlso Db(ob).TryGetValue(id.Substring(0, 15), r) Then Return r
        Return Nothing
    End Function
    Function Value(r As Row, k As String) As String
        If k <> "BodyLength" Then Return r(k)
        Dim s = If(r("Body"), "")
        Return ((s.Length \ 4) * 3 - (s.Length - s.TrimEnd("="c).Length)).ToString
    End Function
    Function Same(k As String, a As String, v As String) As Boolean
        If a Is Nothing OrElse v Is Nothing Then Return a Is v
        If k.EndsWith("Id") AndAlso a.Length >= 15 AndAlso v.Length >= 15 Then Return a.Substring(0, 15) = v.Substring(0, 15)
        Return Eq(a, v)
    End Function
    Function Rec(tag As String, ob As String, r As Row, f As List(Of String)) As String
        Dim s As New StringBuilder("<" & tag & ">" & T("sf:type", ob) & T("sf:Id", r("Id")))
        For Each k In f : s.Append(T("sf:" & k, Value(r, k))) : Next
        Return s.ToString & "</" & tag & ">"
    End Function

    ' SELECT f1, f2 FROM object [WHERE field = 'value' [AND field = value ...]]
    Function Query(soql As String) As String
        ' Only equality tests joined by AND are accepted. Real SOQL also offers OR, LIKE, ORDER
        ' BY, LIMIT and relationship fields, and all of those fail here as MALFORMED_QUERY.
        Dim m = Regex.Match(soql & "", "^\s*select\s+(.+?)\s+from\s+(\w+)(?:\s+where\s+(?:(\w+)\s*=\s*('(?:[^'\\]|\\.)*'|[\w.-]+)(?:\s+and\s+|(?=\s*$)))+)?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If Not m.Success Then Throw New Fault("MALFORMED_QUERY: unexpected token in query: " & soql)
        Dim ob = Canon(m.Groups(2).Value), f = Fields(ob, m.Groups(1).Value), rows As New List(Of Row)
        Dim cf As New List(Of String), cv As New List(Of String)
        For i = 0 To m.Groups(3).Captures.Count - 1
            Dim v = m.Groups(4).Captures(i).Value
            cf.Add(Fld(ob, m.Groups(3).Captures(i).Value))
            cv.Add(If(v.StartsWith("'"), Regex.Replace(v.Substring(1, v.Length - 2), "\\(.)", "$1"), If(v.ToLower = "null", Nothing, v)))
        Next
        For Each r In Db(ob).Values
            Dim ok = True
            For i = 0 To cf.Count - 1 : ok = ok AndAlso Same(cf(i), Value(r, cf(i)), cv(i)) : Next
            If ok Then rows.Add(r)
        Next
        Dim key = NewId("01g")
        Cursors(key) = New Object() {ob, f, rows}
        Return Page(key, 0)
    End Function
    Function Page(key As String, start As Integer) As String
        Dim c = Cursors(key), rows As List(Of Row) = c(2)
        Dim n = Math.Max(0, Math.Min(PageSize, rows.Count - start)), done = start + n >= rows.Count
        Dim s As New StringBuilder("<result><done>" & B(done) & "</done>" & T("queryLocator", If(done, Nothing, key & "-" & (start + n))))
        For i = start To start + n - 1 : s.Append(Rec("records", c(0), rows(i), c(1))) : Next
        If done Then Cursors.Remove(key)
        Return s.ToString & "<size>" & rows.Count & "</size></result>"
    End Function

    Function Save(create As Boolean, s As XmlElement) As String
        ' The sObject's own type comes first as "type"; a later Type or type is the field.
        Dim first = Kid(s, "*"), ob = Canon(If(first IsNot Nothing AndAlso first.LocalName = "type", first.InnerText, Nothing))
        Dim r As New Row
        If create Then
            For Each k In Schema(ob) : r(k) = Nothing : Next
        Else
            Dim old = Find(ob, Arg(s, "Id"))
            If old Is Nothing Then Throw New Fault("INVALID_CROSS_REFERENCE_KEY: invalid cross reference id", "Id")
            r = New Row(old)
        End If
        For Each e In Kids(s, "*")
            If e Is first OrElse Eq(e.LocalName, "Id") Then Continue For
            Dim nul = Eq(e.LocalName, "fieldsToNull"), k = Fld(ob, If(nul, e.InnerText, e.LocalName))
            If Array.IndexOf(Computed, k) >= 0 Then Throw New Fault("INVALID_FIELD_FOR_INSERT_UPDATE: Unable to create/update fields: " & k & ".", k)
            r(k) = If(nul OrElse IsNil(e), Nothing, e.InnerText)
        Next
        For Each k In Required(ob)
            If String.IsNullOrEmpty(r(k)) Then Throw New Fault("REQUIRED_FIELD_MISSING: Required fields are missing: [" & k & "]", k)
        Next
        If ob = "Document" Then
            Dim f = Find("Folder", r("FolderId"))
            If f Is Nothing Then Throw New Fault("FIELD_INTEGRITY_EXCEPTION: Folder ID: id value of incorrect type: " & r("FolderId"), "FolderId")
            r("FolderId") = f("Id")
            Try
                If r("Body") IsNot Nothing Then r("Body") = Convert.ToBase64String(Convert.FromBase64String(r("Body")))
            Catch ex As FormatException
                Throw New Fault("INVALID_FIELD: Body is not valid base64", "Body")
            End Try
        End If
        If create Then
            r("Id") = NewId(Prefix(ob))
            If ob = "Document" Then r("AuthorId") = UserId Else r("IsReadonly") = "false"
        End If
        Db(ob)(r("Id").Substring(0, 15)) = r
        Return r("Id")
    End Function

    Function Del(id As String) As String
        For Each ob In Schema.Keys
            Dim r = Find(ob, id)
            If r Is Nothing Then Continue For
            If ob = "Folder" AndAlso Db("Document").Values.Any(Function(d) d("FolderId") = r("Id")) Then
                Throw New Fault("DELETE_FAILED: The folder is not empty")
            End If
            ' The record is removed outright, whereas Salesforce moves deleted records to the
            ' Recycle Bin.
            Db(ob).Remove(r("Id").Substring(0, 15))
            Return r("Id")
        Next
        Throw New Fault("INVALID_CROSS_REFERENCE_KEY: invalid cross reference id")
    End Function

    ' ---- pages the browser opens; H serves the XML too ----
    Function H(s As String) As String
        Return HttpUtility.HtmlEncode(s)
    End Function
    Function Html(title As String, inner As String) As String
        Return "<!DOCTYPE html><html><head><meta charset=""utf-8""><title>" & H(title) & "</title></head><body><h1>" & H(title) & "</h1><p>" & inner & "</body></html>"
    End Function
    Function Back(c As HttpListenerContext, ret As String) As String
        If Not Regex.IsMatch(ret & "", "^/(?![/\\])") Then ret = "/"
        Return c.Request.Url.GetLeftPart(UriPartial.Authority) & ret
    End Function

    Sub Pages(c As HttpListenerContext, path As String, q As Specialized.NameValueCollection, body As String)
        Const Hc = "text/html; charset=utf-8"
        Dim sid = Regex.Match(c.Request.Headers("Cookie") & "", "(?:^|;)\s*sid=([^;]+)").Groups(1).Value, id = q("id"), msg = ""
        If path = "/secur/frontdoor.jsp" Then
            If Sessions.Contains(q("sid") & "") Then
                Send(c, 302, "", "", "Set-Cookie", "sid=" & q("sid") & "; Path=/; HttpOnly", "Location", Back(c, q("retURL")))
            Else
                Send(c, 403, Hc, Html("Session expired or invalid", "Log in again from the program."))
            End If
            Return
        End If
        Dim d = Find("Document", id)
        If path <> "/doc/documentdetail.jsp" AndAlso path <> "/doc/documentedit.jsp" Then
            Send(c, 404, Hc, Html("Not found", H(path)))
        ElseIf Not Sessions.Contains(sid) Then
            Send(c, 403, Hc, Html("Login required", "Open this page from the program."))
        ElseIf d Is Nothing Then
            Send(c, 404, Hc, Html("Data Not Available", "No document " & H(id)))
        ElseIf path = "/doc/documentdetail.jsp" Then
            Dim f = Find("Folder", d("FolderId"))
            id = d("Id").Substring(0, 15)
            Send(c, 200, Hc, Html("Document: " & d("Name"), "<table><tr><th>Name<td>" & H(d("Name")) & "<tr><th>Type<td>" & H(d("Type")) &
                "<tr><th>Size<td>" & Value(d, "BodyLength") & " bytes<tr><th>Folder<td>" & H(If(f Is Nothing, "", f("Name"))) &
                "<tr><th>Description<td>" & H(d("Description")) & "</table><p><a href=""/doc/documentedit.jsp?id=" & id &
                "&amp;retURL=%2Fdoc%2Fdocumentdetail.jsp%3Fid%3D" & id & """>Edit</a>"))
        Else
            If c.Request.HttpMethod = "POST" Then
                Dim form = HttpUtility.ParseQueryString(body), name = (form("Name") & "").Trim
                msg = If(ReadOnlyMode, "Insufficient privileges: the org is read-only.", If(name = "", "Name: You must enter a value.", ""))
                If msg = "" Then
                    d("Name") = name : d("Description") = If(form("Description") = "", Nothing, form("Description"))
                    Send(c, 302, "", "", "Location", Back(c, q("retURL")))
                    Return
                End If
            End If
            Send(c, If(msg = "", 200, 400), Hc, Html("Edit Document: " & d("Name"), "<b>" & H(msg) & "</b><form method=""post"" action=""" &
                H(c.Request.RawUrl) & """><p>Name<br><input name=""Name"" value=""" & H(d("Name")) & """><p>Description<br>" &
                "<textarea name=""Description"">" & H(d("Description")) & "</textarea><p><input type=""submit"" value=""Save""> <a href=""" &
                H(Back(c, q("retURL"))) & """>Cancel</a></form>"))
        End If
    End Sub
End Module
