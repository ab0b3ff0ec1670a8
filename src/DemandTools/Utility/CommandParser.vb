' Turns the program's argument array into a set of read-only settings for a batch run. The
' constructor and the CommandString setter both hand the array to ParseCommand. ParseCommand drops
' the first element as the program call and strips recognised switches one pass at a time. It then
' reads the next remaining argument as a scenario file, whose extension decides which further
' file, table or encoding arguments must follow. Bad input never throws; it sets MIsScenarioError
' and MScenarioError, so callers must check those before using ScenarioFile, ExportFile, InputFile
' or InputTable.
Option Explicit On
Option Strict On

Imports System.IO
Imports DemandTools.Utility.util

Namespace Utility
Public Class CommandParser
    ''' <summary>
    ''' Shrinks as ParseCommand consumes arguments, so after parsing it holds only what was neither
    ''' recognised nor taken.
    ''' </summary>
    Private _mCommandString As String() = Nothing
    Private _mRegfile As String = String.Empty
    Private _mUseReg As Boolean = False
    Private _mUseDumpLog As Boolean = False
    Private _mScenarioFile As String = String.Empty
    Private _mScenarioExtension As String = String.Empty
    Private _mDemandToolsCall As String = String.Empty
    Private _mIsScenarioError As Boolean = False
    Private _mScenarioError As String = String.Empty
    Private _mExportFile As String = String.Empty
    Private _mInputFile As String = String.Empty
    Private _mInputTable As String = String.Empty
    Private _mIsServer As Boolean = False
    Private _MEncoding As String = String.Empty
    ''' <summary>
    ''' Stays Dpi unless an asm- switch names another mode.
    ''' </summary>
    Private _mAutoScaleMode As System.Windows.Forms.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Private _mBetaBatch As Boolean = False
    Private _mFormatted As Boolean = False
    Private _mLoadOnly As Boolean = False
    ''' <summary>
    ''' Empty until set to JbRun or JbEdit by a switch, or to Batch at the end of a parse that
    ''' accepted a scenario file.
    ''' </summary>
    Private _mJobBuilderStatus As String = ""
    Private _mWinLoc As Boolean = False
    ''' <summary>
    ''' Set together with HanlonateField from a populateaccountids: switch, whose text after the
    ''' first colon becomes the field.
    ''' </summary>
    Private _mHanlonate As Boolean = False
    Private _mHanlonateField As String = ""
    Private _mOauthTesting As Boolean = False
    Private _mUseCustomTodayPage As Boolean = False
    Private _mCustomTodayPage As String = ""

    Public ReadOnly Property UseCustomTodayPage() As Boolean
        Get
            Return _mUseCustomTodayPage
        End Get
    End Property


    Public ReadOnly Property CustomTodayPage() As String
        Get
            Return _mCustomTodayPage
        End Get
    End Property

    Public ReadOnly Property OauthTesting() As Boolean
        Get
            Return _mOauthTesting
        End Get
    End Property

    Public ReadOnly Property Hanlonate() As Boolean
        Get
            Return _mHanlonate
        End Get
    End Property

    Public ReadOnly Property HanlonateField() As String
        Get
            Return _mHanlonateField
        End Get
    End Property

    Public ReadOnly Property WinLoc() As Boolean
        Get
            Return _mWinLoc
        End Get
    End Property


    Public Property CommandString() As String()
        Get
            Return _mCommandString
        End Get
        Set(ByVal Value As String())
            ' Re-runs ParseCommand on the new array; fields set by an earlier parse are not
            ' cleared first, and element 0 is again dropped as the program call.
            _mCommandString = Value
            ParseCommand()
        End Set
    End Property

    Public ReadOnly Property JobBuilderStatus() As String
        Get
            Return _mJobBuilderStatus
        End Get
    End Property

    Public ReadOnly Property LoadOnly() As Boolean
        Get
            Return _mLoadOnly
        End Get
    End Property

    Public ReadOnly Property Formatted() As Boolean
        Get
            Return _mFormatted
        End Get
    End Property

    Public ReadOnly Property BetaBatch() As Boolean
        Get
            Return _mBetaBatch
        End Get
    End Property

    Public ReadOnly Property UseReg() As Boolean
        Get
            Return _mUseReg
        End Get
    End Property

    Public ReadOnly Property Regfile() As String
        Get
            Return _mRegfile
        End Get
    End Property

    Public ReadOnly Property UseDumpLog() As Boolean
        Get
            Return _mUseDumpLog
        End Get
    End Property

    Public ReadOnly Property UseScenario() As Boolean
        Get
            ' True only when ParseCommand accepted a scenario; the Case Else branch clears both
            ' values, so an unknown extension reads as False.
            If _mScenarioExtension.Length > 0 And _mScenarioFile.Length > 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property ScenarioFile() As String
        Get
            Return _mScenarioFile
        End Get
    End Property

    Public ReadOnly Property ExportFile() As String
        Get
            Return _mExportFile
        End Get
    End Property

    Public ReadOnly Property InputFile() As String
        Get
            Return _mInputFile
        End Get
    End Property

    Public ReadOnly Property InputTable() As String
        Get
            Return _mInputTable
        End Get
    End Property

    Public ReadOnly Property ScenarioExtension() As String
        Get
            Return _mScenarioExtension
        End Get
    End Property

    ''' <summary>
    ''' Holds only the last message written, so a later failure replaces an earlier one such as a
    ''' missing .reg file.
    ''' </summary>
    Public ReadOnly Property MScenarioError() As String
        Get
            Return _mScenarioError
        End Get
    End Property

    ''' <summary>
    ''' No later step clears this, so a missing .reg file leaves it True even when a scenario is
    ''' accepted afterwards.
    ''' </summary>
    Public ReadOnly Property MIsScenarioError() As Boolean
        Get
            Return _mIsScenarioError
        End Get
    End Property

    ''' <summary>
    ''' Element 0 of the array as passed, removed before any switch is looked for.
    ''' </summary>
    Public ReadOnly Property MDemandToolsCall() As String
        Get
            Return _mDemandToolsCall
        End Get
    End Property

    ''' <summary>
    ''' inCommand must not be Nothing, since ParseCommand reads its Length straight away.
    ''' </summary>
    Public Sub New(ByVal inCommand As String())
        _mCommandString = inCommand
        ParseCommand()
    End Sub
    Public ReadOnly Property IsServer() As Boolean
        Get
            Return _mIsServer
        End Get
    End Property
    ''' <summary>
    ''' Set only for a .bbxml scenario with a directory target, and then kept exactly as typed.
    ''' </summary>
    Public ReadOnly Property Encoding() As String
        Get
            Return _MEncoding
        End Get
    End Property

    Public ReadOnly Property AutoScaleMode() As System.Windows.Forms.AutoScaleMode
        Get
            Return _mAutoScaleMode
        End Get
    End Property

    ''' <summary>
    ''' Each step scans the remaining arguments, acts on the first match only and removes it. A
    ''' switch given twice therefore leaves its second copy behind, to be taken as the scenario file
    ''' or a later argument.
    ''' </summary>
    Private Sub ParseCommand()

        Dim i As Integer
        Dim TmpString As String = String.Empty
        Dim tmpBatch As String = String.Empty
        ' Extensions accepted for files read as data; the output list drops .sql and adds the .dsn
        ' and .udl connection types.
        Dim inputFileExtensions() As String = New String() {".mdb", ".xls", ".csv", ".dbf", ".xlsx", ".tab", ".xml", ".accdb", ".sql"}
        Dim outputFileExtensions() As String = New String() {".mdb", ".xls", ".csv", ".dbf", ".xlsx", ".tab", ".xml", ".accdb", ".dsn", ".udl"}

        ' An empty array ends parsing with every setting at its default; the repeated length
        ' checks below stop the steps early once all arguments are used.
        If _mCommandString.Length = 0 Then
            Exit Sub
        End If
        _mDemandToolsCall = _mCommandString(0)
        ' Dropped so that the element-0 reads below see only user arguments.
        _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, 0, GetType(String)), String())
        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        ' Only the first argument ending in .reg is examined. A missing file is flagged as an
        ' error, but parsing continues, so a scenario may still be accepted.
        For i = 0 To _mCommandString.Length - 1
            If _mCommandString(i).ToLower.EndsWith(".reg") Then
                TmpString = _mCommandString(i)
                ' Removing inside the For works only because every branch exits right away, since
                ' the loop bound was fixed before the array shrank.
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                If System.IO.File.Exists(TmpString) Then
                    _mRegfile = TmpString
                    _mUseReg = True
                    Exit For
                Else
                    _mIsScenarioError = True
                    _mScenarioError = "Missing reg file: " & TmpString
                    Exit For
                End If
            End If
        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        For i = 0 To _mCommandString.Length - 1
            ' Matched without regard to case, but the value keeps its case and is cut after the
            ' first colon, so todaypage:C:\home.htm yields C:\home.htm.
            If _mCommandString(i).ToLower.StartsWith("todaypage:") Then
                _mUseCustomTodayPage = True
                _mCustomTodayPage = _mCommandString(i).Substring(_mCommandString(i).IndexOf(":") + 1)
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                Exit For
            End If
        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        ' Same first-colon split as todaypage:, so populateaccountids:AccountNumber gives a
        ' HanlonateField of AccountNumber.
        For i = 0 To _mCommandString.Length - 1
            If _mCommandString(i).ToLower.StartsWith("populateaccountids:") Then
                _mHanlonate = True
                _mHanlonateField = _mCommandString(i).Substring(_mCommandString(i).IndexOf(":") + 1)
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                Exit For
            End If
        Next

        For i = 0 To _mCommandString.Length - 1
            ' The switch is removed whatever its suffix; asm-font, asm-dpi, asm-none and
            ' asm-inherit pick a mode, and any other suffix leaves the Dpi default.
            If _mCommandString(i).ToLower.StartsWith("asm-") Then
                TmpString = _mCommandString(i)
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                If TmpString.ToLower.EndsWith("font") Then
                    _mAutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
                    Exit For
                End If
                If TmpString.ToLower.EndsWith("dpi") Then
                    _mAutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
                    Exit For
                End If
                If TmpString.ToLower.EndsWith("none") Then
                    _mAutoScaleMode = System.Windows.Forms.AutoScaleMode.None
                    Exit For
                End If
                If TmpString.ToLower.EndsWith("inherit") Then
                    _mAutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
                    Exit For
                End If
                Exit For
            End If


        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        For i = 0 To _mCommandString.Length - 1
            ' From here each flag switch must equal the whole argument, ignoring case, so
            ' OAUTHTEST counts but oauthtest2 does not.
            If _mCommandString(i).ToLower.Equals("oauthtest") Then
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                _mOauthTesting = True
                Exit For
            End If
        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        For i = 0 To _mCommandString.Length - 1
            If _mCommandString(i).ToLower.Equals("winloc") Then
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                _mWinLoc = True
                Exit For
            End If
        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        For i = 0 To _mCommandString.Length - 1
            If _mCommandString(i).ToLower.Equals("jobbuilderrun") Then
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                _mJobBuilderStatus = "JbRun"
                Exit For
            End If
        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        For i = 0 To _mCommandString.Length - 1
            ' If both jobbuilderrun and jobbuilderedit are given, this later pass wins and the
            ' status is JbEdit.
            If _mCommandString(i).ToLower.Equals("jobbuilderedit") Then
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                _mJobBuilderStatus = "JbEdit"
                Exit For
            End If
        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        For i = 0 To _mCommandString.Length - 1
            If _mCommandString(i).ToLower.Equals("betabatch") Then
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                _mBetaBatch = True
                Exit For
            End If
        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        For i = 0 To _mCommandString.Length - 1
            ' Must be parsed before the scenario step, because a .dexml scenario skips its
            ' export-file check when LoadOnly is True.
            If _mCommandString(i).ToLower.Equals("loadonly") Then
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                _mLoadOnly = True
                Exit For
            End If
        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        For i = 0 To _mCommandString.Length - 1
            If _mCommandString(i).ToLower.Equals("formatted") Then
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                _mFormatted = True
                Exit For
            End If
        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        For i = 0 To _mCommandString.Length - 1
            If _mCommandString(i).ToLower.Equals("dumplog") Then
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                _mUseDumpLog = True
                Exit For
            End If
        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        For i = 0 To _mCommandString.Length - 1
            If _mCommandString(i).ToLower.Equals("server") Then
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, i, GetType(String)), String())
                _mIsServer = True
                Exit For
            End If
        Next

        If _mCommandString.Length = 0 Then
            Exit Sub
        End If

        ' Once all switches are gone, the first remaining argument is taken as the scenario file,
        ' wherever it stood on the original command line.
        tmpBatch = _mCommandString(0)
        _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, 0, GetType(String)), String())

        ' A missing file is rejected unless its extension is .mdb, so an .mdb scenario is accepted
        ' without existing on disk.
        If Not System.IO.File.Exists(tmpBatch) And Not System.IO.Path.GetExtension(tmpBatch).ToLower.Equals(".mdb") Then
            _mIsScenarioError = True
            _mScenarioError = "The scenario file " & tmpBatch & " does not exist"
            ' Leaving here keeps ScenarioFile empty, so UseScenario is False and JobBuilderStatus
            ' is not set to Batch.
            Exit Sub
        End If

        ' Compared lowercased, so Job.ECXML matches the .ecxml case.
        Select Case System.IO.Path.GetExtension(tmpBatch).ToLower
            ' These scenarios need no further argument, and anything left over is ignored.
            Case ".ecxml", ".mixml", ".roxml", ".mdb" 'ExportCentral, MergeInsight, RemoveObjects, DemandTools
                _mScenarioExtension = System.IO.Path.GetExtension(tmpBatch).ToLower
                _mScenarioFile = tmpBatch
            Case ".ddxml", ".stdxml", ".lcxml", ".l2axml", ".l2cxml" 'ConvertLead, StandardizeData, LoadCentral, Lead2Account, Lead2Contact
                ' The export file is optional here, but when present its extension must be in the
                ' input list; it is read but not removed from the array.
                If _mCommandString.Length > 0 Then
                    If Not InListArray(Path.GetExtension(_mCommandString(0)).ToLower, inputFileExtensions, False) Then
                        _mIsScenarioError = True
                        _mScenarioError = "Invalid export file type"
                        Exit Sub
                    End If
                    _mExportFile = _mCommandString(0)
                End If
                _mScenarioExtension = System.IO.Path.GetExtension(tmpBatch).ToLower
                _mScenarioFile = tmpBatch
            Case ".dexml" 'DedupeCentral, DataLoader supports Seeds
                ' Without loadonly, an export file is required and must have an input extension;
                ' with it, any following argument is ignored.
                If Not LoadOnly Then ' only put this check if it is not just a regular update of SF
                    If _mCommandString.Length = 0 Then
                        _mIsScenarioError = True
                        _mScenarioError = "Missing export file"
                        Exit Sub
                    End If
                    If Not InListArray(Path.GetExtension(_mCommandString(0)).ToLower, inputFileExtensions, False) Then
                        _mIsScenarioError = True
                        _mScenarioError = "Invalid export file type"
                        Exit Sub
                    End If
                    _mExportFile = _mCommandString(0)
                End If
                _mScenarioFile = tmpBatch
                _mScenarioExtension = System.IO.Path.GetExtension(tmpBatch).ToLower
            Case ".fidsxml" 'FindId's batch scenarios
                Dim tmpPath1 As String = String.Empty
                Dim tmpPath2 As String = String.Empty

                If _mCommandString.Length = 0 Then
                    _mIsScenarioError = True
                    _mScenarioError = "No input file provided for FindId's batch"
                    Exit Sub
                End If
                ' Unlike the cases above, this branch removes each argument it consumes, so
                ' _mCommandString(0) always refers to the next expected value.
                tmpPath1 = _mCommandString(0)
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, 0, GetType(String)), String())

                If Not File.Exists(tmpPath1) Then
                    _mIsScenarioError = True
                    _mScenarioError = "Could not find input file: " & tmpPath1 & " for FindId's batch"
                    Exit Sub
                End If
                If Not InListArray(Path.GetExtension(tmpPath1), inputFileExtensions, False) Then
                    _mIsScenarioError = True
                    _mScenarioError = "The input file for FindId's is not a supported type"
                    Exit Sub
                End If

                ' Only .csv and .tab inputs carry no table; other types need a table or worksheet
                ' name plus an output file, so at least two arguments must remain. For in.xlsx
                ' Sheet1 out.csv, in.xlsx is the input, Sheet1 the table and out.csv the output.
                If Not (Path.GetExtension(tmpPath1).ToLower.Equals(".csv") Or Path.GetExtension(tmpPath1).ToLower.Equals(".tab")) Then
                    If _mCommandString.Length <= 1 Then
                        _mIsScenarioError = True
                        _mScenarioError = "Table or worksheet name not provided for FindId's batch"
                        Exit Sub
                    End If
                    _mInputTable = _mCommandString(0)
                    _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, 0, GetType(String)), String())
                End If

                If _mCommandString.Length = 0 Then
                    _mIsScenarioError = True
                    _mScenarioError = "No output file provided for FindId's batch"
                    Exit Sub
                End If
                tmpPath2 = _mCommandString(0)
                ' The output may also be a .dsn or .udl connection. If a table name with a space
                ' was split, its second word lands here and fails this check, which is the case
                ' the message describes.
                If Not InListArray(Path.GetExtension(tmpPath2), outputFileExtensions, False) Then
                    _mIsScenarioError = True
                    _mScenarioError = "The output file or the input table/worksheet name for FindId's is not a supported type or the table name contains a space and is not enclosed in double quotes"
                    Exit Sub
                End If

                ' Input and export paths are stored only after every check has passed, so an early
                ' exit leaves both unset.
                _mInputFile = tmpPath1
                _mExportFile = tmpPath2

                _mScenarioExtension = Path.GetExtension(tmpBatch).ToLower
                _mScenarioFile = tmpBatch
            Case ".mexml"
                Dim tmpPath1 As String = String.Empty
                If _mCommandString.Length = 0 Then
                    _mIsScenarioError = True
                    _mScenarioError = "Missing datasource file"
                    Exit Sub
                End If
                tmpPath1 = _mCommandString(0)
                _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, 0, GetType(String)), String())
                If Not File.Exists(tmpPath1) Then
                    _mIsScenarioError = True
                    _mScenarioError = "Could not find input file: " & tmpPath1 & " for MassEffect batch"
                    Exit Sub
                End If
                ' The datasource is checked against the output list, so .dsn and .udl sources pass
                ' here while .sql does not.
                If Not InListArray(Path.GetExtension(tmpPath1).ToLower, outputFileExtensions, False) Then
                    _mIsScenarioError = True
                    _mScenarioError = "Invalid datasource file type for MassEffect batch"
                    Exit Sub
                End If
                ' As with FindId's, a table name is needed unless the datasource is .csv or .tab;
                ' no output file is read for this scenario.
                If Not (Path.GetExtension(tmpPath1).ToLower.Equals(".csv") Or Path.GetExtension(tmpPath1).ToLower.Equals(".tab")) Then
                    If _mCommandString.Length = 0 Then
                        _mIsScenarioError = True
                        _mScenarioError = "Table or worksheet name not provided for MassEffect batch"
                        Exit Sub
                    End If
                    _mInputTable = _mCommandString(0)
                    _mCommandString = CType(util.RemoveIndexFromArray(_mCommandString, 0, GetType(String)), String())
                End If
                ' Only InputFile and InputTable are set here, and ExportFile stays empty for
                ' MassEffect.
                _mInputFile = tmpPath1
                _mScenarioExtension = Path.GetExtension(tmpBatch).ToLower
                _mScenarioFile = tmpBatch

            Case ".bbxml"
                If _mCommandString.Length = 0 Then
                    _mIsScenarioError = True
                    _mScenarioError = "Missing export file"
                    Exit Sub
                End If
                ' The target is either an .mdb or .accdb path, which is not checked for existence,
                ' or an existing directory; anything else is rejected.
                If Path.GetExtension(_mCommandString(0)).ToLower.Equals(".mdb") Or Path.GetExtension(_mCommandString(0)).ToLower.Equals(".accdb") Then
                    _mScenarioExtension = Path.GetExtension(tmpBatch).ToLower
                    _mScenarioFile = tmpBatch
                    _mExportFile = _mCommandString(0)
                ElseIf Directory.Exists(_mCommandString(0)) Then
                    _mScenarioExtension = Path.GetExtension(tmpBatch).ToLower
                    _mScenarioFile = tmpBatch
                    _mExportFile = _mCommandString(0)
                    ' CommandString returns the same array and the directory was not removed, so
                    ' index 1 is the argument after it. An unlisted encoding name is ignored and
                    ' Encoding stays empty.
                    If CommandString.Length > 1 Then
                        If InListArray(CommandString(1), New String() {"UTF8", "bigendianunicode", "ascii", "unicode", "utf32", "utf7", "default"}, False) Then
                            _MEncoding = CommandString(1)
                        End If
                    End If
                Else
                    _mIsScenarioError = True
                    _mScenarioError = "Invalid export file type"
                    Exit Sub
                End If
            Case Else
                _mScenarioExtension = ""
                _mScenarioFile = ""
                _mIsScenarioError = True
                _mScenarioError = "Incorrect extension for scenario"
        End Select

        ' A scenario accepted without a jobbuilder switch marks the run as Batch, while JbRun or
        ' JbEdit are kept.
        If _mScenarioFile.Length > 0 And _mJobBuilderStatus.Length.Equals(0) Then _mJobBuilderStatus = "Batch"
    End Sub
End Class
End Namespace
