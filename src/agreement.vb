''' <summary>
''' An agreement form. Accept is enabled only while the checkbox is ticked, and clicking it saves
''' acceptance to the settings store and closes the form. Reject ends the whole application at once.
''' </summary>
Public Class agreement

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        SaveSetting("Send2Salesforce", "AlvoRixAgreement", "Accept", "Yes")
        Me.Close()
    End Sub

    Private Sub btnReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReject.Click
        End
        Me.Close()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        btnAccept.Enabled = CheckBox1.Checked
    End Sub
End Class
