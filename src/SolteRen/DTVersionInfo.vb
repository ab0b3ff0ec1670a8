''' <summary>
''' Const values compile into calling assemblies; rebuild those after changes.
''' </summary>
Public Module DTVersionInfo
    Public Const AssemblyCompany As String = "Contoso Ltd."
    Public Const AssemblyProduct As String = "DemandTools"
    Public Const AssemblyCopyright As String = "Copyright © 2019 Contoso Ltd. All Rights Reserved"
    Public Const AssemblyTrademark As String = "Contoso Ltd."
End Module
