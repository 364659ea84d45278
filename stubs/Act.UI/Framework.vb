' Stand-in for the ACT! SDK (Act.Framework.ActFramework, Roles, Users, Histories): the logged-on
' database, loaded from the sample file ActSample.xml into memory.

Namespace Act.Framework.Roles
    Public Class Role
        Private ReadOnly m_Name As String
        Private ReadOnly m_ID As Guid
        Friend ReadOnly Key As String

        Friend Sub New(ByVal id As Guid, ByVal key As String, ByVal name As String)
            m_ID = id
            Me.Key = key
            m_Name = name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        Public ReadOnly Property RoleID() As Guid
            Get
                Return m_ID
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return m_Name
        End Function
    End Class

    ''' <summary>The five security roles of the database, from Administrator (most rights) to Browse.</summary>
    Public Class RoleManager
        Friend ReadOnly Roles As New List(Of Role)

        Friend Function ByKey(ByVal key As String) As Role
            For Each r As Role In Roles
                If String.Equals(r.Key, key, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(r.Name, key, StringComparison.OrdinalIgnoreCase) Then Return r
            Next
            Return Nothing
        End Function

        Public ReadOnly Property Role_Administrator() As Role
            Get
                Return ByKey("Administrator")
            End Get
        End Property
        Public ReadOnly Property Role_Manager() As Role
            Get
                Return ByKey("Manager")
            End Get
        End Property
        Public ReadOnly Property Role_Standard() As Role
            Get
                Return ByKey("Standard")
            End Get
        End Property
        Public ReadOnly Property Role_Restricted() As Role
            Get
                Return ByKey("Restricted")
            End Get
        End Property
        Public ReadOnly Property Role_Browse() As Role
            Get
                Return ByKey("Browse")
            End Get
        End Property

        Public Function GetRoles() As Role()
            Return Roles.ToArray
        End Function
    End Class
End Namespace

Namespace Act.Framework.Users
    Public Class User
        Private ReadOnly m_ID As Guid
        Private ReadOnly m_Name As String
        Private ReadOnly m_Role As Act.Framework.Roles.Role

        Friend Sub New(ByVal id As Guid, ByVal name As String, ByVal role As Act.Framework.Roles.Role)
            m_ID = id
            m_Name = name
            m_Role = role
        End Sub

        Public ReadOnly Property ID() As Guid
            Get
                Return m_ID
            End Get
        End Property
        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property
        Public ReadOnly Property Role() As Act.Framework.Roles.Role
            Get
                Return m_Role
            End Get
        End Property
    End Class
End Namespace

Namespace Act.Framework.Histories
    ''' <summary>A kind of history entry (e.g. "Anruf erledigt") with its activity and result pick list.</summary>
    Public Class HistoryType
        Public ReadOnly ID As Integer
        Public ReadOnly Name As String
        Public ReadOnly ActivityName As String
        Public ReadOnly ActivityID As Integer
        Public ReadOnly IsUserRecordable As Boolean
        Public ReadOnly PickListValues As String()

        Friend Sub New(ByVal id As Integer, ByVal name As String, ByVal activityName As String, ByVal activityID As Integer, ByVal userRecordable As Boolean, ByVal pickList As String())
            Me.ID = id
            Me.Name = name
            Me.ActivityName = activityName
            Me.ActivityID = activityID
            Me.IsUserRecordable = userRecordable
            Me.PickListValues = pickList
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>A history entry of a contact.</summary>
    Public Class History
        Public ID As Guid
        Public ContactID As Guid
        Public HistoryTypeID As Integer
        Public StartTime As DateTime
        Public EndTime As DateTime
        Public Regarding As String
        Public Details As String
        Public RecordManager As String
    End Class

    Partial Public Class HistoryManager
        Friend ReadOnly Types As New List(Of HistoryType)
        Friend ReadOnly Items As New List(Of History)

        Public Function GetHistoryTypes() As HistoryType()
            Return Types.ToArray
        End Function

        ''' <summary>The histories of one contact, newest first.</summary>
        Public Function GetHistories(ByVal contactID As Guid) As History()
            Return Items.Where(Function(h) h.ContactID = contactID).OrderByDescending(Function(h) h.StartTime).ToArray
        End Function
    End Class
End Namespace

Namespace Act.Framework
    ''' <summary>The open ACT! database: its records, fields, lookups, roles and the logged-on user.</summary>
    Partial Public Class ActFramework
        Friend m_DatabaseName As String = ""
        Friend m_ServerName As String = ""
        Friend m_DataFile As String = ""
        Private m_Contacts As Act.Framework.Contacts.ContactManager
        Private m_Companies As Act.Framework.Companies.CompanyManager
        Private m_Groups As Act.Framework.Groups.GroupManager
        Private m_Opportunities As Act.Framework.Opportunities.OpportunityManager
        Private m_Lookups As Act.Framework.Lookups.LookupManager
        Private m_Roles As Act.Framework.Roles.RoleManager
        Private m_Users As List(Of Act.Framework.Users.User)
        Private m_CurrentUser As Act.Framework.Users.User
        Private m_Phones As Act.Framework.Phones.PhoneManager
        Private m_Histories As Act.Framework.Histories.HistoryManager

        ''' <summary>Raised after a record's Update stored its changes.</summary>
        Friend Event RecordUpdated(ByVal entity As Act.Framework.MutableEntities.MutableEntity)

        Friend Sub OnRecordUpdated(ByVal entity As Act.Framework.MutableEntities.MutableEntity)
            RaiseEvent RecordUpdated(entity)
        End Sub

        Public ReadOnly Property IsLoggedOn() As Boolean
            Get
                Return m_CurrentUser IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property Contacts() As Act.Framework.Contacts.ContactManager
            Get
                Return m_Contacts
            End Get
        End Property
        Public ReadOnly Property Companies() As Act.Framework.Companies.CompanyManager
            Get
                Return m_Companies
            End Get
        End Property
        Public ReadOnly Property Groups() As Act.Framework.Groups.GroupManager
            Get
                Return m_Groups
            End Get
        End Property
        Public ReadOnly Property Opportunities() As Act.Framework.Opportunities.OpportunityManager
            Get
                Return m_Opportunities
            End Get
        End Property
        Public ReadOnly Property Lookups() As Act.Framework.Lookups.LookupManager
            Get
                Return m_Lookups
            End Get
        End Property
        Public ReadOnly Property Roles() As Act.Framework.Roles.RoleManager
            Get
                Return m_Roles
            End Get
        End Property
        Public ReadOnly Property CurrentUser() As Act.Framework.Users.User
            Get
                Return m_CurrentUser
            End Get
        End Property
        Public ReadOnly Property PhoneManager() As Act.Framework.Phones.PhoneManager
            Get
                Return m_Phones
            End Get
        End Property
        Public ReadOnly Property Histories() As Act.Framework.Histories.HistoryManager
            Get
                Return m_Histories
            End Get
        End Property

        Public Function GetUsers() As Act.Framework.Users.User()
            Return m_Users.ToArray
        End Function

        Friend Iterator Function AllFieldDescriptors() As IEnumerable(Of Act.Framework.MutableEntities.MutableEntityFieldDescriptor)
            For Each s As EntityStore In New EntityStore() {m_Contacts.Store, m_Companies.Store, m_Groups.Store, m_Opportunities.Store}
                For Each f As Act.Framework.MutableEntities.MutableEntityFieldDescriptor In s.Fields
                    Yield f
                Next
            Next
        End Function

        Friend Function Calculate(ByVal entity As Act.Framework.MutableEntities.MutableEntity, ByVal column As String) As Object
            If String.Equals(column, "FULLNAME", StringComparison.OrdinalIgnoreCase) AndAlso TypeOf entity Is Act.Framework.Contacts.Contact Then
                Return CType(entity, Act.Framework.Contacts.Contact).FullName
            End If
            Return entity.GetRaw(column)
        End Function

        ''' <summary>Opens the database of the sample file as the user of that name ("" = the file's current user).</summary>
        Public Sub LogOn(ByVal dataFile As String, ByVal userName As String)
            Dim doc As New XmlDocument
            doc.Load(dataFile)
            Dim root As XmlElement = doc.DocumentElement
            m_DataFile = dataFile
            m_DatabaseName = root.GetAttribute("name")
            m_ServerName = root.GetAttribute("server")

            m_Roles = New Act.Framework.Roles.RoleManager
            For Each n As XmlElement In root.SelectNodes("Roles/Role")
                m_Roles.Roles.Add(New Act.Framework.Roles.Role(New Guid(n.GetAttribute("id")), n.GetAttribute("key"), n.GetAttribute("name")))
            Next
            m_Users = New List(Of Act.Framework.Users.User)
            For Each n As XmlElement In root.SelectNodes("Users/User")
                m_Users.Add(New Act.Framework.Users.User(New Guid(n.GetAttribute("id")), n.GetAttribute("name"), m_Roles.ByKey(n.GetAttribute("role"))))
            Next
            If String.IsNullOrEmpty(userName) Then userName = CType(root.SelectSingleNode("Users"), XmlElement).GetAttribute("current")
            Dim user As Act.Framework.Users.User = m_Users.FirstOrDefault(Function(u) String.Equals(u.Name, userName, StringComparison.OrdinalIgnoreCase))
            If user Is Nothing Then Throw New ArgumentException(String.Format("Der Benutzer '{0}' ist in der Datenbank '{1}' nicht vorhanden.", userName, m_DatabaseName))

            Dim contacts As New EntityStore("TBL_CONTACT", "LASTNAME", "FIRSTNAME")
            Dim companies As New EntityStore("TBL_COMPANY", "COMPANYNAME")
            Dim groups As New EntityStore("TBL_GROUP", "GROUPNAME")
            Dim opportunities As New EntityStore("TBL_OPPORTUNITY", "NAME")
            Dim stores As New Dictionary(Of String, EntityStore) From {{"Contact", contacts}, {"Company", companies}, {"Group", groups}, {"Opportunity", opportunities}}
            For Each fs As XmlElement In root.SelectNodes("Fields")
                Dim store As EntityStore = stores(fs.GetAttribute("entity"))
                For Each f As XmlElement In fs.SelectNodes("Field")
                    Dim t As Act.Framework.Database.FieldDataType = CType([Enum].Parse(GetType(Act.Framework.Database.FieldDataType), f.GetAttribute("type")), Act.Framework.Database.FieldDataType)
                    Dim ro As Boolean = f.GetAttribute("readonly") = "true"
                    Dim calc As Boolean = f.GetAttribute("calculated") = "true"
                    Dim col As String = f.GetAttribute("column")
                    Dim disp As String = f.GetAttribute("display")
                    Select Case fs.GetAttribute("entity")
                        Case "Contact" : store.Fields.Add(New Act.Framework.Contacts.ContactFieldDescriptor(store.Table, col, disp, t, ro, calc))
                        Case "Company" : store.Fields.Add(New Act.Framework.Companies.CompanyFieldDescriptor(store.Table, col, disp, t, ro, calc))
                        Case "Group" : store.Fields.Add(New Act.Framework.Groups.GroupFieldDescriptor(store.Table, col, disp, t, ro, calc))
                        Case "Opportunity" : store.Fields.Add(New Act.Framework.Opportunities.OpportunityFieldDescriptor(store.Table, col, disp, t, ro, calc))
                    End Select
                Next
            Next
            For Each n As XmlElement In root.SelectNodes("Companies/Company")
                companies.Records.Add(LoadValues(New Act.Framework.Companies.Company(Me, New Guid(n.GetAttribute("id"))), n, companies))
            Next
            For Each n As XmlElement In root.SelectNodes("Contacts/Contact")
                Dim c As New Act.Framework.Contacts.Contact(Me, New Guid(n.GetAttribute("id")))
                If n.GetAttribute("company") <> "" Then c.CompanyID = New Guid(n.GetAttribute("company"))
                contacts.Records.Add(LoadValues(c, n, contacts))
            Next
            For Each n As XmlElement In root.SelectNodes("Groups/Group")
                Dim g As New Act.Framework.Groups.Group(Me, New Guid(n.GetAttribute("id")))
                For Each m As XmlElement In n.SelectNodes("Member")
                    g.MemberIDs.Add(New Guid(m.GetAttribute("id")))
                Next
                groups.Records.Add(LoadValues(g, n, groups))
            Next
            For Each n As XmlElement In root.SelectNodes("Opportunities/Opportunity")
                Dim o As New Act.Framework.Opportunities.Opportunity(Me, New Guid(n.GetAttribute("id")))
                If n.GetAttribute("contact") <> "" Then o.ContactID = New Guid(n.GetAttribute("contact"))
                opportunities.Records.Add(LoadValues(o, n, opportunities))
            Next

            m_Histories = New Act.Framework.Histories.HistoryManager
            For Each n As XmlElement In root.SelectNodes("HistoryTypes/HistoryType")
                Dim pick As String() = If(n.GetAttribute("picklist") = "", New String() {}, n.GetAttribute("picklist").Split(";"c))
                m_Histories.Types.Add(New Act.Framework.Histories.HistoryType(CInt(n.GetAttribute("id")), n.GetAttribute("name"), n.GetAttribute("activity"), CInt(n.GetAttribute("activityId")), n.GetAttribute("userRecordable") = "true", pick))
            Next
            For Each n As XmlElement In root.SelectNodes("Histories/History")
                Dim h As New Act.Framework.Histories.History
                h.ID = New Guid(n.GetAttribute("id"))
                h.ContactID = New Guid(n.GetAttribute("contact"))
                h.HistoryTypeID = CInt(n.GetAttribute("type"))
                h.StartTime = XmlConvert.ToDateTime(n.GetAttribute("start"), XmlDateTimeSerializationMode.Unspecified)
                h.EndTime = XmlConvert.ToDateTime(n.GetAttribute("end"), XmlDateTimeSerializationMode.Unspecified)
                h.Regarding = n.GetAttribute("regarding")
                h.Details = n.GetAttribute("details")
                h.RecordManager = n.GetAttribute("user")
                m_Histories.Items.Add(h)
            Next

            m_Contacts = New Act.Framework.Contacts.ContactManager(contacts)
            m_Companies = New Act.Framework.Companies.CompanyManager(companies)
            m_Groups = New Act.Framework.Groups.GroupManager(groups)
            m_Opportunities = New Act.Framework.Opportunities.OpportunityManager(opportunities)
            m_Lookups = New Act.Framework.Lookups.LookupManager(Me)
            m_Phones = New Act.Framework.Phones.PhoneManager(Me)
            m_CurrentUser = user
        End Sub

        Public Sub LogOff()
            ' LogOff here only clears the current user, so IsLoggedOn turns False while every
            ' loaded record, manager and user stays in memory; the real framework ends its
            ' database session.
            m_CurrentUser = Nothing
        End Sub

        Private Shared Function LoadValues(ByVal e As Act.Framework.MutableEntities.MutableEntity, ByVal n As XmlElement, ByVal store As EntityStore) As Act.Framework.MutableEntities.MutableEntity
            For Each f As Act.Framework.MutableEntities.MutableEntityFieldDescriptor In store.Fields
                If f.IsCalculated OrElse Not n.HasAttribute(f.ColumnName) Then Continue For
                Dim s As String = n.GetAttribute(f.ColumnName)
                Dim v As Object = s
                Select Case f.ACTFieldType
                    Case Act.Framework.Database.FieldDataType.PhoneNumber
                        v = If(s = "", Nothing, New Act.Framework.Phones.PhoneNumber(s, Act.Framework.Phones.PhoneNumber.Digits(s)))
                    Case Act.Framework.Database.FieldDataType.Date, Act.Framework.Database.FieldDataType.DateTime
                        v = If(s = "", Nothing, CObj(XmlConvert.ToDateTime(s, XmlDateTimeSerializationMode.Unspecified)))
                    Case Act.Framework.Database.FieldDataType.Currency, Act.Framework.Database.FieldDataType.Decimal
                        v = If(s = "", Nothing, CObj(XmlConvert.ToDecimal(s)))
                End Select
                e.Values(f.ColumnName) = v
            Next
            Return e
        End Function
    End Class
End Namespace
