' Publishes the plugin's ACT application object over .NET remoting and lets the user choose the
' port it listens on. clACTRemote wraps the application in an ACTApp and publishes it through a
' RemotingHost on enable, and deactivates and drops both on disable, recording failures in the
' inherited error fields rather than throwing. clACTRemoteSettings moves the port choice between
' clConfigACTRemote and the configuration form, checks it against 1000 to 65535 and shows the host
' URL. clConfigACTRemote holds the custom-port flag and the port.
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Runtime.Serialization.Formatters


Namespace ACTRemote
    Public Class clACTRemote
        Inherits DalraRel.ACTOptimum3.Plugin.clPluginItem

        ''' <summary>
        ''' Must be set before enable, because InitRemoteHost reads bCustomPort and lCustomPort from
        ''' it without a null check.
        ''' </summary>
        Public m_Configuration As DalraRel.ACTOptimum3.Plugin.ACTRemote.clConfigACTRemote
        Public Const m_sAnwendung As String = "ACTRemote"

        Private m_oACTRemoteObject As DalraRel.ACTRemote.Remote.ACTApp
        Private m_oACTRemoteHost As RemotingHost

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Sub enable()
            ' An exception from InitRemoteHost is appended to sError with its source, marked
            ' InitError, and leaves the plugin disabled.
            MyBase.enable()
            'Initialisierung
            Try
                Me.InitRemoteHost()
            Catch exErr As Exception
                Me.bError = True
                Me.sError = Me.sError & "ACTRemote -> enable -> InitRemoteHost()" & vbCrLf & exErr.Message & vbCrLf & vbCrLf
                Me.lErrorType = DalraRel.ACTOptimum3.Plugin.clPluginItem.enmErrorType.InitError
                Me.m_enabled = False
            End Try
        End Sub

        Public Overrides Sub disable()
            ' A failure while shutting down is recorded the same way, also as InitError.
            MyBase.disable()

            'Shutdown
            Try
                Me.KillRemoteHost()
            Catch exErr As Exception
                Me.bError = True
                Me.sError = Me.sError & "ACTRemote -> disable -> KillRemoteHost()" & vbCrLf & exErr.Message & vbCrLf & vbCrLf
                Me.lErrorType = DalraRel.ACTOptimum3.Plugin.clPluginItem.enmErrorType.InitError
                Me.m_enabled = False
            End Try
        End Sub

        ''' <summary>
        ''' Reuses an existing ACTApp and host, deactivating an active host before activating it
        ''' again so that a changed port takes effect. With the standard option 0 is passed to
        ''' Activate. Either a host that stays inactive or one that is active but reports HasAnError
        ''' disables the plugin, with the host's ErrorMessage appended.
        ''' </summary>
        Private Sub InitRemoteHost()
            'ACTRemote
            If Me.m_oACTRemoteObject Is Nothing Then
                Me.m_oACTRemoteObject = New DalraRel.ACTRemote.Remote.ACTApp(Me.m_ACTApp)
            End If

            If Not Me.m_oACTRemoteHost Is Nothing Then

            Else
                Me.m_oACTRemoteHost = New RemotingHost("ACTOptimum.ACTRemote", Me.m_oACTRemoteObject)
            End If

            If Me.m_oACTRemoteHost.IsActive Then
                Me.m_oACTRemoteHost.Deactivate()
            End If

            If Me.m_Configuration.bCustomPort Then
                Me.m_oACTRemoteHost.Activate(Me.m_Configuration.lCustomPort)
            Else
                Me.m_oACTRemoteHost.Activate(0)
            End If

            If Not Me.m_oACTRemoteHost.IsActive = True Then
                Me.bError = True
                Me.sError = Me.sError & "ACTRemote -> InitRemoteHost" & vbCrLf & Me.m_Res.GetTextMsg(clRes.enmResTextMsg.MsgKeineRemoteInitialisierung, New String() {}) & vbCrLf & Me.m_oACTRemoteHost.ErrorMessage
                Me.lErrorType = clPluginItem.enmErrorType.InitError
                Me.m_enabled = False
            Else
                If Me.m_oACTRemoteHost.HasAnError Then
                    Me.bError = True
                    Me.sError = Me.sError & "ACTRemote -> InitRemoteHost" & vbCrLf & Me.m_oACTRemoteHost.ErrorMessage
                    Me.lErrorType = clPluginItem.enmErrorType.InitError
                    Me.m_enabled = False
                End If
            End If
        End Sub

        Private Sub KillRemoteHost()
            ' Deactivates only an active host, then drops both references, so the next
            ' InitRemoteHost builds new objects from the current m_ACTApp.
            If Not Me.m_oACTRemoteHost Is Nothing Then
                If Me.m_oACTRemoteHost.IsActive Then
                    Me.m_oACTRemoteHost.Deactivate()
                End If
                Me.m_oACTRemoteHost = Nothing
            End If

            If Not Me.m_oACTRemoteObject Is Nothing Then
                Me.m_oACTRemoteObject = Nothing
            End If
        End Sub

        ReadOnly Property URL() As String
            Get
                ' The host is read only while m_enabled is set; otherwise a resource text is
                ' returned.
                If Me.m_enabled Then
                    Return Me.m_oACTRemoteHost.URL
                Else
                    Return Me.m_Res.GetTextMsg(clRes.enmResTextMsg.ARDisabled, New String() {})
                End If
            End Get
        End Property

    End Class

    Public Class clACTRemoteSettings
        Inherits DalraRel.ACTOptimum3.Plugin.clSettings

        ''' <summary>
        ''' Inclusive bounds used by checkPort; lStandardPort replaces a stored port outside them
        ''' when the form loads.
        ''' </summary>
        Const lMinPort As Integer = 1000
        Const lMaxPort As Integer = 65535
        Const lStandardPort As Integer = 50300

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' A stored port of 80, for example, fails checkPort and is shown as 50300.
        ''' </summary>
        Public Overrides Sub loadConfig()
            'ACTRemote laden
            If Not Me.m_configuration.conf_ACTRemote.bCustomPort Then
                Me.m_configForm.optACTRemoteConnectionStandard.Checked = True
                Me.m_configForm.optACTRemoteConnectionCustom.Checked = False
            Else
                Me.m_configForm.optACTRemoteConnectionStandard.Checked = False
                Me.m_configForm.optACTRemoteConnectionCustom.Checked = True
            End If
            If checkPort(Me.m_configuration.conf_ACTRemote.lCustomPort) Then
                Me.m_configForm.txtACTRemotePort.Text = Me.m_configuration.conf_ACTRemote.lCustomPort.ToString
            Else
                Me.m_configForm.txtACTRemotePort.Text = lStandardPort.ToString
            End If
            Me.refreshControls()

            ' The URL comes from the running host, so it shows the port last activated, not the
            ' values now in the form.
            Dim oPlugin As clACTRemote = Me.m_PluginClass
            Me.m_configForm.txtACTRemoteHost.Text = oPlugin.URL
        End Sub

        Public Overrides Sub saveConfig()
            'ACTRemote speichern
            Me.m_configuration.conf_ACTRemote.bCustomPort = Me.m_configForm.optACTRemoteConnectionCustom.Checked
            ' The port text is stored even when the standard option is chosen, so a custom value
            ' survives switching back. The text is stored only if it parses as an Integer.
            Dim lPort As Integer
            If Integer.TryParse(Me.m_configForm.txtACTRemotePort.Text, lPort) Then
                Me.m_configuration.conf_ACTRemote.lCustomPort = lPort
            End If
        End Sub

        Public Sub refreshControls()
            ' If neither option is checked, the port box keeps its current Enabled state.
            If Me.m_configForm.optACTRemoteConnectionStandard.Checked Then
                Me.m_configForm.txtACTRemotePort.Enabled = False
            ElseIf Me.m_configForm.optACTRemoteConnectionCustom.Checked Then
                Me.m_configForm.txtACTRemotePort.Enabled = True
            End If
        End Sub

        Public Sub optACTRemoteConnectionStandard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Me.refreshControls()
        End Sub

        Public Sub optACTRemoteConnectionCustom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Me.refreshControls()
        End Sub

        Public Sub txtACTRemotePort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
            ' Swallows keys that are neither digits nor control characters, so backspace still
            ' works.
            If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
                e.Handled = True
            End If
        End Sub

        Private Function checkPort(ByVal lPort As Integer) As Boolean
            ' 1000 and 65535 pass; 999 and 65536 fail.
            If (lMinPort <= lPort And lPort <= lMaxPort) Then
                Return True
            Else
                Return False
            End If
        End Function


        Public Overrides Function checkSettings() As String
            ' With the standard option the port text is not checked. The error text joins the
            ' plugin name with the range message filled with 1000 and 65535.
            If Me.m_configForm.optACTRemoteConnectionCustom.Checked Then
                ' Text that does not parse as an Integer is reported as out of range. An empty
                ' string means the settings are valid.
                Dim lPort As Integer
                If Integer.TryParse(Me.m_configForm.txtACTRemotePort.Text, lPort) AndAlso Me.checkPort(lPort) Then
                    Return ""
                Else
                    Return "ACTRemote" & vbCrLf & _
                           Me.m_res.GetTextMsg(clRes.enmResTextMsg.ACTRemotePortRange, New String() {lMinPort.ToString, lMaxPort.ToString})
                End If
            Else
                Return ""
            End If
        End Function


    End Class

    ''' <summary>
    ''' Serializable, so it can go through .NET serialization together with the configuration object
    ''' holding it.
    ''' </summary>
    <Serializable()> _
    Public Class clConfigACTRemote

        Public bCustomPort As Boolean
        Public lCustomPort As Integer

        Public Sub New()
            Me.bCustomPort = False
            ' Same value as lStandardPort in clACTRemoteSettings, but written separately, so
            ' changing one does not change the other.
            Me.lCustomPort = 50300
        End Sub

    End Class
End Namespace
