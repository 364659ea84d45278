' Assembly attributes of the ACT! program stand-in; 001 reads the FileVersion of ActSage.exe.
<Assembly: System.Reflection.AssemblyTitle("ActSage")>
<Assembly: System.Reflection.AssemblyProduct("ACT! (Stand-in)")>
<Assembly: System.Reflection.AssemblyVersion("20.1.0.0")>
<Assembly: System.Reflection.AssemblyFileVersion("20.1.0.0")>
<Assembly: System.Reflection.AssemblyInformationalVersion("20.1.0.0")>
