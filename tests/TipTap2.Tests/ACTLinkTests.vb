' TipTap2 with ACT!: the search cache filled from the sample ACT database on the SQL Server stand-in
' (ImporterACT through ACTSQL), and ACTApplication reaching the ACT! stand-in through 003's ACTRemote
' host (standard URL from HKCU as 003 writes it, or a custom URL).
Imports System.Threading
Imports DalraRel.ACTOptimum3.Plugin.ACTRemote
Imports TipTap2

''' <summary>The SQL Server stand-in (loopback, fresh data folder) and the ACT! window with ACTRemote on.</summary>
Public Class ACTLinkStandIns
    Implements IDisposable

    ''' <summary>
    ''' Names the remoting host and the subkey under HKCU\SOFTWARE\DalraRel\Remoting that Dispose
    ''' deletes.
    ''' </summary>
    Public Const RemoteName As String = "ACTOptimum.ACTRemote"
    Public ReadOnly Server As String
    ''' <summary>
    ''' Created on its own UI thread by StartHost; other threads reach it only through OnUI or
    ''' Invoke.
    ''' </summary>
    Public App As Act.UI.ActApplication
    Public ReadOnly Remote As RemotingHost
    Private ReadOnly m_SQL As SQLServer.TdsServer
    ''' <summary>
    ''' A new random folder per fixture, so the server seeds its data afresh; Dispose deletes it.
    ''' </summary>
    Private ReadOnly m_sData As String = Path.Combine(Path.GetTempPath(), "ACTLink_" & Guid.NewGuid.ToString("N"))

    ''' <summary>
    ''' Order matters: the SQL server comes first, then the logged-on window, then the remoting host
    ''' wrapping that window. The assertion shows the host's ErrorMessage if activation failed.
    ''' </summary>
    Public Sub New()
        Dim sBin As String = AppDomain.CurrentDomain.BaseDirectory
        m_SQL = New SQLServer.TdsServer(New SQLServer.Engine(m_sData, Path.Combine(sBin, "Seed")))
        Server = "tcp:127.0.0.1," & m_SQL.Start(0)
        App = StartHost(True)
        Remote = New RemotingHost(RemoteName, New DalraRel.ACTRemote.Remote.ACTApp(App))
        Remote.Activate(0)
        Assert.True(Remote.IsActive, Remote.ErrorMessage)
    End Sub

    ''' <summary>An ACT! window on its own UI thread, logged on to the sample database or not.</summary>
    Public Shared Function StartHost(ByVal LogOn As Boolean) As Act.UI.ActApplication
        Dim oApp As Act.UI.ActApplication = Nothing
        ' Set only in the Shown handler after LogOn, so StartHost returns a window that is already
        ' logged on.
        Dim oReady As New ManualResetEvent(False)
        ' The window is built on the new thread, so that thread owns it and runs its message loop
        ' in Application.Run until the window closes.
        Dim oThread As New Thread(Sub()
                                      oApp = New Act.UI.ActApplication
                                      AddHandler oApp.Shown, Sub()
                                                                 If LogOn Then oApp.LogOn(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ActSample.xml"), "")
                                                                 oReady.Set()
                                                             End Sub
                                      Application.Run(oApp)
                                  End Sub)
        ' A background thread does not keep the test process alive if a window stays open.
        oThread.IsBackground = True
        ' A Windows Forms message loop needs a single-threaded apartment.
        oThread.SetApartmentState(ApartmentState.STA)
        oThread.Start()
        ' After 30 seconds without Shown the assertion fails and no window is returned.
        Assert.True(oReady.WaitOne(30000), "ACT! stand-in did not start")
        Return oApp
    End Function

    Public Function OnUI(Of T)(ByVal Job As Func(Of T)) As T
        ' Invoke runs Job on the window's thread and blocks until it returns; its Object result is
        ' cast back to T.
        Return CType(App.Invoke(Job), T)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Close runs on the UI thread and ends its Application.Run. The registry key is deleted
        ' with throwOnMissingSubKey False, and the data folder goes only after the SQL server has
        ' stopped.
        App.Invoke(New Action(AddressOf App.Close))
        Remote.Deactivate()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\DalraRel\Remoting\" & RemoteName, False)
        m_SQL.Stop()
        Directory.Delete(m_sData, True)
    End Sub
End Class

''' <summary>
''' As a class fixture, one ACTLinkStandIns serves every test here, so current lists, views and
''' histories created in the host persist between tests.
''' </summary>
Public Class ACTLinkTests
    Implements IClassFixture(Of ACTLinkStandIns)

    ''' <summary>
    ''' Record IDs of the seed data; cThomas is expected as the RecordID of the contact found under
    ''' "0711 2345-10".
    ''' </summary>
    Private Const cThomas As String = "fbc33323-711a-476e-857b-e5daa8be0c51"
    Private Const cJulia As String = "8a4d3dea-6e1a-46c6-a33f-180232449ca3"
    Private Const cSchneider As String = "48408e94-0101-4694-8d3d-c50af5c7f22a"
    Private Const cKundenSued As String = "98786e3b-ff0b-4b89-95de-0f9a357694f5"
    Private ReadOnly S As ACTLinkStandIns

    ''' <summary>
    ''' xUnit builds this class anew for each test, so the global resources and configuration are
    ''' reset each time.
    ''' </summary>
    Public Sub New(ByVal StandIns As ACTLinkStandIns)
        S = StandIns
        ModuleMain.g_Res = New GlobalRes("TipTap2.Global")
        ModuleMain.g_Configuration = New Configuration.TipTapConfiguration
    End Sub

    ''' <summary>The cache of one ACT data source, as TipTapApplication fills it on start and on reset.</summary>
    Private Function Cache(ByVal Database As String, Optional ByVal Tag As String = "") As CallSearchManager
        Dim oCache As New CallSearchManager
        ' The source name joins "ACT!, ACTSRV, " with the database; the tests expect that text
        ' back as RecordSource.
        oCache.Reset()
        oCache.FillWithACTData("ACT!, ACTSRV, " & Database, S.Server, Database, Tag)
        Return oCache
    End Function

    Private Function Caller(ByVal oCache As CallSearchManager, ByVal Number As String) As CallHistoryItem
        ' Lookups pass country code 49 with the number; the tests look up both a national form and
        ' a "+49" form.
        Return oCache.GetMatchingCallItem(New CallHistoryItem With {.CallNumber = Number, .CallCountryCode = "49"})
    End Function

    <Fact>
    Public Sub CacheFillsWithTheNumbersOfContactsCompaniesAndGroups()
        ' With this tag a company's RecordLocation is its city ("Hamburg"), while a contact's is
        ' its company name; 27 entries are cached in all.
        Dim oCache As CallSearchManager = Cache("ACTDemo", "ACTCompanyFieldRecordLocation=CITY")

        Assert.False(oCache.HasAnError, oCache.ErrorMessage)
        Assert.Equal(27, oCache.Count)
        With Caller(oCache, "0711 2345-10")
            Assert.Equal("Thomas Müller", .RecordName)
            Assert.Equal("Müller Maschinenbau GmbH", .RecordLocation)
            Assert.Equal(CallHistoryItemTypes.ACTContact, .RecordType)
            Assert.Equal(cThomas, .RecordID)
            Assert.Equal("Telefon", .RecordPhoneField)
            Assert.Equal("ACT!, ACTSRV, ACTDemo", .RecordSource)
        End With
        With Caller(oCache, "+49 40 8765-0")
            Assert.Equal("Schneider Logistik AG", .RecordName)
            Assert.Equal("Hamburg", .RecordLocation)
            Assert.Equal(CallHistoryItemTypes.ACTCompany, .RecordType)
        End With
    End Sub

    <Fact>
    Public Sub ImporterReadsContactsSecondaryContactsCompaniesGroupsThenStops()
        ' Each Read that returns True has loaded one table; four passes give 20, 0, 6 and 1
        ' records, then Read returns False.
        Dim oImporter As New ImporterACT("ACT!", S.Server, "ACTDemo", "")
        Dim aCounts As New List(Of Integer)

        oImporter.Start()
        While oImporter.Read
            Assert.False(oImporter.HasAnError, oImporter.ErrorMessage)
            aCounts.Add(oImporter.RecordCount)
        End While

        Assert.Equal({20, 0, 6, 1}, aCounts)
    End Sub

    <Fact>
    Public Sub UnknownDatabaseLeavesTheCacheEmptyWithTheConnectError()
        ' A database missing from the seed fails the fill; the error names it and nothing is
        ' cached.
        Dim oCache As CallSearchManager = Cache("ACTFehlt")

        Assert.True(oCache.HasAnError)
        Assert.Contains("ACTFehlt", oCache.ErrorMessage)
        Assert.Equal(0, oCache.Count)
    End Sub

    <Fact>
    Public Sub ShowInACTShowsContactCompanyAndGroupInTheHost()
        ' The empty URL reaches the fixture's host; each result is read back on the window's
        ' thread through OnUI.
        Dim oACT As New ACTApplication("")

        oACT.CreateContactList({New Guid(cThomas)})
        Assert.False(oACT.HasAnError, oACT.ErrorMessage)
        Assert.Equal({New Guid(cThomas)}, S.OnUI(Function() S.App.ApplicationState.CurrentContactList.GetIDs()))

        oACT.CreateCompanyList({New Guid(cSchneider)})
        ' Showing a company list also switches the host's view, checked here by its interface
        ' name.
        Assert.Equal("Act.UI.ICompanyListView", S.OnUI(Function() S.App.CurrentViewName))
        Assert.Equal({New Guid(cSchneider)}, S.OnUI(Function() S.App.ApplicationState.CurrentCompanyList.GetIDs()))

        oACT.CreateGroupList({New Guid(cKundenSued)})
        Assert.False(oACT.HasAnError, oACT.ErrorMessage)
        Assert.Equal("Act.UI.IGroupListView", S.OnUI(Function() S.App.CurrentViewName))
        Assert.Equal({New Guid(cKundenSued)}, S.OnUI(Function() S.App.ApplicationState.CurrentGroupList.GetIDs()))
    End Sub

    <Fact>
    Public Sub NumbersOfTheCurrentACTContactAreListed()
        Dim oACT As New ACTApplication("")
        oACT.CreateContactList({New Guid(cJulia)})
        ' Switching to the detail view of the one-contact list makes Julia the current record
        ' whose GUID is then passed on.
        oACT.ChangeCurrentView(ViewType.ContactDetailView)
        Dim oCache As CallSearchManager = Cache("ACTDemo")
        oCache.ListView = New ListView

        oCache.ShowACTRecordsInListView(oACT.GetCurrentGUID())

        ' Julia's three numbers give three rows, each with her name in one of its subitems.
        Assert.Equal(3, oCache.ListView.Items.Count)
        Assert.All(oCache.ListView.Items.Cast(Of ListViewItem), Sub(i) Assert.Contains(i.SubItems.Cast(Of ListViewItem.ListViewSubItem), Function(s) s.Text = "Julia Fischer"))
    End Sub

    <Fact>
    Public Sub HistoryOfACallIsRecordedInTheHostWithItsType()
        Dim oACT As New ACTApplication("")
        Dim dStart As New Date(2024, 5, 6, 10, 0, 0)

        ' Type index 1 has ID 2 in the host: GetHistoryTypeID(1) is passed below and HistoryTypeID
        ' 2 is expected back.
        Assert.Equal(4, oACT.GetHistoryTypesCount())
        Assert.Equal("Anruf eingegangen", oACT.GetHistoryTypeName(1))
        Assert.Equal({"Rückruf erbeten", "Erledigt"}, oACT.GetHistoryTypePickListValues(1))
        oACT.CreateContactHistory(New Guid(cJulia), oACT.GetHistoryTypeID(1), dStart, dStart.AddMinutes(3), "Rückruf erbeten", "Lieferung")

        Assert.False(oACT.HasAnError, oACT.ErrorMessage)
        ' The history is picked by its start time, not taken as the first, because the shared host
        ' may hold other histories for Julia.
        Dim oHistory = S.OnUI(Function() S.App.ActFramework.Histories.GetHistories(New Guid(cJulia)).First(Function(h) h.StartTime = dStart))
        Assert.Equal(2, oHistory.HistoryTypeID)
        Assert.Equal("Rückruf erbeten", oHistory.Regarding)
        Assert.Equal("Lieferung", oHistory.Details)
        Assert.Equal(dStart.AddMinutes(3), oHistory.EndTime)
    End Sub

    Friend Shared Function OtherHostRuns() As Boolean
        ' Reads every process's command line under /proc; directories that cannot be read, as when
        ' a process ends mid-scan, are skipped by the empty Catch.
        For Each sDir As String In Directory.GetDirectories("/proc")
            Try
                If File.ReadAllText(sDir & "/cmdline").Contains("ActSage.exe") Then Return True
            Catch ex As Exception
            End Try
        Next
        Return False
    End Function

    <Fact>
    Public Sub RunningHostIsFoundInTheProcessList()
        Dim oACT As New ACTApplication("")
        Dim oInfo As New ProcessStartInfo("mono", "ActSage.exe") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        ' (an ACT! host that someone else runs on this machine counts as well)
        Dim bOther As Boolean = OtherHostRuns()
        ' Before the start the answer must equal whether another host was already running.
        Assert.Equal(bOther, oACT.IsACTRunning())

        Using oHost As Process = Process.Start(oInfo)
            Try
                ' WaitFor pumps messages on this thread for up to 20 seconds until the running
                ' process is seen.
                Assert.True(App.WaitFor(Function() oACT.IsACTRunning(), 20000))
            Finally
                ' The kill is in Finally so a failed wait leaves no process behind; afterwards the
                ' answer returns to the earlier state.
                oHost.Kill()
                oHost.WaitForExit()
            End Try
        End Using

        Assert.Equal(bOther, oACT.IsACTRunning())
    End Sub

    <Fact>
    Public Sub ErrorsOfNoACTRemoteAndNoOpenDatabaseAreReported()
        ' Nothing answers on loopback port 1, so no database is reported and the error asks for
        ' ACTRemote to be activated.
        Dim oOff As New ACTApplication("tcp://127.0.0.1:1/" & ACTLinkStandIns.RemoteName)
        Assert.Equal("", oOff.CurrentDatabase)
        Assert.Contains("'ACTRemote' aktiviert", oOff.ErrorMessage)

        ' A second window, not logged on, behind a host of its own name, whose registry key and
        ' window are removed in Finally.
        Dim oLoggedOff As Act.UI.ActApplication = ACTLinkStandIns.StartHost(False)
        Dim oHost As New RemotingHost("ACTLinkTests", New DalraRel.ACTRemote.Remote.ACTApp(oLoggedOff))
        oHost.Activate(0)
        Try
            Dim oACT As New ACTApplication(oHost.URL)
            Assert.Equal("", oACT.CurrentDatabase)
            oACT.CreateContactList({New Guid(cThomas)})
            ' The error message ends with the resource text for no open database.
            Assert.EndsWith(New ACTApplicationRes("TipTap2.ACTApplication").GetText(ACTApplicationRes.Text.NoACTDatabaseOpen), oACT.ErrorMessage)
        Finally
            oHost.Deactivate()
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\DalraRel\Remoting\ACTLinkTests", False)
            oLoggedOff.Invoke(New Action(AddressOf oLoggedOff.Close))
        End Try
    End Sub
End Class
