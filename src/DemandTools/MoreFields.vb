' Lets the user tick extra fields of an object in a checkbox field tree and closes when the
' download button is pressed. The caller sets DownloadObject to point the tree at an object and
' rebuild it, sets or reads CheckFields, and after the form closes reads DownLoadButtonClicked to
' tell a download from any other close.
Imports Janus.Windows.GridEX

Public Class MoreFields

    Private m_DownloadObject As String = String.Empty
    ''' <summary>
    ''' Set True only by the download button; closing the form any other way leaves it False.
    ''' </summary>
    Public DownLoadButtonClicked As Boolean = False

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' Only the first color scheme is updated, with each setting converted to the matching
            ' Janus enum.
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor

        End Set
    End Property

    Public Property CheckFields() As String()
        Get
            ' Sized to the checked fields, so with nothing checked the bound is -1 and the array
            ' is empty.
            Dim fields As String() = New String(FieldTree1.ft_CheckedWhereFields.Length - 1) {}
            Dim field As WhereField
            Dim fieldIndex As Integer = 0
            For Each field In FieldTree1.ft_CheckedWhereFields
                fields(fieldIndex) = field.ProperCaseFullFieldName
                fieldIndex = fieldIndex + 1
            Next
            CheckFields = fields
        End Get
        Set(ByVal value As String())
            FieldTree1.ft_SetCheckFields(value)
        End Set
    End Property

    Public Property DownloadObject() As String
        Get
            DownloadObject = m_DownloadObject
        End Get
        Set(ByVal value As String)
            m_DownloadObject = value
            FieldTree1.ft_Object = m_DownloadObject
            ' Check boxes are turned on and the object is set before the rebuild.
            FieldTree1.ft_ShowChecks = True
            FieldTree1.ft_BuildFieldTreeView()
        End Set
    End Property

    Private Sub UiButtonDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonDownload.Click
        DownLoadButtonClicked = True
        Me.Close()
    End Sub


    Private Sub MoreFields_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'setup helpicon visibility
        util.setHelpIconVisibility(Me, StartupGlobals.DTGlobalPrims.ShowHelpIcons)
    End Sub
End Class
