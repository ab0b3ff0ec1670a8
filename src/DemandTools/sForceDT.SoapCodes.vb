Partial Public Class sForceDT
    ''' <summary>
    ''' soapType codes of the metadata tables that the query builders test for.
    ''' </summary>
    Public Enum fType
        id = SoapType.TnsId
        [string] = SoapType.Xsdstring
    End Enum

    ''' <summary>
    ''' soapType codes handed to sfUtility.BuildDumpDataSet for its column types.
    ''' </summary>
    Public Enum SoapToDbType
        soapID = SoapType.TnsId
    End Enum

    Partial Public Class SelectIntoDataSetX
        Public Delegate Sub DoneEventHandler()
    End Class
End Class
