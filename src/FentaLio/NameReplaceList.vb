Imports System.IO
Imports System.Data.OleDb
<Serializable()> Public Class NameReplaceList
    Inherits DictionaryBase

    Private m_LoadDirectory As String
    Private m_CaseSensitive As Boolean = False

    Public Sub New(ByVal loadDirectory As String, ByVal CaseSensitiveIn As Boolean)
        MyBase.New()
        ' Any failure here, such as a missing or unreadable file, is swallowed, leaving an empty
        ' list that returns every name unchanged.
        Try
            m_CaseSensitive = CaseSensitiveIn
            m_LoadDirectory = loadDirectory
            Dictionary.Clear()
            Load(loadDirectory & "namereplacelist.xml", "ReplaceVal")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Used only by CloneObject so that a copy is built without reading the file.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    'This Procedure Reloads the Dictionary 
    Public Sub ReLoad()
        Try
            ' Clearing first is required; otherwise reloaded keys would collide with the old ones
            ' and Add would throw.
            Dictionary.Clear()
            Load(m_LoadDirectory & "namereplacelist.xml", "ReplaceVal")
        Catch ex As Exception
        End Try
    End Sub

    'This Procedure displays the Form which manipulates the Namereplacelist.xml file
    Public Sub Edit(Optional vsm As Object = Nothing)
        ' Create an instance of the Replace list maintenance form
        Dim ReplaceForm As NameReplaceListEdit
        ReplaceForm = New NameReplaceListEdit
        If Not IsNothing(vsm) Then
            ReplaceForm.VisualStyleInfo = vsm
            ReplaceForm.officeFormAdornerDT.VisualStyle = vsm.FormAdornerVisualStyle
            ReplaceForm.officeFormAdornerDT.OfficeColorScheme = vsm.FormAdornerVisualStyleOfficeColorScheme
        End If

        ReplaceForm.replaceXMLfile = m_LoadDirectory & "namereplacelist.xml"
        ReplaceForm.ShowDialog()
        ReplaceForm.Dispose()
        ' Reload so that changes saved in the dialog take effect at once.
        ReLoad()
    End Sub

    ReadOnly Property CaseSensitive As Boolean
        Get
            Return m_CaseSensitive
        End Get
    End Property


    'This procedure allows for adding an entry in the dictionary
    Public Sub Add(ByVal Key As String, ByVal Item As NickName)
        Dictionary.Add(Key, Item)
    End Sub

    'This procedure allows for the removal of a particular entry in the dictionary
    Public Sub Remove(ByVal Key As String)
        Dictionary.Remove(Key)
    End Sub

    'This procedure allows for the access of a specific entry in the dictionary
    Default ReadOnly Property Item(ByVal Key As String) As NickName
        Get
            Return CType(Dictionary(Key), NickName)
        End Get
    End Property

    'The Following Procedure reads the name replace xml file
    Sub Load(ByVal FileName As String, Optional ByVal TableName As String = "ReplaceVal", Optional ByVal ReplaceDir As String = "")

        Dim ds As New DataSet()
        Dim nameEntry As NickName
        'Collect the data
        If ReplaceDir.Length > 0 Then
            ' This only changes the directory for later reloads; this read still uses FileName.
            m_LoadDirectory = ReplaceDir
        End If
        ' This is outside the Try, so a missing file throws to the caller.
        ds.ReadXml(FileName)
        'Place the Data in a Dictionary
        Try
            If m_CaseSensitive Then
                For Each Dr As DataRow In ds.Tables(TableName).Rows
                    ' Add to dictionary
                    nameEntry = New NickName(Utility_Functions.DbvarAsString(Dr("Original")).Trim, Utility_Functions.DbvarAsString(Dr("Update")).Trim)
                    ' A duplicate Original makes Add throw; the message box shows it and later
                    ' rows are not loaded.
                    Add(nameEntry.Original, nameEntry)
                Next
            Else
                For Each Dr As DataRow In ds.Tables(TableName).Rows
                    ' Add to dictionary
                    nameEntry = New NickName(Utility_Functions.DbvarAsString(Dr("Original")).Trim.ToLower, Utility_Functions.DbvarAsString(Dr("Update")).Trim.ToLower)
                    Add(nameEntry.Original, nameEntry)
                Next

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    'This function returns the replacement for a given name, or the name itself if none is found
    Public ReadOnly Property GetName(ByVal key As String) As String
        Get
            Dim name As NickName
            If m_CaseSensitive Then
                ' A missing key gives Nothing rather than an error, so the name comes back
                ' unchanged.
                name = Me(key)
            Else
                name = Me(key.ToLower)
            End If

            ' Check if value was found
            If IsNothing(name) Then
                Return key
            Else
                Return name.Update
            End If
        End Get
    End Property

    Public Function CloneObject() As NameReplaceList
        Dim CopyList As New NameReplaceList()
        CopyList.m_LoadDirectory = m_LoadDirectory
        CopyList.m_CaseSensitive = m_CaseSensitive

        For Each Entry As DictionaryEntry In Dictionary
            Dim Name As NickName = CType(Entry.Value, NickName)
            If IsNothing(Name) Then
                CopyList.Dictionary.Add(Entry.Key, Nothing)
            Else
                ' Each entry gets a new NickName, so changing the copy leaves this list alone.
                CopyList.Dictionary.Add(Entry.Key, New NickName(Name.Original, Name.Update))
            End If
        Next
        Return CopyList
    End Function

End Class

<Serializable()> Public Class NickName
    Public Original As String
    Public Update As String
    Public Sub New(ByVal OriginalStr As String, ByVal UpdateStr As String)
        Original = OriginalStr
        Update = UpdateStr
    End Sub
End Class
