' Saves the options dialog when OK is clicked. The handler first asks the user to confirm risky
' choices. It then copies each control into a DTGlobalPrims field and writes that value to the
' per-user settings store with SaveSetting, under fixed section and key names. Web service
' settings are also pushed onto the shared globalSforce client at once, while directory paths are
' only written to the store and need a restart. Fields holding values from before the edit, such
' as _orignalAllowFieldTruncation and OriginalPaths, are compared with the new values to decide on
' restart prompts and cache clearing. The form closes only after every confirmation and directory
' check has passed.
Partial Public Class Options
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The confirmations come first, so cancelling them leaves nothing changed. The directory
    ''' checks come late, so an invalid directory exits with the form still open, but every setting
    ''' saved above it stays saved and applied.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOk.Click
        ' This is captured before HelpIconAddValue is overwritten further down, so the restart
        ' notice can compare old and new values.
        Dim initialAddIconsSetting As Integer = DTGlobalPrims.HelpIconAddValue

        'Set Mass Effect Batch Size
        If NudMassEffect.Value >= 10 OrElse MsgBox("Warning....  Reduced batch sizes will cause a large volume of API calls and could use up all of your daily calls." & vbNewLine & vbNewLine _
        & "Only reduce this value below 10 if loading large text values OR have an APEX trigger that has not been properly optimized for batch processing." & vbNewLine & vbNewLine _
                                                  & "Settings below 10 will not be saved and are ONLY valid for this session of DemandTools. You can select 'Save Small Batch Sizes Between Sessions' to allow this. " & vbNewLine & vbNewLine & "Continue?", MsgBoxStyle.YesNoCancel, "Small Batch Size Warning") = MsgBoxResult.Yes Then
        Else
            ' OrElse short-circuits, so a batch size of 10 or more skips the dialog. Below 10,
            ' only Yes falls through; No and Cancel both leave the handler before anything is
            ' stored.
            Exit Sub
        End If

        ' The warning appears only when the option is being switched on, meaning the box is
        ' checked while the current global is still False. Leaving an already-on setting on asks
        ' nothing.
        If CheckBoxUseAssRule.Checked = True And DTGlobalPrims.UseDefaultAssignmentRule = False Then
            If MsgBox("WARNING: This setting will change the ownership of Leads, Cases and Accounts etc. based on any active Assignment/Territory rules during INSERT AND UPDATE operations." & vbNewLine & vbNewLine &
                              "It is highly recommended that this setting only be activated when needed then deactivated after processing, and that history tracking be enabled for ownerid fields on any object that could be affected.", MsgBoxStyle.YesNoCancel, "Use Assignment Rules Warning") = MsgBoxResult.Yes Then
            Else
                Exit Sub
            End If
        End If

        ' This notice is informational only and never stops the save. It fires when emails are
        ' turned on without the matching save-between-sessions box.
        If CheckBoxSendEmail.Checked = True Then
            If CheckBoxSaveUserEmailSettings.Checked = False Then
                MsgBox("The setting for sending user emails will not be saved and is only valid for this session of the DemandTools" & vbNewLine & vbNewLine &
                       "You can select the 'Save Sending Of User Emails Between Sessions' checkbox to allow this")
            End If
        End If

        ' The batch size is written to the store whatever its size. KeepMassEffectSmallBatchSize,
        ' stored next, is kept beside it as a separate flag.
        DTGlobalPrims.MassEffectBatchSize = NudMassEffect.Value
        SaveSetting("DemandTools", "Globals", "MassEffectBatchSize", NudMassEffect.Value)

        ' This uses the value just assigned, so it reflects the new setting, not the one from
        ' before the dialog.
        If DTGlobalPrims.MassEffectBatchSize < 10 And CheckBoxSaveMinBatchSize.Checked = False Then
            MsgBox("Batch sizes below 10 will only be retained during this session", MsgBoxStyle.Exclamation, "Batch size change")
        End If

        DTGlobalPrims.KeepMassEffectSmallBatchSize = CheckBoxSaveMinBatchSize.Checked
        SaveSetting("DemandTools", "Globals", "KeepMassEffectSmallBatchSize", DTGlobalPrims.KeepMassEffectSmallBatchSize.ToString)

        DTGlobalPrims.MassEffectShowFields = cbMassEffectShowFields.Checked
        SaveSetting("DemandTools", "Globals", "MassEffectShowFields", DTGlobalPrims.MassEffectShowFields.ToString)

        DTGlobalPrims.AutoLogin = CheckBoxAutoLogin.Checked
        SaveSetting("DemandTools", "Globals", "AutoLogin", DTGlobalPrims.AutoLogin.ToString)

        DTGlobalPrims.OAuthSaveLongToken = CheckBoxOauthAutoLogin.Checked
        SaveSetting("DemandTools", "Login", "OAuthSaveLongToken", DTGlobalPrims.OAuthSaveLongToken.ToString)

        DTGlobalPrims.CheckedOptions = True
        SaveSetting("DemandTools", "Globals", "CheckedOptions", DTGlobalPrims.CheckedOptions.ToString)

        DTGlobalPrims.UseDefaultAssignmentRule = CheckBoxUseAssRule.Checked
        SaveSetting("DemandTools", "Globals", "UseDefaultAssignmentRule", DTGlobalPrims.UseDefaultAssignmentRule.ToString)
        ' This must follow the assignment above, so the main form's warning reflects the new
        ' UseDefaultAssignmentRule value.
        hst_snMain.SetAssignmentRuleWarning()

        DTGlobalPrims.RestoreFileExtension = ComboBoxFileExtension.Text
        SaveSetting("DemandTools", "Globals", "RestoreFileExtension", DTGlobalPrims.RestoreFileExtension)

        DTGlobalPrims.CreateBatchTasks = CheckBoxCreateBatchTasks.Checked
        SaveSetting("DemandTools", "Globals", "CreateBatchTasks", DTGlobalPrims.CreateBatchTasks)

        DTGlobalPrims.UseEmailSOAPHeader = CheckBoxSendEmail.Checked
        SaveSetting("DemandTools", "Globals", "UseEmailSOAPHeader", DTGlobalPrims.UseEmailSOAPHeader)

        DTGlobalPrims.SaveEmailSOAPHeader = CheckBoxSaveUserEmailSettings.Checked
        SaveSetting("DemandTools", "Globals", "SaveEmailSOAPHeader", DTGlobalPrims.SaveEmailSOAPHeader)

        ' The control holds minutes and the client timeout is in milliseconds. For example, 2
        ' minutes gives 2 × 1000 × 60 = 120000. The value is applied to the live client right
        ' away, not only stored.
        DTGlobalPrims.WebServiceTimeOut = NumericSalesforceTimeout.Value * 1000 * 60
        SaveSetting("DemandTools", "Globals", "WebServiceTimeOut", DTGlobalPrims.WebServiceTimeOut)
        globalSforce.Timeout = DTGlobalPrims.WebServiceTimeOut

        DTGlobalPrims.PrePendLongTextFields = CheckBoxPrependLongText.Checked
        SaveSetting("DemandTools", "Globals", "PrePendLongTextFields", DTGlobalPrims.PrePendLongTextFields)

        DTGlobalPrims.STD_ReparentContactsPreMerge = CheckBoxReparentContacts.Checked
        SaveSetting("DemandTools", "Globals", "STD_ReparentContactsPreMerge", DTGlobalPrims.STD_ReparentContactsPreMerge)

        DTGlobalPrims.STD_DefaultMergeBatchSize = IntegerUpDownBatchSize.Value
        SaveSetting("DemandTools", "Globals", "STD_DefaultMergeBatchSize", DTGlobalPrims.STD_DefaultMergeBatchSize)

        DTGlobalPrims.LC_DefaultLeadConversionBatchSize = IntegerUpDownLeadConvertBatchSize.Value
        SaveSetting("DemandTools", "Globals", "LC_DefaultLeadConversionBatchSize", DTGlobalPrims.LC_DefaultLeadConversionBatchSize)

        DTGlobalPrims.DisableFeedTrackingHeader = CheckBoxDisableFeedTrackingHeader.Checked
        SaveSetting("DemandTools", "Globals", "DisableFeedTrackingHeader", DTGlobalPrims.DisableFeedTrackingHeader)

        DTGlobalPrims.AlternateSTDIcons = CheckBoxAlternateSTDIcons.Checked
        SaveSetting("DemandTools", "Globals", "AlternateSTDIcons", DTGlobalPrims.AlternateSTDIcons)

        DTGlobalPrims.ShowNonStandardUsers = CheckBoxShowNonStandardUsers.Checked
        SaveSetting("DemandTools", "Globals", "ShowNonStandardUsers", DTGlobalPrims.ShowNonStandardUsers)

        DTGlobalPrims.HideInactiveUsers = CheckBoxHideInactiveUsers.Checked
        SaveSetting("DemandTools", "Globals", "HideInactiveUsers", DTGlobalPrims.HideInactiveUsers)

        DTGlobalPrims.AllowFieldTruncation = CheckBoxAllowFieldTruncation.Checked
        SaveSetting("DemandTools", "Globals", "AllowFieldTruncation", DTGlobalPrims.AllowFieldTruncation)
        ' Field truncation is only stored and announced here; the message tells the user to
        ' restart for it to take effect.
        If Not _orignalAllowFieldTruncation.Equals(DTGlobalPrims.AllowFieldTruncation) Then
            MsgBox("You have updated the Allow Field Truncation setting.  Please restart DemandTools for thie setting to take effect")
        End If

        ' The cached user metadata is cleared only when either user-list filter differs from its
        ' _original field. Unchanged filters keep the cache.
        If _originalShowNonStandardUsers <> DTGlobalPrims.ShowNonStandardUsers Or _originalHideInactiveUsers <> DTGlobalPrims.HideInactiveUsers Then
            DTGlobalMetaData.ClearUserMetaData()
        End If

        ' The header is attached to the shared client when the option is on and set to Nothing
        ' when it is off. Turning the option off therefore also removes a header set earlier, and
        ' the calls that follow use the new state.
        If DTGlobalPrims.UseEmailSOAPHeader Then
            Dim emailHeader As New salesforce.Sforce.EmailHeader
            emailHeader.triggerUserEmail = True
            globalSforce.EmailHeaderValue = emailHeader
        Else
            globalSforce.EmailHeaderValue = Nothing
        End If

        ' With useDefaultRule set, the service applies the org's default assignment rule on insert
        ' and update. That is why the confirmation earlier in this handler warns about ownership
        ' changes.
        If DTGlobalPrims.UseDefaultAssignmentRule Then
            Dim ARH As New salesforce.Sforce.AssignmentRuleHeader
            ARH.useDefaultRule = True
            globalSforce.AssignmentRuleHeaderValue = ARH
        Else
            globalSforce.AssignmentRuleHeaderValue = Nothing
        End If

        ' This uses the same set-or-clear pattern as the email and assignment headers, so the
        ' client always matches the checkbox after OK.
        If DTGlobalPrims.DisableFeedTrackingHeader Then
            Dim dph As New salesforce.Sforce.DisableFeedTrackingHeader
            dph.disableFeedTracking = True
            globalSforce.DisableFeedTrackingHeaderValue = dph
        Else
            globalSforce.DisableFeedTrackingHeaderValue = Nothing
        End If


        DTGlobalPrims.ShowHelpIcons = cbHelpIcons.Checked
        SaveSetting("DemandTools", "Globals", "ShowHelpIcons", DTGlobalPrims.ShowHelpIcons.ToString)

        ' The dropdown position is scaled by 20. For example, index 2 gives 40. With no selection,
        ' SelectedIndex is -1, which gives -20.
        DTGlobalPrims.HelpIconAddValue = UiComboBoxHelpIcon.SelectedIndex * 20
        SaveSetting("DemandTools", "Globals", "HelpIconAddValue", DTGlobalPrims.HelpIconAddValue.ToString)

        DTGlobalPrims.WrapCSVtextInDoubleQuotes = CheckBoxCSVdoubleQuotes.Checked
        SaveSetting("DemandTools", "Globals", "WrapCSVtextInDoubleQuotes", DTGlobalPrims.WrapCSVtextInDoubleQuotes)

        ' The in-memory value is the encoding returned by getEncodingFromString, while the store
        ' keeps the combo text, so the name is what persists.
        DTGlobalPrims.CSV_Encoding = getEncodingFromString(UiComboBoxEncoding.Text)
        SaveSetting("DemandTools", "Globals", "CSV_Encoding", UiComboBoxEncoding.Text)

        DTGlobalPrims.CSV_TextQualifier = UiComboBoxTextQualifier.Text
        SaveSetting("DemandTools", "Globals", "CSV_TextQualifier", DTGlobalPrims.CSV_TextQualifier)

        ' "Comma" (either case) becomes the character and "Tab" stays the name, which the exporter
        ' reads as the tab (the settings store keeps no value of only white space); any other text
        ' is used as the delimiter exactly as typed.
        Select Case UiComboBoxCSVsep.Text
            ' Only these two spellings match. Text like "COMMA" falls to Case Else and becomes a
            ' literal five-letter delimiter.
            Case "Comma", "comma"
                DTGlobalPrims.CSV_Delimeter = ","
            Case "Tab", "tab"
                DTGlobalPrims.CSV_Delimeter = "Tab"
            Case Else
                DTGlobalPrims.CSV_Delimeter = UiComboBoxCSVsep.Text
        End Select
        SaveSetting("DemandTools", "Globals", "CSV_Delimeter", DTGlobalPrims.CSV_Delimeter)


        ' The eight directories are checked in order, and the first invalid one stops the handler.
        ' Directories before it in this chain have already been written to the store. None of them
        ' is copied into a DTGlobalPrims field here.
        If isWriteDirectory(TextBoxScenario.Text) = True Then
            SaveSetting("DemandTools", "Globals", "ScenarioFileDirectory", TextBoxScenario.Text)
        Else
            MsgBox(TextBoxScenario.Text & " is an invalid directory", MsgBoxStyle.Exclamation, "Invalid Scenario Directory")
            Exit Sub
        End If

        If isWriteDirectory(TextBoxRestoreFile.Text) = True Then
            SaveSetting("DemandTools", "Globals", "RestoreFileDirectory", TextBoxRestoreFile.Text)
        Else
            MsgBox(TextBoxRestoreFile.Text & " is an invalid directory", MsgBoxStyle.Exclamation, "Invalid Restore File Directory")
            Exit Sub
        End If

        If isWriteDirectory(TextBoxMasterRule.Text) = True Then
            SaveSetting("DemandTools", "Globals", "MasterRulesDirectory", TextBoxMasterRule.Text)
        Else
            MsgBox(TextBoxMasterRule.Text & " is an invalid directory", MsgBoxStyle.Exclamation, "Invalid Master Rule Directory")
            Exit Sub
        End If

        If isWriteDirectory(TextBoxLogFile.Text) = True Then
            SaveSetting("DemandTools", "Globals", "LogFileDirectory", TextBoxLogFile.Text)
        Else
            MsgBox(TextBoxLogFile.Text & " is an invalid directory", MsgBoxStyle.Exclamation, "Invalid Log File Directory")
            Exit Sub
        End If

        If isWriteDirectory(TextBoxReplaceList.Text) = True Then
            SaveSetting("DemandTools", "Globals", "ReplaceList", TextBoxReplaceList.Text)
        Else
            MsgBox(TextBoxReplaceList.Text & " is an invalid directory", MsgBoxStyle.Exclamation, "Invalid Replace List Directory")
            Exit Sub
        End If

        If isWriteDirectory(TextBoxCache.Text) = True Then
            SaveSetting("DemandTools", "Globals", "CacheDirectory", TextBoxCache.Text)
        Else
            MsgBox(TextBoxCache.Text & " is an invalid directory", MsgBoxStyle.Exclamation, "Invalid Cache Directory")
            Exit Sub
        End If

        If isWriteDirectory(TextBoxMassImpactScenario.Text) = True Then
            SaveSetting("DemandTools", "Globals", "MassImpactScenario", TextBoxMassImpactScenario.Text)
        Else
            MsgBox(TextBoxMassImpactScenario.Text & " is an invalid directory", MsgBoxStyle.Exclamation, "Invalid MassImpact Scenario Directory")
            Exit Sub
        End If
        If isWriteDirectory(TextBoxROScenario.Text) = True Then
            SaveSetting("DemandTools", "Globals", "RoScenario", TextBoxROScenario.Text)
        Else
            MsgBox(TextBoxROScenario.Text & " is an invalid directory", MsgBoxStyle.Exclamation, "Invalid Reassign Ownership Scenario Directory")
            Exit Sub
        End If

        ' This is reached, and saved, only when all eight directories passed the check.
        DTGlobalPrims.UseOrgDirectory = UiCheckBoxOrgByOrg.Checked
        SaveSetting("DemandTools", "Globals", "UseOrgDirectory", DTGlobalPrims.UseOrgDirectory.ToString)

        ' The eight current base paths are joined and compared case-insensitively with
        ' OriginalPaths. Any difference, even in one path, brings up the restart prompt, while a
        ' change of letter case alone does not.
        If (DTGlobalFiles.baseDirScenario(False) & DTGlobalFiles.baseDirRestoreFiles(False) & DTGlobalFiles.baseDirMasterRules(False) & DTGlobalFiles.baseDirLogFiles(False) & DTGlobalFiles.BaseDirReplaceList(False) & DTGlobalFiles.BaseDirCache(False) & DTGlobalFiles.baseDirMassImpactScenario(False) & DTGlobalFiles.baseDirROScenario(False)).ToLower.Equals(OriginalPaths.ToLower) = False Then
            MsgBox("You have changed one of the default paths for the DemandTools.  Please restart the DemandTools to complete the process",
                   MsgBoxStyle.Critical, "Restart Required")
        End If

        ' This compares against the value captured at the top of the handler, so only an actual
        ' change of help icon position triggers the notice.
        If Not initialAddIconsSetting.Equals(DTGlobalPrims.HelpIconAddValue) Then
            MsgBox("Help Icons will update on all tools on the next restart of the DemandTools", MsgBoxStyle.Information, "Restart to update icons")
        End If

        ' Exactly 10 shows no message; only values above 10 do. The timeout is still applied and
        ' saved either way.
        If NumericSalesforceTimeout.Value > 10 Then
            MsgBox("Timeout values beyond 10 minutes will have no effect unless approved by Salesforce Support", MsgBoxStyle.Information, "Salesforce Timeout")
        End If

        'Janus 
        DTGlobalPrims.VisualStyleInformationDT.VisualStyle = 5

        ' Both style fields are set to fixed numbers before the colour choice, so they are always
        ' stored with these values.
        DTGlobalPrims.VisualStyleInformationDT.FormAdornerVisualStyle = 1

        ' The text is lowercased before matching. Text matching none of the four names leaves both
        ' colour fields at their previous values, and those previous values are still saved below.
        ' Each name sets the main scheme and the adorner scheme to the same number.
        Select Case uIComboBoxUIColor.Text.ToLower
            Case "default"
                DTGlobalPrims.VisualStyleInformationDT.OfficeColorScheme = 0
                DTGlobalPrims.VisualStyleInformationDT.FormAdornerVisualStyleOfficeColorScheme = 0
            Case "blue"
                DTGlobalPrims.VisualStyleInformationDT.OfficeColorScheme = 1
                DTGlobalPrims.VisualStyleInformationDT.FormAdornerVisualStyleOfficeColorScheme = 1
            Case "black"
                DTGlobalPrims.VisualStyleInformationDT.OfficeColorScheme = 3
                DTGlobalPrims.VisualStyleInformationDT.FormAdornerVisualStyleOfficeColorScheme = 3
            Case "silver"
                DTGlobalPrims.VisualStyleInformationDT.OfficeColorScheme = 2
                DTGlobalPrims.VisualStyleInformationDT.FormAdornerVisualStyleOfficeColorScheme = 2
        End Select
        ' All four style values are written after the Select, so the store always matches what is
        ' applied to the main form below.
        SaveSetting("DemandTools", "Globals", "VisualStyle", DTGlobalPrims.VisualStyleInformationDT.VisualStyle)
        SaveSetting("DemandTools", "Globals", "VisualStyleOfficeColourScheme", DTGlobalPrims.VisualStyleInformationDT.OfficeColorScheme)
        SaveSetting("DemandTools", "Globals", "FormAdornerVisualStyle", DTGlobalPrims.VisualStyleInformationDT.FormAdornerVisualStyle)
        SaveSetting("DemandTools", "Globals", "FormAdornerVisualStyleOfficeColorScheme", DTGlobalPrims.VisualStyleInformationDT.FormAdornerVisualStyleOfficeColorScheme)

        ' Turning off OAuth auto login discards any saved long-term token, both in memory and in
        ' the store, so it cannot be reused on a later start.
        If CheckBoxOauthAutoLogin.Checked = False Then
            DTGlobalPrims.OauthLongTermToken = ""
            SaveSetting("DemandTools", "Login", "OauthLongTermToken", "")
        End If

        ' The new style is pushed to the main form's adorner and to its visual style manager's
        ' first colour scheme. SetAllVSMs is then called, which the code places after these
        ' assignments.
        hst_snMain.officeFormAdornerMain.VisualStyle = DTGlobalPrims.VisualStyleInformationDT.FormAdornerVisualStyle
        hst_snMain.officeFormAdornerMain.OfficeColorScheme = DTGlobalPrims.VisualStyleInformationDT.FormAdornerVisualStyleOfficeColorScheme
        hst_snMain.VisualStyleManager.ColorSchemes.Item(0).OfficeColorScheme = DTGlobalPrims.VisualStyleInformationDT.OfficeColorScheme
        hst_snMain.SetAllVSMs()
        ' The form closes only here, after every check above has passed; any early Exit Sub leaves
        ' it open for correction.
        Me.Close()
    End Sub

End Class
