' Project-wide shared state that any code in the project can reach. Most fields are constructed
' here, but DTGlobalLogFile, loginRes and DTGlobalFentaLio stay Nothing until other code assigns
' them, so reading them earlier fails.
Imports AlvoRixDataLoader
Module StartupGlobals


    Friend DTGlobalLogFile As DTGlobals.LogFile
    Friend DTGlobalDumpFile As New DTGlobals.DumpDataLog()
    Friend DTGlobalFiles As New DTGlobals.FileNames
    Friend globalSforce As New salesforce.sfdc90.SforceGzip
    Friend loginRes As salesforce.Sforce.LoginResult = Nothing
    Friend DTGlobalUserVars As New DTGlobals.UserGlobals
    Friend DTGlobalPrims As New DTGlobals.Primary
    Friend DTGlobalFentaLio As FentaLio.AlvoRix_keymatch
    Friend DTGlobalMetaData As New DTGlobals.MetaData
    Friend DTGlobalGoogleAnalytics As New DTGlobals.GoogleAnalyticsGlobals()
    Friend DTGlobalMetricGateway As New DTGlobals.MetricsGatewayGlobals
    ''' <summary>
    ''' A fixed en-US culture, so any formatting or parsing done with it does not follow the
    ''' machine's locale.
    ''' </summary>
    Friend DTCulture As New System.Globalization.CultureInfo("en-us")
    Friend MainWindowStringStart As String = "DemandTools"
    Friend globalOrgControlDataSet As New DataSet
    Friend globalUseOrgControl As Boolean = False


End Module
