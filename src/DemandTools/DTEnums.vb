''' <summary>
''' Older names for the dedupe row icons of DTConstants.ImageIdx.
''' </summary>
Public Class Enums
    Public Enum Icon
        Master = DTConstants.ImageIdx.STD_Master
        Slave = DTConstants.ImageIdx.STD_Slave
        NoMaster = DTConstants.ImageIdx.STD_Auto
        ''' <summary>
        ''' Marks rows that were merged and must be read again from Salesforce.
        ''' </summary>
        Rubbish = 36
    End Enum
End Class

Public Enum RecordIcon
    MasterDupe = DTConstants.ImageIdx.STD_Master
    AutoDupe = DTConstants.ImageIdx.STD_Auto
End Enum

Public Enum SubTableRowColour
    None
    Blue
    Green
    Red
    Yellow
End Enum

''' <summary>
''' Kind of analysis a Field Analyze row holds. The values start at 2 because the DisplayType
''' column's default (True) reads as 1 and stands for no analysis.
''' </summary>
Public Enum DisplayType
    Number = 2
    PickList
    DateTime
End Enum

Public Enum STD_InactiveUserOptions
    useMasterOwner
    useCurrentUser
    keepInactive
End Enum

''' <summary>
''' If no operation is chosen, the zero value Update is reported.
''' </summary>
Public Enum MassEffectProcessType
    Update
    Insert
    Delete
    Undelete
    Upsert
    Export
End Enum

Namespace DmLocate
    ''' <summary>
    ''' Compared with the soapType codes of the metadata tables. Numbers travel as xsd:double, so
    ''' decimal and double share that code and the field's scale tells whole numbers apart.
    ''' Salesforce sends picklists as xsd:string, so their members take codes no field has and the
    ''' string branch sorts picklists out by field type.
    ''' </summary>
    Public Enum dmSoapType
        Reference = SoapType.TnsId
        [boolean] = SoapType.Xsdboolean
        [decimal] = SoapType.Xsddouble
        [double] = SoapType.Xsddouble
        int = SoapType.Xsdint
        [string] = SoapType.Xsdstring
        datetime = SoapType.XsddateTime
        picklist = -1
        multipicklist = -2
    End Enum
End Namespace
