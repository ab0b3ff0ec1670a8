' Resolves and caches the per-user folders the program uses for scenarios, master rules, replace
' lists, restore files, logs, cache and find-IDs data, and remembers each choice in the VB
' registry settings under section "DemandTools"/"Globals". Each directory property calls
' getSetDirectory on its first read. That function prefers a saved writable path, then a known
' folder under baseDir, then a DemandToolsData subfolder of My Documents, then one under per-user
' application data. Several getters also seed an empty folder from a bundled zip in baseDir and
' offer to copy files from an older location, which the constructor loads from the registry
' beforehand. MigrateStorageLocations reads eight of these properties with IgnorePrevValue True to
' force that work without prompts.
Imports System.IO

Namespace DTGlobals
Public Class FileNames

    ''' <summary>
    ''' Loads the registry-saved previous locations into the m_old fields, so the getters have a
    ''' source folder for their copy offer. It also loads the five schedule defaults, which fall
    ''' back to the current working directory. DataExport instead falls back to the ME value read on
    ''' the line before it, so that line must stay ahead of it.
    ''' </summary>
    Public Sub New()
        DTGlobalDumpFile.WriteSingleLine("Created FileName Class")
        m_oldBaseDirMasterRules = GetSetting("DemandTools", "Globals", "MasterRulesDirectory", "")
        m_oldBaseDirScenario = GetSetting("DemandTools", "Globals", "ScenarioFileDirectory", "")
        m_oldBaseDirReplaceList = GetSetting("DemandTools", "Globals", "ReplaceList", "")
        m_oldBaseDirMassImpactScenario = GetSetting("DemandTools", "Globals", "MassImpactScenario", "")
        m_oldBaseDirROScenario = GetSetting("DemandTools", "Globals", "RoScenario", "")
        m_oldBaseDirLeadReassignScenario = GetSetting("DemandTools", "Globals", "LeadConversionScenario", "")
        ScheduleL2C_defaultDirectory = GetSetting("DemandTools", "Globals", "ScheduleL2C_defaultDirectory", System.Environment.CurrentDirectory.ToString)
        ScheduleL2A_defaultDirectory = GetSetting("DemandTools", "Globals", "ScheduleL2A_defaultDirectory", System.Environment.CurrentDirectory.ToString)
        ScheduleME_defaultDirectory = GetSetting("DemandTools", "Globals", "ScheduleME_defaultDirectory", System.Environment.CurrentDirectory.ToString)
        ScheduleDataExport_defaultDirectory = GetSetting("DemandTools", "Globals", "ScheduleDataExport_defaultDirectory", ScheduleME_defaultDirectory)
        ScheduleFindIDs_defaultDirectory = GetSetting("DemandTools", "Globals", "ScheduleFindIDs_defaultDirectory", System.Environment.CurrentDirectory.ToString)
    End Sub

    ''' <summary>
    ''' Each read runs for its side effects: resolving, saving to the registry, unzipping and
    ''' copying. With IgnorePrevValue True, an unresolved property skips the saved path and the
    ''' baseDir candidate and lands in the per-user folder, and old files are copied without a
    ''' prompt. A property already read earlier keeps its cached path, because getSetDirectory only
    ''' runs while the field is empty.
    ''' </summary>
    Public Sub MigrateStorageLocations()
        Dim cacheDir As String = BaseDirCache(True)
        Dim logDir As String = baseDirLogFiles(True)
        Dim massImpactDir As String = baseDirMassImpactScenario(True)
        Dim masterRulesDir As String = baseDirMasterRules(True)
        Dim replaceListDir As String = BaseDirReplaceList(True)
        Dim restoreDir As String = baseDirRestoreFiles(True)
        Dim roDir As String = baseDirROScenario(True)
        Dim scenarioDir As String = baseDirScenario(True)
    End Sub

    Private m_baseDir As String = ""
    ''' <summary>
    ''' Falls back lazily to the application folder with one trailing backslash. Assigning "" makes
    ''' the next read recompute it. The bundled zip archives and the legacy candidates in
    ''' getSetDirectory are resolved against this value.
    ''' </summary>
    Public Property baseDir() As String
        Get
            If m_baseDir.Length.Equals(0) Then
                m_baseDir = addTrailingSlash(My.Application.Info.DirectoryPath)
            End If
            Return m_baseDir
        End Get
        Set(ByVal value As String)
            m_baseDir = value
        End Set
    End Property

    ''' <summary>
    ''' Cached resolved folders, where "" means not resolved yet. getSetDirectory returns "" when
    ''' every candidate fails, so the field stays empty and the next read tries again.
    ''' </summary>
    Private m_baseDirRestoreFiles As String = ""
    Private m_baseDirLogFiles As String = ""
    Private m_baseDirMasterRules As String = ""
    Private m_baseDirScenario As String = ""
    Private m_baseDirCache As String = ""
    Private m_baseDirReplaceList As String = ""
    Private m_baseDirMassImpactScenario As String = ""
    Private m_baseDirECScenario As String = ""
    Private m_baseDirROScenario As String = ""
    Private m_baseDirFIDsScenario As String = ""
    Private m_baseDirLeadReassignScenario As String = ""

    ''' <summary>
    ''' regKey is both the registry value name and, lowercased, the Select Case selector. defDir
    ''' names the per-user subfolder. The order is: saved writable path, then the legacy folder
    ''' under baseDir, then My Documents, then application data. Any non-saved choice is written
    ''' back to the registry. For example, defDir "Scenarios" with no usable saved or legacy path
    ''' gives "&lt;MyDocuments&gt;\DemandToolsData\Scenarios\". IgnorePrevFiles True skips the first
    ''' two steps.
    ''' </summary>
    Private Function getSetDirectory(ByVal regKey As String, ByVal defDir As String, ByVal IgnorePrevFiles As Boolean) As String
        Dim localDir As String = ""
        Dim defDirFull As String = ""
        ' Stripping backslashes from both ends makes "Scenarios", "\Scenarios" and "Scenarios\"
        ' all produce "\DemandToolsData\Scenarios\".
        defDir = defDir.Trim("\")
        defDir = "\DemandToolsData\" & defDir & "\"

        If IgnorePrevFiles = False Then
            ' An absent setting comes back as "", which addTrailingSlash turns into "\". That is
            ' why the next test needs a length above 1 before treating the value as a real path.
            localDir = addTrailingSlash(GetSetting("DemandTools", "Globals", regKey, ""))
            If localDir.Length > 1 Then
                ' A saved path that is no longer writable is not returned. Control falls through
                ' to the default candidates, and one of them then overwrites the registry value.
                If util.isWriteDirectory(localDir) Then
                    Return localDir
                End If
            Else
                localDir = ""
            End If
        End If
        ' This is reached only when the saved path is missing or unwritable. Each case tries the
        ' legacy folder under baseDir and, if it is writable, records it so the next run returns
        ' it at the first step. Keys with no case here (CacheDirectory, EmailConnectScenario,
        ' FIDsDirectory) go straight to the per-user folders.
        If IgnorePrevFiles = False Then
            Select Case regKey.ToLower
                Case "leadconversionscenario"
                    defDirFull = addTrailingSlash(baseDir & "Lead Conversion Scenarios")
                    If util.isWriteDirectory(defDirFull) Then
                        SaveSetting("DemandTools", "Globals", regKey, defDirFull)
                        Return defDirFull
                    End If
                Case "roscenario"
                    defDirFull = addTrailingSlash(baseDir & "Reassign Ownership Scenarios")
                    If util.isWriteDirectory(defDirFull) Then
                        SaveSetting("DemandTools", "Globals", regKey, defDirFull)
                        Return defDirFull
                    End If
                Case "massimpactscenario"
                    defDirFull = addTrailingSlash(baseDir & "Massimpact Scenarios")
                    If util.isWriteDirectory(defDirFull) Then
                        SaveSetting("DemandTools", "Globals", regKey, defDirFull)
                        Return defDirFull
                    End If
                Case "scenariofiledirectory"
                    defDirFull = addTrailingSlash(baseDir & "Scenarios")
                    If util.isWriteDirectory(defDirFull) Then
                        SaveSetting("DemandTools", "Globals", regKey, defDirFull)
                        Return defDirFull
                    End If
                Case "masterrulesdirectory"
                    defDirFull = addTrailingSlash(baseDir & "MasterRules")
                    If util.isWriteDirectory(defDirFull) Then
                        SaveSetting("DemandTools", "Globals", regKey, defDirFull)
                        Return defDirFull
                    End If
                Case "restorefiledirectory"
                    defDirFull = addTrailingSlash(baseDir & "Restore")
                    If util.isWriteDirectory(defDirFull) Then
                        SaveSetting("DemandTools", "Globals", regKey, defDirFull)
                        Return defDirFull
                    End If
                Case "logfiledirectory"
                    defDirFull = addTrailingSlash(baseDir & "LogFiles")
                    If util.isWriteDirectory(defDirFull) Then
                        SaveSetting("DemandTools", "Globals", regKey, defDirFull)
                        Return defDirFull
                    End If
                Case "replacelist"
                    defDirFull = addTrailingSlash(baseDir)
                    ' The replace list is accepted in baseDir only when replacelist.xml exists
                    ' there, not on writability. Dir returns "" when no file matches, so the
                    ' length test means the file was found.
                    If Dir(defDirFull & "replacelist.xml").Length > 0 Then
                        SaveSetting("DemandTools", "Globals", regKey, defDirFull)
                        Return defDirFull
                    End If
            End Select
        End If

        ' util.createDirectory must succeed before the path is saved and returned. The My
        ' Documents location wins over application data whenever it can be created.
        localDir = addTrailingSlash(My.Computer.FileSystem.SpecialDirectories.MyDocuments & defDir)
        If util.createDirectory(localDir) Then
            SaveSetting("DemandTools", "Globals", regKey, localDir)
            Return localDir
        End If

        localDir = ""
        localDir = addTrailingSlash(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & defDir)
        If util.createDirectory(localDir) Then
            SaveSetting("DemandTools", "Globals", regKey, localDir)
            Return localDir
        End If

        ' Both per-user folders failed, so "" is returned. The caller's cache field stays empty
        ' and resolution is retried on its next read.
        localDir = ""
        Return localDir
    End Function
    ''' <summary>
    ''' Leaves exactly one trailing backslash: "C:\a\\" gives "C:\a\", "C:\a" gives "C:\a\", and ""
    ''' gives "\".
    ''' </summary>
    Private Function addTrailingSlash(ByVal dirName As String) As String
        Return dirName.TrimEnd("\") & "\"
    End Function

    ''' <summary>
    ''' Copy sources for the getters' migration offer. The constructor fills them from the registry
    ''' and the setters overwrite them. While one is empty, its getter substitutes the matching
    ''' folder under the application directory.
    ''' </summary>
    Private m_oldBaseDirMasterRules As String = ""
    Private m_oldBaseDirScenario As String = ""
    Private m_oldBaseDirReplaceList As String = ""
    Private m_oldBaseDirMassImpactScenario As String = ""
    Private m_oldBaseDirROScenario As String = ""
    Private m_oldBaseDirLeadReassignScenario As String = ""

    ''' <summary>
    ''' After resolving, the getter checks the folder for files on every read, not only the first.
    ''' While the folder holds no files, it looks at the old location. If that exists and has files,
    ''' it copies either automatically (IgnorePrevValue) or only on a Yes answer; No and Cancel both
    ''' skip the copy. LC_Scenario.zip from baseDir is then unzipped into the folder whether or not
    ''' a copy follows.
    ''' </summary>
    Public Property baseDirLeadReassignScenario(Optional ByVal IgnorePrevValue As Boolean = False) As String
        Get
            If m_baseDirLeadReassignScenario.Length = 0 Then
                m_baseDirLeadReassignScenario = getSetDirectory("LeadConversionScenario", "Lead Conversion Scenarios", IgnorePrevValue)
            End If

            Dim di As New IO.DirectoryInfo(m_baseDirLeadReassignScenario)
            If di.GetFiles.Length = 0 Then
                Dim copyFiles As Boolean
                copyFiles = False
                If m_oldBaseDirLeadReassignScenario.Length = 0 Then
                    m_oldBaseDirLeadReassignScenario = My.Application.Info.DirectoryPath & "\Lead Conversion Scenarios"
                End If
                Dim oldDI As New IO.DirectoryInfo(m_oldBaseDirLeadReassignScenario)
                If oldDI.Exists AndAlso oldDI.GetFiles.Length > 0 Then
                    If IgnorePrevValue Then
                        copyFiles = True
                    ElseIf MsgBox("DemandTools now stores your Lead Conversion data in a directory off of your My Documents folder." & vbCrLf & "To use your current Lead Conversion scenarios you will need to copy all files and directories from the following locations:" & vbCrLf & vbCrLf & "From: " & m_oldBaseDirLeadReassignScenario & vbCrLf & "To: " & m_baseDirLeadReassignScenario & vbCrLf & vbCrLf & "Would you like to copy your files now?", MsgBoxStyle.YesNoCancel, "Lead Conversion Scenario Directory Change") = MsgBoxResult.Yes Then
                        copyFiles = True
                    End If
                End If
                Dim tmpZip As New ZipUtil
                tmpZip.InputFile = baseDir & "LC_Scenario.zip"
                tmpZip.OutputDirectory = m_baseDirLeadReassignScenario
                tmpZip.UnzipFile()

                ' The copy runs after the unzip, and CopyDirectory's True overwrites any archive
                ' file of the same name. Trimming backslashes keeps "C:\x" and "C:\x\" from
                ' counting as different folders. The string comparison is case-sensitive.
                If copyFiles And (m_oldBaseDirLeadReassignScenario.Trim("\") <> m_baseDirLeadReassignScenario.Trim("\")) Then
                    My.Computer.FileSystem.CopyDirectory(m_oldBaseDirLeadReassignScenario, m_baseDirLeadReassignScenario, True)
                End If
            End If
            Return m_baseDirLeadReassignScenario
        End Get
        Set(ByVal value As String)
            ' Keeps the replaced path as the copy source. If the new folder has no files, the next
            ' read offers to migrate from the previous one.
            m_oldBaseDirLeadReassignScenario = m_baseDirLeadReassignScenario
            m_baseDirLeadReassignScenario = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same resolve, prompt and copy pattern as the lead conversion getter, but there
    ''' is no bundled archive to unzip.
    ''' </summary>
    Public Property baseDirROScenario(Optional ByVal IgnorePrevValue As Boolean = False) As String
        Get
            If m_baseDirROScenario.Length = 0 Then
                m_baseDirROScenario = getSetDirectory("RoScenario", "Reassign Ownership Scenarios", IgnorePrevValue)
            End If

            Dim di As New IO.DirectoryInfo(m_baseDirROScenario)
            If di.GetFiles.Length = 0 Then
                Dim copyFiles As Boolean
                copyFiles = False
                If m_oldBaseDirROScenario.Length = 0 Then
                    m_oldBaseDirROScenario = My.Application.Info.DirectoryPath & "\Reassign Ownership Scenarios"
                End If
                Dim oldDI As New IO.DirectoryInfo(m_oldBaseDirROScenario)
                If oldDI.Exists AndAlso oldDI.GetFiles.Length > 0 Then
                    If IgnorePrevValue Then
                        copyFiles = True
                    ElseIf MsgBox("DemandTools now stores your Reassign Ownership data in a directory off of your My Documents folder." & vbCrLf & "To use your current Reassign Ownership scenarios you will need to copy all files and directories from the following locations:" & vbCrLf & vbCrLf & "From: " & m_oldBaseDirROScenario & vbCrLf & "To: " & m_baseDirROScenario & vbCrLf & vbCrLf & "Would you like to copy your files now?", MsgBoxStyle.YesNoCancel, "Reassign Ownership Scenario Directory Change") = MsgBoxResult.Yes Then
                        copyFiles = True
                    End If
                End If
                If copyFiles And (m_oldBaseDirROScenario.Trim("\") <> m_baseDirROScenario.Trim("\")) Then
                    My.Computer.FileSystem.CopyDirectory(m_oldBaseDirROScenario, m_baseDirROScenario, True)
                End If
                ' Once the empty folder has been handled, it becomes its own old location. While
                ' it stays empty, later reads find no files in the source, so they neither prompt
                ' nor copy.
                m_oldBaseDirROScenario = m_baseDirROScenario
            End If
            Return m_baseDirROScenario
        End Get
        Set(ByVal value As String)
            m_oldBaseDirROScenario = m_baseDirROScenario
            m_baseDirROScenario = value
        End Set
    End Property

    ''' <summary>
    ''' IgnorePrevValue defaults to True here, unlike the other getters. A plain first read
    ''' therefore ignores any saved registry path and resolves directly to the per-user
    ''' DemandToolsData folder. No seeding or migration follows.
    ''' </summary>
    Public Property baseDirEmailConnectScenario(Optional ByVal IgnorePrevValue As Boolean = True) As String
        Get
            If m_baseDirECScenario.Length = 0 Then
                m_baseDirECScenario = getSetDirectory("EmailConnectScenario", "EmailConnect Scenarios", IgnorePrevValue)
            End If
            Return m_baseDirECScenario
        End Get
        Set(ByVal value As String)
            m_baseDirECScenario = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same pattern as the lead conversion getter: files are checked on each read, a
    ''' prompt or automatic copy follows, and MassImpactScenarios.zip from baseDir is unzipped
    ''' before the optional copy.
    ''' </summary>
    Public Property baseDirMassImpactScenario(Optional ByVal IgnorePrevValue As Boolean = False) As String
        Get
            If m_baseDirMassImpactScenario.Length = 0 Then
                m_baseDirMassImpactScenario = getSetDirectory("MassImpactScenario", "MassImpact Scenarios", IgnorePrevValue)
            End If

            Dim di As New IO.DirectoryInfo(m_baseDirMassImpactScenario)
            If di.GetFiles.Length = 0 Then
                Dim copyFiles As Boolean
                copyFiles = False
                If m_oldBaseDirMassImpactScenario.Length = 0 Then
                    m_oldBaseDirMassImpactScenario = My.Application.Info.DirectoryPath & "\MassImpact Scenarios"
                End If
                Dim oldDI As New IO.DirectoryInfo(m_oldBaseDirMassImpactScenario)
                If oldDI.Exists AndAlso oldDI.GetFiles.Length > 0 Then
                    If IgnorePrevValue Then
                        copyFiles = True
                    ElseIf MsgBox("DemandTools now stores your MassImpact Scenario data in a directory off of your My Documents folder." & vbCrLf & "To use your current MassImpact scenarios you will need to copy all files and directories from the following locations:" & vbCrLf & vbCrLf & "From: " & m_oldBaseDirMassImpactScenario & vbCrLf & "To: " & m_baseDirMassImpactScenario & vbCrLf & vbCrLf & "Would you like to copy your files now?", MsgBoxStyle.YesNoCancel, "MassImpact Scenario Directory Change") = MsgBoxResult.Yes Then
                        copyFiles = True
                    End If
                End If
                Dim tmpZip As New ZipUtil
                tmpZip.InputFile = baseDir & "MassImpactScenarios.zip"
                tmpZip.OutputDirectory = m_baseDirMassImpactScenario
                tmpZip.UnzipFile()

                If copyFiles And (m_oldBaseDirMassImpactScenario.Trim("\") <> m_baseDirMassImpactScenario.Trim("\")) Then
                    My.Computer.FileSystem.CopyDirectory(m_oldBaseDirMassImpactScenario, m_baseDirMassImpactScenario, True)
                End If
            End If
            Return m_baseDirMassImpactScenario
        End Get
        Set(ByVal value As String)
            m_oldBaseDirMassImpactScenario = m_baseDirMassImpactScenario
            m_baseDirMassImpactScenario = value
        End Set
    End Property

    ''' <summary>
    ''' Emptiness is judged by subfolders rather than files, matching the per-object subfolders that
    ''' baseDirMasterScenarioSubDir creates. A folder holding only loose files is still treated as
    ''' empty, so Scenarios.zip is unzipped into it and the copy offer is made.
    ''' </summary>
    Public Property baseDirScenario(Optional ByVal IgnorePrevValue As Boolean = False) As String
        Get
            If m_baseDirScenario.Length = 0 Then
                m_baseDirScenario = getSetDirectory("ScenarioFileDirectory", "Scenarios", IgnorePrevValue)
            End If

            Dim di As New IO.DirectoryInfo(m_baseDirScenario)
            If di.GetDirectories.Length = 0 Then

                Dim copyFiles As Boolean
                copyFiles = False
                If m_oldBaseDirScenario.Length = 0 Then
                    m_oldBaseDirScenario = My.Application.Info.DirectoryPath & "\Scenarios"
                End If
                Dim oldDI As New IO.DirectoryInfo(m_oldBaseDirScenario)
                If oldDI.Exists AndAlso oldDI.GetDirectories.Length > 0 Then
                    If IgnorePrevValue Then
                        copyFiles = True
                    ElseIf MsgBox("DemandTools now stores your Scenario data in a directory off of your My Documents folder." & vbCrLf & "To use your current scenarios you will need to copy all files and directories from the following locations:" & vbCrLf & vbCrLf & "From: " & m_oldBaseDirScenario & vbCrLf & "To: " & m_baseDirScenario & vbCrLf & vbCrLf & "Would you like to copy your files now?", MsgBoxStyle.YesNoCancel, "Scenario Directory Change") = MsgBoxResult.Yes Then
                        copyFiles = True
                    End If
                End If
                Dim tmpZip As New ZipUtil
                tmpZip.InputFile = baseDir & "Scenarios.zip"
                tmpZip.OutputDirectory = m_baseDirScenario
                tmpZip.UnzipFile()

                ' The copy follows the unzip, so old scenario files replace same-named archive
                ' contents (overwrite True).
                If copyFiles And (m_oldBaseDirScenario.Trim("\") <> m_baseDirScenario.Trim("\")) Then
                    My.Computer.FileSystem.CopyDirectory(m_oldBaseDirScenario, m_baseDirScenario, True)
                End If
            End If
            Return m_baseDirScenario
        End Get
        Set(ByVal value As String)
            m_oldBaseDirScenario = m_baseDirScenario
            m_baseDirScenario = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the per-object subfolder if it is missing and returns it with a trailing backslash.
    ''' For example, sfObject "Account" gives "&lt;scenario folder&gt;Account\". Creating that
    ''' subfolder makes the scenario folder non-empty, so later baseDirScenario reads no longer
    ''' unzip or prompt.
    ''' </summary>
    Public ReadOnly Property baseDirMasterScenarioSubDir(ByVal sfObject As String) As String
        Get
            If Not IO.Directory.Exists(baseDirScenario & sfObject) Then
                IO.Directory.CreateDirectory(baseDirScenario & sfObject)
            End If

            Return addTrailingSlash(baseDirScenario) & sfObject & "\"
        End Get
    End Property

    ''' <summary>
    ''' Mirrors baseDirMasterScenarioSubDir for master rules. The first read of baseDirMasterRules
    ''' here may still trigger that getter's seeding and copy prompt.
    ''' </summary>
    Public ReadOnly Property baseDirMasterRulesSubDir(ByVal sfObject As String) As String
        Get
            If Not IO.Directory.Exists(baseDirMasterRules & sfObject) Then
                IO.Directory.CreateDirectory(baseDirMasterRules & sfObject)
            End If

            Return addTrailingSlash(baseDirMasterRules) & sfObject & "\"
        End Get
    End Property

    ''' <summary>
    ''' Uses the same subfolder-based emptiness test as baseDirScenario. MasterRules.zip is unzipped
    ''' first, then the old rules folder is copied over it when the paths differ.
    ''' </summary>
    Public Property baseDirMasterRules(Optional ByVal IgnorePrevValue As Boolean = False) As String
        Get
            If m_baseDirMasterRules.Length = 0 Then
                m_baseDirMasterRules = getSetDirectory("MasterRulesDirectory", "MasterRules", IgnorePrevValue)
            End If

            Dim di As New IO.DirectoryInfo(m_baseDirMasterRules)
            If di.GetDirectories.Length = 0 Then
                Dim copyFiles As Boolean
                copyFiles = False
                If m_oldBaseDirMasterRules.Length = 0 Then
                    m_oldBaseDirMasterRules = My.Application.Info.DirectoryPath & "\MasterRules"
                End If
                Dim oldDI As New IO.DirectoryInfo(m_oldBaseDirMasterRules)
                If oldDI.Exists AndAlso oldDI.GetDirectories.Length > 0 Then
                    If IgnorePrevValue Then
                        copyFiles = True
                    ElseIf MsgBox("DemandTools now stores your Master Rules data in a directory off of your My Documents folder." & vbCrLf & "To use your current master rules you will need to copy all files and directories from the following locations:" & vbCrLf & vbCrLf & "From: " & m_oldBaseDirMasterRules & vbCrLf & "To: " & m_baseDirMasterRules & vbCrLf & vbCrLf & "Would you like to copy your files now?", MsgBoxStyle.YesNoCancel, "Master Rule Directory Change") = MsgBoxResult.Yes Then
                        copyFiles = True
                    End If
                End If

                Dim tmpZip As New ZipUtil
                tmpZip.InputFile = baseDir & "MasterRules.zip"
                tmpZip.OutputDirectory = m_baseDirMasterRules
                tmpZip.UnzipFile()


                If copyFiles And (m_oldBaseDirMasterRules.Trim("\") <> m_baseDirMasterRules.Trim("\")) Then
                    My.Computer.FileSystem.CopyDirectory(m_oldBaseDirMasterRules, m_baseDirMasterRules, True)
                End If
            End If
            Return m_baseDirMasterRules
        End Get
        Set(ByVal value As String)
            m_oldBaseDirMasterRules = m_baseDirMasterRules
            m_baseDirMasterRules = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other getters, the old location defaults to the application folder itself. Only
    ''' two named XML files are migrated, not a whole directory. If getSetDirectory settled on
    ''' baseDir because replacelist.xml exists there, that folder already has files and nothing
    ''' below runs.
    ''' </summary>
    Public Property BaseDirReplaceList(Optional ByVal IgnorePrevValue As Boolean = False) As String
        Get
            If m_baseDirReplaceList.Length = 0 Then
                m_baseDirReplaceList = getSetDirectory("ReplaceList", "ReplaceList", IgnorePrevValue)
            End If
            If m_oldBaseDirReplaceList.Length = 0 Then
                m_oldBaseDirReplaceList = My.Application.Info.DirectoryPath & "\"
            End If
            Dim di As New IO.DirectoryInfo(m_baseDirReplaceList)
            If di.GetFiles.Length = 0 Then
                Dim copyFiles As Boolean
                copyFiles = False
                ' Dir returns "" when the file is absent, so the copy offer appears only if at
                ' least one of the two lists exists in the old folder.
                If (Dir(m_oldBaseDirReplaceList & "replacelist.xml") <> "" Or Dir(m_oldBaseDirReplaceList & "namereplacelist.xml") <> "") Then
                    If IgnorePrevValue Then
                        copyFiles = True
                    ElseIf MsgBox("DemandTools now stores your Replace List data in a directory off of your My Documents folder." & vbCrLf & "To use your current replace lists you will need to copy replacelist.xml and namereplacelist.xml from the following locations:" & vbCrLf & vbCrLf & "From: " & m_oldBaseDirReplaceList & vbCrLf & "To: " & m_baseDirReplaceList & vbCrLf & vbCrLf & "Would you like to copy your files now?", MsgBoxStyle.YesNoCancel, "Replace List Directory Change") = MsgBoxResult.Yes Then
                        copyFiles = True
                    End If
                End If
                ' ReplaceList.zip is unpacked into the empty folder before copying. The CopyFile
                ' calls below pass True, so user lists overwrite the bundled ones.
                Dim tmpZip As New ZipUtil
                tmpZip.InputFile = baseDir & "ReplaceList.zip"
                tmpZip.OutputDirectory = m_baseDirReplaceList
                tmpZip.UnzipFile()

                If copyFiles Then
                    If Dir(m_oldBaseDirReplaceList & "replacelist.xml") <> "" Then
                        My.Computer.FileSystem.CopyFile(m_oldBaseDirReplaceList & "replacelist.xml", m_baseDirReplaceList & "replacelist.xml", True)
                    End If
                    If Dir(m_oldBaseDirReplaceList & "namereplacelist.xml") <> "" Then
                        My.Computer.FileSystem.CopyFile(m_oldBaseDirReplaceList & "namereplacelist.xml", m_baseDirReplaceList & "namereplacelist.xml", True)
                    End If
                End If
            End If
            Return m_baseDirReplaceList
        End Get
        Set(ByVal value As String)
            m_oldBaseDirReplaceList = m_baseDirReplaceList
            m_baseDirReplaceList = value
        End Set
    End Property

    ''' <summary>
    ''' Uses plain lazy resolution with no seeding or migration. The getSetDirectory candidate under
    ''' baseDir is "Restore".
    ''' </summary>
    Public Property baseDirRestoreFiles(Optional ByVal IgnorePrevValue As Boolean = False) As String
        Get
            If m_baseDirRestoreFiles.Length = 0 Then
                m_baseDirRestoreFiles = getSetDirectory("RestoreFileDirectory", "Restore", IgnorePrevValue)
            End If
            Return m_baseDirRestoreFiles
        End Get
        Set(ByVal value As String)
            m_baseDirRestoreFiles = value
        End Set
    End Property

    ''' <summary>
    ''' When per-organisation folders are on, this appends the organization ID as a subfolder, for
    ''' example "&lt;restore folder&gt;" &amp; OrganizationID &amp; "\". If util.createDirectory
    ''' fails, it returns the shared restore folder instead of failing.
    ''' </summary>
    Public ReadOnly Property baseDirRestoreFilesFull() As String
        Get
            If DTGlobalPrims.UseOrgDirectory Then
                Dim tmpStr As String = baseDirRestoreFiles & DTGlobalUserVars.OrganizationID & "\"
                If util.createDirectory(tmpStr) Then
                    Return tmpStr
                Else
                    Return baseDirRestoreFiles()
                End If
            Else
                Return baseDirRestoreFiles()
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses plain lazy resolution. The legacy candidate under baseDir is "LogFiles", and the
    ''' per-user fallback is DemandToolsData\LogFiles.
    ''' </summary>
    Public Property baseDirLogFiles(Optional ByVal IgnorePrevValue As Boolean = False) As String
        Get
            If m_baseDirLogFiles.Length = 0 Then
                m_baseDirLogFiles = getSetDirectory("LogFileDirectory", "LogFiles", IgnorePrevValue)
            End If
            Return m_baseDirLogFiles
        End Get
        Set(ByVal value As String)
            m_baseDirLogFiles = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same organisation-subfolder rule and fallback as baseDirRestoreFilesFull, but
    ''' applied to the log folder.
    ''' </summary>
    Public ReadOnly Property baseDirLogFilesFull() As String
        Get
            If DTGlobalPrims.UseOrgDirectory Then
                Dim tmpStr As String = baseDirLogFiles() & DTGlobalUserVars.OrganizationID & "\"
                If util.createDirectory(tmpStr) Then
                    Return tmpStr
                Else
                    Return baseDirLogFiles()
                End If
            Else
                Return baseDirLogFiles()
            End If
        End Get
    End Property

    ''' <summary>
    ''' getSetDirectory has no baseDir case for "CacheDirectory", so the result is either the saved
    ''' writable path or a per-user DemandToolsData\Cache folder.
    ''' </summary>
    Public Property BaseDirCache(Optional ByVal IgnorePrevValue As Boolean = False) As String
        Get
            If m_baseDirCache.Length = 0 Then
                m_baseDirCache = getSetDirectory("CacheDirectory", "Cache", IgnorePrevValue)
            End If
            Return m_baseDirCache
        End Get
        Set(ByVal value As String)
            m_baseDirCache = value
        End Set
    End Property

    ''' <summary>
    ''' Like the cache folder, "FIDsDirectory" has no legacy case, so it resolves to the saved path
    ''' or DemandToolsData\FindIDs under a per-user folder.
    ''' </summary>
    Public Property baseDirFIDsScenario(Optional ByVal IgnorePrevValue As Boolean = False) As String
        Get
            If m_baseDirFIDsScenario.Length = 0 Then
                m_baseDirFIDsScenario = getSetDirectory("FIDsDirectory", "FindIDs", IgnorePrevValue)
            End If
            Return m_baseDirFIDsScenario
        End Get
        Set(ByVal value As String)
            m_baseDirFIDsScenario = value
        End Set
    End Property

    ''' <summary>
    ''' Set once by the constructor from the registry. Nothing in this class saves them back after
    ''' callers change them.
    ''' </summary>
    Public ScheduleL2C_defaultDirectory As String = ""
    Public ScheduleL2A_defaultDirectory As String = ""
    Public ScheduleME_defaultDirectory As String = ""
    Public ScheduleDataExport_defaultDirectory As String = ""
    Public ScheduleFindIDs_defaultDirectory As String = ""
End Class
End Namespace
