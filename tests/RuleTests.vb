Imports System.IO
Imports System.IO.Compression
Imports System.Net

''' <summary>
''' The rules and failure paths that the jobs rest on: the client's, against the org stand-in, and
''' the encrypted settings.
''' </summary>
<Collection("desktop")>
Public Class RuleTests
    ''' <summary>
    ''' The shared collection fixture, the same instance that JobTests receives.
    ''' </summary>
    Private ReadOnly org As Org

    Public Sub New(ByVal org As Org)
        Me.org = org
    End Sub

    <Fact>
    Public Sub SettingsSavedEncryptedReadBack_UnsetGiveDefault_UndecryptableGiveEmpty()
        ' The name is spelled as it is in the code.
        Dim encryptionObjec As New Encryption64
        encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "RuleTests", "Kept", "value")
        ' The raw registry value must differ from the plain text.
        Assert.NotEqual("value", GetSetting("Doc2Salesforce", "RuleTests", "Kept", ""))
        Assert.Equal("value", encryptionObjec.GetSettingEncrypt("Doc2Salesforce", "RuleTests", "Kept", "default"))
        ' A key that was never saved returns the default that was passed in.
        Assert.Equal("default", encryptionObjec.GetSettingEncrypt("Doc2Salesforce", "RuleTests", "Unset", "default"))
        ' Text that is not Base64 decrypts to empty instead of throwing.
        Assert.Equal("", encryptionObjec.DecryptFromBase64String("not base64", "AlvoRix", ""))
        ' Text encrypted with one key and decrypted with another also gives empty.
        Assert.Equal("", encryptionObjec.DecryptFromBase64String(encryptionObjec.EncryptToBase64String("value", "other key", ""), "AlvoRix", ""))
    End Sub

    <Fact>
    Public Sub UploadThatFailsGivesEmptyId()
        ' sForceDT logs in at globalEndpointURL, so it is set first.
        globalEndpointURL = org.Endpoint
        Assert.True(New sForceDT().Login(Org.User, Org.Password))
        ' A file that does not exist yields an empty id.
        Assert.Equal("", New sForceDT().loadDocument("000000000000000AAA", Path.Combine(Path.GetTempPath(), "missing file"), "missing file", ".txt"))
        ' With the read-only endpoint the create is refused, so even an existing file yields an
        ' empty id.
        globalEndpointURL = org.ReadOnlyEndpoint
        Assert.True(New sForceDT().Login(Org.User, Org.Password))
        Dim file As String = Path.GetTempFileName()
        Assert.Equal("", New sForceDT().loadDocument("000000000000000AAA", file, Path.GetFileName(file), ".tmp"))
    End Sub

    <Fact>
    Public Sub QueryFillsTableOfItsObject_AllPages_ColumnsEvenWithoutRows()
        globalEndpointURL = org.Endpoint
        Assert.True(New sForceDT().Login(Org.User, Org.Password))
        ' All 30 folders must come back, across however many batches the query result is split
        ' into.
        For i As Integer = 1 To 30
            Create("Folder", {"Name", "Type", "AccessType"}, {"Page " & i, "Paged", "Public"})
        Next
        Dim result As New DataSet
        ' The query says "folder" in lowercase, yet the table is named "Folder". The table takes
        ' the object's name as returned, not as written.
        SOQL2DataSet(result, "SELECT Id, Name FROM folder WHERE Type = 'Paged'")
        Assert.Equal(30, result.Tables("Folder").Rows.Count)
        ' When no rows match, the table must still exist with the columns spelled as in the query,
        ' here "folderid".
        SOQL2DataSet(result, "Select Id, name, folderid from document where name = 'no such document'")
        Assert.Equal(0, result.Tables("Document").Rows.Count)
        Assert.True(result.Tables("Document").Columns.Contains("folderid"))
    End Sub

    <Fact>
    Public Sub ZippedRequestAndResponseTravelGzipped()
        ' A free port lets this test act as the SOAP server itself.
        Dim port As Integer = Org.FreePort()
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://localhost:" & port & "/")
        listener.Start()
        Dim service As New SforceServiceWrapper With {.Url = "http://localhost:" & port & "/services/Soap/u/3.0", .Timeout = 10000, .AcceptZippedResponse = True, .SendZippedRequest = True}
        Dim acceptEncoding As String = Nothing, request As String = Nothing
        ' A background task answers exactly one request, capturing the Accept-Encoding header and
        ' the gzip-decoded body.
        Dim peer As Threading.Tasks.Task = Threading.Tasks.Task.Run(
            Sub()
                Dim context As HttpListenerContext = listener.GetContext()
                acceptEncoding = context.Request.Headers("Accept-Encoding")
                Using reader As New StreamReader(New GZipStream(context.Request.InputStream, CompressionMode.Decompress))
                    request = reader.ReadToEnd()
                End Using
                Dim reply As Byte() = Text.Encoding.UTF8.GetBytes("<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><loginResponse xmlns=""urn:partner.soap.sforce.com""><result><serverUrl>http://localhost/</serverUrl><sessionId>zipped</sessionId></result></loginResponse></soap:Body></soap:Envelope>")
                context.Response.ContentType = "text/xml; charset=utf-8"
                ' The reply is gzip-compressed and marked with Content-Encoding, so the client
                ' must decompress it to read the session id.
                context.Response.AddHeader("Content-Encoding", "gzip")
                Using zip As New GZipStream(context.Response.OutputStream, CompressionMode.Compress)
                    zip.Write(reply, 0, reply.Length)
                End Using
                context.Response.Close()
            End Sub)
        ' The login blocks until the reply arrives. Waiting on the task afterwards makes sure the
        ' captured values are set before they are asserted.
        Dim result As Sforce30.LoginResult = service.login("user", "password")
        peer.Wait()
        listener.Stop()
        Assert.Contains("gzip", acceptEncoding)
        Assert.Contains("<login", request)
        Assert.Equal("zipped", result.sessionId)
    End Sub
End Class
