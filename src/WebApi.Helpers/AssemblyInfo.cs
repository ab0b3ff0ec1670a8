using System.Reflection;
using System.Runtime.CompilerServices;

// Information about this assembly is defined by the following attributes.

[assembly: AssemblyTitle("WebApi.Helpers")]
[assembly: AssemblyDescription("Helper Library to execute WebApi operations")]
[assembly: AssemblyConfiguration("")]
[assembly: AssemblyCompany("Contoso, Inc.")]
[assembly: AssemblyProduct("WebApi.Helpers")]
[assembly: AssemblyTrademark("Contoso, Inc.")]
[assembly: AssemblyCulture("")]

[assembly: AssemblyVersion("1.3.9.0")]
