''' <summary>
''' A fresh SQL Server stand-in (in this process, on a free loopback port, its data folder seeded anew) and a copy of
''' MSSQLTool.exe whose .config points at it. Run starts the tool as a user does: MONO_IOMAP=all mono MSSQLTool.exe.
''' </summary>
Public NotInheritable Class ToolRun
  Implements IDisposable

  Private ReadOnly m_Dir As String
  Private ReadOnly m_Server As SQLServer.TdsServer

  Public Sub New()
    Dim sBin = AppDomain.CurrentDomain.BaseDirectory
    m_Dir = Path.Combine(Path.GetTempPath(), "MSSQLTool.Tests." & Path.GetRandomFileName())
    Directory.CreateDirectory(m_Dir)
    m_Server = New SQLServer.TdsServer(New SQLServer.Engine(Path.Combine(m_Dir, "Data"), Path.Combine(sBin, "Seed")))
    Dim iPort = m_Server.Start(0)
    For Each sFile In {"MSSQLTool.exe", "ServiceProcess.dll"}
      File.Copy(Path.Combine(sBin, sFile), Path.Combine(m_Dir, sFile))
    Next
    File.WriteAllText(Path.Combine(m_Dir, "MSSQLTool.exe.config"),
      Text.RegularExpressions.Regex.Replace(File.ReadAllText(Path.Combine(sBin, "MSSQLTool.exe.config")),
        "(?<=""ACT7ConnectionString"" serializeAs=""String"">\s*<value>)[^<]*",
        "Data Source=tcp:127.0.0.1," & iPort & ";Initial Catalog=master;User ID=sa;Password=standin;Encrypt=False"))
  End Sub

  ''' <summary>Standard output of the last run.</summary>
  Public Property Output As String

  ''' <summary>Writes an empty file into the run folder and returns its full path.</summary>
  Public Function NewFile(sName As String) As String
    Dim sPath = Path.Combine(m_Dir, sName)
    File.WriteAllBytes(sPath, New Byte() {})
    Return sPath
  End Function

  Public Sub StopServer()
    m_Server.Stop()
  End Sub

  ''' <summary>Runs the tool with the arguments; returns its exit code and keeps the output.</summary>
  Public Function Run(ParamArray args() As String) As Integer
    Dim oInfo As New ProcessStartInfo("mono", "MSSQLTool.exe " & String.Join(" ", args.Select(Function(s) """" & s & """")))
    oInfo.WorkingDirectory = m_Dir
    oInfo.UseShellExecute = False
    oInfo.RedirectStandardOutput = True
    oInfo.EnvironmentVariables("MONO_IOMAP") = "all"
    Using oProcess = Process.Start(oInfo)
      Output = oProcess.StandardOutput.ReadToEnd()
      oProcess.WaitForExit()
      Return oProcess.ExitCode
    End Using
  End Function

  Public Sub Dispose() Implements IDisposable.Dispose
    m_Server.Stop()
    Directory.Delete(m_Dir, True)
  End Sub
End Class
