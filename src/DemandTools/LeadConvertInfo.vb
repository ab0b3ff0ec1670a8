''' <summary>
''' Presents lead-conversion choices (owner, opportunity, email notification, follow-up task,
''' converted status) and exposes them to the caller through read-only properties that read the
''' controls directly. StartupControl should run before the form is shown: it sets help-icon
''' visibility, fills the owner list from cached active standard users, and loads the converted lead
''' statuses by SOQL. Setting UserFieldLimits, by code or through the Filter button, rebuilds the
''' owner list. After the form closes, the caller checks ConvertOK, which only the Convert button
''' sets to true, and only once its checks pass.
''' </summary>
Public Class LeadConvertInfo
    ''' <summary>
    ''' Comma-separated text fragments matched against each user's Name; empty means every active
    ''' standard user is listed.
    ''' </summary>
    Private m_UserFieldLimits As String = ""

    Public Property UserFieldLimits() As String
        Get
            Return m_UserFieldLimits
        End Get
        Set(ByVal Value As String)
            m_UserFieldLimits = Value
            ' Rebuilding clears the combo's items, so any owner picked earlier is lost.
            Me.FillUserFields()
        End Set
    End Property
    Public ReadOnly Property UseLeadOwner() As Boolean
        Get
            Return UiRadioButtonLeadOwner.Checked
        End Get
    End Property
    Public ReadOnly Property SelectedOwner() As String
        Get
            Return UiComboBoxUser.SelectedValue.field
        End Get
    End Property
    Public ReadOnly Property CreateOpportunity() As Boolean
        Get
            Return UiCheckBoxCreateOpportunity.Checked
        End Get
    End Property
    Public ReadOnly Property UseCompanyNameForOpportunity() As Boolean
        Get
            Return UiCheckBoxUseCompanyName.Checked
        End Get
    End Property
    Public ReadOnly Property OpportunityName() As String
        Get
            Return TextBox1.Text
        End Get
    End Property
    Public ReadOnly Property SendEmailNotification() As Boolean
        Get
            Return UiCheckBoxCreateEmail.Checked
        End Get
    End Property
    Public ReadOnly Property CreateTask() As Boolean
        Get
            Return CheckBoxTask.Checked
        End Get
    End Property
    Public ReadOnly Property TaskSubject() As String
        Get
            Return TextBoxTaskSubject.Text
        End Get
    End Property
    Public ReadOnly Property TaskDescription() As String
        Get
            Return TextBoxTaskDescription.Text
        End Get
    End Property
    Public ReadOnly Property ConvertedLeadStatus() As String
        Get
            ' Returns the status label text, not its Id.
            Return UiComboBoxLeadStatus.Text
        End Get
    End Property
    Public Sub StartupControl()
        Dim frmCtrl As Control = Me
        setHelpIconVisibility(frmCtrl, DTGlobalPrims.ShowHelpIcons)

        FillUserFields()
        setLeadStatus()
    End Sub
    Private Sub setLeadStatus()
        Dim sfConnection As New sForceDT
        Dim test() As salesforce.Sforce.sObject

        UiComboBoxLeadStatus.Items.Clear()
        ' Only statuses flagged as converted are returned, the default one first and then by
        ' SortOrder.
        test = sfConnection.SOQLtoSObjectArray("SELECT Id,masterlabel FROM LeadStatus WHERE isconverted = true ORDER BY IsDefault DESC, SortOrder")
        For Each eTest As salesforce.Sforce.sObject In test
            ' Field values come back as XML elements in Any, and only masterlabel is kept, so the
            ' Id is ignored.
            For Each node As System.Xml.XmlElement In eTest.Any
                If node.LocalName.ToLower = "masterlabel" Then
                    UiComboBoxLeadStatus.Items.Add(node.InnerText)
                End If
            Next
        Next
        ' Needs at least one converted status; index 0 picks the default status because of the
        ' query's ordering.
        UiComboBoxLeadStatus.SelectedIndex = 0
    End Sub
    Private Sub FillUserFields()
        Dim theConditions() As String
        UiComboBoxUser.Items.Clear()
        UiComboBoxUser.DisplayMember = "Label"
        UiComboBoxUser.DataMember = "Field"
        ' The Convert button compares this placeholder, lowercased, to detect that no owner was
        ' chosen.
        UiComboBoxUser.Text = "Select Owner"

        ' Both branches list the same active Standard users sorted by LastName, each item holding
        ' the id and a "Last, First" label; the filter only drops non-matching names.
        If m_UserFieldLimits.Length > 0 Then
            theConditions = m_UserFieldLimits.Split(","c)
            For Each sDR As DataRow In DTGlobalMetaData.UserMetaData.Tables("User").Select("IsActive And UserType = 'Standard'", "LastName")
                If inListWildCards(theConditions, sDR("Name")) Then
                    Dim theItem As New clbObject(CStr(sDR("id")), CStr(sDR("LastName") & ", " & sDR("FirstName")), "")
                    UiComboBoxUser.Items.Add(theItem)
                End If
            Next
        Else
            For Each sDR As DataRow In DTGlobalMetaData.UserMetaData.Tables("User").Select("IsActive And UserType = 'Standard'", "LastName")
                Dim theItem As New clbObject(CStr(sDR("id")), CStr(sDR("LastName") & ", " & sDR("FirstName")), "")
                UiComboBoxUser.Items.Add(theItem)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Case-insensitive substring test, with no real wildcards: conditions {"smi","jo"} match "John
    ''' Smith". An empty condition, as from "smith," splitting into "smith" and "", matches every
    ''' name because IndexOf of "" returns 0.
    ''' </summary>
    Private Function inListWildCards(ByRef checkList As String(), ByRef testVal As String) As Boolean
        If IsNothing(checkList) Then
            Return False
        End If
        For Each sWord As String In checkList
            If testVal.ToLower.IndexOf(sWord.ToLower) >= 0 Then
                Return True
            End If
        Next
        Return False
    End Function
    Private Sub UiButtonFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonFilter.Click
        ' InputBox returns an empty string on cancel, which clears the filter and lists all users
        ' again.
        UserFieldLimits = InputBox("Filter conditions separated by commas", "Select filter", UserFieldLimits)
    End Sub
    Private Sub UiRadioButtonOwner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiRadioButtonOwner.CheckedChanged
        ' The owner list and filter are usable only when an explicit owner is chosen rather than
        ' the lead's owner.
        UiComboBoxUser.Enabled = UiRadioButtonOwner.Checked
        UiButtonFilter.Enabled = UiRadioButtonOwner.Checked
    End Sub

    Private Sub UiCheckBoxCreateOpportunity_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBoxCreateOpportunity.CheckedChanged
        ' The name box is needed only when an opportunity is created and the company name is not
        ' used for it.
        Label1.Enabled = UiCheckBoxCreateOpportunity.Checked And Not UiCheckBoxUseCompanyName.Checked
        TextBox1.Enabled = UiCheckBoxCreateOpportunity.Checked And Not UiCheckBoxUseCompanyName.Checked
        UiCheckBoxUseCompanyName.Enabled = UiCheckBoxCreateOpportunity.Checked
    End Sub
    Private Sub UiCheckBoxUseCompanyName_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBoxUseCompanyName.CheckedChanged
        Label1.Enabled = Not UiCheckBoxUseCompanyName.Checked
        TextBox1.Enabled = Not UiCheckBoxUseCompanyName.Checked
    End Sub
    Public ConvertOK As Boolean = False
    Private Sub UiButtonConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonConvert.Click
        ' Checks run in order, and the first failure shows its message and keeps the form open.
        If UiCheckBoxCreateOpportunity.Checked And Not UiCheckBoxUseCompanyName.Checked And TextBox1.Text.Length <= 0 Then
            MsgBox("You must provide an Opportunity name")
        ElseIf UiRadioButtonOwner.Checked And UiComboBoxUser.Text.ToLower.Equals("select owner") Then
            MsgBox("You must select an owner name")
        ElseIf CheckBoxTask.Checked AndAlso TextBoxTaskSubject.Text.Length = 0 Then
            MsgBox("Task subject is blank")
        ElseIf CheckBoxTask.Checked AndAlso TextBoxTaskDescription.Text.Length = 0 Then
            MsgBox("Task description is blank")
        Else
            ' Set before Close so the caller can read the result after the dialog returns.
            ConvertOK = True
            Me.Close()
        End If
    End Sub
    Private Sub UiButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        ConvertOK = False
        Me.Close()
    End Sub

    Private Sub CheckBoxTask_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxTask.CheckedChanged
        ' Disabling the panel also disables the task subject and description boxes inside it.
        PanelTaskCreation.Enabled = CheckBoxTask.Checked
    End Sub
End Class
