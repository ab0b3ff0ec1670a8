''' <summary>
''' Dialog of Field Analyze that collects the object, the fields to download, the record
''' condition and the download options. IsCancelled stays True unless OK is pressed with an
''' object and at least one field chosen.
''' </summary>
Public Class GetFieldData
    Inherits Form

    ''' <summary>
    ''' Filled in the constructor with the names of queryable objects only. DropDownList style means
    ''' the selection is always one of those names, which LoadScenarioInformation relies on when it
    ''' checks Items.Contains.
    ''' </summary>
    Private WithEvents ComboBoxObject As New ComboBox()
    Private WithEvents ButtonUseObject As New Button()
    Private ReadOnly FieldSelection1 As New FieldSelection()
    Private ReadOnly WhereCond As New WhereCond3()
    Private WithEvents CheckBoxAllRecords As New CheckBox()
    Private ReadOnly CheckBoxUseBulk As New CheckBox()
    Private ReadOnly CheckBoxPreLoad As New CheckBox()
    Private WithEvents ButtonOk As New Button()
    Private WithEvents ButtonCancel As New Button()

    ''' <summary>
    ''' Stays "" until UseObject runs. The all-records handler reads its length to tell whether an
    ''' object has been chosen yet.
    ''' </summary>
    Private _sfdcObject As String = ""
    ''' <summary>
    ''' Starts True, and only ButtonOk_Click clears it. Closing with Cancel, Escape or the window
    ''' close box therefore reports the dialog as cancelled.
    ''' </summary>
    Private _isCancelled As Boolean = True

    Public Sub New()
        Text = "Field Analyze - Get Field Data"
        ClientSize = New Size(900, 600)
        StartPosition = FormStartPosition.CenterParent

        Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        ComboBoxObject.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxObject.Width = 250
        ButtonUseObject.Text = "Use Object"
        top.Controls.AddRange(New Control() {New Label With {.Text = "Object:", .AutoSize = True, .Padding = New Padding(0, 6, 0, 0)}, ComboBoxObject, ButtonUseObject})

        Dim bottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 32, .FlowDirection = FlowDirection.RightToLeft}
        ButtonCancel.Text = "Cancel"
        ButtonOk.Text = "OK"
        CheckBoxUseBulk.Text = "Use Bulk API"
        CheckBoxUseBulk.AutoSize = True
        CheckBoxPreLoad.Text = "Analyze all fields after download"
        CheckBoxPreLoad.AutoSize = True
        ' With RightToLeft flow the first control added sits rightmost, so the row reads, from the
        ' right: Cancel, OK, then the two check boxes.
        bottom.Controls.AddRange(New Control() {ButtonCancel, ButtonOk, CheckBoxPreLoad, CheckBoxUseBulk})

        Dim split As New SplitContainer With {.Dock = DockStyle.Fill}
        FieldSelection1.Dock = DockStyle.Fill
        split.Panel1.Controls.Add(FieldSelection1)
        WhereCond.Dock = DockStyle.Fill
        CheckBoxAllRecords.Text = "Analyze all records (no condition)"
        CheckBoxAllRecords.Dock = DockStyle.Top
        CheckBoxAllRecords.Checked = True
        split.Panel2.Controls.Add(WhereCond)
        ' The condition control is added before the check box so that the top-docked check box is
        ' laid out first. The Fill-docked condition then takes the space below it.
        split.Panel2.Controls.Add(CheckBoxAllRecords)

        ' The Fill-docked split is added first and the edge panels after it. Docking lays out
        ' later-added controls first, so the top and bottom rows claim their edges and the split
        ' gets the remainder.
        Controls.Add(split)
        Controls.Add(top)
        Controls.Add(bottom)
        AcceptButton = ButtonOk
        CancelButton = ButtonCancel

        For Each sObj As salesforce.Sforce.DescribeGlobalSObjectResult In StartupGlobals.DTGlobalMetaData.SalesforceObjects.sobjects
            If sObj.queryable Then ComboBoxObject.Items.Add(sObj.name)
        Next
        ' Fields, condition and OK start disabled until an object is applied through UseObject.
        SetObjectControls(False)
    End Sub

    Public ReadOnly Property IsCancelled() As Boolean
        Get
            Return _isCancelled
        End Get
    End Property

    Public ReadOnly Property SfdcObject() As String
        Get
            Return _sfdcObject
        End Get
    End Property

    Public ReadOnly Property UseBulk() As Boolean
        Get
            Return CheckBoxUseBulk.Checked
        End Get
    End Property

    Public ReadOnly Property UseWhereCondition() As Boolean
        Get
            Return Not CheckBoxAllRecords.Checked
        End Get
    End Property

    ''' <summary>
    ''' The condition without the WHERE keyword; empty when all records are analyzed.
    ''' </summary>
    Public ReadOnly Property WhereCondSOQL() As String
        Get
            If Not UseWhereCondition Then Return ""
            Return WhereCond.wc_SOQL
        End Get
    End Property

    Public ReadOnly Property WhereConditionDataSet() As DataSet
        Get
            Return WhereCond.wc_WhereDataSet
        End Get
    End Property

    Public ReadOnly Property WhereConditionExpertMode() As Boolean
        Get
            Return WhereCond.wc_ExpertMode
        End Get
    End Property

    Public ReadOnly Property DownloadFields() As String()
        Get
            Return FieldSelection1.FieldSelectFieldsByOrder
        End Get
    End Property

    Public ReadOnly Property PreLoadAnaysisData() As Boolean
        Get
            Return CheckBoxPreLoad.Checked
        End Get
    End Property

    ''' <summary>
    ''' Fills the dialog from a saved scenario. An object this org does not have leaves the dialog
    ''' empty.
    ''' </summary>
    Public Sub LoadScenarioInformation(ByVal sfdcObject As String, ByVal useBulk As Boolean, ByVal downloadFields As String(),
                                       ByVal useAllRecords As Boolean, ByVal whereDataSet As DataSet, ByVal whereExpertMode As Boolean,
                                       ByVal preLoadAnalysisData As Boolean)
        ' The check boxes are set before the object lookup, so they keep the saved values even
        ' when the early exit below is taken. Setting CheckBoxAllRecords raises CheckedChanged,
        ' which keeps the condition disabled while no object is chosen.
        CheckBoxUseBulk.Checked = useBulk
        CheckBoxPreLoad.Checked = preLoadAnalysisData
        CheckBoxAllRecords.Checked = useAllRecords
        If Not ComboBoxObject.Items.Contains(sfdcObject) Then Exit Sub
        ComboBoxObject.SelectedItem = sfdcObject
        ' UseObject sets the object on both child controls and sets them up, and it switches
        ' expert mode off. The saved fields and condition are applied only after that, and
        ' wc_LoadWhere then uses the saved expert mode.
        UseObject()
        If downloadFields IsNot Nothing Then FieldSelection1.SetFieldSelectData(downloadFields)
        If whereDataSet IsNot Nothing Then
            WhereCond.wc_WhereDataSet = whereDataSet
            WhereCond.wc_LoadWhere(whereExpertMode)
        End If
    End Sub

    Private Sub UseObject()
        ' SelectedItem is not Nothing here, because the button handler checks it and
        ' LoadScenarioInformation only calls this after selecting a listed item.
        _sfdcObject = CStr(ComboBoxObject.SelectedItem)
        FieldSelection1.HideFieldName = True
        FieldSelection1.FieldObject = _sfdcObject
        FieldSelection1.SetupControl()
        WhereCond.wc_Object = _sfdcObject
        WhereCond.wc_ExpertMode = False
        WhereCond.SetupWhere()
        SetObjectControls(True)
    End Sub

    Private Sub SetObjectControls(ByVal objectChosen As Boolean)
        FieldSelection1.Enabled = objectChosen
        ' The condition is editable only when an object is chosen and "all records" is unchecked.
        ' The CheckedChanged handler applies the same rule, using the length of _sfdcObject in
        ' place of the flag.
        WhereCond.Enabled = objectChosen AndAlso UseWhereCondition
        ButtonOk.Enabled = objectChosen
    End Sub

    Private Sub ButtonUseObject_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonUseObject.Click
        If ComboBoxObject.SelectedItem Is Nothing Then
            MsgBox("You must first select an object to analyze", MsgBoxStyle.Information, "DemandTools")
            Exit Sub
        End If
        UseObject()
    End Sub

    Private Sub CheckBoxAllRecords_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxAllRecords.CheckedChanged
        WhereCond.Enabled = _sfdcObject.Length > 0 AndAlso UseWhereCondition
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOk.Click
        ' OK is enabled only once an object is chosen, but it still refuses to close while no
        ' field is selected, leaving IsCancelled True.
        If FieldSelection1.FieldSelectFieldCount = 0 Then
            MsgBox("You must select at least one field to analyze")
            Exit Sub
        End If
        _isCancelled = False
        ' No DialogResult is set, so callers read IsCancelled after the form closes.
        Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

End Class
