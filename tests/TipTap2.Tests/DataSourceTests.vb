' The data source dialog (FormDataSource, opened from the configuration's search cache tab) and the
' messages of taking the current ACT! database, with the stand-ins of ACTLinkTests.
Imports DalraRel.ACTOptimum3.Plugin.ACTRemote
Imports TipTap2
Imports TipTap2.Configuration

<Collection("TipTap2 program")>
Public Class DataSourceTests
    Implements IClassFixture(Of ACTLinkStandIns)

    Private ReadOnly S As ACTLinkStandIns

    Public Sub New(ByVal StandIns As ACTLinkStandIns)
        S = StandIns
        Hide(S.App)
    End Sub

    ''' <summary>A test starts TipTap2's script once no other window shows, so the ACT! window is hidden.</summary>
    Private Shared Sub Hide(ByVal oApp As Act.UI.ActApplication)
        oApp.Invoke(New Action(Sub() oApp.Visible = False))
    End Sub

    ''' <summary>What to do with the data source dialog when it shows next.</summary>
    Private Shared Sub OnDataSource(ByVal Job As Action(Of FormDataSource))
        App.DialogHandlers(GetType(FormDataSource)) = Sub(f) Job(CType(f, FormDataSource))
    End Sub

    Private Shared Sub Fill(ByVal d As FormDataSource, ByVal Server As String, ByVal Database As String)
        d.txbACTServerName.Text = Server
        d.txbACTDatabaseName.Text = Database
        d.cmdOK.PerformClick()
    End Sub

    <Fact>
    Public Sub DataSourcesAreAddedRefusedRemovedAndFillTheCacheOnReset()
        App.NewConfiguration(True, Sub(c)
                                       c.ACTRemote.ConnectionStandard = False
                                       c.ACTRemote.ConnectionUserDefined = True
                                       c.ACTRemote.URL = S.Remote.URL
                                   End Sub)
        Dim sEmpty As String = Nothing, sCurrent As String = Nothing, sKept As String = Nothing, sCount As String = Nothing
        Dim iAfterDuplicate, iAfterRemove As Integer
        App.DialogHandlers(GetType(FormConfiguration)) = Sub(f)
            Dim oConfig As FormConfiguration = CType(f, FormConfiguration)
            ' Run outside the dialog timer's tick, so that the dialogs these steps open are handled too.
            f.BeginInvoke(New Action(Sub()
                ' OK with empty fields keeps the dialog open; then the database of the running ACT!.
                OnDataSource(Sub(d)
                                 d.cmdOK.PerformClick()
                                 OnDataSource(Sub(d2)
                                                  sEmpty = d2.ErrorProvider.GetError(d2.txbACTServerName)
                                                  d2.BeginInvoke(New Action(Sub()
                                                                                d2.cmdSetCurrentACTDatabase.PerformClick()
                                                                                d2.cmdOK.PerformClick()
                                                                            End Sub))
                                              End Sub)
                             End Sub)
                oConfig.cmdAddDataSource.PerformClick()
                sCurrent = oConfig.lvDataSources.Items(0).Text
                ' The same name again: a message, the dialog back with the input, cancelled.
                OnDataSource(Sub(d)
                                 OnDataSource(Sub(d2)
                                                  sKept = d2.txbACTDatabaseName.Text
                                                  d2.cmdCancel.PerformClick()
                                              End Sub)
                                 Fill(d, "ACTSRV", "ACTDemo")
                             End Sub)
                oConfig.cmdAddDataSource.PerformClick()
                iAfterDuplicate = g_Configuration.DataSourceList.Count
                oConfig.lvDataSources.Items(0).Selected = True
                oConfig.cmdRemoveDataSource.PerformClick()
                iAfterRemove = g_Configuration.DataSourceList.Count + oConfig.lvDataSources.Items.Count
                ' A typed one: the sample database on the SQL Server stand-in.
                OnDataSource(Sub(d) Fill(d, S.Server, "ACTDemo"))
                oConfig.cmdAddDataSource.PerformClick()
                oConfig.cmdOK.PerformClick()
            End Sub))
        End Sub

        App.Run(New String() {}, Sub(oForm)
            App.Command(oForm, "DoCommandEditConfiguration", ConfigurationTab.SearchCache)
            ' The changed sources reset TipTap: TipTapApplication loads again and shows a new window.
            Dim oWatch As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler oWatch.Tick, Sub()
                                        Dim oNew As FormTipTap = Application.OpenForms.OfType(Of FormTipTap).FirstOrDefault(Function(n) n IsNot oForm AndAlso n.Visible)
                                        If oNew Is Nothing OrElse Application.OpenForms.Cast(Of Form).Any(Function(n) n.Visible AndAlso n.Modal) Then Exit Sub
                                        oWatch.Dispose()
                                        sCount = oNew.plSearchCacheSize.Text
                                        oNew.Close()
                                    End Sub
            oWatch.Start()
        End Sub)

        Assert.Equal("Servername fehlt.", sEmpty)
        Assert.Equal("ACT!, ACTSRV, ACTDemo", sCurrent)
        Assert.Contains("Die Datenquelle 'ACT!, ACTSRV, ACTDemo' ist bereits vorhanden.", App.Messages)
        Assert.Equal("ACTDemo", sKept)
        Assert.Equal(1, iAfterDuplicate)
        Assert.Equal(0, iAfterRemove)
        Assert.Equal("27", sCount)
        Dim oSaved As TipTapConfiguration = TipTapConfiguration.Load(App.ConfigFolder & "\config.xml")
        Assert.Equal(1, oSaved.DataSourceList.Count)
        Assert.Equal(S.Server, oSaved.DataSourceList(0).Connection)
    End Sub

    <Fact>
    Public Sub TakingTheCurrentDatabaseTellsToStartACTOrToOpenADatabase()
        App.NewConfiguration(True)
        Dim oLoggedOff As Act.UI.ActApplication = ACTLinkStandIns.StartHost(False)
        Hide(oLoggedOff)
        Dim oHost As New RemotingHost("DataSourceTests", New DalraRel.ACTRemote.Remote.ACTApp(oLoggedOff))
        oHost.Activate(0)
        Dim aFields As New List(Of String)
        Try
            App.Run(New String() {}, Sub(oForm)
                For Each bStandard As Boolean In {True, False}
                    ' Standard: ACT! is looked for among the processes; custom: the URL of an ACT! with no database open.
                    g_Configuration.ACTRemote.ConnectionStandard = bStandard
                    g_Configuration.ACTRemote.URL = oHost.URL
                    OnDataSource(Sub(d) d.BeginInvoke(New Action(Sub()
                                                                     d.cmdSetCurrentACTDatabase.PerformClick()
                                                                     aFields.Add(d.txbACTServerName.Text & d.txbACTDatabaseName.Text)
                                                                     d.cmdCancel.PerformClick()
                                                                 End Sub)))
                    Using oDialog As New FormDataSource
                        oDialog.ShowDialog()
                    End Using
                Next
            End Sub)
        Finally
            oHost.Deactivate()
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\DalraRel\Remoting\DataSourceTests", False)
            oLoggedOff.Invoke(New Action(AddressOf oLoggedOff.Close))
        End Try

        ' (an ACT! host that someone else runs on this machine is found as running)
        If Not ACTLinkTests.OtherHostRuns() Then Assert.Contains("Bitte starten Sie zuerst ACT!.", App.Messages)
        Assert.Contains("Bitte öffnen Sie zuerst eine ACT!-Datenbank.", App.Messages)
        Assert.Equal({"", ""}, aFields)
    End Sub

End Class
