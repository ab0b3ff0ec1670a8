Imports DemandTools.StartupGlobals
Imports GoogleMeasurementProtocol

Namespace DTGlobals
''' <summary>
''' Builds and posts analytics hits for one client; ClientId must be set before PushAsync is called,
''' since it is both added as a parameter and passed to PostAsync.
''' </summary>
Public Class GoogleAnalyticsGlobals

    ''' <summary>
    ''' Application name and version are shared parameter objects that are added to every screenview
    ''' and event request.
    ''' </summary>
    Private m_PappName As New Parameters.AppTracking.ApplicationName("DemandTools")
    Private m_PappVer As New Parameters.AppTracking.ApplicationVersion(System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString)
    Private m_Factory As New GoogleAnalyticsRequestFactory("UA-XXXXXXXXX-X", Nothing)

    ''' <summary>
    ''' These starting requests are replaced on each push, so parameters added in one call never
    ''' pile up on the next.
    ''' </summary>
    Private m_Erequest As Requests.IGoogleAnalyticsRequest = m_Factory.CreateRequest("event", Nothing)
    Private m_Srequest As Requests.IGoogleAnalyticsRequest = m_Factory.CreateRequest("screenview", Nothing)

    Property ClientId As Parameters.User.ClientId
    Property ReqId As String

    Public Sub New()
        DTGlobalDumpFile.WriteSingleLine("Created Google Analytics Globals")
    End Sub

    'Required Parameters:  Type, Screen, Event
    Public Async Function PushAsync(Type As String, ScreenName As String, EventAction As String, Optional CleanseFunctions As String = "") As Task

        ' Any exception here, including a failed post, is caught and dropped, so analytics errors
        ' never reach the caller.
        Try
            Dim ContScreenName As New Parameters.ContentInformation.ScreenName(ScreenName)
            ' The category joins screen and type, so screen "MassImpact" with type "Run" gives
            ' "MassImpact - Run"; the label carries ReqId.
            Dim EventCategory As New Parameters.EventTracking.EventCategory(ScreenName & " - " & Type)
            Dim eventEventAction As New Parameters.EventTracking.EventAction(EventAction)
            Dim eventLabel As New Parameters.EventTracking.EventLabel(Me.ReqId)

            ' A "View" push posts a screenview first and then still sends the event below; any
            ' other type sends only the event.
            If Type = "View" Then
                m_Srequest = m_Factory.CreateRequest("screenview", Nothing)
                m_Srequest.Parameters.Add(m_PappName)
                m_Srequest.Parameters.Add(m_PappVer)
                m_Srequest.Parameters.Add(ContScreenName)
                m_Srequest.Parameters.Add(Me.ClientId)
                Await m_Srequest.PostAsync(Me.ClientId)
            End If

            'Required Type+Screen+Event
            m_Erequest = m_Factory.CreateRequest("event", Nothing)
            m_Erequest.Parameters.Add(m_PappName)
            m_Erequest.Parameters.Add(m_PappVer)
            m_Erequest.Parameters.Add(ContScreenName)
            m_Erequest.Parameters.Add(EventCategory)
            m_Erequest.Parameters.Add(eventEventAction)
            m_Erequest.Parameters.Add(eventLabel)

            'Optional extension to track cleanse functions selected
            If Type = "Run" AndAlso ScreenName = "MassImpact" AndAlso CleanseFunctions <> "" Then
                Dim CustDimension As New Parameters.CustomDimensions.CustomDimension(CleanseFunctions, 1)
                m_Erequest.Parameters.Add(CustDimension)
            End If

            m_Erequest.Parameters.Add(Me.ClientId)
            Await m_Erequest.PostAsync(Me.ClientId)
        Catch ex As Exception
        End Try

    End Function

End Class
End Namespace
