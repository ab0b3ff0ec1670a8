' A Windows Forms user control, declared as a partial class, that holds the child controls for a
' mass insert, update, delete, upsert, undelete and export tool, along with the private state
' behind such runs. The fields keep one batch helper for each of five operations, one tree node
' for each of six operations, completion, cancel and error flags, restore file details, scheduling
' data and zip size limits. The constructor only builds the child controls. Dispose frees the
' component container and then the base control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MassEffectNew
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base class still release the control's handle and children even if
        ' disposing the container throws.
        Try
            ' The container is freed only on explicit disposal (disposing True), not on the
            ' finalizer path, and only when it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' Every WithEvents field stays Nothing until InitializeComponent assigns it, and assigning one
    ''' hooks up any handler declared with a Handles clause for it.
    ''' </summary>
    Friend WithEvents LabelErrorCount As System.Windows.Forms.Label
    Friend WithEvents LabelErrorText As System.Windows.Forms.Label
    Friend WithEvents UiRadioButtonUnDelete As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiGroupBoxBulkSettings As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents LabelBatchSize As System.Windows.Forms.Label
    Friend WithEvents IntegerUpDownBulkSize As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents UiCheckBoxSerial As Janus.Windows.EditControls.UICheckBox
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may touch these controls
    ''' directly.
    ''' </summary>
    Friend WithEvents BulkDoneTimer As System.Windows.Forms.Timer
    Friend WithEvents UiGroupBox4 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCheckBoxCombineFile As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxErrorFile As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxSuccessFile As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents HelpIcon4 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon3 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon2 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon6 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon8 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon12 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon11 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon5 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon10 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon9 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon7 As DemandTools.HelpIcon
    Friend WithEvents uIGroupBoxMapping_Control As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBoxSorting As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents lblLabelLimit As System.Windows.Forms.Label
    Friend WithEvents TextBoxLimitObjects As System.Windows.Forms.TextBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents uIGroupBoxMeErrors As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents TextBoxMassEffectErrors As System.Windows.Forms.TextBox
    Friend WithEvents SplitterErrors As System.Windows.Forms.Splitter
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

#Region " Class level declarations "

    Private _batchMode As Boolean = False
    Private _batchScenario As String = ""
    ''' <summary>
    ''' The log entry, tree nodes, transform functions, export dictionary and restore builder are
    ''' created by field initializers, which run before the constructor body.
    ''' </summary>
    Private _logFileData As New DTGlobals.LogFileEntry
    Private _massUpdateDataFile As String
    Private _massUpdateTable As String
    Private _massUpdateDataSet As DataSet

    Private _batchInsert As sForceDT.BatchInsertObjects
    Private _batchUpdate As sForceDT.BatchUpdateObjects
    Private _batchDelete As sForceDT.BatchDeleteObjects
    Private _batchUpsert As sForceDT.BatchUpSertObjects
    Private _batchUnDelete As sForceDT.BatchUnDeleteObjects

    ''' <summary>
    ''' Each node is created with its operation name as its caption, giving six nodes. Export has a
    ''' node but no batch helper field among the five above.
    ''' </summary>
    Private _insertNode As New LidorSystems.IntegralUI.Lists.TreeNode("Insert")
    Private _updateNode As New LidorSystems.IntegralUI.Lists.TreeNode("Update")
    Private _deleteNode As New LidorSystems.IntegralUI.Lists.TreeNode("Delete")
    Private _upsertNode As New LidorSystems.IntegralUI.Lists.TreeNode("Upsert")
    Private _exportNode As New LidorSystems.IntegralUI.Lists.TreeNode("Export")
    Private _undeleteNode As New LidorSystems.IntegralUI.Lists.TreeNode("Undelete")

    Private _massEffectCacheLoaded As Boolean = False
    ''' <summary>
    ''' These events are Private, so only code inside this class can raise them or handle them.
    ''' </summary>
    Private Event DataLoaded As DataLoadedEventHandler
    Private Event ScenarioLoaded As ScenarioLoadedEventHandler
    Private Event MassEffectComplete As MassEffectCompleteEventHandler

    ''' <summary>
    ''' Starts at -1 rather than 0.
    ''' </summary>
    Private _dataLoadSize As Integer = -1

    Private _restoreTableName As String
    Private _restoreFileName As String
    Private _meError As Boolean = False
    Private RestoreString As New System.Text.StringBuilder
    Private _massEffectDone As Boolean = False
    Private _massEffectCancelled As Boolean = False
    Private _extraEndMessage As String = String.Empty
    Private _currentObject As String
    Private _forceRestoreFileDueToMerges As Boolean
    Public SchedData As New ScheduleData
    Private _lastMenuPoint As System.Drawing.Point
    Private _nonStandardId As Boolean = False

    Private _transformFunctions As New EvalFunctions

#End Region

    Private _lastErrorCount As Integer = 0
    ''' <summary>
    ''' Because BulkJob is WithEvents, reassigning it moves any Handles BulkJob handlers from the
    ''' old job to the new one.
    ''' </summary>
    Friend WithEvents BulkJob As sfBulkDataJob
    Private _IgnoredBlankEntryHash As Hashtable
    Private _tempCsvDataFile As String


    Private _bulkMergeTransColumns As ArrayList
    Private _tempCsvSentFile As String

    Private _mCurrentScenarioFile As String = ""

    Private _mExportObjectDic As New ExportObjectInformationDictionary

    Private _maxZipFileCompressedSize As Integer = 10240000 '10 MB limit to a file 
    ''' <summary>
    ''' The uncompressed limit, 20480000, is exactly twice the compressed one. Both are byte counts
    ''' that fit in an Integer.
    ''' </summary>
    Private _maxZipFileUncompressedSize As Integer = 20480000

    ''' <summary>
    ''' Starts as Nothing, so any reader must allow for Nothing until it is assigned.
    ''' </summary>
    Private _FileSizeData As DTGlobals.FileSizeLimitDictionary = Nothing

    Public isLoaded As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, because every designer control field is Nothing until it
    ''' does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
