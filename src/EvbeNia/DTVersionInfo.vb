Public Module DTVersionInfo
    ''' <summary>
    ''' Consts are copied into referencing assemblies at compile time, so rebuild callers after
    ''' changing.
    ''' </summary>
    Public Const AssemblyCompany As String = "Sample Vendor, Inc."
    Public Const AssemblyProduct As String = "DemandTools"
    Public Const AssemblyCopyright As String = "Copyright © 2019 Sample Vendor. All Rights Reserved"
    Public Const AssemblyTrademark As String = "Sample Vendor, Inc."
End Module
