' Main form of a tool that attaches local files to Salesforce records. On load it takes file paths
' from the command line or a file dialog and keeps only those that exist. It also applies stored
' proxy settings and may log in at once with saved credentials through sForceDT. A search runs a
' FIND query whose result tables fill four grids, one per object type. A row's Use button uploads
' every kept file as an attachment to that row's record, and its View button opens the record in
' the browser. Settings, login state, file lists and the service binding are shared through global
' variables that this form sets and its handlers read.
Imports System.IO

Public Class s2sfdc

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Globals"
    ''' <summary>
    ''' Win32 PlaySound taking a file path; it returns nonzero on success, and loginSound and
    ''' beepSound test that before falling back to Beep.
    ''' </summary>
    Private Declare Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" (ByVal lpszName As String, ByVal hModule As IntPtr, ByVal dwFlags As Integer) As Integer
    Public Const SND_NOSTOP = &H10         ' Don't stop any currently playing sound.
    Public Const SND_ASYNC = &H1         ' play asynchronously
    Public Const SND_LOOP = &H8         ' loop the sound
    Public Const SND_NOWAIT = &H2000     ' don't wait if the driver is busy
#End Region

#Region "Util Functions"
    ''' <summary>
    ''' Plays chime.wav from the application folder. Only SND_NOSTOP is passed, with no async flag,
    ''' so the call blocks until the sound ends. If PlaySound returns 0, for example because the
    ''' file is missing, the plain system beep is used instead.
    ''' </summary>
    Private Sub loginSound()
        Dim retval As Long
        retval = PlaySound(System.AppDomain.CurrentDomain.BaseDirectory & "chime.wav", IntPtr.Zero, SND_NOSTOP)
        If retval = 0& Then Beep()
    End Sub
    ''' <summary>
    ''' Same as loginSound but with beep_006.wav; it is called once for each file that uploads
    ''' successfully.
    ''' </summary>
    Private Sub beepSound()
        Dim retval As Long
        retval = PlaySound(System.AppDomain.CurrentDomain.BaseDirectory & "beep_006.wav", IntPtr.Zero, SND_NOSTOP)
        If retval = 0& Then Beep()
    End Sub
    ''' <summary>
    ''' Replaces each OldLimit character with newLimit except between double quotes, so quoted paths
    ''' that contain spaces stay whole. The flag starts True and flips at every quote, and
    ''' replacement happens only while it is True: before the first quote and after each closing
    ''' one. Example with " " to "|": the input "a b.txt" c.txt, with its quotes, becomes "a
    ''' b.txt"|c.txt, which Split("|") turns into two names. The quotes themselves are kept; the
    ''' load handler strips them.
    ''' </summary>
    Private Function parseSpace(ByVal pStr As String, ByVal OldLimit As String, ByVal newLimit As String) As String
        Dim nextChar As String
        Dim InQuotes As Boolean = True
        Dim ret As String = ""
        Dim X As Integer
        For X = 0 To pStr.Length - 1  'Loop through the whole string by single characters
            nextChar = pStr.Substring(X, 1)  'Grab the next character
            If nextChar.Equals("""") Then InQuotes = Not InQuotes  'Keep track of whether it is between "quotes"
            If nextChar.Equals(OldLimit) And InQuotes Then nextChar = newLimit  'Replace the character outside quotes only
            ret = ret + nextChar
        Next
        Return ret
    End Function
#End Region


    ''' <summary>
    ''' Startup sequence: agreement, global settings, file list, proxy, optional auto-login, then
    ''' the run counter. The proxy is selected before the login call so that login traffic already
    ''' goes through it. The file list is built before the status bar reports its count.
    ''' </summary>
    Private Sub s2sfdc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim encryption As New Encryption64
        Dim numfiles As Integer = 0
        ' The agreement dialog is shown modally whenever the stored Accept value is still "No",
        ' which is also the default when nothing is stored.
        If (GetSetting("Send2Salesforce", "AlvoRixAgreement", "Accept", "No") = "No") Then
            Dim tAgreement As New agreement
            tAgreement.ShowDialog()
        End If
        ' Compressed requests and responses are turned on for the shared service binding that
        ' later calls use.
        globalSForce.AcceptZippedResponse = True 'AcceptZippedResponse
        globalSForce.SendZippedRequest = True
        ' Run counter, stored through Encryption64 and defaulting to 0 on the first run; it is
        ' incremented at the end of this handler and drives the nag screen.
        globalNumLogins = CLng(encryption.GetSettingEncrypt("Send2Salesforce", "Login", "Org", "0"))
        globalUseProxy = GetSetting("Send2Salesforce", "Globals", "UseProxy", "False")
        globalProxyServer = GetSetting("Send2Salesforce", "Globals", "ProxyServer", "Enter proxy server name")
        globalProxyPort = GetSetting("Send2Salesforce", "Globals", "ProxyPort", "80")
        ' Proxy user, password and domain are stored encrypted and decrypted here; when nothing is
        ' stored, the built-in default strings go through the same decryption.
        globalProxyUserName = encryption.DecryptFromBase64String(GetSetting("Send2Salesforce", "Globals", "ProxyUserName", "vH3nQX6OPzV58mCd9SsB/w=="), "AlvoRix", "")
        globalProxyPassword = encryption.DecryptFromBase64String(GetSetting("Send2Salesforce", "Globals", "ProxyPassword", "fm720LmosyU="), "AlvoRix", "")
        globalProxyDomain = encryption.DecryptFromBase64String(GetSetting("Send2Salesforce", "Globals", "ProxyDomain", "lz1BvgWzx5s="), "AlvoRix", "")
        globalEndpointURL = GetSetting("Send2Salesforce", "Globals", "EndPoint", "")
        globalShowHelp = GetSetting("Send2Salesforce", "Globals", "ShowHelp", "True")
        ' Command() gives the raw command line after the program name, so several paths arrive as
        ' one string, with quotes around those that contain spaces.
        globalFileName = Command()
        ' A command line shorter than 3 characters counts as no file argument, so the user picks
        ' the files interactively.
        If (globalFileName.Length < 3) Then
            If (globalShowHelp) Then
                Dim tHelp As New S2SHelp
                tHelp.ShowDialog()
            End If
            ' Cancelling the file dialog ends the whole application with End, since there is
            ' nothing to upload.
            If (OpenFileDialogS2S.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
                MsgBox("No files selected")
                End
            End If
            globalFileNames = OpenFileDialogS2S.FileNames
        Else
            ' Splits on spaces outside quotes; for example, C:\a.doc "C:\My Docs\b.xls" yields
            ' C:\a.doc and "C:\My Docs\b.xls", and the loop below removes the quotes.
            globalFileNames = parseSpace(globalFileName, " ", "|").Split("|")
        End If
        ' A name goes into globalUploadFileNames only if it names an existing file once its quotes
        ' are removed. The array grows by one slot per hit with ReDim Preserve, so numfiles is
        ' always the next free index. Other names are dropped silently, including the empty pieces
        ' that double spaces leave after Split.
        For Each fname As String In globalFileNames
            If (File.Exists(fname.Replace("""", ""))) Then
                ReDim Preserve globalUploadFileNames(numfiles)
                globalUploadFileNames(numfiles) = fname.Replace("""", "")
                numfiles = numfiles + 1
            End If
        Next
        UiStatusBar1.Panels("File").Text = globalUploadFileNames.Length & " Files Loaded"
        UiStatusBar1.Panels("FileProgress").Text = "Version: " & globalVersion
        ' Setting Checked here raises UiCheckBoxSaveLogin_CheckedChanged, which disables the login
        ' boxes and writes the Auto value back.
        UiCheckBoxSaveLogin.Checked = CBool(encryption.GetSettingEncrypt("Send2Salesforce", "Login", "Auto", "False"))
        If (globalUseProxy) Then
            Try
                Dim CredentialObj As New System.Net.NetworkCredential

                globalIWebProxy = New System.Net.WebProxy("http://" & globalProxyServer & ":" & globalProxyPort, True)
                CredentialObj.Domain = globalProxyDomain
                CredentialObj.UserName = globalProxyUserName
                CredentialObj.Password = globalProxyPassword
                globalIWebProxy.Credentials = CredentialObj
                ' Makes this proxy the process-wide default, so web requests that don't set their
                ' own proxy use it.
                System.Net.GlobalProxySelection.Select = globalIWebProxy
            Catch ex As Exception
                globalUseProxy = False
                MsgBox("Error in Proxy settings - Proxy settings will be ignored", vbCritical, "Proxy Error")
            End Try

        End If
        ' With saved login enabled, the stored credentials are put into the boxes and login is
        ' attempted at once; otherwise no login is attempted here.
        If (UiCheckBoxSaveLogin.Checked) Then
            UiStatusBar1.Panels("Status").Text = "Logging In"
            EditBoxLogin.Text = encryption.GetSettingEncrypt("Send2Salesforce", "Login", "Login", "")
            EditBoxPassword.Text = encryption.GetSettingEncrypt("Send2Salesforce", "Login", "Password", "")
            Dim dt As New sForceDT
            globalIsLogin = dt.Login(EditBoxLogin.Text, EditBoxPassword.Text)
        End If
        If (globalIsLogin) Then
            ' This handler and the login button enable the search panel, and in both places only
            ' after a successful login.
            UiGroupBoxSearch.Enabled = True
            UiStatusBar1.Panels("Status").Text = "Logged In"
            loginSound()
        Else
            UiStatusBar1.Panels("Status").Text = "Not Logged In"
        End If
        ' The counter is saved before the nag check, which uses the value read at start. The first
        ' run reads 0, saves 1 and shows the nag because 0 Mod 5 = 0. The sixth run reads 5 and
        ' shows it again, so it appears on runs 1, 6, 11 and so on.
        encryption.SaveSettingEncrypt("Send2Salesforce", "Login", "Org", (globalNumLogins + 1).ToString)
        If ((globalNumLogins Mod 5) = 0) Then
            nagScreen()
        End If

    End Sub

    ''' <summary>
    ''' Runs a FIND search for the search box text across contacts, accounts, opportunities and
    ''' cases, then rebuilds each grid for the tables that came back. Grids and explorer groups are
    ''' reset and collapsed first, so the results of an earlier search don't stay visible.
    ''' </summary>
    Private Sub UiButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSearch.Click
        Dim ds As New DataSet
        Dim dt As New sForceDT
        ' Total pixel height shared among the result panels that get shown.
        Dim mH As Integer = 360
        ds.Reset()
        GridEXAccount.Reset()
        GridEXContact.Reset()
        GridEXOpportunity.Reset()
        GridEXCase.Reset()
        ExplorerBar1.Groups(0).Expanded = False
        ExplorerBar1.Groups(1).Expanded = False
        ExplorerBar1.Groups(2).Expanded = False
        ExplorerBar1.Groups(3).Expanded = False
        UiStatusBar1.Panels("Status").Text = "Searching"
        ' Lets the status text repaint before the blocking search call.
        Application.DoEvents()
        ' Backslash is escaped first, then quote and braces, so the backslashes added by the later
        ' replacements are not doubled again. Example: the text a"b{ becomes FIND {"a\"b\{"}
        ' followed by the RETURNING clause.
        Dim soqlstmt As String = "FIND {""" + EditBoxSearch.Text.Replace("\", "\\").Replace("""", "\""").Replace("{", "\{").Replace("}", "\}") + """"
        ' Asks for four object types, each with Id plus three display fields; Id is fetched for
        ' the row buttons but hidden from the grids.
        soqlstmt = soqlstmt + "}  RETURNING contact(id,firstname, lastname,email),account(id,name,billingcity,billingstate),opportunity(id,name,stagename,amount),case(id,subject,type,casenumber)"
        ds = dt.GetSearchResults(soqlstmt)
        ' Getting nothing back is treated as no match: the panels stay collapsed and the status
        ' text stays at "Searching".
        If IsNothing(ds) Then
            MsgBox("No objects found", vbOKOnly + vbInformation, "Send to salesforce")
            Exit Sub
        End If

        ' Splits 360 pixels evenly among the returned tables, and assigning the division to an
        ' Integer rounds it; for example, 3 tables give 120 each and 4 give 90.
        mH = mH / ds.Tables.Count

        ' This branch runs when tabExists reports an Account table; otherwise its panel gets zero
        ' height and stays collapsed.
        If tabExists(ds, "Account") Then
            Dim aLayout As Janus.Windows.GridEX.GridEXLayout

            ' Grid table built in code: two 18-pixel image-button columns first, then one
            ' read-only column per returned field.
            Dim accountTable As New Janus.Windows.GridEX.GridEXTable
            accountTable.DataMember = "Account"
            accountTable.Key = "Account"
            accountTable.RowHeight = 18

            Dim newCol As Janus.Windows.GridEX.GridEXColumn
            ' The Use column shows image 3 in all four grids. Clicking it uploads the loaded files
            ' to this row's record through GridEX_ColumnButtonClick, which matches the column by
            ' key.
            newCol = accountTable.Columns.Add("Use")
            newCol.Caption = "Use"
            newCol.Width = 18
            newCol.ButtonStyle = Janus.Windows.GridEX.ButtonStyle.Image
            newCol.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
            newCol.ButtonImage = ImageList1.Images(3)
            newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
            newCol.CellStyle.ImageHorizontalAlignment = Janus.Windows.GridEX.ImageHorizontalAlignment.Near
            ' The View column uses the account image; its key is what the button handler matches
            ' after lowercasing.
            newCol = accountTable.Columns.Add("View")
            newCol.Caption = "View"
            newCol.Width = 18
            newCol.ButtonStyle = Janus.Windows.GridEX.ButtonStyle.Image
            newCol.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
            newCol.ButtonImage = ImageList1.Images(0)
            newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
            newCol.CellStyle.ImageHorizontalAlignment = Janus.Windows.GridEX.ImageHorizontalAlignment.Near

            For Each column As System.Data.DataColumn In ds.Tables("Account").Columns
                ' Id is left out of the visible columns (the compare ignores case), but it stays
                ' in the bound DataRow, where the button handler reads it.
                If (column.ColumnName.ToLower <> "id") Then

                    newCol = accountTable.Columns.Add(column.ColumnName)
                    newCol.DataMember = column.ColumnName
                    newCol.Caption = column.ColumnName
                    newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
                End If
            Next column

            GridEXAccount.RootTable = accountTable

            'then the layout...
            aLayout = Me.GridEXAccount.GetLayout
            aLayout.Key = "Account"
            aLayout.DataSource = ds
            aLayout.DataMember = "Account"
            Me.GridEXAccount.Layouts.Add(aLayout)

            ' The layout taken from the grid is stored under the key Account and made current
            ' before the grid is bound to the dataset's Account table.
            Me.GridEXAccount.CurrentLayout = Me.GridEXAccount.Layouts("Account")
            GridEXAccount.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.True
            GridEXAccount.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
            GridEXAccount.GroupByBoxVisible = False
            GridEXAccount.ColumnAutoResize = True
            ' All four grids are bound to the same DataSet, and each shows only its own table,
            ' chosen by name.
            GridEXAccount.SetDataBinding(ds, "Account")
            ' The Account panel gets its share of the height and is opened.
            ExplorerBar1.Groups(0).Items(0).ContainerHeight = mH
            ExplorerBar1.Groups(0).Expanded = True
        Else
            ExplorerBar1.Groups(0).Items(0).ContainerHeight = 0
            ExplorerBar1.Groups(0).Expanded = False
        End If
        ' The Contact block mirrors the Account one; only the table name, the grid, group index 1
        ' and View image 1 differ.
        If tabExists(ds, "Contact") Then
            Dim bLayout As Janus.Windows.GridEX.GridEXLayout

            Dim contactTable As New Janus.Windows.GridEX.GridEXTable
            contactTable.DataMember = "Contact"
            contactTable.Key = "Contact"
            contactTable.RowHeight = 18

            Dim newCol As Janus.Windows.GridEX.GridEXColumn
            newCol = contactTable.Columns.Add("Use")
            newCol.Caption = "Use"
            newCol.Width = 18
            newCol.ButtonStyle = Janus.Windows.GridEX.ButtonStyle.Image
            newCol.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
            newCol.ButtonImage = ImageList1.Images(3)
            newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
            newCol.CellStyle.ImageHorizontalAlignment = Janus.Windows.GridEX.ImageHorizontalAlignment.Near
            newCol = contactTable.Columns.Add("View")
            newCol.Caption = "View"
            newCol.Width = 18
            newCol.ButtonStyle = Janus.Windows.GridEX.ButtonStyle.Image
            newCol.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
            newCol.ButtonImage = ImageList1.Images(1)
            newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
            newCol.CellStyle.ImageHorizontalAlignment = Janus.Windows.GridEX.ImageHorizontalAlignment.Near

            For Each column As System.Data.DataColumn In ds.Tables("Contact").Columns
                If (column.ColumnName.ToLower <> "id") Then

                    newCol = contactTable.Columns.Add(column.ColumnName)
                    newCol.DataMember = column.ColumnName
                    newCol.Caption = column.ColumnName
                    newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
                End If
            Next column

            GridEXContact.RootTable = contactTable

            'then the layout...
            bLayout = Me.GridEXContact.GetLayout
            bLayout.Key = "Contact"
            bLayout.DataSource = ds
            bLayout.DataMember = "Contact"
            Me.GridEXContact.Layouts.Add(bLayout)

            Me.GridEXContact.CurrentLayout = Me.GridEXContact.Layouts("Contact")
            GridEXContact.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.True
            GridEXContact.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
            GridEXContact.GroupByBoxVisible = False
            GridEXContact.ColumnAutoResize = True
            GridEXContact.SetDataBinding(ds, "Contact")
            ExplorerBar1.Groups(1).Items(0).ContainerHeight = mH
            ExplorerBar1.Groups(1).Expanded = True
        Else
            ExplorerBar1.Groups(1).Items(0).ContainerHeight = 0
            ExplorerBar1.Groups(1).Expanded = False
        End If

        ' The Opportunity block follows the same pattern with group 2 and View image 2.
        If tabExists(ds, "Opportunity") Then
            Dim bLayout As Janus.Windows.GridEX.GridEXLayout

            Dim opportunityTable As New Janus.Windows.GridEX.GridEXTable
            opportunityTable.DataMember = "Opportunity"
            opportunityTable.Key = "Opportunity"
            opportunityTable.RowHeight = 18

            Dim newCol As Janus.Windows.GridEX.GridEXColumn
            newCol = opportunityTable.Columns.Add("Use")
            newCol.Caption = "Use"
            newCol.Width = 18
            newCol.ButtonStyle = Janus.Windows.GridEX.ButtonStyle.Image
            newCol.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
            newCol.ButtonImage = ImageList1.Images(3)
            newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
            newCol.CellStyle.ImageHorizontalAlignment = Janus.Windows.GridEX.ImageHorizontalAlignment.Near

            newCol = opportunityTable.Columns.Add("View")
            newCol.Caption = "View"
            newCol.Width = 18
            newCol.ButtonStyle = Janus.Windows.GridEX.ButtonStyle.Image
            newCol.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
            newCol.ButtonImage = ImageList1.Images(2)
            newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
            newCol.CellStyle.ImageHorizontalAlignment = Janus.Windows.GridEX.ImageHorizontalAlignment.Near

            For Each column As System.Data.DataColumn In ds.Tables("Opportunity").Columns
                If (column.ColumnName.ToLower <> "id") Then

                    newCol = opportunityTable.Columns.Add(column.ColumnName)
                    newCol.DataMember = column.ColumnName
                    newCol.Caption = column.ColumnName
                    newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
                End If
            Next column

            GridEXOpportunity.RootTable = opportunityTable
            bLayout = Me.GridEXOpportunity.GetLayout
            bLayout.Key = "Opportunity"
            bLayout.DataSource = ds
            bLayout.DataMember = "Opportunity"
            Me.GridEXOpportunity.Layouts.Add(bLayout)

            Me.GridEXOpportunity.CurrentLayout = Me.GridEXOpportunity.Layouts("Opportunity")
            GridEXOpportunity.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.True
            GridEXOpportunity.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
            GridEXOpportunity.GroupByBoxVisible = False
            GridEXOpportunity.ColumnAutoResize = True
            GridEXOpportunity.SetDataBinding(ds, "Opportunity")
            ExplorerBar1.Groups(2).Items(0).ContainerHeight = mH
            ExplorerBar1.Groups(2).Expanded = True
        Else
            ExplorerBar1.Groups(2).Items(0).ContainerHeight = 0
            ExplorerBar1.Groups(2).Expanded = False
        End If
        ' The Case block uses group 3 and View image 4. Like the others, it is keyed by the object
        ' name "Case", which has to match the table name in the returned DataSet for tabExists and
        ' Tables("Case") to find it.
        If tabExists(ds, "Case") Then
            Dim bLayout As Janus.Windows.GridEX.GridEXLayout

            Dim caseTable As New Janus.Windows.GridEX.GridEXTable
            caseTable.DataMember = "Case"
            caseTable.Key = "Case"
            caseTable.RowHeight = 18

            Dim newCol As Janus.Windows.GridEX.GridEXColumn
            newCol = caseTable.Columns.Add("Use")
            newCol.Caption = "Use"
            newCol.Width = 18
            newCol.ButtonStyle = Janus.Windows.GridEX.ButtonStyle.Image
            newCol.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
            newCol.ButtonImage = ImageList1.Images(3)
            newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
            newCol.CellStyle.ImageHorizontalAlignment = Janus.Windows.GridEX.ImageHorizontalAlignment.Near
            newCol = caseTable.Columns.Add("View")
            newCol.Caption = "View"
            newCol.Width = 18
            newCol.ButtonStyle = Janus.Windows.GridEX.ButtonStyle.Image
            newCol.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
            newCol.ButtonImage = ImageList1.Images(4)
            newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
            newCol.CellStyle.ImageHorizontalAlignment = Janus.Windows.GridEX.ImageHorizontalAlignment.Near

            For Each column As System.Data.DataColumn In ds.Tables("Case").Columns
                If (column.ColumnName.ToLower <> "id") Then

                    newCol = caseTable.Columns.Add(column.ColumnName)
                    newCol.DataMember = column.ColumnName
                    newCol.Caption = column.ColumnName
                    newCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
                End If
            Next column

            GridEXCase.RootTable = caseTable
            bLayout = Me.GridEXCase.GetLayout
            bLayout.Key = "Case"
            bLayout.DataSource = ds
            bLayout.DataMember = "Case"
            Me.GridEXCase.Layouts.Add(bLayout)

            Me.GridEXCase.CurrentLayout = Me.GridEXCase.Layouts("Case")
            GridEXCase.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.True
            GridEXCase.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
            GridEXCase.GroupByBoxVisible = False
            GridEXCase.ColumnAutoResize = True
            GridEXCase.SetDataBinding(ds, "Case")
            ExplorerBar1.Groups(3).Items(0).ContainerHeight = mH
            ExplorerBar1.Groups(3).Expanded = True
        Else
            ExplorerBar1.Groups(3).Items(0).ContainerHeight = 0
            ExplorerBar1.Groups(3).Expanded = False
        End If
        ' The status returns to Logged In once all four panels are set.
        UiStatusBar1.Panels("Status").Text = "Logged In"
    End Sub


    Private Sub ExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Janus.Windows.ExplorerBar.ItemEventArgs) Handles ExplorerBar1.ItemClick
    End Sub

    ''' <summary>
    ''' One handler serves the button columns of all four grids. The lowercased column key picks the
    ''' action, and the grid's current row supplies the record id. Buttons in any other column do
    ''' nothing.
    ''' </summary>
    Private Sub GridEX_ColumnButtonClick(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXAccount.ColumnButtonClick, GridEXContact.ColumnButtonClick, GridEXOpportunity.ColumnButtonClick, GridEXCase.ColumnButtonClick
        Select Case e.Column.Key.ToLower
            Case "view"
                ShowSalesforceData(e.Column.GridEX.GetRow.DataRow("id"))
            Case "use"
                UiStatusBar1.Panels("Status").Text = "Uploading...."
                ' Refresh plus DoEvents let the status text show before the uploads block the UI.
                Refresh()
                Application.DoEvents()
                Dim sfDT As New sForceDT
                Dim fn As String
                ' Each loaded file is uploaded on its own, named by its file name without the
                ' folder. A failure shows a message and moves on to the next file, and a success
                ' beeps, so n files give n messages or beeps in total.
                For Each fn In globalUploadFileNames
                    If (Not sfDT.loadAttachement(e.Column.GridEX.GetRow.DataRow("id"), fn, System.IO.Path.GetFileName(fn))) Then
                        MsgBox("There was an error uploading the attachement", vbOKOnly + vbInformation, "Send to salesforce")
                    Else
                        beepSound()
                    End If
                Next
                UiStatusBar1.Panels("Status").Text = "Logged In"
        End Select
    End Sub
    ''' <summary>
    ''' Builds a browser URL that signs in with the current API session and then redirects to the
    ''' record. The base is the service URL cut just before "/service", so a URL whose path starts
    ''' with /services/Soap is reduced to its scheme and host. frontdoor.jsp takes the session id in
    ''' sid and the record path in retURL.
    ''' </summary>
    Private Sub ShowSalesforceData(ByVal objectID As String)
        Dim startURL As String = globalSForce.Url.Substring(0, globalSForce.Url.IndexOf("/service"))
        Dim location As String = startURL & "/secur/frontdoor.jsp?sid=" & globalSForce.SessionHeaderValue.sessionId.ToString & "&retURL=/" & objectID
        ' Process.Start on a URL opens it in the default browser.
        System.Diagnostics.Process.Start(location)
    End Sub

    ''' <summary>
    ''' Stores or clears the saved credentials according to the checkbox before logging in, so the
    ''' next start logs in automatically only if the box was ticked at that moment. After a failure,
    ''' clicking again simply repeats the login with the current box contents.
    ''' </summary>
    Private Sub UiButtonLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonLogin.Click
        Dim encryption As New Encryption64
        If (UiCheckBoxSaveLogin.Checked) Then
            encryption.SaveSettingEncrypt("Send2Salesforce", "Login", "Login", EditBoxLogin.Text)
            encryption.SaveSettingEncrypt("Send2Salesforce", "Login", "Password", EditBoxPassword.Text)
            encryption.SaveSettingEncrypt("Send2Salesforce", "Login", "Auto", "True")
        Else
            encryption.SaveSettingEncrypt("Send2Salesforce", "Login", "Login", "")
            encryption.SaveSettingEncrypt("Send2Salesforce", "Login", "Password", "")
            encryption.SaveSettingEncrypt("Send2Salesforce", "Login", "Auto", "False")
        End If
        UiStatusBar1.Panels("Status").Text = "Logging In"
        Dim dt As New sForceDT
        globalIsLogin = dt.Login(EditBoxLogin.Text, EditBoxPassword.Text)
        If (globalIsLogin) Then
            UiGroupBoxSearch.Enabled = True
            UiStatusBar1.Panels("Status").Text = "Logged In"
            loginSound()
        Else
            MsgBox("Error in login", vbOKOnly + vbExclamation, "Send2Salesforce")
            UiStatusBar1.Panels("Status").Text = "Not Logged In"
        End If
    End Sub

    ''' <summary>
    ''' Ticking the box locks the login fields and saves Auto at once, but only the login button
    ''' writes the credentials. If the box is ticked without clicking Login, the next start uses
    ''' whatever credentials were saved before.
    ''' </summary>
    Private Sub UiCheckBoxSaveLogin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiCheckBoxSaveLogin.CheckedChanged
        Dim encryption As New Encryption64
        EditBoxLogin.Enabled = Not UiCheckBoxSaveLogin.Checked
        EditBoxPassword.Enabled = Not UiCheckBoxSaveLogin.Checked
        If (UiCheckBoxSaveLogin.Checked) Then
            encryption.SaveSettingEncrypt("Send2Salesforce", "Login", "Auto", "True")
        Else
            encryption.SaveSettingEncrypt("Send2Salesforce", "Login", "Auto", "False")
        End If
    End Sub

    ''' <summary>
    ''' Opens the product's web page in the default browser.
    ''' </summary>
    Private Sub UiButtonAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonAbout.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/send2salesforce.htm")
    End Sub

    ''' <summary>
    ''' Answering Yes opens the product page through ShowDTPage.
    ''' </summary>
    Private Sub nagScreen()
        ' The advert panel's own texts, with the question whether to learn more.
        If (MsgBox(Label1.Text + vbCrLf + Label2.Text + vbCrLf + Label3.Text + vbCrLf + vbCrLf + Label4.Text + vbCrLf + vbCrLf + "Learn more?", vbYesNo + vbQuestion, "Send2Salesforce") = vbYes) Then
            ShowDTPage()
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation before opening the ProxySetting dialog modally; choosing Cancel leaves
    ''' everything as it is.
    ''' </summary>
    Private Sub UiButtonProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonProxy.Click
        If (MsgBox("This will edit your Send2Salesforce network settings" + vbCrLf + "Only use this if you are using a proxy server to access the internet or need to adjust your salesforce.com API Endpoint" + vbCrLf + vbCrLf + "Continue?", vbOKCancel, "Send2Salesforce") = vbOK) Then
            Dim proxysettings As New ProxySetting
            proxysettings.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Shared target of the advert picture, the link label and the nag screen.
    ''' </summary>
    Private Sub ShowDTPage()
        System.Diagnostics.Process.Start("http://www.vendor.example/demandtools.htm")
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ShowDTPage()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ShowDTPage()

    End Sub

    ''' <summary>
    ''' Double-clicking the File panel lists globalFileNames: the raw names as picked or parsed from
    ''' the command line, still with their quotes. The list also includes any that the existence
    ''' check dropped. Other panels do nothing.
    ''' </summary>
    Private Sub UiStatusBar1_PanelDoubleClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.StatusBar.StatusBarEventArgs) Handles UiStatusBar1.PanelDoubleClick
        Select Case e.Panel.Key.ToLower
            Case "file"
                Dim msg As String = "Currently loaded files: "
                For Each f As String In globalFileNames
                    msg = msg + vbCrLf + f
                Next
                MsgBox(msg, vbOKOnly + vbInformation, "Send2Salesforce")
        End Select
    End Sub
End Class
