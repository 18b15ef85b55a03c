Imports System.Reflection
Imports System.Runtime.InteropServices

<Assembly: AssemblyTitle("Pattern Designer")>
<Assembly: AssemblyDescription("Plans the anchor pattern of a working barge over towing steps")>
<Assembly: AssemblyCompany("")>
<Assembly: AssemblyProduct("Pattern Designer")>
<Assembly: AssemblyCopyright("")>
<Assembly: ComVisible(False)>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("PatternDesigner.Tests")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
