' Starts TipTap2 behind its licence check, for tries: the steps ModuleMain.Main takes before
' RegistrationIsOK (culture, single instance, globals, splash screen), then
' New TipTapApplication().Run(args) as Main calls it. TipTap2.exe itself keeps its licence check.
' Company, product and version are TipTap2's, so the configuration is the same %APPDATA%\DalraRel\TipTap2.
<Assembly: System.Reflection.AssemblyCompany("DalraRel")>
<Assembly: System.Reflection.AssemblyProduct("TipTap2")>
<Assembly: System.Reflection.AssemblyVersion("2.0.0.0")>

Module Start

    <STAThread()>
    Sub Main(ByVal Args() As String)
        Threading.Thread.CurrentThread.CurrentUICulture = TipTap2.ModuleMain.GetInstalledCulture()
        Application.EnableVisualStyles()
        If TipTap2.SingletonController.IamFirst(AddressOf TipTap2.ModuleMain.MainRemote) Then
            TipTap2.ModuleMain.g_Res = New TipTap2.GlobalRes("TipTap2.Global")
            TipTap2.ModuleMain.g_dZeroDate = New Date(1900, 1, 1, 0, 0, 0)
            TipTap2.ModuleMain.g_frmSplashScreen = New TipTap2.FormSplashScreen
            TipTap2.ModuleMain.g_frmSplashScreen.Show()
            Application.DoEvents()
            Dim oApplication As New TipTap2.TipTapApplication
            oApplication.Run(Args)
            TipTap2.ModuleMain.g_frmSplashScreen.Close()
            TipTap2.ModuleMain.g_frmSplashScreen = Nothing
        Else
            TipTap2.SingletonController.Send(Args)
        End If
        TipTap2.SingletonController.Cleanup()
    End Sub

End Module
