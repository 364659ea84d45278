Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The ACT! stand-in window on its own UI thread, logged on to the sample database, with a
''' DalraRel.ACTRemote.Remote.ACTApp around it published on a loopback TCP channel (URL).
''' </summary>
Public Class ActHost
    Private Shared ReadOnly s_Host As New Lazy(Of ActHost)(Function() New ActHost)

    Public App As Act.UI.ActApplication
    Public URL As String

    Public Shared ReadOnly Property Instance() As ActHost
        Get
            Return s_Host.Value
        End Get
    End Property

    Private Sub New()
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                App = New Act.UI.ActApplication
                                AddHandler App.Shown, Sub(s, e)
                                                          App.LogOn(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ActSample.xml"), "")
                                                          ready.Set()
                                                      End Sub
                                Application.Run(App)
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Assert.True(ready.WaitOne(30000), "ACT! stand-in did not start")

        Dim props As New Hashtable From {{"name", "ACTRemoteTests"}, {"port", 0}, {"bindTo", "127.0.0.1"}, {"machineName", "127.0.0.1"}}
        Dim ch As New TcpServerChannel(props, New BinaryServerFormatterSinkProvider With {.TypeFilterLevel = Runtime.Serialization.Formatters.TypeFilterLevel.Low})
        ChannelServices.RegisterChannel(ch, False)
        RemotingServices.Marshal(New DalraRel.ACTRemote.Remote.ACTApp(App), "ACTOptimum.ACTRemote_test")
        URL = ch.GetChannelUri() & "/ACTOptimum.ACTRemote_test"
    End Sub

    ''' <summary>Runs Job on the window's UI thread.</summary>
    Public Function OnUI(Of T)(ByVal Job As Func(Of T)) As T
        Return CType(App.Invoke(Job), T)
    End Function

    ''' <summary>
    ''' Runs 002 as from the command line: FormStatus with these arguments. Returns whether the
    ''' window closed itself (success) and the status text it showed.
    ''' </summary>
    Public Shared Function Run002(ByVal ParamArray Args() As String) As (Closed As Boolean, Text As String)
        Dim f As New ACTRemoteCommand.FormStatus(Args)
        Dim tb As Control = f.Controls.Find("TextBoxStatus", True)(0)
        Dim sText As String = ""
        f.Show()
        Dim sw As Stopwatch = Stopwatch.StartNew
        Dim lShown As Long = -1
        Do While Not f.IsDisposed AndAlso sw.ElapsedMilliseconds < 15000
            Application.DoEvents()
            sText = tb.Text
            If sText <> "" AndAlso lShown < 0 Then lShown = sw.ElapsedMilliseconds
            If lShown >= 0 AndAlso sw.ElapsedMilliseconds - lShown > 1200 Then Exit Do
            Thread.Sleep(20)
        Loop
        Dim bClosed As Boolean = f.IsDisposed
        If Not bClosed Then f.Dispose()
        Return (bClosed, sText)
    End Function
End Class
