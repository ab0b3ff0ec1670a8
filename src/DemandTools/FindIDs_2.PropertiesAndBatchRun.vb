' Drives a matching run that finds record IDs, and sets the modes of the panel that hosts it. In
' batch mode, RunBatch checks its inputs and starts the data load. The import control's DataLoaded
' event then loads the batch scenario. The scenario-loaded event runs FindMatchingObjects, the
' done event exports to the output file, and the final-save event may end the application. The
' command-line LoadOnly flag stops this chain before matching and export. Setting a property such
' as ShowHelpIcons or IsBulk pushes its value into child controls right away.
Imports FentaLioLib
Imports EvbeNia
Imports FentaLioLib.MatchMachine


Imports System.Data.OleDb
Imports System.Web.Mail
Imports System.IO
Imports System.Math
Imports salesforce.Sforce
Imports SalesforceSoapDataLoader
Imports System.Web.HttpUtility
Imports LidorSystems.IntegralUI.Lists
Imports Janus.Windows.GridEX

Partial Public Class FindIDs_2
    Inherits System.Windows.Forms.UserControl

    Private WithEvents doData As FindMatches

    Private WithEvents bulkDataProcess As BulkLoadToVistaDb

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(VSI As DTGlobals.VisualStyleInformation)

            ' Only the first color scheme is updated; the style values arrive untyped and are cast
            ' to the Janus enums.
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(VSI.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(VSI.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = VSI.OfficeCustomColor
        End Set
    End Property


    Public Sub RunBatch()


        ' Each fatal check logs a message, calls EndDemandTools(False) and returns, so a batch run
        ' never reaches the load with bad input.
        If batchDataFile.Length = 0 Then
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("FindID's", "", "", "No data file provided")
            util.EndDemandTools(False)
            Exit Sub
        End If
        ' Dir returns an empty string when no file matches the path, which is how a missing file
        ' is detected here.
        If Dir(Me.batchDataFile).Length = 0 Then
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("FindID's", "", "", "Could not find data file: " & batchDataFile)
            util.EndDemandTools(False)
            Exit Sub
        End If

        ' Delimited files need no table name, but any other source does: "in.csv" passes with an
        ' empty table name, while "in.mdb" with an empty table name stops the run.
        If Not (batchDataFile.ToLower.EndsWith("csv") Or batchDataFile.ToLower.EndsWith("tab")) AndAlso batchTableName.Length = 0 Then
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("FindID's", "", "", "No data table name provided")
            util.EndDemandTools(False)
            Exit Sub
        End If

        ' A missing output name is only logged; the run goes on, and ExportDataBatch later
        ' receives the empty name.
        If batchOutputFileName.Length = 0 Then
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("FindID's", "", "", "No output data file given")
        End If

        ' RunBatch ends after starting the load; the run continues in the DataLoaded handler
        ' below.
        If Not Me.__DataImport1.loadBatchData(Me.batchDataFile, Me.batchTableName) Then
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("FindID's", "Load Data", "", "Could not load data")
            util.EndDemandTools(False)
            Exit Sub
        End If

    End Sub

    Private Sub FindIDs_2_BatchFindIDsDone() Handles Me.BatchFindIDsDone
        ' With LoadOnly set, matching runs only if triggered some other way, and nothing is
        ' exported.
        If (Not StartupGlobals.DTGlobalPrims.commandLineParse.LoadOnly) Then

            Me.ExportDataBatch(Me.batchOutputFileName)
        End If
    End Sub

    Private Sub FindIDs_2_BatchFindIDsFinalSave() Handles Me.BatchFindIDsFinalSave
        ' The application closes after the final save only when the schedule data asks for it;
        ' otherwise the panel stays open.
        If (Me.schedData.EndOnBatchDone = True) Then util.EndDemandTools(False)

    End Sub

    Private Sub FindIDs_2_BatchScenarioLoaded() Handles Me.BatchScenarioLoaded
        If (Not StartupGlobals.DTGlobalPrims.commandLineParse.LoadOnly) Then

            Me.FindMatchingObjects()
        End If
    End Sub

    Private Sub __DataImport1_DataLoaded() Handles __DataImport1.DataLoaded
        ' In batch mode, loaded data leads straight into the scenario. Interactively, new data
        ' discards the current scenario and object choice.
        If Me.BatchMode = True Then
            Me.LoadScenario(Me.batchScenarioName)
        Else
            clearScenario(True)
            UiComboBoxChangeObject.Text = "None Selected"
        End If

    End Sub

    Private Sub __DataImport1_FileAndTableProvide() Handles __DataImport1.FileAndTableProvide
        clearScenario(True)
        UiComboBoxChangeObject.Text = "None Selected"
    End Sub

    Public Property CurrentScenarioFile() As String
        Get
            Return _mCurrentScenarioFile
        End Get
        Set(ByVal value As String)
            _mCurrentScenarioFile = value
        End Set
    End Property
    Public Property ShowHelpIcons() As Boolean
        Get
            Return m_ShowHelpIcons
        End Get
        Set(ByVal value As Boolean)
            m_ShowHelpIcons = value
            setHelpIconVisibility(Me, value)
        End Set
    End Property
    ''' <summary>
    ''' Walks the control tree recursively. A control whose name starts with "helpicon" takes the
    ''' stored m_ShowHelpIcons value, and its children are not visited; vis is only passed down.
    ''' </summary>
    Public Sub setHelpIconVisibility(ByRef ParentCtl As Control, ByVal vis As Boolean)
        For Each c As Control In ParentCtl.Controls
            If c.Name.ToLower.StartsWith("helpicon") Then
                c.Visible = m_ShowHelpIcons
            Else
                setHelpIconVisibility(c, vis)
            End If
        Next
    End Sub
    Public Property BatchMode() As Boolean
        Get
            Return m_BatchMode
        End Get
        Set(ByVal value As Boolean)
            m_BatchMode = value
        End Set
    End Property
    Public Property ShowPrompts() As Boolean
        Get
            Return m_ShowPrompts
        End Get
        Set(ByVal value As Boolean)
            m_ShowPrompts = value
        End Set
    End Property

    Public Sub FillDedupeObjects()
        ' Runs once per panel. isLoaded is set only when listing the objects succeeded, so a failed
        ' fill is retried.
        If isLoaded Then Exit Sub
        Dim Objects As salesforce.Sforce.DescribeGlobalSObjectResult
        Dim listFailed As Boolean = False
        Me.Refresh()

        Try
            Me.UiComboBoxChangeObject.Items.Clear()
            ' Only queryable objects are offered, since matching has to query the chosen object.
            For Each Objects In StartupGlobals.DTGlobalMetaData.SalesforceObjects.sobjects
                If Objects.queryable = True Then
                    Me.UiComboBoxChangeObject.Items.Add(Objects.name)
                End If
            Next

        Catch ex As Exception
            listFailed = True
            If StartupGlobals.DTGlobalUserVars.ShowPrompts = True AndAlso Me.ShowPrompts = True Then
                MsgBox("Error accessing data from salesforce", MsgBoxStyle.Critical, "DemandTools")
            Else
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("FindID's", "", "", "Error accessing data from salesforce: " & ex.Message)
            End If
        End Try

        ' Organization types starting with "prof" cannot use bulk mode; this runs even when the
        ' object list failed.
        If StartupGlobals.DTGlobalPrims.OrganizationType.ToLower.StartsWith("prof") Then
            Me.UiCheckBoxUseBulk.Enabled = False  'this will be dependent on user permissions when scheduler is enabled and has proper security
        End If

        nextPrev(0)

        If Not listFailed Then isLoaded = True
    End Sub
    Public Property IsBulk() As Boolean
        Get
            Return m_isBulk
        End Get
        Set(ByVal value As Boolean)


            ' Bulk mode makes the import accept CSV only without loading rows, hides relationship
            ' fields, and disables the grid. The export button then also starts matching.
            m_isBulk = value

            Me.__DataImport1.DontLoadData = m_isBulk
            Me.__DataImport1.CsvOnly = m_isBulk

            Me.FieldSelection1.ShowRelationships = Not m_isBulk

            Me.wc3.wc_ShowRelatedFields = Not (m_isBulk)

            Me.UiGroupBoxGridHolder.Enabled = Not (m_isBulk)

            If m_isBulk = True Then
                Me.UiButtonExportData.Text = "Find Matches / Export Data"
            Else
                Me.UiButtonExportData.Text = "Export Data"
            End If

        End Set
    End Property

End Class
