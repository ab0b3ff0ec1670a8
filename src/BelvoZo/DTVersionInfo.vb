''' <summary>
''' Constants are inlined where used; rebuild dependent assemblies after changing them.
''' </summary>
Public Module DTVersionInfo
    Public Const AssemblyCompany As String = "Sample Corp."
    Public Const AssemblyProduct As String = "DemandTools"
    Public Const AssemblyCopyright As String = "Copyright © 2019 Sample Corp. All Rights Reserved"
    Public Const AssemblyTrademark As String = "Sample Corp."
End Module
