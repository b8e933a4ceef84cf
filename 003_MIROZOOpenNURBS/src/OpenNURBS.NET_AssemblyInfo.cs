using System;
using System.Reflection;
using System.Runtime.InteropServices;

[assembly: AssemblyTitle("OpenNURBS.NET")]
[assembly: AssemblyDescription("")]
[assembly: AssemblyConfiguration("")]
[assembly: AssemblyCompany("Example Geometry Works")]
[assembly: AssemblyProduct("OpenNURBS.NET")]
[assembly: AssemblyCopyright("Example Geometry Works")]
[assembly: AssemblyTrademark("")]
[assembly: AssemblyCulture("")]
[assembly: AssemblyVersion("5.2009.9.0")]
[assembly: CLSCompliant(false)]
[assembly: ComVisible(false)]
[assembly: System.Security.SecurityTransparent()]
[assembly: AssemblyDefaultAlias("OpenNURBS.NET")]
[assembly: AssemblyFileVersion("5.2009.9.0.0")]
[assembly: AssemblyInformationalVersion("5.2009.9.0-WIP.20090903.2153Z")]
