' Turns a field's stored type name into the values and type codes used when writing records. Each
' function reads the field's type for the named object through GetFieldType, lower-cases it and
' picks a branch from the same groups of type names. ConvertFieldToObjectData parses a text value
' into a typed wrapper, ConvertFieldToNullObjectData gives the empty counterpart used to clear a
' field, and ConvertFieldToXrmDataType returns only the type code. "customer" has its own branch
' only in the type-code function; the other two send it to Case Else.
Imports WebApi.Helpers

Module EntityHelpers

    Public Function ConvertFieldToObjectData(crmObject As String, fieldName As String, dataValue As String, Optional entityName As String = "") As Object

        Dim fieldtype As String = GetFieldType(DTGlobalPrims.CrmApiWrapper.Item(crmObject), fieldName).ToLower()

        Select Case fieldtype
            Case "boolean"
                Return New BooleanValue(CBool(dataValue))
            Case "datetime"
                ' CDate parses with the current culture. ToUniversalTime treats a parsed date of
                ' unspecified kind as local time, so both "date" and "datetime" values are sent as
                ' UTC.
                Dim dateData As Date = CDate(dataValue)
                Return New CrmDateTime(dateData.ToUniversalTime())
            Case "date"
                Dim dateData As Date = CDate(dataValue)
                Return New CrmDateTime(dateData.ToUniversalTime())
            Case "decimal"
                Return New DecimalValue(CDec(dataValue))
            Case "money"
                Return New CurrencyValue(CDec(dataValue))
            Case "double"
                Return New FloatValue(CDbl(dataValue))
            ' CInt throws OverflowException for "bigint" values beyond Int32 range, and it rounds
            ' fractional text with banker's rounding, so "2.5" becomes 2.
            Case "integer", "state", "status", "bigint"
                Return New WholeNumber(CInt(dataValue))
            Case "memo", "string", "virtual", "managedproperty"
                Return (dataValue)
            Case "picklist", "optionset"
                Return New Picklist(CInt(dataValue))
            Case "multiselectpicklist", "multiselectoptionset"
                ' The input is comma-separated option values: "1,3,5" splits into three parts and
                ' becomes {1, 3, 5}. An empty string still yields one empty part, and CInt throws
                ' on it.
                Dim valueArr() As String = dataValue.Split(",")
                ' UBound returns the last index, so the new array has exactly one slot for each
                ' part.
                Dim newArr(UBound(valueArr)) As Integer
                For indx As Integer = 0 To valueArr.Length - 1
                    newArr(indx) = CInt(valueArr(indx))
                Next

                Return New MultiSelectPicklist(newArr)
            Case "lookup", "uniqueidentifier", "entityname", "owner"
                ' A caller-supplied entity name skips the lookup. Otherwise the first row of the
                ' field table whose Field matches is used, and indexing (0) throws if no row
                ' matches. The fieldName is placed inside the filter without escaping.
                If entityName.Length.Equals(0) Then
                    entityName = DTGlobalPrims.CrmApiWrapper.Item(crmObject).Select("Field = '" & fieldName & "'")(0).Item("reference")
                    ' A reference listing several targets keeps only the first, so
                    ' "account|contact" becomes "account".
                    If entityName.Contains("|") Then
                        entityName = entityName.Split("|")(0)
                    End If
                End If

                ' Guid.Parse throws on text that is not a GUID. The logical entity name is
                ' replaced by its entity set name from the cached metadata.
                Return New LookupReference(Guid.Parse(dataValue), DTGlobalMetaData.EntityDefinitionMeta.Item(entityName).EntitySetName)
            Case Else
                ' Types that are not listed are passed through as the original string.
                Return dataValue
        End Select

    End Function

    ''' <summary>
    ''' The wrappers are built with Nothing, except multi-select, which gets an empty array. Lookups
    ''' get a LookupReference with no target, and text types return Nothing itself.
    ''' </summary>
    Public Function ConvertFieldToNullObjectData(crmObject As String, fieldName As String) As Object

        Dim fieldtype As String = GetFieldType(DTGlobalPrims.CrmApiWrapper.Item(crmObject), fieldName).ToLower()

        Select Case fieldtype
            Case "boolean"
                Return New BooleanValue(Nothing)
            Case "date"
                Return New CrmDateTime(Nothing)
            Case "datetime"
                Return New CrmDateTime(Nothing)
            Case "decimal"
                Return New DecimalValue(Nothing)
            Case "money"
                Return New CurrencyValue(Nothing)
            Case "double"
                Return New FloatValue(Nothing)
            Case "integer", "state", "status", "bigint"
                Return New WholeNumber(Nothing)
            Case "memo", "string", "virtual", "managedproperty"
                Return Nothing
            Case "picklist", "optionset"
                Return New Picklist(Nothing)
            Case "multiselectpicklist", "multiselectoptionset"
                Return New MultiSelectPicklist(New Integer() {})
            Case "lookup", "uniqueidentifier", "entityname", "owner"
                Return New LookupReference
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' "date" and "datetime" share DateTime, and any type that is not listed falls back to Text.
    ''' </summary>
    Public Function ConvertFieldToXrmDataType(crmObject As String, fieldName As String) As XrmDataType
        Dim fieldtype As String = GetFieldType(DTGlobalPrims.CrmApiWrapper.Item(crmObject), fieldName).ToLower()

        Select Case fieldtype
            Case "boolean"
                Return XrmDataType.Boolean
            Case "customer"
                Return XrmDataType.Customer
            Case "date"
                Return XrmDataType.DateTime
            Case "datetime"
                Return XrmDataType.DateTime
            Case "decimal"
                Return XrmDataType.Decimal
            Case "money"
                Return XrmDataType.Currency
            Case "double"
                Return XrmDataType.Float
            Case "integer", "state", "status", "bigint"
                Return XrmDataType.WholeNumber
            Case "lookup", "uniqueidentifier", "entityname", "owner"
                Return XrmDataType.EntityReference
            Case "memo", "string", "virtual", "managedproperty"
                Return XrmDataType.Text
            Case "picklist", "optionset"
                Return XrmDataType.Optionset
            Case "multiselectpicklist", "multiselectoptionset"
                Return XrmDataType.MultiselectOptionset
            Case Else
                Return XrmDataType.Text
        End Select
    End Function

End Module
