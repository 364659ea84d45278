' Stand-in for the ACT! program (ActSage.exe): creates the ACT! window (Act.UI.ActApplication), loads
' the plug-in assembly, creates each public Act.UI.IPlugin and calls OnLoad, shows the window and logs on
' to the sample database (AfterLogon); closing the window logs off (BeforeLogoff), then OnUnLoad.
' Arguments: [plug-in dll] [/user:<name>] [/data:<sample file>]. Without a dll: 003's build output.
' At start it writes its folder to HKLM SOFTWARE\ACT\Install InstallPath (where act.ui.dll lies).
Module ModMain

    <STAThread()>
    Public Function Main(ByVal args As String()) As Integer
        Dim sFolder As String = AppDomain.CurrentDomain.BaseDirectory
        Dim sPlugin As String = Path.GetFullPath(Path.Combine(sFolder, "..", "..", "..", "..", "..", "003_DalraRelACTOptimum3Plugin", "src", "bin", "Debug", "net48", "DalraRel.ACTOptimum3.Plugin.dll"))
        Dim sUser As String = ""
        Dim sData As String = Path.Combine(sFolder, "ActSample.xml")
        For Each a As String In args
            If a.StartsWith("/user:", StringComparison.OrdinalIgnoreCase) Then
                sUser = a.Substring(6)
            ElseIf a.StartsWith("/data:", StringComparison.OrdinalIgnoreCase) Then
                sData = a.Substring(6)
            Else
                sPlugin = Path.GetFullPath(a)
            End If
        Next

        Try
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\ACT\Install")
                key.SetValue("InstallPath", sFolder.TrimEnd(Path.DirectorySeparatorChar))
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("ActSage: InstallPath nicht geschrieben: " & ex.Message)
        End Try

        ' Assemblies the plug-in needs are found in the plug-in's folder (ACT!'s plug-in folder).
        Dim sPluginFolder As String = Path.GetDirectoryName(sPlugin)
        AddHandler AppDomain.CurrentDomain.AssemblyResolve,
            Function(s, e)
                Dim f As String = Path.Combine(sPluginFolder, New Reflection.AssemblyName(e.Name).Name & ".dll")
                If File.Exists(f) Then Return Reflection.Assembly.LoadFrom(f)
                Return Nothing
            End Function

        Application.EnableVisualStyles()
        Dim app As New Act.UI.ActApplication
        Dim plugins As New List(Of Act.UI.IPlugin)
        Try
            Dim asm As Reflection.Assembly = Reflection.Assembly.LoadFrom(sPlugin)
            For Each t As Type In asm.GetExportedTypes
                If t.IsClass AndAlso Not t.IsAbstract AndAlso GetType(Act.UI.IPlugin).IsAssignableFrom(t) Then
                    Dim p As Act.UI.IPlugin = CType(Activator.CreateInstance(t), Act.UI.IPlugin)
                    p.OnLoad(app)
                    plugins.Add(p)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Das Plug-in '" & sPlugin & "' konnte nicht geladen werden." & vbCrLf & vbCrLf & ex.ToString, "ACT!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        AddHandler app.Shown, Sub(s, e)
                                  Try
                                      app.LogOn(sData, sUser)
                                  Catch ex As Exception
                                      MessageBox.Show(app, "Anmeldung fehlgeschlagen: " & ex.Message, "ACT!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                      app.Close()
                                  End Try
                              End Sub
        Application.Run(app)

        For Each p As Act.UI.IPlugin In plugins
            p.OnUnLoad()
        Next
        Return 0
    End Function

End Module
