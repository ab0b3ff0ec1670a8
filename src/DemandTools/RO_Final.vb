' Collects how record owners should be handled for one record operation: leave them, reassign to a
' chosen user or queue, use the current user, take the owner from data keys, or spread records
' across several owners. FinalStore packs the radio buttons, the combo choice and the
' distributed-owner settings into an RO_FinalStore, and its setter restores them. Setting ROObject
' or UserFieldLimits rebuilds the owner combo from the global user and queue metadata. IsValid is
' read before the settings are used, and it fills ReturnError when it fails.
Imports Janus.Windows.GridEX
Imports System.Data.SqlClient

Public Class RO_Final
    Private m_ROObject As String
    Private m_UserFieldLimits As String = ""
    Private m_ReturnError As String = ""
    ''' <summary>
    ''' Owner set returned by the DistributedOwners dialog; stays Nothing until that dialog is
    ''' accepted or a FinalStore is restored.
    ''' </summary>
    Dim DistributedOwnerData As DataSet = Nothing
    Dim DistributeEvenly As Boolean = True
    Public WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
        Set(value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    Public Property FinalStore As DTdataStore.RO_FinalStore
        Get
            Dim mratt As DTdataStore.RO_FinalStore = New DTdataStore.RO_FinalStore
            mratt.RO_Object = ROObject

            ' The check is case-insensitive, so the "Select Owner" placeholder written by
            ' FillUserFields counts as no selection.
            If UiComboBoxUser.Text.ToLower.Equals("select owner") Then
                mratt.SelectedOwnerID = Nothing
            Else
                If Not IsNothing(UiComboBoxUser.SelectedValue) Then
                    mratt.SelectedOwnerID = UiComboBoxUser.SelectedValue.Field
                Else
                    mratt.SelectedOwnerID = Nothing
                End If
            End If

            mratt.UseDoNotReassign = UiRadioButtonDoNotReassign.Checked
            mratt.UseReassignOwner = UiRadioButtonReassignTo.Checked
            mratt.UseReassignCurrentOwner = UiRadioButtonCurrentUser.Checked
            mratt.UseReassignOwnerGivenKeys = UiRadioButtonReassignDataOwner.Checked
            mratt.UseDistributedOwners = UiRadioButtonDistributedOwner.Checked
            mratt.UseDistributeEvenly = DistributeEvenly
            mratt.DistributedOwnersDataSet = DistributedOwnerData
            Return mratt
        End Get
        Set(ByVal value As DTdataStore.RO_FinalStore)
            ' ROObject is assigned first because its setter refills the combo; searching before
            ' that would look at the previous list.
            ROObject = value.RO_Object
            Dim useIndex As Integer = -1
            ' The loop keeps the last matching item; with no match the combo keeps its placeholder
            ' text.
            For i As Integer = 0 To UiComboBoxUser.Items.Count - 1
                If UiComboBoxUser.Items(i).Value.Field = value.SelectedOwnerID Then
                    useIndex = i
                End If
            Next
            ' Changing SelectedIndex raises SelectedIndexChanged, which checks ReassignTo, so the
            ' radio buttons must be restored after this line to keep the stored mode.
            If useIndex >= 0 Then UiComboBoxUser.SelectedIndex = useIndex
            UiRadioButtonDoNotReassign.Checked = value.UseDoNotReassign
            UiRadioButtonReassignTo.Checked = value.UseReassignOwner
            UiRadioButtonReassignDataOwner.Checked = value.UseReassignOwnerGivenKeys
            UiRadioButtonDistributedOwner.Checked = value.UseDistributedOwners
            UiRadioButtonCurrentUser.Checked = value.UseReassignCurrentOwner
            DistributedOwnerData = value.DistributedOwnersDataSet
            DistributeEvenly = value.UseDistributeEvenly
        End Set
    End Property

    Public ReadOnly Property IsValid As Boolean
        Get
            ' Cleared on every read so an earlier failure message does not survive a later
            ' successful check.
            m_ReturnError = ""
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Make sure they set owner
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If UiRadioButtonReassignTo.Checked = True AndAlso UiComboBoxUser.Text.ToLower.Equals("select owner") Then
                m_ReturnError = "No Owner selected"
                Return False
            End If


            Return True
        End Get
    End Property

    Public Property ReturnError As String
        Set(ByVal value As String)
            m_ReturnError = value
        End Set
        Get
            Return m_ReturnError
        End Get
    End Property

    Public Property ROObject As String
        Get
            Return m_ROObject
        End Get
        Set(ByVal value As String)
            m_ROObject = value
            FillUserFields()
        End Set
    End Property
    Public Property UserFieldLimits As String
        Get
            Return m_UserFieldLimits
        End Get
        Set(ByVal value As String)
            m_UserFieldLimits = value
            FillUserFields()
        End Set
    End Property
    ''' <summary>
    ''' Whether data-key ownership is offered is stored only as the radio button's Enabled state.
    ''' </summary>
    Public Property OwnerFromKey As Boolean
        Get
            Return UiRadioButtonReassignDataOwner.Enabled
        End Get
        Set(ByVal value As Boolean)
            UiRadioButtonReassignDataOwner.Enabled = value
        End Set
    End Property

    Private Sub FillUserFields()
        UiComboBoxUser.Items.Clear()
        UiComboBoxUser.DisplayMember = "Label"
        UiComboBoxUser.DataMember = "Field"
        ' Clearing the items drops any earlier selection, so the owner must be picked again after
        ' each refill.
        UiComboBoxUser.Text = "Select Owner"
        If m_UserFieldLimits.Length > 0 Then
            ' Entries are not trimmed, so "smith, jones" tests " jones" with its leading space.
            Dim aUserF As String() = m_UserFieldLimits.Split(",")

            ' Users come first, taken from the rows whose IsActive column is true and sorted by
            ' last name. Queues follow, and only those whose Object equals ROObject are used.
            Dim dRows As DataRow() = StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Select("IsActive", "LastName")
            For Each drow As DataRow In dRows
                If inListWildCards(aUserF, drow!Name) Then
                    Dim mcob As clbObject = New clbObject(drow!id, (drow!LastName & ", " & drow!FirstName), "")
                    UiComboBoxUser.Items.Add(mcob)
                End If
            Next
            ' ROObject is placed inside quotes in the filter text, so a value containing a quote
            ' changes the expression.
            Dim dQRows As DataRow() = StartupGlobals.DTGlobalMetaData.QueueMetaData.Tables("Queue").Select("Object = '" & ROObject & "'", "QueueName")
            For Each drow As DataRow In dQRows
                If inListWildCards(aUserF, drow!QueueName) Then
                    Dim mcob As clbObject = New clbObject(drow!id, "QUEUE: " & drow!QueueName, "")
                    UiComboBoxUser.Items.Add(mcob)
                End If
            Next
        Else
            ' With no limits, every active user and every queue for this object is listed, in the
            ' same order as above.
            Dim dRows As DataRow() = StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Select("IsActive", "LastName")
            For Each drow As DataRow In dRows
                Dim mcob As clbObject = New clbObject(drow!id, (drow!LastName & ", " & drow!FirstName), "")
                UiComboBoxUser.Items.Add(mcob)
            Next
            Dim dQRows As DataRow() = StartupGlobals.DTGlobalMetaData.QueueMetaData.Tables("Queue").Select("Object = '" & ROObject & "'", "QueueName")
            For Each drow As DataRow In dQRows
                Dim mcob As clbObject = New clbObject(drow!id, "QUEUE: " & drow!QueueName, "")
                UiComboBoxUser.Items.Add(mcob)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Matching is a case-insensitive substring test, not a pattern: "son" matches "Johnson". An
    ''' empty entry, as in "smith,,jones", matches every name because IndexOf of an empty string is
    ''' 0.
    ''' </summary>
    Private Function inListWildCards(ByRef checkList() As String, ByRef testVal As String) As Boolean
        If IsNothing(checkList) Then
            Return False
        End If

        For Each val As String In checkList
            If testVal.ToLower.IndexOf(val.ToLower) >= 0 Then Return True
        Next
        Return False
    End Function

    Private Sub UiButtonFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonFilter.Click
        ' Assigning through the property runs FillUserFields, so the list is rebuilt at once and
        ' the current owner choice is cleared.
        UserFieldLimits = util.InputBoxDT("Filter conditions separated by commas", "Select filter", UserFieldLimits)
    End Sub

    Private Sub UiButtonSelectOwners_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSelectOwners.Click
        Dim ownerForm As DistributedOwners = New DistributedOwners
        util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, ownerForm, ownerForm.officeFormAdornerDT)
        ' The dialog starts from the earlier owner set when one exists.
        If Not IsNothing(DistributedOwnerData) Then
            ownerForm.OwnerDataSet = DistributedOwnerData
        End If
        ownerForm.UiRadioButtonDistributeEvenly.Checked = DistributeEvenly
        ownerForm.UiRadioButtonCustomDistribution.Checked = Not DistributeEvenly
        ownerForm.ShowDialog()
        ' On cancel, the earlier owner data, distribution mode and owner choice are kept.
        If ownerForm.Cancelled = False Then
            ' Accepting the dialog switches the mode to distributed owners, even if another mode
            ' was checked before.
            UiRadioButtonDistributedOwner.Checked = True
            DistributedOwnerData = ownerForm.OwnerDataSet
            DistributeEvenly = ownerForm.UiRadioButtonDistributeEvenly.Checked
        End If
        ' Disposed only after its results have been copied.
        ownerForm.Dispose()
    End Sub

    Private Sub UiComboBoxUser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiComboBoxUser.SelectedIndexChanged
        ' Picking any owner in the combo selects the reassign-to mode.
        UiRadioButtonReassignTo.Checked = True
    End Sub

    Private Sub RO_Final_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        util.setHelpIconVisibility(Me, StartupGlobals.DTGlobalPrims.ShowHelpIcons)
    End Sub
End Class
