''' <summary>
''' A form that lets the user tick fields of one table in a checkbox field tree. The caller sets
''' Table, and optionally ExtraFields and VisualStyleInfo, calls FillControl with the names already
''' checked, and shows the form. Afterwards it reads Cancel, then ShowFields or WhereFields, which
''' are both taken from the tree's current checked fields.
''' </summary>
Public Class STD_ShowMoreFieldsMultiTable
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            With value
                ' Only the first color scheme of the style manager is changed.
                VisualStyleManagerMain.ColorSchemes(0).VisualStyle = .VisualStyle
                VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = .OfficeColorScheme
                VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = .OfficeCustomColor

            End With
        End Set
    End Property
    Private m_Table As String
    ''' <summary>
    ''' Starts True, so closing the form any way other than OK reports a cancel.
    ''' </summary>
    Private m_Cancel As Boolean = True
    Private m_ExtraFields() As String = Nothing
    Public Property ExtraFields() As String()
        Get
            Return m_ExtraFields
        End Get
        Set(ByVal Value As String())
            m_ExtraFields = Value
        End Set
    End Property

    Public Property Table() As String

        Get
            Return m_Table
        End Get
        Set(ByVal value As String)
            m_Table = value
        End Set

    End Property
    Public Sub FillControl(ByVal CurrentCheckedVals() As String)

        FieldTreeShow.ft_ShowChecks = True
        ' Table must be set before this call. With an empty name the tree stays unfilled and
        ' CurrentCheckedVals is ignored.
        If m_Table.Length > 0 Then
            FieldTreeShow.ft_Object = m_Table
            If Not IsNothing(ExtraFields) Then
                FieldTreeShow.ExtraFields = ExtraFields
            End If
            FieldTreeShow.ft_SetCheckFields(CurrentCheckedVals)

        End If

    End Sub
    Public Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
        Set(ByVal value As Boolean)
            m_Cancel = value
        End Set
    End Property
    Public ReadOnly Property WhereFields() As WhereField()

        Get

            Return FieldTreeShow.ft_CheckedWhereFields

        End Get

    End Property
    Public ReadOnly Property ShowFields() As String()
        Get
            ' One slot per checked field. When none are checked, the upper bound is -1 and an
            ' empty array is returned.
            Dim ReturnVal(FieldTreeShow.ft_CheckedWhereFields.Length - 1) As String

            For i As Integer = 0 To FieldTreeShow.ft_CheckedWhereFields.Length - 1
                ReturnVal(i) = FieldTreeShow.ft_CheckedWhereFields(i).ProperCaseFullFieldName
                ' Falls back to the plain Field name when the proper-case full name is empty.
                If ReturnVal(i).Length = 0 Then
                    ReturnVal(i) = FieldTreeShow.ft_CheckedWhereFields(i).Field
                End If
            Next
            Return ReturnVal

        End Get

    End Property

    ''' <summary>
    ''' Default property, so form("Name") asks the tree whether that field is checked.
    ''' </summary>
    Public Default ReadOnly Property IsFieldChecked(ByVal fName As String) As Boolean
        Get
            Return FieldTreeShow(fName)
        End Get
    End Property
    Private Sub UiButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click

        m_Cancel = False
        Me.Close()

    End Sub
    Private Sub UiButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        m_Cancel = True
        Me.Close()
    End Sub
End Class
