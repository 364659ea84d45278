Imports DalraRel.ACTOptimum3.Plugin

''' <summary>
''' Each test builds its own Host inside a Using block, so the host is disposed at the end of every
''' case even when an assertion fails.
''' </summary>
Public Class PluginTests

    <Fact>
    Public Sub Logon_AddsAboutAndConfigEntries_LogoffRemovesThemAndSavesConfig()
        Using h As New Host
            ' The plain About entry hangs under the help menu, and the plugin's own About entry
            ' hangs under the URN the resources give for MSAbout, so it is nested one level below
            ' the first entry.
            Assert.Equal(Act.UI.ActApplication.URN_HELP, h.MenuEntry(clRes.enmResTextURN.MSAbout).Parent.URN)
            Assert.Equal(h.Plugin.m_Res.GetTextURN(clRes.enmResTextURN.MSAbout), h.MenuEntry(clRes.enmResTextURN.MSACTOptimumAbout).Parent.URN)
            Assert.Equal(Act.UI.ActApplication.URN_TOOLS, h.MenuEntry(clRes.enmResTextURN.MSACTOptimumConfig).Parent.URN)
            ' Logon does not write the configuration; the file appears only after LogOff.
            Assert.False(File.Exists(Host.ConfigFile))

            ' LogOff is the step that removes both menu entries and writes the configuration file.
            h.App.LogOff()
            Assert.Null(h.MenuEntry(clRes.enmResTextURN.MSAbout))
            Assert.Null(h.MenuEntry(clRes.enmResTextURN.MSACTOptimumConfig))
            Assert.True(File.Exists(Host.ConfigFile))
        End Using
    End Sub

    <Fact>
    Public Sub TrialMode_SwitchesEveryModuleOff_EvenIfTheConfigEnablesThem()
        ' The saved file enables both modules and sets changeRole to 3, so the test can tell the
        ' cleared enabled flags apart from values that are loaded unchanged.
        Dim c As New clConfiguration
        c.asACTPlus.enabled = True
        c.asAutoNum.enabled = True
        c.asAutoNum.changeRole = 3
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Host.ConfigHome)
        c.Save(Host.ConfigFile)
        Using h As New Host(keepConfig:=True)
            ' With no registration present the plugin runs in Demo mode, and its licence type
            ' reads "Testversion".
            Assert.Equal(RegistrationMode.Demo, h.Plugin.m_Registration.RegistrierungsModus)
            Assert.Equal("Testversion", h.Plugin.m_Registration.Lizenztyp)
            Assert.False(h.Plugin.m_Configuration.asACTPlus.enabled)
            Assert.False(h.Plugin.piAutoNum.enabled)
            ' Only the enabled flags are switched off; changeRole keeps the 3 read from the file.
            Assert.Equal(3, h.Plugin.m_Configuration.asAutoNum.changeRole)
        End Using
    End Sub

    <Fact>
    Public Sub Settings_OkEnablesModuleForTheSession_AndSettingsSurviveARestart()
        Using h As New Host
            ' In trial mode the config entry first shows the registration dialog and then the
            ' settings form, and the callback tells the two apart by form Name; cmdTestversion
            ' lets the flow continue to the settings form.
            h.ClickWithDialogs(clRes.enmResTextURN.MSACTOptimumConfig,
                Sub(f)
                    If f.Name = "frmRegistrierung" Then
                        Host.Find(Of Button)(f, "cmdTestversion").PerformClick()
                    Else
                        Host.Find(Of CheckBox)(f, "chkACTPlus").Checked = True
                        ' The asserts below show SelectedIndex 3 on cbAutoNum being stored as
                        ' changeRole 3.
                        Host.Find(Of ComboBox)(f, "cbAutoNum").SelectedIndex = 3
                        ' Setting DialogResult closes the modal form as if OK had been pressed.
                        f.DialogResult = DialogResult.OK
                    End If
                End Sub)
            ' OK switches ACTPlus on for the running session, although trial mode switches modules
            ' off at startup.
            Assert.True(h.Plugin.piACTPlus.enabled)
            Assert.True(h.Plugin.m_Configuration.asACTPlus.enabled)
            Assert.Equal(3, h.Plugin.m_Configuration.asAutoNum.changeRole)
        End Using
        ' A second host that keeps the configuration reads the file the first host wrote, so
        ' changeRole 3 must come back from disk.
        Using h As New Host(keepConfig:=True)
            Assert.Equal(3, h.Plugin.m_Configuration.asAutoNum.changeRole)
        End Using
    End Sub

    <Fact>
    Public Sub Settings_PortOutsideRange_IsRefused()
        Using h As New Host
            Dim form As New frmConfig
            Dim s As New ACTRemote.clACTRemoteSettings
            ' The settings object is bound to a form that is never shown, with the configuration,
            ' resources, application and the ACTRemote module it works on; the form is then given
            ' the settings object in return.
            s.init(form, h.Plugin.m_Configuration, h.Plugin.m_Res, h.App, h.Plugin.piActRemote)
            form.ACTRemoteSettings = s
            ' Filling the controls from the configuration first means only the port controls
            ' changed below differ from the stored state.
            s.loadConfig()
            Host.Find(Of RadioButton)(form, "optACTRemoteConnectionCustom").Checked = True
            ' 999 is refused with a message naming ACTRemote, 65536 is refused, 1000 is accepted
            ' and an empty text is refused, so "" from checkSettings means valid.
            Host.Find(Of TextBox)(form, "txtACTRemotePort").Text = "999"
            Assert.Contains("ACTRemote", s.checkSettings())
            Host.Find(Of TextBox)(form, "txtACTRemotePort").Text = "65536"
            Assert.NotEqual("", s.checkSettings())
            Host.Find(Of TextBox)(form, "txtACTRemotePort").Text = "1000"
            Assert.Equal("", s.checkSettings())
            Host.Find(Of TextBox)(form, "txtACTRemotePort").Text = ""
            Assert.NotEqual("", s.checkSettings())
            ' Switching back to the standard connection before saveConfig stores bCustomPort as
            ' False.
            Host.Find(Of RadioButton)(form, "optACTRemoteConnectionStandard").Checked = True
            s.saveConfig()
            Assert.False(h.Plugin.m_Configuration.conf_ACTRemote.bCustomPort)
        End Using
    End Sub

    <Fact>
    Public Sub About_ShowsTrialRows_AndRegistrierenReachesTheLicenceDialog()
        Dim rows As New List(Of String)
        Dim registrationShown As Boolean
        Using h As New Host
            ' The callback runs once per dialog in order: the About form (rows collected, then
            ' cmdReg), then the registration dialog (trial chosen), then the About form again,
            ' which is closed; registrationShown selects the branch.
            h.ClickWithDialogs(clRes.enmResTextURN.MSACTOptimumAbout,
                Sub(f)
                    If f.Name = "frmRegistrierung" Then
                        registrationShown = True
                        Host.Find(Of Button)(f, "cmdTestversion").PerformClick()
                    ElseIf Not registrationShown Then
                        rows.AddRange(Host.Find(Of ListView)(f, "lvRegistrierung").Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                        Host.Find(Of Button)(f, "cmdReg").PerformClick()
                    Else
                        f.Close()
                    End If
                End Sub)
        End Using
        ' The rows are checked after the host is disposed because the callbacks only fill the
        ' list.
        Assert.Contains("Lizenztyp", rows)
        Assert.Contains("Restl. Dauer", rows)
        Assert.True(registrationShown)
    End Sub

    <Fact>
    Public Sub Configuration_SaveAndLoad_KeepsValues_MissingFileGivesDefaults()
        ' A separate subfolder keeps this file apart from Host.ConfigFile.
        Dim f As String = Path.Combine(Host.ConfigHome, "roundtrip", "config.xml")
        If File.Exists(f) Then File.Delete(f)
        ' A missing file yields the defaults, for example a ConfigFormWidth of 534.
        Assert.Equal(534, clConfiguration.Load(f).ConfigFormWidth)
        Dim c As New clConfiguration
        c.ConfigFormWidth = 600
        c.asBrowserTab.enabled = True
        c.conf_ACTRemote.lCustomPort = 4711
        c.Save(f)
        Dim l As clConfiguration = clConfiguration.Load(f)
        Assert.Equal(600, l.ConfigFormWidth)
        Assert.True(l.asBrowserTab.enabled)
        Assert.Equal(4711, l.conf_ACTRemote.lCustomPort)
        File.WriteAllText(f, "kein xml")
        ' A file that is not XML makes Load throw instead of falling back to the defaults.
        Assert.ThrowsAny(Of Exception)(Function() clConfiguration.Load(f))
    End Sub

    <Fact>
    Public Sub Roles_RankAgainstTheCurrentUsersRole()
        ' The host is logged on as this user, whose role is Standard.
        Using h As New Host("Claudia Wolf")
            Dim r As New clRoles(h.App)
            Dim fw As Act.Framework.ActFramework = h.App.ActFramework
            Assert.Same(fw.Roles.Role_Standard, r.getCurrentRole)
            ' checkRole is true for the user's own role and the roles below it (Restricted) and
            ' false for Manager above it.
            Assert.True(r.checkRole(fw.Roles.Role_Restricted))
            Assert.True(r.checkRole(fw.Roles.Role_Standard))
            Assert.False(r.checkRole(fw.Roles.Role_Manager))
            ' The list starts at the given role and runs downward: Standard, Eingeschränkt,
            ' Durchsuchen.
            Assert.Equal(New String() {"Standard", "Eingeschränkt", "Durchsuchen"}, r.getRoleNameList(r.getCurrentRole))
            Assert.Equal(2, r.compareRoles(fw.Roles.Role_Administrator, fw.Roles.Role_Standard))
            ' An unknown name and the number 7 both fall back to Standard, which here is also the
            ' current role.
            Assert.Same(fw.Roles.Role_Standard, r.getRole("unbekannt"))
            Assert.Same(fw.Roles.Role_Standard, r.getRole(7))
        End Using
    End Sub
End Class
