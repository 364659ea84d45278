' Lets a user maintain three ordered lists of browser tab page settings (contact, group and
' company) in a configuration form, and defines the serializable class that stores those lists
' with a configuration role. loadConfig copies the stored arrays into the Temp fields and fills
' one list view per region. The button and list handlers route to shared doUp, doDown, doAdd,
' doEdit and doDel routines, which change a Temp array and its list view together so that a row
' index is always the array index. saveConfig writes the Temp arrays and the chosen role back only
' when the current user's role allowed editing at load time.
Imports DalraRel.ACTOptimum3.Plugin.Browser

Namespace BrowserTab
''' <summary>
''' Settings page for the browser tab section; each of the three regions is handled by the same
''' routines, parameterised by its list view, buttons, Temp array and list image index (2 contact, 3
''' group, 4 company).
''' </summary>
Public Class clBrowserTabSettings
    Inherits clSettings

    ''' <summary>
    ''' Working copies of the contact, group and company tab settings that the list views edit; row
    ''' n of a list view corresponds to element n of its array, and they reach the configuration
    ''' only through saveConfig.
    ''' </summary>
    Public TabPageSettingsContactTemp() As clTabPageSetting
    Public TabPageSettingsGroupTemp() As clTabPageSetting
    Public TabPageSettingsCompanyTemp() As clTabPageSetting


    ''' <summary>
    ''' Sets up the role selector and the three list views from the stored configuration, then sets
    ''' the move, edit and delete buttons to match the current (empty) selection.
    ''' </summary>
    Public Overrides Sub loadConfig()
        ' m_bchangeRoles is computed once here and later also decides whether saveConfig writes
        ' anything back.
        m_bchangeRoles = roles.checkRole(roles.getRole(m_configuration.conf_BrowserTab.configRole))
        If m_bchangeRoles Then
            Me.m_configForm.tcACTOptimum.TabPages.Item(2).Enabled = True
            Me.m_configForm.cbBrowserTabConfigRights.Items.Clear()
            ' The combo lists role names starting at the current role, so its index is an offset
            ' from the current role's index rather than a role index itself.
            Me.m_configForm.cbBrowserTabConfigRights.Items.AddRange(roles.getRoleNameList(roles.getCurrentRole(), m_ACTFramework.Roles.Role_Restricted))
            ' Converts the stored role to a combo position, e.g. current role index 1 and
            ' configRole 3 give SelectedIndex 2; saveConfig adds the offset back.
            Me.m_configForm.cbBrowserTabConfigRights.SelectedIndex = m_configuration.conf_BrowserTab.configRole - roles.getRoleIndex(roles.getCurrentRole())
            Me.m_configForm.cbBrowserTabConfigRights.Enabled = True
        Else
            Me.m_configForm.tcACTOptimum.TabPages.Item(2).Enabled = False
            Me.m_configForm.cbBrowserTabConfigRights.Items.Clear()
            ' Without the right to change roles the combo shows only the configured role's name,
            ' at position 0, and stays disabled.
            Me.m_configForm.cbBrowserTabConfigRights.Items.Add(roles.getRole(m_configuration.conf_BrowserTab.configRole).Name)
            Me.m_configForm.cbBrowserTabConfigRights.SelectedIndex = 0
            Me.m_configForm.cbBrowserTabConfigRights.Enabled = False
        End If

        ' The Temp arrays are assigned before the lists are filled; if the ItemCheck handlers are
        ' attached, setting Checked below raises them with the new row index, which must already
        ' be valid in the array.
        Me.TabPageSettingsContactTemp = m_configuration.conf_BrowserTab.TabPageSettingsContact
        Me.TabPageSettingsGroupTemp = m_configuration.conf_BrowserTab.TabPageSettingsGroup
        Me.TabPageSettingsCompanyTemp = m_configuration.conf_BrowserTab.TabPageSettingsCompany

        'Kontakte
        Dim i As Integer
        Me.m_configForm.lvBrowserTabContact.Items.Clear()
        If Not Me.TabPageSettingsContactTemp Is Nothing Then
            For i = 0 To Me.TabPageSettingsContactTemp.Length - 1
                With Me.m_configForm.lvBrowserTabContact.Items.Add(Me.TabPageSettingsContactTemp(i).Title, 2)
                    ' A URL may hold several lines joined by CRLF (see doEdit); the list shows
                    ' them run together on one line.
                    .SubItems.Add(Me.TabPageSettingsContactTemp(i).URL.Replace(vbCrLf, ""))
                    .Checked = Me.TabPageSettingsContactTemp(i).Enabled
                End With
            Next
        End If

        'Gruppen
        Me.m_configForm.lvBrowserTabGroup.Items.Clear()
        If Not Me.TabPageSettingsGroupTemp Is Nothing Then
            For i = 0 To Me.TabPageSettingsGroupTemp.Length - 1
                With Me.m_configForm.lvBrowserTabGroup.Items.Add(Me.TabPageSettingsGroupTemp(i).Title, 3)
                    .SubItems.Add(Me.TabPageSettingsGroupTemp(i).URL.Replace(vbCrLf, ""))
                    .Checked = Me.TabPageSettingsGroupTemp(i).Enabled
                End With
            Next
        End If

        'Firmen
        Me.m_configForm.lvBrowserTabCompany.Items.Clear()
        If Not Me.TabPageSettingsCompanyTemp Is Nothing Then
            For i = 0 To Me.TabPageSettingsCompanyTemp.Length - 1
                With Me.m_configForm.lvBrowserTabCompany.Items.Add(Me.TabPageSettingsCompanyTemp(i).Title, 4)
                    .SubItems.Add(Me.TabPageSettingsCompanyTemp(i).URL.Replace(vbCrLf, ""))
                    .Checked = Me.TabPageSettingsCompanyTemp(i).Enabled
                End With
            Next
        End If

        '+++ Kontakte +++
        refreshEnabled(Me.m_configForm.lvBrowserTabContact, Me.m_configForm.cmdBrowserTabUpContact, Me.m_configForm.cmdBrowserTabDownContact, Me.m_configForm.cmdBrowserTabEditContact, Me.m_configForm.cmdBrowserTabDelContact)
        '+++ Gruppen +++
        refreshEnabled(Me.m_configForm.lvBrowserTabGroup, Me.m_configForm.cmdBrowserTabUpGroup, Me.m_configForm.cmdBrowserTabDownGroup, Me.m_configForm.cmdBrowserTabEditGroup, Me.m_configForm.cmdBrowserTabDelGroup)
        '+++ Firmen +++
        refreshEnabled(Me.m_configForm.lvBrowserTabCompany, Me.m_configForm.cmdBrowserTabUpCompany, Me.m_configForm.cmdBrowserTabDownCompany, Me.m_configForm.cmdBrowserTabEditCompany, Me.m_configForm.cmdBrowserTabDelCompany)
    End Sub

    ''' <summary>
    ''' Writes the edited state back only when editing was allowed in loadConfig; otherwise every
    ''' change made on this page is discarded.
    ''' </summary>
    Public Overrides Sub saveConfig()
        If Me.m_bchangeRoles Then
            ' Inverse of the mapping in loadConfig: combo position 2 with the current role at
            ' index 1 stores role 3.
            Me.m_configuration.conf_BrowserTab.configRole = Me.m_configForm.cbBrowserTabConfigRights.SelectedIndex + roles.getRoleIndex(roles.getCurrentRole)
            Me.m_configuration.conf_BrowserTab.TabPageSettingsContact = Me.TabPageSettingsContactTemp
            Me.m_configuration.conf_BrowserTab.TabPageSettingsGroup = Me.TabPageSettingsGroupTemp
            Me.m_configuration.conf_BrowserTab.TabPageSettingsCompany = Me.TabPageSettingsCompanyTemp
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck arrives before the check mark changes, so NewValue is the state to store; Checked
    ''' converts to True and Unchecked to False. e.Index addresses the array directly because rows
    ''' and elements are kept in the same order.
    ''' </summary>
    Public Sub lvBrowserTabContact_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Me.TabPageSettingsContactTemp(e.Index).Enabled = CBool(e.NewValue)
    End Sub

    Public Sub lvBrowserTabGroup_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Me.TabPageSettingsGroupTemp(e.Index).Enabled = CBool(e.NewValue)
    End Sub

    Public Sub lvBrowserTabCompany_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Me.TabPageSettingsCompanyTemp(e.Index).Enabled = CBool(e.NewValue)
    End Sub

    ''' <summary>
    ''' Re-evaluates the button states whenever the selection changes, including the selection doUp
    ''' and doDown make after moving a row.
    ''' </summary>
    Public Sub lvBrowserTabContact_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.refreshEnabled(Me.m_configForm.lvBrowserTabContact, Me.m_configForm.cmdBrowserTabUpContact, Me.m_configForm.cmdBrowserTabDownContact, Me.m_configForm.cmdBrowserTabEditContact, Me.m_configForm.cmdBrowserTabDelContact)
    End Sub

    Public Sub lvBrowserTabGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.refreshEnabled(Me.m_configForm.lvBrowserTabGroup, Me.m_configForm.cmdBrowserTabUpGroup, Me.m_configForm.cmdBrowserTabDownGroup, Me.m_configForm.cmdBrowserTabEditGroup, Me.m_configForm.cmdBrowserTabDelGroup)
    End Sub

    Public Sub lvBrowserTabCompany_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.refreshEnabled(Me.m_configForm.lvBrowserTabCompany, Me.m_configForm.cmdBrowserTabUpCompany, Me.m_configForm.cmdBrowserTabDownCompany, Me.m_configForm.cmdBrowserTabEditCompany, Me.m_configForm.cmdBrowserTabDelCompany)
    End Sub

    ''' <summary>
    ''' Enables buttons only for actions valid on the first selected row: Up is disabled on row 0
    ''' and Down on the last row, so doUp and doDown never reach index -1 or Count. With a single
    ''' row both are disabled; with no selection all four are disabled.
    ''' </summary>
    Private Sub refreshEnabled(ByRef ListView As System.Windows.Forms.ListView, ByRef cmdUp As System.Windows.Forms.Button, ByRef cmdDown As System.Windows.Forms.Button, ByRef cmdEdit As System.Windows.Forms.Button, ByRef cmdDel As System.Windows.Forms.Button)
        Dim min As Integer = 0
        Dim max As Integer = ListView.Items.Count - 1
        If ListView.SelectedIndices.Count > 0 Then
            If ListView.SelectedIndices.Item(0) = min Then
                cmdUp.Enabled = False
            Else
                cmdUp.Enabled = True
            End If
            If ListView.SelectedIndices.Item(0) = max Then
                cmdDown.Enabled = False
            Else
                cmdDown.Enabled = True
            End If
            cmdEdit.Enabled = True
            cmdDel.Enabled = True
        Else
            cmdUp.Enabled = False
            cmdDown.Enabled = False
            cmdEdit.Enabled = False
            cmdDel.Enabled = False
        End If
    End Sub

    ' ---------------------------------
    ' | Ab hier Up Down Add Edit Del  |
    ' ---------------------------------
    Public Sub cmdBrowserTabUpContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doUp(Me.m_configForm.lvBrowserTabContact, Me.TabPageSettingsContactTemp)
    End Sub


    Public Sub cmdBrowserTabUpGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doUp(Me.m_configForm.lvBrowserTabGroup, Me.TabPageSettingsGroupTemp)
    End Sub


    Public Sub cmdBrowserTabUpCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doUp(Me.m_configForm.lvBrowserTabCompany, Me.TabPageSettingsCompanyTemp)
    End Sub


    ''' <summary>
    ''' Swaps the selected row with the one above it in both the list view and the array, then
    ''' selects the moved row at its new position, e.g. selected row 3 swaps with row 2 and row 2
    ''' becomes selected. It relies on refreshEnabled having disabled Up for row 0.
    ''' </summary>
    Public Sub doUp(ByRef ListView As System.Windows.Forms.ListView, ByRef TabPageSettingTemp() As clTabPageSetting)
        Dim i As Integer
        If ListView.SelectedIndices.Count > 0 Then
            i = ListView.SelectedIndices.Item(0)
            ' Clone gives copies that do not yet belong to the list view, so they can be assigned
            ' into the Items slots below; both are taken before anything is overwritten.
            Dim oListViewItem As System.Windows.Forms.ListViewItem = CType(ListView.Items(i).Clone, System.Windows.Forms.ListViewItem)
            Dim oListViewItemTemp As System.Windows.Forms.ListViewItem = CType(ListView.Items(i - 1).Clone, System.Windows.Forms.ListViewItem)
            ' The array elements are swapped the same way as the rows so that row index and array
            ' index keep matching.
            Dim oTabPageSetting As clTabPageSetting = TabPageSettingTemp(i)
            Dim oTabPageSettingTemp As clTabPageSetting = TabPageSettingTemp(i - 1)
            TabPageSettingTemp(i) = oTabPageSettingTemp
            TabPageSettingTemp(i - 1) = oTabPageSetting
            ListView.Items(i) = oListViewItemTemp
            ListView.Items(i - 1) = oListViewItem
            ' Selecting the moved row lets repeated clicks keep moving the same entry.
            ListView.Items(i - 1).Selected = True
        End If
    End Sub


    Public Sub cmdBrowserTabDownContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doDown(Me.m_configForm.lvBrowserTabContact, Me.TabPageSettingsContactTemp)
    End Sub


    Public Sub cmdBrowserTabDownGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doDown(Me.m_configForm.lvBrowserTabGroup, Me.TabPageSettingsGroupTemp)
    End Sub


    Public Sub cmdBrowserTabDownCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doDown(Me.m_configForm.lvBrowserTabCompany, Me.TabPageSettingsCompanyTemp)
    End Sub


    ''' <summary>
    ''' Mirror of doUp: swaps the selected row with the one below, e.g. row 1 with row 2, and
    ''' selects row 2; refreshEnabled keeps Down disabled on the last row so i + 1 stays in range.
    ''' </summary>
    Public Sub doDown(ByRef ListView As System.Windows.Forms.ListView, ByRef TabPageSettingTemp() As clTabPageSetting)
        Dim i As Integer
        If ListView.SelectedIndices.Count > 0 Then
            i = ListView.SelectedIndices.Item(0)
            Dim oListViewItem As System.Windows.Forms.ListViewItem = CType(ListView.Items(i).Clone, System.Windows.Forms.ListViewItem)
            Dim oListViewItemTemp As System.Windows.Forms.ListViewItem = CType(ListView.Items(i + 1).Clone, System.Windows.Forms.ListViewItem)
            Dim oTabPageSetting As clTabPageSetting = TabPageSettingTemp(i)
            Dim oTabPageSettingTemp As clTabPageSetting = TabPageSettingTemp(i + 1)
            TabPageSettingTemp(i) = oTabPageSettingTemp
            TabPageSettingTemp(i + 1) = oTabPageSetting
            ListView.Items(i) = oListViewItemTemp
            ListView.Items(i + 1) = oListViewItem
            ListView.Items(i + 1).Selected = True
        End If
    End Sub

    Public Sub cmdBrowserTabAddContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doAdd(Me.m_configForm.lvBrowserTabContact, Me.TabPageSettingsContactTemp, clPlugin.enmRegion.Contact, 2)
    End Sub


    Public Sub cmdBrowserTabAddGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doAdd(Me.m_configForm.lvBrowserTabGroup, Me.TabPageSettingsGroupTemp, clPlugin.enmRegion.Group, 3)
    End Sub


    Public Sub cmdBrowserTabAddCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doAdd(Me.m_configForm.lvBrowserTabCompany, Me.TabPageSettingsCompanyTemp, clPlugin.enmRegion.Company, 4)
    End Sub


    ''' <summary>
    ''' Shows an empty tab dialog for the given region and, on OK, appends a new enabled setting to
    ''' the array and a matching checked row to the list view. On Cancel nothing changes.
    ''' </summary>
    Public Sub doAdd(ByRef ListView As System.Windows.Forms.ListView, ByRef TabPageSettingTemp() As clTabPageSetting, ByVal region As clPlugin.enmRegion, ByVal ImageIndex As Integer)
        Dim i As Integer
        Dim frmBrowserTabConfig As New frmBrowserTabConfig
        With frmBrowserTabConfig
            .txtTitle.Text = ""
            .txtURL.Text = ""
            .optRefreshUrlAndPage.Checked = True
            ' Fills the dialog's field combo with the region's field names; the begin and end
            ' strings set below are the delimiters the dialog receives to go with those names.
            fillComboBoxFields(.cbFields, region)
            Select Case region
                Case clPlugin.enmRegion.Contact
                    .sFieldBegin = "{!act8.Kontakt."
                    .sFieldEnd = "}"
                Case clPlugin.enmRegion.Group
                    .sFieldBegin = "{!act8.Gruppe."
                    .sFieldEnd = "}"
                Case clPlugin.enmRegion.Company
                    .sFieldBegin = "{!act8.Firma."
                    .sFieldEnd = "}"
            End Select
        End With
        ' Making the dialog owned by the configuration form and showing it modally with that owner
        ' keeps it in front of the form until closed.
        Me.m_configForm.AddOwnedForm(frmBrowserTabConfig)
        Select Case frmBrowserTabConfig.ShowDialog(m_configForm)
            Case DialogResult.OK
                ' ReDim Preserve creates a new, longer array; because the parameter is ByRef, the
                ' caller's Temp field receives it. E.g. length 3 becomes 4 and the new element
                ' sits at index 3, the same index the list row added below gets.
                If Not TabPageSettingTemp Is Nothing Then
                    i = TabPageSettingTemp.Length
                    ReDim Preserve TabPageSettingTemp(i)
                    TabPageSettingTemp(i) = New clTabPageSetting
                Else
                    ' A list that has never had entries is Nothing, so a one-element array is
                    ' created instead.
                    i = 0
                    ReDim TabPageSettingTemp(i)
                    TabPageSettingTemp(i) = New clTabPageSetting
                End If
                With TabPageSettingTemp(i)
                    .Title = frmBrowserTabConfig.txtTitle.Text
                    .URL = frmBrowserTabConfig.txtURL.Text
                    .Refresh = frmBrowserTabConfig.chkRefresh.Checked
                    If frmBrowserTabConfig.optRefreshUrlAndPage.Checked Then
                        .refreshType = clTabPageSetting.enmRefreshType.refreshUrlAndPage
                    ElseIf frmBrowserTabConfig.optRefreshOnlyPage.Checked Then
                        .refreshType = clTabPageSetting.enmRefreshType.refreshOnlyPage
                    Else
                        .refreshType = clTabPageSetting.enmRefreshType.refreshUrlAndPage
                    End If
                    .UTF8Encoding = frmBrowserTabConfig.chkUTF8.Checked
                    .Enabled = True
                End With
                ' The row is added after the array element exists, so an ItemCheck raised by
                ' setting Checked finds element i.
                With ListView.Items.Add(TabPageSettingTemp(i).Title, ImageIndex)
                    .SubItems.Add(TabPageSettingTemp(i).URL.Replace(vbCrLf, ""))
                    .Checked = True
                End With
            Case DialogResult.Cancel
        End Select
    End Sub

    ''' <summary>
    ''' Adds the display name of every field descriptor the framework reports for the region to the
    ''' combo, then preselects the first entry, which requires at least one name in the list.
    ''' </summary>
    Public Sub fillComboBoxFields(ByVal ComboBox As System.Windows.Forms.ComboBox, ByVal View As clPlugin.enmRegion)
        Select Case View
            Case clPlugin.enmRegion.Contact
                Dim contactDescriptors() As Act.Framework.Contacts.ContactFieldDescriptor = m_ACTFramework.Contacts.GetContactFieldDescriptors()
                Dim contactFieldDescriptor As Act.Framework.Contacts.ContactFieldDescriptor
                For Each contactFieldDescriptor In contactDescriptors
                    ComboBox.Items.Add(contactFieldDescriptor.DisplayName)
                Next
            Case clPlugin.enmRegion.Group
                Dim groupDescriptors() As Act.Framework.Groups.GroupFieldDescriptor = m_ACTFramework.Groups.GetGroupFieldDescriptors()
                Dim groupFieldDescriptor As Act.Framework.Groups.GroupFieldDescriptor
                For Each groupFieldDescriptor In groupDescriptors
                    ComboBox.Items.Add(groupFieldDescriptor.DisplayName)
                Next
            Case clPlugin.enmRegion.Company
                Dim companyDescriptors() As Act.Framework.Companies.CompanyFieldDescriptor = m_ACTFramework.Companies.GetCompanyFieldDescriptors()
                Dim companyFieldDescriptor As Act.Framework.Companies.CompanyFieldDescriptor
                For Each companyFieldDescriptor In companyDescriptors
                    ComboBox.Items.Add(companyFieldDescriptor.DisplayName)
                Next
        End Select
        ComboBox.SelectedIndex = 0
    End Sub

    Public Sub cmdBrowserTabEditContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doEdit(Me.m_configForm.lvBrowserTabContact, Me.TabPageSettingsContactTemp, clPlugin.enmRegion.Contact)
    End Sub


    Public Sub cmdBrowserTabEditGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doEdit(Me.m_configForm.lvBrowserTabGroup, Me.TabPageSettingsGroupTemp, clPlugin.enmRegion.Group)
    End Sub


    Public Sub cmdBrowserTabEditCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doEdit(Me.m_configForm.lvBrowserTabCompany, Me.TabPageSettingsCompanyTemp, clPlugin.enmRegion.Company)
    End Sub

    ''' <summary>
    ''' Opens the tab dialog pre-filled from the selected setting and, on OK, overwrites that
    ''' setting and refreshes its row text. The Enabled flag is left as the check box set it, and
    ''' Cancel changes nothing.
    ''' </summary>
    Public Sub doEdit(ByRef ListView As System.Windows.Forms.ListView, ByRef TabPageSettingTemp() As clTabPageSetting, ByVal View As clPlugin.enmRegion)
        If ListView.SelectedIndices.Count > 0 Then
            Dim j As Integer
            Dim oListIndex As Integer = ListView.SelectedIndices.Item(0)
            Dim frmBrowserTabConfig As New frmBrowserTabConfig
            With frmBrowserTabConfig
                .txtTitle.Text = TabPageSettingTemp(oListIndex).Title
                ' Stored URLs separate lines with CRLF; removing CR and splitting on LF restores
                ' the text box lines, e.g. "a" CRLF "b" becomes the lines "a" and "b".
                Dim strURL As String = TabPageSettingTemp(oListIndex).URL.Replace(vbCr, "")
                .txtURL.Lines = strURL.Split(vbLf.ToCharArray())
                .chkRefresh.Checked = TabPageSettingTemp(oListIndex).Refresh
                ' Any refreshType other than the two known values shows as refresh URL and page.
                If TabPageSettingTemp(oListIndex).refreshType = clTabPageSetting.enmRefreshType.refreshUrlAndPage Then
                    .optRefreshUrlAndPage.Checked = True
                ElseIf TabPageSettingTemp(oListIndex).refreshType = clTabPageSetting.enmRefreshType.refreshOnlyPage Then
                    .optRefreshOnlyPage.Checked = True
                Else
                    .optRefreshUrlAndPage.Checked = True
                End If
                .chkUTF8.Checked = TabPageSettingTemp(oListIndex).UTF8Encoding

                Me.fillComboBoxFields(.cbFields, View)
                Select Case View
                    Case clPlugin.enmRegion.Contact
                        .sFieldBegin = "{!act8.Kontakt."
                        .sFieldEnd = "}"
                    Case clPlugin.enmRegion.Group
                        .sFieldBegin = "{!act8.Gruppe."
                        .sFieldEnd = "}"
                    Case clPlugin.enmRegion.Company
                        .sFieldBegin = "{!act8.Firma."
                        .sFieldEnd = "}"
                End Select
            End With
            Me.m_configForm.AddOwnedForm(frmBrowserTabConfig)
            Select Case frmBrowserTabConfig.ShowDialog(m_configForm)
                Case DialogResult.OK
                    'TabPageSetting-KOnfig anpassen
                    With TabPageSettingTemp(oListIndex)
                        .Title = frmBrowserTabConfig.txtTitle.Text
                        ' Rebuilds the URL from the text box lines joined by CRLF, e.g. lines "x"
                        ' and "y" give "x" CRLF "y"; an empty text box has no lines and leaves the
                        ' URL as an empty string.
                        .URL = ""
                        If frmBrowserTabConfig.txtURL.Lines.Length > 0 Then
                            .URL = frmBrowserTabConfig.txtURL.Lines(0).Replace(vbCrLf, "")
                            For j = 1 To frmBrowserTabConfig.txtURL.Lines.Length - 1
                                .URL += vbCrLf & frmBrowserTabConfig.txtURL.Lines(j).Replace(vbCrLf, "")
                            Next
                        End If
                        .Refresh = frmBrowserTabConfig.chkRefresh.Checked
                        If frmBrowserTabConfig.optRefreshUrlAndPage.Checked Then
                            .refreshType = clTabPageSetting.enmRefreshType.refreshUrlAndPage
                        ElseIf frmBrowserTabConfig.optRefreshOnlyPage.Checked Then
                            .refreshType = clTabPageSetting.enmRefreshType.refreshOnlyPage
                        Else
                            .refreshType = clTabPageSetting.enmRefreshType.refreshUrlAndPage
                        End If
                        .UTF8Encoding = frmBrowserTabConfig.chkUTF8.Checked
                    End With

                    'ListView-Content anpassen
                    ListView.Items(oListIndex).Text = TabPageSettingTemp(oListIndex).Title
                    ' The list row shows the URL with its line breaks removed, the same way
                    ' loadConfig and doAdd display it.
                    ListView.Items(oListIndex).SubItems(1).Text = TabPageSettingTemp(oListIndex).URL.Replace(vbCrLf, "")
                Case DialogResult.Cancel
            End Select
        End If
    End Sub

    Public Sub cmdBrowserTabDelContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doDel(Me.m_configForm.lvBrowserTabContact, Me.TabPageSettingsContactTemp)
    End Sub


    Public Sub cmdBrowserTabDelGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doDel(Me.m_configForm.lvBrowserTabGroup, Me.TabPageSettingsGroupTemp)
    End Sub


    Public Sub cmdBrowserTabDelCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.doDel(Me.m_configForm.lvBrowserTabCompany, Me.TabPageSettingsCompanyTemp)
    End Sub


    ''' <summary>
    ''' After a Yes to the confirmation prompt, removes the selected row and its array element.
    ''' Later elements shift down one place so the remaining rows and elements stay aligned.
    ''' </summary>
    Public Sub doDel(ByRef ListView As System.Windows.Forms.ListView, ByRef TabPageSettingTemp() As clTabPageSetting)
        Dim i As Integer
        If ListView.SelectedIndices.Count > 0 Then
            Select Case MsgBox("Wollen Sie diesen Eintrag wirklich löschen?", MsgBoxStyle.YesNo)
                Case MsgBoxResult.Yes
                    Dim oIndex As Integer = ListView.SelectedIndices.Item(0)
                    ListView.Items.RemoveAt(oIndex)
                    ' Shifts elements after the removed one down, e.g. length 4 removing index 1
                    ' copies 2 to 1 and 3 to 2; the now-duplicated last slot is then cut off.
                    For i = oIndex To TabPageSettingTemp.Length - 2
                        TabPageSettingTemp(i) = TabPageSettingTemp(i + 1)
                    Next
                    ' Shrinking by one returns the new array to the caller's Temp field through
                    ' ByRef; deleting the only entry leaves an empty array rather than Nothing,
                    ' which doAdd and loadConfig both accept.
                    ReDim Preserve TabPageSettingTemp(TabPageSettingTemp.Length - 2)
                Case MsgBoxResult.No
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Performs no validation for this page and returns an empty string on every call.
    ''' </summary>
    Public Overrides Function checkSettings() As String
        Return ""
    End Function
End Class

''' <summary>
''' Serializable storage for the three tab setting lists and the role required to edit them;
''' configRole defaults to the standard role.
''' </summary>
<Serializable()> _
Public Class clConfigBrowserTab
    Public TabPageSettingsContact() As clTabPageSetting
    Public TabPageSettingsGroup() As clTabPageSetting
    Public TabPageSettingsCompany() As clTabPageSetting
    Public configRole As Integer = clRoles.enmRoles.Standard

    ''' <summary>
    ''' Returns False as soon as any list holds a Nothing entry or an entry whose URL is Nothing,
    ''' since loadConfig reads Title and calls URL.Replace on every entry. A list that is itself
    ''' Nothing is accepted.
    ''' </summary>
    Public Function checkSettings() As Boolean
        If Not Me.TabPageSettingsContact Is Nothing Then
            For Each oPageSetting As clTabPageSetting In Me.TabPageSettingsContact
                If oPageSetting Is Nothing Then
                    Return False
                Else
                    If oPageSetting.URL Is Nothing Then
                        Return False
                    End If
                End If
            Next
        End If
        If Not Me.TabPageSettingsGroup Is Nothing Then
            For Each oPageSetting As clTabPageSetting In Me.TabPageSettingsGroup
                If oPageSetting Is Nothing Then
                    Return False
                Else
                    If oPageSetting.URL Is Nothing Then
                        Return False
                    End If
                End If
            Next
        End If
        If Not Me.TabPageSettingsCompany Is Nothing Then
            For Each oPageSetting As clTabPageSetting In Me.TabPageSettingsCompany
                If oPageSetting Is Nothing Then
                    Return False
                Else
                    If oPageSetting.URL Is Nothing Then
                        Return False
                    End If
                End If
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Replaces every Nothing URL with an empty string so loadConfig can display the entry. Nothing
    ''' entries are left in place, so checkSettings can still return False afterwards, even though
    ''' this function returns True on every call.
    ''' </summary>
    Public Function repairSettings() As Boolean
        If Not Me.TabPageSettingsContact Is Nothing Then
            For Each oPageSetting As clTabPageSetting In Me.TabPageSettingsContact
                If Not oPageSetting Is Nothing Then
                    If oPageSetting.URL Is Nothing Then
                        oPageSetting.URL = ""
                    End If
                End If
            Next
        End If
        If Not Me.TabPageSettingsGroup Is Nothing Then
            For Each oPageSetting As clTabPageSetting In Me.TabPageSettingsGroup
                If Not oPageSetting Is Nothing Then
                    If oPageSetting.URL Is Nothing Then
                        oPageSetting.URL = ""
                    End If
                End If
            Next
        End If
        If Not Me.TabPageSettingsCompany Is Nothing Then
            For Each oPageSetting As clTabPageSetting In Me.TabPageSettingsCompany
                If Not oPageSetting Is Nothing Then
                    If oPageSetting.URL Is Nothing Then
                        oPageSetting.URL = ""
                    End If
                End If
            Next
        End If
        Return True
    End Function

End Class
End Namespace
