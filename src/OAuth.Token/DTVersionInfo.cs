using System.Reflection;

[assembly: AssemblyCompany(DTVersionInfo.AssemblyCompany)]
[assembly: AssemblyProduct(DTVersionInfo.AssemblyProduct)]
[assembly: AssemblyCopyright(DTVersionInfo.AssemblyCopyright)]
[assembly: AssemblyTrademark(DTVersionInfo.AssemblyCompany)]

// Static class containing version info constants
public static class DTVersionInfo
{
	/// <summary>
	/// The assembly attributes above read these constants, so editing them here changes the built
	/// assembly's metadata.
	/// </summary>
	public const string AssemblyCompany = "Examplesoft, Inc.";
	public const string AssemblyProduct = "DemandTools for Dynamics";
	public const string AssemblyCopyright = "Copyright © 2019 Examplesoft. All Rights Reserved";
	/// <summary>
	/// Not read by the attributes above; the trademark attribute uses AssemblyCompany instead.
	/// </summary>
	public const string AssemblyTrademark = "Examplesoft, Inc.";
}
