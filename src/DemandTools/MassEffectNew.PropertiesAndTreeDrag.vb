' Backs a user control that configures and runs a bulk data operation against Salesforce objects:
' its properties expose the chosen operation, the record range and display settings. An unattended
' run is a chain. RunBatch loads the data file, the DataLoaded handler then loads the batch
' scenario, and the ScenarioLoaded handler starts processing through either the bulk CSV path or
' the WSDL path. The destination tree fills its fields lazily on expand, jumps between nodes by
' typed letter, and both trees support move drags.
Option Strict On

Imports salesforce.Sforce
Imports salesforce.Soap
Imports salesforce.Enterprise
Imports salesforce.Metadata
Imports System.Xml.XPath
Imports System.Xml.XmlTextReader
Imports System.ComponentModel
Imports Janus.Windows.GridEX

Partial Public Class MassEffectNew
    Inherits System.Windows.Forms.UserControl

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' Only the first color scheme of the style manager is changed, and the property is
            ' write-only, so the applied style cannot be read back here.
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public ReadOnly Property FileSizeData As DTGlobals.FileSizeLimitDictionary
        Get
            ' Created lazily on the first read, so this property never returns Nothing.
            If IsNothing(_FileSizeData) Then
                _FileSizeData = New DTGlobals.FileSizeLimitDictionary
            End If
            Return _FileSizeData
        End Get
    End Property

    Public Property CurrentScenarioFile() As String
        Get
            ' Return the value of the member variable.
            Return _mCurrentScenarioFile
        End Get

        Set(ByVal value As String)
            ' Set the value of the member variable.
            _mCurrentScenarioFile = value

        End Set
    End Property

    Public WriteOnly Property ShowHelpIcons() As Boolean
        Set(ByVal value As Boolean)
            ' Visibility is set first and then the icons are repositioned, so newly shown icons
            ' land next to their group headers.
            util.setHelpIconVisibility(Me, value)
            Me.AlignHelpIcons()
        End Set
    End Property

    Public Sub AlignHelpIcons()
        Dim iconLoc As New Point
        ' Icons are positioned only when the global help-icon flag is on, whatever value was
        ' passed to ShowHelpIcons.
        If DTGlobalPrims.ShowHelpIcons Then
            ' Each icon is placed 58 pixels left of its header's right edge and 1 pixel below its
            ' top. For example, a header with Right 300 and Top 10 puts the icon at (242, 11).
            Dim x As Integer = -58
            Dim y As Integer = 1
            Me.ExplorerBar1.Refresh()

            ' Groups 0 to 3 each get one icon, so the bar must have at least four groups or the
            ' indexing fails.
            iconLoc.X = ExplorerBar1.Groups.Item(0).HeaderBounds.Right
            iconLoc.Y = ExplorerBar1.Groups.Item(0).HeaderBounds.Top
            iconLoc.Offset(x, y)
            HelpIcon2.Location = iconLoc
            ' BringToFront keeps the icon drawn above the explorer bar that it overlaps.
            HelpIcon2.BringToFront()

            iconLoc.X = ExplorerBar1.Groups.Item(1).HeaderBounds.Right
            iconLoc.Y = ExplorerBar1.Groups.Item(1).HeaderBounds.Top
            iconLoc.Offset(x, y)
            HelpIcon7.Location = iconLoc
            HelpIcon7.BringToFront()

            iconLoc.X = ExplorerBar1.Groups.Item(2).HeaderBounds.Right
            iconLoc.Y = ExplorerBar1.Groups.Item(2).HeaderBounds.Top
            iconLoc.Offset(x, y)
            HelpIcon9.Location = iconLoc
            HelpIcon9.BringToFront()

            iconLoc.X = ExplorerBar1.Groups.Item(3).HeaderBounds.Right
            iconLoc.Y = ExplorerBar1.Groups.Item(3).HeaderBounds.Top
            iconLoc.Offset(x, y)
            HelpIcon10.Location = iconLoc
            HelpIcon10.BringToFront()

        End If
    End Sub

    Public Property DataLoadSize() As Integer
        Get
            Return _dataLoadSize

        End Get
        Set(ByVal value As Integer)
            ' Negative sizes are ignored. Otherwise both spinners are capped at the size and the
            ' range resets to the whole load, so a value of 500 gives start 1 and end 500.
            If value >= 0 Then
                Me.IntegerUpDownStart.Maximum = value
                Me.IntegerUpDownEnd.Maximum = value
                Me.IntegerUpDownStart.Value = 1
                Me.IntegerUpDownEnd.Value = value
                _dataLoadSize = value
            End If
        End Set
    End Property

    Public ReadOnly Property ProcessType() As MassEffectProcessType
        Get
            ' When no radio button is checked, PT keeps the enum's default value.
            Dim PT As MassEffectProcessType
            If Me.UiRadioButtonUpdate.Checked Then
                PT = MassEffectProcessType.Update
            ElseIf Me.UiRadioButtonInsert.Checked Then
                PT = MassEffectProcessType.Insert
            ElseIf Me.UiRadioButtonDelete.Checked Then
                PT = MassEffectProcessType.Delete
            ElseIf Me.UiRadioButtonUnDelete.Checked Then
                PT = MassEffectProcessType.Undelete
            ElseIf Me.UiRadioButtonUpsert.Checked Then
                PT = MassEffectProcessType.Upsert
            ElseIf Me.UiRadioButtonExport.Checked Then
                PT = MassEffectProcessType.Export
            End If
            Return PT
        End Get
    End Property

    Public Property BatchMode() As Boolean
        Get
            Return _batchMode
        End Get
        Set(ByVal value As Boolean)
            _batchMode = value
        End Set
    End Property

    Public Property BatchScenario() As String
        Get
            Return _batchScenario
        End Get
        Set(ByVal value As String)
            _batchScenario = value
        End Set
    End Property

    Public Sub RunBatch(ByVal fName As String, ByVal tName As String)
        ' DontLoadData is cleared so the import really loads rows. On success the run continues
        ' through the DataLoaded handler, and on failure the error is logged, flushed and the
        ' application ends.
        Me.__DataImport1.DontLoadData = False
        Dim success As Boolean = Me.__DataImport1.loadBatchData(fName, tName)
        If Not success Then
            DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect Batch Failed", "", __DataImport1.LoadErrorMsg)
            DTGlobalLogFile.ForceWriteLog()
            util.EndDemandTools(False)
        End If
    End Sub

    Private Sub MassEffectDataLoaded() Handles Me.DataLoaded
        ' The scenario is loaded only in batch mode. Loading it continues the chain through the
        ' ScenarioLoaded handler.
        If _batchMode Then
            DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect Data Loaded", "", "Datasource Loaded: " & Me.__DataImport1.DataFileName & " with table: " & _massUpdateTable)
            DTGlobalLogFile.ForceWriteLog()
            LoadScenario(_batchScenario)
        End If
    End Sub

    Private Sub MassEffectScenarioLoaded() Handles Me.ScenarioLoaded
        ' Processing starts only in batch mode and when the command line did not ask for
        ' load-only. The run button is hidden and Stop is shown, and the bulk checkbox picks CSV
        ' creation or the WSDL path.
        If _batchMode = True And DTGlobalPrims.commandLineParse.LoadOnly = False Then
            DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect Starting Batch Mode", "", "Starting batch mode using scenario: " & _batchScenario)
            DTGlobalLogFile.ForceWriteLog()
            bMassUpdate.Visible = False
            bStop.Visible = True
            If Me.UiCheckBoxUseBulk.Checked Then
                Me.BulkCreateCsvFile()
            Else
                MassEffectProcessWSDL()
            End If
        End If
    End Sub


    Private Sub TvDestination_BeforeExpand(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectCancelEventArgs) Handles TvDestination.BeforeExpand
        Dim tn As LidorSystems.IntegralUI.Lists.TreeNode = CType(e.Object, LidorSystems.IntegralUI.Lists.TreeNode)
        ' Only root-level nodes are expanded lazily. Metadata errors are shown in a message box
        ' instead of being propagated.
        If tn.Level.Equals(0) Then
            Try
                ExpandNodeCheck(tn)
            Catch ex As Exception
                MsgBox("Could not access metadata:" & ex.Message)
            End Try
        End If
    End Sub

    Private Sub ExpandNodeCheck(ByRef nodePicked As LidorSystems.IntegralUI.Lists.TreeNode)
        Dim hasRdataSourceObject As Boolean = True
        ' A node whose only child's path ends with "holder" (case-insensitive) is treated as not
        ' yet filled. Its fields are fetched using the metadata entry keyed by the node's text.
        If nodePicked.GetNodeCount(False) = 1 AndAlso nodePicked.Nodes(0).FullPath.ToLower.EndsWith("holder") Then
            ' Updates are suspended while the children are added, so the tree redraws once.
            TvDestination.SuspendUpdate()
            getSubFieldData(nodePicked, Me.ProcessType, DTGlobalMetaData(nodePicked.Text), hasRdataSourceObject)
            ' For upsert, if the flag comes back False after the fetch, the node's children are
            ' removed.
            If Me.ProcessType.Equals(MassEffectProcessType.Upsert) AndAlso Not hasRdataSourceObject Then
                nodePicked.Nodes.Clear()
            End If

            TvDestination.ResumeUpdate()
        End If
    End Sub


    Private Sub TvDestination_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TvDestination.KeyPress
        ' Only top-level nodes are searched, and the first whose text starts with the typed
        ' character, ignoring case, is selected and scrolled into view.
        For Each n As LidorSystems.IntegralUI.Lists.TreeNode In Me.TvDestination.Nodes
            If n.Text.ToLower.StartsWith(Char.ToLower(e.KeyChar)) Then
                Me.TvDestination.SelectedNode = n
                Me.TvDestination.SelectedNode.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    Public Sub TreeViewItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TvSource.ItemDrag, TvDestination.ItemDrag
        ' Both trees start a drag with the dragged item as the data and Move as the only allowed
        ' effect.
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub
    Public Sub TreeViewDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TvSource.DragEnter, TvDestination.DragEnter
        ' Any drag entering either tree is accepted as a move, whatever data it carries.
        e.Effect = DragDropEffects.Move

    End Sub


End Class
