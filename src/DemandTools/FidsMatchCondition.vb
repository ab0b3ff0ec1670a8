' A user control that edits one matching step of a multi-step ID lookup, with each instance hosted
' as the only control on a page of a Janus UITab. The step's condition rows live in the MatchCond
' child control's mapping data set. MatchingStep packs those rows together with the step name,
' number and object type, and its setter unpacks a step back into the controls. ErrorString checks
' the rows against the column list supplied through DataImportColumnList. The delete, move, clone
' and rename handlers change the tab collection and then call ReSetTabOrderNames, so numbers,
' captions and keys follow the new tab order.
Imports Janus.Windows.UI.Tab
Public Class FidsMatchCondition

    ''' <summary>
    ''' Only the first colour scheme of VisualStyleManagerMain receives the style, Office colour
    ''' scheme and custom colour.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public WriteOnly Property ShowRelationships() As Boolean
        Set(ByVal value As Boolean)
            Me.MatchCond.ShowRelationships = value
        End Set
    End Property

    Public ReadOnly Property ErrorString() As String
        Get
            Dim mydr As DataRow
            Dim iRow As Integer = 0
            With Me.MatchingStep
                If .MatchDataSet.Tables(0).Rows.Count = 0 Then
                    ErrorString = "Error on matching step: " & .StepName & " You must have at least one condition"
                Else
                    For Each mydr In .MatchDataSet.Tables(0).Rows
                        If DbVarAsString(mydr("MatchField")).Length = 0 Then ' not checked for valid entry
                            ErrorString = "Error on matching step: " & .StepName & " matching condition on line " & (iRow + 1).ToString & " is invalid, no 'Field to Match' selected" & vbCrLf
                            Exit Property
                        End If

                        If DbVarAsString(mydr("FromField")).Length = 0 Then ' not checked for valid entry
                            ErrorString = "Error on matching step: " & .StepName & " matching condition on line " & (iRow + 1).ToString & " is invalid, no 'Input Column' field selected" & vbCrLf
                            Exit Property
                        End If

                        If DbVarAsString(mydr("MappingType")).Length = 0 Then ' not checked for valid entry
                            ErrorString = "Error on matching step: " & .StepName & " matching condition on line " & (iRow + 1).ToString & " is invalid, no mapping type" & vbCrLf
                            Exit Property
                        End If
                        ' This check relies on DataImportColumnList having been set beforehand,
                        ' because it compares against that stored array.
                        If Not util.InListArray(mydr("FromField"), Me.m_DataImportColumnList) Then
                            ErrorString = "Error on matching step: " & .StepName & " matching condition on line " & (iRow + 1).ToString & " is invalid, '" & mydr("FromField") & "' field does not exist in the input data" & vbCrLf
                            Exit Property
                        End If
                        iRow += 1
                    Next
                    ' This line is reached only after every row passes all four checks.
                    ErrorString = String.Empty
                End If
            End With
        End Get
    End Property

    ''' <summary>
    ''' The getter builds a new step object on each read from the current control state, so changing
    ''' the returned object does not change the name or number shown.
    ''' </summary>
    Public Property MatchingStep() As DTdataStore.FidsMatchingStep
        Get
            Dim rval As New DTdataStore.FidsMatchingStep
            rval.MatchDataSet = Me.MatchCond.MappingDataSet
            rval.objectType = Me.m_CurrentObject
            rval.StepName = Me.MatchName
            rval.StepNumber = Me.MatchNumber
            Return rval
        End Get
        Set(ByVal Value As DTdataStore.FidsMatchingStep)
            ' m_CurrentObject is assigned directly rather than through CurrentObject, so
            ' MatchCond.SetupControl is not run by this setter.
            Me.m_CurrentObject = Value.objectType
            Me.MatchName = Value.StepName
            Me.MatchNumber = Value.StepNumber
            Me.MatchCond.MappingDataSet = Value.MatchDataSet
        End Set
    End Property
    Private m_MatchNumber As Integer = 0
    Public Property MatchNumber() As Integer
        Get
            Return m_MatchNumber
        End Get

        Set(ByVal Value As Integer)
            m_MatchNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' The name is kept in the edit box itself. Setting it raises TextChanged, which renames every
    ''' tab caption.
    ''' </summary>
    Public Property MatchName() As String
        Get
            Return Me.EditBoxName.Text
        End Get
        Set(ByVal Value As String)
            Me.EditBoxName.Text = Value
        End Set
    End Property
    Private m_DataImportColumnList() As String
    Public WriteOnly Property DataImportColumnList() As String()
        Set(ByVal Value As String())
            Me.m_DataImportColumnList = Value
        End Set
    End Property

    Private m_CurrentObject As String
    ''' <summary>
    ''' The setter loads metadata only when no table is held yet, then configures MatchCond and
    ''' calls SetupControl. Because the import column list is copied at this point,
    ''' DataImportColumnList should be set before CurrentObject.
    ''' </summary>
    Public Property CurrentObject() As String
        Get
            Return Me.m_CurrentObject

        End Get
        Set(ByVal Value As String)
            Me.m_CurrentObject = Value
            If IsNothing(Me.m_MetaDataTable) Then
                MetaDataTable = DTGlobalMetaData.MetaDataTable(Value)
            End If
            With MatchCond
                .FromFieldImportColumnList = m_DataImportColumnList
                .MatchBlankName = "MatchBlank"
                .SfdcObject = Value
                .SetupControl()
            End With
        End Set
    End Property
    Dim m_MetaDataTable As DataTable
    Public Property MetaDataTable() As DataTable
        Get
            Return Me.m_MetaDataTable
        End Get
        Set(ByVal Value As DataTable)
            Me.m_MetaDataTable = Value
        End Set
    End Property

    ''' <summary>
    ''' The handler refuses to remove the last remaining tab. Otherwise it removes its own hosting
    ''' page, renumbers the remaining pages and decrements the count kept by the current FindIDs_2
    ''' control.
    ''' </summary>
    Private Sub UiButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonDelete.Click
        Dim mytab As Janus.Windows.UI.Tab.UITabPage = CType(Me.Parent, Janus.Windows.UI.Tab.UITabPage)
        Dim myTabPages As Janus.Windows.UI.Tab.UITab = mytab.TabControl
        Dim FindTools As FindIDs_2 = CType(DTGlobalPrims.CurrentUserControl, FindIDs_2)

        If myTabPages.TabPages.Count = 1 Then
            MsgBox("You must have at least one matching condition")
            Exit Sub
        End If
        myTabPages.TabPages.RemoveAt(mytab.Index)
        ReSetTabOrderNames(myTabPages)
        FindTools.CurrentMatchTabCount -= 1
    End Sub

    ''' <summary>
    ''' Assumes the first control on every page is a FidsMatchCondition. Numbers are 1-based and
    ''' keys are 0-based, so the third page gets MatchNumber 3 and key "Match2". The grid is
    ''' refreshed after the number changes.
    ''' </summary>
    Private Sub ReSetTabOrderNames(ByRef TabObj As UITab)
        Dim idx As Integer = 0
        Dim MatchItem As FidsMatchCondition
        For idx = 0 To TabObj.TabPages.Count - 1
            MatchItem = CType(CType(TabObj.TabPages.Item(idx), UITabPage).Controls.Item(0), FidsMatchCondition)
            MatchItem.MatchNumber = idx + 1
            MatchItem.MatchCond.GridEXMapping.Refresh()
            TabObj.TabPages.Item(idx).Text = MatchItem.MatchName
            TabObj.TabPages.Item(idx).Key = "Match" & CStr(idx)
        Next idx
    End Sub

    Private Sub UiButtonMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonMoveUp.Click
        Dim mytab As Janus.Windows.UI.Tab.UITabPage = CType(Me.Parent, Janus.Windows.UI.Tab.UITabPage)
        Dim myTabPages As Janus.Windows.UI.Tab.UITab = mytab.TabControl
        ' Moving the first tab up gives NewLocation -1, so moveTab shows its message and the order
        ' is left unchanged.
        moveTab(myTabPages, CType(mytab.Index, Integer), -1)
        ReSetTabOrderNames(myTabPages)
        myTabPages.SelectedTab = mytab

    End Sub

    Private Sub UiButtonMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonMoveDown.Click
        Dim mytab As Janus.Windows.UI.Tab.UITabPage = CType(Me.Parent, Janus.Windows.UI.Tab.UITabPage)
        Dim myTabPages As Janus.Windows.UI.Tab.UITab = mytab.TabControl
        moveTab(myTabPages, CType(mytab.Index, Integer), 1)
        ReSetTabOrderNames(myTabPages)
        myTabPages.SelectedTab = mytab
    End Sub

    ''' <summary>
    ''' With 3 pages, moving index 2 by +1 gives 3, which is not less than the count, so only the
    ''' message appears. Otherwise the page is removed and then inserted at TabIndex + Amount, which
    ''' places it one slot away from where it started.
    ''' </summary>
    Public Sub moveTab(ByRef TabObj As UITab, ByVal TabIndex As Integer, Optional ByVal Amount As Integer = 1)
        Dim NewLocation As Integer = TabIndex + Amount
        If NewLocation < 0 Or NewLocation >= TabObj.TabPages.Count Then
            MsgBox("Invalid tab location")
        Else
            Dim mytab As UITabPage = TabObj.TabPages(TabIndex)
            TabObj.TabPages.RemoveAt(TabIndex)
            TabObj.TabPages.Insert(NewLocation, mytab)
        End If
    End Sub

    Private Sub EditBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditBoxName.TextChanged
        Dim mytab As Janus.Windows.UI.Tab.UITabPage = CType(Me.Parent, Janus.Windows.UI.Tab.UITabPage)
        ' Parent is Nothing until the control has been placed on a page, so renaming is skipped
        ' during that early setup.
        If Not IsNothing(mytab) Then
            Dim myTabPages As Janus.Windows.UI.Tab.UITab = mytab.TabControl
            ReSetTabOrderNames(myTabPages)
        End If
    End Sub

    Private Sub UiButtonClone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClone.Click
        ' Only a step that passes ErrorString can be cloned. The copy is added through AddGroup
        ' with the next step number, its name gets a "clone:" prefix, and the shared tab count is
        ' increased before all tabs are renumbered.
        If Not ErrorString.Length > 0 Then
            Dim myTabPages As Janus.Windows.UI.Tab.UITab = CType(Me.Parent, Janus.Windows.UI.Tab.UITabPage).TabControl
            Dim NewControl As FidsMatchCondition = hst_snMain.FindIDsNewMainControl.AddGroup(hst_snMain.FindIDsNewMainControl.CurrentMatchTabCount + 1, Me.MatchingStep.clone)
            NewControl.MatchName = "clone:" & NewControl.MatchName
            hst_snMain.FindIDsNewMainControl.CurrentMatchTabCount += 1
            ReSetTabOrderNames(myTabPages)
        Else
            MsgBox(Me.ErrorString, MsgBoxStyle.Information, "Unable to clone step")
            Exit Sub
        End If
    End Sub

    Private Sub MatchCond_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MatchCond.Load

    End Sub


End Class
