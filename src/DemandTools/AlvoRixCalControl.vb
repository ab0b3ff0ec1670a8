''' <summary>
''' A user control for picking a task date, either as a relative phrase from a drop-down list or as
''' an exact date from a calendar combo, with only one of the two shown and filling the control. A
''' Boolean mode flag decides which control is visible and which one SetValue reads. ShowCtl applies
''' the flag to the layout and button image, and the button toggles the flag. Writing SetValue sends
''' the five known phrases to setDateText and any other text to setDateDate, and each of those
''' updates the mode.
''' </summary>
Public Class AlvoRixCalControl
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' CType converts these enums by their numeric value, so the global style values map by
            ' number onto the Janus ones; only the first color scheme is changed.
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Starts False, so the control opens in list mode unless a caller sets a date first.
    ''' </summary>
    Private m_calMode As Boolean = False

    Property CalMode() As Boolean
        Get
            Return m_calMode
        End Get
        Set(ByVal value As Boolean)
            ' Only stores the flag; the visible control does not change until ShowCtl runs.
            m_calMode = value
        End Set
    End Property

    Property SetValue() As String
        Get

            If m_calMode Then
                Return Me.CalendarComboPick.Value.ToString("yyyy-MM-dd") 'This is to support the SQL Server DateTime column
            Else
                ' In list mode the selected item is returned as is, which is Nothing when no item
                ' is selected.
                Return ComboBoxPick.SelectedItem
            End If

        End Get
        Set(ByVal value As String)
            ' Null is turned into an empty string so ToLower works and the value falls into the
            ' current-time branch.
            If IsNothing(value) Then
                value = ""
            End If
            Try
                ' Matching ignores case, so "NEXT WEEK" selects the Next Week item.
                Select Case value.ToLower
                    Case "today"
                        setDateText = "Today"
                    Case "tomorrow"
                        setDateText = "Tomorrow"
                    Case "next week"
                        setDateText = "Next Week"
                    Case "15 days"
                        setDateText = "15 Days"
                    Case "30 days"
                        setDateText = "30 Days"
                    Case Else
                        If value.Length > 0 Then
                            Try
                                ' Any other non-empty text is parsed as a date; if parsing fails,
                                ' the user is warned and the current time is used instead.
                                setDateDate = CType(value, DateTime)
                            Catch ex As Exception
                                MsgBox("There was an error setting one of the dates,  Please check your task dates to ensure the date is correct")
                                setDateDate = Now()
                            End Try
                        Else
                            setDateDate = Now()
                        End If
                        'This Date Is Set By the Calendar Control
                End Select
            Catch ex As Exception

            End Try


        End Set
    End Property

    Public WriteOnly Property setDateText() As String
        Set(ByVal value As String)
            ' The mode is forced to list before ShowCtl, so the drop-down appears even if the
            ' calendar was showing.
            Me.m_calMode = False
            ShowCtl()
            Dim foundItem As Integer = -1
            ' Linear scan that ignores case; if several items match, the last one wins, and if
            ' none match, the earlier selection stays.
            For i As Integer = 0 To Me.ComboBoxPick.Items.Count - 1
                If Me.ComboBoxPick.Items(i).ToString.ToLower.Equals(value.ToLower) Then
                    foundItem = i
                End If
            Next
            If foundItem >= 0 Then Me.ComboBoxPick.SelectedIndex = foundItem
        End Set
    End Property

    Public WriteOnly Property setDateDate() As DateTime
        Set(ByVal value As DateTime)
            'This Is Called To Set By The Using Code
            Me.ComboBoxPick.Visible = False
            Me.ComboBoxPick.Dock = DockStyle.None
            Me.CalendarComboPick.Visible = True
            Me.CalendarComboPick.BringToFront()
            Me.CalendarComboPick.Dock = DockStyle.Fill
            UiButtonShow.Image = My.Resources.rubberstamp1
            Me.CalendarComboPick.Value = value
            m_calMode = True
        End Set
    End Property

    ''' <summary>
    ''' The hidden control is undocked and the shown one is brought to the front and docked to fill,
    ''' so only one takes up the space.
    ''' </summary>
    Public Sub ShowCtl()
        If m_calMode Then
            Me.ComboBoxPick.Visible = False
            Me.ComboBoxPick.Dock = DockStyle.None
            Me.CalendarComboPick.Visible = True
            Me.CalendarComboPick.BringToFront()
            Me.CalendarComboPick.Dock = DockStyle.Fill
            UiButtonShow.Image = My.Resources.rubberstamp1
        Else
            Me.CalendarComboPick.Visible = False
            Me.CalendarComboPick.Dock = DockStyle.None
            Me.ComboBoxPick.Visible = True
            Me.ComboBoxPick.BringToFront()
            Me.ComboBoxPick.Dock = DockStyle.Fill
            UiButtonShow.Image = My.Resources.calendar1
        End If
    End Sub

    Private Sub UiButtonShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonShow.Click
        ' Flipping the mode leaves both stored values alone, so the list choice and the calendar
        ' date both survive a switch.
        Me.m_calMode = Not Me.m_calMode
        ShowCtl()
    End Sub

    'used for calendar
    Private Sub AlvoRixCalControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The calendar starts at the current time, and then the layout for the current mode is
        ' applied.
        Me.CalendarComboPick.Value = Now
        ShowCtl()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxPick.SelectedIndexChanged
    End Sub

End Class
