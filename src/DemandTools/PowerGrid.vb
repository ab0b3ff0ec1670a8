' Partial designer-generated user control that brings together a GridEX grid, buttons, help icons,
' dialogs, timers and a web browser with the state it works on. The constructor builds the child
' controls, and Dispose releases the designer's component container before the base control. The
' instance fields hold the grid's data and view, query text and field lists, sort state,
' cell-change tracking, format styles and data helper objects.
Imports Janus.Windows.GridEX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PowerGrid

    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' In VB, the field initializers below run after the base constructor and before
    ''' InitializeComponent, so those helper objects already exist while the designer controls are
    ''' being built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing True), and only if
            ' it was ever created.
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
    ''' Because these are WithEvents fields, assigning a new control to one moves its Handles-bound
    ''' event handlers to the new instance.
    ''' </summary>
    Friend WithEvents UiButtonClearScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents JunkFilterUI1 As DemandTools.JunkFilterUI
    Friend WithEvents CampaignTimer As System.Windows.Forms.Timer
    Friend WithEvents UiButtonExportData As Janus.Windows.EditControls.UIButton
    Friend WithEvents SaveFileDialogExportGrid As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ExplorerBarImages As System.Windows.Forms.ImageList
    Friend WithEvents SaveGrid As System.Windows.Forms.SaveFileDialog
    Friend WithEvents HelpIcon8 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon2 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon4 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon32 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon64 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon128 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon256 As DemandTools.HelpIcon
    Friend WithEvents UiGroupBoxBottom As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents UiButtonPostDataExit As Janus.Windows.EditControls.UIButton
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents PowerGridTodayWebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents pGrid As Janus.Windows.GridEX.GridEX
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pGridImageList As System.Windows.Forms.ImageList
    Friend WithEvents FindReplaceGridEx1 As DemandTools.FindReplaceGridEx
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents checkListBoxDT_Transforms As DemandTools.CheckListBoxDT_Tree
    Friend WithEvents ExplorerBarContainerControl1 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl

#Region "Member Variables and Properties"
    Private m_DataLoaded As Boolean = False
    Private m_Object As String = String.Empty
    'get the data through datasets
    Private dtGET As New sForceDT.SelectIntoDataSetX
    Private dtRetrieve As New sForceDT.RetreiveIntoDataSetX
    'campaign objs
    Private CampaignInsert As New sForceDT.BatchInsertObjects
    Private ContactUpdate As New sForceDT.BatchUpdateObjects

    Private GRIDdataSet As DataSet
    Private GRIDdataView As DataView
    Private getDataSOQL As String
    Private getFields() As String
    Private getTypes() As Integer
    Private getWhereDS As DataSet
    Private getWhereExpertMode As Boolean
    Private getFieldDataSet As DataSet
    ''' <summary>
    ''' Both sort arrays start as Nothing, so code must check for Nothing before reading their
    ''' length or elements.
    ''' </summary>
    Private CurrentSortOrder() As String
    Private CurrentSortAscending() As Boolean
    Private TransformFunctions As New EvalFunctions
    Friend WithEvents saveInfo As GridAction
    Private SearchStack As New ArrayList
    Private LimitFoundRowsUsed As Boolean = False
    Private SelectionSetFoundRowsUsed As Boolean = False
    Private m_CurrentLayout As New DTdataStore.GridLayout
    Private LoadAdditionalData As Boolean = False
    Private dtsfMergeObjs As New STD_SalesforceMergeObjects
    Private defaultWidth As Integer = 120
    Private objectCanBeDeleted As Boolean = False

    ''' <summary>
    ''' Both start as Nothing, so their events are handled only after an object has been assigned.
    ''' </summary>
    Friend WithEvents ReloadDataObj As ReloadData
    Friend WithEvents RetreiveDataIntoDataSet As sForceDT.RetreiveIntoDataSetX_UpdateTableByID


    ''' <summary>
    ''' Dim at class level declares a Private field.
    ''' </summary>
    Dim MoveToAccountID As String = String.Empty

    Private changeDataInfo As New cellChangeDictionary

    ''' <summary>
    ''' Both start as Nothing explicitly, so readers must test for Nothing before indexing or
    ''' reading tables.
    ''' </summary>
    Private m_URLNames() As String = Nothing
    Private m_URLDataSet As DataSet = Nothing
    Private NoURLEnrichDataSet As Boolean = False


    Private setProperCase As New NameCase(False)
    Private ExtraFieldLookups As FieldLookups
    Private PowerGridTodayVisible As Boolean = False


    Private m_CurrentScenarioFile As String = ""
    Private _suspendGridExEvents As Boolean = False
    Private _selectedMenuRow As Integer
    Private _selectedMenuColumn As Integer
    ''' <summary>
    ''' Each control instance gets its own three format styles, so changing one instance's styles
    ''' does not affect another instance.
    ''' </summary>
    Private gridStyle_ChangedStyle As New GridEXFormatStyle
    Private gridStyle_NoEdit As New GridEXFormatStyle
    Private gridStyle_Delete As New GridEXFormatStyle
    Private _mTopGridRow As Integer = 0
    Private _mPostTopRow As Integer = 0
    Private originalGridFontSize As Single

    'added to handle mouse events that might happen in a random order
    Private eventOrder As New ArrayList

#End Region

    ''' <summary>
    ''' This is a public field rather than a property, so setting it raises no event and runs no
    ''' validation.
    ''' </summary>
    Public IsLoaded As Boolean = False

    ''' <summary>
    ''' Each control instance creates its own MoreFields object when the instance is constructed.
    ''' </summary>
    Private MoreFieldDialog As New MoreFields

End Class
