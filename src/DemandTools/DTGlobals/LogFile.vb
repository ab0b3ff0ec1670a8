' Buffers log entries in memory and appends them as CSV lines to one date-named text file, while
' keeping a running error count. Callers hand entries to WriteLog directly or through the helpers,
' which turn Salesforce result arrays, exceptions and record details into LogFileEntry objects.
' WriteLog queues them and flushes through ForceWriteLog once 20 are pending. The exception
' helpers flush at once, but other entries below the threshold stay in memory until something
' calls ForceWriteLog. Several helpers queue on the shared StartupGlobals.DTGlobalLogFile rather
' than on this instance.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Text
Imports System.Web.Services.Protocols

Namespace DTGlobals
Public Class LogFile

    Private m_LogFileName As String
    Private m_ErrorCount As Integer = 0
    Private m_CustomFieldName As String = ""

    ''' <summary>
    ''' Grows by one slot per WriteLog call, so its length always equals LogBatchCount and
    ''' ForceWriteLog can walk it with For Each without meeting empty slots; Nothing while the batch
    ''' is empty.
    ''' </summary>
    Private LogBatch() As LogFileEntry
    Private LogBatchCount As Integer = 0
    Private LogBatchForceWrite As Integer = 20


    Sub New()
        ' Reading LogFileName here fixes the file name for this instance's lifetime; a newly
        ' created file gets the header row so the CSV columns are labelled.
        If Not File.Exists(Me.LogFileName) Then
            Dim fs As FileStream = New FileStream(Me.LogFileName, FileMode.CreateNew)

            Dim w As StreamWriter = New StreamWriter(fs)
            w.WriteLine(HeaderString())
            w.Close()
            fs.Close()
        End If

        m_ErrorCount = 0

    End Sub

    Public Sub IncrementErrorCount()
        Me.m_ErrorCount += 1
    End Sub

    Public Sub IncrementErrorCount(ByVal addErrors As Integer)
        Me.m_ErrorCount += addErrors
    End Sub

    Public Sub ResetErrorCount()
        m_ErrorCount = 0
    End Sub

    Public ReadOnly Property ErrorCount() As Integer
        Get
            Return m_ErrorCount
        End Get
    End Property


    Public ReadOnly Property LogFileName() As String
        Get
            If IsNothing(Me.m_LogFileName) Then
                ' Built once on first read from the current date (abbreviated month, two-digit
                ' day, four-digit year), so a run that passes midnight keeps appending to the
                ' earlier day's file.
                m_LogFileName = StartupGlobals.DTGlobalFiles.baseDirLogFilesFull & "DemandToolsLog_" & Now.ToString("MMMddyyyy") & ".txt"
            End If

            Return Me.m_LogFileName
        End Get
    End Property

    Public Property CustomFieldName() As String
        Get
            Return Me.m_CustomFieldName
        End Get
        Set(ByVal value As String)
            Me.m_CustomFieldName = value
        End Set
    End Property

    Public Function HeaderString() As String
        Dim s As String
        s = "DateTime,DemandTools_Component,Action,SalesForceObject,SalesForceOperation,ToID,FromID,FromCustomField,ToCustomField,ErrorMessage"
        Return s
    End Function

    Sub WriteLog(ByVal lfe As LogFileEntry)

        Try
            ' Truncation changes the caller's entry object itself. If ErrorMessage or Action is
            ' Nothing, the Length check throws and the outer Catch drops the entry without queuing
            ' it.
            If lfe.ErrorMessage.Length > 1000 Then
                lfe.ErrorMessage = lfe.ErrorMessage.Substring(0, 1000) & "... [Trimmed]"
            End If
            If lfe.Action.Length > 1000 Then
                lfe.Action = lfe.Action.Substring(0, 1000) & "... [Trimmed]"
            End If

            Dim ub As Integer

            If IsNothing(LogBatch) Then
                ub = -1
            Else
                ub = UBound(LogBatch)
            End If
            ' On an empty batch ub is -1 and LogBatchCount 0, so the array gets one slot; on the
            ' next call count 1 and ub 0 give two slots, so each call adds exactly the slot at
            ' index LogBatchCount.
            ReDim Preserve LogBatch(Math.Max(LogBatchCount, ub))
            LogBatch(LogBatchCount) = lfe
            LogBatchCount += 1

            ' The 20th pending entry triggers a flush; a failed flush is ignored here and the
            ' entries stay queued for the next attempt.
            If LogBatchCount >= LogBatchForceWrite Then
                Try

                    Me.ForceWriteLog()
                Catch ex As Exception
                End Try
            End If
        Catch vEx As Exception
        End Try
    End Sub

    Sub ForceWriteLog()
        If LogBatchCount > 0 Then

            Dim doHeader As Boolean
            ' The file may have been removed since the constructor wrote the header;
            ' FileMode.Append creates it again, and only then is the header added.
            doHeader = Not File.Exists(Me.LogFileName)
            Dim fs As FileStream = Nothing
            Try
                fs = New FileStream(Me.LogFileName, FileMode.Append)
                Dim w As StreamWriter = New StreamWriter(fs)
                If doHeader Then w.WriteLine(Me.HeaderString())

                For Each l As LogFileEntry In LogBatch
                    w.WriteLine(l.toLogString)
                Next

                ' The batch is cleared only after the loop finishes; if opening or writing throws,
                ' LogBatch and LogBatchCount keep their values and the same entries are written on
                ' the next flush.
                LogBatch = Nothing
                LogBatchCount = 0

                w.Close()
                fs.Close()
            Catch ex As Exception
                Try
                    If Not IsNothing(fs) Then fs.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds one entry per LeadConvertResult regardless of its success flag, naming the lead,
    ''' contact, account and opportunity ids; the error count is not touched.
    ''' </summary>
    Sub WriteLeadConvertResults(ByVal ToolName As String, ByVal lConvs() As salesforce.Sforce.LeadConvertResult)
        If Not IsNothing(lConvs) Then
            For Each lConv As salesforce.Sforce.LeadConvertResult In lConvs
                Me.QuickWriteLogEntry(ToolName, "Convert Leads", "Lead", "LeadId: " & lConv.leadId & " was converted to ContactId: " & lConv.contactId & " with AccountId: " & lConv.accountId & " OpportunityId: " & lConv.opportunityId)

            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills the entry positionally: ErrorMessage is the ninth argument, while operation, ids and
    ''' custom fields stay empty.
    ''' </summary>
    Sub QuickWriteLogEntry(ByVal DemandToolsComponent As String, Optional ByVal Action As String = "", Optional ByVal sfObject As String = "", Optional ByVal ErrorMessage As String = "")

        Dim lfe As LogFileEntry
        lfe = New LogFileEntry(DemandToolsComponent, Action, sfObject, "", "", "", "", "", ErrorMessage)
        Me.WriteLog(lfe)
    End Sub

    ''' <summary>
    ''' Queues one entry and counts one error per Salesforce Error; sfe must not be Nothing, since
    ''' For Each over Nothing throws.
    ''' </summary>
    Sub WriteSalesforceErrors(ByRef sfe() As salesforce.Sforce.Error, ByVal DTcomponent As String, ByVal Action As String, Optional ByVal FromID As String = "", Optional ByVal ToID As String = "")

        Dim s As salesforce.Sforce.Error
        Dim slfe As LogFileEntry

        For Each s In sfe
            slfe = New LogFileEntry
            slfe.DemandToolsComponent = DTcomponent
            slfe.Action = Action
            slfe.FromID = FromID
            slfe.ToID = ToID
            slfe.ErrorMessage = "Status Code: " & s.statusCode & " Error: " & s.message
            Me.WriteLog(slfe)
            Me.m_ErrorCount += 1
        Next

    End Sub

    Sub WriteSalesforceDeleteReturnErorrs(ByRef dRets() As salesforce.Sforce.DeleteResult)

        Dim dr As salesforce.Sforce.DeleteResult
        Dim s As salesforce.Sforce.Error
        Dim slfe As LogFileEntry
        slfe = New LogFileEntry

        ' Only failed results are logged, one entry per error with the result id in FromID. The
        ' entries go to the shared StartupGlobals.DTGlobalLogFile while the error count raised is
        ' this instance's.
        For Each dr In dRets
            If dr.success = False Then
                For Each s In dr.errors
                    slfe = New LogFileEntry
                    slfe.SalesforceOperation = "Delete"
                    slfe.ErrorMessage = " Message: " & s.message & " Status code: " & s.statusCode
                    slfe.FromID = dr.id
                    StartupGlobals.DTGlobalLogFile.WriteLog(slfe)
                    Me.m_ErrorCount += 1
                Next
            End If
        Next

    End Sub

    Sub WriteSalesforceUnDeleteReturnErorrs(ByRef dRets() As salesforce.Sforce.UndeleteResult)

        Dim dr As salesforce.Sforce.UndeleteResult
        Dim s As salesforce.Sforce.Error
        Dim slfe As LogFileEntry
        slfe = New LogFileEntry

        For Each dr In dRets
            If dr.success = False Then
                For Each s In dr.errors
                    slfe = New LogFileEntry
                    slfe.SalesforceOperation = "UnDelete"
                    slfe.ErrorMessage = " Message: " & s.message & " Status code: " & s.statusCode
                    slfe.FromID = dr.id
                    StartupGlobals.DTGlobalLogFile.WriteLog(slfe)
                    Me.m_ErrorCount += 1
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Pairs flist(x) with dlist(x) by index, so dlist needs at least as many elements. For flist
    ''' {"Name","City"} and dlist {"Acme","Oslo"}, Action becomes "Update Record Values:  Name'|Acme
    ''' City'|Oslo". With flist Nothing, Action stays Nothing and WriteLog drops the entry.
    ''' </summary>
    Sub WriteFlistDlistUpdate(ByVal flist() As String, ByVal dlist() As String, ByVal MasterID As String, ByVal sfObject As String, ByVal Operation As String)
        Dim lfe As New LogFileEntry
        Dim x As Integer
        Dim BaseString As String = Nothing

        If Not IsNothing(flist) Then
            BaseString = "Update Record Values: "
            For x = 0 To UBound(flist)
                BaseString = BaseString & " " & flist(x) & "'|" & dlist(x)
            Next
        End If

        lfe.SalesforceOperation = Operation
        lfe.SalesforceObject = sfObject
        lfe.FromID = MasterID
        lfe.Action = BaseString
        Me.WriteLog(lfe)
    End Sub

    ''' <summary>
    ''' Queues one entry on the shared log, counts one error here, then flushes this instance's
    ''' batch so the failure reaches disk without waiting for 20 entries.
    ''' </summary>
    Public Sub WriteSoapException(ByRef soapex As SoapHeaderException, Optional ByVal SalesforceOperation As String = "")

        Dim lfe As New LogFileEntry
        lfe.Action = "SOAP Header Exception"
        lfe.SalesforceOperation = SalesforceOperation
        lfe.ErrorMessage = soapex.Message
        StartupGlobals.DTGlobalLogFile.WriteLog(lfe)
        Me.m_ErrorCount += 1

        Me.ForceWriteLog()

    End Sub

    Public Sub WriteSoapException(ByRef soapex As SoapException, Optional ByVal SalesforceOperation As String = "")

        Dim lfe As New LogFileEntry
        lfe.Action = "SOAP Exception"
        lfe.SalesforceOperation = SalesforceOperation
        lfe.ErrorMessage = soapex.Message
        StartupGlobals.DTGlobalLogFile.WriteLog(lfe)
        Me.m_ErrorCount += 1

        Me.ForceWriteLog()

    End Sub

    ''' <summary>
    ''' Only ex.Message is recorded; the stack trace and inner exceptions are not written.
    ''' </summary>
    Public Sub WriteException(ByRef ex As Exception, Optional ByVal SalesforceOperation As String = "")

        Dim lfe As New LogFileEntry
        lfe.Action = "Exception"
        lfe.SalesforceOperation = SalesforceOperation
        lfe.ErrorMessage = ex.Message
        StartupGlobals.DTGlobalLogFile.WriteLog(lfe)
        m_ErrorCount += 1
        Me.ForceWriteLog()
    End Sub

    ''' <summary>
    ''' Queues one entry whose Action lists each element of sObj.Any as " [LocalName:InnerText]",
    ''' then each fieldsToNull name as " [name:NULL]"; Name Acme with Phone nulled gives "
    ''' [Name:Acme] [Phone:NULL]". No error is counted.
    ''' </summary>
    Public Sub LogSobjectInformation(ByRef sObj As salesforce.Sforce.sObject, Optional ByVal SalesforceOperation As String = "")

        Dim s As New StringBuilder
        Dim a As System.Xml.XmlElement
        Dim f As String
        Dim lfe As LogFileEntry = New LogFileEntry

        s.Length = 0

        lfe.SalesforceOperation = SalesforceOperation
        lfe.SalesforceObject = sObj.type
        If Not IsNothing(sObj.Id) Then
            lfe.FromID = sObj.Id
        End If
        If Not IsNothing(sObj.Any) Then
            For Each a In sObj.Any
                s.Append(" [" & a.LocalName & ":" & a.InnerText & "]")
            Next
        End If
        If Not IsNothing(sObj.fieldsToNull) Then
            For Each f In sObj.fieldsToNull
                s.Append(" [" & f & ":NULL]")
            Next
        End If

        lfe.Action = s.ToString
        StartupGlobals.DTGlobalLogFile.WriteLog(lfe)
    End Sub

    ''' <summary>
    ''' Logs only failed results, one entry and one counted error per Error, with the result id as
    ''' FromID and the caller's operation label.
    ''' </summary>
    Public Sub LogSalesforceSaveResult(ByRef saveRes() As salesforce.Sforce.SaveResult, Optional ByVal salesforceOperation As String = "")
        Dim sr As salesforce.Sforce.SaveResult
        Dim e As salesforce.Sforce.Error

        Dim lfe As LogFileEntry = New LogFileEntry

        For Each sr In saveRes
            If sr.success = False Then
                For Each e In sr.errors
                    lfe = New LogFileEntry
                    lfe.FromID = sr.id
                    lfe.SalesforceOperation = salesforceOperation
                    lfe.ErrorMessage = " Message: " & e.message & " Status code: " & e.statusCode
                    StartupGlobals.DTGlobalLogFile.WriteLog(lfe)
                    Me.m_ErrorCount += 1
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same pattern with the operation fixed to Upsert.
    ''' </summary>
    Public Sub LogSalesforceUpSertResult(ByRef saveRes() As salesforce.Sforce.UpsertResult)
        Dim sr As salesforce.Sforce.UpsertResult
        Dim e As salesforce.Sforce.Error

        Dim lfe As LogFileEntry = New LogFileEntry

        For Each sr In saveRes
            If sr.success = False Then
                For Each e In sr.errors
                    lfe = New LogFileEntry
                    lfe.FromID = sr.id
                    lfe.SalesforceOperation = "Upsert"
                    lfe.ErrorMessage = " Message: " & e.message & " Status code: " & e.statusCode
                    StartupGlobals.DTGlobalLogFile.WriteLog(lfe)
                    Me.m_ErrorCount += 1
                Next
            End If
        Next
    End Sub

End Class
End Namespace
