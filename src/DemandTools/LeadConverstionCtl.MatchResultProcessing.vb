#Region " Imports "

Imports System.Text

Imports System.IO
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.OleDb

Imports DemandTools.sForceDT

Imports FentaLio.AlvoRix_keymatch

Imports Janus.Windows.GridEX

Imports DataStreams
Imports DataStreams.csv

#End Region


Partial Public Class LeadConverstionCtl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs once the lead, contact and account downloads finish. It first drops converted leads,
    ''' then stamps each lead row with its match result and gives child rows their keys. It then
    ''' picks a default child for each lead and either shows the grid or, in batch mode, exports or
    ''' converts without user input.
    ''' </summary>
    Private Sub RetrieveFieldsDone()

        Dim LeadConvertedCount As Integer

        ' The count is kept for the messages shown further down. AcceptChanges inside that call
        ' removes the converted rows before the indexed loop below reads the table.
        LeadConvertedCount = Me.RemoveConvertedLeads()

        Dim rowCount As Integer = Me.DisplayDataSet.Tables("Lead").Rows.Count
        Dim nRow As DataRow
        Dim keyStart As String
        Dim MatchLookupVal As String
        Dim pKey As LM_SingleIdKey

        ' Walks the table backward so that deleting a row cannot shift the rows still to be
        ' visited.
        For rowCount = rowCount - 1 To 0 Step -1

            nRow = Me.DisplayDataSet.Tables("Lead").Rows(rowCount)

            ' Every row starts as unconverted and unchecked. The check-all step in batch mode, or
            ' the user, sets CRMfusion__Use afterwards.
            nRow("CRMfusion__Status") = "Not Converted"

            nRow("CRMfusion__Use") = False


            MatchLookupVal = CType(nRow("Id"), String)
            ' The lead key storage is looked up by the lead's Id. Its entry holds the matching
            ' step, the matching key and the ids of the matched records.
            pKey = Me.getLeadData.KeyStorage.Item(MatchLookupVal)

            'User who marked this lead a dupe
            If pKey.DupeUserName.Length > 0 Then
                nRow("CRMfusion__DupeName") = pKey.DupeUserName
            End If

            ' Only the first matching id is stored as MatchId here. When a lead has several
            ' children, SelectDefaultChildValue may replace it later.
            If pKey.MatchingIdArray.Count > 0 Then
                nRow("CRMfusion__StepNumber") = pKey.MatchingStep
                nRow("CRMfusion__MatchId") = pKey.MatchingIdArray(0)
                nRow("CRMfusion__DupeKey") = pKey.MatchingKey
                ' Substring(0, 3) needs an id of at least three characters. Ids starting with
                ' "001" are labelled Account and "003" Contact. Any other prefix leaves
                ' CRMfusion__MatchedObject unset.
                keyStart = pKey.MatchingIdArray(0).ToString.Substring(0, 3)
                Select Case keyStart
                    Case "001"
                        nRow("CRMfusion__MatchedObject") = "Account"
                    Case "003"
                        nRow("CRMfusion__MatchedObject") = "Contact"
                End Select

                ' File and DupeBlocker sources have no named single-match steps, so their matches
                ' are labelled as final matches.
                If Me._mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromFile) Or _
                    Me._mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromDupeBlocker) Then
                    nRow("CRMfusion__Step") = "Final Match"
                Else
                    ' Steps are numbered from 1, but the names array starts at 0. For example,
                    ' MatchingStep 2 reads SingleMatchNames(1).
                    nRow("CRMfusion__Step") = Me._mCurrentScenario.SingleMatchNames(pKey.MatchingStep - 1)
                End If
            Else
                ' An unmatched lead is dropped when the final match is set to do nothing.
                ' Otherwise it becomes a final-match row.
                If Me._mCurrentScenario.finalMatch.FinalMatchOptions.Equals(LeadConvertFinalMatchOptions.doNothing) Then
                    nRow.Delete()
                Else ' create account or convert to account+contact
                    ' 999 is the marker that KeyFinalMatchAccountLimit, deleteRowsWithNoChildren
                    ' and SelectDefaultChildValue use to tell final-match rows apart from step
                    ' matches.
                    nRow("CRMfusion__StepNumber") = 999
                    nRow("CRMfusion__Step") = "Final Match"
                    nRow("CRMfusion__MatchedObject") = "None"
                End If 'doNothing
            End If

        Next

        ' This must run after the loop, because it selects the rows that the loop has just set to
        ' step 999.
        If Me._mCurrentScenario.finalMatch.LimitNewAccountsByField Then
            Me.KeyFinalMatchAccountLimit()
        End If

        ' File and DupeBlocker sources key their child rows from the lead storage's MatchIdLookup.
        ' The other sources use each child object's own key storage.
        If Me._mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromFile) Or _
            Me._mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromDupeBlocker) Then
            If sfUtility.tabExists(Me.DisplayDataSet, "Contact") Then
                AddKeysToChildDataFromFile("Contact")
            End If
            If sfUtility.tabExists(Me.DisplayDataSet, "Account") Then
                AddKeysToChildDataFromFile("Account")
            End If
        Else
            If sfUtility.tabExists(Me.DisplayDataSet, "Contact") Then
                AddKeysToChildData("Contact", Me.getContactData.KeyStorage)
            End If

            If sfUtility.tabExists(Me.DisplayDataSet, "Account") Then
                AddKeysToChildData("Account", Me.getAccountData.KeyStorage)
            End If
        End If
        ' Commits the deletions, the field edits and the merged child copies before the default
        ' children are chosen.
        Me.DisplayDataSet.AcceptChanges()


        ' This has to come after the child tables have their CRMfusion__DupeKey values, since it
        ' reads each lead's child rows.
        Me.SelectDefaultChildValue()

        If Me._mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromFile) Then
            ' An empty builder means every object was downloaded, and then no file is written and
            ' no message is shown.
            Dim NonDownLoadedStrings As StringBuilder = Me.NonDownloadedRows
            If NonDownLoadedStrings.Length > 0 Then
                Dim nonDownLoadedObjectsFile As String = GetUniqueFileNameWithDate(DTGlobalFiles.baseDirLogFilesFull & "LC_nonDownloadedObjects.txt")
                util.StringBuilderFileExport(NonDownLoadedStrings, nonDownLoadedObjectsFile)
                Dim nonDownLoadMessage As String = "Some of the objects could not be downloaded and are stored in the file: " & vbCrLf & vbCrLf
                ' Spaces in the path are written as "~" in the link text.
                nonDownLoadMessage = nonDownLoadMessage & "file://" & nonDownLoadedObjectsFile.Replace(" ", "~")
                If Me.BatchMode Then
                    DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Download from file", "Lead", nonDownLoadMessage)
                Else
                    util.DMsgBox(nonDownLoadMessage, "DemandTools")
                End If
            End If
            ' Only file input prunes step-matched leads that have no child rows. Final-match rows
            ' are kept.
            Me.deleteRowsWithNoChildren()

            If Me.DisplayDataSet.Tables("lead").Rows.Count.Equals(0) Then
                If Me.BatchMode Then
                    DTGlobalLogFile.QuickWriteLogEntry("LeadConvert", "Downloading from file", "Lead", "No records match")
                    EndDemandTools(False)
                    Exit Sub
                Else
                    ' A nonzero converted count explains an empty result better than a plain "no
                    ' match".
                    If LeadConvertedCount > 0 Then
                        MsgBox("No leads were downloaded as all of the leads provided have been previously converted.")
                    Else
                        MsgBox("No Matching Records.")
                    End If
                    Me.statusNewUILeadMain.Stat_HideStatus()
                    Me.StatusNewUIContacts.Stat_HideStatus()
                    Me.StatusNewUIAccounts.Stat_HideStatus()
                    Exit Sub
                End If

            Else
                If LeadConvertedCount > 0 Then
                    MsgBox(CType(LeadConvertedCount, String) + " of the leads provided have previously been converted and are not displayed.")
                End If
            End If

        End If

        ' Past the autoUpdateDisplayConversionStatus threshold the update button is shown. At or
        ' below it the button is hidden.
        If Me.DisplayDataSet.Tables("Lead").Rows.Count > autoUpdateDisplayConversionStatus Then
            Me.conversionStatus1.UpdateButtonVisibility = True
        Else
            Me.conversionStatus1.UpdateButtonVisibility = False
        End If


        Me.statusNewUILeadMain.Stat_Status = "Building Display Grid"
        ' Lets the status text paint before the grid build blocks the UI thread.
        Application.DoEvents()
        Me.SetupLeadConvertGrid()

        Me.statusNewUILeadMain.Stat_HideStatus()
        Me.StatusNewUIContacts.Stat_HideStatus()
        Me.StatusNewUIAccounts.Stat_HideStatus()

        ' Enables the step 4 group boxes together.
        Me.Screen4Contols = True

        If Me._mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromDupeBlocker) Then
            Me.gridEXLeadConvert.Tables("Lead").Columns("CRMfusion__DupeName").Visible = True
        End If

        ' Batch mode exports when a file name is set, formatted or plain. With no file name, it
        ' checks every row and then either fills the lead field or converts the checked leads.
        If Me.BatchMode Then
            If Me._ExportFileName.Length > 0 Then
                If Me._ExportFileFormatted Then
                    Me.SaveXlsGridEx(GetUniqueFileNameWithDate(Me._ExportFileName))
                Else
                    Me.ExportMatches(Me._ExportFileName, False)
                End If
            Else
                ' Called directly with no sender or event arguments so that all rows are checked
                ' before the conversion.
                Me.UiButtonCheckAll_Click(Nothing, Nothing)
                If Me._mHanlonate Then
                    Dim hanFrm As New AccountIdToLeadField
                    SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, hanFrm, hanFrm.officeFormAdornerDT)
                    hanFrm.LeadConvertDataSet = Me.DisplayDataSet
                    hanFrm.SetLeadField = Me._mHanlonateField
                    hanFrm.Show()
                    hanFrm.PopulateLeadFields()
                    EndDemandTools(False)
                Else
                    Me.ConvertCheckedLeads()
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' For each child row, every lead id in its MatchIdLookup entry gets its own row. The first id
    ''' goes on the existing row and each further id on a copy. For example, a contact linked to
    ''' leads A and B keeps its row with "999@A" and gains a copy with "999@B".
    ''' </summary>
    Private Sub AddKeysToChildDataFromFile(tableName As String)

        Dim pMatchIdLookup As LM_IdLookup
        Dim nTable As DataTable
        Dim nRow As DataRow

        Dim firstChildFound As Boolean


        ' Clone copies only the schema. New copies are gathered here and merged after the loop,
        ' which keeps added rows out of the collection being enumerated.
        nTable = Me.DisplayDataSet.Tables(tableName).Clone

        For Each pRow As DataRow In Me.DisplayDataSet.Tables(tableName).Rows

            firstChildFound = False

            pMatchIdLookup = Me.getLeadData.KeyStorage.MatchIdLookup.Item(CType(pRow("Id"), String))

            For Each pVal As String In pMatchIdLookup.idArray
                If firstChildFound Then
                    nRow = nTable.NewRow
                    nRow.ItemArray = pRow.ItemArray.Clone
                    nRow("CRMfusion__DupeKey") = "999@" & pVal
                    nTable.Rows.Add(nRow)
                Else
                    pRow("CRMfusion__DupeKey") = "999@" & pVal
                    firstChildFound = True
                End If
            Next

        Next

        If nTable.Rows.Count > 0 Then
            Me.DisplayDataSet.Tables(tableName).Merge(nTable)
        End If

    End Sub



    ''' <summary>
    ''' LeadCount counts checked rows with no match id, AccountStepCount counts checked rows matched
    ''' to "001" ids, and ContactCount counts those matched to "003" ids. For example, 5 unmatched,
    ''' 3 account-matched and 2 contact-matched rows give 10 leads and 8 contacts. The account count
    ''' is 5, or the number of distinct account keys when duplicate accounts are limited.
    ''' </summary>
    Private Sub DisplayConversionStatus()

        ' do this to allow for count on Finalmatch tab
        Dim LeadCount As Integer = Me.DisplayDataSet.Tables("Lead").Select("CRMfusion__Use = True AND CRMfusion__MatchId = ''").Length
        Dim AccountCount As Integer = 0
        Dim AccountStepCount As Integer = 0
        Dim ContactCount As Integer = 0

        If tabExists(Me.DisplayDataSet, "Account") Then
            AccountStepCount = Me.DisplayDataSet.Tables("Lead").Select("CRMfusion__Use = True AND CRMfusion__MatchId like '001*'").Length
        End If

        'AccountCount gives us the count represented in the account grid = unique fcn keys
        If Me.FinalMatch.UiCheckBoxLimitDuplicateAccounts.Checked Then
            AccountCount = Me.countUniquePopulatedMatchKeys(False)
        Else
            AccountCount = LeadCount 'rows represented in leads grid if accounts not limited
        End If

        If tabExists(Me.DisplayDataSet, "Contact") Then
            ContactCount = Me.DisplayDataSet.Tables("Lead").Select("CRMfusion__Use = True AND CRMfusion__MatchId like '003*'").Length
        End If

        Me.conversionStatus1.LeadCount = LeadCount + AccountStepCount + ContactCount
        Me.conversionStatus1.ContactCount = LeadCount + AccountStepCount 'not displaying contact count yet..control needs attention
        Me.conversionStatus1.AccountCount = AccountCount

    End Sub

    ''' <summary>
    ''' Counts distinct non-empty CRMfusion__FinalMatchAccountKey values, over all lead rows when
    ''' ignoreChecked is True and over checked rows otherwise. For example, keys "a_", "a_", "" and
    ''' "b_" give 2.
    ''' </summary>
    Private Function countUniquePopulatedMatchKeys(Optional ignoreChecked As Boolean = False) As Integer

        Dim uniqueKeys As Hashtable = New Hashtable
        Dim accountKey As String

        If ignoreChecked Then
            For Each pRow As DataRow In Me.DisplayDataSet.Tables("Lead").Rows
                accountKey = CType(pRow("CRMfusion__FinalMatchAccountKey"), String)
                If Not accountKey.Length.Equals(0) AndAlso Not uniqueKeys.Contains(accountKey) Then
                    uniqueKeys.Add(accountKey, accountKey)
                End If
            Next
        Else
            For Each pRow As DataRow In Me.DisplayDataSet.Tables("Lead").Select("CRMfusion__Use")
                accountKey = CType(pRow("CRMfusion__FinalMatchAccountKey"), String)
                If Not accountKey.Length.Equals(0) AndAlso Not uniqueKeys.Contains(accountKey) Then
                    uniqueKeys.Add(accountKey, accountKey)
                End If
            Next
        End If

        Return uniqueKeys.Count

    End Function

    ''' <summary>
    ''' Works like AddKeysToChildDataFromFile, but takes the keys from the child object's KeyArray.
    ''' A key is used only when the lead key storage knows it, so keys for leads outside this
    ''' download are skipped.
    ''' </summary>
    Private Sub AddKeysToChildData(tableName As String, ByRef keyS As LM_ObjectKeyStorage)

        Dim pKey As LM_SingleIdKey
        Dim nTable As DataTable
        Dim nRow As DataRow

        Dim firstChildFound As Boolean


        nTable = Me.DisplayDataSet.Tables(tableName).Clone

        For Each pRow As DataRow In Me.DisplayDataSet.Tables(tableName).Rows

            firstChildFound = False
            pKey = keyS(CType(pRow("Id"), String))

            For Each pVal As String In pKey.KeyArray

                'If its not in this dataset ignore it (mostly due to file)
                If Not IsNothing(Me.getLeadData.KeyStorage.ItemFromDupeKey(pVal)) Then

                    If firstChildFound Then
                        nRow = nTable.NewRow
                        nRow.ItemArray = pRow.ItemArray.Clone
                        nRow("CRMfusion__DupeKey") = pVal
                        nTable.Rows.Add(nRow)
                    Else
                        pRow("CRMfusion__DupeKey") = pVal
                        firstChildFound = True
                    End If

                End If

            Next

        Next

        If nTable.Rows.Count > 0 Then
            Me.DisplayDataSet.Tables(tableName).Merge(nTable)
        End If

    End Sub


#Region "hanlonate"
#End Region

    ''' <summary>
    ''' Returns the number of converted leads found. When there are none, 0 is returned and the
    ''' table is left untouched.
    ''' </summary>
    Private Function RemoveConvertedLeads() As Integer

        RemoveConvertedLeads = Me.DisplayDataSet.Tables("Lead").Select("IsConverted").Length
        If RemoveConvertedLeads > 0 Then
            DTGlobalLogFile.QuickWriteLogEntry("LeadConvert", "Download Leads From File", "Lead", CType(RemoveConvertedLeads, String) & " Leads were not downloaded as they have already been converted")
            deleteRowsFromDataTable(Me.DisplayDataSet.Tables("Lead"), "IsConverted")
            ' AcceptChanges takes the deleted rows out of the collection, so row indexes in
            ' RetrieveFieldsDone refer only to live rows.
            Me.DisplayDataSet.Tables("Lead").AcceptChanges()
        End If


    End Function

    ''' <summary>
    ''' Builds an account key for each final-match lead by joining the mapped values with "_". An
    ''' empty mapped value is replaced by a running number so that it never makes two leads share a
    ''' key. For example, with Company and City mapped, two leads "acme" with no city get
    ''' "acme_999_" and "acme_1000_".
    ''' </summary>
    Private Sub KeyFinalMatchAccountLimit()

        Dim acctKey As String = ""
        Dim ResultKey As String = ""

        ' The counter starts at 999 and keeps counting across all rows, not per row.
        Dim accountPass = 999

        For Each pRow As DataRow In Me.DisplayDataSet.Tables("Lead").Select("CRMfusion__StepNumber = 999")
            acctKey = ""
            For Each pRowMap As DataRow In Me._mCurrentScenario.finalMatch.LimitNewAccountsMappingDataSet.Tables("Mapping").Rows

                ResultKey = DTGlobalFentaLio.getMapValueExtended(pRow(pRowMap("LeadField")),
                                                                   pRowMap("MappingType"),
                                                                   pRowMap("Transpose"),
                                                                   pRowMap("Fuzzy"),
                                                                   pRowMap("AlphaClean"),
                                                                   pRowMap("FirstLetters"),
                                                                   "", pRowMap("RegEx"))

                If ResultKey.Length.Equals(0) Then
                    ResultKey = accountPass.ToString
                    accountPass += 1
                End If
                acctKey = acctKey & ResultKey & "_"

            Next
            pRow("CRMfusion__FinalMatchAccountKey") = acctKey
        Next
    End Sub


    ''' <summary>
    ''' Returns True when no relations were given or the row has no children in any of them. It
    ''' returns False at the first relation that has a child.
    ''' </summary>
    Private Function noChildRows(ByRef dRow As DataRow, ByRef dataRels() As DataRelation) As Boolean

        If IsNothing(dataRels) Then
            noChildRows = True
        Else
            For Each dRel As DataRelation In dataRels
                If dRow.GetChildRows(dRel).Length > 0 Then
                    noChildRows = False
                    Exit Function
                End If
            Next
            noChildRows = True
        End If

    End Function


    ''' <summary>
    ''' The relations are copied into an array that grows by one per relation. With no relations it
    ''' stays Nothing, which noChildRows reads as "no children", so every step-matched lead is
    ''' deleted.
    ''' </summary>
    Private Sub deleteRowsWithNoChildren()

        Dim relCount As Integer = 0
        Dim dataRelations() As DataRelation = Nothing
        For Each dRel As DataRelation In Me.DisplayDataSet.Relations
            ReDim Preserve dataRelations(relCount)
            dataRelations(relCount) = dRel
            relCount += 1
        Next

        Dim rowCount As Integer = Me.DisplayDataSet.Tables("lead").Rows.Count

        For rowCount = rowCount - 1 To 0 Step -1
            ' Final-match rows (999) are kept even when they have no children.
            If Me.DisplayDataSet.Tables("lead").Rows(rowCount)("CRMfusion__StepNumber") < 999 Then
                If Me.noChildRows(Me.DisplayDataSet.Tables("lead").Rows(rowCount), dataRelations) Then
                    Me.DisplayDataSet.Tables("lead").Rows(rowCount).Delete()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Lists the ids of records that were not downloaded, in one section per object, with a blank
    ''' line after each. Contacts and accounts are checked only when their download objects exist.
    ''' </summary>
    Private Function NonDownloadedRows() As System.Text.StringBuilder

        Dim outputString As System.Text.StringBuilder = New StringBuilder
        Dim NonDownloadedID As String

        If getDisplayLeads.NonDownLoadedIDs.Count > 0 Then
            outputString.AppendLine("The following " & CType(getDisplayLeads.NonDownLoadedIDs.Count, String) & " Lead objects were not downloaded:")
            For Each NonDownloadedID In Me.getDisplayLeads.NonDownLoadedIDs
                outputString.AppendLine(NonDownloadedID)
            Next
            outputString.AppendLine()
        End If


        If Not IsNothing(getDisplayContacts) AndAlso getDisplayContacts.NonDownLoadedIDs.Count > 0 Then
            outputString.AppendLine("The following " & CType(Me.getDisplayContacts.NonDownLoadedIDs.Count, String) & " Contact objects were not downloaded:")
            For Each NonDownloadedID In getDisplayContacts.NonDownLoadedIDs
                outputString.AppendLine(NonDownloadedID)
            Next
            outputString.AppendLine()
        End If


        If Not IsNothing(getDisplayAccounts) AndAlso getDisplayAccounts.NonDownLoadedIDs.Count > 0 Then
            outputString.AppendLine("The following " & CType(getDisplayAccounts.NonDownLoadedIDs.Count, String) & " Account objects were not downloaded:")
            For Each NonDownloadedID In getDisplayAccounts.NonDownLoadedIDs
                outputString.AppendLine(NonDownloadedID)
            Next
            outputString.AppendLine()
        End If


        Return outputString

    End Function


    ''' <summary>
    ''' For leads that have several candidate children, chooses the default MatchId by sorting the
    ''' children with a comparer built from the step's settings. The first row after sorting wins.
    ''' </summary>
    Private Sub SelectDefaultChildValue()
        Dim relName As String
        Dim ChildRows() As DataRow
        Dim ChildCount As Integer
        Dim relCompare As LeadConvertChildRowCompare = New LeadConvertChildRowCompare
        Dim pMatch As DTdataStore.LM_SingleMatch
        For Each PRow As DataRow In Me.DisplayDataSet.Tables("Lead").Rows
            ChildCount = CType(PRow("CRMfusion__StepNumber"), Integer)

            If ChildCount < 999 Then
                ' The step index picks the relation. A step that uses contacts reads ContactRel,
                ' and any other step reads AccountRel.
                If Me._mCurrentScenario.ContactUsedArray(ChildCount - 1) Then
                    relName = "ContactRel"
                Else
                    relName = "AccountRel"
                End If

                ChildRows = PRow.GetChildRows(relName)

                ' A single child is already the MatchId set in RetrieveFieldsDone, so no sort is
                ' needed.
                If ChildRows.Length.Equals(1) Then
                    Continue For
                End If
                pMatch = Me._mCurrentScenario.SingleMatches(ChildCount - 1)

                ' The comparer is shared across rows, so Reset clears the flags the previous row
                ' set before the new flags are applied.
                relCompare.Reset()
                relCompare.Active = pMatch.ActiveOwner

                With pMatch
                    Select Case .DefaultObjectSelection
                        Case LeadConvertDefaultObjectSelection.LastModifiedRecord
                            relCompare.Recent = True
                        Case LeadConvertDefaultObjectSelection.NewestRecord
                            relCompare.Newest = True
                        Case LeadConvertDefaultObjectSelection.OldestRecord
                            relCompare.Oldest = True
                    End Select
                End With
                Array.Sort(ChildRows, relCompare)
                PRow("CRMfusion__MatchId") = ChildRows(0)("Id")
            End If

            'now check final match
            If ChildCount.Equals(999) And Me.LeadsToCompare.Equals(LeadRecordSource.fromDupeBlocker) Then
                ' For DupeBlocker final-match rows, the children come from the first relation in
                ' the data set, and the final match's selection settings are used instead of a
                ' step's.
                ChildRows = PRow.GetChildRows(DisplayDataSet.Relations(0))
                If ChildRows.Length.Equals(1) Then
                    Continue For
                End If

                relCompare.Reset()
                relCompare.Active = Me._mCurrentScenario.finalMatch.ActiveOwner
                With Me._mCurrentScenario.finalMatch
                    Select Case .DefaultObjectSelection
                        Case LeadConvertDefaultObjectSelection.LastModifiedRecord
                            relCompare.Recent = True
                        Case LeadConvertDefaultObjectSelection.NewestRecord
                            relCompare.Newest = True
                        Case LeadConvertDefaultObjectSelection.OldestRecord
                            relCompare.Oldest = True
                    End Select
                End With
                Array.Sort(ChildRows, relCompare)
                PRow("CRMfusion__MatchId") = ChildRows(0)("Id")
            End If
        Next

    End Sub



End Class
