Imports System.Reflection

<Assembly: AssemblyTitle("Cyrania.CDRom.Depuracion.Funciones")> 
<Assembly: AssemblyDescription("")> 
<Assembly: AssemblyProduct("Cyrania.CDRom.Depuracion.Funciones")> 

<Assembly: AssemblyVersion("9.0.4.0")> 

<Assembly: CLSCompliant(True)> 
