''' <summary>
''' A trial-signup dialog: the caller fills in organization and contact details and sets which
''' panels to show through properties, then shows the form and reads back Accept and the typed
''' values. Button1 checks the company name, sandbox org ID and phone lengths in turn, and only when
''' all three pass sets Accept and closes. Button2 closes without touching Accept. getInfo joins the
''' stored ID and four text fields with pipes.
''' </summary>
Public Class TrialSetup

    Private m_OrganizationID As String = ""
    ''' <summary>
    ''' Read by the caller after the form closes; only Button1's checks or the Accept setter make it
    ''' True.
    ''' </summary>
    Private m_accept As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Property Accept() As Boolean
        Get
            Return m_accept
        End Get
        Set(value As Boolean)
            m_accept = value
        End Set
    End Property
    Public Property OrganizationID() As String
        Get
            Return m_OrganizationID
        End Get
        Set(ByVal Value As String)
            m_OrganizationID = Value
        End Set
    End Property
    Public Property OrganizationName() As String
        Get
            Return CompanyName.Text
        End Get
        Set(ByVal Value As String)
            CompanyName.Text = Value
        End Set
    End Property
    Public Property FullName() As String
        Get
            Return TbFullName.Text
        End Get
        Set(ByVal Value As String)
            TbFullName.Text = Value
        End Set
    End Property
    Public Property Email() As String
        Get
            Return TbEmail.Text
        End Get
        Set(ByVal Value As String)
            TbEmail.Text = Value
        End Set
    End Property
    Public Property PhoneNumber() As String
        Get
            Return TbPhone.Text
        End Get
        Set(ByVal Value As String)
            TbPhone.Text = Value
        End Set
    End Property
    Public ReadOnly Property getInfo() As String
        Get
            Return m_OrganizationID & "|" & CompanyName.Text & "|" & TbFullName.Text & "|" & TbEmail.Text & "|" & TbPhone.Text
        End Get
    End Property

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub
    Public ReadOnly Property NFP() As Boolean
        Get
            Return CheckBoxNFP.Checked
        End Get
    End Property
    Public Property showNFPPanel() As Boolean
        Get
            Return PanelNFP.Visible
        End Get
        Set(value As Boolean)
            PanelNFP.Visible = value
        End Set
    End Property
    Public Property showSandboxPanel() As Boolean
        Get
            Return PanelSandbox.Visible
        End Get
        Set(value As Boolean)
            PanelSandbox.Visible = value
            ' Each True assignment appends the suffix again, so setting it twice gives "Acme (SB)
            ' (SB)"; set OrganizationName first, because a later set replaces the suffix.
            If value = True Then
                CompanyName.Text = CompanyName.Text + " (SB)"
            End If
        End Set
    End Property
    Public Property SandboxOrgId() As String
        Get
            Return TextBoxOrgID.Text
        End Get
        Set(value As String)
            TextBoxOrgID.Text = value
        End Set
    End Property
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Needs three or more characters: "AB" fails, "ABC" passes. Each failed check exits with
        ' the form still open.
        If CompanyName.Text.Length <= 2 Then
            MsgBox("Invalid Company Name", MsgBoxStyle.Information, "DemandTools Trial")
            Exit Sub
        End If

        ' An empty ID passes, as do IDs of exactly 15 or 18 characters; 16 fails.
        If SandboxOrgId.Length = 0 Or SandboxOrgId.Length = 15 Or SandboxOrgId.Length = 18 Then
            '' Good            
        Else
            MsgBox("Your Sandbox OrgId is incorrect.  It should be 15 or 18 characters long")
            Exit Sub
        End If

        ' Counts raw characters, so "555-1234" (8) fails while dashes and spaces count toward the
        ' ten.
        If TbPhone.Text.Length <= 9 Then
            MsgBox("Invalid Phone Number", MsgBoxStyle.Information, "DemandTools Trial")
            Exit Sub
        End If
        m_accept = True
        Me.Close()

    End Sub

    Private Sub TrialSetup_Load(sender As Object, e As EventArgs) Handles Me.Load
        If StartupGlobals.DTGlobalPrims.PowerGridOnly Then
            Text = "PowerGrid Trial"
            ' Replace changes every occurrence of the word in the text.
            RichTextBox1.Text = RichTextBox1.Text.Replace("DemandTools", "DemandTools - PowerGrid")
            Label1.Text = Label1.Text.Replace("DemandTools", "PowerGrid")
        End If
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub
End Class
