' Loads per-object size limits from FileSizeLimits.csv into a case-insensitive lookup.
' SingleFileLimit holds one CSV row. The FileSizeLimitDictionary constructor fills the table once.
' Its indexer answers lookups and falls back to the row named default when an object has no row of
' its own.
Imports System.Collections.Generic

Namespace DTGlobals
Public Class SingleFileLimit
    Public ObjectName As String
    Public MaxBulkFileSize As Integer
    Public MaxBulkCompressedFileSize As Integer
    Public MaxWsdlFileSize As Integer
    Public MaxWsdlBatchSize As Integer
    Public MaxUISize As Integer

    Public Sub New()

    End Sub

End Class

Public Class FileSizeLimitDictionary
    Inherits System.Collections.DictionaryBase

    Public Sub Add(ByVal sFSL As SingleFileLimit)
        Dictionary.Add(sFSL.ObjectName.ToLower, sFSL)
    End Sub

    Default Public ReadOnly Property Item(ByVal objectName As String) As SingleFileLimit
        Get
            ' The inner Hashtable returns Nothing for a missing key rather than throwing, which is
            ' what lets the "default" fallback work; if no default row was loaded either, the
            ' result is Nothing.
            Dim tempSingleFileLimit As SingleFileLimit = Dictionary.Item(objectName.ToLower)
            If IsNothing(tempSingleFileLimit) Then
                tempSingleFileLimit = Dictionary.Item("default")
            End If
            Return tempSingleFileLimit
        End Get
    End Property

    Public Sub New()

        Dim singleFileLimit As SingleFileLimit = Nothing
        Dim csvReader As New DataStreams.Csv.CsvReader(StartupGlobals.DTGlobalFiles.BaseDirReplaceList & "FileSizeLimits.csv")

        ' Each numeric column is multiplied by 1024 × 1024, so a cell of 10 is stored as 10485760;
        ' a cell of 2048 or more overflows Integer, is caught below and that row is skipped.
        Dim multiplyFileLimitConstant As Integer = 1048576

        Try
        csvReader.ReadHeaders()
        Do While csvReader.ReadRecord
            Try
                singleFileLimit = New SingleFileLimit
                singleFileLimit.ObjectName = csvReader(0)
                singleFileLimit.MaxBulkFileSize = csvReader(1) * multiplyFileLimitConstant
                singleFileLimit.MaxBulkCompressedFileSize = csvReader(2) * multiplyFileLimitConstant
                singleFileLimit.MaxWsdlFileSize = csvReader(3) * multiplyFileLimitConstant
                singleFileLimit.MaxWsdlBatchSize = csvReader(4) * multiplyFileLimitConstant
                singleFileLimit.MaxUISize = csvReader(5) * multiplyFileLimitConstant
            Catch ex As Exception
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("FileSizeLimit", "Loading data", "", "Failed to load csv file size list entry")
                Continue Do
            End Try
            ' Add sits outside the inner Try, so a second row with the same lower-cased name makes
            ' the Hashtable throw out of the constructor after the Finally closes the reader.
            Add(singleFileLimit)
        Loop
        Finally
            csvReader.Close()
        End Try


    End Sub


End Class
End Namespace
