Partial Public Class DTdataStore
    ''' <summary>
    ''' Values of MassEffectMatch.MatchType, which holds the soapType code of the mapped field.
    ''' </summary>
    Public Enum eMatchType
        isBoolean = SoapType.Xsdboolean
        isDouble = SoapType.Xsddouble
        isInteger = SoapType.Xsdint
        isDate = SoapType.Xsddate
        isDateTime = SoapType.XsddateTime
    End Enum
End Class
