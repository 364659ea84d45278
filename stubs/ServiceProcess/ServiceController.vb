' Stand-in for the Windows service manager: System.ServiceProcess.ServiceController as 004_MSSQLTool calls it.
' It lies in the global namespace, so VB takes it in place of the imported System.ServiceProcess class.
' A SQL Server service (MSSQL$<instance>, MSSQLSERVER) is Running while a SQL Server answers at an address
' tcp:host,port that a connection string in the program's config file names (the SQL Server stand-in), Stopped otherwise.

Namespace Global
    Public Class ServiceController
        Inherits System.ComponentModel.Component

        Private ReadOnly m_sServiceName As String

        Public Sub New(ByVal Name As String)
            m_sServiceName = Name
        End Sub

        Public ReadOnly Property Status() As ServiceControllerStatus
            Get
                If Not (m_sServiceName.StartsWith("MSSQL$", StringComparison.OrdinalIgnoreCase) OrElse _
                        String.Equals(m_sServiceName, "MSSQLSERVER", StringComparison.OrdinalIgnoreCase)) Then
                    Throw New InvalidOperationException(String.Format("Service {0} was not found on computer '.'.", m_sServiceName))
                End If
                Dim sConfigFile = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile
                If File.Exists(sConfigFile) Then
                    For Each oMatch As Match In Regex.Matches(File.ReadAllText(sConfigFile), "(?:Data Source|Server|Address|Addr)\s*=\s*tcp:([^,;<""]+),\s*(\d+)", RegexOptions.IgnoreCase)
                        If Answers(oMatch.Groups(1).Value.Trim(), CInt(oMatch.Groups(2).Value)) Then Return ServiceControllerStatus.Running
                    Next
                End If
                Return ServiceControllerStatus.Stopped
            End Get
        End Property

        Private Shared Function Answers(ByVal Host As String, ByVal Port As Integer) As Boolean
            Using oClient As New TcpClient()
                Try
                    Return oClient.ConnectAsync(Host, Port).Wait(2000) AndAlso oClient.Connected
                Catch ex As Exception
                    Return False
                End Try
            End Using
        End Function
    End Class
End Namespace
