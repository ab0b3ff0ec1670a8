Partial Public Class Options
    Inherits System.Windows.Forms.Form

    Public IsLoaded As Boolean = False
    Private OriginalPaths As String = ""
    Private originalScenarioPath As String = ""
    ''' <summary>
    ''' Copies the style, Office color scheme and custom color onto the first color scheme of
    ''' VisualStyleManagerMain; CType converts each enum by its numeric value, so both enum sets
    ''' must keep matching values.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes.Item(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            VisualStyleManagerMain.ColorSchemes.Item(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            VisualStyleManagerMain.ColorSchemes.Item(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, not during
        ' finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in every case so the form still frees its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

End Class
