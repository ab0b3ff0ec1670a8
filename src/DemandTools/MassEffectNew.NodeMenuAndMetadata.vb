Imports LidorSystems.IntegralUI
Imports LidorSystems.IntegralUI.Lists

Partial Public Class MassEffectNew
    Inherits System.Windows.Forms.UserControl


#Region " Properties "


#End Region

#Region " Main Form "

#Region " UI elements "

    ''' <summary>
    ''' Makes the selected field the match key of its object. It changes the key images, stores the
    ''' field name in the object's Tag, and enables or disables the restore and blank-processing
    ''' options.
    ''' </summary>
    Protected Sub SetNewKeyClick(ByVal sender As Object, ByVal e As EventArgs)

        'Should only be able to be here if the Update radio box is checked.. But actually its used during Upserts, so we trap for both modes here

        Dim selectedNewKey As TreeNode = Me.TvDestination.SelectedNode

        ' Delete, Insert and Undelete keep the Id key that getSubFieldData set.
        If (Not Me.UiRadioButtonUpdate.Checked And Not Me.UiRadioButtonUpsert.Checked) Then
            MsgBox("You can only set the Key on an Update operation", MsgBoxStyle.Information, "MassEffect")
            Exit Sub
        End If

        ' Only a node exactly one level below a root can be chosen. Its parent is treated as the
        ' object, and that parent's Tag receives the key field name.
        If selectedNewKey.Level <> 1 Then
            MsgBox("You can only set a key that is one level deep from the source object")
            Exit Sub
        End If

        ' The confirmation only appears for an Update with a non-Id key. With Upsert or an Id key,
        ' OrElse short-circuits and no dialog is shown. Cancel leaves the images, the Tag and the
        ' checkboxes unchanged.
        If Not (CStr(selectedNewKey.Tag).ToLower().Equals("id") = False And Me.UiRadioButtonUpdate.Checked) OrElse _
            MsgBox("Are you sure you want to set the matching KEY to be a non ID field?" & vbCrLf & vbCrLf & _
                    "This can cause a single row of input data to modify multiple salesforce.com objects some features are disabled and you can not create a restore or error file." & vbCrLf & vbCrLf & _
                    "Changing the unique key will also cause the update to run slower as records will be updated one at a time vs. in batches of 100. " & _
                    " 1 API call will also be used for each record updated" & vbCrLf & vbCrLf & _
                    "Continue?", MsgBoxStyle.OkCancel, "Set new key") = MsgBoxResult.Ok Then

            ' The Bulk API cannot match Update records on a non-Id key, so it is switched off here
            ' and not disabled.
            If Not selectedNewKey.Tag.ToString().ToLower().Equals("id") And UiRadioButtonUpdate.Checked Then
                If UiCheckBoxUseBulk.Checked Then
                    MsgBox("Bulk API cannot be used with non standard id's and Update")
                    UiCheckBoxUseBulk.Checked = False
                End If
            End If

            Dim parentNode As TreeNode = selectedNewKey.Parent

            'First, we need to remove the Key Matching image from the current 'Key'
            Dim tn As TreeNode

            ' Every key image at this level is raised by 2 before the new key is lowered by 2, so
            ' at most one key remains. If the current key is chosen again, it is raised here and
            ' then restored below.
            For Each tn In parentNode.nodes
                Select Case tn.ImageIndex

                    ' Images 0 and 1 are the key forms of 2 and 3, which is why the shift is 2.
                    Case 0, 1
                        tn.ImageIndex = tn.ImageIndex + 2
                        tn.SelectedImageIndex = tn.SelectedImageIndex + 2

                    Case 3
                        'Parent node
                        Dim pn As TreeNode

                        For Each pn In tn.Nodes
                            Select Case pn.ImageIndex
                                ' Child images are remapped to fixed values, not shifted: 10 and
                                ' 11 become 9, and 12 and 13 become 14.
                                Case 10, 11
                                    pn.ImageIndex = 9
                                    pn.SelectedImageIndex = 9

                                Case 12, 13
                                    pn.ImageIndex = 14
                                    pn.SelectedImageIndex = 14
                            End Select
                        Next
                End Select
            Next

            'Now set the new image on the correct object
            selectedNewKey.ImageIndex = selectedNewKey.ImageIndex - 2
            selectedNewKey.SelectedImageIndex = selectedNewKey.SelectedImageIndex - 2

            'We finished with all images, now set the parent object
            parentNode.Tag = selectedNewKey.Tag

            ' The parent's Tag now holds one field name. For Upsert this replaces the
            ' comma-separated list built in getSubFieldData.
            If parentNode.Tag.ToString().ToLower.Equals("id") Then
                _nonStandardId = False
            Else
                _nonStandardId = True
            End If

            ' The mode codes are 0 Insert, 1 Update, 2 Delete and 3 Upsert. If no mode is checked,
            ' the value stays 0 and the Insert branch runs.
            Dim tmpoValue As Integer

            If Me.UiRadioButtonUpdate.Checked Then
                tmpoValue = 1
            ElseIf Me.UiRadioButtonInsert.Checked Then
                tmpoValue = 0
            ElseIf Me.UiRadioButtonDelete.Checked Then
                tmpoValue = 2
            ElseIf Me.UiRadioButtonUpsert.Checked Then
                tmpoValue = 3
            End If

            Select Case tmpoValue
                Case 2, 0
                    Me.UiCheckBoxProcessBlank.Checked = False
                    Me.UiCheckBoxProcessBlank.Enabled = False

                    Me.UiCheckBoxRestoreFile.Checked = False
                    Me.UiCheckBoxRestoreFile.Enabled = False

                Case 1
                    ' A non-Id key on Update disables only the restore file. The blank-processing
                    ' option keeps its current state.
                    If _nonStandardId = True Then
                        Me.UiCheckBoxRestoreFile.Checked = False
                        Me.UiCheckBoxRestoreFile.Enabled = False

                    Else
                        Me.UiCheckBoxProcessBlank.Enabled = True
                        Me.UiCheckBoxRestoreFile.Enabled = True
                    End If

                Case 3
                    Me.UiCheckBoxProcessBlank.Enabled = True
                    Me.UiCheckBoxRestoreFile.Enabled = True

            End Select

        End If
    End Sub

    Protected Sub ExportNodeClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim oMEEx As New DataExport

        util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, oMEEx, oMEEx.officeFormAdornerDT)

        ' The node's display text is passed on as the object type, so this expects an object node
        ' and not a field node.
        Dim strOri As String = Me.TvDestination.SelectedNode.Text

        oMEEx.ObjectType = strOri
        oMEEx.setHelpIconVisibility(oMEEx)
        oMEEx.StartPosition = FormStartPosition.CenterScreen
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        oMEEx.ShowDialog()
        oMEEx.Dispose()
        GC.Collect()

    End Sub


    Protected Sub AutoMapClick(ByVal sender As Object, ByVal e As EventArgs)

        AutoMap(Me.TvDestination.SelectedNode)

    End Sub

    Protected Sub RemoveNodeClick(ByVal sender As Object, ByVal e As EventArgs)

        ' Unless the removed node has image 16, the parent's image is lowered by 1. This requires
        ' a selected node that has a parent.
        If Me.TvDestination.SelectedNode.ImageIndex <> 16 Then
            Me.TvDestination.SelectedNode.Parent.ImageIndex = Me.TvDestination.SelectedNode.Parent.ImageIndex - 1
            Me.TvDestination.SelectedNode.Parent.SelectedImageIndex = Me.TvDestination.SelectedNode.Parent.SelectedImageIndex - 1
        End If
        Me.TvDestination.SelectedNode.Remove()
        ' Runs after Remove, so the marking sees the tree without the removed node.
        MarkDataNodes()

    End Sub

#End Region

#End Region

#Region " Cache Metadata "

    Private Sub MassEffectNewLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' This control uses the loader without loading the file's data into it.
        Me.__DataImport1.DontLoadData = True
        Me.TvDestination.MouseWheelSpeed = LidorSystems.IntegralUI.Controls.WheelSpeed.Fast

    End Sub

    Public Sub LoadCacheMetaData()

        'See notes in the SetKeyInfo about setting up the cache

        If Me._massEffectCacheLoaded = False Then

            ' The cache is kept per organization, for example BaseDirCache + OrganizationID +
            ' "_MassEffectNewNodes.sav". Dir returns an empty string when the file is missing, and
            ' only then is metadata fetched from Salesforce.
            If Len(Dir(DemandTools.StartupGlobals.DTGlobalFiles.BaseDirCache() & DemandTools.StartupGlobals.DTGlobalUserVars.OrganizationID & "_MassEffectNewNodes.sav")) = 0 Then
                GetBaseMetaData()
            End If

            ' The tree is always built from the file, including right after GetBaseMetaData has
            ' written it. A fresh fetch and a cached load therefore give the same tree.
            LoadTreeNodes(DemandTools.StartupGlobals.DTGlobalFiles.BaseDirCache() & DemandTools.StartupGlobals.DTGlobalUserVars.OrganizationID & "_MassEffectNewNodes.sav")

            SetTreeNodes()

            Me.Refresh()

            'We're done, set the flag
            _massEffectCacheLoaded = True
            isLoaded = True

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the six operation trees from the global object list and writes them to the
    ''' organization's cache file.
    ''' </summary>
    Private Sub GetBaseMetaData()

        Dim tnInsert As New TreeNode
        Dim tnUpdate As New TreeNode
        Dim tnDelete As New TreeNode
        Dim tnUpsert As New TreeNode
        Dim tnExport As New TreeNode
        Dim tnUndelete As New TreeNode

        Dim sf As New sForceDT

        Me.mu_LableLoading.Visible = True
        Me.mu_LableLoading.BringToFront()

        ' DoEvents runs inside the loop below, so the button is disabled to stop a second fetch
        ' from starting while this one is still running.
        Me.UiButtonGetMetaData.Enabled = False

        Me.Refresh()

        'Clear subnode collection
        Me._insertNode.Nodes.Clear()
        Me._updateNode.Nodes.Clear()
        Me._deleteNode.Nodes.Clear()
        Me._upsertNode.Nodes.Clear()
        Me._exportNode.Nodes.Clear()
        Me._undeleteNode.Nodes.Clear()

        For Each doResult As salesforce.Sforce.DescribeGlobalSObjectResult In DemandTools.StartupGlobals.DTGlobalMetaData.SalesforceObjects.sobjects

            Me.mu_LableLoading.Text = My.Resources.MassEffectNew_GetBaseMetaData_Loading_MassEffect_meta_data & vbCrLf & My.Resources.MassEffectNew_GetBaseMetaData_Table__ & doResult.label

            ' This repaints the loading label once for each object. Without it the label would
            ' show no progress until the loop ends.
            System.Windows.Forms.Application.DoEvents()

            getFieldData(tnInsert, tnUpdate, tnDelete, tnUpsert, tnExport, tnUndelete, doResult)

            'Only show tables that have fields that we can insert to, update with or upsert with
            If Not IsNothing(tnInsert) Then
                If tnInsert.Nodes.Count > 0 Then
                    Me._insertNode.Nodes.Add(tnInsert)
                End If
            End If
            If Not IsNothing(tnUpdate) Then
                If tnUpdate.Nodes.Count > 0 Then
                    Me._updateNode.Nodes.Add(tnUpdate)
                End If
            End If
            If Not IsNothing(tnDelete) Then
                If tnDelete.Nodes.Count > 0 Then
                    Me._deleteNode.Nodes.Add(tnDelete)
                End If
            End If
            If Not IsNothing(tnUndelete) Then
                If tnUndelete.Nodes.Count > 0 Then
                    Me._undeleteNode.Nodes.Add(tnUndelete)
                End If
            End If
            If Not IsNothing(tnUpsert) Then
                If tnUpsert.Nodes.Count > 0 Then
                    Me._upsertNode.Nodes.Add(tnUpsert)
                End If
            End If
            ' Unlike the other operations, Export keeps an object even when its node has no
            ' children.
            If Not IsNothing(tnExport) Then
                Me._exportNode.Nodes.Add(tnExport)
            End If
        Next

        ' The file is written only after every object has been processed, so a partial fetch never
        ' reaches the cache.
        SaveTreeNodes(DemandTools.StartupGlobals.DTGlobalFiles.BaseDirCache() & DemandTools.StartupGlobals.DTGlobalUserVars.OrganizationID & "_MassEffectNewNodes.sav")

        Me.mu_LableLoading.Visible = False

        Me.UiButtonGetMetaData.Enabled = True

        Me.Refresh()

    End Sub

    Private Sub getSubFieldData(ByRef BaseNode As TreeNode, ByVal meMode As MassEffectProcessType, ByRef doResult As salesforce.Sforce.DescribeSObjectResult, ByRef validUpsertObject As Boolean)

        ' Resetting here makes sure the upsert flag reflects only this object. Clearing the
        ' children lets the same BaseNode be filled again.
        validUpsertObject = False
        BaseNode.Nodes.Clear()

        Dim oSfField As salesforce.Sforce.Field
        Dim ownerValid As Boolean
        Dim tnNodeTemp As TreeNode

        Select Case meMode

            Case MassEffectProcessType.Update

                ownerValid = False
                For Each oSfField In doResult.fields

                    If oSfField.type = salesforce.Sforce.fieldType.id Then

                        ' The leading space is added to the text and the sort tag, which keeps the
                        ' Id node apart from the label-based field nodes. In Update the sort tag
                        ' uses the label, and in Upsert it uses the name.
                        tnNodeTemp = New TreeNode(" " & oSfField.name)
                        tnNodeTemp.Tag = oSfField.name
                        tnNodeTemp.SortTag = " " & oSfField.label
                        ' The Id field starts as the object's key, and image 0 is its key form.
                        ' SetNewKeyClick relies on this.
                        BaseNode.Tag = oSfField.name

                        'These will have to be manually added to the SOQL statement since lookups are not supported in update
                        tnNodeTemp.ImageIndex = 0
                        tnNodeTemp.SelectedImageIndex = 0

                        BaseNode.Nodes.Add(tnNodeTemp)

                    End If

                    If oSfField.updateable Then

                        tnNodeTemp = New TreeNode(oSfField.label)

                        'See notes on new fields in the GetFieldDataMeth
                        If StartupGlobals.DTGlobalPrims.MassEffectShowFields Then tnNodeTemp.Text = tnNodeTemp.Text & " - [" & oSfField.name & "]"
                        tnNodeTemp.Tag = oSfField.name
                        tnNodeTemp.SortTag = oSfField.label

                        'Completely default image
                        tnNodeTemp.ImageIndex = 2
                        tnNodeTemp.SelectedImageIndex = 2

                        BaseNode.Nodes.Add(tnNodeTemp)

                    End If

                    'Give a tag alias for the OwnerID field if required
                    If oSfField.name.ToLower = "ownerid" Then ownerValid = True

                Next

                ' The Owner Alias node, tagged "__Alias", is added whenever the object has an
                ' OwnerId field, even if OwnerId itself is not updateable.
                If ownerValid Then
                    '  Add a node for owneralias
                    '  Set a key for the table so we know whether the object supports key assignments and for the Name field so we can change it around

                    tnNodeTemp = New TreeNode("Owner Alias")
                    tnNodeTemp.Tag = "__Alias"
                    tnNodeTemp.SortTag = "Owner Alias"
                    tnNodeTemp.ImageIndex = 2
                    tnNodeTemp.SelectedImageIndex = 2
                    BaseNode.Nodes.Add(tnNodeTemp)
                End If


            Case MassEffectProcessType.Upsert

                'For upsert, in order to show a pulldown when we don't do in insert or uupdate we need to combine these modes
                'Since fields can come from many objects though, we need to determine if the table/object supports insert,update or upsert and hide out nodes if there are not objects that support it
                ownerValid = False
                For Each oSfField In doResult.fields

                    If oSfField.type = salesforce.Sforce.fieldType.id Then

                        tnNodeTemp = New TreeNode(" " & oSfField.name)
                        tnNodeTemp.Tag = oSfField.name
                        tnNodeTemp.SortTag = " " & oSfField.name
                        ' For Upsert the Tag builds a comma-separated list of Id fields, for
                        ' example "Id,". It is appended to and not replaced.
                        BaseNode.Tag = BaseNode.Tag & oSfField.name & ","

                        'These will have to be manually added to the SOQL statement since lookups are not supported in update
                        tnNodeTemp.ImageIndex = 2
                        tnNodeTemp.SelectedImageIndex = 2
                        tnNodeTemp.StateImageIndex = 8

                        validUpsertObject = True


                        BaseNode.Nodes.Add(tnNodeTemp)

                    End If
                    If oSfField.updateable = True Or oSfField.createable = True Then

                        tnNodeTemp = New TreeNode(oSfField.label)

                        'See notes on new fields in the GetFieldDataMeth
                        If StartupGlobals.DTGlobalPrims.MassEffectShowFields Then tnNodeTemp.Text = tnNodeTemp.Text & " - [" & oSfField.name & "]"
                        tnNodeTemp.Tag = oSfField.name
                        tnNodeTemp.SortTag = oSfField.label

                        'Completely default image
                        tnNodeTemp.ImageIndex = 2
                        tnNodeTemp.SelectedImageIndex = 2
                        ' Image state 8 marks fields that can match an upsert: external ids,
                        ' idLookup fields and Id. The object is valid for upsert if at least one
                        ' such field exists.
                        If oSfField.externalId Or oSfField.idLookup Or oSfField.name.ToLower.Equals("id") Then
                            tnNodeTemp.StateImageIndex = 8
                            validUpsertObject = True
                        End If

                        BaseNode.Nodes.Add(tnNodeTemp)

                    End If

                    'Give a tag alias for the OwnerID field if required
                    If oSfField.name.ToLower = "ownerid" Then ownerValid = True

                Next

                If ownerValid Then
                    '  Add a node for owneralias
                    '  Set a key for the table so we know whether the object supports key assignments and for the Name field so we can change it around

                    tnNodeTemp = New TreeNode("Owner Alias")
                    tnNodeTemp.Tag = "__Alias"
                    tnNodeTemp.SortTag = "Owner Alias"
                    tnNodeTemp.ImageIndex = 2
                    tnNodeTemp.SelectedImageIndex = 2
                    BaseNode.Nodes.Add(tnNodeTemp)
                End If

            Case MassEffectProcessType.Insert

                ownerValid = False
                For Each oSfField In doResult.fields

                    ' Insert has no match key, so no Id node is added and BaseNode.Tag is left
                    ' untouched.
                    If oSfField.createable Then

                        tnNodeTemp = New TreeNode(oSfField.label)

                        'See notes on new fields in the GetFieldDataMeth
                        If StartupGlobals.DTGlobalPrims.MassEffectShowFields Then tnNodeTemp.Text = tnNodeTemp.Text & " - [" & oSfField.name & "]"
                        tnNodeTemp.Tag = oSfField.name
                        tnNodeTemp.SortTag = oSfField.label

                        tnNodeTemp.ImageIndex = 2
                        tnNodeTemp.SelectedImageIndex = 2

                        BaseNode.Nodes.Add(tnNodeTemp)

                    End If

                    'Give a tag alias for the OwnerID field if required
                    If oSfField.name.ToLower = "ownerid" Then ownerValid = True

                Next

                If ownerValid Then
                    '  Add a node for owneralias
                    '  Set a key for the table so we know whether the object supports key assignments and for the Name field so we can change it around

                    tnNodeTemp = New TreeNode("Owner Alias")
                    tnNodeTemp.Tag = "__Alias"
                    tnNodeTemp.SortTag = "Owner Alias"
                    tnNodeTemp.ImageIndex = 2
                    tnNodeTemp.SelectedImageIndex = 2
                    BaseNode.Nodes.Add(tnNodeTemp)
                End If

            Case MassEffectProcessType.Delete
                ' Delete and Undelete show only Id-type fields, with no leading space, no Owner
                ' Alias and no field list.
                For Each oSfField In doResult.fields

                    If oSfField.type = salesforce.Sforce.fieldType.id Then

                        tnNodeTemp = New TreeNode(oSfField.name)
                        tnNodeTemp.Tag = oSfField.name
                        BaseNode.Tag = oSfField.name

                        'These will have to be manually added to the SOQL statement since lookups are not supported in update
                        tnNodeTemp.ImageIndex = 0
                        tnNodeTemp.SelectedImageIndex = 0

                        BaseNode.Nodes.Add(tnNodeTemp)

                    End If

                Next

            Case MassEffectProcessType.Undelete
                For Each oSfField In doResult.fields

                    If oSfField.type = salesforce.Sforce.fieldType.id Then

                        tnNodeTemp = New TreeNode(oSfField.name)
                        tnNodeTemp.Tag = oSfField.name
                        BaseNode.Tag = oSfField.name

                        'These will have to be manually added to the SOQL statement since lookups are not supported in update
                        tnNodeTemp.ImageIndex = 0
                        tnNodeTemp.SelectedImageIndex = 0

                        BaseNode.Nodes.Add(tnNodeTemp)

                    End If

                Next
        End Select

    End Sub

#End Region


End Class
