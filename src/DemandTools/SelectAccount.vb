''' <summary>
''' Lets the user look up an account by name, website, billing city and billing state, list the
''' matches in a tree and choose one to return to the caller. A search click builds a SOQL string
''' from the filled-in fields and their condition combos and starts a data-set selector that fills
''' AccountData. A timer then polls the selector until it reports done, and only then are the rows
''' turned into tree nodes. Each account's Id travels in its node Key and ends up in AccountID when
''' the user confirms a checked node, with UseAccountSelected telling the caller whether to use it.
''' </summary>
Public Class SelectAccount

  Public WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
    Set(value As DTGlobals.VisualStyleInformation)
      Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
      Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
      Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
    End Set
  End Property

  Private WithEvents sfGetAccountName As sForceDT.SelectIntoDataSetX = Nothing
  Private flist() As String = {"Id", "Name", "BillingCity", "BillingState", "BillingStreet", "Website", "Owner.Name"}
  ''' <summary>
  ''' Stays empty unless the Use button closes the form with a checked node.
  ''' </summary>
  Private m_AccountID As String = String.Empty
  Private m_location As Point?

  Public WriteOnly Property NewLocation As Point
    Set(value As Point)
      m_location = value
    End Set
  End Property


  Public Property City As String
    Get
      Return tbCity.Text
    End Get
    Set(value As String)
      tbCity.Text = value
    End Set
  End Property

  Public Property State As String
    Get
      Return tbState.Text
    End Get
    Set(value As String)
      tbState.Text = value
    End Set
  End Property

  Public Property Website As String
    Get
      Return tbWebsite.Text
    End Get
    Set(value As String)
      tbWebsite.Text = value
    End Set
  End Property

  Public Property AccountName As String
    Get
      Return tbAccountName.Text
    End Get
    Set(value As String)
      tbAccountName.Text = value
    End Set
  End Property

  Public ReadOnly Property AccountID As String
    Get
      Return m_AccountID
    End Get
  End Property


  Private AccountData As New DataSet

  ''' <summary>
  ''' Set True only on the Use path and False on either cancel button, so the caller reads it after
  ''' the form closes.
  ''' </summary>
  Public UseAccountSelected As Boolean = False

  Private Sub InitialSearch()

    Dim sbQuery As New System.Text.StringBuilder
    ' Switches to the results tab and drops earlier results before the new query is checked.
    Me.UiTab1.TabPages.Item(1).Enabled = True
    Me.tcContact.Nodes.Clear()
    LabelStatus.Text = "Searching"
    ' City or state alone never starts a search, so at least one clause always reaches the WHERE
    ' part.
    If AccountName.Length <= 0 And Website.Length <= 0 Then
      MsgBox("Need Name or Website")
      LabelStatus.Text = ""
      Exit Sub
    End If

    sbQuery.Append("SELECT ")
    For Each Field As String In flist
      sbQuery.Append(Field)
      sbQuery.Append(",")
    Next
    ' Removes the trailing comma left by the loop, giving "SELECT Id,Name,...,Owner.Name".
    sbQuery.Length -= 1
    sbQuery.Append(" FROM Account WHERE ")

    If AccountName.Length > 0 Then
      sbQuery.Append(getSOQLforField("Name", AccountName, Me.UIcbAccountName.Text))
      sbQuery.Append(" AND ")
    End If

    If City.Length > 0 Then
      sbQuery.Append(getSOQLforField("BillingCity", City, Me.UiCbCity.Text))
      sbQuery.Append(" AND ")
    End If

    If State.Length > 0 Then
      sbQuery.Append(getSOQLforField("BillingState", State, Me.UiCbState.Text))
      sbQuery.Append(" AND ")
    End If

    If Website.Length > 0 Then
      sbQuery.Append(getSOQLforField("Website", Website, Me.UiCbWebsite.Text))
      sbQuery.Append(" AND ")
    End If

    ' Cuts the last " AND " (five characters), e.g. "Name LIKE '%Acme%' AND " becomes "Name LIKE
    ' '%Acme%'".
    sbQuery.Length -= 5

    ' Uses the same data set, table name and field list that the selector below is given.
    sfUtility.BuildDumpDataTable(AccountData, "Account", flist, "")

    sfGetAccountName = New sForceDT.SelectIntoDataSetX
    sfGetAccountName.IDS_InDataSet = AccountData
    sfGetAccountName.IDS_inTable = "Account"
    sfGetAccountName.IDS_pullFields = flist
    sfGetAccountName.IDS_SqlString = sbQuery.ToString
    sfGetAccountName.SelectIntoDataSet()

    ' Results are read in the timer tick once the selector reports done, not here.
    TimerAccount.Enabled = True
  End Sub


  Private Function getSOQLforField(ByVal fieldName As String, ByVal fieldValue As String, ByVal fieldCondition As String) As String

    If fieldValue IsNot Nothing Then
      ' Backslashes are doubled before quotes are escaped so the backslash added for a quote is
      ' not doubled again, e.g. O'Neil becomes O\'Neil.
      fieldValue = fieldValue.Replace("\", "\\").Replace("'", "\'")
    End If

    Select Case fieldCondition.ToLower
      Case "contains"
        Return fieldName & " LIKE '%" & fieldValue & "%'"
      Case "starts with"
        Return fieldName & " LIKE '" & fieldValue & "%'"
      Case "ends with"
        Return fieldName & " LIKE '%" & fieldValue & "'"
      ' Any combo text other than the three listed conditions gives an exact match.
      Case Else
        Return fieldName & " = '" & fieldValue & "'"
    End Select

  End Function

  Private Sub sfGetAccounts_Done()

    Dim fillNode As Crownwood.DotNetMagic.Controls.Node
    Dim dataNode As Crownwood.DotNetMagic.Controls.Node
    Dim nodeValue As String

    For Each objRow As DataRow In AccountData.Tables.Item("Account").Rows

      fillNode = New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(objRow("Name")))
      ' The Id kept here is read back when the account is confirmed and when the node is
      ' double-clicked.
      fillNode.Key = objRow("Id")
      fillNode.ImageIndex = 0 ' Officebuilding icon
      fillNode.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.Radio
      fillNode.ForeColor = Color.Red

      nodeValue = util.DbVarAsString(objRow("BillingCity")) & ", " & util.DbVarAsString(objRow("BillingState"))
      nodeValue = nodeValue.Trim
      ' Trimming spaces and then commas drops the node when both parts are empty (", " becomes "")
      ' and removes the dangling comma when only the city is set ("Paris, " becomes "Paris").
      nodeValue = nodeValue.Trim(","c)
      If nodeValue.Length > 0 Then
        dataNode = New Crownwood.DotNetMagic.Controls.Node(nodeValue)
        dataNode.ImageIndex = 1 ' House Icon
        dataNode.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.None
        fillNode.Nodes.Add(dataNode)
      End If

      nodeValue = util.DbVarAsString(objRow("Website")).Trim
      If nodeValue.Length > 0 Then
        dataNode = New Crownwood.DotNetMagic.Controls.Node(nodeValue)
        dataNode.ImageIndex = 2 'Web URL icon
        dataNode.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.None
        fillNode.Nodes.Add(dataNode)
      End If

      ' The owner child is added even when the owner name is empty.
      dataNode = New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(objRow("Owner.Name")))
      dataNode.ImageIndex = 3 'Person Icon
      dataNode.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.None
      fillNode.Nodes.Add(dataNode)

      Me.tcContact.Nodes.Add(fillNode)
    Next

    tcContact.ExpandAll()

    If tcContact.Nodes.Count > 0 Then
      ' Selects the first result, which differs from checking it; only a checked node is accepted
      ' by the Use button.
      tcContact.Nodes.Item(0).Select()
      LabelStatus.Text = ""
    Else
      LabelStatus.Text = "No Accounts Found"
    End If

  End Sub

  Private Sub TimerEmailName_Tick(sender As Object, e As EventArgs) Handles TimerAccount.Tick

    ' The selector is created in InitialSearch before this timer is enabled, and the timer
    ' switches itself off before handling the rows so they are handled once.
    If sfGetAccountName.IDS_Done Then
      TimerAccount.Enabled = False
      sfGetAccounts_Done()
    End If
  End Sub

  Private Sub UiButtonSearch_Click(sender As Object, e As EventArgs) Handles UiButtonSearch.Click
    Me.UiTab1.SelectedIndex = 1
    InitialSearch()
  End Sub

  Private Function getCheckedNode() As Crownwood.DotNetMagic.Controls.Node
    ' Only top-level account nodes are scanned, and the first checked one is returned.
    For Each objNode As Crownwood.DotNetMagic.Controls.Node In Me.tcContact.Nodes
      If objNode.Checked Then
        Return objNode
      End If
    Next
    Return Nothing
  End Function

  Private Sub UiButtonUseContact_Click(sender As Object, e As EventArgs) Handles UiButtonUseAccount.Click

    Dim accountNode As Crownwood.DotNetMagic.Controls.Node = getCheckedNode()

    If IsNothing(accountNode) Then
      MsgBox("You must select an Account")
      Exit Sub
    End If

    m_AccountID = accountNode.Key.ToString()
    Me.UseAccountSelected = True
    Me.Close()
  End Sub

  Private Sub UiButtonCancel_Click(sender As Object, e As EventArgs) Handles UiButtonCancel.Click, UiButtonCancel2.Click
    Me.UseAccountSelected = False
    Me.Close()
  End Sub

  Private Sub tcContact_Clicked(sender As Object, e As EventArgs) Handles tcContact.DoubleClick
    Try
      ' Any exception, such as the one raised when no node is selected, is ignored.
      util.ShowSalesforceData(util.DbVarAsString(Me.tcContact.SelectedNode.Key), False)
    Catch ex As Exception
    End Try
  End Sub

  Private Sub SelectAccount_Load(sender As Object, e As EventArgs) Handles Me.Load
    ' NewLocation is applied only if it was set before the form loads.
    If m_location.HasValue Then
      Me.Location = m_location.Value
    End If

    'Set HelpIcons
    Dim LoadingControl As Control = Me
    util.setHelpIconVisibility(LoadingControl, StartupGlobals.DTGlobalPrims.ShowHelpIcons)
  End Sub

End Class
