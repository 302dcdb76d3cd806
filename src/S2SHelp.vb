Public Class S2SHelp

    ''' <summary>
    ''' Saves the choice for later runs and clears the flag for this session.
    ''' </summary>
    Private Sub UiButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click
        'Disable Balloon 
        SaveSetting("Send2Salesforce", "Globals", "ShowHelp", "False")

        'set global var to no balloon
        globalShowHelp = False

        'close help form
        Me.Close()

    End Sub

End Class
