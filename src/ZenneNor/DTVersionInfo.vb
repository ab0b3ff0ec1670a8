Imports System.Reflection


''' <summary>
''' Product and company details kept as constants in one place.
''' </summary>
Public Module DTVersionInfo
    Public Const AssemblyCompany As String = "Northwind Labs"
	Public Const AssemblyProduct As String = "DemandTools"
	Public Const AssemblyCopyright As String = "Copyright © 2019 Northwind Labs. All Rights Reserved"
    Public Const AssemblyTrademark As String = "Northwind Labs"

End Module
