Namespace Remote

    ''' <summary>
    ''' The running ACT! for other programs: the ACTOptimum plug-in publishes one instance over .NET
    ''' Remoting (ACTRemote). Every access to ACT! runs on its UI thread (Invoke); each call clears the
    ''' error and records its own in HasAnError and LastErrorMessage.
    ''' </summary>
    Public Class ACTApp
        Inherits MarshalByRefObject

        ''' <summary>
        ''' The numbers up to Unknown follow TipTap2's ViewType.
        ''' </summary>
        Public Enum enmACTViews
            ''' <summary>
            ''' GetView yields NoView, Unknown and the eight detail and list values. It never
            ''' returns Calendar, Task, RecentCompany or RecentGroup. Of those four, only the two
            ''' Recent values are accepted by ChangeCurrentView.
            ''' </summary>
            NoView = 0
            ContactDetail = 1
            ContactList = 2
            CompanyDetail = 3
            CompanyList = 4
            GroupDetail = 5
            GroupList = 6
            Calendar = 7
            Task = 8
            OpportunityDetail = 9
            Unknown = 10
            RecentCompany = 11
            RecentGroup = 12
            OpportunityList = 13
        End Enum

        ''' <summary>
        ''' Chooses the entity kind in Lookup. Lookup's Case Else handles every value other than the
        ''' first three as Opportunities, including an undefined number.
        ''' </summary>
        Public Enum enmLookupType
            Contacts
            Companies
            Groups
            Opportunities
        End Enum

        ''' <summary>
        ''' These German texts are the error strings clients read from LastErrorMessage.
        ''' String.Format fills the {0} placeholders; cRecordNotFound, for example, gets the Guid's
        ''' default text form.
        ''' </summary>
        Private Const cNoDatabaseOpen As String = "In ACT! ist keine Datenbank geöffnet."
        Private Const cRecordNotFound As String = "Der Datensatz mit der ID {0} wurde nicht gefunden."
        Private Const cViewNotPossible As String = "Die Ansicht '{0}' kann nicht angezeigt werden."
        Private Const cFieldNotFound As String = "Das Feld '{0}' gibt es nicht."
        Private Const cControlNotFound As String = "Das Steuerelement '{0}' wurde im ACT!-Fenster nicht gefunden."

        ''' <summary>
        ''' ACT!'s main window. Every public member that touches it goes through OnUI, so the access
        ''' runs on the window's UI thread.
        ''' </summary>
        Private m_ACTApp As Act.UI.ActApplication
        ''' <summary>
        ''' Error text of the latest call; an empty string means no error. There is one such field
        ''' per instance, so it reflects whichever call on this object ran last.
        ''' </summary>
        Private m_sLastErrorMessage As String = ""

        ''' <summary>
        ''' Stores the window reference as given; nothing is read from it until the first call.
        ''' </summary>
        Public Sub New(ByVal ACTApp As Act.UI.ActApplication)
            m_ACTApp = ACTApp
        End Sub

        ''' <summary>
        ''' The published object lives as long as ACT! (no lease).
        ''' </summary>
        Public Overrides Function InitializeLifetimeService() As Object
            ' Without this override the remoting lease would expire after idle time, and clients'
            ' proxies would then fail with a disconnected-object error.
            Return Nothing
        End Function

#Region "Fehler"

        ''' <summary>
        ''' Only meaningful right after a call. Each OnUI-based call resets the error, while reading
        ''' this property or LastErrorMessage does not.
        ''' </summary>
        Public ReadOnly Property HasAnError() As Boolean
            Get
                Return m_sLastErrorMessage.Length <> 0
            End Get
        End Property

        Public ReadOnly Property LastErrorMessage() As String
            Get
                Return m_sLastErrorMessage
            End Get
        End Property

        ''' <summary>
        ''' Appends rather than replaces, so several problems of one call survive, one per line; two
        ''' unknown IDs in ShowContactList, for example, give two lines. Only OnUI clears the text.
        ''' </summary>
        Private Sub SetError(ByVal Message As String)
            If m_sLastErrorMessage = "" Then
                m_sLastErrorMessage = Message
            Else
                m_sLastErrorMessage &= vbNewLine & Message
            End If
        End Sub

        ''' <summary>
        ''' Clears the error and runs Job on ACT!'s UI thread. An exception becomes the error of this
        ''' call, which then returns DefaultValue.
        ''' </summary>
        Private Function OnUI(Of T)(ByVal Job As Func(Of T), Optional ByVal DefaultValue As T = Nothing) As T
            ' Reset before the job runs, so any messages the job adds with SetError and any later
            ' exception all belong to this call.
            m_sLastErrorMessage = ""
            Try
                ' Remoting calls normally arrive on a thread-pool thread, where InvokeRequired is
                ' True and Invoke blocks until the UI thread has run Job. When this is called on
                ' the UI thread itself, Job runs directly.
                If m_ACTApp.InvokeRequired Then
                    ' Control.Invoke returns Object, hence the cast back to T.
                    Return CType(m_ACTApp.Invoke(Job), T)
                End If
                Return Job()
            Catch ex As Exception
                ' An exception from the invoked delegate may come wrapped in
                ' TargetInvocationException. Unwrapping it gives LastErrorMessage the original
                ' message, such as cNoDatabaseOpen from Framework.
                If TypeOf ex Is System.Reflection.TargetInvocationException AndAlso ex.InnerException IsNot Nothing Then
                    ex = ex.InnerException
                End If
                ' Exceptions become errors instead of reaching the remote caller, so clients must
                ' check HasAnError; the only other sign is DefaultValue, such as -1 from Lookup.
                SetError(ex.Message)
                Return DefaultValue
            End Try
        End Function

        ''' <summary>
        ''' Guard for members that need an open database: it throws InvalidOperationException with
        ''' cNoDatabaseOpen, and OnUI turns that into the call's error. It must be called inside an
        ''' OnUI job, and several jobs call it only for this check and ignore the result.
        ''' </summary>
        Private Function Framework() As Act.Framework.ActFramework
            If Not m_ACTApp.ActFramework.IsLoggedOn Then
                Throw New InvalidOperationException(cNoDatabaseOpen)
            End If
            Return m_ACTApp.ActFramework
        End Function

#End Region

#Region "ACT!"

        ''' <summary>
        ''' The caption of the ACT! window; clients call it to test the connection.
        ''' </summary>
        Public Function Name() As String
            ' Needs no open database, unlike the members that call Framework. On failure the
            ' result is "" and the error is set.
            Return OnUI(Function() m_ACTApp.Text, "")
        End Function

        Public ReadOnly Property CurrentServer() As String
            Get
                ' This and CurrentDatabase skip the Framework guard, so they raise no
                ' cNoDatabaseOpen error. What ActFramework returns here while logged off is up to
                ' the framework.
                Return OnUI(Function() m_ACTApp.ActFramework.ServerName, "")
            End Get
        End Property

        Public ReadOnly Property CurrentDatabase() As String
            Get
                Return OnUI(Function() m_ACTApp.ActFramework.DatabaseName, "")
            End Get
        End Property

        Public ReadOnly Property DatabaseIsOpen() As Boolean
            Get
                ' Gives False both when no database is open and when the call fails; HasAnError
                ' tells the two apart.
                Return OnUI(Function() m_ACTApp.ActFramework.IsLoggedOn, False)
            End Get
        End Property

        Public Sub BringToFront()
            ' The job returns True only because OnUI needs a Func, and the value is dropped. A
            ' minimized window is restored to Normal before Activate; a maximized one is left as
            ' it is.
            OnUI(Function()
                     If m_ACTApp.WindowState = FormWindowState.Minimized Then
                         m_ACTApp.WindowState = FormWindowState.Normal
                     End If
                     m_ACTApp.Activate()
                     Return True
                 End Function)
        End Sub

#End Region

#Region "Ansichten"

        ''' <summary>
        ''' Maps ACT!'s view interface name to the enum: "" gives NoView, the eight known names give
        ''' their values, and any other name gives Unknown. It touches the window, so it is only
        ''' called from OnUI jobs.
        ''' </summary>
        Private Function GetView() As enmACTViews
            Select Case m_ACTApp.CurrentViewName
                Case "" : Return enmACTViews.NoView
                Case "Act.UI.IContactDetailView" : Return enmACTViews.ContactDetail
                Case "Act.UI.IContactListView" : Return enmACTViews.ContactList
                Case "Act.UI.ICompanyDetailView" : Return enmACTViews.CompanyDetail
                Case "Act.UI.ICompanyListView" : Return enmACTViews.CompanyList
                Case "Act.UI.IGroupDetailView" : Return enmACTViews.GroupDetail
                Case "Act.UI.IGroupListView" : Return enmACTViews.GroupList
                Case "Act.UI.IOpportunityDetailView" : Return enmACTViews.OpportunityDetail
                Case "Act.UI.IOpportunityListView" : Return enmACTViews.OpportunityList
            End Select
            Return enmACTViews.Unknown
        End Function

        Public ReadOnly Property CurrentView() As enmACTViews
            Get
                ' On failure this returns Unknown, not NoView.
                Return OnUI(AddressOf GetView, enmACTViews.Unknown)
            End Get
        End Property

        Public ReadOnly Property CurrentViewDisplayName() As String
            Get
                ' Calls GetView directly because this job already runs on the UI thread. NoView
                ' and Unknown give "" without an error.
                Return OnUI(Function()
                                Select Case GetView()
                                    Case enmACTViews.ContactDetail : Return "Kontakte"
                                    Case enmACTViews.ContactList : Return "Kontaktliste"
                                    Case enmACTViews.CompanyDetail : Return "Firmen"
                                    Case enmACTViews.CompanyList : Return "Firmenliste"
                                    Case enmACTViews.GroupDetail : Return "Gruppen"
                                    Case enmACTViews.GroupList : Return "Gruppenliste"
                                    Case enmACTViews.OpportunityDetail : Return "Verkaufschancen"
                                    Case enmACTViews.OpportunityList : Return "Verkaufschancenliste"
                                End Select
                                Return ""
                            End Function, "")
            End Get
        End Property

        ''' <summary>
        ''' True when ACT! shows that view afterwards.
        ''' </summary>
        Public Function ChangeCurrentView(ByVal View As enmACTViews) As Boolean
            Return OnUI(Function()
                            ' Called only for its check: with no database open the job throws, so
                            ' the result is False with cNoDatabaseOpen.
                            Framework()
                            Select Case View
                                Case enmACTViews.ContactDetail : m_ACTApp.UIContactManager.ShowDetailView()
                                Case enmACTViews.ContactList : m_ACTApp.UIContactManager.ShowListView()
                                Case enmACTViews.CompanyDetail : m_ACTApp.UICompanyManager.ShowDetailView()
                                ' RecentCompany has no view of its own and opens the company list;
                                ' RecentGroup likewise opens the group list.
                                Case enmACTViews.CompanyList, enmACTViews.RecentCompany : m_ACTApp.UICompanyManager.ShowListView()
                                Case enmACTViews.GroupDetail : m_ACTApp.UIGroupManager.ShowDetailView()
                                Case enmACTViews.GroupList, enmACTViews.RecentGroup : m_ACTApp.UIGroupManager.ShowListView()
                                Case enmACTViews.OpportunityDetail : m_ACTApp.UIOpportunityManager.ShowDetailView()
                                Case enmACTViews.OpportunityList : m_ACTApp.UIOpportunityManager.ShowListView()
                                ' NoView, Calendar, Task and Unknown land here, and String.Format
                                ' writes the enum name. For example, ChangeCurrentView(Task)
                                ' records "Die Ansicht 'Task' kann nicht angezeigt werden." and
                                ' returns False.
                                Case Else
                                    SetError(String.Format(cViewNotPossible, View))
                                    Return False
                            End Select
                            ' Success is judged by reading the view back after the Show call, so
                            ' True means ACT! really switched. A Recent value counts as shown when
                            ' its list view is up; RecentGroup with GroupList shown gives True.
                            Dim eShown As enmACTViews = GetView()
                            Return eShown = View OrElse (View = enmACTViews.RecentCompany AndAlso eShown = enmACTViews.CompanyList) _
                                OrElse (View = enmACTViews.RecentGroup AndAlso eShown = enmACTViews.GroupList)
                        End Function, False)
        End Function

        Public Sub RefreshCurrentView()
            OnUI(Function()
                     ' The result is discarded, so a failure shows only through HasAnError.
                     m_ACTApp.RefreshLoadedViews()
                     Return True
                 End Function)
        End Sub

        ''' <summary>
        ''' ID of the record that the view shown now displays; "" when there is none.
        ''' </summary>
        Public Function GetGUID() As String
            Return OnUI(Function()
                            Dim st As Act.UI.ApplicationState = m_ACTApp.ApplicationState
                            Dim e As Act.Framework.MutableEntities.MutableEntity = Nothing
                            ' ApplicationState is read before this check, but the check still
                            ' throws with no database open, so the result is then "" with an
                            ' error.
                            Framework()
                            ' Detail and list views of one kind both report that kind's current
                            ' record. NoView and Unknown leave e as Nothing, which gives "" with
                            ' no error.
                            Select Case GetView()
                                Case enmACTViews.ContactDetail, enmACTViews.ContactList : e = st.CurrentContact
                                Case enmACTViews.CompanyDetail, enmACTViews.CompanyList : e = st.CurrentCompany
                                Case enmACTViews.GroupDetail, enmACTViews.GroupList : e = st.CurrentGroup
                                Case enmACTViews.OpportunityDetail, enmACTViews.OpportunityList : e = st.CurrentOpportunity
                            End Select
                            If e Is Nothing Then Return ""
                            ' Guid.ToString with no format gives the hyphenated 32-digit form.
                            Return e.ID.ToString
                        End Function, "")
        End Function

#End Region

#Region "Listen aus IDs"

        ''' <summary>
        ''' The records of the IDs, tagged in a list of all records. An ID without a record is an
        ''' error and gives Nothing.
        ''' </summary>
        Private Function Tagged(ByVal All As Act.Framework.MutableEntities.MutableEntityList, ByVal IDs() As Guid, ByVal GetTagged As Func(Of Act.Framework.MutableEntities.MutableEntityList, Act.Framework.MutableEntities.MutableEntityList)) As Act.Framework.MutableEntities.MutableEntityList
            Dim list As Act.Framework.MutableEntities.MutableEntityList
            ' Clearing first makes the tag set, and so the result, depend only on IDs.
            All.TaggedItems.Clear()
            If IDs IsNot Nothing Then
                ' AddRangeUnique adds a repeated ID only once; IDs of Nothing leaves no tags at
                ' all.
                All.TaggedItems.AddRangeUnique(IDs)
            End If
            list = GetTagged(All)
            If IDs IsNot Nothing Then
                ' Each requested ID must turn up in the result. Every missing one adds its own
                ' line, so a missing ID given twice is reported twice.
                For Each id As Guid In IDs
                    If list.IndexOf(id) < 0 Then
                        SetError(String.Format(cRecordNotFound, id))
                    End If
                Next
            End If
            ' HasAnError covers the whole current call, which OnUI cleared at its start, so any
            ' missing ID makes the result Nothing and the caller keeps ACT!'s current list.
            ' Example: IDs {A, B} with B unknown gives one error line for B and no change, not a
            ' list with A alone.
            If HasAnError Then Return Nothing
            Return list
        End Function

        ''' <summary>
        ''' Makes exactly these contacts the current contact list (the first one the current contact).
        ''' With an unknown ID nothing changes.
        ''' </summary>
        Public Sub ShowContactList(ByVal IDs() As Guid)
            OnUI(Function()
                     Dim fw As Act.Framework.ActFramework = Framework()
                     ' The lambda casts to ContactList because Tagged works on the general
                     ' MutableEntityList type; the next line casts the result back the same way.
                     Dim list = Tagged(fw.Contacts.GetContacts(Nothing), IDs, Function(l) fw.Contacts.GetTaggedContacts(Nothing, CType(l, Act.Framework.Contacts.ContactList)))
                     ' Assigning CurrentContactList is what puts these records into ACT!. The
                     ' three Show…List members below repeat this pattern for companies, groups and
                     ' opportunities.
                     If list IsNot Nothing Then m_ACTApp.ApplicationState.CurrentContactList = CType(list, Act.Framework.Contacts.ContactList)
                     Return True
                 End Function)
        End Sub

        ''' <summary>
        ''' Same steps as ShowContactList, for companies; an unknown ID leaves ACT!'s current
        ''' company list unchanged.
        ''' </summary>
        Public Sub ShowCompanyList(ByVal IDs() As Guid)
            OnUI(Function()
                     Dim fw As Act.Framework.ActFramework = Framework()
                     Dim list = Tagged(fw.Companies.GetCompanies(Nothing), IDs, Function(l) fw.Companies.GetTaggedCompanies(Nothing, CType(l, Act.Framework.Companies.CompanyList)))
                     If list IsNot Nothing Then m_ACTApp.ApplicationState.CurrentCompanyList = CType(list, Act.Framework.Companies.CompanyList)
                     Return True
                 End Function)
        End Sub

        Public Sub ShowGroupList(ByVal IDs() As Guid)
            OnUI(Function()
                     Dim fw As Act.Framework.ActFramework = Framework()
                     Dim list = Tagged(fw.Groups.GetGroups(Nothing), IDs, Function(l) fw.Groups.GetTaggedGroups(Nothing, CType(l, Act.Framework.Groups.GroupList)))
                     If list IsNot Nothing Then m_ACTApp.ApplicationState.CurrentGroupList = CType(list, Act.Framework.Groups.GroupList)
                     Return True
                 End Function)
        End Sub

        Public Sub ShowOpportunityList(ByVal IDs() As Guid)
            OnUI(Function()
                     Dim fw As Act.Framework.ActFramework = Framework()
                     Dim list = Tagged(fw.Opportunities.GetOpportunities(Nothing), IDs, Function(l) fw.Opportunities.GetTaggedOpportunities(Nothing, CType(l, Act.Framework.Opportunities.OpportunityList)))
                     If list IsNot Nothing Then m_ACTApp.ApplicationState.CurrentOpportunityList = CType(list, Act.Framework.Opportunities.OpportunityList)
                     Return True
                 End Function)
        End Sub

#End Region

#Region "Suchen"

        ''' <summary>
        ''' Linear search comparing display names case-insensitively under the current culture, so
        ''' "city" matches "City"; the first match wins. No match throws ArgumentException, which
        ''' inside Lookup's OnUI job becomes cFieldNotFound with a result of -1.
        ''' </summary>
        Private Shared Function FieldByDisplayName(ByVal Fields As IEnumerable(Of Act.Framework.MutableEntities.MutableEntityFieldDescriptor), ByVal FieldDisplayName As String) As Act.Framework.MutableEntities.MutableEntityFieldDescriptor
            For Each f As Act.Framework.MutableEntities.MutableEntityFieldDescriptor In Fields
                If String.Equals(f.DisplayName, FieldDisplayName, StringComparison.CurrentCultureIgnoreCase) Then
                    Return f
                End If
            Next
            Throw New ArgumentException(String.Format(cFieldNotFound, FieldDisplayName))
        End Function

        ''' <summary>
        ''' Looks up the records whose field (by its display name) contains SearchValue and shows
        ''' them like the plug-in's showLookupInACT: none leaves the view, one opens the detail view,
        ''' more open the list view. Returns the number found, -1 on an error.
        ''' </summary>
        Public Function Lookup(ByVal LookupType As enmLookupType, ByVal FieldDisplayName As String, ByVal SearchValue As String) As Integer
            Return OnUI(Function()
                            Dim fw As Act.Framework.ActFramework = Framework()
                            Dim oManager As Act.UI.UIEntityManager
                            Dim l As Integer
                            ' Builds a one-element criteria array: the field's column,
                            ' IsContaining and SearchValue. With a single criterion the And
                            ' operator joins nothing.
                            Dim crit As Func(Of Act.Framework.MutableEntities.MutableEntityFieldDescriptor, Act.Framework.Lookups.Criteria()) =
                                Function(f) New Act.Framework.Lookups.Criteria() {New Act.Framework.Lookups.Criteria(Act.Framework.Lookups.LogicalOperator.And, 0, 0, fw.Lookups.GetCriteriaColumn(f), Act.Framework.Lookups.OperatorEnum.IsContaining, SearchValue)}

                            ' Each branch runs the framework lookup, counts its hits and hands a
                            ' non-empty result to UILookupManager so ACT! takes it over. oManager
                            ' remembers whose views to open afterwards. The Groups branch passes
                            ' lk.GetGroups(Nothing) rather than the lookup itself.
                            Select Case LookupType
                                Case enmLookupType.Contacts
                                    Dim lk = fw.Lookups.LookupContactsReplace(crit(FieldByDisplayName(fw.Contacts.GetContactFieldDescriptors, FieldDisplayName)), True, True)
                                    l = lk.Count
                                    ' With no hits UILookupManager is not called, so ACT!'s
                                    ' current records and view stay as they were.
                                    If l > 0 Then m_ACTApp.UILookupManager.LookupContacts(lk, False)
                                    oManager = m_ACTApp.UIContactManager
                                Case enmLookupType.Companies
                                    Dim lk = fw.Lookups.LookupCompaniesReplace(crit(FieldByDisplayName(fw.Companies.GetCompanyFieldDescriptors, FieldDisplayName)))
                                    l = lk.Count
                                    If l > 0 Then m_ACTApp.UILookupManager.LookupCompanies(lk, False)
                                    oManager = m_ACTApp.UICompanyManager
                                Case enmLookupType.Groups
                                    Dim lk = fw.Lookups.LookupGroupsReplace(crit(FieldByDisplayName(fw.Groups.GetGroupFieldDescriptors, FieldDisplayName)))
                                    l = lk.Count
                                    If l > 0 Then m_ACTApp.UILookupManager.LookupGroups(lk.GetGroups(Nothing))
                                    oManager = m_ACTApp.UIGroupManager
                                ' Covers Opportunities and any undefined enmLookupType number.
                                Case Else
                                    Dim lk = fw.Lookups.LookupOpportunitiesReplace(crit(FieldByDisplayName(fw.Opportunities.GetOpportunityFieldDescriptors, FieldDisplayName)))
                                    l = lk.Count
                                    If l > 0 Then m_ACTApp.UILookupManager.LookupOpportunities(lk, False)
                                    oManager = m_ACTApp.UIOpportunityManager
                            End Select

                            ' l picks the view: 0 leaves everything, 1 opens the detail view of
                            ' the single record, and 2 or more open the list view. For example, 3
                            ' contacts found opens the contact list and returns 3.
                            Select Case l
                                Case 0
                                    'Nichts machen
                                Case 1
                                    oManager.ShowDetailView()
                                Case Else
                                    oManager.ShowListView()
                            End Select
                            Return l
                        End Function, -1)
        End Function

        ''' <summary>
        ''' Clicks the control of that name in the ACT! window.
        ''' </summary>
        Public Sub ClickControl(ByVal ControlName As String)
            OnUI(Function()
                     ' A False return from ACT!'s ClickControl becomes cControlNotFound; the job's
                     ' own True is dropped.
                     If Not m_ACTApp.ClickControl(ControlName) Then
                         SetError(String.Format(cControlNotFound, ControlName))
                     End If
                     Return True
                 End Function)
        End Sub

#End Region

#Region "Historie"

        ''' <summary>
        ''' Index is zero-based into GetHistoryTypes, which is fetched afresh on each call. An index
        ''' outside 0 to count-1 throws, so the public getters return their default with the
        ''' exception's message as the error. Framework() also makes all of them fail without an
        ''' open database.
        ''' </summary>
        Private Function HistoryType(ByVal Index As Integer) As Act.Framework.Histories.HistoryType
            Return Framework().Histories.GetHistoryTypes()(Index)
        End Function

        Public Function GetHistoryTypesCount() As Integer
            ' Clients iterate from 0 to this count minus 1 with the getters below. An array length
            ' is never negative, so -1 can only mean failure.
            Return OnUI(Function() Framework().Histories.GetHistoryTypes().Length, -1)
        End Function

        Public Function GetHistoryTypeName(ByVal Index As Integer) As String
            Return OnUI(Function() HistoryType(Index).Name, "")
        End Function

        Public Function GetHistoryTypeID(ByVal Index As Integer) As Integer
            Return OnUI(Function() HistoryType(Index).ID, -1)
        End Function

        Public Function GetHistoryTypeActivityName(ByVal Index As Integer) As String
            Return OnUI(Function() HistoryType(Index).ActivityName, "")
        End Function

        Public Function GetHistoryTypeActivityID(ByVal Index As Integer) As Integer
            Return OnUI(Function() HistoryType(Index).ActivityID, -1)
        End Function

        Public Function IsHistoryTypeUserRecordable(ByVal Index As Integer) As Boolean
            Return OnUI(Function() HistoryType(Index).IsUserRecordable, False)
        End Function

        Public Function GetHistoryTypePickListValues(ByVal Index As Integer) As String()
            ' No default is passed, so a failure returns Nothing.
            Return OnUI(Function() HistoryType(Index).PickListValues)
        End Function

        Public Sub CreateContactHistory(ByVal ContactID As Guid, ByVal HistoryTypeID As Integer, ByVal StartDate As Date, ByVal EndDate As Date, ByVal Regarding As String, ByVal Details As String)
            OnUI(Function()
                     ' RefreshLoadedViews runs only when CreateHistory did not throw, so open
                     ' views show the new entry. A failure skips the refresh and becomes the
                     ' call's error.
                     Framework().CreateHistory(ContactID, HistoryTypeID, StartDate, EndDate, Regarding, Details)
                     m_ACTApp.RefreshLoadedViews()
                     Return True
                 End Function)
        End Sub

        ''' <summary>
        ''' Records a completed call (history type 1) of that length, ending now.
        ''' </summary>
        Public Sub RecordHistory(ByVal ContactID As Guid, ByVal Duration As TimeSpan)
            ' The end time is taken on the calling thread, before CreateContactHistory switches to
            ' the UI thread, and Duration is subtracted from it. For example, 15 minutes at 10:30
            ' gives 10:15 to 10:30 in local time. Errors come from CreateContactHistory's OnUI.
            Dim dEnd As Date = Now
            CreateContactHistory(ContactID, 1, dEnd - Duration, dEnd, "", "")
        End Sub

#End Region

    End Class

End Namespace
