' Exports one Dynamics entity's records to a CSV file, and can save one base64 column as separate
' binary files. ExportData runs a count query to fill the expected total, then starts a paged
' fetch on gwCRM. Each finished page raises an event whose handler writes the header once, writes
' the page's rows and requests the next page until the gateway reports Done. The writer is opened
' in ExportData, so the separator, encoding and export settings must be set before calling it.
Imports System.Collections.Specialized
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports DataStreams.Csv
Imports DynamicsApiGW.CrmWebApiClasses

Public Class DataSaveCsv
    ''' <summary>
    ''' Both queries use this gateway, and WithEvents routes each page to gwCRM_fetchDone. It is set
    ''' to Nothing after the last page, so an instance can run only one export.
    ''' </summary>
    Private WithEvents gwCRM As New DynamicsApiGW.DataAccess
    Public Event Done()
    Public In_FileName As String
    Public In_CrmEntity As String

    Public In_FieldSelectDataTable As DataTable = Nothing
    Public In_FilterTable As DataTable = Nothing
    Public In_FieldSelectFields() As String
    Private Encoding As Text.Encoding = Text.Encoding.Default
    Public _mIn_CsvSep As String
    Public Property In_CsvSep() As String
        Get
            Return _mIn_CsvSep
        End Get
        Set(ByVal value As String)
            ' The name is matched case-insensitively: "comma" and "tab" become their characters
            ' and any other value is kept. Only its first character reaches CsvWriter, because
            ' ExportData converts it to Char.
            Select Case value.ToLower
                Case "comma"
                    _mIn_CsvSep = ","
                Case "tab"
                    _mIn_CsvSep = vbTab

                Case Else
                    _mIn_CsvSep = value
            End Select
        End Set
    End Property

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
    ''' Built once and then cached. It is first read while the first page's rows are written, after
    ''' the field list has gained its __formatted and __logical entries, so its length matches those
    ''' columns; reading it earlier would cache the shorter list.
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
    Private _mIn_Encoding As String
    Private writer As CsvWriter
    Public Property In_Encoding() As String
        Get
            Return _mIn_Encoding
        End Get
        Set(ByVal value As String)
            _mIn_Encoding = value
            ' An unknown name falls back to Text.Encoding.Default, while the raw text is kept for
            ' the getter.
            Select Case value.ToLower
                Case "default"
                    Encoding = Text.Encoding.Default
                Case "bigendianunicode"
                    Encoding = Text.Encoding.BigEndianUnicode
                Case "ascii"
                    Encoding = Text.Encoding.ASCII
                Case "unicode"
                    Encoding = Text.Encoding.Unicode
                Case "utf32"
                    Encoding = Text.Encoding.UTF32
                Case "utf7"
                    Encoding = Text.Encoding.UTF7
                Case "utf8"
                    Encoding = Text.Encoding.UTF8
                Case Else
                    Encoding = Text.Encoding.Default
            End Select

        End Set
    End Property

    Public _mOut_TotalCount As Integer = -1
    Public ReadOnly Property Out_TotalCount() As Integer
        Get
            ' Takes the larger value, so -1 (no count) with 0 written gives 0, and a count of 500
            ' with 750 written gives 750.
            Return Math.Max(Out_CurrentCount, _mOut_TotalCount)
        End Get
    End Property
    Public Sub ExportData()
        ' The writer stays open across all pages and is closed after the last one, or when an
        ' exception is thrown.
        writer = New CsvWriter(In_FileName, CType(In_CsvSep, Char), Encoding)
        Try
        writer.Settings.TextQualifier = CType(StartupGlobals.DTGlobalPrims.CSV_TextQualifier, Char)
        writer.Settings.ForceQualifier = StartupGlobals.DTGlobalPrims.WrapCsVtextInDoubleQuotes

        Dim aFields() As String = {"RecordCount"}

        gwCRM.Reset()
        gwCRM.AuthToken = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken
        gwCRM.BaseUri = StartupGlobals.DTGlobalPrims.CrmApiWrapper.ServiceUri
        gwCRM.EntityName = In_CrmEntity
        gwCRM.EntityFields = aFields
        ' The count query uses only the filter, and its single row carries recordcount; if nothing
        ' comes back, the total stays -1.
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
        ' This call fetches only the first page; the handler requests each later page.
        gwCRM.GetEntityRecords()
        Catch
            CloseWriter()
            Throw
        End Try
    End Sub

    Private Sub CloseWriter()
        If writer IsNot Nothing Then
            writer.Close()
            writer = Nothing
        End If
    End Sub

    Private Sub gwCRM_fetchDone() Handles gwCRM.GetEntityRecordsWithFetchXml_Done

        Try
        ' On the first page only, adds one column per formatted and logical-name field, then
        ' writes all names as the header.
        If _firstPass Then
            For Each tName As String In gwCRM.FormattedFields
                ' ReDim Preserve copies to a new array, so the array given earlier to
                ' gwCRM.EntityFields keeps its original length.
                ReDim Preserve In_FieldSelectFields(In_FieldSelectFields.Length)
                In_FieldSelectFields(UBound(In_FieldSelectFields)) = tName & "__formatted"
            Next tName
            For Each tName As String In gwCRM.LogicalNameFields
                ReDim Preserve In_FieldSelectFields(In_FieldSelectFields.Length)
                In_FieldSelectFields(UBound(In_FieldSelectFields)) = tName & "__logical"
            Next tName

            writer.WriteRecord(In_FieldSelectFields)
        End If
        _firstPass = False

        Me.Out_CurrentCount += gwCRM.ReturnData.Count


        For Each singleEnt As ListDictionary In gwCRM.ReturnData
            WriteCsVline(singleEnt, writer, In_FieldSelectFields, PullTypes)
        Next singleEnt


        ' Each page requests the next, and on the last page the writer is closed and Done is
        ' raised once.
        If Not gwCRM.Done Then
            gwCRM.GetEntityRecords()

        Else
            writer.Close()
            gwCRM = Nothing
            Me.Out_Done = True
            RaiseEvent Done()
        End If
        Catch
            CloseWriter()
            Throw
        End Try



    End Sub
    ''' <summary>
    ''' For the column named by In_ExportField (case-insensitive; an empty name turns this off), a
    ''' non-empty value is base64-decoded and saved under the record's In_ExportFileNameField value.
    ''' The cell then gets that path, or Export__Error if the path leaves the directory. Other cells
    ''' use Export__Error as the fallback text.
    ''' </summary>
    Private Sub WriteCsVline(ByRef singleEnt As System.Collections.Specialized.ListDictionary, ByRef csvWriter As CsvWriter, ByRef pullFields() As String, ByRef dataPullTypes() As SoapType)
        Dim curLine(pullFields.Length - 1) As String


        Dim wValString As String
        Dim currentPullField As String
        For iCol As Int32 = 0 To pullFields.Length - 1
            currentPullField = Me.In_FieldSelectFields(iCol)
            wValString = DbVarAsWindowsString(singleEnt(currentPullField), PullTypes(iCol), "error")
            If Me.In_ExportField.Length > 0 AndAlso currentPullField.ToLower.Equals(Me.In_ExportField.ToLower) AndAlso wValString.Length > 0 Then
                '  Save a binary
                Dim arr() As Byte = System.Convert.FromBase64String(wValString)
                Dim fName As String = Me.In_ExportDirectory.TrimEnd("\"c) & "\" & singleEnt.Item(Me.In_ExportFileNameField)
                If IsInsideExportDirectory(fName) Then
                    SaveBinToFile(arr, fName, True)
                    curLine(iCol) = fName
                Else
                    curLine(iCol) = "Export__Error"
                End If
            Else
                curLine(iCol) = DbVarAsWindowsString(singleEnt.Item(pullFields(iCol)), dataPullTypes(iCol), "Export__Error")
            End If
        Next iCol

        csvWriter.WriteRecord(curLine)


    End Sub

    ''' <summary>
    ''' Both paths are resolved, then the prefix is tested with a trailing backslash, so "C:\exp"
    ''' accepts "C:\exp\a.bin" and rejects "C:\exp\..\b.bin" and "C:\exp2\a.bin". A path error
    ''' counts as outside.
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
