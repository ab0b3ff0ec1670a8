' Runs a four-step wizard on this control. nextPrevAsync shifts CurrentPage by the increment and
' checks the move before entering step 2 or 3, restoring the previous page if a check fails. For
' each page it brings the matching panel to the front and sets the Prev/Next buttons. Step 3
' clears the results grid and calls getReqData. Step 4 hides both buttons and awaits
' UpdateDataProcess, which logs the functions in use and then runs the bulk or WSDL update.
Imports Janus.Windows.GridEX
Imports Microsoft.VisualBasic.FileIO

Imports Newtonsoft.Json
Imports System.Net.Http

Partial Public Class mc18
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub MatchesFoundEventHandler()
    Public Delegate Sub ScenarioLoadedEventHandler()
    Public Delegate Sub miBatchDoneEventHandler()

    ''' <summary>
    ''' A step past page 4 wraps to 1 and a step below 1 clamps to 1, so +1 from page 4 gives 5 and
    ''' then 1.
    ''' </summary>
    Private Async Function nextPrevAsync(ByVal increment As Integer) As Task
        Dim oldPage As Integer = CurrentPage
        CurrentPage += increment
        If CurrentPage < 1 Then CurrentPage = 1
        If CurrentPage > 4 Then CurrentPage = 1

        Select Case CurrentPage
            Case 1
                __Page1.BringToFront()
                UiButtonPrev.Visible = False
                UiButtonNext.Visible = True
                UiButtonNext.Text = "Step 2 -> Conditions and Settings"
            Case 2
                ' Exit Select after restoring oldPage leaves the current panel and buttons
                ' unchanged.
                If m_Object.Length <= 0 Then
                    MsgBox("You must select a Salesforce object to use")
                    CurrentPage = oldPage
                    Exit Select
                ElseIf FieldSelection1.FieldSelectTable.Rows.Count <= 1 Then
                    MsgBox("You must select more fields to display on the final screen", MsgBoxStyle.Information, "Update")
                    CurrentPage = oldPage
                    Exit Select
                End If
                __Page2.BringToFront()

                UiButtonPrev.Visible = True
                UiButtonNext.Visible = True
                UiButtonPrev.Text = "Step 1 <- Fields to display"
                UiButtonNext.Text = "Step 3 -> Review records and update"
            Case 3
                ' An empty string means the settings passed; any other text is shown as the error.
                Dim result As String = checkStage2Settings()
                If result.Length > 0 Then
                    MsgBox(result)
                    CurrentPage = oldPage
                Else
                    FindGridEx1.HideFindForm()
                    GridEXResults.DataSource = Nothing
                    GridEXResults.Refresh()
                    __Page3.BringToFront()
                    UiButtonPrev.Visible = True
                    UiButtonNext.Visible = True
                    UiButtonPrev.Text = "Step 2 <- Conditions and Settings"
                    UiButtonNext.Text = "Update Records"
                    getReqData()
                End If

            Case 4
                __Page3.BringToFront()
                UiButtonPrev.Visible = False
                UiButtonNext.Visible = False
                ' DoEvents lets the hidden buttons repaint before the update runs.
                Application.DoEvents()

                Await UpdateDataProcess()
        End Select
    End Function

    Private Async Function UpdateDataProcess() As Task
        Dim usedFunctions As List(Of String) = GetFunctionsUsed()
        ' Function names are joined with "|", so A and B become "A|B".
        Await StartupGlobals.DTGlobalGoogleAnalytics.PushAsync("Run", "MassImpact", "Update Records button clicked", String.Join("|", usedFunctions))

        If Me.UiCheckBoxUseBulk.Checked Then
            UpdateDataBulk()
        Else
            UpdateDataWSDL()
        End If
    End Function

End Class
