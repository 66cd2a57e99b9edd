Imports System.Reflection

' The version is the one VERSION.vb writes in AppVersion ("06080115": application 06, version 08.0, build 115).
<Assembly: AssemblyTitle("CodeBase")>
<Assembly: AssemblyProduct("CodeBase")>
<Assembly: AssemblyCompany("Contoso")>
<Assembly: AssemblyVersion("8.0.115.0")>
<Assembly: AssemblyFileVersion("8.0.115.0")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("CodeBase.Tests")>
