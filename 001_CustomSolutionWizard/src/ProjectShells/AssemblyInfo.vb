Imports System.Reflection

<Assembly: AssemblyTitle("VBShell")>
<Assembly: AssemblyDescription("Runs the network DLL built by the Custom Solution Wizard")>
<Assembly: AssemblyVersion("1.0.0.0")>
