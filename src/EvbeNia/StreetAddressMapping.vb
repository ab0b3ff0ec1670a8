''' <summary>
''' Holds the working state for breaking a tokenized street address into parts and turns the
''' resulting fields into formatted address text. Each fidx_ field holds the AddressArray position a
''' part was taken from, with -1 meaning unset, and each *Length field holds how many tokens a
''' multi-token part spans. IndexUsed combines these positions, and the free-index properties build
''' on it to find tokens no part has claimed yet. StreetAddressResponse carries the text fields and
''' formats them, and OutputStreetAddress copies them into a separate instance. The dictionary
''' classes map keywords to canonical street names, suite types and directions, and their lookups
''' lower the key before searching.
''' </summary>
Public Class ParseStreetBuilder
    Inherits StreetAddressResponse
    Private m_inAddress As String
    Public Property inAddress As String
        Get
            Return m_inAddress
        End Get
        Set(value As String)
            m_inAddress = value
        End Set
    End Property
    Public AddressArray() As String
    Public fidx_Number As Integer = -1
    Public fidx_Name As Integer = -1
    Public fidx_NameLength As Integer = -1
    Public fidx_PostName As Integer = -1
    Public fidx_PostNameLength As Integer = -1
    Public fidx_Suffix As Integer = -1
    Public fidx_PreDirection As Integer = -1
    Public fidx_PostDirection As Integer = -1
    Public fidx_SuiteType As Integer = -1
    Public fidx_SuiteNumber As Integer = -1
    Public fidx_SuiteNumberLength As Integer = -1
    Public fidx_POBoxType As Integer = -1
    Public fidx_POBoxNumber As Integer = -1
    Public NumberAfterSuffix As Boolean = False

    ''' <summary>
    ''' Inserts an empty slot at idx and shifts every later token one place right, so the array
    ''' grows by one. For example, ["12","Main","St"] with idx 1 becomes ["12","","Main","St"]. idx
    ''' may range from 0 to AddressArray.Length, where the top value appends at the end. The fidx_
    ''' positions are left as they were.
    ''' </summary>
    Public Sub addIndexToStorageArray(ByVal idx As Integer)
        ' A VB array bound is an upper index, so TmpArray has one more element than AddressArray.
        Dim TmpArray(AddressArray.Length) As String
        For i = 0 To AddressArray.Length - 1
            If i < idx Then
                TmpArray(i) = AddressArray(i)
            ElseIf i >= idx Then
                TmpArray(i + 1) = AddressArray(i)
            End If
        Next
        TmpArray(idx) = String.Empty
        AddressArray = TmpArray
    End Sub

    ''' <summary>
    ''' Builds a new base-class object from the current field values, so later changes to this
    ''' builder do not show in the returned object.
    ''' </summary>
    Public ReadOnly Property OutputStreetAddress() As StreetAddressResponse
        Get
            Return New StreetAddressResponse With {
                .Name = Name,
                .PostName = PostName,
                .Number = Number,
                .POBoxNumber = POBoxNumber,
                .POBoxType = POBoxType,
                .PostDirection = PostDirection,
                .PreDirection = PreDirection,
                .Suffix = Suffix,
                .SuiteNumber = SuiteNumber,
                .SuiteType = SuiteType
            }
        End Get
    End Property

    ''' <summary>
    ''' Select Case returns at the first matching case. A Name range covers fidx_Name through
    ''' fidx_Name + fidx_NameLength - 1, so Name at 2 with length 2 claims indexes 2 and 3. When
    ''' both values are -1 the range runs from -1 to -3, which matches nothing.
    ''' </summary>
    Default Public ReadOnly Property IndexUsed(ByVal idx As Integer) As Boolean
        Get
            Select Case idx
                Case fidx_Number
                    Return True
                Case fidx_Name To fidx_Name + fidx_NameLength - 1
                    Return True
                Case fidx_POBoxNumber, fidx_POBoxType, fidx_PostDirection
                    Return True
                Case fidx_PostName To fidx_PostName + fidx_PostNameLength - 1
                    Return True
                Case fidx_PreDirection, fidx_Suffix, fidx_SuiteType
                    Return True
                Case fidx_SuiteNumber To fidx_SuiteNumber + fidx_SuiteNumberLength - 1
                    Return True
                ' Positions -1 and AddressArray.Length count as used, which gives the array walls
                ' on both sides. NextAvailableIndex and freeIndexLength rely on this to stop their
                ' walks.
                Case -1
                    Return True
                Case AddressArray.Length
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Counts StartIDX plus the free slots that follow it, stopping at the first used index.
    ''' StartIDX itself is not tested. With length 5, StartIDX 1, index 2 free and index 3 used, the
    ''' result is 2.
    ''' </summary>
    Public ReadOnly Property freeIndexLength(ByVal StartIDX As Integer) As Integer
        Get
            Dim currentIDX = 1
            For i = StartIDX + 1 To AddressArray.Length - 1
                If IndexUsed(i) Then
                    Return currentIDX
                End If
                currentIDX += 1
            Next
            Return currentIDX
        End Get
    End Property

    ''' <summary>
    ''' Returns the lowest unclaimed index. When every index is used it returns the last index
    ''' anyway, so the result alone does not show that nothing is free.
    ''' </summary>
    Public ReadOnly Property FirstAvailableIndex() As Integer
        Get
            For i = 0 To AddressArray.Length - 1
                If Not IndexUsed(i) Then
                    Return i
                End If
            Next
            Return AddressArray.Length - 1
        End Get
    End Property

    ''' <summary>
    ''' Gives one past the highest part position among those listed, taking the last token of Name.
    ''' With Number 0, Name 1 of length 2 and Suffix 3, the maximum is 3 and the result is 4. When
    ''' nothing is set, the -1 floor makes the result 0.
    ''' </summary>
    Public ReadOnly Property LastAvailableIndex() As Integer
        Get
            Return Math.Max(Math.Max(Math.Max(Math.Max(Math.Max(Math.Max(Math.Max(Math.Max(Math.Max(-1, fidx_Number), fidx_Name + fidx_NameLength - 1), fidx_Suffix), fidx_PreDirection), fidx_PostDirection), fidx_POBoxType), fidx_POBoxNumber), fidx_SuiteType), fidx_SuiteNumber) + 1
        End Get
    End Property

    ''' <summary>
    ''' Returns the last free index of the run reached by stepping Direction from startIDX. It
    ''' returns startIDX itself when the neighbour is used. The walls stop a forward walk at
    ''' AddressArray.Length - 1 and a backward walk at 0.
    ''' </summary>
    Public ReadOnly Property NextAvailableIndex(ByVal startIDX As Integer, Optional ByVal Direction As Integer = 1) As Integer
        Get
            ' The loop ends because IndexUsed reports -1 and AddressArray.Length as used, so a
            ' step of 1 or -1 always reaches a wall.
            While True
                If Not IndexUsed(startIDX + Direction) Then
                    startIDX = startIDX + Direction
                Else
                    Return startIDX
                End If
            End While
            Return startIDX
        End Get
    End Property

    ''' <summary>
    ''' Unset PO box positions are -1, so an inputIndex of -1 is reported as part of the PO box
    ''' whenever either PO box field is still unset.
    ''' </summary>
    Public ReadOnly Property NotPartOfPOBox(ByVal inputIndex As Integer) As Boolean
        Get
            Return Not (inputIndex = fidx_POBoxNumber Or inputIndex = fidx_POBoxType)
        End Get
    End Property

    ''' <summary>
    ''' Returns the builder to its field defaults. AddressArray becomes Nothing, so it must be
    ''' assigned again before any property that reads AddressArray.Length is used.
    ''' </summary>
    Public Sub Clear()
        ClearResponse()
        m_inAddress = String.Empty
        AddressArray = Nothing
        fidx_Number = -1
        fidx_Name = -1
        fidx_NameLength = -1
        fidx_PostName = -1
        fidx_PostNameLength = -1
        fidx_Suffix = -1
        fidx_PreDirection = -1
        fidx_PostDirection = -1
        fidx_SuiteType = -1
        fidx_SuiteNumber = -1
        fidx_SuiteNumberLength = -1
        fidx_POBoxType = -1
        fidx_POBoxNumber = -1
        NumberAfterSuffix = False
    End Sub
End Class

Public Class StreetAddressResponse
    Public Number As String = String.Empty
    Public Name As String = String.Empty
    Public PostName As String = String.Empty
    Public Suffix As String = String.Empty
    Public PreDirection As String = String.Empty
    Public PostDirection As String = String.Empty

    Public [SuiteType] As String = String.Empty
    Public SuiteNumber As String = String.Empty

    Public POBoxType As String = String.Empty
    Public POBoxNumber As String = String.Empty

    ''' <summary>
    ''' Accepts either a PO box with both its type and number, or a street with a number, a suffix
    ''' and either Name or PostName.
    ''' </summary>
    Public Function validAddress() As Boolean
        If POBoxNumber.Length > 0 And POBoxType.Length > 0 Then
            Return True
        ElseIf (Name.Length > 0 Or PostName.Length > 0) And Number.Length > 0 And Suffix.Length > 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Prefers Name over PostName over the PO box and drops the suffix, directions and suite.
    ''' Number "12" with Name "Main" gives "12 Main".
    ''' </summary>
    Public ReadOnly Property RelaxedAddress() As String
        Get
            If Name.Length > 0 Then
                Return Number & " " & Name
            ElseIf PostName.Length > 0 Then
                Return Number & " " & PostName
            ElseIf POBoxType.Length > 0 And POBoxNumber.Length > 0 Then
                Return POBoxType & " " & POBoxNumber
            End If
            Return String.Empty
        End Get
    End Property
    Public ReadOnly Property Address() As String
        Get
            Dim newbuilder As String = String.Empty
            ' The PO box goes on its own line, ahead of the street line.
            If POBoxNumber.Length > 0 Then newbuilder = POBoxType & " " & POBoxNumber & vbLf
            ' Empty parts leave runs of spaces here. CleanDoubleSpaces collapses them and Trim
            ' strips the edges, so Number "12", Name "Main" and Suffix "St" with the rest empty
            ' give "12 Main St".
            newbuilder = newbuilder & Number & " " & PreDirection & " " & Name & " " & Suffix & " " & PostName & " " & PostDirection & " " & [SuiteType] & " " & SuiteNumber
            Return CleanDoubleSpaces(newbuilder).Trim
        End Get
    End Property

    ReadOnly Property TwoLineAddressSuiteFirst() As String
        Get
            Dim newbuilder As String = String.Empty
            If POBoxNumber.Length > 0 Then newbuilder = POBoxType & " " & POBoxNumber & " "
            ' The suite goes on the first line, and the PO box shares the second line with the
            ' street. The result is not trimmed, so a space can remain at either end of a line.
            newbuilder = [SuiteType] & " " & SuiteNumber & vbNewLine & newbuilder & Number & " " & PreDirection & " " & Name & " " & Suffix & " " & PostName & " " & PostDirection
            Return CleanDoubleSpaces(newbuilder)
        End Get
    End Property

    ReadOnly Property TwoLineAddressSuiteLast() As String
        Get
            Dim newbuilder As String = String.Empty
            If POBoxNumber.Length > 0 Then newbuilder = POBoxType & " " & POBoxNumber & " "
            ' Mirrors TwoLineAddressSuiteFirst but puts the suite on the second line, also without
            ' trimming.
            newbuilder = newbuilder & Number & " " & PreDirection & " " & Name & " " & Suffix & " " & PostName & " " & PostDirection & vbNewLine & [SuiteType] & " " & SuiteNumber
            Return CleanDoubleSpaces(newbuilder)
        End Get
    End Property
    ''' <summary>
    ''' Each pass turns pairs of spaces into single spaces, and the function calls itself again
    ''' until a pass changes nothing. Four spaces become two on the first pass and one on the
    ''' second.
    ''' </summary>
    Private Function CleanDoubleSpaces(ByVal spaceStr As String) As String
        Dim OutString = spaceStr.Replace("  ", " ")
        If OutString.Length <> spaceStr.Length Then
            OutString = CleanDoubleSpaces(OutString)
        Else
            Return OutString
        End If
        Return OutString
    End Function

    Public Sub ClearResponse()
        Number = String.Empty
        Name = String.Empty
        PostName = String.Empty
        Suffix = String.Empty
        PreDirection = String.Empty
        PostDirection = String.Empty

        [SuiteType] = String.Empty
        SuiteNumber = String.Empty

        POBoxType = String.Empty
        POBoxNumber = String.Empty
    End Sub
End Class

Public Class WellKnownStreetName
    Public key As String
    Public Name As String
    Public Suffix As String
End Class

''' <summary>
''' Stores entries under Dictionary (from DictionaryBase), which throws on a duplicate key. Both add
''' overloads keep the key exactly as given, while the lookups lower it, so only keys added in
''' lowercase can be found.
''' </summary>
Public Class WellKnownStreetNameDictionary
    Inherits DictionaryBase
    Public Sub add(ByVal Key As String, ByVal wkStreet As WellKnownStreetName)
        Dictionary.Add(Key, wkStreet)
    End Sub
    Public Sub add(ByVal Key As String, ByVal StreetName As String, ByVal Suffix As String)
        Dim tmpDir = New WellKnownStreetName
        tmpDir.key = Key
        tmpDir.Name = StreetName
        tmpDir.Suffix = Suffix
        Dictionary.Add(Key, tmpDir)
    End Sub
    ''' <summary>
    ''' As the default property, dict("Main") returns True because the key is lowered to "main"
    ''' before the search.
    ''' </summary>
    Default Public ReadOnly Property ContainsKey(ByVal Key As String) As Boolean
        Get
            Return Dictionary.Contains(Key.ToLower)
        End Get
    End Property
    ''' <summary>
    ''' A missing key returns Nothing rather than throwing, because the store is a Hashtable.
    ''' </summary>
    Public ReadOnly Property item(ByVal Key As String) As WellKnownStreetName
        Get
            Return Dictionary.Item(Key.ToLower)
        End Get
    End Property

    Public Sub New()
        Clear()
        add("broadway", "Broadway", "Ave")
        add("main", "Main", "St")
    End Sub
End Class

Public Class SuiteType
    Public Key As String
    Public SuiteType As String
    Public PreAndPost As Boolean = False
End Class

Public Class SuiteTypeDictionary
    Inherits DictionaryBase
    Public Sub add(ByVal Key As String, ByVal SuiteTypeName As SuiteType)
        Dictionary.Add(Key, SuiteTypeName)
    End Sub
    ''' <summary>
    ''' Lowers the key before storing it, so the uppercase constructor keys are stored as "apt",
    ''' "suite" and so on. The overload that takes a SuiteType object stores its key unchanged.
    ''' </summary>
    Public Sub add(ByVal Key As String, ByVal SuiteTypeName As String, Optional PreAndPost As Boolean = False)
        Dim tmpDir = New SuiteType
        tmpDir.Key = Key.ToLower
        tmpDir.PreAndPost = PreAndPost
        tmpDir.SuiteType = SuiteTypeName
        Dictionary.Add(tmpDir.Key, tmpDir)
    End Sub
    Default Public ReadOnly Property ContainsKey(ByVal Key As String) As Boolean
        Get
            Return Dictionary.Contains(Key.ToLower)
        End Get
    End Property

    ''' <summary>
    ''' For a missing key the cast yields Nothing, reading .SuiteType then throws, and the Catch
    ''' turns that into a return of Nothing.
    ''' </summary>
    ReadOnly Property SuiteType(ByVal Key As String) As String
        Get
            Try
                Return CType(Dictionary.Item(Key.ToLower), SuiteType).SuiteType
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Uses Key exactly as given, without lowering, so it only finds keys whose case matches the
    ''' stored lowercase form.
    ''' </summary>
    Public ReadOnly Property Item(ByVal Key As String) As SuiteType
        Get
            Return Dictionary.Item(Key)
        End Get
    End Property

    ''' <summary>
    ''' Maps both the long and short spellings to one canonical abbreviation. PreAndPost is set only
    ''' for the floor and department entries.
    ''' </summary>
    Public Sub New()
        Clear()
        add("APT", "APT", False)
        add("APARTMENT", "APT", False)
        add("BLDG", "BLDG", False)
        add("BUILDING", "BLDG", False)
        add("FL", "FL", True)
        add("FLR", "FL", True)
        add("FLOOR", "FL", True)
        add("STE", "STE", False)
        add("SUITE", "STE", False)
        add("UNIT", "UNIT", False)
        add("RM", "RM", False)
        add("ROOM", "RM", False)
        add("DEPT", "DEPT", True)
        add("DEPARTMENT", "DEPT", True)
        add("BOX", "BOX", False)
        add("#", "#", False)
    End Sub
End Class

Public Class DirectionKey
    Public Key As String
    Public Direction As String
End Class

Public Class DirectionDictionary
    Inherits DictionaryBase
    Public Sub add(ByVal Key As String, ByVal Dir As DirectionKey)
        Dictionary.Add(Key, Dir)
    End Sub
    Public Sub add(ByVal Key As String, ByVal Dir As String)
        Dim tmpDir = New DirectionKey
        tmpDir.Key = Key.ToLower
        tmpDir.Direction = Dir
        Dictionary.Add(tmpDir.Key, tmpDir)
    End Sub
    Default Public ReadOnly Property ContainsKey(ByVal Key As String) As Boolean
        Get
            Return Dictionary.Contains(Key.ToLower)
        End Get
    End Property
    ''' <summary>
    ''' No type is declared, so this returns Object: the canonical direction, or Nothing when the
    ''' key is missing.
    ''' </summary>
    ReadOnly Property Direction(ByVal Key As String)
        Get
            Try
                Return CType(Dictionary.Item(Key.ToLower), DirectionKey).Direction
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Keys are lowered when added, so "No" and "So" are found as "no" and "so", and mixed-case
    ''' forms such as "NorthWest" match any case at lookup.
    ''' </summary>
    Public Sub New()
        Clear()
        add("N", "N")
        add("No", "N")
        add("S", "S")
        add("So", "S")
        add("E", "E")
        add("W", "W")
        add("North", "N")
        add("South", "S")
        add("East", "E")
        add("West", "W")
        add("NE", "NE")
        add("SE", "SE")
        add("NW", "NW")
        add("SW", "SW")
        add("NorthWest", "NW")
        add("NorthEast", "NE")
        add("SouthWest", "SW")
        add("SouthEast", "SE")
    End Sub

End Class
