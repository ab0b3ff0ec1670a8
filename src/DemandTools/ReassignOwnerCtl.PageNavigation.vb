' Part of a user control that runs a four-step wizard for reassigning record ownership.
' nextPrevAsync moves CurrentPage by the given increment and validates the move before showing
' step 2 or 3, restoring the previous page on failure. It then brings the matching panel to the
' front and relabels the navigation buttons. Step 3 loads the records and step 4 starts the
' ownership update. The steps share state held on the control: m_RoObject, FieldSelectionRO and
' CurrentScenerio. subCount counts child rows whose owner differs from the new user chosen on
' their parent row.
Partial Public Class ReassignOwnerCtl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Table and relation names are built from the queue entry; tableName "Task" with inField
    ''' "WhatId" gives table "Sub__Task" and relation "Rel__Sub__Task__WhatId". Rows count only if
    ''' the parent is marked for use, has a new user other than 'No Match', and the child's OwnerID
    ''' differs from that new user.
    ''' </summary>
    Private Function subCount(ByVal q As RoQueue) As String
        Try
            Return CStr(Me.MainDataSet.Tables("Sub__" & q.tableName).Select("Parent(Rel__Sub__" & q.tableName & "__" & q.inField & ").AlvoRix_Use AND " & _
                                                                    "(Parent(Rel__Sub__" & q.tableName & "__" & q.inField & ").AlvoRix__NewUser <> 'No Match') AND " & _
                                                                    "(OwnerID <> " & _
                                                                    "Parent(Rel__Sub__" & q.tableName & "__" & q.inField & ").AlvoRix__NewUser)").Length)
        Catch ex As Exception
            ' Any failure, such as a missing table, relation or column, is reported as a count of
            ' "0".
            Return "0"
        End Try
    End Function

    Private Sub UiRadioButtonSingleTask_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiRadioButtonSingleTask.CheckedChanged
        ' Subject and comments can be edited only while the single-task option is checked.
        Me.TextBoxSubject.Enabled = Me.UiRadioButtonSingleTask.Checked
        Me.TextBoxComments.Enabled = Me.UiRadioButtonSingleTask.Checked
    End Sub

    Private Sub ReassignOwnerCtl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.RadioButtonLeadUseAll.Checked = True
    End Sub

    Private Async Function nextPrevAsync(increment As Integer) As Task

        Dim PrevPage As Integer
        Dim sMsg As String = ""

        ' The find form is hidden before the page changes.
        Me.FindGridEx1.HideFindForm()

        PrevPage = Me.CurrentPage
        Me.CurrentPage += increment
        ' Moving below step 1 stays at 1, and moving past step 4 wraps back to 1; from page 4 with
        ' increment 1, 5 becomes 1.
        If Me.CurrentPage < 1 Then Me.CurrentPage = 1
        If Me.CurrentPage > 4 Then Me.CurrentPage = 1

        Select Case Me.CurrentPage
            Case 1
                Me.__Page01.BringToFront()
                Me.UiButtonPrev.Visible = False
                Me.UiButtonNext.Visible = True
                Me.UiButtonNext.Text = "Step 2 -> Conditions and Settings"

            Case 2
                If IsNothing(Me.m_RoObject) Then
                    MsgBox("You must select a Salesforce object to use")
                    ' Restoring the previous page on a failed check lets the next click retry the
                    ' same step.
                    Me.CurrentPage = PrevPage
                    Exit Function
                End If

                ' At least two rows must be in the field selection table to continue.
                If Me.FieldSelectionRO.FieldSelectTable.Rows.Count <= 1 Then
                    MsgBox("You must select more fields to display on the final screen", MsgBoxStyle.Information, "Update")
                    Me.CurrentPage = PrevPage
                    Exit Function
                End If

                sMsg = Me.checkWhereOrKeys()
                If sMsg.Length > 0 Then
                    MsgBox(sMsg, MsgBoxStyle.Information, "Update")
                    Me.CurrentPage = PrevPage
                    Exit Function
                End If

                Me.__Page02.BringToFront()
                Me.UiButtonPrev.Visible = True
                Me.UiButtonNext.Visible = True
                Me.UiButtonPrev.Text = "Step 1 <- Fields to display"
                Me.UiButtonNext.Text = "Step 3 -> Review records and update"

            Case 3
                sMsg = ""
                ' The scenario is stored on the control, so its error message here and its
                ' TabUseWhere flag below come from the same object.
                Me.CurrentScenerio = getCurrentScenario()
                If Not checkScenario(Me.CurrentScenerio) Then
                    sMsg = CurrentScenerio.ErrorMessage
                End If

                If sMsg.Length > 0 Then
                    MsgBox(sMsg)
                    Me.CurrentPage = PrevPage
                    Exit Function
                End If

                Me.__Page03.BringToFront()
                Me.UiButtonPrev.Visible = True
                Me.UiButtonNext.Visible = True
                Me.UiButtonPrev.Text = "Step 2 <- Conditions & Settings"
                Me.UiButtonNext.Text = "Update Records"

                ' The log's error count is reset before this step's data load.
                DTGlobalLogFile.ResetErrorCount()

                'grab the data
                If Me.CurrentScenerio.TabUseWhere Then
                    ' A where-clause scenario loads through getMainData; any other scenario uses
                    ' RetrieveMainData.
                    getMainData()
                Else
                    RetrieveMainData()
                End If

            Case 4
                ' Step 3's panel stays in front during the update, and both buttons are hidden so
                ' no navigation can start meanwhile.
                Me.__Page03.BringToFront()
                Me.UiButtonPrev.Visible = False
                Me.UiButtonNext.Visible = False
                ' DoEvents lets the form repaint the hidden buttons before the awaited analytics
                ' call and the update.
                Application.DoEvents()
                Await DTGlobalGoogleAnalytics.PushAsync("Run", "ReassignOwnership", "Update Records button clicked", "")
                UpdateOwnership()

        End Select
    End Function

    Private Delegate Sub BatchDataLoadedEventHandler()
    Public Delegate Sub BatchReassignDoneEventHandler()
    Private Delegate Sub BatchScenarioLoadedEventHandler()
    Public Delegate Sub DownLoadDataDONEEventHandler()
End Class
