''' <summary>
''' A form where the user picks an updateable Salesforce object, chooses fields and builds a where
''' condition, then closes with DownLoadButtonClicked set so the caller can proceed. SetupCtl fills
''' the object list. Choosing an object, through the button or the DownloadObject setter, runs
''' ButtonUse_Click, which enables and configures the field selector and the where control. A saved
''' grid layout can be applied from a file or from CurrentLayout. LoadLayout compares the layout's
''' object with the chosen one, so an object must be chosen first. LockLayout disables the controls
''' that change the object or layout.
''' </summary>
Public Class DownloadData
    ''' <summary>
    ''' Empty until ButtonUse_Click accepts an object, and the layout button treats empty as "no
    ''' object chosen".
    ''' </summary>
    Private m_DownloadObject As String = String.Empty
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Becomes True only when Download is clicked with at least one where condition and one field,
    ''' and the form then closes, so the caller can read it afterwards.
    ''' </summary>
    Public DownLoadButtonClicked As Boolean = False
    Private m_CurrentLayout As DTdataStore.GridLayout = Nothing
    Public Property CurrentLayout() As DTdataStore.GridLayout
        Get
            Return m_CurrentLayout
        End Get
        Set(value As DTdataStore.GridLayout)
            m_CurrentLayout = value
        End Set
    End Property
    Public Property DownloadObject() As String
        Get
            Return m_DownloadObject
        End Get
        Set(ByVal value As String)
            ' Cleared first so that if ButtonUse_Click rejects the value, the property reads empty
            ' instead of keeping the previous object.
            m_DownloadObject = String.Empty
            Me.UiComboBoxChangeObject.Text = value
            Me.ButtonUse_Click(Nothing, Nothing)
        End Set
    End Property

    Public Sub LockLayout()
        UiButtonLoadLayout.Enabled = False
        FieldSelection1.Enabled = False
        UiButtonUseObject.Enabled = False
        UiComboBoxChangeObject.Enabled = False
    End Sub
    Private Sub ButtonUse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonUseObject.Click

        ' The text is lowercased before matching, so "None Selected" in any casing is rejected
        ' like an empty selection.
        Select Case UiComboBoxChangeObject.Text.ToLower.ToString

            Case "" : MsgBox("You must first select an object that you want to update", MsgBoxStyle.Information, "DemandTools") : Exit Sub
            Case "none selected" : MsgBox("You must first select an object that you want to update", MsgBoxStyle.Information, "DemandTools") : Exit Sub

        End Select
        ' This check repeats the updateable filter from SetupCtl because the text can also arrive
        ' through the DownloadObject setter.
        If Not StartupGlobals.DTGlobalMetaData.IsUpdateable(UiComboBoxChangeObject.Text) Then MsgBox("This object can not be updated", MsgBoxStyle.Information, "Update Object") : Exit Sub

        m_DownloadObject = UiComboBoxChangeObject.Text
        FieldSelection1.Enabled = True
        wc3.Enabled = True
        UiButtonDownload.Enabled = True
        UiButtonLoadLayout.Enabled = True

        ' FieldObject and wc_Object are assigned before SetupControl and SetupWhere, which set up
        ' their controls for that object.
        FieldSelection1.HideFieldName = True
        FieldSelection1.FieldObject = m_DownloadObject
        FieldSelection1.SetupControl()
        wc3.wc_Object = m_DownloadObject
        wc3.wc_ExpertMode = False
        wc3.SetupWhere()


    End Sub
    ''' <summary>
    ''' This sets up the user interface elements on the form.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetupCtl()
        'This routine  loads the Combobox with all salesforce objects, but removes the ones that are not allowed for download
        'Some salesforce objects can not be updated so they are removed
        Me.UiComboBoxChangeObject.Items.Clear()
        For Each thisObject As salesforce.Sforce.DescribeGlobalSObjectResult In StartupGlobals.DTGlobalMetaData.SalesforceObjects.sobjects
            If thisObject.updateable Then Me.UiComboBoxChangeObject.Items.Add(thisObject.name)
        Next
        wc3.wc_ClearWhere()
        Me.FieldSelection1.Clear()

    End Sub

    Private Sub UiButtonDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonDownload.Click
        ' Counts rows in the where control's "WhereCond" table, and at least one condition is
        ' required.
        If Not wc3.wc_WhereDataSet.Tables("WhereCond").Rows.Count > 0 Then
            MsgBox("You must define a selection criteria")
            Exit Sub
        End If
        If FieldSelection1.FieldSelectFieldCount = 0 Then
            MsgBox("You must select at least one field to download")
            Exit Sub
        End If
        Me.DownLoadButtonClicked = True
        Me.Close()
    End Sub

    Private Sub UiButtonLoadLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonLoadLayout.Click
        If m_DownloadObject.Equals(String.Empty) Then
            MsgBox("You must select a Salesforce object to download first")
            Exit Sub
        End If
        LoadSavedLayout.DefaultExt = "PGLxml"
        LoadSavedLayout.Filter = "Power Grid Layouts|*.PGLxml"
        If LoadSavedLayout.ShowDialog = Windows.Forms.DialogResult.OK Then LoadLayout(LoadSavedLayout.FileName)


    End Sub
    Public Sub LoadCurrentLayout()
        ' Needs CurrentLayout to be set first, because its default is Nothing.
        FieldSelection1.SetFieldSelectData(Me.CurrentLayout.FieldToShowInOrder)
    End Sub
    Public Sub LoadLayout(ByVal FileName As String)
        Dim loadedLayout As New DTdataStore.GridLayout
        Dim store As New DTdataStore
        Dim NewGrid As Object = Nothing

        Try
            ' NewGrid is filled through the call. Any failure, including the cast below, falls to
            ' the catch with one general message.
            store.DeSerializeFromFile(FileName, NewGrid, loadedLayout.GetType)
            loadedLayout = CType(NewGrid, DTdataStore.GridLayout)
            ' The object names are compared ignoring case. On a mismatch the method exits, leaving
            ' the field selection and CurrentLayout unchanged.
            If Not loadedLayout.sfdcObject.ToLower.Equals(m_DownloadObject.ToLower) Then
                MsgBox("This is the incorrect Salesforce object type")
                Exit Sub
            End If
            FieldSelection1.SetFieldSelectData(loadedLayout.FieldToShowInOrder)
            Me.CurrentLayout = loadedLayout
        Catch ex As Exception
            MsgBox("Error loading layout")
        End Try

    End Sub
    Private Sub FieldSelection1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldSelection1.Load

    End Sub

    Private Sub DownloadData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        util.setHelpIconVisibility(Me, StartupGlobals.DTGlobalPrims.ShowHelpIcons)

        ' When the form opens with no object chosen, the field selector stays disabled until
        ' ButtonUse_Click enables it.
        If Me.DownloadObject.Length.Equals(0) Then Me.FieldSelection1.Enabled = False
    End Sub


End Class
