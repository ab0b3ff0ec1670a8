' Loads the chosen input source into the MassEffect screen, builds the source column tree from it,
' auto-maps those columns onto destination fields, and writes the current settings and mapping to
' a scenario file. Events from __DataImport1 drive the loading: selecting a worksheet lists the
' column names without loading rows, and a full load in batch mode copies the data set into
' _massUpdateDataSet. Batch runs report problems to the global log and then end the program or
' raise MassEffectComplete, where interactive runs show a message box. AutoMap and ClearMapping
' use each destination field's image index to show whether it is mapped, and SaveScenario reads
' that same state back.
Imports LidorSystems.IntegralUI.Lists
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Reflection
Imports CRMfusionDataLoader
Imports LidorSystems.IntegralUI
Imports Janus.Windows.GridEX

Partial Public Class MassEffectNew
    Inherits System.Windows.Forms.UserControl

#Region "Variables"

#End Region

#Region "File Loaders"


    ''' <summary>
    ''' Returns False on a load error and leaves the importer's data in place; otherwise it keeps a
    ''' copy of the cleaned data set and then empties the importer.
    ''' </summary>
    Private Function LoadLocalData() As Boolean
        With __DataImport1
            .ForceLoadData()
            If .LoadError Then
                Return False
            Else
                .RemoveBadChars()
                ' The copy is taken before ClearData, so _massUpdateDataSet still holds the rows
                ' after the importer releases its own.
                _massUpdateDataSet = .DataImportDataSet.Copy
                .ClearData()
                Return True
            End If
        End With
    End Function

    'same processing when we open an external data set as when we load a schedule task
    Private Sub DataImport1NewFileLoaded() Handles __DataImport1.NewFileLoaded

        'user has changed the data source, clear all the nodes
        TvSource.Nodes.Clear()
        ' Passing True resets the scenario but keeps the selected operation.
        ClearScenario(True)

    End Sub

    ''' <summary>
    ''' Runs when a worksheet is picked but its rows are not loaded, so only column names from
    ''' dataColumnsNoLoad fill the source tree.
    ''' </summary>
    Private Sub DataImport1WorkSheetSelectedNoDataLoad() Handles __DataImport1.WorkSheetSelectedNoDataLoad

        _massUpdateDataFile = __DataImport1.DataFileNameFull
        _massUpdateTable = __DataImport1.DataImportTable

        ' Any earlier scenario is cleared because its mapping may not fit the new column set.
        ClearScenario(True)
        If __DataImport1.TableRowCount <= 0 Then

            ' Interactive runs only warn and stop here; batch runs go on to log the empty file and
            ' then finish.
            If Not _batchMode Then
                'MassEffect stopped due to data load error
                MsgBox("File has no data", MsgBoxStyle.Exclamation, "Data missing from input file")
                Exit Sub
            End If

            DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "No Data in input file", _currentObject, "Data input file had 0 rows")
            DTGlobalLogFile.ForceWriteLog()
            ' EndOnBatchDone decides whether the whole program closes or only this run reports
            ' completion through MassEffectComplete.
            If SchedData.EndOnBatchDone Then
                EndDemandTools(False)
                Exit Sub
            Else
                RaiseEvent MassEffectComplete()
                Exit Sub
            End If


        End If

        'this could also be bad at this point
        If __DataImport1.LoadWarning = True Then

            ' A duplicate field warning does not stop the load; it is shown when interactive and
            ' always logged.
            If Not _batchMode Then
                MsgBox(__DataImport1.LoadWarningMsg, MsgBoxStyle.Exclamation, "Duplicate field names found in input data")
            End If
            DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "Duplicate field warning", _currentObject, __DataImport1.LoadWarningMsg)
            DTGlobalLogFile.ForceWriteLog()
        End If

        ' DataLoadSize is the full row count, which SaveScenario compares against the end row.
        DataLoadSize = __DataImport1.TableRowCount

        ' Database and DSN sources, with or without a leading dot, have no row range picker; any
        ' other extension enables start and end rows.
        Select Case Path.GetExtension(__DataImport1.DataFileNameFull)
            Case ".mdb", ".accdb", ".udl", "udl", ".dsn", "dsn", ".systemdsn", "systemdsn"
                IntegerUpDownStart.Enabled = False
                IntegerUpDownEnd.Enabled = False
            Case Else
                IntegerUpDownStart.Enabled = True
                IntegerUpDownEnd.Enabled = True
        End Select

        TvSource.Nodes.Clear()


        ' Updates are suspended while the tree is rebuilt and resumed once all column nodes are
        ' added.
        TvSource.SuspendUpdate()

        Dim sObjectParentNode As New TreeNode(_massUpdateTable)
        TvSource.Nodes.Add(sObjectParentNode)

        For i As Integer = 0 To __DataImport1.dataColumnsNoLoad.Length - 1
            Dim sNode As New TreeNode(__DataImport1.dataColumnsNoLoad(i))
            ' Tag and SortTag hold the column's position, so for example the third column gets 2.
            sNode.Tag = i
            sNode.SortTag = i
            sObjectParentNode.Nodes.Add(sNode)
        Next
        TvSource.ResumeUpdate()
        GC.Collect()
        TvSource.ExpandAll()
    End Sub

    ''' <summary>
    ''' Only batch mode uses this full load; interactive runs exit at once.
    ''' </summary>
    Private Sub DataImport1DataLoaded() Handles __DataImport1.DataLoaded
        If Not _batchMode Then
            Exit Sub
        End If

        TvSource.Nodes.Clear()
        TvSource.Scrollable = True

        ' Bad characters are stripped before the copy, so the kept data set is already cleaned.
        __DataImport1.RemoveBadChars()
        _massUpdateDataSet = __DataImport1.DataImportDataSet.Copy
        _massUpdateTable = __DataImport1.DataImportTable

        DataLoadSize = __DataImport1.TableRowCount

        Select Case Path.GetExtension(__DataImport1.DataFileNameFull)
            Case ".mdb", ".accdb", ".udl", "udl", ".dsn", "dsn", ".systemdsn", "systemdsn"
                IntegerUpDownStart.Enabled = False
                IntegerUpDownEnd.Enabled = False
            Case Else
                IntegerUpDownStart.Enabled = True
                IntegerUpDownEnd.Enabled = True
        End Select

        ' The importer's data is cleared only after the data set copy and table name are stored.
        __DataImport1.ClearData()

        TvSource.Nodes.Clear()

        TvSource.SuspendUpdate()

        Dim sObjectParentNode As New TreeNode(_massUpdateTable)
        TvSource.Nodes.Add(sObjectParentNode)

        ' Columns come from the copied table here, not from dataColumnsNoLoad.
        For i As Integer = 0 To _massUpdateDataSet.Tables(_massUpdateTable).Columns.Count - 1
            Dim sNode As New TreeNode(_massUpdateDataSet.Tables(_massUpdateTable).Columns(i).ColumnName)
            sNode.Tag = i
            sNode.SortTag = i
            sObjectParentNode.Nodes.Add(sNode)
        Next

        TvSource.ResumeUpdate()
        TvSource.ExpandAll()
        ' Listeners get DataLoaded only after the source tree is complete.
        RaiseEvent DataLoaded()
    End Sub

    'data can not load.  in batch mode end demandtools.   In interactive mode.  display message. 
    Private Sub Dataimport1DataLoadError() Handles __DataImport1.DataLoadError
        ' In batch mode the error is logged and written out, a task is created if CreateBatchTasks
        ' is set, and the program then ends.
        If _batchMode Then

            _logFileData = New DTGlobals.LogFileEntry
            _logFileData.DemandToolsComponent = "MassEffect"
            _logFileData.Action = "MassEffect Stopped due to data load error"
            _logFileData.ErrorMessage = __DataImport1.LoadErrorMsg
            DTGlobalLogFile.WriteLog(_logFileData)
            DTGlobalLogFile.ForceWriteLog()

            If DTGlobalPrims.CreateBatchTasks Then
                MakeTask("MassEffect Batch Results", "Data load error: " & __DataImport1.LoadErrorMsg, 1)
            End If
            EndDemandTools(False)

        Else
            MsgBox("Error loading data: " & __DataImport1.LoadErrorMsg, vbOKOnly + MsgBoxStyle.Information, "Data Load Error")
        End If

    End Sub

#End Region

#Region "Mapping "

    'move the items from left treeview to right treeview
    Private Sub AutoMap(ByRef mapToNode As TreeNode)
        ' Gives up when the source tree is empty, before any mapping is cleared.
        If TvSource.GetNodeCount(True) = 0 Then
            MsgBox("You do not have any data loaded")
            Exit Sub
        End If

        TvSource.SuspendUpdate()
        TvDestination.SuspendUpdate()
        ' Any existing mapping is removed first, so AutoMap always starts from an unmapped
        ' destination.
        ClearMapping()

        'expand all 
        ExpandNodeCheck(mapToNode)


        Dim sFound As Boolean

        If TvSource.GetNodeCount(True) = 0 Then
            Exit Sub
        End If

        ' Source columns are the children of the first root node, which is the table node built by
        ' the load handlers.
        For Each sLeftNode As TreeNode In TvSource.Nodes(0).Nodes

            Dim rightParent As TreeNode
            Dim rightNew As TreeNode

            sFound = False
            rightParent = mapToNode

            ' Only the direct children of mapToNode are candidate fields.
            For Each sRightNode As TreeNode In rightParent.Nodes
                ' A field that already has a child is mapped and is skipped, so each field takes
                ' at most one source column.
                If sRightNode.GetNodeCount(True) = 0 Then
                    'Allow to use tag
                    If sLeftNode.Text.ToLower = sRightNode.Text.ToLower Then
                        sFound = True
                    ElseIf sLeftNode.Text.ToLower = sRightNode.Tag.ToString.ToLower Then
                        sFound = True
                    End If

                    If sFound = False Then
                        Dim checkFaster As Integer
                        ' Also matches labels of the form "Name - [details]": the text before " -
                        ' [" is compared, so source column "name" matches "Name - [string]"; a
                        ' label starting with " - [" gives 0 and is not used.
                        checkFaster = sRightNode.Text.ToLower.IndexOf(" - [")
                        If checkFaster > 0 AndAlso sRightNode.Text.Substring(0, checkFaster).ToLower = sLeftNode.Text.ToLower Then
                            sFound = True
                        End If
                    End If
                    If sFound Then
                        ' Marks the source column as used.
                        sLeftNode.StateImageIndex = 5
                        ' The field's image is moved up by one to show it is mapped; ClearMapping
                        ' moves it back down.
                        sRightNode.ImageIndex += 1
                        sRightNode.SelectedImageIndex += 1

                        ' The mapped field gets a copy of the source node with its state image
                        ' cleared and image 9, so the source tree itself is unchanged.
                        rightNew = CType(sLeftNode.Clone, TreeNode)
                        rightNew.StateImageIndex = -1
                        rightNew.ImageIndex = 9
                        rightNew.SelectedImageIndex = 9
                        sRightNode.Nodes.Add(rightNew)
                        sRightNode.Expand()
                        ' Stops at the first matching field, so a source column maps to only one
                        ' field.
                        Exit For
                    End If
                End If
            Next
        Next

        TvSource.ResumeUpdate()
        TvDestination.ResumeUpdate()
        mapToNode.Expand()


    End Sub

    ''' <summary>
    ''' Undoes AutoMap: each field that has a mapped child loses the child and has its image moved
    ''' back down by one.
    ''' </summary>
    Private Sub ClearMapping()
        ClearDataNodes()

        For Each n As TreeNode In TvDestination.Nodes
            ' A recursive count larger than the direct count means some field under this node has
            ' a child, so only those nodes are scanned.
            If Not n.GetNodeCount(True) = n.GetNodeCount(False) Then
                For Each s As TreeNode In n.Nodes
                    If s.GetNodeCount(True) > 0 Then
                        s.Nodes.Clear()
                        s.ImageIndex -= 1
                        s.SelectedImageIndex -= 1
                    End If
                Next
            End If
            ' Every top-level node is collapsed, whether or not it had a mapping.
            n.Collapse()
        Next

    End Sub

#End Region

#Region "Scenario"


    ''' <summary>
    ''' Sets blank processing off and the restore file on, and resets the operation to Update unless
    ''' keepOperation is True.
    ''' </summary>
    Private Sub ClearScenario(Optional ByVal keepOperation As Boolean = False)
        UiCheckBoxProcessBlank.Checked = False
        UiCheckBoxRestoreFile.Checked = True
        If keepOperation = False Then
            UiRadioButtonUpdate.Checked = True
        End If

        _nonStandardId = False
        TextBoxShortScenarioDescription.Text = ""
        ClearErrorLog()
        SetTreeNodes()

        ClearDataNodes()

        ' An empty scenario file name is shown when the form text is refreshed.
        CurrentScenarioFile = ""
        hst_snMain.ShowFormTxt()
    End Sub

    Private Sub UiButtonSaveScenarioClick(sender As Object, e As EventArgs) Handles UiButtonSaveScenario.Click
        SaveFileScenario.DefaultExt = "MExml"
        SaveFileScenario.Filter = My.Resources.MassEffectNew_UiButtonSaveScenario_Click_MassEffect_Scenarios___MExml
        ' In load-only command-line runs the dialog starts at the scenario file given on the
        ' command line; otherwise it starts in the remembered scenario folder.
        If DTGlobalPrims.commandLineParse.LoadOnly Then
            SaveFileScenario.InitialDirectory = IO.Path.GetDirectoryName(DTGlobalPrims.commandLineParse.ScenarioFile)
            SaveFileScenario.FileName = DTGlobalPrims.commandLineParse.ScenarioFile
        Else
            SaveFileScenario.InitialDirectory = DTGlobalFiles.ScheduleME_defaultDirectory
            SaveFileScenario.FileName = ""
        End If


        If SaveFileScenario.ShowDialog = DialogResult.OK Then
            SaveScenario(SaveFileScenario.FileName)
            ' The folder of the saved file becomes the new default and is stored in the user
            ' settings.
            DTGlobalFiles.ScheduleME_defaultDirectory = IO.Path.GetDirectoryName(SaveFileScenario.FileName)
            SaveSetting("DemandTools", "Globals", "ScheduleME_defaultDirectory", DTGlobalFiles.ScheduleME_defaultDirectory)
        End If

    End Sub

    Private Sub UiButtonLoadScenarioClick(sender As Object, e As EventArgs) Handles UiButtonLoadScenario.Click
        ' A scenario can only be loaded after an input table is chosen, because its mapping is
        ' applied to that table's columns.
        If Not DbVarAsString(_massUpdateTable).Length > 0 Then
            MsgBox("You must select your input data source first", MsgBoxStyle.Information, "MassEffect")
            Exit Sub
        End If
        OpenFileScenario.InitialDirectory = DTGlobalFiles.ScheduleME_defaultDirectory
        OpenFileScenario.DefaultExt = "MExml"
        OpenFileScenario.Filter = My.Resources.MassEffectNew_UiButtonLoadScenarioClick_MassEffect_Scenarios___MExml
        If OpenFileScenario.ShowDialog = DialogResult.OK Then
            LoadScenario(OpenFileScenario.FileName)
            DTGlobalFiles.ScheduleME_defaultDirectory = IO.Path.GetDirectoryName(OpenFileScenario.FileName)
            SaveSetting("DemandTools", "Globals", "ScheduleME_defaultDirectory", DTGlobalFiles.ScheduleME_defaultDirectory)
        End If
    End Sub

    Public Sub SaveScenario(ByVal fName As String)
        Dim ds As New DTdataStore
        Dim s As New DTdataStore.MassEffectStorage

        Dim n As DTdataStore.MassEffectNodeSave
        Dim nsSize As Integer = 0

        Dim nodeSave() As DTdataStore.MassEffectNodeSave = Nothing

        s.ShortDescription = TextBoxShortScenarioDescription.Text

        ' If no operation button is checked, Mode keeps its default value.
        If UiRadioButtonInsert.Checked Then
            s.Mode = "Insert"
        ElseIf UiRadioButtonUpdate.Checked Then
            s.Mode = "Update"
        ElseIf UiRadioButtonDelete.Checked Then
            s.Mode = "Delete"
        ElseIf UiRadioButtonUnDelete.Checked Then
            s.Mode = "Undelete"
        ElseIf UiRadioButtonUpsert.Checked Then
            s.Mode = "Upsert"
        ElseIf UiRadioButtonExport.Checked Then
            s.Mode = "Export"
        End If

        ' Asks only when the row range is smaller than the full file, and then stores only the
        ' bound that differs; with 500 rows and a range of 1 to 200, only EndIndex = 200 is saved.
        If Not (IntegerUpDownStart.Value.Equals(1) And IntegerUpDownEnd.Value.Equals(DataLoadSize)) Then
            If MsgBox("The start or end row numbers are a subset of the data files total rows" + vbCrLf + vbCrLf + "Do you want to save the start and end locations in the Scenario?", MsgBoxStyle.YesNo, "Save start and end locations") = MsgBoxResult.Yes Then
                If Not IntegerUpDownStart.Value = 1 Then
                    s.StartIndex = IntegerUpDownStart.Value
                End If
                If Not IntegerUpDownEnd.Value = DataLoadSize Then
                    s.EndIndex = IntegerUpDownEnd.Value
                End If
            End If
        End If

        s.ScenarioVersion = 2.45
        s.ProcessBlank = UiCheckBoxProcessBlank.Checked
        s.RestoreFile = UiCheckBoxRestoreFile.Checked
        s.BulkMode = UiCheckBoxUseBulk.Checked
        s.HardDelete = UiCheckBoxHardDelete.Checked
        s.SerialBulkMode = UiCheckBoxSerial.Checked
        s.BatchSize = IntegerUpDownBulkSize.Value
        s.BatchCreateSuccess = UiCheckBoxSuccessFile.Checked
        s.BatchCreateFail = UiCheckBoxErrorFile.Checked
        s.BatchCombineFile = UiCheckBoxCombineFile.Checked

        Dim row3 As TreeNode
        ' Without a master node there is nothing to map, so nothing is saved.
        row3 = GetMasterNode()
        If IsNothing(row3) Then
            MsgBox("No mapping.  Scenario can not be saved")
            Exit Sub
        End If

        For Each ns As TreeNode In row3.Nodes
            ' Only fields with a mapped child are saved.
            If ns.GetNodeCount(True) > 0 Then
                n = New DTdataStore.MassEffectNodeSave
                n.FullPath = ns.FullPath.Trim("\"c)
                ' ParentImageIndex keeps the raised image index that marks the field as mapped.
                n.ParentImageIndex = ns.SelectedImageIndex

                ' The first child is the mapped source column; if it has a child of its own, that
                ' child's text is saved as the transform.
                Dim nsn As TreeNode = CType(ns, TreeNode).Nodes.Item(0)
                n.Text = nsn.Text
                n.ImageIndex = nsn.ImageIndex
                If nsn.GetNodeCount(True) > 0 Then
                    n.Transform = nsn.Nodes.Item(0).Text
                End If

                ' The array grows by one entry for each mapped field and stays Nothing if no field
                ' is mapped.
                ReDim Preserve nodeSave(nsSize)
                nodeSave(nsSize) = n
                nsSize += 1

            End If
        Next

        s.NodeMapping = nodeSave
        ' With no mapped fields the file is not written and the current scenario name is left
        ' unchanged.
        If IsNothing(nodeSave) Then
            MsgBox("Invalid Scenario.  No Mapping data")
            Exit Sub
        End If

        ' The scenario name and the form text change only after the file has been serialized.
        ds.SerializeToFile(s, fName, s.GetType)
        CurrentScenarioFile = fName
        hst_snMain.ShowFormTxt()
    End Sub

#End Region

End Class
