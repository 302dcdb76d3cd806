Partial Class s2sfdc
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GridEXOpportunity As Janus.Windows.GridEX.GridEX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UiGroupBoxLogin As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ExplorerBar1 As Janus.Windows.ExplorerBar.ExplorerBar
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Friend WithEvents PanelAd As System.Windows.Forms.Panel
    Friend WithEvents UiButtonLogin As Janus.Windows.EditControls.UIButton
    Friend WithEvents LabelLogin As System.Windows.Forms.Label
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents UiCheckBoxSaveLogin As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiButtonSearch As Janus.Windows.EditControls.UIButton
    Friend WithEvents EditBoxLogin As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents EditBoxPassword As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents UiGroupBoxSearch As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents EditBoxSearch As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ExplorerBarContainerControl1 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents ExplorerBarContainerControl2 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents GridEXCase As Janus.Windows.GridEX.GridEX
    Friend WithEvents ExplorerBarContainerControl3 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents GridEXAccount As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEXContact As Janus.Windows.GridEX.GridEX
    Friend WithEvents UiStatusBar1 As Janus.Windows.UI.StatusBar.UIStatusBar
    Friend WithEvents UiButtonAbout As Janus.Windows.EditControls.UIButton
    Friend WithEvents OpenFileDialogS2S As System.Windows.Forms.OpenFileDialog
    Friend WithEvents UiButtonProxy As Janus.Windows.EditControls.UIButton
    Friend WithEvents ExplorerBarContainerControl4 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ExplorerBarGroup1 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarItem1 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarGroup2 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarItem2 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarGroup3 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarItem3 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarGroup4 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarItem4 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(s2sfdc))
        Dim UIStatusBarPanel1 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel
        Dim UIStatusBarPanel2 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel
        Dim UIStatusBarPanel3 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel
        Me.ExplorerBarContainerControl1 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl
        Me.GridEXAccount = New Janus.Windows.GridEX.GridEX
        Me.ExplorerBarContainerControl2 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl
        Me.GridEXContact = New Janus.Windows.GridEX.GridEX
        Me.ExplorerBarContainerControl3 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl
        Me.GridEXOpportunity = New Janus.Windows.GridEX.GridEX
        Me.ExplorerBarContainerControl4 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl
        Me.GridEXCase = New Janus.Windows.GridEX.GridEX
        Me.UiStatusBar1 = New Janus.Windows.UI.StatusBar.UIStatusBar
        Me.UiGroupBoxLogin = New Janus.Windows.EditControls.UIGroupBox
        Me.UiCheckBoxSaveLogin = New Janus.Windows.EditControls.UICheckBox
        Me.LabelLogin = New System.Windows.Forms.Label
        Me.UiButtonLogin = New Janus.Windows.EditControls.UIButton
        Me.EditBoxLogin = New Janus.Windows.GridEX.EditControls.EditBox
        Me.EditBoxPassword = New Janus.Windows.GridEX.EditControls.EditBox
        Me.LabelPassword = New System.Windows.Forms.Label
        Me.UiButtonAbout = New Janus.Windows.EditControls.UIButton
        Me.UiButtonProxy = New Janus.Windows.EditControls.UIButton
        Me.ExplorerBar1 = New Janus.Windows.ExplorerBar.ExplorerBar
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.UiGroupBoxSearch = New Janus.Windows.EditControls.UIGroupBox
        Me.EditBoxSearch = New Janus.Windows.GridEX.EditControls.EditBox
        Me.UiButtonSearch = New Janus.Windows.EditControls.UIButton
        Me.TopPanel = New System.Windows.Forms.Panel
        Me.OpenFileDialogS2S = New System.Windows.Forms.OpenFileDialog
        Me.PanelAd = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ExplorerBarContainerControl1.SuspendLayout()
        CType(Me.GridEXAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBarContainerControl2.SuspendLayout()
        CType(Me.GridEXContact, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBarContainerControl3.SuspendLayout()
        CType(Me.GridEXOpportunity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBarContainerControl4.SuspendLayout()
        CType(Me.GridEXCase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBoxLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxLogin.SuspendLayout()
        CType(Me.ExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBar1.SuspendLayout()
        CType(Me.UiGroupBoxSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxSearch.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.PanelAd.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExplorerBarContainerControl1
        '
        Me.ExplorerBarContainerControl1.AutoScroll = True
        Me.ExplorerBarContainerControl1.Controls.Add(Me.GridEXAccount)
        Me.ExplorerBarContainerControl1.Location = New System.Drawing.Point(10, 32)
        Me.ExplorerBarContainerControl1.Name = "ExplorerBarContainerControl1"
        Me.ExplorerBarContainerControl1.Size = New System.Drawing.Size(604, 90)
        Me.ExplorerBarContainerControl1.TabIndex = 1
        '
        'GridEXAccount
        '
        Me.GridEXAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXAccount.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEXAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEXAccount.Location = New System.Drawing.Point(0, 0)
        Me.GridEXAccount.Name = "GridEXAccount"
        Me.GridEXAccount.Size = New System.Drawing.Size(604, 90)
        Me.GridEXAccount.TabIndex = 0
        '
        'ExplorerBarContainerControl2
        '
        Me.ExplorerBarContainerControl2.Controls.Add(Me.GridEXContact)
        Me.ExplorerBarContainerControl2.Location = New System.Drawing.Point(10, 67)
        Me.ExplorerBarContainerControl2.Name = "ExplorerBarContainerControl2"
        Me.ExplorerBarContainerControl2.Size = New System.Drawing.Size(604, 90)
        Me.ExplorerBarContainerControl2.TabIndex = 2
        '
        'GridEXContact
        '
        Me.GridEXContact.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXContact.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEXContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEXContact.Location = New System.Drawing.Point(0, 0)
        Me.GridEXContact.Name = "GridEXContact"
        Me.GridEXContact.Size = New System.Drawing.Size(604, 90)
        Me.GridEXContact.TabIndex = 1
        '
        'ExplorerBarContainerControl3
        '
        Me.ExplorerBarContainerControl3.Controls.Add(Me.GridEXOpportunity)
        Me.ExplorerBarContainerControl3.Location = New System.Drawing.Point(10, 102)
        Me.ExplorerBarContainerControl3.Name = "ExplorerBarContainerControl3"
        Me.ExplorerBarContainerControl3.Size = New System.Drawing.Size(604, 90)
        Me.ExplorerBarContainerControl3.TabIndex = 3
        '
        'GridEXOpportunity
        '
        Me.GridEXOpportunity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXOpportunity.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEXOpportunity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEXOpportunity.Location = New System.Drawing.Point(0, 0)
        Me.GridEXOpportunity.Name = "GridEXOpportunity"
        Me.GridEXOpportunity.Size = New System.Drawing.Size(604, 90)
        Me.GridEXOpportunity.TabIndex = 1
        '
        'ExplorerBarContainerControl4
        '
        Me.ExplorerBarContainerControl4.Controls.Add(Me.GridEXCase)
        Me.ExplorerBarContainerControl4.Location = New System.Drawing.Point(10, 137)
        Me.ExplorerBarContainerControl4.Name = "ExplorerBarContainerControl4"
        Me.ExplorerBarContainerControl4.Size = New System.Drawing.Size(604, 90)
        Me.ExplorerBarContainerControl4.TabIndex = 4
        '
        'GridEXCase
        '
        Me.GridEXCase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXCase.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEXCase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEXCase.Location = New System.Drawing.Point(0, 0)
        Me.GridEXCase.Name = "GridEXCase"
        Me.GridEXCase.Size = New System.Drawing.Size(604, 90)
        Me.GridEXCase.TabIndex = 2
        '
        'UiStatusBar1
        '
        Me.UiStatusBar1.Location = New System.Drawing.Point(0, 652)
        Me.UiStatusBar1.Name = "UiStatusBar1"
        UIStatusBarPanel1.BorderColor = System.Drawing.Color.Empty
        UIStatusBarPanel1.Key = "Status"
        UIStatusBarPanel1.MinWidth = 100
        UIStatusBarPanel1.ProgressBarValue = 0
        UIStatusBarPanel1.Text = "Not Logged In"
        UIStatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        UIStatusBarPanel2.BorderColor = System.Drawing.Color.Empty
        UIStatusBarPanel2.Key = "File"
        UIStatusBarPanel2.ProgressBarValue = 0
        UIStatusBarPanel2.Width = 399
        UIStatusBarPanel3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        UIStatusBarPanel3.BorderColor = System.Drawing.Color.Empty
        UIStatusBarPanel3.Key = "FileProgress"
        UIStatusBarPanel3.MinWidth = 100
        UIStatusBarPanel3.ProgressBarValue = 0
        Me.UiStatusBar1.Panels.AddRange(New Janus.Windows.UI.StatusBar.UIStatusBarPanel() {UIStatusBarPanel1, UIStatusBarPanel2, UIStatusBarPanel3})
        Me.UiStatusBar1.PanelsBorderColor = System.Drawing.SystemColors.ControlDark
        Me.UiStatusBar1.Size = New System.Drawing.Size(624, 23)
        Me.UiStatusBar1.TabIndex = 1
        '
        'UiGroupBoxLogin
        '
        Me.UiGroupBoxLogin.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxLogin.Controls.Add(Me.UiCheckBoxSaveLogin)
        Me.UiGroupBoxLogin.Controls.Add(Me.LabelLogin)
        Me.UiGroupBoxLogin.Controls.Add(Me.UiButtonLogin)
        Me.UiGroupBoxLogin.Controls.Add(Me.EditBoxLogin)
        Me.UiGroupBoxLogin.Controls.Add(Me.EditBoxPassword)
        Me.UiGroupBoxLogin.Controls.Add(Me.LabelPassword)
        Me.UiGroupBoxLogin.Controls.Add(Me.UiButtonAbout)
        Me.UiGroupBoxLogin.Controls.Add(Me.UiButtonProxy)
        Me.UiGroupBoxLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxLogin.DockPadding.Top = 4
        Me.UiGroupBoxLogin.Location = New System.Drawing.Point(192, 0)
        Me.UiGroupBoxLogin.Name = "UiGroupBoxLogin"
        Me.UiGroupBoxLogin.Size = New System.Drawing.Size(432, 72)
        Me.UiGroupBoxLogin.TabIndex = 2
        Me.UiGroupBoxLogin.Text = "Your Salesforce Login"
        '
        'UiCheckBoxSaveLogin
        '
        Me.UiCheckBoxSaveLogin.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxSaveLogin.Location = New System.Drawing.Point(240, 18)
        Me.UiCheckBoxSaveLogin.Name = "UiCheckBoxSaveLogin"
        Me.UiCheckBoxSaveLogin.Size = New System.Drawing.Size(120, 16)
        Me.UiCheckBoxSaveLogin.TabIndex = 3
        Me.UiCheckBoxSaveLogin.Text = "Login automatically"
        '
        'LabelLogin
        '
        Me.LabelLogin.BackColor = System.Drawing.Color.Transparent
        Me.LabelLogin.Location = New System.Drawing.Point(8, 18)
        Me.LabelLogin.Name = "LabelLogin"
        Me.LabelLogin.Size = New System.Drawing.Size(64, 16)
        Me.LabelLogin.TabIndex = 2
        Me.LabelLogin.Text = "Login:"
        Me.LabelLogin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UiButtonLogin
        '
        Me.UiButtonLogin.Location = New System.Drawing.Point(240, 42)
        Me.UiButtonLogin.Name = "UiButtonLogin"
        Me.UiButtonLogin.Size = New System.Drawing.Size(56, 16)
        Me.UiButtonLogin.TabIndex = 1
        Me.UiButtonLogin.Text = "Login"
        '
        'EditBoxLogin
        '
        Me.EditBoxLogin.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.EditBoxLogin.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.EditBoxLogin.Location = New System.Drawing.Point(80, 16)
        Me.EditBoxLogin.Name = "EditBoxLogin"
        Me.EditBoxLogin.Size = New System.Drawing.Size(152, 20)
        Me.EditBoxLogin.TabIndex = 0
        Me.EditBoxLogin.Text = "Your salesforce login"
        Me.EditBoxLogin.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
        '
        'EditBoxPassword
        '
        Me.EditBoxPassword.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.EditBoxPassword.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.EditBoxPassword.Location = New System.Drawing.Point(80, 40)
        Me.EditBoxPassword.Name = "EditBoxPassword"
        Me.EditBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(124)
        Me.EditBoxPassword.Size = New System.Drawing.Size(152, 20)
        Me.EditBoxPassword.TabIndex = 0
        Me.EditBoxPassword.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
        '
        'LabelPassword
        '
        Me.LabelPassword.BackColor = System.Drawing.Color.Transparent
        Me.LabelPassword.Location = New System.Drawing.Point(8, 42)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(64, 16)
        Me.LabelPassword.TabIndex = 2
        Me.LabelPassword.Text = "Password:"
        Me.LabelPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UiButtonAbout
        '
        Me.UiButtonAbout.Location = New System.Drawing.Point(304, 42)
        Me.UiButtonAbout.Name = "UiButtonAbout"
        Me.UiButtonAbout.Size = New System.Drawing.Size(56, 16)
        Me.UiButtonAbout.TabIndex = 1
        Me.UiButtonAbout.Text = "About"
        '
        'UiButtonProxy
        '
        Me.UiButtonProxy.Appearance = Janus.Windows.UI.Appearance.FlatBorderless
        Me.UiButtonProxy.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.ImageAndText
        Me.UiButtonProxy.Location = New System.Drawing.Point(384, 8)
        Me.UiButtonProxy.Name = "UiButtonProxy"
        Me.UiButtonProxy.Size = New System.Drawing.Size(40, 16)
        Me.UiButtonProxy.TabIndex = 1
        Me.UiButtonProxy.Text = "Proxy"
        '
        'ExplorerBar1
        '
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl1)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl2)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl3)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl4)
        Me.ExplorerBar1.Dock = System.Windows.Forms.DockStyle.Fill
        ExplorerBarGroup1.Expanded = False
        ExplorerBarItem1.Container = True
        ExplorerBarItem1.ContainerControl = Me.ExplorerBarContainerControl1
        ExplorerBarItem1.ContainerHeight = 90
        ExplorerBarItem1.Key = "Item1"
        ExplorerBarItem1.Text = "New Item"
        ExplorerBarGroup1.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem1})
        ExplorerBarGroup1.Key = "Accounts"
        ExplorerBarGroup1.Text = "Matching Accounts"
        ExplorerBarGroup2.Expanded = False
        ExplorerBarItem2.Container = True
        ExplorerBarItem2.ContainerControl = Me.ExplorerBarContainerControl2
        ExplorerBarItem2.ContainerHeight = 90
        ExplorerBarItem2.Key = "Item1"
        ExplorerBarItem2.Text = "New Item"
        ExplorerBarGroup2.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem2})
        ExplorerBarGroup2.Key = "Contacts"
        ExplorerBarGroup2.Text = "Matching Contacts"
        ExplorerBarGroup3.Expanded = False
        ExplorerBarItem3.Container = True
        ExplorerBarItem3.ContainerControl = Me.ExplorerBarContainerControl3
        ExplorerBarItem3.ContainerHeight = 90
        ExplorerBarItem3.Key = "Item1"
        ExplorerBarItem3.Text = "New Item"
        ExplorerBarGroup3.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem3})
        ExplorerBarGroup3.Key = "Opportunities"
        ExplorerBarGroup3.Text = "Matching Opportunities"
        ExplorerBarGroup4.Expanded = False
        ExplorerBarItem4.Container = True
        ExplorerBarItem4.ContainerControl = Me.ExplorerBarContainerControl4
        ExplorerBarItem4.ContainerHeight = 90
        ExplorerBarItem4.Key = "Item1"
        ExplorerBarItem4.Text = "New Item"
        ExplorerBarGroup4.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem4})
        ExplorerBarGroup4.Key = "Cases"
        ExplorerBarGroup4.Text = "Matching Cases"
        Me.ExplorerBar1.Groups.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarGroup() {ExplorerBarGroup1, ExplorerBarGroup2, ExplorerBarGroup3, ExplorerBarGroup4})
        Me.ExplorerBar1.HoverItemFormatStyle.FontUnderline = Janus.Windows.ExplorerBar.TriState.True
        Me.ExplorerBar1.ImageList = Me.ImageList1
        Me.ExplorerBar1.Location = New System.Drawing.Point(0, 72)
        Me.ExplorerBar1.Name = "ExplorerBar1"
        Me.ExplorerBar1.Size = New System.Drawing.Size(624, 580)
        Me.ExplorerBar1.TabIndex = 3
        Me.ExplorerBar1.Text = "ExplorerBar1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'UiGroupBoxSearch
        '
        Me.UiGroupBoxSearch.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxSearch.Controls.Add(Me.EditBoxSearch)
        Me.UiGroupBoxSearch.Controls.Add(Me.UiButtonSearch)
        Me.UiGroupBoxSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBoxSearch.DockPadding.Top = 4
        Me.UiGroupBoxSearch.Enabled = False
        Me.UiGroupBoxSearch.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxSearch.Name = "UiGroupBoxSearch"
        Me.UiGroupBoxSearch.Size = New System.Drawing.Size(192, 72)
        Me.UiGroupBoxSearch.TabIndex = 4
        Me.UiGroupBoxSearch.Text = "Search for"
        '
        'EditBoxSearch
        '
        Me.EditBoxSearch.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.EditBoxSearch.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.EditBoxSearch.Location = New System.Drawing.Point(8, 16)
        Me.EditBoxSearch.Name = "EditBoxSearch"
        Me.EditBoxSearch.Size = New System.Drawing.Size(168, 20)
        Me.EditBoxSearch.TabIndex = 1
        Me.EditBoxSearch.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
        '
        'UiButtonSearch
        '
        Me.UiButtonSearch.Location = New System.Drawing.Point(40, 40)
        Me.UiButtonSearch.Name = "UiButtonSearch"
        Me.UiButtonSearch.Size = New System.Drawing.Size(104, 24)
        Me.UiButtonSearch.TabIndex = 1
        Me.UiButtonSearch.Text = "Search"
        '
        'TopPanel
        '
        Me.TopPanel.Controls.Add(Me.UiGroupBoxLogin)
        Me.TopPanel.Controls.Add(Me.UiGroupBoxSearch)
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(624, 72)
        Me.TopPanel.TabIndex = 5
        '
        'OpenFileDialogS2S
        '
        Me.OpenFileDialogS2S.Multiselect = True
        Me.OpenFileDialogS2S.Title = "Select file to upload to Salesforce.com"
        '
        'PanelAd
        '
        Me.PanelAd.BackColor = System.Drawing.Color.White
        Me.PanelAd.Controls.Add(Me.Panel4)
        Me.PanelAd.Controls.Add(Me.Panel3)
        Me.PanelAd.Controls.Add(Me.Panel2)
        Me.PanelAd.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelAd.Location = New System.Drawing.Point(0, 580)
        Me.PanelAd.Name = "PanelAd"
        Me.PanelAd.Size = New System.Drawing.Size(624, 72)
        Me.PanelAd.TabIndex = 8
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(136, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(328, 72)
        Me.Panel4.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(328, 24)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Come and explore the solution that more than 200 Salesforce.com administrators ha" & _
            "ve already discovered."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(328, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Need Control?"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(328, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Need to Remove Duplicates?"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(328, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Interested in Salesforce.com Data Quality?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.LinkLabel1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(464, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(160, 72)
        Me.Panel3.TabIndex = 1
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(16, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(125, 36)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LinkLabel1.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(0, 56)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(160, 16)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Click to learn about DemandTools"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(136, 72)
        Me.Panel2.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(121, 25)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        's2sfdc
        '
        Me.AcceptButton = Me.UiButtonSearch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 675)
        Me.Controls.Add(Me.PanelAd)
        Me.Controls.Add(Me.ExplorerBar1)
        Me.Controls.Add(Me.TopPanel)
        Me.Controls.Add(Me.UiStatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(632, 704)
        Me.Name = "s2sfdc"
        Me.Text = "SendToSalesforce"
        Me.ExplorerBarContainerControl1.ResumeLayout(False)
        CType(Me.GridEXAccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBarContainerControl2.ResumeLayout(False)
        CType(Me.GridEXContact, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBarContainerControl3.ResumeLayout(False)
        CType(Me.GridEXOpportunity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBarContainerControl4.ResumeLayout(False)
        CType(Me.GridEXCase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBoxLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxLogin.ResumeLayout(False)
        CType(Me.ExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBar1.ResumeLayout(False)
        CType(Me.UiGroupBoxSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxSearch.ResumeLayout(False)
        Me.TopPanel.ResumeLayout(False)
        Me.PanelAd.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
