Imports System.Reflection
Imports System.Runtime.InteropServices

<Assembly: AssemblyTitle("BravoVio")> 
<Assembly: AssemblyDescription("Intelligent Management Software")> 
<Assembly: AssemblyProduct("BravoVio")> 
<Assembly: AssemblyCopyright("Copyright ©")> 
<Assembly: ComVisible(False)> 
<Assembly: AssemblyVersion("1.0.2.18")> 
<Assembly: AssemblyFileVersion("1.0.2.18")> 
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("BravoVio.Tests")> 
