Public Module DTVersionInfo
    ''' <summary>
    ''' Constants are compiled into every assembly that reads them, so rebuild those after a change.
    ''' </summary>
    Public Const AssemblyCompany    As String = "Example Software Ltd."
    Public Const AssemblyProduct    As String = "DemandTools"
    Public Const AssemblyCopyright  As String = "Copyright © 2019 Example Software Ltd. All Rights Reserved"
    Public Const AssemblyTrademark  As String = "Example Software Ltd."
End Module
