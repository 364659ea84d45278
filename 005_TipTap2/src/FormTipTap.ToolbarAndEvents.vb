' Turns toolbar clicks, keys, status bar clicks, tray icon clicks and list view events into call
' commands on the TAPI objects (m_Tapi and g_Tapi), and refreshes buttons and panels from the
' selected call's state. Most commands start from GetSelectedCallItem, which turns the first
' selected row's Tag into a CallHistoryItem from g_CallHistory or g_CallSearch, depending on which
' list view holds the row, and then branch on CallState. m_CallBuffer receives a disconnected copy
' of each dropped call, and its count is shown in the status bar. m_aCallingNumbersIcons is built
' on first use, and m_bIsDataOperationActive stops the similar-record search while it is set. Load
' creates m_CallBuffer and m_NumberAnalyzer, which later handlers use; Closing saves the layout
' and sort column to g_Configuration before deactivating TAPI.
Partial Public Class FormTipTap
	Inherits System.Windows.Forms.Form

#Region "Toolbar commands"
	''' <summary>
	''' Acts on the selected history call. A new outgoing or connected call is dropped and a
	''' disconnected copy goes into m_CallBuffer; a new incoming call is answered; any other state
	''' does nothing. A TAPI error is shown in a message box, but the buffer entry is still added.
	''' </summary>
	Public Sub DoCommandAnswerOrDropCall()
		Dim oCallItem As CallHistoryItem = GetSelectedCallItem(lvCallHistory)
		If oCallItem Is Nothing Then Exit Sub

		Dim oNewCallItem As CallHistoryItem
		Select Case oCallItem.CallState
			Case CallHistoryItemStates.NewOutgoing, CallHistoryItemStates.Connected
				m_Tapi.DropCall(oCallItem)
				If m_Tapi.HasAnError Then
					MsgBox(m_Tapi.ErrorMessage)
				End If
				' The copy keeps the ID, number, address and direction, gets the current time as
				' start and g_dZeroDate as end, and ends up with state Disconnected.
				oNewCallItem = New CallHistoryItem
				With oNewCallItem
					.CallID = oCallItem.CallID
					.CallNumber = String.Copy(oCallItem.CallNumber)
					.CallStartDate = Now
					.CallEndDate = g_dZeroDate
					.CallState = oCallItem.CallState
					.CallAddress = String.Copy(oCallItem.CallAddress)
					.CallDirection = oCallItem.CallDirection
					.CallState = CallHistoryItemStates.Disconnected
				End With
				' UpdateCountPanels follows the Add so the status bar count matches
				' m_CallBuffer.Count.
				m_CallBuffer.Add(oNewCallItem)
				UpdateCountPanels()

			Case CallHistoryItemStates.NewIncoming
				m_Tapi.AnswerCall(oCallItem)
				If m_Tapi.HasAnError Then
					MsgBox(m_Tapi.ErrorMessage)
				End If

		End Select
	End Sub
	''' <summary>
	''' Connected calls are put on hold and OnHold calls are resumed; calls in other states are
	''' ignored. The button's pushed state and icon are set right after the request, whatever the
	''' TAPI result, and UpdateButtons later sets them again from the call's CallState.
	''' </summary>
	Public Sub DoCommandHoldOrUnHoldCall()
		Dim oCallItem As CallHistoryItem = GetSelectedCallItem(lvCallHistory)
		If oCallItem Is Nothing Then Exit Sub

		Select Case oCallItem.CallState
			Case CallHistoryItemStates.Connected
				m_Tapi.HoldCall(oCallItem)
				If m_Tapi.HasAnError Then
					MsgBox(m_Tapi.ErrorMessage)
				End If
				btnHoldOrUnholdCall.Pushed = True
				btnHoldOrUnholdCall.ImageIndex = TipTapBtnIcon.HoldOnCallAktiv
				btnHoldOrUnholdCall.ToolTipText = g_Res.GetText(GlobalRes.Text.Call_Hold)

			Case CallHistoryItemStates.OnHold
				m_Tapi.UnHoldCall(oCallItem)
				If m_Tapi.HasAnError Then
					MsgBox(m_Tapi.ErrorMessage)
				End If
				btnHoldOrUnholdCall.Pushed = False
				btnHoldOrUnholdCall.ImageIndex = TipTapBtnIcon.HoldOnCallDeaktiv
				btnHoldOrUnholdCall.ToolTipText = g_Res.GetText(GlobalRes.Text.Call_Unhold)

		End Select
	End Sub
	''' <summary>
	''' ShowDialog is modal, so this returns only after the info window is closed.
	''' </summary>
	Private Sub DoCommandShowInfo()
		Dim oFormInfo As New FormInfo
		With oFormInfo
			.ShowDialog()
		End With
		oFormInfo = Nothing
	End Sub
	Private Sub DoCommandUpdateDurations()
		g_CallHistory.UpdateDurationsInListview()
	End Sub
	''' <summary>
	''' Dials by position only when the index lies within both 0..9 and the list. For example, with
	''' 4 entries index 5 is ignored, and with 12 entries index 10 is ignored.
	''' </summary>
	Private Sub DoCommandSpeedDial(ByVal lSpeedDialNumber As Integer)
		If g_Configuration.SpeedDialList.Count > 0 AndAlso (lSpeedDialNumber >= 0 And lSpeedDialNumber < g_Configuration.SpeedDialList.Count And lSpeedDialNumber <= 9) Then
			DoCommandSpeedDial(g_Configuration.SpeedDialList(lSpeedDialNumber))
		End If
	End Sub
	''' <summary>
	''' An entry with an empty Number is skipped, just as UpdateSpeedDialButtons hides its button.
	''' </summary>
	Private Sub DoCommandSpeedDial(ByVal oSpeedDial As Configuration.Settings.SpeedDialItem)
		If oSpeedDial.Number <> String.Empty Then
			DoCommandCallNumber(oSpeedDial.Number)
		End If
	End Sub
	''' <summary>
	''' Decides from the selected history call what to do with the number. If the call is connected
	''' and blind transfer is supported, the call is transferred to sNumber. If it is a new outgoing
	''' call, the number is sent as DTMF digits on it. Otherwise, or with no selection, a new call
	''' is placed. Only lvCallHistory's selection counts here.
	''' </summary>
	Private Sub DoCommandCallNumber(ByVal sNumber As String)
		Dim oCallItem As CallHistoryItem = GetSelectedCallItem(lvCallHistory)

		If Not oCallItem Is Nothing Then
			If oCallItem.CallState = CallHistoryItemStates.Connected And g_Tapi.CanBlindTransferCall Then
				g_Tapi.BlindTransferCall(oCallItem, sNumber)
			ElseIf oCallItem.CallState = CallHistoryItemStates.NewOutgoing Then
				g_Tapi.DialDTMFDigits(oCallItem, sNumber)
			Else
				g_Tapi.CallNumber(sNumber)
			End If
		Else
			g_Tapi.CallNumber(sNumber)
		End If
		If g_Tapi.HasAnError Then
			MsgBox(m_Tapi.ErrorMessage)
		End If
	End Sub
	''' <summary>
	''' Same decision as DoCommandCallNumber, but a new call first sends the number through
	''' GetParsedNumberForCall with an empty country code. Transfers and DTMF digits use the number
	''' as given.
	''' </summary>
	Private Sub DoCommandCallNumberWithPrefix(ByVal sNumber As String)
		Dim oCallItem As CallHistoryItem = GetSelectedCallItem(lvCallHistory)

		If Not oCallItem Is Nothing Then
			If oCallItem.CallState = CallHistoryItemStates.Connected And g_Tapi.CanBlindTransferCall Then
				g_Tapi.BlindTransferCall(oCallItem, sNumber)
			ElseIf oCallItem.CallState = CallHistoryItemStates.NewOutgoing Then
				g_Tapi.DialDTMFDigits(oCallItem, sNumber)
			Else
				sNumber = g_Tapi.GetParsedNumberForCall(sNumber, "")
				g_Tapi.CallNumber(sNumber)
			End If
		Else
			sNumber = g_Tapi.GetParsedNumberForCall(sNumber, "")
			g_Tapi.CallNumber(sNumber)
		End If
		If g_Tapi.HasAnError Then
			MsgBox(m_Tapi.ErrorMessage)
		End If
	End Sub
	''' <summary>
	''' Returns Nothing for a missing list view, an empty list, no selection, or a list view other
	''' than the two known ones. Otherwise the first selected row's Tag is the key passed to GetItem
	''' of the matching store.
	''' </summary>
	Private Function GetSelectedCallItem(ByVal oListView As ListView) As CallHistoryItem
		If oListView Is Nothing Then Return Nothing
		If oListView.Items.Count = 0 Then Return Nothing
		If oListView.SelectedItems.Count = 0 Then Return Nothing

		Dim oCallItem As CallHistoryItem = Nothing
		Select Case GetListViewType(oListView)
			Case ListViewType.CallHistory
				oCallItem = g_CallHistory.GetItem(oListView.SelectedItems(0).Tag)
			Case ListViewType.SearchCache
				oCallItem = g_CallSearch.GetItem(oListView.SelectedItems(0).Tag)
			Case Else
				oCallItem = Nothing
		End Select
		Return oCallItem
	End Function
	''' <summary>
	''' Focus decides the result. When neither list has focus, for example while a toolbar button is
	''' used, this returns Nothing, and callers such as UpdatePanelCallingNumbers then do nothing.
	''' </summary>
	Private Function GetCurrentListView() As ListView
		If lvCallHistory.Focused Then
			Return lvCallHistory
		ElseIf lvCallSearch.Focused Then
			Return lvCallSearch
		Else
			Return Nothing
		End If
	End Function
	Private Function GetCurrentListViewType() As ListViewType
		Return GetListViewType(GetCurrentListView())
	End Function
	''' <summary>
	''' Compares object references against the form's two list views, so any other list view maps to
	''' None.
	''' </summary>
	Private Function GetListViewType(ByVal oListview As ListView) As ListViewType
		If oListview Is Nothing Then
			Return ListViewType.None
		ElseIf oListview Is lvCallHistory Then
			Return ListViewType.CallHistory
		ElseIf oListview Is lvCallSearch Then
			Return ListViewType.SearchCache
		Else
			Return ListViewType.None
		End If
	End Function
#End Region

#Region "Statusbar and toolbar updates"


	Public Sub UpdateCountPanels()
		plCallBuffer.Text = m_CallBuffer.Count.ToString
		plCallHistorieSize.Text = g_CallHistory.Count.ToString
	End Sub
	''' <summary>
	''' Answer/drop is visible for Connected, NewOutgoing and NewIncoming, with the answer icon only
	''' for NewIncoming. Hold is visible for Connected or OnHold, and only if m_Tapi.CanHoldCall; it
	''' is pushed only when OnHold. A Nothing item leaves the buttons unchanged.
	''' </summary>
	Public Sub UpdateButtons(ByVal oCallItem As CallHistoryItem)
		If oCallItem Is Nothing Then Exit Sub
		If btnHoldOrUnholdCall Is Nothing Or btnAnswerOrDropCall Is Nothing Then Exit Sub

		btnAnswerOrDropCall.Visible = (oCallItem.CallState = CallHistoryItemStates.Connected Or oCallItem.CallState = CallHistoryItemStates.NewOutgoing Or oCallItem.CallState = CallHistoryItemStates.NewIncoming)
		If oCallItem.CallState = CallHistoryItemStates.NewIncoming Then
			btnAnswerOrDropCall.ImageIndex = TipTapBtnIcon.AnswerCall
			btnAnswerOrDropCall.ToolTipText = g_Res.GetText(GlobalRes.Text.Call_Answer)
		Else
			btnAnswerOrDropCall.ImageIndex = TipTapBtnIcon.DropCall
			btnAnswerOrDropCall.ToolTipText = g_Res.GetText(GlobalRes.Text.Call_Drop)
		End If

		btnHoldOrUnholdCall.Visible = ((oCallItem.CallState = CallHistoryItemStates.Connected Or oCallItem.CallState = CallHistoryItemStates.OnHold) And m_Tapi.CanHoldCall)
		If oCallItem.CallState = CallHistoryItemStates.OnHold Then
			btnHoldOrUnholdCall.ImageIndex = TipTapBtnIcon.HoldOnCallAktiv
			btnHoldOrUnholdCall.ToolTipText = g_Res.GetText(GlobalRes.Text.Call_Unhold)
		Else
			btnHoldOrUnholdCall.ImageIndex = TipTapBtnIcon.HoldOnCallDeaktiv
			btnHoldOrUnholdCall.ToolTipText = g_Res.GetText(GlobalRes.Text.Call_Hold)
		End If
		btnHoldOrUnholdCall.Pushed = (oCallItem.CallState = CallHistoryItemStates.OnHold)
	End Sub
	''' <summary>
	''' Button i is shown only when entry i has a number, and its tooltip is the entry's ToString.
	''' Entries past index 9 have no button and fall through the Select. Buttons with no matching
	''' entry keep their earlier visibility.
	''' </summary>
	Private Sub UpdateSpeedDialButtons()
		Dim i As Integer
		Dim bEnable As Boolean
		For i = 0 To g_Configuration.SpeedDialList.Count - 1
			bEnable = (g_Configuration.SpeedDialList(i).Number <> String.Empty)
			Select Case i
				Case 0
					btnSpeedDial0.Visible = bEnable
					btnSpeedDial0.ToolTipText = g_Configuration.SpeedDialList(i).ToString
				Case 1
					btnSpeedDial1.Visible = bEnable
					btnSpeedDial1.ToolTipText = g_Configuration.SpeedDialList(i).ToString
				Case 2
					btnSpeedDial2.Visible = bEnable
					btnSpeedDial2.ToolTipText = g_Configuration.SpeedDialList(i).ToString
				Case 3
					btnSpeedDial3.Visible = bEnable
					btnSpeedDial3.ToolTipText = g_Configuration.SpeedDialList(i).ToString
				Case 4
					btnSpeedDial4.Visible = bEnable
					btnSpeedDial4.ToolTipText = g_Configuration.SpeedDialList(i).ToString
				Case 5
					btnSpeedDial5.Visible = bEnable
					btnSpeedDial5.ToolTipText = g_Configuration.SpeedDialList(i).ToString
				Case 6
					btnSpeedDial6.Visible = bEnable
					btnSpeedDial6.ToolTipText = g_Configuration.SpeedDialList(i).ToString
				Case 7
					btnSpeedDial7.Visible = bEnable
					btnSpeedDial7.ToolTipText = g_Configuration.SpeedDialList(i).ToString
				Case 8
					btnSpeedDial8.Visible = bEnable
					btnSpeedDial8.ToolTipText = g_Configuration.SpeedDialList(i).ToString
				Case 9
					btnSpeedDial9.Visible = bEnable
					btnSpeedDial9.ToolTipText = g_Configuration.SpeedDialList(i).ToString
			End Select
		Next i
	End Sub

	''' <summary>
	''' DoEvents lets the panel repaint before the caller continues on the UI thread; other queued
	''' events may also run here.
	''' </summary>
	Private Sub PrintStatus(ByVal Message As String)
		plStatus.Text = Message
		Application.DoEvents()
	End Sub


	''' <summary>
	''' Uses the focused list, so a selection in either list updates the panel. The number is parsed
	''' with the call's own country code.
	''' </summary>
	Public Sub UpdatePanelCallingNumbers()
		Dim oCallItem As CallHistoryItem
		oCallItem = GetSelectedCallItem(GetCurrentListView)
		If Not oCallItem Is Nothing Then
			SetPanelCallingNumbers(g_Tapi.GetParsedNumberForCall(oCallItem.CallNumber, oCallItem.CallCountryCode))
		End If
	End Sub
	''' <summary>
	''' The two icons are made once from the first two ilStatusbar images and cached; ilStatusbar
	''' must hold at least two bitmaps. Icon 0 marks a panel with numbers and icon 1 an empty one.
	''' </summary>
	Private Sub SetPanelCallingNumbers(ByVal sNumbers As String)
		plCallingNumbers.Text = sNumbers
		If m_aCallingNumbersIcons Is Nothing Then
			m_aCallingNumbersIcons = New System.Drawing.Icon() {System.Drawing.Icon.FromHandle(CType(ilStatusbar.Images(0), System.Drawing.Bitmap).GetHicon()), System.Drawing.Icon.FromHandle(CType(ilStatusbar.Images(1), System.Drawing.Bitmap).GetHicon())}
		End If
		If sNumbers.Length > 0 Then
			plCallingNumbers.Icon = m_aCallingNumbersIcons(0)
		Else
			plCallingNumbers.Icon = m_aCallingNumbersIcons(1)
		End If
	End Sub
#End Region

#Region "ACT integration"
	''' <summary>
	''' Returns an ACTApplication with an open database, or Nothing after a message. The standard
	''' connection uses an empty argument and requires ACT to be running; otherwise the configured
	''' URL is used. An error or an empty CurrentDatabase also yields Nothing.
	''' </summary>
	Private Function GetACTApplication() As ACTApplication
		Dim ACT As ACTApplication
		If g_Configuration.ACTRemote.ConnectionStandard Then
			ACT = New ACTApplication("")
			If Not ACT.IsACTRunning Then
				MsgBox(g_Res.GetText(GlobalRes.Text.PleaseStartACTFirst))
				' Jumps past the database check to the shared path that clears ACT and returns
				' Nothing.
				GoTo OUT_EXIT
			End If
		Else
			ACT = New ACTApplication(g_Configuration.ACTRemote.URL)
		End If
		Dim sACTDatabase As String = ACT.CurrentDatabase
		If ACT.HasAnError Then
			MsgBox(ACT.ErrorMessage)
		ElseIf sACTDatabase.Length = 0 Then
			MsgBox(g_Res.GetText(GlobalRes.Text.PleaseOpenACTDatabase))
		Else
			Return ACT
		End If
OUT_EXIT:
		ACT = Nothing
		Return Nothing
	End Function
	''' <summary>
	''' Decides whether an ACT action on this call may go ahead. The database name comes from the
	''' data source configured for RecordSource, or else from the third comma field of RecordSource;
	''' for example "a, b, Sales" gives "Sales". No name returns False. If the name differs from the
	''' open database (case ignored), the user is asked, and No returns False.
	''' </summary>
	Private Function CheckACTDatabase(ByVal ACT As ACTApplication, ByVal oCallItem As CallHistoryItem, ByVal sQuestion As String) As Boolean
		Dim Datasource As Configuration.Settings.DataSourceItem = g_Configuration.DataSourceList(oCallItem.RecordSource)
		Dim sDatabase As String = ""
		If Datasource Is Nothing Then
			If oCallItem.RecordSource.Length > 0 Then
				If oCallItem.RecordSource.Split(",").Length >= 3 Then
					sDatabase = oCallItem.RecordSource.Split(",")(2).Trim
				End If
			End If
		Else
			sDatabase = Datasource.DataQuery
		End If

		If sDatabase.Length > 0 Then
			If ACT.CurrentDatabase.ToLower <> sDatabase.ToLower Then
				If MsgBox(g_Res.GetText(GlobalRes.Text.ACTOpeningDatabase, sDatabase, ACT.CurrentDatabase) & vbNewLine & sQuestion, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
					Return False
				End If
			End If
			Return True
		Else
			Return False
		End If
	End Function

#End Region

#Region "Toolbar events"
	''' <summary>
	''' Each If compares the clicked button by reference, and one click matches a single button. The
	''' activate button's icon holds the TAPI state: IsDeactivated means the click activates.
	''' </summary>
	Private Sub ToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
		If e.Button Is btnActivate Then
			If btnActivate.ImageIndex = TipTapBtnIcon.IsDeactivated Then DoCommandActivateTAPI() Else DoCommandDeactivateTAPI()
		End If
		If e.Button Is btnEditConfiguration Then DoCommandEditConfiguration(Configuration.ConfigurationTab.TAPI)
		If e.Button Is btnReset Then DoCommandResetTipTap()

		If e.Button Is btnCurrentACTContact Then DoCommandShowNumbersOfCurrentACTContact()
		' Passes the selected history item to DoCommandDialNumber, which may be Nothing when no
		' row is selected.
		If e.Button Is btnDialClipboard Then DoCommandDialNumber(GetSelectedCallItem(lvCallHistory))
		If e.Button Is btnInfo Then DoCommandShowInfo()

		' Runs m_NumberAnalyzer on a fixed number and shows the country code, area code and
		' filtered number it produced. Nothing is dialed or stored.
		If e.Button Is btnTest Then
			Dim Item As New CallHistoryItem
			Item.CallNumber = "5550123"
			m_NumberAnalyzer.Analyze(Item.CallNumber)
			With Item
				.CallAreaCode = m_NumberAnalyzer.AreaCode
				.CallCountryCode = m_NumberAnalyzer.CountryCode
				.CallNumber = m_NumberAnalyzer.FilterdNumber
				.CallCountry = m_NumberAnalyzer.Country
				.CallArea = m_NumberAnalyzer.Area
			End With
			MsgBox("Country " & Item.CallCountryCode & vbNewLine & "Area " & Item.CallAreaCode & vbNewLine & "Number " & Item.CallNumber)
			Item = Nothing
		End If

		If e.Button Is btnAnswerOrDropCall Then DoCommandAnswerOrDropCall()
		If e.Button Is btnHoldOrUnholdCall Then DoCommandHoldOrUnHoldCall()
		' Indexes SpeedDialList directly, so the list must hold an entry at each clicked button's
		' position.
		If e.Button Is btnSpeedDial0 Then DoCommandSpeedDial(g_Configuration.SpeedDialList(0))
		If e.Button Is btnSpeedDial1 Then DoCommandSpeedDial(g_Configuration.SpeedDialList(1))
		If e.Button Is btnSpeedDial2 Then DoCommandSpeedDial(g_Configuration.SpeedDialList(2))
		If e.Button Is btnSpeedDial3 Then DoCommandSpeedDial(g_Configuration.SpeedDialList(3))
		If e.Button Is btnSpeedDial4 Then DoCommandSpeedDial(g_Configuration.SpeedDialList(4))
		If e.Button Is btnSpeedDial5 Then DoCommandSpeedDial(g_Configuration.SpeedDialList(5))
		If e.Button Is btnSpeedDial6 Then DoCommandSpeedDial(g_Configuration.SpeedDialList(6))
		If e.Button Is btnSpeedDial7 Then DoCommandSpeedDial(g_Configuration.SpeedDialList(7))
		If e.Button Is btnSpeedDial8 Then DoCommandSpeedDial(g_Configuration.SpeedDialList(8))
		If e.Button Is btnSpeedDial9 Then DoCommandSpeedDial(g_Configuration.SpeedDialList(9))

	End Sub
#End Region

#Region "Statusbar events"
	''' <summary>
	''' The search cache panel resets the cache. The calling-numbers panel dials its text through
	''' DoCommandCallNumber, so the transfer and DTMF rules for the selected call apply; an empty
	''' panel does nothing.
	''' </summary>
	Private Sub StatusBar_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar.PanelClick
		Dim pPanel As StatusBarPanel = e.StatusBarPanel
		If pPanel Is plSearchCacheSize Then
			DoCommandResetSearchCache()
		End If
		If Not pPanel Is plCallingNumbers Then Exit Sub
		If plCallingNumbers.Text.Length = 0 Then Exit Sub
		DoCommandCallNumber(plCallingNumbers.Text)
	End Sub
#End Region

#Region "Notifyicon events"
	''' <summary>
	''' A double click restores a minimized window; otherwise it brings the window to the front
	''' through its handle.
	''' </summary>
	Private Sub NotifyIcon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles InfoNotifyIcon.DoubleClick
		If Me.WindowState = FormWindowState.Minimized Then
			Me.WindowState = FormWindowState.Normal
		Else
			SetForegroundWindow(Me.Handle)
		End If
	End Sub

	Private Sub InfoNotifyIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InfoNotifyIcon.Click
		SendToTopOfDesktop()
	End Sub

#End Region

#Region "Form events"
	''' <summary>
	''' Flags, the call buffer and the analyzer are set before TAPI is activated and TimerCallPuffer
	''' starts, so m_CallBuffer exists before anything adds to it. The call buttons stay hidden
	''' until UpdateButtons sees a suitable call.
	''' </summary>
	Private Sub FormTipTap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		m_TapiEventAktiv = False
		m_bIsDataOperationActive = False
		m_CallBuffer = New CallHistoryList
		m_lMissedCallEventCounter = 0
		m_NumberAnalyzer = New NumberAnalyzer

		DoCommandActivateTAPI()
		TimerCallPuffer.Enabled = True

		btnAnswerOrDropCall.Visible = False
		btnHoldOrUnholdCall.Visible = False
		UpdateSpeedDialButtons()
	End Sub
	Private Sub FormTipTap_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
		' F9 works only while the answer/drop button is visible, that is, after UpdateButtons
		' found a call state it applies to.
		Select Case e.KeyValue
			Case Keys.F9
				'Drop/Answer touched.
				If btnAnswerOrDropCall.Visible Then DoCommandAnswerOrDropCall()
		End Select
		' Alt+0 through Alt+9 dial speed dial entries, but only when the list has at least 10
		' entries, so each index 0..9 exists.
		If e.Alt Then
			If g_Configuration.SpeedDialList.Count >= 10 Then
				Select Case e.KeyCode
					Case Keys.D0
						DoCommandSpeedDial(g_Configuration.SpeedDialList(0))
					Case Keys.D1
						DoCommandSpeedDial(g_Configuration.SpeedDialList(1))
					Case Keys.D2
						DoCommandSpeedDial(g_Configuration.SpeedDialList(2))
					Case Keys.D3
						DoCommandSpeedDial(g_Configuration.SpeedDialList(3))
					Case Keys.D4
						DoCommandSpeedDial(g_Configuration.SpeedDialList(4))
					Case Keys.D5
						DoCommandSpeedDial(g_Configuration.SpeedDialList(5))
					Case Keys.D6
						DoCommandSpeedDial(g_Configuration.SpeedDialList(6))
					Case Keys.D7
						DoCommandSpeedDial(g_Configuration.SpeedDialList(7))
					Case Keys.D8
						DoCommandSpeedDial(g_Configuration.SpeedDialList(8))
					Case Keys.D9
						DoCommandSpeedDial(g_Configuration.SpeedDialList(9))
				End Select
			End If
		End If
	End Sub

	''' <summary>
	''' Minimizing hides the taskbar entry if the configuration says so; restoring or maximizing
	''' always shows it again.
	''' </summary>
	Private Sub FormTipTap_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		Select Case Me.WindowState
			Case FormWindowState.Minimized
				If g_Configuration.FormTipTap.ShowInTaskbar = False Then Me.ShowInTaskbar = False
			Case FormWindowState.Normal, FormWindowState.Maximized
				Me.ShowInTaskbar = True
		End Select
	End Sub

	''' <summary>
	''' Keeps at least 24 pixels for the other-calls panel. For example, with panelMain at 400 and
	''' the splitter at 4, the history panel becomes 372. This is skipped while minimized.
	''' </summary>
	Private Sub FormTipTap_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
		If Me.WindowState <> FormWindowState.Minimized Then
			If panelOtherCalls.Height < 24 Then
				panelCallHistory.Height = panelMain.Height - 24 - Splitter.Height
			End If
			btnSearchCache.Top = grpOtherCalls.Top
		End If
	End Sub
	''' <summary>
	''' Position, size and splitter are saved only when not minimized, so the values of a minimized
	''' window are never stored.
	''' </summary>
	Private Sub FormTipTap_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		Dim Column As ExtendedColumnHeader
		If Me.WindowState <> FormWindowState.Minimized Then
			With g_Configuration.FormTipTap
				.Top = Me.Top
				.Left = Me.Left
				.Width = Me.Width
				.Height = Me.Height
				.SplitterPosition = panelCallHistory.Height
			End With
		End If

		' The sorted column is the one whose ImageIndex is above 0; if several qualify, the last
		' one wins. Every column must be an ExtendedColumnHeader for this loop.
		For Each Column In lvCallHistory.Columns
			If Column.ImageIndex > 0 Then
				g_Configuration.LVCallHistory.SortColumnName = Column.Text
				g_Configuration.LVCallHistory.SortDirection = Column.Sorting
			End If
		Next Column

		' Errors during deactivation are swallowed so the form still closes.
		Try
			m_Tapi.Deactivate()
		Catch ex As Exception
			' tolerate error
		End Try

		'remove the icon !! important
		InfoNotifyIcon.Visible = False
		' Handles pending messages so hiding the icon takes effect before closing goes on.
		Application.DoEvents()

		' The call info window is closed and its reference cleared together with the main form.
		If Not m_frmCallInfo Is Nothing Then
			m_frmCallInfo.Close()
			m_frmCallInfo = Nothing
		End If

	End Sub

#End Region

#Region "Listview events"
	''' <summary>
	''' A click toggles the column between ascending and descending, and an unsorted column starts
	''' ascending. Every column must be an ExtendedColumnHeader, or the cast fails.
	''' </summary>
	Private Sub ListViews_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvCallSearch.ColumnClick, lvCallHistory.ColumnClick
		Dim oListView As ListView = CType(sender, ListView)
		Dim oColumnHeader As ExtendedColumnHeader
		oColumnHeader = CType(oListView.Columns(e.Column), ExtendedColumnHeader)
		With oColumnHeader
			Select Case .Sorting
				Case SortOrder.None, SortOrder.Descending
					.Sorting = SortOrder.Ascending
				Case SortOrder.Ascending
					.Sorting = SortOrder.Descending
			End Select
		End With
		oListView.ListViewItemSorter = New ListViewComparer(oColumnHeader.Index, oColumnHeader.DataType, oColumnHeader.Sorting)	'resorts the items
	End Sub
	''' <summary>
	''' Shows the call's description. Unless a data operation is running, it fills the search list
	''' with similar records and updates the buttons, with a wait cursor during the search. Only
	''' history selections update the buttons.
	''' </summary>
	Private Sub lvCallHistory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvCallHistory.SelectedIndexChanged
		If lvCallHistory.SelectedItems.Count > 0 Then
			Dim oCallItem As CallHistoryItem
			oCallItem = g_CallHistory.GetItem(lvCallHistory.SelectedItems(0).Tag)
			If Not oCallItem Is Nothing Then
				txbDescription.Text = oCallItem.RecordDescription
				If Not m_bIsDataOperationActive Then
					Cursor = Cursors.WaitCursor
					g_CallSearch.ShowSimilarRecordsInListView(oCallItem)
					UpdateButtons(oCallItem)
					Cursor = Cursors.Default
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Runs next to lvCallHistory_SelectedIndexChanged for history selections. It is skipped while
	''' the form is hidden, since the panel depends on focus.
	''' </summary>
	Private Sub ListViews_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvCallSearch.SelectedIndexChanged, lvCallHistory.SelectedIndexChanged
		If Not Me.Visible Then Exit Sub
		UpdatePanelCallingNumbers()
	End Sub
	Private Sub ListViews_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvCallSearch.GotFocus, lvCallHistory.GotFocus
		If Not Me.Visible Then Exit Sub
		UpdatePanelCallingNumbers()
	End Sub
	''' <summary>
	''' Enter acts like a double click; the event args are Nothing, and LVItem_DoubleClick does not
	''' read them.
	''' </summary>
	Private Sub ListViews_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvCallSearch.KeyUp, lvCallHistory.KeyUp
		Select Case e.KeyCode
			Case Keys.Enter
				LVItem_DoubleClick(sender, Nothing)
		End Select
	End Sub
#End Region

#Region "Listview Events"
	''' <summary>
	''' Looks the row up in the store for the sender's list and shows it; if the lookup finds
	''' nothing, Nothing is passed on.
	''' </summary>
	Private Sub LVItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvCallSearch.DoubleClick, lvCallHistory.DoubleClick
		Dim oCallItem As CallHistoryItem
		Dim oListView As ListView = CType(sender, ListView)
		If oListView.SelectedItems.Count = 0 Then Exit Sub
		Select Case GetListViewType(oListView)
			Case ListViewType.CallHistory
				oCallItem = g_CallHistory.GetItem(lvCallHistory.SelectedItems(0).Tag)
			Case ListViewType.SearchCache
				oCallItem = g_CallSearch.GetItem(lvCallSearch.SelectedItems(0).Tag)
			Case Else
				Exit Sub
		End Select
		DoCommandShowCallItem(oCallItem)
	End Sub
#End Region

#Region "LV and TV context menu"
	''' <summary>
	''' Starts with every non-separator item disabled except configuration and the current ACT
	''' contact. Only when the focused list has a selected call are all items enabled and then
	''' narrowed for that call. A lookup exception is shown and leaves the reduced menu.
	''' </summary>
	Private Sub cmnuListView_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuListView.Popup
		Dim mnuitem As MenuItem
		For Each mnuitem In cmnuListView.MenuItems
			If mnuitem.Text <> "-" Then mnuitem.Enabled = False
		Next mnuitem
		mnuEditConfigration.Enabled = True
		mnuShowNumbersOfCurrentACTContact.Enabled = True

		'get current listview
		Dim oListview As ListView = GetCurrentListView
		If oListview Is Nothing Then Exit Sub

		Dim oCallItem As CallHistoryItem
		Try
			oCallItem = GetSelectedCallItem(oListview)
		Catch ex As Exception
			MsgBox(ex.ToString)
			Exit Sub
		End Try
		If oCallItem Is Nothing Then Exit Sub
		For Each mnuitem In cmnuListView.MenuItems
			mnuitem.Enabled = True
		Next mnuitem

		mnuCallNumber.Enabled = oCallItem.CallNumber.Length > 0
		mnuCopyNumber.Enabled = oCallItem.CallNumber.Length > 0
		mnuCopyRegion.Enabled = (oListview Is lvCallHistory) And oCallItem.CallArea.Length > 0
		mnuCopyCountry.Enabled = (oListview Is lvCallHistory) And oCallItem.CallCountry.Length > 0
		mnuSearchNumber.Enabled = (oCallItem.CallNumber.Length > 0) And (oListview Is lvCallHistory)
		' ACT history can be created only for ACT contacts, while showing the item also covers
		' secondary contacts, companies and groups.
		mnuCreateACTHistory.Enabled = (oCallItem.RecordType = CallHistoryItemTypes.ACTContact)

		mnuShowCallItem.Enabled = (oCallItem.RecordType = CallHistoryItemTypes.ACTContact) Or _
			(oCallItem.RecordType = CallHistoryItemTypes.ACTSecondaryContact) Or _
			(oCallItem.RecordType = CallHistoryItemTypes.ACTCompany) Or _
			(oCallItem.RecordType = CallHistoryItemTypes.ACTGroup)
		mnuRemoveCallItem.Enabled = (oListview Is lvCallHistory) And lvCallHistory.Items.Count > 0
		mnuRemoveOldCallItems.Enabled = (oListview Is lvCallHistory) And lvCallHistory.Items.Count > 0
	End Sub
#End Region

End Class
