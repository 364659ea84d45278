' Stand-in for Microsoft SQL Server: assembly attributes.
<Assembly: System.Reflection.AssemblyTitle("SQL Server stand-in")>
<Assembly: System.Reflection.AssemblyVersion("1.0.0.0")>
