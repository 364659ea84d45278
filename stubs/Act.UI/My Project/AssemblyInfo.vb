' Assembly attributes of the ACT! SDK stand-in (Act.UI.dll); the version is the ACT! version the plug-in sees.
<Assembly: System.Reflection.AssemblyTitle("Act.UI")>
<Assembly: System.Reflection.AssemblyProduct("ACT! (Stand-in)")>
<Assembly: System.Reflection.AssemblyVersion("20.1.0.0")>
<Assembly: System.Reflection.AssemblyFileVersion("20.1.0.0")>
<Assembly: System.Reflection.AssemblyInformationalVersion("20.1.0.0")>
