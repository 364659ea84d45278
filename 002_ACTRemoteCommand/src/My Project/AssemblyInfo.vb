<Assembly: System.Reflection.AssemblyTitle("ACTRemoteCommand")>
<Assembly: System.Reflection.AssemblyDescription("Sendet Befehle an ACT! (ACTOptimum ACTRemote)")>
<Assembly: System.Reflection.AssemblyCompany("DalraRel")>
<Assembly: System.Reflection.AssemblyProduct("ACTRemoteCommand")>
<Assembly: System.Reflection.AssemblyCopyright("Copyright © DalraRel")>
<Assembly: System.Reflection.AssemblyVersion("1.0.0.0")>
<Assembly: System.Reflection.AssemblyFileVersion("1.0.0.0")>
