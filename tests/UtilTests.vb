''' <summary>
''' The rules that sfutil and Encryption64 give the data calls.
''' </summary>
Public Class UtilTests
    <Fact>
    Public Sub FixIdAddsOneCheckCharacterPerFiveCharacters()
        ' Each five-character chunk adds one check character, and the expectations follow the
        ' upper-case letters in it: "aBcde" gives C, "FGhij" gives D, the all-capital "KLMNO"
        ' gives 5 and all-lower or digit chunks give A.
        Assert.Equal("001000000000001AAA", FixID("001000000000001"))
        Assert.Equal("aBcdeFGhijKLMNOCD5", FixID("aBcdeFGhijKLMNO"))
    End Sub

    <Fact>
    Public Sub ListAndTableHelpersMatchIgnoringCase()
        Assert.True(inList("name", "Id,Name"))
        Assert.True(inList("name", "Id;Name", ";"))
        ' With the last argument True, every item of the first list must be in the second,
        ' ignoring order and case, so the missing "c" on the next line fails.
        Assert.True(inList("a,b", "B;A", ";", True))
        Assert.False(inList("a,c", "a;b", ";", True))
        Assert.True(inListArray("NAME", {"Id", "Name"}))
        ' The True flag stops "NAME" from matching "Name".
        Assert.False(inListArray("NAME", {"Id", "Name"}, True))
        Assert.Equal("a,b", strArray2CSV({"a", "b"}))
        Assert.Equal("", strArray2CSV(Nothing))
        Dim ds As New DataSet
        ds.Tables.Add("Account").Columns.Add("BillingCity")
        Assert.True(tabExists(ds, "account"))
        Assert.True(colExists(ds.Tables(0), "billingcity"))
        Assert.Equal("1", DbVarAsString(True))
        Assert.Equal("2026-12-15T08:30:00", DbVarAsString(New Date(2026, 12, 15, 8, 30, 0)))
        Assert.Equal("", DbVarAsString(DBNull.Value))
        Dim target() As Sforce30.sObject = Nothing
        ' Starting from Nothing, each call appends to target, so one then two objects make three.
        SObjArrayCopy({New Sforce30.sObject}, target)
        SObjArrayCopy({New Sforce30.sObject, New Sforce30.sObject}, target)
        Assert.Equal(3, target.Length)
    End Sub

    <Fact>
    Public Sub EncryptedSettingsRoundTrip()
        Dim encryption As New Encryption64
        encryption.SaveSettingEncrypt("Send2Salesforce", "Tests", "Secret", "p@ss wörd")
        ' The stored registry value must differ from the plain text.
        Assert.NotEqual("p@ss wörd", GetSetting("Send2Salesforce", "Tests", "Secret", ""))
        Assert.Equal("p@ss wörd", encryption.GetSettingEncrypt("Send2Salesforce", "Tests", "Secret", ""))
        Assert.Equal("fallback", encryption.GetSettingEncrypt("Send2Salesforce", "Tests", "Missing", "fallback"))
    End Sub
End Class
