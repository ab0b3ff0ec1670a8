' Fills the options form from the global settings in DTGlobalPrims and DTGlobalFiles, and records
' the starting values of a few settings in fields. Those fields are the scenario registry path,
' the user-list flags, field truncation and the eight folder paths joined into one string. Each
' folder button opens the shared FolderBrowser at the current directory. When the dialog returns
' OK, the button writes the chosen path straight back into DTGlobalFiles and then re-reads it into
' its text box, so a folder change takes effect at once. The OAuth auto-login handler is attached
' only after the controls are filled, and IsLoaded is set last.
Partial Public Class Options
    Inherits System.Windows.Forms.Form

    Private Sub Options_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load



        util.setHelpIconVisibility(Me, DTGlobalPrims.ShowHelpIcons)

        ' Reads the registry value that VB keeps under the DemandTools/Globals section; when the
        ' key is missing the result is an empty string.
        originalScenarioPath = GetSetting("DemandTools", "Globals", "ScenarioFileDirectory", "")

        ' Captured from the globals, not from the checkboxes, so these hold the values as they
        ' were before the user edits anything.
        _originalShowNonStandardUsers = DTGlobalPrims.ShowNonStandardUsers
        _originalHideInactiveUsers = DTGlobalPrims.HideInactiveUsers

        NudMassEffect.Value = DTGlobalPrims.MassEffectBatchSize
        CheckBoxSaveMinBatchSize.Checked = DTGlobalPrims.KeepMassEffectSmallBatchSize
        cbMassEffectShowFields.Checked = DTGlobalPrims.MassEffectShowFields

        CheckBoxCreateBatchTasks.Checked = DTGlobalPrims.CreateBatchTasks
        CheckBoxSendEmail.Checked = DTGlobalPrims.UseEmailSOAPHeader

        CheckBoxAutoLogin.Checked = DTGlobalPrims.AutoLogin
        CheckBoxOauthAutoLogin.Checked = DTGlobalPrims.OAuthSaveLongToken

        CheckBoxUseAssRule.Checked = DTGlobalPrims.UseDefaultAssignmentRule

        CheckBoxSendEmail.Checked = DTGlobalPrims.UseEmailSOAPHeader
        CheckBoxSaveUserEmailSettings.Checked = DTGlobalPrims.SaveEmailSOAPHeader

        CheckBoxShowNonStandardUsers.Checked = DTGlobalPrims.ShowNonStandardUsers

        CheckBoxHideInactiveUsers.Checked = DTGlobalPrims.HideInactiveUsers

        CheckBoxCSVdoubleQuotes.Checked = DTGlobalPrims.WrapCSVtextInDoubleQuotes
        ' The stored encoding object is turned into its display name so that the combo box can
        ' show it as text.
        UiComboBoxEncoding.Text = util.getStringFromEncoding(DTGlobalPrims.CSV_Encoding)
        UiComboBoxTextQualifier.Text = DTGlobalPrims.CSV_TextQualifier
        ' Comma and tab are shown by name; any other delimiter is shown literally, so a stored ";"
        ' appears as ";".
        If DTGlobalPrims.CSV_Delimeter.Equals(",") Then
            UiComboBoxCSVsep.Text = "Comma"
        ElseIf DTGlobalPrims.CSV_Delimeter.Equals(vbTab) Then
            UiComboBoxCSVsep.Text = "Tab"
        Else
            UiComboBoxCSVsep.Text = DTGlobalPrims.CSV_Delimeter
        End If

        cbHelpIcons.Checked = DTGlobalPrims.ShowHelpIcons
        ComboBoxFileExtension.Text = DTGlobalPrims.RestoreFileExtension
        TextBoxScenario.Text = DTGlobalFiles.baseDirScenario(False)
        TextBoxRestoreFile.Text = DTGlobalFiles.baseDirRestoreFiles(False)
        TextBoxMasterRule.Text = DTGlobalFiles.baseDirMasterRules(False)
        TextBoxLogFile.Text = DTGlobalFiles.baseDirLogFiles(False)
        TextBoxReplaceList.Text = DTGlobalFiles.BaseDirReplaceList(False)
        TextBoxCache.Text = DTGlobalFiles.BaseDirCache(False)
        TextBoxMassImpactScenario.Text = DTGlobalFiles.baseDirMassImpactScenario(False)
        TextBoxROScenario.Text = DTGlobalFiles.baseDirROScenario(False)
        UiCheckBoxOrgByOrg.Checked = DTGlobalPrims.UseOrgDirectory
        ' Starting truncation setting, kept alongside the checkbox value filled on the next line.
        _orignalAllowFieldTruncation = DTGlobalPrims.AllowFieldTruncation
        CheckBoxAllowFieldTruncation.Checked = DTGlobalPrims.AllowFieldTruncation

        Try
            ' WebServiceTimeOut is in milliseconds and the control shows minutes: 600000 / 60000
            ' gives 10. CInt rounds halves to even, so 90000 ms (1.5) shows as 2. If the result is
            ' outside the control's range, the Value setter throws and the control falls back to
            ' 1.
            NumericSalesforceTimeout.Value = CInt(DTGlobalPrims.WebServiceTimeOut / (1000 * 60))
        Catch ex As Exception
            NumericSalesforceTimeout.Value = 1
        End Try

        ' All eight folder paths, read the same way as the text boxes above, are joined into one
        ' string. This snapshot is taken before any folder button can change DTGlobalFiles.
        OriginalPaths = DTGlobalFiles.baseDirScenario(False) & DTGlobalFiles.baseDirRestoreFiles(False) & DTGlobalFiles.baseDirMasterRules(False) & DTGlobalFiles.baseDirLogFiles(False) & DTGlobalFiles.BaseDirReplaceList(False) & DTGlobalFiles.BaseDirCache(False) & DTGlobalFiles.baseDirMassImpactScenario(False) & DTGlobalFiles.baseDirROScenario(False)

        ' Help icon sizes are stored in steps of 20, so 0, 20 and 40 map to indexes 0, 1 and 2.
        ' CInt rounds a value that is not a multiple of 20 to the nearest index.
        UiComboBoxHelpIcon.SelectedIndex = CInt(DTGlobalPrims.HelpIconAddValue / 20)
        CheckBoxPrependLongText.Checked = DTGlobalPrims.PrePendLongTextFields
        CheckBoxReparentContacts.Checked = DTGlobalPrims.STD_ReparentContactsPreMerge
        IntegerUpDownBatchSize.Value = DTGlobalPrims.STD_DefaultMergeBatchSize
        IntegerUpDownLeadConvertBatchSize.Value = DTGlobalPrims.LC_DefaultLeadConversionBatchSize
        CheckBoxDisableFeedTrackingHeader.Checked = DTGlobalPrims.DisableFeedTrackingHeader
        CheckBoxAlternateSTDIcons.Checked = CBool(DTGlobalPrims.AlternateSTDIcons)

        ' The list is cleared first so that it holds exactly the four names matched by the Select
        ' below.
        uIComboBoxUIColor.Items.Clear()
        uIComboBoxUIColor.Items.Add("Default")
        uIComboBoxUIColor.Items.Add("Blue")
        uIComboBoxUIColor.Items.Add("Black")
        uIComboBoxUIColor.Items.Add("Silver")

        ' If the scheme is none of the four listed, the combo box text is left unchanged.
        Select Case DTGlobalPrims.VisualStyleInformationDT.OfficeColorScheme
            Case Janus.Windows.Ribbon.OfficeColorScheme.Default
                uIComboBoxUIColor.Text = "Default"
            Case Janus.Windows.Ribbon.OfficeColorScheme.Blue
                uIComboBoxUIColor.Text = "Blue"
            Case Janus.Windows.Ribbon.OfficeColorScheme.Black
                uIComboBoxUIColor.Text = "Black"
            Case Janus.Windows.Ribbon.OfficeColorScheme.Silver
                uIComboBoxUIColor.Text = "Silver"
        End Select
        ' Attached here rather than with Handles so that filling CheckBoxOauthAutoLogin above does
        ' not raise the warning message during load.
        AddHandler Me.CheckBoxOauthAutoLogin.CheckedChanged, AddressOf CheckBoxOauthAutoLogin_CheckedChanged
        Me.IsLoaded = True

    End Sub

    Private Sub ProxySettings_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonProxyServerSettings.Click
        Dim ProxySetting2 As New ProxySetting()
        ' The shared visual style is applied to the proxy dialog before it is shown modally.
        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, ProxySetting2, ProxySetting2.officeFormAdornerDT)
        ProxySetting2.ShowDialog()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonCancel.Click
        ' Closing here does not itself undo folder paths that the folder buttons have already
        ' written to DTGlobalFiles.
        Me.Close()

    End Sub

    Private Sub UiButtonRestoreFile_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonRestoreFile.Click
        ' Starts the browser at the currently configured restore-file folder. The same pattern is
        ' repeated for each folder button below.
        FolderBrowser.SelectedPath = DTGlobalFiles.baseDirRestoreFiles(False)
        FolderBrowser.ShowNewFolderButton = True
        If FolderBrowser.ShowDialog() = DialogResult.OK Then
            ' The global is updated as soon as the user picks OK. The text box is then filled from
            ' the global rather than from the dialog, so it shows what DTGlobalFiles actually
            ' holds.
            DTGlobalFiles.baseDirRestoreFiles(False) = FolderBrowser.SelectedPath
            TextBoxRestoreFile.Text = DTGlobalFiles.baseDirRestoreFiles(False)
        End If
    End Sub

    Private Sub UiButtonScenario_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonScenario.Click
        FolderBrowser.SelectedPath = DTGlobalFiles.baseDirScenario(False)
        FolderBrowser.ShowNewFolderButton = True
        If FolderBrowser.ShowDialog() = DialogResult.OK Then
            DTGlobalFiles.baseDirScenario(False) = FolderBrowser.SelectedPath
            TextBoxScenario.Text = DTGlobalFiles.baseDirScenario(False)
        End If
    End Sub

    Private Sub UiButtonMasterRule_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonMasterRule.Click
        FolderBrowser.SelectedPath = DTGlobalFiles.baseDirMasterRules(False)
        FolderBrowser.ShowNewFolderButton = True
        If FolderBrowser.ShowDialog() = DialogResult.OK Then
            DTGlobalFiles.baseDirMasterRules(False) = FolderBrowser.SelectedPath
            TextBoxMasterRule.Text = DTGlobalFiles.baseDirMasterRules(False)
        End If
    End Sub

    Private Sub UiButtonLogFile_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonLogFile.Click
        FolderBrowser.SelectedPath = DTGlobalFiles.baseDirLogFiles(False)
        FolderBrowser.ShowNewFolderButton = True
        If FolderBrowser.ShowDialog() = DialogResult.OK Then
            DTGlobalFiles.baseDirLogFiles(False) = FolderBrowser.SelectedPath
            TextBoxLogFile.Text = DTGlobalFiles.baseDirLogFiles(False)
        End If
    End Sub

    Private Sub UiButtonCache_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonCache.Click
        FolderBrowser.SelectedPath = DTGlobalFiles.BaseDirCache(False)
        FolderBrowser.ShowNewFolderButton = True
        If FolderBrowser.ShowDialog() = DialogResult.OK Then
            DTGlobalFiles.BaseDirCache(False) = FolderBrowser.SelectedPath
            TextBoxCache.Text = DTGlobalFiles.BaseDirCache(False)
        End If
    End Sub

    Private Sub UiButtonReplaceList_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonReplaceList.Click
        FolderBrowser.SelectedPath = DTGlobalFiles.BaseDirReplaceList(False)
        FolderBrowser.ShowNewFolderButton = True
        If FolderBrowser.ShowDialog() = DialogResult.OK Then
            DTGlobalFiles.BaseDirReplaceList(False) = FolderBrowser.SelectedPath
            TextBoxReplaceList.Text = DTGlobalFiles.BaseDirReplaceList(False)
        End If
    End Sub

    Private Sub UiButtonMassImpactScenario_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonMassImpactScenario.Click
        FolderBrowser.SelectedPath = DTGlobalFiles.baseDirMassImpactScenario(False)
        FolderBrowser.ShowNewFolderButton = True
        If FolderBrowser.ShowDialog() = DialogResult.OK Then
            DTGlobalFiles.baseDirMassImpactScenario(False) = FolderBrowser.SelectedPath
            TextBoxMassImpactScenario.Text = DTGlobalFiles.baseDirMassImpactScenario(False)
        End If
    End Sub

    Private Sub UiButtonROPick_Click(sender As Object, e As EventArgs) Handles UiButtonROPick.Click
        FolderBrowser.SelectedPath = DTGlobalFiles.baseDirROScenario(False)
        FolderBrowser.ShowNewFolderButton = True
        If FolderBrowser.ShowDialog() = DialogResult.OK Then
            DTGlobalFiles.baseDirROScenario(False) = FolderBrowser.SelectedPath
            TextBoxROScenario.Text = DTGlobalFiles.baseDirROScenario(False)
        End If

    End Sub

    Private Sub UiGroupBox5_MouseDown(sender As Object, e As MouseEventArgs) Handles UiGroupBox5.MouseDown
        ' Opens the CSM_Helper dialog only for a right-click made while Alt is held down.
        If e.Button = System.Windows.Forms.MouseButtons.Right And My.Computer.Keyboard.AltKeyDown = True Then
            Dim CSM_Helper2 As New CSM_Helper()
            CSM_Helper2.ShowDialog()
        End If
    End Sub

    Private Sub UiButtonExportRegSettings_Click(sender As Object, e As EventArgs) Handles UiButtonExportRegSettings.Click
        Dim RegSaveRestore2 As New RegSaveRestore()
        ' Export is delegated entirely to RegSaveRestore; this form passes it nothing.
        RegSaveRestore2.ExportSaveFile()
    End Sub

    Private Sub uIGroupBoxColour_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Checking the box is reverted at once after the message, so this screen can only turn OAuth
    ''' auto-login off. Setting Checked to False raises this event again, but that pass skips the
    ''' branch, so it does not loop.
    ''' </summary>
    Private Sub CheckBoxOauthAutoLogin_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If CheckBoxOauthAutoLogin.Checked = True Then
            MsgBox("OAuth Auto Login can only be disabled on this screen. Restart DemandTools and enable Auto Login on the OAuth Login page.")
            CheckBoxOauthAutoLogin.Checked = False
        End If


    End Sub
End Class
