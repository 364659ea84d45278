' The jobs of TipTap2 as a user meets them, through TipTapApplication, FormTipTap, TapiManager and
' CallHistoryManager as the program joins them, on the TAPI line stand-in (see App.vb).
Imports TipTap2
Imports TipTap2.Configuration

''' <summary>
''' Tests in one xUnit collection never run in parallel, and these tests all set the shared
''' ModuleMain globals and App state.
''' </summary>
<Collection("TipTap2 program")>
Public Class JobTests

    ''' <summary>
    ''' The same folder holds callhistory.mdb, whose existence is checked below.
    ''' </summary>
    Private Shared Function ConfigFile() As String
        Return App.ConfigFolder & "\config.xml"
    End Function

    <Fact>
    Public Sub StartWithoutDeviceOpensTheConfigurationAndClosingSavesIt()
        ' Only this test passes False and registers a FormConfiguration handler, which the start
        ' must open.
        App.NewConfiguration(False)
        Dim bDialog As Boolean
        Dim sDevice As String = Nothing
        ' The configuration dialog offers the stand-in's line; OK takes it.
        App.DialogHandlers(GetType(FormConfiguration)) = Sub(f)
                                                             ' The flag and the offered device are read after
                                                             ' App.Run returns, so the asserts run on the test
                                                             ' thread.
                                                             bDialog = True
                                                             sDevice = CType(f, FormConfiguration).cbxTAPIDevice.Text
                                                             CType(f, FormConfiguration).cmdOK.PerformClick()
                                                         End Sub
        App.Run(New String() {}, Sub(oForm)
                                     ' The width is set only once the line is active, so the value
                                     ' of 700 is the one closing must write to config.xml.
                                     App.WaitFor(Function() ModuleMain.g_Tapi.IsActive)
                                     oForm.Width = 700
                                 End Sub)

        Assert.True(bDialog)
        Assert.Equal("TAPIEx Line 1", sDevice)
        ' Any message naming the TAPI device is enough to show the missing device was reported.
        Assert.Contains(App.Messages, Function(s) s.Contains("TAPI-Gerät"))
        Assert.True(File.Exists(App.ConfigFolder & "\callhistory.mdb"))
        ' Reading config.xml back proves that closing the window saved both the device chosen in
        ' the dialog and the window width.
        Dim oSaved As TipTapConfiguration = TipTapConfiguration.Load(ConfigFile)
        Assert.Equal("TAPIEx Line 1", oSaved.Tapi.DeviceName)
        Assert.Equal(700, oSaved.FormTipTap.Width)
    End Sub

    <Fact>
    Public Sub IncomingCallIsAnalysedListedPoppedUpAnsweredHeldAndDropped()
        App.NewConfiguration(True)
        App.Run(New String() {}, Sub(oForm)
            Dim oCall As CallHistoryItem = Nothing
            ' The log length is taken before the call, so Substring(iLog) below sees only the line
            ' actions of this part; the later tests use the same pattern.
            Dim iLog As Integer = App.LineLog.Length
            App.Line("ring 004315551234")
            ' WaitFor polls until the selected row is the new call, so the state and country
            ' asserts do not race the line event. The number stays as it rang, with its 00 prefix.
            Assert.True(App.WaitFor(Function() App.SelectedCall(oForm) IsNot Nothing AndAlso App.SelectedCall(oForm).CallNumber = "004315551234"))
            oCall = App.SelectedCall(oForm)
            Assert.Equal(CallHistoryItemStates.NewIncoming, oCall.CallState)
            Assert.Equal("43", oCall.CallCountryCode)
            Assert.Equal("Österreich", oCall.CallCountry)
            ' The call info popup must be both visible and active.
            Assert.True(App.WaitFor(Function() Application.OpenForms.OfType(Of FormCallInfo).Any(Function(f) f.Visible AndAlso f.IsActive)))

            ' F9 answers, hold and unhold, F9 drops.
            oForm.DoCommandAnswerOrDropCall()
            ' Each command waits for its resulting state before the next one starts, so the log
            ' shows answer, hold, unhold and drop in that order.
            Assert.True(App.WaitFor(Function() oCall.CallState = CallHistoryItemStates.Connected))
            oForm.DoCommandHoldOrUnHoldCall()
            Assert.True(App.WaitFor(Function() oCall.CallState = CallHistoryItemStates.OnHold))
            oForm.DoCommandHoldOrUnHoldCall()
            Assert.True(App.WaitFor(Function() oCall.CallState = CallHistoryItemStates.Connected))
            oForm.DoCommandAnswerOrDropCall()
            ' An answered incoming call that is dropped ends as Call_Received.
            Assert.True(App.WaitFor(Function() oCall.CallState = CallHistoryItemStates.Call_Received))
            Dim sLog As String = App.LineLog.Substring(iLog)
            ' (?s) lets .* span lines. The ring entry has a number before the caller's number,
            ' then the four actions must follow in order, and no line action may be refused.
            Assert.Matches("(?s)ring \d+ 004315551234.*answer .*hold .*unhold .*drop ", sLog)
            Assert.DoesNotContain("refused", sLog)

            ' Unanswered: rings, the caller hangs up: missed.
            App.Line("ring 0301234567")
            ' There is no null check here: a call is already selected from the first part, so the
            ' row only has to change to the new number.
            Assert.True(App.WaitFor(Function() App.SelectedCall(oForm).CallNumber = "0301234567"))
            oCall = App.SelectedCall(oForm)
            ' The caller hangs up while the call is still unanswered, which gives Call_Ignored.
            App.Line("hangup")
            Assert.True(App.WaitFor(Function() oCall.CallState = CallHistoryItemStates.Call_Ignored))
            ' The popup slides away after its duration.
            Assert.True(App.WaitFor(Function() Not Application.OpenForms.OfType(Of FormCallInfo).Any(Function(f) f.IsActive), 15000))
        End Sub)
        ' Only messages about areacode.mdb are tolerated. Any other message during the run fails
        ' the test.
        Assert.Empty(App.Messages.Where(Function(s) Not s.Contains("areacode.mdb")))

        ' The calls were stored: a restart lists them with their end states.
        App.Run(New String() {}, Sub(oForm)
            ' A second Run on the same folder reads the history back. Each row's Tag holds the
            ' CallID used to look the call up in g_CallHistory.
            Assert.Contains(oForm.lvCallHistory.Items.Cast(Of ListViewItem), Function(i) ModuleMain.g_CallHistory.GetItem(CType(i.Tag, Guid)).CallState = CallHistoryItemStates.Call_Received)
            Assert.Contains(oForm.lvCallHistory.Items.Cast(Of ListViewItem), Function(i) ModuleMain.g_CallHistory.GetItem(CType(i.Tag, Guid)).CallState = CallHistoryItemStates.Call_Ignored)
        End Sub)
    End Sub

    <Fact>
    Public Sub DroppingACallSkipsADialledCallThatHasNoCallIDYet()
        App.Prepare()
        ModuleMain.g_Configuration = New TipTapConfiguration
        ' The manager is built directly on the control, outside App.Run, so no message loop
        ' delivers the line's ticks.
        Dim oTapi As New TapiManager(New AxTAPIEXLib.AxTAPIExCtl)
        oTapi.Activate("TAPIEx Line 1")
        ' The dialled call gets its CallID in OnNewCall, at the line's next tick (no message loop here).
        oTapi.CallNumber("1234")
        ' The dialled call has no CallID yet, so the fresh Guid matches nothing. The test only
        ' requires that DropCall records no error for it.
        oTapi.DropCall(New CallHistoryItem With {.CallID = Guid.NewGuid})
        Assert.False(oTapi.HasAnError, oTapi.ErrorMessage)
        oTapi.Deactivate()
    End Sub

    <Fact>
    Public Sub CommandsOfASecondInstanceDialAndSpeedDial()
        App.NewConfiguration(True, Sub(c)
                                       ' With own dial settings and prefix 0, the access code goes
                                       ' in front of the numbers dialled through the command line
                                       ' below.
                                       c.Tapi.UseOwnDialSettings = True
                                       c.Tapi.DialPrefix = "0"
                                       c.SpeedDialList.Reset()
                                       c.SpeedDialList(3).Number = "0401111"
                                   End Sub)
        Dim iLog As Integer = App.LineLog.Length
        App.Run(New String() {}, Sub(oForm)
            ' A second instance hands its command line to this one: "cn" dials with the access code
            ' (own dial settings: prefix 0).
            Assert.True(SingletonController.IamFirst(AddressOf ModuleMain.MainRemote))
            Try
                ' Send runs on a task off the test's thread, and Wait blocks until it returns.
                Threading.Tasks.Task.Run(Sub() SingletonController.Send(New String() {"cn", "0891234567"})).Wait()
                ' The expected " 00891234567" is the prefix 0 plus 0891234567. The leading space
                ' and the trailing vbLf match the whole number only.
                Assert.True(App.WaitFor(Function() App.LineLog.Substring(iLog).Contains(" 00891234567" & vbLf)))
            Finally
                SingletonController.Cleanup()
            End Try
            App.Line("hangup")
            ' A dialled call that is hung up ends as Call_Attempted.
            Assert.True(App.WaitFor(Function() App.SelectedCall(oForm).CallState = CallHistoryItemStates.Call_Attempted))

            ' "dn" dials the number as given.
            oForm.DoCommand("dn", "1234", False)
            ' "1234" is dialled without the access code, as in
            ' OwnDialSettingsPutTheAccessCodeInFront.
            Assert.True(App.WaitFor(Function() App.LineLog.Substring(iLog).Contains(" 1234" & vbLf)))
            App.Line("hangup")
            Assert.True(App.WaitFor(Function() App.SelectedCall(oForm).CallNumber = "1234" AndAlso App.SelectedCall(oForm).CallState = CallHistoryItemStates.Call_Attempted))

            ' "sd 3" dials entry 3. The log must hold " 0401111", so the speed dial number gets no
            ' access code in front, because " 00401111" would not match.
            oForm.DoCommand("sd", "3", False)
            Assert.True(App.WaitFor(Function() App.LineLog.Substring(iLog).Contains(" 0401111" & vbLf)))
            App.Line("hangup")
            Assert.True(App.WaitFor(Function() App.SelectedCall(oForm).CallState = CallHistoryItemStates.Call_Attempted))

            ' An unknown command must produce exactly one message, and that message names the
            ' command, as checked after the run.
            oForm.DoCommand("xyz", "", False)
        End Sub)
        Dim sMessages As List(Of String) = App.Messages.Where(Function(s) Not s.Contains("areacode.mdb")).ToList
        Assert.Equal(1, sMessages.Count)
        Assert.Contains("xyz", sMessages(0))
    End Sub

    <Fact>
    Public Sub ResetCommandOfASecondStartReloadsTipTap()
        App.NewConfiguration(True)
        Dim bReloaded As Boolean
        App.Run(New String() {}, Sub(oForm)
            ' As the first instance runs a second start's "rtt": no data source, the question is
            ' declined, the window closes with Retry and TipTapApplication loads again.
            ModuleMain.MainRemote(New String() {"rtt"})
            ' The window is already disposed when MainRemote returns, so the reset closes it
            ' before this call ends.
            Assert.True(oForm.IsDisposed)
            ' The handler is set only after the reset, so it catches the window of the reload.
            ' bReloaded is true only for a new FormTipTap instance, and closing that window ends
            ' Run.
            App.DialogHandlers(GetType(FormTipTap)) = Sub(f)
                                                          bReloaded = f IsNot oForm
                                                          f.Close()
                                                      End Sub
        End Sub)
        Assert.True(bReloaded)
        ' A message mentioning the data source must have been shown during the reset.
        Assert.Contains(App.Messages, Function(s) s.Contains("Datenquelle"))
    End Sub

    <Fact>
    Public Sub DialDialogTakesTheNumberFromTheClipboard()
        App.NewConfiguration(True)
        Dim iLog As Integer = App.LineLog.Length
        Dim sShown As String = Nothing
        App.DialogHandlers(GetType(FormDialNumber)) = Sub(f)
                                                          sShown = CType(f, FormDialNumber).txbNumbers.Text
                                                          f.AcceptButton.PerformClick()
                                                      End Sub
        App.Run(New String() {}, Sub(oForm)
            ' The number is embedded in free text. The dial dialog must pick it out of the words
            ' around it.
            Clipboard.SetText("Rückruf an Fa. Muster, Tel. +43 (1) 234 567 bis Freitag")
            ' The array holds one Nothing, so DoCommandDialNumber receives a single argument that
            ' is Nothing.
            App.Command(oForm, "DoCommandDialNumber", New Object() {Nothing})
            ' The run ends only after a dial reached the line, so sShown has been set by the
            ' handler.
            Assert.True(App.WaitFor(Function() App.LineLog.Substring(iLog).Contains("dial ")))
        End Sub)
        ' Austria from Germany: 00 43, area 1, number; long distance access code of the location is empty.
        ' (the area split needs areacode.mdb next to the exe: "00431 234567" in the tries, "0043 1234567" in a test host)
        Assert.Equal("00431234567", sShown.Replace(" ", ""))
        ' The dial entry must also appear in the log read after the run.
        Assert.Contains("dial ", App.LineLog.Substring(iLog))
    End Sub

    <Fact>
    Public Sub HistoryNoteSortAndDeleteSurviveARestart()
        App.NewConfiguration(True)
        Dim sNumber As String = "0301112223"
        App.Run(New String() {}, Sub(oForm)
            ' A call that rings and is hung up unanswered gives a Call_Ignored row for the note.
            App.Line("ring " & sNumber)
            Assert.True(App.WaitFor(Function() App.SelectedCall(oForm) IsNot Nothing AndAlso App.SelectedCall(oForm).CallNumber = sNumber))
            App.Line("hangup")
            Assert.True(App.WaitFor(Function() App.SelectedCall(oForm).CallState = CallHistoryItemStates.Call_Ignored))
            ' Note: typed, Esc restores, typed again and left: stored.
            oForm.txbDescription.Focus()
            oForm.txbDescription.Text = "verworfen"
            ' Escape restores the stored note, which is still empty, and throws away the typed
            ' text.
            App.Command(oForm, "txbDescription_KeyUp", oForm.txbDescription, New KeyEventArgs(Keys.Escape))
            Assert.Equal("", oForm.txbDescription.Text)
            oForm.txbDescription.Text = "Rückruf erbeten"
            ' Leaving the field stores the typed text as the RecordDescription of the selected
            ' call.
            App.Command(oForm, "txbDescription_LostFocus", oForm.txbDescription, EventArgs.Empty)
            Assert.Equal("Rückruf erbeten", App.SelectedCall(oForm).RecordDescription)
            ' Sorting by a column orders the rows.
            Dim iColumn As Integer = oForm.lvCallHistory.Columns.Cast(Of ColumnHeader).First(Function(c) c.Text = "Nummer").Index
            ' The column is found by its header text "Nummer", so the test does not depend on
            ' column order. The first click must give ascending CurrentCulture order.
            App.Command(oForm, "ListViews_ColumnClick", oForm.lvCallHistory, New ColumnClickEventArgs(iColumn))
            Dim sNumbers As List(Of String) = oForm.lvCallHistory.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(iColumn).Text).ToList
            Assert.Equal(sNumbers.OrderBy(Function(s) s, StringComparer.CurrentCulture).ToList, sNumbers)
            ' Older than 1 day keeps today's call.
            App.Command(oForm, "DoCommandDeleteOldCallItems", 1)
            ' The call made today is younger than one day, so deleting calls older than 1 day
            ' keeps it.
            Assert.True(ModuleMain.g_CallHistory.CallExists(App.SelectedCall(oForm).CallID))
        End Sub)
        App.Run(New String() {}, Sub(oForm)
            ' Single fails if the number is in no row or in more than one row. The number may be
            ' in the main text or in any subitem.
            Dim oItem As ListViewItem = oForm.lvCallHistory.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = sNumber OrElse i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(s) s.Text = sNumber))
            Assert.Equal("Rückruf erbeten", ModuleMain.g_CallHistory.GetItem(CType(oItem.Tag, Guid)).RecordDescription)
            ' All: the list is empty, also after the next start.
            App.Command(oForm, "DoCommandDeleteOldCallItems", 0)
            ' 0 days deletes every call, so Count is 0 here, with no sample entry.
            Assert.Equal(0, ModuleMain.g_CallHistory.Count)
        End Sub)
        App.Run(New String() {}, Sub(oForm)
            ' Only the sample entry an empty history shows.
            Assert.Equal(1, ModuleMain.g_CallHistory.Count)
            ' After the restart, the only entry is the sample row of an empty history, and the
            ' deleted call is not listed.
            Assert.False(oForm.lvCallHistory.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = sNumber))
        End Sub)
    End Sub

End Class
