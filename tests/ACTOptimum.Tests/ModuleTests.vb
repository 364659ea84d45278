Imports System.Xml
Imports DalraRel.ACTOptimum3.Plugin

''' <summary>The modules ACTPlus, ACTReplace2, AutoNum2, BrowserTab and SchnellSuche5 as clACTOptimum joins them (trial mode).</summary>
Public Class ModuleTests

    ''' <summary>The sample database with 12 more contacts (no customer number, city Bonn) and 4 more groups.</summary>
    Private Shared Function BigSample() As String
        ' The file name is fixed, so each call overwrites the file the previous call wrote.
        Dim f As String = Path.Combine(Host.ConfigHome, "ActSampleBig.xml")
        Dim doc As New XmlDocument
        doc.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ActSample.xml"))
        ' The clones copy every attribute of this template contact except id, LASTNAME and CITY,
        ' and they are appended as siblings next to the original contacts.
        Dim contact As XmlElement = CType(doc.SelectSingleNode("//Contact[@LASTNAME='Weber']"), XmlElement)
        Dim group As XmlElement = CType(doc.SelectSingleNode("//Group"), XmlElement)
        For i As Integer = 1 To 12
            Dim c As XmlElement = CType(contact.CloneNode(True), XmlElement)
            ' A new GUID per clone keeps the ids distinct; without it every copy would carry the
            ' template's id.
            c.SetAttribute("id", Guid.NewGuid.ToString)
            c.SetAttribute("LASTNAME", "Test" & i)
            c.SetAttribute("CITY", "Bonn")
            contact.ParentNode.AppendChild(c)
            ' Only iterations 1 to 4 add a group, named "Gruppe 1" to "Gruppe 4"; with the three
            ' sample groups this gives the 7 that the trial test counts.
            If i <= 4 Then
                Dim g As XmlElement = CType(group.CloneNode(True), XmlElement)
                g.SetAttribute("id", Guid.NewGuid.ToString)
                g.SetAttribute("GROUPNAME", "Gruppe " & i)
                group.ParentNode.AppendChild(g)
            End If
        Next
        ' The folder may not exist on a fresh machine; Save needs it, and CreateDirectory does
        ' nothing when it is already there.
        Directory.CreateDirectory(Host.ConfigHome)
        doc.Save(f)
        Return f
    End Function

    Private Shared Function Contact(ByVal h As Host, ByVal lastName As String) As Act.Framework.Contacts.Contact
        ' Scans all contacts and compares LASTNAME exactly; First throws when no contact matches
        ' and returns the first one when several share the name.
        Return h.App.ActFramework.Contacts.GetContacts(Nothing).Cast(Of Act.Framework.Contacts.Contact).First(Function(c) CStr(h.App.ActFramework.Contacts.GetContactFieldDescriptor("LASTNAME", True).GetValue(c)) = lastName)
    End Function

    Private Shared Function Value(ByVal h As Host, ByVal lastName As String, ByVal field As String) As String
        ' Looks the contact up again on every call, so the value read is the stored state after a
        ' module has written it.
        Return CStr(h.App.ActFramework.Contacts.GetContactFieldDescriptor(field, True).GetValue(Contact(h, lastName)))
    End Function

    Private Shared Function MenuItem(ByVal h As Host, ByVal view As String, ByVal text As clRes.enmResTextMenu) As MenuItem
        ' Finds the view control by name, then its "lvRecords" list, and matches the context menu
        ' entry by the plug-in's resource text; the entry exists only after the module has been
        ' enabled.
        Dim grid As ListView = Host.Find(Of ListView)(h.App.Controls.Find(view, True).First, "lvRecords")
        Return grid.ContextMenu.MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = h.Plugin.m_Res.GetTextMenu(text))
    End Function

    Private Shared Sub SelectRecords(ByVal h As Host, ByVal view As String, ByVal ParamArray names As String())
        Dim v As Act.UI.RecordListView = CType(h.App.Controls.Find(view, True).First, Act.UI.RecordListView)
        ' Any view name other than "GroupListView" uses the current company list.
        Dim list As Act.Framework.MutableEntities.MutableEntityList = If(view = "GroupListView", CType(h.App.ApplicationState.CurrentGroupList, Act.Framework.MutableEntities.MutableEntityList), h.App.ApplicationState.CurrentCompanyList)
        ' Names that match no record are silently skipped, and the selection follows the list's
        ' order rather than the order of names.
        v.SelectRecords(list.Cast(Of Act.Framework.MutableEntities.MutableEntity).Where(Function(e) names.Contains(e.DisplayText)).Select(Function(e) e.ID))
    End Sub

    ''' <summary>Texts of the message boxes answered with the given result.</summary>
    Private Shared Function Answer(ByVal texts As List(Of String), ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f)
                   ' Message box forms keep their text in a private msgbox_text field, read here
                   ' by reflection; any other form falls back to its caption.
                   Dim t As Reflection.FieldInfo = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   texts.Add(If(t Is Nothing, f.Text, CStr(t.GetValue(f))))
                   ' Setting DialogResult on a modal form ends its ShowDialog, which is what the
                   ' Host handlers require.
                   f.DialogResult = result
               End Sub
    End Function

    <Fact>
    Public Sub ACTPlus_GroupAndCompanyLists_CountInStatusBar_ContextMenuSearchesAndCollectsContacts()
        Using h As New Host
            h.App.Show()
            h.Plugin.piACTPlus.enable()
            h.App.UIGroupManager.ShowListView()
            ' The count text is read from the second status-bar panel right after the list is
            ' shown.
            Assert.Equal("3 Gruppen von 3 Gruppen", h.App.StatusBar.Panels(1).Text)

            SelectRecords(h, "GroupListView", "Kunden Süd", "Messe Hannover 2024")
            ' Two selected groups yield 6 contacts, and the click switches the window to the
            ' contact list view.
            MenuItem(h, "GroupListView", clRes.enmResTextMenu.GetContactsGroup).PerformClick()
            Assert.Equal("Act.UI.IContactListView", h.App.CurrentViewName)
            Assert.Equal(6, h.App.ApplicationState.CurrentContactList.Count)

            ' Needed again because the previous click left the contact list view showing.
            h.App.UIGroupManager.ShowListView()
            SelectRecords(h, "GroupListView", "Newsletter")
            ' With one of the three groups selected, searching the unselected ones leaves 2 on the
            ' list; the following search then narrows that list to the single selected group.
            MenuItem(h, "GroupListView", clRes.enmResTextMenu.SearchNotSelectedGroups).PerformClick()
            Assert.Equal("2 Gruppen von 3 Gruppen", h.App.StatusBar.Panels(1).Text)
            SelectRecords(h, "GroupListView", "Kunden Süd")
            MenuItem(h, "GroupListView", clRes.enmResTextMenu.SearchSelectedGroups).PerformClick()
            Assert.Equal("Kunden Süd", h.App.ApplicationState.CurrentGroupList.GetMutableEntity(0).DisplayText)
            Assert.Equal("1 Gruppe von 3 Gruppen", h.App.StatusBar.Panels(1).Text)

            h.App.UICompanyManager.ShowListView()
            Assert.Equal("3 Firmen von 3 Firmen", h.App.StatusBar.Panels(1).Text)
            SelectRecords(h, "CompanyListView", "Müller Maschinenbau GmbH", "Schneider Logistik AG")
            ' Two selected companies yield 5 contacts.
            MenuItem(h, "CompanyListView", clRes.enmResTextMenu.GetContactsCompany).PerformClick()
            Assert.Equal(5, h.App.ApplicationState.CurrentContactList.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ACTPlus_TrialMode_RefusesMoreThanFiveSelectedEntries()
        Dim texts As New List(Of String)
        Using h As New Host(dataFile:=BigSample())
            h.App.Show()
            h.Plugin.piACTPlus.enable()
            h.App.UIGroupManager.ShowListView()
            ' Five selected groups are exactly at the limit, so the search runs and the list
            ' shrinks to 5.
            SelectRecords(h, "GroupListView", "Kunden Süd", "Newsletter", "Gruppe 1", "Gruppe 2", "Gruppe 3")
            MenuItem(h, "GroupListView", clRes.enmResTextMenu.SearchSelectedGroups).PerformClick()
            Assert.Equal(5, h.App.ApplicationState.CurrentGroupList.Count)
            ' The list is reset to all 7 groups, because after the previous search only 5 are on
            ' it and six could not be selected.
            h.App.ApplicationState.CurrentGroupList = h.App.ActFramework.Groups.GetGroups(Nothing)
            SelectRecords(h, "GroupListView", "Kunden Süd", "Newsletter", "Gruppe 1", "Gruppe 2", "Gruppe 3", "Gruppe 4")
            ' Six selected groups exceed the limit: a message box appears, is answered with OK,
            ' and the list stays at all 7 groups.
            h.WithDialogs(Sub() MenuItem(h, "GroupListView", clRes.enmResTextMenu.SearchSelectedGroups).PerformClick(), Answer(texts, DialogResult.OK))
            Assert.Equal(7, h.App.ApplicationState.CurrentGroupList.Count)
        End Using
        ' Checked after the Using block; Single also asserts that exactly one message box
        ' appeared.
        Assert.Contains("höchstens 5", texts.Single)
    End Sub

    ''' <summary>Opens the module's dialog from its menu entry; fill sets its controls and clicks (after the dialog's own start), other dialogs (message boxes) get the result.</summary>
    Private Shared Sub RunDialog(Of T As Form)(ByVal h As Host, ByVal urn As clRes.enmResTextURN, ByVal fill As Action(Of T), Optional ByVal messages As List(Of String) = Nothing, Optional ByVal result As DialogResult = DialogResult.OK)
        h.ClickWithDialogs(urn, Sub(f)
                                    If TypeOf f Is T Then
                                        ' BeginInvoke queues fill on the dialog's own message
                                        ' loop, so it runs after the dialog's startup code; the
                                        ' dialog is then closed unless fill's click already closed
                                        ' it.
                                        f.BeginInvoke(Sub()
                                                          fill(CType(f, T))
                                                          If f.Visible Then f.Close()
                                                      End Sub)
                                    Else
                                        ' Without a messages list, the texts go into a throwaway
                                        ' list and only the answer matters.
                                        Answer(If(messages, New List(Of String)), result)(f)
                                    End If
                                End Sub)
    End Sub

    Private Shared Sub Replace(ByVal f As ACTReplace2.frmACTReplace2, ByVal field As String, ByVal search As String, ByVal replaceBy As String, ByVal currentList As Boolean, ByVal caseSensitive As Boolean, Optional ByVal separator As String = "")
        Host.Find(Of ComboBox)(f, "cbField").SelectedItem = field
        Host.Find(Of ComboBox)(f, "cbSuchen").Text = search
        Host.Find(Of ComboBox)(f, "cbErsetzen").Text = replaceBy
        Host.Find(Of RadioButton)(f, If(currentList, "optCurrentList", "optCompleteList")).Checked = True
        Host.Find(Of CheckBox)(f, "chkCaseSensitiv").Checked = caseSensitive
        ' An empty separator unchecks separator mode, while the text box is still set to "".
        Host.Find(Of CheckBox)(f, "chkSeparator").Checked = separator <> ""
        Host.Find(Of TextBox)(f, "txtSeparator").Text = separator
        Host.Find(Of Button)(f, "cmdErsetzen").PerformClick()
    End Sub

    <Fact>
    Public Sub ACTReplace2_CurrentList_ReplacesWithCaseOption()
        Using h As New Host
            h.Plugin.piACTReplace.enable()
            h.App.ApplicationState.CurrentContactList = h.App.ActFramework.Contacts.GetContacts(Nothing)
            h.App.UIContactManager.ShowListView()
            ' Case-sensitive: "stuttgart" does not match the stored "Stuttgart", so the next
            ' assertion sees the city unchanged.
            RunDialog(Of ACTReplace2.frmACTReplace2)(h, clRes.enmResTextURN.MSACTReplacePlugin, Sub(f) Replace(f, "Ort", "stuttgart", "Stgt.", True, True))
            Assert.Equal("Stuttgart", Value(h, "Müller", "CITY"))
            ' The same search without case sensitivity replaces the whole value in both checked
            ' contacts on the current list.
            RunDialog(Of ACTReplace2.frmACTReplace2)(h, clRes.enmResTextURN.MSACTReplacePlugin, Sub(f) Replace(f, "Ort", "stuttgart", "Stgt.", True, False))
            Assert.Equal("Stgt.", Value(h, "Müller", "CITY"))
            Assert.Equal("Stgt.", Value(h, "Schmidt", "CITY"))
        End Using
    End Sub

    <Fact>
    Public Sub ACTReplace2_AllRecords_PhoneFieldGetsItsRawNumber_SeparatorModeReplacesListItems()
        Using h As New Host
            ' Update stores the changed department before the dialog runs; without it the replace
            ' would not see the three-item value.
            h.App.ActFramework.Contacts.GetContactFieldDescriptor("DEPARTMENT", True).SetValue(Contact(h, "Wagner"), "Einkauf; Vertrieb ;Service")
            Contact(h, "Wagner").Update()
            h.Plugin.piACTReplace.enable()
            ' Only numbers beginning with "+49 711 " change; the stored raw number becomes the
            ' bare digits "0711234510", and a "+49 40" number is left as it was.
            RunDialog(Of ACTReplace2.frmACTReplace2)(h, clRes.enmResTextURN.MSACTReplacePlugin, Sub(f) Replace(f, "Telefon", "+49 711 ", "0711 ", False, False))
            ' In separator mode each ";" item is trimmed before it is compared, so " Vertrieb "
            ' matches "vertrieb" regardless of case. The items are joined again without spaces,
            ' and a whole value equal to the search is also replaced.
            RunDialog(Of ACTReplace2.frmACTReplace2)(h, clRes.enmResTextURN.MSACTReplacePlugin, Sub(f) Replace(f, "Abteilung", "vertrieb", "Verkauf", False, False, ";"))
            Assert.Equal("0711 2345-10", Value(h, "Müller", "BUSINESS_PHONE"))
            Assert.Equal("0711234510", h.App.ActFramework.PhoneManager.GetPhoneNumberFieldDescriptor("BUSINESS_PHONE").GetValue(Contact(h, "Müller")).RawNumber)
            Assert.Equal("+49 40 8765-12", Value(h, "Fischer", "BUSINESS_PHONE"))
            Assert.Equal("Einkauf;Verkauf;Service", Value(h, "Wagner", "DEPARTMENT"))
            Assert.Equal("Verkauf", Value(h, "Schmidt", "DEPARTMENT"))
            Assert.Equal("Disposition", Value(h, "Fischer", "DEPARTMENT"))
        End Using
    End Sub

    <Fact>
    Public Sub ACTReplace2_TrialMode_StopsAfterTenRecords()
        Dim texts As New List(Of String)
        Using h As New Host(dataFile:=BigSample())
            h.Plugin.piACTReplace.enable()
            ' All twelve generated contacts live in Bonn; the trial limit stops after 10, so 2
            ' keep "Bonn" and one message box reports the stop.
            RunDialog(Of ACTReplace2.frmACTReplace2)(h, clRes.enmResTextURN.MSACTReplacePlugin, Sub(f) Replace(f, "Ort", "Bonn", "Köln", False, False), texts)
            Dim city As Act.Framework.MutableEntities.MutableEntityFieldDescriptor = h.App.ActFramework.Contacts.GetContactFieldDescriptor("CITY", True)
            Assert.Equal(2, h.App.ActFramework.Contacts.GetContacts(Nothing).Cast(Of Act.Framework.MutableEntities.MutableEntity).Count(Function(c) CStr(city.GetValue(c)) = "Bonn"))
        End Using
        Assert.Contains("nach 10 Datensätzen", texts.Single)
    End Sub

    <Fact>
    Public Sub ACTReplace2_Rules_PlaceholderCaseAndSeparator()
        Using h As New Host
            Dim f As New ACTReplace2.frmACTReplace2 With {.ACTReplaceClass = h.Plugin.piACTReplace}
            ' The fourth argument is case sensitivity: False replaces both "X" and "x", while True
            ' replaces only the lowercase one.
            Assert.Equal("a-b-", f.myReplace("aXbx", "x", "-", False))
            Assert.Equal("aXb-", f.myReplace("aXbx", "x", "-", True))
            ' "{0}" in both search and replacement stands for the old value, so it also fills an
            ' empty field ("" becomes "neu").
            Assert.Equal("Stadt Bonn", f.myReplace("Bonn", "{0}", "Stadt {0}", True))
            Assert.Equal("neu", f.myReplace("", "{0}", "neu", True))
            ' Separator mode trims items and drops empty ones: "rot; Blau ;;grün" has items rot,
            ' Blau, "", grün, and the result is "rot;gelb;grün".
            Assert.Equal("rot;gelb;grün", f.myReplace("rot; Blau ;;grün", "blau", "gelb", False, ";"))
            ' An empty replacement removes the item instead of leaving an empty slot, and removing
            ' the only item gives "".
            Assert.Equal("rot;grün", f.myReplace("rot;blau;grün", "blau", "", False, ";"))
            Assert.Equal("", f.myReplace("blau", "blau", "", False, ";"))
            Assert.Equal("rot;blau", f.myReplace("rot;blau", "Blau", "gelb", True, ";"))
        End Using
    End Sub

    ''' <summary>The AutoNum2 page of the settings dialog: number field, prefix and digits for contacts.</summary>
    Private Shared Function AutoNumSettings(ByVal h As Host, ByVal digits As Integer) As AutoNum2.clAutoNum2Settings
        ' The settings form is never shown; its controls are only filled and read back, and
        ' saveConfig writes the values into the plug-in's live configuration.
        Dim form As New frmConfig
        Dim s As New AutoNum2.clAutoNum2Settings
        s.init(form, h.Plugin.m_Configuration, h.Plugin.m_Res, h.App, h.Plugin.piAutoNum)
        form.AutoNumSettings = s
        s.loadConfig()
        ' The field is chosen by its display name; the following test asserts that this name is
        ' stored as CUSTOMERNO.
        Host.Find(Of ComboBox)(form, "cbFieldContact").SelectedItem = "Kundennummer"
        Host.Find(Of TextBox)(form, "txtPraefixContact").Text = "K-"
        Host.Find(Of NumericUpDown)(form, "nStellenContact").Value = digits
        For Each c As String In New String() {"chkModus1Contact", "chkModus2Contact", "chkModus3Contact"}
            Host.Find(Of CheckBox)(form, c).Checked = True
        Next
        s.saveConfig()
        ' Returned so that a caller can run further actions, such as anpassen, against the same
        ' saved settings.
        Return s
    End Function

    Private Shared Sub Number(ByVal h As Host, ByVal modus As String, Optional ByVal messages As List(Of String) = Nothing, Optional ByVal answer As DialogResult = DialogResult.OK)
        RunDialog(Of AutoNum2.frmAutoNum2)(h, clRes.enmResTextURN.MSAutoNumPlugin, Sub(f)
                                                                                   Host.Find(Of RadioButton)(f, modus).Checked = True
                                                                                   Host.Find(Of Button)(f, "cmdStarten").PerformClick()
                                                                               End Sub, messages, answer)
    End Sub

    <Fact>
    Public Sub AutoNum2_NumbersCurrentRecordCurrentListAndAllEmpty_AfterTheHighestNumber()
        Using h As New Host
            ' Four digits with prefix "K-": the highest existing number is 4, so the current
            ' record gets K-0005.
            AutoNumSettings(h, 4)
            Assert.Equal("CUSTOMERNO", h.Plugin.m_Configuration.conf_AutoNum.sNumFieldContact)
            h.Plugin.piAutoNum.enable()
            h.App.UIContactManager.ShowDetailView()
            h.App.ApplicationState.CurrentContact = Contact(h, "Schmidt")
            Number(h, "optModus1")
            Assert.Equal("K-0005", Value(h, "Schmidt", "CUSTOMERNO"))

            Dim lk As Act.Framework.Lookups.LookupManager = h.App.ActFramework.Lookups
            Dim col As Act.Framework.Lookups.CriteriaColumn = lk.GetCriteriaColumn(h.App.ActFramework.Contacts.GetContactFieldDescriptor("CITY", True))
            ' Replaces the current contact list with the contacts whose city is München, so mode 2
            ' works on just that list.
            h.App.UILookupManager.LookupContacts(lk.LookupContactsReplace({New Act.Framework.Lookups.Criteria(Act.Framework.Lookups.LogicalOperator.And, 0, 0, col, Act.Framework.Lookups.OperatorEnum.EqualTo, "München")}, True, True), False)
            h.App.UIContactManager.ShowListView()
            Number(h, "optModus2")
            ' Mode 2 leaves a record that already has K-0004 untouched and numbers only the empty
            ' one, which gets 6.
            Assert.Equal("K-0004", Value(h, "Becker", "CUSTOMERNO"))
            Assert.Equal("K-0006", Value(h, "Hoffmann", "CUSTOMERNO"))

            ' Mode 3 numbers every remaining empty contact in the database, continuing with 7 and
            ' 8.
            Number(h, "optModus3")
            Assert.Equal("K-0007", Value(h, "Schneider", "CUSTOMERNO"))
            Assert.Equal("K-0008", Value(h, "Weber", "CUSTOMERNO"))
        End Using
    End Sub

    <Fact>
    Public Sub AutoNum2_OverflowQuestion_No_WritesNothing_AnpassenRepadsExistingNumbers()
        Dim texts As New List(Of String)
        Using h As New Host
            ' A single-digit setting with an existing "K-9" means the next number, 10, no longer
            ' fits in one digit.
            h.App.ActFramework.Contacts.GetContactFieldDescriptor("CUSTOMERNO", True).SetValue(Contact(h, "Becker"), "K-9")
            Contact(h, "Becker").Update()
            AutoNumSettings(h, 1)
            h.Plugin.piAutoNum.enable()
            h.App.UIContactManager.ShowListView()
            ' The overflow question mentions 10; answering No must leave every empty number empty.
            Number(h, "optModus3", texts, DialogResult.No)
            Assert.Contains("10", texts.Single)
            Assert.Equal("", Value(h, "Schmidt", "CUSTOMERNO"))

            ' anpassen with 6 digits re-pads existing numbers (9 becomes K-000009) and does not
            ' fill empty ones.
            AutoNumSettings(h, 6).anpassen(clPlugin.enmRegion.Contact, New AutoNum2.frmStatusAutoNum2)
            Assert.Equal("K-000001", Value(h, "Müller", "CUSTOMERNO"))
            Assert.Equal("K-000009", Value(h, "Becker", "CUSTOMERNO"))
            Assert.Equal("", Value(h, "Schmidt", "CUSTOMERNO"))
        End Using
    End Sub

    <Fact>
    Public Sub AutoNum2_TrialMode_StopsAfterTenNumbers()
        Dim texts As New List(Of String)
        Using h As New Host(dataFile:=BigSample())
            AutoNumSettings(h, 4)
            h.Plugin.piAutoNum.enable()
            h.App.UIContactManager.ShowListView()
            Number(h, "optModus3", texts)
            Dim field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor = h.App.ActFramework.Contacts.GetContactFieldDescriptor("CUSTOMERNO", True)
            ' Of the empty numbers, 10 are filled before the trial limit stops, and 6 stay empty.
            Assert.Equal(6, h.App.ActFramework.Contacts.GetContacts(Nothing).Cast(Of Act.Framework.MutableEntities.MutableEntity).Count(Function(c) CStr(field.GetValue(c)) = ""))
        End Using
        Assert.Contains("nach 10 Datensätzen", texts.Single)
    End Sub

    <Fact>
    Public Sub AutoNum2_Rules_NumberOfASuffixAndPadding()
        Dim a As New AutoNum2.clAutoNum2
        ' Parses a digits-only suffix; any other character makes the result 0.
        Assert.Equal(42, a.GetNumber("0042"))
        Assert.Equal(0, a.GetNumber("12a"))
        ' Nullen gives a format string that pads to at least n digits; longer numbers are not cut,
        ' and 0 means no padding.
        Assert.Equal("0042", 42.ToString(a.Nullen(4)))
        Assert.Equal("12345", 12345.ToString(a.Nullen(4)))
        Assert.Equal("7", 7.ToString(a.Nullen(0)))
    End Sub

    Private Shared Function Tab(ByVal title As String, ByVal url As String, ByVal utf8 As Boolean) As BrowserTab.clTabPageSetting
        ' Refresh and Enabled are always on, so each tab is shown and reloaded when the record
        ' changes.
        Return New BrowserTab.clTabPageSetting With {.Title = title, .URL = url, .UTF8Encoding = utf8, .Refresh = True, .Enabled = True}
    End Function

    ''' <summary>The browser control of the plug-in's tab page of that title on the view shown now (the page is selected first).</summary>
    Private Shared Function Browser(ByVal h As Host, ByVal title As String) As AxSHDocVw.AxWebBrowser
        ' The cast only succeeds while a detail view is shown.
        Dim tabs As TabControl = CType(h.App.CurrentView, Act.UI.RecordDetailView).TabArea
        Dim page As TabPage = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = title)
        tabs.SelectedTab = page
        ' Lets the selected page process its pending messages before the browser control is read.
        Application.DoEvents()
        Return page.Controls.OfType(Of AxSHDocVw.AxWebBrowser).Single
    End Function

    <Fact>
    Public Sub BrowserTab_TabsOnDetailViews_FilledFromTheCurrentRecord_ReloadedOnRecordChange_UnknownFieldShowsError()
        Using h As New Host
            Dim c As BrowserTab.clConfigBrowserTab = h.Plugin.m_Configuration.conf_BrowserTab
            ' The placeholders match the sample field names without regard to case ("act8" in
            ' lower case). With UTF-8 on, values are URL-encoded: München becomes M%c3%bcnchen, a
            ' space becomes "+", and "&" becomes %26.
            c.TabPageSettingsContact = {Tab("Karte", "http://127.0.0.1/karte?ort={!ACT8.Kontakt.Ort}&firma={!act8.Kontakt.Firma}", True)}
            ' With UTF-8 off, the group name goes in unencoded, spaces and umlauts included.
            c.TabPageSettingsGroup = {Tab("Gruppe", "http://127.0.0.1/g/{!ACT8.Gruppe.Gruppe}", False)}
            ' Mixes an unknown field, a placeholder without a field part and an unterminated "{!",
            ' so the tab shows error text instead of loading a URL.
            c.TabPageSettingsCompany = {Tab("Firma", "http://127.0.0.1/f?u={!ACT8.Firma.Umsatz}&n={!ACT8.Firma}&p={!", False)}
            h.App.Show()
            h.Plugin.piBrowserTab.enable()
            h.App.UIContactManager.ShowDetailView()
            Assert.Equal("http://127.0.0.1/karte?ort=M%c3%bcnchen&firma=Becker+%26+Partner+Steuerberatung", Browser(h, "Karte").LocationURL)
            ' The demo label is a sibling control on the browser's tab page.
            Assert.Contains(h.Plugin.m_Res.GetTextText(clRes.enmResTextText.BrowserTabDemoLabel), Browser(h, "Karte").Parent.Controls.Cast(Of Control).Select(Function(l) l.Text))
            h.App.ApplicationState.CurrentContact = Contact(h, "Fischer")
            ' Changing the current contact reloads the tab with that contact's city.
            Assert.StartsWith("http://127.0.0.1/karte?ort=Hamburg&", Browser(h, "Karte").LocationURL)

            h.App.UIGroupManager.ShowDetailView()
            Assert.Equal("http://127.0.0.1/g/Kunden Süd", Browser(h, "Gruppe").LocationURL)
            Dim newsletter As Act.Framework.Groups.Group = h.App.ActFramework.Groups.GetGroups(Nothing).Cast(Of Act.Framework.Groups.Group).Single(Function(g) g.DisplayText = "Newsletter")
            h.App.ActFramework.Groups.GetGroupFieldDescriptor("GROUPNAME", True).SetValue(newsletter, "{!ACT8.Gruppe.Gruppe}")
            h.App.ApplicationState.CurrentGroup = newsletter
            ' A group name that itself looks like a placeholder is inserted literally and not
            ' expanded a second time.
            Assert.Equal("http://127.0.0.1/g/{!ACT8.Gruppe.Gruppe}", Browser(h, "Gruppe").LocationURL)
            h.App.UICompanyManager.ShowDetailView()
            Assert.Contains("""Umsatz"" ist unbekannt", Browser(h, "Firma").DisplayedText)
            Assert.Contains("""ACT8.Firma""", Browser(h, "Firma").DisplayedText)
            ' Disabling the module removes its tab pages from the detail view already on screen.
            h.Plugin.piBrowserTab.disable()
            Assert.DoesNotContain("Firma", CType(h.App.CurrentView, Act.UI.RecordDetailView).TabArea.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        End Using
    End Sub

    <Fact>
    Public Sub BrowserTab_SettingsList_AddEditMoveDelete()
        Using h As New Host
            Dim form As New frmConfig
            Dim s As New BrowserTab.clBrowserTabSettings
            s.init(form, h.Plugin.m_Configuration, h.Plugin.m_Res, h.App, h.Plugin.piBrowserTab)
            form.BrowserTabSettings = s
            s.loadConfig()
            form.Show()
            Dim lv As ListView = Host.Find(Of ListView)(form, "lvBrowserTabContact")
            Dim p As Control = lv
            ' Selects every enclosing tab page up to the form, so the contact list is on the page
            ' that is actually shown.
            Do Until p Is form
                If TypeOf p Is TabPage Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
                p = p.Parent
            Loop
            ' Each edit dialog takes the next title, so the two adds give A and B and the later
            ' edit gives B2.
            Dim titles As New Queue(Of String)({"A", "B", "B2"})
            Dim edit As Action(Of Form) = Sub(f)
                                              If TypeOf f Is BrowserTab.frmBrowserTabConfig Then
                                                  Host.Find(Of TextBox)(f, "txtTitle").Text = titles.Dequeue
                                                  Host.Find(Of TextBox)(f, "txtURL").Text = "http://127.0.0.1/{!act8.Kontakt.Ort}"
                                                  f.DialogResult = DialogResult.OK
                                              Else
                                                  ' Any other dialog, such as the delete confirmation,
                                                  ' is answered Yes.
                                                  f.DialogResult = DialogResult.Yes
                                              End If
                                          End Sub
            h.WithDialogs(Sub() s.cmdBrowserTabAddContact_Click(Nothing, EventArgs.Empty), edit)
            h.WithDialogs(Sub() s.cmdBrowserTabAddContact_Click(Nothing, EventArgs.Empty), edit)
            lv.Items(1).Selected = True
            ' Moving the second item up gives B, A, and the first list row follows the order.
            s.cmdBrowserTabUpContact_Click(Nothing, EventArgs.Empty)
            Assert.Equal({"B", "A"}, s.TabPageSettingsContactTemp.Select(Function(t) t.Title))
            Assert.Equal("B", lv.Items(0).Text)
            ' The edit turns B into B2; the down button then moves it below A.
            h.WithDialogs(Sub() s.cmdBrowserTabEditContact_Click(Nothing, EventArgs.Empty), edit)
            s.cmdBrowserTabDownContact_Click(Nothing, EventArgs.Empty)
            Assert.Equal({"A", "B2"}, s.TabPageSettingsContactTemp.Select(Function(t) t.Title))
            lv.Items(0).Selected = True
            ' With A selected and the confirmation answered Yes, only B2 is left, and saveConfig
            ' copies the list into the configuration.
            h.WithDialogs(Sub() s.cmdBrowserTabDelContact_Click(Nothing, EventArgs.Empty), edit)
            s.saveConfig()
            Assert.Equal({"B2"}, h.Plugin.m_Configuration.conf_BrowserTab.TabPageSettingsContact.Select(Function(t) t.Title))
            Assert.Equal("http://127.0.0.1/{!act8.Kontakt.Ort}", h.Plugin.m_Configuration.conf_BrowserTab.TabPageSettingsContact(0).URL)
        End Using
    End Sub

    Private Shared Sub Search(ByVal h As Host, ByVal text As String, ByVal kind As String, ByVal mode As String, Optional ByVal messages As List(Of String) = Nothing)
        RunDialog(Of SchnellSuche5.frmSchnellSuche5)(h, clRes.enmResTextURN.MSSchnellSuchePlugin, Sub(f)
                                                                                                    Host.Find(Of ComboBox)(f, "cbSuche").Text = text
                                                                                                    Host.Find(Of RadioButton)(f, kind).Checked = True
                                                                                                    Host.Find(Of RadioButton)(f, mode).Checked = True
                                                                                                    Host.Find(Of Button)(f, "cmdOK").PerformClick()
                                                                                                End Sub, messages)
    End Sub

    Private Shared Function Names(ByVal h As Host) As String()
        ' Full names in the order of the current list, which is the order the assertions compare.
        Return h.App.ApplicationState.CurrentContactList.Cast(Of Act.Framework.Contacts.Contact).Select(Function(c) c.FullName).ToArray
    End Function

    <Fact>
    Public Sub SchnellSuche5_PhraseAnyWordAllWords_ReplaceAddNarrow_ShowsListDetailOrMessage_KeepsHistory()
        Dim texts As New List(Of String)
        Using h As New Host
            h.Plugin.piSchnellSuche.enable()
            ' A phrase search also matches other fields, so three contacts come back; the list
            ' replaces the current one and the list view is shown.
            Search(h, "Müller", "optSuchartPhrase", "optErsetzen")
            Assert.Equal({"Thomas Müller", "Michael Schmidt", "Sabine Wagner"}, Names(h))
            Assert.Equal("Act.UI.IContactListView", h.App.CurrentViewName)
            ' Any-word mode treats each word separately: two names, two contacts.
            Search(h, "Weber Fischer", "optSuchartEinWort", "optErsetzen")
            Assert.Equal({"Julia Fischer", "Laura Weber"}, Names(h))
            ' Adding keeps the previous two and merges in the new hits, giving 4.
            Search(h, "Becker", "optSuchartPhrase", "optHinzufügen")
            Assert.Equal({"Anna Becker", "Julia Fischer", "Markus Hoffmann", "Laura Weber"}, Names(h))
            ' Narrowing searches only within the current list; a single hit switches to the detail
            ' view.
            Search(h, "Logistik", "optSuchartPhrase", "optEingrenzen")
            Assert.Equal({"Julia Fischer"}, Names(h))
            Assert.Equal("Act.UI.IContactDetailView", h.App.CurrentViewName)
            Search(h, "Anna Becker", "optSuchartAlleWoerter", "optErsetzen")
            Assert.Equal({"Anna Becker"}, Names(h))
            ' All words must match, and no contact has both; the message box reports it and the
            ' list keeps the previous result.
            Search(h, "Becker Müller", "optSuchartAlleWoerter", "optErsetzen", texts)
            Assert.Equal({"Anna Becker"}, Names(h))
            ' The history holds the six searches newest first.
            Assert.Equal({"Becker Müller", "Anna Becker", "Logistik", "Becker", "Weber Fischer", "Müller"}, h.Plugin.piSchnellSuche.m_Configuration.optHistory.History.Take(6))
        End Using
        Assert.Contains("""Becker Müller"" wurde nichts gefunden", texts.Single)
    End Sub

    <Fact>
    Public Sub SchnellSuche5_AllWordsCriteria_OrOverFieldsInsideAndOverWords()
        Using h As New Host
            Dim fw As Act.Framework.ActFramework = h.App.ActFramework
            Dim fields As Act.Framework.MutableEntities.MutableEntityFieldDescriptor() = {fw.Contacts.GetContactFieldDescriptor("FULLNAME", True), fw.Contacts.GetContactFieldDescriptor("COMPANYNAME", True)}
            Dim units(1) As clPlugin.LookupCriteriaUnit
            ' The array starts with two empty slots that are filled next; each word unit gets all
            ' as its parent.
            Dim all As New clPlugin.LookupCriteriaUnit(units, Act.Framework.Lookups.LogicalOperator.And)
            ' Within one word the fields are ORed, and the parent ANDs the words.
            all.UnitArray(0) = New clPlugin.LookupCriteriaUnit("Becker", Act.Framework.Lookups.OperatorEnum.IsContaining, fields, Act.Framework.Lookups.LogicalOperator.Or, all)
            all.UnitArray(1) = New clPlugin.LookupCriteriaUnit("Markus", Act.Framework.Lookups.OperatorEnum.IsContaining, fields, Act.Framework.Lookups.LogicalOperator.Or, all)
            Dim crit As Act.Framework.Lookups.Criteria() = all.buildLookupCriteria(fw)
            ' Each criterion is rendered as its opening parentheses, value, closing parentheses
            ' and, except on the last, its operator. The first criterion opens the outer and inner
            ' group, and the last closes both.
            Assert.Equal({"((Becker Or", "Becker) And", "(Markus Or", "Markus))"}, crit.Select(Function(c) New String("("c, c.LeftParenthesis) & CStr(c.Value) & New String(")"c, c.RightParenthesis) & If(c Is crit.Last, "", " " & c.LogicalOperator.ToString)))
            ' Only one contact matches both words in either field.
            Assert.Equal(1, fw.Lookups.LookupContactsReplace(crit, True, True).Count)
            ' Without a parent, a single unit ORs "Becker" over both fields and finds 2 contacts.
            Dim phrase As New clPlugin.LookupCriteriaUnit("Becker", Act.Framework.Lookups.OperatorEnum.IsContaining, fields, Act.Framework.Lookups.LogicalOperator.Or)
            Assert.Equal(2, fw.Lookups.LookupContactsReplace(phrase.buildLookupCriteria(fw), True, True).Count)
        End Using
    End Sub

End Class
