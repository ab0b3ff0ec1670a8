''' <summary>
''' Growable list of user reassignment records, each pairing an object type and a record id with an
''' inactive user id. The array can be longer than m_urListCount, so every reader loops only over
''' the first m_urListCount entries. Records arrive through AddUR, urAppend or the urList setter.
''' The filter properties build new lists or arrays from the matches, and UserIds and ObjectTypes
''' collect values in first-seen order.
''' </summary>
Public Class UserReassignList
    ''' <summary>
    ''' Nothing until the first add. Each AddUR call grows it by one slot with ReDim Preserve, and
    ''' urAppend grows it by the whole appended length.
    ''' </summary>
    Private m_urList() As UserReassign    '// array of User Reassign Recs
    Private m_urListCount As Integer = 0  '// how many records are in the list

    Public ReadOnly Property urListCount() As Integer
        Get
            Return (m_urListCount)
        End Get
    End Property

    ''' <summary>
    ''' Setting the array sets urListCount to its length, and every loop reads only the first
    ''' urListCount entries.
    ''' </summary>
    Public Property urList() As UserReassign()
        Get
            Return (m_urList)
        End Get
        Set(ByVal value As UserReassign())
            m_urList = value
            m_urListCount = If(value Is Nothing, 0, value.Length)
        End Set
    End Property

    ''' <summary>
    ''' Stores the given record objects themselves rather than copies, unlike AddUR. With 3 records
    ''' held and 2 appended, the array is resized to upper bound 4, slots 3 and 4 are filled, and
    ''' the count becomes 5. A Nothing argument is ignored.
    ''' </summary>
    Public Sub urAppend(ByVal urAppend As UserReassign())
        If IsNothing(urAppend) Then
            Exit Sub
        End If

        '// lets up the ubound by size of the list to append
        ReDim Preserve m_urList(m_urListCount + urAppend.Length - 1)

        '// copy urAppend to m_urList
        Dim ur As UserReassign


        For n As Integer = 0 To urAppend.Length - 1
            ur = New UserReassign
            ur = urAppend(n)

            m_urList(m_urListCount + n) = ur

        Next
        m_urListCount = m_urListCount + urAppend.Length

    End Sub

    ''' <summary>
    ''' Default property: list("Account") returns a new list of copies whose ObjectType matches
    ''' exactly, case included. With no matches it returns an empty list with count 0, not Nothing.
    ''' </summary>
    Default Public ReadOnly Property byObjectType(ByVal objectType As String) As UserReassignList

        Get
            '// create a list
            '// loop through
            Dim url As New UserReassignList
            For n As Integer = 0 To (m_urListCount - 1)
                If m_urList(n).ObjectType.Equals(objectType) Then
                    url.AddUR(m_urList(n))
                End If
            Next

            Return url
        End Get
    End Property

    ''' <summary>
    ''' Matches InactiveUserId exactly and returns copies in a new list, the same way the default
    ''' property does.
    ''' </summary>
    Public ReadOnly Property byUserID(ByVal userID As String) As UserReassignList
        Get
            Dim url As New UserReassignList
            For n As Integer = 0 To m_urListCount - 1
                If m_urList(n).InactiveUserId.Equals(userID) Then
                    url.AddUR(m_urList(n))
                End If
            Next

            Return url
        End Get
    End Property

    Public ReadOnly Property UserIds As String()
        Get
            ' Stays Nothing when no record is added, so an empty list returns Nothing rather than
            ' an empty array.
            Dim ss() As String = Nothing
            Dim ssCount As Integer = 0

            '// loop through
            For n As Integer = 0 To (m_urListCount - 1)
                ' An id is added only if util.InListArray does not report it already in ss. New
                ' ids go at the end, keeping first-seen order.
                If Not util.InListArray(m_urList(n).InactiveUserId, ss, False) Then

                    ReDim Preserve ss(ssCount)
                    ss(ssCount) = m_urList(n).InactiveUserId
                    ssCount += 1

                End If
            Next

            Return ss
        End Get
    End Property

    Public ReadOnly Property ObjectTypes As String()
        Get
            Dim ss() As String = Nothing
            Dim ssCount As Integer = 0


            '// loop through
            For n As Integer = 0 To (m_urListCount - 1)
                If Not util.InListArray(m_urList(n).ObjectType, ss, False) Then

                    ReDim Preserve ss(ssCount)
                    ss(ssCount) = m_urList(n).ObjectType
                    ssCount += 1

                End If
            Next

            Return ss
        End Get
    End Property

    ''' <summary>
    ''' Unlike byObjectType, matching ignores case because both sides are lowered. The array holds
    ''' the stored records themselves, and it is Nothing when nothing matches.
    ''' </summary>
    Public ReadOnly Property IdsByObject(ByVal obj As String) As UserReassign()
        Get
            Dim urArray() As UserReassign = Nothing
            Dim ur As UserReassign
            Dim urCount As Integer = 0

            '// loop through
            For n As Integer = 0 To (m_urListCount - 1)
                If m_urList(n).ObjectType.ToLower.Equals(obj.ToLower) Then
                    ur = New UserReassign
                    ur = m_urList(n)
                    ReDim Preserve urArray(urCount)
                    urArray(urCount) = ur
                    urCount += 1

                End If
            Next

            Return urArray
        End Get
    End Property

    Public Sub AddUR(ByVal SalesForceObjectType As String, ByVal SalesForceID As String, ByVal InactiveUserID As String)
        Dim ur As New UserReassign

        ur.ObjectType = SalesForceObjectType
        ur.sfID = SalesForceID
        ur.InactiveUserId = InactiveUserID

        ReDim Preserve m_urList(m_urListCount)
        m_urList(m_urListCount) = ur
        m_urListCount += 1

    End Sub

    ''' <summary>
    ''' Builds a new record from the three fields, so later changes to URtoAdd's fields do not reach
    ''' the list.
    ''' </summary>
    Public Sub AddUR(ByVal URtoAdd As UserReassign)
        Dim ur As New UserReassign

        ur.ObjectType = URtoAdd.ObjectType
        ur.sfID = URtoAdd.sfID
        ur.InactiveUserId = URtoAdd.InactiveUserId

        ReDim Preserve m_urList(m_urListCount)
        m_urList(m_urListCount) = ur
        m_urListCount += 1

    End Sub
End Class

Public Class UserReassign
    Public ObjectType As String
    Public sfID As String
    Public InactiveUserId As String


    Public Sub New()
        'Must have a parameterless constructor for serializing to disk
    End Sub
End Class
