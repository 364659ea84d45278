' Stand-in for the ACT! window's views (Act.UI detail and list views of contacts, groups, companies and
' opportunities). A view control's Name is its class name; list views carry a context menu and give
' their selected records; detail views have a tab area that layouts and plug-ins add pages to.

Namespace Act.UI
    ''' <summary>Detail view: fields of the current record (editable, "Speichern" stores them), record
    ''' navigation in the current list and a tab area.</summary>
    Public MustInherit Class RecordDetailView
        Inherits UserControl
        Friend ReadOnly App As ActApplication
        Friend ReadOnly Kind As RecordKind
        Private ReadOnly m_Tabs As New TabControl
        Private ReadOnly m_FieldPanel As New Panel
        Private ReadOnly m_Caption As New Label
        Private ReadOnly m_Position As New Label
        Private ReadOnly m_Boxes As New List(Of KeyValuePair(Of Act.Framework.MutableEntities.MutableEntityFieldDescriptor, TextBox))
        Friend ReadOnly BuiltInPages As New List(Of TabPage)
        Friend LayoutShown As Boolean

        Friend Sub New(ByVal app As ActApplication, ByVal kind As RecordKind)
            Me.App = app
            Me.Kind = kind
            Name = Me.GetType.Name
            Dock = DockStyle.Fill
            Visible = False

            Dim bar As New Panel With {.Dock = DockStyle.Top, .Height = 30}
            Dim x As Integer = 4
            For Each t As String In New String() {"|<", "<", ">", ">|"}
                Dim b As New Button With {.Text = t, .Width = 34, .Height = 24, .Left = x, .Top = 3}
                AddHandler b.Click, AddressOf Navigate_Click
                bar.Controls.Add(b)
                x += 36
            Next
            m_Position.SetBounds(x + 6, 8, 200, 18)
            bar.Controls.Add(m_Position)
            Dim save As New Button With {.Text = "Speichern", .Width = 90, .Height = 24, .Left = x + 210, .Top = 3, .Name = "cmdSpeichern"}
            AddHandler save.Click, Sub(s, e) SaveRecord()
            bar.Controls.Add(save)

            m_Caption.Dock = DockStyle.Top
            m_Caption.Height = 26
            m_Caption.Font = New Font(Font.FontFamily, 12, FontStyle.Bold)
            m_Caption.Name = "lblCaption"

            m_FieldPanel.Dock = DockStyle.Top
            m_FieldPanel.AutoScroll = True
            m_FieldPanel.Name = "pnlFields"
            m_Tabs.Dock = DockStyle.Fill
            m_Tabs.Name = "tabLayout"

            Controls.Add(m_Tabs)
            Controls.Add(m_FieldPanel)
            Controls.Add(m_Caption)
            Controls.Add(bar)
        End Sub

        ''' <summary>The tab area of the layout.</summary>
        Public ReadOnly Property TabArea() As TabControl
            Get
                Return m_Tabs
            End Get
        End Property

        Friend Sub BuildFields(ByVal fields As IEnumerable(Of Act.Framework.MutableEntities.MutableEntityFieldDescriptor))
            m_FieldPanel.Controls.Clear()
            m_Boxes.Clear()
            Dim i As Integer = 0
            For Each f As Act.Framework.MutableEntities.MutableEntityFieldDescriptor In fields
                Dim col As Integer = i Mod 2
                Dim row As Integer = i \ 2
                Dim lbl As New Label With {.Text = f.DisplayName & ":", .Left = 6 + col * 380, .Top = 6 + row * 26, .Width = 110, .Height = 20}
                Dim tb As New TextBox With {.Left = 118 + col * 380, .Top = 4 + row * 26, .Width = 250, .ReadOnly = f.IsReadOnly, .Name = f.Name}
                m_FieldPanel.Controls.Add(lbl)
                m_FieldPanel.Controls.Add(tb)
                m_Boxes.Add(New KeyValuePair(Of Act.Framework.MutableEntities.MutableEntityFieldDescriptor, TextBox)(f, tb))
                i += 1
            Next
            m_FieldPanel.Height = Math.Min(12 + ((i + 1) \ 2) * 26, 300)
        End Sub

        Friend Shared Function Format(ByVal v As Object) As String
            If v Is Nothing Then Return ""
            If TypeOf v Is DateTime Then
                Dim d As DateTime = CDate(v)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString, d.ToString("g"))
            End If
            Return Convert.ToString(v)
        End Function

        ''' <summary>Shows the current record of this view's type.</summary>
        Friend Sub ShowRecord()
            Dim st As KindState = App.State(Kind)
            Dim e As Act.Framework.MutableEntities.MutableEntity = st.Current
            m_Caption.Text = If(e Is Nothing, "(kein Datensatz)", e.DisplayText)
            Dim n As Integer = If(st.List Is Nothing, 0, st.List.Count)
            Dim p As Integer = If(e Is Nothing OrElse st.List Is Nothing, -1, st.List.IndexOf(e.ID))
            m_Position.Text = If(p < 0, "", String.Format("Datensatz {0} von {1}", p + 1, n))
            For Each kv As KeyValuePair(Of Act.Framework.MutableEntities.MutableEntityFieldDescriptor, TextBox) In m_Boxes
                kv.Value.Text = If(e Is Nothing, "", Format(kv.Key.GetValue(e)))
                kv.Value.Enabled = e IsNot Nothing
            Next
            FillTabs(e)
        End Sub

        ''' <summary>Stores the fields changed in the boxes into the current record.</summary>
        Friend Sub SaveRecord()
            Dim e As Act.Framework.MutableEntities.MutableEntity = App.State(Kind).Current
            If e Is Nothing Then Exit Sub
            Try
                For Each kv As KeyValuePair(Of Act.Framework.MutableEntities.MutableEntityFieldDescriptor, TextBox) In m_Boxes
                    If kv.Key.IsReadOnly Then Continue For
                    If Format(kv.Key.GetValue(e)) <> kv.Value.Text Then kv.Key.SetValue(e, kv.Value.Text)
                Next
                e.Update()
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "ACT!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
            App.RefreshLoadedViews()
        End Sub

        Private Sub Navigate_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim st As KindState = App.State(Kind)
            If st.List Is Nothing OrElse st.List.Count = 0 Then Exit Sub
            Dim p As Integer = If(st.Current Is Nothing, -1, st.List.IndexOf(st.Current.ID))
            Select Case CType(sender, Button).Text
                Case "|<" : p = 0
                Case "<" : p = Math.Max(0, p - 1)
                Case ">" : p = Math.Min(st.List.Count - 1, p + 1)
                Case Else : p = st.List.Count - 1
            End Select
            App.SetCurrent(Kind, st.List.GetMutableEntity(p))
        End Sub

        ''' <summary>Removes the pages a plug-in added (the layout is loaded afresh).</summary>
        Friend Sub ResetLayout()
            For Each p As TabPage In m_Tabs.TabPages.Cast(Of TabPage).ToArray
                If Not BuiltInPages.Contains(p) Then m_Tabs.TabPages.Remove(p)
            Next
        End Sub

        Protected Function AddListPage(ByVal title As String, ByVal ParamArray columns As String()) As ListView
            Dim page As New TabPage(title) With {.Name = "tab" & title}
            Dim lv As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
            For Each c As String In columns
                lv.Columns.Add(c, 150)
            Next
            page.Controls.Add(lv)
            m_Tabs.TabPages.Add(page)
            BuiltInPages.Add(page)
            Return lv
        End Function

        Protected Shared Sub FillList(ByVal lv As ListView, ByVal list As Act.Framework.MutableEntities.MutableEntityList, ByVal ParamArray columns As String())
            lv.Items.Clear()
            If list Is Nothing Then Exit Sub
            For Each e As Act.Framework.MutableEntities.MutableEntity In list
                Dim it As New ListViewItem(Format(e.GetRaw(columns(0))))
                For i As Integer = 1 To columns.Length - 1
                    it.SubItems.Add(Format(e.GetRaw(columns(i))))
                Next
                it.Tag = e
                lv.Items.Add(it)
            Next
        End Sub

        Protected MustOverride Sub FillTabs(ByVal entity As Act.Framework.MutableEntities.MutableEntity)
    End Class

    ''' <summary>List view: the records of the current list; selecting one makes it current, a double click
    ''' opens its detail view. The inner list control carries the context menu.</summary>
    Public MustInherit Class RecordListView
        Inherits UserControl
        Friend ReadOnly App As ActApplication
        Friend ReadOnly Kind As RecordKind
        Friend ReadOnly Grid As New ListView
        Private m_Columns As Act.Framework.MutableEntities.MutableEntityFieldDescriptor()
        Private m_Filling As Boolean

        Friend Sub New(ByVal app As ActApplication, ByVal kind As RecordKind)
            Me.App = app
            Me.Kind = kind
            Name = Me.GetType.Name
            Dock = DockStyle.Fill
            Visible = False
            Grid.Name = "lvRecords"
            Grid.Dock = DockStyle.Fill
            Grid.View = View.Details
            Grid.FullRowSelect = True
            Grid.MultiSelect = True
            Grid.HideSelection = False
            Dim cm As New ContextMenu
            cm.MenuItems.Add("Detailansicht anzeigen", Sub(s, e) App.ShowView(Kind, True))
            cm.MenuItems.Add("Alle auswählen", Sub(s, e) SetSelection(0))
            cm.MenuItems.Add("Auswahl aufheben", Sub(s, e) SetSelection(1))
            cm.MenuItems.Add("Auswahl umkehren", Sub(s, e) SetSelection(2))
            cm.MenuItems.Add("Alle Datensätze anzeigen", Sub(s, e) App.ShowAll(Kind))
            cm.MenuItems.Add("Liste aktualisieren", Sub(s, e) App.RefreshLoadedViews())
            cm.MenuItems.Add("Liste kopieren", Sub(s, e) CopyList())
            Grid.ContextMenu = cm
            AddHandler Grid.SelectedIndexChanged, AddressOf Grid_SelectedIndexChanged
            AddHandler Grid.DoubleClick, Sub(s, e) App.ShowView(Kind, True)
            Controls.Add(Grid)
        End Sub

        Friend Sub BuildColumns(ByVal fields As IEnumerable(Of Act.Framework.MutableEntities.MutableEntityFieldDescriptor))
            m_Columns = fields.Where(Function(f) f.ACTFieldType <> Act.Framework.Database.FieldDataType.HtmlMemo).Take(7).ToArray
            Grid.Columns.Clear()
            For Each f As Act.Framework.MutableEntities.MutableEntityFieldDescriptor In m_Columns
                Grid.Columns.Add(f.DisplayName, 130)
            Next
        End Sub

        Friend Sub ShowList()
            Dim st As KindState = App.State(Kind)
            m_Filling = True
            Grid.BeginUpdate()
            Grid.Items.Clear()
            If st.List IsNot Nothing Then
                For Each e As Act.Framework.MutableEntities.MutableEntity In st.List
                    Dim it As New ListViewItem(RecordDetailView.Format(m_Columns(0).GetValue(e)))
                    For i As Integer = 1 To m_Columns.Length - 1
                        it.SubItems.Add(RecordDetailView.Format(m_Columns(i).GetValue(e)))
                    Next
                    it.Tag = e
                    Grid.Items.Add(it)
                    If st.Current IsNot Nothing AndAlso st.Current.ID = e.ID Then
                        it.Selected = True
                        it.Focused = True
                    End If
                Next
            End If
            Grid.EndUpdate()
            m_Filling = False
        End Sub

        ''' <summary>The selected records.</summary>
        Friend Function SelectedEntities() As List(Of Act.Framework.MutableEntities.MutableEntity)
            Dim l As New List(Of Act.Framework.MutableEntities.MutableEntity)
            For Each it As ListViewItem In Grid.SelectedItems
                l.Add(CType(it.Tag, Act.Framework.MutableEntities.MutableEntity))
            Next
            Return l
        End Function

        ''' <summary>Selects the items whose records have these IDs (used by the host and tests).</summary>
        Public Sub SelectRecords(ByVal ids As IEnumerable(Of Guid))
            Dim set1 As New HashSet(Of Guid)(ids)
            For Each it As ListViewItem In Grid.Items
                it.Selected = set1.Contains(CType(it.Tag, Act.Framework.MutableEntities.MutableEntity).ID)
            Next
        End Sub

        Private Sub SetSelection(ByVal mode As Integer)
            For Each it As ListViewItem In Grid.Items
                it.Selected = If(mode = 0, True, If(mode = 1, False, Not it.Selected))
            Next
        End Sub

        Private Sub CopyList()
            Dim sb As New System.Text.StringBuilder
            For Each it As ListViewItem In Grid.Items
                sb.AppendLine(String.Join(vbTab, it.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
            Next
            If sb.Length > 0 Then Clipboard.SetText(sb.ToString)
        End Sub

        Private Sub Grid_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_Filling OrElse Grid.FocusedItem Is Nothing OrElse Not Grid.FocusedItem.Selected Then Exit Sub
            App.SetCurrent(Kind, CType(Grid.FocusedItem.Tag, Act.Framework.MutableEntities.MutableEntity), False)
        End Sub
    End Class

    Public Class ContactDetailView
        Inherits RecordDetailView
        Implements IContactDetailView
        Private ReadOnly m_History As ListView
        Private ReadOnly m_Groups As ListView

        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Contact)
            m_History = AddListPage("Historie", "Datum", "Art", "Betreff", "Details", "Benutzer")
            m_Groups = AddListPage("Gruppen", "Gruppe", "Beschreibung")
        End Sub

        Protected Overrides Sub FillTabs(ByVal entity As Act.Framework.MutableEntities.MutableEntity)
            m_History.Items.Clear()
            m_Groups.Items.Clear()
            If entity Is Nothing Then Exit Sub
            Dim fw As Act.Framework.ActFramework = App.ActFramework
            For Each h As Act.Framework.Histories.History In fw.Histories.GetHistories(entity.ID)
                Dim t As Act.Framework.Histories.HistoryType = fw.Histories.GetHistoryTypes.FirstOrDefault(Function(x) x.ID = h.HistoryTypeID)
                Dim it As New ListViewItem(h.StartTime.ToString("g"))
                it.SubItems.Add(If(t Is Nothing, "", t.Name))
                it.SubItems.Add(h.Regarding)
                it.SubItems.Add(h.Details)
                it.SubItems.Add(h.RecordManager)
                m_History.Items.Add(it)
            Next
            For Each g As Act.Framework.Groups.Group In fw.Groups.Store.Records
                If g.MemberIDs.Contains(entity.ID) Then
                    m_Groups.Items.Add(New ListViewItem(New String() {g.DisplayText, CStr(g.GetRaw("DESCRIPTION"))}))
                End If
            Next
        End Sub
    End Class

    Public Class GroupDetailView
        Inherits RecordDetailView
        Implements IGroupDetailView
        Private ReadOnly m_Members As ListView

        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Group)
            m_Members = AddListPage("Kontakte", "Kontakt", "Firma", "Telefon", "E-Mail")
        End Sub

        Protected Overrides Sub FillTabs(ByVal entity As Act.Framework.MutableEntities.MutableEntity)
            FillList(m_Members, If(entity Is Nothing, Nothing, CType(entity, Act.Framework.Groups.Group).GetContacts(Nothing)), "FULLNAME_", "COMPANYNAME", "BUSINESS_PHONE", "EMAIL")
            If entity IsNot Nothing Then
                For Each it As ListViewItem In m_Members.Items
                    it.Text = CType(it.Tag, Act.Framework.Contacts.Contact).FullName
                Next
            End If
        End Sub
    End Class

    Public Class CompanyDetailView
        Inherits RecordDetailView
        Implements ICompanyDetailView
        Private ReadOnly m_Members As ListView

        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Company)
            m_Members = AddListPage("Kontakte", "Kontakt", "Position", "Telefon", "E-Mail")
        End Sub

        Protected Overrides Sub FillTabs(ByVal entity As Act.Framework.MutableEntities.MutableEntity)
            FillList(m_Members, If(entity Is Nothing, Nothing, CType(entity, Act.Framework.Companies.Company).GetContacts(Nothing)), "FULLNAME_", "JOBTITLE", "BUSINESS_PHONE", "EMAIL")
            If entity IsNot Nothing Then
                For Each it As ListViewItem In m_Members.Items
                    it.Text = CType(it.Tag, Act.Framework.Contacts.Contact).FullName
                Next
            End If
        End Sub
    End Class

    Public Class OpportunityDetailView
        Inherits RecordDetailView
        Implements IOpportunityDetailView
        Private ReadOnly m_Contact As ListView

        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Opportunity)
            m_Contact = AddListPage("Kontakt", "Kontakt", "Firma", "Telefon")
        End Sub

        Protected Overrides Sub FillTabs(ByVal entity As Act.Framework.MutableEntities.MutableEntity)
            m_Contact.Items.Clear()
            If entity Is Nothing Then Exit Sub
            Dim c As Act.Framework.Contacts.Contact = TryCast(App.ActFramework.Contacts.Store.Find(CType(entity, Act.Framework.Opportunities.Opportunity).ContactID), Act.Framework.Contacts.Contact)
            If c IsNot Nothing Then m_Contact.Items.Add(New ListViewItem(New String() {c.FullName, CStr(c.GetRaw("COMPANYNAME")), Format(c.GetRaw("BUSINESS_PHONE"))}))
        End Sub
    End Class

    Public Class ContactListView
        Inherits RecordListView
        Implements IContactListView, IProvideSelectedContacts
        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Contact)
        End Sub
        Public Function GetSelectedContacts() As Act.Framework.Contacts.ContactList Implements IProvideSelectedContacts.GetSelectedContacts
            Return New Act.Framework.Contacts.ContactList(SelectedEntities, App.State(Kind).List.SortCriteria)
        End Function
    End Class

    Public Class GroupListView
        Inherits RecordListView
        Implements IGroupListView, IProvideSelectedGroups
        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Group)
        End Sub
        Public Function GetSelectedGroups() As Act.Framework.Groups.GroupList Implements IProvideSelectedGroups.GetSelectedGroups
            Return New Act.Framework.Groups.GroupList(SelectedEntities, App.State(Kind).List.SortCriteria)
        End Function
    End Class

    Public Class CompanyListView
        Inherits RecordListView
        Implements ICompanyListView, IProvideSelectedCompanies
        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Company)
        End Sub
        Public Function GetSelectedCompanies() As Act.Framework.Companies.CompanyList Implements IProvideSelectedCompanies.GetSelectedCompanies
            Return New Act.Framework.Companies.CompanyList(SelectedEntities, App.State(Kind).List.SortCriteria)
        End Function
    End Class

    Public Class OpportunityListView
        Inherits RecordListView
        Implements IOpportunityListView, IProvideSelectedOpportunities
        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Opportunity)
        End Sub
        Public Function GetSelectedOpportunities() As Act.Framework.Opportunities.OpportunityList Implements IProvideSelectedOpportunities.GetSelectedOpportunities
            Return New Act.Framework.Opportunities.OpportunityList(SelectedEntities, App.State(Kind).List.SortCriteria)
        End Function
    End Class
End Namespace
