Imports System.IO
Imports Janus.Windows.GridEX
Imports Janus.Windows.EditControls
Imports salesforce
Imports RallaRex
Imports FentaLio
Imports DemandTools.FindMatches

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FindIDs_2
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base UserControl is disposed even if releasing the
        ' component list throws.
        Try
            ' Components are released only on an explicit Dispose (disposing = True), not during
            ' finalization. The field stays Nothing when no designer component registered itself,
            ' hence the check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose runs last, after this control's own components, and in every case.
            ' It releases the window handle and child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents UiGroupBoxGridHolder As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxGridControl As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonFindMatches As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonExportData As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonExpand As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCollapse As Janus.Windows.EditControls.UIButton
    Friend WithEvents MasterMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents UiButtonCheckNone As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCheckAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents HelpIcon1 As HelpIcon
    Friend WithEvents HelpIcon3 As HelpIcon
    Friend WithEvents HelpIcon4 As HelpIcon
    Friend WithEvents HelpIcon9 As HelpIcon
    Friend WithEvents HelpIcon8 As HelpIcon
    Friend WithEvents HelpIcon5 As HelpIcon
    Friend WithEvents HelpIcon6 As HelpIcon
    Friend WithEvents HelpIcon10 As HelpIcon
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents UiCheckBoxUseBulk As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents TimerShowStatusBulk As System.Windows.Forms.Timer
    Friend WithEvents UiGroupBox6 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonMatchReport As Janus.Windows.EditControls.UIButton
    Friend WithEvents HelpIcon11 As HelpIcon
    Friend WithEvents helpIcon_190 As HelpIcon
    Friend WithEvents wc3 As WhereCond3
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

    Private m_Object As String = ""
    Public isLoaded As Boolean = False
    ''' <summary>
    ''' Pages are numbered from 1 to match __Page01 through __Page04, so this must never start at 0.
    ''' </summary>
    Private CurrentPage As Integer = 1                          'Controls which "page" the tabs are on so that "next"  brings them to the next page
    ''' <summary>
    ''' Field initializers run before the constructor body. The exporter therefore takes the CSV
    ''' delimiter, qualifier, encoding and quoting settings as they stand when this control is
    ''' created.
    ''' </summary>
    Private saveData As New DataTableExporter(StartupGlobals.DTGlobalPrims.CSV_Delimeter, StartupGlobals.DTGlobalPrims.CSV_TextQualifier, StartupGlobals.DTGlobalPrims.CSV_Encoding, StartupGlobals.DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
    Public CurrentMatchTabCount As Integer = 0
    ''' <summary>
    ''' The DataSet is created up front, so InputData is not Nothing when the control is first used.
    ''' </summary>
    Private InputData As New DataSet
    ''' <summary>
    ''' The scenario object also exists from construction, so InputData and inScen can be read
    ''' before any scenario is loaded.
    ''' </summary>
    Private inScen As New DTdataStore.FindIDsMulti

    Private GridExFIDSFirstRow As Integer = 0

    ''' <summary>
    ''' Defaults describe an interactive run: batch mode off and prompts shown. A batch caller has
    ''' to change both explicitly.
    ''' </summary>
    Private m_BatchMode As Boolean = False
    Private m_ShowPrompts As Boolean = True

    ' Batch run variables
    Public batchScenarioName As String = ""                           ' The scenario
    Public batchDataFile As String = ""                               ' The input file
    Public batchTableName As String = ""                              ' Table name
    Public batchOutputFileName As String = ""                         ' The output file


    ' Custom Batch run events
    Private Event BatchScenarioLoaded As BatchScenarioLoadedEventHandler
    Public Event BatchFindIDsFinalSave As BatchFindIDsFinalSaveEventHandler


    ' Scheduler's schedule data
    Public schedData As New ScheduleData


    Private m_ShowHelpIcons As Boolean = True                       ' Show the help icons
    Public hiddenGlobalShowKeysInOutput As Boolean = False      ' for batch mode only. Can be manually set in the calling module to override the saved setting. 
    ''' <summary>
    ''' Stays False until the bulk uploader is selected. bulkDataProcess is not created here, so it
    ''' is Nothing until assigned.
    ''' </summary>
    Private m_isBulk As Boolean = False                             ' True if using bulk data uploader
    ''' <summary>
    ''' Starts empty, meaning no scenario file is associated with the control yet.
    ''' </summary>
    Private _mCurrentScenarioFile As String = ""                          ' The current scenario file

    ''' <summary>
    ''' InitializeComponent must run before any designer control is touched, because every
    ''' WithEvents control field is Nothing until then. The field initializers above run earlier, so
    ''' they must not refer to those controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
