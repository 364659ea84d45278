' Moves settings between the shared g_Configuration object and the controls of the configuration
' dialog, and handles the dialog's events. SetConfigurationValues fills the controls from
' g_Configuration and from the TAPI manager's line list. ChangeConfigurationValues, run by both
' the OK and Accept buttons, writes the controls back. Adding or removing a data source changes
' g_Configuration at once rather than waiting for OK. Four change flags, read through read-only
' properties, tell the caller what must be rebuilt. Validating handlers check required text,
' FormConfiguration_Closing runs them again unless the dialog was cancelled, and a timer polls the
' clipboard for a remote URL while the custom connection is chosen.
Option Strict On
Option Explicit On 

Imports TipTap2.Configuration.Settings

Namespace Configuration
    Partial Public Class FormConfiguration
        Inherits System.Windows.Forms.Form


        ''' <summary>
        ''' Run this before the dialog is shown. Each list it fills (TAPI lines, removal periods,
        ''' popup durations, data sources, columns) is cleared first, so calling it again adds no
        ''' duplicates. Tapi supplies only the line names; everything else comes from
        ''' g_Configuration through the local Config reference. Because it calls SpeedDialList.Reset
        ''' on an empty list, loading can itself change the configuration.
        ''' </summary>
        Public Sub SetConfigurationValues(ByVal Tapi As TapiManager)
            'Load all Values and set it
            Dim Config As TipTapConfiguration = g_Configuration
            Dim i As Integer

            cbxTAPIDevice.Items.Clear()
            'Load and select TAPI Line
            Dim LineID As Integer = 0
            ' The device name match ignores case, so a configured "isdn line" selects a line
            ' reported as "ISDN Line". With no match LineID stays 0, so the first line is
            ' selected. If several lines match, the last one's index wins, because Add returns
            ' each new index.
            For i = 0 To Tapi.LineCount - 1
                If Tapi.LineName(i).ToLower = Config.Tapi.DeviceName.ToLower Then
                    'At first store the name of the TAPI line
                    LineID = cbxTAPIDevice.Items.Add(Tapi.LineName(i))
                Else
                    'populate the combobox
                    cbxTAPIDevice.Items.Add(Tapi.LineName(i))
                End If
            Next
            'Set the selected name in the combobox (none without any TAPI line)
            If cbxTAPIDevice.Items.Count > 0 Then cbxTAPIDevice.SelectedIndex = LineID

            ckUseIdleStateAsDisconnectEvent.Checked = Config.Tapi.UseIdleStateAsDisconnectEvent
            ckTAPILogging.Checked = Config.Tapi.EnableLogging

            ckUseOwnDialSettings.Checked = Config.Tapi.UseOwnDialSettings
            txbDialPrefix.Text = Config.Tapi.DialPrefix
            lbDialPrefix.Enabled = Config.Tapi.UseOwnDialSettings
            txbDialPrefix.Enabled = Config.Tapi.UseOwnDialSettings

            ckIncomingCallRemovePrefix.Checked = Config.Tapi.IncomingCallRemovePrefix
            ' Enabled is set from the stored flag here rather than left to
            ' ckIncomingCallRemovePrefix_CheckedChanged. Assigning Checked a value it already
            ' holds raises no CheckedChanged event, so the handler would not run for an unchanged
            ' value.
            txbIncomingCallRemovePrefix.Enabled = Config.Tapi.IncomingCallRemovePrefix
            txbIncomingCallRemovePrefix.Text = Config.Tapi.IncomingCallPrefix

            ckOutgoingCallRemovePrefix.Checked = Config.Tapi.OutgoingCallRemovePrefix
            txbOutgoingCallRemovePrefix.Enabled = Config.Tapi.OutgoingCallRemovePrefix
            txbOutgoingCallRemovePrefix.Text = Config.Tapi.OutgoingCallPrefix

            ckIncomingCallAddPrefix.Checked = Config.Tapi.IncomingCallAddPrefix
            txbIncomingCallAddPrefix.Enabled = Config.Tapi.IncomingCallAddPrefix
            txbIncomingCallAddPrefix.Text = Config.Tapi.IncomingCallAddPrefixes

            ckOutgoingCallAddPrefix.Checked = Config.Tapi.OutgoingCallAddPrefix
            txbOutgoingCallAddPrefix.Enabled = Config.Tapi.OutgoingCallAddPrefix
            txbOutgoingCallAddPrefix.Text = Config.Tapi.OutgoingCallAddPrefixes

            ckShowInTaskbar.Checked = Config.FormTipTap.ShowInTaskbar
            ckStartMinimized.Checked = Config.FormTipTap.StartMinimized
            ckPopUpOnIncomingCall.Checked = Config.FormTipTap.PopUpOnIncomingCall

            ' A RemoveOldCalls value of -1 means the option is off, and any value from 0 up ticks
            ' the check box. The four entries must stay in this order, because the Select below
            ' picks them by index: 0 all, 1 one day, 2 seven days, 3 four weeks.
            ckRemoveOldCalls.Checked = Config.FormTipTap.RemoveOldCalls > -1
            cbxRemoveOldCalls.Items.Clear()
            cbxRemoveOldCalls.Items.Add(m_Res.GetText(TipTapConfigurationRes.Text.txtRemoveAll))
            cbxRemoveOldCalls.Items.Add(m_Res.GetText(TipTapConfigurationRes.Text.txtOneDay))
            cbxRemoveOldCalls.Items.Add(m_Res.GetText(TipTapConfigurationRes.Text.txt7Days))
            cbxRemoveOldCalls.Items.Add(m_Res.GetText(TipTapConfigurationRes.Text.txt4Weeks))
            ' Stored day counts map to entries as 0 to index 0, 1 to 1, 7 to 2 and 28 to 3. Both
            ' -1 (off) and any other number show the four-week entry, so a stored 14 saved with
            ' the box ticked becomes 28.
            Select Case Config.FormTipTap.RemoveOldCalls
                Case -1
                    cbxRemoveOldCalls.SelectedIndex = 3
                Case 0
                    cbxRemoveOldCalls.SelectedIndex = 0
                Case 1
                    cbxRemoveOldCalls.SelectedIndex = 1
                Case 7
                    cbxRemoveOldCalls.SelectedIndex = 2
                Case 28
                    cbxRemoveOldCalls.SelectedIndex = 3
                Case Else
                    cbxRemoveOldCalls.SelectedIndex = 3
            End Select

            ckPopupPopupOnIncomingCall.Checked = Config.FormPopup.PopUpOnIncomingCall
            ckPopupPopupOnOutgoingCalls.Checked = Config.FormPopup.PopUpOnOutgoingCall
            ckPopupShowInACTAutomatic.Checked = Config.FormPopup.PopUpShowInACTAutomatic
            optPopupClickShowCallHistory.Checked = Config.FormPopup.PopUpClickShowCallHistory
            optPopUpClickShowInACT.Checked = Config.FormPopup.PopUpClickShowInACT
            ckPopupClickAnswerDropCall.Checked = Config.FormPopup.PopUpClickAnswerDropCall
            ' The durations are offered as fixed strings, and the one equal to PopupDuration is
            ' selected. ChangeConfigurationValues later turns the chosen text back into a number
            ' with CInt.
            Dim arrValue() As Integer = New Integer() {0, 3, 5, 10, 15}
            cbxPopupDuration.Items.Clear()
            For i = 0 To arrValue.Length - 1
                cbxPopupDuration.Items.Add(arrValue(i).ToString)
                If arrValue(i) = Config.FormPopup.PopupDuration Then
                    cbxPopupDuration.SelectedIndex = i
                End If
            Next
            ' SelectedIndex is -1 when the stored duration is not in the list and 0 when the
            ' stored duration is 0. Both cases end on index 1, the "3" entry, so a stored 0 or 7
            ' is shown as 3.
            If cbxPopupDuration.SelectedIndex <= 0 Then
                cbxPopupDuration.SelectedIndex = 1
            End If

            lvDataSources.Items.Clear()
            Dim newItem As Windows.Forms.ListViewItem
            ' Each row shows the source name and keeps the source's ID in Tag, which
            ' cmdRemoveDataSource_Click uses to find the entry. The source's own Tag text, which
            ' cmdAddDataSource_Click fills with the options, becomes the second column.
            For Each Item As DataSourceItem In Config.DataSourceList
                'Populate the Listview
                With Item
                    newItem = lvDataSources.Items.Add(.Name)
                    newItem.Tag = .ID
                    newItem.ImageIndex = CInt(.Type) '<--Bitmaps must start with TipTapDataSourceTypes!
                    newItem.SubItems.Add(.Tag)
                End With
            Next
            ' These two calls run once the list is complete, in the same order the add and remove
            ' handlers use them.
            CheckDataSourceCount()
            AutoSizeListViewColumns()
            ' Setting this check box can raise ckDataSourceAddZeroToNumbers_CheckedChanged, which
            ' marks the search cache changed. The flag is cleared again further down.
            ckDataSourceAddZeroToNumbers.Checked = Config.Tapi.AddZeroToNumberWhileMissing


            'ACTRemote Options
            optACTRemoteConnectionStandard.Checked = Config.ACTRemote.ConnectionStandard
            optACTRemoteConnectionCustom.Checked = Config.ACTRemote.ConnectionUserDefined
            txbACTRemoteURL.Text = Config.ACTRemote.URL

            'Colums for the Call History
            lstCallHistoryColumns.Items.Clear()
            ' The list box holds the ColumnItem objects themselves. That lets
            ' ChangeConfigurationValues update their Checked state and re-add them in the order
            ' the user left them.
            For Each Item As ColumnItem In g_Configuration.LVCallHistory.Columns
                i = lstCallHistoryColumns.Items.Add(Item)
                ' SetItemChecked raises ItemCheck when it changes an item's state, and
                ' lstCallHistoryColumns_ItemCheck then sets m_bColumnsChanged.
                lstCallHistoryColumns.SetItemChecked(i, Item.Checked)
            Next
            ' Both flags are cleared only after the controls are filled, because the loading above
            ' can set them through the event handlers. Clearing them earlier would report changes
            ' the user never made.
            m_bColumnsChanged = False
            m_bSearchCacheChanged = False

            'load the speed dial numbers
            If Config.SpeedDialList.Count = 0 Then
                ' Reset is called on an empty list before it is read, and whatever entries it
                ' leaves are then copied into the boxes.
                Config.SpeedDialList.Reset()
            End If
            ' Only indices 0 to 9 have a description and number text box pair. Entries past the
            ' tenth fall through the Select and are not shown, and a box pair with no matching
            ' entry keeps its old text.
            For i = 0 To Config.SpeedDialList.Count - 1
                Select Case i
                    Case 0
                        txbSpeedDialDescription0.Text = Config.SpeedDialList.Item(i).Description
                        txbSpeedDialNumber0.Text = Config.SpeedDialList.Item(i).Number
                    Case 1
                        txbSpeedDialDescription1.Text = Config.SpeedDialList.Item(i).Description
                        txbSpeedDialNumber1.Text = Config.SpeedDialList.Item(i).Number
                    Case 2
                        txbSpeedDialDescription2.Text = Config.SpeedDialList.Item(i).Description
                        txbSpeedDialNumber2.Text = Config.SpeedDialList.Item(i).Number
                    Case 3
                        txbSpeedDialDescription3.Text = Config.SpeedDialList.Item(i).Description
                        txbSpeedDialNumber3.Text = Config.SpeedDialList.Item(i).Number
                    Case 4
                        txbSpeedDialDescription4.Text = Config.SpeedDialList.Item(i).Description
                        txbSpeedDialNumber4.Text = Config.SpeedDialList.Item(i).Number
                    Case 5
                        txbSpeedDialDescription5.Text = Config.SpeedDialList.Item(i).Description
                        txbSpeedDialNumber5.Text = Config.SpeedDialList.Item(i).Number
                    Case 6
                        txbSpeedDialDescription6.Text = Config.SpeedDialList.Item(i).Description
                        txbSpeedDialNumber6.Text = Config.SpeedDialList.Item(i).Number
                    Case 7
                        txbSpeedDialDescription7.Text = Config.SpeedDialList.Item(i).Description
                        txbSpeedDialNumber7.Text = Config.SpeedDialList.Item(i).Number
                    Case 8
                        txbSpeedDialDescription8.Text = Config.SpeedDialList.Item(i).Description
                        txbSpeedDialNumber8.Text = Config.SpeedDialList.Item(i).Number
                    Case 9
                        txbSpeedDialDescription9.Text = Config.SpeedDialList.Item(i).Description
                        txbSpeedDialNumber9.Text = Config.SpeedDialList.Item(i).Number
                End Select
            Next
            ' Only the local reference is cleared; g_Configuration itself stays as it is.
            Config = Nothing
        End Sub

        ''' <summary>
        ''' Copies the controls back into g_Configuration field by field; both cmdOK_Click and
        ''' cmdAccept_Click call it. The writes go straight into the shared object, and
        ''' FormConfiguration_Closing's validation does not undo them. Prefix texts are saved even
        ''' while their check boxes are off, so a disabled prefix keeps its text for the next time.
        ''' </summary>
        Public Sub ChangeConfigurationValues()
            Dim Config As TipTapConfiguration = g_Configuration
            Dim i As Integer

            Config.Tapi.DeviceName = cbxTAPIDevice.Text

            'Logging
            If Config.Tapi.EnableLogging <> ckTAPILogging.Checked Then
                ' m_bTAPIProtocolChanged is set only on an actual change, so saving with the
                ' logging option untouched leaves it False.
                Config.Tapi.EnableLogging = ckTAPILogging.Checked
                m_bTAPIProtocolChanged = True 'This will reset Logging
            End If

            Config.Tapi.UseOwnDialSettings = ckUseOwnDialSettings.Checked
            Config.Tapi.DialPrefix = txbDialPrefix.Text

            Config.Tapi.UseIdleStateAsDisconnectEvent = ckUseIdleStateAsDisconnectEvent.Checked

            Config.Tapi.IncomingCallRemovePrefix = ckIncomingCallRemovePrefix.Checked
            Config.Tapi.IncomingCallPrefix = txbIncomingCallRemovePrefix.Text
            Config.Tapi.OutgoingCallRemovePrefix = ckOutgoingCallRemovePrefix.Checked
            Config.Tapi.OutgoingCallPrefix = txbOutgoingCallRemovePrefix.Text

            Config.Tapi.IncomingCallAddPrefix = ckIncomingCallAddPrefix.Checked
            Config.Tapi.IncomingCallAddPrefixes = txbIncomingCallAddPrefix.Text
            Config.Tapi.OutgoingCallAddPrefix = ckOutgoingCallAddPrefix.Checked
            Config.Tapi.OutgoingCallAddPrefixes = txbOutgoingCallAddPrefix.Text
            ' The flag is set only when the taskbar option differs from the stored value. Nothing
            ' in this file clears it or m_bTAPIProtocolChanged, so once either is set it stays set
            ' for the life of this form.
            If Config.FormTipTap.ShowInTaskbar <> ckShowInTaskbar.Checked Then
                Config.FormTipTap.ShowInTaskbar = ckShowInTaskbar.Checked
                m_bShowInTaskbarChanged = True
            End If

            'Options
            Config.Tapi.AddZeroToNumberWhileMissing = ckDataSourceAddZeroToNumbers.Checked
            Config.FormTipTap.StartMinimized = ckStartMinimized.Checked
            Config.FormTipTap.PopUpOnIncomingCall = ckPopUpOnIncomingCall.Checked
            ' This reverses the mapping in SetConfigurationValues, matching on the localized entry
            ' text. Unticked gives -1; otherwise the result is 0, 1, 7 or 28 days, and an
            ' unmatched text falls back to 28.
            If ckRemoveOldCalls.Checked = False Then
                Config.FormTipTap.RemoveOldCalls = -1
            Else
                Select Case cbxRemoveOldCalls.Text
                    Case m_Res.GetText(TipTapConfigurationRes.Text.txtRemoveAll)
                        Config.FormTipTap.RemoveOldCalls = 0
                    Case m_Res.GetText(TipTapConfigurationRes.Text.txtOneDay)
                        Config.FormTipTap.RemoveOldCalls = 1
                    Case m_Res.GetText(TipTapConfigurationRes.Text.txt7Days)
                        Config.FormTipTap.RemoveOldCalls = 7
                    Case m_Res.GetText(TipTapConfigurationRes.Text.txt4Weeks)
                        Config.FormTipTap.RemoveOldCalls = 28
                    Case Else
                        Config.FormTipTap.RemoveOldCalls = 28
                End Select
            End If
            ' The text is one of the strings added in SetConfigurationValues, so for example "10"
            ' becomes 10.
            Config.FormPopup.PopupDuration = CInt(cbxPopupDuration.Text)

            Config.FormPopup.PopUpOnIncomingCall = ckPopupPopupOnIncomingCall.Checked
            Config.FormPopup.PopUpOnOutgoingCall = ckPopupPopupOnOutgoingCalls.Checked
            Config.FormPopup.PopUpShowInACTAutomatic = ckPopupShowInACTAutomatic.Checked
            Config.FormPopup.PopUpClickShowCallHistory = optPopupClickShowCallHistory.Checked
            Config.FormPopup.PopUpClickShowInACT = optPopUpClickShowInACT.Checked
            Config.FormPopup.PopUpClickAnswerDropCall = ckPopupClickAnswerDropCall.Checked

            'ACTRemote Options - Standard= default from dialog, Custom=user defined
            Config.ACTRemote.ConnectionStandard = optACTRemoteConnectionStandard.Checked
            Config.ACTRemote.ConnectionUserDefined = optACTRemoteConnectionCustom.Checked
            Config.ACTRemote.URL = txbACTRemoteURL.Text

            'Save the speed dial numbers
            If Config.SpeedDialList.Count = 0 Then
                ' Reset runs on an empty list here too, so the loop below has entries to write the
                ' ten box pairs into.
                Config.SpeedDialList.Reset()
            End If
            ' As when loading, entry i is written from box pair i, and only pairs 0 to 9 exist.
            ' Entries past the tenth keep their values.
            For i = 0 To Config.SpeedDialList.Count - 1
                Select Case i
                    Case 0
                        Config.SpeedDialList.Item(i).Description = txbSpeedDialDescription0.Text
                        Config.SpeedDialList.Item(i).Number = txbSpeedDialNumber0.Text
                    Case 1
                        Config.SpeedDialList.Item(i).Description = txbSpeedDialDescription1.Text
                        Config.SpeedDialList.Item(i).Number = txbSpeedDialNumber1.Text
                    Case 2
                        Config.SpeedDialList.Item(i).Description = txbSpeedDialDescription2.Text
                        Config.SpeedDialList.Item(i).Number = txbSpeedDialNumber2.Text
                    Case 3
                        Config.SpeedDialList.Item(i).Description = txbSpeedDialDescription3.Text
                        Config.SpeedDialList.Item(i).Number = txbSpeedDialNumber3.Text
                    Case 4
                        Config.SpeedDialList.Item(i).Description = txbSpeedDialDescription4.Text
                        Config.SpeedDialList.Item(i).Number = txbSpeedDialNumber4.Text
                    Case 5
                        Config.SpeedDialList.Item(i).Description = txbSpeedDialDescription5.Text
                        Config.SpeedDialList.Item(i).Number = txbSpeedDialNumber5.Text
                    Case 6
                        Config.SpeedDialList.Item(i).Description = txbSpeedDialDescription6.Text
                        Config.SpeedDialList.Item(i).Number = txbSpeedDialNumber6.Text
                    Case 7
                        Config.SpeedDialList.Item(i).Description = txbSpeedDialDescription7.Text
                        Config.SpeedDialList.Item(i).Number = txbSpeedDialNumber7.Text
                    Case 8
                        Config.SpeedDialList.Item(i).Description = txbSpeedDialDescription8.Text
                        Config.SpeedDialList.Item(i).Number = txbSpeedDialNumber8.Text
                    Case 9
                        Config.SpeedDialList.Item(i).Description = txbSpeedDialDescription9.Text
                        Config.SpeedDialList.Item(i).Number = txbSpeedDialNumber9.Text
                End Select
            Next

            'Colums for the Call History
            Config = Nothing
            ' The columns are rebuilt in the list box's current order. The order set with the move
            ' buttons therefore becomes the call-history column order.
            g_Configuration.LVCallHistory.Columns.Clear()
            Dim ColumnItem As ColumnItem
            For i = 0 To lstCallHistoryColumns.Items.Count - 1
                ColumnItem = CType(lstCallHistoryColumns.Items(i), ColumnItem)
                ' The object taken from the list box is the ColumnItem that was shown, so its
                ' Checked state is set from its check box before it is re-added.
                ColumnItem.Checked = lstCallHistoryColumns.GetItemChecked(i)
                g_Configuration.LVCallHistory.Columns.Add(ColumnItem)
            Next
        End Sub

        ''' <summary>
        ''' Writes the controls into g_Configuration. cmdOK_Click makes the same call, so both
        ''' buttons store identical values.
        ''' </summary>
        Private Sub cmdAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
            ChangeConfigurationValues()
        End Sub

        ''' <summary>
        ''' Read by the caller after the dialog. It is True once a column was checked, unchecked or
        ''' moved since SetConfigurationValues.
        ''' </summary>
        Public ReadOnly Property ColumnsChanged() As Boolean
            Get
                Return m_bColumnsChanged
            End Get
        End Property

        ''' <summary>
        ''' True after a data source was added or removed, or the add-zero option was toggled, since
        ''' SetConfigurationValues.
        ''' </summary>
        Public ReadOnly Property SearchCacheChanged() As Boolean
            Get
                Return m_bSearchCacheChanged
            End Get
        End Property

        ''' <summary>
        ''' True when ChangeConfigurationValues found that the logging option had changed.
        ''' </summary>
        Public ReadOnly Property TAPIProtocolChanged() As Boolean
            Get
                Return m_bTAPIProtocolChanged
            End Get
        End Property

        ''' <summary>
        ''' True when ChangeConfigurationValues found that the show-in-taskbar option had changed.
        ''' </summary>
        Public ReadOnly Property ShowInTaskbarChanged() As Boolean
            Get
                Return m_bShowInTaskbarChanged
            End Get
        End Property


        Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
            ChangeConfigurationValues()

        End Sub

        ''' <summary>
        ''' Stores the remote-connection fields in g_Configuration before FormDataSource opens, so
        ''' they are saved even when that dialog is cancelled. After a name clash the same dialog
        ''' instance is shown again. ShowDialog leaves it undisposed, so the user's earlier input is
        ''' still there to edit.
        ''' </summary>
        Private Sub cmdAddDataSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddDataSource.Click
            ' Save new Data Source
            Dim Config As TipTapConfiguration = g_Configuration
            Config.ACTRemote.ConnectionStandard = optACTRemoteConnectionStandard.Checked
            Config.ACTRemote.ConnectionUserDefined = optACTRemoteConnectionCustom.Checked
            Config.ACTRemote.URL = txbACTRemoteURL.Text
            Config = Nothing

            Dim DialogDataSource As New FormDataSource
            Dim NewItem As DataSourceItem
            Do
                DialogDataSource.ShowDialog()

                ' Any result other than OK leaves the handler without adding anything.
                If DialogDataSource.DialogResult = DialogResult.OK Then
                    'Insert new item into the configuration
                    NewItem = New DataSourceItem
                    With NewItem
                        .Type = TipTapDataSourceType.ACT
                        ' The name is a fixed prefix plus the server and the database. A second
                        ' source with the same server and database text therefore gets the same
                        ' name and is refused below.
                        .Name = "ACT!, " & DialogDataSource.txbACTServerName.Text & ", " & DialogDataSource.txbACTDatabaseName.Text
                        .Connection = DialogDataSource.txbACTServerName.Text
                        .DataQuery = DialogDataSource.txbACTDatabaseName.Text
                        'Add Options as Tag
                        .Tag = DialogDataSource.txbOptions.Text.Trim
                    End With
                    'redo loop when name already exists
                    If g_Configuration.DataSourceList.Contains(NewItem.Name) Then
                        MsgBox(String.Format(m_Res.GetText(TipTapConfigurationRes.Text.DataSourceAlreadyExist, NewItem.Name)), MsgBoxStyle.Information)
                    Else
                        Exit Do 'Leave the loop if the name is not used.
                    End If
                Else
                    Exit Sub
                End If
            Loop

            ' The new item goes into g_Configuration at once, not when OK is pressed. Its ID is
            ' kept in the row's Tag so that removal can find it.
            g_Configuration.DataSourceList.Add(NewItem)
            With lvDataSources.Items.Add(NewItem.Name, CInt(NewItem.Type))
                .SubItems.Add(NewItem.Tag)
                .Tag = NewItem.ID
            End With
            CheckDataSourceCount()
            AutoSizeListViewColumns()
            ' Adding a source invalidates the search cache, and the caller reads this through
            ' SearchCacheChanged.
            m_bSearchCacheChanged = True
        End Sub

        ''' <summary>
        ''' Only the first selected row is removed. Its Tag holds the Guid stored when the row was
        ''' created, which identifies the entry in DataSourceList, and the entry is removed from
        ''' g_Configuration immediately.
        ''' </summary>
        Private Sub cmdRemoveDataSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveDataSource.Click
            If lvDataSources.SelectedItems.Count = 0 Then
                Exit Sub  'No selection
            End If
            Dim ID As Guid = CType(lvDataSources.SelectedItems(0).Tag, Guid)
            g_Configuration.DataSourceList.Remove(ID)
            lvDataSources.SelectedItems(0).Remove()
            CheckDataSourceCount()
            AutoSizeListViewColumns()
            m_bSearchCacheChanged = True
        End Sub

        Private Sub cmdTAPIProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTAPIProperties.Click
            ' Uses the device name now shown in the combo box, which may not be saved yet. This
            ' form's window handle is passed as an Int32.
            g_Tapi.ShowProperties(cbxTAPIDevice.Text, Me.Handle.ToInt32)
        End Sub


        ''' <summary>
        ''' Each of the four prefix check boxes enables only its own text box. The matching
        ''' Validating handlers require text only while that box is checked.
        ''' </summary>
        Private Sub ckIncomingCallRemovePrefix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckIncomingCallRemovePrefix.CheckedChanged
            txbIncomingCallRemovePrefix.Enabled = ckIncomingCallRemovePrefix.Checked
        End Sub


        Private Sub ckOutgoingCallRemovePrefix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckOutgoingCallRemovePrefix.CheckedChanged
            txbOutgoingCallRemovePrefix.Enabled = ckOutgoingCallRemovePrefix.Checked
        End Sub

        Private Sub ckIncomingCallAddPrefix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckIncomingCallAddPrefix.CheckedChanged
            txbIncomingCallAddPrefix.Enabled = ckIncomingCallAddPrefix.Checked
        End Sub


        Private Sub ckOutgoingCallAddPrefix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckOutgoingCallAddPrefix.CheckedChanged
            txbOutgoingCallAddPrefix.Enabled = ckOutgoingCallAddPrefix.Checked
        End Sub

        ''' <summary>
        ''' Toggling the add-zero option marks the search cache for a rebuild, even if it is toggled
        ''' back afterwards.
        ''' </summary>
        Private Sub ckDataSourceAddZeroToNumbers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckDataSourceAddZeroToNumbers.CheckedChanged
            m_bSearchCacheChanged = True
        End Sub

        ''' <summary>
        ''' Trims the URL in place and rejects an empty one only while the custom connection is
        ''' chosen. During normal validation, setting e.Cancel keeps focus in the box.
        ''' FormConfiguration_Closing also calls this with its own event args, and there e.Cancel
        ''' stops the form from closing. An empty error text clears the icon.
        ''' </summary>
        Private Sub txbACTRemoteURL_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbACTRemoteURL.Validating
            Dim txb As TextBox = CType(sender, TextBox)
            txb.Text = txb.Text.Trim()

            If txb.Text.Length = 0 And optACTRemoteConnectionCustom.Checked = True Then
                ErrorProvider.SetError(txb, "URL fehlt.")
                e.Cancel = True
            Else
                ErrorProvider.SetError(txb, "")
            End If
            If e.Cancel Then
                txb.Focus()
            End If
            txb = Nothing
        End Sub

        ''' <summary>
        ''' At least one call-history column must stay checked; otherwise leaving the list or
        ''' closing the form is cancelled.
        ''' </summary>
        Private Sub lstCallHistoryColumns_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles lstCallHistoryColumns.Validating
            'Check, if Call history columns are checked
            If lstCallHistoryColumns.CheckedItems.Count = 0 Then
                ErrorProvider.SetError(CType(sender, CheckedListBox), "Eine Spalte muss angehakt sein.")
                e.Cancel = True
            Else
                ErrorProvider.SetError(CType(sender, CheckedListBox), "")
            End If
        End Sub

        ''' <summary>
        ''' Same rule as the URL check: the text is trimmed, so "  0 " becomes "0", and it is
        ''' required only while ckIncomingCallRemovePrefix is checked.
        ''' </summary>
        Private Sub txbIncomingCallRemovePrefix_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbIncomingCallRemovePrefix.Validating
            Dim txb As TextBox = CType(sender, TextBox)
            txb.Text = txb.Text.Trim()

            If txb.Text.Length = 0 And ckIncomingCallRemovePrefix.Checked = True Then
                ErrorProvider.SetError(txb, "Präfix fehlt.")
                e.Cancel = True
            Else
                ErrorProvider.SetError(txb, "")
            End If
            If e.Cancel Then
                txb.Focus()
            End If
            txb = Nothing
        End Sub

        ''' <summary>
        ''' Identical to the incoming check, but tied to ckOutgoingCallRemovePrefix.
        ''' </summary>
        Private Sub txbOutgoingCallRemovePrefix_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbOutgoingCallRemovePrefix.Validating
            Dim txb As TextBox = CType(sender, TextBox)
            txb.Text = txb.Text.Trim()

            If txb.Text.Length = 0 And ckOutgoingCallRemovePrefix.Checked = True Then
                ErrorProvider.SetError(txb, "Präfix fehlt.")
                e.Cancel = True
            Else
                ErrorProvider.SetError(txb, "")
            End If
            If e.Cancel Then
                txb.Focus()
            End If
            txb = Nothing
        End Sub

        ''' <summary>
        ''' Requires text only while ckIncomingCallAddPrefix is checked; the text is trimmed first.
        ''' </summary>
        Private Sub txbIncomingCallAddPrefix_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbIncomingCallAddPrefix.Validating
            Dim txb As TextBox = CType(sender, TextBox)
            txb.Text = txb.Text.Trim()

            If txb.Text.Length = 0 And ckIncomingCallAddPrefix.Checked = True Then
                ErrorProvider.SetError(txb, "Präfix fehlt.")
                e.Cancel = True
            Else
                ErrorProvider.SetError(txb, "")
            End If
            If e.Cancel Then
                txb.Focus()
            End If
            txb = Nothing
        End Sub

        ''' <summary>
        ''' Requires text only while ckOutgoingCallAddPrefix is checked; the text is trimmed first.
        ''' </summary>
        Private Sub txbOutgoingCallAddPrefix_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbOutgoingCallAddPrefix.Validating
            Dim txb As TextBox = CType(sender, TextBox)
            txb.Text = txb.Text.Trim()

            If txb.Text.Length = 0 And ckOutgoingCallAddPrefix.Checked = True Then
                ErrorProvider.SetError(txb, "Präfix fehlt.")
                e.Cancel = True
            Else
                ErrorProvider.SetError(txb, "")
            End If
            If e.Cancel Then
                txb.Focus()
            End If
            txb = Nothing
        End Sub

        Private Sub FormConfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
            ' Mono: the designer's SetError calls (and SetConfigurationValues') put an error window
            ' beside each control, and Mono's scaling of the form before Load moved those windows a
            ' second time, out of sight. A fresh provider (same icon) makes a window only on an error.
            ErrorProvider = New System.Windows.Forms.ErrorProvider(Me) With {.Icon = ErrorProvider.Icon}
        End Sub

        ''' <summary>
        ''' Polling is stopped before the Cancel check, so it ends on every close attempt. The
        ''' checks are skipped when DialogResult is Cancel. Every validator gets the same e, and any
        ''' failing one sets e.Cancel to True. A later check that passes never sets it back, so one
        ''' empty required field keeps the form open.
        ''' </summary>
        Private Sub FormConfiguration_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
            'Validation of fields-------------------------------------------------
            TimerClipboard.Enabled = False
            If Me.DialogResult = DialogResult.Cancel Then Exit Sub
            If optACTRemoteConnectionCustom.Checked Then
                txbACTRemoteURL_Validating(txbACTRemoteURL, e)
            End If
            If ckIncomingCallRemovePrefix.Checked Then
                txbIncomingCallRemovePrefix_Validating(txbIncomingCallRemovePrefix, e)
            End If
            If ckOutgoingCallRemovePrefix.Checked Then
                txbOutgoingCallRemovePrefix_Validating(txbOutgoingCallRemovePrefix, e)
            End If
            If ckIncomingCallAddPrefix.Checked Then
                txbIncomingCallAddPrefix_Validating(txbIncomingCallAddPrefix, e)
            End If
            If ckOutgoingCallAddPrefix.Checked Then
                txbOutgoingCallAddPrefix_Validating(txbOutgoingCallAddPrefix, e)
            End If
            ' Unlike the other checks, which run only when their option is on, the column check
            ' always runs.
            lstCallHistoryColumns_Validating(lstCallHistoryColumns, e)
        End Sub


        ''' <summary>
        ''' Any check or uncheck marks the columns changed. That includes the ones raised by
        ''' SetItemChecked while loading or while moving a column.
        ''' </summary>
        Private Sub lstCallHistoryColumns_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCallHistoryColumns.ItemCheck
            m_bColumnsChanged = True
        End Sub

        ''' <summary>
        ''' Moves the selected column up one place by inserting its object again above and removing
        ''' the old entry. The check state is read first and re-applied to the new position. Example
        ''' with A, B, C and C selected (index 2): inserting at 1 gives A, C, B, C, and RemoveAt(3)
        ''' gives A, C, B, with index 1 selected. The first item cannot move up.
        ''' </summary>
        Private Sub cmdMoveCallHistoryColumnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveCallHistoryColumnUp.Click
            'Column up

            If lstCallHistoryColumns.SelectedItem Is Nothing Then Exit Sub

            Dim Index As Integer = lstCallHistoryColumns.SelectedIndex
            Dim Checked As Boolean = lstCallHistoryColumns.GetItemChecked(Index)

            If Index = 0 Then Exit Sub

            'insert and select the item
            lstCallHistoryColumns.Items.Insert(Index - 1, lstCallHistoryColumns.SelectedItem)
            'As the Items collection just stores the reference, remove the existing item.
            lstCallHistoryColumns.Items.RemoveAt(Index + 1)
            lstCallHistoryColumns.SelectedIndex = Index - 1
            lstCallHistoryColumns.SetItemChecked(Index - 1, Checked)
            m_bColumnsChanged = True
        End Sub


        ''' <summary>
        ''' Moves the selected column down. Inserting at Index + 2 places the copy just below the
        ''' next item before the original is removed. Example with A, B, C and A selected: inserting
        ''' at 2 gives A, B, A, C, and RemoveAt(0) gives B, A, C, with index 1 selected. The last
        ''' item cannot move down.
        ''' </summary>
        Private Sub cmdMoveCallHistoryColumnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveCallHistoryColumnDown.Click
            'Column down

            If lstCallHistoryColumns.SelectedItem Is Nothing Then Exit Sub

            Dim Index As Integer = lstCallHistoryColumns.SelectedIndex
            Dim Checked As Boolean = lstCallHistoryColumns.GetItemChecked(Index)

            If Index = lstCallHistoryColumns.Items.Count - 1 Then Exit Sub

            'insert and select the item
            lstCallHistoryColumns.Items.Insert(Index + 2, lstCallHistoryColumns.SelectedItem)
            'As the Items collection just stores the reference, remove the existing item.
            lstCallHistoryColumns.Items.RemoveAt(Index)
            lstCallHistoryColumns.SelectedIndex = Index + 1
            lstCallHistoryColumns.SetItemChecked(Index + 1, Checked)
            m_bColumnsChanged = True
        End Sub

        ''' <summary>
        ''' Choosing the custom connection enables the URL box and starts clipboard polling.
        ''' Unchecking it does not stop the timer; TimerClipboard_Tick then only re-arms itself.
        ''' </summary>
        Private Sub optACTRemoteConnectionCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optACTRemoteConnectionCustom.CheckedChanged
            If optACTRemoteConnectionCustom.Checked = True Then
                txbACTRemoteURL.Enabled = True
                TimerClipboard.Enabled = True
            End If
        End Sub


        ''' <summary>
        ''' Choosing the standard connection disables the URL box and clears any URL error, since an
        ''' empty URL is rejected only for a custom connection.
        ''' </summary>
        Private Sub optACTRemoteConnectionStandard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optACTRemoteConnectionStandard.CheckedChanged
            If optACTRemoteConnectionStandard.Checked = True Then
                txbACTRemoteURL.Enabled = False
                ErrorProvider.SetError(txbACTRemoteURL, "")
            End If
        End Sub
        ''' <summary>
        ''' Polling runs only while the remote tab is selected and the custom connection is chosen.
        ''' </summary>
        Private Sub TabControl_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.TabIndexChanged
            If TabControl.SelectedTab Is tabACTRemote Then
                If optACTRemoteConnectionCustom.Checked = True Then
                    TimerClipboard.Enabled = True
                Else
                    TimerClipboard.Enabled = False
                End If
            Else
                TimerClipboard.Enabled = False
            End If
        End Sub
        Private Sub TimerClipboard_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerClipboard.Tick
            TimerClipboard.Enabled = False
            If optACTRemoteConnectionCustom.Checked = True Then
                Dim DataObj As IDataObject = Clipboard.GetDataObject
                If Not DataObj Is Nothing Then
                    Dim DataObjText As Object = DataObj.GetData("System.String", True)
                    If Not DataObjText Is Nothing Then
                        Dim Text As String = DataObjText.ToString()
                        If Text.Length <= 256 Then
                            If Text.IndexOf("tcp://") = 0 And Text.IndexOf("/ACTOptimum.ACTRemote") > 0 Then
                                tabACTRemote.Show()
                                txbACTRemoteURL.Text = Text
                                ' The error provider shows a notice here, not an error. The next
                                ' URL validation finds non-empty text and clears it.
                                ErrorProvider.SetError(txbACTRemoteURL, "Wurde aktualisiert!")
                                TimerClipboard.Enabled = False
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
            TimerClipboard.Enabled = True
        End Sub

        ''' <summary>
        ''' Switches to the popup tab, picked by its ConfigurationTab position in TabPages.
        ''' </summary>
        Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
            TabControl.SelectedTab = TabControl.TabPages.Item(ConfigurationTab.PopUp)
        End Sub
    End Class
End Namespace
