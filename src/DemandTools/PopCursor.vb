''' <summary>
''' A small borderless window that follows the pointer during a drag and shows what is dragged.
''' Set popType, popText, Font and Opacity, call PopIt, then Show it at the pointer and Hide it at
''' the drop.
''' </summary>
Public Class PopCursor
    Inherits Form

    Public Enum epopType
        Text
    End Enum

    Public popType As epopType = epopType.Text
    Public popText As String = ""

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        TopMost = True
        BackColor = SystemColors.Info
        ForeColor = SystemColors.InfoText
    End Sub

    ''' <summary>
    ''' Sizes the window to the current text and font.
    ''' </summary>
    Public Sub PopIt()
        ClientSize = TextRenderer.MeasureText(popText, Font) + New Size(6, 4)
        Invalidate()
    End Sub

    ''' <summary>
    ''' Offset from the pointer to the window's corner, so the window sits below and right of the
    ''' pointer and never under it.
    ''' </summary>
    Public ReadOnly Property GetPopHotSpot() As Point
        Get
            Return New Point(Cursors.Default.Size.Width \ 2, Cursors.Default.Size.Height \ 2)
        End Get
    End Property

    ''' <summary>
    ''' Shows the window at a point given in the client coordinates of owner.
    ''' </summary>
    Public Overloads Sub Show(ByVal owner As Control, ByVal location As Point)
        Me.Location = owner.PointToScreen(location)
        If Not Visible Then MyBase.Show()
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If popType = epopType.Text Then
            TextRenderer.DrawText(e.Graphics, popText, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End If
    End Sub

End Class
