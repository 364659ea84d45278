' Stand-in for the ACT! SDK (Act.Framework.Contacts/Groups/Companies/Opportunities): the record types,
' their lists, field descriptors and managers over the in-memory sample database.

Namespace Act.Framework
    ''' <summary>The records and fields of one record type.</summary>
    Friend Class EntityStore
        Public ReadOnly Table As String
        Public ReadOnly Records As New List(Of Act.Framework.MutableEntities.MutableEntity)
        Public ReadOnly Fields As New List(Of Act.Framework.MutableEntities.MutableEntityFieldDescriptor)
        Public ReadOnly SortColumns As String()

        Public Sub New(ByVal table As String, ByVal ParamArray sortColumns As String())
            Me.Table = table
            Me.SortColumns = sortColumns
        End Sub

        Public Function FindField(ByVal name As String) As Act.Framework.MutableEntities.MutableEntityFieldDescriptor
            If name Is Nothing Then Return Nothing
            For Each f As Act.Framework.MutableEntities.MutableEntityFieldDescriptor In Fields
                If String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(f.TableName & "." & f.ColumnName, name, StringComparison.OrdinalIgnoreCase) Then Return f
            Next
            Return Nothing
        End Function

        Public Function Find(ByVal id As Guid) As Act.Framework.MutableEntities.MutableEntity
            For Each e As Act.Framework.MutableEntities.MutableEntity In Records
                If e.ID = id Then Return e
            Next
            Return Nothing
        End Function

        Public Function DefaultSort() As SortCriteria()
            Dim l As New List(Of SortCriteria)
            For Each c As String In SortColumns
                l.Add(New SortCriteria(FindField(c), System.ComponentModel.ListSortDirection.Ascending))
            Next
            Return l.ToArray
        End Function

        Public Function SortOrDefault(ByVal sort As SortCriteria()) As SortCriteria()
            If sort Is Nothing OrElse sort.Length = 0 Then Return DefaultSort()
            Return sort
        End Function

        Public Function Tagged(ByVal list As Act.Framework.MutableEntities.MutableEntityList) As List(Of Act.Framework.MutableEntities.MutableEntity)
            Dim l As New List(Of Act.Framework.MutableEntities.MutableEntity)
            If list Is Nothing Then Return l
            For Each id As Guid In list.TaggedItems
                Dim e As Act.Framework.MutableEntities.MutableEntity = Find(id)
                If e IsNot Nothing AndAlso Not l.Contains(e) Then l.Add(e)
            Next
            Return l
        End Function
    End Class
End Namespace

Namespace Act.Framework.Contacts
    Partial Public Class Contact
        Inherits Act.Framework.MutableEntities.MutableEntity
        Friend CompanyID As Guid

        Friend Sub New(ByVal framework As Act.Framework.ActFramework, ByVal id As Guid)
            MyBase.New(framework, id)
        End Sub

        Public ReadOnly Property FullName() As String
            Get
                Return (CStr(GetRaw("FIRSTNAME")) & " " & CStr(GetRaw("LASTNAME"))).Trim
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayText() As String
            Get
                Return FullName
            End Get
        End Property
    End Class

    Partial Public Class ContactList
        Inherits Act.Framework.MutableEntities.MutableEntityList
        Friend Sub New(ByVal entities As IEnumerable(Of Act.Framework.MutableEntities.MutableEntity), ByVal sort As Act.Framework.SortCriteria())
            MyBase.New(entities, sort)
        End Sub
    End Class

    Public Class ContactFieldDescriptor
        Inherits Act.Framework.MutableEntities.MutableEntityFieldDescriptor
        Friend Sub New(ByVal table As String, ByVal column As String, ByVal displayName As String, ByVal type As Act.Framework.Database.FieldDataType, ByVal isReadOnly As Boolean, ByVal calculated As Boolean)
            MyBase.New(table, column, displayName, type, isReadOnly, calculated)
        End Sub
    End Class

    Partial Public Class ContactManager
        Friend ReadOnly Store As Act.Framework.EntityStore

        Friend Sub New(ByVal store As Act.Framework.EntityStore)
            Me.Store = store
        End Sub

        Public Function GetContactFieldDescriptors() As ContactFieldDescriptor()
            Return Store.Fields.Cast(Of ContactFieldDescriptor).ToArray
        End Function

        ''' <summary>The field of that name (table.column or column); Nothing for an unknown name.</summary>
        Public Function GetContactFieldDescriptor(ByVal name As String, ByVal includeHidden As Boolean) As ContactFieldDescriptor
            ' includeHidden is ignored in this stub, so any field in the store is found by name,
            ' whereas the ACT! SDK uses it to decide whether hidden fields can be returned; the
            ' same holds for the company, group and opportunity managers below.
            Return CType(Store.FindField(name), ContactFieldDescriptor)
        End Function

        Public Function GetContacts(ByVal sort As Act.Framework.SortCriteria()) As ContactList
            Return New ContactList(Store.Records, Store.SortOrDefault(sort))
        End Function

        ''' <summary>The contacts whose IDs are tagged in the list.</summary>
        Public Function GetTaggedContacts(ByVal sort As Act.Framework.SortCriteria(), ByVal list As ContactList) As ContactList
            Return New ContactList(Store.Tagged(list), Store.SortOrDefault(sort))
        End Function
    End Class
End Namespace

Namespace Act.Framework.Companies
    Partial Public Class Company
        Inherits Act.Framework.MutableEntities.MutableEntity

        Friend Sub New(ByVal framework As Act.Framework.ActFramework, ByVal id As Guid)
            MyBase.New(framework, id)
        End Sub

        Public Overrides ReadOnly Property DisplayText() As String
            Get
                Return CStr(GetRaw("COMPANYNAME"))
            End Get
        End Property

        ''' <summary>The contacts linked to this company.</summary>
        Public Function GetContacts(ByVal sort As Act.Framework.SortCriteria()) As Act.Framework.Contacts.ContactList
            Dim store As Act.Framework.EntityStore = Framework.Contacts.Store
            Dim l As New List(Of Act.Framework.MutableEntities.MutableEntity)
            For Each c As Act.Framework.Contacts.Contact In store.Records
                If c.CompanyID = ID Then l.Add(c)
            Next
            Return New Act.Framework.Contacts.ContactList(l, store.SortOrDefault(sort))
        End Function
    End Class

    Partial Public Class CompanyList
        Inherits Act.Framework.MutableEntities.MutableEntityList
        Friend Sub New(ByVal entities As IEnumerable(Of Act.Framework.MutableEntities.MutableEntity), ByVal sort As Act.Framework.SortCriteria())
            MyBase.New(entities, sort)
        End Sub
    End Class

    Public Class CompanyFieldDescriptor
        Inherits Act.Framework.MutableEntities.MutableEntityFieldDescriptor
        Friend Sub New(ByVal table As String, ByVal column As String, ByVal displayName As String, ByVal type As Act.Framework.Database.FieldDataType, ByVal isReadOnly As Boolean, ByVal calculated As Boolean)
            MyBase.New(table, column, displayName, type, isReadOnly, calculated)
        End Sub
    End Class

    Partial Public Class CompanyManager
        Friend ReadOnly Store As Act.Framework.EntityStore

        Friend Sub New(ByVal store As Act.Framework.EntityStore)
            Me.Store = store
        End Sub

        Public Function GetCompanyFieldDescriptors() As CompanyFieldDescriptor()
            Return Store.Fields.Cast(Of CompanyFieldDescriptor).ToArray
        End Function

        Public Function GetCompanyFieldDescriptor(ByVal name As String, ByVal includeHidden As Boolean) As CompanyFieldDescriptor
            Return CType(Store.FindField(name), CompanyFieldDescriptor)
        End Function

        Public Function GetCompanies(ByVal sort As Act.Framework.SortCriteria()) As CompanyList
            Return New CompanyList(Store.Records, Store.SortOrDefault(sort))
        End Function

        Public Function GetTaggedCompanies(ByVal sort As Act.Framework.SortCriteria(), ByVal list As CompanyList) As CompanyList
            Return New CompanyList(Store.Tagged(list), Store.SortOrDefault(sort))
        End Function
    End Class
End Namespace

Namespace Act.Framework.Groups
    Partial Public Class Group
        Inherits Act.Framework.MutableEntities.MutableEntity
        Friend ReadOnly MemberIDs As New List(Of Guid)

        Friend Sub New(ByVal framework As Act.Framework.ActFramework, ByVal id As Guid)
            MyBase.New(framework, id)
        End Sub

        Public Overrides ReadOnly Property DisplayText() As String
            Get
                Return CStr(GetRaw("GROUPNAME"))
            End Get
        End Property

        ''' <summary>The member contacts of this group.</summary>
        Public Function GetContacts(ByVal sort As Act.Framework.SortCriteria()) As Act.Framework.Contacts.ContactList
            Dim store As Act.Framework.EntityStore = Framework.Contacts.Store
            Dim l As New List(Of Act.Framework.MutableEntities.MutableEntity)
            For Each id As Guid In MemberIDs
                Dim c As Act.Framework.MutableEntities.MutableEntity = store.Find(id)
                If c IsNot Nothing Then l.Add(c)
            Next
            Return New Act.Framework.Contacts.ContactList(l, store.SortOrDefault(sort))
        End Function
    End Class

    Partial Public Class GroupList
        Inherits Act.Framework.MutableEntities.MutableEntityList
        Friend Sub New(ByVal entities As IEnumerable(Of Act.Framework.MutableEntities.MutableEntity), ByVal sort As Act.Framework.SortCriteria())
            MyBase.New(entities, sort)
        End Sub
    End Class

    Public Class GroupFieldDescriptor
        Inherits Act.Framework.MutableEntities.MutableEntityFieldDescriptor
        Friend Sub New(ByVal table As String, ByVal column As String, ByVal displayName As String, ByVal type As Act.Framework.Database.FieldDataType, ByVal isReadOnly As Boolean, ByVal calculated As Boolean)
            MyBase.New(table, column, displayName, type, isReadOnly, calculated)
        End Sub
    End Class

    Partial Public Class GroupManager
        Friend ReadOnly Store As Act.Framework.EntityStore

        Friend Sub New(ByVal store As Act.Framework.EntityStore)
            Me.Store = store
        End Sub

        Public Function GetGroupFieldDescriptors() As GroupFieldDescriptor()
            Return Store.Fields.Cast(Of GroupFieldDescriptor).ToArray
        End Function

        Public Function GetGroupFieldDescriptor(ByVal name As String, ByVal includeHidden As Boolean) As GroupFieldDescriptor
            Return CType(Store.FindField(name), GroupFieldDescriptor)
        End Function

        Public Function GetGroups(ByVal sort As Act.Framework.SortCriteria()) As GroupList
            Return New GroupList(Store.Records, Store.SortOrDefault(sort))
        End Function

        Public Function GetTaggedGroups(ByVal sort As Act.Framework.SortCriteria(), ByVal list As GroupList) As GroupList
            Return New GroupList(Store.Tagged(list), Store.SortOrDefault(sort))
        End Function
    End Class
End Namespace

Namespace Act.Framework.Opportunities
    Partial Public Class Opportunity
        Inherits Act.Framework.MutableEntities.MutableEntity
        Friend ContactID As Guid

        Friend Sub New(ByVal framework As Act.Framework.ActFramework, ByVal id As Guid)
            MyBase.New(framework, id)
        End Sub

        Public Overrides ReadOnly Property DisplayText() As String
            Get
                Return CStr(GetRaw("NAME"))
            End Get
        End Property
    End Class

    Partial Public Class OpportunityList
        Inherits Act.Framework.MutableEntities.MutableEntityList
        Friend Sub New(ByVal entities As IEnumerable(Of Act.Framework.MutableEntities.MutableEntity), ByVal sort As Act.Framework.SortCriteria())
            MyBase.New(entities, sort)
        End Sub
    End Class

    Public Class OpportunityFieldDescriptor
        Inherits Act.Framework.MutableEntities.MutableEntityFieldDescriptor
        Friend Sub New(ByVal table As String, ByVal column As String, ByVal displayName As String, ByVal type As Act.Framework.Database.FieldDataType, ByVal isReadOnly As Boolean, ByVal calculated As Boolean)
            MyBase.New(table, column, displayName, type, isReadOnly, calculated)
        End Sub
    End Class

    Partial Public Class OpportunityManager
        Friend ReadOnly Store As Act.Framework.EntityStore

        Friend Sub New(ByVal store As Act.Framework.EntityStore)
            Me.Store = store
        End Sub

        Public Function GetOpportunityFieldDescriptors() As OpportunityFieldDescriptor()
            Return Store.Fields.Cast(Of OpportunityFieldDescriptor).ToArray
        End Function

        Public Function GetOpportunityFieldDescriptor(ByVal name As String, ByVal includeHidden As Boolean) As OpportunityFieldDescriptor
            Return CType(Store.FindField(name), OpportunityFieldDescriptor)
        End Function

        Public Function GetOpportunities(ByVal sort As Act.Framework.SortCriteria()) As OpportunityList
            Return New OpportunityList(Store.Records, Store.SortOrDefault(sort))
        End Function

        Public Function GetTaggedOpportunities(ByVal sort As Act.Framework.SortCriteria(), ByVal list As OpportunityList) As OpportunityList
            Return New OpportunityList(Store.Tagged(list), Store.SortOrDefault(sort))
        End Function
    End Class
End Namespace
