Imports System.Reflection
Imports System.Runtime.InteropServices

' General Information about an assembly is controlled through the following
' set of attributes. Change these attribute values to modify the information
' associated with an assembly.

<Assembly: AssemblyTitle("ArboretumDB")>
<Assembly: AssemblyDescription("ArboretumDB")>
<Assembly: AssemblyCompany("")>
<Assembly: AssemblyProduct("ArboretumDB")>
<Assembly: AssemblyCopyright("Copyright © ArboretumDB")>
<Assembly: AssemblyTrademark("")>

<Assembly: ComVisible(False)>
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("ArboretumDB.Tests")>

<Assembly: AssemblyVersion("5.0.0.15")>
<Assembly: AssemblyFileVersion("5.0.0.15")>
