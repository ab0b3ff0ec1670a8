' A form that writes, for each checked lead in a lead-convert DataSet, either the lead's matched
' Id or the AccountId of its matched Contact into one updateable Lead field, queuing the writes
' through sForceDT.BatchUpdateObjects. Callers set LeadConvertDataSet, and optionally
' SetLeadField, before PopulateLeadFields runs; a preset field disables the field tree and
' suppresses the prompts. Before anything is queued, SaveRestoreData saves the field's current
' values for the same leads to a CSV restore file. The run ends by logging, optionally creating a
' batch task through MakeTask, and closing the form.
Imports System.Text
Imports RallaRex
Public Class AccountIdToLeadField
    ''' <summary>
    ''' Needs a "Lead" table with CRMfusion__Use and CRMfusion__MatchId columns, and may hold
    ''' "Account" and "Contact" tables plus a "ContactRel" relation; it must be set before
    ''' PopulateLeadFields runs.
    ''' </summary>
    Private _mLeadConvertDataSet As DataSet
    ''' <summary>
    ''' Empty means interactive mode, where the tree selection is used; non-empty means unattended
    ''' mode.
    ''' </summary>
    Private _mLeadField As String = ""

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(value As DTGlobals.VisualStyleInformation)
            ' Only the first color scheme of the manager is restyled.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    ''' <summary>
    ''' Fixes the target field and locks the tree, so PopulateLeadFields uses this value and skips
    ''' the confirmation and completion message boxes.
    ''' </summary>
    Public WriteOnly Property SetLeadField() As String
        Set(value As String)
            lblLabelSelectedField.Text = "Field: " & value
            _mLeadField = value
            fieldTreeLeadField.Enabled = False

        End Set
    End Property

    Public WriteOnly Property LeadConvertDataSet() As DataSet
        Set(value As DataSet)
            _mLeadConvertDataSet = value
        End Set
    End Property

    Private Sub uIButtonAddAccountIds_Click(sender As Object, e As EventArgs) Handles uIButtonAddAccountIds.Click
        PopulateLeadFields()
    End Sub

    Private Sub UiButtonCancel_Click(sender As Object, e As EventArgs) Handles UiButtonCancel.Click
        Me.Close()
    End Sub


    Public Sub PopulateLeadFields()

        Dim mCurrentCount As Integer = 0            ' current line/row being worked on
        Dim mActiveLeadRowCount As Integer          ' Total lines/rows in the active file
        Dim mSaveFile As String                     ' File name of the saved data
        Dim sb As StringBuilder                     ' used to build the ending message
        Dim mSforceDTbatchinterface As sForceDT.BatchUpdateObjects


        ' Resets the count so the error total reported at the end covers only this run.
        DTGlobalLogFile.ResetErrorCount()
        DTGlobalLogFile.QuickWriteLogEntry("Lead Convert", "Populate Account Ids", "Lead", "Populate Account Ids started")


        ' This same filter sizes the progress bar and the Id array in SaveRestoreData, so keep
        ' them identical. It takes every lead that the Account and Contact loops below update.
        mActiveLeadRowCount = _mLeadConvertDataSet.Tables("Lead").Select("CRMfusion__Use AND (CRMfusion__MatchId LIKE '001*' OR CRMfusion__MatchId LIKE '003*')").Length

        ' Stops only when neither a tree selection nor a preset field exists.
        If IsNothing(fieldTreeLeadField.ft_WhereField) And _mLeadField.Length.Equals(0) Then
            MsgBox("You must select a Lead field to add the AccountId to")
            Exit Sub
        End If

        ' With no qualifying leads, unattended mode logs it and optionally makes a task, while
        ' interactive mode just shows a message.
        If mActiveLeadRowCount.Equals(0) Then

            If _mLeadField.Length > 0 Then
                DTGlobalLogFile.QuickWriteLogEntry("Lead Convert", "Populate Account Ids", "Lead", "No leads are checked.  No leads updated")
                If DTGlobalPrims.CreateBatchTasks Then
                    MakeTask("Lead Conversion Batch Results - 0 AccountID's Populated", "The input scenario: " & DTGlobalPrims.commandLineParse.ScenarioFile & " was run and no matches were found, therefore no AccountId's were populated.", 1)
                End If
                Exit Sub
            Else
                MsgBox("No leads are checked")
                Exit Sub
            End If
        End If


        If _mLeadField.Length.Equals(0) Then
            ' Asks only in interactive mode, for example "You are about to update 12 Leads";
            ' anything but OK aborts before the restore file is written.
            If MsgBox("You are about to update " & mActiveLeadRowCount & " Leads,  Continue?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
                Exit Sub
            End If
        End If
        mSforceDTbatchinterface = New sForceDT.BatchUpdateObjects
        mSforceDTbatchinterface.batchSize = DTGlobalPrims.MassEffectBatchSize
        mSforceDTbatchinterface.tableName = "Lead"
        ' One-element arrays, because each update writes exactly one field; mValues(0) is
        ' reassigned before every addUpdateObject call.
        Dim mFields(), mValues() As String
        ReDim mFields(0)
        ReDim mValues(0)

        ' here we will load the data into the restore file.
        If _mLeadField.Length > 0 Then
            ' A preset field takes priority over whatever the tree holds.
            mFields(0) = _mLeadField
        Else
            mFields(0) = fieldTreeLeadField.ft_WhereField.Field
        End If

        lblLabelStatus.Text = "Loading exiting data into restore file"
        Me.Refresh()
        Application.DoEvents()
        ' The restore file is written before any update is queued, so it holds the values as they
        ' were before this run.
        mSaveFile = SaveRestoreData(mFields(0))

        If _mLeadField.Length > 0 Then
            lblLabelStatus.Text = "Copying selected AccountId to the Lead field: " & _mLeadField
        Else
            lblLabelStatus.Text = "Copying selected AccountId to the Lead field: " & fieldTreeLeadField.ft_WhereField.Field
        End If
        ' The maximum is the count from the combined filter above, and the two loops below advance
        ' the bar from the same counter.
        uIProgressBar1.Maximum = mActiveLeadRowCount
        uIProgressBar1.Value = mCurrentCount
        Me.Refresh()
        Application.DoEvents()


        ' -------------------------------------------------------------------------------
        ' if the lead convert data set had Accounts to convert, then I need to process them here
        ' keep track of the current count processed
        ' update the User selected lead field with the Match Id
        ' increment the Update counter
        ' ---------------------------------------------------------------------------------------------------
        If tabExists(_mLeadConvertDataSet, "Account") Then
            ' Processed only when the DataSet has an "Account" table; the lead's own MatchId is
            ' the value written.
            Dim mLeadRows() As DataRow = _mLeadConvertDataSet.Tables("Lead").Select("CRMfusion__Use AND CRMfusion__MatchId LIKE '001*'")
            For Each mLeadRow As DataRow In mLeadRows
                mValues(0) = mLeadRow("CRMfusion__MatchId")

                mSforceDTbatchinterface.addUpdateObject(mLeadRow("Id"), mFields, mValues, Nothing, "")

                mCurrentCount += 1
                uIProgressBar1.Value = mCurrentCount
                ' DoEvents runs on every count except multiples of 200: at 199 it yields, at 200
                ' it does not.
                If Math.IEEERemainder(mCurrentCount, 200) <> 0 Then
                    Application.DoEvents()
                End If
            Next
        End If


        ' --------------------------------------------------------------------------------
        ' if the lead convert data set had Contacts to convert, then I need to process them here
        ' keep track of the current count processed
        ' update the User selected lead field with the contain AccoundId
        ' increment the Update counter
        ' --------------------------------------------------------------------------------
        If tabExists(_mLeadConvertDataSet, "Contact") Then
            ' Processed only when a "Contact" table exists; the value comes from the related
            ' contact row, not from the MatchId.
            Dim mLeadRows() As DataRow = _mLeadConvertDataSet.Tables("Lead").Select("CRMfusion__Use AND CRMfusion__MatchId LIKE '003*'")
            For Each mLeadRow As DataRow In mLeadRows
                ' we need to fetch the contact's AccountId
                For Each mRelatedRow As DataRow In mLeadRow.GetChildRows("ContactRel")
                    ' look for matching Id to MatchId
                    If (mRelatedRow("Id").ToString.Equals(mLeadRow("CRMfusion__MatchId").ToString)) Then
                        mValues(0) = mRelatedRow("AccountId")   'Lookup the AccountId to update in the Contact parent table
                        mSforceDTbatchinterface.addUpdateObject(mLeadRow("Id"), mFields, mValues, Nothing, "")

                        mCurrentCount += 1
                        uIProgressBar1.Value = mCurrentCount
                        ' Both branches leave the inner loop after the first match, so each lead
                        ' is queued at most once; a multiple of 200 only skips DoEvents.
                        If Math.IEEERemainder(mCurrentCount, 200) = 0 Then
                            Exit For
                        Else
                            Application.DoEvents()
                        End If
                        Exit For
                    End If
                Next
            Next
        End If
        ' Runs once, after both loops have added all their updates, and before the error count is
        ' read for the message.
        mSforceDTbatchinterface.forceUpdate()


        ' ---------------------------------------------------------------
        ' Prepare a message to send to the User
        ' -------------------------------------------------------------
        sb = New StringBuilder
        sb.AppendLine("Population of Account Id's is complete and there were " & DTGlobalLogFile.ErrorCount & " errors.")
        sb.AppendLine()
        ' Spaces in the path become "~" here; the log entry below turns them back into spaces.
        sb.AppendLine("Restore file has been saved to: file://" & mSaveFile.Replace(" ", "~"))
        sb.AppendLine()
        sb.AppendLine("Logfile has been saved as: file://" & DTGlobalLogFile.LogFileName.Replace(" ", "~"))
        ' The message box appears only in interactive mode, while the log entry and task are
        ' written in both modes.
        If _mLeadField.Length.Equals(0) Then DMsgBox(sb.ToString, "Populate Account Id's completed")
        DTGlobalLogFile.QuickWriteLogEntry("Lead Convert", "Populate Account Ids", "Lead", sb.ToString.Replace("~", " "))
        DTGlobalLogFile.ForceWriteLog()

        If DTGlobalPrims.CreateBatchTasks Then
            MakeTask("Lead Conversion Batch Results - AccountID's Populated", "This task is reporting the completion of your scheduled conversion scenario: " & DTGlobalPrims.commandLineParse.ScenarioFile & vbCrLf & vbCrLf & sb.ToString, 1)
        End If

        ' The form closes after a completed run in either mode.
        Me.Close()
    End Sub

    Private Function SaveRestoreData(ByVal FieldName As String) As String
        ' Builds a unique dated name from the "LCRestore_" base inside the restore files
        ' directory.
        Dim mSaveFile As String = GetUniqueFileNameWithDate(DTGlobalFiles.baseDirRestoreFilesFull & "LCRestore_" & ".csv")
        ' Sized with the same filter used for the loop below, so j never passes the last index: 5
        ' qualifying leads give indices 0 to 4.
        Dim mSelectedLeadIds(_mLeadConvertDataSet.Tables("Lead").Select("CRMfusion__Use AND (CRMfusion__MatchId LIKE '001*' OR CRMfusion__MatchId LIKE '003*')").Length - 1) As String
        Dim j As Integer = 0
        Dim Str() As String
        Dim mPortableDT As New sForceDT
        Dim mCSVtable As New DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
        Dim mDataSet As New DataSet


        'build data table in data set 'mDataSet'
        ReDim Str(1)
        Str(0) = "Id"
        ' The restore table holds only Id and the target field, which is all needed to put the old
        ' values back.
        Str(1) = FieldName
        BuildDumpDataTable(mDataSet, "Lead", Str, "")


        For Each mActiveLeadRow As DataRow In _mLeadConvertDataSet.Tables("Lead").Select("CRMfusion__Use AND (CRMfusion__MatchId LIKE '001*' OR CRMfusion__MatchId LIKE '003*')")
            mSelectedLeadIds(j) = mActiveLeadRow("Id")
            j += 1
        Next

        ' Column list "Id,<field>" is built from Str, and only the collected lead Ids are
        ' retrieved into the "Lead" table of mDataSet.
        mPortableDT.RetreiveIntoDataSet(mDataSet, strArray2CSV(Str, ",", "", "", ""), "Lead", mSelectedLeadIds, "")


        'dump data to file 
        mCSVtable.FileName = mSaveFile
        mCSVtable.dataTable = mDataSet.Tables("Lead")
        mCSVtable.TableName = "Lead"
        mCSVtable.MetaTable = DTGlobalMetaData.MetaDataTable("Lead")    'don't need for a SOAP update
        mCSVtable.saveData()
        Return mSaveFile

    End Function

    Private Sub AccountIdToLeadField_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Together with ft_Updateable, this array limits the tree to updateable Lead fields of the
        ' listed SOAP type; Account references are added below.
        Dim mSoapTypes() As Integer = {5}
        fieldTreeLeadField.ft_Object = "Lead"
        fieldTreeLeadField.ShowRelationships = False
        fieldTreeLeadField.ft_Updateable = True
        fieldTreeLeadField.LimitSoapTypes = mSoapTypes
        Dim mExtraFields() As String = Nothing
        Dim i As Integer = 0
        ' Each updateable Lead field that references Account is added as an extra field, growing
        ' the array by one per row.
        For Each mDataRow As DataRow In DTGlobalMetaData.MetaDataTable("Lead").Select("updateable AND reference = 'Account'")
            ReDim Preserve mExtraFields(i)
            mExtraFields(i) = mDataRow("Field")
            i += 1
        Next
        ' The array stays Nothing when no such field exists, so ExtraFields is then left
        ' untouched.
        If Not IsNothing(mExtraFields) Then
            fieldTreeLeadField.ExtraFields = mExtraFields
        End If
        ' Built last, after the object, filters and extra fields are set.
        fieldTreeLeadField.ft_BuildFieldTreeView()
    End Sub
End Class
