' Stand-in for the ACT! main window (Act.UI.ActApplication): menu bar built from its command bars,
' navigation bar, detail and list views of contacts, companies, groups and opportunities, status bar.
' LogOn opens the sample database (ActSample.xml) and raises AfterLogon; closing raises BeforeLogoff.

Namespace Act.UI
    Partial Public Class ActApplication
        Inherits Form

        ''' <summary>URNs of the menus of the menu bar ("Connected Menus").</summary>
        Public Const URN_MENU As String = "ACT.Menu."
        Public Const URN_FILE As String = URN_MENU & "File"
        Public Const URN_EDIT As String = URN_MENU & "Edit"
        Public Const URN_VIEW As String = URN_MENU & "View"
        Public Const URN_LOOKUP As String = URN_MENU & "Lookup"
        Public Const URN_GROUPS As String = URN_MENU & "Groups"
        Public Const URN_TOOLS As String = URN_MENU & "Tools"
        Public Const URN_HELP As String = URN_MENU & "Help"

        Public Event AfterLogon As EventHandler
        Public Event BeforeLogoff As EventHandler
        Public Event CurrentViewChanged As EventHandler
        Public Event CurrentContactChanged As EventHandler
        Public Event CurrentContactListChanged As EventHandler
        Public Event CurrentGroupChanged As EventHandler
        Public Event CurrentGroupListChanged As EventHandler
        Public Event CurrentGroupDetailListChanged As EventHandler
        Public Event CurrentCompanyChanged As EventHandler
        Public Event CurrentCompanyListChanged As EventHandler
        Public Event CurrentCompanyDetailListChanged As EventHandler
        Public Event CurrentOpportunityChanged As EventHandler
        Public Event CurrentOpportunityListChanged As EventHandler

        Private ReadOnly m_Framework As New Act.Framework.ActFramework
        Private ReadOnly m_State As ApplicationState
        Private ReadOnly m_Explorer As New ActExplorer
        Private ReadOnly m_Lookup As UILookupManager
        Private ReadOnly m_UIContacts As UIContactManager
        Private ReadOnly m_UIGroups As UIGroupManager
        Private ReadOnly m_UICompanies As UICompanyManager
        Private ReadOnly m_UIOpportunities As UIOpportunityManager
        Private ReadOnly m_Layout As UILayoutDesignerManager
        Private ReadOnly m_Menu As New MenuStrip
        Private ReadOnly m_StatusBar As New StatusBar
        Private ReadOnly m_ViewHost As New Panel
        Private ReadOnly m_Nav As New Panel
        Private ReadOnly m_States(3) As KindState
        Private ReadOnly m_Details(3) As RecordDetailView
        Private ReadOnly m_Lists(3) As RecordListView
        Private m_CurrentView As Control
        Private ReadOnly m_KindNames As String() = {"Contact", "Group", "Company", "Opportunity"}
        Private ReadOnly m_KindTexts As String() = {"Kontakt", "Gruppe", "Firma", "Verkaufschance"}

        Public Sub New()
            m_State = New ApplicationState(Me)
            m_Lookup = New UILookupManager(Me)
            m_UIContacts = New UIContactManager(Me)
            m_UIGroups = New UIGroupManager(Me)
            m_UICompanies = New UICompanyManager(Me)
            m_UIOpportunities = New UIOpportunityManager(Me)
            m_Layout = New UILayoutDesignerManager(Me)
            For i As Integer = 0 To 3
                m_States(i) = New KindState
            Next

            Text = "ACT!"
            Name = "ActApplication"
            Size = New Size(1000, 720)
            StartPosition = FormStartPosition.CenterScreen

            m_ViewHost.Name = "pnlViews"
            m_ViewHost.Dock = DockStyle.Fill
            m_Details(RecordKind.Contact) = New ContactDetailView(Me)
            m_Details(RecordKind.Group) = New GroupDetailView(Me)
            m_Details(RecordKind.Company) = New CompanyDetailView(Me)
            m_Details(RecordKind.Opportunity) = New OpportunityDetailView(Me)
            m_Lists(RecordKind.Contact) = New ContactListView(Me)
            m_Lists(RecordKind.Group) = New GroupListView(Me)
            m_Lists(RecordKind.Company) = New CompanyListView(Me)
            m_Lists(RecordKind.Opportunity) = New OpportunityListView(Me)
            For i As Integer = 0 To 3
                m_ViewHost.Controls.Add(m_Details(i))
                m_ViewHost.Controls.Add(m_Lists(i))
            Next

            m_Nav.Name = "pnlNavigation"
            m_Nav.Dock = DockStyle.Left
            m_Nav.Width = 150
            m_Nav.BackColor = Color.FromArgb(222, 230, 242)
            Dim y As Integer = 8
            For Each t As Object() In New Object()() {
                    New Object() {"Kontakte", RecordKind.Contact, True}, New Object() {"Kontaktliste", RecordKind.Contact, False},
                    New Object() {"Firmen", RecordKind.Company, True}, New Object() {"Firmenliste", RecordKind.Company, False},
                    New Object() {"Gruppen", RecordKind.Group, True}, New Object() {"Gruppenliste", RecordKind.Group, False},
                    New Object() {"Verkaufschancen", RecordKind.Opportunity, True}, New Object() {"Verkaufschancenliste", RecordKind.Opportunity, False}}
                Dim kind As RecordKind = CType(t(1), RecordKind)
                Dim detail As Boolean = CBool(t(2))
                Dim b As New Button With {.Text = CStr(t(0)), .Left = 6, .Top = y, .Width = 138, .Height = 28, .Name = "nav" & CStr(t(0))}
                AddHandler b.Click, Sub(s, e) ShowView(kind, detail)
                m_Nav.Controls.Add(b)
                y += If(detail, 30, 40)
            Next

            m_StatusBar.Name = "sbStatus"
            m_StatusBar.ShowPanels = True
            m_StatusBar.Panels.Add(New StatusBarPanel With {.Name = "pnlRecord", .Width = 260, .AutoSize = StatusBarPanelAutoSize.None})
            m_StatusBar.Panels.Add(New StatusBarPanel With {.Name = "pnlInfo", .AutoSize = StatusBarPanelAutoSize.Spring})

            m_Menu.Name = "mnuMain"
            Controls.Add(m_ViewHost)
            Controls.Add(m_Nav)
            Controls.Add(m_StatusBar)
            Controls.Add(m_Menu)
            MainMenuStrip = m_Menu

            BuildCommandBars()
            AddHandler m_Explorer.CommandBarCollection.CommandBarsChanged, Sub(s, e) BuildMenu()
            AddHandler m_Framework.RecordUpdated, Sub(en) UpdateStatus()
            BuildMenu()
        End Sub

#Region "SDK members"
        Public ReadOnly Property ActFramework() As Act.Framework.ActFramework
            Get
                Return m_Framework
            End Get
        End Property
        Public ReadOnly Property Explorer() As ActExplorer
            Get
                Return m_Explorer
            End Get
        End Property
        Public ReadOnly Property ApplicationState() As ApplicationState
            Get
                Return m_State
            End Get
        End Property
        Public ReadOnly Property UILookupManager() As UILookupManager
            Get
                Return m_Lookup
            End Get
        End Property
        Public ReadOnly Property UIContactManager() As UIContactManager
            Get
                Return m_UIContacts
            End Get
        End Property
        Public ReadOnly Property UIGroupManager() As UIGroupManager
            Get
                Return m_UIGroups
            End Get
        End Property
        Public ReadOnly Property UICompanyManager() As UICompanyManager
            Get
                Return m_UICompanies
            End Get
        End Property
        Public ReadOnly Property UIOpportunityManager() As UIOpportunityManager
            Get
                Return m_UIOpportunities
            End Get
        End Property
        Public ReadOnly Property UILayoutDesignerManager() As UILayoutDesignerManager
            Get
                Return m_Layout
            End Get
        End Property
        Public ReadOnly Property StatusBar() As StatusBar
            Get
                Return m_StatusBar
            End Get
        End Property

        ''' <summary>The view shown now (a detail or list view control; Nothing before logon).</summary>
        Public ReadOnly Property CurrentView() As Object
            Get
                Return m_CurrentView
            End Get
        End Property

        ''' <summary>Interface name of the view shown now, e.g. "Act.UI.IContactDetailView" ("" before logon).</summary>
        Public ReadOnly Property CurrentViewName() As String
            Get
                If m_CurrentView Is Nothing Then Return ""
                For i As Integer = 0 To 3
                    If m_CurrentView Is m_Details(i) Then Return "Act.UI.I" & m_KindNames(i) & "DetailView"
                    If m_CurrentView Is m_Lists(i) Then Return "Act.UI.I" & m_KindNames(i) & "ListView"
                Next
                Return ""
            End Get
        End Property

        ''' <summary>Shows the stored state of every record in the views again.</summary>
        Public Sub RefreshLoadedViews()
            For i As Integer = 0 To 3
                m_Details(i).ShowRecord()
                m_Lists(i).ShowList()
            Next
            UpdateStatus()
        End Sub
#End Region

#Region "Logon"
        Public ReadOnly Property IsLoggedOn() As Boolean
            Get
                Return m_Framework.IsLoggedOn
            End Get
        End Property

        ''' <summary>Opens the database of the sample file, shows all records (contact detail view) and raises AfterLogon.</summary>
        Public Sub LogOn(ByVal dataFile As String, ByVal userName As String)
            m_Framework.LogOn(dataFile, userName)
            m_Details(RecordKind.Contact).BuildFields(m_Framework.Contacts.GetContactFieldDescriptors)
            m_Details(RecordKind.Group).BuildFields(m_Framework.Groups.GetGroupFieldDescriptors)
            m_Details(RecordKind.Company).BuildFields(m_Framework.Companies.GetCompanyFieldDescriptors)
            m_Details(RecordKind.Opportunity).BuildFields(m_Framework.Opportunities.GetOpportunityFieldDescriptors)
            m_Lists(RecordKind.Contact).BuildColumns(m_Framework.Contacts.GetContactFieldDescriptors)
            m_Lists(RecordKind.Group).BuildColumns(m_Framework.Groups.GetGroupFieldDescriptors)
            m_Lists(RecordKind.Company).BuildColumns(m_Framework.Companies.GetCompanyFieldDescriptors)
            m_Lists(RecordKind.Opportunity).BuildColumns(m_Framework.Opportunities.GetOpportunityFieldDescriptors)
            For i As Integer = 0 To 3
                ShowAll(CType(i, RecordKind))
            Next
            Text = String.Format("ACT! - {0} ({1})", m_Framework.m_DatabaseName, m_Framework.CurrentUser.Name)
            ShowView(RecordKind.Contact, True)
            RaiseEvent AfterLogon(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Raises BeforeLogoff and closes the database.</summary>
        Public Sub LogOff()
            If Not m_Framework.IsLoggedOn Then Exit Sub
            RaiseEvent BeforeLogoff(Me, EventArgs.Empty)
            m_Framework.LogOff()
        End Sub

        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            MyBase.OnFormClosing(e)
            If Not e.Cancel Then LogOff()
        End Sub
#End Region

#Region "State"
        Friend Function State(ByVal kind As RecordKind) As KindState
            Return m_States(kind)
        End Function

        Friend Function StoreOf(ByVal kind As RecordKind) As Act.Framework.EntityStore
            Select Case kind
                Case RecordKind.Contact : Return m_Framework.Contacts.Store
                Case RecordKind.Group : Return m_Framework.Groups.Store
                Case RecordKind.Company : Return m_Framework.Companies.Store
                Case Else : Return m_Framework.Opportunities.Store
            End Select
        End Function

        ''' <summary>Shows all records of the type as its current list.</summary>
        Friend Sub ShowAll(ByVal kind As RecordKind)
            Select Case kind
                Case RecordKind.Contact : SetList(kind, m_Framework.Contacts.GetContacts(Nothing), Nothing)
                Case RecordKind.Group : SetList(kind, m_Framework.Groups.GetGroups(Nothing), Nothing)
                Case RecordKind.Company : SetList(kind, m_Framework.Companies.GetCompanies(Nothing), Nothing)
                Case Else : SetList(kind, m_Framework.Opportunities.GetOpportunities(Nothing), Nothing)
            End Select
        End Sub

        ''' <summary>Makes the list the current list of its type (a lookup of its records unless one is given).</summary>
        Friend Sub SetList(ByVal kind As RecordKind, ByVal list As Act.Framework.MutableEntities.MutableEntityList, ByVal query As Act.Framework.Lookups.Lookup)
            Dim st As KindState = m_States(kind)
            st.List = list
            If query Is Nothing AndAlso list IsNot Nothing Then
                Dim store As Act.Framework.EntityStore = StoreOf(kind)
                Select Case kind
                    Case RecordKind.Contact : query = New Act.Framework.Lookups.ContactLookup(store, Nothing, list.GetIDs)
                    Case RecordKind.Group : query = New Act.Framework.Lookups.GroupLookup(store, Nothing, list.GetIDs)
                    Case RecordKind.Company : query = New Act.Framework.Lookups.CompanyLookup(store, Nothing, list.GetIDs)
                    Case Else : query = New Act.Framework.Lookups.OpportunityLookup(store, Nothing, list.GetIDs)
                End Select
            End If
            st.Query = query
            Dim oldCurrent As Act.Framework.MutableEntities.MutableEntity = st.Current
            If list Is Nothing OrElse list.Count = 0 Then
                st.Current = Nothing
            ElseIf st.Current Is Nothing OrElse list.IndexOf(st.Current.ID) < 0 Then
                st.Current = list.GetMutableEntity(0)
            End If
            m_Lists(kind).ShowList()
            m_Details(kind).ShowRecord()
            UpdateStatus()
            Select Case kind
                Case RecordKind.Contact : RaiseEvent CurrentContactListChanged(Me, EventArgs.Empty)
                Case RecordKind.Group : RaiseEvent CurrentGroupListChanged(Me, EventArgs.Empty)
                Case RecordKind.Company : RaiseEvent CurrentCompanyListChanged(Me, EventArgs.Empty)
                Case Else : RaiseEvent CurrentOpportunityListChanged(Me, EventArgs.Empty)
            End Select
            If Not Object.Equals(oldCurrent, st.Current) Then RaiseCurrentChanged(kind)
        End Sub

        ''' <summary>Makes the record the current one of its type.</summary>
        Friend Sub SetCurrent(ByVal kind As RecordKind, ByVal entity As Act.Framework.MutableEntities.MutableEntity, Optional ByVal refreshList As Boolean = True)
            Dim st As KindState = m_States(kind)
            If entity IsNot Nothing Then entity = StoreOf(kind).Find(entity.ID)
            If Object.Equals(st.Current, entity) Then Exit Sub
            st.Current = entity
            If refreshList Then m_Lists(kind).ShowList()
            m_Details(kind).ShowRecord()
            UpdateStatus()
            RaiseCurrentChanged(kind)
        End Sub

        Private Sub RaiseCurrentChanged(ByVal kind As RecordKind)
            Select Case kind
                Case RecordKind.Contact
                    RaiseEvent CurrentContactChanged(Me, EventArgs.Empty)
                Case RecordKind.Group
                    RaiseEvent CurrentGroupChanged(Me, EventArgs.Empty)
                    RaiseEvent CurrentGroupDetailListChanged(Me, EventArgs.Empty)
                Case RecordKind.Company
                    RaiseEvent CurrentCompanyChanged(Me, EventArgs.Empty)
                    RaiseEvent CurrentCompanyDetailListChanged(Me, EventArgs.Empty)
                Case Else
                    RaiseEvent CurrentOpportunityChanged(Me, EventArgs.Empty)
            End Select
        End Sub

        ''' <summary>Shows the detail or list view of the type; a detail view's layout is loaded the first time.</summary>
        Friend Sub ShowView(ByVal kind As RecordKind, ByVal detail As Boolean)
            If Not m_Framework.IsLoggedOn Then Exit Sub
            Dim v As Control = If(detail, CType(m_Details(kind), Control), m_Lists(kind))
            If v Is m_CurrentView Then Exit Sub
            If m_CurrentView IsNot Nothing Then m_CurrentView.Visible = False
            m_CurrentView = v
            v.Visible = True
            v.BringToFront()
            If detail Then m_Details(kind).ShowRecord() Else m_Lists(kind).ShowList()
            UpdateStatus()
            RaiseEvent CurrentViewChanged(Me, EventArgs.Empty)
            If detail AndAlso kind <> RecordKind.Opportunity Then
                Dim info As New Act.UI.LayoutDesigner.LayoutFileInfo(CType(kind, Act.UI.LayoutDesigner.LayoutType), m_KindTexts(kind) & "layout")
                If Not m_Details(kind).LayoutShown Then
                    m_Details(kind).LayoutShown = True
                    m_State.RaiseLayoutLoaded(info)
                Else
                    m_State.RaiseLayoutChanged(info)
                End If
            End If
        End Sub

        ''' <summary>Loads the layout of the detail view shown now afresh (pages added to it are dropped).</summary>
        Friend Sub ReloadLayout()
            Dim v As RecordDetailView = TryCast(m_CurrentView, RecordDetailView)
            If v Is Nothing OrElse v.Kind = RecordKind.Opportunity Then Exit Sub
            v.ResetLayout()
            m_State.RaiseLayoutLoaded(New Act.UI.LayoutDesigner.LayoutFileInfo(CType(v.Kind, Act.UI.LayoutDesigner.LayoutType), m_KindTexts(v.Kind) & "layout"))
        End Sub

        Private Sub UpdateStatus()
            If m_CurrentView Is Nothing Then
                m_StatusBar.Panels(0).Text = ""
                Exit Sub
            End If
            Dim kind As RecordKind = If(TypeOf m_CurrentView Is RecordDetailView, CType(m_CurrentView, RecordDetailView).Kind, CType(m_CurrentView, RecordListView).Kind)
            Dim st As KindState = m_States(kind)
            Dim n As Integer = If(st.List Is Nothing, 0, st.List.Count)
            Dim p As Integer = If(st.Current Is Nothing OrElse st.List Is Nothing, 0, st.List.IndexOf(st.Current.ID) + 1)
            m_StatusBar.Panels(0).Text = String.Format("{0} {1} von {2} - Nachschlagen: {3} von {4}", m_KindTexts(kind), p, n, n, StoreOf(kind).Records.Count)
        End Sub
#End Region

#Region "Menus"
        ''' <summary>The menu bar's command bar with ACT!'s own entries.</summary>
        Private Sub BuildCommandBars()
            Dim bar As Act.UI.Core.CommandBar = m_Explorer.CommandBarCollection.Add("Connected Menus")
            Dim file As New Act.UI.Core.CommandBarControl("&Datei", URN_FILE)
            Dim edit As New Act.UI.Core.CommandBarControl("&Bearbeiten", URN_EDIT)
            Dim view As New Act.UI.Core.CommandBarControl("&Ansicht", URN_VIEW)
            Dim lookup As New Act.UI.Core.CommandBarControl("&Suchen", URN_LOOKUP)
            Dim groups As New Act.UI.Core.CommandBarControl("&Gruppen", URN_GROUPS)
            Dim tools As New Act.UI.Core.CommandBarControl("E&xtras", URN_TOOLS)
            Dim help As New Act.UI.Core.CommandBarControl("&Hilfe", URN_HELP)
            For Each c As Act.UI.Core.CommandBarControl In New Act.UI.Core.CommandBarControl() {file, edit, view, lookup, groups, tools, help}
                bar.ControlCollection.Add(c)
            Next
            file.AddSubItem(Button("Datenbank-Informationen", URN_FILE & ".Databaseinfo", AddressOf DatabaseInfo_Click))
            file.AddSubItem(Button("Beenden", URN_FILE & ".Exit", Sub(s, e) Close(), True))
            edit.AddSubItem(Button("Datensatz speichern", URN_EDIT & ".Saverecord", Sub(s, e) SaveCurrent()))
            view.AddSubItem(Button("Kontakte", URN_VIEW & ".Contacts", Sub(s, e) ShowView(RecordKind.Contact, True)))
            view.AddSubItem(Button("Kontaktliste", URN_VIEW & ".Contactlist", Sub(s, e) ShowView(RecordKind.Contact, False)))
            view.AddSubItem(Button("Firmen", URN_VIEW & ".Companies", Sub(s, e) ShowView(RecordKind.Company, True), True))
            view.AddSubItem(Button("Firmenliste", URN_VIEW & ".Companylist", Sub(s, e) ShowView(RecordKind.Company, False)))
            view.AddSubItem(Button("Gruppen", URN_VIEW & ".Groups", Sub(s, e) ShowView(RecordKind.Group, True), True))
            view.AddSubItem(Button("Gruppenliste", URN_VIEW & ".Grouplist", Sub(s, e) ShowView(RecordKind.Group, False)))
            view.AddSubItem(Button("Verkaufschancen", URN_VIEW & ".Opportunities", Sub(s, e) ShowView(RecordKind.Opportunity, True), True))
            view.AddSubItem(Button("Verkaufschancenliste", URN_VIEW & ".Opportunitylist", Sub(s, e) ShowView(RecordKind.Opportunity, False)))
            view.AddSubItem(Button("Layout neu laden", URN_VIEW & ".Reloadlayout", Sub(s, e) ReloadLayout(), True))
            view.AddSubItem(Button("Aktualisieren", URN_VIEW & ".Refresh", Sub(s, e) RefreshLoadedViews()))
            lookup.AddSubItem(Button("Alle Kontakte", URN_LOOKUP & ".Allcontacts", Sub(s, e) ShowAllAndList(RecordKind.Contact)))
            lookup.AddSubItem(Button("Kontakt suchen...", URN_LOOKUP & ".Contact", AddressOf LookupContact_Click))
            lookup.AddSubItem(Button("Alle Firmen", URN_LOOKUP & ".Allcompanies", Sub(s, e) ShowAllAndList(RecordKind.Company), True))
            lookup.AddSubItem(Button("Alle Gruppen", URN_LOOKUP & ".Allgroups", Sub(s, e) ShowAllAndList(RecordKind.Group)))
            lookup.AddSubItem(Button("Alle Verkaufschancen", URN_LOOKUP & ".Allopportunities", Sub(s, e) ShowAllAndList(RecordKind.Opportunity)))
            groups.AddSubItem(Button("Gruppenliste anzeigen", URN_GROUPS & ".Grouplist", Sub(s, e) ShowView(RecordKind.Group, False)))
            groups.AddSubItem(Button("Kontakte der Gruppe anzeigen", URN_GROUPS & ".Groupcontacts", AddressOf GroupContacts_Click))
            tools.AddSubItem(Button("Angemeldeter Benutzer", URN_TOOLS & ".Currentuser", AddressOf CurrentUser_Click))
            help.AddSubItem(Button("Info über ACT!", URN_HELP & ".About", Sub(s, e) MessageBox.Show(Me, "ACT! (Stand-in)" & vbCrLf & "Version " & ProductVersion, "Info über ACT!")))
        End Sub

        Private Shared Function Button(ByVal text As String, ByVal urn As String, ByVal handler As EventHandler, Optional ByVal separator As Boolean = False) As Act.UI.Core.CommandBarButton
            Dim b As New Act.UI.Core.CommandBarButton(text, text, handler, urn, "")
            b.DisplayStyle = Act.UI.Core.CommandBarControl.ItemDisplayStyle.TEXT
            b.HasSeparator = separator
            Return b
        End Function

        ''' <summary>Builds the menu bar from the command bar "Connected Menus".</summary>
        Private Sub BuildMenu()
            m_Menu.SuspendLayout()
            m_Menu.Items.Clear()
            Dim bar As Act.UI.Core.CommandBar = m_Explorer.CommandBarCollection.Item("Connected Menus")
            For Each c As Act.UI.Core.CommandBarControl In bar.ControlCollection
                m_Menu.Items.Add(MenuItemOf(c))
            Next
            m_Menu.ResumeLayout()
        End Sub

        Private Function MenuItemOf(ByVal c As Act.UI.Core.CommandBarControl) As ToolStripMenuItem
            Dim mi As New ToolStripMenuItem(c.Text) With {.Name = c.URN, .ToolTipText = c.ToolTip, .Enabled = c.Enabled, .Tag = c}
            If c.Icon IsNot Nothing AndAlso c.DisplayStyle <> Act.UI.Core.CommandBarControl.ItemDisplayStyle.TEXT Then
                mi.Image = c.Icon.ToBitmap
            End If
            For Each k As Keys In c.ShortcutKeys
                Try
                    mi.ShortcutKeys = k
                    Exit For
                Catch ex As Exception
                End Try
            Next
            For Each s As Act.UI.Core.CommandBarControl In c.SubItems
                If s.HasSeparator AndAlso mi.DropDownItems.Count > 0 Then mi.DropDownItems.Add(New ToolStripSeparator)
                mi.DropDownItems.Add(MenuItemOf(s))
            Next
            If c.SubItems.Count = 0 Then AddHandler mi.Click, Sub(s, e) c.PerformClick()
            Return mi
        End Function

        Private Sub ShowAllAndList(ByVal kind As RecordKind)
            ShowAll(kind)
            ShowView(kind, False)
        End Sub

        Private Sub SaveCurrent()
            Dim v As RecordDetailView = TryCast(m_CurrentView, RecordDetailView)
            If v IsNot Nothing Then v.SaveRecord()
        End Sub

        Private Sub DatabaseInfo_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Not m_Framework.IsLoggedOn Then Exit Sub
            MessageBox.Show(Me, String.Format("Datenbank: {0}{1}Server: {2}{1}Datei: {3}{1}Kontakte: {4}, Firmen: {5}, Gruppen: {6}, Verkaufschancen: {7}",
                m_Framework.m_DatabaseName, vbCrLf, m_Framework.m_ServerName, m_Framework.m_DataFile,
                m_Framework.Contacts.Store.Records.Count, m_Framework.Companies.Store.Records.Count, m_Framework.Groups.Store.Records.Count, m_Framework.Opportunities.Store.Records.Count), "Datenbank-Informationen")
        End Sub

        Private Sub CurrentUser_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Not m_Framework.IsLoggedOn Then Exit Sub
            MessageBox.Show(Me, String.Format("Benutzer: {0}{1}Rolle: {2}", m_Framework.CurrentUser.Name, vbCrLf, m_Framework.CurrentUser.Role.Name), "Angemeldeter Benutzer")
        End Sub

        ''' <summary>Looks up the contacts whose first name, last name or company contains the text.</summary>
        Private Sub LookupContact_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Not m_Framework.IsLoggedOn Then Exit Sub
            Dim s As String = InputBox("Vorname, Nachname oder Firma enthält:", "Kontakt suchen").Trim
            If s = "" Then Exit Sub
            Dim lk As Act.Framework.Lookups.LookupManager = m_Framework.Lookups
            Dim crit As New List(Of Act.Framework.Lookups.Criteria)
            For Each col As String In New String() {"FIRSTNAME", "LASTNAME", "COMPANYNAME"}
                crit.Add(New Act.Framework.Lookups.Criteria(Act.Framework.Lookups.LogicalOperator.Or, 0, 0, lk.GetCriteriaColumn(m_Framework.Contacts.GetContactFieldDescriptor(col, True)), Act.Framework.Lookups.OperatorEnum.IsContaining, s))
            Next
            Dim result As Act.Framework.Lookups.ContactLookup = lk.LookupContactsReplace(crit.ToArray, True, True)
            If result.Count = 0 Then
                MessageBox.Show(Me, "Es wurden keine Kontakte gefunden.", "Kontakt suchen")
                Exit Sub
            End If
            m_Lookup.LookupContacts(result, False)
            ShowView(RecordKind.Contact, result.Count = 1)
        End Sub

        Private Sub GroupContacts_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim g As Act.Framework.Groups.Group = m_State.CurrentGroup
            If g Is Nothing Then Exit Sub
            SetList(RecordKind.Contact, g.GetContacts(Nothing), Nothing)
            ShowView(RecordKind.Contact, False)
        End Sub
#End Region
    End Class
End Namespace
