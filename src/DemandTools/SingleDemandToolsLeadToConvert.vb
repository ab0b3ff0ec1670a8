' Holds the state of one lead conversion and turns the stored lead-conversion settings into the
' values needed to convert a lead, update the new opportunity and create follow-up tasks. Before
' any settings-based property is read, the caller must fill LeadSettings, the lead id and the
' cached owner and company fields. After the convert call, assigning ConvertResult copies back the
' new account, contact and opportunity ids and the success flag. The WhatId properties and the
' task and opportunity builders depend on those ids, so they belong after that assignment. Every
' owner choice runs through OwnerId or OpportunityOwner, and both fall back to the current user
' when the chosen owner is inactive.
Imports DemandTools.util
Imports DemandTools.StartupGlobals
Imports salesforce


''' <summary>
''' One instance per lead, so results and errors stay separate for each lead in a batch.
''' </summary>
Public Class SingleDemandToolsLeadToConvert

    ''' <summary>
    ''' Only LeadId is expected before conversion; the ConvertResult setter overwrites the other
    ''' three ids.
    ''' </summary>
    Public LeadId As String = ""
    Public ContactId As String = ""
    Public AccountId As String = ""
    Public OpportunityId As String = ""

    'These should be set during initialization so we do not hit the database for every lead match.
    Public CurrentLeadOwnerId As String = ""
    Public CurrentContactOwnerId As String = ""
    Public CurrentAccountOwnerId As String = ""
    Public CurrentCompanyName As String = ""

    Public MatchStep As Integer
    Public FinalMatchAccountKey As String
    ''' <summary>
    ''' Every settings-based property dereferences this, so reading one while it is still Nothing
    ''' throws NullReferenceException.
    ''' </summary>
    Public LeadSettings As DTdataStore.LM_LeadSettings = Nothing

    Public Success As Boolean = False
    ''' <summary>
    ''' Moves to completedConvert only in the ConvertResult setter, and only when the result reports
    ''' success.
    ''' </summary>
    Public ConversionStatus As LeadConvertProcessStatus = LeadConvertProcessStatus.newConvert
    Public HasError As Boolean = False
    ''' <summary>
    ''' Appended to, not replaced, so errors from more than one assigned result would pile up in one
    ''' message.
    ''' </summary>
    Public ErrorMsg As String = ""
    Private _mConvertResult As salesforce.Sforce.LeadConvertResult = Nothing


    ''' <summary>
    ''' Assigning a result is the step that publishes the new record ids; on failure it also updates
    ''' the global error count and the log.
    ''' </summary>
    Public Property ConvertResult As salesforce.Sforce.LeadConvertResult
        Get
            Return _mConvertResult
        End Get
        Set(value As salesforce.Sforce.LeadConvertResult)
            _mConvertResult = value
            AccountId = DbVarAsString(value.accountId)
            ContactId = DbVarAsString(value.contactId)
            OpportunityId = DbVarAsString(value.opportunityId)
            Success = value.success
            If Success Then
                ConversionStatus = LeadConvertProcessStatus.completedConvert
            Else
                DTGlobalLogFile.IncrementErrorCount()
                HasError = True
                ' Each error is written as its status code in brackets, then its message and "; ",
                ' for example "[X] first; [Y] second; ".
                For Each oError As Sforce.Error In value.errors
                    ErrorMsg &= "[" & oError.statusCode & "] " & oError.message & "; "
                Next
                ' Drops the trailing "; ", so the example becomes "[X] first; [Y] second" before
                ' it is logged.
                ErrorMsg = ErrorMsg.Substring(0, ErrorMsg.Length - 2)
                DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Convert", "Lead", ErrorMsg)
            End If
        End Set
    End Property

    Public ReadOnly Property OverwriteLeadSource As Boolean
        Get
            Return LeadSettings.OverwriteLeadSource
        End Get
    End Property


    Public ReadOnly Property ConvertedStatus As String
        Get
            Return LeadSettings.LeadStatus
        End Get
    End Property

    Public ReadOnly Property DoNotCreateOpportunity As Boolean
        Get
            ' Inverted because the setting says whether to create an opportunity, while the
            ' convert request asks whether not to.
            Return Not LeadSettings.CreateOpportunity
        End Get
    End Property

    Public ReadOnly Property OpportunityName As String
        Get
            ' The company name is appended with no separator, so a prefix of "New: " and company
            ' "Example Co" give "New: Example Co"; any spacing must be part of NewOppName.
            If LeadSettings.NewOppAppendCompanyName Then
                Return LeadSettings.NewOppName & CurrentCompanyName
            Else
                Return LeadSettings.NewOppName
            End If
        End Get
    End Property

    Public ReadOnly Property CompletedTaskWhatId As String
        Get
            ' The opportunity is used only when one was actually created and the setting links
            ' tasks to it; otherwise, for example when DoNotCreateOpportunity is set, the task
            ' links to the account.
            If OpportunityId.Length > 0 AndAlso LeadSettings.CompletedTaskWhatIdLink.Equals(LeadConvertWhatIdObject.Opportunity) Then
                Return OpportunityId
            Else
                Return AccountId
            End If
        End Get
    End Property

    Public ReadOnly Property AdditionalTaskWhatId As String
        Get
            If OpportunityId.Length > 0 AndAlso LeadSettings.AdditionalTaskWhatIdLink.Equals(LeadConvertWhatIdObject.Opportunity) Then
                Return OpportunityId
            Else
                Return AccountId
            End If
        End Get
    End Property

    ''' <summary>
    ''' Starts from the owner the settings pick for the new contact. An id without the "005" prefix,
    ''' or an inactive owner, is replaced according to InactiveOwnership. If the result is still
    ''' inactive, the current user wins. Example: account owner chosen but inactive, and the custom
    ''' fallback also inactive, so the current user is returned.
    ''' </summary>
    Public ReadOnly Property OwnerId As String
        Get
            Dim tOwner As String = CurrentLeadOwnerId
            Select Case LeadSettings.NewContactOwner
                Case LeadConvertNewContactOwnership.accountOwner
                    tOwner = CurrentAccountOwnerId
                Case LeadConvertNewContactOwnership.leadOwner
                    tOwner = CurrentLeadOwnerId 'No need to test whether the lead owner is active, it has to be active to be converted.
                Case LeadConvertNewContactOwnership.customOwner
                    tOwner = LeadSettings.NewContactGivenCustomOwnerId
            End Select
            If Not tOwner.StartsWith("005") Or Not DTGlobalMetaData.UserMetaInforation.isActive(tOwner) Then
                ' An InactiveOwnership value not listed here leaves tOwner unchanged; the final
                ' active check below still applies.
                Select Case LeadSettings.InactiveOwnership
                    Case LeadConvertInactiveOwner.accountOwner
                        tOwner = CurrentAccountOwnerId
                    Case LeadConvertInactiveOwner.currentUser
                        tOwner = DTGlobalUserVars.CurrentUserID
                    Case LeadConvertInactiveOwner.customOwner
                        tOwner = LeadSettings.InactiveOwnershipGivenOwnwerId
                End Select
            End If
            ' Last guard, so this property returns the current user whenever every earlier choice
            ' is inactive.
            If Not DTGlobalMetaData.UserMetaInforation.isActive(tOwner) Then
                tOwner = DTGlobalUserVars.CurrentUserID
            End If
            Return tOwner
        End Get
    End Property

    Public ReadOnly Property SendNotificationEmail As Boolean
        Get
            Return LeadSettings.CreateEmailForContactOwner
        End Get
    End Property

    Public ReadOnly Property CreateCompletedTask As Boolean
        Get
            Return LeadSettings.CreateCompletedTask
        End Get
    End Property

    Public ReadOnly Property CreateAdditionalTask As Boolean
        Get
            Return LeadSettings.CreateAdditionalTask
        End Get
    End Property

    ''' <summary>
    ''' Uses the same stage and close-date tests as OpportunityUpdateFieldsAndData. For the owner
    ''' settings, it compares OwnerId, the owner handed out for the new contact, with the target
    ''' owner, so an update is requested only when something would differ.
    ''' </summary>
    Public ReadOnly Property OpportunityNeedsUpdating As Boolean
        Get

            ' "default" is matched case-insensitively, so "Default" also means leave the stage
            ' alone.
            If Not LeadSettings.NewOppStage.ToLower.Equals("default") Then
                Return True
            End If
            If Not LeadSettings.NewOpCloseDate.Equals(LeadConvertOppCloseDate.defaultUsed) Then
                Return True
            End If

            Select Case LeadSettings.NewOppOwner
                Case LeadConvertOpportunityOwner.leadOwner
                    'no need to check because the assigned owner is the leadowner who is the only one who can convert
                    Return False
                Case LeadConvertOpportunityOwner.accountOwner
                    If Not OwnerId.Equals(CurrentAccountOwnerId) Then Return True
                Case LeadConvertOpportunityOwner.contactOwner
                    If Not OwnerId.Equals(CurrentContactOwnerId) Then Return True
                Case LeadConvertOpportunityOwner.currentUser
                    If Not OwnerId.Equals(DTGlobalUserVars.CurrentUserID) Then Return True
                Case LeadConvertOpportunityOwner.customOwner
                    If Not OwnerId.Equals(LeadSettings.NewOppOwner) Then Return True
            End Select

            Return False

        End Get
    End Property

    ''' <summary>
    ''' Both arrays are grown in step with ReDim Preserve, so index i of fList names the field whose
    ''' value is dList(i). OwnerId is always the last entry, giving one to three pairs. Example:
    ''' stage "Prospecting" and the default close date give {"StageName","OwnerId"}.
    ''' </summary>
    Public Sub OpportunityUpdateFieldsAndData(ByRef fList As String(), ByRef dList As String())
        Dim fCnt As Integer = 0

        If Not LeadSettings.NewOppStage.ToLower.Equals("default") Then
            ReDim Preserve fList(fCnt), dList(fCnt)
            fList(fCnt) = "StageName"
            dList(fCnt) = LeadSettings.NewOppStage
            fCnt += 1
        End If
        If Not LeadSettings.NewOpCloseDate.Equals(LeadConvertOppCloseDate.defaultUsed) Then
            ReDim Preserve fList(fCnt), dList(fCnt)
            fList(fCnt) = "CloseDate"
            dList(fCnt) = DbVarAsString(OpportunityCloseDate)
            fCnt += 1
        End If
        ReDim Preserve fList(fCnt), dList(fCnt)
        fList(fCnt) = "OwnerId"
        dList(fCnt) = OpportunityOwner
        fCnt += 1

    End Sub

    ''' <summary>
    ''' For the lead-owner setting, a valid lead owner still yields OwnerId, the new contact owner,
    ''' rather than the lead owner itself. Only an invalid lead owner switches to the inactive-owner
    ''' rule. The closing check again falls back to the current user.
    ''' </summary>
    Public ReadOnly Property OpportunityOwner As String
        Get
            'if this is an update that was already completed and did not trigger the whole database then we should already have the appropriate information on the lead.owner.isactive
            Dim tOwner As String = CurrentLeadOwnerId
            Select Case LeadSettings.NewOppOwner
                Case LeadConvertOpportunityOwner.leadOwner
                    If Not CurrentLeadOwnerId.StartsWith("005") Or Not DTGlobalMetaData.UserMetaInforation.isActive(CurrentLeadOwnerId) Then
                        Select Case LeadSettings.InactiveOwnership
                            Case LeadConvertInactiveOwner.accountOwner
                                tOwner = CurrentAccountOwnerId
                            Case LeadConvertInactiveOwner.currentUser
                                tOwner = DTGlobalUserVars.CurrentUserID
                            Case LeadConvertInactiveOwner.customOwner
                                tOwner = LeadSettings.InactiveOwnershipGivenOwnwerId
                        End Select
                    Else
                        tOwner = OwnerId
                    End If
                Case LeadConvertOpportunityOwner.accountOwner
                    tOwner = CurrentAccountOwnerId
                Case LeadConvertOpportunityOwner.contactOwner
                    tOwner = CurrentContactOwnerId
                Case LeadConvertOpportunityOwner.currentUser
                    tOwner = DTGlobalUserVars.CurrentUserID
                Case LeadConvertOpportunityOwner.customOwner
                    tOwner = LeadSettings.NewOppGivenCustomOwnerId
                Case Else
                    'This should not happen, but if it does opp gets assigned the same as the new contact owner.
                    tOwner = OwnerId
            End Select
            ' Also covers a custom or account owner that is inactive, since those cases skip the
            ' earlier checks.
            If Not DTGlobalMetaData.UserMetaInforation.isActive(tOwner) Then tOwner = DTGlobalUserVars.CurrentUserID

            Return tOwner
        End Get
    End Property

    ''' <summary>
    ''' Nothing here is DateTime.MinValue; the update builder reads this only when the setting is
    ''' not defaultUsed.
    ''' </summary>
    Public ReadOnly Property OpportunityCloseDate As DateTime
        Get
            Select Case LeadSettings.NewOpCloseDate
                Case LeadConvertOppCloseDate.defaultUsed
                    Return Nothing
                Case LeadConvertOppCloseDate.dateProvided
                    Return LeadSettings.NewOppGivenCloseDate
                Case LeadConvertOppCloseDate.daysFromNow
                    ' Uses local Now, so the time of day is kept, not truncated to midnight.
                    Return Now.AddDays(LeadSettings.NewOppGivenDaysFromNow)
            End Select
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Plain ReDim discards whatever the caller passed and always yields seven paired entries,
    ''' indexes 0 to 6.
    ''' </summary>
    Public Sub CreateCompletedTaskFieldsAndData(ByRef fList As String(), ByRef dList As String())

        ReDim fList(6), dList(6) 'stays the same
        fList(0) = "OwnerId"
        fList(1) = "Subject"
        fList(2) = "Description"
        fList(3) = "ActivityDate"
        fList(4) = "WhatId"
        fList(5) = "WhoId"
        fList(6) = "Status"

        Select Case LeadSettings.CompletedTaskOwner
            Case LeadConvertTaskOwner.contactOwner
                dList(0) = OwnerId
            ' A custom task owner is passed through without the active check that OwnerId applies.
            Case LeadConvertTaskOwner.customOwner
                dList(0) = LeadSettings.CompletedTaskGivenOwnerId
            Case Else
                dList(0) = OwnerId
        End Select

        dList(1) = LeadSettings.CompletedTaskSubject
        dList(2) = LeadSettings.CompletedTaskDescription
        ' The current time is converted to UTC; "T" and "Z" are not format specifiers and appear
        ' literally in the string.
        dList(3) = Now.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
        dList(4) = CompletedTaskWhatId
        ' WhoId links the task to the new contact, so ConvertResult must already be assigned or
        ' this is empty.
        dList(5) = ContactId
        dList(6) = "Completed"
    End Sub

    ''' <summary>
    ''' Fills ten paired entries. The due date and the reminder both come from the same
    ''' AdditionalTaskDueDate setting, first as a plain date, then as a date-time with a "zzz"
    ''' offset such as "+02:00".
    ''' </summary>
    Public Sub CreateExtraTaskFieldsAndData(ByRef fList As String(), ByRef dList As String())
        ReDim fList(9), dList(9) 'stays the same
        fList(0) = "OwnerId"
        fList(1) = "Subject"
        fList(2) = "Description"
        fList(3) = "ActivityDate"
        fList(4) = "WhatId"
        fList(5) = "WhoId"
        fList(6) = "Priority"
        fList(7) = "IsReminderSet"
        fList(8) = "ReminderDateTime"
        fList(9) = "Status"

        Select Case LeadSettings.AdditionalTaskOwner
            Case LeadConvertTaskOwner.contactOwner
                dList(0) = OwnerId
            Case LeadConvertTaskOwner.customOwner
                dList(0) = LeadSettings.AdditionalTaskOwnerGivenOwnerId
            Case Else
                dList(0) = OwnerId
        End Select
        dList(1) = LeadSettings.AdditionalTaskSubject
        dList(2) = LeadSettings.AdditionalTaskDescription
        dList(3) = getTaskDate(LeadSettings.AdditionalTaskDueDate, "yyyy-MM-dd")
        dList(4) = AdditionalTaskWhatId
        dList(5) = ContactId
        dList(6) = LeadSettings.AdditionalTaskPriority
        dList(7) = LeadSettings.AdditionalTaskSetReminder
        dList(8) = getTaskDate(LeadSettings.AdditionalTaskDueDate, "yyyy-MM-ddTHH:mm:sszzz")
        dList(9) = LeadSettings.AdditionalTaskStatus
    End Sub

    ''' <summary>
    ''' Keywords are matched case-insensitively and keep the current time of day, so "next week"
    ''' gives now plus seven days at the same clock time. Any other text is parsed with CDate under
    ''' the current culture. A value that cannot be parsed, or Nothing, throws inside the Try and
    ''' falls back to now.
    ''' </summary>
    Private Function getTaskDate(inDate As String, Optional DateOrTimeFormatString As String = "yyyy-MM-dd") As String
        'inDate=[{["Today","Tomorrow","Next week","15 days","30 days"]}]
        Try
            Select Case inDate.ToLower

                Case Is = "today"
                    Dim tNow As DateTime = Now()
                    Return tNow.ToString(DateOrTimeFormatString)
                Case Is = "tomorrow"
                    Dim tNow As DateTime = Now()
                    tNow = tNow.AddDays(1)
                    Return tNow.ToString(DateOrTimeFormatString)
                Case Is = "next week"
                    Dim tNow As DateTime = Now()
                    tNow = tNow.AddDays(7)
                    Return tNow.ToString(DateOrTimeFormatString)
                Case Is = "15 days"
                    Dim tNow As DateTime = Now()
                    tNow = tNow.AddDays(15)
                    Return tNow.ToString(DateOrTimeFormatString)
                Case Is = "30 days"
                    Dim tNow As DateTime = Now()
                    tNow = tNow.AddDays(30)
                    Return tNow.ToString(DateOrTimeFormatString)
                Case Else
                    Dim tProvided As DateTime = CDate(inDate)
                    Return tProvided.ToString(DateOrTimeFormatString)
            End Select
        Catch ex As Exception
            Dim tDefault As Date = Now()
            Return tDefault.ToString(DateOrTimeFormatString)
        End Try
        Dim tNow2 As Date = Now()
        Return tNow2.ToString(DateOrTimeFormatString)
    End Function

End Class
