' Holds the lead conversion control's shared state fields, its constructor and the disposal of its
' designer-created components.
Option Strict On
Option Explicit On

Partial Public Class LeadConverstionCtl
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer

    Public CompareContacts As Boolean = False
    Public CompareAccounts As Boolean = False

    ''' <summary>
    ''' Paging starts at 1, so page numbers are one-based unless something changes this field.
    ''' </summary>
    Public CurrentPage As Integer = 1
    Public IsLoaded As Boolean = False

    Public CurrentMatchTabCount As Integer = 0

    Private _mCurrentScenarioFile As String = ""

    ''' <summary>
    ''' Each of these four style objects is created once per control instance, so every use of a
    ''' field shares that same style object.
    ''' </summary>
    Private _inactiveUserStyle As New Janus.Windows.GridEX.GridEXFormatStyle
    Private _activeUserStyle As New Janus.Windows.GridEX.GridEXFormatStyle
    Private _groupUserStyle As New Janus.Windows.GridEX.GridEXFormatStyle
    Private _unknownStyle As New Janus.Windows.GridEX.GridEXFormatStyle

    Private _ColourCodeUsers As Boolean = True
    Private _ColourCodeMatches As Boolean = True


    Private _useDupeBlocker As Boolean = False

    Private _gridFirstRowDisplay As Integer = 0


    Private autoUpdateDisplayConversionStatus As Integer = 10000

    Private _RunMode As Boolean = False
    Private _BatchMode As Boolean = False

    Private _ExportFileName As String = ""
    Private _ExportFileFormatted As Boolean = False


    Private _mShowHelpIcons As Boolean = False

    Private _mHanlonate As Boolean = False
    Private _mHanlonateField As String = ""
    Private _mInputFileObjectPrefix As String = ""

    ''' <summary>
    ''' InitializeComponent builds the designer-defined child controls, so it must run before
    ''' anything touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base class still disposes even if disposing the components
        ' throws.
        Try
            ' Components are released only on an explicit dispose, and only if the container was
            ' ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
