' Loads a saved mapping scenario into this control's settings and its two trees, where destination
' field nodes receive cloned source-field nodes or constant nodes as children. Loading clears the
' current scenario, copies the stored options, finds the destination object, and then attaches
' each stored mapping, collecting errors so they are reported together. A helper finds destination
' nodes by path, with fallbacks for foreign-key suffixes and for label versus API-name text. Other
' helpers find the mapped top-level node, gather the tags of mapped source columns and flag them,
' count icons, apply named text transforms, and check file sizes against per-object limits.
' _batchMode decides whether problems show a message box or are logged and end the program.
Imports LidorSystems.IntegralUI
Imports LidorSystems.IntegralUI.Lists
Imports CRMfusionDataLoader
Imports Ionic.Zip

Partial Public Class MassEffectNew
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The destination object is the text before the first backslash of the first mapping's path,
    ''' so "Account\ Name" gives "Account". Every mapping is then resolved under that object. If
    ''' NodeMapping is empty or that path has no backslash, the indexing or Substring call throws
    ''' and the Catch below handles it.
    ''' </summary>
    Public Sub LoadScenario(fName As String)
        Dim scenariodb As New DTdataStore()
        Dim scenarioClass As New DTdataStore.MassEffectStorage()
        Dim oScenario As Object = Nothing
        Dim mappingNode As DTdataStore.MassEffectNodeSave
        Dim tvDestinationNode As TreeNode
        Dim tNode As TreeNode
        Dim targetNode As TreeNode = Nothing
        Dim sourceNode As TreeNode = Nothing
        Dim errMsg As String = ""
        Dim tFKey As String = ""
        Dim destObject As String
        Dim fieldErrMsg As String = ""
        Dim parentNode As TreeNode = Nothing
        Try

            ' Clearing first keeps mappings and marks from the previous scenario out of the trees
            ' before the new ones are added.
            ClearScenario(False)
            scenariodb.DeSerializeFromFile(fName, oScenario, scenarioClass.GetType)
            scenarioClass = DirectCast(oScenario, DTdataStore.MassEffectStorage)
            TextBoxShortScenarioDescription.Text = scenarioClass.ShortDescription
            ' A stored -1 leaves the control's current value unchanged. Larger values are clamped
            ' to DataLoadSize, so a StartIndex of 500 with DataLoadSize 200 sets the control to
            ' 200.
            If scenarioClass.StartIndex <> -1 Then
                If scenarioClass.StartIndex > Me.DataLoadSize Then
                    IntegerUpDownStart.Value = DataLoadSize
                Else
                    IntegerUpDownStart.Value = scenarioClass.StartIndex
                End If
            End If
            If scenarioClass.EndIndex <> -1 Then
                If scenarioClass.EndIndex >= DataLoadSize Then
                    IntegerUpDownEnd.Value = DataLoadSize
                Else
                    IntegerUpDownEnd.Value = scenarioClass.EndIndex
                End If
            End If
            UiCheckBoxUseBulk.Checked = scenarioClass.BulkMode
            UiCheckBoxSerial.Checked = scenarioClass.SerialBulkMode
            IntegerUpDownBulkSize.Value = scenarioClass.BatchSize
            UiCheckBoxSuccessFile.Checked = scenarioClass.BatchCreateSuccess
            UiCheckBoxErrorFile.Checked = scenarioClass.BatchCreateFail
            UiCheckBoxCombineFile.Checked = scenarioClass.BatchCombineFile
            ' The mode is matched in lowercase. An unknown mode selects no radio button, and the
            ' hard-delete setting is applied only when the mode is delete.
            Select Case scenarioClass.Mode.ToLower
                Case "insert"
                    UiRadioButtonInsert.Checked = True
                Case "update"
                    UiRadioButtonUpdate.Checked = True
                Case "delete"
                    UiRadioButtonDelete.Checked = True
                    UiCheckBoxHardDelete.Checked = scenarioClass.HardDelete
                Case "upsert"
                    UiRadioButtonUpsert.Checked = True
                Case "export"
                    UiRadioButtonExport.Checked = True
                Case "undelete"
                    UiRadioButtonUnDelete.Checked = True
            End Select
            UiCheckBoxProcessBlank.Checked = scenarioClass.ProcessBlank
            UiCheckBoxRestoreFile.Checked = scenarioClass.RestoreFile
            destObject = scenarioClass.NodeMapping(0).FullPath.Substring(0, scenarioClass.NodeMapping(0).FullPath.IndexOf("\", StringComparison.Ordinal))
            targetNode = TvDestination.FindNode(destObject, Lists.ListSearchCriteria.Text)
            ' Either path leaves the method, so nothing is mapped when the object's node is
            ' missing. In batch mode the program is also ended after the log is flushed.
            If IsNothing(targetNode) Then
                If Not _batchMode Then
                    MsgBox("Load Scenario Error: Object " & destObject & " does not exist", MsgBoxStyle.Information, "Object does not exist")
                Else
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "Scenario Load Error", "", "Object does not exist")
                    StartupGlobals.DTGlobalLogFile.ForceWriteLog()
                    util.EndDemandTools(False)
                End If
                Exit Sub
            End If
            Me.ExpandNodeCheck(targetNode)
            ' Updates are suspended while nodes are added and resumed in the Finally block, so
            ' both trees redraw even if a mapping throws.
            TvSource.SuspendUpdate()
            TvDestination.SuspendUpdate()
            Try
            For Each mappingNode In scenarioClass.NodeMapping
                sourceNode = Nothing
                tvDestinationNode = Nothing
                tFKey = ""
                sourceNode = TvSource.FindNode(mappingNode.Text, True, False)
                ' The path is resolved into a node plus any "{...}" foreign-key text, which is
                ' used below to relabel the destination node.
                Me.findDestinationNode(tvDestinationNode, tFKey, mappingNode.FullPath, destObject)
                If IsNothing(tvDestinationNode) Then
                    fieldErrMsg = fieldErrMsg & "The salesforce.com field: " & mappingNode.FullPath & " could not be found" & vbCrLf
                Else
                    If IsNothing(sourceNode) Then
                        ' A missing source node is accepted only for constants, checked in any
                        ' letter case. "constant = " is 11 characters long, so "Constant = Open"
                        ' stores "Open" in the new node's Tag.
                        If mappingNode.Text.ToLower.StartsWith("constant = ") Then
                            sourceNode = New TreeNode(mappingNode.Text)
                            tvDestinationNode.Nodes.Add(sourceNode)
                            sourceNode.Tag = sourceNode.Text.Substring(11)
                            ' The child's image comes from the mapping entry's default indexer,
                            ' keyed by the scenario version. The parent's image comes from
                            ' NewMassEffectParentImageIndex with the same version.
                            sourceNode.ImageIndex = mappingNode(scenarioClass.ScenarioVersion)
                            sourceNode.SelectedImageIndex = mappingNode(scenarioClass.ScenarioVersion)
                            tvDestinationNode.ImageIndex = mappingNode.NewMassEffectParentImageIndex(scenarioClass.ScenarioVersion)
                            tvDestinationNode.SelectedImageIndex = mappingNode.NewMassEffectParentImageIndex(scenarioClass.ScenarioVersion)
                            tvDestinationNode.Expand()
                        Else
                            errMsg = errMsg & "The source field: " & mappingNode.Text & " could not be found" & vbCrLf
                        End If
                    Else
                        ' State image 5 marks the source column as used, the same mark that
                        ' MarkDataNodes sets. The clone placed under the destination resets it to
                        ' -1 so the copy shows no mark.
                        sourceNode.StateImageIndex = 5
                        tNode = sourceNode.Clone
                        tNode.ImageIndex = mappingNode(scenarioClass.ScenarioVersion)
                        tNode.SelectedImageIndex = mappingNode(scenarioClass.ScenarioVersion)
                        tNode.StateImageIndex = -1
                        tvDestinationNode.Nodes.Add(tNode)
                        ' When the path carried a foreign-key suffix, the destination node's text
                        ' gets that suffix again and state image 7.
                        If tFKey.Length > 0 Then
                            tvDestinationNode.Text &= " " & tFKey
                            tvDestinationNode.StateImageIndex = 7
                        End If
                        ' A stored transform name becomes a child of the mapped node with image
                        ' 16, the place TransformValue's names would be read from.
                        If Not IsNothing(mappingNode.Transform) Then
                            If mappingNode.Transform.Length > 0 Then
                                Dim sNode As New TreeNode(mappingNode.Transform)
                                sNode.SelectedImageIndex = 16
                                sNode.ImageIndex = 16
                                tNode.Nodes.Add(sNode)
                                tNode.Expand()
                            End If
                        End If
                        tvDestinationNode.ImageIndex = mappingNode.NewMassEffectParentImageIndex(scenarioClass.ScenarioVersion)
                        tvDestinationNode.SelectedImageIndex = mappingNode.NewMassEffectParentImageIndex(scenarioClass.ScenarioVersion)
                        tvDestinationNode.Expand()
                        parentNode = tvDestinationNode.Parent
                        ' Image 1 on the destination node copies its Tag to the parent node. The
                        ' tag is compared case-insensitively with "id" to set _nonStandardId, so
                        ' the flag reflects the last such mapping processed.
                        If tvDestinationNode.ImageIndex = 1 Then
                            parentNode.Tag = tvDestinationNode.Tag

                            If Not tvDestinationNode.Tag.ToString.ToLower.Equals("id") Then
                                _nonStandardId = True
                            Else
                                _nonStandardId = False
                            End If
                        End If
                    End If
                End If
            Next
            Finally
                TvSource.ResumeUpdate()
                TvDestination.ResumeUpdate()
            End Try
            If _nonStandardId Then
                ' With a non-Id match field, the object's own " Id" node is looked up, for example
                ' "\Account\ Id". It gets image 2 when nothing is mapped under it and image 3
                ' otherwise.
                tvDestinationNode = TvDestination.FindNode("\" & scenarioClass.NodeMapping(0).FullPath.Substring(0, scenarioClass.NodeMapping(0).FullPath.IndexOf("\")) & "\ Id", Lists.ListSearchCriteria.Text)
                If Not IsNothing(tvDestinationNode) Then
                    Select Case tvDestinationNode.Nodes.Count
                        Case 0
                            tvDestinationNode.ImageIndex = 2
                            tvDestinationNode.SelectedImageIndex = 2
                        Case Else
                            tvDestinationNode.ImageIndex = 3
                            tvDestinationNode.SelectedImageIndex = 3
                    End Select
                End If
            End If

            ' An update keyed on a non-Id field turns off the restore-file option and disables it.
            If _nonStandardId And scenarioClass.Mode.ToLower.Equals("update") Then
                UiCheckBoxRestoreFile.Enabled = False
                UiCheckBoxRestoreFile.Checked = False
            End If

            If Not IsNothing(parentNode) Then
                parentNode.Expand()
            End If
            ' Each message line ends with vbCrLf, so any recorded error makes the total length at
            ' least 2. ScenarioLoaded is raised only when no error was recorded. Interactive loads
            ' with errors still finish and record the file name.
            If errMsg.Length + fieldErrMsg.Length > 1 Then
                If Not _batchMode Then
                    MsgBox(errMsg & fieldErrMsg, MsgBoxStyle.Information, "Import mapping error")
                Else
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect Scenario Load Error", "", "Error loading scenario " & fName & " Error:" & errMsg & fieldErrMsg)
                    StartupGlobals.DTGlobalLogFile.ForceWriteLog()
                    If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
                        util.MakeTask("DemandTools Batch Error", "Error loading scenario " & fName & " Error:" & errMsg & fieldErrMsg, 1)
                    End If
                    util.EndDemandTools(False)
                    Exit Sub
                End If
            Else
                RaiseEvent ScenarioLoaded()
            End If
            TvDestination.EnsureVisible(targetNode)
            ' Batch loads with mapping errors exit earlier, so CurrentScenarioFile is set only for
            ' loads that reach this point.
            CurrentScenarioFile = fName
            hst_snMain.ShowFormTxt()
        Catch ex As Exception
            ' Any exception ends loading here, with a message box or, in batch mode, a log entry.
            If Not _batchMode Then
                MsgBox("Error loading scenario: " & ex.Message)
            Else
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect Scenario Load Error", "", "Error loading scenario " & fName & " Error:" & ex.Message)
                StartupGlobals.DTGlobalLogFile.ForceWriteLog()
                If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
                    util.MakeTask("DemandTools Batch Error", "Error loading scenario " & fName & " Error:" & ex.Message, 1)
                End If
                util.EndDemandTools(False)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Both ByRef outputs are reset first, so a failed lookup returns Nothing and an empty key. For
    ''' a path like "Contact\ AccountId {Account.Name}", the key is "{Account.Name}" and the lookup
    ''' path becomes "Contact\ AccountId", because the -1 also drops the space before the brace.
    ''' </summary>
    Private Sub findDestinationNode(ByRef foundNode As TreeNode, ByRef foreignKeyText As String, ByVal nodePath As String, ByVal sfObject As String)
        foundNode = Nothing
        foreignKeyText = ""
        If nodePath.EndsWith("}") Then
            foreignKeyText = nodePath.Substring(nodePath.LastIndexOf("{"))
            nodePath = nodePath.Substring(0, nodePath.LastIndexOf("{") - 1)
        End If
        ' A path ending in "]" already holds the " - [name]" form. If that exact node is missing,
        ' the lookup is retried with everything from " - " removed.
        If nodePath.EndsWith("]") Then
            foundNode = TvDestination.FindNode("\" & nodePath, Lists.ListSearchCriteria.Text)
            If IsNothing(foundNode) Then
                If nodePath.IndexOf(" - ") > 0 Then
                    foundNode = TvDestination.FindNode("\" & nodePath.Substring(0, nodePath.IndexOf(" - ")), Lists.ListSearchCriteria.Text)
                End If
            End If
        Else
            foundNode = TvDestination.FindNode("\" & nodePath, Lists.ListSearchCriteria.Text)
            If IsNothing(foundNode) Then
                ' Otherwise the path is retried with " - [field]" appended. The field comes from
                ' the object's metadata by treating the text after the first backslash as a label.
                Dim metaTable As DataTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(sfObject)
                foundNode = TvDestination.FindNode("\" & nodePath & " - [" & util.getMetaFieldFromLabel(metaTable, nodePath.Substring(nodePath.IndexOf("\") + 1)) & "]", Lists.ListSearchCriteria.Text)
            End If
        End If
    End Sub


    Private Sub UiButtonClearScenarioClick(sender As Object, e As EventArgs) Handles UiButtonClearScenario.Click
        Me.ClearScenario(False)
    End Sub

    ''' <summary>
    ''' Returns the first top-level destination node whose full descendant count exceeds its direct
    ''' child count, meaning some field under it has a mapping. It returns Nothing when none has
    ''' one.
    ''' </summary>
    Private Function GetMasterNode() As TreeNode
        For Each parentNode As TreeNode In Me.TvDestination.Nodes
            If parentNode.GetNodeCount(False) <> parentNode.GetNodeCount(True) Then
                Return parentNode
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Only the first child is checked. Images 9, 10 or 11 on it count as a mapped source node, and
    ''' an empty node counts as unmapped.
    ''' </summary>
    Private Function HasMappedIndexNode(ByVal checkNode As TreeNode) As Boolean
        If checkNode.Nodes.Count > 0 Then
            Select Case checkNode.Nodes(0).ImageIndex
                Case 9, 10, 11
                    Return True
                Case Else
                    Return False
            End Select
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Collects the distinct integer tags of source nodes mapped under the master's fields. A
    ''' Nothing master gives an empty list, and CInt throws if a checked tag is not numeric.
    ''' </summary>
    Private Function GetMappedTags(ByRef masterNode As TreeNode) As ArrayList
        Dim tagList As New ArrayList
        Dim index As Integer
        If Not IsNothing(masterNode) Then
            For Each child As TreeNode In masterNode.Nodes
                If HasMappedIndexNode(child) Then
                    index = CInt(child.Nodes(0).Tag)
                    If Not tagList.Contains(index) Then
                        tagList.Add(index)
                    End If
                End If
            Next
        End If
        Return tagList
    End Function


    ''' <summary>
    ''' Only the children of the first source root are marked. State image 5 is set where a child's
    ''' integer tag is in the mapped list and cleared otherwise, so a second call also removes stale
    ''' marks.
    ''' </summary>
    Private Sub MarkDataNodes()
        Dim master As TreeNode = Me.GetMasterNode()
        Dim tagList As ArrayList = Me.GetMappedTags(master)
        If Me.TvSource.Nodes.Count > 0 Then
            TvSource.SuspendUpdate()
            For Each sNode As TreeNode In Me.TvSource.Nodes(0).Nodes
                If tagList.Contains(CInt(sNode.Tag)) Then
                    sNode.StateImageIndex = 5
                Else
                    sNode.StateImageIndex = -1
                End If
            Next
            TvSource.ResumeUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Removes every used-column mark from the first source root's children, with redraws suspended
    ''' during the loop.
    ''' </summary>
    Private Sub ClearDataNodes()
        If Me.TvSource.Nodes.Count > 0 Then
            TvSource.SuspendUpdate()
            For Each sNode As TreeNode In Me.TvSource.Nodes(0).Nodes

                sNode.StateImageIndex = -1

            Next
            TvSource.ResumeUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Only direct children with image 1 or 3 are added, each keyed by the master node's text.
    ''' </summary>
    Private Function GetMatchingDataCollection(ByRef masterNode As TreeNode) As DTdataStore.MassEffectMatchCollection
        Dim matchCollection As New DTdataStore.MassEffectMatchCollection()
        For Each childNode As TreeNode In masterNode.Nodes
            If childNode.ImageIndex = 1 Or childNode.ImageIndex = 3 Then
                matchCollection.Add(masterNode.Text, childNode)
            End If
        Next
        Return matchCollection
    End Function

    ''' <summary>
    ''' Counts only direct children whose image index equals selImage. Deeper descendants are not
    ''' counted.
    ''' </summary>
    Private Function GetIconNodeCount(ByRef baseNode As TreeNode, ByVal selImage As Integer) As Integer
        Dim iconCount As Integer = 0
        For Each childNode As TreeNode In baseNode.Nodes
            If childNode.ImageIndex.Equals(selImage) Then
                iconCount += 1
            End If
        Next
        Return iconCount
    End Function

#Region "Mapping Interface Stuff"


    ''' <summary>
    ''' The transform name is matched case-insensitively. An unknown name, or a function that
    ''' returns an empty string, gives back the input unchanged, so an unrecognized transform leaves
    ''' the value as it was.
    ''' </summary>
    Private Function TransformValue(ByVal inStr As String, ByVal transform As String) As String
        Dim returnStr As String = String.Empty
        Select Case transform.ToLower
            Case "normalize us address"
                returnStr = _transformFunctions.Normalized_US_Address(inStr)
            Case "propercase name"
                returnStr = _transformFunctions.ProperCaseName(inStr)
            Case "propercase name ic"
                returnStr = _transformFunctions.ProperCaseNameForceAll(inStr)
            Case "upper case"
                returnStr = _transformFunctions.UCase(inStr)
            Case "lower case"
                returnStr = _transformFunctions.LCase(inStr)
            Case "country match 2char"
                returnStr = _transformFunctions.CountryMatchReturn2CharacterName(inStr, False)
            Case "country match 3char"
                returnStr = _transformFunctions.CountryMatchReturn3CharacterName(inStr, False)
            Case "country match long"
                returnStr = _transformFunctions.CountryMatchReturnLongName(inStr, False)
            Case "na phone fix"
                returnStr = _transformFunctions.NaPhoneFix(inStr)
            Case "zip code clean"
                returnStr = _transformFunctions.ZipCodeClean(inStr)
            Case "state match short"
                returnStr = _transformFunctions.StateMatchShortName(inStr, False)
            Case "state match long"
                returnStr = _transformFunctions.StateMatchLongName(inStr, False)
            Case "filename with extension"
                returnStr = _transformFunctions.FileNameWithExtension(inStr)
        End Select
        If returnStr.Length = 0 Then
            Return inStr
        Else
            Return returnStr
        End If
    End Function


    ''' <summary>
    ''' Both the raw and the compressed size must be at or below the object's bulk limits. A size
    ''' equal to a limit passes.
    ''' </summary>
    Private Function IsValidFileSizeBulk(ByVal sfdcObject As String, ByVal fileSize As Integer, ByVal compressedFileSize As Integer) As Boolean
        Dim fileSizeInfo As DTGlobals.SingleFileLimit = FileSizeData(sfdcObject)
        If fileSize > fileSizeInfo.MaxBulkFileSize Then
            Return False
        ElseIf compressedFileSize > fileSizeInfo.MaxBulkCompressedFileSize Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' A raw or base64 size of zero is rejected outright. Otherwise the raw size is checked against
    ''' MaxWsdlFileSize and the base64 size against MaxWsdlBatchSize, with equal values passing.
    ''' </summary>
    Private Function IsValidFileSizeWSDL(ByVal sfdcObject As String, ByVal filesize As Integer, ByVal base64FileSize As Integer) As Boolean
        Dim fileSizeInfo As DTGlobals.SingleFileLimit = FileSizeData(sfdcObject)
        If filesize.Equals(0) Then
            Return False
        End If
        If base64FileSize.Equals(0) Then
            Return False
        End If
        If filesize > fileSizeInfo.MaxWsdlFileSize Then
            Return False
        ElseIf base64FileSize > fileSizeInfo.MaxWsdlBatchSize Then
            Return False
        Else
            Return True
        End If
    End Function


#End Region
End Class
