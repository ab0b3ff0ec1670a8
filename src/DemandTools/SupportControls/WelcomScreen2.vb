' Hosts the welcome screen: an explorer bar of tool entries beside an embedded browser that shows
' a news page. Clicking the welcome group, whether caught as a mouse click or as a group click,
' feeds the configured today-screen address into NewsAndUpdates. That property appends the
' organisation, user, validity dates, e-mail and tool version as query parameters and navigates
' the browser. Clicking an item either opens its help page or starts the matching tool through the
' shared ToolsControl, depending on where in the bar the click landed.
Imports DemandTools.DTGlobals
Imports StartupGlobals

Namespace SupportControls
Public Class WelcomScreen2

    ''' <summary>
    ''' Write-only, so the style is pushed in from outside and never read back here.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As VisualStyleInformation
        Set(ByVal value As VisualStyleInformation)
            ' Only the first colour scheme of the style manager is updated, copying the three
            ' style values in turn.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub



    Public ReadOnly Property CurrentInfoUrl() As String
        Get
            ' Any exception from the browser is swallowed here, so callers always get a string.
            Try
                ' Before any page has loaded there is no Url, and the empty string is returned
                ' instead.
                If Not IsNothing(AxWebBrowserToday.Url) Then
                    Return AxWebBrowserToday.Url.OriginalString
                Else
                    Return ""
                End If
            Catch ex As Exception
                Return ""
            End Try

        End Get

    End Property

    Public WriteOnly Property NewsAndUpdates() As String
        Set(ByVal value As String)
            ' Navigation happens only when the new address differs, ignoring case, from the
            ' address the browser currently reports.
            If Not value.ToLower.Equals(CurrentInfoUrl.ToLower()) Then
                Dim tmp1 As String = value.Trim(New Char() {"/"c})

                ' The dates are formatted in the invariant culture, so "/" stays a slash whatever the
                ' machine's date separator.
                tmp1 += "?OrgId=" & DTGlobalUserVars.OrganizationID & "&UserId=" & DTGlobalUserVars.CurrentUserID & "&ValidTo=" & DTGlobalUserVars.ValidTo.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "&ValidFrom=" & DTGlobalUserVars.ValidFrom.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "&CurrentUserEmail=" & Uri.EscapeDataString(If(DTGlobalUserVars.CurrentUserEmail, "")) & "&ToolVersion=" & DTGlobalPrims.ToolVersion
                ' The e-mail is taken as an empty string when Nothing and is percent-escaped
                ' before the composed address is loaded.
                AxWebBrowserToday.Navigate(tmp1)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads always return an empty string, and any value assigned is discarded.
    ''' </summary>
    Public Property AccountInformation() As String
        Get
            Return ""
        End Get
        Set(ByVal value As String)
            Return
        End Set
    End Property

    ''' <summary>
    ''' Runs on mouse clicks anywhere on the bar and hit-tests the group under the pointer.
    ''' </summary>
    Private Sub ExplorerBar1MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ExplorerBar1.MouseClick

        Dim eg = ExplorerBar1.GetGroupAt(e.X, e.Y)

        ' The group key is compared in lower case, so any casing of "welcomescreen" matches.
        If (Not IsNothing(eg)) AndAlso (eg.Key.ToLower = "welcomescreen") Then
            NewsAndUpdates = DTGlobalPrims.TodayScreenURL
        End If
    End Sub

    Private Sub ExplorerBar1ItemClick(ByVal sender As Object, ByVal e As Janus.Windows.ExplorerBar.ItemEventArgs) Handles ExplorerBar1.ItemClick
        ' The click point is read from the current mouse position, converted to the bar's client
        ' coordinates.
        Dim p As Point = ExplorerBar1.PointToClient(MousePosition)
        ' A click at x of 32 or less opens the item's help page, and anything further right opens
        ' the tool itself. For example, "zipfix" at x = 20 starts HelpUrl with "?pageid=ZipFix",
        ' while at x = 200 it matches no case in the second Select, so nothing happens.
        If p.X <= 32 Then
            Select Case e.Item.Key.ToLower
                Case "ro"
                    ' Process.Start hands each help address to the system's default handler.
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=Reassign_Ownership ")
                Case "masseffect"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=masseffectbulk")
                Case "masschange"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=MassChange_-_Single_Table_Data_Manipulation")
                Case "massbackup"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=MassBackup")
                Case "massbulkbackup"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=BulkBackup")
                Case "zipfix"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=ZipFix")
                Case "lead2contactdedupe"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=Lead2Contact_DeDuplication")
                Case "lead2accountdedupe"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=Lead2Account_DeDuplication")
                Case "leadconversion"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=lead_conversion")
                Case "addressverification"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=AddressVerify")
                Case "masschangebatch"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=MassChange_Batch_-_Edit")
                Case "singletablededupe"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=Single_Table_Dedupe")
                Case "findids"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=find_report_ids")
                Case "connect"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=emailconnect")
                Case "massimpact"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=MassImpact_Wizard")
                Case "powergrid"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=PowerGrid")
                Case "reportedit"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=report_edit")
                Case "options"
                    Process.Start(DTGlobalPrims.HelpUrl & "?pageid=DemandTools_Options")
                Case "help"
                    ' "help" behaves the same in both branches, showing the general help with an
                    ' empty topic.
                    DTGlobalPrims.ToolsControl.ShowHelp("")
                Case "about"
                    Dim offForm As New About
                    ' The dialog gets the application's visual style before it is shown modally.
                    SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, offForm, offForm.officeFormAdornerDT)
                    offForm.ShowDialog()

            End Select
        Else
            ' Keys without a case here, such as "zipfix" or "masschange", do nothing when clicked
            ' outside the help area.
            Select Case e.Item.Key.ToLower
                Case "ro"
                    DTGlobalPrims.ToolsControl.ShowReassignOwnerToolAsync()

                Case "masseffect"
                    DTGlobalPrims.ToolsControl.ShowMassEffectNewToolAsync()
                Case "massimpact"
                    ' The "massimpact" key starts the MassChange18 tool.
                    DTGlobalPrims.ToolsControl.ShowMassChange18Async()

                Case "massbackup"
                    DTGlobalPrims.ToolsControl.ShowMassBackupAsync()

                Case "massbulkbackup"
                    DTGlobalPrims.ToolsControl.ShowMassBulkBackupAsync()

                Case "singletablededupe"
                    DTGlobalPrims.ToolsControl.ShowStdAsync()
                Case "leadconversion"
                    DTGlobalPrims.ToolsControl.ShowLeadConversionToolAsync()


                Case "powergrid"
                    DTGlobalPrims.ToolsControl.ShowPowerGridAsync()
                Case "reportedit"
                    DTGlobalPrims.ToolsControl.ShowReportEdit28Async()

                Case "findids"
                    DTGlobalPrims.ToolsControl.ShowNewFindIDsAsync()
                Case "help"
                    DTGlobalPrims.ToolsControl.ShowHelp("")
                Case "options"
                    ' Options is shown modally, with the same styling step as About, and only from
                    ' this branch.
                    Dim offForm As New Options
                    SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, offForm, offForm.officeFormAdornerDT)
                    offForm.ShowDialog()


                Case "about"
                    Dim offForm As New About
                    SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, offForm, offForm.officeFormAdornerDT)
                    offForm.ShowDialog()

                Case "connect"

                    DTGlobalPrims.ToolsControl.ShowEmailConnectAsync()
            End Select
        End If
    End Sub

    Private Sub ExplorerBar1GroupClick(ByVal sender As Object, ByVal e As Janus.Windows.ExplorerBar.GroupEventArgs) Handles ExplorerBar1.GroupClick
        ' This repeats the welcome-group reload for clicks that the bar reports as group clicks.
        Select Case e.Group.Key.ToLower
            Case "welcomescreen"
                NewsAndUpdates = DTGlobalPrims.TodayScreenURL
        End Select
    End Sub


End Class
End Namespace
