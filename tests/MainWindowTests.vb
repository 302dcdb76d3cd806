''' <summary>
''' The main window and its dialogs through the real forms under Xvfb, against the stand-in
''' server. Each test starts with the agreement accepted and the run counter off a multiple of 5.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly encryption As New Encryption64
    ''' <summary>
    ''' Each form opened in a test is kept here so Dispose can close it after the test.
    ''' </summary>
    Private ReadOnly opened As New List(Of Form)

    Public Sub New()
        SaveSetting("Send2Salesforce", "AlvoRixAgreement", "Accept", "Yes")
        SaveSetting("Send2Salesforce", "Globals", "EndPoint", Url)
        SaveSetting("Send2Salesforce", "Globals", "UseProxy", "False")
        encryption.SaveSettingEncrypt("Send2Salesforce", "Login", "Auto", "False")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In opened
            f.Dispose()
        Next
    End Sub

    Private Function Open(Of T As {Form, New})() As T
        ' The Org setting is written encrypted before every form is created, so the form reads it
        ' when it loads.
        encryption.SaveSettingEncrypt("Send2Salesforce", "Login", "Org", "1")
        Dim f As New T
        opened.Add(f)
        f.Show()
        ' DoEvents lets the form's load and show handlers run before the test reads its controls.
        Application.DoEvents()
        Return f
    End Function

    Private Function LoggedIn() As s2sfdc
        Dim main As s2sfdc = Open(Of s2sfdc)()
        main.EditBoxLogin.Text = User
        main.EditBoxPassword.Text = Password
        main.UiButtonLogin.PerformClick()
        Return main
    End Function

    Private Sub ClickButtonCell(ByVal grid As Janus.Windows.GridEX.GridEX, ByVal column As String, ByVal row As Integer)
        ' DataGridView's protected OnCellClick is invoked on the GridEX through reflection,
        ' raising a cell click on the given column and row as a user's click would.
        Dim onCellClick As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onCellClick.Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns(column).Index, row)})
    End Sub

    <Fact>
    Public Sub AgreementContinueIsEnabledByTheBoxAndStoresTheAcceptance()
        ' The acceptance is reset to "No" so the dialog opens with Continue disabled.
        SaveSetting("Send2Salesforce", "AlvoRixAgreement", "Accept", "No")
        Dim dialog As agreement = Open(Of agreement)()
        Assert.False(dialog.btnAccept.Enabled)
        dialog.CheckBox1.Checked = True
        Assert.True(dialog.btnAccept.Enabled)
        dialog.btnAccept.PerformClick()
        Assert.Equal("Yes", GetSetting("Send2Salesforce", "AlvoRixAgreement", "Accept", "No"))
    End Sub

    <Fact>
    Public Sub FilesGivenOnTheCommandLineAreLoadedAndCounted()
        Dim main As s2sfdc = Open(Of s2sfdc)()
        ' The status panel shows the count of globalUploadFileNames, and each of those files must
        ' exist.
        Assert.Equal(globalUploadFileNames.Length & " Files Loaded", main.UiStatusBar1.Panels("File").Text)
        Assert.All(globalUploadFileNames, Sub(f) Assert.True(IO.File.Exists(f)))
        Assert.Equal("Version: 1.1", main.UiStatusBar1.Panels("FileProgress").Text)
        Dim parseSpace As Reflection.MethodInfo = GetType(s2sfdc).GetMethod("parseSpace", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' parseSpace splits on spaces outside quotes and joins the parts with "|". The quoted path
        ' keeps its quotes and inner space.
        Assert.Equal({"""/tmp/a b.txt""", "/tmp/c.txt"}, CStr(parseSpace.Invoke(main, {"""/tmp/a b.txt"" /tmp/c.txt", " ", "|"})).Split("|"c))
    End Sub

    <Fact>
    Public Sub LoginEnablesTheSearchBox()
        Dim main As s2sfdc = LoggedIn()
        Assert.Equal("Logged In", main.UiStatusBar1.Panels("Status").Text)
        Assert.True(main.UiGroupBoxSearch.Enabled)
    End Sub

    <Fact>
    Public Sub LoginAutomaticallyStoresTheLoginEncryptedForTheNextStart()
        Dim main As s2sfdc = Open(Of s2sfdc)()
        ' Checking Save Login disables the login box, and the test still types into it.
        main.UiCheckBoxSaveLogin.Checked = True
        Assert.False(main.EditBoxLogin.Enabled)
        main.EditBoxLogin.Text = User
        main.EditBoxPassword.Text = Password
        main.UiButtonLogin.PerformClick()
        ' The stored login must not be the plain user name; it reads back as User only through
        ' GetSettingEncrypt.
        Assert.NotEqual(User, GetSetting("Send2Salesforce", "Login", "Login", ""))
        Assert.Equal(User, encryption.GetSettingEncrypt("Send2Salesforce", "Login", "Login", ""))

        ' globalIsLogin is cleared so the next form has to log in from the stored settings, as on
        ' a new start.
        globalIsLogin = False
        Dim nextStart As s2sfdc = Open(Of s2sfdc)()
        Assert.Equal("Logged In", nextStart.UiStatusBar1.Panels("Status").Text)
        Assert.Equal(User, nextStart.EditBoxLogin.Text)
        ' Unchecking Save Login and logging in clears the stored password and sets Auto to
        ' "False".
        nextStart.UiCheckBoxSaveLogin.Checked = False
        nextStart.UiButtonLogin.PerformClick()
        Assert.Equal("", encryption.GetSettingEncrypt("Send2Salesforce", "Login", "Password", "x"))
        Assert.Equal("False", encryption.GetSettingEncrypt("Send2Salesforce", "Login", "Auto", ""))
    End Sub

    <Fact>
    Public Sub SearchOpensOnlyTheGroupsWithHitsWithUseAndViewButtons()
        Dim main As s2sfdc = LoggedIn()
        main.EditBoxSearch.Text = "acme"
        main.UiButtonSearch.PerformClick()
        Assert.All(main.ExplorerBar1.Groups, Sub(g) Assert.True(g.Expanded))
        ' The first group's item is 90 pixels high when the search has hits.
        Assert.Equal(90, main.ExplorerBar1.Groups(0).Items(0).ContainerHeight)
        Assert.Equal({"Use", "View", "Name", "BillingCity", "BillingState"}, main.GridEXAccount.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
        Assert.Equal(2, main.GridEXContact.Rows.Count)

        main.EditBoxSearch.Text = "printer"
        main.UiButtonSearch.PerformClick()
        ' Only the fourth group, Case, has a hit for "printer", so only it is expanded.
        Assert.Equal({False, False, False, True}, main.ExplorerBar1.Groups.Select(Function(g) g.Expanded))
        Assert.Equal("Acme printer jam", main.GridEXCase.GetRow().DataRow("Subject"))
    End Sub

    <Fact>
    Public Sub UseAttachesEveryLoadedFileToTheRowsRecord()
        Dim main As s2sfdc = LoggedIn()
        main.EditBoxSearch.Text = "globex invoice"
        main.UiButtonSearch.PerformClick()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "quote for globex.txt")
        IO.File.WriteAllText(file, "quote")
        globalUploadFileNames = {file}
        ' The Use button on the first Case row attaches each file in globalUploadFileNames to that
        ' case. The new Attachment is the last server record.
        ClickButtonCell(main.GridEXCase, "Use", 0)
        Dim attachment As Server.Record = Server.Records.Last()
        Assert.Equal("Attachment", attachment.Type)
        Assert.Equal("500000000000002AAA", attachment.Fields("ParentId"))
        Assert.Equal("quote for globex.txt", attachment.Fields("Name"))
        ' The attachment body is sent as Base64 of the file's bytes.
        Assert.Equal("quote", Text.Encoding.UTF8.GetString(Convert.FromBase64String(attachment.Fields("Body"))))
        Assert.Equal("Logged In", main.UiStatusBar1.Panels("Status").Text)
    End Sub

    <Fact>
    Public Sub ProxySettingsAreStoredAndAppliedOnOkOnly()
        Dim dialog As ProxySetting = Open(Of ProxySetting)()
        dialog.cbUseProxy.Checked = True
        Assert.True(dialog.OptionTbUserName.Enabled)
        dialog.OptionsTbProxyServer.Text = "http://proxy.invalid"
        dialog.OptionTbPort.Text = "3128"
        dialog.OptionTbUserName.Text = "proxyuser"
        dialog.UiButtonOK.PerformClick()
        Assert.Equal("proxy.invalid", GetSetting("Send2Salesforce", "Globals", "ProxyServer", ""))
        Assert.Equal("proxyuser", encryption.DecryptFromBase64String(GetSetting("Send2Salesforce", "Globals", "ProxyUserName", ""), "AlvoRix"))
        ' OK applies the proxy at once through WebRequest.DefaultWebProxy.
        Assert.Equal(New Uri("http://proxy.invalid:3128"), CType(Net.WebRequest.DefaultWebProxy, Net.WebProxy).Address)
        ' The proxy is cleared so the next line shows the main window reapplying it from settings
        ' when it opens.
        Net.WebRequest.DefaultWebProxy = Nothing
        Open(Of s2sfdc)()
        Assert.Equal(New Uri("http://proxy.invalid:3128"), CType(Net.WebRequest.DefaultWebProxy, Net.WebProxy).Address)

        Dim cancelled As ProxySetting = Open(Of ProxySetting)()
        Assert.Equal("proxyuser", cancelled.OptionTbUserName.Text)
        cancelled.TextBoxEndPoint.Text = "http://elsewhere.invalid"
        cancelled.UiButtonCancel.PerformClick()
        Assert.Equal(Url, globalEndpointURL)

        Dim off As ProxySetting = Open(Of ProxySetting)()
        off.cbUseProxy.Checked = False
        off.OptionTbPort.Text = ""
        ' With the proxy off and the port box empty, UseProxy becomes "False" but the stored port
        ' stays "3128". Login then works without a proxy.
        off.UiButtonOK.PerformClick()
        Assert.Equal("False", GetSetting("Send2Salesforce", "Globals", "UseProxy", ""))
        Assert.Equal("3128", GetSetting("Send2Salesforce", "Globals", "ProxyPort", ""))
        Assert.True(New sForceDT().Login(User, Password))
    End Sub

End Class
