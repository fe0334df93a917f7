Imports System.Reflection
Imports System.Runtime.InteropServices

<Assembly: AssemblyTitle("Inicio")> 
<Assembly: AssemblyDescription("")> 
<Assembly: AssemblyCompany("")> 
<Assembly: AssemblyProduct("Inicio")> 
<Assembly: AssemblyCopyright("Copyright ©  2013")> 
<Assembly: AssemblyTrademark("")> 
<Assembly: AssemblyCulture("")> 

<Assembly: ComVisible(False)>
<Assembly: AssemblyFileVersion("1.0.0.0")> 
<Assembly: AssemblyVersion("1.0.0.0")> 
