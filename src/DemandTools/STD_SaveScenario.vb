' Dialog form that collects a scenario name and a rich-text description, then reports which button
' closed it. The caller sets the name, the description (plain or RTF), the name group's visibility
' and the visual style before showing it, and reads Status and RebuildDescription after it closes.
' OK sets Status True and RebuildDescription False. Cancel sets both False. The rebuild button
' sets RebuildDescription True and closes, leaving Status unchanged.
Imports System.Windows.Forms
Imports System.IO

Public Class STD_SaveScenario
    Private m_Status As Boolean = False
    Private m_RebuildDesc As Boolean = True

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Copies the style, the Office color scheme and the custom color onto the first color scheme
    ''' of the style manager. The two casts convert the stored values to the Janus enumeration
    ''' types.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
        Set(value As DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Property ScenarioName As String
        Get
            Return Me.EditBoxScenario.Text
        End Get
        Set(value As String)
            ' A value with a folder separator is a path: the folder and the extension are dropped,
            ' so "C:\x\Run.abcde" shows "Run". A plain name is shown as given, dots included.
            If value.IndexOfAny(New Char() {Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar}) >= 0 Then
                Dim filePath As String = System.IO.Path.GetFileNameWithoutExtension(value)
                Me.EditBoxScenario.Text = filePath
            Else
                Me.EditBoxScenario.Text = value
            End If

        End Set
    End Property

    Public Property ScenarioNameVisible As Boolean
        Get
            Return UiGroupBoxScenarioName.Visible
        End Get
        Set(value As Boolean)
            UiGroupBoxScenarioName.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Starts True, so a dialog closed other than by its three buttons, for example from the title
    ''' bar, reports True unless the caller set it False before showing the form.
    ''' </summary>
    Public Property RebuildDescription As Boolean
        Get
            Return Me.m_RebuildDesc
        End Get
        Set(value As Boolean)
            Me.m_RebuildDesc = value
        End Set
    End Property

    Public Property ScenarioDescription As String
        Get
            Return Me.RichTextBoxScenarioDesc.Text
        End Get
        Set(value As String)
            Me.RichTextBoxScenarioDesc.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the same box as ScenarioDescription but keeps the formatting, so a
    ''' description saved as RTF comes back with its styles.
    ''' </summary>
    Public Property ScenarioDescriptionRTF As String
        Get
            Return Me.RichTextBoxScenarioDesc.Rtf
        End Get
        Set(value As String)
            Me.RichTextBoxScenarioDesc.Rtf = value
        End Set
    End Property

    ''' <summary>
    ''' Starts False, and only the OK handler sets it True, so Cancel, the rebuild button or any
    ''' other close leave it False.
    ''' </summary>
    Public ReadOnly Property Status As Boolean
        Get
            Return Me.m_Status
        End Get
    End Property

    Private Sub UiButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonOK.Click
        ' An empty name is rejected only while the name group is visible, so with the group hidden
        ' OK accepts an empty name. After the message the dialog stays open.
        If Me.EditBoxScenario.Text.Length = 0 AndAlso ScenarioNameVisible = True Then
            MsgBox("Invalid Scenario name", vbInformation, "Scenario name error")
            Exit Sub
        End If
        Me.m_Status = True
        Me.m_RebuildDesc = False
        Me.Close()
    End Sub

    Private Sub UiButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonCancel.Click
        Me.m_Status = False
        Me.m_RebuildDesc = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaves m_Status as it was, so the caller sees Status False with RebuildDescription True and
    ''' can tell this close apart from OK and Cancel.
    ''' </summary>
    Private Sub UiButtonRebuildDescription_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonRebuildDescription.Click
        Me.m_RebuildDesc = True
        Me.Close()
    End Sub
End Class
