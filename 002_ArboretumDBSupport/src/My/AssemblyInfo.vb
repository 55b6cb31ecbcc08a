Imports System.Reflection
Imports System.Runtime.InteropServices

' General Information about an assembly is controlled through the following
' set of attributes. Change these attribute values to modify the information
' associated with an assembly.

<Assembly: AssemblyTitle("ArboretumDBSupport")>
<Assembly: AssemblyDescription("ArboretumDB Support")>
<Assembly: AssemblyCompany("")>
<Assembly: AssemblyProduct("ArboretumDBSupport")>
<Assembly: AssemblyCopyright("Copyright © ArboretumDB")>
<Assembly: AssemblyTrademark("")>

<Assembly: ComVisible(False)>
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("ArboretumDB.Tests")>

<Assembly: AssemblyVersion("5.0.0.15")>
<Assembly: AssemblyFileVersion("5.0.0.15")>
