' Builds and switches the per-operation field trees for the Mass Effect control. The getFieldData
' routines turn a Salesforce describe result into six root TreeNodes (Insert, Update, Delete,
' Upsert, Export, Undelete), returned through ByRef parameters. SaveTreeNodes and LoadTreeNodes
' persist the six stored nodes held in the _insertNode to _undeleteNode fields, stamped with the
' API version. When a mode radio button becomes checked, OperationModeCheckedChanged calls
' SetOperationMode, which sets the option checkboxes for that mode and then calls SetTreeNodes to
' copy the matching stored node's children into TvDestination. The bulk checkbox handler keeps
' hard delete, undelete and the error and bulk panels consistent with bulk mode.
Imports LidorSystems.IntegralUI.Lists
Imports salesforce.Sforce

Partial Public Class MassEffectNew
    Inherits UserControl

#Region "TreeNodes"

    ''' <summary>
    ''' Pulls meta data for selected source object
    ''' </summary>
    Private Sub OLD_WORKING_getFieldData(ByRef insNode As TreeNode, ByRef upNode As TreeNode, ByRef delNode As TreeNode, ByRef upsertNode As TreeNode, ByRef exportNode As TreeNode, ByRef undeleteNode As TreeNode, doResult As DescribeSObjectResult)
        ' Builds the six mode nodes from a full DescribeSObjectResult, adding one child per
        ' eligible field. Each permitted mode root gets image 4 and the object name, while a mode
        ' whose flag on doResult is false keeps its default text and no children. bUpsert is
        ' reused in each section to mean an ownerid field was seen. hasExtIdAndCreateable records
        ' whether any key-capable field was found in the combined update-and-create section.
        Dim bUpsert As Boolean
        Dim hasExtIdAndCreateable As Boolean = False

        Dim myTreeNode As TreeNode
        Dim inModNode As New TreeNode("Insert")
        Dim upModNode As New TreeNode("Update")
        Dim upsertModNode As New TreeNode("Upsert")
        Dim delModNode As New TreeNode("Delete")
        Dim exportModNode As New TreeNode("Export")
        Dim undeleteModNode As New TreeNode("Undelete")

        ' Export does not depend on any permission flag, so its root always carries the object
        ' name but receives no field children here.
        With exportModNode
            .ImageIndex = 4
            .SelectedImageIndex = 4
            .Text = doResult.name
            .SortTag = doResult.name
        End With
        Dim dOmb As Field
        If doResult.updateable = True Then
            bUpsert = False
            'update & upsert
            With upModNode
                .ImageIndex = 4
                .SelectedImageIndex = 4
                .Text = doResult.name
                .SortTag = doResult.name
            End With
            For Each dOmb In doResult.fields
                'look for the empty id field
                If dOmb.type = salesforce.Sforce.fieldType.id Then
                    myTreeNode = New TreeNode(" " & dOmb.name)
                    myTreeNode.Tag = dOmb.name
                    myTreeNode.SortTag = " " & dOmb.label
                    upModNode.Tag = dOmb.name
                    myTreeNode.ImageIndex = 0
                    myTreeNode.SelectedImageIndex = 0
                    upModNode.Nodes.Add(myTreeNode)
                End If
                ' Example: with MassEffectShowFields on, an updateable field labelled "Account
                ' Name" with API name Name shows as "Account Name - [Name]", while Tag stays Name
                ' and SortTag stays the label.
                If dOmb.updateable = True Then
                    myTreeNode = New TreeNode(dOmb.label)
                    If DTGlobalPrims.MassEffectShowFields = True Then
                        myTreeNode.Text &= " - " & "[" & dOmb.name & "]"
                    End If
                    myTreeNode.Tag = dOmb.name
                    myTreeNode.SortTag = dOmb.label
                    myTreeNode.ImageIndex = 2
                    myTreeNode.SelectedImageIndex = 2
                    upModNode.Nodes.Add(myTreeNode)
                End If
                ' The ownerid test ignores case and runs for every field, updateable or not. The
                ' Owner Alias entry is appended once after the loop and tagged "__Alias" rather
                ' than with a field name.
                If dOmb.name.ToLower = "ownerid" Then
                    bUpsert = True
                End If
            Next

            If bUpsert Then
                myTreeNode = New TreeNode("Owner Alias")
                myTreeNode.Tag = "__Alias"
                myTreeNode.SortTag = "Owner Alias"
                myTreeNode.ImageIndex = 2
                myTreeNode.SelectedImageIndex = 2
                upModNode.Nodes.Add(myTreeNode)
            End If

        End If

        'upsert & delete

        If (doResult.updateable = True And doResult.createable = True) Then
            bUpsert = False
            With delModNode
                .ImageIndex = 4
                .SelectedImageIndex = 4
                .Text = doResult.name
                .SortTag = doResult.name
            End With
            For Each dOmb In doResult.fields
                If dOmb.type = salesforce.Sforce.fieldType.id Then
                    myTreeNode = New TreeNode(" " & dOmb.name)
                    myTreeNode.Tag = dOmb.name
                    myTreeNode.SortTag = " " & dOmb.name
                    ' The root Tag accumulates every id-type field name followed by a comma;
                    ' because & treats an unset Tag as empty, a single Id field gives "Id,".
                    delModNode.Tag = delModNode.Tag & dOmb.name & ","
                    myTreeNode.ImageIndex = 2
                    myTreeNode.SelectedImageIndex = 2
                    myTreeNode.StateImageIndex = 8
                    hasExtIdAndCreateable = True
                    delModNode.Nodes.Add(myTreeNode)
                End If
                If dOmb.updateable Or dOmb.createable Then
                    myTreeNode = New TreeNode(dOmb.label)
                    If DTGlobalPrims.MassEffectShowFields = True Then
                        myTreeNode.Text &= " - " & "[" & dOmb.name & "]"
                    End If
                    myTreeNode.Tag = dOmb.name
                    myTreeNode.SortTag = dOmb.label
                    myTreeNode.ImageIndex = 2
                    myTreeNode.SelectedImageIndex = 2
                    ' State image 8 marks fields that can identify a record: external ids,
                    ' idLookup fields, and any field named id in any case. Any such field sets
                    ' hasExtIdAndCreateable.
                    If dOmb.externalId Or dOmb.idLookup Or dOmb.name.ToLower.Equals("id") Then
                        myTreeNode.StateImageIndex = 8
                        hasExtIdAndCreateable = True
                    End If
                    delModNode.Nodes.Add(myTreeNode)
                End If
                If dOmb.name.ToLower = "ownerid" Then
                    bUpsert = True
                End If
            Next
            If bUpsert Then
                myTreeNode = New TreeNode("Owner Alias")
                myTreeNode.Tag = "__Alias"
                myTreeNode.SortTag = "Owner Alias"
                myTreeNode.ImageIndex = 2
                myTreeNode.SelectedImageIndex = 2
                delModNode.Nodes.Add(myTreeNode)
            End If
        End If

        'insert
        If doResult.createable = True Then
            bUpsert = False
            With inModNode
                .ImageIndex = 4
                .SelectedImageIndex = 4
                .Tag = ""
                .Text = doResult.name
                .SortTag = doResult.name
            End With
            For Each dOmb In doResult.fields
                If dOmb.createable = True Then
                    myTreeNode = New TreeNode(dOmb.label)
                    If DTGlobalPrims.MassEffectShowFields = True Then
                        myTreeNode.Text &= " - " & "[" & dOmb.name & "]"
                    End If
                    myTreeNode.Tag = dOmb.name
                    myTreeNode.SortTag = dOmb.label
                    myTreeNode.ImageIndex = 2
                    myTreeNode.SelectedImageIndex = 2
                    inModNode.Nodes.Add(myTreeNode)
                End If
                If dOmb.name.ToLower = "ownerid" Then
                    bUpsert = True
                End If
            Next
            If bUpsert Then
                myTreeNode = New TreeNode("Owner Alias")
                myTreeNode.Tag = "__Alias"
                myTreeNode.SortTag = "Owner Alias"
                myTreeNode.ImageIndex = 2
                myTreeNode.SelectedImageIndex = 2
                inModNode.Nodes.Add(myTreeNode)
            End If
        End If

        'upsert
        If doResult.deletable = True Then
            With upsertModNode
                .ImageIndex = 4
                .SelectedImageIndex = 4
                .Text = doResult.name
                .SortTag = doResult.name
            End With
            For Each dOmb In doResult.fields
                If dOmb.type = salesforce.Sforce.fieldType.id Then
                    myTreeNode = New TreeNode(dOmb.name)
                    myTreeNode.Tag = dOmb.name
                    upsertModNode.Tag = dOmb.name
                    myTreeNode.ImageIndex = 0
                    myTreeNode.SelectedImageIndex = 0
                    upsertModNode.Nodes.Add(myTreeNode)
                End If
            Next
        End If

        'undelete
        If doResult.undeletable = True Then
            With undeleteModNode
                .ImageIndex = 4
                .SelectedImageIndex = 4
                .Text = doResult.name
                .SortTag = doResult.name
            End With
            For Each dOmb In doResult.fields
                If dOmb.type = salesforce.Sforce.fieldType.id Then
                    myTreeNode = New TreeNode(dOmb.name)
                    myTreeNode.Tag = dOmb.name
                    undeleteModNode.Tag = dOmb.name
                    myTreeNode.ImageIndex = 0
                    myTreeNode.SelectedImageIndex = 0
                    undeleteModNode.Nodes.Add(myTreeNode)
                End If
            Next
        End If

        ' Output mapping: upModNode goes to upNode, inModNode to insNode, upsertModNode (the
        ' deletable section) to delNode, and undeleteModNode to undeleteNode.
        upNode = upModNode
        insNode = inModNode
        delNode = upsertModNode
        undeleteNode = undeleteModNode

        ' upsertNode is Nothing when no key-capable field was found, which includes every object
        ' that is not both updateable and createable. The other five outputs are always
        ' non-Nothing roots.
        If hasExtIdAndCreateable Then upsertNode = delModNode Else upsertNode = Nothing

        exportNode = exportModNode
    End Sub


    ''' <summary>
    ''' Pulls meta data for selected source object
    ''' </summary>
    Private Sub getFieldData(ByRef insNode As TreeNode, ByRef upNode As TreeNode, ByRef delNode As TreeNode, ByRef upsertNode As TreeNode, ByRef exportNode As TreeNode, ByRef undeleteNode As TreeNode, doResult As DescribeGlobalSObjectResult)
        ' Builds the same six mode roots from a DescribeGlobalSObjectResult, which carries
        ' object-level permission flags but no field list. Each permitted mode therefore gets a
        ' single child with text and Tag "HOLDER" instead of field nodes. Here bUpsert means the
        ' object is updateable and createable, and that alone decides whether upsertNode is
        ' returned.
        Dim bUpsert As Boolean = False

        Dim myTreeNode As TreeNode
        Dim inModNode As New TreeNode("Insert")
        Dim upModNode As New TreeNode("Update")
        Dim upsertModNode As New TreeNode("Upsert")
        Dim delModNode As New TreeNode("Delete")
        Dim exportModNode As New TreeNode("Export")
        Dim undeleteModNode As New TreeNode("Undelete")

        With exportModNode
            .ImageIndex = 4
            .SelectedImageIndex = 4
            .Text = doResult.name
            .SortTag = doResult.name
        End With
        If doResult.updateable = True Then
            'update & upsert
            With upModNode
                .ImageIndex = 4
                .SelectedImageIndex = 4
                .Text = doResult.name
                .SortTag = doResult.name
            End With
            ' The HOLDER child gives each permitted root a non-empty Nodes collection, and
            ' SetTreeNodes copies exactly these children into the tree.
            myTreeNode = New TreeNode("HOLDER")
            myTreeNode.Tag = "HOLDER"
            upModNode.Nodes.Add(myTreeNode)

        End If

        'upsert & delete
        If (doResult.updateable = True And doResult.createable = True) Then
            With delModNode
                .ImageIndex = 4
                .SelectedImageIndex = 4
                .Text = doResult.name
                .SortTag = doResult.name
            End With
            myTreeNode = New TreeNode("HOLDER")
            myTreeNode.Tag = "HOLDER"
            delModNode.Nodes.Add(myTreeNode)

            bUpsert = True
        End If

        'insert
        If doResult.createable = True Then
            With inModNode
                .ImageIndex = 4
                .SelectedImageIndex = 4
                .Tag = ""
                .Text = doResult.name
                .SortTag = doResult.name
            End With
            myTreeNode = New TreeNode("HOLDER")
            myTreeNode.Tag = "HOLDER"
            inModNode.Nodes.Add(myTreeNode)
        End If

        'upsert
        If doResult.deletable = True Then
            With upsertModNode
                .ImageIndex = 4
                .SelectedImageIndex = 4
                .Text = doResult.name
                .SortTag = doResult.name
            End With
            myTreeNode = New TreeNode("HOLDER")
            myTreeNode.Tag = "HOLDER"
            upsertModNode.Nodes.Add(myTreeNode)

        End If

        'undelete
        If doResult.undeletable = True Then
            With undeleteModNode
                .ImageIndex = 4
                .SelectedImageIndex = 4
                .Text = doResult.name
                .SortTag = doResult.name
            End With
            myTreeNode = New TreeNode("HOLDER")
            myTreeNode.Tag = "HOLDER"
            undeleteModNode.Nodes.Add(myTreeNode)
        End If

        ' The output mapping matches OLD_WORKING_getFieldData: the deletable section's node leaves
        ' through delNode, and the updateable-and-createable node through upsertNode.
        upNode = upModNode
        insNode = inModNode
        delNode = upsertModNode
        undeleteNode = undeleteModNode

        If bUpsert = True Then upsertNode = delModNode Else upsertNode = Nothing

        exportNode = exportModNode
    End Sub

    ''' <summary>
    ''' Persists the six stored mode nodes to sFile, each wrapped in TreeNodeData, together with the
    ''' current API version number that LoadTreeNodes compares on the next load.
    ''' </summary>
    Private Sub SaveTreeNodes(sFile As String)
        Dim ds As New DTdataStore 'local instanciation to deal with threading

        Dim myEffectNodes As New DTdataStore.MassEffectNodes
        myEffectNodes.ApiVersion = util.GetCurrentApiVersionNumber
        myEffectNodes.DeleteNode = New DTdataStore.TreeNodeData(_deleteNode)
        myEffectNodes.InsertNode = New DTdataStore.TreeNodeData(_insertNode)
        myEffectNodes.UpdateNode = New DTdataStore.TreeNodeData(_updateNode)
        myEffectNodes.UpsertNode = New DTdataStore.TreeNodeData(_upsertNode)
        myEffectNodes.ExportNode = New DTdataStore.TreeNodeData(_exportNode)
        myEffectNodes.UndeleteNode = New DTdataStore.TreeNodeData(_undeleteNode)

        ds.SerializeToFile(myEffectNodes, sFile, myEffectNodes.GetType)

    End Sub

    ''' <summary>
    ''' Restores the six stored mode nodes from sFile and converts each saved TreeNodeData back with
    ''' ToLidorTreeNode. If the file was written under another API version, or its Upsert entry has
    ''' no Nodes, GetBaseMetaData runs and the file is read a second time. The values from that
    ''' second read are the ones kept.
    ''' </summary>
    Private Sub LoadTreeNodes(sFile As String)
        Dim ds As New DTdataStore 'local instanciation to deal with threading
        Dim myResult As Object = Nothing

        Dim myEffectNodes As New DTdataStore.MassEffectNodes
        ds.DeSerializeFromFile(sFile, myResult, myEffectNodes.GetType)

        ' DeSerializeFromFile hands back its result through the ByRef myResult, so the
        ' MassEffectNodes created above serves only for its type and is replaced here.
        myEffectNodes = myResult

        If myEffectNodes.ApiVersion <> util.GetCurrentApiVersionNumber Or IsNothing(myEffectNodes.UpsertNode.Nodes) = True Then
            GetBaseMetaData()
            ds.DeSerializeFromFile(sFile, myResult, myEffectNodes.GetType)
            myEffectNodes = myResult
        End If

        _deleteNode = myEffectNodes.DeleteNode.ToLidorTreeNode
        _insertNode = myEffectNodes.InsertNode.ToLidorTreeNode
        _updateNode = myEffectNodes.UpdateNode.ToLidorTreeNode
        _upsertNode = myEffectNodes.UpsertNode.ToLidorTreeNode
        _exportNode = myEffectNodes.ExportNode.ToLidorTreeNode
        _undeleteNode = myEffectNodes.UndeleteNode.ToLidorTreeNode

    End Sub

    ''' <summary>
    ''' Sets the operating mode
    ''' </summary>
    Public Sub SetTreeNodes()
        ' Rebuilds TvDestination for the checked mode radio button. The stored node for that mode
        ' is cloned, and the clone's children, not the clone itself, are added at the top level,
        ' so the mode root is never shown. With no mode button checked, Update is checked and its
        ' nodes are shown.
        TvDestination.SuspendUpdate()
        TvDestination.Nodes.Clear()
        Dim myNodes As TreeNode
        If UiRadioButtonInsert.Checked Then
            myNodes = CType(_insertNode.Clone, TreeNode)
            myNodes.Text = "Insert"
        ElseIf UiRadioButtonUpdate.Checked Then
            ' In Update mode, restore from file is offered only when _nonStandardId is false, the
            ' same rule SetOperationMode applies.
            UiCheckBoxRestoreFile.Enabled = Not _nonStandardId
            myNodes = CType(_updateNode.Clone, TreeNode)
            myNodes.Text = "Update"
        ElseIf UiRadioButtonDelete.Checked Then
            myNodes = CType(_deleteNode.Clone, TreeNode)
            myNodes.Text = "Delete"
        ElseIf UiRadioButtonUpsert.Checked Then
            myNodes = CType(_upsertNode.Clone, TreeNode)
            myNodes.Text = "Upsert"
        ElseIf UiRadioButtonExport.Checked Then
            myNodes = CType(_exportNode.Clone, TreeNode)
            myNodes.Text = "Export"
        ElseIf UiRadioButtonUnDelete.Checked Then
            myNodes = CType(_undeleteNode.Clone, TreeNode)
            myNodes.Text = "Undelete"
        Else
            UiRadioButtonUpdate.Checked = True
            TvDestination.Nodes.Clear()
            UiCheckBoxRestoreFile.Enabled = Not _nonStandardId
            myNodes = CType(_updateNode.Clone, TreeNode)
            myNodes.Text = "Update"
        End If
        If IsNothing(myNodes) = False Then
            For myThing As Integer = 0 To myNodes.Nodes.Count - 1
                TvDestination.Nodes.Add(myNodes.Nodes(myThing))
            Next
        End If

        ' Redraw is suspended from the first Clear until here, so the tree repaints once after all
        ' children are added.
        TvDestination.ResumeUpdate()
        ClearDataNodes()

        ' A non-empty filter text is reapplied to the new nodes by calling its TextChanged handler
        ' directly, passing Nothing for both sender and event arguments.
        If TextBoxLimitObjects.Text.Length > 0 Then
            TextBoxLimitObjects_TextChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Unlike SetTreeNodes, this adds the cloned mode root itself and expands it, and it has no
    ''' Undelete branch. With Undelete or nothing checked, a new empty TreeNode is added instead.
    ''' Restore from file is enabled for Update regardless of _nonStandardId.
    ''' </summary>
    Public Sub SetTreeNodesold()
        Dim myNodes As New TreeNode
        TvDestination.Nodes.Clear()
        If UiRadioButtonInsert.Checked Then
            myNodes = CType(_insertNode.Clone, TreeNode)
            myNodes.Text = "Insert"
        ElseIf UiRadioButtonUpdate.Checked Then
            UiCheckBoxRestoreFile.Enabled = True
            myNodes = CType(_updateNode.Clone, TreeNode)
            myNodes.Text = "Update"
        ElseIf UiRadioButtonDelete.Checked Then
            myNodes = CType(_deleteNode.Clone, TreeNode)
            myNodes.Text = "Delete"
        ElseIf UiRadioButtonUpsert.Checked Then
            myNodes = CType(_upsertNode.Clone, TreeNode)
            myNodes.Text = "Upsert"
        ElseIf UiRadioButtonExport.Checked Then
            myNodes = CType(_exportNode.Clone, TreeNode)
            myNodes.Text = "Export"
        End If

        If IsNothing(myNodes) = False Then
            TvDestination.Nodes.Add(myNodes)
        End If
        TvDestination.Nodes(0).Expand()
    End Sub

#End Region

#Region "Handlers"

    ''' <summary>
    ''' Hard delete is allowed only in Delete mode with bulk on, and it is unchecked whenever it is
    ''' disabled so the choice does not carry over. Turning bulk on moves an Undelete selection to
    ''' Update and shows the bulk settings. It also hides the error info group, the splitter and the
    ''' error listing group, and sets the error button's text.
    ''' </summary>
    Private Sub UiCheckBoxUseBulkCheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBoxUseBulk.CheckedChanged
        UiCheckBoxHardDelete.Enabled = UiRadioButtonDelete.Checked And UiCheckBoxUseBulk.Checked
        If UiCheckBoxHardDelete.Enabled = False Then UiCheckBoxHardDelete.Checked = False
        If UiCheckBoxUseBulk.Checked And UiRadioButtonUnDelete.Checked Then UiRadioButtonUpdate.Checked = True
        UiGroupBoxBulkSettings.Visible = UiCheckBoxUseBulk.Checked
        UiGroupBoxBulkSettings.Enabled = UiCheckBoxUseBulk.Checked
        UiRadioButtonUnDelete.Enabled = Not UiCheckBoxUseBulk.Checked
        UiGroupBoxErrorInfo.Enabled = Not UiCheckBoxUseBulk.Checked
        UiGroupBoxErrorInfo.Visible = Not UiCheckBoxUseBulk.Checked
        If UiCheckBoxUseBulk.Checked Then
            UiButtonShowErrors.Text = "Show Error Listing"
            SplitterErrors.Visible = False
            uIGroupBoxMeErrors.Visible = False
        End If
        If (UiRadioButtonUnDelete.Checked And UiCheckBoxUseBulk.Checked) Then
            MsgBox("Can not undelete in bulk")
            UiRadioButtonUpdate.Checked = True
        End If
        AlignHelpIcons()
    End Sub

    ''' <summary>
    ''' All six mode buttons share this handler, so after the early exit the body runs for the
    ''' button that is now checked.
    ''' </summary>
    Private Sub OperationModeCheckedChanged(sender As Object, e As EventArgs) Handles UiRadioButtonDelete.CheckedChanged, UiRadioButtonUpsert.CheckedChanged, UiRadioButtonInsert.CheckedChanged, UiRadioButtonUpdate.CheckedChanged, UiRadioButtonExport.CheckedChanged, UiRadioButtonUnDelete.CheckedChanged
        'exit unless we're getting the checked event (to capture only the checked radio button's event)
        If Not CType(sender, Global.Janus.Windows.EditControls.UIRadioButton).Checked Then Exit Sub

        'control bulk checkbox in pro
        If DTGlobalPrims.OrganizationType.ToLower.StartsWith("prof") Then
            UiCheckBoxUseBulk.Enabled = False
        Else
            UiCheckBoxUseBulk.Enabled = True
        End If
        'disallow mass update cause it dont make sense to update with export
        If UiRadioButtonExport.Checked Then
            bMassUpdate.Enabled = False
        Else
            bMassUpdate.Enabled = True
        End If
        ' The bulk handler's hard-delete rule is recomputed here because the mode has just
        ' changed.
        UiCheckBoxHardDelete.Enabled = UiRadioButtonDelete.Checked And UiCheckBoxUseBulk.Checked
        If UiCheckBoxHardDelete.Enabled = False Then UiCheckBoxHardDelete.Checked = False

        ' Exactly one of these branches runs, and each ends in SetOperationMode, which in turn
        ' rebuilds the tree.
        If UiRadioButtonUpdate.Checked Then
            SetOperationMode(DTConstants.ModeOperation.Update)
            Exit Sub
        End If
        If UiRadioButtonInsert.Checked Then
            SetOperationMode(DTConstants.ModeOperation.Insert)
            Exit Sub
        End If
        If UiRadioButtonDelete.Checked Then
            SetOperationMode(DTConstants.ModeOperation.Delete)
            Exit Sub
        End If
        If UiRadioButtonUpsert.Checked Then
            SetOperationMode(DTConstants.ModeOperation.Upsert)
            Exit Sub
        End If
        If UiRadioButtonExport.Checked Then
            UiCheckBoxUseBulk.Enabled = False
            SetOperationMode(DTConstants.ModeOperation.Export)
            Exit Sub
        End If
        If UiRadioButtonUnDelete.Checked Then
            SetOperationMode(DTConstants.ModeOperation.Undelete)
        End If
    End Sub

    ''' <summary>
    ''' Set the operating mode options for the Mass Effect application.
    ''' </summary>
    ''' <param name="operation">Requested operation</param>
    ''' <remarks>code adjusts user interface to place the application in
    '''  the requested operating mode.</remarks>
    Private Sub SetOperationMode(operation As DTConstants.ModeOperation)
        ' Sets which option checkboxes the mode allows, then rebuilds the tree. Process blank is
        ' enabled only for Update and Upsert. Restore from file is enabled only for Upsert, and
        ' for Update when _nonStandardId is false. Delete, Undelete, Insert and Export only
        ' disable both boxes without changing their checked state. Update with a non-standard id
        ' also unchecks restore from file.
        Select Case operation

            Case DTConstants.ModeOperation.Delete
                'make sure these items are disabled
                UiCheckBoxProcessBlank.Enabled = False
                UiCheckBoxRestoreFile.Enabled = False

            Case DTConstants.ModeOperation.Undelete

                'make sure these items are disabled
                UiCheckBoxProcessBlank.Enabled = False
                UiCheckBoxRestoreFile.Enabled = False

            Case DTConstants.ModeOperation.Insert

                'make sure these items are disabled
                UiCheckBoxProcessBlank.Enabled = False
                UiCheckBoxRestoreFile.Enabled = False

            Case DTConstants.ModeOperation.Update

                'if update enable because you can update things
                If _nonStandardId Then
                    UiCheckBoxProcessBlank.Enabled = True
                    UiCheckBoxRestoreFile.Checked = False
                    UiCheckBoxRestoreFile.Enabled = False
                Else
                    UiCheckBoxProcessBlank.Enabled = True
                    UiCheckBoxRestoreFile.Enabled = True
                End If

            Case DTConstants.ModeOperation.Upsert

                UiCheckBoxProcessBlank.Enabled = True
                UiCheckBoxRestoreFile.Enabled = True

            Case DTConstants.ModeOperation.Export

                UiCheckBoxProcessBlank.Enabled = False
                UiCheckBoxRestoreFile.Enabled = False


        End Select

        ' SetTreeNodes is called last, so the tree is rebuilt after the checkboxes have been set
        ' for the new mode.
        SetTreeNodes()
    End Sub

    Private Sub CbMuUseEmptyCheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBoxProcessBlank.CheckedChanged
        ' The warning is skipped in batch mode. Otherwise any answer but Yes, including Cancel,
        ' unchecks the box. Unchecking raises this handler again, but it then fails the Checked
        ' test, so the prompt does not repeat.
        If UiCheckBoxProcessBlank.Checked And _batchMode = False Then
            If MsgBox("Selecting this option will cause empty cells in your input data to be stored in your Salesforce database", vbYesNoCancel,
                      "MassEffect") <> vbYes Then
                UiCheckBoxProcessBlank.Checked = False
            End If
        End If
    End Sub

    Private Sub UiButtonGetMetaDataClick(sender As Object, e As EventArgs) Handles UiButtonGetMetaData.Click
        ' Metadata is fetched first, and SetTreeNodes then rebuilds the tree for whichever mode is
        ' currently checked.
        GetBaseMetaData()
        SetTreeNodes()
    End Sub

#End Region

End Class
