Option Strict Off
Option Explicit On

Namespace DemandToolsAuth

    ''' <summary>
    ''' Handlers of the service's *Completed events, raised when an asynchronous call ends.
    ''' </summary>
    Public Delegate Sub DemandToolsTrialCompletedEventHandler(ByVal sender As Object, ByVal e As DemandToolsTrialCompletedEventArgs)

    Public Delegate Sub DemandToolsAuthorizeCompletedEventHandler(ByVal sender As Object, ByVal e As DemandToolsAuthorizeCompletedEventArgs)

    Public Delegate Sub getCountryCompletedEventHandler(ByVal sender As Object, ByVal e As getCountryCompletedEventArgs)

End Namespace
