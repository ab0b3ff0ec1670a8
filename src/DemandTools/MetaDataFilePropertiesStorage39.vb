' Keeps a dictionary of FileProperties records from the metadata API, keyed by full name, next to
' a local zip whose unpackaged/package.xml lists member names. The constructor fills the
' dictionary. If the zip exists, it also loads package.xml into a DataSet, takes the object type
' from the first types row, and drops listed members that are absent from the dictionary, removing
' both rows and zip entries. It then flags each record by whether its file is in the zip with the
' same modified date. MetaObjectFullNamesToDownload narrows the set to given ids and returns the
' full names to fetch. MergeDownLoadedZipFile folds a downloaded zip back into the stored one,
' merging the member list and replacing file entries with the server's dates.
Imports System.IO
Imports Ionic.Zip
Public Class MetaDataFilePropertiesStorage39
    Inherits System.Collections.DictionaryBase
    ''' <summary>
    ''' A missing key returns Nothing, because the underlying Hashtable indexer does not throw.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal Key As String) As SingleFileProperties39
        Get
            Item = CType(Dictionary(Key), SingleFileProperties39)
        End Get
    End Property

    Public ReadOnly Property ItemFromFileName(fileName As String) As SingleFileProperties39
        Get
            ' fileNam format for all vfPages and VFComponnets is:  unpackaged/pages/createAccountCreationFase.page
            Dim dictKey As String = fileName.Substring(("unpackaged/" & ObjectType & "s/").Length)
            dictKey = dictKey.Substring(0, dictKey.Length - ObjectType.Length - 1)

            Return CType(Dictionary(dictKey), SingleFileProperties39)
        End Get
    End Property


    ''' <summary>
    ''' Set only in the constructor, from package.xml, and only when the zip exists; every member
    ''' path is built as unpackaged/&lt;type&gt;s/&lt;member&gt;.&lt;type&gt;.
    ''' </summary>
    Public ObjectType As String
    Private MetazipFile As String
    ''' <summary>
    ''' In-memory copy of the stored zip's package.xml; its members table is rewritten into the zip
    ''' on each merge.
    ''' </summary>
    Private metaDataListing As New DataSet

    Public Sub MergeDownLoadedZipFile(ByVal newMetaDataFile As String)
        Dim localdata As New System.Data.DataSet
        Dim newDataStream As Stream

        Dim newPackageXmlEntry As ZipEntry

        Dim newMetaDataEntries() As ZipEntry = Nothing
        Dim metaFileCount As Integer = 0
        Dim singleFileProp As SingleFileProperties39
        Try
            Dim metaDataZipFile As ZipFile = ZipFile.Read(newMetaDataFile)
            Using metaDataZipFile

                newPackageXmlEntry = metaDataZipFile("unpackaged\package.xml")
                newDataStream = New System.IO.MemoryStream
                newPackageXmlEntry.Extract(newDataStream)
                newDataStream.Position = 0
                localdata.ReadXmlSchema(util.GetMetaPackageSchema)
                localdata.ReadXml(newDataStream)

                Dim drNewMeta As DataRow
                ' Only members whose file exists in the downloaded zip are collected for copying,
                ' but every member row is merged below whether or not its file was found.
                For Each drNewMeta In localdata.Tables("members").Rows
                    ' fileNam format for all vfPages and VFComponnets is:  unpackaged/pages/createAccountCreationFase.page
                    newPackageXmlEntry = metaDataZipFile.Item("unpackaged/" & ObjectType & "s/" & drNewMeta.Item("members_Column") & "." & ObjectType)
                    If Not IsNothing(newPackageXmlEntry) Then
                        ' Grows the array by one per hit; it stays Nothing when nothing is found,
                        ' which the check before the copy loop handles.
                        ReDim Preserve newMetaDataEntries(metaFileCount)
                        newMetaDataEntries(metaFileCount) = newPackageXmlEntry
                        metaFileCount += 1
                    End If
                Next

            ' Merging can leave a name listed twice when it was already in the stored listing, so
            ' RemoveDuplicateMembers runs before the listing is written back.
            metaDataListing.Tables("members").Merge(localdata.Tables("members"))
            RemoveDuplicateMembers(metaDataListing.Tables("members"), "members_Column")
            metaDataListing.AcceptChanges()
            newDataStream = New System.IO.MemoryStream
            metaDataListing.WriteXml(newDataStream)
            newDataStream.Position = 0


            Using zip2 As ZipFile = ZipFile.Read(Me.MetazipFile)
                ' The merged listing replaces package.xml before the individual files are swapped
                ' in.
                zip2.UpdateEntry("unpackaged\package.xml", newDataStream)

                If Not IsNothing(newMetaDataEntries) Then

                    For Each newEntry As ZipEntry In newMetaDataEntries
                        ' The member must be a dictionary key, since its FileProperties supply the
                        ' timestamps for the new entry.
                        singleFileProp = Me.ItemFromFileName(newEntry.FileName)

                        newDataStream = New System.IO.MemoryStream
                        newEntry.Extract(newDataStream)
                        newDataStream.Position = 0

                        ' The old entry is removed first because DotNetZip's AddEntry rejects a
                        ' name already present in the archive.
                        If zip2.ContainsEntry(newEntry.FileName) Then
                            zip2.RemoveEntry(newEntry.FileName)

                        End If
                        ' Created, accessed and modified times come from the server record;
                        ' MarkFileProperties later compares this modified time with
                        ' lastModifiedDate.
                        zip2.AddEntry(newEntry.FileName, newDataStream).SetEntryTimes(singleFileProp.MetaFileProperties.createdDate, singleFileProp.MetaFileProperties.lastModifiedDate, singleFileProp.MetaFileProperties.lastModifiedDate)
                    Next

                End If


                zip2.Save(Me.MetazipFile)
                zip2.Dispose()
            End Using
                metaDataZipFile.Dispose()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub RemoveDuplicateMembers(ByRef dTab As DataTable, ByVal colName As String)
        ' Starting comparison value; each kept row's name replaces it.
        Dim tempMemberName As String = "ZZZZZZZZZZZZZZZZZZZZZZZ"

        ' Select returns a sorted snapshot without empty values, so deleting while looping is
        ' allowed and equal names sit next to each other; for example, "A","A","B" keeps the first
        ' "A" and deletes the second.
        For Each dRow As DataRow In dTab.Select(colName & " <> ''", colName)
            If dRow.Item(colName).ToString.Equals(tempMemberName) Then
                dRow.Delete()
            Else
                tempMemberName = dRow.Item(colName).ToString
            End If
        Next
        dTab.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Keys come from mfp.fullName, so a repeated fullName makes Dictionary.Add throw; the listing,
    ''' type and flags are loaded only when inZipFile already exists.
    ''' </summary>
    Public Sub New(ByVal mfpArray() As SalesforceMetaData_39.FileProperties, ByVal inZipFile As String)
        Dim sfp As SingleFileProperties39
        For Each mfp As SalesforceMetaData_39.FileProperties In mfpArray
            sfp = New SingleFileProperties39

            sfp.FullName = mfp.fullName
            sfp.MetaFileProperties = mfp

            Dictionary.Add(mfp.fullName, sfp)
        Next
        MetazipFile = inZipFile

        'Pulling down listing
        If File.Exists(MetazipFile) Then
            Using zip1 As ZipFile = ZipFile.Read(MetazipFile)
                Dim newEntry As ZipEntry = zip1("unpackaged\package.xml")
                Dim newDataStream As System.IO.Stream = New System.IO.MemoryStream

                newEntry.Extract(newDataStream)
                newDataStream.Position = 0

                metaDataListing.ReadXmlSchema(util.GetMetaPackageSchema)
                metaDataListing.ReadXml(newDataStream)
                metaDataListing.AcceptChanges()
                zip1.Dispose()
            End Using

            ' Reads the first types row only, so the whole zip is treated as holding one metadata
            ' type; this must happen before RemoveDeletedMetaObjects, which builds paths from
            ' ObjectType.
            ObjectType = CStr(metaDataListing.Tables("types").Rows(0).Item("name"))
            RemoveDeletedMetaObjects()
            MarkFileProperties()
        End If
    End Sub


    ''' <summary>
    ''' Has a side effect: when idsToLimit is given, entries whose id is not a key are removed from
    ''' the dictionary for good; returns the remaining FullNames, or Nothing if none remain.
    ''' </summary>
    Public ReadOnly Property MetaObjectFullNamesToDownload(ByVal idsToLimit As Hashtable) As String()
        Get
            Dim rStrings() As String = Nothing
            Dim indexCount As Integer = 0

            Dim sfp As SingleFileProperties39

            If Not IsNothing(idsToLimit) Then
                ' Keys are copied to an array first, because removing from the dictionary while
                ' enumerating its own keys would throw.
                Dim keysArray(Dictionary.Keys.Count - 1) As String
                Dictionary.Keys.CopyTo(keysArray, 0)
                For Each currkey As String In keysArray
                    sfp = CType(Dictionary.Item(currkey), SingleFileProperties39)
                    If Not idsToLimit.ContainsKey(sfp.MetaFileProperties.id) Then
                        Dictionary.Remove(currkey)
                    End If
                Next
            End If

            For Each singlevfp As SingleFileProperties39 In Dictionary.Values
                If IsNothing(idsToLimit) OrElse idsToLimit.ContainsKey(singlevfp.MetaFileProperties.id) Then
                    ReDim Preserve rStrings(indexCount)
                    rStrings(indexCount) = singlevfp.FullName
                    indexCount += 1
                End If
            Next
            Return rStrings
        End Get
    End Property

    ''' <summary>
    ''' FoundInZip is set on each record, but SameDateAsZip is only ever set to True here, so a
    ''' record keeps any earlier True value.
    ''' </summary>
    Private Sub MarkFileProperties()
        Dim metaDataFullName As String = String.Empty
        Dim zipEntry As ZipEntry
        Using zip1 As ZipFile = ZipFile.Read(MetazipFile)
            For Each singlevfp As SingleFileProperties39 In Dictionary.Values
                metaDataFullName = "unpackaged/" & singlevfp.MetaFileProperties.fileName
                zipEntry = zip1(metaDataFullName)
                If IsNothing(zipEntry) Then
                    singlevfp.FoundInZip = False
                Else
                    singlevfp.FoundInZip = True
                    ' Requires exact equality with the server's lastModifiedDate; because the
                    ' merge writes that same date, a merged file matches on the next load.
                    If zipEntry.ModifiedTime.Equals(singlevfp.MetaFileProperties.lastModifiedDate) Then
                        singlevfp.SameDateAsZip = True
                    End If
                End If
            Next
            zip1.Save(Me.MetazipFile)
            zip1.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' Members listed in package.xml but missing from the dictionary are treated as deleted, and
    ''' both their rows and their files are removed.
    ''' </summary>
    Private Sub RemoveDeletedMetaObjects()
        Dim removedFileNames() As String = Nothing
        Dim removedFileCount As Integer = 0

        If Not IsNothing(metaDataListing.Tables("members")) Then
            For Each drList As DataRow In metaDataListing.Tables("members").Rows
                If Not Me.Dictionary.Contains(drList.Item("members_Column")) Then
                    ReDim Preserve removedFileNames(removedFileCount)

                    removedFileNames(removedFileCount) = "unpackaged/" & ObjectType & "s/" & drList.Item("members_Column") & "." & ObjectType
                    removedFileCount += 1
                    ' Delete only marks an unchanged row, so the Rows enumeration carries on;
                    ' AcceptChanges then drops the marked rows.
                    drList.Delete()
                End If
            Next
            metaDataListing.AcceptChanges()
            If removedFileCount > 0 Then
                Using zip1 As ZipFile = ZipFile.Read(MetazipFile)
                    For Each fName As String In removedFileNames
                        If zip1.ContainsEntry(fName) Then
                            zip1.RemoveEntry(fName)
                        End If
                    Next
                    ' Save with no path writes back to the file the archive was read from.
                    zip1.Save()
                    zip1.Dispose()
                End Using
            End If
        End If
    End Sub

End Class
