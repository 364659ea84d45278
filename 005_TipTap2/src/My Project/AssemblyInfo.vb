<Assembly: System.Reflection.AssemblyTitle("TipTap2")>
<Assembly: System.Reflection.AssemblyDescription("Telefonie mit ACT!: Anrufliste, Anruferkennung, Wählen")>
<Assembly: System.Reflection.AssemblyCompany("DalraRel")>
<Assembly: System.Reflection.AssemblyProduct("TipTap2")>
<Assembly: System.Reflection.AssemblyCopyright("Copyright © DalraRel")>
<Assembly: System.Reflection.AssemblyTrademark("27TipTap2")>
<Assembly: System.Reflection.AssemblyVersion("2.0.0.0")>
<Assembly: System.Reflection.AssemblyFileVersion("2.0.0.0")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("TipTap2.Tests")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("TipTap2.Start")>
