' Progress and status panel that a long-running operation drives through properties. The operation
' sets a min/max range, advances a counter, updates the status and time labels, and polls
' IsCancelled, which the Cancel button sets. The range is kept in m_min/m_max and pushed onto the
' MuPb bar on every accepted value change. stat_percentage switches the bar to a separate 0 to 100
' scale without touching that stored range. The layout methods toggle which labels and whether the
' bar are visible.
Imports Janus.Windows.Common
Imports Janus.Windows.UI

Public Class StatusNewUI

    Private m_max As Integer = 100
    Private m_min As Integer = 0
    ''' <summary>
    ''' Set by the Cancel button and never cleared by this class, so callers must set IsCancelled
    ''' back to False before reusing the panel.
    ''' </summary>
    Private m_Cancel As Boolean = False
    Private m_currentValue As Integer = 0

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Property LowerLeftText() As String
        Get
            Return LabelLowerLeft.Text
        End Get
        Set(ByVal value As String)
            LabelLowerLeft.Text = value
        End Set
    End Property

    Public Property ShowLowerLeftText() As Boolean
        Get
            Return LabelLowerLeft.Visible
        End Get
        Set(ByVal value As Boolean)
            LabelLowerLeft.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Clamps to 0..100, so 130 becomes 100 and -5 becomes 0, and forces the bar onto that scale.
    ''' m_min and m_max stay as they were, so the next Stat_currentValue set restores the stored
    ''' range on the bar.
    ''' </summary>
    Public WriteOnly Property stat_percentage As Integer
        Set(ByVal v As Integer)
            If MuPb.Visible = False Then MuPb.Visible = True
            v = Math.Max(v, 0)
            v = Math.Min(v, 100)
            MuPb.Maximum = 100
            MuPb.Minimum = 0
            MuPb.Value = v
        End Set
	End Property

		Public Property Stat_max() As Integer
			Get
				Return m_max
			End Get
        Set(ByVal value As Integer)
            ' Values at or below the current minimum are silently ignored, so the stored range
            ' never becomes empty or inverted.
            If value > m_min Then
                m_max = value
                MuPb.Maximum = value
            End If
        End Set
		End Property

	Public Property Stat_min() As Integer
		Get
			Return m_min
		End Get
        Set(ByVal value As Integer)
            If value < m_max Then
                m_min = value
                MuPb.Minimum = value
            End If
        End Set
	End Property

	Public Property Stat_currentValue() As Integer
		Get
			Return m_currentValue
		End Get
        Set(ByVal value As Integer)
            ' Out-of-range values are dropped without error, leaving the counter and label
            ' unchanged. The stored range is reapplied to the bar before the value because
            ' stat_percentage may have replaced it.
            If (value <= m_max And value >= m_min) Then

                m_currentValue = value
                MuPb.Maximum = m_max
                MuPb.Minimum = m_min
                MuPb.Value = value
                ' Shows, for example, "42 of 250" when the current value is 42 and the maximum is
                ' 250.
                LblNumberRecords.Text = m_currentValue.ToString & " of " & m_max.ToString
            End If
        End Set
	End Property

	Public Property Stat_Status() As String
		Get
			Return LblStatus.Text
		End Get
		Set(ByVal value As String)
			LblStatus.Text = value
		End Set
	End Property

	Public Property Stat_totalTime() As String
		Get
			Return LblTotalTime.Text
		End Get
		Set(ByVal value As String)
			LblTotalTime.Text = value
		End Set
    End Property
    Public Property NumRecordsText() As String
        Get
            Return Label4.Text
        End Get
        Set(ByVal value As String)
            Label4.Visible = True
            Label4.Text = value
        End Set
    End Property

    Public Property IsCancelled() As Boolean
        Get
            Return m_Cancel
        End Get
        Set(ByVal value As Boolean)
            m_Cancel = value
        End Set
    End Property

    Public Sub HideCancel()
        UiButtonCancel.Visible = False
    End Sub

    Public Sub ShowCancel()
        UiButtonCancel.Visible = True
    End Sub

    Public Sub Stat_AddValue()
        ' At the maximum, the incremented value fails the range check, so a counter at 100 of 100
        ' stays at 100.
        Stat_currentValue = Stat_currentValue + 1
    End Sub

    Public Sub Stat_ShowStatus()
        Me.Visible = True
        Me.BringToFront()
    End Sub

    Public Sub Stat_HideStatus()
        Me.Visible = False
        Me.SendToBack()
    End Sub

    Public Sub Stat_ResetStatus()
        ' The minimum is lowered before the maximum is set. With a prior range of 150..200,
        ' setting the maximum to 100 first would be rejected because 100 is not above 150.
        Stat_min = 0
        Stat_max = 100
        Stat_currentValue = 0
        Label4.Visible = True
        Label4.Text = "Total number of records read:"
        Label7.Visible = True
        LblNumberRecords.Visible = True
        LblTotalTime.Visible = True
        MuPb.Visible = True
        LabelLowerLeft.Visible = False
    End Sub

    Public Sub Stat_StatusTextOnly()
        Label4.Visible = False
        Label7.Visible = False
        LblNumberRecords.Visible = False
        LblTotalTime.Visible = False
        MuPb.Visible = False
    End Sub

    Public Sub Stat_StatusAndTimeOnly()
        Label4.Visible = False
        Label7.Visible = False
        LblNumberRecords.Visible = False
        LblTotalTime.Visible = True
        MuPb.Visible = False
    End Sub

    Public Property StatusTitle As String
        Get
            Return GroupBoxStatus.Text
        End Get
        Set(value As String)
            GroupBoxStatus.Text = value
        End Set
    End Property

    Private Sub UiButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        m_Cancel = True
    End Sub
End Class
