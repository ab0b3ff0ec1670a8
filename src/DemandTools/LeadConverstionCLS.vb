' Drives a four-step lead conversion wizard and supplies a comparer for ranking related rows.
' nextPrevAsync changes CurrentPage by the increment first. It then checks the data of the step
' being left through the Check_Screen methods and undoes the move when a check fails. It also sets
' the navigation buttons and the visible step group box. Moving past step 4 runs the conversion
' instead of showing a page, and the page is then stepped back. LeadConvertChildRowCompare scores
' two DataRows on owner activity and date flags and orders them by those scores.
Imports System.Data.SqlClient

Imports CRMfusion.DemandTools.SObjectSupport
Imports CRMfusion.DemandTools.StartupGlobals
Imports CRMfusion.DemandTools.ApexDataService
Imports Janus.Windows.GridEX
Imports LidorSystems.IntegralUI.Lists
Imports System.Threading.Tasks
Imports GoogleMeasurementProtocol

Partial Public Class LeadConverstionCtl
    Inherits UserControl

    Private Async Function nextPrevAsync(Optional ByVal increment As Integer = 1) As Task
        Dim message As String = ""
        findGridEx1.HideFindForm()
        Dim CTrackBeingLeft = Me.CurrentPage

        ' Page-one globals are saved only when moving forward off step 1, so later steps can rely
        ' on them.
        If CTrackBeingLeft = 1 AndAlso increment > 0 Then
            Me.setPageOneGlobals()
        End If

        ' The page moves before validation, so each failed check below subtracts the same
        ' increment to leave the wizard where it was.
        Me.CurrentPage = Me.CurrentPage + increment

        Select Case Me.CurrentPage
            Case 1
                UiButtonNext.Visible = True
                UiButtonPrev.Visible = False
                UiButtonPrev.Text = ""
                UiButtonNext.Text = "Step 2 - Fields to show -->"
                Me.setStepGroupBoxVisible(1)
            Case 2
                ' This validates the step-1 selections needed to enter step 2, and on failure its
                ' message is shown.
                If Me.Check_Screen1Data(message) Then
                    UiButtonNext.Visible = True
                    UiButtonPrev.Visible = True
                    UiButtonPrev.Text = "<-- Step 1 - Objects to compare"
                    UiButtonNext.Text = "Step 3 - Matching conditions -->"
                    Me.setStepGroupBoxVisible(2)
                    Application.DoEvents()

                    uITabDisplayFields.TabPages("contacts").TabVisible = Me.CompareContacts
                    uITabDisplayFields.TabPages("accounts").TabVisible = Me.CompareAccounts

                    If Me.CompareContacts = True Or Me.CompareAccounts = True Then
                        'Walk through the tabs in uITabDisplayFields so they are populated
                        For i As Integer = 0 To uITabDisplayFields.TabPages.Count - 1
                            uITabDisplayFields.SelectedIndex = i
                            Application.DoEvents()
                        Next
                    End If

                    ' After walking the tabs, the contacts tab is selected if contacts are
                    ' compared, otherwise the accounts tab; this assumes index 0 is contacts and
                    ' index 1 is accounts.
                    If Me.CompareContacts Then
                        uITabDisplayFields.SelectedIndex = 0
                    ElseIf Me.CompareAccounts Then
                        uITabDisplayFields.SelectedIndex = 1
                    End If

                    uITabDisplayFields.Refresh()
                    Application.DoEvents()

                Else
                    MsgBox(message)
                    Me.CurrentPage = Me.CurrentPage - increment
                End If
            Case 3
                If Me.Check_Screen2Data(message) Then
                    UiButtonNext.Visible = True
                    UiButtonPrev.Visible = True
                    UiButtonPrev.Text = "<-- Step 2 - Fields to show"
                    UiButtonNext.Text = "Step 4 - Find Matches -->"

                    ' Leads from a file or from DupeBlocker always have both manual match buttons
                    ' disabled, whatever is being compared.
                    If Me.LeadsToCompare.Equals(LeadRecordSource.fromFile) Or Me.LeadsToCompare.Equals(LeadRecordSource.fromDupeBlocker) Then
                        UiButtonAddAccountMatch.Enabled = False
                        UiButtonAddContactMatch.Enabled = False
                    Else
                        UiButtonAddAccountMatch.Enabled = Me.CompareAccounts
                        UiButtonAddContactMatch.Enabled = Me.CompareContacts
                    End If

                    Me.CheckAndModifyMatchesBasedOnLeadInput()

                    Me.setStepGroupBoxVisible(3)

                Else
                    MsgBox(message)
                    Me.CurrentPage = Me.CurrentPage - increment
                End If
            Case 4
                If Me.Check_Screen3Data(message) Then
                    UiButtonNext.Visible = True
                    UiButtonPrev.Visible = True
                    UiButtonPrev.Text = "<-- Step 3 - Matching conditions"
                    UiButtonNext.Text = "Convert Checked Leads"
                    Me.setStepGroupBoxVisible(4)
                    ' In batch mode, matches are found without user input, and a failed check is
                    ' logged and ends the application rather than showing a message.
                    If Me.BatchMode Then
                        FindMatches()
                    Else
                        ' Interactively, the user is only warned when earlier selections have
                        ' changed; stale matches are not cleared.
                        If Me.Check_ScenarioChange() Then
                            'Nothing necessary
                        Else
                            MsgBox("You have changed some of your previous selections, please refind matches to ensure accuracy of results. ")
                        End If
                    End If
                Else
                    If Me.BatchMode Then
                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Checking screen 3 data", "Lead", message)

                        util.EndDemandTools(False)
                    Else
                        MsgBox(message)
                        Me.CurrentPage = Me.CurrentPage - increment
                    End If

                End If
            Case 5
                If IsNothing(Me.DisplayDataSet) = False Then
                    ' The filter expression selects rows whose CRMfusion__Use column is true, so
                    ' cnt is the number of checked leads.
                    Dim cnt = Me.DisplayDataSet.Tables("Lead").Select("CRMfusion__Use").Length
                    If Not cnt.Equals(0) Then
                    Else
                        MsgBox("No Leads Selected")
                        GoTo stop_processing
                    End If
                Else
                    MsgBox("No Leads Selected")
                    GoTo stop_processing
                End If


                ' Any answer but Yes, including Cancel, skips conversion.
                If MsgBox("You are about to convert " & Me.DisplayDataSet.Tables("Lead").Select("CRMfusion__Use").Length & " Leads to Contacts and Accounts.  No restore files are created for conversion, therefore conversions cannot be undone." & vbCrLf & vbCrLf & "Proceed with Convert Checked Records?", MsgBoxStyle.YesNoCancel, "Convert Checked Leads") <> MsgBoxResult.Yes Then
                    GoTo stop_processing
                End If

                Await StartupGlobals.DTGlobalGoogleAnalytics.PushAsync("Run", "LeadConversion", "Convert Checked Leads button clicked", "")

                Me.ConvertCheckedLeads()

stop_processing:
                ' This is reached after conversion and after every cancel, so the page always
                ' returns to step 4 and the Convert button stays in place.
                Me.CurrentPage -= increment
            Case Else

        End Select

    End Function

End Class

''' <summary>
''' Rows are compared by two scores, Mx for x and My for y, and the row with the lower score sorts
''' first.
''' </summary>
Public Class LeadConvertChildRowCompare
    Implements IComparer
    Public Oldest As Boolean = False
    Public Newest As Boolean = False
    Public Recent As Boolean = False
    Public Active As Boolean = False

    Public Sub Reset()
        Oldest = False
        Newest = False
        Recent = False
        Active = False
    End Sub

    Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Try
            Dim DRx As DataRow = CType(x, DataRow)
            Dim DRy As DataRow = CType(y, DataRow)

            Dim Mx As Integer = 0
            Dim My As Integer = 0

            If Active Then
                ' An active owner takes 10 off a row's score, which outweighs any date comparison
                ' worth at most 1 per flag. For example, with Active and Oldest set, an active x
                ' against an inactive y gives Mx = -10 plus at most 1, which is below My = 0.
                If DRx("Owner.IsActive") Then Mx -= 10
                If DRy("Owner.IsActive") Then My -= 10
            End If
            If Oldest Then
                ' When x is older, Date.Compare is -1, which lowers Mx, so older rows come first.
                Mx += Date.Compare(DRx("CreatedDate"), DRy("CreatedDate"))
            End If
            If Newest Then
                ' When x is older, this lowers My instead, so x sorts after y and newer rows come
                ' first; Recent does the same with LastModifiedDate.
                My += Date.Compare(DRx("CreatedDate"), DRy("CreatedDate"))
            End If
            If Recent Then
                My += Date.Compare(DRx("LastModifiedDate"), DRy("LastModifiedDate"))
            End If

            If Mx.Equals(My) Then
                Return 0
            ElseIf Mx < My Then
                Return -1
            ElseIf Mx > My Then
                Return 1
            End If
        Catch ex As Exception
            ' Any failure, such as a missing column or a DBNull value, treats the rows as equal.
            Return 0
        End Try

    End Function 'IComparer.Compare
End Class
