''' <summary>
''' A dialog that shows an error message and records which of its three buttons closed it. Callers
''' set ErrorText, and optionally VisualStyleInfo, before showing the form, then read the three
''' public flags once it has closed. Each button handler sets exactly one flag and then closes the
''' form.
''' </summary>
Public Class ScenarioError
    ''' <summary>
    ''' If the window is closed other than through the three buttons, all three flags stay False.
    ''' </summary>
    Public YesPressed As Boolean = False
    Public NoPressed As Boolean = False
    Public CancelPressed As Boolean = False

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' Only the first colour scheme of the style manager is changed. The property has no
            ' getter, so the applied style cannot be read back.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Property ErrorText() As String
        Get
            Return Me.TextBoxScenarioError.Text
        End Get
        Set(ByVal Value As String)
            Me.TextBoxScenarioError.Text = Value
        End Set
    End Property

    Private Sub UiButtonYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonYes.Click
        YesPressed = True
        Me.Close()
    End Sub

    Private Sub UiButtonNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonNo.Click
        NoPressed = True
        Me.Close()
    End Sub

    Private Sub UiButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        CancelPressed = True
        Me.Close()
    End Sub

End Class
