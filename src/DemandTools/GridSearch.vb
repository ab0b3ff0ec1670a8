' A user control for building one row filter for a grid. The host sets sfdcObject and then
' getFields, which lists the object's fields plus a PG_Score entry. Picking a field binds the
' match list to the JunkFilterScoring rows whose Type equals that field's rule type. Picking a
' match sets up the value selector. The host then reads Field, Value, SelectMatch, FieldType,
' UseAnd and SelectLimit, and the last four look up the selected ScoreId row. The three buttons
' only raise events, and the host does the filtering.
#Region " Imports "

Imports Microsoft.VisualBasic
Imports MSXML2
Imports System
Imports System.Text
Imports Salesforce
Imports filehelper
Imports System.Collections
Imports System.Runtime.Remoting
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

#End Region

Public Class GridSearch


    ''' <summary>
    ''' Object name passed to every field-metadata lookup and to the value selector, so it must be
    ''' set before fields are loaded or a match is chosen.
    ''' </summary>
    Private m_Object As String
    Private m_getFields As String()

    'Usercontrol events
    Public Event LimitRecords()
    Public Event ShowAllRecords()
    Public Event ShowChangedRows()

    ''' <summary>
    ''' Only the first color scheme of the style manager is updated.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal Value As DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = Value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = Value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = Value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Clears the match combo's items and text rather than its DataSource, and any exception is
    ''' swallowed.
    ''' </summary>
    Public Sub reset()

        Try
            Me.UicbField.Items.Clear()
            Me.UicbField.Text = ""
            Me.UiComboMatch.Items.Clear()
            Me.UiComboMatch.Text = ""
            Me.ValueSelectorSetValue.ClearValueControl()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' An empty list hides the label and keeps the old tooltip. For two conditions the label reads
    ''' "2 Conditions" and the tooltip starts with "Condition:" followed by each condition on its
    ''' own line.
    ''' </summary>
    Public WriteOnly Property SearchStack() As ArrayList
        Set(ByVal value As ArrayList)
            If value.Count = 0 Then
                Me.LabelStackSize.Visible = False
                Return
            Else
                Me.LabelStackSize.Visible = True
            End If
            Me.LabelStackSize.Text = value.Count & " Conditions"

            Dim msg As String = "Condition:"
            For i As Integer = 0 To value.Count - 1
                msg = msg & vbCrLf & value(i)
            Next
            Me.ToolTip1.SetToolTip(Me.LabelStackSize, msg)
        End Set
    End Property

    Public Property sfdcObject() As String
        Get
            Return Me.m_Object
        End Get
        Set(ByVal Value As String)
            Me.m_Object = Value
        End Set
    End Property

    ''' <summary>
    ''' PG_Score is appended after the real fields, so index 0 is the first real field, or PG_Score
    ''' when the array is empty. A null array fails inside the loop after the lists were cleared,
    ''' and the error is swallowed.
    ''' </summary>
    Public WriteOnly Property getFields() As String()
        Set(ByVal value As String())
            Try
                Me.m_getFields = value
                Me.UicbField.Items.Clear()
                Me.UiComboMatch.DataSource = Nothing
                Me.ValueSelectorSetValue.ClearValueControl()

                For Each tmpStr As String In Me.m_getFields
                    Me.UicbField.Items.Add(tmpStr)
                Next

                Me.UicbField.Items.Add("PG_Score")
                Me.UicbField.SelectedIndex = 0

            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Differs from reset: it detaches the match list's DataSource and leaves the combo texts as
    ''' they are.
    ''' </summary>
    Public Sub Clear()
        Me.ValueSelectorSetValue.ClearValueControl()
        Me.UiComboMatch.DataSource = Nothing
        Me.UicbField.Items.Clear()
    End Sub

    ReadOnly Property Field() As String
        Get
            Return Me.UicbField.Text
        End Get
    End Property

    ''' <summary>
    ''' Like UseAnd, FieldType and SelectMatch, this needs a selected match. With no selection,
    ''' SelectedValue or drTmp(0) throws, because nothing catches the error here.
    ''' </summary>
    ReadOnly Property SelectLimit() As String
        Get
            Dim drTmp() As DataRow = StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("JunkFilterScoring").Select("ScoreId = '" & Me.UiComboMatch.SelectedValue.ToString & "'")
            Return drTmp(0)("SelectLimit")
        End Get
    End Property

    ''' <summary>
    ''' A disabled selector, as set for "populated" matches, yields an empty string. Otherwise
    ''' values are joined with "|", quotes are escaped, and then pattern characters are bracketed.
    ''' Any failure returns the literal text "Error".
    ''' </summary>
    ReadOnly Property Value() As String
        Get
            Try
                If Not Me.ValueSelectorSetValue.Enabled Then
                    Return ""
                Else
                    Dim tmpStr As String = Me.ValueSelectorSetValue("|")
                    tmpStr = util.escapeSingleQuotes(tmpStr, False)
                    tmpStr = cleanSquareBrackets(tmpStr)
                    Return tmpStr
                End If
            Catch ex As Exception
                Return "Error"
            End Try
        End Get

    End Property

    ''' <summary>
    ''' Wraps each of [, ], % and * in brackets, the form DataColumn LIKE expressions use for
    ''' literal characters. For example "50%" becomes "50[%]" and "a]b" becomes "a[]]b".
    ''' </summary>
    Private Function cleanSquareBrackets(ByVal inStr As String) As String

        Dim build As New System.Text.StringBuilder
        For Each tempChar As Char In inStr
            Select Case tempChar
                Case "[", "]", "%", "*"
                    build.Append("[")
                    build.Append(tempChar)
                    build.Append("]")
                Case Else
                    build.Append(tempChar)
            End Select
        Next
        Return build.ToString
    End Function

    ReadOnly Property UseAnd() As Boolean
        Get
            Dim drTmp() As DataRow = StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("JunkFilterScoring").Select("ScoreId = '" & Me.UiComboMatch.SelectedValue.ToString & "'")
            Return drTmp(0)("UseAnd")
        End Get
    End Property

    ReadOnly Property FieldType() As String
        Get
            Dim drTmp() As DataRow = StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("JunkFilterScoring").Select("ScoreId = '" & Me.UiComboMatch.SelectedValue.ToString & "'")
            Return drTmp(0)("Type")
        End Get
    End Property

    ReadOnly Property SelectMatch() As String
        Get
            Dim drTmp() As DataRow = StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("JunkFilterScoring").Select("ScoreId = '" & Me.UiComboMatch.SelectedValue.ToString & "'")
            Return drTmp(0)("Match")
        End Get
    End Property

    ''' <summary>
    ''' Rebinding the match list also clears the value selector, so a value typed for the old field
    ''' never carries over to the new one.
    ''' </summary>
    Private Sub UicbField_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UicbField.SelectedIndexChanged
        Dim typeTmp As String = Me.RuleTypeFromField(Me.UicbField.Text)
        Me.UiComboMatch.Text = ""
        Dim dv As New DataView(StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("JunkFilterScoring"))
        ' Rows without a SelectLimit are left out. For example a currency field maps to "Numeric",
        ' giving the filter "Type = 'Numeric' AND SelectLimit <> ''".
        dv.RowFilter = "Type = '" & typeTmp & "' AND SelectLimit <> ''"
        dv.Sort = "ScoreID"
        Me.ValueSelectorSetValue.ClearValueControl()
        Me.UiComboMatch.DisplayMember = "Match"
        Me.UiComboMatch.ValueMember = "ScoreID"
        Me.UiComboMatch.DataSource = dv

    End Sub


    ''' <summary>
    ''' The selector is first reset to an enabled, empty, multi-select state, and then one of three
    ''' cases is chosen. PG_Score gets a plain number control. A match whose text contains
    ''' "populated" takes no value. Any other field gets its control from metadata.
    ''' </summary>
    Private Sub UiComboMatch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiComboMatch.SelectedIndexChanged

        Try
            Dim showBlank As Boolean = True
            'reset
            Me.ValueSelectorSetValue.Enabled = True
            Me.ValueSelectorSetValue.ValueText.Text = ""
            Me.ValueSelectorSetValue.ValuePicklist.Nodes.Clear()
            Me.ValueSelectorSetValue.ValueNumber.Text = ""
            Me.ValueSelectorSetValue.vs_Object = Me.m_Object
            Me.ValueSelectorSetValue.vs_LimitMultiSelect = True
            Me.ValueSelectorSetValue.vs_ShowInactive = False

            If Me.UicbField.Text.ToLower.Equals("pg_score") Then
                Me.ValueSelectorSetValue.SetValueControl("Number", False, Nothing)
            ElseIf Me.UiComboMatch.Text.ToLower.Contains("populated") Then
                Me.ValueSelectorSetValue.Enabled = False
            Else
                ' The field text is split on dots so that a path through related objects can be
                ' resolved by the metadata lookup.
                Dim drTmp As DataRow = sfUtility.getFieldMetaDataRow(Me.m_Object, Me.UicbField.Text.Split(New Char() {"."c}))
                Dim fldProps As New WhereField
                fldProps.Field = drTmp("field")
                fldProps.Label = drTmp("label")
                fldProps.FieldType = drTmp("type")
                fldProps.DisplayValue = drTmp("displayValue")
                fldProps.DisplayType = drTmp("displayType")
                fldProps.ParentObject = util.DbVarAsString(drTmp("reference"))
                ' These four reference targets get RefTo set to "PowerGrid", and other targets
                ' leave RefTo unset. UserRole is in this list but not in RefObjectsSupported.
                Select Case fldProps.ParentObject.ToLower
                    Case "user", "recordtype", "userrole", "group"
                        fldProps.RefTo = "PowerGrid"
                    Case Else
                End Select
                fldProps.ParentRelationship = ""
                fldProps.Relationship = util.DbVarAsString(drTmp("relationship"))
                fldProps.reference = util.DbVarAsString(drTmp("reference"))
                fldProps.SoapType = drTmp("soapType")
                fldProps.Key = Me.UicbField.Text
                ' Boolean fields get no blank choice in their value control.
                If util.DbVarAsString(drTmp("displayType")).ToLower.Equals("boolean") Then showBlank = False
                Me.ValueSelectorSetValue.SetValueControl(Me.ValueSelectorTypeFromField(fldProps.Key), showBlank, fldProps)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Chooses the control kind, which differs from RuleTypeFromField: boolean maps to "picklist"
    ''' here and numbers map to "Number" instead of "Numeric". References to User, RecordType or
    ''' Group become picklists. Any lookup failure falls back to "Text".
    ''' </summary>
    Private Function ValueSelectorTypeFromField(ByVal fName As String) As String
        Try
            Dim displayType As String = sfUtility.getFieldMetaDataRow(Me.m_Object, fName.Split(New Char() {"."c}))("displayType")
            Dim fldReference As String = util.DbVarAsString(sfUtility.getFieldMetaDataRow(Me.m_Object, fName.Split(New Char() {"."c}))("reference"))
            Select Case displayType.ToLower
                Case "multipicklist", "picklist", "boolean" : Return "picklist"
                Case "int", "double", "currency", "percent" : Return "Number"
                Case "date" : Return "Date"
                Case "datetime" : Return "DateTime"
                Case "reference"
                    If util.InListArray(fldReference, Me.RefObjectsSupported, False) Then
                        Return "picklist"
                    Else
                        Return "Text"
                    End If
                Case Else : Return "Text"
            End Select
        Catch ex As Exception
            Return "Text"
        End Try
    End Function

    ''' <summary>
    ''' The result must match the Type column of JunkFilterScoring, because
    ''' UicbField_SelectedIndexChanged filters on it. PG_Score skips the metadata lookup because it
    ''' is not a real field.
    ''' </summary>
    Private Function RuleTypeFromField(ByVal fName As String) As String
        Try
            If fName.ToLower.Equals("pg_score") Then Return "Numeric"
            Dim displayType As String = sfUtility.getFieldMetaDataRow(Me.m_Object, fName.Split(New Char() {"."c}))("displayType")
            Dim fldReference As String = util.DbVarAsString(sfUtility.getFieldMetaDataRow(Me.m_Object, fName.Split(New Char() {"."c}))("reference"))
            Select Case displayType.ToLower
                Case "multipicklist", "picklist" : Return "picklist"
                Case "boolean" : Return "boolean"
                Case "int", "double", "currency", "percent" : Return "Numeric"
                Case "date" : Return "Date"
                Case "datetime" : Return "DateTime"
                Case "reference" : If util.InListArray(fldReference, Me.RefObjectsSupported, False) Then Return "picklist" Else Return "Text"
                Case Else : Return "Text"
            End Select
        Catch ex As Exception
            Return "Text"
        End Try
    End Function

    Private Sub UiButtonShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonShow.Click
        RaiseEvent LimitRecords()
    End Sub

    Private Sub UiButtonReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonReset.Click
        RaiseEvent ShowAllRecords()
    End Sub

    Private Sub UiButtonShowChangedRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonShowChangedRows.Click
        RaiseEvent ShowChangedRows()
    End Sub

    ''' <summary>
    ''' Only becoming enabled refreshes the picklist layout, and disabling the control does nothing.
    ''' </summary>
    Private Sub GridSearch_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        If Not Me.Enabled Then Return
        Me.ValueSelectorSetValue.ValuePicklist.UpdateLayout()
    End Sub

    Public FieldsUsedInLimit As New Collections.ArrayList

    ''' <summary>
    ''' Reference targets whose values are offered as picklists in both type-mapping functions.
    ''' </summary>
    Private RefObjectsSupported() As String = {"User", "RecordType", "Group"}

End Class
