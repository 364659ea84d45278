' The first two characters of the trademark are digits: start and length of the licence name inside
' it (clRegistration cuts it out: "ACTOpt3").
<Assembly: System.Reflection.AssemblyTitle("DalraRel ACTOptimum3 Plugin")>
<Assembly: System.Reflection.AssemblyDescription("Erweiterungen für ACT!: SchnellSuche5, AutoNum2, ACTPlus, BrowserTab, ACTReplace2, ACTRemote")>
<Assembly: System.Reflection.AssemblyCompany("DalraRel")>
<Assembly: System.Reflection.AssemblyProduct("ACTOptimum3")>
<Assembly: System.Reflection.AssemblyCopyright("© DalraRel")>
<Assembly: System.Reflection.AssemblyTrademark("27ACTOpt3 - DalraRel ACTOptimum3")>
<Assembly: System.Runtime.InteropServices.ComVisible(False)>
<Assembly: System.Runtime.InteropServices.Guid("5c2bf5fc-b52d-4bc7-93a6-58e9f5543573")>
<Assembly: System.Reflection.AssemblyVersion("3.0.0.0")>
<Assembly: System.Reflection.AssemblyFileVersion("3.0.0.0")>
