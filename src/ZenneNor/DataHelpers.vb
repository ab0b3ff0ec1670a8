' Shared helpers for string-array membership tests, DataSet and DataTable existence checks,
' turning database values into strings, and finding repeated strings. Most functions wrap their
' work in Try and turn any exception, such as a Nothing array or element, into False or an empty
' string instead of throwing. FindDuplicateStringsInArray has no such guard, so its exceptions
' reach the caller.
Option Explicit On
Option Strict On
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Collections 
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Module DataHelpers
    ''' <summary>
    ''' Compares upper-cased copies and returns True on the first match. A Nothing array or element
    ''' raises an exception that is caught, so the result is False.
    ''' </summary>
    Function ContainsIgnoreCase(ByVal checkStr As String, ByVal checkStrArray As String()) As Boolean
        Try
            Dim chk As String
            For Each chk In checkStrArray
                If chk.ToUpper.Equals(checkStr.ToUpper) Then
                    ContainsIgnoreCase = True
                    Exit Function
                End If
            Next
            ContainsIgnoreCase = False
        Catch ex As Exception
            ContainsIgnoreCase = False
        End Try
    End Function

    Function TableExists(ByRef inDs As DataSet, ByVal tabName As String) As Boolean
        ' Check for existence of Datatable in Dataset
        TableExists = inDs.Tables.Contains(tabName)
    End Function

    Function ColumnExists(ByRef inTab As DataTable, ByVal colName As String) As Boolean
        ' Check for existence of Datacolumn in Datatable
        ColumnExists = inTab.Columns.Contains(colName)
    End Function

    ''' <summary>
    ''' Uses the same upper-case comparison and error handling as ContainsIgnoreCase, so the two
    ''' give the same result for the same input.
    ''' </summary>
    Function inStringArray(ByVal checkStr As String, ByVal checkStrArray As String()) As Boolean
        Try
            Dim chk As String
            For Each chk In checkStrArray
                If chk.ToUpper.Equals(checkStr.ToUpper) Then
                    inStringArray = True
                    Exit Function
                End If
            Next
            inStringArray = False
        Catch ex As Exception
            inStringArray = False
        End Try
    End Function

    Function colExists(ByRef searchTable As DataTable, ByVal colName As String) As Boolean
        ' Check for existence of Datacolumn in Datatable
        colExists = searchTable.Columns.Contains(colName)
    End Function

    ''' <summary>
    ''' Nothing makes GetType throw, which the Catch turns into an empty string, the same result as
    ''' DBNull. DateTime values use the fixed custom pattern; every other type falls back to its own
    ''' ToString, which can follow the current culture.
    ''' </summary>
    Function DbVarAsString(ByVal checkObj As Object) As String
        Try
            Dim objType As Type
            objType = checkObj.GetType
            If IsDBNull(checkObj) Then
                DbVarAsString = ""
            ElseIf objType.ToString = "System.DateTime" Then
                DbVarAsString = CDate(checkObj).ToString("yyyy-MM-ddTHH:mm:ss")
            Else
                DbVarAsString = checkObj.ToString
            End If
        Catch ex As Exception
            DbVarAsString = ""
        End Try

    End Function


    ''' <summary>
    ''' Case-insensitive by default, comparing upper-cased copies; pass CaseSensitive True for an
    ''' exact Equals match.
    ''' </summary>
    Function inListArray(ByVal baseStr As String, ByVal listStr() As String, Optional ByVal CaseSensitive As Boolean = False) As Boolean
        Try
            Dim lstStr As String

            For Each lstStr In listStr
                If CaseSensitive = True Then
                    If baseStr.Equals(lstStr) Then
                        inListArray = True
                        Exit Function
                    End If
                Else
                    If baseStr.ToUpper.Equals(lstStr.ToUpper) = True Then
                        inListArray = True
                        Exit Function
                    End If
                End If
            Next
            inListArray = False
        Catch ex As Exception
            inListArray = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True if any element of baseStrArr matches any element of listStr. For example,
    ''' {"a","B"} against {"b"} without case sensitivity matches on "B" and returns True.
    ''' </summary>
    Function inListArray(ByVal baseStrArr() As String, ByVal listStr() As String, Optional ByVal CaseSensitive As Boolean = False) As Boolean
        Try
            Dim lstStr As String

            For Each lstStr In listStr
                For Each baseStr As String In baseStrArr
                    If CaseSensitive = True Then
                        If baseStr.Equals(lstStr) = True Then
                            inListArray = True
                            Exit Function
                        End If
                    Else
                        If baseStr.ToUpper.Equals(lstStr.ToUpper) = True Then
                            inListArray = True
                            Exit Function
                        End If
                    End If
                Next
            Next
            inListArray = False
        Catch ex As Exception
            inListArray = False
        End Try
    End Function

    ''' <summary>
    ''' The Hashtable records each first occurrence, and every later repeat is appended to the
    ''' result. A value seen three times therefore appears twice. When not case-sensitive, keys are
    ''' lower-cased but the result keeps each repeat's own casing: {"A","a","b","A"} gives
    ''' {"a","A"}. With no repeats the result stays Nothing.
    ''' </summary>
    Function FindDuplicateStringsInArray(ByVal inArr() As String, Optional ByVal caseSensitive As Boolean = False) As String()
        Dim result() As String = Nothing
        Dim resultCount As Integer = 0
        Dim hash As New Hashtable

        For Each checkStr As String In inArr
            If caseSensitive = True Then
                ' Check for duplicate, if already in table add to result array
                If hash.Contains(checkStr) Then
                    ' The array is resized by one slot per duplicate, keeping the earlier entries.
                    ReDim Preserve result(resultCount)
                    result(resultCount) = checkStr
                    resultCount += 1
                Else
                    ' If value has not yet been added do so
                    hash.Add(checkStr, checkStr)
                End If

            Else
                ' Case insentive version of check
                If hash.Contains(checkStr.ToLower) Then
                    ReDim Preserve result(resultCount)
                    result(resultCount) = checkStr
                    resultCount += 1
                Else
                    hash.Add(checkStr.ToLower, checkStr.ToLower)
                End If
            End If
        Next
        ' Return all duplicate values from function
        Return result
    End Function


End Module
