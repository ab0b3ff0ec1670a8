' Declares the designer-managed part of a Windows Forms UserControl: it disposes the component
' container, declares the grid, button, dialog, timer and help-icon controls, and holds the
' control's working state. The constructor calls InitializeComponent. Handler methods attach to
' the WithEvents fields through Handles clauses. The remaining fields hold datasets, query
' helpers, queue indexes and grid format styles for the rest of the class.
Imports Janus.Windows.GridEX

Imports salesforce
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Net.Mail

Imports System.Math


Imports System.Threading
Imports System.Security.Cryptography
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports CRMfusionDataLoader
Imports BVApiLibrary
Imports sForceDT.sForceBaseObject

Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Net.Http


Imports DemandTools.dtLicense


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ReassignOwnerCtl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone. components can be Nothing if the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base control releases its window handle and child controls here, so this call
            ' must not be skipped.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new instance to one moves any Handles-based
    ''' event handlers onto that instance.
    ''' </summary>
    Friend WithEvents CheckBoxShowGroup As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGridFit As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCheckAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents ButtonUnCheckAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents ButtonExportGrid As Janus.Windows.EditControls.UIButton
    Friend WithEvents SaveFileScenario As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileScenario As System.Windows.Forms.OpenFileDialog
    Friend WithEvents UiButtonClearScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents dupeTimer As System.Windows.Forms.Timer
    Friend WithEvents StatusCtl As DemandTools.StatusNewUI
    Friend WithEvents dupeTimerRetrieve As System.Windows.Forms.Timer
    Friend WithEvents SaveGrid As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GetSubObjTimer As System.Windows.Forms.Timer
    Friend WithEvents MasterMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents UiButtonStats As Janus.Windows.EditControls.UIButton
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon2 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon5 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon3 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon4 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon11 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon8 As DemandTools.HelpIcon
    Friend WithEvents TextBoxShortScenarioDescription As System.Windows.Forms.TextBox
    Friend WithEvents label_STD_ShortDescription As System.Windows.Forms.Label
    Friend WithEvents UiCheckBoxShowNonStandard As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents HelpIcon12 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon7 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon13 As DemandTools.HelpIcon
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents FindGridEx1 As DemandTools.FindGridEx
    Friend WithEvents WhereCond31 As DemandTools.WhereCond3
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager


    ''' <summary>
    ''' These defaults apply to every new instance: not loaded, prompts on, batch mode off, and no
    ''' object name set.
    ''' </summary>
    Private m_IsLoaded  As Boolean = False
    Private m_RoObject  As String = Nothing
    Private m_ShowPrompts As Boolean = True
    Private m_BatchMode As Boolean = False
    ''' <summary>
    ''' CurrentPage starts at 1, while the other counters and indexes here start at 0.
    ''' </summary>
    Private CurrentPage As Integer = 1
    Private m_currentMatchTabCount As Integer = 0
    Private newFinalMatch As New RO_Final

    Private MetaDataTable As DataTable
    Private ChildObjectDataTable As DataTable
    Private ReassignOwnerDataSet As DataSet
    Private DescribeObjectResults As salesforce.Sforce.DescribeSObjectResult

    ''' <summary>
    ''' getRecs and getRecsRet stay Nothing until they are assigned, so code must check them before
    ''' use.
    ''' </summary>
    Private getRecs As sForceDT.SelectIntoDataSetX
    Private getRecsRet As sForceDT.RetreiveIntoDataSetX


    ''' <summary>
    ''' The array stays Nothing until it is sized, and multiSelectFieldIDX starts at 0 before any
    ''' entry is stored.
    ''' </summary>
    Private multiSelectFields() As String  'store the picked up picklist values from multi-select pick list
    Private multiSelectFieldIDX As Integer = 0

    Private MainDataSet As New DataSet  'store the ReassignOwner Result
    Private rOObjects() As String  'store the object(s) to work on
    Private CurrentScenerio As DTdataStore.RO_Store

    ''' <summary>
    ''' This one is created at construction, so unlike getRecs it is never Nothing unless
    ''' reassigned.
    ''' </summary>
    Private getsubRecords As New sForceDT.SelectINIntoDataSetX  'to store the result of the query
    ''' <summary>
    ''' subQue stays Nothing until it is dimensioned. subQueIDX and currentQueIDX both start at 0.
    ''' </summary>
    Private subQue() As RoQueue
    Private subQueIDX As Integer = 0
    Private currentQueIDX As Integer = 0
    Private masterObjectIDs() As String

    ''' <summary>
    ''' The empty-string default means string operations on this field need no Nothing check.
    ''' </summary>
    Private batchScenarioName As String = ""    'to be used for batch load


    ''' <summary>
    ''' Public and created at construction, so outside code can read or replace it directly.
    ''' </summary>
    Public schedData As New ScheduleData

    Private m_ShowHelpIcons As Boolean = True
    Private m_CurrentScenarioFile As String = String.Empty

    ''' <summary>
    ''' Each control instance creates its own four format styles, and every grid row given one of
    ''' them shares that single instance.
    ''' </summary>
    Private inactiveUserStyle As New GridEXFormatStyle
    Private activeUserStyle As New GridEXFormatStyle
    Private groupUserStyle As New GridEXFormatStyle
    Private unknownStyle As New GridEXFormatStyle

    ''' <summary>
    ''' In VB, the field initializers above run before this body, so MainDataSet and the styles
    ''' already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub


End Class
