' Exports one Dynamics entity's records into an in-memory DataTable and hands it to
' DataTableExporter once the last page arrives. The flow matches the CSV export: a count query,
' then a paged fetch whose event handler builds the table on the first page, adds each page's rows
' and requests the next page. Per-row and per-column failures are recorded in Out_HasError and
' Out_ErrorMsg instead of stopping the export, and the last message recorded wins.
Imports System.Collections.Specialized
Imports RallaRex
Imports DemandTools.SfUtility

Public Class DataSaveOtherFormats

    ''' <summary>
    ''' The event handler drives the paging, and it sets gwCRM to Nothing after the last page, so an
    ''' instance runs one export.
    ''' </summary>
    Private WithEvents gwCRM As New DynamicsApiGW.DataAccess
    Public Event Done()
    Public In_FileName As String
    Public In_CrmEntity As String

    Public In_FieldSelectDataTable As DataTable = Nothing
    Public In_FilterTable As DataTable = Nothing
    Public In_FieldSelectFields() As String

    Public Out_CurrentCount As Integer = 0
    Public Out_Done As Boolean = False
    Public Out_StartTime As Date = Now
    Public Out_HasError As Boolean = False
    Public Out_ErrorMsg As String = ""
    Public In_ExportDirectory As String
    Public In_ExportFileNameField As String
    Public In_ExportField As String


    Private _mPullTypes As Integer() = Nothing

    ''' <summary>
    ''' Cached on first read, which happens while the table is built after the __formatted and
    ''' __logical names are appended. This keeps one type per final column.
    ''' </summary>
    Public ReadOnly Property PullTypes() As Integer()
        Get
            If IsNothing(_mPullTypes) Then
                _mPullTypes = BuildTypeList(StartupGlobals.DTGlobalPrims.CrmApiWrapper(In_CrmEntity), In_FieldSelectFields)
            End If

            Return _mPullTypes
        End Get
    End Property

    Private _firstPass As Boolean = True
    Private _storageSet As DataSet
    Private _storageTable As DataTable
    Public _mOut_TotalCount As Integer = -1
    Public ReadOnly Property Out_TotalCount() As Integer
        Get
            ' The result never falls below the rows already read, so with no count (-1) and 0 read
            ' it gives 0.
            Return Math.Max(Out_CurrentCount, _mOut_TotalCount)
        End Get
    End Property
    Public Sub ExportData()

        Dim aFields() As String = {"RecordCount"}

        gwCRM.Reset()
        gwCRM.AuthToken = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken
        gwCRM.BaseUri = StartupGlobals.DTGlobalPrims.CrmApiWrapper.ServiceUri
        gwCRM.EntityName = In_CrmEntity
        gwCRM.EntityFields = aFields
        ' Only the filter shapes the count query; if nothing is returned, the total stays -1.
        gwCRM.FetchXmlObject = gwCRM.GenerateCountFetchXML(In_CrmEntity, In_FilterTable, True)
        gwCRM.GetEntityRecordsWithFetchXmlPostSerial(False)

        If Not IsNothing(gwCRM.ReturnData) AndAlso gwCRM.ReturnData.Count > 0 Then
            Me._mOut_TotalCount = CType(gwCRM.ReturnData.Item(0)("recordcount"), Integer)

        End If

        gwCRM.Reset()
        gwCRM.AuthToken = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken
        gwCRM.BaseUri = StartupGlobals.DTGlobalPrims.CrmApiWrapper.ServiceUri
        gwCRM.EntityName = In_CrmEntity
        gwCRM.EntityFields = In_FieldSelectFields

        gwCRM.FetchXmlObject = gwCRM.GenerateDynamicsFetchXml(In_CrmEntity, In_FieldSelectDataTable, In_FilterTable, False)
        Out_StartTime = Now
        gwCRM.GetEntityRecords()

    End Sub
    Private Sub gwCRM_fetchDone() Handles gwCRM.GetEntityRecordsWithFetchXml_Done

        ' The first page extends the field list and creates the table with one column per final
        ' field name. Later pages reuse _storageTable.
        If _firstPass Then
            For Each tName As String In gwCRM.FormattedFields
                ReDim Preserve In_FieldSelectFields(In_FieldSelectFields.Length)
                In_FieldSelectFields(UBound(In_FieldSelectFields)) = tName & "__formatted"
            Next tName
            For Each tName As String In gwCRM.LogicalNameFields
                ReDim Preserve In_FieldSelectFields(In_FieldSelectFields.Length)
                In_FieldSelectFields(UBound(In_FieldSelectFields)) = tName & "__logical"
            Next tName


            _storageSet = New DataSet
            BuildDumpDataTable(_storageSet, Me.In_CrmEntity, In_FieldSelectFields, Me.PullTypes, True)
            _storageTable = _storageSet.Tables(Me.In_CrmEntity)


        End If
        _firstPass = False

        Me.Out_CurrentCount += gwCRM.ReturnData.Count


        ' A failure here ends the page's remaining rows but not the export; paging still continues
        ' below.
        Try

            For Each singleEnt As ListDictionary In gwCRM.ReturnData
                WriteDataline(singleEnt)

            Next singleEnt
        Catch ex As Exception
            Me.Out_HasError = True
            Me.Out_ErrorMsg = ex.Message
        End Try


        ' On the last page, changes are accepted and the whole table is written to In_FileName in
        ' one step, so the file only exists once every page has been read.
        If Not gwCRM.Done Then
            gwCRM.GetEntityRecords()

        Else
            _storageSet.AcceptChanges()

            Dim exporter As New DataTableExporter
            exporter.dataTable = _storageTable
            exporter.TableName = Me.In_CrmEntity
            exporter.FileName = Me.In_FileName
            exporter.saveData()

            gwCRM = Nothing
            Me.Out_Done = True
            RaiseEvent Done()
        End If

    End Sub
    ''' <summary>
    ''' Each column has its own Try, so one bad value loses only that cell, and the row is always
    ''' added. Values that are empty or "error" are skipped. The In_ExportField column is decoded
    ''' and saved as a file, and its cell is left unassigned.
    ''' </summary>
    Private Sub WriteDataline(ByRef singleEnt As System.Collections.Specialized.ListDictionary)
        Dim currentDataRow As DataRow = Me._storageTable.NewRow

        Dim wValString As String
        Dim currentPullField As String
        For iCol As Int32 = 0 To Me.In_FieldSelectFields.Length - 1

            Try

                currentPullField = Me.In_FieldSelectFields(iCol)
                wValString = DbVarAsWindowsString(singleEnt(currentPullField), PullTypes(iCol), "error")
                If wValString.Length > 0 AndAlso Not wValString.ToLower.Equals("error") Then

                    If Me.In_ExportField.Length > 0 AndAlso currentPullField.ToLower.Equals(Me.In_ExportField.ToLower) Then
                        '  Save a binary
                        Dim arr() As Byte = System.Convert.FromBase64String(wValString)
                        ' The file name comes from record data, so it must resolve inside the
                        ' export directory before anything is saved.
                        Dim fName As String = Me.In_ExportDirectory.TrimEnd("\"c) & "\" & singleEnt.Item(Me.In_ExportFileNameField)
                        If IsInsideExportDirectory(fName) Then
                            SaveBinToFile(arr, fName, True)
                        End If

                    Else
                        currentDataRow.Item(Me.In_FieldSelectFields(iCol)) = wValString
                    End If

                End If
            Catch ex As Exception
                Me.Out_HasError = True
                Me.Out_ErrorMsg = ex.Message
            End Try

        Next iCol


        Me._storageTable.Rows.Add(currentDataRow)

    End Sub

    ''' <summary>
    ''' Uses the same resolved-path prefix test as the CSV export; any path error counts as outside.
    ''' </summary>
    Private Function IsInsideExportDirectory(ByVal fName As String) As Boolean
        Try
            Dim basePath As String = IO.Path.GetFullPath(Me.In_ExportDirectory.TrimEnd("\"c) & "\")
            Dim fullPath As String = IO.Path.GetFullPath(fName)
            Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
