' Holds the designer-managed part of a user control: Janus grid and edit controls, plus state
' fields for paging, a data set, formula evaluation, batch scheduling and bulk updates. The
' constructor builds the child controls, and Dispose releases the component container before
' handing off to the base class.
Imports System.Threading
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Janus.Windows.GridEX
Imports DataTableExport
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mc18
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents UiGroupBoxInformation As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCheckBoxAllFile As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxFailFile As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxSuccessFile As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents HelpIcon11 As HelpIcon
    Friend WithEvents FindGridEx1 As FindGridEx
    Friend WithEvents wc3 As WhereCond3
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

    Public IsLoaded As Boolean = False
    Private m_Object As String = ""
    Private CurrentPage As Integer = 1
    Private mc18DataSet As DataSet
    Private dtGet As New sForceDT.SelectIntoDataSetX
    Private GlobalDataRow As DataRow
    ''' <summary>
    ''' Created by its field initializer before the constructor body runs, so its WithEvents
    ''' handlers are attached from construction onward.
    ''' </summary>
    Private WithEvents FormulaEval As New Evaluator
    Private GlobalCurrentFormula As String
    Private ErrorCount As Integer = 0
    Private m_ShowHelpIcons As Boolean = False

    Public BatchScenario As String = ""
    Public BatchMode As Boolean = False
    Public schedData As New ScheduleData
    Private m_CurrentScenarioFile As String = String.Empty
    Private WithEvents bulkUpdateGo As BulkEffect
    Private ignoreBlankUpdateHash As Hashtable
    Private BulkBaseRestoreName As String

    ''' <summary>
    ''' Left as Nothing until assigned elsewhere, while m_UpdatedIdx starts at zero.
    ''' </summary>
    Private m_UpdatedDataFields() As String
    Private m_UpdatedIdx As Integer = 0

    Private errorStyle As New GridEXFormatStyle
    Private changeStyle As New GridEXFormatStyle

#Region "Events"

    Private m_showPrompts As Boolean = True
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when no container-owned parts were added, and a False disposing
        ' means a finalizer call, where managed objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base control always releases its own handle.
        MyBase.Dispose(disposing)
    End Sub

End Class
