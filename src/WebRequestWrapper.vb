''' <summary>
''' Wraps the SOAP client's request: with sendZipped the body is gzip-compressed on the way out,
''' with acceptZipped the service may answer in gzip and the reply comes back through
''' WebResponseWrapper, which unzips it. Everything else passes through to the wrapped request.
''' </summary>
Public Class WebRequestWrapper
    Inherits System.Net.WebRequest
    Private wr As System.Net.WebRequest
    Private sendZipped As Boolean
    Private acceptZipped As Boolean

    Public Sub New(wrapped As System.Net.WebRequest, sendZipped As Boolean, acceptZipped As Boolean)
        Me.wr = wrapped
        Me.sendZipped = sendZipped
        Me.acceptZipped = acceptZipped
        If sendZipped Then wr.Headers("Content-Encoding") = "gzip"
        If acceptZipped Then wr.Headers("Accept-Encoding") = "gzip"
    End Sub

    Public Overrides Function GetRequestStream() As System.IO.Stream
        If sendZipped Then Return New ICSharpCode.SharpZipLib.GZip.GZipOutputStream(wr.GetRequestStream())
        Return wr.GetRequestStream()
    End Function

    ''' <summary>
    ''' A fault comes with an error status; its reply is unzipped too, so that the client reads
    ''' it as a SoapException.
    ''' </summary>
    Public Overrides Function GetResponse() As System.Net.WebResponse
        If Not acceptZipped Then Return wr.GetResponse()
        Try
            Return New WebResponseWrapper(wr.GetResponse())
        Catch ex As System.Net.WebException When ex.Response IsNot Nothing
            Throw New System.Net.WebException(ex.Message, ex, ex.Status, New WebResponseWrapper(ex.Response))
        End Try
    End Function

    Public Overrides Property Method() As String
        Get
            Return wr.Method
        End Get
        Set(value As String)
            wr.Method = value
        End Set
    End Property

    Public Overrides Property ContentType() As String
        Get
            Return wr.ContentType
        End Get
        Set(value As String)
            wr.ContentType = value
        End Set
    End Property

    Public Overrides Property Headers() As System.Net.WebHeaderCollection
        Get
            Return wr.Headers
        End Get
        Set(value As System.Net.WebHeaderCollection)
            wr.Headers = value
        End Set
    End Property

    Public Overrides ReadOnly Property RequestUri() As Uri
        Get
            Return wr.RequestUri
        End Get
    End Property
End Class
