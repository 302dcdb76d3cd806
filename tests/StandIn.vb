''' <summary>
''' Starts the stand-in server once for all tests, on this machine, and logs in through the
''' program's own endpoint setting.
''' </summary>
Module StandIn
    Public ReadOnly Url As String = "http://127.0.0.1:47311/services/Soap/u/3.0"
    Public Const User As String = "demo@example.com"
    Public Const Password As String = "demo123"

    Sub New()
        Server.Start(47311, IO.Path.Combine(IO.Path.GetDirectoryName(GetType(StandIn).Assembly.Location), "data.xml"))
    End Sub

    Public Function Login() As sForceDT
        globalEndpointURL = Url
        Dim dt As New sForceDT
        Assert.True(dt.Login(User, Password))
        Return dt
    End Function

    Public Function Rec(ByVal id As String) As Server.Record
        Return Server.Records.FirstOrDefault(Function(r) r.Fields("Id") = id)
    End Function
End Module
