<Assembly: System.Reflection.AssemblyTitle("DalraRel.ACTRemote")>
<Assembly: System.Reflection.AssemblyDescription("ACTRemote: Fernsteuerung von ACT! über .NET Remoting")>
<Assembly: System.Reflection.AssemblyCompany("DalraRel")>
<Assembly: System.Reflection.AssemblyProduct("DalraRel.ACTRemote")>
<Assembly: System.Reflection.AssemblyCopyright("Copyright © DalraRel")>
<Assembly: System.Reflection.AssemblyVersion("1.0.0.0")>
<Assembly: System.Reflection.AssemblyFileVersion("1.0.0.0")>
