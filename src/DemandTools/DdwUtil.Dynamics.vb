' Helpers that prepare field and value arrays for record writes and resolve user data. Blank
' values are split out of parallel name and value arrays. Date values are rewritten in an
' ISO-style text form, chosen by the field types in a metadata table. User id columns are replaced
' with names from the global user metadata, and runs of spaces are collapsed.
Imports System.Data

Module DdwUtil

    ''' <summary>
    ''' fList holds field names and dList their values at the same index; fList must be at least as
    ''' long as dList, and no dList element may be Nothing. Example: fList {a,b,c}, dList {1,"",3},
    ''' nList Nothing gives nList {b}, fList {a,c}, dList {1,3}. If every value is empty, fList and
    ''' dList both come back Nothing. A null fList leaves all three arrays untouched.
    ''' </summary>
    Public Sub CleanFlistDlistNlist(ByRef fList() As String, ByRef dList() As String, ByRef nList() As String)
        Dim zeroCtArr() As Integer = Nothing
        Dim zeroCt As Integer = 0

        If Not IsNothing(fList) Then
            Dim nListLen As Integer
            If IsNothing(nList) Then nListLen = 0 Else nListLen = nList.Length

            'loop through the dList and retain the indexes of values that have length 0
            Dim i, dList_Len As Integer
            For i = 0 To dList.Length - 1
                dList_Len = dList(i).Length
                If dList_Len.Equals(0) Then
                    ReDim Preserve zeroCtArr(zeroCt)
                    zeroCtArr(zeroCt) = i
                    zeroCt += 1
                End If
            Next
            'If there are no zero value items then exit
            If zeroCt.Equals(0) Then
                'nothing to do
            Else
                'if there are zeroItems then we need to process them and remove them from the lists
                Dim newFlist() As String = Nothing
                Dim newDList() As String = Nothing
                Dim newCt As Integer = 0

                'Save the zero names
                For Each zNdx As Integer In zeroCtArr
                    ' Names of blank fields are appended after any names nList already held.
                    ReDim Preserve nList(nListLen)
                    nList(nListLen) = fList(zNdx)
                    nListLen += 1
                Next
                'now reconstitute the flist and dlist without the zero fields
                For i = 0 To dList.Length - 1
                    If dList(i).Length > 0 Then 'retain this one
                        ReDim Preserve newFlist(newCt)
                        ReDim Preserve newDList(newCt)
                        newFlist(newCt) = fList(i)
                        newDList(newCt) = dList(i)
                        newCt += 1
                    End If
                Next
                fList = newFlist
                dList = newDList
            End If
        End If
    End Sub
    Public Sub CleanFlistDates(ByRef flist() As String, ByRef dlist() As String, metaTable As DataTable)
        If Not IsNothing(flist) Then
            For i = 0 To UBound(flist)
                ' The date prefix is matched case-insensitively. DateTime.Parse uses the current
                ' culture and throws on text it cannot read. Example: 3/5/2020 2:07 PM under a US
                ' culture becomes 2020-03-05T14:07:00Z, where T and Z are literal characters.
                If Util.GetFieldType(metaTable, flist(i)).ToLower.StartsWith("date") Then
                    Dim d As DateTime = DateTime.Parse(dlist(i))
                    dlist(i) = d.ToString("yyyy-MM-ddTHH:mm:ssZ")
                End If
            Next
        End If
    End Sub
    Public Sub ReplaceFieldValue(ByRef datTable As DataTable, ByRef fName As String)
        Select Case fName.ToLower
            Case "ownerid", "createdbyid", "lastmodifiedbyid"
                For Each datRow As DataRow In datTable.Rows
                    ' Only owner, creator and last-modifier columns are rewritten. Each id becomes
                    ' the user's name, an empty string when no user matches, or Unknown User when
                    ' the lookup throws.
                    datRow(fName) = GetUserNameFromObject(datRow(fName))
                Next

        End Select

    End Sub
    Public Function IsOwnerActive(ByRef ownerId As String, Optional defaultErrorValue As Boolean = False) As Boolean

        ' Unknown status counts as active and a group owner as inactive; any other status is
        ' decided by IsActive with the caller's default.
        Select Case StartupGlobals.DTGlobalMetaData.UserMetaInforation.GetActiveStatus(ownerId)
            Case DTConstants.ActiveStatus.Active
                Return True
            Case DTConstants.ActiveStatus.Inactive
                Return False
            Case DTConstants.ActiveStatus.Unknown
                Return True
            Case DTConstants.ActiveStatus.Group
                Return False
            Case Else
                Return StartupGlobals.DTGlobalMetaData.UserMetaInforation.IsActive(ownerId, defaultErrorValue)
        End Select
    End Function
    Public Function GetUserNameFromObject(userIdObj As Object) As String
        Dim un As String = ""
        Try
            ' Rows of the global User table are filtered on its id column and the first match's
            ' name is returned. No match returns an empty string, and an exception, such as a
            ' missing table or column, returns Unknown User.
            Dim x() As DataRow = StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Select("id = '" & userIdObj & "'")
            If x.Length > 0 Then
                un = x(0).Item("name")
                Return un
            End If
        Catch ex As Exception
            un = "Unknown User"
        End Try
        Return un

    End Function
    Public Function CleanDoubleSpaces(spaceStr As String) As String
        Dim rtnStr As String
        ' Each pass replaces non-overlapping pairs, so a run of four spaces becomes two, then one;
        ' recursion stops on the first pass that leaves the length unchanged.
        rtnStr = spaceStr.Replace("  ", " ")
        If Not (rtnStr.Length = spaceStr.Length) Then
            rtnStr = CleanDoubleSpaces(rtnStr)
        Else
            Return rtnStr
        End If
        Return rtnStr
    End Function

End Module
