' Collects one filter string from the user in a small dialog and reports which control closed it.
' The caller sets FilterTitle, ShowAddValue, FilterString and optionally NewLocation before
' showing the form, then reads ButtonPressed, AddValue and FilterString afterwards. Each closing
' action sets those two flags its own way. Load places the form, applies the shared visual style
' and puts focus in the text box.
Imports System.Windows.Forms
Imports Janus.Windows.EditControls
Public Class FilterTreeInputForm
    ''' <summary>
    ''' Read by the caller after the form closes: True for Go, Reset, Enter and Add Value, False for
    ''' Close.
    ''' </summary>
    Public ButtonPressed As Boolean = False
    Public AddValue As Boolean = False
    ''' <summary>
    ''' Nullable so Load can tell whether NewLocation was ever set.
    ''' </summary>
    Private m_location As System.Drawing.Point?

    Private m_VisualStyleInfo As New DTGlobals.VisualStyleInformation
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            m_VisualStyleInfo = value
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = m_VisualStyleInfo.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = m_VisualStyleInfo.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = m_VisualStyleInfo.OfficeCustomColor
        End Set
    End Property
    Private Sub SetVisualStyleAfterLoad()
    End Sub

    Public WriteOnly Property FilterTitle() As String
        Set(ByVal value As String)
            uIGroupBoxMaster.Text = value
        End Set
    End Property

    Public WriteOnly Property ShowAddValue() As Boolean
        Set(ByVal value As Boolean)
            UiButtonAddValue.Visible = value
        End Set
    End Property

    Public Property FilterString() As String
        Get
            Return txtTextBoxLimit.Text
        End Get
        Set(ByVal value As String)
            txtTextBoxLimit.Text = value
        End Set
    End Property

    Public WriteOnly Property NewLocation() As System.Drawing.Point
        Set(ByVal value As Point)
            m_location = value
        End Set
    End Property
    Private Sub uIButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonReset.Click
        FilterString = ""
        ButtonPressed = True
        AddValue = False
        Me.Close()
    End Sub

    Private Sub FilterTreeInputForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without NewLocation the form keeps its normal start position.
        If m_location.HasValue Then
            ' This is how far the form's right edge would pass the right edge of the tools
            ' control. For example, X 900 and width 300 give 1200, and a control at X 100 with
            ' width 1000 gives 1100, so xDiff is 100 and X becomes 800. Only a rightward overflow
            ' is corrected.
            Dim xDiff As Integer = (m_location.Value.X + Me.Width) - (StartupGlobals.DTGlobalPrims.ToolsControl.Location.X + StartupGlobals.DTGlobalPrims.ToolsControl.Width)
            If xDiff > 0 Then
                m_location = New System.Drawing.Point(m_location.Value.X - xDiff, m_location.Value.Y)
            End If
            Me.Location = m_location.Value

        End If
        ' Set on every load from the global style, so a value assigned to VisualStyleInfo before
        ' showing is replaced here.
        VisualStyleInfo = StartupGlobals.DTGlobalPrims.VisualStyleInformationDT
        txtTextBoxLimit.Select()
    End Sub

    Private Sub uIButtonGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonGo.Click
        ' Leaves AddValue as it was, unlike the other closing actions.
        ButtonPressed = True
        Me.Close()
    End Sub

    Private Sub txtTextBoxLimit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTextBoxLimit.KeyDown
        If e.KeyCode.Equals(Keys.Enter) = True Then
            ButtonPressed = True
            AddValue = False
            Me.Close()
        End If
    End Sub

    Private Sub UiButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClose.Click
        ButtonPressed = False
        AddValue = False
        Me.Close()
    End Sub

    Private Sub UiButtonAddValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonAddValue.Click
        AddValue = True
        ButtonPressed = True
        Me.Close()
    End Sub
End Class
