''' <summary>
''' Const values are copied into referencing assemblies at build time, so changing them requires
''' rebuilding those assemblies.
''' </summary>
Public Module DTVersionInfo
    Public Const AssemblyCompany = "Northwind Systems Ltd."
    Public Const AssemblyProduct = "DemandToolsDynamics"
    Public Const AssemblyCopyright = "Copyright © 2019 Northwind Systems. All Rights Reserved"
    Public Const AssemblyTrademark = "Northwind Systems Ltd."
End Module
