' Acts as the ACT! plugin host that builds and coordinates six feature plugins. The constructor
' migrates and loads the per-user XML configuration and sets up resources and registration. In
' demo, blocked or failed-registration cases it also forces every feature flag off. OnLoad hands
' over the ACT application, whose AfterLogon event then adds the menu entries, creates the six
' plugin instances and switches each one on or off from its configuration flag. The configuration
' dialog writes new flags and roles back into the shared m_Configuration and re-runs that same
' switch pass. BeforeLogoff disables the plugins, removes the menus and saves the configuration to
' the file it was loaded from.
Imports Act.UI
Imports Act.Framework
Imports System.Windows.Forms
Imports DalraRel.ACTOptimum3.Plugin.SchnellSuche5
Imports DalraRel.ACTOptimum3.Plugin.AutoNum2
Imports DalraRel.ACTOptimum3.Plugin.ACTPlus
Imports DalraRel.ACTOptimum3.Plugin.BrowserTab
Imports DalraRel.ACTOptimum3.Plugin.ACTReplace2
Imports DalraRel.ACTOptimum3.Plugin.ACTRemote

Partial Public Class clACTOptimum
    Inherits clPlugin
    Implements Act.UI.IPlugin
#Region "Plugins Instance"
    ''' <summary>
    ''' These instances are Nothing until AfterLogon runs initPluginItems, and then they are kept
    ''' for the whole session. enableDisablePlugins only toggles them and never recreates them.
    ''' disablePlugins checks each one for Nothing because AfterLogon skips creating them when the
    ''' registration is not initialized.
    ''' </summary>
    Public piACTPlus As clACTPlus
    Public piAutoNum As clAutoNum2
    Public piSchnellSuche As clSchnellSuche5
    Public piBrowserTab As clBrowserTab
    Public piActRemote As clACTRemote
    Public piACTReplace As clACTReplace2
#End Region

    ''' <summary>
    ''' Storing the application in m_ACTApp is what connects the AfterLogon and BeforeLogoff
    ''' handlers below, since they are bound through Handles on that field. The framework reference
    ''' is read from it once here.
    ''' </summary>
    Public Sub OnLoad(ByVal actApp As Act.UI.ActApplication) Implements Act.UI.IPlugin.OnLoad

        m_ACTApp = actApp 'die Referenz auf die ACT-Applikation wird der Basisklasse übergeben
        m_ACTFramework = m_ACTApp.ActFramework


    End Sub

    ''' <summary>
    ''' Clearing m_ACTApp also detaches the Handles-bound logon and logoff handlers, so no further
    ''' events reach this instance. Plugins are not disabled here; that happens in BeforeLogoff.
    ''' </summary>
    Public Sub OnUnLoad() Implements Act.UI.IPlugin.OnUnLoad

        'mit OnUnload kann ACTOptimum deinstalliert werden.
        m_ACTFramework = Nothing
        m_ACTApp = Nothing

    End Sub

    ''' <summary>
    ''' CheckForOldConfigFile uses this as the name of the current configuration folder under
    ''' ApplicationData. The load and save paths repeat the same name as a literal.
    ''' </summary>
    Private Const m_sAnwendung As String = "ACTOptimum3"
    ''' <summary>
    ''' Shared configuration: initPluginItems hands each plugin its conf_* section, the settings
    ''' helpers in the config dialog receive the whole object, and the as* flags decide whether a
    ''' plugin is enabled or disabled.
    ''' </summary>
    Public m_Configuration As clConfiguration

    ''' <summary>
    ''' Order matters. Resources come first because the configuration error message reads its text
    ''' from m_Res. The configuration must exist before the registration, since registration
    ''' failures switch its flags off. The file migration has to run before Load so that a copied
    ''' old file is the one that gets read.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Only CommonApplicationData\DalraRel is registered, and only if that folder already
        ' exists.
        InitExtraResolveFolders()

        'Richtige Ressource anlegen
        Try
            m_Res = New clRes("DalraRel.ACTOptimum3.Plugin")
        Catch ex As Exception
            MsgBox("Fehler bei der Initialisierung der Klasse clRes." & vbCrLf & vbCrLf & ex.Message)
        End Try

        'Konfiguration laden.
        Try
            CheckForOldConfigFile()
            ' The path is per user (ApplicationData). When Load throws, a message is shown and a
            ' fresh clConfiguration is used instead; the checkConfigs call after this block runs
            ' in both cases.
            m_Configuration = clConfiguration.Load(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\DalraRel\ACTOptimum3\config.xml")
        Catch ex As Exception
            MsgBox(m_Res.GetTextMsg(Plugin.clRes.enmResTextMsg.KonfigurationNichtGeladen) & vbCrLf & vbCrLf & ex.Message)
            'in diesem Fall: Standardeinstellung (alle aktiv)
            m_Configuration = New clConfiguration
        End Try

        'ungültige Einstellungen rektifizieren.
        m_Configuration.checkConfigs()


        'Registrierklasse laden.                
        Try
            ' init receives one multi-line notice with one line per feature, each prefixed by the
            ' feature's name and holding its resource text.
            m_Registration = New clRegistration
            With m_Registration
                'Mehrzeiliger Demonstrationshinweis
                .init("ACTOptimum3: " & m_Res.GetTextMsg(Plugin.clRes.enmResTextMsg.DemoHinweisACTOptimum) & vbCrLf & _
                      "SchnellSuche5: " & m_Res.GetTextMsg(Plugin.clRes.enmResTextMsg.DemoHinweisSchnellSuche) & vbCrLf & _
                      "AutoNum2: " & m_Res.GetTextMsg(Plugin.clRes.enmResTextMsg.DemoHinweisAutoNum) & vbCrLf & _
                      "ACTPlus: " & m_Res.GetTextMsg(Plugin.clRes.enmResTextMsg.DemoHinweisACTPlus) & vbCrLf & _
                      "BrowserTab: " & m_Res.GetTextMsg(Plugin.clRes.enmResTextMsg.DemoHinweisBrowserTab) & vbCrLf & _
                      "ACTReplace: " & m_Res.GetTextMsg(Plugin.clRes.enmResTextMsg.DemoHinweisACTReplace) & vbCrLf & _
                      "ACTRemote: " & m_Res.GetTextMsg(Plugin.clRes.enmResTextMsg.DemoHinweisACTRemote))
            End With

            ' Demo and Blocked both switch off all six features in memory before any plugin
            ' exists, so enableDisablePlugins at logon will call disable on every plugin.
            ' Standard, Company and any other mode keep the loaded flags.
            Select Case m_Registration.RegistrierungsModus
                Case Plugin.RegistrationMode.Blocked, _
                     Plugin.RegistrationMode.Demo
                    m_Configuration.asSchnellSuche.enabled = False
                    m_Configuration.asAutoNum.enabled = False
                    m_Configuration.asACTPlus.enabled = False
                    m_Configuration.asBrowserTab.enabled = False
                    m_Configuration.asACTReplace.enabled = False
                    m_Configuration.asACTRemote.enabled = False
            End Select

        Catch ex As Exception
            ' Any exception while creating or initializing the registration is treated like
            ' Blocked: all six flags are forced off before the message appears.
            m_Configuration.asSchnellSuche.enabled = False
            m_Configuration.asAutoNum.enabled = False
            m_Configuration.asACTPlus.enabled = False
            m_Configuration.asBrowserTab.enabled = False
            m_Configuration.asACTReplace.enabled = False
            m_Configuration.asACTRemote.enabled = False

            MsgBox("Es konnte nicht die DalraRel Registrierung initalisiert werden." & vbCrLf & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Migrates the configuration from the ACTOptimum2 folder. It copies only when the new
    ''' config.xml is absent and the old one exists, and it creates the target folder if needed. If
    ''' the folder cannot be created it returns after the message, and a failed copy only shows a
    ''' message; either way the constructor's Load then runs on whatever file exists.
    ''' </summary>
    Private Sub CheckForOldConfigFile()
        Dim strFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\DalraRel"
        Dim strOldAppFolder As String = "ACTOptimum2"
        Dim strNewAppFolder As String = m_sAnwendung
        Dim strFile As String = "config.xml"

        ' Checking the new file first means an existing current configuration is never touched.
        ' This is also why File.Copy can run without overwrite: the target was just found missing.
        If Not System.IO.File.Exists(strFolder & "\" & strNewAppFolder & "\" & strFile) Then
            If System.IO.File.Exists(strFolder & "\" & strOldAppFolder & "\" & strFile) Then
                If Not System.IO.Directory.Exists(strFolder & "\" & strNewAppFolder) Then
                    Try
                        System.IO.Directory.CreateDirectory(strFolder & "\" & strNewAppFolder)
                    Catch ex As Exception
                        MsgBox(String.Format("Es konnte nicht der Ordner '{0}' für die Konfiguration erstellt werden.", strFolder & "\" & strNewAppFolder) & vbCrLf & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                End If
                Try
                    ' The old file is copied, not moved, so the ACTOptimum2 folder keeps its
                    ' config.xml.
                    System.IO.File.Copy(strFolder & "\" & strOldAppFolder & "\" & strFile, strFolder & "\" & strNewAppFolder & "\" & strFile)
                Catch ex As Exception
                    MsgBox(String.Format("Es konnte nicht die alte Konfiguration in den Ordner '{0}' kopiert werden.", strFolder & "\" & strNewAppFolder) & vbCrLf & vbCrLf & ex.Message)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Everything here runs only when the registration reports itself initialized; otherwise this
    ''' session gets no menus and no plugin instances. The order is fixed: menus first, then
    ''' initPluginItems creates the instances, and only then can enableDisablePlugins use them. Its
    ''' returned error text is not shown at logon, but any plugin that reported an error still has
    ''' its flag cleared.
    ''' </summary>
    Private Sub m_ACTApp_AfterLogon(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles m_ACTApp.AfterLogon
        Try
            If m_Registration.initialized Then
                Try
                    'Ab hier alle Menüs von DalraRel im Bereich des ACT!-Hauptdialoges anlegen
                    Try
                        ' Sets up the MSAbout entry under the ACT help menu with no click handler.
                        ' The about item below names MSAbout as its parent URN, so this entry is
                        ' handled first.
                        Me.checkMenuItem(m_Res.GetTextURN(clRes.enmResTextURN.ACTHelpMenu), _
                                         m_Res.GetTextURN(clRes.enmResTextURN.MSAbout), _
                                         m_Res.GetTextMenu(clRes.enmResTextMenu.MSAbout), _
                                         m_Res.GetTextToolTip(clRes.enmResTextToolTip.MSAbout), _
                                         Nothing, -1, m_Res.GetIcon(clRes.enmResIcon.icoMSLogo), Nothing, True)

                        Me.createMenuItem(m_Res.GetTextURN(clRes.enmResTextURN.MSAbout), _
                                          m_Res.GetTextURN(clRes.enmResTextURN.MSACTOptimumAbout), _
                                          m_Res.GetTextMenu(clRes.enmResTextMenu.MSACTOptimumAbout), _
                                          m_Res.GetTextToolTip(clRes.enmResTextToolTip.MSACTOptimumAbout), _
                                          AddressOf mnuAbout_Clicked, _
                                          0, _
                                          m_Res.GetIcon(clRes.enmResIcon.icoACTOptimum), Nothing, _
                                          False)

                        ' The configuration entry goes into the ACT tools menu. Both new items
                        ' call the mnu*_Clicked handlers defined at the end of this class.
                        Me.createMenuItem(m_Res.GetTextURN(clRes.enmResTextURN.ACTToolsMenu), _
                                          m_Res.GetTextURN(clRes.enmResTextURN.MSACTOptimumConfig), _
                                          m_Res.GetTextMenu(clRes.enmResTextMenu.MSACTOptimumConfig), _
                                          m_Res.GetTextToolTip(clRes.enmResTextToolTip.MSACTOptimumConfig), _
                                          AddressOf mnuConfig_Clicked, _
                                          -1, _
                                          m_Res.GetIcon(clRes.enmResIcon.icoACTOptimum), Nothing, _
                                          False)
                    Catch ex As Exception
                        MsgBox("Fehler: " & ex.ToString())
                    End Try

                    'Initialisierung der Plugins:
                    Call initPluginItems()

                    'Für eine schnelle Behebung der DAB-Probleme:
                    'Statt Pluginobjekte jedesmal (!) dynamisch zu erzeugen, alle Plugin-Instanzen 
                    'benutzen und in Abhängigkeit von benutzeraktionen enable bzw. disable aufrufen.   
                    'Aufruf von enableDisablePlugin() im Startup, danach bei jedem Konfigurieren:
                    Call enableDisablePlugins()

                Catch ex As Exception
                    MsgBox("Fehler: " & ex.ToString())
                End Try

            End If
        Catch ex As Exception
            MsgBox("Fehler: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Runs before the session ends. Plugins are disabled first, then the three menu entries are
    ''' removed, and finally the configuration is written to the same per-user path the constructor
    ''' loaded from. A save failure only shows a message, so changes made in the dialog during this
    ''' session are then not persisted.
    ''' </summary>
    Private Sub m_ACTApp_BeforeLogoff(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) Handles m_ACTApp.BeforeLogoff

        Call disablePlugins()

        'MenuItems DalraRel löschen
        Me.removeMenuItem(m_Res.GetTextURN(clRes.enmResTextURN.MSACTOptimumConfig))
        ' The about item is removed before MSAbout, the entry it was created under.
        Me.removeMenuItem(m_Res.GetTextURN(clRes.enmResTextURN.MSACTOptimumAbout))
        Me.removeMenuItem(m_Res.GetTextURN(clRes.enmResTextURN.MSAbout))

        'Konfiguration speichern:
        Try
            m_Configuration.Save(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\DalraRel\ACTOptimum3\config.xml")
        Catch ex As Exception
            MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.KonfigurationNichtGespeichert) & vbCrLf & vbCrLf & ex.Message)
        End Try

    End Sub

    Private Sub InitExtraResolveFolders()
        AddExtraResolveFolder(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\DalraRel")
    End Sub

    ''' <summary>
    ''' Appends one folder to m_aExtraResolveFolders. Empty or non-existent folders are ignored.
    ''' Doubled backslashes are collapsed and one trailing backslash is cut off, e.g.
    ''' "C:\Data\\DalraRel\" becomes "C:\Data\DalraRel". Duplicates are not checked and are
    ''' appended again.
    ''' </summary>
    Private Sub AddExtraResolveFolder(ByVal sCurrentFolderName As String)
        Dim I As Integer

        ' The length check also keeps Chars(Length - 1) below from reading index -1 on an empty
        ' string.
        If sCurrentFolderName.Length > 0 Then
            If IO.Directory.Exists(sCurrentFolderName) = True Then
                sCurrentFolderName = sCurrentFolderName.Replace("\\", "\")
                If sCurrentFolderName.Chars(sCurrentFolderName.Length - 1) = "\" Then sCurrentFolderName = sCurrentFolderName.Substring(0, sCurrentFolderName.Length - 1)

                If m_aExtraResolveFolders Is Nothing Then
                    I = 1

                    ReDim m_aExtraResolveFolders(I - 1)
                Else
                    I = m_aExtraResolveFolders.Length

                    ReDim Preserve m_aExtraResolveFolders(I)

                    I = I + 1
                End If

                m_aExtraResolveFolders(I - 1) = sCurrentFolderName
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each plugin is created, then given the shared application, registration and resource
    ''' objects, and then its own configuration section from m_Configuration. piACTPlus is the only
    ''' one that receives no configuration section here.
    ''' </summary>
    Private Sub initPluginItems()
        piSchnellSuche = New clSchnellSuche5
        piSchnellSuche.init(m_ACTApp, m_Registration, m_Res)
        piSchnellSuche.m_Configuration = m_Configuration.conf_SchnellSuche

        piAutoNum = New clAutoNum2
        piAutoNum.init(m_ACTApp, m_Registration, m_Res)
        piAutoNum.m_Configuration = m_Configuration.conf_AutoNum

        piACTPlus = New clACTPlus
        piACTPlus.init(m_ACTApp, m_Registration, m_Res)

        piBrowserTab = New clBrowserTab
        piBrowserTab.init(m_ACTApp, m_Registration, m_Res)
        piBrowserTab.m_Configuration = m_Configuration.conf_BrowserTab

        piActRemote = New clACTRemote
        piActRemote.init(m_ACTApp, m_Registration, m_Res)
        piActRemote.m_Configuration = m_Configuration.conf_ACTRemote

        piACTReplace = New clACTReplace2
        piACTReplace.init(m_ACTApp, m_Registration, m_Res)
        piACTReplace.m_Configuration = m_Configuration.conf_ACTReplace
    End Sub

    ''' <summary>
    ''' Enable-Disable funktioniert mit manipulieren von MENÜPUNKTEN und ist NICHT stabil.
    ''' </summary>
    Private Function enableDisablePlugins() As String
        ' Runs one switch pass over all six plugins and returns the collected error text, or an
        ' empty string when none failed. Each plugin's error state is reset first, so bError
        ' reflects only this pass. Any plugin reporting an error has its flag cleared, whether it
        ' failed while enabling or while disabling. Example: if enabling AutoNum fails, the result
        ' holds "Fehler beim Aktivieren von AutoNum2" plus the plugin's sError, and
        ' asAutoNum.enabled becomes False.
        Dim sError As String = ""

        piSchnellSuche.ErrorReset()
        If m_Configuration.asSchnellSuche.enabled Then
            piSchnellSuche.enable()
        Else
            piSchnellSuche.disable()
        End If

        piAutoNum.ErrorReset()
        If m_Configuration.asAutoNum.enabled Then
            piAutoNum.enable()
        Else
            piAutoNum.disable()
        End If

        piACTPlus.ErrorReset()
        If m_Configuration.asACTPlus.enabled Then
            piACTPlus.enable()
        Else
            piACTPlus.disable()
        End If

        piBrowserTab.ErrorReset()
        If m_Configuration.asBrowserTab.enabled Then
            ' For BrowserTab and ACTRemote, an enabled flag triggers disable before enable. An
            ' instance that is already running therefore goes through both steps on every pass,
            ' for example after each dialog confirmation. The other four plugins only get enable.
            piBrowserTab.disable()
            piBrowserTab.enable()
        Else
            piBrowserTab.disable()
        End If

        piActRemote.ErrorReset()
        If m_Configuration.asACTRemote.enabled Then
            piActRemote.disable()
            piActRemote.enable()
        Else
            piActRemote.disable()
        End If

        piACTReplace.ErrorReset()
        If m_Configuration.asACTReplace.enabled Then
            piACTReplace.enable()
        Else
            piACTReplace.disable()
        End If

        'Lifetime-Error:
        If piSchnellSuche.bError Then
            ' The flag is read before it is cleared, and that reading chooses between the enable
            ' wording and the disable wording of the message.
            If m_Configuration.asSchnellSuche.enabled Then
                sError = sError & "Fehler beim Aktivieren von " & "SchnellSuche5" & vbCrLf & piSchnellSuche.sError & vbCrLf
            Else
                sError = sError & "Fehler beim Deaktiveren von " & "SchnellSuche5" & vbCrLf & piSchnellSuche.sError & vbCrLf
            End If
            m_Configuration.asSchnellSuche.enabled = False
        End If

        If piAutoNum.bError Then
            If m_Configuration.asAutoNum.enabled Then
                sError = sError & "Fehler beim Aktivieren von " & "AutoNum2" & vbCrLf & piAutoNum.sError & vbCrLf
            Else
                sError = sError & "Fehler beim Deaktiveren von " & "AutoNum2" & vbCrLf & piAutoNum.sError & vbCrLf
            End If
            m_Configuration.asAutoNum.enabled = False
        End If

        If piACTPlus.bError Then
            If m_Configuration.asACTPlus.enabled Then
                sError = sError & "Fehler beim Aktivieren von " & "ACTPlus" & vbCrLf & piACTPlus.sError & vbCrLf
            Else
                sError = sError & "Fehler beim Deaktiveren von " & "ACTPlus" & vbCrLf & piACTPlus.sError & vbCrLf
            End If
            m_Configuration.asACTPlus.enabled = False
        End If

        If piBrowserTab.bError Then
            If m_Configuration.asBrowserTab.enabled Then
                sError = sError & "Fehler beim Aktivieren von " & "BrowserTab" & vbCrLf & piBrowserTab.sError & vbCrLf
            Else
                sError = sError & "Fehler beim Deaktiveren von " & "BrowserTab" & vbCrLf & piBrowserTab.sError & vbCrLf
            End If
            m_Configuration.asBrowserTab.enabled = False
        End If

        If piActRemote.bError Then
            If m_Configuration.asACTRemote.enabled Then
                sError = sError & "Fehler beim Aktivieren von " & "ACTRemote" & vbCrLf & piActRemote.sError & vbCrLf
            Else
                sError = sError & "Fehler beim Deaktiveren von " & "ACTRemote" & vbCrLf & piActRemote.sError & vbCrLf
            End If
            m_Configuration.asACTRemote.enabled = False
        End If

        If piACTReplace.bError Then
            If m_Configuration.asACTReplace.enabled Then
                sError = sError & "Fehler beim Aktivieren von " & "ACTReplace2" & vbCrLf & piACTReplace.sError & vbCrLf
            Else
                sError = sError & "Fehler beim Deaktiveren von " & "ACTReplace2" & vbCrLf & piACTReplace.sError & vbCrLf
            End If
            m_Configuration.asACTReplace.enabled = False
        End If

        ' The config dialog compares this against "" to decide whether to show a message box;
        ' AfterLogon discards it.
        Return sError
    End Function

    ''' <summary>
    ''' Calls disable on each plugin that exists, without resetting or collecting errors. It is used
    ''' at logoff, where the instances may never have been created.
    ''' </summary>
    Private Sub disablePlugins()

        If Not piSchnellSuche Is Nothing Then piSchnellSuche.disable()
        If Not piAutoNum Is Nothing Then piAutoNum.disable()
        If Not piACTPlus Is Nothing Then piACTPlus.disable()
        If Not piBrowserTab Is Nothing Then piBrowserTab.disable()
        If Not piActRemote Is Nothing Then piActRemote.disable()
        If Not piACTReplace Is Nothing Then piACTReplace.disable()

    End Sub

    ''' <summary>
    ''' Fills the info dialog according to the current registration mode and shows it modally, owned
    ''' by the ACT window. When the dialog returns Retry, RegistrierungEingeben runs and the method
    ''' calls itself, so a new dialog is built with the registration values read again. Any other
    ''' result ends the method. Each level disposes its own dialog before recursing.
    ''' </summary>
    Private Sub mnuAbout_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Try                             'Fenster anzeigen
            Dim FInfo As frmInfo = New frmInfo

            Dim result As DialogResult

            'Dauerhafte Infos
            With FInfo
                ' Demo shows the licence type, remaining duration, remaining uses and each
                ' feature's demo notice, and leaves the register button on. Standard and Company
                ' show the licence data and turn the button off. Every other mode, Blocked
                ' included, shows only the not-registered text with the button on.
                Select Case m_Registration.RegistrierungsModus
                    Case Plugin.RegistrationMode.Demo
                        'Lizenztyp
                        .PrintRegistrierung("Lizenztyp", m_Registration.Lizenztyp)
                        'Laufzeit
                        .PrintRegistrierung("Restl. Dauer", m_Registration.Testdauer.ToString)
                        'Verwendungen
                        .PrintRegistrierung("Restl. Aufrufe", m_Registration.Testversuche.ToString)

                        .PrintRegistrierung("Hinweis ACTOptimum3", m_Res.GetTextMsg(clRes.enmResTextMsg.DemoHinweisACTOptimum))
                        .PrintRegistrierung("Hinweis SchnellSuche5", m_Res.GetTextMsg(clRes.enmResTextMsg.DemoHinweisSchnellSuche))
                        .PrintRegistrierung("Hinweis AutoNum2", m_Res.GetTextMsg(clRes.enmResTextMsg.DemoHinweisAutoNum))
                        .PrintRegistrierung("Hinweis ACTPlus", m_Res.GetTextMsg(clRes.enmResTextMsg.DemoHinweisACTPlus))
                        .PrintRegistrierung("Hinweis BrowserTab", m_Res.GetTextMsg(clRes.enmResTextMsg.DemoHinweisBrowserTab))
                        .PrintRegistrierung("Hinweis ACTReplace2", m_Res.GetTextMsg(clRes.enmResTextMsg.DemoHinweisACTReplace))
                        .PrintRegistrierung("Hinweis ACTRemote", m_Res.GetTextMsg(clRes.enmResTextMsg.DemoHinweisACTRemote))

                        .cmdReg.Enabled = True
                    Case Plugin.RegistrationMode.Standard, _
                        Plugin.RegistrationMode.Company
                        .PrintRegistrierung("Lizenztyp", m_Registration.Lizenztyp)
                        .PrintRegistrierung("Systemnummer", m_Registration.Systemnummer)
                        .PrintRegistrierung("Lizenznummer", m_Registration.Lizenznummer)
                        .PrintRegistrierung("Registriercode", m_Registration.Registriercode)
                        .cmdReg.Enabled = False 'Registrieren

                    Case Else 'alle anderen Fälle
                        .PrintRegistrierung("", m_Res.GetTextText(clRes.enmResTextText.TextNichtRegistriert))
                        .cmdReg.Enabled = True 'Registrieren

                End Select

                ' The form is registered as owned before ShowDialog, then unregistered and
                ' disposed right after. The result is kept in a local, so it can still be checked
                ' once the form is gone.
                m_ACTApp.AddOwnedForm(FInfo)
                result = .ShowDialog(m_ACTApp)
                m_ACTApp.RemoveOwnedForm(FInfo)
                FInfo.Dispose()
                If result = DialogResult.Retry Then
                    m_Registration.RegistrierungEingeben()
                    mnuAbout_Clicked(sender, e)
                End If
            End With
        Catch ex As Exception
            MsgBox("Das Infofenster von DalraRel ACTOptimum3 konnte nicht angezeigt werden." & vbCrLf & "Fehler: " & ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the configuration dialog in a loop; Blocked returns silently, and modes not listed in
    ''' the Select do nothing. Each pass builds a fresh frmConfig from the stored size, the
    ''' remembered page selections, the plugins' current enabled states and the role settings, then
    ''' shows it. OK writes everything back and reapplies the plugins once. Retry does the same and
    ''' then shows a new dialog. Abort, Cancel or any other result leave without saving.
    ''' </summary>
    Private Sub mnuConfig_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        'R+L_Pack-Rollencheck
        Dim roleChecker As New clRoles(m_ACTApp)

        Try
            'Überprüfen, ob registriert
            Select Case m_Registration.checkRegistrierung()
                Case RegistrationMode.Blocked
                    Exit Sub

                Case RegistrationMode.Company, _
                    RegistrationMode.Standard, _
                    RegistrationMode.Demo

                    'Config Dialog

                    Dim configDialog As frmConfig
                    Dim configAutoNumSettings As clAutoNum2Settings
                    Dim configBrowserTabSettings As clBrowserTabSettings
                    Dim configACTRemoteSettings As clACTRemoteSettings
                    ' The page selections start at 0 and are carried across Retry passes, so a
                    ' rebuilt dialog reopens on the same pages.
                    Dim viewACTOptimum As New Integer
                    Dim viewAutoNum As New Integer
                    Dim viewBrowserTab As New Integer
                    Dim enableDisableError As String

                    Do
                        configDialog = New frmConfig
                        configDialog.Width = m_Configuration.ConfigFormWidth
                        configDialog.Height = m_Configuration.ConfigFormHeight
                        configDialog.ViewACTOptimum = viewACTOptimum
                        configDialog.ViewAutoNum = viewAutoNum
                        configDialog.ViewBrowserTab = viewBrowserTab


                        'Roleinformation SchnellSuche
                        configDialog.ToolTip.SetToolTip(configDialog.icoSchnellSuche, m_Res.GetTextText(clRes.enmResTextText.infoSchnellSuche))
                        ' The checkbox shows whether the plugin instance is enabled now, not
                        ' m_Configuration.asSchnellSuche.enabled.
                        configDialog.chkSchnellSuche.Checked = piSchnellSuche.enabled
                        configDialog.cbSchnellSuche.Items.Clear()
                        ' The six role blocks follow the same pattern. If the current user passes
                        ' checkRole for the role stored in changeRole, the list offers
                        ' getRoleNameList for the current role and both controls are editable.
                        ' Otherwise the list holds only the stored role's name, and both the
                        ' checkbox and the list are locked.
                        If roleChecker.checkRole((roleChecker.getRole(m_Configuration.asSchnellSuche.changeRole))) Then
                            configDialog.cbSchnellSuche.Items.AddRange(roleChecker.getRoleNameList(roleChecker.getCurrentRole))
                            ' List positions are offset by the current role's index. Example:
                            ' changeRole 3 with a current role index of 1 selects entry 2, and
                            ' saving entry 2 adds the index back to store 3 again.
                            configDialog.cbSchnellSuche.SelectedIndex = m_Configuration.asSchnellSuche.changeRole - roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                            configDialog.cbSchnellSuche.Enabled = True
                            configDialog.chkSchnellSuche.Enabled = True
                        Else
                            configDialog.cbSchnellSuche.Items.Add(roleChecker.getRole(m_Configuration.asSchnellSuche.changeRole).Name)
                            configDialog.cbSchnellSuche.SelectedIndex = 0
                            configDialog.cbSchnellSuche.Enabled = False
                            configDialog.chkSchnellSuche.Enabled = False
                        End If

                        'Roleinformation Autonum
                        configDialog.ToolTip.SetToolTip(configDialog.icoAutoNum, m_Res.GetTextText(clRes.enmResTextText.infoAutoNum))
                        configDialog.chkAutoNum.Checked = piAutoNum.enabled
                        configDialog.cbAutoNum.Items.Clear()
                        If roleChecker.checkRole((roleChecker.getRole(m_Configuration.asAutoNum.changeRole))) Then
                            configDialog.cbAutoNum.Items.AddRange(roleChecker.getRoleNameList(roleChecker.getCurrentRole))
                            configDialog.cbAutoNum.SelectedIndex = m_Configuration.asAutoNum.changeRole - roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                            configDialog.cbAutoNum.Enabled = True
                            configDialog.chkAutoNum.Enabled = True
                        Else
                            configDialog.cbAutoNum.Items.Add(roleChecker.getRole(m_Configuration.asAutoNum.changeRole).Name)
                            configDialog.cbAutoNum.SelectedIndex = 0
                            configDialog.cbAutoNum.Enabled = False
                            configDialog.chkAutoNum.Enabled = False
                        End If

                        'Roleinformation ACTPlus
                        configDialog.ToolTip.SetToolTip(configDialog.icoACTPlus, m_Res.GetTextText(clRes.enmResTextText.infoACTPlus))
                        configDialog.chkACTPlus.Checked = piACTPlus.enabled
                        configDialog.cbACTPlus.Items.Clear()
                        If roleChecker.checkRole((roleChecker.getRole(m_Configuration.asACTPlus.changeRole))) Then
                            configDialog.cbACTPlus.Items.AddRange(roleChecker.getRoleNameList(roleChecker.getCurrentRole))
                            configDialog.cbACTPlus.SelectedIndex = m_Configuration.asACTPlus.changeRole - roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                            configDialog.cbACTPlus.Enabled = True
                            configDialog.chkACTPlus.Enabled = True
                        Else
                            configDialog.cbACTPlus.Items.Add(roleChecker.getRole(m_Configuration.asACTPlus.changeRole).Name)
                            configDialog.cbACTPlus.SelectedIndex = 0
                            configDialog.cbACTPlus.Enabled = False
                            configDialog.chkACTPlus.Enabled = False
                        End If

                        'Roleinformation BrowserTab
                        configDialog.ToolTip.SetToolTip(configDialog.icoBrowserTab, m_Res.GetTextText(clRes.enmResTextText.infoBrowserTab))
                        configDialog.chkBrowserTab.Checked = piBrowserTab.enabled
                        configDialog.cbBrowserTab.Items.Clear()
                        If roleChecker.checkRole((roleChecker.getRole(m_Configuration.asBrowserTab.changeRole))) Then
                            configDialog.cbBrowserTab.Items.AddRange(roleChecker.getRoleNameList(roleChecker.getCurrentRole))
                            configDialog.cbBrowserTab.SelectedIndex = m_Configuration.asBrowserTab.changeRole - roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                            configDialog.cbBrowserTab.Enabled = True
                            configDialog.chkBrowserTab.Enabled = True
                        Else
                            configDialog.cbBrowserTab.Items.Add(roleChecker.getRole(m_Configuration.asBrowserTab.changeRole).Name)
                            configDialog.cbBrowserTab.SelectedIndex = 0
                            configDialog.cbBrowserTab.Enabled = False
                            configDialog.chkBrowserTab.Enabled = False
                        End If

                        'Roleinformation ACTRemote
                        configDialog.ToolTip.SetToolTip(configDialog.icoACTRemote, m_Res.GetTextText(clRes.enmResTextText.infoACTRemote))
                        configDialog.chkACTRemote.Checked = piActRemote.enabled
                        configDialog.cbACTRemote.Items.Clear()
                        If roleChecker.checkRole((roleChecker.getRole(m_Configuration.asACTRemote.changeRole))) Then
                            configDialog.cbACTRemote.Items.AddRange(roleChecker.getRoleNameList(roleChecker.getCurrentRole))
                            configDialog.cbACTRemote.SelectedIndex = m_Configuration.asACTRemote.changeRole - roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                            configDialog.cbACTRemote.Enabled = True
                            configDialog.chkACTRemote.Enabled = True
                        Else
                            configDialog.cbACTRemote.Items.Add(roleChecker.getRole(m_Configuration.asACTRemote.changeRole).Name)
                            configDialog.cbACTRemote.SelectedIndex = 0
                            configDialog.cbACTRemote.Enabled = False
                            configDialog.chkACTRemote.Enabled = False
                        End If

                        'Roleinformation ACTReplace
                        configDialog.ToolTip.SetToolTip(configDialog.icoACTReplace, m_Res.GetTextText(clRes.enmResTextText.infoACTReplace))
                        configDialog.chkACTReplace.Checked = piACTReplace.enabled
                        configDialog.cbACTReplace.Items.Clear()
                        If roleChecker.checkRole((roleChecker.getRole(m_Configuration.asACTReplace.changeRole))) Then
                            configDialog.cbACTReplace.Items.AddRange(roleChecker.getRoleNameList(roleChecker.getCurrentRole))
                            configDialog.cbACTReplace.SelectedIndex = m_Configuration.asACTReplace.changeRole - roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                            configDialog.cbACTReplace.Enabled = True
                            configDialog.chkACTReplace.Enabled = True
                        Else
                            configDialog.cbACTReplace.Items.Add(roleChecker.getRole(m_Configuration.asACTReplace.changeRole).Name)
                            configDialog.cbACTReplace.SelectedIndex = 0
                            configDialog.cbACTReplace.Enabled = False
                            configDialog.chkACTReplace.Enabled = False
                        End If

                        'End Roleinformation

                        'Einzelkonfiguration der Plugins
                        configAutoNumSettings = New clAutoNum2Settings
                        ' Each settings helper is wired to the dialog, the whole configuration,
                        ' the resources, the ACT application and its plugin. It is then registered
                        ' on the dialog and loaded before the dialog is shown; its saveConfig runs
                        ' only for OK and Retry.
                        configAutoNumSettings.init(configDialog, m_Configuration, m_Res, m_ACTApp, piAutoNum)
                        configDialog.AutoNumSettings = configAutoNumSettings
                        configAutoNumSettings.loadConfig()

                        configBrowserTabSettings = New clBrowserTabSettings
                        configBrowserTabSettings.init(configDialog, m_Configuration, m_Res, m_ACTApp, piBrowserTab)
                        configDialog.BrowserTabSettings = configBrowserTabSettings
                        configBrowserTabSettings.loadConfig()

                        configACTRemoteSettings = New clACTRemoteSettings
                        configACTRemoteSettings.init(configDialog, m_Configuration, m_Res, m_ACTApp, piActRemote)
                        configDialog.ACTRemoteSettings = configACTRemoteSettings
                        configACTRemoteSettings.loadConfig()

                        m_ACTApp.AddOwnedForm(configDialog)
                        Try
                        ' This Try sits inside the Do loop, so its Finally unregisters and
                        ' disposes each pass's dialog, including when Exit Sub leaves from a Case.
                        Select Case configDialog.ShowDialog(m_ACTApp)
                            Case DialogResult.OK
                                m_Configuration.ConfigFormWidth = configDialog.Width
                                m_Configuration.ConfigFormHeight = configDialog.Height
                                configAutoNumSettings.saveConfig()
                                configBrowserTabSettings.saveConfig()
                                configACTRemoteSettings.saveConfig()

                                ' Role indices are written back by adding the current role's index
                                ' to the list position, which reverses the offset used when the
                                ' lists were filled.
                                m_Configuration.asSchnellSuche.changeRole = configDialog.cbSchnellSuche.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                                m_Configuration.asAutoNum.changeRole = configDialog.cbAutoNum.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                                m_Configuration.asACTPlus.changeRole = configDialog.cbACTPlus.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                                m_Configuration.asBrowserTab.changeRole = configDialog.cbBrowserTab.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                                m_Configuration.asACTRemote.changeRole = configDialog.cbACTRemote.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                                m_Configuration.asACTReplace.changeRole = configDialog.cbACTReplace.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)

                                ' Only the flags are set here. The plugins themselves change when
                                ' enableDisablePlugins runs next, and that call can clear a flag
                                ' again if the plugin reports an error.
                                m_Configuration.asSchnellSuche.enabled = configDialog.chkSchnellSuche.Checked
                                m_Configuration.asAutoNum.enabled = configDialog.chkAutoNum.Checked
                                m_Configuration.asACTPlus.enabled = configDialog.chkACTPlus.Checked
                                m_Configuration.asBrowserTab.enabled = configDialog.chkBrowserTab.Checked
                                m_Configuration.asACTRemote.enabled = configDialog.chkACTRemote.Checked
                                m_Configuration.asACTReplace.enabled = configDialog.chkACTReplace.Checked

                                ' OK ends the dialog after one reapply; any error text is shown
                                ' before returning.
                                enableDisableError = enableDisablePlugins()
                                If enableDisableError = "" Then Exit Sub
                                MsgBox(enableDisableError)

                                Exit Sub

                            Case DialogResult.Abort
                                Exit Sub

                            Case DialogResult.Cancel
                                Exit Sub

                            ' Retry keeps the page selections, size, settings, roles and flags and
                            ' applies them to the plugins at once. It then reaches the end of the
                            ' loop body, so a new dialog is built from the updated state.
                            Case DialogResult.Retry
                                viewACTOptimum = configDialog.ViewACTOptimum
                                viewAutoNum = configDialog.ViewAutoNum
                                viewBrowserTab = configDialog.ViewBrowserTab
                                m_Configuration.ConfigFormWidth = configDialog.Width
                                m_Configuration.ConfigFormHeight = configDialog.Height
                                configAutoNumSettings.saveConfig()
                                configBrowserTabSettings.saveConfig()
                                configACTRemoteSettings.saveConfig()

                                m_Configuration.asSchnellSuche.changeRole = configDialog.cbSchnellSuche.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                                m_Configuration.asAutoNum.changeRole = configDialog.cbAutoNum.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                                m_Configuration.asACTPlus.changeRole = configDialog.cbACTPlus.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                                m_Configuration.asBrowserTab.changeRole = configDialog.cbBrowserTab.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                                m_Configuration.asACTRemote.changeRole = configDialog.cbACTRemote.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)
                                m_Configuration.asACTReplace.changeRole = configDialog.cbACTReplace.SelectedIndex + roleChecker.getRoleIndex(roleChecker.getCurrentRole)

                                m_Configuration.asSchnellSuche.enabled = configDialog.chkSchnellSuche.Checked
                                m_Configuration.asAutoNum.enabled = configDialog.chkAutoNum.Checked
                                m_Configuration.asACTPlus.enabled = configDialog.chkACTPlus.Checked
                                m_Configuration.asBrowserTab.enabled = configDialog.chkBrowserTab.Checked
                                m_Configuration.asACTRemote.enabled = configDialog.chkACTRemote.Checked
                                m_Configuration.asACTReplace.enabled = configDialog.chkACTReplace.Checked

                                enableDisableError = enableDisablePlugins()
                                If Not enableDisableError = "" Then MsgBox(enableDisableError)

                            Case Else
                                Exit Sub
                        End Select
                        Finally
                            m_ACTApp.RemoveOwnedForm(configDialog)
                            configDialog.Dispose()
                        End Try
                    Loop
            End Select
        Catch ex As Exception
            MsgBox("Das Einstellungsfenster von DalraRel ACTOptimum3 konnte nicht angezeigt werden." & vbCrLf & "Fehler: " & ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
