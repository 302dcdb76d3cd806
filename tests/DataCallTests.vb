''' <summary>
''' sForceDT's data calls against the stand-in server, checked on the server's records.
''' </summary>
Public Class DataCallTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test starts from a fresh
    ''' Login() rather than sharing one object.
    ''' </summary>
    Private ReadOnly dt As sForceDT = Login()

    Private Function NewAccount(ByVal name As String) As String
        ' Name is always supplied because an Account insert without Name returns Nothing (checked
        ' below). BillingCity starts as "Nowhere" so later tests can see it cleared.
        Return dt.InsertObject("Account", {"Name", "BillingCity"}, {name, "Nowhere"}, "")
    End Function

    ''' <summary>
    ''' More records than the service takes in one call, each with the same field values.
    ''' </summary>
    Private Sub InsertMany(ByVal table As String, ByVal flist() As String, ByVal dlist() As String)
        Dim batch As New sForceDT.BatchInsertObjects
        batch.tableName = table
        ' 0 To 200 gives 201 adds. That number is behind the 201 expected after the bulk update,
        ' and the 203 contacts under master (2 + 201).
        For i As Integer = 0 To 200
            batch.addInsertObject(flist, dlist, Nothing, "")
        Next
        ' forceInsert sends whatever addInsertObject has queued but not yet sent.
        batch.forceInsert()
    End Sub

    <Fact>
    Public Sub LoginSearchAndCreateGoZippedToTheStandIn()
        ' The result has one table per RETURNING object, named by object type, so Contact and
        ' Account are read by name.
        Dim ds As DataSet = dt.GetSearchResults("FIND {""acme""} RETURNING contact(id,firstname, lastname,email),account(id,name,billingcity,billingstate)")
        Assert.Equal(2, ds.Tables("Contact").Rows.Count)
        Assert.Equal("001000000000001AAA", ds.Tables("Account").Rows(0)("id"))
        Dim id As String = NewAccount("Initech")
        Assert.Equal("Initech", Rec(id).Fields("Name"))
        ' An unknown object type and a missing required Name both make InsertObject return Nothing
        ' instead of an id.
        Assert.Null(dt.InsertObject("NoSuchObject", {"Name"}, {"x"}, ""))
        Assert.Null(dt.InsertObject("Account", {"BillingCity"}, {"no name"}, ""))
        ' The front-door page is reached on the same host by swapping the SOAP service path in
        ' Url.
        Dim frontDoor As New Uri(Url.Replace("/services/Soap/u/3.0", "/secur/frontdoor.jsp"))
        ' With one connection allowed, the second request waits until the first response is closed.
        Dim point As Net.ServicePoint = Net.ServicePointManager.FindServicePoint(frontDoor)
        ' The old limit is saved and restored in Finally, so later requests to the same host are
        ' not held to one connection.
        Dim limit As Integer = point.ConnectionLimit
        point.ConnectionLimit = 1
        Try
            For i As Integer = 1 To 2
                Dim request As Net.WebRequest = Net.WebRequest.Create(frontDoor)
                ' If the first response stayed open, the second GetResponse would wait for the
                ' only connection and fail after 3000 ms instead of hanging the run.
                request.Timeout = 3000
                Using response As New WebResponseWrapper(request.GetResponse())
                End Using
            Next
        Finally
            point.ConnectionLimit = limit
        End Try
    End Sub

    <Fact>
    Public Sub FaultsReachTheCallerAsSoapExceptions()
        ' A wrong password makes Login return False rather than throw.
        Assert.False(New sForceDT().Login(User, "wrong"))
        ' Login runs again so the calls that follow come after a successful login, not the failed
        ' one.
        Login()
        ' A malformed query sent straight through globalSForce surfaces as a SoapException.
        Assert.Throws(Of SoapException)(Function() globalSForce.query("SELEKT nothing"))
        ' A search with no hits gives Nothing, not an empty DataSet.
        Assert.Null(dt.GetSearchResults("FIND {""zzqx""} RETURNING account(id,name)"))
    End Sub

    <Fact>
    Public Sub UpdateObjectsFromIDsAndChangeOwnerSendChunksOfGlobalUpdateMax()
        Dim ids() As String = {NewAccount("Chunk A"), NewAccount("Chunk B"), NewAccount("Chunk C")}
        ' With a maximum of 2 and three ids, the update goes out as a chunk of 2 and then a chunk
        ' of 1. Finally puts the value back to 100 even if the call fails.
        globalUpdateMax = 2
        Try
            ' The last array lists fields to clear, so the BillingCity set by NewAccount is
            ' removed (checked in the loop below).
            dt.UpdateObjectsFromIDs("Account", ids, {"BillingState"}, {"TX"}, "", {"BillingCity"})
        Finally
            globalUpdateMax = 100
        End Try
        For Each id As String In ids
            Assert.Equal("TX", Rec(id).Fields("BillingState"))
            Assert.False(Rec(id).Fields.ContainsKey("BillingCity"))
        Next
        dt.ChangeOwner("Account", ids(2), "005000000000009AAA")
        Assert.Equal("005000000000009AAA", Rec(ids(2)).Fields("OwnerId"))
    End Sub

    <Fact>
    Public Sub UpdateObjectsFindsByIdOrByAnEscapedOrNumericValue()
        ' The quote and backslash in the name test that the lookup by Name escapes the value
        ' before matching.
        Dim id As String = NewAccount("Quote ' and \ back")
        dt.UpdateObjects("Account", id, "Id", "System.String", {"BillingState"}, {"NY"}, "")
        Assert.Equal("NY", Rec(id).Fields("BillingState"))
        ' The raw name with its quote and backslash is passed as the match value, so this only
        ' finds the record if the lookup escapes it.
        dt.UpdateObjects("Account", "Quote ' and \ back", "Name", "System.String", {"BillingState"}, {"NJ"}, "")
        Assert.Equal("NJ", Rec(id).Fields("BillingState"))
        dt.UpdateObjects("Account", id, "Id", "System.String", {"NumberOfEmployees"}, {"77"}, "")
        ' NumberOfEmployees was just set to 77. Matching "77" with type System.Double finds the
        ' record by a numeric value.
        dt.UpdateObjects("Account", "77", "NumberOfEmployees", "System.Double", {"BillingCity"}, {"Seventy"}, "")
        Assert.Equal("Seventy", Rec(id).Fields("BillingCity"))
        ' No record matches, so nothing is updated; the next line checks that no record anywhere
        ' got "Never".
        dt.UpdateObjects("Account", "nobody has this", "Name", "System.String", {"BillingCity"}, {"Never"}, "")
        Assert.DoesNotContain(Server.Records, Function(r) r.Fields.ContainsKey("BillingCity") AndAlso r.Fields("BillingCity") = "Never")
        InsertMany("Account", {"Name", "BillingCity"}, {"Many", "Manyville"})
        ' All 201 "Manyville" records must be found and updated, beyond what one call takes, for
        ' the count of "MN" to reach 201.
        dt.UpdateObjects("Account", "Manyville", "BillingCity", "System.String", {"BillingState"}, {"MN"}, "")
        Assert.Equal(201, dt.CountSfObjects("Account", "MN", "BillingState"))
    End Sub

    <Fact>
    Public Sub MoveAndCloneToMasterRepointTheChildren()
        Dim master As String = NewAccount("Master")
        Dim old As String = NewAccount("Old")
        Dim contact As String = dt.InsertObject("Contact", {"LastName", "AccountId"}, {"Mover", old}, "")
        ' The clone gets AccountId set to master while the original contact keeps old. Only the
        ' listed fields are copied, and the owner id is passed for the copy.
        dt.CloneAndMoveToMaster("Contact", "AccountId", old, master, "LastName,AccountId,OwnerId", "005000000000009AAA")
        ' Single fails unless exactly one other "Mover" contact exists, so one clone was made.
        Dim clone As Server.Record = Server.Records.Single(Function(r) r.Type = "Contact" AndAlso r.Fields("Id") <> contact AndAlso r.Fields("LastName") = "Mover")
        Assert.Equal(master, clone.Fields("AccountId"))
        Assert.Equal(old, Rec(contact).Fields("AccountId"))
        ' MoveObjectToMaster repoints the original contact itself. After this, master has the
        ' clone plus the original: 2.
        dt.MoveObjectToMaster(master, "Contact", old)
        Assert.Equal(master, Rec(contact).Fields("AccountId"))
        Assert.Equal(2, dt.CountAccountContacts(master))
        Dim crowded As String = NewAccount("Crowded")
        InsertMany("Contact", {"LastName", "AccountId"}, {"Crowd", crowded})
        ' 201 "Crowd" contacts are cloned onto master: 2 + 201 = 203.
        dt.CloneAndMoveToMaster("Contact", "AccountId", crowded, master, "LastName,AccountId", "")
        Assert.Equal(203, dt.CountAccountContacts(master))
    End Sub

    <Fact>
    Public Sub BatchInsertKeepsOneKeyPerAddWithErrorForARejectedRecord()
        Dim batch As New sForceDT.BatchInsertObjects
        batch.tableName = "Account"
        ' With batchSize 2, the second add sends the first two records, so keyList already holds 2
        ' entries before forceInsert.
        batch.batchSize = 2
        batch.addInsertObject({"Name"}, {"Batch 1"}, Nothing, "k1")
        batch.addInsertObject({"BillingCity"}, {"no name"}, Nothing, "k2")
        batch.addInsertObject({"Name"}, {"Batch 3"}, Nothing, "k3")
        Assert.Equal(2, batch.keyList.Length)
        ' forceInsert sends the third record, growing keyList to 3.
        batch.forceInsert()
        ' extraKeyList keeps the caller's keys in add order. keyList holds the new ids, with
        ' "Error" at the position of k2, which lacks Name.
        Assert.Equal({"k1", "k2", "k3"}, batch.extraKeyList)
        Assert.Equal("Error", batch.keyList(1))
        Assert.Equal("Batch 3", Rec(batch.keyList(2)).Fields("Name"))
    End Sub

    <Fact>
    Public Sub BatchUpdatesAndDeletesFlushAtBatchSizeAndOnForce()
        Dim ids() As String = {NewAccount("BU 1"), NewAccount("BU 2"), NewAccount("BU 3")}
        Dim upd As New sForceDT.BatchUpdateObjects
        upd.tableName = "Account"
        upd.batchSize = 2
        upd.addUpdateObject(ids(0), {"BillingState"}, {"WA"})
        upd.addUpdateObject(ids(1), {"BillingState"}, {"WA"})
        ' The second add reached batchSize 2 and sent the update, so ids(1) already changed before
        ' any force call.
        Assert.Equal("WA", Rec(ids(1)).Fields("BillingState"))
        upd.addUpdateObject(ids(2), {"BillingState"}, {"WA"})
        upd.forceUpdate()
        ' The third update sat queued until forceUpdate sent it.
        Assert.Equal("WA", Rec(ids(2)).Fields("BillingState"))

        Dim sUpd As New sForceDT.BatchUpdateSObjects
        Dim obj As New Sforce30.sObject
        obj.type = "Account"
        obj.Id = ids(0)
        ' fieldsToNull clears BillingState, which the next assert sees as the key being gone from
        ' the record.
        obj.fieldsToNull = {"BillingState"}
        sUpd.addUpdateSObject(obj)
        sUpd.forceUpdate()
        Assert.False(Rec(ids(0)).Fields.ContainsKey("BillingState"))

        Dim del As New sForceDT.BatchDeleteObjects
        del.batchSize = 2
        For Each id As String In ids
            del.addDeleteObject(id)
        Next
        ' The second delete filled the batch of 2 and sent it. The third stays queued, so ids(2)
        ' still exists until forceDelete.
        Assert.Null(Rec(ids(1)))
        Assert.NotNull(Rec(ids(2)))
        del.forceDelete()
        Assert.Null(Rec(ids(2)))
    End Sub

    <Fact>
    Public Sub SelectIntoDataSetXFillsTheTableAcrossPages()
        Dim sel As New sForceDT.SelectIntoDataSetX
        sel.BatchSize = 2
        sel.BatchSizeSpecified = True
        sel.IDS_InDataSet = New DataSet
        Dim t As DataTable = sel.IDS_InDataSet.Tables.Add("Contact")
        t.Columns.Add("id")
        t.Columns.Add("LastName")
        sel.IDS_inTable = "Contact"
        sel.IDS_pullFields = {"LastName"}
        sel.IDS_SqlString = "SELECT Id, LastName FROM Contact WHERE AccountId = '001000000000001AAA'"
        ' SelectIntoDataSet returns before the rows arrive. The loop polls IDS_Done every 100 ms
        ' for at most 100 tries, about 10 s.
        sel.SelectIntoDataSet()
        Dim waited As Integer = 0
        While Not sel.IDS_Done AndAlso waited < 100
            Threading.Thread.Sleep(100)
            waited += 1
        End While
        Assert.Equal(2, sel.IDS_totalCount)
        Assert.Equal(2, sel.IDS_curCount)
        ' Names are sorted before comparing, so the order rows were added does not matter.
        Assert.Equal({"Doe", "Smith"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("LastName"))).OrderBy(Function(s) s))
        sel.BatchSizeSpecified = False
    End Sub

    <Fact>
    Public Sub CountsGiveTheNumberOfMatchingRecords()
        Const acme As String = "001000000000001AAA"
        Assert.Equal(1, dt.CountAccountOps(acme))
        Assert.Equal(1, dt.CountAccountObjects("Case", acme))
        Assert.Equal(1, dt.CountSfObjects("Contact", "ann.lee@globex.example", "Email"))
        Assert.Equal(2, dt.CountSubObjects("Opportunity", "005000000000001AAA", "OwnerId"))
        ' An unknown object type counts as 0 instead of raising an error.
        Assert.Equal(0, dt.CountSfObjects("NoSuchObject", acme, "AccountId"))
    End Sub

    <Fact>
    Public Sub ObjectIdsBecomeTypedTablesRetrievedInChunks()
        Dim ids() As String = {"001000000000001AAA", "001000000000002AAA", "001000000000003AAA"}
        ' With a maximum of 2, the three ids are retrieved as a chunk of 2 and then 1. Finally
        ' restores 1000.
        globalRetrieveMax = 2
        Dim ds As DataSet
        Try
            ds = dt.objectIDtoDataSet("Account", ids)
        Finally
            globalRetrieveMax = 1000
        End Try
        Dim t As DataTable = ds.Tables("Account")
        Assert.Equal(3, t.Rows.Count)
        ' Column types follow the fields' types, so NumberOfEmployees is Int32 rather than text.
        Assert.Equal(GetType(Int32), t.Columns("NumberOfEmployees").DataType)
        Assert.Equal(250, t.Rows(0)("NumberOfEmployees"))
        ' Rows are checked by position against the ids order, and the name keeps its quote and
        ' backslash.
        Assert.Equal("O'Hara \ Sons", t.Rows(2)("Name"))

        ' The single-id overload types Amount as a number, IsWon as Boolean and CloseDate as a
        ' Date.
        Dim one As DataTable = dt.objectIDtoDataSet("Opportunity", "006000000000002AAA").Tables(0)
        Assert.Equal(5000.5, one.Rows(0)("Amount"))
        Assert.Equal(True, one.Rows(0)("IsWon"))
        Assert.Equal(New Date(2026, 11, 30), one.Rows(0)("CloseDate"))

        ' This overload takes only the listed fields with the given soap types.
        Dim picked As DataTable = dt.objectIDtoDataSet("Contact", "003000000000003AAA", {"Id", "Email"}, {Sforce30.soapType.tnsID, Sforce30.soapType.xsdstring}).Tables(0)
        Assert.Equal("ann.lee@globex.example", picked.Rows(0)("Email"))

        Dim fields() As String = Nothing
        Dim types() As Integer = Nothing
        ' fields and types start as Nothing and are filled ByRef with the Case object's fields and
        ' their types. The dump table is then built from them.
        getFieldAndTypeArray(fields, types, "Case")
        Dim dump As New DataSet
        buildDumpDataTable(dump, "Case", fields, types)
        dt.RetreiveIntoDataSet(dump, strArray2CSV(fields), "Case", {"500000000000002AAA"})
        ' CaseNumber comes back as text, keeping its leading zeros.
        Assert.Equal("00001002", dump.Tables("Case").Rows(0)("CaseNumber"))
    End Sub

    <Fact>
    Public Sub GetParentDataSetRetrievesEachParentOnce()
        Dim contacts As New DataSet
        Dim children As DataTable = contacts.Tables.Add("Children")
        children.Columns.Add("AccountId")
        ' Four children hold two distinct parents, one of them twice, plus an empty id.
        For Each parent As String In {"001000000000002AAA", "001000000000001AAA", "", "001000000000001AAA"}
            children.Rows.Add(parent)
        Next
        Dim parents As DataTable = dt.GetParentDataSet(contacts, "Children", "AccountId", "Account", "Id", "Name").Tables("Account")
        ' Only the distinct non-empty ids are retrieved, so four children give two parent rows.
        Assert.Equal({"Acme Corporation", "Globex Inc"}, parents.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Name"))))
        children.Rows.Clear()
        children.Rows.Add("")
        ' A table holding only an empty id gives an empty Account table, not Nothing.
        Assert.Equal(0, dt.GetParentDataSet(contacts, "Children", "AccountId", "Account", "Id", "Name").Tables("Account").Rows.Count)
    End Sub

    <Fact>
    Public Sub SoqlCallsReadEveryPage()
        ' A batch size of 2 forces several pages, so the lengths only match if every page is read.
        ' BatchSizeSpecified is switched off in Finally.
        dt.BatchSize = 2
        dt.BatchSizeSpecified = True
        Try
            Dim all() As Sforce30.sObject = dt.SOQLtoSObjectArray("SELECT Id, Subject FROM Case")
            Assert.Equal(Server.Records.Where(Function(r) r.Type = "Case").Count, all.Length)
            Dim ds As New DataSet
            ds.Tables.Add("Opportunity").Columns.Add("Id")
            ds.Tables("Opportunity").Columns.Add("Name")
            dt.SOQLIntoDataSet(ds, "Opportunity", "SELECT Id, Name FROM Opportunity WHERE IsWon = false")
            Assert.Equal("Acme renewal", ds.Tables("Opportunity").Rows.Cast(Of DataRow).Single()("Name"))
        Finally
            dt.BatchSizeSpecified = False
        End Try
    End Sub

    <Fact>
    Public Sub CsvAndErrorLinesHaveOneLinePerRecordOrError()
        ' Each record becomes one CSV line ended by CRLF, with fields in the requested order.
        Assert.Equal("003000000000001AAA,Jane,Doe" & vbCrLf & "003000000000002AAA,John,Smith" & vbCrLf,
                     dt.getOriginalCSVdata("Contact", "001000000000001AAA", "AccountId", "System.String", {"Id", "FirstName", "LastName"}, ""))
        ' The match value "true" with type System.Boolean finds the one won opportunity.
        Assert.Equal("006000000000002AAA" & vbCrLf, dt.getOriginalCSVdata("Opportunity", "true", "IsWon", "System.Boolean", {"Id"}, ""))
        Dim quoted As String = dt.InsertObject("Contact", {"FirstName", "LastName"}, {"Mary" & vbLf & "Ann", "Doe, ""Jr"""}, "")
        ' Values holding a line break, a comma or a quote are wrapped in quotes, with inner quotes
        ' doubled: Doe, "Jr" becomes "Doe, ""Jr""".
        Assert.Equal(quoted & ",""Mary" & vbLf & "Ann"",""Doe, """"Jr""""""" & vbCrLf, dt.getOriginalCSVdata("Contact", quoted, "Id", "System.String", {"Id", "FirstName", "LastName"}, ""))
        ' Both saves fail: the Contact lacks LastName, and "Nope" is no object type. That gives
        ' one error line for each.
        Dim saves() As Sforce30.SaveResult = globalSForce.create({New Sforce30.sObject With {.type = "Contact"}, New Sforce30.sObject With {.type = "Nope"}})
        Dim lines() As String = dt.getReturnErrors(saves).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(2, lines.Length)
        Assert.StartsWith("Error for fields: LastName Message: Required fields are missing", lines(0))
        ' Deleting an id that does not exist gives one error line.
        Assert.Equal(1, dt.getDeleteReturnErrors(globalSForce.delete({"001999999999999AAA"})).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Length)
    End Sub
End Class
