' Warning dialog about an upcoming expiry. Callers set VisualStyleInfo to apply a colour scheme,
' and EndDate to fill the day-count and date placeholders in the two labels. On load, the label
' text is rebranded and shortened when PowerGridOnly is set.
Imports System.Windows.Forms

Public Class HTMLWarningForm
    Inherits Form

    WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(value As DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    WriteOnly Property EndDate() As Date
        Set(value As Date)
            Dim diff As TimeSpan
            ' Days truncates toward zero, so 2 days 23 hours shows 2, and a past date gives a
            ' negative count.
            diff = value.Subtract(Now)
            Me.Label1.Text = Replace(Me.Label1.Text, "{expiredays}", diff.Days.ToString)
            ' Text comparison makes this replacement case-insensitive, unlike the one above.
            Me.Label2.Text = Replace(Me.Label2.Text, "{expiration date}", value.ToString("MMM d, yyyy"), 1, -1, CompareMethod.Text)
        End Set
    End Property

    Private Sub HTMLWarningForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If StartupGlobals.DTGlobalPrims.PowerGridOnly Then
            Label2.Text = Label2.Text.Replace("DemandTools", "PowerGrid")
            label1.Text = label1.Text.Replace("DEMANDTOOLS", "POWERGRID")
            ' Label2 must contain " or Preferences", since everything from that phrase onward is
            ' cut off.
            Dim trimBegin = Label2.Text.IndexOf(" or Preferences", 0, StringComparison.Ordinal)
            Label2.Text = Label2.Text.Substring(0, trimBegin)
        End If

    End Sub


    Private Sub UiButtonClose_Click(sender As Object, e As EventArgs) Handles UiButtonClose.Click
        Me.Close()
    End Sub
End Class
