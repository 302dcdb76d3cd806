Public Class ProxySetting

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

  ''' <summary>
  ''' Copies the shared global settings into the controls, enabling the proxy fields only while the
  ''' proxy is in use, the same rule cbUseProxy_CheckedChanged applies later; the endpoint box stays
  ''' enabled.
  ''' </summary>
  Private Sub Proxy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    cbUseProxy.Checked = globalUseProxy
    OptionsTbProxyServer.Enabled = globalUseProxy
    OptionsTbProxyServer.Text = globalProxyServer
    OptionTbPort.Enabled = globalUseProxy
    OptionTbPort.Text = CStr(globalProxyPort)
    OptionTbUserName.Text = globalProxyUserName
    OptionTbUserName.Enabled = globalUseProxy
    OptionTbPassword.Text = globalProxyPassword
    OptionTbPassword.Enabled = globalUseProxy
    OptionTbDomain.Text = globalProxyDomain
    OptionTbDomain.Enabled = globalUseProxy
    TextBoxEndPoint.Text = globalEndpointURL
  End Sub

    ''' <summary>
    ''' Writes each value both to its shared global and, through SaveSetting, to the Send2Salesforce
    ''' "Globals" section, then sets or clears the process-wide proxy before closing.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click
        Dim encrypt As Encryption64 = New Encryption64
        Dim encryptedUserName, encryptedPassword, encryptedDomain As String

        globalUseProxy = cbUseProxy.Checked
        SaveSetting("Send2Salesforce", "Globals", "UseProxy", globalUseProxy.ToString())
        globalProxyServer = OptionsTbProxyServer.Text
        globalProxyServer = globalProxyServer.Replace("http://", "")
        SaveSetting("Send2Salesforce", "Globals", "ProxyServer", globalProxyServer)
        ' A port that is not a number leaves the one in use, so the other settings are still saved.
        If IsNumeric(OptionTbPort.Text) Then globalProxyPort = CInt(OptionTbPort.Text)
        SaveSetting("Send2Salesforce", "Globals", "ProxyPort", globalProxyPort.ToString())
        globalProxyUserName = OptionTbUserName.Text
        ' Encrypt userName, password & domain prior to saving it
        encryptedUserName = encrypt.EncryptToBase64String(globalProxyUserName, "AlvoRix")
        SaveSetting("Send2Salesforce", "Globals", "ProxyUserName", encryptedUserName)
        globalProxyPassword = OptionTbPassword.Text
        encryptedPassword = encrypt.EncryptToBase64String(globalProxyPassword, "AlvoRix")
        SaveSetting("Send2Salesforce", "Globals", "ProxyPassword", encryptedPassword)
        globalProxyDomain = OptionTbDomain.Text
        encryptedDomain = encrypt.EncryptToBase64String(globalProxyDomain, "AlvoRix")
        SaveSetting("Send2Salesforce", "Globals", "ProxyDomain", encryptedDomain)
        'Set the custom endpoint URL
        SaveSetting("Send2Salesforce", "Globals", "EndPoint", TextBoxEndPoint.Text)
        ' The endpoint is saved and applied whether or not the proxy is used.
        globalEndpointURL = TextBoxEndPoint.Text
        If globalUseProxy Then
            Try
                Dim myCredential As New System.Net.NetworkCredential
                ' The True argument makes the proxy bypass local addresses.
                globalIWebProxy = New System.Net.WebProxy("http://" & globalProxyServer & ":" & globalProxyPort, True)
                myCredential.Domain = globalProxyDomain
                myCredential.UserName = globalProxyUserName
                myCredential.Password = globalProxyPassword
                globalIWebProxy.Credentials = myCredential
                ' Assigning GlobalProxySelection.Select sets the default proxy for web requests
                ' across the process.
                System.Net.GlobalProxySelection.Select = globalIWebProxy

            Catch ex As Exception
                ' When building the proxy throws, for example because the server text does not
                ' form a valid URI, only the in-memory flag is reset; the "UseProxy" value already
                ' saved stays True.
                globalUseProxy = False
                System.Net.GlobalProxySelection.Select = System.Net.GlobalProxySelection.GetEmptyWebProxy
                MsgBox("Error in Proxy settings - Proxy settings will be ignored", MsgBoxStyle.Critical, "Proxy Error")
            End Try
        Else
            System.Net.GlobalProxySelection.Select = System.Net.GlobalProxySelection.GetEmptyWebProxy
        End If
        Me.Close()
    End Sub


  ''' <summary>
  ''' Closes without writing anything, so the globals and saved settings keep their earlier values.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
    Me.Close()
  End Sub

  Private Sub cbUseProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUseProxy.CheckedChanged
    OptionsTbProxyServer.Enabled = cbUseProxy.Checked
    OptionTbPort.Enabled = cbUseProxy.Checked
    OptionTbUserName.Enabled = cbUseProxy.Checked
    OptionTbPassword.Enabled = cbUseProxy.Checked
    OptionTbDomain.Enabled = cbUseProxy.Checked
  End Sub
End Class
