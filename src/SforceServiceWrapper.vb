' Extends the Salesforce SOAP client so that each HTTP request it creates is wrapped in a
' WebRequestWrapper, which receives the client's two zip flags. The flags come from the
' constructor or the properties. GetWebRequest reads them each time it builds a request, so a
' change affects only the calls made after it.
Imports System.Net

Public Class SforceServiceWrapper
    Inherits Sforce30.SforceService


    Private _acceptZippedResponse As Boolean
    Private _sendZippedRequest As Boolean

    Public Property SendZippedRequest() As Boolean
        Get
            Return _sendZippedRequest
        End Get
        Set(value As Boolean)
            _sendZippedRequest = Value
        End Set
    End Property

    Public Property AcceptZippedResponse() As Boolean
        Get
            Return _acceptZippedResponse
        End Get
        Set(value As Boolean)
            _acceptZippedResponse = Value
        End Set
    End Property

    Public Sub New(acceptZippedResponse As Boolean, sendZippedRequest As Boolean)
        _acceptZippedResponse = acceptZippedResponse
        _sendZippedRequest = sendZippedRequest
    End Sub

    Public Sub New()
        _acceptZippedResponse = False
        _sendZippedRequest = False
    End Sub

    Protected Overrides Function GetWebRequest(uri As Uri) As WebRequest
        ' The base class builds the real request, and the wrapper gets the current flag values.
        Return New WebRequestWrapper(MyBase.GetWebRequest(uri), Me.SendZippedRequest, Me.AcceptZippedResponse)
    End Function


End Class
