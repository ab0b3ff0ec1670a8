''' <summary>
''' Shared enumerations. As a module its enums are also reachable without the DTConstants prefix.
''' </summary>
Public Module DTConstants

    ''' <summary>
    ''' State of a bulk table load. InProgress is the starting value; Success and Failed end it.
    ''' The states still running are 2 to 4, the range TableLoadDictionary.LoadDone tests.
    ''' </summary>
    Public Enum BulkLoadTableStatus
        InProgress = 2
        LoadingTable = 3
        BatchDoneHold = 4
        Success = 0
        Failed = 1
    End Enum

    Public Enum ActiveStatus
        Active
        Inactive
        Group
        Unknown
    End Enum

    ''' <summary>
    ''' OnlyWriteFirstMatch is the zero value a Find IDs export keeps when no option is checked.
    ''' </summary>
    Public Enum FindIDsExportType
        OnlyWriteFirstMatch
        WriteAllMatchesFromFirstStep
        WriteAllMatchesFromAllSteps
    End Enum

    ''' <summary>
    ''' Answer of the duplicate rule dialog. NoInformation means no answer yet.
    ''' </summary>
    Public Enum DuplicateRuleOptionValues
        NoInformation
        Save
        Overwrite
        Ignore
        ExitAndClear
    End Enum

    ''' <summary>
    ''' Compared with the soapType codes held in the metadata tables, so each member takes the
    ''' code of its SOAP type. Currency and percent fields travel as xsd:double.
    ''' </summary>
    Public Enum Datatype
        Id = SoapType.TnsId
        [double] = SoapType.Xsddouble
        currency = SoapType.Xsddouble
        percent = SoapType.Xsddouble
        [string] = SoapType.Xsdstring
        [date] = SoapType.Xsddate
        datetime = SoapType.XsddateTime
    End Enum

    Public Enum ModeOperation
        Update
        Insert
        Delete
        Upsert
        Export
        Undelete
    End Enum

    ''' <summary>
    ''' Positions in the main image list, stored in the dedupe tables' Icon column and shown as the
    ''' row icon: 28 master, 29 servant, 30 custom merge, 31 automatic (no master chosen). Masters
    ''' set by hand or by a master rule all carry the master icon.
    ''' </summary>
    Public Enum ImageIdx
        STD_Master = 28
        STD_Slave = 29
        STD_Override = 30
        STD_Auto = 31
        STD_SetMaster = STD_Master
        STD_Oldest = STD_Master
        STD_MostComplete = STD_Master
        STD_MostRecent = STD_Master
        SingleTable_GoldObject = STD_Master
        SingleTable_GoldRedObject = STD_Slave
    End Enum

    Public Enum PowerGridMergeType
        None
        MultiSelect
        TextArea
    End Enum

    ''' <summary>
    ''' Stored as a number in the settings; a missing setting reads 0, the legacy scheme.
    ''' </summary>
    Public Enum EncryptionType
        Legacy = 0
        ProtectedData = 1
    End Enum

End Module
