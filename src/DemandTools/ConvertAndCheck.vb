''' <summary>
''' A lookup dialog searches for existing contacts by email and last name, or for accounts by name,
''' city, state and website, and returns the IDs of the record the user picks. Each search builds a
''' SOQL string, starts a SelectIntoDataSetX query that fills a DataSet, and enables a timer that
''' polls IDS_Done before turning the rows into tree nodes. Root nodes carry a "ContactId|AccountId"
''' key, which Use Contact splits into ContactID and AccountID before setting UseContactSelected and
''' closing. Callers set the name, email and account properties before the form loads, because Load
''' runs the first contact search with them.
''' </summary>
Public Class ConvertAndCheck

    ''' <summary>
    ''' Copies the three style settings into the first colour scheme only, so it needs the manager
    ''' to have at least one scheme.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo As DemandTools.DTGlobals.VisualStyleInformation
        Set(value As DemandTools.DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Private m_FirstName As String = String.Empty
    Private m_LastName As String = String.Empty
    Private m_Email As String = String.Empty
    Private m_AccountName As String = String.Empty
    ''' <summary>
    ''' Holds the text of the chosen root node: the email for email matches, the full name for name
    ''' matches, and the account name for account matches. It stays empty until Use Contact
    ''' succeeds.
    ''' </summary>
    Public ReadOnly Property MatchedName As String
        Get
            Return m_matchedName
        End Get
    End Property
    ''' <summary>
    ''' Stored as a nullable value, so the form only moves at Load when this was set beforehand.
    ''' </summary>
    Public WriteOnly Property NewLocation As System.Drawing.Point
        Set(ByVal value As System.Drawing.Point)
            m_location = value
        End Set
    End Property

    Public ReadOnly Property ContactID As String
        Get
            Return m_ContactID
        End Get
    End Property
    Public ReadOnly Property AccountID As String
        Get
            Return m_AccountID
        End Get
    End Property
    ''' <summary>
    ''' Reads the combo box text, which Load fills from DTGlobalMetaData.LeadStatus.
    ''' </summary>
    Public ReadOnly Property LeadStatus As String
        Get
            Return UiComboBoxLeadStatus.Text
        End Get
    End Property


    ''' <summary>
    ''' These setters only affect the search that Load runs. The Search button later overwrites the
    ''' fields from the text boxes.
    ''' </summary>
    Public WriteOnly Property FirstName As String
        Set(ByVal value As String)
            m_FirstName = value
        End Set
    End Property

    Public WriteOnly Property LastName As String
        Set(ByVal value As String)
            m_LastName = value
        End Set
    End Property

    Public WriteOnly Property Email As String
        Set(ByVal value As String)
            m_Email = value
        End Set
    End Property

    Public WriteOnly Property AccountName As String
        Set(ByVal value As String)
            m_AccountName = value
        End Set
    End Property

    ''' <summary>
    ''' A query object is Nothing when its search was skipped, and isDone relies on that to ignore
    ''' it.
    ''' </summary>
    Dim WithEvents sfGetEmail As sForceDT.SelectIntoDataSetX = Nothing
    Dim WithEvents sfGetName As sForceDT.SelectIntoDataSetX = Nothing
    Dim WithEvents sfGetAccount As sForceDT.SelectIntoDataSetX = Nothing
    ''' <summary>
    ''' The column names match the Contact SELECT. "Account.Name" becomes a literal column name, and
    ''' the result code reads it back under that name.
    ''' </summary>
    Dim flist() As String = {"Id", "Email", "FirstName", "LastName", "AccountId", "Account.Name"}
    Dim alist() As String = {"Id", "Name", "State", "BillingCity", "BillingState", "WebSite"}
    Dim ContactEmailData As New DataSet
    Dim ContactNameData As New DataSet
    Dim AccountData As New DataSet
    Dim m_ContactID As String
    Dim m_AccountID As String
    ''' <summary>
    ''' Set to True only by Use Contact with a checked node, and reset to False by every cancel
    ''' button.
    ''' </summary>
    Public UseContactSelected As Boolean = False

    ''' <summary>
    ''' Treats a query that is Nothing as finished and checks only the other one. The timer that
    ''' calls this is only enabled after at least one query has started.
    ''' </summary>
    Private Function isDone() As Boolean
        If IsNothing(sfGetEmail) Then
            If sfGetName.IDS_Done = True Then
                Return True
            Else
                Return False
            End If
        ElseIf IsNothing(sfGetName) Then
            If sfGetEmail.IDS_Done = True Then
                Return True
            Else
                Return False
            End If
        Else
            If sfGetEmail.IDS_Done = True And sfGetName.IDS_Done = True Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    Private Sub UiButtonSearchAccount_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonSearchAccount.Click
        UiTab1.SelectedIndex = 0
        SearchForAccounts()
    End Sub

    ''' <summary>
    ''' Backslashes are doubled before quotes are escaped. The other order would double the
    ''' backslash added for each quote and end the escape. For example, O'Brien becomes O\'Brien.
    ''' </summary>
    Private Function escapeSoql(ByVal inSTR As String) As String
        Return inSTR.Replace("\", "\\").Replace("'", "\'")
    End Function

    ''' <summary>
    ''' Name, city and state are prefix matches, while website matches anywhere in the field. For
    ''' example, name "Acme" and state "CA" give Name LIKE 'Acme%' AND BillingState LIKE 'CA%'.
    ''' </summary>
    Private Sub SearchForAccounts()
        tcContact.Nodes.Clear()
        LabelStatus.Text = "Searching"
        ' Names shorter than three characters stop the search after the tree has already been
        ' cleared.
        If tbSearchAccountName.Text.Length <= 2 Then
            LabelStatus.Text = "Need at least 3 characters in Account Name"
            Return
        End If
        Dim sqlString As String = "SELECT Id, Name, BillingCity, BillingState, Website FROM ACCOUNT WHERE Name LIKE '" & escapeSoql(tbSearchAccountName.Text) & "%'"
        If tbSearchAccountCity.Text.Length > 0 Then
            sqlString += " AND BillingCity LIKE '" & escapeSoql(tbSearchAccountCity.Text) & "%'"
        End If
        If tbSearchAccountState.Text.Length > 0 Then
            sqlString += " AND BillingState LIKE '" & escapeSoql(tbSearchAccountState.Text) & "%'"
        End If
        If tbSearchAccountWebSite.Text.Length > 0 Then
            sqlString += " AND Website LIKE '%" & escapeSoql(tbSearchAccountWebSite.Text) & "%'"
        End If
        ' A new query object is made for each search, and the Account table is rebuilt in
        ' AccountData before the query is pointed at it and started.
        sfGetAccount = New sForceDT.SelectIntoDataSetX
        sfUtility.BuildDumpDataTable(AccountData, "Account", alist, "")
        sfGetAccount.IDS_InDataSet = AccountData
        sfGetAccount.IDS_inTable = "Account"
        sfGetAccount.IDS_pullFields = alist
        sfGetAccount.IDS_SqlString = sqlString
        sfGetAccount.SelectIntoDataSet()
        TimerAccount.Enabled = True
    End Sub

    Private Sub TimerAccount_Tick(sender As System.Object, e As System.EventArgs) Handles TimerAccount.Tick
        ' The timer is stopped before the results are processed, so each result set builds the
        ' tree once.
        If sfGetAccount.IDS_Done = True Then
            TimerAccount.Enabled = False
            searchAccounts_Done()
        End If
    End Sub
    ''' <summary>
    ''' Account roots are keyed "|" plus the Id. Splitting that key gives an empty contact ID and
    ''' the account ID at index 1. Only the root node gets a radio check, and the city, state and
    ''' website children are display only.
    ''' </summary>
    Private Sub searchAccounts_Done()
        For Each row As DataRow In AccountData.Tables("Account").Rows
            Dim nName As New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(row.Item("Name")))
            nName.Key = "|" & util.DbVarAsString(row.Item("Id"))
            nName.ImageIndex = 2
            nName.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.Radio
            nName.ForeColor = Color.Red
            Dim nCity As New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(row.Item("BillingCity")))
            nCity.ImageIndex = 5
            nCity.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.None
            nName.Nodes.Add(nCity)

            Dim nState As New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(row.Item("BillingState")))
            nState.ImageIndex = 3
            nState.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.None
            nName.Nodes.Add(nState)

            Dim nWebSite As New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(row.Item("WebSite")))
            nWebSite.ImageIndex = 4
            nWebSite.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.None
            nName.Nodes.Add(nWebSite)

            tcContact.Nodes.Add(nName)
        Next
        tcContact.ExpandAll()
        ' Selects the first root node so the tree has a current node.
        If tcContact.Nodes.Count > 0 Then
            tcContact.Nodes(0).Select()
            LabelStatus.Text = ""
        Else
            LabelStatus.Text = "No Contacts Found"
        End If
    End Sub

    ''' <summary>
    ''' Runs an exact email match and a last-name prefix match side by side when each has enough
    ''' input. An email alone, or a last name of three or more characters, is enough. Empty email
    ''' with the last name "Li" shows the message instead.
    ''' </summary>
    Private Sub InitialSearch()
        tcContact.Nodes.Clear()
        LabelStatus.Text = "Searching"
        If m_Email.Length <= 0 And m_LastName.Length <= 2 Then
            LabelStatus.Text = "Need Email or LastName"
            Return
        End If

        If m_Email.Length > 0 Then
            sfGetEmail = New sForceDT.SelectIntoDataSetX
            sfUtility.BuildDumpDataTable(ContactEmailData, "Contact", flist, "")
            sfGetEmail.IDS_InDataSet = ContactEmailData
            sfGetEmail.IDS_inTable = "Contact"
            sfGetEmail.IDS_pullFields = flist
            ' The AccountID != '' filter limits the results to contacts that belong to an account.
            sfGetEmail.IDS_SqlString = "SELECT Id, Email, FirstName, LastName, AccountID, Account.Name FROM Contact WHERE AccountID != '' AND Email = '" & escapeSoql(m_Email) & "'"
            sfGetEmail.SelectIntoDataSet()
        Else
            sfGetEmail = Nothing
        End If
        If m_LastName.Length > 2 Then
            ' The first name narrows only by its first letter, and the account name only by its
            ' first word. "Robert" and "Acme Corp" add FirstName LIKE 'R%' AND Account.Name LIKE
            ' 'Acme%'. The trailing spaces keep each added AND clause separate.
            Dim sqlString As String = "SELECT Id, Email, FirstName, LastName, AccountID, Account.Name FROM Contact WHERE AccountID != '' AND Lastname LIKE '" & escapeSoql(m_LastName) & "%' "
            If m_FirstName.Length > 0 Then
                sqlString += "AND FirstName LIKE '" & escapeSoql(m_FirstName.Substring(0, 1)) & "%' "
            End If
            If m_AccountName.Length > 0 Then
                sqlString += "AND Account.Name LIKE '" & escapeSoql(getFirstWord(m_AccountName)) & "%'"
            End If
            sfGetName = New sForceDT.SelectIntoDataSetX
            sfUtility.BuildDumpDataTable(ContactNameData, "Contact", flist, "")
            sfGetName.IDS_InDataSet = ContactNameData
            sfGetName.IDS_inTable = "Contact"
            sfGetName.IDS_pullFields = flist
            sfGetName.IDS_SqlString = sqlString
            sfGetName.SelectIntoDataSet()
        Else
            sfGetName = Nothing
        End If
        ' Uses the same conditions that started the queries, so the timer runs only when at least
        ' one query is in flight.
        If m_Email.Length > 0 Or m_LastName.Length > 2 Then
            TimerEmailName.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the text before the first space. With no space, or a space at index 0, the whole
    ''' string comes back, so " Acme" stays " Acme".
    ''' </summary>
    Private Function getFirstWord(ByVal inSTR As String) As String
        Dim spcIdx As Integer = inSTR.IndexOf(" ")
        If spcIdx > 0 Then
            Return inSTR.Substring(0, spcIdx)
        Else
            Return inSTR
        End If
    End Function

    ''' <summary>
    ''' Email matches are added first, as roots showing the email. Name matches that already have a
    ''' node with the same "ContactId|AccountId" key are skipped, so a contact found both ways
    ''' appears once, under its email.
    ''' </summary>
    Private Sub sfGetEmailName_Done()
        If Not IsNothing(sfGetEmail) Then
            For Each row As DataRow In ContactEmailData.Tables("Contact").Rows
                Dim nEmail As New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(row.Item("Email")))
                nEmail.Key = row.Item("Id") & "|" & util.DbVarAsString(row.Item("AccountId"))
                nEmail.ImageIndex = 0
                nEmail.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.Radio
                nEmail.ForeColor = Color.Red
                Dim nName As New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(row.Item("FirstName")) & " " & util.DbVarAsString(row.Item("LastName")))
                nName.ImageIndex = 1
                nName.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.None
                nEmail.Nodes.Add(nName)
                Dim nAccount As New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(row.Item("Account.Name")))
                nAccount.ImageIndex = 2
                nAccount.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.None
                nEmail.Nodes.Add(nAccount)
                tcContact.Nodes.Add(nEmail)
            Next
        End If

        If Not IsNothing(sfGetName) Then
            For Each row As DataRow In ContactNameData.Tables("Contact").Rows
                ' The lookup finds nodes added in the email pass, so this pass must run after it.
                If IsNothing(tcContact.GetNodeFromKey(row.Item("Id") & "|" & util.DbVarAsString(row.Item("AccountId")))) Then
                    Dim nName As New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(row.Item("FirstName")) & " " & util.DbVarAsString(row.Item("LastName")))
                    nName.Key = row.Item("Id") & "|" & util.DbVarAsString(row.Item("AccountId"))
                    nName.ImageIndex = 1
                    nName.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.Radio
                    nName.ForeColor = Color.Red
                    Dim nEmail As New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(row.Item("Email")))
                    nEmail.ImageIndex = 0
                    nEmail.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.None
                    nName.Nodes.Add(nEmail)
                    Dim nAccount As New Crownwood.DotNetMagic.Controls.Node(util.DbVarAsString(row.Item("Account.Name")))
                    nAccount.ImageIndex = 2
                    nAccount.CheckStates = Crownwood.DotNetMagic.Controls.NodeCheckStates.None
                    nName.Nodes.Add(nAccount)
                    tcContact.Nodes.Add(nName)
                End If
            Next
        End If
        tcContact.ExpandAll()
        If tcContact.Nodes.Count > 0 Then
            tcContact.Nodes(0).Select()
            LabelStatus.Text = ""
        Else
            LabelStatus.Text = "No Contacts Found"
        End If
    End Sub

    ''' <summary>
    ''' Fires repeatedly until both started queries report done, then stops itself before building
    ''' the tree.
    ''' </summary>
    Private Sub TimerEmailName_Tick(sender As System.Object, e As System.EventArgs) Handles TimerEmailName.Tick
        If isDone() = True Then
            TimerEmailName.Enabled = False
            sfGetEmailName_Done()

        End If
    End Sub

    Private Sub UiButtonSearch_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonSearch.Click
        ' Overwrites any values the caller set and switches to the first tab before searching
        ' again.
        m_FirstName = tbFirstName.Text
        m_LastName = tbLastName.Text
        m_AccountName = tbAccountName.Text
        m_Email = tbEmail.Text
        UiTab1.SelectedIndex = 0
        InitialSearch()
    End Sub

    Private m_location As System.Drawing.Point?
    Private m_matchedName As String = String.Empty

    ''' <summary>
    ''' Applies any stored location, fills the lead status list, then searches with the values the
    ''' caller set.
    ''' </summary>
    Private Sub ConvertAndCheck_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim Ctl As Control = Me
        setHelpIconVisibility(Ctl, DTGlobalPrims.ShowHelpIcons)
        If m_location.HasValue Then
            Me.Location = m_location.Value
        End If
        ' If filling or selecting the lead status fails, the combo is left as it is and the
        ' initial search still runs.
        Try
            UiComboBoxLeadStatus.Items.Clear()
            For Each ls As String In DTGlobalMetaData.LeadStatus
                UiComboBoxLeadStatus.Items.Add(ls)
            Next
            UiComboBoxLeadStatus.SelectedIndex = 0
        Catch ex As Exception

        End Try
        InitialSearch()
    End Sub


    ''' <summary>
    ''' Looks only at root nodes, where the radio check boxes are, and returns the first checked one
    ''' or Nothing.
    ''' </summary>
    Private Function getCheckedNode() As Crownwood.DotNetMagic.Controls.Node
        For Each node As Crownwood.DotNetMagic.Controls.Node In tcContact.Nodes
            If node.Checked = True Then
                Return node
            End If
        Next
        Return Nothing
    End Function

    Private Sub UiButtonUseContact_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonUseContact.Click
        Dim n As Crownwood.DotNetMagic.Controls.Node = getCheckedNode()
        If IsNothing(n) Then
            MsgBox("You must select a Contact or Account")
        Else
            ' For an account result the key starts with "|", so ContactID becomes an empty string
            ' and AccountID gets the account Id.
            Dim key As String() = n.Key.ToString.Split("|")
            m_ContactID = key(0)
            m_AccountID = key(1)
            m_matchedName = n.Text
            UseContactSelected = True
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all three cancel buttons, so any of them closes the form with no
    ''' selection.
    ''' </summary>
    Private Sub UiButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonCancel.Click, UiButtonCancel2.Click, UiButtonAccountCancel.Click
        UseContactSelected = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' A node with image 1, a name root, opens the first key part, the contact ID. Every other node
    ''' opens the second part, the account ID. Any exception, such as no selected node, is ignored.
    ''' </summary>
    Private Sub tcContact_Clicked(sender As System.Object, e As System.EventArgs) Handles tcContact.DoubleClick
        Try
            Dim tn As Crownwood.DotNetMagic.Controls.Node = tcContact.SelectedNode
            Dim key As String = util.DbVarAsString(tn.Key)
            If tn.ImageIndex.Equals(1) Then
                ShowSalesforceData(key.Split("|")(0), False)
            Else
                ShowSalesforceData(key.Split("|")(1), False)
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
