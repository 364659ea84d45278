Partial Public Class FormTipTap
    Inherits System.Windows.Forms.Form


#Region " Variablendeklaration "
#End Region

    ''' <summary>
    ''' Values returned by GetCurrentListViewType. None reaches the Case Else branches of the menu
    ''' handlers.
    ''' </summary>
    Private Enum ListViewType As Integer
      None = 0
      CallHistory = 1
      SearchCache = 2
    End Enum

#Region "Eigene Ereignis-Proceduren"

    ''' <summary>
    ''' Ereignisprocedure die bei einem Anruf ausgelöst wird
    ''' </summary>
    ''' <param name="CallID">ID des Anrufs</param>
    ''' <param name="CallNumber">Nummer des Anrufs</param>
    ''' <param name="CallDate">Datum des Anrufs</param>
    ''' <param name="CallAddress">TAPIex Adresse des Anrufs</param>
    ''' <param name="CallDirection">Inc(oming)/Out(going)</param>
    ''' <param name="CallState">Status des Anrufs</param>
    ''' <remarks>
    ''' Wenn während des Ablaufs die Ereignisprocedure erneut ausgelöst wird, kann das beim
    ''' AddHistoryItem wegen Threading-Schwierigkeiten zum Programmabsturz führen. Daher werden die Ereignisse
    ''' in einem Puffer gepackt und werden daraus verarbeitet.
    ''' </remarks>
    Private Sub m_Tapi_CallEvent(ByVal CallID As System.Guid, _
      ByVal CallNumber As String, ByVal CallDate As Date, ByVal CallAddress As String, _
      ByVal CallDirection As CallHistoryItemDirection, ByVal CallState As CallHistoryItemStates) Handles m_Tapi.CallEvent

      ' A reentrant event is not queued. That call never reaches the buffer.
      If m_TapiEventAktiv Then
        ' Wenn das Eventhandling besetzt ist muss der Anruf verpasst werden
        m_lMissedCallEventCounter = m_lMissedCallEventCounter + 1
        Exit Sub
      End If

      ' Eventhandling sperren
      Me.m_TapiEventAktiv = True

      ' The handler only records the call. Prefix handling, lookup and history updates happen
      ' later in TimerCallPuffer_Tick, one buffered item per tick.
      Dim oCallItem As New CallHistoryItem
      With oCallItem
        .CallID = CallID
        ' String.Copy gives the item its own string instances, separate from the event arguments.
        .CallNumber = String.Copy(CallNumber)
        .CallStartDate = CallDate
        .CallState = CallState
        .CallAddress = String.Copy(CallAddress)
        .CallDirection = CallDirection
      End With

      ' zum Puffer hinzufügen
      Me.m_CallBuffer.Add(oCallItem)

      ' CounterLabels aktualisieren
      Me.UpdateCountPanels()

      ' Eventhandling freigeben
      Me.m_TapiEventAktiv = False

    End Sub

    ''' <summary>
    ''' Verarbeitet die Einträge eines Anrufpuffers die von <see cref="m_Tapi_CallEvent">m_Tapi_CallEvent</see> in
    ''' den Puffer hinzugefügt wurden.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' Pro Durchlauf wird der erste Eintrag des Puffers bearbeitet und danach aus dem Puffer entfernt.
    ''' </remarks>
    Private Sub TimerCallPuffer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerCallPuffer.Tick

      ' The timer stays off for the whole tick, so MsgBox and DoEvents below cannot start a second
      ' tick on the same buffer head. Both branches switch it back on at the end. i is shared by
      ' all four prefix loops.
      Dim i As Integer

      ' Puffer Timer deaktivieren
      Me.TimerCallPuffer.Enabled = False

      ' gibt es was zu tun?
      If Me.m_CallBuffer.Count = 0 Then
        ' nein dann werden einfach die Anrufzeiten aktualisiert
        Me.DoCommandUpdateDurations()
      Else

        ' erstes Element bearbeiten
        Dim oCallItem As CallHistoryItem = Me.m_CallBuffer(0)

        ' The buffer is processed first in, first out. This item stays at index 0 until
        ' RemoveAt(0) below.
        With oCallItem

          ' Prefix rewriting needs a number. Unknown direction leaves the number unchanged.
          If .CallNumber.Length > 0 Then

            Select Case .CallDirection

              Case CallHistoryItemDirection.Unknown
                ' nichts

              Case CallHistoryItemDirection.Incoming

                ' Only the first listed prefix that matches at position 0 is stripped, so list
                ' order matters. Example: prefixes {"0", "00"} turn "0049301" into "049301", not
                ' "49301". Empty entries are skipped because IndexOf of an empty string returns 0
                ' and would match every number.
                If ModuleMain.g_Configuration.Tapi.IncomingCallRemovePrefix Then
                  For i = 0 To g_Configuration.Tapi.IncomingPrefixes.Length - 1
                    ' Prüfung ob überhaupt ein Prefix verlangt ist. Wenn nicht, kommt ein Fehler!
                    If g_Configuration.Tapi.IncomingPrefixes(i).Length > 0 Then
                      If .CallNumber.IndexOf(g_Configuration.Tapi.IncomingPrefixes(i)) = 0 Then
                        ' With PrefixAdded False, ChangeCallNumber replaces the number unless the
                        ' two compare equal ignoring case.
                        Me.ChangeCallNumber(oCallItem, .CallNumber.Substring(g_Configuration.Tapi.IncomingPrefixes(i).Length), False)
                        Exit For
                      End If
                    End If
                  Next
                End If

                ' Every non-empty add prefix is applied in list order, each in front of the
                ' previous result. Example: {"0", "9"} on "123" gives "0123", then "90123". Adding
                ' runs after removing, so a stripped prefix can be put back.
                If ModuleMain.g_Configuration.Tapi.IncomingCallAddPrefix Then
                  For i = 0 To g_Configuration.Tapi.IncomingAddPrefixes.Length - 1
                    If g_Configuration.Tapi.IncomingAddPrefixes(i).Length > 0 Then
                      .CallNumber = g_Configuration.Tapi.IncomingAddPrefixes(i) & .CallNumber
                    End If
                  Next
                End If

              ' Outgoing calls follow the same remove-then-add rules with their own prefix lists.
              Case CallHistoryItemDirection.Outgoing

                If ModuleMain.g_Configuration.Tapi.OutgoingCallRemovePrefix Then
                  For i = 0 To g_Configuration.Tapi.OutgoingPrefixes.Length - 1
                    ' Prüfung ob überhaupt ein Prefix verlangt ist. Wenn nicht, kommt ein Fehler!
                    If g_Configuration.Tapi.OutgoingPrefixes(i).Length > 0 Then
                      If .CallNumber.IndexOf(g_Configuration.Tapi.OutgoingPrefixes(i)) = 0 Then
                        Me.ChangeCallNumber(oCallItem, .CallNumber.Substring(g_Configuration.Tapi.OutgoingPrefixes(i).Length), False)
                        Exit For
                      End If
                    End If
                  Next
                End If

                If ModuleMain.g_Configuration.Tapi.OutgoingCallAddPrefix Then
                  For i = 0 To g_Configuration.Tapi.OutgoingAddPrefixes.Length - 1
                    If g_Configuration.Tapi.OutgoingAddPrefixes(i).Length > 0 Then
                      .CallNumber = g_Configuration.Tapi.OutgoingAddPrefixes(i) & .CallNumber
                    End If
                  Next
                End If

            End Select

          End If

          ' The number above is rebuilt from the buffered raw number on every event of a call, so
          ' for a known call ID it is analysed again before the history entry is updated.
          If ModuleMain.g_CallHistory.CallExists(.CallID) Then

            ' Der Anruf ist bereits in der CallHistory vorhanden

            If .CallNumber.Length > 0 Then
              ' NumberAnalyzer wird hier nochmal benötigt
              Me.m_NumberAnalyzer.Analyze(.CallNumber)
              With oCallItem
                .CallAreaCode = Me.m_NumberAnalyzer.AreaCode
                .CallCountryCode = Me.m_NumberAnalyzer.CountryCode
                .CallNumber = Me.m_NumberAnalyzer.FilterdNumber
                .CallCountry = Me.m_NumberAnalyzer.Country
                .CallArea = Me.m_NumberAnalyzer.Area
              End With
            End If

            ' In this branch the lookup sees the filtered number, and it runs even when there is
            ' no number. In the new-call branch the lookup runs before filtering, on the
            ' prefix-adjusted number.
            ModuleMain.g_CallSearch.GetMatchingCallItem(oCallItem)
            ModuleMain.g_CallHistory.UpdateHistoryItem(oCallItem, False)

          Else

            ' es ist ein neuer Anruf einer bisher nicht vorhandenen Call-ID

            ' Zuerst gucken ob eine Nummer überhaupt vorliegt
            If .CallNumber.Length > 0 Then

              ' Kontaktinformationen holen
              ModuleMain.g_CallSearch.GetMatchingCallItem(oCallItem)

              ' NumberAnalyzer übergeben
              Me.m_NumberAnalyzer.Analyze(.CallNumber)
              ' CallNumber is overwritten with the filtered number only after the contact lookup.
              With oCallItem
                .CallAreaCode = Me.m_NumberAnalyzer.AreaCode
                .CallCountryCode = Me.m_NumberAnalyzer.CountryCode
                .CallNumber = Me.m_NumberAnalyzer.FilterdNumber
                .CallCountry = Me.m_NumberAnalyzer.Country
                .CallArea = Me.m_NumberAnalyzer.Area
              End With
              ' Entscheidung ob Popup
              If (ModuleMain.g_Configuration.FormPopup.PopUpOnIncomingCall And .CallDirection = CallHistoryItemDirection.Incoming) _
              Or (ModuleMain.g_Configuration.FormPopup.PopUpOnOutgoingCall And .CallDirection = CallHistoryItemDirection.Outgoing) Then
                ' The popup and bringing the window forward happen only for the first event of a
                ' call ID that has a number. Later state changes of the same call do neither.
                Me.DoCommandPopup(oCallItem)
              End If
              ' This checks the main-window setting in FormTipTap, separate from the popup
              ' settings, and applies to incoming calls only.
              If ModuleMain.g_Configuration.FormTipTap.PopUpOnIncomingCall And .CallDirection = CallHistoryItemDirection.Incoming Then
                ' Hauptfenster nach vorne holen
                Me.SendToTopOfDesktop()
              End If

            End If

            ' HistoryListItem hinzufügen
            With ModuleMain.g_CallHistory.AddHistoryItem(oCallItem)
              ' Each new call is selected, so selection moves away from whatever the user had
              ' selected.
              .Selected = True
              .EnsureVisible()
            End With

            ' ähnliche Einträge suchen
            Me.Cursor = Cursors.WaitCursor
            ' Similar records are searched for every new call ID, even one without a number.
            ModuleMain.g_CallSearch.ShowSimilarRecordsInListView(oCallItem)
            Me.Cursor = Cursors.Default

          End If

          ' Buttons aktualisieren
          Me.UpdateButtons(oCallItem)

          ' Analyse ob Fehler vorliegt
          If ModuleMain.g_CallHistory.HasAnError Then
            ' The MsgBox blocks while the timer is off, so buffered calls wait until it is closed.
            MsgBox(ModuleMain.g_CallHistory.ErrorMessage)
          End If

        End With

        ' den alten Ereignis-Puffereintrag (erster) löschen
        Me.m_CallBuffer.RemoveAt(0)

        ' Laufkontrolle
        Me.UpdateCountPanels()

        ' RemoveAt(0) runs before this call. CallEvent may add to m_CallBuffer while pending
        ' messages run here.
        System.Windows.Forms.Application.DoEvents()

      End If

      ' Puffer nach weiteren Anrufen untersuchen
      Me.TimerCallPuffer.Enabled = True

    End Sub

    ''' <summary>
    ''' ändert die Telefonnummer eines Anrufs
    ''' </summary>
    ''' <param name="oCallItem"></param>
    ''' <param name="NewNumber"></param>
    ''' <param name="PrefixAdded">Ziffern zugefügt</param>
    Private Sub ChangeCallNumber(ByVal oCallItem As CallHistoryItem, ByVal NewNumber As String, ByVal PrefixAdded As Boolean)
      ' vielleicht sind die gleich
      If String.Compare(oCallItem.CallNumber, NewNumber, True) = 0 Then Exit Sub
      ' Only when PrefixAdded is True: a length change of exactly one character is accepted only
      ' if the old number is contained in the new one. Other length changes are accepted as they
      ' are. Example: "1234" to "01234" is taken, "1234" to "91235" is rejected.
      If PrefixAdded Then
        If System.Math.Abs(oCallItem.CallNumber.Length - NewNumber.Length) = 1 Then
          ' Nur wenn ein Zeichen hinzugefügt wurde, muss die bisherige Nummer in der neuen enthalten sein
          If NewNumber.IndexOf(oCallItem.CallNumber) >= 0 Then
            oCallItem.CallNumber = NewNumber
          End If
        Else
          oCallItem.CallNumber = NewNumber
        End If
      Else
        ' einfach austauschen
        oCallItem.CallNumber = NewNumber
      End If
    End Sub

    ''' <summary>
    ''' Ausführen nach der Auswahl eines Anrufes
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub m_frmCallInfo_UserClicked() Handles m_frmCallInfo.UserClicked

      ' Answering or dropping happens first and independently of the show-or-foreground branch
      ' below.
      If Me.btnAnswerOrDropCall.Visible And g_Configuration.FormPopup.PopUpClickAnswerDropCall Then

        Me.DoCommandAnswerOrDropCall()

      End If

      If g_Configuration.FormPopup.PopUpClickShowInACT Then

        ' Timer zum Auswerten der Nummer starten
        Me.TimerPopupClick.Interval = 200
        ' Showing the call is deferred about 200 ms to TimerPopupClick_Tick, which stops the timer
        ' and uses m_oPopupCallItem.
        Me.TimerPopupClick.Enabled = True

      Else

        ' TipTap nach vorne
        Me.SendToTopOfDesktop()

      End If

    End Sub

    ''' <summary>
    ''' Ausführen nach dem öffnen des Popup-Fensters
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub m_frmCallInfo_PoppedUp() Handles m_frmCallInfo.PoppedUp

      ' This shows m_oPopupCallItem without clearing it.
      If g_Configuration.FormPopup.PopUpShowInACTAutomatic Then

        ' Anzeigen in ACT
        Me.DoCommandShowCallItem(Me.m_oPopupCallItem)

      End If

    End Sub

    ''' <summary>
    ''' Einen Anruf anzeigen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TimerPopupClick_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerPopupClick.Tick

      ' Timer wieder deaktivieren
      Me.TimerPopupClick.Stop()

      If Not Me.m_oPopupCallItem Is Nothing Then

        Me.DoCommandShowCallItem(Me.m_oPopupCallItem)

      End If

      ' Cleared after use, so one click shows the item once. A further tick without a new item
      ' does nothing.
      Me.m_oPopupCallItem = Nothing

    End Sub

    Private Sub mnuCallNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCallNumber.Click

      Me.DoCommandCallCallItem(Me.GetSelectedCallItem(Me.GetCurrentListView))

    End Sub

    Private Sub mnuEditNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditNote.Click

      Me.txbDescription.Focus()

    End Sub

    Private Sub mnuCopyNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyNumber.Click

      Me.DoCommandCopyNumber(Me.GetSelectedCallItem(Me.GetCurrentListView))

    End Sub

    Private Sub mnuCopyRegion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyRegion.Click

      Me.DoCommandCopyRegion(Me.GetSelectedCallItem(Me.GetCurrentListView))

    End Sub

    Private Sub mnuCopyCountry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyCountry.Click

      Me.DoCommandCopyCountry(Me.GetSelectedCallItem(Me.GetCurrentListView))

    End Sub

    Private Sub mnuSearchNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearchNumber.Click

      Me.DoCommandSearchNumber(Me.GetSelectedCallItem(Me.GetCurrentListView))

    End Sub

    Private Sub mnuShowCallItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowCallItem.Click

      Me.DoCommandShowCallItem(Me.GetSelectedCallItem(Me.GetCurrentListView))

    End Sub

    Private Sub mnuRemoveCallItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveCallItem.Click

      ' Delete and dial always use the call history selection, whichever list is active.
      Me.DoCommandDeleteCallItem(Me.GetSelectedCallItem(Me.lvCallHistory))

    End Sub

    Private Sub mnuDialNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDialNumber.Click

      Me.DoCommandDialNumber(Me.GetSelectedCallItem(Me.lvCallHistory))

    End Sub

    Private Sub mnuRemoveAllCallItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveAllCallItems.Click

      ' The argument is an age in days: 0 removes all items, then 1, 7 and 28.
      Me.DoCommandDeleteOldCallItems(0)

    End Sub

    Private Sub mnuRemoveCallItemOlderThan1Day_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveCallItemOlderThan1Day.Click

      Me.DoCommandDeleteOldCallItems(1)

    End Sub

    Private Sub mnuRemoveCallItemOlderThan7Days_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveCallItemOlderThan7Days.Click

      Me.DoCommandDeleteOldCallItems(7)

    End Sub

    Private Sub mnuRemoveCallItemOlderThan4Weeks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveCallItemOlderThan4Weeks.Click

      Me.DoCommandDeleteOldCallItems(28)

    End Sub

    Private Sub mnuCreateACTHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateACTHistory.Click

      ' abhängig von der gerade aktiven liste
      Select Case Me.GetCurrentListViewType()

        ' From the call history the same item is passed for both arguments. From the search cache
        ' the second argument is the call history selection.
        Case ListViewType.CallHistory

          ' aus CallHistory erstellen
          Me.DoCommandCreateACTHistory(Me.GetSelectedCallItem(Me.lvCallHistory), Me.GetSelectedCallItem(Me.lvCallHistory))

        Case ListViewType.SearchCache

          ' aus CallSearch erstellen braucht zusätzlich noch den Anruf aus der CallHistory
          Me.DoCommandCreateACTHistory(Me.GetSelectedCallItem(Me.lvCallSearch), Me.GetSelectedCallItem(Me.lvCallHistory))

      End Select


    End Sub

    Private Sub mnuShowNumbersOfCurrentACTContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowNumbersOfCurrentACTContact.Click

      Me.DoCommandShowNumbersOfCurrentACTContact()

    End Sub

    Private Sub mnuEditConfigration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditConfigration.Click

      ' The dialog opens once the click is done: under Mono a list's context menu runs inside the
      ' list's mouse handling, which would go on in the form that a reset after the dialog closed.
      Dim oEdit As New Action(Of Configuration.ConfigurationTab)(AddressOf Me.DoCommandEditConfiguration)
      Select Case Me.GetCurrentListViewType()

        Case ListViewType.CallHistory
          Me.BeginInvoke(oEdit, Configuration.ConfigurationTab.Form)

        Case ListViewType.SearchCache
          Me.BeginInvoke(oEdit, Configuration.ConfigurationTab.SearchCache)

        Case Else
          Me.BeginInvoke(oEdit, Configuration.ConfigurationTab.Form)

      End Select

    End Sub

    Private Sub mnuResetSearchCache_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResetSearchCache.Click

      ' Reset and refresh both close the form with Retry, so the caller cannot tell them apart; both
      ' once the menu's click is done (see mnuEditConfigration_Click).
      Me.DialogResult = Windows.Forms.DialogResult.Retry
      Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))

    End Sub

    Private Sub mnuShowCallHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowCallHistory.Click

      Me.SendToTopOfDesktop()

    End Sub

    Private Sub mnuEditPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPreferences.Click

      Me.DoCommandEditConfiguration(Configuration.ConfigurationTab.PopUp)

    End Sub

    Private Sub mnuRefreshSearchCache_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefreshSearchCache.Click

      Me.DialogResult = Windows.Forms.DialogResult.Retry
      Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))

    End Sub

    Private Sub mnuShowInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowInfo.Click

      Me.DoCommandShowInfo()

    End Sub

    Private Sub txbDescription_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbDescription.GotFocus

      ' CallHistoryProzesse aussetzen
      With Me.txbDescription
        .BackColor = System.Drawing.SystemColors.Window
      End With
      ' Call processing is paused while a note is edited, because processing a new call changes
      ' the selected item that LostFocus saves to.
      Me.TimerCallPuffer.Enabled = False

    End Sub

    Private Sub txbDescription_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbDescription.LostFocus

      Dim SelectedItem As CallHistoryItem

      Me.txbDescription.BackColor = System.Drawing.SystemColors.Control

      ' Selektierten Eintrag ermitteln
      SelectedItem = Me.GetSelectedCallItem(Me.lvCallHistory)

      ' With no selected item the edited text is not stored, but call processing is still resumed
      ' below.
      If Not SelectedItem Is Nothing Then

        ' Text longer than 254 characters is cut to its first 254 before saving, and the box then
        ' shows the cut text.
        If SelectedItem.RecordDescription <> Me.txbDescription.Text Then

          ' Änderung eingetreten
          If Me.txbDescription.Text.Length > 254 Then
            ' zuviele Zeichen abschneiden
            Me.txbDescription.Text = Me.txbDescription.Text.Substring(0, 254)
          End If
          SelectedItem.RecordDescription = Me.txbDescription.Text

          ' Eintrag in der Liste und in der Datenbank aktualisieren
          ModuleMain.g_CallHistory.UpdateHistoryItem(SelectedItem, True)

        End If

      End If

      ' CallHistoryProzesse starten
      Me.TimerCallPuffer.Enabled = True

    End Sub

    Private Sub txbDescription_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txbDescription.KeyUp

      Select Case e.KeyCode

        Case Keys.Enter
          ' Moving focus away raises LostFocus, which saves the note.
          Me.lvCallHistory.Focus()

        Case Keys.Escape

          ' Gültigen Text wiederherstellen
          Dim SelectedItem As CallHistoryItem

          SelectedItem = Me.GetSelectedCallItem(Me.lvCallHistory)

          If Not SelectedItem Is Nothing Then
            ' Escape restores the stored text first, so the following LostFocus finds no change
            ' and saves nothing.
            Me.txbDescription.Text = SelectedItem.RecordDescription
          End If

          Me.lvCallHistory.Focus()

      End Select

    End Sub

    Private Sub btnSearchCache_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCache.Click

      ' Suchtext anzeigen
      Me.txbSearchCache.Visible = True
      ' Focusing raises GotFocus, which pauses call processing before the search runs. e is passed
      ' as Nothing.
      Me.txbSearchCache.Focus()

      ' Suche auslösen
      Me.txbSearchCache_TextChanged(Me.txbSearchCache, Nothing)

    End Sub

    Private Sub txbSearchCache_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbSearchCache.TextChanged

      ' Searching starts at 4 characters. Clearing the box after an error raises TextChanged
      ' again, which then does nothing.
      If Me.txbSearchCache.Text.Length > 3 Then

        Me.Cursor = Cursors.WaitCursor

        ModuleMain.g_CallSearch.ShowRecordLookupInListView(Me.txbSearchCache.Text)
        If ModuleMain.g_CallSearch.HasAnError Then

          MsgBox(ModuleMain.g_CallSearch.ErrorMessage)
          ' Textbox info löschen
          Me.txbSearchCache.Text = String.Empty
        End If

        Me.Cursor = Cursors.Default

      End If

    End Sub

    Private Sub txbSearchCache_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbSearchCache.GotFocus

      ' Suchtext anzeigen
      Me.txbSearchCache.Visible = True
      ' Call processing stays paused while the search box has focus and resumes on LostFocus.
      Me.TimerCallPuffer.Enabled = False

    End Sub

    Private Sub txbSearchCache_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbSearchCache.LostFocus

      ' verbergen 
      Me.txbSearchCache.Visible = False
      Me.TimerCallPuffer.Enabled = True

    End Sub

    Private Sub txbSearchCache_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txbSearchCache.KeyUp

      Select Case e.KeyCode

        Case Keys.Enter
          ' Enter selects the first result only when there is one.
          If Me.lvCallSearch.Items.Count > 0 Then
            Me.lvCallSearch.Focus()
            Me.lvCallSearch.Items(0).Selected = True
          End If

        Case Keys.Escape
          Me.lvCallHistory.Focus()

      End Select

    End Sub

#End Region

#Region "Form Init"

    Public Sub Init_Form()

      Dim oScreen As System.Windows.Forms.Screen

      ' einige Werte übertragen.
      With g_Configuration.FormTipTap

        ' Position
        Me.Top = .Top
        Me.Left = .Left

        ' Only the top-left corner is checked. A position outside the working area is moved 10
        ' pixels inside it, e.g. working area top 0, saved Top 2000 gives Top 10. Width and height
        ' are not limited.
        oScreen = System.Windows.Forms.Screen.FromControl(Me)
        If oScreen Is Nothing Then
          Me.Top = 10
          Me.Left = 10
        Else
          ' sichtbare Position prüfen
          If (Me.Top < oScreen.WorkingArea.Top) Or (Me.Top > oScreen.WorkingArea.Bottom) Then
            Me.Top = oScreen.WorkingArea.Top + 10
          End If
          If (Me.Left < oScreen.WorkingArea.Left) Or (Me.Left > oScreen.WorkingArea.Right) Then
            Me.Left = oScreen.WorkingArea.Left + 10
          End If
        End If

        ' Größe hier aus der Config übertragen.
        Me.Width = .Width
        Me.Height = .Height
        ' The splitter position is stored as the height of panelCallHistory.
        Me.panelCallHistory.Height = .SplitterPosition

        If .StartMinimized Then
          Me.WindowState = FormWindowState.Minimized
        Else
          Me.WindowState = FormWindowState.Normal
        End If
      End With

      ' TAPIEx-Steuerelement aus dem sichtbaren Bereich schieben
      Me.TAPIEx.Top = -48

    End Sub

#End Region

#Region "ListView Init"

    Public Sub Init_ListViews()

      ' Listviews initialisieren
      With Me.lvCallHistory
        .BeginUpdate()
        .Clear()
        .View = View.Details
        .MultiSelect = False
        .FullRowSelect = True
        .Sorting = SortOrder.None
        .GridLines = True
        .LabelEdit = False
        .HeaderStyle = ColumnHeaderStyle.Clickable
        .SmallImageList = Me.ilRecordType
        ' Only the call history list gets state images.
        .StateImageList = Me.ilCallState
        .EndUpdate()
        .HideSelection = False
      End With

      With Me.lvCallSearch
        .BeginUpdate()
        .Clear()
        .View = View.Details
        .MultiSelect = False
        .FullRowSelect = True
        .Sorting = SortOrder.None
        .GridLines = True
        .LabelEdit = False
        .HeaderStyle = ColumnHeaderStyle.Clickable
        .SmallImageList = Me.ilRecordType
        .HideSelection = False
        .EndUpdate()
      End With

      'ExtendedColumnHeader
      Dim oColumnHeader As New ExtendedColumnHeader()

      oColumnHeader.AssignImageListToColumnHeader(Me.lvCallHistory, Me.ilExtendedColumnHeader)
      oColumnHeader.AssignImageListToColumnHeader(Me.lvCallSearch, Me.ilExtendedColumnHeader)

    End Sub

#End Region

#Region "Form Activation"

    Public Sub SendToTopOfDesktop()

      ' Fenster nach vorn holen
      If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
      ' A minimized window is restored first, because SetForegroundWindow does not un-minimize it.
      SetForegroundWindow(Me.Handle)

    End Sub

#End Region

#Region "ListView Sort"

    ''' <summary>
    ''' legt eine Sortierung für eine ColumnHeader fest und ermittelt die entsprechende Sortierungsart
    ''' </summary>
    ''' <param name="oListView">ListView</param>
    ''' <param name="ColumnName">Name der Spalte</param>
    ''' <param name="SortDirection">Art der Sortierung</param>
    Public Sub SetSorting(ByVal oListView As ListView, ByVal ColumnName As String, ByVal SortDirection As System.Windows.Forms.SortOrder)

      Dim ColumnHeader As ExtendedColumnHeader

      ' übergebenen Spaltennamen suchen
      For Each ColumnHeader In oListView.Columns

        ' Headers are matched by text in the passed list, and every column
        ' must be an ExtendedColumnHeader for the For Each cast. If several headers share the
        ' text, the last match sets the sorter.
        If ColumnHeader.Text = ColumnName Then

          ' Sortierungsart merken
          ColumnHeader.Sorting = SortDirection

          ' sortierung aktivieren
          oListView.ListViewItemSorter = New ListViewComparer(ColumnHeader.Index, ColumnHeader.DataType, ColumnHeader.Sorting)

        End If

      Next

    End Sub

#End Region

#Region "Executing Commands"

    ''' <summary>
    ''' Führt ein Command aus
    ''' </summary>
    ''' <param name="sCommand">Command</param>
    ''' <param name="sValue">Übergabewert</param>
    ''' <param name="IsFirstRun">Start(?)</param>
    Sub DoCommand(ByVal sCommand As String, ByVal sValue As String, ByVal IsFirstRun As Boolean)
      ' Führt ein Kommando aus
      Me.Activate()
      ' The window is activated before any command runs. The status line is cleared afterwards,
      ' even for unknown commands.
      Me.Focus()
      Me.PrintStatus(g_Res.GetText(GlobalRes.Text.txtExternalCommand, sCommand, sValue))
      ' Commands match without regard to case, either by short alias or by full name. sValue is
      ' passed on unchanged.
      Select Case sCommand.ToLower
        Case "dn", "DialNumber".ToLower

          ' Nummer in ACT anrufen
          Me.DoCommandCallNumber(sValue)

        Case "cn", "CallNumber".ToLower

          ' Nummer in ACT anrufen mit Prefix
          Me.DoCommandCallNumberWithPrefix(sValue)

        Case "snocac", "ShowNumbersOfCurrentACTContact".ToLower

          Me.DoCommandShowNumbersOfCurrentACTContact()

        Case "rtt", "ResetTipTap".ToLower

          ' TipTap2 zurücksetzen
          Me.DoCommandResetTipTap()

        Case "rsc", "ResetSearchCache".ToLower

          Me.DoCommandResetSearchCache()

        Case "sd", "SpeedDial".ToLower

          Try
            ' Integer.Parse throws on empty, non-numeric or out-of-range text. That error, and any
            ' error from the speed dial itself, is shown as a message.
            Me.DoCommandSpeedDial(Integer.Parse(sValue))
          Catch ex As Exception
            MsgBox(ex.Message)
          End Try

        Case Else
          MsgBox(g_Res.GetText(GlobalRes.Text.txtUnknownCommand, sCommand))

      End Select
      ' Not after a reset closed the form: Mono's DoEvents would swallow the end of its message loop.
      If Not Me.IsDisposed Then Me.PrintStatus(String.Empty)
    End Sub

#End Region

End Class
