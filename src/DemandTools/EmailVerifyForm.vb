' Collects email addresses from a caller and verifies them as one batch when Use is clicked. The
' caller fills the list with AddEmailToList and may set NewLocation before the form loads, since
' Load reads the location once. Use runs the batch on the UI thread, stores its results in
' RetEmailDictionary, sets UseButtonClicked and closes the form. Cancel closes without verifying,
' so UseButtonClicked stays False and RetEmailDictionary stays Nothing.
Imports PriveNor

Public Class EmailVerifyForm

    ''' <summary>
    ''' Nullable so the form keeps its default position unless NewLocation was set.
    ''' </summary>
    Private m_location As Point?
    Private m_Use As Boolean = False
    Private m_HideField As String = String.Empty
    Private m_EmailList As New List(Of String)
    Public RetEmailDictionary As BrightVerifyReturnDictionary = Nothing

    ''' <summary>
    ''' The primary routine for visual style information for the form
    ''' </summary>
    ''' <value>DTGlobals.VisualStyleInformation object.</value>
    ''' <remarks></remarks>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property


    Public Sub AddEmailToList(emailStr As String)
        m_EmailList.Add(emailStr)
    End Sub

    Public WriteOnly Property EmailField() As String
        Set(ByVal value As String)
            m_HideField = value
        End Set
    End Property

    Public ReadOnly Property UseButtonClicked() As Boolean
        Get
            Return m_Use
        End Get
    End Property

    Public ReadOnly Property CheckedFieldToUse() As String
        Get
            Return checkListBoxDT_field.FirstCheckedItemText
        End Get
    End Property

    Private Sub PreCheckEmails()
        Dim emailVer As New BrightVerifyBatch()
        emailVer.ApiKey = Me.txtTextBoxApiKey.Text
        Me.uIProgressBarStatus.BringToFront()
        ' Maximum counts every entry, empty ones too, because the loop advances the bar for each;
        ' with three entries, one empty, two are queued and the bar still ends at 3.
        Me.uIProgressBarStatus.Maximum = Me.m_EmailList.Count
        Me.uIProgressBarStatus.Value = 0

        For Each email As String In m_EmailList
            If email.Length > 0 Then
                emailVer.AddEmail(email)
            End If
            Me.uIProgressBarStatus.Value += 1
        Next

        ' RetEmailDictionary is assigned from the batch only after this call returns.
        emailVer.ForceProcessEmails()
        Me.uIProgressBarStatus.SendToBack()

        Me.RetEmailDictionary = emailVer.ResutlsBVR

    End Sub

    Public WriteOnly Property NewLocation() As Point
        Set(ByVal value As Point)
            m_location = value
        End Set
    End Property

    Private Sub EmailVerifyForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If m_location.HasValue Then
            Me.Location = m_location.Value
        End If

        util.setHelpIconVisibility(Me, StartupGlobals.DTGlobalPrims.ShowHelpIcons)

    End Sub

    Private Sub UiButtonUse_Click(sender As Object, e As EventArgs) Handles UiButtonUse.Click
        ' Verification runs before m_Use is set, so an exception inside PreCheckEmails leaves
        ' UseButtonClicked False and the form open.
        PreCheckEmails()
        Me.m_Use = True
        Me.Close()
    End Sub

    Private Sub UiButtonCancel2_Click(sender As Object, e As EventArgs) Handles UiButtonCancel2.Click
        Me.Close()
    End Sub
End Class
