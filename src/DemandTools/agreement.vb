''' <summary>
''' Shows the agreement text from an RTF resource once the form is displayed; Accept is enabled only
''' while the checkbox is ticked, and accepting records "Yes" in per-user settings before closing,
''' while rejecting closes without writing anything.
''' </summary>
Public Class agreement

    Private Sub btnAccept_Click(sender As Object, e As System.EventArgs) Handles btnAccept.Click
        SaveSetting("DemandTools", "Validity_Agreement", "Accept", "Yes")
        Me.Close()
    End Sub

    Private Sub btnReject_Click(sender As Object, e As System.EventArgs) Handles btnReject.Click
        Me.Close()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        btnAccept.Enabled = CheckBox1.Checked
    End Sub

    Private Sub rtbAgree_TextChanged(sender As Object, e As EventArgs) Handles rtbAgree.TextChanged

    End Sub

    Private Sub agreement_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        rtbAgree.Rtf = My.Resources.AgreementRTF
    End Sub
End Class
