<Assembly: System.Reflection.AssemblyTitle("MSSQLTool")>
<Assembly: System.Reflection.AssemblyProduct("MSSQLTool")>
<Assembly: System.Reflection.AssemblyVersion("1.0.0.0")>
<Assembly: System.Reflection.AssemblyFileVersion("1.0.0.0")>
