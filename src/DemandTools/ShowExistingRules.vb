''' <summary>
''' A dialog that shows two caller-supplied texts side by side and closes from its button.
''' </summary>
Public Class ShowExistingRules
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    ''' <summary>
    ''' Fills the left text box; ShowExistingFieldRules puts the scenario rule here.
    ''' </summary>
    Public WriteOnly Property LeftText As String
        Set(value As String)
            Me.TextBox1.Text = value
        End Set
    End Property
    Public WriteOnly Property RightText As String
        Set(value As String)
            Me.TextBox2.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Closing a modally shown form does not dispose it, so the caller disposes it.
    ''' </summary>
    Private Sub UiButtonClose_Click(sender As Object, e As EventArgs) Handles UiButtonClose.Click
        Me.Close()
    End Sub
End Class
