' Holds the program-wide settings and shared objects for the tools, filled at construction from
' resources embedded in the assembly and from the registry store that the Visual Basic GetSetting
' and SaveSetting functions use. Field initializers run first, in declaration order, and set
' working defaults. The constructor then overwrites most fields with stored values, and each
' default argument supplies the value when no key exists. Stored strings are converted implicitly
' to the Boolean, Integer or enum field types, so a stored value that cannot convert raises an
' error during construction. Some reads also write back: they migrate the old credential format,
' clear or normalise keys, and persist effective values.
Imports DemandTools.DTConstants
Imports DemandTools.StartupGlobals
Imports System.IO.Compression
Imports System.Xml
Imports System.Xml.Schema
Imports DemandTools.DTGlobals
Imports System.Runtime.InteropServices

Namespace DTGlobals
Public Class Primary
#Region "Saved Global variables for DemandTools Tools"
    Public ShowToolTips As Boolean
    ''' <summary>
    ''' Tells which stored format the credential keys use; the constructor reads it before any
    ''' credential so it can pick the matching decoding branch.
    ''' </summary>
    Public EncryptionType As DemandTools.DTConstants.EncryptionType
    Public UseProxy As Boolean
    Public ProxyServer As String
    Public ProxyPort As String
    Public ProxyUserName As String
    Public ProxyPassword As String
    Public ProxyDomain As String
    Public ByPassProxyForLocal As Boolean
    Public ByPassProxyAddresses As String
    Public UseDefaultProxy As Boolean = False
    Public CheckedOptions As Boolean
    Public MassEffectBatchSize As Integer
    Public KeepMassEffectSmallBatchSize As Boolean
    Public MassEffectShowFields As Boolean
    'Removed global defaults for Masseffect Update Leads to explicitly choose field from list
    Public LdLeadFields As String
    Public LdContFields As String
    Public LdAcctFields As String
    Public EndpointURL As String
    Public UseEndpointURL As Boolean
    Public TodayScreenURL As String
    Public AutoLogin As Boolean = False
    ''' <summary>
    ''' A single comma-separated string of lower-case table names, unlike BadFields and
    ''' InactiveErrorTables below, which are arrays in mixed case.
    ''' </summary>
    Public DoNotExportTables As String = "attachment,document,scontrol,vote,userprofilefeed,contentdocumentlink,userrecordaccess,contentdocumentlink,ideacomment,collaborationgrouprecord"
    Public BadFields As String() = New String() {"UserPermissionsMarketingUser", "UserPermissionsOfflineUser", "UserPermissionsWirelessUser"}
    Public InactiveErrorTables As String() = New String() {"Contact", "Opportunity", "Contract", "Case", "Account"}
    Public RetrieveMax As Integer = 2000
    Public WebServiceTimeOut As Integer = 120000
    ''' <summary>
    ''' Also caps MassEffectBatchSize in the constructor, so raising or lowering this changes the
    ''' largest batch size a stored setting can produce.
    ''' </summary>
    Public UpdateMax As Integer = 200
    Public UseDefaultAssignmentRule As Boolean = False
    Public UnusedLeadAssignmentRule As String = ""
    Public DisableFeedTrackingHeader As Boolean = False
    ''' <summary>
    ''' Taken from the running assembly's own version number and formatted by Version.ToString, for
    ''' example four dot-separated parts.
    ''' </summary>
    Public ToolVersion As String = Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
    Public PreviousToolVersion As String

    ''' <summary>
    ''' Also the default for OauthCustomApiVersion, both in that field's initializer and in the
    ''' constructor when no stored value exists.
    ''' </summary>
    Public EndPointVersion As String = "44.0"
    Public BulkApiVersion As String = "44.0"
    Public MetaDataApiVersion As String = "43.0"

    Public HelpUrl As String = "http://help.vendor.example/DemandTools/"
    Public AppPagesUrl As String = "http://www.vendor.example/dtapppages2/"

    Public WebProxy As Net.IWebProxy

    ' object to save 
    Public SavedGlobals As New DataSet()

    'public object to access table rules
    Public ReparentGlobals As New ReParentDataSet


    Public CurrentUserControl As UserControl

    Public ToolsControl As hst_snMain
    Public CrmApiWrapper As New CrmApi
    ' No licence key ships with the program: nothing sets this.
    Public HMACkey As String
    Public ShowHelpIcons As Boolean
    Public RestoreFileExtension As String
    Public UseOrgDirectory As Boolean
    Public CreateBatchTasks As Boolean

    Public UseEmailSOAPHeader As Boolean = False
    Public SaveEmailSOAPHeader As Boolean = False

    Public MetaDataURL As String
    Public MetaDataSessionID As String
    Public MetaInstance As String

    Public ShowBetaProducts As Boolean = False
    Public ShowAlphaProducts As Boolean = False
    Public IsSandbox As Integer = 0

    Public HelpIconDataSet As DataSet = Nothing
    Public HelpIconAddValue As Integer = 0

    Public SelectionSetName1 As String = String.Empty
    Public SelectionSetName2 As String = String.Empty
    Public SelectionSetName3 As String = String.Empty
    Public SelectionSetName4 As String = String.Empty
    Public SelectionSetName5 As String = String.Empty

    Public PowerGridMenuBitCode As Integer = 7

    Public WrapCSVtextInDoubleQuotes As Boolean = False

    Public PrePendLongTextFields As Boolean = False

    Public STD_ReparentContactsPreMerge As Boolean = False
    Public STD_DefaultMergeBatchSize As Integer = 5
    ''' <summary>
    ''' The constructor's registry default is the word Comma rather than this comma character, so
    ''' after construction this holds Comma unless another value was stored.
    ''' </summary>
    Public CSV_Delimeter As String = ","
    Public CSV_TextQualifier As String = """"
    Public CSV_Encoding As Text.Encoding = Text.Encoding.Default
    ''' <summary>
    ''' The encoding names a stored CSV_Encoding value may take; the constructor turns the stored
    ''' name into an Encoding through util.getEncodingFromString.
    ''' </summary>
    Public availableEncodingStrings As String() = New String() {"Default", "BigEndianUnicode", "ASCII", "Unicode", "UTF32", "UTF7", "UTF8"}
    Public useDumpLog As Boolean = False
    Public ReportSchema As System.Xml.Schema.XmlSchema


    Public PowerGridOnly As Boolean = False
    ''' <summary>
    ''' Declared without a type, so this and AlternateSTDIcons are Object fields; the constructor
    ''' stores Booleans in them with CBool.
    ''' </summary>
    Public ShowNonStandardUsers = False
    Public AlternateSTDIcons = False
    Public FieldRulesGlobalsData As New DataSet()

    Public OAuthLogin As Boolean = False
    Public OAuthUseSandbox As Boolean = False
    Public OAuthSaveLongToken As Boolean = False
    Public OAuthCustomDomain As String = ""
    Public OauthLongTermToken As String = ""

    Public OauthUseCustomApi As Boolean = False
    ''' <summary>
    ''' Field initializers run in declaration order, so EndPointVersion already holds its value when
    ''' this one is evaluated; the constructor later replaces it with the stored version.
    ''' </summary>
    Public OauthCustomApiVersion As Double = util.Convert2Double(EndPointVersion)
    Public OauthConnectedApp As Boolean = False

    Public SuccessfullLogin As Boolean = False

    Public OrganizationType As String = ""

    Public commandLineParse As DemandTools.Utility.CommandParser

    Public AllowBulkApiInPeOrgs As Boolean = False

    Public DefaultVistaDbPageSize As Integer = 16
    Public LC_DefaultLeadConversionBatchSize As Integer = 10

    Public OauthLoginScriptErrorsSupressed As Boolean = True

    Public MEMetaDataSingleLoad As Boolean = False


    Public HideInactiveUsers As Boolean = False

    Public VisualStyleInformationDT As New VisualStyleInformation
    Public AllowFieldTruncation As Boolean = True

    ''' <summary>
    ''' Built by joining the major and minor OS version numbers with a dot and converting the result
    ''' with util.Convert2Double; for example, major 6 and minor 2 give the text 6.2.
    ''' </summary>
    Public osVersion As Double = util.Convert2Double(Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor)

#End Region

    Public Sub New()
        ' Logs the creation of this instance before any resource or registry read, so the entry is
        ' written even if a later step fails.
        DTGlobalDumpFile.WriteSingleLine("Created Primary Globals Class")
        ' The fixed lookup tables ship inside the program (SavedGlobals.xml).
        SavedGlobals.Tables.Add("Scoring").Columns.Add("ScoreID", GetType(Integer))
        ' The Scoring table is created with an Integer ScoreID column before loading, so
        ' InferSchema keeps that column type instead of inferring a string from the XML text and
        ' only adds what the file brings beyond it.
        SavedGlobals.ReadXml(GetType(Primary).Assembly.GetManifestResourceStream("DemandTools.SavedGlobals.xml"), XmlReadMode.InferSchema)
        FieldRulesGlobalsData.ReadXml(GetType(Primary).Assembly.GetManifestResourceStream("DemandTools.FieldRulesGlobals.xml"))

        ' Used only in the legacy branch below to read credentials stored in the older base64
        ' format.
        Dim Encrypt As New Encryption64


        'Pull Saved Settings from Registry

        ShowToolTips = GetSetting("DemandTools", "Globals", "ToolTips", "True")

        ' The default 0 applies when the key is absent. A value matching neither branch below
        ' leaves the proxy credentials, the long-term token and the login user and password unset
        ' by this constructor.
        EncryptionType = CInt(GetSetting("DemandTools", "Globals", "EncryptionType", 0))

        UseProxy = GetSetting("DemandTools", "Globals", "UseProxy", "False")

        ProxyServer = GetSetting("DemandTools", "Globals", "ProxyServer", "Enter proxy server name")
        ProxyPort = GetSetting("DemandTools", "Globals", "ProxyPort", "80")
        ' Each legacy key is decrypted from base64, with a base64 default when the key is absent.
        ' The values are then rewritten with Protect, and EncryptionType is stored as
        ' ProtectedData, so the next start takes the other branch.
        If EncryptionType = DemandTools.DTConstants.EncryptionType.Legacy Then
            'Before Version 2.65.1
            ProxyUserName = Encrypt.DecryptFromBase64String(GetSetting("DemandTools", "Globals", "ProxyUserName", "vH3nQX6OPzV58mCd9SsB/w=="), "<LEGACY_ENCRYPTION_KEY>")
            ProxyPassword = Encrypt.DecryptFromBase64String(GetSetting("DemandTools", "Globals", "ProxyPassword", "fm720LmosyU="), "<LEGACY_ENCRYPTION_KEY>")
            ProxyDomain = Encrypt.DecryptFromBase64String(GetSetting("DemandTools", "Globals", "ProxyDomain", "lz1BvgWzx5s="), "<LEGACY_ENCRYPTION_KEY>")

            OauthLongTermToken = Encrypt.DecryptFromBase64String(GetSetting("DemandTools", "Login", "OauthLongTermToken", ""), "<LEGACY_ENCRYPTION_KEY>")

            'Convert to Win Secure Storage.
            DTGlobalUserVars.CurrentUser = Encrypt.DecryptFromBase64String(GetSetting("DemandTools", "Login", "LoginName", "M2Byyiu4W0fwOI0dTPUBn2DA4LsY3+Bn"), "<LEGACY_ENCRYPTION_KEY>")
            DTGlobalUserVars.CurrentPassword = Encrypt.DecryptFromBase64String(GetSetting("DemandTools", "Login", "Password", "fm720LmosyU="), "<LEGACY_ENCRYPTION_KEY>")

            ' Every credential is rewritten in protected form before the EncryptionType key is
            ' switched, so the stored flag and the stored values change together in one pass.
            SaveSetting("DemandTools", "Globals", "ProxyUserName", ProxyUserName.Protect())
            SaveSetting("DemandTools", "Globals", "ProxyPassword", ProxyPassword.Protect())
            SaveSetting("DemandTools", "Globals", "ProxyDomain", ProxyDomain.Protect())

            SaveSetting("DemandTools", "Login", "OauthLongTermToken", OauthLongTermToken.Protect())

            SaveSetting("DemandTools", "Login", "LoginName", DTGlobalUserVars.CurrentUser.Protect())
            SaveSetting("DemandTools", "Login", "Password", DTGlobalUserVars.CurrentPassword.Protect())

            SaveSetting("DemandTools", "Globals", "EncryptionType", DemandTools.DTConstants.EncryptionType.ProtectedData)
        ElseIf EncryptionType = DemandTools.DTConstants.EncryptionType.ProtectedData Then
            ' Reads values that Protect wrote, either during an earlier save or during the
            ' migration in the legacy branch above.
            ProxyUserName = GetSetting("DemandTools", "Globals", "ProxyUserName", "").Unprotect()
            ProxyPassword = GetSetting("DemandTools", "Globals", "ProxyPassword", "").Unprotect()
            ProxyDomain = GetSetting("DemandTools", "Globals", "ProxyDomain", "").Unprotect()

            OauthLongTermToken = GetSetting("DemandTools", "Login", "OauthLongTermToken", "").Unprotect()

            DTGlobalUserVars.CurrentUser = GetSetting("DemandTools", "Login", "LoginName", "").Unprotect()
            DTGlobalUserVars.CurrentPassword = GetSetting("DemandTools", "Login", "Password", "").Unprotect()
        End If

        UseDefaultProxy = GetSetting("DemandTools", "Globals", "UseDefaultProxy", "False")
        ByPassProxyForLocal = GetSetting("DemandTools", "Globals", "ByPassProxyForLocal", "True")
        ByPassProxyAddresses = GetSetting("DemandTools", "Globals", "ByPassProxyAddresses", "")

        CheckedOptions = GetSetting("DemandTools", "Globals", "CheckedOptions", "False")

        MassEffectBatchSize = GetSetting("DemandTools", "Globals", "MassEffectBatchSize", "100")
        KeepMassEffectSmallBatchSize = GetSetting("DemandTools", "Globals", "KeepMassEffectSmallBatchSize", "False")
        ' A stored size below 10 is reset to 100 unless the user chose to keep small batches.
        ' For example, a stored 5 with the flag off becomes 100.
        If MassEffectBatchSize < 10 And Not KeepMassEffectSmallBatchSize Then
            MassEffectBatchSize = 100
        End If
        MassEffectShowFields = GetSetting("DemandTools", "Globals", "MassEffectShowFields", "True")
        ' Applied after the reset, so the result never exceeds UpdateMax: a stored 500 becomes
        ' 200, a stored 5 with the keep flag on stays 5, and a stored 5 with it off becomes 100.
        MassEffectBatchSize = Math.Min(UpdateMax, MassEffectBatchSize)

        LdLeadFields = GetSetting("DemandTools", "Globals", "globalLdLeadFields", "FirstName,LastName,Email")
        LdContFields = GetSetting("DemandTools", "Globals", "globalLdContFields", "FirstName,LastName,Email")
        LdAcctFields = GetSetting("DemandTools", "Globals", "globalLdAcctFields", "Name,BillingCity,BillingState")
        EndpointURL = GetSetting("DemandTools", "Globals", "EndPoint", "")

        ' The None default marks that no UseEndpointURL key was ever stored. In that case the flag
        ' is derived from EndpointURL, so a saved endpoint turns it on and an empty one turns it
        ' off. Otherwise the stored key is read a second time and converted to Boolean.
        If (GetSetting("DemandTools", "Globals", "UseEndpointURL", "None")).Equals("None") Then
            If EndpointURL.Length > 0 Then
                UseEndpointURL = True
            Else
                UseEndpointURL = False
            End If
        Else
            UseEndpointURL = GetSetting("DemandTools", "Globals", "UseEndpointURL", "False")
        End If

        AutoLogin = GetSetting("DemandTools", "Globals", "AutoLogin", "False")

        ShowHelpIcons = GetSetting("DemandTools", "Globals", "ShowHelpIcons", "True")
        HelpIconAddValue = GetSetting("DemandTools", "Globals", "HelpIconAddValue", "0")

        UseDefaultAssignmentRule = GetSetting("DemandTools", "Globals", "UseDefaultAssignmentRule", "False")
        ' Pull Saved UnusedLeadAssignmentRule from registry (in-use and easily accessed) but store with 'UseRule...' (less likely seen by user)
        UnusedLeadAssignmentRule = GetSetting("DemandTools", "Globals", "LeadAssignmentRule", "")
        ' A non-empty LeadAssignmentRule key turns UseDefaultAssignmentRule on for this run, and
        ' the key is then blanked so later starts no longer see it. UnusedLeadAssignmentRule still
        ' holds the old text until the program exits.
        If UnusedLeadAssignmentRule.Length > 0 Then
            UseDefaultAssignmentRule = True
            SaveSetting("DemandTools", "Globals", "LeadAssignmentRule", "")
        End If
        RestoreFileExtension = GetSetting("DemandTools", "Globals", "RestoreFileExtension", "csv")
        ' The comparison ignores case, so MDB or Mdb is also replaced by csv, and the replacement
        ' is saved back to the registry.
        If RestoreFileExtension.ToLower.Equals("mdb") Then
            RestoreFileExtension = "csv"
            SaveSetting("DemandTools", "Globals", "RestoreFileExtension", "csv")
        End If

        UseOrgDirectory = GetSetting("DemandTools", "Globals", "UseOrgDirectory", "True")

        CreateBatchTasks = GetSetting("DemandTools", "Globals", "CreateBatchTasks", "True")

        ShowBetaProducts = GetSetting("DemandTools", "Globals", "ShowBetaProduects", "False")

        ' Overwrites the initializer with the stored value; the registry default matches the
        ' initializer, 120000.
        WebServiceTimeOut = GetSetting("DemandTools", "Globals", "WebServiceTimeOut", "120000")

        SelectionSetName1 = GetSetting("DemandTools", "Globals", "SelectionSetName1", "Orange Set")
        SelectionSetName2 = GetSetting("DemandTools", "Globals", "SelectionSetName2", "Yellow Set")
        SelectionSetName3 = GetSetting("DemandTools", "Globals", "SelectionSetName3", "Cyan Set")
        SelectionSetName4 = GetSetting("DemandTools", "Globals", "SelectionSetName4", "Violet Set")
        SelectionSetName5 = GetSetting("DemandTools", "Globals", "SelectionSetName5", "Gray Set")
        PowerGridMenuBitCode = GetSetting("DemandTools", "Globals", "PowerGridMenuBitCode", "7")

        PrePendLongTextFields = GetSetting("DemandTools", "Globals", "PrePendLongTextFields", "False")

        STD_ReparentContactsPreMerge = GetSetting("DemandTools", "Globals", "STD_ReparentContactsPreMerge", "False")
        STD_DefaultMergeBatchSize = GetSetting("DemandTools", "Globals", "STD_DefaultMergeBatchSize", "5")

        ' The stored value is kept as text, whether a word such as Comma or a literal character;
        ' nothing here converts it.
        CSV_Delimeter = GetSetting("DemandTools", "Globals", "CSV_Delimeter", "Comma")
        CSV_TextQualifier = GetSetting("DemandTools", "Globals", "CSV_TextQualifier", """".ToString)

        WrapCSVtextInDoubleQuotes = GetSetting("DemandTools", "Globals", "WrapCSVtextInDoubleQuotes", "False")

        ' The stored encoding name passes through util.getEncodingFromString; the default is the
        ' name Default from availableEncodingStrings.
        CSV_Encoding = util.getEncodingFromString(GetSetting("DemandTools", "Globals", "CSV_Encoding", "Default"))

        ' Only read here, not written back, so it still holds the value from the last save, with
        ' 2.6 when the key was never saved.
        PreviousToolVersion = GetSetting("DemandTools", "Globals", "previousToolVersion", "2.6")
        SaveEmailSOAPHeader = GetSetting("DemandTools", "Globals", "SaveEmailSOAPHeader", "False")
        ' UseEmailSOAPHeader is loaded only when saving it is enabled; otherwise it keeps its
        ' False initializer on every start.
        If SaveEmailSOAPHeader Then
            UseEmailSOAPHeader = GetSetting("DemandTools", "Globals", "UseEmailSOAPHeader", "False")
        End If

        DisableFeedTrackingHeader = GetSetting("DemandTools", "Globals", "DisableFeedTrackingHeader", "False")

        PowerGridOnly = GetSetting("DemandTools", "Globals", "PowerGridOnly", "False")

        AllowFieldTruncation = GetSetting("DemandTools", "Globals", "AllowFieldTruncation", "True")

        ' CBool is needed because the fields are Object: without it the string True or False would
        ' be stored as text rather than as a Boolean.
        ShowNonStandardUsers = CBool(GetSetting("DemandTools", "Globals", "ShowNonStandardUsers", "False"))
        AlternateSTDIcons = CBool(GetSetting("DemandTools", "Globals", "AlternateSTDIcons", "False"))

        OAuthLogin = GetSetting("DemandTools", "Login", "OAuthLogin", "True")
        OAuthUseSandbox = GetSetting("DemandTools", "Login", "OAuthUseSandbox", "False")
        OAuthSaveLongToken = GetSetting("DemandTools", "Login", "OAuthSaveLongToken", "False")
        OAuthCustomDomain = GetSetting("DemandTools", "Login", "OAuthCustomDomain", "")

        OauthUseCustomApi = GetSetting("DemandTools", "Login", "OauthUseCustomApi", "False")
        ' The default argument is the EndPointVersion string, 44.0, so with no stored key this
        ' ends up as that version converted by util.Convert2Double.
        OauthCustomApiVersion = util.Convert2Double(GetSetting("DemandTools", "Login", "OauthCustomApiVersion", EndPointVersion))
        OauthConnectedApp = GetSetting("DemandTools", "Login", "OauthConnectedApp", "False")

        AllowBulkApiInPeOrgs = GetSetting("DemandTools", "Globals", "AllowBulkApiInPeOrgs", "False")

        LC_DefaultLeadConversionBatchSize = GetSetting("DemandTools", "Globals", "LC_DefaultLeadConversionBatchSize", "10")

        ' The stored key name differs from the field name; other code that reads or writes this
        ' setting must use the same key, Show28Alpha.
        ShowAlphaProducts = GetSetting("DemandTools", "Globals", "Show28Alpha", "False")

        OauthLoginScriptErrorsSupressed = GetSetting("DemandTools", "Login", "OauthLoginScriptErrorsSupressed", "True")
        ' Read and then saved back, so after the first run the key exists and holds the effective
        ' value. MEMetaDataSingleLoad, HideInactiveUsers and each visual-style setting below
        ' follow the same read-and-save pattern.
        SaveSetting("DemandTools", "Login", "OauthLoginScriptErrorsSupressed", OauthLoginScriptErrorsSupressed.ToString)

        MEMetaDataSingleLoad = GetSetting("DemandTools", "Globals", "MEMetaDataSingleLoad", "False")
        SaveSetting("DemandTools", "Globals", "MEMetaDataSingleLoad", MEMetaDataSingleLoad.ToString)

        HideInactiveUsers = GetSetting("DemandTools", "Globals", "HideInactiveUsers", "False")
        SaveSetting("DemandTools", "Globals", "HideInactiveUsers", HideInactiveUsers.ToString)

        ' Each visual-style value is saved back through ToString of the converted property, so the
        ' registry holds the normalised form of whatever was read.
        VisualStyleInformationDT.VisualStyle = GetSetting("DemandTools", "Globals", "VisualStyle", "1")
        SaveSetting("DemandTools", "Globals", "VisualStyle", VisualStyleInformationDT.VisualStyle.ToString)
        VisualStyleInformationDT.OfficeColorScheme = GetSetting("DemandTools", "Globals", "VisualStyleOfficeColourScheme", "0")
        SaveSetting("DemandTools", "Globals", "VisualStyleOfficeColourScheme", VisualStyleInformationDT.OfficeColorScheme.ToString)
        ' Colours are stored as signed ARGB integers in text form; the value is parsed with CInt,
        ' turned into a Color, and saved back through ToArgb so the same number round-trips.
        VisualStyleInformationDT.OfficeCustomColor = Color.FromArgb(CInt(GetSetting("DemandTools", "Globals", "VisualStyleOfficeColourSchemeCustomColour", "-12156236")))
        SaveSetting("DemandTools", "Globals", "VisualStyleOfficeColourSchemeCustomColour", VisualStyleInformationDT.OfficeCustomColor.ToArgb.ToString)

        VisualStyleInformationDT.FormAdornerVisualStyle = GetSetting("DemandTools", "Globals", "FormAdornerVisualStyle", "0")
        SaveSetting("DemandTools", "Globals", "FormAdornerVisualStyle", VisualStyleInformationDT.FormAdornerVisualStyle.ToString)
        VisualStyleInformationDT.FormAdornerVisualStyleOfficeColorScheme = GetSetting("DemandTools", "Globals", "FormAdornerVisualStyleOfficeColorScheme", "0")
        SaveSetting("DemandTools", "Globals", "FormAdornerVisualStyleOfficeColorScheme", VisualStyleInformationDT.FormAdornerVisualStyleOfficeColorScheme.ToString)
        ' The form-adorner custom colour uses the same default integer and the same parse-and-save
        ' round trip as the office custom colour above.
        VisualStyleInformationDT.FormAdornerVisualStyleOfficeColourSchemeCustomColour = Color.FromArgb(CInt(GetSetting("DemandTools", "Globals", "FormAdornerVisualStyleOfficeColourSchemeCustomColour", "-12156236")))
        SaveSetting("DemandTools", "Globals", "FormAdornerVisualStyleOfficeColourSchemeCustomColour", VisualStyleInformationDT.FormAdornerVisualStyleOfficeColourSchemeCustomColour.ToArgb.ToString)

    End Sub


End Class
End Namespace
