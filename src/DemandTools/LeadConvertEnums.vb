''' <summary>
''' Settings and states of the lead conversion tool. Scenario files store them by name.
''' </summary>
Public Enum LeadConvertMatchType
    accountMatch
    contactMatch
    finalMatch
End Enum

Public Enum LeadConvertObjectType
    Lead
    Account
    Contact
End Enum

Public Enum LeadConvertTaskOwner
    contactOwner
    customOwner
End Enum

Public Enum LeadConvertOpportunityOwner
    leadOwner
    contactOwner
    accountOwner
    currentUser
    customOwner
End Enum

Public Enum LeadConvertOppCloseDate
    defaultUsed
    dateProvided
    daysFromNow
End Enum

Public Enum LeadConvertNewContactOwnership
    leadOwner
    accountOwner
    customOwner
End Enum

Public Enum LeadConvertInactiveOwner
    currentUser
    accountOwner
    customOwner
End Enum

Public Enum LeadConvertWhatIdObject
    Account
    Opportunity
End Enum

Public Enum LeadConvertDefaultObjectSelection
    OldestRecord
    NewestRecord
    LastModifiedRecord
End Enum

Public Enum LeadConvertScenarioLoadStatus
    unChecked
    ok
    fileNotFound
    dataFileError
    fieldError
    dupeBlockerScenarioMissing
    catchError
End Enum

Public Enum LeadConvertProcessStatus
    newConvert
    completedConvert
End Enum

Public Enum LeadConvertFinalMatchOptions
    doNothing
    newContactAccount
End Enum

''' <summary>
''' Where the leads to convert come from; the values follow the order of the lead source tabs.
''' </summary>
Public Enum LeadRecordSource
    whereCondition = 0
    byCampaign = 1
    fromFile = 2
    fromDupeBlocker = 3
End Enum
