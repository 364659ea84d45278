' Stand-in for the ACT! SDK (Act.Framework.*): records, field descriptors, lists and phone numbers of the
' ACT! database, held in memory (loaded from ActSample.xml by ActFramework.LogOn).

Namespace Act.Framework.Database
    ''' <summary>Field data types of the ACT! database (17 = phone number).</summary>
    Public Enum FieldDataType
        Character = 1
        Currency = 2
        [Date] = 3
        DateTime = 4
        [Decimal] = 5
        Email = 6
        Memo = 10
        Number = 11
        URL = 14
        YesNo = 16
        PhoneNumber = 17
        HtmlMemo = 18
    End Enum
End Namespace

Namespace Act.Framework.MetaData
    ''' <summary>A column of a database table; ColumnType 0 is a physical column, 1 a calculated one.</summary>
    Public Class Column
        Private ReadOnly m_Name As String
        Private ReadOnly m_TableName As String
        Private ReadOnly m_ColumnType As Integer

        Friend Sub New(ByVal tableName As String, ByVal name As String, ByVal columnType As Integer)
            m_TableName = tableName
            m_Name = name
            m_ColumnType = columnType
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        Public ReadOnly Property TableName() As String
            Get
                Return m_TableName
            End Get
        End Property

        Public ReadOnly Property ColumnType() As Integer
            Get
                Return m_ColumnType
            End Get
        End Property
    End Class
End Namespace

Namespace Act.Framework.Phones
    ''' <summary>A phone number: the text as shown and its raw digits.</summary>
    <Serializable()> Public Class PhoneNumber
        Private m_Formatted As String
        Private m_Raw As String

        Public Sub New(ByVal formattedNumber As String, ByVal rawNumber As String)
            m_Formatted = formattedNumber
            m_Raw = rawNumber
        End Sub

        Public Property FormattedNumber() As String
            Get
                Return m_Formatted
            End Get
            Set(ByVal value As String)
                m_Formatted = value
            End Set
        End Property

        Public Property RawNumber() As String
            Get
                Return m_Raw
            End Get
            Set(ByVal value As String)
                m_Raw = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return m_Formatted
        End Function

        Friend Shared Function Digits(ByVal s As String) As String
            If s Is Nothing Then Return ""
            Dim sb As New System.Text.StringBuilder
            For Each c As Char In s
                If c >= "0"c AndAlso c <= "9"c Then sb.Append(c)
            Next
            Return sb.ToString
        End Function
    End Class

    ''' <summary>Reads and writes a phone field as a PhoneNumber (formatted and raw number).</summary>
    Public Class PhoneNumberFieldDescriptor
        Private ReadOnly m_Field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor

        Friend Sub New(ByVal field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor)
            m_Field = field
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Field.Name
            End Get
        End Property

        Public ReadOnly Property DisplayName() As String
            Get
                Return m_Field.DisplayName
            End Get
        End Property

        ''' <summary>A copy of the stored number (Nothing for an empty field); SetValue and Update store changes.</summary>
        Public Function GetValue(ByVal entity As Act.Framework.MutableEntities.MutableEntity) As PhoneNumber
            Dim pn As PhoneNumber = TryCast(entity.GetRaw(m_Field.ColumnName), PhoneNumber)
            If pn Is Nothing Then Return Nothing
            Return New PhoneNumber(pn.FormattedNumber, pn.RawNumber)
        End Function

        Public Sub SetValue(ByVal entity As Act.Framework.MutableEntities.MutableEntity, ByVal value As PhoneNumber)
            If value Is Nothing Then
                entity.SetRaw(m_Field.ColumnName, Nothing)
            Else
                entity.SetRaw(m_Field.ColumnName, New PhoneNumber(value.FormattedNumber, value.RawNumber))
            End If
        End Sub
    End Class

    Public Class PhoneManager
        Private ReadOnly m_Framework As Act.Framework.ActFramework

        Friend Sub New(ByVal framework As Act.Framework.ActFramework)
            m_Framework = framework
        End Sub

        ''' <summary>The phone field of that name (of contacts, companies or groups); Nothing for any other field.</summary>
        Public Function GetPhoneNumberFieldDescriptor(ByVal name As String) As PhoneNumberFieldDescriptor
            For Each f As Act.Framework.MutableEntities.MutableEntityFieldDescriptor In m_Framework.AllFieldDescriptors
                If String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase) AndAlso f.ACTFieldType = Act.Framework.Database.FieldDataType.PhoneNumber Then
                    Return New PhoneNumberFieldDescriptor(f)
                End If
            Next
            Return Nothing
        End Function
    End Class
End Namespace

Namespace Act.Framework.MutableEntities
    ''' <summary>A record. Field changes are kept apart until Update stores them.</summary>
    Partial Public MustInherit Class MutableEntity
        Friend ReadOnly Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Pending As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Framework As Act.Framework.ActFramework
        Private ReadOnly m_ID As Guid

        Friend Sub New(ByVal framework As Act.Framework.ActFramework, ByVal id As Guid)
            Me.Framework = framework
            m_ID = id
        End Sub

        Public ReadOnly Property ID() As Guid
            Get
                Return m_ID
            End Get
        End Property

        Public ReadOnly Property IsDirty() As Boolean
            Get
                Return Pending.Count > 0
            End Get
        End Property

        ''' <summary>Stores the changed fields and the edit date; the host's views show them after RefreshLoadedViews.</summary>
        Public Sub Update()
            If Pending.Count = 0 Then Exit Sub
            ' Update here only copies the pending values into the in-memory Values dictionary and
            ' raises RecordUpdated, so nothing outlives the process; the real ACT! framework
            ' writes the record to its database.
            For Each kv As KeyValuePair(Of String, Object) In Pending
                Values(kv.Key) = kv.Value
            Next
            Pending.Clear()
            Values("EDITDATE") = DateTime.Now
            Framework.OnRecordUpdated(Me)
        End Sub

        Friend Function GetRaw(ByVal column As String) As Object
            Dim v As Object = Nothing
            If Pending.TryGetValue(column, v) Then Return v
            If Values.TryGetValue(column, v) Then Return v
            Return Nothing
        End Function

        Friend Sub SetRaw(ByVal column As String, ByVal value As Object)
            Pending(column) = value
        End Sub

        ''' <summary>The name shown for the record in lists and captions.</summary>
        Public MustOverride ReadOnly Property DisplayText() As String

        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Class

    ''' <summary>A field of one record type (Name = its column, e.g. FULLNAME; TableName = its table).</summary>
    Partial Public MustInherit Class MutableEntityFieldDescriptor
        Private ReadOnly m_Table As String
        Private ReadOnly m_Column As String
        Private ReadOnly m_DisplayName As String
        Private ReadOnly m_Type As Act.Framework.Database.FieldDataType
        Private ReadOnly m_ReadOnly As Boolean
        Private ReadOnly m_Calculated As Boolean

        Friend Sub New(ByVal table As String, ByVal column As String, ByVal displayName As String, ByVal type As Act.Framework.Database.FieldDataType, ByVal isReadOnly As Boolean, ByVal calculated As Boolean)
            m_Table = table
            m_Column = column
            m_DisplayName = displayName
            m_Type = type
            m_ReadOnly = isReadOnly
            m_Calculated = calculated
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Column
            End Get
        End Property

        Public ReadOnly Property ColumnName() As String
            Get
                Return m_Column
            End Get
        End Property

        Public ReadOnly Property TableName() As String
            Get
                Return m_Table
            End Get
        End Property

        Public ReadOnly Property DisplayName() As String
            Get
                Return m_DisplayName
            End Get
        End Property

        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                Return m_ReadOnly
            End Get
        End Property

        Friend ReadOnly Property IsCalculated() As Boolean
            Get
                Return m_Calculated
            End Get
        End Property

        Public ReadOnly Property ACTFieldType() As Act.Framework.Database.FieldDataType
            Get
                Return m_Type
            End Get
        End Property

        Public ReadOnly Property PropertyType() As Type
            Get
                Select Case m_Type
                    Case Act.Framework.Database.FieldDataType.Date, Act.Framework.Database.FieldDataType.DateTime
                        Return GetType(DateTime)
                    Case Act.Framework.Database.FieldDataType.Currency, Act.Framework.Database.FieldDataType.Decimal
                        Return GetType(Decimal)
                    Case Act.Framework.Database.FieldDataType.Number
                        Return GetType(Integer)
                    Case Act.Framework.Database.FieldDataType.YesNo
                        Return GetType(Boolean)
                    Case Else
                        Return GetType(String)
                End Select
            End Get
        End Property

        ''' <summary>The field's value of the record: text fields give "" when empty, phone fields their formatted number.</summary>
        Public Function GetValue(ByVal entity As MutableEntity) As Object
            Dim v As Object
            If m_Calculated Then
                v = entity.Framework.Calculate(entity, m_Column)
            Else
                v = entity.GetRaw(m_Column)
            End If
            If TypeOf v Is Act.Framework.Phones.PhoneNumber Then Return CType(v, Act.Framework.Phones.PhoneNumber).FormattedNumber
            If v Is Nothing AndAlso PropertyType Is GetType(String) Then Return ""
            Return v
        End Function

        ''' <summary>Sets the field's value; it is stored by the record's Update. A phone field keeps its raw number.</summary>
        Public Sub SetValue(ByVal entity As MutableEntity, ByVal value As Object)
            If m_ReadOnly OrElse m_Calculated Then
                Throw New InvalidOperationException(String.Format("Das Feld '{0}' ist schreibgeschützt.", m_DisplayName))
            End If
            If m_Type = Act.Framework.Database.FieldDataType.PhoneNumber Then
                Dim old As Act.Framework.Phones.PhoneNumber = TryCast(entity.GetRaw(m_Column), Act.Framework.Phones.PhoneNumber)
                Dim sText As String = If(value Is Nothing, "", value.ToString)
                If TypeOf value Is Act.Framework.Phones.PhoneNumber Then
                    entity.SetRaw(m_Column, value)
                ElseIf old Is Nothing Then
                    entity.SetRaw(m_Column, New Act.Framework.Phones.PhoneNumber(sText, Act.Framework.Phones.PhoneNumber.Digits(sText)))
                Else
                    entity.SetRaw(m_Column, New Act.Framework.Phones.PhoneNumber(sText, old.RawNumber))
                End If
            ElseIf value Is Nothing OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso Not PropertyType Is GetType(String)) Then
                entity.SetRaw(m_Column, Nothing)
            Else
                entity.SetRaw(m_Column, Convert.ChangeType(value, PropertyType, System.Globalization.CultureInfo.CurrentCulture))
            End If
        End Sub

        Public Overrides Function ToString() As String
            Return m_DisplayName
        End Function
    End Class

    ''' <summary>IDs marked in a list (used to build a list of just those records).</summary>
    Public Class TaggedItemCollection
        Implements IEnumerable(Of Guid)
        Private ReadOnly m_Items As New List(Of Guid)

        Public ReadOnly Property Count() As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        Public Sub Clear()
            m_Items.Clear()
        End Sub

        Public Sub Add(ByVal id As Guid)
            m_Items.Add(id)
        End Sub

        Public Sub AddRangeUnique(ByVal ids As Guid())
            If ids Is Nothing Then Exit Sub
            For Each id As Guid In ids
                If Not m_Items.Contains(id) Then m_Items.Add(id)
            Next
        End Sub

        Public Function Contains(ByVal id As Guid) As Boolean
            Return m_Items.Contains(id)
        End Function

        Public Function ToArray() As Guid()
            Return m_Items.ToArray
        End Function

        Public Function GetEnumerator() As IEnumerator(Of Guid) Implements IEnumerable(Of Guid).GetEnumerator
            Return m_Items.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_Items.GetEnumerator
        End Function
    End Class

    ''' <summary>A sorted list of records.</summary>
    Partial Public MustInherit Class MutableEntityList
        Implements IEnumerable
        Friend ReadOnly Items As New List(Of MutableEntity)
        Private ReadOnly m_Sort As Act.Framework.SortCriteria()
        Private ReadOnly m_Tagged As New TaggedItemCollection

        Friend Sub New(ByVal entities As IEnumerable(Of MutableEntity), ByVal sort As Act.Framework.SortCriteria())
            m_Sort = sort
            Items.AddRange(entities)
            If sort IsNot Nothing AndAlso sort.Length > 0 Then
                Items.Sort(New EntityComparer(sort))
            End If
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetMutableEntity(ByVal index As Integer) As MutableEntity
            Return Items(index)
        End Function

        Public ReadOnly Property SortCriteria() As Act.Framework.SortCriteria()
            Get
                Return m_Sort
            End Get
        End Property

        Public Function Contains(ByVal entity As MutableEntity) As Boolean
            If entity Is Nothing Then Return False
            For Each e As MutableEntity In Items
                If e.ID = entity.ID Then Return True
            Next
            Return False
        End Function

        Public Function IndexOf(ByVal id As Guid) As Integer
            For i As Integer = 0 To Items.Count - 1
                If Items(i).ID = id Then Return i
            Next
            Return -1
        End Function

        Public ReadOnly Property TaggedItems() As TaggedItemCollection
            Get
                Return m_Tagged
            End Get
        End Property

        Public Function GetIDs() As Guid()
            Return Items.Select(Function(e) e.ID).ToArray
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator
        End Function

        Private Class EntityComparer
            Implements IComparer(Of MutableEntity)
            Private ReadOnly m_Sort As Act.Framework.SortCriteria()

            Public Sub New(ByVal sort As Act.Framework.SortCriteria())
                m_Sort = sort
            End Sub

            Public Function Compare(ByVal x As MutableEntity, ByVal y As MutableEntity) As Integer Implements IComparer(Of MutableEntity).Compare
                For Each s As Act.Framework.SortCriteria In m_Sort
                    If s Is Nothing OrElse s.Property Is Nothing Then Continue For
                    Dim a As Object = s.Property.GetValue(x)
                    Dim b As Object = s.Property.GetValue(y)
                    Dim r As Integer
                    If TypeOf a Is IComparable AndAlso b IsNot Nothing AndAlso a.GetType Is b.GetType Then
                        If TypeOf a Is String Then
                            r = String.Compare(CStr(a), CStr(b), StringComparison.CurrentCultureIgnoreCase)
                        Else
                            r = CType(a, IComparable).CompareTo(b)
                        End If
                    Else
                        r = (If(a Is Nothing, 0, 1)).CompareTo(If(b Is Nothing, 0, 1))
                    End If
                    If s.SortDirection = System.ComponentModel.ListSortDirection.Descending Then r = -r
                    If r <> 0 Then Return r
                Next
                Return 0
            End Function
        End Class
    End Class
End Namespace

Namespace Act.Framework
    ''' <summary>Sort order of a list: one field and its direction.</summary>
    <Serializable()> Public Class SortCriteria
        Private ReadOnly m_Property As Act.Framework.MutableEntities.MutableEntityFieldDescriptor
        Private ReadOnly m_Direction As System.ComponentModel.ListSortDirection

        Public Sub New(ByVal [property] As Act.Framework.MutableEntities.MutableEntityFieldDescriptor, ByVal direction As System.ComponentModel.ListSortDirection)
            m_Property = [property]
            m_Direction = direction
        End Sub

        Public ReadOnly Property [Property]() As Act.Framework.MutableEntities.MutableEntityFieldDescriptor
            Get
                Return m_Property
            End Get
        End Property

        Public ReadOnly Property SortDirection() As System.ComponentModel.ListSortDirection
            Get
                Return m_Direction
            End Get
        End Property
    End Class
End Namespace
