' Stand-in for the ACT! SDK (Act.Framework.Lookups): lookups of contacts, groups, companies and
' opportunities by criteria (field, operator, value; And/Or with parentheses), evaluated on the records.

Namespace Act.Framework.Lookups
    Public Enum LogicalOperator
        [And] = 0
        [Or] = 1
    End Enum

    ''' <summary>Comparison of a criterion (IsContaining = 0; OpAll = 100 matches every record).</summary>
    Public Enum OperatorEnum
        IsContaining = 0
        EqualTo = 1
        NotEqualTo = 2
        OpBeginsWith = 3
        OpEndsWith = 4
        [Like] = 5
        NotLike = 6
        EqualsNothing = 7
        NotEqualsNothing = 8
        OpNoData = 9
        OpContainsData = 10
        LessThan = 11
        GreaterThan = 12
        OpAll = 100
    End Enum

    Public Enum ValueEnum
        [Nothing] = 0
    End Enum

    ''' <summary>The column a criterion looks at.</summary>
    Public Class CriteriaColumn
        Friend ReadOnly Field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor
        Private ReadOnly m_Column As Act.Framework.MetaData.Column

        Friend Sub New(ByVal field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor)
            Me.Field = field
            m_Column = New Act.Framework.MetaData.Column(field.TableName, field.ColumnName, If(field.IsCalculated, 1, 0))
        End Sub

        Public ReadOnly Property Column() As Act.Framework.MetaData.Column
            Get
                Return m_Column
            End Get
        End Property
    End Class

    ''' <summary>One condition; LogicalOperator joins it to the next one, the counts open/close parentheses around it.</summary>
    Public Class Criteria
        Private ReadOnly m_Logical As LogicalOperator
        Private ReadOnly m_Left As Byte
        Private ReadOnly m_Right As Byte
        Private ReadOnly m_Column As CriteriaColumn
        Private ReadOnly m_Operator As OperatorEnum
        Private ReadOnly m_Value As Object

        Public Sub New(ByVal logicalOperator As LogicalOperator, ByVal leftParenthesis As Byte, ByVal rightParenthesis As Byte, ByVal column As CriteriaColumn, ByVal [operator] As OperatorEnum, ByVal value As Object)
            m_Logical = logicalOperator
            m_Left = leftParenthesis
            m_Right = rightParenthesis
            m_Column = column
            m_Operator = [operator]
            m_Value = value
        End Sub

        Public ReadOnly Property LogicalOperator() As LogicalOperator
            Get
                Return m_Logical
            End Get
        End Property
        Public ReadOnly Property LeftParenthesis() As Byte
            Get
                Return m_Left
            End Get
        End Property
        Public ReadOnly Property RightParenthesis() As Byte
            Get
                Return m_Right
            End Get
        End Property
        Public ReadOnly Property Column() As CriteriaColumn
            Get
                Return m_Column
            End Get
        End Property
        Public ReadOnly Property [Operator]() As OperatorEnum
            Get
                Return m_Operator
            End Get
        End Property
        Public ReadOnly Property Value() As Object
            Get
                Return m_Value
            End Get
        End Property

        Friend Function Matches(ByVal entity As Act.Framework.MutableEntities.MutableEntity) As Boolean
            If m_Operator = OperatorEnum.OpAll Then Return True
            If m_Column Is Nothing Then Return False
            Dim raw As Object = m_Column.Field.GetValue(entity)
            Dim text As String = If(raw Is Nothing, "", Convert.ToString(raw, System.Globalization.CultureInfo.CurrentCulture))
            Dim sValue As String = If(m_Value Is Nothing OrElse TypeOf m_Value Is ValueEnum, "", Convert.ToString(m_Value, System.Globalization.CultureInfo.CurrentCulture))
            Dim ci As System.Globalization.CompareInfo = System.Globalization.CultureInfo.CurrentCulture.CompareInfo
            Dim opt As System.Globalization.CompareOptions = System.Globalization.CompareOptions.IgnoreCase
            Select Case m_Operator
                Case OperatorEnum.IsContaining
                    Return ci.IndexOf(text, sValue, opt) >= 0
                Case OperatorEnum.EqualTo
                    Return ci.Compare(text, sValue, opt) = 0
                Case OperatorEnum.NotEqualTo
                    Return ci.Compare(text, sValue, opt) <> 0
                Case OperatorEnum.OpBeginsWith
                    Return ci.IsPrefix(text, sValue, opt)
                Case OperatorEnum.OpEndsWith
                    Return ci.IsSuffix(text, sValue, opt)
                Case OperatorEnum.Like, OperatorEnum.NotLike
                    ' The pattern (wildcards % and _) matches from the start of the value, as if ending in %;
                    ' an empty pattern matches an empty field only.
                    Dim pattern As String = sValue.Replace("[", "[[]").Replace("#", "[#]").Replace("%", "*").Replace("_", "?") & "*"
                    Dim b As Boolean = If(sValue = "", text.Trim = "", Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(text, pattern, CompareMethod.Text))
                    Return If(m_Operator = OperatorEnum.Like, b, Not b)
                Case OperatorEnum.EqualsNothing, OperatorEnum.OpNoData
                    Return text.Trim = ""
                Case OperatorEnum.NotEqualsNothing, OperatorEnum.OpContainsData
                    Return text.Trim <> ""
                Case OperatorEnum.LessThan, OperatorEnum.GreaterThan
                    Dim r As Integer
                    Dim d1, d2 As Decimal
                    If Decimal.TryParse(text, d1) AndAlso Decimal.TryParse(sValue, d2) Then
                        r = d1.CompareTo(d2)
                    Else
                        r = ci.Compare(text, sValue, opt)
                    End If
                    Return If(m_Operator = OperatorEnum.LessThan, r < 0, r > 0)
            End Select
            Return False
        End Function

        ''' <summary>Evaluates the criteria on a record: parentheses first, And before Or. No criteria match every record.</summary>
        Friend Shared Function Evaluate(ByVal criteria As Criteria(), ByVal entity As Act.Framework.MutableEntities.MutableEntity) As Boolean
            If criteria Is Nothing Then Return True
            Dim tokens As New List(Of Object)
            Dim list As New List(Of Criteria)
            For Each c As Criteria In criteria
                If c IsNot Nothing Then list.Add(c)
            Next
            If list.Count = 0 Then Return True
            For i As Integer = 0 To list.Count - 1
                For j As Integer = 1 To list(i).LeftParenthesis
                    tokens.Add("(")
                Next
                tokens.Add(list(i).Matches(entity))
                For j As Integer = 1 To list(i).RightParenthesis
                    tokens.Add(")")
                Next
                If i < list.Count - 1 Then tokens.Add(list(i).LogicalOperator)
            Next
            Dim pos As Integer = 0
            Return ParseOr(tokens, pos)
        End Function

        Private Shared Function ParseOr(ByVal t As List(Of Object), ByRef pos As Integer) As Boolean
            Dim r As Boolean = ParseAnd(t, pos)
            Do While pos < t.Count AndAlso TypeOf t(pos) Is LogicalOperator AndAlso CType(t(pos), LogicalOperator) = LogicalOperator.Or
                pos += 1
                Dim b As Boolean = ParseAnd(t, pos)
                r = r Or b
            Loop
            Return r
        End Function

        Private Shared Function ParseAnd(ByVal t As List(Of Object), ByRef pos As Integer) As Boolean
            Dim r As Boolean = ParseFactor(t, pos)
            Do While pos < t.Count AndAlso TypeOf t(pos) Is LogicalOperator AndAlso CType(t(pos), LogicalOperator) = LogicalOperator.And
                pos += 1
                Dim b As Boolean = ParseFactor(t, pos)
                r = r And b
            Loop
            Return r
        End Function

        Private Shared Function ParseFactor(ByVal t As List(Of Object), ByRef pos As Integer) As Boolean
            If pos >= t.Count Then Return False
            If TypeOf t(pos) Is String AndAlso CStr(t(pos)) = "(" Then
                pos += 1
                Dim r As Boolean = ParseOr(t, pos)
                If pos < t.Count AndAlso TypeOf t(pos) Is String AndAlso CStr(t(pos)) = ")" Then pos += 1
                Return r
            End If
            Dim v As Boolean = CBool(t(pos))
            pos += 1
            ' a surplus closing parenthesis ends nothing further: skip it
            Do While pos < t.Count AndAlso TypeOf t(pos) Is String AndAlso CStr(t(pos)) = ")" AndAlso Not HasOpen(t, pos)
                pos += 1
            Loop
            Return v
        End Function

        Private Shared Function HasOpen(ByVal t As List(Of Object), ByVal pos As Integer) As Boolean
            Dim depth As Integer = 0
            For i As Integer = 0 To pos - 1
                If TypeOf t(i) Is String Then depth += If(CStr(t(i)) = "(", 1, -1)
            Next
            Return depth > 0
        End Function
    End Class

    ''' <summary>The result of a lookup: the records that met its criteria when it ran.</summary>
    Public MustInherit Class Lookup
        Friend ReadOnly ResultIDs As New List(Of Guid)
        Private ReadOnly m_Criteria As Criteria()

        Friend Sub New(ByVal criteria As Criteria(), ByVal ids As IEnumerable(Of Guid))
            m_Criteria = criteria
            ResultIDs.AddRange(ids)
        End Sub

        Public ReadOnly Property Criteria() As Criteria()
            Get
                Return m_Criteria
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return ResultIDs.Count
            End Get
        End Property

        Friend Function Entities(ByVal store As Act.Framework.EntityStore) As List(Of Act.Framework.MutableEntities.MutableEntity)
            Dim l As New List(Of Act.Framework.MutableEntities.MutableEntity)
            For Each id As Guid In ResultIDs
                Dim e As Act.Framework.MutableEntities.MutableEntity = store.Find(id)
                If e IsNot Nothing Then l.Add(e)
            Next
            Return l
        End Function
    End Class

    Public Class ContactLookup
        Inherits Lookup
        Private ReadOnly m_Store As Act.Framework.EntityStore
        Friend Sub New(ByVal store As Act.Framework.EntityStore, ByVal criteria As Criteria(), ByVal ids As IEnumerable(Of Guid))
            MyBase.New(criteria, ids)
            m_Store = store
        End Sub
        Public Function GetContacts(ByVal sort As Act.Framework.SortCriteria()) As Act.Framework.Contacts.ContactList
            Return New Act.Framework.Contacts.ContactList(Entities(m_Store), m_Store.SortOrDefault(sort))
        End Function
    End Class

    Public Class GroupLookup
        Inherits Lookup
        Private ReadOnly m_Store As Act.Framework.EntityStore
        Friend Sub New(ByVal store As Act.Framework.EntityStore, ByVal criteria As Criteria(), ByVal ids As IEnumerable(Of Guid))
            MyBase.New(criteria, ids)
            m_Store = store
        End Sub
        Public Function GetGroups(ByVal sort As Act.Framework.SortCriteria()) As Act.Framework.Groups.GroupList
            Return New Act.Framework.Groups.GroupList(Entities(m_Store), m_Store.SortOrDefault(sort))
        End Function
    End Class

    Public Class CompanyLookup
        Inherits Lookup
        Private ReadOnly m_Store As Act.Framework.EntityStore
        Friend Sub New(ByVal store As Act.Framework.EntityStore, ByVal criteria As Criteria(), ByVal ids As IEnumerable(Of Guid))
            MyBase.New(criteria, ids)
            m_Store = store
        End Sub
        Public Function GetCompanies(ByVal sort As Act.Framework.SortCriteria()) As Act.Framework.Companies.CompanyList
            Return New Act.Framework.Companies.CompanyList(Entities(m_Store), m_Store.SortOrDefault(sort))
        End Function
    End Class

    Public Class OpportunityLookup
        Inherits Lookup
        Private ReadOnly m_Store As Act.Framework.EntityStore
        Friend Sub New(ByVal store As Act.Framework.EntityStore, ByVal criteria As Criteria(), ByVal ids As IEnumerable(Of Guid))
            MyBase.New(criteria, ids)
            m_Store = store
        End Sub
        Public Function GetOpportunities(ByVal sort As Act.Framework.SortCriteria()) As Act.Framework.Opportunities.OpportunityList
            Return New Act.Framework.Opportunities.OpportunityList(Entities(m_Store), m_Store.SortOrDefault(sort))
        End Function
    End Class

    ''' <summary>Runs lookups: Replace = the records meeting the criteria, Append = those added to the
    ''' previous result, Narrow = those of the previous result meeting them.</summary>
    Partial Public Class LookupManager
        Private ReadOnly m_Framework As Act.Framework.ActFramework

        Friend Sub New(ByVal framework As Act.Framework.ActFramework)
            m_Framework = framework
        End Sub

        Public Function GetCriteriaColumn(ByVal field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor) As CriteriaColumn
            If field Is Nothing Then Return Nothing
            Return New CriteriaColumn(field)
        End Function

        Friend Shared Function Run(ByVal store As Act.Framework.EntityStore, ByVal criteria As Criteria(), ByVal previous As Lookup, ByVal mode As Integer) As List(Of Guid)
            Dim l As New List(Of Guid)
            If mode = 1 AndAlso previous IsNot Nothing Then l.AddRange(previous.ResultIDs)
            For Each e As Act.Framework.MutableEntities.MutableEntity In store.Records
                If mode = 2 AndAlso (previous Is Nothing OrElse Not previous.ResultIDs.Contains(e.ID)) Then Continue For
                If Not l.Contains(e.ID) AndAlso Act.Framework.Lookups.Criteria.Evaluate(criteria, e) Then l.Add(e.ID)
            Next
            Return l
        End Function

        ''' <summary>
        ''' includePrivate and includeUsers are ignored in this stub, so every contact record is
        ''' tested against the criteria, whereas in the ACT! SDK these flags decide whether private
        ''' contacts and user contact records enter the result.
        ''' </summary>
        Public Function LookupContactsReplace(ByVal criteria As Criteria(), ByVal includePrivate As Boolean, ByVal includeUsers As Boolean) As ContactLookup
            Dim s As Act.Framework.EntityStore = m_Framework.Contacts.Store
            Return New ContactLookup(s, criteria, Run(s, criteria, Nothing, 0))
        End Function
        Public Function LookupContactsAppend(ByVal criteria As Criteria(), ByVal previous As Lookup) As ContactLookup
            Dim s As Act.Framework.EntityStore = m_Framework.Contacts.Store
            Return New ContactLookup(s, criteria, Run(s, criteria, TryCast(previous, ContactLookup), 1))
        End Function
        Public Function LookupContactsNarrow(ByVal criteria As Criteria(), ByVal previous As Lookup) As ContactLookup
            Dim s As Act.Framework.EntityStore = m_Framework.Contacts.Store
            Return New ContactLookup(s, criteria, Run(s, criteria, TryCast(previous, ContactLookup), 2))
        End Function

        Public Function LookupGroupsReplace(ByVal criteria As Criteria()) As GroupLookup
            Dim s As Act.Framework.EntityStore = m_Framework.Groups.Store
            Return New GroupLookup(s, criteria, Run(s, criteria, Nothing, 0))
        End Function
        Public Function LookupGroupsAppend(ByVal criteria As Criteria(), ByVal previous As Lookup) As GroupLookup
            Dim s As Act.Framework.EntityStore = m_Framework.Groups.Store
            Return New GroupLookup(s, criteria, Run(s, criteria, TryCast(previous, GroupLookup), 1))
        End Function
        Public Function LookupGroupsNarrow(ByVal criteria As Criteria(), ByVal previous As Lookup) As GroupLookup
            Dim s As Act.Framework.EntityStore = m_Framework.Groups.Store
            Return New GroupLookup(s, criteria, Run(s, criteria, TryCast(previous, GroupLookup), 2))
        End Function

        Public Function LookupCompaniesReplace(ByVal criteria As Criteria()) As CompanyLookup
            Dim s As Act.Framework.EntityStore = m_Framework.Companies.Store
            Return New CompanyLookup(s, criteria, Run(s, criteria, Nothing, 0))
        End Function
        Public Function LookupCompaniesAppend(ByVal criteria As Criteria(), ByVal previous As Lookup) As CompanyLookup
            Dim s As Act.Framework.EntityStore = m_Framework.Companies.Store
            Return New CompanyLookup(s, criteria, Run(s, criteria, TryCast(previous, CompanyLookup), 1))
        End Function
        Public Function LookupCompaniesNarrow(ByVal criteria As Criteria(), ByVal previous As Lookup) As CompanyLookup
            Dim s As Act.Framework.EntityStore = m_Framework.Companies.Store
            Return New CompanyLookup(s, criteria, Run(s, criteria, TryCast(previous, CompanyLookup), 2))
        End Function

        Public Function LookupOpportunitiesReplace(ByVal criteria As Criteria()) As OpportunityLookup
            Dim s As Act.Framework.EntityStore = m_Framework.Opportunities.Store
            Return New OpportunityLookup(s, criteria, Run(s, criteria, Nothing, 0))
        End Function
    End Class
End Namespace
