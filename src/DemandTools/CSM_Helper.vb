''' <summary>
''' Form whose load shows the OS major and minor version and copies the stored bulk API flag into
''' its checkbox; its buttons apply a web service timeout, export settings through RegSaveRestore,
''' and on close write the checkbox back to the global flag, the organization type and the saved
''' settings.
''' </summary>
Public Class CSM_Helper

    Private Sub ButtonSetWebServiceTimout_Click(sender As Object, e As EventArgs) Handles ButtonSetWebServiceTimout.Click

        Dim timeUnder As Integer = DbVarAsInteger(TextBox1.Text)

        globalSforce.Timeout = timeUnder

        ' The timeout goes both on the live client and in the global, so later use of either sees
        ' the same value.
        DTGlobalPrims.WebServiceTimeOut = timeUnder
        MsgBox("Web service timeout set to: " & timeUnder & " milliseconds" & vbNewLine & vbNewLine & "Make sure you cancel out of options or it will reset your timeout")
    End Sub

    Private Sub ButtonExportReg_Click(sender As Object, e As EventArgs) Handles ButtonExportReg.Click
        Dim regExport As New RegSaveRestore
        regExport.ExportSaveFile()
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        If CheckBoxAllowBulkApi.Checked Then
            DTGlobalPrims.AllowBulkApiInPeOrgs = True
            DTGlobalPrims.OrganizationType = "BulkApiEnabledProfessional"
        Else
            DTGlobalPrims.AllowBulkApiInPeOrgs = False
            ' The organization type is reverted only when it holds the bulk-enabled value set
            ' above, so any other type stays unchanged.
            If DTGlobalPrims.OrganizationType = "BulkApiEnabledProfessional" Then DTGlobalPrims.OrganizationType = "Professional"
        End If

        ' The flag is saved as the text "True" or "False".
        SaveSetting("DemandTools", "Globals", "AllowBulkApiInPeOrgs", DTGlobalPrims.AllowBulkApiInPeOrgs.ToString)
        Me.Close()
    End Sub


    Private Sub CSM_Helper_Load(sender As Object, e As EventArgs) Handles Me.Load
        TextBoxData.Text = "OS Major Version: " & Environment.OSVersion.Version.Major & vbNewLine & _
            "OS Minor Version: " & Environment.OSVersion.Version.Minor

        CheckBoxAllowBulkApi.Checked = DTGlobalPrims.AllowBulkApiInPeOrgs
    End Sub

End Class
