Imports Microsoft.Win32
Imports MSSQLTool.Common
Imports System.IO
Imports System.ServiceProcess

Namespace Command
    ''' <summary>
    ''' Command that checks whether the SQL Server service for the ACT7 instance is running. It
    ''' reports the outcome only through its error list and status output, and returns nothing to
    ''' the caller.
    ''' </summary>
    Public Class CmdSQLServerExists
        Inherits CmdBase
        Implements ICmd

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Exposes the inherited error list so callers can read what Run recorded. Run clears it
        ''' first, so it holds only the latest run's results.
        ''' </summary>
        Public ReadOnly Property [Error]() As ErrorManager Implements ICmd.[Error]
            Get
                [Error] = m_oErr
            End Get
        End Property

        Public Sub Run(ByVal Args As System.Collections.Generic.List(Of ParameterItem)) Implements ICmd.Run
            ' Clearing first keeps errors from an earlier run from being reported again.
            m_oErr.Clear()

            ' This command accepts no parameters.
            If Args.Count <> 0 Then
                m_oErr.Add(ResCommand.MsgWrongParameterCount, _
                           ResCommand.cmdSQLServerExists)
                Exit Sub
            End If

            ' Failures are already recorded in m_oErr inside the check, so nothing more is done
            ' here.
            If Not ACT7SQLServiceIsRunning() Then
                Exit Sub
            End If
        End Sub

#Region "Private Methods"
        ''' <summary>
        ''' Checks if SQL Service of ACT7 is present and running
        ''' </summary>
        Private Function ACT7SQLServiceIsRunning() As Boolean
            Dim oService As ServiceController
            Dim sServiceName As String
            Dim eStatus As ServiceControllerStatus

            ' Starts as False so every early Exit Function reports failure; only the final step
            ' sets True.
            ACT7SQLServiceIsRunning = False

            oService = Nothing
            ' SQL Server names the service of a named instance MSSQL$<instance>, so this checks
            ' the ACT7 instance only.
            sServiceName = "MSSQL$ACT7"
            ' If the constructor throws (for example, on a name it rejects), the exception and the
            ' general not-found message are both recorded.
            Try
                ' The ServiceController constructor does not check that the service exists. A
                ' missing service shows up when Status is read below.
                oService = New ServiceController(sServiceName)
            Catch ex As Exception
                m_oErr.Add(ex, ResCommand.ErrWhileGettingService, sServiceName)
                m_oErr.Add(ResCommand.ErrCouldNotFindACTSQLServerInstanz)
                Exit Function
            End Try

            ' On this path no exception exists, so the cause is recorded from the service name
            ' alone.
            If oService Is Nothing Then
                m_oErr.Add(ResCommand.ErrWhileGettingService, sServiceName)
                m_oErr.Add(ResCommand.ErrCouldNotFindACTSQLServerInstanz)
                Exit Function
            End If

            Try
                ' Reading Status queries the service control manager, and a service that is not
                ' installed throws here (InvalidOperationException).
                eStatus = oService.Status
            Catch ex As Exception
                ' Every failure adds two errors: the specific cause, then the general "instance
                ' not found" message.
                m_oErr.Add(ex, ResCommand.ErrWhileGettingService, sServiceName)
                m_oErr.Add(ResCommand.ErrCouldNotFindACTSQLServerInstanz)
                oService.Dispose()
                Exit Function
            End Try
            ' Any state other than Running, such as Stopped or StartPending, counts as failure,
            ' and the state name goes into the message. Status is read again here rather than
            ' taken from eStatus.
            If oService.Status <> ServiceControllerStatus.Running Then
                m_oErr.Add(ResCommand.ErrSQLServcieIsNotRunningItRunsWithState, _
                   sServiceName, _
                   oService.Status.ToString)
                m_oErr.Add(ResCommand.ErrCouldNotFindACTSQLServerInstanz)
                oService.Dispose()
                Exit Function
            End If

            ' Every exit taken after the controller exists disposes it, releasing its service
            ' handle.
            oService.Dispose()
            ' The success message is printed only on this path, after the service was seen as
            ' Running.
            PrintStatus(ResCommand.MsgSQLServerIsRunning)
            ACT7SQLServiceIsRunning = True
        End Function

        ''' <summary>
        ''' Checks the install on disk: it reads SQLPath from the ACT7 Setup key, then requires that
        ''' directory and binn\sqlservr.exe inside it. Each failure adds its specific error followed
        ''' by the general not-found error.
        ''' </summary>
        Private Function ACT7SQLInstanceInstalled() As Boolean
            Dim sSQLExecutable As String
            Dim sKeyName As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Microsoft SQL Server\ACT7\Setup"
            Dim sInstancePath As String
            Dim sValueName As String = "SQLPath"
            sInstancePath = String.Empty
            Dim sExecutableFile As String
            Dim sBinnDirectory As String = "binn"
            sExecutableFile = "sqlservr.exe"

            ACT7SQLInstanceInstalled = False

            Try
                ' Registry.GetValue returns the given default, String.Empty, when the value is
                ' missing, and Nothing when the key is missing. Both cases end up in the
                ' IsNullOrEmpty check below, while access failures throw and are caught here.
                sInstancePath = CStr(Registry.GetValue(sKeyName, sValueName, String.Empty))
            Catch ex As Exception
                m_oErr.Add(ex, ResCommand.ErrWhileAccessingRegistryKey, sKeyName)
                m_oErr.Add(ResCommand.ErrCouldNotFindACTSQLServerInstanz)
                Exit Function
            End Try

            If String.IsNullOrEmpty(sInstancePath) Then
                m_oErr.Add(ResCommand.ErrCouldNotFindValueOfRegistryKey, sValueName, sKeyName)
                m_oErr.Add(ResCommand.ErrCouldNotFindACTSQLServerInstanz)
                Exit Function
            End If

            If Not Directory.Exists(sInstancePath) Then
                m_oErr.Add(ResCommand.ErrCouldNotFindDirectory, sInstancePath)
                m_oErr.Add(ResCommand.ErrCouldNotFindACTSQLServerInstanz)
                Exit Function
            End If

            'Need to check if the instance has a SQLExecuteable
            sSQLExecutable = sInstancePath & Path.DirectorySeparatorChar & sBinnDirectory & Path.DirectorySeparatorChar & sExecutableFile
            If Not File.Exists(sSQLExecutable) Then
                m_oErr.Add(ResCommand.ErrCouldNotFindFile, sSQLExecutable)
                m_oErr.Add(ResCommand.ErrCouldNotFindACTSQLServerInstanz)
                Exit Function
            End If

            ACT7SQLInstanceInstalled = True
        End Function
#End Region

    End Class
End Namespace
