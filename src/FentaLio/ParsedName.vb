''' <summary>
''' Represents an individual personal or company name, takes name structure from upstream class "NameParse" and provides extra properties for name parts
''' </summary>
''' <remarks></remarks>
Public Class ParsedName
    Public OriginalName As String = String.Empty            'The original string passed into the object

    Public NameArray As ArrayList

    Public FirstName As String = String.Empty               'First name of the person or Company name element
    Public LastName As String = String.Empty                'Last name of the person or Company name element
    Public Prefix As String = String.Empty                  'For persons the Mr., Mrs. etc.
    Public Suffix As String = String.Empty                  'Sr,Jr,III etc...

    Public ReadOnly Property SimpleName() As String
        Get
            ' Trimming keeps an empty FirstName or LastName from leaving a stray space at either
            ' end.
            Return CleanDoubleSpaces(FirstName & " " & LastName).Trim
        End Get
    End Property

    Public ReadOnly Property FullName() As String
        Get
            Return CleanDoubleSpaces(Prefix & " " & FirstName & " " & LastName & " " & Suffix).Trim
        End Get
    End Property
    ''' <summary>
    ''' A null BaseName throws at the Split below.
    ''' </summary>
    Public Sub New(ByVal BaseName As String)
        OriginalName = BaseName
        NameArray = New ArrayList

        ' Splits on single spaces only: "A  B" yields "A", "", "B", and tabs stay inside a word.
        Dim strArr() As String = BaseName.Split(" ")
        'We'll probably have to add some form of bracketing and quote handling earlier in the process

        For Each s As String In strArr
            NameArray.Add(s)
        Next

    End Sub

End Class
