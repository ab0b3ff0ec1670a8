' Implements field mapping between a source tree and a destination tree of Salesforce object
' fields. Dragging across the trees creates or removes mapping nodes, and right-clicking the
' destination tree opens a menu of per-node actions. All node state lives in ImageIndex and
' StateImageIndex. Fields move 2→3 and getKeyNode's candidates 0→1 when they gain a first child,
' mapping children switch among 9–14, and transform children use 16. The mouse-down handler sets
' TvDestination.SelectedNode before showing a menu, and each click handler then acts on that
' selected node. Field metadata for menu choices comes from DTGlobalMetaData.
Imports salesforce.Sforce
Imports Janus.Windows.UI.Dock
Imports System.Windows.Forms
Imports LidorSystems.IntegralUI.Lists
Partial Public Class MassEffectNew
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Handles drops on both trees. A drop on TvDestination maps the dragged source node by adding
    ''' a clone under the target field. A drop on TvSource unmaps by deleting the dragged
    ''' destination child. Drops onto empty space or inside the same tree change nothing.
    ''' </summary>
    Public Sub TreeViewDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TvDestination.DragDrop, TvSource.DragDrop
        ' verify that we haven't already dragged and dropped the same column...

        If e.Data.GetDataPresent("LidorSystems.IntegralUI.Lists.TreeNode", False) Then
            ' Drag coordinates arrive in screen space, so they are converted to the receiving
            ' tree's client space before hit-testing.
            Dim loc As System.Drawing.Point = CType(sender, LidorSystems.IntegralUI.Lists.TreeView).PointToClient(New Point(e.X, e.Y))

            ' The target node should be based on the parent node not the drag node
            Dim targetNode As LidorSystems.IntegralUI.Lists.TreeNode = CType(sender, LidorSystems.IntegralUI.Lists.TreeView).GetNodeAt(loc)

            ' This is the live node from the other tree, not a copy, so the steps below mark or
            ' remove it directly.
            Dim movenode As LidorSystems.IntegralUI.Lists.TreeNode = CType(e.Data.GetData("LidorSystems.IntegralUI.Lists.TreeNode"), LidorSystems.IntegralUI.Lists.TreeNode)
            Dim newnode As LidorSystems.IntegralUI.Lists.TreeNode

            If IsNothing(targetNode) Then
                Return
            End If
            ' Moving a node within one tree has no mapping meaning, so only cross-tree drops
            ' continue.
            If targetNode.TreeView Is movenode.TreeView Then
                Return
            End If

            ' this is primary logic for field mapping.
            ' We need to trap for dragging on to source, dragging to detail and lookup baesd fields,

            Select Case sender.name.ToString
                Case "TvDestination"
                    If util.CheckMasterNode(targetNode) Then
                        MsgBox("You already have a mapping to one of the other salesforce object types.  You can only assign mappings to one salesforce object at a time", MsgBoxStyle.Information, "Mapping Error")
                        Return
                    End If
                    ' dragging a source column or lookup reference to destination tree
                    ' only allow to top level
                    If targetNode.ImageIndex = 3 Then
                        MsgBox("You already have a mapping to this item")
                        Return
                    ElseIf Not targetNode.ImageIndex = 2 And targetNode.ImageIndex <> 0 Then
                        MsgBox("Invalid destination location")
                        Return
                    ElseIf movenode.GetNodeCount(True) > 0 Then
                        MsgBox("You can not move this item")
                        Return
                    End If
                ' On an unmap, the drop target only gates the drop; it is the dragged destination
                ' child that gets removed.
                Case "TvSource"
                    ' dragging a destination field back to the source tree
                    ' only top level
                    If util.CountString(targetNode.FullPath) <> 0 Then
                        MsgBox("You can only drag back to the main worksheet")
                        Return
                    ElseIf movenode.GetNodeCount(True) > 0 Then
                        MsgBox("You can not move this item")
                        Return
                    ElseIf util.CountString(movenode.FullPath) <= 1 Then
                        MsgBox("you can not move the mapping desination fields")
                        Return
                    End If
            End Select

            ' Every rejected case has already returned, so only the chosen action remains.
            If sender.name = "TvDestination" Then
                ' do the update, breaking the reference between the tree and the data
                movenode.StateImageIndex = 5
                ' Only the first mapping bumps the target to its mapped icon (2→3, 0→1). The
                ' source node stays in its tree, flagged with state image 5.
                If targetNode.GetNodeCount(False) = 0 Then
                    targetNode.ImageIndex = targetNode.ImageIndex + 1
                    targetNode.SelectedImageIndex = targetNode.SelectedImageIndex + 1
                End If
                ' The clone becomes the mapping child. Image 9 is the default input-data mode, and
                ' its state image is cleared so it does not carry the source's 5.
                newnode = movenode.Clone
                newnode.ImageIndex = 9
                newnode.SelectedImageIndex = 9
                newnode.StateImageIndex = -1
                targetNode.Nodes.Add(newnode)
                targetNode.Expand()
            Else
                ' do the undo, breaking the reference between the tree and the data
                movenode.StateImageIndex = -1
                ' This reverses the first-mapping bump. When this is the parent's last child, the
                ' parent icon steps back (3→2, 1→0) before the child is removed.
                If movenode.Parent.GetNodeCount(False) = 1 Then
                    movenode.Parent.ImageIndex = movenode.Parent.ImageIndex - 1
                    movenode.Parent.SelectedImageIndex = movenode.Parent.SelectedImageIndex - 1
                End If
                movenode.Remove()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Case-insensitive whitelist of metadata types that get the merge menu options. For example,
    ''' "Currency" lowers to "currency" and returns True, while "string" falls to Case Else and
    ''' returns False.
    ''' </summary>
    Private Function Mergeable(fieldtype As String) As Boolean
        Select Case fieldtype.ToLower
            Case "boolean"
                Return True
            Case "multipicklist"
                Return True
            Case "textarea"
                Return True
            Case "int"
                Return True
            Case "double"
                Return True
            Case "currency"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' The checked node is a mapping child, its parent is the field and its grandparent the object,
    ''' so the grandparent's children are the object's fields. The first field with image 0 or 1 is
    ''' returned. This happens only in Update or Upsert mode; otherwise, or when the node lacks two
    ''' ancestors and the lookup throws, the result is Nothing.
    ''' </summary>
    Private Function getKeyNode(ByRef checkNode As LidorSystems.IntegralUI.Lists.TreeNode) As LidorSystems.IntegralUI.Lists.TreeNode
        Try

            If UiRadioButtonUpdate.Checked Or UiRadioButtonUpsert.Checked Then
                For Each keynode As LidorSystems.IntegralUI.Lists.TreeNode In checkNode.Parent.Parent.Nodes
                    If keynode.ImageIndex = 1 Or keynode.ImageIndex = 0 Then
                        Return keynode
                    End If
                Next
            End If
        Catch ex As Exception
            Return Nothing
        End Try
        Return Nothing

    End Function
    ''' <summary>
    ''' On a right-click, builds and shows a context menu chosen by the clicked node's ImageIndex.
    ''' The node is selected first because every menu handler works on TvDestination.SelectedNode.
    ''' Other buttons, or a click on empty space, do nothing.
    ''' </summary>
    Private Sub TvDestinationMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TvDestination.MouseDown
        Dim loc As Point
        If e.Button = MouseButtons.Right Then
            loc.X = e.X
            loc.Y = e.Y
            Dim targetNode As LidorSystems.IntegralUI.Lists.TreeNode = TvDestination.GetNodeAt(e.X, e.Y)

            If Not IsNothing(targetNode) Then

                With targetNode
                    Select Case .ImageIndex
                        ' Mapping children use 9/10/11 for input data (default, merge,
                        ' update-if-empty) and 14/13/12 for a constant (default, merge,
                        ' update-if-empty). The items below switch a node among these codes.
                        Case 9, 10, 11, 12, 13, 14
                            Dim mmi As MenuItem
                            Dim keyNode As LidorSystems.IntegralUI.Lists.TreeNode
                            TvDestination.SelectedNode = targetNode
                            muDestNodeMenu.MenuItems.Clear()
                            muDestNodeMenu.MenuItems.Add("Remove", AddressOf RemoveNodeClick)
                            keyNode = getKeyNode(targetNode)
                            ' Update-if-empty and merge modes are offered only when the node
                            ' getKeyNode returns has tag "id" (any case) or a positive state
                            ' image.
                            If Not IsNothing(keyNode) AndAlso (keyNode.Tag.ToString.ToLower.Equals("id") Or keyNode.StateImageIndex > 0) Then
                                If targetNode.ImageIndex = 9 Or targetNode.ImageIndex = 10 Then
                                    muDestNodeMenu.MenuItems.Add("Update from input data only if the field is empty in Salesforce", AddressOf UpdateIfEmptyClick)
                                End If
                                If targetNode.ImageIndex = 14 Or targetNode.ImageIndex = 13 Then
                                    muDestNodeMenu.MenuItems.Add("Update with constant value only if the field is empty in Salesforce", AddressOf UpdateIfEmptyConstantClick)
                                End If
                                If targetNode.ImageIndex = 9 Or targetNode.ImageIndex = 11 Then
                                    ' The field's type is looked up by object name (grandparent
                                    ' text) and field name (parent tag) to decide whether merging
                                    ' applies.
                                    Dim detailMetaTable As DataTable = DTGlobalMetaData.MetaDataTable(targetNode.Parent.Parent.Text)
                                    Dim fieldtype As String = util.getMetaFieldValue(detailMetaTable, CStr(targetNode.Parent.Tag), "type")

                                    If Mergeable(fieldtype) Then
                                        muDestNodeMenu.MenuItems.Add("Merge input data with existing values in Salesforce", AddressOf MergeDataClick)
                                    End If
                                End If
                                If targetNode.ImageIndex = 14 Or targetNode.ImageIndex = 12 Then
                                    Dim detailMetaTable As DataTable = DTGlobalMetaData.MetaDataTable(targetNode.Parent.Parent.Text)
                                    Dim fieldtype As String = util.getMetaFieldValue(detailMetaTable, CStr(targetNode.Parent.Tag), "type")

                                    If Mergeable(fieldtype) Then
                                        muDestNodeMenu.MenuItems.Add("Merge constant value with existing values in Salesforce", AddressOf MergeDataConstantClick)
                                    End If
                                End If
                            End If
                            ' Every non-default mode gets a way back. UpdateDataClick turns 12/13
                            ' into 14 and 10/11 into 9.
                            If targetNode.ImageIndex = 11 Or targetNode.ImageIndex = 10 Or targetNode.ImageIndex = 12 Or targetNode.ImageIndex = 13 Then
                                muDestNodeMenu.MenuItems.Add("Update Data (default)", AddressOf UpdateDataClick)
                            End If

                            ' If a node has children, it can not be mapped, so no transformations are valid
                            If targetNode.GetNodeCount(True) = 0 Then

                                ' All transform items share one handler, which stores the clicked
                                ' caption as the new node's text and tag.
                                mmi = _muDestNodeMenu.MenuItems.Add("Transform")
                                mmi.MenuItems.Add("Propercase Name", AddressOf AddEnrichmentNode)
                                mmi.MenuItems.Add("Propercase Name IC", AddressOf AddEnrichmentNode)
                                mmi.MenuItems.Add("Upper Case", AddressOf AddEnrichmentNode)
                                mmi.MenuItems.Add("Lower Case", AddressOf AddEnrichmentNode)
                                mmi.MenuItems.Add("Country Match 2Char", AddressOf AddEnrichmentNode)
                                mmi.MenuItems.Add("Country Match 3Char", AddressOf AddEnrichmentNode)
                                mmi.MenuItems.Add("Country Match Long", AddressOf AddEnrichmentNode)
                                mmi.MenuItems.Add("NA Phone Fix", AddressOf AddEnrichmentNode)
                                mmi.MenuItems.Add("Zip Code Clean", AddressOf AddEnrichmentNode)
                                mmi.MenuItems.Add("State Match Short", AddressOf AddEnrichmentNode)
                                mmi.MenuItems.Add("State Match Long", AddressOf AddEnrichmentNode)
                                mmi.MenuItems.Add("Filename With Extension", AddressOf AddEnrichmentNode)
                            End If
                            ' loc is in the tree's client coordinates, which is what Show expects
                            ' together with its control argument.
                            muDestNodeMenu.Show(targetNode.TreeView, loc)
                        Case 15
                            TvDestination.SelectedNode = targetNode
                            muDestNodeMenu.MenuItems.Clear()
                            muDestNodeMenu.MenuItems.Add("Remove", AddressOf RemoveNodeClick)
                            muDestNodeMenu.Show(targetNode.TreeView, loc)
                        ' Image 4 nodes get Export Table, plus AutoMap when export mode is not
                        ' selected.
                        Case 4
                            TvDestination.SelectedNode = targetNode
                            muDestNodeMenu.MenuItems.Clear()

                            muDestNodeMenu.MenuItems.Add("Export Table", AddressOf ExportNodeClick)
                            If Not _UiRadioButtonExport.Checked Then
                                muDestNodeMenu.MenuItems.Add("AutoMap", AddressOf AutoMapClick)
                            End If
                            muDestNodeMenu.Show(targetNode.TreeView, loc)
                        ' An unmapped field gets key, foreign-key, constant and field-info
                        ' actions.
                        Case 2

                            Dim mmi As MenuItem
                            TvDestination.SelectedNode = targetNode

                            muDestNodeMenu.MenuItems.Clear()
                            ' And binds tighter than Or, so this reads Update Or (Upsert And state
                            ' 8). In Update mode Set as Key is always offered; in Upsert mode only
                            ' for state image 8.
                            If UiRadioButtonUpdate.Checked Or UiRadioButtonUpsert.Checked And targetNode.StateImageIndex = 8 Then
                                muDestNodeMenu.MenuItems.Add("Set as Key", AddressOf SetNewKeyClick)
                            End If
                            ' State 7 is set by SetForeignKeyClick, so such a field is offered
                            ' removal instead of a new reference. getReferenceNode returns Nothing
                            ' for fields with no referenceTo, and then no item is added.
                            If UiRadioButtonUpsert.Checked AndAlso targetNode.StateImageIndex.Equals(7) Then
                                muDestNodeMenu.MenuItems.Add("Remove Foreign Key", AddressOf RemoveForeignKeyClick)
                            ElseIf UiRadioButtonUpsert.Checked Then
                                mmi = getReferenceNode(targetNode)
                                If Not IsNothing(mmi) Then
                                    muDestNodeMenu.MenuItems.Add(mmi)
                                End If
                            End If
                            muDestNodeMenu.MenuItems.Add("Add Constant", AddressOf SetAddConstantClick)
                            muDestNodeMenu.MenuItems.Add(getMetaNode(targetNode))
                            _lastMenuPoint = TvDestination.PointToScreen(loc)

                            muDestNodeMenu.Show(targetNode.TreeView, loc)
                        ' A mapped field uses the same Set as Key condition as case 2. When that
                        ' condition fails, no menu is shown at all.
                        Case 3
                            TvDestination.SelectedNode = targetNode
                            muDestNodeMenu.MenuItems.Clear()
                            If UiRadioButtonUpdate.Checked Or UiRadioButtonUpsert.Checked And targetNode.StateImageIndex = 8 Then
                                muDestNodeMenu.MenuItems.Add("Set as Key", AddressOf SetNewKeyClick)
                                _lastMenuPoint = TvDestination.PointToScreen(loc)
                                muDestNodeMenu.Show(targetNode.TreeView, loc)
                            End If
                        ' Transform nodes added by AddEnrichmentNode can only be removed.
                        Case 16
                            TvDestination.SelectedNode = targetNode
                            _lastMenuPoint = loc
                            muDestNodeMenu.MenuItems.Clear()
                            muDestNodeMenu.MenuItems.Add("Remove", AddressOf RemoveNodeClick)
                            muDestNodeMenu.Show(targetNode.TreeView, loc)
                    End Select
                End With
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds a Field Info submenu whose items have no click handlers, from the field's metadata
    ''' looked up by object (parent text) and field name (node tag). The size line depends on the
    ''' type: int shows digits, double and currency show precision, and anything else shows length.
    ''' Exceptions while adding items are swallowed, so a partly filled menu can be returned. The
    ''' FieldInfo lookup itself sits outside the Try.
    ''' </summary>
    Private Function getMetaNode(ByVal node As LidorSystems.IntegralUI.Lists.TreeNode) As MenuItem
        Dim metaStuff As New MenuItem("Field Info: " & node.Tag)
        Dim dt As DataTable = DTGlobalMetaData.MetaDataTable(node.Parent.Text)
        Dim fieldinfo = DTGlobalMetaData.SfMetaStore.FieldInfo(node.Parent.Text, node.Tag)
        Dim mm1 As MenuItem
        Try
            With metaStuff.MenuItems
                .Add("Type: " & fieldinfo.type.ToString)
            End With
            Select Case fieldinfo.type.ToString.ToLower
                Case "int"
                    metaStuff.MenuItems.Add("Integer Digits: " & fieldinfo.digits)
                Case "double", "currency"
                    metaStuff.MenuItems.Add("Floating Point Precision: " & fieldinfo.precision)
                Case Else
                    metaStuff.MenuItems.Add("Length: " & fieldinfo.length)
            End Select
            metaStuff.MenuItems.Add("Label: " & fieldinfo.label)
            metaStuff.MenuItems.Add("Not Required: " & fieldinfo.nillable)
            If Not IsNothing(fieldinfo.referenceTo) Then
                mm1 = metaStuff.MenuItems.Add("Reference To")
                For Each reference As String In fieldinfo.referenceTo
                    mm1.MenuItems.Add(reference)
                Next
            End If
            metaStuff.MenuItems.Add("External ID: " & fieldinfo.externalId)
            metaStuff.MenuItems.Add("Unique: " & fieldinfo.unique)
            metaStuff.MenuItems.Add("Autonumber: " & fieldinfo.autoNumber)
            metaStuff.MenuItems.Add("Calculated: " & fieldinfo.calculated)
            metaStuff.MenuItems.Add("Createable: " & fieldinfo.createable)
            metaStuff.MenuItems.Add("Filterable: " & fieldinfo.filterable)
            ' Picklist values get their own submenu, with one item per entry value.
            If Not IsNothing(fieldinfo.picklistValues) Then
                mm1 = metaStuff.MenuItems.Add("Reference To:")
                For Each picklist As salesforce.Sforce.PicklistEntry In fieldinfo.picklistValues
                    mm1.MenuItems.Add(picklist.value)
                Next
            End If
        Catch ex As Exception

        End Try
        Return metaStuff
    End Function


    ''' <summary>
    ''' Returns Nothing for fields without referenceTo. For a lookup field it returns a "Foreign Key
    ''' Upsert" menu with one submenu per referenced object, captioned relationshipName/object. Each
    ''' submenu holds that object's external-ID fields, wired to SetForeignKeyClick. For example,
    ''' relationship Account pointing to Account gives "Account/Account". A referenced object
    ''' without external-ID fields gets an empty submenu.
    ''' </summary>
    Private Function getReferenceNode(ByVal node As LidorSystems.IntegralUI.Lists.TreeNode) As MenuItem
        Dim metaStuff As MenuItem = Nothing
        Dim mm0, mm1, mm2 As MenuItem
        Dim dt As DataTable = DTGlobalMetaData.MetaDataTable(node.Parent.Text)
        Dim fieldinfo = DTGlobalMetaData.SfMetaStore.FieldInfo(node.Parent.Text, node.Tag)

        If IsNothing(fieldinfo.referenceTo) Then
            mm0 = Nothing
        Else
            metaStuff = New MenuItem("Foreign Key Upsert")
            For Each reference As String In fieldinfo.referenceTo
                mm1 = New System.Windows.Forms.MenuItem(fieldinfo.relationshipName & "/" & reference)
                metaStuff.MenuItems.Add(mm1)
                dt = DTGlobalMetaData.MetaDataTable(reference)
                For Each field As salesforce.Sforce.Field In DTGlobalMetaData(reference).fields
                    If field.externalId Then
                        mm2 = New System.Windows.Forms.MenuItem(field.name, AddressOf SetForeignKeyClick)
                        mm1.MenuItems.Add(mm2)
                    End If
                Next

            Next
            mm0 = metaStuff

        End If


        getReferenceNode = mm0
        Exit Function
    End Function

    ''' <summary>
    ''' Adds a transform child (image 16) under the selected mapping node. The Transform submenu is
    ''' built only for mapping nodes without children, so this menu gives a mapping node at most one
    ''' transform.
    ''' </summary>
    Protected Sub AddEnrichmentNode(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myitem As MenuItem = CType(sender, MenuItem)
        Dim tempNode As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode(myitem.Text)
        tempNode.Tag = myitem.Text
        tempNode.SelectedImageIndex = 16
        tempNode.ImageIndex = 16
        Dim mytargetNode As LidorSystems.IntegralUI.Lists.TreeNode = TvDestination.SelectedNode
        mytargetNode.Nodes.Add(tempNode)
        mytargetNode.Expand()
    End Sub

    Protected Sub UpdateIfEmptyClick(ByVal sender As Object, ByVal e As System.EventArgs)
        TvDestination.SelectedNode.ImageIndex = 11
        TvDestination.SelectedNode.SelectedImageIndex = 11
    End Sub

    Protected Sub UpdateIfEmptyConstantClick(ByVal sender As Object, ByVal e As System.EventArgs)
        TvDestination.SelectedNode.ImageIndex = 12
        TvDestination.SelectedNode.SelectedImageIndex = 12
    End Sub

    ''' <summary>
    ''' Restores the default mode while keeping the mapping's kind: 12/13 become 14, and anything
    ''' else becomes 9. It tests SelectedImageIndex, which the handlers here keep equal to
    ''' ImageIndex.
    ''' </summary>
    Protected Sub UpdateDataClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myNode As LidorSystems.IntegralUI.Lists.TreeNode = TvDestination.SelectedNode
        If myNode.SelectedImageIndex = 13 Or myNode.SelectedImageIndex = 12 Then
            TvDestination.SelectedNode.ImageIndex = 14
            TvDestination.SelectedNode.SelectedImageIndex = 14
        Else
            TvDestination.SelectedNode.ImageIndex = 9
            TvDestination.SelectedNode.SelectedImageIndex = 9
        End If
    End Sub

    ''' <summary>
    ''' Marks an input mapping as merge (10); it is offered only for field types that Mergeable
    ''' accepts.
    ''' </summary>
    Protected Sub MergeDataClick(ByVal sender As Object, ByVal e As System.EventArgs)
        TvDestination.SelectedNode.ImageIndex = 10
        TvDestination.SelectedNode.SelectedImageIndex = 10
    End Sub

    Protected Sub MergeDataConstantClick(ByVal sender As Object, ByVal e As System.EventArgs)
        TvDestination.SelectedNode.ImageIndex = 13
        TvDestination.SelectedNode.SelectedImageIndex = 13
    End Sub


    ''' <summary>
    ''' Adds a constant mapping under an unmapped field. The field is first bumped to its mapped
    ''' icon and a "Constant = " child with image 14 is added; then the value dialog opens beside
    ''' that child. If the dialog reports an error or closes without ReturnStatus, both changes are
    ''' undone.
    ''' </summary>
    Protected Sub SetAddConstantClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim oMassEffectSetConstant As MassEffectSetConstant
        Dim mynode As LidorSystems.IntegralUI.Lists.TreeNode
        Dim childnode As LidorSystems.IntegralUI.Lists.TreeNode
        Dim objectType As String
        Dim posPoint As Point = New Point()
        mynode = TvDestination.SelectedNode
        If mynode.GetNodeCount(True) > 0 Then
            MsgBox("You already have a mapping on this node.  You must remove this mapping before you can add a constant", MsgBoxStyle.Information, "MassEffect")
            Return
        End If
        ' Level 1 means directly under an object root, so the parent's text is the object name and
        ' the node's tag is the field name.
        If mynode.Level <> 1 Then
            MsgBox("You can only set a constant that is one level deep from the source object")
        Else
            objectType = mynode.Parent.Text
            mynode.ImageIndex = mynode.ImageIndex + 1
            mynode.SelectedImageIndex = mynode.SelectedImageIndex + 1
            childnode = New LidorSystems.IntegralUI.Lists.TreeNode("Constant = ")
            childnode.ImageIndex = 14
            childnode.SelectedImageIndex = 14
            mynode.Nodes.Add(childnode)
            mynode.Expand()
            ' The child's top-right corner, converted to screen coordinates, places the dialog
            ' next to the new node.
            posPoint.Y = childnode.Bounds.Top
            posPoint.X = childnode.Bounds.Right
            posPoint = TvDestination.PointToScreen(posPoint)
            oMassEffectSetConstant = New MassEffectSetConstant
            util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, oMassEffectSetConstant, oMassEffectSetConstant.officeFormAdornerDT)
            If UiRadioButtonUpdate.Checked Then
                oMassEffectSetConstant.UpdateMode = True
            End If
            oMassEffectSetConstant.ObjectType = objectType
            oMassEffectSetConstant.Field = mynode.Tag
            oMassEffectSetConstant.NewLocation = posPoint
            oMassEffectSetConstant.ShowValues()
            ' ErrorOnForm is checked after ShowValues, so a failure while loading values skips the
            ' dialog and goes straight to the rollback.
            If Not oMassEffectSetConstant.ErrorOnForm Then
                oMassEffectSetConstant.ShowDialog()
                If oMassEffectSetConstant.ReturnStatus Then
                    ' The raw value goes into Tag, while Text keeps the display prefix.
                    childnode.Text = "Constant = " & oMassEffectSetConstant.SetValue
                    childnode.Tag = oMassEffectSetConstant.SetValue

                Else
                    childnode.Remove()
                    mynode.ImageIndex = mynode.ImageIndex - 1
                    mynode.SelectedImageIndex = mynode.SelectedImageIndex - 1
                End If
            Else
                childnode.Remove()
                mynode.ImageIndex = mynode.ImageIndex - 1
                mynode.SelectedImageIndex = mynode.SelectedImageIndex - 1
            End If
            oMassEffectSetConstant.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' The clicked item is an external-ID field, and its parent item carries the
    ''' relationship/object caption from getReferenceNode. Both are appended to the field's text,
    ''' e.g. " {Ref to:Account/Account via:ExtKey__c}". State 7 then makes the menu offer removal
    ''' next time.
    ''' </summary>
    Private Sub SetForeignKeyClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mytargetNode As LidorSystems.IntegralUI.Lists.TreeNode = TvDestination.SelectedNode
        Dim newitem As System.Windows.Forms.MenuItem = CType(sender, MenuItem)
        Dim reference As System.Windows.Forms.MenuItem = CType(newitem.Parent, MenuItem)
        mytargetNode.Text &= " {Ref to:" & reference.Text & " via:" & newitem.Text & "}"
        mytargetNode.StateImageIndex = 7
    End Sub

    ''' <summary>
    ''' Cuts the text at " {Ref", the marker that SetForeignKeyClick appends, trims it and clears
    ''' the state image. This item is offered only on state-7 nodes, which carry that marker.
    ''' </summary>
    Private Sub RemoveForeignKeyClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mytargetNode As LidorSystems.IntegralUI.Lists.TreeNode = TvDestination.SelectedNode
        mytargetNode.Text = mytargetNode.Text.Substring(0, mytargetNode.Text.IndexOf(" {Ref")).Trim
        mytargetNode.StateImageIndex = -1
    End Sub


End Class
