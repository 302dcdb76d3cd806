Public Class DataCallTests
    <Fact>
    Public Sub LoginSearchAndCreateGoZippedToTheStandIn()
        Dim dt As sForceDT = Login()
        Dim ds As DataSet = dt.GetSearchResults("FIND {""acme""} RETURNING contact(id,firstname, lastname,email),account(id,name,billingcity,billingstate)")
        Assert.Equal(2, ds.Tables("Contact").Rows.Count)
        Assert.Equal("001000000000001AAA", ds.Tables("Account").Rows(0)("id"))
        Dim id As String = dt.InsertObject("Account", {"Name"}, {"Initech"}, "")
        Assert.Equal("Initech", Rec(id).Fields("Name"))
    End Sub
End Class
