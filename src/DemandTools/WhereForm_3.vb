''' <summary>
''' A dialog whose caption is set through Title and whose outcome is read from Cancelled after it
''' closes. Only the OK button clears the cancelled state.
''' </summary>
Public Class WhereForm_3

    ''' <summary>
    ''' Starts True, so closing the window any way other than OK reports a cancellation.
    ''' </summary>
    Private m_Cancelled As Boolean = True

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' Only the first colour scheme of the style manager is changed. The property has no
            ' getter.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' No handler shown resets this when the form is shown again, so a reused instance keeps its
    ''' last result until it is set here.
    ''' </summary>
    Public Property Cancelled() As Boolean
        Get
            Return m_Cancelled
        End Get
        Set(ByVal Value As Boolean)
            m_Cancelled = Value
        End Set
    End Property

    Private Sub UiButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click
        m_Cancelled = False
        Me.Close()
    End Sub

    Private Sub UiButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        m_Cancelled = True
        Me.Close()
    End Sub
End Class
