Imports DemandTools.StartupGlobals

Namespace DTGlobals
''' <summary>
''' Holds user, session and option values as public fields with no logic of their own; other code
''' reads and sets them directly.
''' </summary>
Public Class UserGlobals

    ''' <summary>
    ''' Starts as True and stays so until other code sets it.
    ''' </summary>
    Public IsTrial As Boolean = True

    Public ValidTo As Date
    Public ValidFrom As Date
    Public MaxUsers As Integer
    Public ToolBit As Integer
    Public ValidUsers As String

    Public VerificationOnly As Boolean = False

    ''' <summary>
    ''' Unlike LoginErrorString, these strings have no initializer and are Nothing until assigned.
    ''' </summary>
    Public CurrentUser As String
    Public CurrentPassword As String

    Public CurrentUserID As String
    Public CurrentUserEmail As String
    Public CurrentUserFullName As String

    Public CompanyName As String
    Public OrganizationID As String
    Public FiscalQuarterStart As Integer

    ''' <summary>
    ''' SessionStartTime has no default and holds Date's minimum value until assigned.
    ''' </summary>
    Public SessionStartTime As Date

    'Login GUI creates string with results of user's login.
    Public LoginErrorString As String = ""

    Public StrikeIronKey As String = ""
    Public StrikeIronKeyIsApiKey As Boolean = False

    Public BVCheckStatusDelay As Integer = 5000  ' 5000 = 5 seconds

    Public ShowPrompts As Boolean = True
    Public AutoRun As Boolean = False
    Public CurrentUserLocale As String

    Public IsAdmin As Boolean = False

    Public PG_OnlyUsers As String = ""

    Public ViewEncryptedData As Boolean = False

    ''' <summary>
    ''' 7200 seconds is two hours.
    ''' </summary>
    Public SessionSecondsValid As Integer = 7200

    Public UpdateWithInactiveOwner As Boolean = False

    Public Sub New()
        DTGlobalDumpFile.WriteSingleLine("Created User Globals")
    End Sub

End Class
End Namespace
