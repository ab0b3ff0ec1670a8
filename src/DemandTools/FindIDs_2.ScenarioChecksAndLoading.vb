' Manages Find IDs scenarios: switching bulk mode, saving the current setup to a .FIDsxml file,
' checking a scenario before it is saved or applied, and loading scenario files back into the
' controls. On save, getCurrentScenario builds a DTdataStore.FindIDsMulti from the UI,
' checkScenario validates it, and DTdataStore serializes it. On load, LoadScenario picks the new
' or old loader by file extension. The loader deserializes the file, resolves bulk-mode conflicts,
' validates the scenario and can strip invalid matching rows. It then pushes the values into the
' controls and rebuilds one match tab per step through AddGroup. The methods share m_Object,
' IsBulk, CurrentMatchTabCount, CurrentScenarioFile and batchScenarioName. Input data must be
' loaded before a scenario, because validation checks each FromField against the loaded input
' columns.
Imports System.IO
Imports System.Text
Imports DemandTools.DTGlobals

Partial Public Class FindIDs_2
    Inherits UserControl

#Region "MiscButtons"

    ''' <summary>
    ''' Switching bulk mode wipes both the scenario and the imported data, so the user must reload a
    ''' data source before loading a scenario again.
    ''' </summary>
    Private Sub UiCheckBoxUseBulk_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBoxUseBulk.CheckedChanged
        ' The handler is detached first, so flipping the checkbox back in code below does not
        ' re-enter this method.
        RemoveHandler UiCheckBoxUseBulk.CheckedChanged, AddressOf UiCheckBoxUseBulk_CheckedChanged

        ' The user is asked to confirm only when an object is already chosen; on Cancel the
        ' checkbox is restored to its previous state and nothing is cleared.
        If Not m_Object.Length.Equals(0) AndAlso MsgBox("This will clear your existing scenario", vbOKCancel, "Clear Data") <> vbOK Then
            UiCheckBoxUseBulk.Checked = Not UiCheckBoxUseBulk.Checked
            ' The handler must be re-attached before the early exit, or later clicks on the
            ' checkbox would be ignored.
            AddHandler UiCheckBoxUseBulk.CheckedChanged, AddressOf UiCheckBoxUseBulk_CheckedChanged
            Exit Sub
        End If

        clearScenario(True)
        __DataImport1.Clear()

        ' IsBulk follows the checkbox; the button caption shows that a bulk export also performs
        ' the matching.
        IsBulk = UiCheckBoxUseBulk.Checked

        If IsBulk Then
            UiButtonExportData.Text = "Find Matches / Export Data"
        Else
            UiButtonExportData.Text = "Export Data"
        End If

        AddHandler UiCheckBoxUseBulk.CheckedChanged, AddressOf UiCheckBoxUseBulk_CheckedChanged

    End Sub

    Sub UiButtonSaveScenario_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonSaveScenario.Click
        Dim MasterStore As New DTdataStore
        Dim MasterStoreFindIDsMulti As New DTdataStore.FindIDsMulti

        ' Pending edits in the field-selection and where-condition datasets are accepted before
        ' the scenario snapshot is taken; either dataset may not exist yet.
        If Not IsNothing(FieldSelection1.FieldSelectDataSet) Then
            FieldSelection1.FieldSelectDataSet.AcceptChanges()
        End If

        If Not IsNothing(wc3.wc_WhereDataSet) Then
            wc3.wc_WhereDataSet.AcceptChanges()
        End If

        ' The snapshot is validated before any dialog opens; on failure the message shows every
        ' problem that checkScenario collected in ErrorMessage.
        MasterStoreFindIDsMulti = getCurrentScenario()
        If checkScenario(MasterStoreFindIDsMulti) = True Then
            ' In load-only command-line mode the dialog opens in the scenario file's own folder
            ' with the current name filled in, so saving overwrites by default; otherwise it opens
            ' the default scenario folder with an empty name.
            If DTGlobalPrims.commandLineParse.LoadOnly = True Then
                SaveFileScenario.InitialDirectory = IO.Path.GetDirectoryName(DTGlobalPrims.commandLineParse.ScenarioFile)
                SaveFileScenario.DefaultExt = "FIDsxml"
                SaveFileScenario.Filter = "Find IDs New Scenarios|*.FIDsxml"
                SaveFileScenario.FileName = _mCurrentScenarioFile

            Else
                SaveFileScenario.InitialDirectory = DTGlobalFiles.baseDirFIDsScenario
                SaveFileScenario.DefaultExt = "FIDsxml"
                SaveFileScenario.Filter = "Find IDs New Scenarios|*.FIDsxml"
                SaveFileScenario.FileName = ""
            End If

            ' CurrentScenarioFile changes only when the user confirms, so a cancelled dialog keeps
            ' the previous file name.
            If SaveFileScenario.ShowDialog() = DialogResult.OK Then
                MasterStore.SerializeToFile(MasterStoreFindIDsMulti, SaveFileScenario.FileName, MasterStoreFindIDsMulti.GetType)
                CurrentScenarioFile = SaveFileScenario.FileName
            End If
        Else
            MsgBox("Error saving scenario: " & MasterStoreFindIDsMulti.ErrorMessage, vbExclamation, "Error saving scenario")
        End If

        ' Runs whether the save succeeded, was cancelled or failed validation.
        hst_snMain.ShowFormTxt()

    End Sub

    Sub UiButtonLoadScenario_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonLoadScenario.Click

        ' Loading is blocked until data is loaded, because checkScenario rejects any matching row
        ' whose FromField is not among the input columns.
        If __DataImport1.CheckIfDataLoaded = False Then

            MsgBox("You must first load a datasource and select a table", vbInformation, "Missing input data")

        Else
            OpenFileScenario.InitialDirectory = DTGlobalFiles.baseDirFIDsScenario
            OpenFileScenario.DefaultExt = "FIDsxml"
            ' Both the new and old extensions are offered; LoadScenario chooses the loader from
            ' the chosen file's extension.
            OpenFileScenario.Filter = "All FindIDs Scenarios|*.FIDsxml;*.FIxml|New Find IDs  Scenarios|*.FIDsxml|Old Find IDs Scenarios|*.FIxml"
            If OpenFileScenario.ShowDialog() = DialogResult.OK Then

                ' The current scenario is cleared first so the loaded match tabs are not mixed
                ' with existing ones; the tabs are renumbered afterwards.
                clearScenario(True)

                LoadScenario(OpenFileScenario.FileName)
                Call ReSetTabOrderNames()

            End If
        End If


    End Sub

    ''' <summary>
    ''' Renumbers every match tab after a load. Each tab's first control is assumed to be a
    ''' FidsMatchCondition, and the CType fails otherwise. MatchNumber is 1-based but the key is
    ''' 0-based: the first tab gets MatchNumber 1 and key "Match0".
    ''' </summary>
    Private Sub ReSetTabOrderNames()
        Dim counter As Integer = 0
        Dim matchCond As FidsMatchCondition

        For counter = 0 To UiTabMatch.TabPages.Count - 1

            matchCond = CType(UiTabMatch.TabPages(counter).Controls(0), FidsMatchCondition)
            matchCond.MatchNumber = counter + 1
            UiTabMatch.TabPages(counter).Text = matchCond.MatchName

            UiTabMatch.TabPages(counter).Key = "Match" & counter

        Next

    End Sub

    ''' <summary>
    ''' Stops at the first failed check and returns its message in ErrorStr; any exception becomes
    ''' the generic Step 1 message. The object combo text is compared in lower case, so "Non
    ''' Selected" fails too, and a blank m_Object fails even if the combo shows text.
    ''' </summary>
    Private Function checkStage1(ByRef ErrorStr As String) As Boolean
        ErrorStr = ""

        Try

            If __DataImport1.CheckIfDataLoaded = False Then
                ErrorStr = "No Data Loaded"
                checkStage1 = False
                Exit Function
            End If

            Select Case UiComboBoxChangeObject.Text.ToLower
                Case "", "non selected"
                    ErrorStr = "You must select an object to use"
                    checkStage1 = False
                    Exit Function
            End Select
            If CheckIfNothingOrBlank(m_Object) = True Then
                ErrorStr = "You must select an object to use"
                checkStage1 = False
                Exit Function
            End If

            If Me.FieldSelection1.FieldSelectFieldCount <= 0 Then
                ErrorStr = "You have not selected any fields to show in the output data file"
                checkStage1 = False
                Exit Function
            End If

        Catch ex As Exception
            ErrorStr = "Invalid data on Step 1"
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Where conditions are required only when "use all" is off; a missing dataset and an empty
    ''' first table give the same message. Each tab's FidsMatchCondition.ErrorString is then checked
    ''' in tab order, and the first non-empty one is returned.
    ''' </summary>
    Private Function checkStage2(ByRef ErrorStr As String) As Boolean
        ErrorStr = ""

        Try

            If RadioButtonUseAll.Checked = False Then
                If IsNothing(wc3.wc_WhereDataSet) Then
                    ErrorStr = "You are using where conditions but have not provided any conditions"
                    Return False
                End If

                If wc3.wc_WhereDataSet.Tables(0).Rows.Count <= 0 Then
                    ErrorStr = "You are using where conditions but have not provided any conditions"
                    Return False
                End If
            End If

            If UiTabMatch.TabPages.Count <= 0 Then
                ErrorStr = "You have not provided any matching steps"
                Return False
            End If

            Dim counter As Integer
            Dim matchCond As FidsMatchCondition
            Dim tmpErrorStr As String

            For counter = 0 To UiTabMatch.TabPages.Count - 1

                matchCond = CType(UiTabMatch.TabPages(counter).Controls(0), FidsMatchCondition)
                tmpErrorStr = matchCond.ErrorString
                If tmpErrorStr.Length > 0 Then
                    ErrorStr = tmpErrorStr
                    Return False
                End If

            Next

        Catch ex As Exception
            ErrorStr = "Invalid data on Step 2"
            Return False
        End Try


        Return True

    End Function


    ''' <summary>
    ''' Unlike the stage checks, this one collects every problem, one per line, instead of stopping
    ''' at the first. ErrorMessage is reset at the start, so a passing scenario leaves it empty; an
    ''' exception replaces it with the exception text.
    ''' </summary>
    Public Function checkScenario(ByRef mStore As DTdataStore.FindIDsMulti) As Boolean

        Dim valid As Boolean = True
        Dim errStr As New StringBuilder

        Try
            mStore.ErrorMessage = String.Empty

            If CheckIfNothingOrBlank(mStore.objectType) = True Then
                errStr.AppendLine("No object provided")
                valid = False
            End If

            ' A null FieldsToShow is checked before its first table, so a missing dataset does not
            ' throw here.
            If IsNothing(mStore.FieldsToShow) Then
                errStr.AppendLine("You have not selected any fields to show in the output data file")
                valid = False
            ElseIf mStore.FieldsToShow.Tables(0).Rows.Count <= 0 Then
                errStr.AppendLine("You have not selected any fields to show in the output data file")
                valid = False
            End If

            If mStore.WhereUseAll = False Then
                If IsNothing(mStore.WhereDataSet) Then
                    errStr.AppendLine("You are using where conditions but have not provided any conditions")
                    valid = False
                ElseIf mStore.WhereDataSet.Tables(0).Rows.Count <= 0 Then
                    errStr.AppendLine("You are using where conditions but have not provided any conditions")
                    valid = False
                End If
            End If

            ' Zero steps is reported, but the loop below still runs over whatever Matches holds.
            If mStore.MatchesCount = 0 Then
                errStr.AppendLine("You must have at least one matching condition")
                valid = False
            End If

            Dim count As Integer = 0
            For Each f As DTdataStore.FidsMatchingStep In mStore.Matches
                count = 0
                If f.MatchDataSet.Tables(0).Rows.Count = 0 Then
                    errStr.AppendLine("Error on matching step: " & f.StepName & " You must have at least one condition")
                    valid = False
                End If

                For Each r As DataRow In f.MatchDataSet.Tables(0).Rows
                    ' MatchField must resolve to a field in the object's metadata table; an empty
                    ' lookup result means the field is not present for this object.
                    If getMetaFieldVariableExtended(DTGlobalMetaData.MetaDataTable(mStore.objectType), DbVarAsString(r("MatchField")), "Field").Length.Equals(0) Then
                        errStr.AppendLine("Error on matching step: " & f.StepName & _
                                          vbCrLf & " Matching condition on line " & (count + 1).ToString & " is invalid, field: " & DbVarAsString(r("MatchField")) & " does not exist in this Salesforce organization" & vbCrLf)
                        valid = False
                    End If

                    If DbVarAsString(r("MatchField")).Length = 0 Then
                        errStr.AppendLine("Error on matching step: " & f.StepName & _
                                          vbCrLf & " Matching condition on line " & (count + 1).ToString & " is invalid, no input data field selected" & vbCrLf)
                        valid = False
                    End If

                    If DbVarAsString(r("FromField")).Length = 0 Then
                        errStr.AppendLine("Error on matching step: " & f.StepName & _
                                          vbCrLf & " Matching condition on line " & (count + 1).ToString & " is invalid, no Salesforce field selected" & vbCrLf)
                        valid = False
                    End If

                    If DbVarAsString(r("MappingType")).Length = 0 Then
                        errStr.AppendLine("Error on matching step: " & f.StepName & _
                                          vbCrLf & " Matching condition on line " & (count + 1).ToString & " is invalid, no mapping type" & vbCrLf)
                        valid = False
                    End If

                    ' FromField must be one of the loaded input columns, which is why a data
                    ' source must be loaded before a scenario is checked.
                    If (Not InListArray(r("FromField"), __DataImport1.DataColumnsLoadOrNoLoad)) Then
                        errStr.AppendLine("Error on matching step: " & f.StepName & vbCrLf & " matching condition on line " & (count + 1).ToString & " is invalid, '" & r("FromField") & "' field does not exist in the input data" & vbCrLf)
                        valid = False
                    End If
                    count += 1
                Next
            Next

            ' ErrorMessage is filled only on failure; the caller reads it after a False result.
            If valid = False Then mStore.ErrorMessage = errStr.ToString

            Return valid

        Catch ex As Exception
            mStore.ErrorMessage = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Applies the same five row checks as checkScenario but deletes failing rows instead of
    ''' reporting them; Continue For stops a row from being deleted twice. Steps left with no rows
    ''' are kept, and object, field and where problems are not touched.
    ''' </summary>
    Private Sub removeInvalidMatchingConditionsFromScenario(ByRef mStore As DTdataStore.FindIDsMulti)

        For Each f As DTdataStore.FidsMatchingStep In mStore.Matches
            For Each r As DataRow In f.MatchDataSet.Tables(0).Rows

                If getMetaFieldVariableExtended(DTGlobalMetaData.MetaDataTable(mStore.objectType), DbVarAsString(r("MatchField")), "Field").Length.Equals(0) Then
                    r.Delete()
                    Continue For
                End If

                If DbVarAsString(r("MatchField")).Length = 0 Then
                    r.Delete()
                    Continue For
                End If

                If DbVarAsString(r("FromField")).Length = 0 Then
                    r.Delete()
                    Continue For
                End If

                If DbVarAsString(r("MappingType")).Length = 0 Then
                    r.Delete()
                    Continue For
                End If

                If (Not InListArray(r("FromField"), __DataImport1.DataColumnsLoadOrNoLoad)) Then
                    r.Delete()
                    Continue For
                End If
            Next
            ' Delete only marks a row; AcceptChanges commits the deletions so the step's table
            ' keeps only the rows that passed.
            f.MatchDataSet.AcceptChanges()
        Next

    End Sub

    ''' <summary>
    ''' A scenario cannot run in bulk if any display field or match field contains a dot (a
    ''' related-field path). Each offender adds one line, e.g. a display field "A.B" adds "Display
    ''' field: A.B". The result is True only when no line was added.
    ''' </summary>
    Private Function IsCurrentScenarioBulkUsable(ByRef errorMsg As String) As Boolean
        Dim MasterStoreFindIDsMulti As DTdataStore.FindIDsMulti = getCurrentScenario()

        errorMsg = ""

        For Each s As String In MasterStoreFindIDsMulti.DisplayFields
            If s.Contains(".") Then errorMsg = errorMsg & "Display field: " & s & vbCrLf
        Next

        For Each m As DTdataStore.FidsMatchingStep In MasterStoreFindIDsMulti.Matches
            For Each r As DataRow In m.MatchDataSet.Tables(0).Rows
                If DbVarAsString(r("MatchField")).Contains(".") Then errorMsg = errorMsg & "Step: " & m.StepName & " Field: " & DbVarAsString(r("MatchField")) & vbCrLf
            Next
        Next

        If errorMsg.Length > 0 Then
            IsCurrentScenarioBulkUsable = False
        Else
            IsCurrentScenarioBulkUsable = True
        End If
    End Function

    ''' <summary>
    ''' Same check on a scenario passed in, used while loading a file before its values reach the
    ''' controls.
    ''' </summary>
    Private Function IsCurrentScenarioBulkUsable(curScen As DTdataStore.FindIDsMulti, ByRef errorMsg As String) As Boolean
        errorMsg = ""
        For Each s As String In curScen.DisplayFields()
            If s.Contains(".") Then errorMsg = errorMsg & "Display field: " & s & vbCrLf
        Next

        For Each m As DTdataStore.FidsMatchingStep In curScen.Matches
            For Each r As DataRow In m.MatchDataSet.Tables(0).Rows
                If DbVarAsString(r("MatchField")).Contains(".") Then errorMsg = errorMsg & "Step: " & m.StepName & " Field: " & DbVarAsString(r("MatchField")) & vbCrLf
            Next
        Next

        If errorMsg.Length > 0 Then
            IsCurrentScenarioBulkUsable = False
        Else
            IsCurrentScenarioBulkUsable = True
        End If
    End Function

#End Region


    ''' <summary>
    ''' The extension test ignores case; any name not ending in "fidsxml", such as .FIxml, goes to
    ''' the old-format loader.
    ''' </summary>
    Public Sub LoadScenario(ByVal FileName As String)
        If FileName.ToLower.EndsWith("fidsxml") Then
            LoadNewScenario(FileName)
        Else
            LoadOldScenario(FileName)
        End If
    End Sub

    Public Sub LoadNewScenario(ByVal FileName As String)
        Dim MasterStore As New DTdataStore
        Dim MasterStoreFindIDsMulti As New DTdataStore.FindIDsMulti
        Dim MasterStoreFindIDsMultiObject As Object = Nothing
        Dim usingBulkWarningPreviouslyLoaded As Boolean = False

        ' The tab counter is reset here and increased once per rebuilt step below.
        CurrentMatchTabCount = 0
        MasterStore.DeSerializeFromFile(FileName, MasterStoreFindIDsMultiObject, MasterStoreFindIDsMulti.GetType)
        MasterStoreFindIDsMulti = CType(MasterStoreFindIDsMultiObject, DTdataStore.FindIDsMulti)
        ' Only in interactive mode, when the file is non-bulk but the bulk checkbox is on. A
        ' scenario with related fields aborts the load. Otherwise the user is asked; Yes keeps
        ' bulk, and No lets the file's setting win further down.
        If (m_BatchMode = False) AndAlso ((MasterStoreFindIDsMulti.useBulk = False) And (Me.UiCheckBoxUseBulk.Checked = True)) Then
            Dim currentScenBulkError As String = ""
            If Me.IsCurrentScenarioBulkUsable(MasterStoreFindIDsMulti, currentScenBulkError) = False Then
                MsgBox("This scenario can not be used for bulk load due to the following related fields:" & vbCrLf & vbCrLf & currentScenBulkError & vbCrLf &
                       "You will need to remove these fields in order to use this scenario in bulk mode", vbInformation + vbOKOnly, "Cannot use scenario for bulk")
                Exit Sub
            Else
                If MsgBox("This is a Non-Bulk scenario and you have the 'Use Bulk API' checkbox checked.  Do you want to keep using the Bulk API?", vbYesNo, "Use Bulk API") = vbYes Then
                    usingBulkWarningPreviouslyLoaded = True
                End If
            End If
        End If

        ' The scenario name is recorded before validation, so it is already set if validation
        ' fails.
        batchScenarioName = FileName
        Dim valid As Boolean = checkScenario(MasterStoreFindIDsMulti)

        'we should let the user disregard this and still load the scenario so they can see what's going on
        If valid = False Then
            ' In batch mode an invalid scenario is logged and flushed, optionally raised as a
            ' task, and ends the run with no UI shown.
            If BatchMode Then
                Dim entry As DTGlobals.LogFileEntry = New DTGlobals.LogFileEntry
                entry.Action = "Load Scenario"
                entry.DemandToolsComponent = "FindID's"
                entry.ErrorMessage = MasterStoreFindIDsMulti.ErrorMessage
                DTGlobalLogFile.WriteLog(entry)
                DTGlobalLogFile.ForceWriteLog()

                If DTGlobalPrims.CreateBatchTasks = True Then util.MakeTask("Batch FindIDs Error", "Scenario: " & FileName & "  " & MasterStoreFindIDsMulti.ErrorMessage, 1)
                EndDemandTools(False)
                Exit Sub
            Else
                ' Interactively the user may strip the invalid matching rows and continue, or
                ' stop; other problems such as a missing object remain and loading goes on.
                Dim err As New ScenarioError()
                SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, err, err.officeFormAdornerDT)
                err.Text = "Error loading scenario"
                err.ErrorText = "Error loading Scenario: " & vbCrLf & vbCrLf & MasterStoreFindIDsMulti.ErrorMessage & "Remove invalid mapping and continue?"
                err.ShowDialog()

                If err.YesPressed = False Then Exit Sub

                removeInvalidMatchingConditionsFromScenario(MasterStoreFindIDsMulti)
            End If
        End If

        ' Bulk needs a CSV input file, checked by the file name's suffix ignoring case. OK turns
        ' the scenario into non-bulk and drops the keep-bulk choice; Cancel aborts the load.
        If (usingBulkWarningPreviouslyLoaded Or MasterStoreFindIDsMulti.useBulk) AndAlso (Not Me.__DataImport1.DataFileNameFull.ToLower.EndsWith("csv")) Then
            If MsgBox("You can only use CSV files as input data for when you are using the Bulk API.  Load as non-bulk?", vbOKCancel, Nothing) = vbOK Then
                MasterStoreFindIDsMulti.useBulk = False
                usingBulkWarningPreviouslyLoaded = False
            Else
                Exit Sub
            End If
        End If


        ' Unless the user chose to keep bulk, the file's mode replaces the current one and the
        ' input data is reloaded. Example: IsBulk is True, the file says False and the user
        ' answered No, so IsBulk becomes False and ReloadData runs.
        If (usingBulkWarningPreviouslyLoaded = False) And Not MasterStoreFindIDsMulti.useBulk.Equals(IsBulk) Then
            IsBulk = MasterStoreFindIDsMulti.useBulk
            __DataImport1.ReloadData()
        End If
        If Not usingBulkWarningPreviouslyLoaded Then
            ' The checkbox is set with its handler detached so its clear-scenario prompt does not
            ' fire during a load.
            RemoveHandler UiCheckBoxUseBulk.CheckedChanged, AddressOf UiCheckBoxUseBulk_CheckedChanged
            UiCheckBoxUseBulk.Checked = MasterStoreFindIDsMulti.useBulk
            AddHandler UiCheckBoxUseBulk.CheckedChanged, AddressOf UiCheckBoxUseBulk_CheckedChanged
        End If
        If IsBulk Then
            UiButtonExportData.Text = "Find Matches / Export Data"
        Else
            UiButtonExportData.Text = "Export Data"
        End If


        ' m_Object is set before the field-selection and where-condition controls, which are given
        ' the object before their data.
        m_Object = MasterStoreFindIDsMulti.objectType
        UiComboBoxChangeObject.Text = m_Object
        FieldSelection1.FieldObject = m_Object
        FieldSelection1.SetFieldSelectData(MasterStoreFindIDsMulti.FieldsToShow)
        wc3.wc_Object = m_Object
        wc3.wc_WhereDataSet = MasterStoreFindIDsMulti.WhereDataSet
        wc3.wc_LoadWhere(MasterStoreFindIDsMulti.WhereExpertMode)

        If IsNothing(MasterStoreFindIDsMulti.WhereUseAll) Then MasterStoreFindIDsMulti.WhereUseAll = False

        If MasterStoreFindIDsMulti.WhereUseAll = True Then
            RadioButtonUseAll.Checked = True
        Else
            RadioButtonUseConditions.Checked = True
        End If

        Dim counter As Integer
        ' Steps are rebuilt in file order with a 0-based index passed to AddGroup.
        For counter = 0 To MasterStoreFindIDsMulti.MatchesCount - 1
            AddGroup(counter, MasterStoreFindIDsMulti.Matches(counter))
            CurrentMatchTabCount += 1
        Next

        UiRadioButtonSingleMatch.Checked = MasterStoreFindIDsMulti.SingleMatchPerLine
        UiRadioButtonMultiMatch.Checked = MasterStoreFindIDsMulti.MultipleMatchPerLine

        UiRadioButtonSettingsSingleMatch.Checked = MasterStoreFindIDsMulti.SingleMatch_OnlyWriteFirstMatch
        UiRadioButtonSettingsFirstMatchStep.Checked = MasterStoreFindIDsMulti.SingleMatch_WriteAllMatchesFromFirstStep
        UiRadioButtonSettingsAllMatchSteps.Checked = MasterStoreFindIDsMulti.SingleMatch_WtireAllMatchesAllSteps
        UiCheckBoxSaveNonMatches.Checked = MasterStoreFindIDsMulti.SingleMatch_SaveFileNonMatches
        IntegerMultiNumberMatches.Value = MasterStoreFindIDsMulti.MultiMatch_NumberOfMatches
        UiRadioButtonSettingsMultiFirstMatchStep.Checked = MasterStoreFindIDsMulti.MultiMatch_WriteAllMatchesFromFirstStep
        UiRadioButtonSettingsMultiAllMatchSteps.Checked = MasterStoreFindIDsMulti.MultiMatch_WriteAllMatchesAllSteps

        UiCheckBoxAppendDate.Checked = MasterStoreFindIDsMulti.ExportFile_AppendDate
        UiCheckBoxAppendTime.Checked = MasterStoreFindIDsMulti.ExportFile_AppendTime

        ' The file name is recorded only after every control is filled; any early exit above
        ' leaves the previous name.
        CurrentScenarioFile = FileName
        hst_snMain.ShowFormTxt()

        ' Raised only in batch mode, and only after the scenario has been fully applied.
        If BatchMode Then RaiseEvent BatchScenarioLoaded()

    End Sub

    ''' <summary>
    ''' Converts an old single-step FindIds file into one matching step named "Imported Step from
    ''' FindIDS". The output settings are fixed rather than read: multiple matches per line, 5
    ''' matches, all match steps, and no date or time appended. This path does not call
    ''' checkScenario.
    ''' </summary>
    Public Sub LoadOldScenario(ByVal FileName As String)
        Dim MasterStore As New DTdataStore
        Dim tmpMasterConverter As New DTdataStore.FindIds
        Dim MasterStoreFindIDsMultiObject As Object = Nothing
        Dim convertStep As New DTdataStore.FidsMatchingStep

        CurrentMatchTabCount = 0
        ' Deserialization happens outside the Try, so a failure here is not handled by this
        ' method's error path.
        MasterStore.DeSerializeFromFile(FileName, MasterStoreFindIDsMultiObject, tmpMasterConverter.GetType)
        tmpMasterConverter = CType(MasterStoreFindIDsMultiObject, DTdataStore.FindIds)

        batchScenarioName = FileName

        Try

            m_Object = tmpMasterConverter.objectType
            UiComboBoxChangeObject.Text = m_Object
            FieldSelection1.FieldObject = m_Object
            FieldSelection1.SetFieldSelectData(tmpMasterConverter.FieldsToShow)
            wc3.wc_Object = m_Object
            wc3.wc_WhereDataSet = tmpMasterConverter.WhereDataSet
            wc3.wc_LoadWhere(tmpMasterConverter.WhereExpertMode)
            If tmpMasterConverter.UseAll = True Then
                RadioButtonUseAll.Checked = True
            Else
                RadioButtonUseConditions.Checked = True
            End If

            convertStep.MatchDataSet = tmpMasterConverter.MappingDataSet
            convertStep.objectType = m_Object
            convertStep.StepName = "Imported Step from FindIDS"
            convertStep.StepNumber = 1

            CurrentMatchTabCount += 1
            ' Unlike the new loader, AddGroup receives the counter after it is incremented (1) and
            ' no step; the converted step is assigned to the returned control afterwards.
            AddGroup(CurrentMatchTabCount, Nothing).MatchingStep = convertStep

            UiRadioButtonSingleMatch.Checked = False
            UiRadioButtonMultiMatch.Checked = True

            UiRadioButtonSettingsSingleMatch.Checked = False
            UiRadioButtonSettingsFirstMatchStep.Checked = False
            UiRadioButtonSettingsAllMatchSteps.Checked = True
            UiCheckBoxSaveNonMatches.Checked = False
            IntegerMultiNumberMatches.Value = 5
            UiRadioButtonSettingsMultiFirstMatchStep.Checked = False
            UiRadioButtonSettingsMultiAllMatchSteps.Checked = True


            UiCheckBoxAppendDate.Checked = False
            UiCheckBoxAppendTime.Checked = False

            If BatchMode Then RaiseEvent BatchScenarioLoaded()

        Catch ex As Exception

            ' The batch failure path matches the new loader: log and flush, optional task, then
            ' end the run.
            If BatchMode Then
                Dim entry As DTGlobals.LogFileEntry = New DTGlobals.LogFileEntry
                entry.Action = "Load Scenario"
                entry.DemandToolsComponent = "FindID's"
                entry.ErrorMessage = "Error loading old format scenario: " & ex.Message
                DTGlobalLogFile.WriteLog(entry)
                DTGlobalLogFile.ForceWriteLog()

                If DTGlobalPrims.CreateBatchTasks = True Then util.MakeTask("Batch FindIDs Error", "Scenario: " & FileName & "  Error loading old format scenario: " & ex.Message, 1)
                EndDemandTools(False)
                Exit Sub
            End If

            ' Controls set before the exception keep their values; nothing is rolled back.
            MsgBox("Error loading Scenario: Error loading old format scenario: " & ex.Message)
            Exit Sub
        End Try

    End Sub


End Class
