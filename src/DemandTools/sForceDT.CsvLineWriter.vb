' Flattens record data into CSV rows. LoadDsXData walks nested XML into a ListDictionary keyed by
' dotted paths, and writeCSVline writes the pullFields values as one record, in that array's
' order. A matching ExportField value is base64-decoded into FileData instead of being stored.
Imports System.Collections.Specialized
Imports DataStreams.Csv
Imports Sforce = salesforce.Sforce
Imports System.Xml

Partial Public Class sForceDT

#Region "File Exports"

    Partial Public Class fillCSV_Container

        Private Sub writeCSVline(ByRef singleEnt As ListDictionary,
                                 ByRef csvWriter As CsvWriter,
                                 ByRef pullFields As String(),
                                 ByRef pullTypes As Sforce.soapType())

            ' There is one slot per requested field, so columns follow pullFields by index, and
            ' pullTypes must be at least as long.
            Dim newRecord(pullFields.Length - 1) As String

            For x As Integer = 0 To pullFields.Length - 1

                newRecord(x) = DemandTools.util.DbVarAsWindowsString(singleEnt(pullFields(x)), pullTypes(x), "CRMfusion__Error")

            Next

            csvWriter.WriteRecord(newRecord)

        End Sub

        Private Sub LoadDsXData(ByRef SingleEnt As ListDictionary,
        ByRef singleAny As XmlElement,
        pullFields As String(),
        Optional ByVal Prefix As String = "")

            ' An element with several children has its name appended to the prefix and its
            ' children from index 1 onward walked, so child 0 is skipped; for example, Owner
            ' containing Name yields "Owner.Name".
            If singleAny.ChildNodes.Count > 1 Then
                Prefix = Prefix & singleAny.LocalName & "."
                For x As Integer = 1 To singleAny.ChildNodes.Count - 1

                    LoadDsXData(SingleEnt, singleAny.ChildNodes(x), pullFields, Prefix)

                Next
            Else
                Dim colNameToLower As String = Prefix.ToLower() & singleAny.LocalName.ToLower

                ' Matching ignores case, but the key keeps the element's own casing, and the first
                ' value for a key wins.
                If Array.FindIndex(pullFields, Function(t As String) t.Equals(colNameToLower, StringComparison.InvariantCultureIgnoreCase)) >= 0 And Not SingleEnt.Contains(Prefix & singleAny.LocalName) Then
                    If ExportField.Length > 0 AndAlso ExportField.ToLower.Equals(Prefix.ToLower() & singleAny.LocalName.ToLower) Then
                        FileData = Convert.FromBase64String(singleAny.InnerText)
                        Exit Sub
                    Else
                        SingleEnt.Add(Prefix & singleAny.LocalName, singleAny.InnerText)
                    End If
                End If
            End If

        End Sub

        Public Delegate Sub DoneEventHandler()

    End Class

#End Region

End Class
