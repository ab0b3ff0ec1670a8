''' <summary>
''' Displays report text in TextBoxReport, styled through the first colour scheme of
''' VisualStyleManagerMain, and lets the user copy that text to the clipboard or close the form.
''' </summary>
Public Class ReportForm

    Public WriteOnly Property VisualStyleInfo As DemandTools.DTGlobals.VisualStyleInformation
        Set(ByVal value As DemandTools.DTGlobals.VisualStyleInformation)
            ' Only ColorSchemes(0) is updated, so the manager must already hold at least one
            ' scheme.
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Property ReportText As String

        Get
            Return TextBoxReport.Text
        End Get
        Set(value As String)
            TextBoxReport.Text = value
        End Set
    End Property

    Private Sub UiButtonClose_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonClose.Click
        Me.Close()
    End Sub

    Private Sub UiButtonCopy_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonCopy.Click
        ' Skips empty text, because Clipboard.SetText throws on a null or empty string.
        If Not String.IsNullOrEmpty(Me.TextBoxReport.Text) Then
            System.Windows.Forms.Clipboard.SetText(Me.TextBoxReport.Text)
        End If
    End Sub
End Class
