''' <summary>
''' 002's jobs as a user starts them (FormStatus with the command line) against the ACT! stand-in
''' reached through DalraRel.ACTRemote.
''' </summary>
Public Class CommandTests
    ''' <summary>
    ''' All tests share the one ACT! window, so each test sees the view and records left by the
    ''' previous one, and they run one after another.
    ''' </summary>
    Private ReadOnly H As ActHost = ActHost.Instance

    Private Function CurrentGUID() As String
        ' A fresh wrapper around the same window reads the current record's GUID directly, without
        ' going through the TCP channel.
        Return New DalraRel.ACTRemote.Remote.ACTApp(H.App).GetGUID()
    End Function

    <Theory>
    <InlineData("showcontact", "e5d256c5-a059-4c7b-934c-a0ced4fbefd3", "Act.UI.IContactDetailView")>
    <InlineData("showcompany", "48408e94-0101-4694-8d3d-c50af5c7f22a", "Act.UI.ICompanyDetailView")>
    <InlineData("showgroup", "4f9b81c6-64d5-4316-8ea3-fd9e33b28091", "Act.UI.IGroupDetailView")>
    <InlineData("showopportunity", "da9979da-89f7-4e45-a7d3-c0fedc07e569", "Act.UI.IOpportunityDetailView")>
    Public Sub ShowRecord(ByVal Command As String, ByVal ID As String, ByVal View As String)
        ' "remoteurl" followed by the URL selects the host; the command and its record ID follow.
        Dim r = ActHost.Run002("remoteurl", H.URL, Command, ID)

        ' The status text is the failure message, so an error from the command shows up in the
        ' test output.
        Assert.True(r.Closed, r.Text)
        ' The view name is read through OnUI because the window lives on its own UI thread.
        Assert.Equal(View, H.OnUI(Function() H.App.CurrentViewName))
        Assert.Equal(ID, CurrentGUID())
    End Sub

    <Theory>
    <InlineData("showcontactlist", "fbc33323-711a-476e-857b-e5daa8be0c51", "81579a55-a968-4239-8626-0ac22febb515", "Act.UI.IContactListView")>
    <InlineData("showcompanylist", "163a7337-b211-45d9-b09f-a7bec0ae7cd9", "e4c78b42-9b66-4aca-9c6f-55c363074659", "Act.UI.ICompanyListView")>
    <InlineData("showgrouplist", "98786e3b-ff0b-4b89-95de-0f9a357694f5", "ea2a6eac-0a30-4dd1-bd06-2d34f2f37ed4", "Act.UI.IGroupListView")>
    <InlineData("showopportunitylist", "38eb0821-8c17-4664-b77e-34c226424262", "b8be9c4a-802d-4523-bfad-8b7f42647c57", "Act.UI.IOpportunityListView")>
    Public Sub ShowListFromFile(ByVal Command As String, ByVal ID1 As String, ByVal ID2 As String, ByVal View As String)
        Dim sFile As String = Path.GetTempFileName()
        ' The IDs are written one per line with an empty line between them, which the command has
        ' to skip.
        File.WriteAllText(sFile, ID1 & vbCrLf & vbCrLf & ID2 & vbCrLf)

        Dim r = ActHost.Run002("remoteurl", H.URL, Command, sFile)

        Assert.True(r.Closed, r.Text)
        ' The command deletes the ID file once it has read it.
        Assert.False(File.Exists(sFile))
        Assert.Equal(View, H.OnUI(Function() H.App.CurrentViewName))
        ' The current list matching the command is read on the UI thread; any other command falls
        ' through to the opportunity list.
        Dim aShown As Guid() = H.OnUI(Function()
                                          Dim st = H.App.ApplicationState
                                          Select Case Command
                                              Case "showcontactlist" : Return st.CurrentContactList.GetIDs()
                                              Case "showcompanylist" : Return st.CurrentCompanyList.GetIDs()
                                              Case "showgrouplist" : Return st.CurrentGroupList.GetIDs()
                                          End Select
                                          Return st.CurrentOpportunityList.GetIDs()
                                      End Function)
        ' Both sides are sorted because the list may show the records in a different order from
        ' the file.
        Assert.Equal({ID1, ID2}.OrderBy(Function(s) s), aShown.Select(Function(g) g.ToString).OrderBy(Function(s) s))
    End Sub

    ''' <summary>One hit opens the detail view, more the list view.</summary>
    <Theory>
    <InlineData("lookupcontacts", "Nachname", "müller", "Act.UI.IContactDetailView")>
    <InlineData("lookupcompanies", "Ort", "u", "Act.UI.ICompanyListView")>
    <InlineData("lookupgroups", "Gruppe", "Messe", "Act.UI.IGroupDetailView")>
    <InlineData("lookupopportunities", "Phase", "ng", "Act.UI.IOpportunityListView")>
    Public Sub Lookup(ByVal Command As String, ByVal Field As String, ByVal Value As String, ByVal View As String)
        ' The value is matched in the named field: "müller" finds one contact, while "u" in Ort
        ' and "ng" in Phase find several records.
        Dim r = ActHost.Run002("remoteurl", H.URL, Command, Field, Value)

        Assert.True(r.Closed, r.Text)
        Assert.Equal(View, H.OnUI(Function() H.App.CurrentViewName))
    End Sub

    <Fact>
    Public Sub LookupWithoutHitKeepsTheMessage()
        Dim r = ActHost.Run002("remoteurl", H.URL, "lookupcontacts", "Nachname", "Niemand")

        ' Without a hit the window stays open and keeps the message.
        Assert.False(r.Closed)
        Assert.Contains("Es wurde kein Kontakt gefunden.", r.Text)
    End Sub

    <Fact>
    Public Sub ClickAutoDataClicksTheNamedControl()
        ' Starting in the contacts view makes the switch to the company view visible.
        H.OnUI(Function() H.App.ClickControl("navKontakte"))

        Dim r = ActHost.Run002("remoteurl", H.URL, "clickautodata", "navFirmen")

        Assert.True(r.Closed, r.Text)
        Assert.Equal("Act.UI.ICompanyDetailView", H.OnUI(Function() H.App.CurrentViewName))
    End Sub

    <Fact>
    Public Sub NoArgumentsShowProductVersionCopyrightAndHelp()
        Dim r = ActHost.Run002()

        Assert.False(r.Closed)
        Assert.Contains("ACTRemoteCommand - 1.0.0.0", r.Text)
        Assert.Contains("Copyright", r.Text)
        Assert.Contains("showcontactlist", r.Text)
    End Sub

    ''' <summary>The protocol URL is split on "/" and its commands compared in lower case; help skips one argument.</summary>
    <Theory>
    <InlineData("ActRemoteCommand://Help/x/", True, "Befehle")>
    <InlineData("actremotecommand://ShowContact", False, "Zu wenige Parameter für den Befehl 'ShowContact'.")>
    Public Sub ProtocolURL(ByVal URL As String, ByVal Closes As Boolean, ByVal Expected As String)
        ' The protocol URL is the only argument, as it arrives when the link is opened.
        Dim r = ActHost.Run002(URL)

        Assert.Equal(Closes, r.Closed)
        Assert.Contains(Expected, r.Text)
    End Sub

    <Theory>
    <InlineData("unbekannt", "", "Unbekannter Befehl 'unbekannt'.")>
    <InlineData("lookupgroups", "Gruppe", "Zu wenige Parameter für den Befehl 'lookupgroups'.")>
    <InlineData("showcontact", "11111111-2222-3333-4444-555555555555", "Der Datensatz mit der ID 11111111-2222-3333-4444-555555555555 wurde nicht gefunden.")>
    <InlineData("clickautodata", "btnFehlt", "Das Steuerelement 'btnFehlt' wurde im ACT!-Fenster nicht gefunden.")>
    Public Sub ErrorsStayShown(ByVal Command As String, ByVal Parameter As String, ByVal Expected As String)
        ' Each failure leaves the window open with its message: an unknown command, a lookup
        ' missing its value, an unknown GUID, or a control that does not exist.
        Dim r = ActHost.Run002("remoteurl", H.URL, Command, Parameter)

        Assert.False(r.Closed)
        Assert.Contains(Expected, r.Text)
    End Sub

    <Fact>
    Public Sub HostNotReachable()
        ' Port 1 on loopback stands for a host that cannot be reached, and it is reported as ACT!
        ' not running.
        Dim r = ActHost.Run002("remoteurl", "tcp://127.0.0.1:1/ACTOptimum.ACTRemote_test", "showcontact", "e5d256c5-a059-4c7b-934c-a0ced4fbefd3")

        Assert.False(r.Closed)
        Assert.Contains("ACT! wird nicht ausgeführt.", r.Text)
    End Sub
End Class
