''' <summary>
''' Validates a DataTable of lead IDs, optionally paired with a column of contact or account IDs,
''' before the rows are used. Callers set dTable, LeadField and optionally MatchField, then call
''' CheckData. CheckData first checks that setup and then walks every row, testing each value's
''' trimmed length and prefix and collecting messages in errorArray. HasError, ErrorString and
''' CheckErrorArray expose those messages afterwards. ContactsUsed and AccountsUsed look in the
''' match column for values with a contact or account prefix. An empty MatchField or the placeholder
''' text starting with "select " counts as having no match column.
''' </summary>
Public Class CheckLoadIdFile
    Public dTable As DataTable = Nothing
    Public LeadField As String = String.Empty
    Public MatchField As String = String.Empty
    Public StopAtErrorCount As Integer = 10
    Private errorArray As New ArrayList()

    Public ReadOnly Property HasError() As Boolean
        Get
            Return errorArray.Count > 0
        End Get
    End Property
    Public ReadOnly Property ErrorString() As String
        Get
            ' Each message goes on its own line, in the order it was added, and an empty string
            ' comes back when there are no errors.
            Dim errString As New Text.StringBuilder
            For Each errRow As String In errorArray
                errString.AppendLine(errRow)
            Next
            Return errString.ToString
        End Get
    End Property
    Public ReadOnly Property CheckErrorArray() As ArrayList
        Get
            Return errorArray
        End Get
    End Property
    Public ReadOnly Property ContactsUsed() As Boolean
        Get
            If MatchField.Length = 0 OrElse MatchField.ToLower.StartsWith("select ") Then
                Return False
            Else
                ' The column name is bracketed inside the filter expression, and Like '003%'
                ' matches values that start with 003; a single matching row is enough to return
                ' True.
                Dim rows As DataRow() = dTable.Select("[" + MatchField + "] Like '003%'")
                Return (rows.Length > 0)
            End If
        End Get
    End Property
    Public ReadOnly Property AccountsUsed() As Boolean
        Get
            If MatchField.Length = 0 OrElse MatchField.ToLower.StartsWith("select ") Then
                Return False
            Else
                Dim rows As DataRow() = dTable.Select("[" + MatchField + "] Like '001%'")
                Return (rows.Length > 0)
            End If

        End Get
    End Property
    Public Function CheckData() As Boolean
        ' Row numbers in messages start at 1 for the first data row.
        Dim rowCount As Integer = 1
        Dim leadValues() As String = {"00q"}
        Dim matchIdValues() As String = {"001", "003"}

        ' check to be sure table is set
        ' check to be sure lead field is set and exists in table
        ' check to be sure matching field is set
        If IsNothing(dTable) Then
            errorArray.Add("Datatable not provided")
            Return False
        ElseIf LeadField.Length.Equals(0) Then
            errorArray.Add("Lead field not provided")
            Return False
        ElseIf Not sfUtility.colExists(dTable, LeadField) Then
            errorArray.Add("Field: " & LeadField & " does not exist in this table")
            Return False
        ElseIf MatchField.Length > 0 AndAlso Not MatchField.ToLower.Equals("select matching id field") _
                AndAlso Not sfUtility.colExists(dTable, MatchField) Then
            errorArray.Add("Field: " & MatchField & " does not exist in this table")
            Return False
        End If

        ' check to be sure the values are the correct length
        ' check that field values match criteria
        For Each r As DataRow In dTable.Rows
            ' The limit is checked before each row rather than after each error, so the count can
            ' go past it: with a limit of 10 and 9 errors, a row failing all four checks leaves 13
            ' before the next row returns False.
            If errorArray.Count >= StopAtErrorCount Then Return False
            If Not checkSize(r(LeadField).ToString) Then
                errorArray.Add("Row: " & rowCount.ToString & " Lead value is not the correct length")
            End If
            If MatchField.Length > 0 AndAlso Not MatchField.ToLower.Equals("select matching id field") _
                    AndAlso Not checkSize(r(MatchField).ToString) Then
                errorArray.Add("Row: " & rowCount.ToString & " Contact/Account value is not the correct length")
            End If
            ' The length and prefix checks run independently, so a single bad value can add two
            ' messages for the same row.
            If Not checkObjectType(r(LeadField).ToString, leadValues) Then
                errorArray.Add("Row: " & rowCount.ToString & " Lead field value is not a valid Lead id")
            End If
            If MatchField.Length > 0 AndAlso Not MatchField.ToLower.Equals("select matching id field") _
                AndAlso Not checkObjectType(r(MatchField).ToString, matchIdValues) Then
                errorArray.Add("Row: " & rowCount.ToString & " Contact/Account value is not a valid Contact or Account id")
            End If
            rowCount += 1
        Next
        Return errorArray.Count.Equals(0)
    End Function
    ''' <summary>
    ''' Matches a prefix without regard to case, so "00Q5" matches "00q"; an empty list always
    ''' returns False.
    ''' </summary>
    Private Function checkObjectType(ByVal fValue As String, ByVal checkArr() As String) As Boolean
        For Each val As String In checkArr
            If fValue.ToLower.StartsWith(val.ToLower) Then
                Return True
            End If
        Next
        Return False
    End Function
    Private Function checkSize(ByVal fValue As String)
        Try
            ' Length is measured after trimming, so padded values of 15 or 18 characters pass; an
            ' empty cell, which ToString turns into "", fails.
            If fValue.Trim.Length.Equals(15) Or fValue.Trim.Length.Equals(18) Then Return True
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
