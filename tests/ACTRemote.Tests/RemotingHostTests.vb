Imports DalraRel.ACTOptimum3.Plugin.ACTRemote

''' <summary>
''' 003's RemotingHost publishing a Remote.ACTApp: standard port (0, chosen by the system) or a custom
''' one, the URL in HKCU, withdrawn by Deactivate.
''' </summary>
Public Class RemotingHostTests
    Private Const cName As String = "ACTRemoteTest"
    ''' <summary>
    ''' HKCU key under which the host stores its URL; each test deletes the whole key afterwards.
    ''' </summary>
    Private Const cKey As String = "SOFTWARE\DalraRel\Remoting\" & cName
    Private ReadOnly H As ActHost = ActHost.Instance

    Private Function DatabaseVia(ByVal URL As String) As String
        ' Goes through the COM-side client with an explicit URL, so it only works while the
        ' channel is published; any client error becomes "Fehler".
        Dim c As New DalraRel.ACTRemote.Com.ACTApp With {.CustomRemoteURL = URL}
        Dim s As String = c.CurrentDatabase
        Return If(c.HasAnError, "Fehler", s)
    End Function

    <Fact>
    Public Sub StandardPortPublishesAndWritesTheURLDeactivateWithdraws()
        Dim host As New RemotingHost(cName, New DalraRel.ACTRemote.Remote.ACTApp(H.App))
        Try
            ' Port 0 lets the system pick the port; the pattern requires a non-zero port and the
            ' host name followed by "_".
            host.Activate(0)

            Assert.True(host.IsActive, host.ErrorMessage)
            Assert.Matches("^tcp://[^:/]+:[1-9][0-9]*/" & cName & "_", host.URL)
            Assert.Equal(host.URL, Registry.CurrentUser.OpenSubKey(cKey).GetValue("RemotingURL"))
            Assert.Equal(host.URL, host.GetRemotingURL())
            Assert.Equal("ACTDemo", DatabaseVia(host.URL))

            host.Deactivate()

            Assert.False(host.IsActive)
            ' After Deactivate the same URL no longer answers.
            Assert.Equal("Fehler", DatabaseVia(host.URL))
        Finally
            ' Deactivate runs again in Finally so cleanup also happens after a failed assertion,
            ' which means a second call has to be harmless.
            host.Deactivate()
            Registry.CurrentUser.DeleteSubKeyTree(cKey, False)
        End Try
    End Sub

    <Fact>
    Public Sub CustomPortIsUsedAndAPortInUseFails()
        ' Binding to port 0 and stopping again yields a port that was free a moment ago for the
        ' host to use.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim iPort As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim host As New RemotingHost(cName, New DalraRel.ACTRemote.Remote.ACTApp(H.App))
        Dim other As New RemotingHost(cName & "2", New DalraRel.ACTRemote.Remote.ACTApp(H.App))
        Try
            host.Activate(iPort)
            ' The second host asks for the port the first one already holds, so it must fail and
            ' report an error.
            other.Activate(iPort)

            Assert.True(host.IsActive, host.ErrorMessage)
            Assert.Contains(":" & iPort & "/" & cName & "_", host.URL)
            Assert.False(other.IsActive)
            Assert.True(other.HasAnError)
        Finally
            host.Deactivate()
            Registry.CurrentUser.DeleteSubKeyTree(cKey, False)
        End Try
    End Sub
End Class
