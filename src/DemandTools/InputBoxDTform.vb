''' <summary>
''' Text prompt form: callers set Title, Label and UserString, and read UserString after the form
''' closes. The edited text is returned only when OK was clicked and the box is non-empty; otherwise
''' the value originally assigned comes back.
''' </summary>
Public Class InputBoxDTform

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Only the OK handler sets this True, so any other way of closing leaves UserString returning
    ''' the original.
    ''' </summary>
    Private _OK_Pressed As Boolean = False
    Private _mOriginalValue As String = ""

    WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
        Set(value As DTGlobals.VisualStyleInformation)
            ' CType converts by underlying numeric value, so the DTGlobals enum values must line
            ' up with the Janus enums.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Property UserString() As String
        Get
            If _OK_Pressed Then
                ' Example: original "abc", box cleared, OK clicked, which returns "abc".
                If txtTextBoxText.Text.Length.Equals(0) Then
                    Return _mOriginalValue
                Else
                    Return txtTextBoxText.Text
                End If
            Else
                Return _mOriginalValue
            End If
        End Get
        Set(ByVal Value As String)
            ' Also overwrites the text box, discarding anything already typed.
            Me._mOriginalValue = Value
            txtTextBoxText.Text = Value
        End Set
    End Property

    WriteOnly Property Label As String
        Set(value As String)
            lblLabelText.Text = value
        End Set
    End Property

    WriteOnly Property Title As String
        Set(value As String)
            Text = value
        End Set
    End Property

    Private Sub uIButtonOK_Click(sender As Object, e As EventArgs) Handles uIButtonOK.Click
        _OK_Pressed = True
        Me.Close()
    End Sub

    Private Sub uIButtonCancel_Click(sender As Object, e As EventArgs) Handles uIButtonCancel.Click
        _OK_Pressed = False
        Me.Close()
    End Sub
End Class
