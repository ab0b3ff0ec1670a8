' Handles the grid actions on the duplicate-groups grid of a single-table dedupe control. These
' actions edit a field in Salesforce for one record or for every record of a group, build or clear
' a custom merge for a group, check and uncheck records, choose masters, apply a saved master
' rule, and merge the current group. Each action starts from the grid's current row, whose group
' caption or AlvoRix_dupeKey value indexes _foundDupeStorage and selects the group's rows from
' _vistaLinkedDataSet.Tables(_dedupeObject). A non-empty CustomMergeData string on a group's
' stored entry marks a custom merge, and most check and master changes are refused or first reset
' while one is present. Changes are written to the linked DataTable rows (AlvoRix_Use,
' AlvoRix_Icon, AlvoRix_Score), and most actions finish by calling SetLabelNumberDupesText.
Imports DemandTools.sForce
Imports DemandTools.SFData
Imports DemandTools.QueryHelper

Imports System.IO
Imports LidorSystems.IntegralUI.DateTime
Imports System.Text.RegularExpressions
Imports Janus.Windows.GridEX
Imports DemandTools.DTConstants
Imports DataTableExport
Imports DemandTools.csvReader
Imports BulkApiLibrary
Imports VistaDB.Engine.SQL.Parser
Imports LidorSystems.IntegralUI
Imports DemandTools.exportExtensions
Imports LidorSystems.IntegralUI.Reporting
Imports Janus.Windows.EditControls
Imports System.Runtime.Remoting
Imports BVApiLibrary
Imports Janus.Windows.Ribbon
Imports DemandTools.cloudUtility
Imports VistaDB.Provider
Imports LidorSystems.IntegralUI.Containers
Imports Janus.Windows.CalendarCombo
Imports LidorSystems.IntegralUI.TreeAndList
Imports AlvoRixDataLoader
Imports EvbeNia
Imports SolteRen
Imports PhoneNumbers
Imports Janus.Windows.UI.CommandBars
Imports DemandTools.Dedupe
Imports DataStreams
Imports System.IO.Compression
Imports Ionic.Zip
Imports FentaLio

Imports System.Net.Http
Imports System.Web
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization


Partial Public Class SingleTableDedupe26
    Inherits UserControl

    '2016-10-28 make sure that you are always getting the right instance of found dupe storage, ranther than the SDDFoundDupes.FoundDupes static instance

    'is the user clicking on the checkbox or is the "check all/uncheck all" in the callback evnet

#Region "Salesforce Editing Controls"

    ''' <summary>
    ''' Edits the current column's field on the current record only. The column's DataMember decides
    ''' what may be edited: a one-segment name must have a metadata row marked updateable, and a
    ''' two-segment name is allowed only for Owner or RecordType, where the edit is redirected to
    ''' that lookup's Id field (Owner.Name becomes OwnerId). Three or more segments are refused.
    ''' </summary>
    Protected Sub SalesforceEditClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SalesforceUpdate As New MassEffectSetConstant
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, SalesforceUpdate, SalesforceUpdate.officeFormAdornerDT)

        Dim UpdateField As String

        UpdateField = GridEXDupes.CurrentColumn.DataMember

        ' Segment count of the DataMember: "Name" gives 1, "Owner.Name" gives 2,
        ' "Account.Owner.Name" gives 3.
        Dim EditLevel As Integer = UpdateField.Split("."c).Length

        If EditLevel > 2 Then
            'this is field.subfield.<something> or greater ... don't support that
            MsgBox("You can not edit this fields as it references 2 levels below the current record")
            Exit Sub

        ElseIf EditLevel = 1 Then
            'check standard field
            Try
                ' Select returns the metadata rows whose Field equals the column name; if none
                ' matches, indexing (0) throws and the Catch below treats the field as not
                ' editable.
                If _metaDataSet.Tables(_dedupeObject).Select("Field = '" & UpdateField & "'")(0).Item("Updateable") = False Then
                    MsgBox("This is a Non-Updateable field")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("You can not edit this field")
                Exit Sub
            End Try

        ElseIf EditLevel = 2 Then
            'check subobject
            Dim pieces() As String = UpdateField.Split("."c)
            ' Only these two relationship names may be edited, and only through their Id lookup
            ' fields.
            Dim fetchArray As String() = {"Owner", "RecordType"}

            If InListArray(pieces(0), fetchArray, False) Then
                'yes we can allow edit on these sub objects
                Dim ArrayOfOneItem(0) As String
                UpdateField = pieces(0) & "Id"
                ArrayOfOneItem(0) = UpdateField
                ' Adds the Id column to the local table so that GetRow.DataRow(UpdateField) below
                ' can read the current value for the dialog.
                AddFieldsToMainVistaData(ArrayOfOneItem, _dedupeObject, False, False) 'add Idnull == false, idPkey == false 
            Else
                MsgBox("You can not edit this sub object")
                Exit Sub
            End If

        End If

        ' The dialog is positioned at the current cell, converted from grid client coordinates to
        ' screen coordinates.
        Dim bounds As System.Drawing.Rectangle = GridEXDupes.GetCellBounds(GridEXDupes.GetRow.Position, GridEXDupes.Col)

        Dim newLoc As Point = GridEXDupes.PointToScreen(bounds.Location)

        With SalesforceUpdate
            .ObjectType = _dedupeObject
            .Field = UpdateField
            .CurrentValue = DbVarAsString(GridEXDupes.GetRow.DataRow(UpdateField))
            .NewLocation = newLoc
            .UpdateMode = True
            .ButtonText = "Update Value"
            .FormText = "Salesforce Update"
            ' HideLoadDateButton is set only in this single-record path; the group edit below
            ' leaves it unset.
            .HideLoadDateButton = True
            .ShowValues()
            ' When ShowValues flags the field as not valid the dialog is not shown, and the update
            ' below runs only if ReturnStatus is True.
            If Not .NonValidField Then
                .ShowDialog(GridEXDupes)
            End If

        End With

        If SalesforceUpdate.ReturnStatus = True Then
            'get the id of the recordy to edit
            Dim sForceObj As New sForceDT
            Dim fieldNames(0) As String
            Dim fieldValues(0) As String
            Dim ids(0) As String
            Try
                fieldValues(0) = SalesforceUpdate.SetValue
                fieldNames(0) = SalesforceUpdate.Field
                ids(0) = GridEXDupes.GetRow.DataRow("id")
                ' An empty value is passed as a field to clear (the last argument) instead of as a
                ' name/value pair, both to Salesforce and to the local row.
                If SalesforceUpdate.SetValue.Length = 0 Then
                    sForceObj.UpdateObjectsFromIDs(_dedupeObject, ids, Nothing, Nothing, fieldNames)
                    Vista_UpdateSingleVistaRow(ids, Nothing, Nothing, fieldNames)
                Else
                    sForceObj.UpdateObjectsFromIDs(_dedupeObject, ids, fieldNames, fieldValues, Nothing)
                    Vista_UpdateSingleVistaRow(ids, fieldNames, fieldValues, Nothing)
                End If
            Catch ex As Exception
                MsgBox("Error Updating Object")
            End Try
            ' Runs whether or not the update above succeeded, refreshing the grid rows for the
            ' edited ids before GridEXDupes.UpdateData is called.
            UpdateRowsById(ids)
            GridEXDupes.UpdateData()

            '2016-01-27 make sure that if we update an ownerID, that we update the owner name too
            If fieldNames(0).ToLower.Equals("ownerid") Then

                ' After an OwnerId change, the owner.name column, when it is loaded, is rewritten
                ' locally with the full name looked up from the new user id; fieldNames and
                ' fieldValues are reused for this second write, which is not sent to Salesforce.
                With _vistaLinkedDataSet.Tables(_dedupeObject)

                    If colExists(_vistaLinkedDataSet.Tables(_dedupeObject), "owner.name") Then
                        fieldNames(0) = "owner.name"
                        fieldValues(0) = DTGlobalMetaData.UserMetaInforation.GetFullName(fieldValues(0))
                        Vista_UpdateSingleVistaRow(ids, fieldNames, fieldValues, Nothing)

                    End If

                End With

            End If

            ' Lets pending window messages run so the grid repaints after the edit.
            Application.DoEvents()
        End If


        SetLabelNumberDupesText()

    End Sub

    ''' <summary>
    ''' Cancels editing of the AlvoRix_Use cell for any record whose group has custom merge data, so
    ''' use flags set by a custom merge cannot be changed by hand; other columns stay editable.
    ''' </summary>
    Private Sub GridEXDupes_EditingCell(sender As System.Object, e As Janus.Windows.GridEX.EditingCellEventArgs) Handles GridEXDupes.EditingCell

        If e.Column.DataMember.ToLower.Equals("alvorix_use") Then
            Dim masterKey As String = GridEXDupes.GetRow.DataRow("AlvoRix_dupeKey")
            If _foundDupeStorage.Item(masterKey).CustomMergeData.Length > 0 Then
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Performs the same field checks and dialog as SalesforceEditClick, but applies the chosen
    ''' value to every id that MasterRules_GetObjectIDsForGroupVista returns for the current row's
    ''' dupe key (second argument False), both in Salesforce and in the local rows.
    ''' </summary>
    Protected Sub SalesforceEditAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SalesforceUpdate As New MassEffectSetConstant
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, SalesforceUpdate, SalesforceUpdate.officeFormAdornerDT)

        Dim UpdateField As String
        UpdateField = GridEXDupes.CurrentColumn.DataMember

        Dim EditLevel As Integer = UpdateField.Split("."c).Length

        If EditLevel > 2 Then
            'this is field.subfield.<something> or greater ... don't support that
            MsgBox("You can not edit this fields as it references 2 levels below the current record")
            Exit Sub

        ElseIf EditLevel = 1 Then
            'check standard field
            Try
                If _metaDataSet.Tables(_dedupeObject).Select("Field = '" & UpdateField & "'")(0).Item("Updateable") = False Then
                    MsgBox("This is a Non-Updateable field")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("You can not edit this field")
                Exit Sub
            End Try

        ElseIf EditLevel = 2 Then
            'check subobject
            Dim pieces() As String = UpdateField.Split("."c)
            Dim fetchArray As String() = {"Owner", "RecordType"}

            If InListArray(pieces(0), fetchArray, False) Then
                'yes we can allow edit on these sub objects
                Dim ArrayOfOneItem(0) As String
                UpdateField = pieces(0) & "Id"
                ArrayOfOneItem(0) = UpdateField
                AddFieldsToMainVistaData(ArrayOfOneItem, _dedupeObject, False, False) 'add Idnull == false, idPkey == false 
            Else
                MsgBox("You can not edit this sub object")
                Exit Sub
            End If

        End If

        Dim bounds As System.Drawing.Rectangle = GridEXDupes.GetCellBounds(GridEXDupes.GetRow.Position, GridEXDupes.Col)

        Dim newLoc As Point = GridEXDupes.PointToScreen(bounds.Location)

        With SalesforceUpdate
            .ObjectType = _dedupeObject
            .Field = UpdateField
            .CurrentValue = DbVarAsString(GridEXDupes.GetRow.DataRow(UpdateField))
            .NewLocation = newLoc
            .UpdateMode = True
            .ButtonText = "Update Value"
            .FormText = "Salesforce Update"
            .ShowValues()
            If Not .NonValidField Then
                .ShowDialog(GridEXDupes)
            End If

        End With

        If SalesforceUpdate.ReturnStatus = True Then
            'get the id of the record to edit
            Dim sForceObj As New sForceDT
            Dim fieldNames(0) As String
            Dim fieldValues(0) As String
            Dim ids() As String = Nothing
            Dim Slave As String

            Try
                fieldValues(0) = SalesforceUpdate.SetValue
                fieldNames(0) = SalesforceUpdate.Field

                ' The current record's dupe key identifies its group for the id lookup.
                Slave = GridEXDupes.GetRow.DataRow("AlvoRix_dupeKey")
                ids = MasterRules_GetObjectIDsForGroupVista(Slave, False)

                ' An empty value clears the field on each id of the group; otherwise the same
                ' name/value pair is sent for all of them.
                If SalesforceUpdate.SetValue.Length = 0 Then
                    sForceObj.UpdateObjectsFromIDs(_dedupeObject, ids, Nothing, Nothing, fieldNames)
                    Vista_UpdateSingleVistaRow(ids, Nothing, Nothing, fieldNames)
                Else
                    sForceObj.UpdateObjectsFromIDs(_dedupeObject, ids, fieldNames, fieldValues, Nothing)
                    Vista_UpdateSingleVistaRow(ids, fieldNames, fieldValues, Nothing)
                End If
            Catch ex As Exception
                MsgBox("Error Updating Object")
            End Try
            UpdateRowsById(ids)
            GridEXDupes.UpdateData()

            '2016-01-27 make sure that if we update an ownerID, that we update the owner name too
            If fieldNames(0).ToLower.Equals("ownerid") Then

                With _vistaLinkedDataSet.Tables(_dedupeObject)

                    ' As in the single-record edit, owner.name is refreshed locally for every id
                    ' in the group after an OwnerId change.
                    If colExists(_vistaLinkedDataSet.Tables(_dedupeObject), "owner.name") Then
                        fieldNames(0) = "owner.name"
                        fieldValues(0) = DTGlobalMetaData.UserMetaInforation.GetFullName(fieldValues(0))
                        Vista_UpdateSingleVistaRow(ids, fieldNames, fieldValues, Nothing)

                    End If

                End With

            End If


            Application.DoEvents()
        End If


        SetLabelNumberDupesText()

    End Sub

#End Region

#Region "Merging Methods"

#Region "Custom Size Methods"

    ''' <summary>
    ''' Opens the per-field custom merge dialog for the group whose caption is current. If the group
    ''' already holds serialized custom merge data, the dialog is restored from it through
    ''' STD_LoadFromStore; otherwise it is built fresh from the group's ids and the row carrying the
    ''' master icon. On a confirmed dialog the result is serialized back into the group's
    ''' CustomMergeData, and the rows are marked by CheckAndCustome.
    ''' </summary>
    Protected Sub CustomMergeClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim STD_UserLevel As New STD_UserLevelDedupe
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, STD_UserLevel, STD_UserLevel.officeFormAdornerDT)
        Dim MasterID As String = ""
        Vista_ADO_Bridge_UpdateViaDda()
        ' The group caption is the dupe key. It indexes _foundDupeStorage and matches
        ' AlvoRix_dupeKey, so this must run with a group row current.
        Dim Slave As String = GridEXDupes.GetRow.GroupCaption

        Dim xmlMergeData As String = _foundDupeStorage.Item(Slave).CustomMergeData

        ' Non-empty data means a custom merge was saved earlier for this group.
        If xmlMergeData.Length > 0 Then
            Dim DtDataSTore As New DTdataStore
            Dim DeSerCustomMerge As New DTdataStore.STD_CustomMerge
            Dim DeSerO As Object = Nothing

            ' DeSerialize hands the object back through its ByRef argument, which is then assigned
            ' to the typed STD_CustomMerge variable.
            DtDataSTore.DeSerialize(xmlMergeData, DeSerO, DeSerCustomMerge.GetType)
            DeSerCustomMerge = DeSerO

            STD_UserLevel.STD_MetaTable = _metaDataSet.Tables(_dedupeObject)
            STD_UserLevel.STD_MasterAccount = DeSerCustomMerge.STD_MasterAccount
            STD_UserLevel.STD_ObjectIDs = DeSerCustomMerge.STD_ObjectIDs
            STD_UserLevel.STD_ObjectType = DeSerCustomMerge.STD_OBjectType
            STD_UserLevel.STD_StorageSet = DeSerCustomMerge.STD_StorageSet

            STD_UserLevel.STD_LoadFromStore()
            STD_UserLevel.ShowDialog()


        Else
            Dim MergeGroupIds() As String = MasterRules_GetObjectIDsForGroupVista(Slave, True)

            Dim row As DataRow

            'find master
            For Each Id As String In MergeGroupIds
                ' If no row carries the master icon, MasterID stays empty; if several do, the last
                ' one in the id list wins.
                row = _vistaLinkedDataSet.Tables(_dedupeObject).Select("Id = '" & Id & "'")(0)
                If row.Item("AlvoRix_Icon") = ImageIdx.STD_Master Then

                    MasterID = row.Item("id")

                End If
            Next

            STD_UserLevel.STD_ObjectIDs = MergeGroupIds
            STD_UserLevel.STD_ObjectType = _dedupeObject
            STD_UserLevel.STD_MetaTable = _metaDataSet.Tables(_dedupeObject)
            STD_UserLevel.STD_MasterAccount = MasterID
            STD_UserLevel.STD_ShowData()

            STD_UserLevel.ShowDialog()

        End If

        ' Only a True status replaces the stored data, so cancelling the dialog leaves any earlier
        ' custom merge for the group as it was.
        If STD_UserLevel.STD_Status Then

            'save it
            Dim MergeSave As New DTdataStore.STD_CustomMerge
            Dim Dts As New DTdataStore
            Dim StorageSInfo As String = Nothing

            MergeSave.STD_MasterAccount = STD_UserLevel.STD_MasterAccount
            MergeSave.STD_ObjectIDs = STD_UserLevel.STD_ObjectIDs
            MergeSave.STD_OBjectType = STD_UserLevel.STD_ObjectType
            MergeSave.STD_StorageSet = STD_UserLevel.STD_StorageSet

            ' Serialize writes the XML string into StorageSInfo by reference; that string is what
            ' later reads check for non-zero length.
            Dts.Serialize(MergeSave, StorageSInfo)

            _foundDupeStorage.Item(Slave).CustomMergeData = StorageSInfo
            CheckAndCustome(MergeSave)

        End If
        SetLabelNumberDupesText()

    End Sub
    ''' <summary>
    ''' Marks the rows of the master's group after a custom merge. The master's AlvoRix_dupeKey is
    ''' looked up by its Id. Then every row sharing that key gets Use True with the override icon
    ''' when its Id is in the saved id list, or Use False with the auto icon otherwise. Example:
    ''' with group rows A, B and C and saved ids A and C, A and C become override and B becomes
    ''' auto.
    ''' </summary>
    Private Sub CheckAndCustome(ByRef mergeSave As DTdataStore.STD_CustomMerge)

        Dim CheckMasterKey As String = _vistaLinkedDataSet.Tables(_dedupeObject).Select("Id = '" & mergeSave.STD_MasterAccount & "'")(0).Item("AlvoRix_dupeKey")
        Dim IDRows = _vistaLinkedDataSet.Tables(_dedupeObject).Select("AlvoRix_dupeKey = '" & escapeSingleQuotes(CheckMasterKey, False) & "'")
        Dim Row As DataRow

        For i = 0 To IDRows.Length - 1
            Row = IDRows(i)
            If InListArray(Row.Item("Id"), mergeSave.STD_ObjectIDs, True) Then
                'set to override
                Row.Item("AlvoRix_Use") = True
                Row.Item("AlvoRix_Icon") = ImageIdx.STD_Override
            Else
                Row.Item("AlvoRix_Use") = False
                Row.Item("AlvoRix_Icon") = ImageIdx.STD_Auto
            End If

        Next

        SetLabelNumberDupesText()

    End Sub
    ''' <summary>
    ''' Drops the group's custom merge and resets each of its rows to unused, with the auto icon and
    ''' a score of 0, then calls Vista_ADO_Bridge_UpdateViaDda.
    ''' </summary>
    Protected Sub CheckClearGroupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'here we will take the lazy way out
        'to clear, remove the custom merge and then update the grid

        Dim groupCaption As String = GridEXDupes.GetRow.GroupCaption
        _foundDupeStorage.Item(groupCaption).CustomMergeData = ""

        'now update
        Dim row As DataRow
        ' escapeSingleQuotes keeps a quote inside the key from breaking the Select filter
        ' expression.
        Dim selectedRows As DataRow() = _vistaLinkedDataSet.Tables(_dedupeObject).Select("AlvoRix_dupeKey = '" & escapeSingleQuotes(groupCaption, False) & "'")

        For Each row In selectedRows
            ' DataTable filters compare strings without regard to case unless CaseSensitive is
            ' set, so this Equals keeps only rows whose key matches exactly.
            If groupCaption.Equals(row.Item("AlvoRix_dupekey")) Then

                row.Item("AlvoRix_Use") = False
                row.Item("AlvoRix_Icon") = ImageIdx.STD_Auto
                row.Item("AlvoRix_Score") = 0

            End If
        Next

        Vista_ADO_Bridge_UpdateViaDda()

    End Sub

#End Region

    'checking mechanics
    Protected Sub CheckSelectedRows(ByVal selRow As Integer)

        'it doesn't seem to need checking to reset selection to the grid
        Dim UseValue As Boolean = Not GridEXDupes.GetRow(selRow).Cells.Item("Use").Value
        Dim gRow As Janus.Windows.GridEX.GridEXRow
        Dim currentDupeKey As String

        ' Every selected record row gets the same Use value, the inverse of the Use cell on row
        ' selRow, so clicking a checked row unchecks the whole selection and clicking an unchecked
        ' one checks it. Non-record rows, rows without a dupe key and rows whose group has custom
        ' merge data are skipped.
        For Each row As GridEXSelectedItem In GridEXDupes.SelectedItems

            If row.RowType.Equals(RowType.Record) Then

                gRow = row.GetRow
                currentDupeKey = gRow.Cells("AlvoRix_dupeKey").Value
                'don't allow custom merge for check operations
                If Not IsNothing(currentDupeKey) Then

                    If _foundDupeStorage.Item(currentDupeKey).CustomMergeData.Length = 0 Then

                        gRow.BeginEdit()
                        gRow.Cells.Item("Use").Value = UseValue
                        gRow.EndEdit()

                    End If
                End If

            End If
        Next

        SetLabelNumberDupesText()

    End Sub
    ''' <summary>
    ''' Sets Use True on every row of the current group, and does nothing when the group has a
    ''' custom merge whose flags must be kept.
    ''' </summary>
    Protected Sub CheckGroupAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim row As DataRow

        Dim groupCaption As String = GridEXDupes.GetRow.GroupCaption
        If _foundDupeStorage.Item(groupCaption).CustomMergeData.Length > 0 Then Exit Sub

        Dim selectedRows As DataRow() = _vistaLinkedDataSet.Tables(_dedupeObject).Select("AlvoRix_dupeKey = '" & escapeSingleQuotes(groupCaption, False) & "'")

        For Each row In selectedRows
            If groupCaption.Equals(row.Item("AlvoRix_dupekey")) Then

                row.Item("AlvoRix_Use") = True

            End If
        Next

        SetLabelNumberDupesText()

    End Sub
    ''' <summary>
    ''' Counterpart of CheckGroupAllClick that sets Use False on every row of the current group
    ''' under the same custom merge guard.
    ''' </summary>
    Protected Sub CheckGroupNoneClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim row As DataRow

        Dim groupCaption As String = GridEXDupes.GetRow.GroupCaption
        If _foundDupeStorage.Item(groupCaption).CustomMergeData.Length > 0 Then Exit Sub

        Dim selectedRows As DataRow() = _vistaLinkedDataSet.Tables(_dedupeObject).Select("AlvoRix_dupeKey = '" & escapeSingleQuotes(groupCaption, False) & "'")

        For Each row In selectedRows
            If groupCaption.Equals(row.Item("AlvoRix_dupekey")) Then

                row.Item("AlvoRix_Use") = False

            End If
        Next

        SetLabelNumberDupesText()

    End Sub
    ''' <summary>
    ''' Clears the group's custom merge and applies a saved master rule to that group alone. The
    ''' rule file is the clicked menu item's text after its first six characters plus ".mrXML",
    ''' inside the object's master rules folder. For example, a text whose first six characters are
    ''' followed by "Oldest" loads Oldest.mrXML.
    ''' </summary>
    Protected Sub ApplyMasterRuleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'load the XML file for the selected compare rule

        Dim Slave As String = GridEXDupes.GetRow.GroupCaption


        'reset group customerge data
        _foundDupeStorage.Item(Slave).CustomMergeData = ""

        Dim masterRule As String

        Dim mi As MenuItem = CType(sender, MenuItem)
        masterRule = DTGlobalFiles.baseDirMasterRulesSubDir(_dedupeObject) & mi.Text.Substring(6) & ".mrXML"

        ' Grid event handling is suspended while the rule rewrites the group's rows and the label
        ' is refreshed, and it is switched back on afterward.
        _suspendGridExEvents = True

        MasterRules_ApplyMasterRuleToAllVista(masterRule, Slave, False, False, False)

        SetLabelNumberDupesText()

        _suspendGridExEvents = False

    End Sub

    ''' <summary>
    ''' Merges the current group immediately after a chain of guards: no merge already running, no
    ''' queued merge data loading, CheckStage3Data passing, field rules valid when enabled, not a
    ''' trial, the Campaign warning accepted, MasterAndSlaveDefinedForGroup and
    ''' AnyRecordsCheckedInVistaDb passing, and the user confirming. It then loads temp field data
    ''' and either hands the group to Merge_PopulateMergeGroups or runs MergeGroup(True) on a
    ''' one-group batch.
    ''' </summary>
    Protected Sub MergeCurrentGroupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim currentSlaveId As String
        Dim slaveGroupTicks(0) As String
        Dim errmsg As String = ""
        Dim idArray As String()

        ' _isCurrentlyMerging is set before any other check, so a second click during a merge is
        ' refused, and every later exit must reset it to False.
        If _isCurrentlyMerging Then
            MsgBox("DemandTools is currently merging a record")
            Exit Sub
        Else
            _isCurrentlyMerging = True
        End If

        If _isLoadingTempMergeData Then
            MsgBox("DemandTools is currently downloading field data for a queued merge")
            _isCurrentlyMerging = False
            Exit Sub
        End If

        If Not CheckStage3Data(errmsg) Then
            MsgBox("Error: " & errmsg, MsgBoxStyle.Information, "Error checking data")
            _isCurrentlyMerging = False
            Exit Sub
        End If

        '2018-01-25 check rules
        Dim fieldValid As Boolean
        If UiCheckBoxFieldRules.Checked Then

            Dim DtDataSTore As New DTdataStore
            Dim DeSerO As Object = Nothing
            Dim DeSerRules As New DTdataStore.MasterFieldRules

            ' The checked field rule item names a .frXML file in the object's master rules folder;
            ' it is deserialized and then validated against the object's metadata table.
            DtDataSTore.DeSerializeFromFile(DTGlobalFiles.baseDirMasterRulesSubDir(_dedupeObject) & checkListBoxDT_FieldRules.FirstCheckedItemText & ".frXML", DeSerO, DeSerRules.GetType)
            DeSerRules = DeSerO

            ' Invoking the rules object with the metadata table yields whether the rules are
            ' valid, and FieldRuleError holds the reason when they are not.
            fieldValid = DeSerRules(DTGlobalMetaData.MetaDataTable(_dedupeObject))

            ' On invalid rules the user may open the rule editor, but the merge is abandoned
            ' either way.
            If Not fieldValid Then
                If MsgBox(
                         "Invalid field rules." & ControlChars.CrLf & ControlChars.CrLf &
                         "Error: " & DeSerRules.FieldRuleError & ControlChars.CrLf & ControlChars.CrLf &
                         "Select OK to edit the rules or Cancel to exit", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    UiButtonEditFieldRule_Click(Nothing, Nothing)

                End If

                _isCurrentlyMerging = False
                Exit Sub
            End If
        End If

        If DTGlobalUserVars.IsTrial Then
            MsgBox("The trial version of the tool does not allow you to merge duplicates.", MsgBoxStyle.Information, "Trial Version")
            _isCurrentlyMerging = False
            Exit Sub
        End If

        If _dedupeObject.ToLower.Equals("campaign") Then

            If _mShowPrompts Then
                Dim response As MsgBoxResult = MsgBox("WARNING:  When merging Campaigns, campaign member records are re-parented to the master Campaign.  Converted Leads CANNOT be re-parented, so Campaign Statistics for converted Leads may become inaccurate after the merge.  Continue merging Campaigns?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical)

                If response <> MsgBoxResult.Ok Then
                    _isCurrentlyMerging = False
                    Exit Sub
                End If
            End If
        End If

        ' The current row's group caption is the dupe key, and slaveGroupTicks wraps it as a
        ' one-element array for Merge_PopulateMergeGroups.
        currentSlaveId = GridEXDupes.GetRow.GroupCaption
        slaveGroupTicks(0) = currentSlaveId

        Vista_ADO_Bridge_UpdateViaDda()


        'validate
        If Not MasterAndSlaveDefinedForGroup(currentSlaveId) Then
            MsgBox("Please select a Master record")
            _isCurrentlyMerging = False
            Exit Sub
        End If

        If Not AnyRecordsCheckedInVistaDb(currentSlaveId) Then
            MsgBox("No Records To Merge")
            _isCurrentlyMerging = False
            Exit Sub
        End If

        ' The id count is shown in the confirmation text; only Yes proceeds, while No and Cancel
        ' both exit.
        idArray = MasterRules_GetObjectIDsForGroupVista(currentSlaveId, True)

        If MsgBox(
        "You are about to IMMEDIATELY merge " & CStr(idArray.Count) & " " & _dedupeObject & "s into 1 " & _dedupeObject & ControlChars.CrLf & ControlChars.CrLf &
        "No restore files are created for merging, therefore merges cannot be automatically undone.  Proceed with Merge Selected Records?", MsgBoxStyle.YesNoCancel, "No restore file created") _
            <> MsgBoxResult.Yes Then
            _isCurrentlyMerging = False
            Exit Sub
        End If

        ' The log's error count is reset before the merge work begins.
        DTGlobalLogFile.ResetErrorCount()


        Vista_ADO_Bridge_UpdateViaDda()

        ' A False result is reported to the user as too many fields requested for field rules or
        ' update if empty/merge.
        If Not Merge_LoadTempDataForMerge(currentSlaveId) Then

            MsgBox("You can only download 2000 fields for field rules OR update if empty/merge.  Reduce your current field requirements and try again")
            _isCurrentlyMerging = False
            Exit Sub

        End If

        ' The checkbox selects the path: Merge_PopulateMergeGroups with the one-group array, or
        ' the local batch below.
        If UiCheckBoxUseSalesforceMerge.Checked Then

            Merge_PopulateMergeGroups(slaveGroupTicks)

        Else


            ' The non-Salesforce path runs a batch holding only this group, with the batch index
            ' at 1 and a file name from GetSlaveOwnerChangeFileName(True), before MergeGroup(True)
            ' runs.
            _mergeGroupsBatch = {currentSlaveId}
            _mergeGroupsBatchIdx = 1

            _NonSfdcMerge_MergeRecordFileName = GetSlaveOwnerChangeFileName(True)

            MergeGroup(True)

        End If

        SetLabelNumberDupesText()

        _isCurrentlyMerging = False

    End Sub

#End Region

#Region "Group Sizers"
    ''' <summary>
    ''' Toggles Use for the whole current group. groupR ANDs the Use cells of the current row's
    ''' child rows, so if all are checked every row of the group is unchecked, and if any is
    ''' unchecked all are checked. Example: children True, False and True give groupR False, so
    ''' every row gets Use True. With no children groupR stays True and every row is unchecked.
    ''' </summary>
    Private Sub SetGroupUseNonClick()

        Dim groupR As Boolean = True

        Dim r As Janus.Windows.GridEX.GridEXRow

        For Each r In GridEXDupes.GetRow.GetChildRows

            groupR = groupR And r.Cells.Item("Use").Value

        Next

        Dim groupCaption As String = GridEXDupes.GetRow.GroupCaption

        Dim selectedRows As DataRow() = _vistaLinkedDataSet.Tables(_dedupeObject).Select("AlvoRix_dupeKey = '" & escapeSingleQuotes(groupCaption, False) & "'")
        Dim row As DataRow


        For Each row In selectedRows
            If groupCaption.Equals(row.Item("AlvoRix_dupeKey")) Then

                row.Item("AlvoRix_Use") = Not groupR

            End If

        Next

        SetLabelNumberDupesText()

    End Sub

#End Region

#Region "Chose Masters"

    ''' <summary>
    ''' Makes the current record the master of its group. After the user confirms removal of any
    ''' custom merge, each row with the same dupe key gets the master icon if its id equals the
    ''' current row's id, or the slave icon otherwise, and all of them get Use True. Cancelling the
    ''' prompt leaves the group unchanged.
    ''' </summary>
    Protected Sub SetMasterClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'here we check if custome merge on the grp, 
        'if so, ask to remove it, if user wants to remove updates setings for other group members

        Dim masterDupeKey As String = GridEXDupes.GetRow.DataRow("AlvoRix_dupeKey")

        If _foundDupeStorage.Item(masterDupeKey).CustomMergeData.Length > 0 Then

            If MsgBox("This group has a custom merge setting.  Remove?", MsgBoxStyle.OkCancel, "Remove Custom Merge") <> MsgBoxResult.Ok Then
                Exit Sub
            End If

            'need to reset custom merge data
            _foundDupeStorage.Item(masterDupeKey).CustomMergeData = ""

        End If

        Dim newMasterId As String = GridEXDupes.GetRow.DataRow("id")

        Dim selectedRows As DataRow() = _vistaLinkedDataSet.Tables(_dedupeObject).Select("AlvoRix_dupeKey = '" & escapeSingleQuotes(masterDupeKey, False) & "'")
        Dim row As DataRow


        For Each row In selectedRows
            If masterDupeKey.Equals(row.Item("AlvoRix_dupeKey")) Then

                ' Only the row whose id equals the current record's id becomes master, and every
                ' other row of the key becomes a slave.
                If row.Item("id") = newMasterId Then
                    row.Item("AlvoRix_Icon") = ImageIdx.STD_Master
                Else
                    row.Item("AlvoRix_Icon") = ImageIdx.STD_Slave
                End If
                row.Item("AlvoRix_Use") = True
            End If

        Next

        SetLabelNumberDupesText()

    End Sub

    ''' <summary>
    ''' Performs the same steps as SetMasterClick on the current row, but takes no event arguments.
    ''' </summary>
    Private Sub SetMasterNonClick()

        'here we check if custome merge on the grp, 
        'if so, ask to remove it, if user wants to remove updates setings for other group members
        Dim masterDupeKey As String = GridEXDupes.GetRow.DataRow("AlvoRix_dupeKey")

        If _foundDupeStorage.Item(masterDupeKey).CustomMergeData.Length > 0 Then

            If MsgBox("This group has a custom merge setting.  Remove?", MsgBoxStyle.OkCancel, "Remove Custom Merge") <> MsgBoxResult.Ok Then
                Exit Sub
            End If

            'need to reset custom merge data
            _foundDupeStorage.Item(masterDupeKey).CustomMergeData = ""

        End If

        Dim newMasterId As String = GridEXDupes.GetRow.DataRow("id")

        Dim selectedRows As DataRow() = _vistaLinkedDataSet.Tables(_dedupeObject).Select("AlvoRix_dupeKey = '" & escapeSingleQuotes(masterDupeKey, False) & "'")
        Dim row As DataRow


        For Each row In selectedRows
            If masterDupeKey.Equals(row.Item("AlvoRix_dupeKey")) Then

                ' Same master and slave marking as SetMasterClick, with every row of the key
                ' ending with Use True.
                If row.Item("id") = newMasterId Then
                    row.Item("AlvoRix_Icon") = ImageIdx.STD_Master
                Else
                    row.Item("AlvoRix_Icon") = ImageIdx.STD_Slave
                End If
                row.Item("AlvoRix_Use") = True
            End If

        Next

        SetLabelNumberDupesText()

    End Sub

#End Region
End Class
