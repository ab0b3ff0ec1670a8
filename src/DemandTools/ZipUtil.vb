Imports System.IO
Imports System.Xml.Linq
Imports Ionic.Zip

''' <summary>
''' Small ZIP helpers over DotNetZip: unpacking a template archive, reading one entry, and joining
''' metadata archives that were retrieved in batches.
''' </summary>
Public Class ZipUtil

    Public InputFile As String = ""
    Public OutputDirectory As String = ""

    ''' <summary>
    ''' Unpacks InputFile into OutputDirectory, overwriting files of the same name. A missing
    ''' archive leaves the directory as it is: there is no template to unpack.
    ''' </summary>
    Public Sub UnzipFile()
        If Not File.Exists(InputFile) Then Exit Sub
        Using zip As ZipFile = ZipFile.Read(InputFile)
            zip.ExtractAll(OutputDirectory, ExtractExistingFileAction.OverwriteSilently)
        End Using
    End Sub

    ''' <summary>
    ''' Returns the content of one entry as a stream at position 0, or Nothing when the archive
    ''' holds no such entry.
    ''' </summary>
    Public Function GetZipFile(ByVal zipFileName As String, ByVal entryName As String) As Stream
        Using zip As ZipFile = ZipFile.Read(zipFileName)
            Dim entry As ZipEntry = zip(entryName)
            If entry Is Nothing Then Return Nothing
            Dim ms As New MemoryStream()
            entry.Extract(ms)
            ms.Position = 0
            Return ms
        End Using
    End Function

    ''' <summary>
    ''' Copies the entries of each other archive into mainZipFile. Each batch archive lists its
    ''' own members in its package.xml, so those lists are merged into the main package.xml; any
    ''' other entry already in the main archive is kept.
    ''' </summary>
    Public Sub JoinZipFiles(ByVal mainZipFile As String, ByVal otherZipFiles As String())
        If otherZipFiles Is Nothing Then Exit Sub
        Using mainZip As ZipFile = ZipFile.Read(mainZipFile)
            ' Merged package lists by entry name, written back once all archives are read.
            Dim packages As New Dictionary(Of String, Byte())
            For Each otherName As String In otherZipFiles
                Using otherZip As ZipFile = ZipFile.Read(otherName)
                    For Each entry As ZipEntry In otherZip
                        If entry.IsDirectory Then Continue For
                        Dim existing As ZipEntry = mainZip(entry.FileName)
                        If existing Is Nothing Then
                            mainZip.AddEntry(entry.FileName, EntryBytes(entry))
                        ElseIf entry.FileName.ToLower.EndsWith("package.xml") Then
                            If Not packages.ContainsKey(existing.FileName) Then packages(existing.FileName) = EntryBytes(existing)
                            packages(existing.FileName) = MergePackageXml(packages(existing.FileName), EntryBytes(entry))
                        End If
                    Next
                End Using
            Next
            For Each package As KeyValuePair(Of String, Byte()) In packages
                mainZip.UpdateEntry(package.Key, package.Value)
            Next
            mainZip.Save()
        End Using
    End Sub

    Private Shared Function EntryBytes(ByVal entry As ZipEntry) As Byte()
        Using ms As New MemoryStream()
            entry.Extract(ms)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Adds the members of each types element of addXml to the types element of the same name in
    ''' mainXml; a type missing there is added whole.
    ''' </summary>
    Private Shared Function MergePackageXml(ByVal mainXml As Byte(), ByVal addXml As Byte()) As Byte()
        Dim mainDoc As XDocument = XDocument.Load(New MemoryStream(mainXml))
        Dim addDoc As XDocument = XDocument.Load(New MemoryStream(addXml))
        Dim ns As XNamespace = mainDoc.Root.Name.Namespace
        For Each addType As XElement In addDoc.Root.Elements(ns + "types")
            Dim typeName As String = CStr(addType.Element(ns + "name"))
            Dim mainType As XElement = mainDoc.Root.Elements(ns + "types").FirstOrDefault(Function(t) CStr(t.Element(ns + "name")) = typeName)
            If mainType Is Nothing Then
                mainDoc.Root.AddFirst(New XElement(addType))
                Continue For
            End If
            Dim known As New HashSet(Of String)(mainType.Elements(ns + "members").Select(Function(m) m.Value))
            For Each member As XElement In addType.Elements(ns + "members")
                If known.Add(member.Value) Then mainType.Element(ns + "name").AddBeforeSelf(New XElement(member))
            Next
        Next
        Using ms As New MemoryStream()
            mainDoc.Save(ms)
            Return ms.ToArray()
        End Using
    End Function

End Class
