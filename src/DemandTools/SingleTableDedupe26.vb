' Declares the state of a Windows Forms user control that finds and merges duplicate records of
' one object. Only fields are declared here: grid controls and their format styles, data sets and
' views, retrieval helpers, and flags and counters for batch runs, merges, comparisons and blank
' or malformed data logging. Fields declared with New get their objects when the control is
' constructed. Every other reference field starts as Nothing until it is assigned.
Imports System.Text
Imports DemandTools.QueryStringCollection
Imports DemandTools.OPExtensions
Imports System.Data.SqlClient
Imports DemandTools.sForceDT
Imports VistaDB.Provider

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

#Region " Events "
    ''' <summary>
    ''' Because the event is Private, only code inside this class can add handlers to it or raise
    ''' it.
    ''' </summary>
    Private Event BatchProcessReady As BatchProcessReadyEventHandler
    ''' <summary>
    ''' This is a public Boolean with no initializer, so it reads False until it is set.
    ''' </summary>
    Public IsLoaded As Boolean
#End Region

#Region " Variables "
    Private _dedupeObject As String
    ''' <summary>
    ''' A class-level Dim field is Private in Visual Basic, the same as the fields declared with
    ''' Private.
    ''' </summary>
    Dim _describeObjectResults As salesforce.Sforce.DescribeSObjectResult

#End Region ' End Variables 

#Region " Scheduling Memebers "
    ''' <summary>
    ''' This is a public counter that starts at 0 when the control is constructed.
    ''' </summary>
    Public CurrentStep As Int32
#End Region ' End Scheduling Members

#Region " Public and Private Members "
    Private _getRecs As SelectIntoDupeSet
    Private _getRecsBulk As SelectIntoDupeSetBulk
    Dim _scenarioObjects As String()
#End Region

#Region " Merge Object Members "
    'most relevent to merge operation
    Dim _dtMergeObjs As New STD_MergeSubObjects
    Dim _mergeGroupKey As String
    Dim _mergeGroupSlaves As String()
    Dim _mergeGroupsBatch As String()
    Dim _mergeGroupsBatchIdx As Int32
    Private _afterDupeUserReassign As UserReassignList
    Dim _lfData As DTGlobals.LogFileEntry
    Dim _mShowPrompts As Boolean
    Dim _mScenarioDesc As String
    Dim _mCurrentScenarioFile As String
#End Region

#Region " Status Members "
    Dim _mergeTextAreaSep As String
    Dim _mergeTimeLeft As New MergeTime
    Dim _statusTextHolder As String
    Dim _startTime As DateTime
 
    Dim _mBatchProcess As Boolean
    ''' <summary>
    ''' Unlike most string fields here, this one is initialized, so it is never Nothing before its
    ''' first assignment.
    ''' </summary>
    Dim _mBatchExportFileName As String = ""
    Dim _mFormattedBatchExportFile As Boolean
    ''' <summary>
    ''' This builder is created with the control, so text can be appended at once without a null
    ''' check.
    ''' </summary>
    Dim _mergeText As New StringBuilder
    ' A batch run merges what it finds unless an export file is named or the run was started from
    ' the Run Scenario button.
    Dim _mMergeAfterBatch As Boolean = True
    Dim _mBatchError As String
    Dim _mShowHelpIcons As Boolean
    Private _mergeCount As Integer
    Dim _mergedObjectCount As Int32
    Private _mUseNewWhere As Boolean
#End Region

#Region "Parameters"
    ''' <summary>
    ''' WithEvents ties any handler declared with Handles on this field to whichever object the
    ''' field holds. Assigning a new object moves those handlers to it, and setting the field to
    ''' Nothing detaches them.
    ''' </summary>
    Private WithEvents _getDataFields As VistaDbUtil.RetreiveIntoVistaDb
    Dim _BulkCsvFile As String
    Private WithEvents _getDataFieldsBulk As VistaDbUtil.RetreiveIntoVistaDbFromBulkCsv
    Private WithEvents _getUpdateDataInfo As RetreiveIntoDataSetX_UpdateTableByID
    ''' <summary>
    ''' This and the two fields above are also WithEvents, so the same handler wiring applies when
    ''' they are reassigned.
    ''' </summary>
    Private WithEvents _getScoreBasedDupes As PullDuplicateData

    ''' <summary>
    ''' Each of these four format styles is a separate instance made with the control, so changing
    ''' one style does not change the others.
    ''' </summary>
    Private _inactiveUserStyle As New Janus.Windows.GridEX.GridEXFormatStyle
    Private _activeUserStyle As New Janus.Windows.GridEX.GridEXFormatStyle
    Private _groupUserStyle As New Janus.Windows.GridEX.GridEXFormatStyle
    Private _unknownStyle As New Janus.Windows.GridEX.GridEXFormatStyle

    Dim _readyForBatch As Boolean
    Dim _gridExDupesFirstRowDisplay As Integer

    Private _foundDupeStorage As FoundDuplicates
    ''' <summary>
    ''' This collection exists from construction, unlike _foundDupeStorage above, which is Nothing
    ''' until it is assigned.
    ''' </summary>
    Private _fileLoadedMasterHash As New FileLoadedMasters
    ''' <summary>
    ''' This public field has no initializer, so it stays Nothing until a caller assigns it.
    ''' </summary>
    Public SchedData As ScheduleData
    Dim _circularDependancyList As String()
#End Region

#Region " Turbo Merge Implementation "
    ''' <summary>
    ''' ReadOnly fixes the array reference after construction, but its elements can still be
    ''' changed. These are the objects the Salesforce merge call takes.
    ''' </summary>
    Private ReadOnly _sfMergeObjects() As String = {"Account", "Contact", "Lead"}
    ''' <summary>
    ''' This is declared without New, so it holds no dictionary until one is assigned.
    ''' </summary>
    Private _turboMerge As MergeDictionary
    Dim _vistaDbFileName As String
    Private _vistaAdapter As VistaDBDataAdapter
    ''' <summary>
    ''' This builder is also created at construction and is separate from _mergeText.
    ''' </summary>
    Dim _sqlCalls As New StringBuilder
    Dim _mergeData As MergeGlobalData
#End Region

#Region "Compare to Other Objects"
    Dim _suspendGridExEvents As Boolean
    Dim _compareUseCompare As Boolean
    Dim _compareWhereSoql As String
    Dim _compareWhereExpertMode As Boolean
    Private _compareGetIds As SelectIntoDataSetX
    Dim _isLoadingTempMergeData As Boolean

#End Region 'End Compare to Other Objects

#Region "Merge Status"
    Dim _isCurrentlyMerging As Boolean

#End Region

#Region "Non Salesforce Object Merge"
    Dim _NonSfdcMerge_MergeRecordFileName As String

#End Region

#Region "Event Handlers"
    Private _mRelationshipFields() As String

    Dim _STDRecordsAnalyzed As Integer

#End Region
#Region "Blank Data Logging"
    Dim _IsBlankObjectExists As Boolean
    ''' <summary>
    ''' This dictionary is created here; the blank and malformed data dictionaries stay Nothing
    ''' until a search hands its own over.
    ''' </summary>
    Dim _sfFieldsDictionary As New System.Collections.Generic.Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' The dictionary value type is Integer, one number per string key.
    ''' </summary>
    Private _BlankDataCollected As Dictionary(Of String, Integer)

#End Region

#Region "Malformed Data Logging"
    Private _MalformedDataCollected As Dictionary(Of String, Integer)

#End Region

    ''' <summary>
    ''' The field name and IContainer type match the Windows Forms designer pattern, in which
    ''' components are added to this container so they can be disposed with the control.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handler can touch controls
    ''' without marshalling.
    ''' </summary>
    Friend WithEvents dupeTimer As System.Windows.Forms.Timer
    Friend WithEvents MasterMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents GridEXDupes As Janus.Windows.GridEX.GridEX
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents PanelSep As System.Windows.Forms.Panel
    Friend WithEvents ExplorerBarDedupe As Janus.Windows.ExplorerBar.ExplorerBar
    Friend WithEvents ExplorerBarContainerControl1 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents ExplorerBarContainerControl2 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents ExplorerBarContainerControl3 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents ExplorerBarContainerControl4 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents ExplorerBarContainerControl5 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents ButtonSep As Janus.Windows.EditControls.UIButton
    Friend WithEvents _GroupBoxStage_03 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonExpand As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCollapse As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCheckAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCheckNone As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButton1 As Janus.Windows.EditControls.UIButton
    Friend WithEvents LabelNumberDupes As System.Windows.Forms.Label
    Friend WithEvents _GroupBoxStage_02 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonEditRule As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonNewRule As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonClearAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents _Panel_Bottom_NextPreva As Janus.Windows.EditControls.UIGroupBox
    ''' <summary>
    ''' None of the data sets, views or the binding source from here down use New, so each one is
    ''' Nothing until it is assigned.
    ''' </summary>
    Private _metaDataSet As System.Data.DataSet
    Private _reassignOwnerDataSet As System.Data.DataSet
    Private _childObjectDataTable As System.Data.DataTable
    Private _gridImageList As System.Windows.Forms.ImageList
    Private _vistaLinkedDataSet As System.Data.DataSet
    Private _vistaBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' This field and _useDupeBlocker are Int32, not Boolean, so they can hold more than two
    ''' states.
    ''' </summary>
    Private _useDuplicateManagement As Int32
    Private _dupeManagementDuplicateRuleDataSet As System.Data.DataSet
    Private _dupeManagementDuplicateRuleDataView As System.Data.DataView
    Private _useDupeBlocker As Int32
    Private _dupeBlockerDuplicateRuleDataSet As System.Data.DataSet
    Private _dupeBlockerDuplicateRuleDataView As System.Data.DataView
    Private _CompareWhereDataSet As System.Data.DataSet
    Private _CompareIdDataSet As System.Data.DataSet

End Class
