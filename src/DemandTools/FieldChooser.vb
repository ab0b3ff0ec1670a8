' Runs a dialog in which the user picks one field of an object from the FieldTreeSelect tree
' control. Callers set options through the properties and then call StartUp, which copies them
' into the tree and builds it. Clicking a node copies the tree's current field into the Selected*
' values. Cancel clears SelectedField and sets EscapeCancel. In minimum UI mode the button panel
' and border are hidden, and a node click or an Escape in the tree closes the form at once.
Imports System.ComponentModel

Public Class FieldChooser
    Private m_SelectedField As String = ""
    Private m_SelectedType As Integer = 0
    Private m_SelectedDisplayType As String = ""
    Private m_SelectedReference As String = ""
    Private m_ObjectType As String
    ''' <summary>
    ''' Nullable so that the form keeps its default position unless NewLocation was set; the value
    ''' is applied in the Load handler.
    ''' </summary>
    Private m_location As Point?
    Private m_minimumUI As Boolean = False
    ''' <summary>
    ''' Built by TopLevelField and handed to the tree as TopExtraField in StartUp; it stays Nothing
    ''' unless a non-empty name was given.
    ''' </summary>
    Private TopWhereField As WhereField = Nothing
    Private m_UseSpecialFields As Boolean = False
    ''' <summary>
    ''' Set to True by Cancel or by Escape in the tree, and reset to False on every Load so a reused
    ''' form does not carry over an earlier cancel.
    ''' </summary>
    Private m_EscapeCancel As Boolean = False
    Private m_ShowRelationships As Boolean = True
    Private m_Filterable As Boolean = False
    Private m_Createable As Boolean = False
    Private m_Updateable As Boolean = False
    Private m_Nullable As Boolean = False
    Private m_DefaultField As String = String.Empty
    ''' <summary>
    ''' Passed to the tree in StartUp even when it is Nothing, whereas m_HideFields is only passed
    ''' when it has been set.
    ''' </summary>
    Private m_LimitSoapTypes() As Integer = Nothing
    Private m_HideFields() As String = Nothing
    Private m_ShowChecks As Boolean = False
    Public ShowEncryptedFields As Boolean = True
    ''' <summary>
    ''' Only the first colour scheme of the style manager is changed.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    Public WriteOnly Property ShowCheckAll As Boolean
        Set(ByVal value As Boolean)
            Me.UiButtonCheckAll.Visible = value
        End Set
    End Property
    Public Sub ResetTreeLimit()
        Me.FieldTreeSelect.LimitString = ""
    End Sub
    ''' <summary>
    ''' The Object value is stored in a String array field, so it must be a string array or Nothing,
    ''' or the implicit conversion fails at run time.
    ''' </summary>
    Public WriteOnly Property HideFields() As Object
        Set(ByVal value As Object)
            m_HideFields = value
        End Set
    End Property
    Public WriteOnly Property DefaultField() As String
        Set(ByVal value As String)
            m_DefaultField = value
        End Set
    End Property
    Public WriteOnly Property LimitSoapTypes As Integer()
        Set(value As Integer())
            m_LimitSoapTypes = value
        End Set
    End Property
    Public Property ShowChecks As Boolean
        Get
            Return m_ShowChecks
        End Get
        Set(ByVal value As Boolean)
            m_ShowChecks = value
        End Set
    End Property
    Public Property ShowRelationships As Boolean
        Get
            Return m_ShowRelationships
        End Get
        Set(ByVal value As Boolean)
            m_ShowRelationships = value
        End Set
    End Property
    Public Property ft_Createable As Boolean
        Get
            Return m_Createable
        End Get
        Set(ByVal value As Boolean)
            m_Createable = value
        End Set
    End Property
    Public Property ft_Updateable As Boolean
        Get
            Return m_Updateable
        End Get
        Set(ByVal value As Boolean)
            m_Updateable = value
        End Set
    End Property
    Public Property ft_Filterable As Boolean
        Get
            Return m_Filterable
        End Get
        Set(ByVal value As Boolean)
            m_Filterable = value
        End Set
    End Property
    Public Property ft_Nullable As Boolean
        Get
            Return m_Nullable
        End Get
        Set(ByVal value As Boolean)
            m_Nullable = value
        End Set
    End Property
    Public WriteOnly Property TopLevelField As String
        Set(ByVal value As String)
            ' An empty string leaves any TopWhereField from an earlier call in place. For a value
            ' such as "Name", both Field and Key become "Name".
            If value.Length > 0 Then
                TopWhereField = New WhereField
                TopWhereField.Field = value
                TopWhereField.Key = value
            End If
        End Set
    End Property
    Public ReadOnly Property SelectedField As String
        Get
            Return m_SelectedField
        End Get
    End Property
    Public ReadOnly Property SelectedType As Integer
        Get
            Return m_SelectedType
        End Get
    End Property
    Public ReadOnly Property SelectedDisplayType As String
        Get
            Return m_SelectedDisplayType
        End Get
    End Property
    Public ReadOnly Property SelectedReference As String
        Get
            Return m_SelectedReference
        End Get
    End Property
    Public WriteOnly Property ObjectType As String
        Set(ByVal value As String)
            m_ObjectType = value
        End Set
    End Property
    ''' <summary>
    ''' All options must be set before this call, because they are copied only here. The flags go
    ''' first, then the optional extra field and hidden fields, then the tree is built, and only
    ''' then is the default field selected, once the nodes exist.
    ''' </summary>
    Public Sub StartUp()

        Me.FieldTreeSelect.ft_Object = m_ObjectType
        Me.FieldTreeSelect.ft_ShowChecks = m_ShowChecks
        Me.FieldTreeSelect.ft_UserSpecialFields = m_UseSpecialFields
        Me.FieldTreeSelect.ShowRelationships = m_ShowRelationships
        Me.FieldTreeSelect.ft_Createable = m_Createable
        Me.FieldTreeSelect.ft_Updateable = m_Updateable
        Me.FieldTreeSelect.ft_Nullable = m_Nullable
        Me.FieldTreeSelect.LimitSoapTypes = m_LimitSoapTypes
        Me.FieldTreeSelect.ShowEncryptedFields = ShowEncryptedFields

        Me.FieldTreeSelect.ft_Filterable = m_Filterable

        If Not IsNothing(TopWhereField) Then Me.FieldTreeSelect.TopExtraField = TopWhereField
        If Not IsNothing(m_HideFields) Then Me.FieldTreeSelect.HideFields = m_HideFields
        Me.FieldTreeSelect.ft_BuildFieldTreeView()

        If m_DefaultField.Length > 0 Then Me.FieldTreeSelect.ft_SelectField(m_DefaultField)

    End Sub
    Public WriteOnly Property NewLocation As Point
        Set(ByVal value As Point)
            m_location = value
        End Set
    End Property
    Public Property MinimumUI As Boolean
        Get
            Return m_minimumUI
        End Get
        Set(ByVal value As Boolean)
            m_minimumUI = value
            ' The panel and border change as soon as the property is set, not only at StartUp.
            If m_minimumUI = True Then
                Me.ButtonPanel.Visible = False
                Me.FormBorderStyle = FormBorderStyle.None
            Else
                Me.ButtonPanel.Visible = True
                Me.FormBorderStyle = FormBorderStyle.FixedDialog
            End If
        End Set
    End Property
    Public Property UseSpecialFields As Boolean
        Get
            Return m_UseSpecialFields
        End Get
        Set(ByVal value As Boolean)
            m_UseSpecialFields = value
        End Set
    End Property
    ''' <summary>
    ''' Forwards the key to the tree together with two True flags.
    ''' </summary>
    Public Sub SetCurrentNodeByKey(fieldKey As String)
        Me.FieldTreeSelect.SetandExpandNodes(fieldKey, True, True)
    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        m_EscapeCancel = True
        ' Only SelectedField is cleared. SelectedType, SelectedDisplayType and SelectedReference
        ' keep the values from the last node click, so callers should test SelectedField for an
        ' empty string.
        m_SelectedField = ""
        Me.Close()
    End Sub
    ''' <summary>
    ''' The form closes without touching any state; the result is whatever the last node click
    ''' stored.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonUseField.Click
        Me.Close()
    End Sub
    Private Sub UiButtonCheckAll_Click(sender As Object, e As EventArgs) Handles UiButtonCheckAll.Click
        Me.FieldTreeSelect.ft_CheckAllFirstLevel()
    End Sub
    Private Sub FieldTreeSelect_EscapeHit() Handles FieldTreeSelect.EscapeHit
        ' Unlike Cancel, SelectedField is not cleared here. Outside minimum UI the dialog stays
        ' open and only the flag records the Escape.
        Me.EscapeCancel = True
        If Me.MinimumUI Then
            Me.Close()
        End If
    End Sub
    Private Sub FieldTreeSelect_NodeMouseClick() Handles FieldTreeSelect.NodeMouseClick
        ' Each click reads the tree's current WhereField, so later clicks overwrite all four
        ' values together.
        Me.m_SelectedField = Me.FieldTreeSelect.ft_WhereField.Key
        Me.m_SelectedType = Me.FieldTreeSelect.ft_WhereField.SoapType
        Me.m_SelectedDisplayType = Me.FieldTreeSelect.ft_WhereField.DisplayType
        Me.m_SelectedReference = Me.FieldTreeSelect.ft_WhereField.ParentObject
        ' In minimum UI there is no Use Field button, so a single click both selects the field and
        ' closes the form.
        If Me.m_minimumUI Then
            Me.Close()
        End If
    End Sub
    Private Sub FieldChoser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If m_location.HasValue Then Me.Location = m_location.Value
        Me.m_EscapeCancel = False
    End Sub
    Public Property EscapeCancel As Boolean
        Get
            Return Me.m_EscapeCancel
        End Get
        Set(value As Boolean)
            Me.m_EscapeCancel = value
        End Set
    End Property
End Class
