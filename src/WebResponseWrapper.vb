' Wraps an existing WebResponse and passes length, content type, URI, headers and Close straight
' through to it. GetResponseStream is the only member that adds behaviour: when the response is
' gzip-encoded, it puts a SharpZipLib GZipInputStream in front of the raw body.
Imports System.Net
Imports System.IO
Imports ICSharpCode.SharpZipLib.GZip

Public Class WebResponseWrapper
    Inherits System.Net.WebResponse
    Private wr As WebResponse
    Private response_stream As Stream = Nothing

    Public Sub New(wrapped As WebResponse)
        Me.wr = wrapped

    End Sub

    Public Overrides Function GetResponseStream() As Stream
        ' The stream is built once and cached. Later calls return the same object instead of
        ' fetching the raw stream again and adding a second decompressor on top.
        If response_stream Is Nothing Then
            response_stream = wr.GetResponseStream()
            ' The comparison ignores case, so "GZIP" also matches. A missing header reads as
            ' Nothing and does not match, so the raw stream is returned unchanged.
            If [String].Compare(Me.Headers("Content-Encoding"), "gzip", True) = 0 Then
                response_stream = New GZipInputStream(response_stream)
            End If

        End If

        Return response_stream
    End Function

    ''' <summary>
    ''' Closes the wrapped response, which releases its stream and connection.
    ''' </summary>
    Public Overrides Sub Close()
        wr.Close()
    End Sub

    Public Overrides Property ContentLength() As Long
        Get
            Return wr.ContentLength
        End Get
        Set(value As Long)
            wr.ContentLength = Value
        End Set
    End Property
    Public Overrides Property ContentType() As String
        Get
            Return wr.ContentType
        End Get
        Set(value As String)
            wr.ContentType = Value
        End Set
    End Property
    Public Overrides ReadOnly Property ResponseUri() As Uri
        Get
            Return wr.ResponseUri
        End Get
    End Property
    Public Overrides ReadOnly Property Headers() As WebHeaderCollection
        Get
            Return wr.Headers
        End Get
    End Property
End Class
