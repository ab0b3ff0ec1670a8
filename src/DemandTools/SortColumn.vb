''' <summary>
''' A sort-setting control that pairs the SortField drop-down of field names with a clickable arrow
''' showing the sort direction. The direction is held in m_Ascending, and Clear, the Ascending
''' setter and a click on the image each finish by calling setPictureValue, so the arrow stays in
''' step; Load calls it too, so the first image shown matches the starting value.
''' </summary>
Public Class SortColumn
    ''' <summary>
    ''' Starts True, so a new or cleared control sorts ascending until it is toggled.
    ''' </summary>
    Private m_Ascending As Boolean = True

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    Public WriteOnly Property VisualStyleManager() As Janus.Windows.Common.VisualStyleManager
        Set(ByVal value As Janus.Windows.Common.VisualStyleManager)
            Me.SortField.VisualStyleManager = value
        End Set
    End Property
    ''' <summary>
    ''' Each assignment appends one more item to the drop-down rather than replacing the list.
    ''' </summary>
    Public WriteOnly Property addField() As String
        Set(value As String)
            Me.SortField.Items.Add(value)
        End Set
    End Property
    Public Sub [Clear]()
        Me.SortField.Items.Clear()
        m_Ascending = True
        setPictureValue()
    End Sub
    Public Overrides Property Text As String
        Get
            Return Me.SortField.Text
        End Get
        Set(ByVal Value As String)
            Me.SortField.Text = Value
        End Set
    End Property
    Public Property Ascending() As Boolean
        Get
            Return m_Ascending
        End Get
        Set(ByVal Value As Boolean)
            m_Ascending = Value
            setPictureValue()
        End Set
    End Property
    ''' <summary>
    ''' ArrowList image 0 is shown for ascending and image 1 for descending, so the list must hold
    ''' at least two images.
    ''' </summary>
    Private Sub setPictureValue()
        If m_Ascending Then
            Me.SortImage.Image = Me.ArrowList.Images.Item(0)
        Else
            Me.SortImage.Image = Me.ArrowList.Images.Item(1)
        End If
    End Sub
    Private Sub SortImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortImage.Click
        m_Ascending = Not m_Ascending
        setPictureValue()
    End Sub
    Private Sub SortColumn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        setPictureValue()
    End Sub
End Class
