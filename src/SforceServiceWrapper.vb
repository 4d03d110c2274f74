Imports System.IO
Imports System.IO.Compression
Imports System.Net
''' <summary>
''' The Salesforce service with gzip compression of requests and responses.
''' </summary>
Public Class SforceServiceWrapper
    Inherits SendToSalesforce.Sforce30.SforceService

    ' The service's own endpoint, for a login when no API endpoint is set.
    Friend ReadOnly DefaultUrl As String

    ''' <summary>
    ''' Sends Accept-Encoding: gzip and inflates a gzipped response.
    ''' </summary>
    Public Property AcceptZippedResponse As Boolean

    ''' <summary>
    ''' Sends the request body gzipped, with Content-Encoding: gzip.
    ''' </summary>
    Public Property SendZippedRequest As Boolean

    Public Sub New()
        MyBase.New()
        DefaultUrl = Me.Url
    End Sub

    Protected Overrides Function GetWebRequest(ByVal uri As System.Uri) As WebRequest
        Dim request As WebRequest = MyBase.GetWebRequest(uri)
        Dim httpRequest As HttpWebRequest = TryCast(request, HttpWebRequest)
        If httpRequest Is Nothing Then Return request

        If AcceptZippedResponse Then
            httpRequest.AutomaticDecompression = httpRequest.AutomaticDecompression Or DecompressionMethods.GZip
        End If
        ' The SOAP client writes the envelope to GetRequestStream and closes that stream when the
        ' message is written, under .NET and Mono alike, so the stream handed out compresses.
        If SendZippedRequest Then Return New GzipWebRequest(httpRequest)
        Return httpRequest
    End Function

    ''' <summary>
    ''' Passes everything to the HTTP request but the body, which it gzips.
    ''' </summary>
    Private Class GzipWebRequest
        Inherits WebRequest

        Private ReadOnly inner As HttpWebRequest

        Public Sub New(ByVal request As HttpWebRequest)
            inner = request
            inner.Headers("Content-Encoding") = "gzip"
        End Sub

        Public Overrides Property Method As String
            Get
                Return inner.Method
            End Get
            Set(ByVal value As String)
                inner.Method = value
            End Set
        End Property

        Public Overrides ReadOnly Property RequestUri As System.Uri
            Get
                Return inner.RequestUri
            End Get
        End Property

        Public Overrides Property Headers As WebHeaderCollection
            Get
                Return inner.Headers
            End Get
            Set(ByVal value As WebHeaderCollection)
                inner.Headers = value
            End Set
        End Property

        Public Overrides Property ContentType As String
            Get
                Return inner.ContentType
            End Get
            Set(ByVal value As String)
                inner.ContentType = value
            End Set
        End Property

        Public Overrides Function GetRequestStream() As Stream
            ' Closing the GZipStream writes the gzip trailer and closes the request stream.
            Return New GZipStream(inner.GetRequestStream(), CompressionMode.Compress)
        End Function

        Public Overrides Function GetResponse() As WebResponse
            Return inner.GetResponse()
        End Function

        Public Overrides Sub Abort()
            inner.Abort()
        End Sub
    End Class
End Class
