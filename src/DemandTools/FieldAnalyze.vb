' Analyses how fully each chosen field of one object is populated. A dialog collects the object,
' fields and filter, and a background selection copies the matching records into a new VistaDB
' file, plus a CSV in bulk mode. Timers poll that selection until it reports done.
' continueAfterDownload then counts the records, indexes the table and builds a two-table DataSet:
' one summary row per field and child statistic rows per field, shown in a hierarchical GridEX.
' Grid menus chart rows, re-bucket numeric ranges, reload one field or send the selected rows to
' PowerGrid as filters.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms

Imports Janus.Windows.GridEX
Imports DemandTools.VistaDbUtil

Public Class FieldAnalyze
#Region "Private member Variables"
    ''' <summary>
    ''' Chooses the bulk path in getData, which writes a CSV and a VistaDB file and is polled by
    ''' DownLoadTimerBulk, over the WSDL path. It also makes the analysis methods read the CSV,
    ''' unless a reload forces them to read the database.
    ''' </summary>
    Private _mUseBulk As Boolean = False
    Private _mUseConditions As Boolean = False
    ''' <summary>
    ''' SOQL WHERE text from the field dialog, which getSOQLString appends after WHERE. SaveScenario
    ''' does not store it; after LoadScenario it comes back from the dialog.
    ''' </summary>
    Private _mSOQLCondition As String
    Private _mWhereDataSet As DataSet
    Private _mWhereExpertMode As Boolean = False
    ''' <summary>
    ''' Object name. It names the VistaDB table, the parent DataTable and the grid layout, and with
    ''' an _extra suffix the child statistics table. Every lookup in this class depends on it
    ''' staying the same between getData and the analyses.
    ''' </summary>
    Private _mSfdcObject As String = ""
    ''' <summary>
    ''' Set again by getData on each run through GetUniqueFileName. getInputFileName chooses between
    ''' this and the CSV name.
    ''' </summary>
    Private _mVistaDbName As String = ""
    Private _mCsvFileName As String = ""
    ''' <summary>
    ''' Built fresh by StorageDS after each finished download. The parent table is keyed on Field,
    ''' and the child table is joined to it by the subTableLink relation.
    ''' </summary>
    Private _mFieldDataSet As DataSet = Nothing
    Private _mGetVistaDataWSDL As SelectIntoVistaDb
    Private _mGetVistaDataBulk As SelectIntoVistaDbBulk
    ''' <summary>
    ''' Fields to download. Both dialog handlers append Id when it is missing, so getData's Id index
    ''' and ReloadFieldData's update by id can rely on that column.
    ''' </summary>
    Private _mDownLoadFieldList() As String = Nothing
    ''' <summary>
    ''' Length of the download list, including the appended Id. It is the denominator for the
    ''' average field population figures.
    ''' </summary>
    Private _mTotalFieldCount As Integer = 0
    ''' <summary>
    ''' Row count of the downloaded table, set in continueAfterDownload before any analysis runs.
    ''' Every null, count and percent row divides by it.
    ''' </summary>
    Private _mTotalRecordCount As Integer = 0
    Private _mSplitSize As Integer = 10
    ''' <summary>
    ''' The four row styles are created in SetupFieldAnalyzeConvertGrid.
    ''' gridEXFieldData_FormattingRow applies one per row according to its Colour value.
    ''' </summary>
    Private _mBlueRowStyle As GridEXFormatStyle
    Private _mYellowRowStyle As GridEXFormatStyle
    Private _mRedRowStyle As GridEXFormatStyle
    Private _mGreenRowStyle As GridEXFormatStyle
    Private _mIsLoaded As Boolean = False
    ''' <summary>
    ''' Created once by StartupControl. loadAnalysisData indexes it with the object and field name
    ''' to decide whether a plain string field gets picklist-style counts, so StartupControl must
    ''' run before any analysis.
    ''' </summary>
    Private _mIsStringFieldTreatedAsPicklist As StringAsPicklist
    ''' <summary>
    ''' When True, BuildAndLoadFieldDataSet builds every field's child rows right after the
    ''' download. When False, gridEXFieldData_RowExpanded builds them the first time a field row is
    ''' expanded.
    ''' </summary>
    Private _mPreLoadAnalysisData As Boolean = True

    ''' <summary>
    ''' Update-mode retrieval started by ReloadFieldData and polled by RetreiveTimer_Tick.
    ''' </summary>
    Private _mRetreiveVistaData As VistaDbUtil.RetreiveIntoVistaDb
    ''' <summary>
    ''' Shared between ReloadFieldData and RetreiveTimer_Tick, so only one field reload can be
    ''' tracked at a time.
    ''' </summary>
    Private _mReloadFieldName As String = ""
    ''' <summary>
    ''' Names of fields already sent to PowerGrid. In bulk mode, ShowRangeControl sets the range
    ''' finder's first flag to True only for fields not in this list.
    ''' </summary>
    Private _mFieldSentToPowerGrid As New Collections.ArrayList()

#End Region

#Region "On Load Functions"
    ''' <summary>
    ''' _mIsLoaded guards this, so repeated calls keep the same StringAsPicklist instance.
    ''' </summary>
    Public Sub StartupControl()
        If _mIsLoaded = False Then
            _mIsStringFieldTreatedAsPicklist = New StringAsPicklist()
            _mIsLoaded = True
        End If
    End Sub
#End Region


#Region "Scenario Controls"
    Private Sub UiButtonSaveScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSaveScenario.Click
        SaveScenario()
    End Sub

    Private Sub UiButtonLoadScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonLoadScenario.Click
        LoadScenario()
    End Sub
    ''' <summary>
    ''' Copies the current selection state into a DTdataStore.FieldAnalyze object and serializes it
    ''' to the chosen file. It refuses to save until an object has been chosen, and the SOQL
    ''' condition text is not among the stored values.
    ''' </summary>
    Private Sub SaveScenario()
        Dim thisScenario As New DTdataStore.FieldAnalyze
        Dim tempDTDS As New DTdataStore

        ' check for scenario error
        ScenarioError()
        If ScenarioError.Length > 0 Then
            MsgBox(ScenarioError())
            Exit Sub
        End If

        thisScenario.DownLoadFields = _mDownLoadFieldList
        thisScenario.SfdcObject = _mSfdcObject
        thisScenario.UseBulk = _mUseBulk
        thisScenario.UseWhereConditions = _mUseConditions
        thisScenario.WhereConditionDataSet = _mWhereDataSet
        thisScenario.WhereCOnditionExpertMode = _mWhereExpertMode
        thisScenario.PreLoadAnalysisData = _mPreLoadAnalysisData

        If SaveFileScenario.ShowDialog() = DialogResult.OK Then
            If Not tempDTDS.SerializeToFile(thisScenario, SaveFileScenario.FileName, thisScenario.GetType) Then
                MsgBox("Could not save scenarios", MsgBoxStyle.Information, "Error saving scenario")
            End If

        End If
    End Sub
    ''' <summary>
    ''' Reads a scenario file and pre-fills a GetFieldData dialog with it. Unless the user cancels,
    ''' it takes the dialog's values just as UiButtonGetFieldData_Click does and starts a fresh
    ''' download. The values are read back from the dialog, so edits made there win over the file.
    ''' </summary>
    Private Sub LoadScenario()
        Dim ScenObj As New DTdataStore.FieldAnalyze
        Dim tempDTDS As New DTdataStore
        Dim scenarioData As Object = Nothing

        If OpenFileScenario.ShowDialog() = DialogResult.OK Then
            ' scenarioData receives the deserialized object, which is then cast back to the
            ' scenario type.
            tempDTDS.DeSerializeFromFile(OpenFileScenario.FileName, scenarioData, ScenObj.GetType)
            ScenObj = CType(scenarioData, DTdataStore.FieldAnalyze)

            Dim getFieldForm As New GetFieldData

            getFieldForm.LoadScenarioInformation(ScenObj.SfdcObject, ScenObj.UseBulk, ScenObj.DownLoadFields, _
                                       Not (ScenObj.UseWhereConditions), ScenObj.WhereConditionDataSet, ScenObj.WhereCOnditionExpertMode, ScenObj.PreLoadAnalysisData)
            getFieldForm.ShowDialog()
            If Not getFieldForm.IsCancelled Then
                _mUseBulk = getFieldForm.UseBulk
                _mUseConditions = getFieldForm.UseWhereCondition
                _mSOQLCondition = getFieldForm.WhereCondSOQL
                _mSfdcObject = getFieldForm.SfdcObject
                _mWhereDataSet = getFieldForm.WhereConditionDataSet
                _mWhereExpertMode = getFieldForm.WhereConditionExpertMode
                _mDownLoadFieldList = getFieldForm.DownloadFields
                _mPreLoadAnalysisData = getFieldForm.PreLoadAnaysisData
                ' add Id a field to download if it is not there already
                If Not InListArray("id", _mDownLoadFieldList) Then
                    ' ReDim Preserve to the old Length adds one slot. For example, {Name, Email}
                    ' with upper bound 1 becomes upper bound 2, and Id goes into the new last
                    ' slot.
                    ReDim Preserve _mDownLoadFieldList(_mDownLoadFieldList.Length)
                    _mDownLoadFieldList(UBound(_mDownLoadFieldList)) = "Id"
                End If
                getData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns an empty string when saving is allowed and a message otherwise. The only rule it
    ''' checks is that an object name has been set.
    ''' </summary>
    Private Function ScenarioError() As String

        ' first check current record
        If _mSfdcObject.Length.Equals(0) Then
            Return "No Object Selected - Please get field data first"
        End If
        Return ""
    End Function
#End Region


    ' ****************************************************************
    ' main visual control
    ' ****************************************************************
#Region "Top Control Activities"
    ''' <summary>
    ''' Entry point for a new analysis. After a non-cancelled dialog it copies all selection values
    ''' into the fields, makes sure Id is downloaded and calls getData.
    ''' </summary>
    Private Sub UiButtonGetFieldData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonGetFieldData.Click
        ' present GetFieldData form to collect sfdc object and fields to analyze
        Dim getFieldForm As New GetFieldData()

        getFieldForm.ShowDialog()
        If Not getFieldForm.IsCancelled Then
            _mUseBulk = getFieldForm.UseBulk
            _mUseConditions = getFieldForm.UseWhereCondition
            _mSOQLCondition = getFieldForm.WhereCondSOQL
            _mSfdcObject = getFieldForm.SfdcObject
            _mWhereDataSet = getFieldForm.WhereConditionDataSet
            _mWhereExpertMode = getFieldForm.WhereConditionExpertMode
            _mDownLoadFieldList = getFieldForm.DownloadFields
            _mPreLoadAnalysisData = getFieldForm.PreLoadAnaysisData
            ' add Id a field to download if it is not there already
            If Not InListArray("id", _mDownLoadFieldList) Then
                ReDim Preserve _mDownLoadFieldList(_mDownLoadFieldList.Length)
                _mDownLoadFieldList(UBound(_mDownLoadFieldList)) = "Id"
            End If
            getData()
        End If
    End Sub
    ''' <summary>
    ''' Requires _mSfdcObject and _mDownLoadFieldList to be set. Creates a new VistaDB file whose
    ''' table holds the chosen fields plus the BigInt column from GetFAVistaFields, then starts the
    ''' background selection and its polling timer. It returns at once; the rest of the pipeline
    ''' runs from the timer tick once the selection reports done.
    ''' </summary>
    Public Sub getData()
        Dim errors As String = ""
        ' Counted after Id was appended, so Id is part of the field-population denominator.
        _mTotalFieldCount = _mDownLoadFieldList.Length
        ' set database and csv file
        _mVistaDbName = GetUniqueFileName(DTGlobalFiles.BaseDirCache & "FA_DataTmp", "vdb5", "")
        _mCsvFileName = GetUniqueFileName(DTGlobalFiles.BaseDirCache & "FA_DataTmp", "csv", "")

        ' build new database with only required fields
        VistaDbUtil.BuildVistaDb(_mVistaDbName, errors)
        VistaDbUtil.BuildVistaTableFromColumns(_mVistaDbName, _mSfdcObject, _mDownLoadFieldList, _
                    errors, "", GetFAVistaFields(), False)

        ' start download
        If _mUseBulk Then
            ' IDS_NonNullFieldSum names the extra column the selection fills for each record.
            ' AddIntegerAnalysisPopulated later reads that column to compute the average field
            ' population.
            _mGetVistaDataBulk = New VistaDbUtil.SelectIntoVistaDbBulk()
            _mGetVistaDataBulk.IDS_InVistaDb = _mVistaDbName
            _mGetVistaDataBulk.IDS_BulkCsvName = _mCsvFileName
            _mGetVistaDataBulk.IDS_inTable = _mSfdcObject
            _mGetVistaDataBulk.IDS_PullFields = _mDownLoadFieldList
            _mGetVistaDataBulk.IDS_SqlString = getSOQLString(_mDownLoadFieldList, _mSOQLCondition)
            _mGetVistaDataBulk.IDS_NonNullFieldSum = "AlvoRix__NullFieldCount"
            ' The selection starts here and keeps running while the timer polls IDS_Status and
            ' IDS_Done.
            _mGetVistaDataBulk.SelectIntoVista()
            statusDownload.Stat_ResetStatus()
            statusDownload.Stat_Status = "Downloading " + _mSfdcObject + " Data"
            statusDownload.Stat_StatusAndTimeOnly()
            statusDownload.Stat_ShowStatus()
            DownLoadTimerBulk.Start()
        Else
            _mGetVistaDataWSDL = New VistaDbUtil.SelectIntoVistaDb()
            _mGetVistaDataWSDL.IDS_InVistaDb = _mVistaDbName
            _mGetVistaDataWSDL.IDS_inTable = _mSfdcObject
            _mGetVistaDataWSDL.IDS_PullFields = _mDownLoadFieldList
            _mGetVistaDataWSDL.IDS_SqlString = getSOQLString(_mDownLoadFieldList, _mSOQLCondition)
            _mGetVistaDataWSDL.IDS_NonNullFieldSum = "AlvoRix__NullFieldCount"
            _mGetVistaDataWSDL.SelectIntoDataSet()
            statusDownload.Stat_Status = "Downloading " + _mSfdcObject + " Data"
            statusDownload.Stat_ResetStatus()
            statusDownload.Stat_ShowStatus()
            DownLoadTimerWSDL.Start()
        End If

    End Sub
    ''' <summary>
    ''' Polls the bulk selection and shows elapsed time and the selection's own status text. On
    ''' cancel it stops the timer, hides the status panel, clears the cancel flag for the next run
    ''' and kills the selection, so no analysis is built. On done it disables the timer before
    ''' continueAfterDownload, whose DoEvents calls would otherwise let further ticks run this
    ''' handler again.
    ''' </summary>
    Private Sub DownLoadTimerBulk_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownLoadTimerBulk.Tick
        Dim elapsedTime As TimeSpan = System.DateTime.Now.Subtract(_mGetVistaDataBulk.IDS_startTime)
        ' Example: 1 hour, 5 minutes and 3 seconds show as 01:05:03. Only the Hours component is
        ' used, so whole days are not included.
        statusDownload.Stat_totalTime = elapsedTime.Hours.ToString("00") + ":" + elapsedTime.Minutes.ToString("00") + ":" + elapsedTime.Seconds.ToString("00")

        statusDownload.Stat_Status = _mGetVistaDataBulk.IDS_Status

        ' check for cancel
        If statusDownload.IsCancelled Then
            DownLoadTimerBulk.Enabled = False
            statusDownload.Stat_HideStatus()
            statusDownload.IsCancelled = False
            _mGetVistaDataBulk.KillSelect()
            Exit Sub
        End If
        If _mGetVistaDataBulk.IDS_Done Then
            DTGlobalDumpFile.WriteObjectData("Done", e, 2)
            DownLoadTimerBulk.Enabled = False
            statusDownload.Stat_StatusTextOnly()
            continueAfterDownload(_mGetVistaDataBulk.IDS_PopulatedDict)
        End If

    End Sub
    ''' <summary>
    ''' Same polling as the bulk tick, but it drives a progress bar with IDS_curCount out of
    ''' IDS_totalCount instead of showing the selection's status text.
    ''' </summary>
    Private Sub DownLoadTimerWSDL_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownLoadTimerWSDL.Tick
        Dim elapsedTime As TimeSpan = System.DateTime.Now.Subtract(_mGetVistaDataWSDL.IDS_startTime)
        statusDownload.Stat_max = _mGetVistaDataWSDL.IDS_totalCount
        statusDownload.Stat_currentValue = _mGetVistaDataWSDL.IDS_curCount
        statusDownload.Stat_totalTime = elapsedTime.Hours.ToString("00") + ":" + elapsedTime.Minutes.ToString("00") + ":" + elapsedTime.Seconds.ToString("00")

        ' check for cancel
        If statusDownload.IsCancelled Then
            DownLoadTimerWSDL.Enabled = False
            statusDownload.Stat_HideStatus()
            statusDownload.IsCancelled = False
            _mGetVistaDataWSDL.killSelect()
            Exit Sub
        End If
        If _mGetVistaDataWSDL.IDS_Done Then
            DTGlobalDumpFile.WriteObjectData("Done", e, 2)
            DownLoadTimerWSDL.Enabled = False
            statusDownload.Stat_StatusTextOnly()
            continueAfterDownload(_mGetVistaDataWSDL.IDS_PopulatedDict)
        End If
    End Sub
    ''' <summary>
    ''' Builds the query text from the field list and an optional condition, which must not be
    ''' Nothing because its Length is read. For the lead object, compared in lower case, converted
    ''' leads are always excluded. With no condition the query ends WHERE isConverted = False; with
    ''' the condition Rating = 'Hot' it ends WHERE Rating = 'Hot' AND (isConverted = False).
    ''' </summary>
    Private Function getSOQLString(ByVal flist() As String, ByVal limitCond As String) As String
        Dim SoqlString As String = "SELECT " + strArray2CSV(flist) + " FROM " + _mSfdcObject
        If limitCond.Length > 0 Then
            SoqlString += " WHERE " + limitCond
        End If

        ' remove converted leads
        If _mSfdcObject.ToLower.Equals("lead") Then
            If limitCond.Length > 0 Then
                SoqlString += " AND (isConverted = False)"
            Else
                SoqlString += " WHERE isConverted = False"
            End If
        End If

        Return SoqlString
    End Function
    ''' <summary>
    ''' Returns one metadata type per field, at the same index as in flist. ReDim to UBound(flist)
    ''' gives exactly flist.Length slots.
    ''' </summary>
    Private Function GetDisplayFieldsAndTypes(ByVal flist() As String) As Integer()
        Dim Count As Integer = 0
        Dim FiledTypes() As Integer = Nothing
        ReDim FiledTypes(UBound(flist))
        For Count = 0 To flist.Length - 1
            FiledTypes(Count) = getMetaFieldType(DTGlobalMetaData.MetaDataTable(_mSfdcObject), flist(Count))
        Next
        Return FiledTypes
    End Function
    ''' <summary>
    ''' The "AlvoRix__" prefix marks internal columns and rows. The grid code tests for it to keep
    ''' them out of metadata lookups, reloads and PowerGrid sends.
    ''' </summary>
    Private Function GetFAVistaFields() As VistaField()
        ' One-element array describing the extra BigInt column added to the VistaDB table. Its
        ' name has to match IDS_NonNullFieldSum in getData, the index built in
        ' continueAfterDownload and the field read by AddIntegerAnalysisPopulated.
        Dim FAFieldArray(0) As VistaField
        FAFieldArray(0) = New VistaField
        FAFieldArray(0).FieldName = "AlvoRix__NullFieldCount"
        FAFieldArray(0).FieldType = VistaDB.VistaDBType.BigInt
        Return FAFieldArray
    End Function

#End Region

#Region "Download Finished"
    ''' <summary>
    ''' Runs once per download, after a timer sees IDS_Done. The record count must be stored before
    ''' BuildAndLoadFieldDataSet, because every percentage there divides by it. Indexes on the count
    ''' column and on Id are built next. DoEvents after each status change lets the status panel
    ''' repaint during these blocking steps.
    ''' </summary>
    Private Sub continueAfterDownload(ByVal populatedDict As PopulatedFieldsDictionary)
        ' get total recor count
        statusDownload.Stat_Status = "Finding Record Totals"
        System.Windows.Forms.Application.DoEvents()
        ' VistaTableRowCount's result is narrowed to Integer with CType, so the table must hold no
        ' more rows than Integer.MaxValue.
        _mTotalRecordCount = CType(VistaDbUtil.VistaTableRowCount(_mVistaDbName, _mSfdcObject), Integer)

        statusDownload.Stat_Status = "Building Indexes"
        System.Windows.Forms.Application.DoEvents()
        ' build index
        BuildVistaIndex(_mVistaDbName, _mSfdcObject, "AlvoRix__NullFieldCount", "AlvoRix__NullFieldCount", False, False)
        BuildVistaIndex(_mVistaDbName, _mSfdcObject, "Id", "Id", True, True)
        statusDownload.Stat_Status = "Summing Populated Fields"
        System.Windows.Forms.Application.DoEvents()
        BuildAndLoadFieldDataSet(populatedDict)
        statusDownload.Stat_HideStatus()
    End Sub
    ''' <summary>
    ''' Replaces _mFieldDataSet and adds the average-population summary row at Order 0. Then it adds
    ''' one parent row per downloaded field, in download order, from Order 101. Each field row gets
    ''' its metadata label and type, its populated count from popDict, and that count as a fraction
    ''' of all records. With preloading on, each field's child rows are built straight away; finally
    ''' the changes are accepted and the grid is rebuilt.
    ''' </summary>
    Private Sub BuildAndLoadFieldDataSet(ByRef popDict As PopulatedFieldsDictionary)

        '' save null field data - average field population data
        Dim popCount As Integer
        Dim tmpNumRecs As Integer
        Dim tempOrder As Integer = 0
        Dim tmpDescription As String
        Dim dr As DataRow

        _mFieldDataSet = StorageDS()

        ' add average populated record count
        dr = _mFieldDataSet.Tables(_mSfdcObject).NewRow
        ' These values are placeholders. AddIntegerAnalysisPopulated, called just below,
        ' overwrites numberpopulated and percentpopulated with the mean of the count column.
        dr("Field") = "AlvoRix__FieldPopulation"
        dr("Colour") = SubTableRowColour.None
        dr("Description") = "Average Field Population"
        dr("Order") = tempOrder
        dr("numberpopulated") = popCount & " of " & _mTotalFieldCount
        dr("percentpopulated") = popCount / _mTotalFieldCount
        _mFieldDataSet.Tables(_mSfdcObject).Rows.Add(dr)
        tempOrder += 1

        ' fill null field array with data
        AddIntegerAnalysisPopulated("AlvoRix__NullFieldCount", "AlvoRix__FieldPopulation")

        ' The summary row must already be added when AddIntegerAnalysisPopulated runs, because it
        ' finds that row by Field name and indexes the first match. Adding 100 here makes the
        ' first field row's Order 1 + 100 = 101, after the summary row.
        tempOrder += 100

        ' go through list of downloaded fields for analysis
        For Each fld As String In _mDownLoadFieldList
            ' Indexing the Select result with (0) means a download field that is missing from the
            ' metadata table throws here.
            Dim fldMeta As DataRow = DTGlobalMetaData.MetaDataTable(_mSfdcObject).Select("field = '" + fld + "'")(0)
            Dim soapType As Integer
            Dim fieldType As String
            Dim fieldReference As String

            statusDownload.Stat_Status = "Field population for field: " + CStr(fldMeta("Field"))
            System.Windows.Forms.Application.DoEvents()

            ' The lookup uses the metadata's spelling of the field name, so popDict must be keyed
            ' by that spelling.
            popCount = popDict.Item(CStr(fldMeta("Field"))).popCount

            dr = _mFieldDataSet.Tables(_mSfdcObject).NewRow
            dr("Field") = fldMeta("Field")
            dr("Description") = "Field: " + CStr(dr("Field"))
            dr("Label") = fldMeta("Label")
            ' Double fields show their scale after the type; for example, scale 2 gives the
            ' display type followed by (2).
            If fldMeta("displaytype").ToString().ToLower.Equals("double") Then
                dr("FieldType") = fldMeta("displaytype") + " (" + CStr(fldMeta("scale")) + ")"
            Else
                dr("FieldType") = fldMeta("displaytype")
            End If

            dr("Order") = tempOrder
            dr("numberpopulated") = popCount
            ' Example: 250 populated out of 1,000 records stores 0.25, which the P2 column format
            ' shows as 25.00%.
            dr("percentpopulated") = popCount / _mTotalRecordCount
            _mFieldDataSet.Tables(_mSfdcObject).Rows.Add(dr)
            tempOrder += 1

            soapType = CInt(fldMeta("soaptype"))
            fieldType = CStr(fldMeta("type"))
            fieldReference = util.DbVarAsString(fldMeta("reference"))
            ' The SOAP type, type and reference are read here so the field's child rows can be
            ' built now. Without preloading, gridEXFieldData_RowExpanded reads the same three
            ' values later.
            If _mPreLoadAnalysisData Then
                loadAnalysisData(fld, soapType, fieldType, fieldReference, False)
            End If
        Next
        _mFieldDataSet.AcceptChanges()
        SetupFieldAnalyzeConvertGrid()
    End Sub

    ''' <summary>
    ''' Sends one field to its analysis by SOAP type. References build rows only when they point to
    ''' user or recordtype. Decimals with scale 0 count as integers. Strings use picklist counts
    ''' when the metadata type is picklist or multipicklist or the StringAsPicklist lookup returns
    ''' True, and string counts otherwise. Types not listed add no child rows, and forceFromDatabase
    ''' is passed through so reloads read the updated VistaDB table.
    ''' </summary>
    Private Sub loadAnalysisData(ByVal fieldName As String, ByVal fieldSoapType As Integer, ByVal fieldType As String, ByVal fieldReference As String, ByVal forceFromDatabase As Boolean)
        Select Case fieldSoapType
            Case DmLocate.dmSoapType.Reference
                Select Case fieldReference.ToLower
                    Case "user"
                        AddOwnerIdAnalysis(fieldName, , forceFromDatabase)
                    Case "recordtype"
                        AddRecordTypeAnalysis(fieldName, , forceFromDatabase)
                    Case Else
                        Exit Sub
                End Select
            Case DmLocate.dmSoapType.picklist
                AddPicklistAnalysis(fieldName, , forceFromDatabase)
            Case DmLocate.dmSoapType.multipicklist
                AddMultiPicklistAnalysis(fieldName, , forceFromDatabase)
            Case DmLocate.dmSoapType.boolean
                AddBooleanAnalysis(fieldName, , forceFromDatabase)
            Case DmLocate.dmSoapType.datetime
                AddDateTimeAnalysis(fieldName, , forceFromDatabase)
            Case DmLocate.dmSoapType.decimal
                ' Example: a decimal with scale 0 gets integer buckets, and one with scale 2 gets
                ' double buckets.
                Dim scale As Integer = CInt(getMetaFieldValue(DTGlobalMetaData.MetaDataTable(_mSfdcObject), fieldName, "scale"))
                If scale.Equals(0) Then
                    AddIntegerAnalysis(fieldName, , forceFromDatabase)
                Else
                    AddDoubleAnalysis(fieldName, , forceFromDatabase)
                End If
            Case DmLocate.dmSoapType.double
                AddDoubleAnalysis(fieldName, , forceFromDatabase)
            Case DmLocate.dmSoapType.int
                AddIntegerAnalysis(fieldName, , forceFromDatabase)

            Case DmLocate.dmSoapType.string
                Select Case fieldType.ToLower
                    Case "picklist"
                        AddPicklistAnalysis(fieldName, , forceFromDatabase)
                    Case "multipicklist"
                        AddMultiPicklistAnalysis(fieldName, , forceFromDatabase)
                    Case Else
                        If _mIsStringFieldTreatedAsPicklist(_mSfdcObject, fieldName) Then
                            AddPicklistAnalysis(fieldName, , forceFromDatabase)
                        Else
                            AddStringAnalysis(fieldName, , forceFromDatabase)
                        End If
                End Select

            Case Else

        End Select

    End Sub


    ''' <summary>
    ''' Builds statistics for the per-record populated-field count column and files them under the
    ''' summary row named by setFieldName. Its range finder always reads the VistaDB file with the
    ''' first flag False. It writes the mean into the summary row, then adds the total field count,
    ''' the minimum and maximum populated counts as shares of the field count, a distribution header
    ''' and one graph row per bucket.
    ''' </summary>
    Private Sub AddIntegerAnalysisPopulated(ByVal fieldName As String, ByVal setFieldName As String)
        Dim tempOrder As Integer = 0
        Dim rangestring As String
        Dim dr As DataRow
        If CStr(setFieldName).Length.Equals(0) Then
            setFieldName = fieldName
        End If

        ' The last argument passes no range array; the other range-finder calls in this class that
        ' pass Nothing here are followed by rows built from the finder's RangeArray.
        Dim irf As New IntegerRangeFinder(False, fieldName, _mVistaDbName, _mSfdcObject, Nothing)
        Dim nullCount As Long = irf.NullCount
        Dim maxValue As Long = irf.MaximumValue
        Dim minValue As Long = irf.MinimumValue

        ' Finds the summary row added by BuildAndLoadFieldDataSet. Indexing (0) throws if that row
        ' does not exist yet.
        dr = _mFieldDataSet.Tables(_mSfdcObject).Select("Field = '" + setFieldName + "'")(0)
        ' Example: a mean of 7.5 with 10 fields shows 7.50 populated and 0.75, which the column
        ' format shows as 75.00%.
        dr("numberpopulated") = irf.Mean.ToString("N2")
        dr("percentpopulated") = (irf.Mean / _mTotalFieldCount).ToString("N2")

        ' General stats
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of fields"
        dr("NumberValue") = _mTotalFieldCount
        dr("PercentValue") = 1
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Minimum populated fields"
        dr("NumberValue") = minValue
        dr("PercentValue") = CDbl(minValue) / CDbl(_mTotalFieldCount)
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Maximum populated fields"
        dr("NumberValue") = maxValue
        dr("PercentValue") = CDbl(maxValue) / CDbl(_mTotalFieldCount)
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1


        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "__Field Distribution__"
        dr("Colour") = SubTableRowColour.Blue
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        ' Each row covers RangeArray(i-1) up to RangeArray(i) - 1, and a bucket one value wide
        ' shows a single number. Example: {0, 5, 6, 10} gives 0 - 4, then 5, then 6 - 9, each as a
        ' share of PopulatedValues.
        For Count = 1 To irf.RangeArray.Length - 1
            If CLng(irf.RangeArray(Count - 1)) + 1 = irf.RangeArray(Count) Then
                rangestring = irf.RangeArray(Count - 1).ToString("N0")
            Else
                rangestring = irf.RangeArray(Count - 1).ToString("N0") + " - " + (CLng(irf.RangeArray(Count)) - 1).ToString("N0")
            End If

            dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
            dr("Field") = setFieldName
            dr("MinRange") = irf.RangeArray(Count - 1)
            dr("MaxRange") = irf.RangeArray(Count)
            dr("Colour") = SubTableRowColour.Blue
            dr("Order") = tempOrder
            dr("Description") = rangestring
            dr("NumberValue") = irf.RangeCounts(Count - 1)
            dr("PercentValue") = irf.RangeCounts(Count - 1) / irf.PopulatedValues
            dr("GraphData") = True
            dr("GraphData") = True
            _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
            tempOrder += 1
        Next

        ' Adds a row for the last boundary using the last count. The label is the single last
        ' value when only one boundary exists or the last two are 1 apart; otherwise it is the
        ' last two boundaries, for example 6 - 10 for {0, 5, 6, 10}. OrElse stops the right side
        ' from reading index -1 when there is only one boundary.
        If irf.RangeArray.Length = 1 OrElse irf.RangeArray(irf.RangeArray.Length - 1) - irf.RangeArray(irf.RangeArray.Length - 2) = 1 Then
            rangestring = irf.RangeArray(irf.RangeArray.Length - 1).ToString("N0")
        Else
            rangestring = irf.RangeArray(irf.RangeArray.Length - 2).ToString("N0") + " - " + irf.RangeArray(irf.RangeArray.Length - 1).ToString()
        End If
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("MinRange") = irf.RangeArray(irf.RangeArray.Length - 1)
        dr("MaxRange") = irf.RangeArray(irf.RangeArray.Length - 1)
        dr("Colour") = SubTableRowColour.Blue
        dr("Order") = tempOrder
        dr("Description") = rangestring
        dr("NumberValue") = irf.RangeCounts(irf.RangeCounts.Length - 1)
        dr("PercentValue") = irf.RangeCounts(irf.RangeCounts.Length - 1) / irf.PopulatedValues
        dr("GraphData") = True
        dr("GraphData") = True
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
    End Sub
    ''' <summary>
    ''' Marks the field as a number for the grid and runs an IntegerRangeFinder. It then adds the
    ''' null count, minimum, maximum, a distribution header and a No data row. Bucket rows are added
    ''' only when at least one record has a value, so an all-null field shows the minimum and
    ''' maximum rows but no graph rows.
    ''' </summary>
    Private Sub AddIntegerAnalysis(ByVal fieldName As String, Optional ByVal setFieldName As String = "", Optional ByVal forceFromDatabase As Boolean = False)
        ' set data for display type. Used in control's content changing validation
        _mFieldDataSet.Tables(_mSfdcObject).Rows.Find(fieldName)("DisplayType") = DisplayType.Number
        ' call range finder with Long parameter and set grid
        ' take care of optional set fieldname argument
        Dim tempOrder As Integer = 0
        Dim dr As DataRow
        If CStr(setFieldName).Length.Equals(0) Then setFieldName = fieldName


        ' When forced, the first flag is False and getInputFileName(False) gives the VistaDB path.
        ' Otherwise both follow _mUseBulk, so bulk runs read the CSV. Every analysis method below
        ' uses the same pattern.
        Dim queryFromDatabase As Boolean = If(forceFromDatabase, False, _mUseBulk)
        Dim irf As New IntegerRangeFinder(queryFromDatabase, fieldName, getInputFileName(queryFromDatabase), _mSfdcObject, Nothing)


        Dim nullCount As Long = irf.NullCount
        Dim maxValue As Long = irf.MaximumValue
        Dim minValue As Long = irf.MinimumValue

        ' General stats
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of null records"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        ' The minimum sits at Order 1 and the maximum at Order 2. ShowRangeControl reads them back
        ' by those Order values, so this row order must not change.
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Minimum record value"
        dr("NumberValue") = minValue
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Maximum record value"
        dr("NumberValue") = maxValue
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "__Field Distribution__"
        dr("Colour") = SubTableRowColour.Blue
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)

        tempOrder += 1
        ' The No data row is coloured like the buckets but keeps GraphData False, so charts, range
        ' editing and PowerGrid sends skip it.
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Colour") = SubTableRowColour.Blue
        dr("Order") = tempOrder
        dr("Description") = "No data"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)

        tempOrder += 1

        ' Equal counts mean every record is null, and then no bucket rows are added.
        If Not nullCount.Equals(_mTotalRecordCount) Then
            AddIntegerGraphDataRows(setFieldName, irf, tempOrder)
        End If
    End Sub
    ''' <summary>
    ''' Adds one graph row per bucket and tags it with the comparison SendToPowerGrid turns into a
    ''' filter. Inner buckets use &lt; on their upper boundary and the last bucket uses &lt;=.
    ''' Example: {0, 10, 11, 20} with three counts gives 0 - 9 (&lt;), 10 (&lt;, since 10 + 1 = 11)
    ''' and 11 - 20 (&lt;=). Order values continue from tempOrder.
    ''' </summary>
    Private Sub AddIntegerGraphDataRows(ByVal setFieldName As String, ByRef irf As IntegerRangeFinder, ByVal tempOrder As Integer)
        ' go trough range included records and add them
        Dim rangestring As String
        Dim dr As DataRow

        For Count = 1 To irf.RangeArray.Length - 1
            If CLng(irf.RangeArray(Count - 1)) + 1 = irf.RangeArray(Count) Then
                rangestring = irf.RangeArray(Count - 1).ToString("N0")
            ElseIf Count.Equals(irf.RangeArray.Length - 1) Then 'last row. Show as x or less.
                rangestring = irf.RangeArray(Count - 1).ToString("N0") + " - " + irf.RangeArray(Count).ToString("N0")
            Else
                rangestring = irf.RangeArray(Count - 1).ToString("N0") + " - " + (CLng(irf.RangeArray(Count)) - 1).ToString("N0")
            End If

            dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
            dr("Field") = setFieldName
            dr("MinRange") = irf.RangeArray(Count - 1)
            dr("MaxRange") = irf.RangeArray(Count)
            ' The last bucket includes its upper boundary, so its MaxRange is later compared with
            ' <= instead of <.
            If Count.Equals(irf.RangeArray.Length - 1) Then
                dr("SfdcStringValue") = "<="
            Else
                dr("SfdcStringValue") = "<"
            End If

            dr("Colour") = SubTableRowColour.Blue
            dr("Order") = tempOrder
            dr("Description") = rangestring
            dr("NumberValue") = irf.RangeCounts(Count - 1)
            ' The percentage is of records that have a value (PopulatedValues), not of all
            ' records.
            dr("PercentValue") = CDbl(irf.RangeCounts(Count - 1)) / CDbl(irf.PopulatedValues)
            dr("GraphData") = True
            _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
            tempOrder += 1
        Next

        ' add last count - or equals number because of ranges array has range (x - x) that have count, but are not in the range array
        If irf.RangeCounts.Length.Equals(irf.RangeArray.Length) Then
            ' Example: four counts for {0, 10, 11, 20} add a row for exactly 20, tagged =, with
            ' the fourth count. With three counts no such row is added.
            rangestring = irf.RangeArray(irf.RangeArray.Length - 1).ToString("N0")
            dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
            dr("Field") = setFieldName
            dr("MinRange") = irf.RangeArray(irf.RangeArray.Length - 1)
            dr("MaxRange") = irf.RangeArray(irf.RangeArray.Length - 1)
            dr("SfdcStringValue") = "="
            dr("Colour") = SubTableRowColour.Blue
            dr("Order") = tempOrder
            dr("Description") = rangestring
            dr("NumberValue") = irf.RangeCounts(irf.RangeCounts.Length - 1)
            dr("PercentValue") = CDbl(irf.RangeCounts(irf.RangeCounts.Length - 1)) / CDbl(irf.PopulatedValues)
            dr("GraphData") = True
            _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        End If
    End Sub
    ''' <summary>
    ''' Works like AddPicklistAnalysis, but asks PicklistRangeFinder for multi-select handling (last
    ''' argument True). Before the per-value distribution, it adds rows counting records by how many
    ''' values each has selected.
    ''' </summary>
    Private Sub AddMultiPicklistAnalysis(ByVal fieldName As String, Optional ByVal setFieldName As String = "", Optional ByVal forceFromDatabase As Boolean = False)
        Dim tempOrder As Integer = 0
        Dim dr As DataRow
        If CStr(setFieldName).Length.Equals(0) Then setFieldName = fieldName


        ' set data for display type. Used in control's content changing validation
        _mFieldDataSet.Tables(_mSfdcObject).Rows.Find(fieldName)("DisplayType") = DisplayType.PickList

        Dim queryFromDatabase As Boolean = If(forceFromDatabase, False, _mUseBulk)
        ' The True last argument is the only difference from the single-select call in
        ' AddPicklistAnalysis.
        Dim picklistAnalysis As New PicklistRangeFinder(queryFromDatabase, fieldName, getInputFileName(queryFromDatabase), _mSfdcObject, True)


        Dim nullCount As Long = picklistAnalysis.NullCount
        Dim NumberPopulated As Long = _mTotalRecordCount - nullCount

        ' General stats
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of null records"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)

        tempOrder += 1
        ' Rows grouped by number of selected values appear only when the finder returned at least
        ' one such count.
        If picklistAnalysis.ItemCountHash.Count > 0 Then
            ' The keys are copied into a list and sorted, so the rows read 1 selected, 2 selected
            ' and so on, whatever order the hash returns them in.
            Dim itemcountKeys As New List(Of Integer)()
            Dim itemCountKey As Integer
            Dim itemCount As Long
            For Each qk As Integer In picklistAnalysis.ItemCountHash.Keys
                itemcountKeys.Add(qk)
            Next
            itemcountKeys.Sort()
            For Each itemCountKey In itemcountKeys
                itemCount = CLng(picklistAnalysis.ItemCountHash(itemCountKey))
                dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
                dr("Field") = setFieldName
                dr("Order") = tempOrder
                dr("Description") = "Records with " + CStr(itemCountKey) + " selected"
                dr("NumberValue") = itemCount
                ' This is a share of all records, unlike the value rows below, which use populated
                ' records.
                dr("PercentValue") = CDbl(itemCount) / CDbl(_mTotalRecordCount)
                _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
                tempOrder += 1
            Next
        End If


        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "__Field Distribution__"
        dr("Colour") = SubTableRowColour.Blue
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)

        tempOrder += 1
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Colour") = SubTableRowColour.Blue
        dr("Order") = tempOrder
        dr("Description") = "No data"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)

        tempOrder += 1
        ' Value rows put the picklist value in SfdcStringValue, which SendToPowerGrid joins into
        ' its filter. No rows are added when the finder returned Nothing.
        If Not (IsNothing(picklistAnalysis.PicklistUsageAndCounts)) Then
            'go throw UsageCount array and add the rows
            For Each CountItem As SingleStringCount In picklistAnalysis.PicklistUsageAndCounts
                dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
                dr("Field") = setFieldName
                dr("Colour") = CountItem.RowColour
                dr("Order") = tempOrder
                dr("SfdcStringValue") = CountItem.FieldName
                dr("Description") = CountItem.FieldName
                dr("NumberValue") = CountItem.FieldCount
                dr("GraphData") = True
                ' With no populated records the percentage stays empty, and the division is never
                ' done.
                If NumberPopulated > 0 Then
                    dr("PercentValue") = CDbl(CountItem.FieldCount) / CDbl(NumberPopulated)
                End If
                _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
                tempOrder += 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds the null count, a distribution header, a No data row and one graph row per distinct
    ''' value from PicklistRangeFinder in single-select mode. Each value row keeps the finder's row
    ''' colour and its value for PowerGrid filters.
    ''' </summary>
    Private Sub AddPicklistAnalysis(ByVal fieldName As String, Optional ByVal setFieldName As String = "", Optional ByVal forceFromDatabase As Boolean = False)
        Dim tempOrder As Integer = 0
        Dim dr As DataRow
        If CStr(setFieldName).Length.Equals(0) Then setFieldName = fieldName


        ' set data for display type. Used in control's content changing validation
        _mFieldDataSet.Tables(_mSfdcObject).Rows.Find(fieldName)("DisplayType") = DisplayType.PickList

        Dim queryFromDatabase As Boolean = If(forceFromDatabase, False, _mUseBulk)
        ' The False last argument selects single-value handling; the multi-select method passes
        ' True.
        Dim picklistAnalysis As New PicklistRangeFinder(queryFromDatabase, fieldName, getInputFileName(queryFromDatabase), _mSfdcObject, False)

        Dim nullCount As Long = picklistAnalysis.NullCount
        Dim NumberPopulated As Long = _mTotalRecordCount - nullCount

        ' General stats
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of null records"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "__Field Distribution__"
        dr("Colour") = SubTableRowColour.Blue
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Colour") = SubTableRowColour.Blue
        dr("Order") = tempOrder
        dr("Description") = "No data"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        If Not (IsNothing(picklistAnalysis.PicklistUsageAndCounts)) Then
            'go throw UsageCount array and add the rows
            For Each CountItem As SingleStringCount In picklistAnalysis.PicklistUsageAndCounts
                dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
                dr("Field") = setFieldName
                dr("Colour") = CountItem.RowColour
                dr("Order") = tempOrder
                dr("SfdcStringValue") = CountItem.FieldName
                dr("Description") = CountItem.FieldName
                dr("NumberValue") = CountItem.FieldCount
                dr("GraphData") = True

                If NumberPopulated > 0 Then
                    dr("PercentValue") = CDbl(CountItem.FieldCount) / CDbl(NumberPopulated)
                End If
                _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
                tempOrder += 1
            Next
        End If

    End Sub
    ''' <summary>
    ''' Marks the field with the picklist display type, so selected value rows go to PowerGrid as a
    ''' value list. It adds the null count, the average length and the most common values from
    ''' StringRangeFinder; the value rows get no percentage.
    ''' </summary>
    Private Sub AddStringAnalysis(ByVal fieldName As String, Optional ByVal setFieldName As String = "", Optional ByVal forceFromDatabase As Boolean = False)
        Dim tempOrder As Integer = 0
        Dim dr As DataRow
        If CStr(setFieldName).Length.Equals(0) Then setFieldName = fieldName


        ' set data for display type. Used in control's content changing validation
        _mFieldDataSet.Tables(_mSfdcObject).Rows.Find(fieldName)("DisplayType") = DisplayType.PickList

        Dim queryFromDatabase As Boolean = If(forceFromDatabase, False, _mUseBulk)
        Dim stringAnalysis As New StringRangeFinder(queryFromDatabase, fieldName, getInputFileName(queryFromDatabase), _mSfdcObject, False)

        Dim nullCount As Long = stringAnalysis.NullCount
        Dim NumberPopulated As Long = _mTotalRecordCount - nullCount


        ' General stats
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of null records"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Average String Length"
        dr("NumberValue") = stringAnalysis.AverageStringLength
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        ' This header text differs from __Field Distribution__, so FormattingRow does not show the
        ' Options button on it.
        dr("Description") = "__Most Common Values__"
        dr("Colour") = SubTableRowColour.Blue
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        If Not (IsNothing(stringAnalysis.StringUsageAndCounts)) Then
            'go throw UsageCount array and add the rows
            For Each CountItem As SingleStringCount In stringAnalysis.StringUsageAndCounts
                dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
                dr("Field") = setFieldName
                dr("Colour") = CountItem.RowColour
                dr("Order") = tempOrder
                dr("SfdcStringValue") = CountItem.FieldName
                dr("Description") = CountItem.FieldName
                dr("NumberValue") = CountItem.FieldCount
                dr("GraphData") = True
                _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
                tempOrder += 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Used for references to user. Adds the null count, a header, a No data row and one row per
    ''' owner, with the owner's Id as the filter value and ActiveName as the visible label. The
    ''' percentage is of populated records and stays empty when there are none.
    ''' </summary>
    Private Sub AddOwnerIdAnalysis(ByVal fieldName As String, Optional ByVal setFieldName As String = "", Optional ByVal forceFromDatabase As Boolean = False)
        Dim tempOrder As Integer = 0
        Dim dr As DataRow
        If CStr(setFieldName).Length.Equals(0) Then setFieldName = fieldName


        ' set data for display type. Used in control's content changing validation
        _mFieldDataSet.Tables(_mSfdcObject).Rows.Find(fieldName)("DisplayType") = DisplayType.PickList

        Dim queryFromDatabase As Boolean = If(forceFromDatabase, False, _mUseBulk)
        Dim ownerAnalysis As New OwnerlistRangeFinder(queryFromDatabase, fieldName, getInputFileName(queryFromDatabase), _mSfdcObject)

        Dim nullCount As Long = ownerAnalysis.NullCount
        Dim numbrPopulated As Long = _mTotalRecordCount - nullCount

        ' General stats
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of null records"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "__Field Distribution__"
        dr("Colour") = SubTableRowColour.Blue
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)

        tempOrder += 1
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Colour") = SubTableRowColour.Blue
        dr("Order") = tempOrder
        dr("Description") = "No data"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        Dim ownerCounts() As SingleOwnerCount = ownerAnalysis.OwnerUsageAndCounts
        If Not (IsNothing(ownerCounts)) Then
            'go throw UsageCount array and add the rows
            For Each CountItem As SingleOwnerCount In ownerCounts
                dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
                dr("Field") = setFieldName
                dr("Colour") = CountItem.RowColour
                dr("Order") = tempOrder
                ' The Id, not the name, is what SendToPowerGrid puts into the filter.
                dr("SfdcStringValue") = CountItem.OwnerId
                dr("Description") = CountItem.ActiveName
                dr("NumberValue") = CountItem.OwnerCount
                dr("GraphData") = True
                If numbrPopulated > 0 Then
                    dr("PercentValue") = CDbl(CountItem.OwnerCount) / CDbl(numbrPopulated)
                End If
                _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
                tempOrder += 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Used for references to recordtype. Same layout as the owner analysis, with the record type
    ''' Id as the filter value and its Name as the label.
    ''' </summary>
    Private Sub AddRecordTypeAnalysis(ByVal fieldName As String, Optional ByVal setFieldName As String = "", Optional ByVal forceFromDatabase As Boolean = False)
        Dim tempOrder As Integer = 0
        Dim dr As DataRow
        If CStr(setFieldName).Length.Equals(0) Then setFieldName = fieldName


        ' set data for display type. Used in control's content changing validation
        _mFieldDataSet.Tables(_mSfdcObject).Rows.Find(fieldName)("DisplayType") = DisplayType.PickList

        Dim queryFromDatabase As Boolean = If(forceFromDatabase, False, _mUseBulk)

        Dim recordTypeAnalysis As New RecordTypeRangeFinder(queryFromDatabase, fieldName, getInputFileName(queryFromDatabase), _mSfdcObject)
        Dim nullCount As Long = recordTypeAnalysis.NullCount
        Dim NumberPopulated As Long = _mTotalRecordCount - nullCount

        ' General stats
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of null records"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "__Field Distribution__"
        dr("Colour") = SubTableRowColour.Blue
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)

        tempOrder += 1
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Colour") = SubTableRowColour.Blue
        dr("Order") = tempOrder
        dr("Description") = "No data"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        Dim recordtypeCounts() As SingleFoundRecordType = recordTypeAnalysis.OwnerUsageAndCounts

        If Not (IsNothing(recordtypeCounts)) Then
            'go throw UsageCount array and add the rows
            For Each CountItem As SingleFoundRecordType In recordtypeCounts
                dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
                dr("Field") = setFieldName
                dr("Colour") = CountItem.RowColour
                dr("Order") = tempOrder
                ' As with owners, PowerGrid receives the record type Id, while the grid shows the
                ' name.
                dr("SfdcStringValue") = CountItem.Id
                dr("Description") = CountItem.Name
                dr("NumberValue") = CountItem.FieldCount
                dr("GraphData") = True
                If NumberPopulated > 0 Then
                    dr("PercentValue") = CDbl(CountItem.FieldCount) / CDbl(NumberPopulated)
                End If
                _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
                tempOrder += 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same layout as AddIntegerAnalysis, but uses doubleRangeFinder for the buckets. The minimum
    ''' and maximum rows also get a percentage equal to the value divided by the record count.
    ''' </summary>
    Private Sub AddDoubleAnalysis(ByVal fieldName As String, Optional ByVal setFieldName As String = "", Optional ByVal forceFromDatabase As Boolean = False)
        ' set data for display type. Used in control's content changing validation
        _mFieldDataSet.Tables(_mSfdcObject).Rows.Find(fieldName)("DisplayType") = DisplayType.Number

        ' call range finder with Long parameter and set grid
        ' take care of optional set fieldname argument
        Dim tempOrder As Integer = 0
        Dim dr As DataRow
        If CStr(setFieldName).Length.Equals(0) Then setFieldName = fieldName


        Dim queryFromDatabase As Boolean = If(forceFromDatabase, False, _mUseBulk)
        Dim drf As New doubleRangeFinder(queryFromDatabase, fieldName, getInputFileName(queryFromDatabase), _mSfdcObject, Nothing)


        ' CInt narrows the Long count, so a count above Integer.MaxValue throws OverflowException.
        ' The all-null check below then compares Integer with Integer.
        Dim nullCount As Integer = CInt(drf.NullCount)
        Dim minValue As Double = CDbl(drf.MinimumValue)
        Dim maxValue As Double = CDbl(drf.MaximumValue)

        ' General stats
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of null records"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Minimum record value"
        dr("NumberValue") = minValue
        dr("PercentValue") = minValue / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Maximum record value"
        dr("NumberValue") = maxValue
        dr("PercentValue") = maxValue / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "__Field Distribution__"
        dr("Colour") = SubTableRowColour.Blue
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)

        tempOrder += 1
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Colour") = SubTableRowColour.Blue
        dr("Order") = tempOrder
        dr("Description") = "No data"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)

        tempOrder += 1

        If Not nullCount.Equals(_mTotalRecordCount) Then
            AddDoubleGraphDataRows(setFieldName, drf, tempOrder)
        End If
    End Sub
    ''' <summary>
    ''' Adds one graph row per double bucket, from RangeArray(i-1) to RangeArray(i), with the count
    ''' as a share of populated values. These rows set no SfdcStringValue comparison.
    ''' </summary>
    Private Sub AddDoubleGraphDataRows(ByVal SetFieldName As String, ByRef drf As doubleRangeFinder, ByVal tempOrder As Integer)
        ' go trough range included records and add them
        Dim rangestring As String
        Dim dr As DataRow

        For count = 1 To drf.RangeArray.Length - 1
            ' Both ends are formatted with N0; for example, a bucket from 1.2 to 3.7 is labelled 1
            ' - 4.
            rangestring = drf.RangeArray(count - 1).ToString("N0") + " - " + drf.RangeArray(count).ToString("N0")

            dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
            dr("Field") = SetFieldName
            dr("MinRange") = drf.RangeArray(count - 1)
            dr("MaxRange") = drf.RangeArray(count)
            dr("Colour") = SubTableRowColour.Blue
            dr("Order") = tempOrder
            dr("Description") = rangestring
            dr("NumberValue") = drf.RangeCounts(count - 1)
            dr("PercentValue") = CDbl(drf.RangeCounts(count - 1)) / CDbl(drf.PopulatedValues)
            dr("GraphData") = True
            _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
            tempOrder += 1
        Next
    End Sub
    ''' <summary>
    ''' Adds only three rows, for null, True and False, each as a share of all records. It adds no
    ''' header or graph rows, so the field has nothing to chart, re-range or send.
    ''' </summary>
    Private Sub AddBooleanAnalysis(ByVal fieldName As String, Optional ByVal setFieldName As String = "", Optional ByVal forceFromDatabase As Boolean = False)
        ' call range finder with object parameter and convert object to boolean
        ' take care of optional set fieldname argument
        Dim tempOrder As Integer = 0
        Dim dr As DataRow
        If CStr(setFieldName).Length.Equals(0) Then setFieldName = fieldName

        ' set data for display type. Used in control's content changing validation
        _mFieldDataSet.Tables(_mSfdcObject).Rows.Find(fieldName)("DisplayType") = DisplayType.DateTime

        Dim queryFromDatabase As Boolean = If(forceFromDatabase, False, _mUseBulk)
        ' Unlike the other analyses, this finder takes no trailing argument.
        Dim boolAnalysis As New BooleanRangeFinder(queryFromDatabase, fieldName, getInputFileName(queryFromDatabase), _mSfdcObject)
        Dim nullCount As Long = boolAnalysis.NullCount
        Dim trueCount As Long = boolAnalysis.TrueCount
        Dim falseCount As Long = boolAnalysis.FalseCount

        ' General stats
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of null records"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of True records"
        dr("NumberValue") = trueCount
        dr("PercentValue") = CDbl(trueCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of False records"
        dr("NumberValue") = falseCount
        dr("PercentValue") = CDbl(falseCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1
    End Sub
    ''' <summary>
    ''' Adds the null count, a row spanning the earliest to latest value, a distribution header and
    ''' a No data row. It then adds one graph row per month bucket from DateRangeFinder.RangeDates,
    ''' unless every record is null. The percentages are of all records.
    ''' </summary>
    Private Sub AddDateTimeAnalysis(ByVal fieldName As String, Optional ByVal setFieldName As String = "", Optional ByVal forceFromDatabase As Boolean = False)
        ' call range finder with object parameter and convert object to date
        ' take care of optional set fieldname argument
        Dim tempOrder As Integer = 0
        Dim dr As DataRow
        If CStr(setFieldName).Length.Equals(0) Then
            setFieldName = fieldName
        End If


        ' set data for display type. Used in control's content changing validation
        _mFieldDataSet.Tables(_mSfdcObject).Rows.Find(fieldName)("DisplayType") = DisplayType.DateTime


        Dim queryFromDatabase As Boolean = If(forceFromDatabase, False, _mUseBulk)
        Dim dateAnalysis As New DateRangeFinder(queryFromDatabase, fieldName, getInputFileName(queryFromDatabase), _mSfdcObject)


        Dim nullCount As Long = dateAnalysis.NullCount
        Dim minDate As Date = dateAnalysis.MinimumValue
        Dim maxDate As Date = dateAnalysis.MaximumValue

        ' General stats
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "Total number of null records"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        ' The y format gives the current culture's year-and-month pattern, so the span row shows
        ' months, not days.
        dr("Description") = minDate.ToString("y") + " - " + maxDate.ToString("y")
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
        tempOrder += 1

        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Order") = tempOrder
        dr("Description") = "__Field Distribution__"
        dr("Colour") = SubTableRowColour.Blue
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)

        tempOrder += 1
        dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
        dr("Field") = setFieldName
        dr("Colour") = SubTableRowColour.Blue
        dr("Order") = tempOrder
        dr("Description") = "No data"
        dr("NumberValue") = nullCount
        dr("PercentValue") = CDbl(nullCount) / _mTotalRecordCount
        _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)

        tempOrder += 1

        ' When every record is null, RangeDates is never read and no month rows are added.
        If Not nullCount.Equals(_mTotalRecordCount) Then
            ' go trough range included records and add them
            For Each singleDate As SingleMonthData In dateAnalysis.RangeDates
                dr = _mFieldDataSet.Tables(_mSfdcObject + "_extra").NewRow
                dr("Field") = setFieldName
                dr("Colour") = SubTableRowColour.Blue
                dr("Order") = tempOrder
                dr("Description") = singleDate.StoreName
                dr("NumberValue") = singleDate.Count
                ' The denominator is all records, whereas the numeric buckets use populated values
                ' only.
                dr("PercentValue") = CDbl(singleDate.Count) / CDbl(_mTotalRecordCount)
                dr("GraphData") = True
                _mFieldDataSet.Tables(_mSfdcObject + "_extra").Rows.Add(dr)
                tempOrder += 1
            Next
        End If
    End Sub

#End Region

#Region "FA Data Helpers"
    ''' <summary>
    ''' True selects the CSV written by bulk downloads and False the VistaDB file. The analysis
    ''' methods pass their computed flag here.
    ''' </summary>
    Private Function getInputFileName(ByVal useBulk As Boolean) As String
        If useBulk Then
            Return _mCsvFileName
        End If
        Return _mVistaDbName
    End Function
    ''' <summary>
    ''' Turns the selected graph rows of one field into PowerGrid filters. The field name and
    ''' display type come from the first selected item, and the field is recorded in
    ''' _mFieldSentToPowerGrid. Number fields build SendWhereData entries per row, and picklist-type
    ''' fields send every selected value as one = condition. The where-condition DataSet is copied
    ''' before it is handed over.
    ''' </summary>
    Private Sub SendToPowerGrid(ByVal sender As Object, ByVal e As EventArgs)
        ' builds where string and loads into grid
        Dim whereString As String = ""
        ' AreSelectedRowsGraphRows has already checked every selected row, and the first one
        ' decides the field name.
        Dim fieldName As String = CType(gridEXFieldData.SelectedItems(0).GetRow().DataRow("Field"), String)
        Dim dt As DisplayType = CType(_mFieldDataSet.Tables(_mSfdcObject).Rows.Find(fieldName)("Displaytype"), DisplayType)
        ' Recorded once per field, so the list holds no duplicates.
        If Not _mFieldSentToPowerGrid.Contains(fieldName) Then
            ' Track that this field has been sent to power grid so we can load all the data in for subsequent graph subsets (if needed).
            _mFieldSentToPowerGrid.Add(fieldName)
        End If

        Select Case dt
            Case DisplayType.Number

                Dim whereMin As SendWhereData = Nothing
                Dim whereMax As SendWhereData = Nothing
                Dim wArray() As SendWhereData = Nothing


                ' Each selected row forms group g. A < or <= row fills indexes 2g and 2g+1 with a
                ' lower bound >= MinRange and an upper bound on MaxRange; an = row fills 2g only.
                ' Example: selected rows 0 - 9 (<) and 20 (=) give wArray {>= 0, < 10, = 20}.
                Dim groupcounter As Integer = 0
                ' add criteria rows for higher than and less than
                For Each ri As GridEXSelectedItem In gridEXFieldData.SelectedItems
                    Select Case CType(ri.GetRow.DataRow("SfdcStringValue"), Object)

                        Case "<"
                            whereMin = New SendWhereData()
                            whereMin.FieldName = CType(ri.GetRow.DataRow("Field"), String)
                            whereMin.OperatorText = ">="
                            whereMin.Value = CType(ri.GetRow.DataRow("MinRange"), Double)
                            whereMin.UseText = False
                            whereMin.GroupOrder = groupcounter

                            whereMax = New SendWhereData()
                            whereMax.FieldName = CType(ri.GetRow.DataRow("Field"), String)
                            whereMax.OperatorText = "<"
                            whereMax.Value = CType(ri.GetRow.DataRow("MaxRange"), Double)
                            whereMax.UseText = False
                            whereMax.GroupOrder = groupcounter

                            ' Preserve keeps the entries of earlier groups while the array grows
                            ' to hold this pair.
                            ReDim Preserve wArray((groupcounter * 2) + 1)
                            wArray(groupcounter * 2) = whereMin
                            wArray((groupcounter * 2) + 1) = whereMax
                        Case "<="
                            whereMin = New SendWhereData()
                            whereMin.FieldName = CType(ri.GetRow.DataRow("Field"), String)
                            whereMin.OperatorText = ">="
                            whereMin.Value = CType(ri.GetRow.DataRow("MinRange"), Double)
                            whereMin.UseText = False
                            whereMin.GroupOrder = groupcounter

                            whereMax = New SendWhereData()
                            whereMax.FieldName = CType(ri.GetRow.DataRow("Field"), String)
                            whereMax.OperatorText = "<="
                            whereMax.Value = CType(ri.GetRow.DataRow("MaxRange"), Double)
                            whereMax.UseText = False
                            whereMax.GroupOrder = groupcounter


                            ReDim Preserve wArray((groupcounter * 2) + 1)
                            wArray(groupcounter * 2) = whereMin
                            wArray((groupcounter * 2) + 1) = whereMax
                        Case "="
                            whereMin = New SendWhereData()
                            whereMin.FieldName = CType(ri.GetRow.DataRow("Field"), String)
                            whereMin.OperatorText = "="
                            whereMin.Value = CType(ri.GetRow.DataRow("MinRange"), Double)
                            whereMin.UseText = False
                            whereMin.GroupOrder = groupcounter

                            ' Sizing to 2g gives a single new slot, for the exact-value entry.
                            ReDim Preserve wArray((groupcounter * 2))
                            wArray(groupcounter * 2) = whereMin

                    End Select

                    groupcounter += 1
                Next

                ' show form
                hst_snMain.ShowPowerGridAsync()
                hst_snMain.PowerGRID1.Scenario_LoadFromFieldAnalyzeNumeric(_mWhereDataSet.Copy, _mSfdcObject, wArray)
            Case DisplayType.PickList
                Dim vstring As String = ""
                Dim pickValueRow As GridEXSelectedItem
                ' Example: selecting Open and Closed builds Open|Closed| before the trim below.
                For n As Integer = 0 To gridEXFieldData.SelectedItems.Count - 1
                    pickValueRow = gridEXFieldData.SelectedItems(n)

                    vstring += CType(pickValueRow.GetRow.DataRow("SfdcStringValue"), String) + "|"
                Next
                ' Trim removes the separator from both ends, so Open|Closed| becomes Open|Closed.
                vstring = vstring.Trim("|"c)
                ' add list of picklist values to converted grid
                hst_snMain.ShowPowerGridAsync()
                hst_snMain.PowerGRID1.Scenario_LoadFromFieldAnalyze(_mWhereDataSet.Copy, _mSfdcObject, fieldName, "=", vstring, True)
        End Select
    End Sub
    ''' <summary>
    ''' Lets the user redraw a numeric field's buckets. The minimum and maximum come from the child
    ''' rows at Order 1 and 2, and the current graph rows are loaded as the starting ranges. After
    ''' OK, the range rows become a boundary array. When validate is True, the old graph rows are
    ''' deleted and rebuilt by AddIntegerGraphDataRows starting at Order 100.
    ''' </summary>
    Private Sub ShowRangeControl(ByVal sender As Object, ByVal e As System.EventArgs)
        ' loads control to set 
        Dim setForm As New SetRange
        Dim fieldName As String = CType(gridEXFieldData.GetRow().DataRow("Field"), String)
        ' Order 1 and Order 2 are the minimum and maximum rows written by the integer, double and
        ' population analyses. Indexing (0) throws if they are missing.
        Dim minValue As Double = Convert2Double(_mFieldDataSet.Tables(_mSfdcObject + "_extra").Select("Field = '" + fieldName + "' AND Order = 1")(0)("NumberValue"))
        Dim maxValue As Double = Convert2Double(_mFieldDataSet.Tables(_mSfdcObject + "_extra").Select("Field = '" + fieldName + "' AND Order = 2")(0)("NumberValue"))
        Dim soaptype As Integer
        Dim scale As Integer
        Dim validate As Boolean = True

        ' The summary row has no metadata, so it is handled as a decimal with scale 0.
        If fieldName.ToLower.Equals("alvorix__fieldpopulation") Then
            soaptype = DmLocate.dmSoapType.decimal
            scale = 0
        Else
            soaptype = CInt(getMetaFieldValue(DTGlobalMetaData.MetaDataTable(_mSfdcObject), fieldName, "soaptype"))
            scale = CInt(getMetaFieldValue(DTGlobalMetaData.MetaDataTable(_mSfdcObject), fieldName, "scale"))
        End If

        setForm.StartupControl()
        setForm.FieldName = "Field: " + fieldName

        Select Case soaptype
            Case DmLocate.dmSoapType.int
                setForm.MinValue = minValue.ToString("N0")
                setForm.MaxValue = maxValue.ToString("N0")
                validate = True
            Case DmLocate.dmSoapType.decimal
                If scale.Equals(0) Then
                    setForm.MinValue = minValue.ToString("N2")
                    setForm.MaxValue = maxValue.ToString("N2")
                    validate = True
                Else
                    setForm.MinValue = minValue.ToString("N0")
                    setForm.MaxValue = maxValue.ToString("N0")
                    validate = False
                End If
            Case Else

        End Select

        ' Sorting by Order gives the form the existing buckets in display order.
        For Each graphRow As DataRow In _mFieldDataSet.Tables(_mSfdcObject + "_extra").Select("Field = '" + fieldName + "' AND GraphData", "Order")
            setForm.LoadData(CType(graphRow("MinRange"), Double), CType(graphRow("MaxRange"), Double))
        Next


        setForm.ShowDialog()
        If Not setForm.IsCancelled Then
            ' get rangearray for filter
            Dim ranges() As Long = New Long(setForm.RangeDataSet.Tables("Range").Rows.Count) {}
            ' The array has one slot more than there are range rows; each row's MinVal fills one
            ' slot. For example, ranges [0,10] and [10,20] give {0, 10, 20} once the closing
            ' MaxVal is added below.
            For count = 0 To setForm.RangeDataSet.Tables("Range").Rows.Count - 1
                ranges(count) = CLng(setForm.RangeDataSet.Tables("Range").Rows(count)("MinVal"))
            Next
            ' The last row's MaxVal closes the final bucket in the top slot.
            ranges(UBound(ranges)) = CLng(setForm.RangeDataSet.Tables("Range").Rows(setForm.RangeDataSet.Tables("Range").Rows.Count - 1)("MaxVal"))
            ' With validate False, the entered ranges are not applied and the existing graph rows
            ' stay.
            If validate Then
                'remove all old range data
                deleteRowsFromDataTable(_mFieldDataSet.Tables(_mSfdcObject + "_extra"), "Field = '" + fieldName + "' AND GraphData")
                Dim queryFromDatabase As Boolean = False
                ' In bulk mode the finder's first flag is True only for fields never sent to
                ' PowerGrid.
                If _mUseBulk And Not _mFieldSentToPowerGrid.Contains(fieldName) Then
                    queryFromDatabase = True
                End If
                Dim irf As New IntegerRangeFinder(queryFromDatabase, fieldName, getInputFileName(_mUseBulk), _mSfdcObject, ranges)
                ' Starting at Order 100 places the rebuilt buckets after the header rows that
                ' remain, which have smaller Order values.
                AddIntegerGraphDataRows(fieldName, irf, 100)
            End If
            ' Accepted here so the grid sees the deleted and added rows as committed.
            _mFieldDataSet.AcceptChanges()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the field of the grid's current row.
    ''' </summary>
    Private Sub ReloadDataForField(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim fieldName As String = CType(gridEXFieldData.GetRow().DataRow("Field"), String)
        ReloadFieldData(fieldName)
    End Sub
    ''' <summary>
    ''' Opens a ViewChart over the whole DataSet for the current field. Integer and decimal fields,
    ''' including the summary row, are labelled by MinRange; all others by Description.
    ''' </summary>
    Private Sub ShowChartClick(ByVal sender As Object, ByVal e As EventArgs)
        ' show chart for current field

        ' get current field
        Dim fieldName As String = CType(gridEXFieldData.GetRow().DataRow("Field"), String)
        Dim soapType As Integer
        Dim labelField As String

        If fieldName.ToLower.Equals("alvorix__fieldpopulation") Then
            soapType = DmLocate.dmSoapType.decimal
        Else : soapType = CInt(getMetaFieldValue(DTGlobalMetaData.MetaDataTable(_mSfdcObject), fieldName, "soaptype"))
        End If

        ' Double SOAP types fall to the Description label, which for double buckets is the rounded
        ' range text.
        If soapType.Equals(DmLocate.dmSoapType.int) Or soapType.Equals(DmLocate.dmSoapType.decimal) Then
            labelField = "MinRange"
        Else
            labelField = "Description"
        End If

        Dim chartwin As New ViewChart()
        chartwin.inputDataSet = _mFieldDataSet
        chartwin.ShowChart(_mSfdcObject, fieldName, labelField)
        chartwin.ShowDialog()
    End Sub
    ''' <summary>
    ''' On a right-click, only when the hit area equals the value the code checks and every selected
    ''' row is a sendable graph row, it shows a one-item menu at the click point offering Send to
    ''' PowerGrid.
    ''' </summary>
    Private Sub gridEXFieldData_MouseDown(sender As System.Object, e As MouseEventArgs) Handles gridEXFieldData.MouseDown
        ' show special context menu for graph rows

        Dim mp As New Point(e.X, e.Y)
        ' The hit area is compared with a fixed value below.
        Dim clickArea As GridArea = gridEXFieldData.HitTest(e.X, e.Y)


        Select Case e.Button
            Case System.Windows.Forms.MouseButtons.Right
                'trigger when Graph rows are selected and are getting right-clicked
                If clickArea = 9 AndAlso AreSelectedRowsGraphRows() Then
                    MasterMenu.MenuItems.Clear()
                    MasterMenu.MenuItems.Add("Send to PowerGrid", AddressOf SendToPowerGrid)
                    MasterMenu.Show(gridEXFieldData, mp)

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Returns True only if every selected item belongs to the child table, has GraphData set and
    ''' is not an internal summary row. It returns True when nothing is selected.
    ''' </summary>
    Private Function AreSelectedRowsGraphRows() As Boolean
        For Each selRow As Janus.Windows.GridEX.GridEXSelectedItem In gridEXFieldData.SelectedItems

            ' The key subTableLink is the child table's key set in SetupFieldAnalyzeConvertGrid.
            If Not selRow.Table.Key.Equals("subTableLink") Then
                Return False
            End If
            If Not CBool(selRow.GetRow.DataRow("GraphData")) Then
                Return False
            End If
            ' Internal "AlvoRix__" rows are not among the downloaded fields and are never sent.
            If selRow.GetRow.DataRow("Field").ToString.ToLower.StartsWith("alvorix") Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Builds the Options menu at the clicked cell. Show Chart is always added, Edit Ranges only
    ''' for int and decimal SOAP types, and Reload Data For Field for every row except internal
    ''' ones.
    ''' </summary>
    Private Sub gridEXFieldData_ColumnButtonClick(sender As System.Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gridEXFieldData.ColumnButtonClick
        ' Field Analysis menu to itemize and prepare values for filtering data
        Dim rCellRec As Rectangle = gridEXFieldData.GetCellBounds(gridEXFieldData.Row, e.Column.Index)
        Dim mp As New Point(rCellRec.X + 5, rCellRec.Y + 5)


        Dim fieldName As String = CType(gridEXFieldData.GetRow().DataRow("Field"), String)
        ' Internal rows keep this starting value, because they have no metadata to look up.
        Dim soapType As Integer = 5

        ' Metadata is read only for fields outside the internal prefix.
        If Not fieldName.ToLower.StartsWith("alvorix") Then
            soapType = CType(getMetaFieldValue(DTGlobalMetaData.MetaDataTable(_mSfdcObject), CType(gridEXFieldData.GetRow().DataRow("Field"), String), "soaptype"), Integer)
        End If


        MasterMenu.MenuItems.Clear()
        MasterMenu.MenuItems.Add("Show Chart", AddressOf ShowChartClick)

        Select Case soapType
            Case DmLocate.dmSoapType.int, DmLocate.dmSoapType.decimal
                MasterMenu.MenuItems.Add("Edit Ranges", AddressOf ShowRangeControl)
            Case Else
        End Select
        If Not fieldName.ToLower.StartsWith("alvorix") Then
            MasterMenu.MenuItems.Add("Reload Data For Field", AddressOf ReloadDataForField)
        End If
        MasterMenu.Show(gridEXFieldData, mp)
    End Sub
    ''' <summary>
    ''' Maps each record row's Colour value to one of the shared styles, and values with no matching
    ''' case keep the default style. The Options button, hidden by default, is shown only on __Field
    ''' Distribution__ header rows. Any exception raised while formatting a row is caught and
    ''' ignored.
    ''' </summary>
    Private Sub gridEXFieldData_FormattingRow(sender As Object, e As Janus.Windows.GridEX.RowLoadEventArgs) Handles gridEXFieldData.FormattingRow
        ' used to format row colours
        Try
            Select Case e.Row.RowType
                Case RowType.Record
                    ' find field color and set right color type
                    Select Case CType(e.Row.DataRow("Colour"), SubTableRowColour)
                        Case SubTableRowColour.Blue
                            e.Row.RowStyle = _mBlueRowStyle
                        Case SubTableRowColour.Green
                            e.Row.RowStyle = _mGreenRowStyle
                        Case SubTableRowColour.Red
                            e.Row.RowStyle = _mRedRowStyle
                        Case SubTableRowColour.Yellow
                            e.Row.RowStyle = _mYellowRowStyle
                    End Select
                    ' show scenario button
                    If e.Row.DataRow("Description").ToString.ToLower.Equals(("__Field Distribution__").ToLower) Then
                        ' This overrides the NoButton default set on the Options column in
                        ' SetupFieldAnalyzeConvertGrid.
                        e.Row.Cells("Options").ButtonStyle = ButtonStyle.Normal
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds a field's child rows on first expansion, for runs where preloading was off. Internal
    ''' summary rows are skipped, because AddIntegerAnalysisPopulated already built theirs. The
    ''' field comes from the grid's current row.
    ''' </summary>
    Private Sub gridEXFieldData_RowExpanded(sender As Object, e As Janus.Windows.GridEX.RowActionEventArgs) Handles gridEXFieldData.RowExpanded
        Dim fieldName As String = CType(gridEXFieldData.GetRow().DataRow("Field"), String)

        ' don't get new data for internal summary fields
        If fieldName.ToLower.StartsWith("alvorix__") Then Exit Sub

        'get new data if child is not created yet
        If e.Row.Children.Equals(0) Then
            ' show loading label
            Dim xoffset As Integer = 10
            ' The loading label is placed 10 pixels right of and 35 pixels above the mouse, in the
            ' parent's coordinates.
            Dim yoffset As Integer = -35
            Dim act As Drawing.Point = New Point(Me.Parent.PointToClient(Control.MousePosition).X + xoffset, Me.Parent.PointToClient(Control.MousePosition).Y + yoffset)
            lblLabelLoading.Location = act
            lblLabelLoading.BringToFront()
            lblLabelLoading.Refresh()
            ' Lets the label paint before the blocking analysis runs.
            System.Windows.Forms.Application.DoEvents()

            Dim soaptype As Integer = CType(getMetaFieldValue(DTGlobalMetaData.MetaDataTable(_mSfdcObject), fieldName, "soaptype"), Integer)
            Dim type As String = CType(getMetaFieldValue(DTGlobalMetaData.MetaDataTable(_mSfdcObject), fieldName, "type"), String)
            Dim reference As String = DbVarAsString(getMetaFieldValue(DTGlobalMetaData.MetaDataTable(_mSfdcObject), fieldName, "reference"))
            ' Not forced, so bulk runs read the CSV, as during preloading.
            loadAnalysisData(fieldName, soaptype, type, reference, False)

            ' Hide loading label
            lblLabelLoading.SendToBack()

        End If
    End Sub
#End Region

#Region " Set up DataGrid and Grid Layouts"
    ''' <summary>
    ''' Rebuilds the grid for a new DataSet. It creates the four row styles FormattingRow uses,
    ''' clears old tables and layouts, and defines a parent table with one row per field and a child
    ''' table keyed subTableLink. The child layout is captured while the child table is root; then
    ''' the parent becomes root with the child attached, and the grid binds to the parent DataTable.
    ''' </summary>
    Private Sub SetupFieldAnalyzeConvertGrid()
        ' set row styles
        _mBlueRowStyle = New GridEXFormatStyle
        _mBlueRowStyle.BackColor = Color.LightCyan

        _mYellowRowStyle = New GridEXFormatStyle
        _mYellowRowStyle.BackColor = Color.LightYellow

        _mRedRowStyle = New GridEXFormatStyle
        _mRedRowStyle.BackColor = Color.LightCoral

        _mGreenRowStyle = New GridEXFormatStyle
        _mGreenRowStyle.BackColor = Color.LightGreen
        ' must accept changes before grid updates
        _mFieldDataSet.AcceptChanges()


        ' ============================================================
        ' build tables
        gridEXFieldData.Tables.Clear()
        gridEXFieldData.Layouts.Clear()
        ' Hierarchical mode lets parent field rows expand into their child statistic rows.
        gridEXFieldData.Hierarchical = True

        ' ========================================
        ' create Parent table
        Dim tbl0 As New GridEXTable
        tbl0.DataMember = _mSfdcObject
        tbl0.Key = _mSfdcObject

        Dim clFieldName0 As GridEXColumn
        clFieldName0 = tbl0.Columns.Add("Field")
        clFieldName0.ColumnType = ColumnType.Text
        clFieldName0.DataMember = "Field"
        clFieldName0.Caption = "Field"
        clFieldName0.Visible = False
        clFieldName0.AllowSize = True
        clFieldName0.AllowSort = False

        Dim clOrder As GridEXColumn
        clOrder = tbl0.Columns.Add("Order")
        clOrder.ColumnType = ColumnType.Text
        clOrder.DataMember = "Order"
        clOrder.Caption = "Order"
        clOrder.Visible = False
        clOrder.AllowSize = True
        clOrder.AllowSort = False

        Dim clDescription0 As GridEXColumn
        clDescription0 = tbl0.Columns.Add("Description")
        clDescription0.Caption = "Description"
        clDescription0.DataMember = "Description"
        clDescription0.ColumnType = ColumnType.Text
        clDescription0.Selectable = True
        clDescription0.EditType = EditType.NoEdit
        clDescription0.Width = 150

        Dim clLabel0 As GridEXColumn
        clLabel0 = tbl0.Columns.Add("Label")
        clLabel0.Caption = "Field Label"
        clLabel0.DataMember = "Label"
        clLabel0.ColumnType = ColumnType.Text
        clLabel0.Selectable = True
        clLabel0.EditType = EditType.NoEdit
        clLabel0.Width = 150

        Dim clFieldtype0 As GridEXColumn
        clFieldtype0 = tbl0.Columns.Add("FieldType")
        clFieldtype0.Caption = "Field Type"
        clFieldtype0.DataMember = "FieldType"
        clFieldtype0.ColumnType = ColumnType.Text
        clFieldtype0.Selectable = True
        clFieldtype0.EditType = EditType.NoEdit
        clFieldtype0.Width = 80

        Dim clNumberPopulated As GridEXColumn
        clNumberPopulated = tbl0.Columns.Add("NumberPopulated")
        clNumberPopulated.Caption = "Populated"
        clNumberPopulated.DataMember = "NumberPopulated"
        clNumberPopulated.ColumnType = ColumnType.Text
        clNumberPopulated.Selectable = True
        clNumberPopulated.EditType = EditType.NoEdit
        clNumberPopulated.Width = 140

        Dim clPercentPopulated As GridEXColumn
        clPercentPopulated = tbl0.Columns.Add("PercentPopulated")
        clPercentPopulated.Caption = "%"
        clPercentPopulated.DataMember = "PercentPopulated"
        clPercentPopulated.FormatString = "P2"
        clPercentPopulated.ColumnType = ColumnType.Text
        clPercentPopulated.Selectable = True
        clPercentPopulated.TextAlignment = TextAlignment.Far
        clPercentPopulated.EditType = EditType.NoEdit
        clPercentPopulated.Width = 60

        Dim clDetails0 As GridEXColumn
        clDetails0 = tbl0.Columns.Add("Details")
        clDetails0.Caption = "Details"
        clDetails0.DataMember = "Details"
        clDetails0.ColumnType = ColumnType.Text
        clDetails0.Selectable = True
        clDetails0.EditType = EditType.NoEdit
        clDetails0.Width = 200


        ' The DataMember must match the relation name created in StorageDS, or the child rows will
        ' not bind.
        Dim table2 As New GridEXTable()
        table2.DataMember = "subTableLink"
        table2.Key = "subTableLink"

        Dim clFieldName As GridEXColumn
        clFieldName = table2.Columns.Add("Field")
        clFieldName.ColumnType = ColumnType.Text
        clFieldName.DataMember = "Field"
        clFieldName.Caption = "Field"
        clFieldName.Visible = False
        clFieldName.AllowSize = True
        clFieldName.AllowSort = False

        Dim clOrder2 As GridEXColumn
        clOrder2 = table2.Columns.Add("Order")
        clOrder2.ColumnType = ColumnType.Text
        clOrder2.DataMember = "Order"
        clOrder2.Caption = "Order"
        clOrder2.Visible = False
        clOrder2.AllowSize = True
        clOrder2.AllowSort = False

        Dim clDescription As GridEXColumn
        clDescription = table2.Columns.Add("Description")
        clDescription.Caption = "Description"
        clDescription.DataMember = "Description"
        clDescription.ColumnType = ColumnType.Text
        clDescription.Selectable = True
        clDescription.EditType = EditType.NoEdit
        clDescription.Width = 150

        Dim clValue As GridEXColumn
        clValue = table2.Columns.Add("NumberValue")
        clValue.Caption = "Value"
        clValue.DataMember = "NumberValue"
        clValue.ColumnType = ColumnType.Text
        clValue.Selectable = True
        clValue.EditType = EditType.NoEdit
        clValue.Width = 140

        Dim clPercent As GridEXColumn
        clPercent = table2.Columns.Add("PercentValue")
        clPercent.Caption = "%"
        clPercent.DataMember = "PercentValue"
        clPercent.FormatString = "P2"
        clPercent.ColumnType = ColumnType.Text
        clPercent.Selectable = True
        clPercent.TextAlignment = TextAlignment.Far
        clPercent.EditType = EditType.NoEdit
        clPercent.Width = 60

        Dim clCommand As GridEXColumn
        clCommand = table2.Columns.Add("Options")
        clCommand.Caption = ""
        clCommand.ButtonStyle = ButtonStyle.NoButton
        ' The Options column starts with no button; FormattingRow turns it on for header rows.
        clCommand.ButtonImage = fa_ImageList.Images(0)
        clCommand.ButtonDisplayMode = CellButtonDisplayMode.CellHotOrSelected
        clCommand.CellToolTipText = "Options"
        clCommand.TextAlignment = TextAlignment.Center
        clCommand.Width = 27
        clCommand.AllowSize = False
        clCommand.AllowSort = False

        Dim clDetails As GridEXColumn
        clDetails = table2.Columns.Add("Details")
        clDetails.Caption = "Details"
        clDetails.DataMember = "Details"
        clDetails.ColumnType = ColumnType.Text
        clDetails.Selectable = True
        clDetails.EditType = EditType.NoEdit
        clDetails.Width = 200

        ' The child table is made root only for a moment, so GetLayout captures a layout for it.
        gridEXFieldData.RootTable = table2
        Dim FLayout As GridEXLayout = gridEXFieldData.GetLayout()
        FLayout.Key = "subTableLink"
        FLayout.DataSource = _mFieldDataSet
        FLayout.DataMember = "subTableLink"
        gridEXFieldData.Layouts.Add(FLayout)

        ' ============================================================
        ' add relation
        tbl0.ChildTables.Add(table2)


        ' The parent table becomes the real root, with the child table attached through
        ' ChildTables.
        gridEXFieldData.RootTable = tbl0
        Dim layoutn As GridEXLayout = gridEXFieldData.GetLayout()
        layoutn.Key = _mSfdcObject
        layoutn.DataSource = _mFieldDataSet
        layoutn.DataMember = _mSfdcObject
        gridEXFieldData.CellSelectionMode = CellSelectionMode.EntireRow
        gridEXFieldData.Layouts.Add(layoutn)
        gridEXFieldData.CurrentLayout = gridEXFieldData.Layouts(_mSfdcObject)
        gridEXFieldData.GroupByBoxVisible = False
        ' Binds to the parent DataTable; child rows are reached through the relation.
        gridEXFieldData.SetDataBinding(_mFieldDataSet.Tables(_mSfdcObject), "")
        gridEXFieldData.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        gridEXFieldData.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        gridEXFieldData.VisualStyleAreas.ScrollBarsStyle = VisualStyle.Professional
    End Sub

    ''' <summary>
    ''' Creates the empty DataSet. The parent table is named after the object and has Field as its
    ''' primary key, so Rows.Find(fieldName) works in every analysis method. The child table
    ''' object_extra is linked on Field through the subTableLink relation, created without
    ''' constraints, so a child row needs no matching parent row.
    ''' </summary>
    Private Function StorageDS() As DataSet
        ' build new dataset and tables
        Dim table As DataTable
        Dim column As DataColumn

        Dim tempDS As New DataSet()
        table = tempDS.Tables.Add(_mSfdcObject)
        Dim table2 As DataTable = tempDS.Tables.Add(_mSfdcObject + "_extra")

        ' ============================================================
        ' Create Primary key columns
        Dim PrimaryKeyColumns(0) As DataColumn
        ' Field Name
        column = New DataColumn("Field", GetType(String))
        table.Columns.Add(column)

        ' Color
        column = New DataColumn("Colour", GetType(Long))
        ' Rows that set no colour get -1, which FormattingRow's cases do not match.
        column.DefaultValue = -1
        table.Columns.Add(column)

        ' Description
        column = New DataColumn("Description", GetType(String))
        table.Columns.Add(column)

        ' Field Label
        column = New DataColumn("Label", GetType(String))
        table.Columns.Add(column)

        ' Field Type 
        column = New DataColumn("FieldType", GetType(String))
        table.Columns.Add(column)

        ' Details
        column = New DataColumn("Details", GetType(String))
        table.Columns.Add(column)

        ' Order Column
        column = New DataColumn("Order", GetType(Long))
        table.Columns.Add(column)

        ' # of records
        column = New DataColumn("NumberPopulated", GetType(String))
        table.Columns.Add(column)

        ' % of records
        column = New DataColumn("PercentPopulated", GetType(Double))
        table.Columns.Add(column)

        ' display type for row to determain if we can edit cell contents or not
        column = New DataColumn("DisplayType", GetType(Integer))
        column.DefaultValue = True
        table.Columns.Add(column)
        ' This key is what Rows.Find uses in the analysis methods and in SendToPowerGrid.
        PrimaryKeyColumns(0) = table.Columns("Field")
        table.PrimaryKey = PrimaryKeyColumns

        ' =====================================
        ' Create 2nd table columns
        ' ============================================================
        ' Create Primary key column

        ' Field Name
        column = New DataColumn("Field", GetType(String))
        table2.Columns.Add(column)

        ' Color
        column = New DataColumn("Colour", GetType(Long))
        column.DefaultValue = -1
        table2.Columns.Add(column)

        ' Description
        column = New DataColumn("Description", GetType(String))
        table2.Columns.Add(column)

        ' SFDC String value
        column = New DataColumn("SfdcStringValue", GetType(String))
        table2.Columns.Add(column)

        ' Order Column
        column = New DataColumn("Order", GetType(Long))
        table2.Columns.Add(column)

        ' Details
        column = New DataColumn("Details", GetType(String))
        table2.Columns.Add(column)

        ' Value
        column = New DataColumn("NumberValue", GetType(Long))
        table2.Columns.Add(column)

        ' % of records
        column = New DataColumn("PercentValue", GetType(Double))
        table2.Columns.Add(column)

        ' min range
        column = New DataColumn("MinRange", GetType(Double))
        table2.Columns.Add(column)

        'max range
        column = New DataColumn("MaxRange", GetType(Double))
        table2.Columns.Add(column)

        ' add this row to the chart data
        column = New DataColumn("GraphData", GetType(Boolean))
        ' False by default, so only rows an analysis marks explicitly are charted, re-ranged or
        ' sent.
        column.DefaultValue = False
        table2.Columns.Add(column)


        ' Passing False for createConstraints adds no foreign-key constraint on Field.
        Dim writeRelation As DataRelation = tempDS.Relations.Add("subTableLink", table.Columns("Field"), table2.Columns("Field"), False)

        tempDS.AcceptChanges()
        Return tempDS
    End Function
#End Region

#Region "Refresh just one field"
    ''' <summary>
    ''' Refreshes one field from the source. It collects the Ids of stored records where the field
    ''' is not null and starts an update-mode retrieval of Id and the field for those Ids into the
    ''' same VistaDB table, keyed on id. RetreiveTimer_Tick finishes the work. Records whose stored
    ''' value is null are not fetched again.
    ''' </summary>
    Public Sub ReloadFieldData(ByVal fieldName As String)
        Dim qfilter() As String = New String(1) {}
        Dim fldPull() As String = Nothing
        qfilter(0) = "id"
        qfilter(1) = fieldName
        _mReloadFieldName = fieldName

        statusDownload.Stat_ResetStatus()
        statusDownload.Stat_Status = "Finding ID's to download"
        statusDownload.Stat_ShowStatus()
        ' This is Nothing when no record has a value; it is passed on unchanged as the Id list.
        fldPull = GetIdsFromVisatDb(fieldName)
        ' start download

        _mRetreiveVistaData = New VistaDbUtil.RetreiveIntoVistaDb()
        _mRetreiveVistaData.IDS_InVistaDb = _mVistaDbName
        _mRetreiveVistaData.IDS_saveTableName = _mSfdcObject
        _mRetreiveVistaData.IDS_inTable = _mSfdcObject
        _mRetreiveVistaData.IDS_pullFields = qfilter
        _mRetreiveVistaData.IDS_IDlist = fldPull
        ' Update mode with index id writes fetched values into the existing rows, matched by id.
        _mRetreiveVistaData.IDS_UpdateMode = True
        _mRetreiveVistaData.IDS_UpdateIndex = "id"
        _mRetreiveVistaData.SelectIntoDataSet()

        RetreiveTimer.Start()
        statusDownload.Stat_Status = "Downloading " + fieldName + " Data"
    End Sub
    ''' <summary>
    ''' Polls the reload and shows progress and elapsed time. On completion it stops the timer,
    ''' deletes only this field's child rows and rebuilds them with forceFromDatabase True. The
    ''' analysis therefore reads the VistaDB table just updated, not the original CSV.
    ''' </summary>
    Private Sub RetreiveTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetreiveTimer.Tick
        Dim elapsedTime As TimeSpan = System.DateTime.Now.Subtract(_mRetreiveVistaData.IDS_startTime)
        statusDownload.Stat_max = _mRetreiveVistaData.IDS_totalCount
        statusDownload.Stat_currentValue = _mRetreiveVistaData.IDS_curCount
        statusDownload.Stat_totalTime = elapsedTime.Hours.ToString("00") + ":" + elapsedTime.Minutes.ToString("00") + ":" + elapsedTime.Seconds.ToString("00")
        If _mRetreiveVistaData.IDS_Done Then
            RetreiveTimer.Enabled = False
            statusDownload.Stat_StatusTextOnly()
            statusDownload.Stat_Status = "Deleting Current Analysis Data"
            ' The filter uses only the field name, so other fields' child rows are left untouched.
            deleteRowsFromDataTable(_mFieldDataSet.Tables(_mSfdcObject + "_extra"), "Field = '" + _mReloadFieldName + "'")
            statusDownload.Stat_Status = "Loading Analysis Data "
            Dim soaptype As Integer = CType(getMetaFieldValue(DTGlobalMetaData.MetaDataTable(_mSfdcObject), _mReloadFieldName, "soaptype"), Integer)
            Dim type As String = CType(getMetaFieldValue(DTGlobalMetaData.MetaDataTable(_mSfdcObject), _mReloadFieldName, "type"), String)
            Dim reference As String = DbVarAsString(getMetaFieldValue(DTGlobalMetaData.MetaDataTable(_mSfdcObject), _mReloadFieldName, "reference"))
            ' The metadata is looked up again, because the tick handler only has the stored field
            ' name.
            loadAnalysisData(_mReloadFieldName, soaptype, type, reference, True)
            statusDownload.Stat_HideStatus()
            MsgBox("done")

        End If

    End Sub
    ''' <summary>
    ''' Reads the Id of every row where the given field is not null. It returns Nothing when there
    ''' are none and a String array otherwise.
    ''' </summary>
    Private Function GetIdsFromVisatDb(ByVal fieldToGet As String) As String()
        Dim aid As New Collections.ArrayList
        ' Closing brackets are doubled inside the [ ] quoting; for example, a name My]Field
        ' becomes [My]]Field].
        Dim sql As String = "SELECT Id FROM [" + Replace(_mSfdcObject, "]", "]]") + "] WHERE [" + Replace(fieldToGet, "]", "]]") + "] IS NOT NULL"
        ' Single quotes in the file path are escaped for the quoted data source, and the Using
        ' blocks close the reader, command and connection even if a read throws.
        Using VistaConn As New VistaDB.Provider.VistaDBConnection("data source = '" + escapeSingleQuotes(_mVistaDbName) + "'")
            VistaConn.Open()
            Using cmd As New VistaDB.Provider.VistaDBCommand()
                cmd.CommandText = sql
                cmd.Connection = VistaConn
                Using dReader As VistaDB.Provider.VistaDBDataReader = cmd.ExecuteReader()
                    Do While (dReader.Read())
                        aid.Add(dReader.Item(0))
                    Loop
                End Using
            End Using
        End Using
        If aid.Count = 0 Then
            Return Nothing
        End If
        ' ToArray(GetType(String)) needs every collected Id to be a String; a value of any other
        ' type throws.
        Return CType(aid.ToArray(GetType(String)), String())
    End Function
#End Region

    ''' <summary>
    ''' Opens a ViewChart without setting inputDataSet or calling ShowChart.
    ''' </summary>
    Private Sub UiButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButton2.Click
        'debug
        Dim gd As New ViewChart()
        gd.ShowDialog
    End Sub
End Class
