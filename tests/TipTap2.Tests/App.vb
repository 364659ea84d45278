' Runs TipTap2 as the tries do (tests/TipTap2.Start): behind the licence check, from
' New TipTapApplication().Run(args), on its own STA thread, with the TAPI line stand-in driven through
' its control folder. A script runs inside the program's message loop once the main window is shown;
' afterwards the main window is closed as a user would, so TipTapApplication saves its configuration.
Imports System.Reflection
Imports System.Threading
Imports TipTap2

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module App

    Friend ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "TipTap2Jobs_" & Guid.NewGuid.ToString("N"))
    Friend ReadOnly LineFolder As String = Path.Combine(Root, "line")

    ''' <summary>
    ''' Texts of the message boxes shown (and closed) during the last Run. In a test host the program
    ''' looks for areacode.mdb next to the host's exe and says so at start (the tries find it).
    ''' </summary>
    Friend ReadOnly Messages As New List(Of String)

    ''' <summary>What to do with a dialog of a type when it is shown (during the next Run).</summary>
    Friend ReadOnly DialogHandlers As New Dictionary(Of Type, Action(Of Form))

    Private s_bPrepared As Boolean

    ''' <summary>As Main does before the licence check; the user's files go to a folder of the tests.</summary>
    Friend Sub Prepare()
        If s_bPrepared Then Exit Sub
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Root, "config"))
        Environment.SetEnvironmentVariable("TAPIEX_DIR", LineFolder)
        Directory.CreateDirectory(LineFolder)
        ModuleMain.g_Res = New GlobalRes("TipTap2.Global")
        ModuleMain.g_dZeroDate = New Date(1900, 1, 1, 0, 0, 0)
        s_bPrepared = True
    End Sub

    ''' <summary>The folder TipTapApplication keeps config.xml and callhistory.mdb in.</summary>
    Friend Function ConfigFolder() As String
        ' Application.CompanyName/ProductName as TipTap2 reads them: its own assembly's (a test host has no entry assembly).
        Dim oAssembly As Assembly = GetType(TipTapApplication).Assembly
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & oAssembly.GetCustomAttribute(Of AssemblyCompanyAttribute).Company & "\" & oAssembly.GetCustomAttribute(Of AssemblyProductAttribute).Product
    End Function

    ''' <summary>Starts with a fresh configuration that names the stand-in's line, or with none.</summary>
    Friend Sub NewConfiguration(ByVal WithDevice As Boolean, Optional ByVal Change As Action(Of Configuration.TipTapConfiguration) = Nothing)
        Prepare()
        If Directory.Exists(ConfigFolder) Then Directory.Delete(ConfigFolder, True)
        If Not WithDevice Then Exit Sub
        Dim oConfig As New Configuration.TipTapConfiguration
        oConfig.Tapi.DeviceName = "TAPIEx Line 1"
        If Change IsNot Nothing Then Change(oConfig)
        oConfig.Save(ConfigFolder() & "\config.xml")
    End Sub

    Friend Sub Run(ByVal Args() As String, ByVal Script As Action(Of FormTipTap))
        Dim oError As Exception = Nothing
        Prepare()
        Messages.Clear()
        Dim oThread As New Thread(
            Sub()
                Try
                    Dim oDialogs As New System.Windows.Forms.Timer With {.Interval = 100}
                    AddHandler oDialogs.Tick, AddressOf HandleDialogs
                    oDialogs.Start()
                    Dim oStart As New System.Windows.Forms.Timer With {.Interval = 100}
                    Dim iQuietTicks As Integer = 0
                    AddHandler oStart.Tick,
                        Sub()
                            ' The script starts once the main window has been shown for half a second
                            ' with no other window open (the message boxes and dialogs of its start closed).
                            Dim oForm As FormTipTap = Application.OpenForms.OfType(Of FormTipTap).FirstOrDefault
                            If oForm Is Nothing OrElse Not oForm.Visible OrElse Application.OpenForms.Cast(Of Form).Any(Function(f) f.Visible AndAlso Not (TypeOf f Is FormTipTap OrElse TypeOf f Is FormCallInfo)) Then
                                iQuietTicks = 0
                                Exit Sub
                            End If
                            iQuietTicks += 1
                            If iQuietTicks < 5 Then Exit Sub
                            oStart.Stop()
                            Try
                                Script(oForm)
                            Catch ex As Exception
                                oError = ex
                            End Try
                            oForm.Close()
                        End Sub
                    ModuleMain.g_frmSplashScreen = New FormSplashScreen
                    ModuleMain.g_frmSplashScreen.Show()
                    oStart.Start()
                    Dim oApplication As New TipTapApplication
                    oApplication.Run(Args)
                    oStart.Dispose()
                    oDialogs.Dispose()
                    ModuleMain.g_frmSplashScreen.Close()
                Catch ex As Exception
                    oError = ex
                End Try
            End Sub)
        oThread.SetApartmentState(ApartmentState.STA)
        oThread.Start()
        If Not oThread.Join(120000) Then Throw New TimeoutException("TipTap2 did not end.")
        DialogHandlers.Clear()
        If oError IsNot Nothing Then Throw New Exception("Im Programm: " & oError.ToString, oError)
    End Sub

    ''' <summary>Message boxes are noted and closed; other dialogs go to their handler.</summary>
    Private Sub HandleDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not oForm.Visible Then Continue For
            If oForm.GetType.Name = "MessageBoxForm" Then
                Dim oText As FieldInfo = oForm.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                Messages.Add(If(oText Is Nothing, oForm.Text, CStr(oText.GetValue(oForm))))
                oForm.Close()
            ElseIf DialogHandlers.ContainsKey(oForm.GetType) Then
                Dim oHandler As Action(Of Form) = DialogHandlers(oForm.GetType)
                DialogHandlers.Remove(oForm.GetType)
                Try
                    oHandler(oForm)
                Catch ex As Exception
                    Messages.Add("Test: " & ex.Message)
                    oForm.Close()
                End Try
            End If
        Next
    End Sub

    ''' <summary>Lets the program work (its timers, the line's events) until Condition holds.</summary>
    Friend Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Milliseconds As Integer = 5000) As Boolean
        Dim dEnd As Date = Date.Now.AddMilliseconds(Milliseconds)
        Do Until Condition() OrElse Date.Now > dEnd
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return Condition()
    End Function

    ''' <summary>Tells the line stand-in what happens at the other end (ring, connect, hangup).</summary>
    Friend Sub Line(ByVal Command As String)
        File.AppendAllText(Path.Combine(LineFolder, "commands"), Command & vbLf)
    End Sub

    ''' <summary>What the program asked of the line so far.</summary>
    Friend Function LineLog() As String
        Dim sFile As String = Path.Combine(LineFolder, "line.log")
        Return If(File.Exists(sFile), File.ReadAllText(sFile), "")
    End Function

    ''' <summary>The call selected in the call history (the program selects each new call).</summary>
    Friend Function SelectedCall(ByVal oForm As FormTipTap) As CallHistoryItem
        If oForm.lvCallHistory.SelectedItems.Count = 0 Then Return Nothing
        Return ModuleMain.g_CallHistory.GetItem(CType(oForm.lvCallHistory.SelectedItems(0).Tag, Guid))
    End Function

    ''' <summary>Calls a private command method of the main window, as its button or key does.</summary>
    Friend Sub Command(ByVal oForm As FormTipTap, ByVal Name As String, ByVal ParamArray Args() As Object)
        GetType(FormTipTap).GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(oForm, Args)
    End Sub

End Module
