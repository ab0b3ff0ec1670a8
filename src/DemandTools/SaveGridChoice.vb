''' <summary>
''' Dialog that asks how grid data should be saved; the caller reads the choice from its properties
''' after the form closes. Each button sets the cancel, formatted and master flags, then closes the
''' form. Cancel starts as True, so closing the form any other way reports cancelled unless the
''' caller changed Cancel. The master button shows only when ShowMasterNonMasterExportOption is set
''' to True.
''' </summary>
Public Class SaveGridChoice
    Private m_Cancel As Boolean = True
    Private m_FormattedOutput As Boolean = False
    Private m_MasterServantOutput As Boolean = False

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' Only the first colour scheme is updated, so the manager must already hold at least
            ' one scheme.
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Property Cancel() As Boolean
        Get
            Return Me.m_Cancel

        End Get
        Set(ByVal value As Boolean)
            Me.m_Cancel = value

        End Set
    End Property


    Public Property ShowMasterNonMasterExportOption() As Boolean
        Get
            Return Me.UiButtonSaveMaster.Visible

        End Get
        Set(ByVal value As Boolean)
            Me.UiButtonSaveMaster.Visible = value

        End Set
    End Property

    Public Property MasterServantOutput() As Boolean
        Get
            Return Me.m_MasterServantOutput
        End Get
        Set(ByVal value As Boolean)
            Me.m_MasterServantOutput = value
        End Set
    End Property

    Public Property FormattedOutput() As Boolean
        Get
            Return Me.m_FormattedOutput

        End Get
        Set(ByVal value As Boolean)
            Me.m_FormattedOutput = value

        End Set
    End Property

    Private Sub UiButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        Me.m_Cancel = True
        ' Cleared here so that a formatted choice from earlier use of the form is not reported
        ' after cancelling.
        Me.m_FormattedOutput = False
        Me.Close()

    End Sub

    Private Sub UiButtonSaveFormatted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSaveFormatted.Click
        Me.m_Cancel = False
        Me.m_FormattedOutput = True
        Me.Close()

    End Sub

    Private Sub UiButtonSaveDataFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonSaveDataFile.Click

        Me.m_Cancel = False
        ' Plain data file: not cancelled and not formatted.
        Me.m_FormattedOutput = False
        Me.Close()

    End Sub

    Private Sub UiButtonSaveMaster_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonSaveMaster.Click
        Me.m_Cancel = False
        Me.m_FormattedOutput = False
        ' Only this handler sets the master flag, and the other buttons leave its current value
        ' unchanged.
        Me.m_MasterServantOutput = True
        Me.Close()

    End Sub
End Class
