Option Explicit On
Option Strict On

''' <summary>
''' Eine Vorwahl (ohne führende 0) und ihr Ortsname.
''' </summary>
Public Class AreaItem
    Private ReadOnly m_sCode As String
    Private ReadOnly m_sName As String

    Public Sub New(ByVal Code As String, ByVal Name As String)
        m_sCode = Code
        m_sName = Name
    End Sub

    Public ReadOnly Property Code() As String
        Get
            Return m_sCode
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return m_sName
        End Get
    End Property
End Class

''' <summary>
''' Die Vorwahlen eines Landes, über Position oder Vorwahl erreichbar.
''' </summary>
Public Class AreaList
    ''' <summary>
    ''' Both collections hold the same items: the list keeps insertion order and every added item,
    ''' and the dictionary maps each code to one item for lookup by code.
    ''' </summary>
    Private ReadOnly m_Items As New List(Of AreaItem)
    Private ReadOnly m_ByCode As New Dictionary(Of String, AreaItem)

    Public Sub Add(ByVal Item As AreaItem)
        m_Items.Add(Item)
        ' The indexer assignment overwrites an existing key, so for a duplicate code the lookup
        ' returns the last item added while Count still includes both; adding "30"/"A" and then
        ' "30"/"B" gives Count 2 and Item("30") = "B".
        m_ByCode(Item.Code) = Item
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return m_Items.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As AreaItem
        Get
            Return m_Items(Index)
        End Get
    End Property

    ''' <summary>Nothing for an unknown area code.</summary>
    Default Public ReadOnly Property Item(ByVal Code As String) As AreaItem
        Get
            Dim oItem As AreaItem = Nothing
            ' TryGetValue leaves oItem as Nothing when the code is missing, so an unknown code
            ' returns Nothing without an exception, while a Nothing code makes the dictionary
            ' throw ArgumentNullException. Keys are compared exactly, so "030" does not find "30".
            m_ByCode.TryGetValue(Code, oItem)
            Return oItem
        End Get
    End Property
End Class

''' <summary>
''' Ein Land mit Landesvorwahl; seine Vorwahlen kommen aus areacode.mdb.
''' </summary>
Public Class CountryItem
    Private ReadOnly m_sName As String
    Private ReadOnly m_sCode As String
    Private ReadOnly m_Areas As New AreaList

    Public Sub New(ByVal Name As String, ByVal Code As String)
        m_sName = Name
        m_sCode = Code
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return m_sName
        End Get
    End Property

    Public ReadOnly Property Code() As String
        Get
            Return m_sCode
        End Get
    End Property

    Public ReadOnly Property Areas() As AreaList
        Get
            Return m_Areas
        End Get
    End Property

    ''' <summary>True once an area was added.</summary>
    Public ReadOnly Property HaveAreaList() As Boolean
        Get
            ' Derived from the count alone, so there is no separate flag to keep in step with
            ' AddArea.
            Return m_Areas.Count > 0
        End Get
    End Property

    Public Sub AddArea(ByVal Code As String, ByVal Name As String)
        m_Areas.Add(New AreaItem(Code, Name))
    End Sub
End Class

''' <summary>
''' Die Länder, die das TAPI-Gerät kennt, über Position oder Landesvorwahl erreichbar.
''' </summary>
Public Class CountryList
    Private ReadOnly m_Items As New List(Of CountryItem)
    Private ReadOnly m_ByCode As New Dictionary(Of String, CountryItem)

    Public Sub Add(ByVal Item As CountryItem)
        m_Items.Add(Item)
        ' Unlike AreaList.Add, a duplicate country code keeps the first item for lookup, and the
        ' later one can only be reached by position: adding "1" for two countries gives Count 2,
        ' and Item("1") returns the first.
        If Not m_ByCode.ContainsKey(Item.Code) Then m_ByCode.Add(Item.Code, Item)
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return m_Items.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As CountryItem
        Get
            Return m_Items(Index)
        End Get
    End Property

    ''' <summary>Nothing for an unknown country code.</summary>
    Default Public ReadOnly Property Item(ByVal Code As String) As CountryItem
        Get
            Dim oItem As CountryItem = Nothing
            m_ByCode.TryGetValue(Code, oItem)
            Return oItem
        End Get
    End Property

    ''' <summary>Die Landesvorwahlen, durch Komma getrennt.</summary>
    Public Overrides Function ToString() As String
        ' For an empty list the upper bound is -1, which gives an empty array, so Join returns an
        ' empty string.
        Dim sCodes(m_Items.Count - 1) As String
        For i As Integer = 0 To m_Items.Count - 1
            sCodes(i) = m_Items(i).Code
        Next
        ' Codes appear in insertion order and include duplicates: countries added with "49", "43"
        ' and "49" give "49,43,49".
        Return String.Join(",", sCodes)
    End Function
End Class
