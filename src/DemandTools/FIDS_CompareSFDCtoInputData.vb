Imports System.Text.RegularExpressions
Imports System.Collections.Specialized
Imports salesforce.Sforce.soapType
Imports System.Xml
Imports salesforce.Sforce

Public Class FIDS_CompareSFDCtoInputData
    Public ParentMatch_TS_Dictionary As FIDS_FoundMatchesDictionary
    Public ThreadIDX As Integer
    Public Matches() As DTdataStore.FidsMatchingStep
    Public ObjectType As String
    Public qResults As salesforce.Sforce.QueryResult
    Public PullFields() As String
    Public PullTypes() As Integer = Nothing

    Public Event Done()
    Public FillDone As Boolean = False


    Public Sub fillDataSet()
        Dim sObj As salesforce.Sforce.sObject
        Dim NV() As System.Xml.XmlElement
        Dim comparer As New caseInsensitiveComparer()
        Dim singleEnt As New Collections.Specialized.ListDictionary(comparer)
        Try
            If qResults.records IsNot Nothing Then
            For RECidx As Integer = 0 To qResults.records.GetUpperBound(0)

                sObj = qResults.records(RECidx)
                NV = sObj.Any
                ' One dictionary is reused for every record, so it must be emptied first.
                singleEnt.Clear()
                For fidx As Integer = 0 To NV.Length - 1
                    LoadDsXData(singleEnt, NV(fidx), PullFields, , PullTypes)
                Next
                ' The record's own Id is used when no Id field was pulled.
                If Not singleEnt.Contains("Id") Then
                    singleEnt.Add("Id", sObj.Id)
                End If
                'now we need to compare data in entity with each match rule to see if there is an existing record match
                checkSingleObject(singleEnt)
            Next
            End If

            ' FillDone is set after every batch, but Done is raised only after the last one.
            FillDone = True
            If qResults.done = True Then
                RaiseEvent Done()
            End If


        Catch ex As Exception
            ' As after a good batch, Done is raised only after the last one, and only once.
            If Not FillDone Then
                FillDone = True
                If IsNothing(qResults) OrElse qResults.done Then RaiseEvent Done()
            End If
        End Try
    End Sub


    Private Sub checkSingleObject(ByRef singleEnt As Collections.Specialized.ListDictionary)
        'logic here will be to check for each object against all match rules if meets - but since this is dedupeing
        'the output will have the object Id's in a match row that hit the match rule(s)

        Dim fName As String
        Dim doBlank As Boolean
        Dim val As String
        Dim newVal As String = String.Empty

        Try

            For Each qStep As DTdataStore.FidsMatchingStep In Matches ' For each Match Step
                newVal = ""
                'now check each match in that step
                For Each DR As DataRow In qStep.MatchDataSet.Tables(qStep.objectType).Rows


                    fName = DR("MatchField")
                    doBlank = DR("MatchBlank")

                    val = singleEnt(fName)
                    If IsNothing(val) Then val = ""


                    ' A blank field with MatchBlank adds "_", so all-blank records can match one
                    ' another.
                    If val.Length = 0 And doBlank Then 'new way only bypasses step if both fields are blank
                        newVal &= "_" ' get/cleanand add value
                    ElseIf val.Length = 0 Then 'by putting these X's here allows the step to be bypassed if any fields are blank
                        newVal &= "XXXXXX_"  'uses char(XXXXXXX) to bepass comparing any combo of blank fields
                    Else
                        newVal &= StartupGlobals.DTGlobalFentaLio.getMapValueExtended(val, DR("MappingType"), DR("Transpose"), DR("Fuzzy"), DR("AlphaClean"), DR("FirstLetters"), "", DR("RegEx")) & "_" ' get/cleanand add value
                    End If
                Next

                ' Step 2 with values "ACME" and a blank field without MatchBlank gives the key
                ' "2@ACME_XXXXXX_". Only keys that already exist get the record Id.
                ParentMatch_TS_Dictionary.UpdateIfKeyExists(qStep.StepNumber & "@" & newVal, qStep.StepNumber, singleEnt("Id"))

            Next
        Catch ex As Exception

        End Try


    End Sub

    Private Sub LoadDsXData(ByRef SingleEnt As ListDictionary, ByRef singleAny As XmlElement, ByVal pullFields() As String, Optional ByVal Prefix As String = "", Optional pullTypes() As Integer = Nothing)
        Dim newPrefix As String
        Dim aIdx As Integer
        ' An element with more than one child is treated as a nested object. Its first child is
        ' skipped, and the others are stored under a dotted prefix, such as "Account.Name".
        If singleAny.ChildNodes.Count > 1 Then
            newPrefix = Prefix & singleAny.LocalName & "."
            For cIdx As Integer = 1 To singleAny.ChildNodes.Count - 1
                LoadDsXData(SingleEnt, singleAny.ChildNodes(cIdx), pullFields, newPrefix, pullTypes)
            Next
        Else
            ' pullFields is compared in lowercase, so it must hold lowercase names, and pullTypes
            ' must line up with it by index. The stored key keeps the element's own case. Only the
            ' first value for a name is kept.
            aIdx = Array.IndexOf(pullFields, Prefix.ToLower & singleAny.LocalName.ToLower)
            If aIdx >= 0 And Not SingleEnt.Contains(Prefix & singleAny.LocalName) Then
                SingleEnt.Add(Prefix & singleAny.LocalName, util.DbVarAsString(singleAny.InnerText, pullTypes(aIdx), True, "CRMfusion__Error"))
            End If
        End If
    End Sub
End Class
