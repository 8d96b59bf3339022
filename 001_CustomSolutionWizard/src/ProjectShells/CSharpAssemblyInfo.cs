using System.Reflection;

[assembly: AssemblyTitle("CSharpShell")]
[assembly: AssemblyDescription("Runs the network DLL built by the Custom Solution Wizard")]
[assembly: AssemblyVersion("1.0.0.0")]
