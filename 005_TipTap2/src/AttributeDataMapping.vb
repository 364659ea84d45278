''' <summary>
''' Describes how a CallHistoryItem property is stored and shown: as a column of the call table
''' (IsDB, Type, Size; Size -1 = the type's own size), as a list column under DisplayName
''' (IsDisplay, the German name Translate knows), as a column of the search cache (IsSearch), as
''' the key (IsID), or as the row's image / state image index.
''' </summary>
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> _
Public Class AttributeDataMapping
    Inherits Attribute

    Private m_bIsDB As Boolean
    Private m_bIsDisplay As Boolean
    Private m_bIsSearch As Boolean
    Private m_bIsID As Boolean
    Private m_bIsImageIndex As Boolean
    Private m_bIsStateIndex As Boolean
    Private m_sDisplayName As String = ""
    Private m_Type As DbType = DbType.String
    Private m_iSize As Integer = -1

    Public Property IsDB() As Boolean
        Get
            Return m_bIsDB
        End Get
        Set(ByVal Value As Boolean)
            m_bIsDB = Value
        End Set
    End Property

    Public Property IsDisplay() As Boolean
        Get
            Return m_bIsDisplay
        End Get
        Set(ByVal Value As Boolean)
            m_bIsDisplay = Value
        End Set
    End Property

    Public Property IsSearch() As Boolean
        Get
            Return m_bIsSearch
        End Get
        Set(ByVal Value As Boolean)
            m_bIsSearch = Value
        End Set
    End Property

    Public Property IsID() As Boolean
        Get
            Return m_bIsID
        End Get
        Set(ByVal Value As Boolean)
            m_bIsID = Value
        End Set
    End Property

    Public Property IsImageIndex() As Boolean
        Get
            Return m_bIsImageIndex
        End Get
        Set(ByVal Value As Boolean)
            m_bIsImageIndex = Value
        End Set
    End Property

    Public Property IsStateIndex() As Boolean
        Get
            Return m_bIsStateIndex
        End Get
        Set(ByVal Value As Boolean)
            m_bIsStateIndex = Value
        End Set
    End Property

    Public Property DisplayName() As String
        Get
            Return m_sDisplayName
        End Get
        Set(ByVal Value As String)
            m_sDisplayName = Value
        End Set
    End Property

    Public Property Type() As DbType
        Get
            Return m_Type
        End Get
        Set(ByVal Value As DbType)
            m_Type = Value
        End Set
    End Property

    Public Property Size() As Integer
        Get
            Return m_iSize
        End Get
        Set(ByVal Value As Integer)
            m_iSize = Value
        End Set
    End Property

End Class
