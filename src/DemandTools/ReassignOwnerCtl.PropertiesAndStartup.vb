' Holds the public properties, startup routine and batch event handlers of a user control that
' reassigns record owners through a paged wizard. Every page change goes through nextPrevAsync: a
' step of 1 or -1 moves forward or back, and 0 re-shows CurrentPage after a handler has set it. In
' batch mode, raised events drive the pages: a loaded scenario jumps to page 3, and loaded data
' with at least one flagged row jumps to page 4. When the schedule asks for it, finishing a
' reassignment or finding nothing to reassign ends the application. startupCtl fills the object
' list from global metadata and marks the control loaded only when that succeeds.
Imports System.IO
Imports System.Web
Imports salesforce.Sforce
Imports salesforce.SforceService
Imports Salesforce.TSLSforceMapper
Imports System.ComponentModel
Imports Janus.Windows.GridEX
Imports alvorix.BulkAPI

Partial Public Class ReassignOwnerCtl
    Inherits System.Windows.Forms.UserControl

    Private WithEvents UiGroupBoxUseAllConditions As Janus.Windows.EditControls.UIGroupBox

    Public Event DownLoadDataDONE As DownLoadDataDONEEventHandler
    Private Event BatchScenarioLoaded As BatchScenarioLoadedEventHandler
    Private Event BatchDataLoaded As BatchDataLoadedEventHandler
    Public Event BatchReassignDone As BatchReassignDoneEventHandler

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal Value As DTGlobals.VisualStyleInformation)
            ' Only the first color scheme receives the settings, and the property is write-only,
            ' so callers cannot read the style back.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(Value.VisualStyle, Janus.Windows.Common.VisualStyle)
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(Value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = Value.OfficeCustomColor
        End Set
    End Property
    Public Property CurrentScenarioFile As String
        Get
            Return m_CurrentScenarioFile
        End Get
        Set(value As String)
            m_CurrentScenarioFile = value
        End Set
    End Property
    Public ReadOnly Property ROuserInformation() As DTGlobals.UserDataCollection

        Get
            ' The checkbox selects the metadata collection for all users; when it is clear, the
            ' standard user collection is returned.
            If UiCheckBoxShowNonStandard.Checked = True Then
                Return StartupGlobals.DTGlobalMetaData.UserMetaInforationAllUsers
            Else
                Return StartupGlobals.DTGlobalMetaData.UserMetaInforation
            End If
        End Get

    End Property

    Public Property ShowHelpIcons() As Boolean
        Get
            Return m_ShowHelpIcons
        End Get
        Set(value As Boolean)
            If value Then
                UiTab1.FirstTabOffset = 27
            Else : UiTab1.FirstTabOffset = 3
            End If
            ' The field must be stored before the walk below, because setHelpIconVisibility reads
            ' m_ShowHelpIcons rather than its vis argument.
            m_ShowHelpIcons = value
            setHelpIconVisibility(Me, value)
        End Set
    End Property

    ''' <summary>
    ''' Walks the control tree recursively and matches names case-insensitively, so "HelpIconX"
    ''' matches. The children of a matched control are not searched, and vis is only passed down the
    ''' tree.
    ''' </summary>
    Public Sub setHelpIconVisibility(ByRef ParentCtl As Control, ByVal vis As Boolean)
        For Each Ctl As Control In ParentCtl.Controls
            If Ctl.Name.ToLower.StartsWith("helpicon") Then
                Ctl.Visible = m_ShowHelpIcons
            Else : setHelpIconVisibility(Ctl, vis)
            End If
        Next
    End Sub

    Public Property BatchMode() As Boolean
        Get
            Return m_BatchMode
        End Get
        Set(value As Boolean)
            ' Turning batch mode on forces ShowPrompts off; turning it off leaves ShowPrompts as
            ' it was.
            m_BatchMode = value
            If value = True Then
                ShowPrompts = False
            End If
        End Set
    End Property

    Public Property RoObject() As String
        Get
            Return m_RoObject
        End Get
        Set(ByVal Value As String)
            m_RoObject = Value
        End Set
    End Property

    Public Property IsLoaded() As Boolean
        Get
            Return m_IsLoaded
        End Get
        Set(ByVal Value As Boolean)
            m_IsLoaded = Value
        End Set
    End Property

    Public Property CurrentMatchTabCount() As Integer
        Get
            Return m_currentMatchTabCount
        End Get
        Set(ByVal Value As Integer)
            m_currentMatchTabCount = Value
        End Set
    End Property

    ReadOnly Property OwnerIDFieldSet As Boolean
        Get
            ' Only the placeholder text, in any letter case, counts as unset; any other text,
            ' including an empty box, returns True.
            If UiComboBoxSetOwnerField.Text.ToLower.Equals("select ownerid field") Then
                Return False
            End If
            Return True
        End Get
    End Property

    Public Property ShowPrompts() As Boolean
        Get
            Return m_ShowPrompts
        End Get
        Set(ByVal Value As Boolean)
            m_ShowPrompts = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string when the selected tab is ready, otherwise a message for the user.
    ''' Only the "where" and "file" tabs are checked, so any other tab always passes.
    ''' </summary>
    Private Function checkWhereOrKeys() As String
        Select Case UiTab1.SelectedTab.Key.ToLower()
            Case "where"
                ' An empty condition string is an error only when "use all" is not selected.
                If Not RadioButtonLeadUseAll.Checked AndAlso WhereCond31.wc_SOQL.Length = 0 Then Return "You are using conditions but have not added any yet"
            Case "file"
                If Not DataFileLoader20081.isDataLoaded Then Return "You have not yet loaded a key input data source"
                If UiComboBoxIDField.Text.ToLower = "select id field" Then Return "You have not selected a field from your input data for reAssignment"

                ' The filter counts rows whose chosen column starts with the object's key prefix.
                ' For example, column "Id" with prefix "a01" gives "[Id] like 'a01%'", and zero
                ' matches returns the message below.
                If DataFileLoader20081.DataImportDataSet.Tables(DataFileLoader20081.DataImportTable).Select("[" & UiComboBoxIDField.Text & "] like '" & DescribeObjectResults.keyPrefix & "%'").Length = 0 Then
                    Return "There are no records in the dataset in the column [" & UiComboBoxIDField.Text & "] that start with " & DescribeObjectResults.keyPrefix & "[" & m_RoObject & "] ID prefix"
                End If

        End Select

        Return ""
    End Function

    Private Sub UiButtonNext_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonNext.Click
        ' Both buttons share nextPrevAsync; only the step sign differs.
        nextPrevAsync(1)
    End Sub
    Private Sub UiButtonPrev_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonPrev.Click
        nextPrevAsync(-1)
    End Sub
    Private Sub ReassignOwnerCtl_BatchDataLoaded() Handles Me.BatchDataLoaded

        ' The filter string is a bare column name, so it matches rows whose boolean AlvoRix_Use
        ' flag is true. At least one flagged row moves the batch straight to page 4.
        If MainDataSet.Tables(RoObject).Select("AlvoRix_Use").Length > 0 Then
            CurrentPage = 4
            nextPrevAsync(0)
        Else
            ' With no flagged rows, the batch stops here: it logs an error entry and flushes the
            ' log straight away.
            Dim log As New DTGlobals.LogFileEntry
            log.Action = "Batch Reassign Owners"
            log.DemandToolsComponent = "Reassign Owners"
            log.ErrorMessage = "No records were found to reassign"
            StartupGlobals.DTGlobalLogFile.WriteLog(log)
            StartupGlobals.DTGlobalLogFile.ForceWriteLog()
            ' A task records the zero-record result only when the global batch-task option is on.
            If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
                util.MakeTask("Reassign Ownership Batch Results - 0 Records Reassigned",
                              "No records where found to reassign for batch process of scenario: " + m_CurrentScenarioFile, 1)
            End If
            ' The application ends only if the schedule requests it; otherwise the control stays
            ' on its current page.
            If schedData.EndOnBatchDone Then util.EndDemandTools(False)
        End If


    End Sub

    Private Sub ReassignOwnerCtl_BatchReassignDone() Handles Me.BatchReassignDone
        ' Uses the same schedule flag as the empty-data case, so both batch outcomes end the
        ' application the same way.
        If schedData.EndOnBatchDone Then util.EndDemandTools(False)
    End Sub

    Private Sub ReassignOwnerCtl_BatchScenarioLoaded() Handles Me.BatchScenarioLoaded
        ' A step of 0 displays the page just set instead of moving from it.
        CurrentPage = 3
        nextPrevAsync(0)
    End Sub

    Public Sub startupCtl()

        ' Once loading has succeeded, later calls do nothing; after a failure, the next call runs
        ' the whole load again.
        If IsLoaded = False Then
            CurrentPage = 1
            nextPrevAsync(0)
            Me.Refresh()
            Try
                Dim counter As Integer = 0
                UiComboBoxRoObject.Items.Clear()
                ' The array is sized for every object, but only updateable ones are stored, packed
                ' from index 0 by counter. Any slots after the last updateable object stay
                ' Nothing.
                ReDim rOObjects(StartupGlobals.DTGlobalMetaData.SalesforceObjects.sobjects.Length - 1)
                For Each sfObject As salesforce.Sforce.DescribeGlobalSObjectResult In StartupGlobals.DTGlobalMetaData.SalesforceObjects.sobjects
                    If sfObject.updateable = True Then
                        UiComboBoxRoObject.Items.Add(sfObject.name)
                        rOObjects(counter) = sfObject.name
                        counter = counter + 1
                    End If
                Next
                IsLoaded = True
            Catch ex As Exception
                ' A failed metadata read is logged and shows a message only when global prompts
                ' are on; the control is not marked loaded, so a later call retries.
                Dim log As New DTGlobals.LogFileEntry
                log.Action = "Load Reassign Owners"
                log.DemandToolsComponent = "Reassign Owners"
                log.ErrorMessage = ex.Message
                StartupGlobals.DTGlobalLogFile.WriteLog(log)
                If StartupGlobals.DTGlobalUserVars.ShowPrompts Then MsgBox("Error accessing data from salesforce", MsgBoxStyle.Critical, "DemandTools")
            End Try

            ' Calls the conditions handler directly so its effects apply to the starting radio
            ' state, whether or not the metadata load succeeded.
            RadioButtonLeadUseConditions_CheckedChanged(Nothing, Nothing)
        End If

    End Sub

End Class
