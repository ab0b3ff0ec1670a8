Namespace DTGlobals
''' <summary>
''' Holds form and adorner style choices as public fields; both colour fields default to SteelBlue
''' and the integer codes start at 5, 1, 0 and 1.
''' </summary>
Public Class VisualStyleInformation
    Public VisualStyle As Integer = 5
    Public OfficeColorScheme As Integer = 1
    Public OfficeCustomColor As Color = Drawing.Color.SteelBlue
    Public FormAdornerVisualStyle As Integer = 0
    Public FormAdornerVisualStyleOfficeColorScheme As Integer = 1
    Public FormAdornerVisualStyleOfficeColourSchemeCustomColour As Color = Drawing.Color.SteelBlue
End Class
End Namespace
