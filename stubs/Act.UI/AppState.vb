' Stand-in for the ACT! SDK (Act.UI interfaces, ApplicationState, UI managers, Act.UI.LayoutDesigner):
' what the ACT! window shows now (views, current records, lists, lookups) and how a plug-in drives it.

Namespace Act.UI.LayoutDesigner
    ''' <summary>
    ''' Stands in for the ACT! plug-in UI layer. ApplicationState, UILookupManager, the
    ''' UIEntityManager subclasses and UILayoutDesignerManager each keep an ActApplication and pass
    ''' their calls to it, keyed by a RecordKind. ApplicationState getters read the current record,
    ''' list or lookup from that application's per-kind state, and its setters call SetCurrent or
    ''' SetList. The lookup methods run the given lookup and hand over both the resulting list and
    ''' the lookup itself, while list setters and LookupGroups pass Nothing as the lookup. The
    ''' showDialog argument is never read. AddTabToCurrentLayout throws InvalidOperationException
    ''' unless the current view is a RecordDetailView.
    ''' </summary>
    Public Enum LayoutType
        Contact = 0
        Group = 1
        Company = 2
        Opportunity = 3
    End Enum

    ''' <summary>The layout (detail view form) of one record type.</summary>
    Public Class LayoutFileInfo
        Private ReadOnly m_Type As LayoutType
        Private ReadOnly m_Name As String

        Friend Sub New(ByVal type As LayoutType, ByVal name As String)
            m_Type = type
            m_Name = name
        End Sub

        Public ReadOnly Property layoutType() As LayoutType
            Get
                Return m_Type
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property
    End Class

    Public Delegate Sub LayoutEventHandler(ByVal layoutFileInfo As LayoutFileInfo)
End Namespace

Namespace Act.UI
    ''' <summary>A plug-in that ACT! loads: OnLoad with the window, OnUnLoad when ACT! ends.</summary>
    Public Interface IPlugin
        Sub OnLoad(ByVal actApp As ActApplication)
        Sub OnUnLoad()
    End Interface

    Public Interface IContactDetailView
    End Interface
    Public Interface IContactListView
    End Interface
    Public Interface IGroupDetailView
    End Interface
    Public Interface IGroupListView
    End Interface
    Public Interface ICompanyDetailView
    End Interface
    Public Interface ICompanyListView
    End Interface
    Public Interface IOpportunityDetailView
    End Interface
    Public Interface IOpportunityListView
    End Interface

    Public Interface IProvideSelectedContacts
        Function GetSelectedContacts() As Act.Framework.Contacts.ContactList
    End Interface
    Public Interface IProvideSelectedGroups
        Function GetSelectedGroups() As Act.Framework.Groups.GroupList
    End Interface
    Public Interface IProvideSelectedCompanies
        Function GetSelectedCompanies() As Act.Framework.Companies.CompanyList
    End Interface
    Public Interface IProvideSelectedOpportunities
        Function GetSelectedOpportunities() As Act.Framework.Opportunities.OpportunityList
    End Interface

    Friend Enum RecordKind
        Contact = 0
        Group = 1
        Company = 2
        Opportunity = 3
    End Enum

    ''' <summary>Current list, record and lookup of one record type.</summary>
    Friend Class KindState
        Public List As Act.Framework.MutableEntities.MutableEntityList
        Public Current As Act.Framework.MutableEntities.MutableEntity
        Public Query As Act.Framework.Lookups.Lookup
    End Class

    ''' <summary>Current records, lists and lookups of the window; setting them updates the views.</summary>
    Partial Public Class ApplicationState
        Private ReadOnly m_App As ActApplication

        Public Event LayoutChanged As Act.UI.LayoutDesigner.LayoutEventHandler
        Public Event LayoutLoaded As Act.UI.LayoutDesigner.LayoutEventHandler

        Friend Sub New(ByVal app As ActApplication)
            m_App = app
        End Sub

        Friend Sub RaiseLayoutChanged(ByVal info As Act.UI.LayoutDesigner.LayoutFileInfo)
            RaiseEvent LayoutChanged(info)
        End Sub

        Friend Sub RaiseLayoutLoaded(ByVal info As Act.UI.LayoutDesigner.LayoutFileInfo)
            RaiseEvent LayoutLoaded(info)
        End Sub

        Public Property CurrentContact() As Act.Framework.Contacts.Contact
            Get
                Return CType(m_App.State(RecordKind.Contact).Current, Act.Framework.Contacts.Contact)
            End Get
            Set(ByVal value As Act.Framework.Contacts.Contact)
                m_App.SetCurrent(RecordKind.Contact, value)
            End Set
        End Property
        Public Property CurrentGroup() As Act.Framework.Groups.Group
            Get
                Return CType(m_App.State(RecordKind.Group).Current, Act.Framework.Groups.Group)
            End Get
            Set(ByVal value As Act.Framework.Groups.Group)
                m_App.SetCurrent(RecordKind.Group, value)
            End Set
        End Property
        Public Property CurrentCompany() As Act.Framework.Companies.Company
            Get
                Return CType(m_App.State(RecordKind.Company).Current, Act.Framework.Companies.Company)
            End Get
            Set(ByVal value As Act.Framework.Companies.Company)
                m_App.SetCurrent(RecordKind.Company, value)
            End Set
        End Property
        Public Property CurrentOpportunity() As Act.Framework.Opportunities.Opportunity
            Get
                Return CType(m_App.State(RecordKind.Opportunity).Current, Act.Framework.Opportunities.Opportunity)
            End Get
            Set(ByVal value As Act.Framework.Opportunities.Opportunity)
                m_App.SetCurrent(RecordKind.Opportunity, value)
            End Set
        End Property

        Public Property CurrentContactList() As Act.Framework.Contacts.ContactList
            Get
                Return CType(m_App.State(RecordKind.Contact).List, Act.Framework.Contacts.ContactList)
            End Get
            Set(ByVal value As Act.Framework.Contacts.ContactList)
                m_App.SetList(RecordKind.Contact, value, Nothing)
            End Set
        End Property
        Public Property CurrentGroupList() As Act.Framework.Groups.GroupList
            Get
                Return CType(m_App.State(RecordKind.Group).List, Act.Framework.Groups.GroupList)
            End Get
            Set(ByVal value As Act.Framework.Groups.GroupList)
                m_App.SetList(RecordKind.Group, value, Nothing)
            End Set
        End Property
        Public Property CurrentCompanyList() As Act.Framework.Companies.CompanyList
            Get
                Return CType(m_App.State(RecordKind.Company).List, Act.Framework.Companies.CompanyList)
            End Get
            Set(ByVal value As Act.Framework.Companies.CompanyList)
                m_App.SetList(RecordKind.Company, value, Nothing)
            End Set
        End Property
        Public Property CurrentOpportunityList() As Act.Framework.Opportunities.OpportunityList
            Get
                Return CType(m_App.State(RecordKind.Opportunity).List, Act.Framework.Opportunities.OpportunityList)
            End Get
            Set(ByVal value As Act.Framework.Opportunities.OpportunityList)
                m_App.SetList(RecordKind.Opportunity, value, Nothing)
            End Set
        End Property

        Public ReadOnly Property CurrentContactQuery() As Act.Framework.Lookups.Lookup
            Get
                Return m_App.State(RecordKind.Contact).Query
            End Get
        End Property
        Public ReadOnly Property CurrentGroupQuery() As Act.Framework.Lookups.Lookup
            Get
                Return m_App.State(RecordKind.Group).Query
            End Get
        End Property
        Public ReadOnly Property CurrentCompanyQuery() As Act.Framework.Lookups.Lookup
            Get
                Return m_App.State(RecordKind.Company).Query
            End Get
        End Property
        Public ReadOnly Property CurrentOpportunityQuery() As Act.Framework.Lookups.Lookup
            Get
                Return m_App.State(RecordKind.Opportunity).Query
            End Get
        End Property
    End Class

    ''' <summary>Shows the result of lookups in the window.</summary>
    Partial Public Class UILookupManager
        Private ReadOnly m_App As ActApplication

        Friend Sub New(ByVal app As ActApplication)
            m_App = app
        End Sub

        Public Sub LookupContacts(ByVal lookup As Act.Framework.Lookups.ContactLookup, ByVal showDialog As Boolean)
            m_App.SetList(RecordKind.Contact, lookup.GetContacts(Nothing), lookup)
        End Sub

        Public Sub LookupGroups(ByVal list As Act.Framework.Groups.GroupList)
            m_App.SetList(RecordKind.Group, list, Nothing)
        End Sub

        Public Sub LookupCompanies(ByVal lookup As Act.Framework.Lookups.CompanyLookup, ByVal showDialog As Boolean)
            m_App.SetList(RecordKind.Company, lookup.GetCompanies(Nothing), lookup)
        End Sub

        Public Sub LookupOpportunities(ByVal lookup As Act.Framework.Lookups.OpportunityLookup, ByVal showDialog As Boolean)
            m_App.SetList(RecordKind.Opportunity, lookup.GetOpportunities(Nothing), lookup)
        End Sub

        ''' <summary>Shows the contacts tagged in the list as the current contact list.</summary>
        Public Sub LookupContactsSelected(ByVal sort As Act.Framework.SortCriteria(), ByVal list As Act.Framework.Contacts.ContactList)
            m_App.SetList(RecordKind.Contact, m_App.ActFramework.Contacts.GetTaggedContacts(sort, list), Nothing)
        End Sub
    End Class

    ''' <summary>Switches between the detail and the list view of one record type.</summary>
    Public MustInherit Class UIEntityManager
        Private ReadOnly m_App As ActApplication
        Private ReadOnly m_Kind As RecordKind

        Friend Sub New(ByVal app As ActApplication, ByVal kind As RecordKind)
            m_App = app
            m_Kind = kind
        End Sub

        Public Sub ShowDetailView()
            m_App.ShowView(m_Kind, True)
        End Sub

        Public Sub ShowListView()
            m_App.ShowView(m_Kind, False)
        End Sub
    End Class

    Public Class UIContactManager
        Inherits UIEntityManager
        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Contact)
        End Sub
    End Class
    Public Class UIGroupManager
        Inherits UIEntityManager
        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Group)
        End Sub
    End Class
    Public Class UICompanyManager
        Inherits UIEntityManager
        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Company)
        End Sub
    End Class
    Public Class UIOpportunityManager
        Inherits UIEntityManager
        Friend Sub New(ByVal app As ActApplication)
            MyBase.New(app, RecordKind.Opportunity)
        End Sub
    End Class

    ''' <summary>Adds tab pages to the layout of the detail view shown now.</summary>
    Public Class UILayoutDesignerManager
        Private ReadOnly m_App As ActApplication

        Friend Sub New(ByVal app As ActApplication)
            m_App = app
        End Sub

        Public Sub AddTabToCurrentLayout(ByVal page As TabPage)
            Dim v As RecordDetailView = TryCast(m_App.CurrentView, RecordDetailView)
            If v Is Nothing Then Throw New InvalidOperationException("Die aktuelle Ansicht hat kein Layout mit Registern.")
            v.TabArea.TabPages.Add(page)
        End Sub
    End Class

    Public Class ActExplorer
        Private ReadOnly m_Bars As New Act.UI.Core.CommandBarCollection

        Public ReadOnly Property CommandBarCollection() As Act.UI.Core.CommandBarCollection
            Get
                Return m_Bars
            End Get
        End Property
    End Class
End Namespace
