Partial Class ProxySetting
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
    Friend WithEvents OptionsTbProxyServer As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbUseProxy As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OptionTbPort As System.Windows.Forms.TextBox
    Friend WithEvents OptionTbUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OptionTbPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents OptionTbDomain As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEndPoint As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.OptionsTbProxyServer = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbUseProxy = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.OptionTbPort = New System.Windows.Forms.TextBox
        Me.OptionTbUserName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.OptionTbPassword = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.OptionTbDomain = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBoxEndPoint = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton
        Me.UiButtonOK = New Janus.Windows.EditControls.UIButton
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'OptionsTbProxyServer
        '
        Me.OptionsTbProxyServer.Location = New System.Drawing.Point(104, 56)
        Me.OptionsTbProxyServer.Name = "OptionsTbProxyServer"
        Me.OptionsTbProxyServer.Size = New System.Drawing.Size(248, 20)
        Me.OptionsTbProxyServer.TabIndex = 7
        Me.OptionsTbProxyServer.Text = "enter server name (no http://)"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(24, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Proxy Server:"
        '
        'cbUseProxy
        '
        Me.cbUseProxy.BackColor = System.Drawing.Color.Transparent
        Me.cbUseProxy.Location = New System.Drawing.Point(16, 24)
        Me.cbUseProxy.Name = "cbUseProxy"
        Me.cbUseProxy.TabIndex = 3
        Me.cbUseProxy.Text = "Use Proxy"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(24, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Port:"
        '
        'OptionTbPort
        '
        Me.OptionTbPort.Location = New System.Drawing.Point(104, 80)
        Me.OptionTbPort.Name = "OptionTbPort"
        Me.OptionTbPort.Size = New System.Drawing.Size(248, 20)
        Me.OptionTbPort.TabIndex = 6
        Me.OptionTbPort.Text = "80"
        '
        'OptionTbUserName
        '
        Me.OptionTbUserName.Location = New System.Drawing.Point(104, 104)
        Me.OptionTbUserName.Name = "OptionTbUserName"
        Me.OptionTbUserName.Size = New System.Drawing.Size(248, 20)
        Me.OptionTbUserName.TabIndex = 6
        Me.OptionTbUserName.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(24, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "UserName:"
        '
        'OptionTbPassword
        '
        Me.OptionTbPassword.Location = New System.Drawing.Point(104, 128)
        Me.OptionTbPassword.Name = "OptionTbPassword"
        Me.OptionTbPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.OptionTbPassword.Size = New System.Drawing.Size(248, 20)
        Me.OptionTbPassword.TabIndex = 6
        Me.OptionTbPassword.Text = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(24, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Password:"
        '
        'OptionTbDomain
        '
        Me.OptionTbDomain.Location = New System.Drawing.Point(104, 152)
        Me.OptionTbDomain.Name = "OptionTbDomain"
        Me.OptionTbDomain.Size = New System.Drawing.Size(248, 20)
        Me.OptionTbDomain.TabIndex = 6
        Me.OptionTbDomain.Text = ""
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(24, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Domain:"
        '
        'TextBoxEndPoint
        '
        Me.TextBoxEndPoint.Location = New System.Drawing.Point(16, 64)
        Me.TextBoxEndPoint.Name = "TextBoxEndPoint"
        Me.TextBoxEndPoint.Size = New System.Drawing.Size(336, 20)
        Me.TextBoxEndPoint.TabIndex = 11
        Me.TextBoxEndPoint.Text = ""
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(16, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(344, 32)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Only add in a value in the box below if you have a test/development instance of s" & _
        "alesforce that is located on a separate server"
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.None
        Me.UiGroupBox1.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonOK)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBox2)
        Me.UiGroupBox1.Controls.Add(Me.Label5)
        Me.UiGroupBox1.Controls.Add(Me.OptionTbDomain)
        Me.UiGroupBox1.Controls.Add(Me.Label2)
        Me.UiGroupBox1.Controls.Add(Me.OptionTbPassword)
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Controls.Add(Me.OptionTbUserName)
        Me.UiGroupBox1.Controls.Add(Me.OptionTbPort)
        Me.UiGroupBox1.Controls.Add(Me.Label4)
        Me.UiGroupBox1.Controls.Add(Me.cbUseProxy)
        Me.UiGroupBox1.Controls.Add(Me.Label3)
        Me.UiGroupBox1.Controls.Add(Me.OptionsTbProxyServer)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(392, 331)
        Me.UiGroupBox1.TabIndex = 13
        Me.UiGroupBox1.Text = "UiGroupBox1"
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.Location = New System.Drawing.Point(312, 304)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 15
        Me.UiButtonCancel.Text = "Cancel"
        '
        'UiButtonOK
        '
        Me.UiButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonOK.Location = New System.Drawing.Point(224, 304)
        Me.UiButtonOK.Name = "UiButtonOK"
        Me.UiButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonOK.TabIndex = 14
        Me.UiButtonOK.Text = "OK"
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.None
        Me.UiGroupBox2.Controls.Add(Me.TextBoxEndPoint)
        Me.UiGroupBox2.Controls.Add(Me.Label6)
        Me.UiGroupBox2.Location = New System.Drawing.Point(8, 192)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(376, 96)
        Me.UiGroupBox2.TabIndex = 13
        Me.UiGroupBox2.Text = "Custom Salesforce API Endpoint"
        '
        'ProxySetting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 331)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "ProxySetting"
        Me.Text = "Proxy"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
