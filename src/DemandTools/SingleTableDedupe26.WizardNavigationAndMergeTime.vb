' Drives the deduplication wizard's page flow and times merges. NextPrevAsync moves CurrentStep by
' the given increment and, for each step, validates input, chooses which stage group box and
' button labels are shown, and starts duplicate retrieval or the merge. When validation fails, it
' calls itself with -1 so the wizard steps back. Step 3 is not a resting page: it runs the merge
' checks and the merge, then restores CurrentStep so the stage-three page stays in view. MergeTime
' keeps a running average of merge durations to estimate the time left, and MergeGlobalData holds
' field-rule and field-list settings used during merging.
Imports System.ComponentModel
Imports CRMfusionDataLoader.Vista
Imports DemandTools.Tools
Imports VistaDB.DDA
Imports VistaDB.Provider
Imports VistaDB

Partial Public Class SingleTableDedupe26
    Inherits UserControl

    Private Delegate Sub BatchProcessReadyEventHandler()
    Public Delegate Sub SingleTableDedupeBatchDoneEventHandler()


    ''' <summary>
    ''' Called with +1 for Next and -1 for Prev. The Select on the updated CurrentStep both
    ''' validates and renders the page, so CurrentStep and the visible group box have to change
    ''' together.
    ''' </summary>
    Private Async Function NextPrevAsync(increment As Integer) As Task
        FindGridEx1.HideFindForm()
        ' Example: at step 2 with file, dupe management or DupeBlocker masters, Prev makes
        ' CurrentStep 1 here and the check below drops it to 0, because those sources go straight
        ' from selection to the stage-three page. Prev from step 1 lands on 0, the check fails,
        ' and no extra step is taken.
        CurrentStep += increment

        'now, since we can handle it, skip the update of the master list
        If increment < 0 And CurrentStep > 0 And _
            (UseDupeManagementForMasters Or UseFileForMasters Or UseDupeBlockerForMasters) Then
            CurrentStep += increment '  I am not certain why this is being done.  Probably to skip over step 2
        End If


        ' The merge-checked help icon belongs to the stage-three page, which is step 2.
        HelpIconMergeChecked_96.Visible = CurrentStep.Equals(2) And DTGlobalPrims.ShowHelpIcons

        Select Case CurrentStep
            Case 0
                ButtonPrev.Visible = False
                ButtonNext.Visible = True
                ButtonPrev.Text = ""
                ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Step_2_Mapping____
                _GroupBoxStage_01.Visible = True
                _GroupBoxStage_02.Visible = False
                _GroupBoxStage_03.Visible = False
                ' Re-runs the tab change handler with no sender or arguments so the selection
                ' page's tab-dependent state is refreshed.
                UiTab1_SelectedTabChanged(Nothing, Nothing)

            Case 1

                ' Reset on every entry to step 1, including arrival through Prev.
                BatchProcess = False
                ' On a failed check, NextPrevAsync(-1) is not awaited. An Async method runs
                ' synchronously up to its first Await, and steps 0 and 1 contain none, so the page
                ' is already back on selection when that call returns.
                If Check_CheckStage1Data() Then

                    If UseFileForMasters Then

                        If Check_IsFileLoadMastersValid() Then
                            ' The file source skips mapping: CurrentStep goes straight from 1 to
                            ' 2, and the stage-three group box is shown before the duplicates are
                            ' loaded.
                            CurrentStep += 1
                            ButtonPrev.Visible = True
                            ButtonNext.Visible = True
                            ButtonPrev.Text = My.Resources.SingleTableDedupe_NextPrev_____Step_1_Selection
                            ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Merge_Checked_Records
                            _GroupBoxStage_01.Visible = False
                            _GroupBoxStage_02.Visible = False
                            _GroupBoxStage_03.Visible = True

                            DisableNextPrev()

                            StatusCtl.Stat_Status = "Loading duplicates from file: " & DataFileLoader20081.DataFileName
                            StatusCtl.Stat_ResetStatus()
                            StatusCtl.Stat_ShowStatus()
                            ' DoEvents lets the status panel paint before the load call runs.
                            Application.DoEvents()

                            FindDupes_RetrieveDataFromFile()
                        Else
#Disable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
                            NextPrevAsync(-1)
#Enable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
                        End If

                    Else
                        If UseDupeManagementForMasters Then
                            If Check_IsUseDupeMgmntValid() Then

                                ' Same shortcut as the file source: CurrentStep reaches 2 before
                                ' FindDupes_ReceivedMainData runs.
                                CurrentStep += 1
                                ButtonPrev.Visible = True
                                ButtonNext.Visible = True
                                ButtonPrev.Text = My.Resources.SingleTableDedupe_NextPrev_____Step_1_Selection
                                ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Merge_Checked_Records
                                _GroupBoxStage_01.Visible = False
                                _GroupBoxStage_02.Visible = False
                                _GroupBoxStage_03.Visible = True

                                DisableNextPrev()

                                StatusCtl.Stat_Status = "Finding duplicates from rule: " & checkListBoxDT_DupeMgmnt.FirstCheckedItemText
                                StatusCtl.Stat_ResetStatus()
                                StatusCtl.Stat_ShowStatus()
                                Application.DoEvents()
                                FindDupes_ReceivedMainData()

                            Else
#Disable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
                                NextPrevAsync(-1)
#Enable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
                            End If

                        Else

                            If UseDupeBlockerForMasters Then
                                If Check_IsUseDupeBlockerValid() Then
                                    ButtonPrev.Visible = True
                                    ButtonNext.Visible = True
                                    ButtonPrev.Text = My.Resources.SingleTableDedupe_NextPrev_____Step_1_Selection
                                    ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Merge_Checked_Records
                                    _GroupBoxStage_01.Visible = False
                                    _GroupBoxStage_02.Visible = False
                                    _GroupBoxStage_03.Visible = True

                                    DisableNextPrev()

                                    StatusCtl.Stat_Status = "Finding duplicates from scenario: " & checkListBoxDT_DupeBlocker.FirstCheckedItemText
                                    StatusCtl.Stat_ResetStatus()
                                    StatusCtl.Stat_ShowStatus()
                                    Application.DoEvents()
                                    FindDupes_ReceivedMainData()
                                    ' Unlike the two branches above, CurrentStep is advanced only
                                    ' after FindDupes_ReceivedMainData returns, so that call runs
                                    ' while CurrentStep is still 1.
                                    CurrentStep += 1
                                Else
#Disable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
                                    NextPrevAsync(-1)
#Enable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
                                End If
                            Else
                                ' No prebuilt master source: show the mapping page. The score
                                ' group box appears only when alpha products are enabled and the
                                ' bulk where condition is the master source.
                                UiGroupBoxScore.Visible = DTGlobalPrims.ShowAlphaProducts And UseBulkWhereConditionForMasters
                                ButtonPrev.Visible = True
                                ButtonNext.Visible = True
                                ButtonPrev.Text = My.Resources.SingleTableDedupe_NextPrev_____Step_1_Selection
                                ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Step_3_Merge_Control____
                                _GroupBoxStage_01.Visible = False
                                _GroupBoxStage_02.Visible = True
                                _GroupBoxStage_03.Visible = False
                            End If
                        End If
                    End If
                Else
#Disable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
                    NextPrevAsync(-1)
#Enable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
                End If

                ' Stage-three results are cleared only when step 1 is reached through Prev. A
                ' failed forward check leaves the outer increment at +1, so it does not clear
                ' them.
                If increment.Equals(-1) Then
                    ClearScreen3Data()
                End If
                Refresh()


            Case 2
                Dim msg As String = ""
                ' Check_CheckMapping puts the reason into msg when the mapping is invalid. That
                ' message is shown below before stepping back to step 1.
                If Check_CheckMapping(msg) Then
                    ' Collapsing group 3, refreshing and then restoring its previous state forces
                    ' the explorer bar to redraw that group. The group is expanded unconditionally
                    ' at the end of this branch.
                    Dim prevVal = ExplorerBarDedupe.Groups(3).Expanded
                    ExplorerBarDedupe.Groups(3).Expanded = False
                    ExplorerBarDedupe.Refresh()
                    ExplorerBarDedupe.Groups(3).Expanded = prevVal

                    ExplorerBarDedupe.VerticalScrollPosition = 0
                    UiCheckBoxFieldRules_CheckedChanged(Nothing, Nothing)
                    ' Retrieval is chosen by master source. A bulk where condition uses
                    ' score-based or bulk retrieval. Otherwise compare-ID data is used when
                    ' _compareUseCompare is set, and the main data query when it is not.
                    If UseBulkWhereConditionForMasters Then
                        If UseScoreBasedDeDuping Then
                            FindDupes_GetScoreBasedProcess()
                        Else
                            FindDupes_GetMainDataBulk()
                        End If
                    Else
                        If _compareUseCompare Then
                            FindDupes_GetCompareIdData()
                        Else
                            FindDupes_GetMainData()
                        End If
                    End If

                    ButtonPrev.Visible = True
                    ButtonNext.Visible = True
                    ButtonPrev.Text = My.Resources.SingleTableDedupe_NextPrev_____Step_2_Mapping
                    ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Merge_Checked_Records
                    _GroupBoxStage_01.Visible = False
                    _GroupBoxStage_02.Visible = False
                    _GroupBoxStage_03.Visible = True

                    ExplorerBarDedupe.Groups(3).Expanded = True
                Else
                    MsgBox(msg)
#Disable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
                    NextPrevAsync(-1)
#Enable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
                End If

            Case 3
                ' Every branch of step 3 undoes the increment, so after a merge or a declined
                ' prompt CurrentStep is back at 2 and the stage-three page stays shown.
                If _isCurrentlyMerging Then
                    'disregard if already clicked once
                    CurrentStep -= increment
                Else
                    Dim errMsg As String = ""
                    ' CheckStage3Data returns the reason in errMsg. When ShowPrompts is off the
                    ' message box is suppressed, but the step is still reverted.
                    If Not CheckStage3Data(errMsg) Then
                        If ShowPrompts Then MsgBox("Error: " & errMsg, MsgBoxStyle.Information, "Error checking data")
                        CurrentStep -= increment
                    Else

                        StatusCtl.Stat_ResetStatus()
                        StatusCtl.Stat_StatusTextOnly()
                        StatusCtl.Stat_Status = "Checking For Errors"
                        ' Cleared here so a cancel flag from an earlier run is not carried into
                        ' this one.
                        StatusCtl.IsCancelled = False
                        StatusCtl.Stat_ShowStatus()

                        Application.DoEvents()
                        ' Only an explicit Yes proceeds. No and Cancel both fall to the Else,
                        ' which reverts the step and hides the status.
                        If MsgBox("No restore files are created for merging, therefore merges cannot be automatically undone.  Proceed with Merge Checked Records?", MsgBoxStyle.YesNoCancel, "No restore file created") = MsgBoxResult.Yes Then
                            ' A False result means a set had an unselected master and was
                            ' unchecked. Declining the prompt reverts the step and exits before
                            ' any database update.
                            If Not PreCleanMasterSlaveCheckVista() Then
                                If MsgBox("There was a Master object that was not selected to be part of the merge set.  All of the records in this set have been unchecked.  Continue?", MsgBoxStyle.YesNoCancel, "Unselected Master") <> MsgBoxResult.Yes Then
                                    CurrentStep -= increment
                                    StatusCtl.Stat_ResetStatus()
                                    StatusCtl.Stat_HideStatus()
                                    Exit Function
                                End If
                            End If
                            ' Rows checked for use whose icon value is NoMaster. The prompt below
                            ' treats these as checked rows with no assigned master.
                            Dim dataRows As DataRow() = _vistaLinkedDataSet.Tables(_dedupeObject).Select("AlvoRix_Use And AlvoRix_Icon = " & CInt(Enums.Icon.NoMaster))
                            ' When no such rows exist, this prompt is skipped and the merge
                            ' continues.
                            If dataRows.Length > 0 Then

                                Dim question As String = "You have some objects checked for merging that have not been assigned a master.  In this case the default master rules will be applied to these objects." & vbCrLf & vbCrLf &
                                     "Continue?"

                                If MsgBox(question, MsgBoxStyle.YesNoCancel, "Automatically apply master rule") <> MsgBoxResult.Yes Then
                                    CurrentStep -= increment
                                    StatusCtl.Stat_ResetStatus()
                                    StatusCtl.Stat_HideStatus()
                                    Exit Function
                                End If
                            End If


                            ' Awaited, so the database update and merge start only after the event
                            ' push completes.
                            Await DTGlobalGoogleAnalytics.PushAsync("Run", "SingleTableDedupe", "Merge Checked Records button clicked", "")

                            StatusCtl.Stat_Status = "Updating database"
                            ' Set before the update and merge start, so a Next click that
                            ' re-enters this method while they run is turned away by the guard at
                            ' the top of step 3.
                            _isCurrentlyMerging = True

                            Vista_ADO_Bridge_UpdateViaDda()

                            Merge_StartMergeRecords()
                            CurrentStep -= increment
                        Else
                            CurrentStep -= increment
                            StatusCtl.Stat_ResetStatus()
                            StatusCtl.Stat_HideStatus()
                        End If
                    End If
                End If
        End Select
    End Function

End Class

''' <summary>
''' Holds a running mean of merge durations in milliseconds and the number of samples in it. A count
''' of zero means no sample exists yet.
''' </summary>
Public Class MergeTime
    Private _mNumberMerge As Integer = 0
    Private _mAverageTimeSpan As Double = 0


    Public Property NumberMerge() As Integer
        Get
            Return _mNumberMerge
        End Get
        Set(value As Integer)
            _mNumberMerge = value
        End Set
    End Property

    Public Property AverageTimeSpan() As Double
        Get
            Return _mAverageTimeSpan
        End Get
        Set(value As Double)
            _mAverageTimeSpan = value
        End Set
    End Property

    ''' <summary>
    ''' Default indexed property. The estimate is merges left times the mean: for example, 90 left
    ''' at 300 ms gives 27000 ms, shown as 00:00:27. It returns Unknown while the count is zero.
    ''' </summary>
    Default Public ReadOnly Property TimeLeft(ByVal totalMergesleft As Integer) As String
        Get
            If _mNumberMerge = 0 Then
                Return "Unknown"
            End If
            Dim span As TimeSpan = TimeSpan.FromMilliseconds(totalMergesleft * _mAverageTimeSpan)
            Return span.Hours.ToString("00") & ":" & span.Minutes.ToString("00") & ":" & span.Seconds.ToString("00")
        End Get
    End Property

    Public Sub AddTimeSpan(ByVal tSpan As TimeSpan)
        If _mNumberMerge = 0 Then
            ' The first sample becomes the mean as is, so an earlier zero average is not mixed in.
            _mAverageTimeSpan = tSpan.TotalMilliseconds
        Else
            ' Updates the mean without storing samples. For example, a mean of 200 over 2 merges
            ' plus a 500 ms sample gives (400 + 500) / 3 = 300.
            _mAverageTimeSpan = ((_mAverageTimeSpan * _mNumberMerge) + tSpan.TotalMilliseconds) / (_mNumberMerge + 1)
        End If
        _mNumberMerge += 1
    End Sub

    ''' <summary>
    ''' After Reset, TimeLeft returns Unknown again until the next AddTimeSpan.
    ''' </summary>
    Public Sub Reset()
        _mNumberMerge = 0
        _mAverageTimeSpan = 0
    End Sub

End Class
''' <summary>
''' Settings holder for merging. Every member starts as False or Nothing, so readers get Nothing
''' until the dataset and arrays are assigned.
''' </summary>
Public Class MergeGlobalData
    Public UseFieldRules As Boolean = False
    Public FieldRulesDataSet As DataSet = Nothing
    Public UpdateList() As String = Nothing
    Public MergeList() As String = Nothing
    Public RetrieveFieldList() As String = Nothing
    Public RetrieveRecords() As String = Nothing

End Class
