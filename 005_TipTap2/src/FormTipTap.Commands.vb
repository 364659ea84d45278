' Holds the main form's command handlers, which run user actions against the shared call history,
' the search cache, the TAPI line object and the ACT application. Most long-running commands
' follow the same order: set a wait cursor and status text, stop TimerCallPuffer, do the work,
' then restore the cursor, clear the status and turn the timer back on. Configuration editing
' deactivates TAPI first and reactivates it afterwards, and it can trigger a full reset that
' closes the form with Retry. Caller-name lookup sends a number to a hard-coded web page and
' regex-parses the HTML, retrying with altered trailing digits when nothing is found.
#Region "Imports"
Imports DalraRel.ACTRemote.Remote
Imports TipTap2.Configuration
#End Region ' Imports
Partial Public Class FormTipTap
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

#Region "Private Members"

#Region "Tapi"

#End Region ' Tapi

	''' <summary>
	''' Created on first use by DoCommandPopup, shown once, and then reused for every later popup
	''' instead of being recreated.
	''' </summary>
	Private WithEvents m_frmCallInfo As FormCallInfo

#End Region ' Private Members

#Region "Methods"

	''' <summary>
	''' Nur zum Experimentieren
	''' </summary>
	Sub Test1()
		Dim sNumber As String

		' Cancelling the input box yields an empty string, which is still passed to the analyzer.
		sNumber = InputBox("Nummer")
		Me.m_NumberAnalyzer.Analyze(sNumber)

		MsgBox("Number: " & sNumber & vbCrLf & _
						"Filtered: " & Me.m_NumberAnalyzer.FilterdNumber & vbCrLf & _
						"Country: " & Me.m_NumberAnalyzer.CountryCode & vbCrLf & _
						"AreaCode: " & Me.m_NumberAnalyzer.AreaCode & vbCrLf & _
						"LocalCode: " & Me.m_NumberAnalyzer.LocalCode, MsgBoxStyle.Information)
	End Sub

	''' <summary>
	''' Nur zum Experimentieren
	''' </summary>
	Sub Test2()
		Dim oCallItem As CallHistoryItem

		' Fills every field with fixed sample values, with a start time 11 minutes 34 seconds
		' before now, so the history list and its persistence can be exercised without a real
		' call.
		oCallItem = New CallHistoryItem
		With oCallItem
			.CallID = Guid.NewGuid
			.CallNumber = "0049401234567"
			.CallCountryCode = "49"
			.CallCountry = "Deutschland"
			.CallAreaCode = "040"
			.CallArea = "Hamburg"
			.CallDirection = CallHistoryItemDirection.Incoming
			.CallState = CallHistoryItemStates.Disconnected
			.CallStartDate = Now.Subtract(New TimeSpan(0, 11, 34))
			.CallEndDate = Now
			.RecordType = CallHistoryItemTypes.Unkown
			.RecordName = "Max Mustermann"
			.RecordLocation = "Hamburg / Volksdorf"
			.RecordDescription = "Ihr ACT!-Partner im deutschsprachigem Raum."
		End With

		g_CallHistory.AddHistoryItem(oCallItem)
		If g_CallHistory.HasAnError Then
			MsgBox(g_CallHistory.ErrorMessage)
		End If
	End Sub

	''' <summary>
	''' Nur zum Experimentieren
	''' </summary>
	Sub Test4()
		' Forces a full garbage collection; it has no other effect on the form's state.
		GC.Collect()
	End Sub

	Private Sub DoCommandActivateTAPI()
		' Activating without a device opens configuration on the TAPI tab, and
		' DoCommandEditConfiguration ends by calling this method again, so the prompt repeats for
		' as long as the device name stays empty.
		If g_Configuration.Tapi.DeviceName.Length = 0 Then
			MsgBox(g_Res.GetText(GlobalRes.Text.BeforeActivateTAPISelectTAPIDevice), MsgBoxStyle.Information)
			Me.DoCommandEditConfiguration(ConfigurationTab.TAPI)
			btnActivate.ImageIndex = TipTapBtnIcon.IsDeactivated
			btnActivate.Pushed = False
		Else
			m_Tapi.Activate(g_Configuration.Tapi.DeviceName)
			' Activate reports failure through IsActive and ErrorMessage rather than an exception,
			' so the toolbar button is reset to the inactive icon and unpushed state here.
			If Not m_Tapi.IsActive Then
				btnActivate.ImageIndex = TipTapBtnIcon.IsDeactivated
				btnActivate.Pushed = False
				MsgBox(m_Tapi.ErrorMessage, MsgBoxStyle.Exclamation)
			Else
				btnActivate.Pushed() = True
				btnActivate.ImageIndex = TipTapBtnIcon.IsActivated
			End If
		End If
	End Sub

	Private Sub DoCommandDeactivateTAPI()
		m_Tapi.Deactivate()
		btnActivate.ImageIndex = TipTapBtnIcon.IsDeactivated
		btnActivate.Pushed = False
	End Sub

	Private Sub DoCommandEditConfiguration(ByVal TabPage As Configuration.ConfigurationTab)
		Dim frmConfig As Configuration.FormConfiguration

		frmConfig = New Configuration.FormConfiguration
		' The line is released before the dialog receives the TAPI object, so the device can be
		' changed while nothing holds it open.
		Me.DoCommandDeactivateTAPI()

		With frmConfig
			.SetConfigurationValues(Me.m_Tapi)
			.TabControl.SelectedTab = .TabControl.TabPages(TabPage)
			.ShowDialog()

			' A reset may close this form with Retry, so it only runs while the form is visible;
			' the steps after it still run on the closing form.
			If (.SearchCacheChanged Or .TAPIProtocolChanged) And Me.Visible Then
				Me.DoCommandResetTipTap()
			End If

			' Only a column change needs the history list view rebuilt; other settings are picked
			' up by the panel updates below.
			If .ColumnsChanged Then g_CallHistory.ShowInListView()
		End With
		Me.DoCommandActivateTAPI()

		Me.UpdateSpeedDialButtons()
		Me.UpdateCountPanels()
		Me.UpdatePanelCallingNumbers()
	End Sub

	Private Sub DoCommandResetTipTap()
		' Only an empty data-source list plus a Yes answer leads back into configuration. Every
		' other case closes the form with DialogResult.Retry, so TipTapApplication reloads.
		If g_Configuration.DataSourceList.Count = 0 AndAlso _
						MsgBox(g_Res.GetText(GlobalRes.Text.NoDatatSourceForSearchCacheDefined) & vbCrLf & _
						g_Res.GetText(GlobalRes.Text.DoYouWantToAddDataSources), _
						MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
			' Editing configuration can call DoCommandResetTipTap again if the cache settings
			' change, so this prompt can recur until data sources exist or the user answers No.
			Me.DoCommandEditConfiguration(ConfigurationTab.SearchCache)
		Else
			Me.DialogResult = Windows.Forms.DialogResult.Retry
			Me.Close()
		End If
	End Sub

	Private Sub DoCommandResetSearchCache()
		Dim oDataSourceItem As Configuration.Settings.DataSourceItem
		' The timer state is saved so it can be restored at the end, rather than simply
		' re-enabled, because callers such as DoCommandShowNumbersOfCurrentACTContact have already
		' stopped it.
		Dim bTimerCallPufferEnabled As Boolean = Me.TimerCallPuffer.Enabled

		' With no data sources the cache is left untouched, but the cleanup below still runs and
		' the timer is still restored.
		If g_Configuration.DataSourceList.Count <> 0 Then
			Me.Cursor = Cursors.WaitCursor
			Me.TimerCallPuffer.Enabled = False
			g_frmSplashScreen.Visible = True

			' The cache is cleared and rebound to lvCallSearch before refilling, so entries from
			' removed data sources do not survive the rebuild.
			g_CallSearch.Reset()
			g_CallSearch.ListView = Me.lvCallSearch

			For Each oDataSourceItem In g_Configuration.DataSourceList
				' Only ACT data sources are loaded; other source types are skipped without any
				' message.
				Select Case oDataSourceItem.Type
					Case TipTapDataSourceType.ACT
						g_CallSearch.FillWithACTData(oDataSourceItem.Name, oDataSourceItem.Connection, oDataSourceItem.DataQuery, oDataSourceItem.Tag)
				End Select

				' An error from one data source is shown without stopping the loop, so the
				' remaining sources are still loaded.
				If g_CallSearch.HasAnError Then
					MsgBox(g_CallSearch.ErrorMessage)
				End If
			Next

			Me.plSearchCacheSize.Text = g_CallSearch.Count.ToString()
		End If

		g_frmSplashScreen.Visible = False
		Me.Cursor = Cursors.Default
		PrintStatus("")

		Me.TimerCallPuffer.Enabled = bTimerCallPufferEnabled
	End Sub

	Private Sub DoCommandPopup(ByVal oCallItem As CallHistoryItem)
		If Me.m_frmCallInfo Is Nothing Then
			' Show is called before Top is set to -32000, which keeps the window created but off
			' screen until PopUp positions it.
			Me.m_frmCallInfo = New FormCallInfo
			Me.m_frmCallInfo.Show()
			Me.m_frmCallInfo.Top = -32000
		End If
		' While the popup is already active, a new call neither replaces the item nor repopulates
		' the popup.
		If Not Me.m_frmCallInfo.IsActive Then
			Me.m_oPopupCallItem = oCallItem
			Me.m_frmCallInfo.PopUp(oCallItem)
		End If
	End Sub

	Private Sub DoCommandDialNumber(ByVal oCallItem As CallHistoryItem)
		Dim frmDialNumber As FormDialNumber

		If frmDialNumber Is Nothing Then
			frmDialNumber = New FormDialNumber(m_Tapi)
		End If
		' For a connected or new outgoing call, the dialog is opened on that call's own number and
		' nothing is dialed from here.
		If (Not oCallItem Is Nothing) AndAlso (oCallItem.CallState = CallHistoryItemStates.Connected Or oCallItem.CallState = CallHistoryItemStates.NewOutgoing) Then
			frmDialNumber.Init(oCallItem, oCallItem.CallNumber)
			frmDialNumber.ShowDialog()
		Else
			Dim oClipboardManager As New ClipboardManager
			Dim sNumber As String = String.Empty

			' For any other call, the dialog is prefilled from the clipboard when it holds a
			' recognizable number, formatted for dialing from its area code, local code and
			' country code; otherwise the field starts empty.
			If oClipboardManager.ScanForNumber Then
				If g_Tapi.CurrentCountryCode = oClipboardManager.Number.CountryCode Then
					sNumber = m_Tapi.GetParsedNumberForCall(oClipboardManager.Number.AreaCode & " " & oClipboardManager.Number.LocalCode, oClipboardManager.Number.CountryCode)
				Else
					sNumber = m_Tapi.GetParsedNumberForCall(oClipboardManager.Number.AreaCode & " " & oClipboardManager.Number.LocalCode, oClipboardManager.Number.CountryCode)
				End If
			End If

			frmDialNumber.Init(oCallItem, sNumber)

			' The timer is stopped while the modal dialog is open, and it is turned back on below
			' after either branch.
			Me.TimerCallPuffer.Enabled = False
			If Not frmDialNumber.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
				sNumber = frmDialNumber.txbNumbers.Text
				' A number is dialed only when the dialog was not cancelled and its text box is
				' non-empty.
				If sNumber <> String.Empty Then DoCommandCallNumber(sNumber)
			End If
		End If
		Me.TimerCallPuffer.Enabled = True

		' The dialog is closed and released on both paths, so each call of this command works with
		' a fresh instance.
		If Not frmDialNumber Is Nothing Then
			frmDialNumber.Close()
			frmDialNumber = Nothing
		End If
	End Sub

	Private Sub DoCommandCallCallItem(ByVal oCallItem As CallHistoryItem)
		If oCallItem Is Nothing Then Exit Sub

		' Items without a number are ignored, and list types other than call history and search
		' cache do nothing either.
		If oCallItem.CallNumber.Length > 0 Then
			Select Case GetCurrentListViewType()
				Case ListViewType.CallHistory
					DoCommandCallNumber(g_Tapi.GetParsedNumberForCall(oCallItem.CallNumber, oCallItem.CallCountryCode))
				Case ListViewType.SearchCache
					DoCommandCallNumber(g_Tapi.GetParsedNumberForCall(oCallItem.CallNumber, oCallItem.CallCountryCode))
			End Select
		End If
	End Sub

	Private Sub DoCommandCopyNumber(ByVal oCallItem As CallHistoryItem)
		If oCallItem Is Nothing Then Exit Sub
		If (Not oCallItem Is Nothing) AndAlso oCallItem.CallNumber.Length > 0 Then
			Try
				' The history copies the number exactly as stored, while the search cache copies
				' it in the dialable form that GetParsedNumberForCall produces from the number and
				' country code.
				Select Case GetCurrentListViewType()
					Case ListViewType.CallHistory
						System.Windows.Forms.Clipboard.SetDataObject(oCallItem.CallNumber)
					Case ListViewType.SearchCache
						System.Windows.Forms.Clipboard.SetDataObject(g_Tapi.GetParsedNumberForCall(oCallItem.CallNumber, oCallItem.CallCountryCode))
				End Select

			Catch ex As Exception

			End Try
		End If
	End Sub

	Private Sub DoCommandCopyRegion(ByVal oCallItem As CallHistoryItem)
		If oCallItem Is Nothing Then Exit Sub
		If (Not oCallItem Is Nothing) AndAlso oCallItem.CallArea.Length > 0 Then
			Try
				System.Windows.Forms.Clipboard.SetDataObject(oCallItem.CallArea)
			Catch ex As Exception

			End Try
		End If
	End Sub

	Private Sub DoCommandCopyCountry(ByVal oCallItem As CallHistoryItem)
		If oCallItem Is Nothing Then Exit Sub
		If (Not oCallItem Is Nothing) AndAlso oCallItem.CallCountry.Length > 0 Then
			Try
				System.Windows.Forms.Clipboard.SetDataObject(oCallItem.CallCountry)
			Catch ex As Exception

			End Try
		End If
	End Sub

	Private Sub DoCommandSearchNumber(ByVal oCallItem As CallHistoryItem)
		Dim sResult As String = String.Empty
		Dim sPhoneNumber As String

		If oCallItem Is Nothing Then Exit Sub

		Me.Cursor = Cursors.WaitCursor

		sPhoneNumber = oCallItem.CallNumber
		PrintStatus(String.Format("Suche '{0}' im Internet...", sPhoneNumber))
		Try
			' Exceptions from the lookup, such as one from parsing a non-numeric ending in
			' ShortenNumber, are shown to the user and leave sResult empty.
			sResult = RekRufIdent(sPhoneNumber)
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try

		' Only a non-empty result overwrites RecordDescription; it is then persisted and copied
		' into the description box.
		If sResult.Length > 0 Then
			oCallItem.RecordDescription = sResult
			g_CallHistory.UpdateHistoryItem(oCallItem, True)
			Me.txbDescription.Text = oCallItem.RecordDescription
		End If
		PrintStatus("")

		' The timer is turned on at the end even though this method never stopped it.
		TimerCallPuffer.Enabled = True
		Me.Cursor = Cursors.Default
	End Sub

	Private Sub DoCommandTest()
		Dim oCallItem As CallHistoryItem

		oCallItem = GetSelectedCallItem(Me.lvCallHistory)
		If oCallItem Is Nothing Then Exit Sub

		Select Case oCallItem.CallState
			' Only a new incoming call on the selected history row is acted on; it is accepted
			' with a fixed message text.
			Case CallHistoryItemStates.NewIncoming
				m_Tapi.AcceptCall(oCallItem, "Ich kann leider keinen Anruf entgegennehmen.")
				If Me.m_Tapi.HasAnError Then
					MsgBox(Me.m_Tapi.ErrorMessage)
				End If
		End Select
	End Sub

	Private Function RufIdent(ByVal PhoneNumber As String) As String
		Dim oHTTPBrowser As HTTPBrowser
		Dim iFor As Integer
		Dim sTerms(0) As String
		Dim sName As String
		Dim sAddress As String
		Dim sURL As String
		Dim sRegExp As String
		Dim sNameRegExp As String

		sURL = "http://www.11880.com/inverssuche/index/search?method=searchSimple&_dvform_posted=1&phoneNumber={0}"
		sRegExp = "<div class=""head track"">.*<strong>(?<Name>.*)</strong>.*" & _
							"<p class=""data track"">(?<Address>.*)</p>.*" & _
							"<p class=""numericdata track"">"
		sNameRegExp = "<a.*>(?<Name>.*)</a>"
		sTerms(0) = PhoneNumber

		PrintStatus("Suche:" & PhoneNumber & vbNewLine)
		' The number is the only search term; the regex options let the pattern span line breaks,
		' ignore case, and capture only the named Name and Address groups.
		oHTTPBrowser = New HTTPBrowser(sURL, sTerms, sRegExp, System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.ExplicitCapture Or System.Text.RegularExpressions.RegexOptions.Compiled Or System.Text.RegularExpressions.RegexOptions.Singleline)
		oHTTPBrowser.Browse()
		If oHTTPBrowser.HasAnError Then
			MsgBox(oHTTPBrowser.ErrorMessage)
			Return String.Empty
		End If
		oHTTPBrowser.Search()
		sName = String.Empty
		sAddress = String.Empty
		' Each match overwrites sName and sAddress, so only the last match supplies the returned
		' text.
		If oHTTPBrowser.MatchCount > 0 Then
			For iFor = 0 To oHTTPBrowser.MatchCount - 1
				sName = oHTTPBrowser.Match(iFor, "Name").Trim
				sAddress = oHTTPBrowser.Match(iFor, "Address").Trim
				' A name that begins with a link tag is searched again with the anchor pattern so
				' that only the link text is kept.
				If sName.Length > 0 AndAlso sName.IndexOf("<a") = 0 Then
					oHTTPBrowser.HTMLCode = sName
					oHTTPBrowser.RegExp = sNameRegExp
					oHTTPBrowser.Search()
					sName = oHTTPBrowser.Match(iFor, "Name").Trim
				End If
				If sAddress.Length > 0 Then
					' Example: an address of "Street 1<br />12345 Town" becomes "Street 1, 12345
					' Town", and any CR and LF characters are removed.
					sAddress = sAddress.Replace("<br />", ", ")
					sAddress = sAddress.Replace(Chr(13) & Chr(10), String.Empty)
					sAddress = sAddress.Replace(Chr(13), String.Empty)
					sAddress = sAddress.Replace(Chr(10), String.Empty)
				End If
			Next
			' Returns the name, the address, or "name, address" depending on which of them is
			' non-empty, and an empty string when nothing matched.
			If sName.Length = 0 Then
				Return sAddress.Trim
			ElseIf sAddress.Length = 0 Then
				Return sName.Trim
			Else
				Return String.Format("{0}, {1}", sName, sAddress).Trim
			End If
		End If
		Return String.Empty
	End Function

	Private Function RekRufIdent(ByVal PhoneNumber As String) As String
		Dim sOrigNumber As String
		Dim sBase As String
		Dim sEnd As String
		Dim sResult As String

		PhoneNumber = PhoneNumber.Trim

		If PhoneNumber.Trim = String.Empty Then
			Return String.Empty
		ElseIf PhoneNumber.Length < 5 Then
			Return RufIdent(PhoneNumber)
		End If

		' The last four digits are varied. For "0401234567" the queries are ...4567, ...4550,
		' ...4530, ...450 and ...430; shortening then gives "40", the loop stops, and that final
		' form is never queried.
		sBase = PhoneNumber.Substring(0, PhoneNumber.Length - 4)
		sEnd = PhoneNumber.Substring(PhoneNumber.Length - 4)
		Do
			sOrigNumber = sBase & sEnd
			sResult = RufIdent(sOrigNumber)
			If Not sResult = String.Empty Then
				' A hit on a varied number is prefixed with "Nummer:" and the number actually
				' queried, so the user can see it differs from the caller's number.
				If String.Compare(sOrigNumber, PhoneNumber) <> 0 Then
					Return String.Format("Nummer:{0} {1}", sOrigNumber, sResult)
				End If
				Return sResult
			End If
			sEnd = ShortenNumber(sEnd)
		Loop While sEnd.Length > 2

		Return String.Empty
	End Function

	Private Function ShortenNumber(ByVal sNumber As String) As String
		Dim iNumber As Integer
		Dim sResult As String

		sResult = String.Empty

		' Integer.Parse throws on non-digit endings; the exception reaches DoCommandSearchNumber's
		' handler.
		iNumber = Integer.Parse(sNumber.Substring(sNumber.Length - 2))

		' The last two digits snap down to 70, 50, 30 or, for 0 to 30, to a single 0, which
		' shortens the string by one; for example "4530" becomes "450".
		Select Case iNumber
			Case 0 To 30
				sResult = sNumber.Substring(0, sNumber.Length - 2) & "0"
			Case 31 To 50
				sResult = sNumber.Substring(0, sNumber.Length - 2) & "30"
			Case 51 To 70
				sResult = sNumber.Substring(0, sNumber.Length - 2) & "50"
			Case 71 To 99
				sResult = sNumber.Substring(0, sNumber.Length - 2) & "70"
		End Select

		Return sResult
	End Function

	Private Sub DoCommandShowCallItem(ByVal oCallItem As CallHistoryItem)
		If oCallItem Is Nothing Then Exit Sub

		' ACT records open in the ACT application; local and unknown items only bring this window
		' to the front.
		Select Case oCallItem.RecordType
			Case CallHistoryItemTypes.ACTContact, CallHistoryItemTypes.ACTSecondaryContact, _
					 CallHistoryItemTypes.ACTCompany, CallHistoryItemTypes.ACTGroup
				DoCommandShowACTRecord(oCallItem)

			Case CallHistoryItemTypes.Local
				SendToTopOfDesktop()

			Case CallHistoryItemTypes.Unkown
				SendToTopOfDesktop()

		End Select
	End Sub

	Private Sub DoCommandDeleteCallItem(ByVal oCallItem As CallHistoryItem)
		If oCallItem Is Nothing Then Exit Sub

		' Removal is by CallID, and the count panel is refreshed from the history afterwards.
		g_CallHistory.RemoveHistoryItem(oCallItem.CallID)
		Me.plCallHistorieSize.Text = g_CallHistory.Count.ToString
	End Sub

	Private Sub DoCommandShowACTRecord(ByVal oCallItem As CallHistoryItem)
		Dim oACTApplication As ACTApplication
		Dim aIDs As Guid()

		Try

			Me.plStatus.Text = "Zeige Eintrag in ACT! an..."
			Me.Cursor = Cursors.WaitCursor

			ReDim aIDs(0)
			' RecordID must parse as a Guid; if it does not, the exception is caught below and
			' shown with its full text.
			aIDs(0) = New Guid(oCallItem.RecordID)

			oACTApplication = Me.GetACTApplication
			' Exit Try jumps straight to the cleanup after the block, so the cursor and status
			' text are still reset.
			If oACTApplication Is Nothing Then Exit Try
			If Not CheckACTDatabase(oACTApplication, oCallItem, g_Res.GetText(GlobalRes.Text.ShouldTryShowACTRecord)) Then Exit Try

			Select Case oCallItem.RecordType
				Case CallHistoryItemTypes.ACTContact, CallHistoryItemTypes.ACTSecondaryContact
					Me.plStatus.Text &= "."
					oACTApplication.CreateContactList(aIDs)
					' The contact detail view is only opened when creating the contact list
					' succeeded.
					If Not oACTApplication.HasAnError Then
						Me.plStatus.Text &= "."
						oACTApplication.ChangeCurrentView(ViewType.ContactDetailView)
					End If

				Case CallHistoryItemTypes.ACTCompany
					Me.plStatus.Text &= "."
					oACTApplication.CreateCompanyList(aIDs)

				Case CallHistoryItemTypes.ACTGroup
					Me.plStatus.Text &= "."
					oACTApplication.CreateGroupList(aIDs)

			End Select

			If oACTApplication.HasAnError Then
				MsgBox(oACTApplication.ErrorMessage)
			End If

		Catch ex As Exception
			MsgBox(ex.ToString)

		End Try

		Me.Cursor = Cursors.Default
		Me.plStatus.Text = ""

	End Sub

	Private Sub DoCommandDeleteOldCallItems(ByVal AgeInDays As Integer)
		Me.Cursor = Cursors.WaitCursor
		PrintStatus(g_Res.GetText(GlobalRes.Text.DeletingItems))
		Me.TimerCallPuffer.Enabled = False
		' TAPI and the timer are stopped while old items are removed; m_bIsDataOperationActive
		' marks that window for the rest of the form.
		Me.DoCommandDeactivateTAPI()

		Me.m_bIsDataOperationActive = True
		g_CallHistory.RemoveOldHistoryItems(AgeInDays)
		Me.m_bIsDataOperationActive = False

		DoCommandActivateTAPI()

		PrintStatus("")
		Me.Cursor = Cursors.Default

		' After the removal the search list, description box and calling-number panel are cleared,
		' because they may show deleted items.
		Me.lvCallSearch.Items.Clear()
		Me.txbDescription.Text = ""
		SetPanelCallingNumbers("")

		Me.TimerCallPuffer.Enabled = True
		Me.UpdateCountPanels()
	End Sub

	Private Sub DoCommandRecordACTHistory(ByVal oCallItem As CallHistoryItem)
		Dim oACTApplication As ACTApplication
		Dim oGuid As Guid

		If oCallItem Is Nothing Then Exit Sub

		' Only ACT contacts get a history entry here; other record types are ignored.
		Select Case oCallItem.RecordType
			Case CallHistoryItemTypes.ACTContact
				oACTApplication = GetACTApplication()
				If oACTApplication Is Nothing Then
					Exit Sub
				End If

				oGuid = New Guid(oCallItem.RecordID)
				oACTApplication.RecordContactHistory(oGuid, oCallItem.Duration)
				If oACTApplication.HasAnError Then
					MsgBox(oACTApplication.ErrorMessage)
				End If

		End Select
	End Sub

	''' <summary>
	''' One item supplies the ACT record identity, name and location, and the other supplies the
	''' call's dates, state, duration and description.
	''' </summary>
	Private Sub DoCommandCreateACTHistory(ByVal oCallItemWithACTData As CallHistoryItem, _
																				ByVal oCallItemWithCallData As CallHistoryItem)
		Dim oACTApplication As ACTApplication
		Dim oGuid As Guid
		Dim oFormCreateACTHistory As FormCreateACTHistory
		Dim eHistoryType As SystemHistoryType
		Dim iCount As Integer

		If oCallItemWithACTData Is Nothing Then Exit Sub
		If oCallItemWithCallData Is Nothing Then Exit Sub

		' A call already flagged with a history entry proceeds only if the user does not answer No
		' to the repeat prompt.
		If Not oCallItemWithCallData.RecordFlag OrElse _
							MsgBox(g_Res.GetText(GlobalRes.Text.ACTHistoryAlreadyCreated) & vbCrLf & _
							g_Res.GetText(GlobalRes.Text.ShouldTryCreateHistory), _
							MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.No Then
			Me.Cursor = Cursors.WaitCursor
			PrintStatus(g_Res.GetText(GlobalRes.Text.CreateACTHistory))
			Me.TimerCallPuffer.Enabled = False

			' Processes pending window messages so that the wait cursor and status text appear
			' before the slow ACT calls.
			Application.DoEvents()

			' A call that never ended gets a zero-length history, from start to start.
			If oCallItemWithCallData.CallEndDate = g_dZeroDate Then
				oCallItemWithCallData.CallEndDate = oCallItemWithCallData.CallStartDate
			End If

			Select Case oCallItemWithACTData.RecordType
				Case CallHistoryItemTypes.ACTContact
					oACTApplication = GetACTApplication()
					If oACTApplication Is Nothing Then Exit Select
					If Not CheckACTDatabase(oACTApplication, oCallItemWithACTData, g_Res.GetText(GlobalRes.Text.ShouldTryCreateHistory)) Then Exit Select

					oGuid = New Guid(oCallItemWithACTData.RecordID)
					' Ignored calls and all unlisted states are recorded as received calls.
					Select Case oCallItemWithCallData.CallState
						Case CallHistoryItemStates.Call_Completed : eHistoryType = SystemHistoryType.CallCompleted
						Case CallHistoryItemStates.Call_Attempted : eHistoryType = SystemHistoryType.CallAttempted
						Case CallHistoryItemStates.Call_Received : eHistoryType = SystemHistoryType.CallReceived
						Case CallHistoryItemStates.Call_Ignored : eHistoryType = SystemHistoryType.CallReceived
						Case Else : eHistoryType = SystemHistoryType.CallReceived
					End Select

					oFormCreateACTHistory = New FormCreateACTHistory
					With oFormCreateACTHistory
						.lbBanner.Text = oCallItemWithACTData.RecordName & Chr(13) & Chr(10) & oCallItemWithACTData.RecordLocation
						.txbDetails.Text = oCallItemWithCallData.RecordDescription
						iCount = oACTApplication.GetHistoryTypesCount
						For iIndex As Integer = 0 To iCount - 1
							PrintStatus(g_Res.GetText(GlobalRes.Text.CreateACTHistory) & String.Format(" ({0}/{1})", iIndex + 1, iCount))
							' Only history types that are user-recordable and have an activity
							' name are offered; an ACT error stops the setup before the dialog is
							' shown.
							If oACTApplication.IsHistoryTypeUserRecordable(iIndex) And oACTApplication.GetHistoryTypeActivityName(iIndex).Length > 0 Then
								.AddActivityHistoryType(oACTApplication.GetHistoryTypeActivityName(iIndex), oACTApplication.GetHistoryTypeActivityID(iIndex), oACTApplication.GetHistoryTypeName(iIndex), oACTApplication.GetHistoryTypeID(iIndex), oACTApplication.GetHistoryTypePickListValues(iIndex))
							End If
							If oACTApplication.HasAnError Then
								MsgBox(oACTApplication.ErrorMessage)
								Exit Select
							End If
						Next
						.InitComboboxes(eHistoryType)

						.txbDate.Text = oCallItemWithCallData.CallStartDate.ToString
						.txbDuration.Text = oCallItemWithCallData.Duration.ToString
						.cbxRegarding.Focus()

						PrintStatus(g_Res.GetText(GlobalRes.Text.CreateACTHistory))
						.ShowDialog()
						If .DialogResult = Windows.Forms.DialogResult.OK Then
							oACTApplication.CreateContactHistory(oGuid, .GetSelectedHistoryID, oCallItemWithCallData.CallStartDate, oCallItemWithCallData.CallEndDate, .cbxRegarding.Text, .txbDetails.Text)
							If Not oACTApplication.HasAnError Then
								' Setting RecordFlag and persisting it is what makes the next
								' attempt on this call ask for confirmation.
								oCallItemWithCallData.RecordFlag = True
								g_CallHistory.UpdateHistoryItem(oCallItemWithCallData, True)
							End If
						End If
					End With

					If oACTApplication.HasAnError Then
						MsgBox(oACTApplication.ErrorMessage)
					End If

			End Select
		End If

		' This cleanup runs even when the user declined or the record is not an ACT contact.
		Me.Cursor = Cursors.Default
		PrintStatus("")
		Me.TimerCallPuffer.Enabled = True
	End Sub

	Private Sub DoCommandShowNumbersOfCurrentACTContact()
		Dim bTimerCallPufferEnabled As Boolean
		Dim oACTApplication As ACTApplication
		Dim sGUID As String
		Dim bFound As Boolean
		Dim iTry As Integer

		Me.Cursor = Cursors.WaitCursor
		bTimerCallPufferEnabled = Me.TimerCallPuffer.Enabled
		Me.TimerCallPuffer.Enabled = False
		iTry = 0
		PrintStatus(g_Res.GetText(GlobalRes.Text.GettingCurrentACTContact))

		oACTApplication = GetACTApplication()
		If Not oACTApplication Is Nothing Then
			' If the ACT application is not in contact detail view, it is switched there first so
			' that GetCurrentGUID refers to a contact.
			If oACTApplication.CurrentView = ViewType.ContactDetailView Then
				sGUID = oACTApplication.GetCurrentGUID()
			Else
				oACTApplication.ChangeCurrentView(ViewType.ContactDetailView)
				sGUID = oACTApplication.GetCurrentGUID()
			End If

			If oACTApplication.HasAnError Then
				MsgBox(oACTApplication.ErrorMessage)
			ElseIf sGUID.Length <> 0 Then
				' Up to three lookups are made: each one that finds nothing rebuilds the search
				' cache and tries again, so a contact missing from the cache costs three rebuilds
				' before giving up.
				Do
					Me.Cursor = Cursors.WaitCursor
					g_CallSearch.ShowACTRecordsInListView(sGUID)
					iTry += 1
					If Me.lvCallSearch.Items.Count > 0 Then
						Me.lvCallSearch.Focus()
						Me.lvCallSearch.Items(0).Selected = True
						bFound = True
					Else
						' The rebuild restores the timer to its entry state, which is off here,
						' and sets the cursor back to default; that is why the loop sets the wait
						' cursor again.
						Me.DoCommandResetSearchCache()
						bFound = False
					End If
				Loop Until bFound Or iTry > 2
			End If
		End If

		Me.Cursor = Cursors.Default
		PrintStatus(String.Empty)
		' The timer goes back to the state saved at entry rather than being forced on.
		Me.TimerCallPuffer.Enabled = bTimerCallPufferEnabled
	End Sub

#End Region ' Methods

End Class
