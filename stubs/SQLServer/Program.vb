' Stand-in for Microsoft SQL Server: the server process. Usage: SQLServer.exe [port [data folder]]; the defaults are
' the settings Port and DataDirectory of SQLServer.exe.config. Listens on 127.0.0.1 until the process is ended.

Module Program
    Public Sub Main(ByVal Args() As String)
        Dim sExeFolder = AppDomain.CurrentDomain.BaseDirectory
        Dim iPort = CInt(If(Args.Length > 0, Args(0), System.Configuration.ConfigurationManager.AppSettings("Port")))
        Dim sData = If(Args.Length > 1, Args(1), System.Configuration.ConfigurationManager.AppSettings("DataDirectory"))
        Dim oServer As New TdsServer(New Engine(Path.Combine(sExeFolder, sData), Path.Combine(sExeFolder, "Seed")))
        iPort = oServer.Start(iPort)
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:{0}, data in {1}", iPort, Path.GetFullPath(Path.Combine(sExeFolder, sData)))
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
