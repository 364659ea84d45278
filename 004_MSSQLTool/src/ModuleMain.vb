Imports MSSQLTool.Command

Module ModuleMain

    ''' <summary>
    ''' Main-Methode
    ''' 
    ''' </summary>
    ''' <param name="Args">
    ''' the text parameter
    ''' </param>
    ''' <returns>
    ''' the return value, normally, 1=errors occurred, 0=no error occurred
    ''' </returns>
    ''' <remarks></remarks>
    <STAThread()> _
    Public Function Main(ByVal Args As String()) As Int32


        'declare variables
        Dim objManager As Manager
        Dim intReturnValue As Integer

        intReturnValue = 0

        System.Console.WriteLine(String.Empty)
        System.Console.WriteLine(ResMain.msgProduct)
        System.Console.WriteLine(ResMain.msgCopyright)
        System.Console.WriteLine(String.Empty)
        System.Console.WriteLine(String.Empty)
        System.Threading.Thread.Sleep(500)

        'create new instance of manager with the parameters
        objManager = New Manager(Args)
        ' Constructor errors end the program with exit code 1 before any command runs, and unlike
        ' errors from Run they are not written to the event log.
        If objManager.Err.Occurred Then
                System.Console.WriteLine(objManager.Err.Message)
                System.Threading.Thread.Sleep(3000)
                    intReturnValue = 1


            Else

                'run all commads
                objManager.Run()
                If objManager.Err.Occurred Then
                    System.Console.WriteLine(objManager.Err.Message)
                    'log error message
                    Try
                        ' Writing the event log can fail, for example when the event source cannot
                        ' be created. Such failures are ignored so that the exit code still
                        ' reports the command error.
                        EventLog.WriteEntry(Process.GetCurrentProcess.ProcessName, objManager.Err.Message, EventLogEntryType.Warning)
                    Catch ex As Exception
                        'neglect all errors of writing eventlog
                    End Try
                    System.Threading.Thread.Sleep(3000)
                    intReturnValue = 1
                Else
                    System.Threading.Thread.Sleep(1000)

                End If
        End If
        ' 0 when neither construction nor Run reported an error, otherwise 1.
        Return intReturnValue
    End Function

End Module
