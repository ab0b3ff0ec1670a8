' Keeps the merge-field tree and its three "check all" boxes (textarea, boolean, multipicklist) in
' step, and enables or disables dependent inputs as options change. It also manages an optional
' compare WHERE condition through a modal dialog, storing the result in the _compare* fields for
' later use. After a merge run, PostMerge_BuildTasks reads _turboMerge and queues one completed
' Task per successful merge, then inserts them in one batch.
#Region " Imports "

Imports System.Threading
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports salesforce
Imports DemandTools.sforceDT

Imports Janus.Windows.GridEX
Imports Janus.Windows.UI
Imports Janus.Windows.UI.Dock
Imports AlvoRixDataLoader
Imports Janus.Windows.UI.CommandBars

Imports BelvoZo
Imports SolteRen
Imports EvbeNia

Imports System.Drawing.Imaging

#End Region

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

#Region " Events and Methods to Create, set up, enable, disable Next and Previous buttons "

#End Region

    ''' <summary>
    ''' Each check or uncheck in the tree recalculates whether every field of each type is checked,
    ''' so the "check all" boxes follow manual changes.
    ''' </summary>
    Private Sub checkListBoxDT_MergeFields_ItemCheck() Handles checkListBoxDT_MergeFields.AfterCheck
        Me.CheckSelectAllChecks()
    End Sub

    Private Sub UiCheckBoxAllTextArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxAllTextArea.CheckedChanged

        ' Only the checked state acts here; clearing the box leaves the tree's items as they are.
        If UiCheckBoxAllTextArea.Checked Then
            CheckAllChecksWithExtraValue("textarea")
        End If

    End Sub

    Private Sub UiCheckBoxAllBoolean_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxAllBoolean.CheckedChanged

        If UiCheckBoxAllBoolean.Checked Then
            CheckAllChecksWithExtraValue("boolean")
        End If
    End Sub

    Private Sub UiCheckBoxMultiSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxAllMultiSelect.CheckedChanged
        If UiCheckBoxAllMultiSelect.Checked Then
            CheckAllChecksWithExtraValue("multipicklist")
        End If
    End Sub

    ''' <summary>
    ''' The three "check all" handlers pass their own type name here, so the tree checks every field
    ''' tagged with that extra value.
    ''' </summary>
    Private Sub CheckAllChecksWithExtraValue(extraValue As String)


        Me.checkListBoxDT_MergeFields.CheckAllExtraData(extraValue)


    End Sub
    ''' <summary>
    ''' Decide What to set the Selct All Checkboxes To, based on the current list of CheckedListBoxTrees
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub CheckSelectAllChecks()

        'Get the types of items we are looking for.  
        Dim allBooleansChecked As Boolean = checkIfAnyFieldsOfType("boolean")
        ' Each flag starts True only when the tree holds at least one field of that type, so a
        ' type with no fields never shows its box as checked.
        Dim allTextAreasChecked As Boolean = checkIfAnyFieldsOfType("textarea")
        Dim allMultipicklistChecked As Boolean = checkIfAnyFieldsOfType("multipicklist")

        For Each item As CheckListBoxDT_Tree_Item In Me.checkListBoxDT_MergeFields.Nodes
            If item.Checked = False Then
                ' Any other extra value is ignored, and checked items never change a flag, so a
                ' flag stays True only if no field of its type is unchecked.
                Select Case item.ExtraData.ToLower
                    Case "boolean"
                        allBooleansChecked = False
                    Case "multipicklist"
                        allMultipicklistChecked = False
                    Case "textarea"
                        allTextAreasChecked = False
                End Select

            End If
        Next

        ' Setting a box to True runs its CheckedChanged handler, which checks that type's fields
        ' again; setting it to False runs no further action.
        Me.UiCheckBoxAllTextArea.Checked = allTextAreasChecked
        Me.UiCheckBoxAllBoolean.Checked = allBooleansChecked
        Me.UiCheckBoxAllMultiSelect.Checked = allMultipicklistChecked

    End Sub

    Private Function checkIfAnyFieldsOfType(type As String) As Boolean
        For Each item As CheckListBoxDT_Tree_Item In Me.checkListBoxDT_MergeFields.Nodes
            ' The comparison is case-insensitive and stops at the first match; an empty tree
            ' returns False.
            If item.ExtraData.ToLower.Equals(type.ToLower) Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub UiRadioButtonUseCustomCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UiRadioButtonUseCustom.CheckedChanged
        TextBoxCustom.Enabled = UiRadioButtonUseCustom.Checked
    End Sub

    Private Sub UiRadioButtonUseCrlfCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UiRadioButtonUseCRLF.CheckedChanged
        ' Choosing CRLF clears any custom separator, so switching back to Custom starts from an
        ' empty text box.
        If UiRadioButtonUseCRLF.Checked Then
            TextBoxCustom.Text = ""
        End If
    End Sub

    Private Sub UiButtonConvertWhereClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonConvertWhere.Click
        ' Rebuilding discards the old conditions: the new where control is pointed at the current
        ' dedupe object and loaded from scratch.
        If VB.MsgBox("You will need to rebuild your where conditions.  Continue?", MsgBoxStyle.YesNo, "Update Where Condition") = MsgBoxResult.Yes Then
            UseNewWhere = True
            whereCondObject3.wc_Object = _dedupeObject
            whereCondObject3.wc_LoadWhere(False)
        End If
    End Sub

    Private Sub WhereCondObjectVisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WhereCondObject.VisibleChanged
        UiButtonConvertWhere.Visible = WhereCondObject.Visible
    End Sub

    Private Sub UiButtonSelectLimitWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSelectLimitWhere.Click
        Dim compareWhereForm As New WhereForm_3

        util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, compareWhereForm, compareWhereForm.officeFormAdornerDT)

        ' The dialog is already created and styled at this point, so the early exit must dispose
        ' it.
        If _dedupeObject.Length = 0 Then
            MsgBox("You must select an object to dedupe first")
            compareWhereForm.Dispose()
            Exit Sub
        End If
        'Load an existing where
        If Not (IsNothing(_CompareWhereDataSet)) Then
            ' Reopening the dialog restores the saved condition set and its expert mode; the first
            ' time, a fresh condition is set up for the object.
            compareWhereForm.wc.wc_Object = _dedupeObject
            compareWhereForm.wc.wc_WhereDataSet = _CompareWhereDataSet
            compareWhereForm.wc.wc_LoadWhere(_compareWhereExpertMode)
        Else
            compareWhereForm.wc.wc_Object = _dedupeObject
            compareWhereForm.wc.SetupWhere()
        End If
        compareWhereForm.ShowDialog()

        ' A cancelled dialog leaves every stored compare setting as it was.
        If Not (compareWhereForm.Cancelled) Then

            'force select the checkbox as well.
            'if they are tinkering with the SOQL then that is what we will use:
            Me.UiCheckBoxCompare.Checked = True

            _compareUseCompare = True
            _CompareWhereDataSet = compareWhereForm.wc.wc_WhereDataSet
            _compareWhereExpertMode = compareWhereForm.wc.wc_ExpertMode
            _compareWhereSoql = compareWhereForm.wc.wc_SOQL
        End If
        compareWhereForm.Dispose()
    End Sub

    Private Sub UiCheckBoxCompare_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxCompare.CheckedChanged
        _compareUseCompare = Me.UiCheckBoxCompare.Checked
        Me.UiButtonSelectLimitWhere.Enabled = Me.UiCheckBoxCompare.Checked

        ' Checking the box with no saved condition opens the dialog straight away; cancelling it
        ' leaves the box checked with no condition stored.
        If _compareUseCompare And IsNothing(_CompareWhereDataSet) Then
            UiButtonSelectLimitWhere_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub UiCheckBoxTaskPerMerge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxTaskPerMerge.CheckedChanged
        Me.UiRadioButtonMasterOwner.Enabled = Me.UiCheckBoxTaskPerMerge.Checked
        Me.UiRadioButtonCurrentOwner.Enabled = Me.UiCheckBoxTaskPerMerge.Checked
        Me.LabelSubject.Enabled = Me.UiCheckBoxTaskPerMerge.Checked
        Me.TextBoxSubject.Enabled = Me.UiCheckBoxTaskPerMerge.Checked
    End Sub

    ''' <summary>
    ''' Nothing is built unless the dedupe object's child table has a createable Task row. Its Field
    ''' value becomes the seventh Task field and is given the master record ID, so each Task is
    ''' linked to the surviving record.
    ''' </summary>
    Private Sub PostMerge_BuildTasks(Optional ByVal extraField As String = "")

        Dim createDateTimeField As String
        ' Value indexes follow this order: 0 OwnerId, 1 Subject, 2 IsReminderSet, 3 Status, 4
        ' Description, 5 ActivityDate, and 6 the field added below. Because taskValues is declared
        ' with upper bound 6, it has seven slots.
        Dim taskFields() As String = {"OwnerId", "Subject", "IsReminderSet", "Status", "Description", "ActivityDate"}
        Dim taskValues(6) As String
        Dim insertTasks As New BatchInsertObjects
        Dim reasonMessage As New StringBuilder
        Dim dt As DataTable
        dt = StartupGlobals.DTGlobalMetaData.ChildTable(_dedupeObject)
        'should be in ready if needed
        If dt.Select("childSObject = 'Task' AND Createable").Length > 0 Then

            createDateTimeField = dt.Select("childSObject = 'Task' AND Createable")(0)("Field")
            ReDim Preserve taskFields(UBound(taskFields) + 1)
            taskFields(UBound(taskFields)) = createDateTimeField

            insertTasks.tableName = "Task"

            ' Owner defaults to the current user and is replaced for each merge only when the
            ' master-owner option is chosen.
            taskValues(0) = StartupGlobals.DTGlobalUserVars.CurrentUserID
            taskValues(1) = Me.TextBoxSubject.Text
            taskValues(2) = "0"
            taskValues(3) = "Completed"

            For Each x As SingleMergeRequest In _turboMerge.Values

                If Not x.Failed Then

                    ' Clearing the builder stops one merge's description from carrying into the
                    ' next Task.
                    reasonMessage.Length = 0

                    If UiRadioButtonMasterOwner.Checked Then
                        taskValues(0) = x.MasterOwnerId
                    End If

                    ' T and Z are copied as literal characters; the merge time is formatted as
                    ' stored, with no conversion to UTC.
                    taskValues(5) = x.MergeTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                    taskValues(6) = x.MasterId

                    ' Only slaves that merged successfully are listed. If none succeeded, the Task
                    ' is still queued, with an empty description.
                    For Each s As SingleSlave In x.Slaves.Values
                        If s.Success Then
                            reasonMessage.Append("Merged " & _dedupeObject & " With ID: " & s.Id & ", Owner: " & StdUserMetaInformation.GetFullNameActive(s.OwnerId))
                            If extraField.Length > 0 Then
                                reasonMessage.Append(", " & extraField & ": " & s.XtraLogField)
                            End If
                            reasonMessage.Append(vbCrLf)
                        End If
                    Next
                    taskValues(4) = reasonMessage.ToString

                    Dim fields() As String
                    Dim values() As String

                    ' When the Task object has no IsReminderSet field, index 2 is removed from
                    ' both arrays so that names and values stay aligned.
                    If DTGlobalMetaData.MetaDataTable("Task").fieldExists("field", "IsReminderSet") Then
                        fields = taskFields
                        values = taskValues
                    Else
                        fields = util.RemoveStringArrayItem(taskFields, 2)
                        values = util.RemoveStringArrayItem(taskValues, 2)
                    End If

                    insertTasks.addInsertObject(fields, values, Nothing, "")

                End If

            Next

            ' A single forced insert after the loop sends every queued Task.
            insertTasks.forceInsert()

        End If

    End Sub
    Private Sub RadioButtonUseConditionsBulk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonUseConditionsBulk.CheckedChanged
        ' Bulk conditions can only be edited while this option is selected.
        WhereCondBulk.Enabled = RadioButtonUseConditionsBulk.Checked
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer's component container is disposed only on an explicit Dispose call, not
        ' during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
