''' <summary>
''' Converts database values to strings and cleans text, and exports or reshapes DataSet contents.
''' The two DbVarAsString overloads turn dates and doubles into culture-independent text and return
''' an empty string for DBNull or any failure. DataSet2XML streams a DataSet's XML to a file,
''' wrapping chosen text in CDATA. FilterSortData builds a new DataSet in which one table is
''' filtered and sorted. The routines share no state and need no call order.
''' </summary>
Module Utility_Functions

#Region " Conversion functions "
    ''' <summary>
    ''' Any exception, such as a missing column, gives the same empty string as DBNull. Doubles use
    ''' "R" under en-US so they round-trip with a '.' separator whatever the current culture, e.g.
    ''' 2.5 gives "2.5".
    ''' </summary>
    Function DbVarAsString(ByVal dRow As DataRow, ByVal fValue As String) As String
        Try
            Dim myvar As Object
            myvar = dRow.Item(fValue)
            If IsDBNull(myvar) Then
                Return ""
            Else
                ' The runtime type name is lowercased before matching, so a DateTime matches
                ' "system.datetime".
                Select Case myvar.GetType.ToString.ToLower
                    Case "system.datetime" : Return CDate(myvar).ToString("yyyy-MM-ddTHH:mm:ss")
                    Case "system.double" : Return CDbl(myvar).ToString("R", New System.Globalization.CultureInfo("en-us"))
                    Case Else : Return myvar.ToString
                End Select
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Works on a bare value with the same format rules, and both Nothing and DBNull give "".
    ''' </summary>
    Function DbVarAsString(ByVal checkObj As Object) As String
        If IsNothing(checkObj) Then Return ""
        If IsDBNull(checkObj) Then Return ""
        Try
            Select Case checkObj.GetType.ToString.ToLower
                Case "system.datetime" : Return CDate(checkObj).ToString("yyyy-MM-ddTHH:mm:ss")
                Case "system.double" : Return CDbl(checkObj).ToString("R", New System.Globalization.CultureInfo("en-us"))
                Case Else : Return checkObj.ToString
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

    Function MakeInt(ByVal inStr As String) As String
        ' Removes every non-digit, including signs and decimal points, so "(12) -3.4" gives "1234"
        ' and the result may be empty.
        Dim regex1 As New System.Text.RegularExpressions.Regex("[^0123456789]")
        inStr = regex1.Replace(inStr, "")
        Return inStr
    End Function

    ''' <summary>
    ''' Each pass halves runs of spaces, and recursion stops once the length no longer changes: four
    ''' spaces give two, then one.
    ''' </summary>
    Function CleanDoubleSpaces(ByVal spaceStr As String) As String
        Dim tmpStr As String = spaceStr.Replace("  ", " ")
        If tmpStr.Length <> spaceStr.Length Then Return CleanDoubleSpaces(tmpStr)
        Return tmpStr
    End Function

    Function tabExists(ByRef dSet As DataSet, ByRef tabName As String) As Boolean
        Return dSet.Tables.Contains(tabName)
    End Function

#Region " DataSet 2 XML functions "
    ''' <summary>
    ''' Array.Sort reorders the caller's array in place, because arrays are references even when
    ''' passed ByVal.
    ''' </summary>
    Sub DataSet2XML(ByVal ds As DataSet, ByVal cdataSections As Char(), ByVal OutFile As String)
        Dim xmlValidatingReader As System.Xml.XmlValidatingReader = Nothing
        Dim xmlTextWriter As System.Xml.XmlTextWriter = Nothing
        Dim lastElement As String = String.Empty
        Array.Sort(cdataSections)
        Try
            ' The whole GetXml string is parsed as one document, with no validation.
            xmlValidatingReader = New System.Xml.XmlValidatingReader(ds.GetXml(), System.Xml.XmlNodeType.Document, Nothing)
            xmlTextWriter = New System.Xml.XmlTextWriter(OutFile, Nothing)
            xmlTextWriter.Formatting = System.Xml.Formatting.Indented
            xmlValidatingReader.ValidationType = Xml.ValidationType.None
            xmlValidatingReader.EntityHandling = Xml.EntityHandling.ExpandCharEntities
            Do While xmlValidatingReader.Read()
                Select Case xmlValidatingReader.NodeType
                    Case Xml.XmlNodeType.Element
                        lastElement = xmlValidatingReader.Name
                        xmlTextWriter.WriteStartElement(lastElement)
                        Do While xmlValidatingReader.MoveToNextAttribute()
                            xmlTextWriter.WriteAttributeString(xmlValidatingReader.Name, xmlValidatingReader.Value)
                        Loop
                        ' The reader is returned from the attributes to the element so
                        ' IsEmptyElement is read on the element itself. Empty elements produce no
                        ' EndElement node, so they are closed here.
                        xmlValidatingReader.MoveToElement()
                        If xmlValidatingReader.IsEmptyElement Then
                            xmlTextWriter.WriteEndElement()
                        End If
                    Case Xml.XmlNodeType.Text
                        ' With cdataSections {"<"}, the text "a<b" is written as CDATA and "ab" as
                        ' escaped text. Other node types, such as comments and whitespace, are
                        ' dropped.
                        If xmlValidatingReader.Value.IndexOfAny(cdataSections) < 0 Then
                            xmlTextWriter.WriteString(xmlValidatingReader.Value)
                        Else
                            xmlTextWriter.WriteCData(xmlValidatingReader.Value)
                        End If
                    Case Xml.XmlNodeType.EndElement
                        xmlTextWriter.WriteEndElement()
                End Select
            Loop
        Catch ex As Exception
            ' Rethrowing keeps the stack trace, and the Finally block still closes both reader and
            ' writer.
            Throw
        Finally
            ' We declared the xmlTextWriter variable outside the Try 
            ' block so that we could room in the Finally block. Here, 
            ' we close the writer.
            If xmlValidatingReader IsNot Nothing Then xmlValidatingReader.Close()
            If xmlTextWriter IsNot Nothing Then xmlTextWriter.Close()
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Clone copies only the schema. ImportRow then adds each matching row with its values and row
    ''' state, in sort order. The other tables are copied whole, in their original positions, so
    ''' iTbl names the same table in the result.
    ''' </summary>
    Function FilterSortData(ByVal dsStart As DataSet, ByVal iTbl As Integer, ByVal filter As String, ByVal sort As String) As DataSet
        Dim x As Integer
        Dim dsNew As New DataSet
        Dim dtNew As DataTable = dsStart.Tables(iTbl).Clone

        Dim nrows() As DataRow = dsStart.Tables(iTbl).Select(filter, sort)

        For Each row As DataRow In nrows
            dtNew.ImportRow(row)
        Next row
        For x = 0 To dsStart.Tables.Count - 1
            If x = iTbl Then
                dsNew.Tables.Add(dtNew)
            Else
                dsNew.Tables.Add(dsStart.Tables(x).Copy)
            End If
        Next

        Return dsNew
    End Function

End Module
