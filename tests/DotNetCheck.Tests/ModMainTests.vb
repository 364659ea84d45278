''' <summary>
''' Runs DotNetCheck through its entry point (ModMain.Main) as a user calls it. The ACT! install
''' path is a value in Mono's emulated HKLM; the ACT! exe is written at test time with the file
''' version a case needs.
''' </summary>
Public Class ModMainTests
  Implements IDisposable

  ''' <summary>
  ''' Key under HKLM whose InstallPath value tells the program where ACT! is installed.
  ''' </summary>
  Private Const cActKey As String = "SOFTWARE\ACT\Install"

  Private ReadOnly m_Dir As String
  Private ReadOnly m_ActDir As String
  Private ReadOnly m_App As String
  Private ReadOnly m_Config As String
  Private m_Output As String

  Shared Sub New()
    ' Mono takes its HKLM store from MONO_REGISTRY_PATH at the first registry access; this keeps
    ' the test values out of /etc/mono/registry.
    Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH",
      Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "registry"))
  End Sub

  Public Sub New()
    ' A random folder per test instance keeps the cases' files apart; Dispose deletes it.
    m_Dir = Path.Combine(Path.GetTempPath(), "DotNetCheck.Tests." & Path.GetRandomFileName())
    m_ActDir = Path.Combine(m_Dir, "ACT")
    Directory.CreateDirectory(m_ActDir)
    m_App = Path.Combine(m_Dir, "Tool.exe")
    ' An empty Tool.exe is enough for the application path to exist; its configuration path is
    ' that name plus ".config".
    File.WriteAllBytes(m_App, New Byte() {})
    m_Config = m_App & ".config"
    ' The install path points at the empty ACT folder; there is no ACT! exe until a test writes
    ' one.
    Registry.LocalMachine.CreateSubKey(cActKey).SetValue("InstallPath", m_ActDir)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    ' Passing False tolerates the tree being gone already, as it is after the test that deletes
    ' it.
    Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\ACT", False)
    Directory.Delete(m_Dir, True)
  End Sub

  ''' <summary>Writes an empty assembly &lt;sName&gt;.exe with the given FileVersion into the ACT! folder.</summary>
  Private Sub WriteActExe(sVersion As String, Optional sName As String = "ActSage")
    ' The dynamic assembly is saved into the ACT folder; DefineVersionInfoResource turns the
    ' AssemblyFileVersion attribute into the file version the program reads.
    Dim oAsm = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName(sName), AssemblyBuilderAccess.Save, m_ActDir)
    oAsm.SetCustomAttribute(New CustomAttributeBuilder(
      GetType(AssemblyFileVersionAttribute).GetConstructor({GetType(String)}), New Object() {sVersion}))
    oAsm.DefineDynamicModule(sName, sName & ".exe")
    oAsm.DefineVersionInfoResource()
    oAsm.Save(sName & ".exe")
  End Sub

  ''' <summary>Calls the program's Main with the arguments; returns the exit code, keeps the console output.</summary>
  Private Function Run(ParamArray args() As String) As Integer
    Dim oWriter As New StringWriter
    Dim oConsole = Console.Out
    Console.SetOut(oWriter)
    Try
      ' The argument array is passed as one object, as Main expects it; Res only locates the
      ' program's assembly, and Main's return value is the exit code.
      Return CInt(GetType(Res).Assembly.EntryPoint.Invoke(Nothing, New Object() {args}))
    Finally
      ' The console is restored and the output kept in Finally, so both also happen when Main
      ' throws.
      Console.SetOut(oConsole)
      m_Output = oWriter.ToString
    End Try
  End Function

  Private Function RuntimeNode() As XmlElement
    Dim oXml As New XmlDocument
    oXml.Load(m_Config)
    ' Returns Nothing when the configuration has no supportedRuntime element.
    Return CType(oXml.SelectSingleNode("configuration/startup/supportedRuntime"), XmlElement)
  End Function

  Private Sub AssertError(iCode As Integer, sInMessage As String)
    Assert.Equal(1, iCode)
    Assert.Contains("Fehler: ", m_Output)
    Assert.Contains(sInMessage, m_Output)
  End Sub

#Region "Jobs"

  <Theory>
  <InlineData("")>
  <InlineData("/f")>
  <InlineData("/f Tool.exe /r xx")>
  Public Sub Usage_WithoutJob_ShowsExampleAndReturns0(sArgs As String)
    ' The string is split on spaces with empty parts dropped, so "" gives no arguments; neither
    ' case names a complete job, so usage is shown, the exit code is 0 and no config is written.
    Assert.Equal(0, Run(sArgs.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)))
    Assert.Contains("Example: DotNetCheck /F ""ApplicationPath"" [/R ALL]", m_Output)
    Assert.False(File.Exists(m_Config))
  End Sub

  <Theory>
  <InlineData("Act7", "8.0.0.0", "v1.1.4322")>
  <InlineData("Act8", "9.0.0.0", "v2.0.50727")>
  <InlineData("ActSage", "14.0.0.0", "v2.0.50727")>
  <InlineData("ActSage", "15.0.0.0", "v4.0")>
  Public Sub SetRuntime_NewConfig_TakesRuntimeOfACTVersion(sActExe As String, sActVersion As String, sRuntime As String)
    WriteActExe(sActVersion, sActExe)
    Assert.Equal(0, Run("/f", m_App))
    Assert.Contains(sActVersion, m_Output)
    Dim oNode = RuntimeNode()
    Assert.Equal(sRuntime, oNode.GetAttribute("version"))
    ' Only v4.0 puts the legacy activation policy on the <startup> it creates.
    Assert.Equal(If(sRuntime = "v4.0", "true", ""),
                 CType(oNode.ParentNode, XmlElement).GetAttribute("useLegacyV2RuntimeActivationPolicy"))
  End Sub

  ''' <summary>
  ''' Without a startup element the new one gets the legacy activation policy; an existing startup
  ''' is only updated and gets no such attribute.
  ''' </summary>
  <Theory>
  <InlineData("<configuration><appSettings /></configuration>", "true")>
  <InlineData("<configuration><appSettings /><startup><supportedRuntime version=""v2.0.50727"" /></startup></configuration>", "")>
  Public Sub SetRuntime_ExistingConfig_SetsRuntimeAndKeepsContent(sConfig As String, sLegacyPolicy As String)
    WriteActExe("15.0.0.0")
    File.WriteAllText(m_Config, sConfig)
    Assert.Equal(0, Run("/f", m_App))
    Dim oNode = RuntimeNode()
    Assert.Equal("v4.0", oNode.GetAttribute("version"))
    Assert.Equal(sLegacyPolicy, CType(oNode.ParentNode, XmlElement).GetAttribute("useLegacyV2RuntimeActivationPolicy"))
    ' Unrelated content such as appSettings must survive the rewrite.
    Assert.NotNull(oNode.OwnerDocument.SelectSingleNode("configuration/appSettings"))
  End Sub

  <Fact>
  Public Sub SetRuntime_ConfigHoldsRuntime_LeavesFileUntouched()
    Const cConfig As String = "<configuration><startup><supportedRuntime version=""v4.0""/></startup></configuration>"
    WriteActExe("15.0.0.0")
    File.WriteAllText(m_Config, cConfig)
    Assert.Equal(0, Run("/f", m_App))
    ' A configuration that already holds the runtime is not rewritten at all; the text stays
    ' exactly the same.
    Assert.Equal(cConfig, File.ReadAllText(m_Config))
  End Sub

  <Fact>
  Public Sub RemoveConfig_DeletesConfigFile()
    File.WriteAllText(m_Config, "<configuration />")
    Assert.Equal(0, Run("/f", m_App, "/r", "ALL"))
    Assert.False(File.Exists(m_Config))
  End Sub

#End Region

#Region "Error paths"

  <Fact>
  Public Sub SetRuntime_NoACTInstallPath_Returns1()
    ' With no install key, the error message names ACT! and no config is created.
    Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\ACT")
    AssertError(Run("/f", m_App), "ACT!")
    Assert.False(File.Exists(m_Config))
  End Sub

  <Fact>
  Public Sub SetRuntime_NoACTExe_Returns1()
    ' No exe was written, so the error names the ACT folder that was searched.
    AssertError(Run("/f", m_App), m_ActDir)
    Assert.False(File.Exists(m_Config))
  End Sub

  <Fact>
  Public Sub SetRuntime_MissingApplication_Returns1()
    Dim sMissing = Path.Combine(m_Dir, "Missing.exe")
    WriteActExe("15.0.0.0")
    AssertError(Run("/f", sMissing), sMissing)
    Assert.False(File.Exists(sMissing & ".config"))
  End Sub

  <Fact>
  Public Sub SetRuntime_UnreadableConfig_Returns1()
    WriteActExe("15.0.0.0")
    ' Malformed XML is reported with the config path and the file is left as it was.
    File.WriteAllText(m_Config, "<configuration>")
    AssertError(Run("/f", m_App), m_Config)
    Assert.Equal("<configuration>", File.ReadAllText(m_Config))
  End Sub

  <Fact>
  Public Sub RemoveConfig_MissingConfig_Returns1()
    ' A lower-case "all" still selects the remove job; with no config present the error names the
    ' config file.
    AssertError(Run("/f", m_App, "/r", "all"), m_Config)
  End Sub

#End Region

End Class
