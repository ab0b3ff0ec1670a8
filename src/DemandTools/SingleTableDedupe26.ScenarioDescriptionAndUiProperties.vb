' Builds the read-only summary of a single-table dedupe scenario as RTF text, and exposes the UI
' state that the summary and other callers read. Scenario_GetScenarioDesc walks the wizard's
' controls in a fixed section order: record selection, duplicate criteria, master and field rules,
' merge type, objects, ownership, non-master handling, exceptions, logging and task creation. The
' Use...ForMasters properties turn the selected source tab into flags, and the description uses
' them to pick one selection branch. ShowHelpIcons, SetHelpIconVisibility and AlignHelpIcons share
' _mShowHelpIcons and the explorer group header texts. The remaining properties are flags and
' settings stored in backing fields for batch runs.
Imports System.Text.RegularExpressions
Imports System.Text
Imports Task = System.Threading.Tasks.Task
Imports System.Runtime.InteropServices
Imports System.Net.Mail

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

#Region "Variables"

    Public Event SingleTableDedupeBatchDone As SingleTableDedupeBatchDoneEventHandler

#End Region

#Region "UI Properties"

    ''' <summary>
    ''' Write-only setter that copies the three style values into the first colour scheme only,
    ''' index 0. Any other schemes the manager holds are left unchanged.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Returns the RTF summary of the current settings, reusing any user-written text found in
    ''' currentDescription. Every section is written with \b and \b0 for bold headings and \par for
    ''' paragraph breaks. Any exception is caught, and a short error message is returned in place of
    ''' the description.
    ''' </summary>
    Public Function Scenario_GetScenarioDesc(ByVal currentDescription As String) As String

        Try
            'Are we using salesforce merge? (used a couple of times below...so grab it once)
            Dim useForceMerge As Boolean = UiCheckBoxUseSalesforceMerge.Checked

            ' create a stringbuilder to hold the description that will be output
            Dim sb As New StringBuilder
            ' A Nothing description throws on .Length here and ends in the Catch, which returns
            ' the error text.
            Select Case currentDescription.Length
                Case 0
                    ' For an empty description a fresh RTF header, font table and colour table are
                    ' written, followed by a user-notes placeholder line.
                    sb.AppendLine("{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fswiss\fcharset0 Arial;}}")
                    sb.AppendLine("{\*\generator Msftedit 5.41.15.1507;}\viewkind4\uc1\pard\b\f0\fs18 OVERVIEW:\b0\par")
                    ' Colour 1 in this table is red. The \cf1 and \cf0 codes used below switch
                    ' field names into red and back to the default colour.
                    sb.AppendLine("{\colortbl ;\red255\green0\blue0;}")
                    sb.AppendLine(_dedupeObject & " Deduplication [User Notes] \par \par")
                Case Else
                    ' when dt 2.0 saves the old description it has the overview for 1 database and this 'Page section'
                    ' therefore need to see if this is the first time or the second time its being run and that the
                    ' overview hasn't yet been added to the description
                    Dim nextSectionPoint As Integer = currentDescription.IndexOf("\b SELECTION OF RECORDS:\b0\par", System.StringComparison.InvariantCultureIgnoreCase)
                    ' Descriptions may carry either heading spelling. The second marker is
                    ' searched only when the first one is absent.
                    If nextSectionPoint.Equals(-1) Then nextSectionPoint = currentDescription.IndexOf("\b SELECTION OF OBJECTS:\b0\par", System.StringComparison.InvariantCultureIgnoreCase)
                    ' No section marker means the stored text is only the user's notes. It is
                    ' wrapped in a new header so that the generated sections follow it.
                    If nextSectionPoint.Equals(-1) Then
                        sb.AppendLine("{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fswiss\fcharset0 Arial;}}")

                        sb.AppendLine("{\*\generator Msftedit 5.41.15.1507;}\viewkind4\uc1\pard\b\f0\fs18 OVERVIEW:\b0\par")
                        sb.AppendLine("{\colortbl ;\red255\green0\blue0;}")

                        sb.AppendLine(_dedupeObject & " Deduplication")

                        sb.Append(currentDescription)
                        sb.Append(" \par \par")
                    Else
                        ' When a marker is found, everything before it is kept, header included,
                        ' and the old generated sections are dropped and rebuilt below. For
                        ' example, a marker at index 120 keeps characters 0 to 119.
                        sb.AppendLine(currentDescription.Substring(0, nextSectionPoint))
                    End If
            End Select

            sb.AppendLine("\b SELECTION OF RECORDS:\b0\par")
            ' The branches follow the same precedence as the source-tab properties. Only one tab
            ' key can be selected, so exactly one branch describes the selection.
            If UseDupeManagementForMasters Then
                ' Using Duplicate Management
                sb.AppendLine("Using Duplicate Management Rule: " & DupeManagementSelectedRuleName & " \par")
            ElseIf UseDupeBlockerForMasters Then
                ' Using DupeBlocker
                sb.AppendLine("Using Dupeblocker Scenario: " & DupeBlockerSelectedRuleName & " \par")
            ElseIf UseFileForMasters Then
                ' Using a file to get the master IDs from so no need to list all  the fields
                sb.AppendLine("Using file for master records: " & DataFileLoader20081.DataFileNameFull.Replace("\", "\\") & " table: " & DataFileLoader20081.DataImportTable.Replace("\", "\\") & " \par")
            Else
                ' Not using DupeBlocker or duplicate Management so need to use where conditions and list the fieldmapping
                ' if using bulk get all or the where condition
                If UseBulkWhereConditionForMasters Then
                    ' The bulk branch writes its own criteria block, because it never reaches the
                    ' shared criteria loop in the Else branch.
                    sb.AppendLine("Using Bulk API to download records \par")
                    If Me.RadioButtonUseAllBulk.Checked Then
                        sb.AppendLine("Use all records \par \par")
                    Else
                        ' Each row of the bulk where dataset becomes one "field operator value"
                        ' line.
                        For Each a As DataRow In WhereCondBulk.wc_WhereDataSet.Tables("WhereCond").Rows
                            sb.AppendLine(a.Item("field") & " " & a.Item("Operator") & " " & a.Item("Value") & " \par")
                        Next
                        sb.AppendLine("\par")
                    End If
                    sb.AppendLine("\b CRITERIA FOR FINDING DUPLICATES:\b0\par")
                    ' One line per mapping row of the dedupe object's table. The Fuzzy, Transpose
                    ' and AlphaClean columns must hold values that CBool can convert, or the Catch
                    ' takes over.
                    For Each r As DataRow In MatchCond.MappingDataSet.Tables(_dedupeObject).Rows
                        sb.Append("Field:\cf1  " & r("MatchField") & "\cf0   Mapping:\cf1  " & r("MappingType") & "\cf0 ")
                        If CBool(r("Fuzzy")) = True Then sb.Append(" -Fuzzy")
                        If CBool(r("Transpose")) = True Then sb.Append(" -Transpose")
                        If CBool(r("AlphaClean")) = True Then sb.Append(" -AlphaClean")
                        ' The CrLf only makes the RTF source readable. RTF ignores it, and \par is
                        ' what breaks the line.
                        sb.Append(" \par " & ControlChars.CrLf) 'vbcrlf for formatting the output control
                    Next
                Else

                    ' The "all records" radio button overrides any where conditions, so none are
                    ' listed.
                    If Me.RadioButtonUseAll.Checked Then
                        ' All records will be used
                        sb.AppendLine("Use all records \par \par")
                    Else
                        ' Set the where condition for getting the Master Records and write it too the desc
                        If UseNewWhere Then
                            For Each a As DataRow In whereCondObject3.wc_WhereDataSet.Tables("WhereCond").Rows
                                sb.AppendLine(a.Item("field") & " " & a.Item("Operator") & " " & a.Item("Value") & " \par")
                            Next
                        Else
                            For Each s As String In WhereCondObject.WhereLineItems()
                                sb.AppendLine(s & " \par")
                            Next
                        End If
                        sb.AppendLine("\par")
                    End If

                    ' now include the where cond fields the records in the duplciate group must  match

                    If _compareUseCompare Then
                        sb.AppendLine("At least one member of each duplicate group must match the above conditions plus: \par")
                        For Each a As DataRow In _CompareWhereDataSet.Tables("WhereCond").Rows
                            sb.AppendLine(a.Item("field") & " " & a.Item("Operator") & " " & a.Item("Value") & " \par")
                        Next
                        sb.AppendLine("\par")
                    End If


                    sb.AppendLine("\b CRITERIA FOR FINDING DUPLICATES:\b0\par")
                    For Each r As DataRow In MatchCond.MappingDataSet.Tables(_dedupeObject).Rows
                        sb.Append("Field:\cf1  " & r("MatchField") & "\cf0   Mapping:\cf1  " & r("MappingType") & "\cf0 ")
                        If CBool(r("Fuzzy")) = True Then sb.Append(" -Fuzzy")
                        If CBool(r("Transpose")) = True Then sb.Append(" -Transpose")
                        If CBool(r("AlphaClean")) = True Then sb.Append(" -AlphaClean")
                        sb.Append(" \par " & ControlChars.CrLf) 'vbcrlf for formatting the output control
                    Next
                End If
            End If

            sb.AppendLine(" \par")

            Dim ItemCount As Integer

            ' MASTER RULE
            If checkListBoxDT_MasterRules.FirstCheckedItemText.Length > 0 Then
                sb.AppendLine("\b MASTER RULE:\b0\par")
                sb.AppendLine(checkListBoxDT_MasterRules.FirstCheckedItemText & "\par \par ")
            End If

            'FIELD RULE
            If UiCheckBoxFieldRules.Checked Then
                sb.AppendLine("\b USING FIELD RULE:\b0\par")
                sb.AppendLine(checkListBoxDT_FieldRules.FirstCheckedItemText & "\par")
            Else

                'UPDATE FIELDS WHERE MASTER EMPTY
                sb.AppendLine("\b UPDATE FIELDS WHERE MASTER EMPTY:\b0\par")
                ' When every item is checked, "All fields" is written instead of the names. This
                ' also happens when the list has no items, because 0 equals 0.
                If checkListBoxDT_UpdateFields.CheckedItemCount = checkListBoxDT_UpdateFields.TotalItemCount Then
                    sb.AppendLine("All fields \par")
                Else
                    ItemCount = checkListBoxDT_UpdateFields.CheckedItemCount
                    If ItemCount.Equals(0) Then
                        sb.AppendLine("No fields selected \par")
                    Else
                        If Me.checkListBoxDT_UpdateFields.ItemsChecked Then
                            For Each label As String In checkListBoxDT_UpdateFields.CheckedItemTextArray
                                sb.Append(label & ", ")
                            Next
                        End If
                        ' Removes the trailing ", " left after the last label. For example, "Name,
                        ' Phone, " becomes "Name, Phone".
                        sb.Length -= 2
                        sb.Append(ControlChars.CrLf & "\par")
                    End If
                End If
                sb.Append(ControlChars.CrLf & "\par ")

                'COMBINE FIELD VALUES FROM DUPLICATES INTO MASTER RECORD
                sb.AppendLine("\b COMBINE FIELD VALUES:\b0\par")
                ' An empty merge-field selection gets an explicit message, so the trim at 180 only
                ' runs after labels have been appended.
                If Me.checkListBoxDT_MergeFields.ItemsChecked = False Then
                    sb.AppendLine("No fields selected \par")
                Else
                    If Me.checkListBoxDT_MergeFields.ItemsChecked Then
                        For Each label As String In checkListBoxDT_MergeFields.CheckedItemTextArray
                            sb.Append(label & ", ")
                        Next
                    End If
                    sb.Length -= 2
                    sb.Append(ControlChars.CrLf & "\par")
                End If
            End If
            sb.Append(ControlChars.CrLf & "\par ")

            'MERGE TYPE (salesforce only has a batch size, upsert does not need to merge)
            sb.AppendLine("\b MERGE TYPE:\b0\par")
            ' A batch size is shown only for Salesforce merge. The other merge type has no batch
            ' setting in this summary.
            If useForceMerge Then
                sb.AppendLine("Salesforce merge \par")
                sb.AppendLine("Merge batch size: " & IntegerUpDownMergeBatchSize.Value & " \par")
            Else
                sb.AppendLine("DemandTools merge \par")
            End If
            sb.Append(ControlChars.CrLf & "\par ")

            'Objects that are cloned and the their relationship objects will be reparented to master
            If useForceMerge = False Then
                sb.AppendLine("\b MERGE OBJECTS:\b0\par")
                ItemCount = checkListBoxDT_MergeObjects.CheckedItemCount
                If ItemCount.Equals(0) Then
                    sb.AppendLine("No objects selected \par")
                Else
                    For Each label As String In checkListBoxDT_MergeObjects.CheckedItemTextArray
                        sb.Append(label & ", ")
                    Next
                    sb.Length -= 2
                    sb.Append(ControlChars.CrLf & "\par")
                End If
                sb.Append(ControlChars.CrLf & "\par ")
            End If

            'REASSIGN TO MASTER OWNER
            sb.AppendLine("\b REASSIGN TO MASTER OWNER:\b0\par")
            ' DataTable.Select with the expression "Use" returns the rows whose boolean Use column
            ' is true. Their Label values are joined with commas.
            Dim owners As DataRow() = _reassignOwnerDataSet.Tables(_dedupeObject).Select("Use")
            If owners.Length = 0 Then
                sb.AppendLine("No ownership changes \par")
            Else
                For Each dr As DataRow In owners
                    sb.Append(dr("Label") & ", ")
                Next
                sb.Length -= 2
                sb.Append(ControlChars.CrLf & "\par")
            End If
            sb.Append(ControlChars.CrLf & "\par ")

            'Detail what will happen to the non-master records
            sb.AppendLine("\b NON-MASTER RECORDS:\b0\par")
            If UiRadioButtonDelete.Checked Then
                sb.AppendLine("Records will be deleted \par \par ")
            Else
                ' If no field is selected in UiComboBoxField, SelectedItem is Nothing. The
                ' exception then replaces the whole description with the error text.
                sb.AppendLine("The field: \cf1 " & UiComboBoxField.SelectedItem.Text & "\cf0  Will be prefixed with: \cf1 " & TextBoxPrefix.Text & "\cf0 \par \par ")
            End If

            'Only available if not salesforce merge
            If useForceMerge = False Then
                'what about campaigns
                sb.AppendLine("\b DUPLICATE CAMPAIGN EXCEPTION:\b0\par")
                If UiRadioButtonMaster.Checked Then
                    sb.AppendLine("Use master \par \par ")
                Else
                    sb.AppendLine("Use most recent \par \par ")
                End If

                'and non active owners
                sb.AppendLine("\b INACTIVE OWNERSHIP EXCEPTIONS:\b0\par")
                sb.AppendLine("Contacts, Opportunities, Cases owned by inactive users will be \par")
                ' The three inactive-owner choices are checked in order, and any state other than
                ' the first two radio buttons is described as keeping the owners.
                If UiRadioButtonReassignToMaster.Checked Then
                    sb.AppendLine("assigned to the same owner as the master object \par")
                ElseIf UiRadioButtonReassignToCurrentUser.Checked Then
                    sb.AppendLine("assigned to the you \par")
                Else
                    sb.AppendLine("kept as they are.  You must have a spare salesforce license for this to function \par")
                End If
                sb.Append(ControlChars.CrLf & "\par ")
            End If

            'Extra info logging
            sb.AppendLine("\b EXTRA FIELD LOGGING:\b0\par")
            ' The log field name comes from the combo box's Text, not from its SelectedItem, so a
            ' typed value is reported as it stands.
            If UiCheckBoxExtraField.Checked Then
                sb.AppendLine("The field: \cf1 " & UiComboBoxLogField.Text & "\cf0  will be logged\par")
            Else
                sb.AppendLine("Not used \par")
            End If
            sb.Append(ControlChars.CrLf & "\par ")

            'REPARENT CLONED CUSTOM OBJECTS - Standard ones are reparented automatically (well ones theat are cloned)
            If useForceMerge = False Then
                sb.AppendLine("\b CLONED CUSTOM OBJECTS:\b0\par")
                If UiCheckBoxReparentClone.Checked Then
                    sb.AppendLine("Sub-objects of cloned objects will be reparented\par")
                Else
                    sb.AppendLine("Sub-objects of objects that are cloned (Notes, Attachment, Some custom objects) will not be reparented \par")
                End If
            End If

            'TASK CREATION
            If useForceMerge Then
                sb.AppendLine("\b TASK CREATION:\b0\par") 'task action
                ' The "no tasks" line depends only on the two task checkboxes. The summary-email
                ' line is independent, so both lines can appear together.
                If UiCheckBoxTaskPerMerge.Checked = False And UiCheckBoxSummeryTask.Checked = False Then sb.AppendLine("No additional tasks are created \par")
                If UiCheckBoxSummeryTask.Checked Then sb.AppendLine("A summary task will be created for the current user \par")
                If UiCheckBoxCreateSummaryEmail.Checked Then sb.AppendLine("A summary email will be created for the current user \par")
                If UiCheckBoxTaskPerMerge.Checked Then
                    sb.AppendLine("A new task will be created for each merge with the subject: " & TextBoxSubject.Text)
                    If UiRadioButtonCurrentOwner.Checked Then
                        sb.AppendLine(" and will be assigned to the current user \par")
                    Else
                        sb.AppendLine(" and will be assigned to the master owner of the winning record \par")
                    End If
                End If
            End If

            ' Close the description and return the value
            sb.AppendLine("}")

            Return sb.ToString
        Catch ex As Exception
            ' The error text has no RTF header, so a caller that expects RTF receives plain text
            ' with literal \par codes.
            Return "An error occured generating the scenario description \par \par" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' No backing field: the value is read from and written to the checkbox state directly.
    ''' </summary>
    Public Property UseScoreBasedDeDuping As Boolean
        Get
            Return uICheckBoxUseScoreBasedDeDuping.Checked
        End Get
        Set(value As Boolean)
            uICheckBoxUseScoreBasedDeDuping.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only. True disables the main group box and the bottom navigation panel, and false
    ''' enables both again.
    ''' </summary>
    Public WriteOnly Property DisableUI As Boolean
        Set(value As Boolean)
            UiGroupBox1.Enabled = Not value
            _Panel_Bottom_NextPreva.Enabled = Not value
        End Set
    End Property

    ''' <summary>
    ''' Besides storing the flag, the setter makes exactly one of the two where controls visible,
    ''' matching the control that Scenario_GetScenarioDesc reads.
    ''' </summary>
    Public Property UseNewWhere As Boolean
        Get
            Return _mUseNewWhere
        End Get
        Set(value As Boolean)
            _mUseNewWhere = value
            If value Then
                whereCondObject3.Visible = True
                WhereCondObject.Visible = False
            Else
                whereCondObject3.Visible = False
                WhereCondObject.Visible = True
            End If
        End Set
    End Property

    'Master Rule Duplicate Management
    Public ReadOnly Property DupelicateManagementAvailable As Boolean
        Get
            ' True only when _useDuplicateManagement is exactly 1. Any other value gives False.
            If _useDuplicateManagement = 1 Then Return True Else Return False
        End Get
    End Property

    Public ReadOnly Property UseDupeManagementForMasters As Boolean
        Get
            ' Each of the source-tab properties compares the selected tab's key in lower case, so
            ' the tab keys must match these literals case-insensitively.
            Return UiTabDuplicateSource.SelectedTab.Key.ToLower.Equals("dupemanagement")
        End Get
    End Property

    Public ReadOnly Property DupeManagementSelectedRuleId As String
        Get
            Try
                ' Any exception while reading the first checked item, for example when nothing is
                ' checked, is swallowed and an empty string is returned.
                Return checkListBoxDT_DupeMgmnt.FirstCheckedItemValue
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property DupeManagementSelectedRuleName As String
        Get
            Try
                Return checkListBoxDT_DupeMgmnt.FirstCheckedItemText
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    'DupeBlocker
    Public ReadOnly Property DupeBlockertAvailable As Boolean
        Get
            ' True only when _useDupeBlocker is exactly 1.
            If _useDupeBlocker = 1 Then Return True Else Return False
        End Get
    End Property

    Public ReadOnly Property UseBulkWhereConditionForMasters As Boolean
        Get
            Return UiTabDuplicateSource.SelectedTab.Key.ToLower.Equals("bulk")
        End Get
    End Property

    Public ReadOnly Property UseWhereConditionForMasters As Boolean
        Get
            Return UiTabDuplicateSource.SelectedTab.Key.ToLower.Equals("where")
        End Get
    End Property

    Public ReadOnly Property UseDupeBlockerForMasters As Boolean
        Get
            Return UiTabDuplicateSource.SelectedTab.Key.ToLower.Equals("dupeblocker")
        End Get
    End Property

    Public ReadOnly Property DupeBlockerSelectedRuleId As String
        Get
            Try
                ' Like the duplicate-management getters, this returns an empty string when reading
                ' the checked item throws.
                Return checkListBoxDT_DupeBlocker.FirstCheckedItemValue
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property DupeBlockerSelectedRuleName As String
        Get
            Try
                Return checkListBoxDT_DupeBlocker.FirstCheckedItemText
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    ' From File
    Public ReadOnly Property UseFileForMasters As Boolean
        Get
            Return UiTabDuplicateSource.SelectedTab.Key.ToLower.Equals("file")
        End Get
    End Property

    ''' <summary>
    ''' The backing field is set before SetHelpIconVisibility runs, because that method reads
    ''' _mShowHelpIcons rather than its vis argument.
    ''' </summary>
    Public Property ShowHelpIcons As Boolean
        Get
            Return _mShowHelpIcons
        End Get
        Set(value As Boolean)
            _mShowHelpIcons = value

            SetHelpIconVisibility(Me, value)
            ' Shown only when the dedupe object is in _sfMergeObjects and the global help-icon
            ' flag is on. Because this uses And, both sides are always evaluated.
            HelpIconUseSalesforceMerge.Visible = util.InListArray(_dedupeObject, _sfMergeObjects, False) And StartupGlobals.DTGlobalPrims.ShowHelpIcons
            If value Then
                ' Widening the first tab offset from 3 to 27 leaves room for a help icon beside
                ' the source tabs.
                UiTabDuplicateSource.FirstTabOffset = 27
                AlignHelpIcons()
            Else
                UiTabDuplicateSource.FirstTabOffset = 3
                ' fix all the explorer group icon offsets
                ExplorerBarDedupe.Groups("GroupMasterRule").Text = ExplorerBarDedupe.Groups("GroupMasterRule").Text.Trim
                ExplorerBarDedupe.Groups("GroupMergeType").Text = ExplorerBarDedupe.Groups("GroupMergeType").Text.Trim
                ExplorerBarDedupe.Groups("GroupOwnership").Text = ExplorerBarDedupe.Groups("GroupOwnership").Text.Trim
                ExplorerBarDedupe.Groups("GroupOptions").Text = ExplorerBarDedupe.Groups("GroupOptions").Text.Trim
            End If
        End Set
    End Property

    ''' <summary>
    ''' Recurses through the control tree. Controls whose names start with "helpicon", in any case,
    ''' get their visibility set and are not descended into. All other controls are searched for
    ''' such children.
    ''' </summary>
    Public Sub SetHelpIconVisibility(ByRef parentCtl As Control, ByVal vis As Boolean)
        For Each ctl As Control In parentCtl.Controls
            If ctl.Name.ToLower.StartsWith("helpicon") Then
                ' Visibility comes from _mShowHelpIcons, and vis is only passed down the
                ' recursion.
                ctl.Visible = _mShowHelpIcons
            Else
                SetHelpIconVisibility(ctl, vis)
            End If
        Next
    End Sub

    Private Sub AlignHelpIcons()
        ' Does nothing unless the global help-icon flag is on. In that case the header texts keep
        ' no padding and the icons keep their old positions.
        If StartupGlobals.DTGlobalPrims.ShowHelpIcons Then
            ' Each icon is placed at its group header's top-left corner moved by offset on both
            ' axes. For example, a header at (10, 40) puts the icon at (2, 32).
            Dim iconPosition As Point
            Dim offset As Integer = -8

            'Make sure the bounds of the group headers are correct
            ExplorerBarDedupe.Refresh()

            'Group Master 
            iconPosition = ExplorerBarDedupe.Groups("GroupMasterRule").HeaderBounds.Location
            ' Trim before prefixing, so repeated calls keep exactly three spaces instead of adding
            ' more each time.
            ExplorerBarDedupe.Groups("GroupMasterRule").Text = "   " & ExplorerBarDedupe.Groups("GroupMasterRule").Text.Trim
            iconPosition.Offset(offset, offset)
            HelpIcon_GroupMasterRule.Location = iconPosition
            HelpIcon_GroupMasterRule.BringToFront()

            'Group Merge type
            iconPosition = ExplorerBarDedupe.Groups("GroupMergeType").HeaderBounds.Location
            ExplorerBarDedupe.Groups("GroupMergeType").Text = "   " & ExplorerBarDedupe.Groups("GroupMergeType").Text.Trim
            iconPosition.Offset(offset, offset)
            HelpIconUseSalesforceMerge.Location = iconPosition
            HelpIconUseSalesforceMerge.BringToFront()

            'Group Ownership
            iconPosition = ExplorerBarDedupe.Groups("GroupOwnership").HeaderBounds.Location
            ExplorerBarDedupe.Groups("GroupOwnership").Text = "   " & ExplorerBarDedupe.Groups("GroupOwnership").Text.Trim
            iconPosition.Offset(offset, offset)
            HelpIcon_GroupReassignToMasterOwner.Location = iconPosition
            HelpIcon_GroupReassignToMasterOwner.BringToFront()

            'Group options
            iconPosition = ExplorerBarDedupe.Groups("GroupOptions").HeaderBounds.Location
            ExplorerBarDedupe.Groups("GroupOptions").Text = "   " & ExplorerBarDedupe.Groups("GroupOptions").Text.Trim
            iconPosition.Offset(offset, offset)
            HelpIcon_GrouptOptions.Location = iconPosition
            ' BringToFront keeps the icon above the explorer bar it overlaps.
            HelpIcon_GrouptOptions.BringToFront()

            ' step 2
            HelpIconMergeChecked_96.Visible = CurrentStep.Equals(2)

        End If

    End Sub

    ''' <summary>
    ''' FormattedBatchExportFile, BatchProcess and ShowPrompts simply store and return their backing
    ''' fields, with no side effects.
    ''' </summary>
    Public Property FormattedBatchExportFile As Boolean
        Get
            Return _mFormattedBatchExportFile
        End Get
        Set(value As Boolean)
            _mFormattedBatchExportFile = value
        End Set
    End Property

    Public Property BatchExportOnlyFileName As String
        Get
            Return _mBatchExportFileName
        End Get
        Set(value As String)
            ' An empty value is ignored and the previous name is kept. A non-empty value is stored
            ' as the result of util.GetUniqueFileNameWithDate, so the getter can return a
            ' different string from the one that was set.
            If value.Length > 0 Then
                _mBatchExportFileName = util.GetUniqueFileNameWithDate(value)
            End If
        End Set
    End Property

    Public Property BatchProcess As Boolean
        Get
            Return _mBatchProcess
        End Get
        Set(value As Boolean)
            _mBatchProcess = value
        End Set
    End Property

    Public Property ShowPrompts As Boolean
        Get
            Return _mShowPrompts
        End Get
        Set(value As Boolean)
            _mShowPrompts = value
        End Set
    End Property

    ''' <summary>
    ''' Disables only the two navigation buttons. DisableUI disables the whole bottom panel instead.
    ''' </summary>
    Public Sub DisableNextPrev()
        ButtonPrev.Enabled = False
        ButtonNext.Enabled = False
    End Sub

    Public Sub EnableNextPrev()
        ButtonPrev.Enabled = True
        ButtonNext.Enabled = True
    End Sub

#End Region

End Class
