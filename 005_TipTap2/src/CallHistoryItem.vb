''' <summary>
''' Ein Anruf der Anrufliste. The properties' AttributeDataMapping gives the call table's columns,
''' the list columns and the search cache columns (in this order of declaration); texts start
''' empty and dates at g_dZeroDate (stored as NULL).
''' </summary>
Public Class CallHistoryItem

    ''' <summary>
    ''' CallHistoryList finds, returns and removes calls by comparing this value with Equals, so
    ''' when two items share an ID only the first one in the list is ever reached.
    ''' </summary>
    Private m_CallID As Guid = Guid.Empty
    Private m_sCallNumber As String = ""
    Private m_sCallCountryCode As String = ""
    Private m_sCallCountry As String = ""
    Private m_sCallAreaCode As String = ""
    Private m_sCallArea As String = ""
    Private m_sCallAddress As String = ""
    ''' <summary>
    ''' The direction and state start as Unknown until they are set, and CallDirectionString gives
    ''' the unknown text for such an item.
    ''' </summary>
    Private m_CallDirection As CallHistoryItemDirection = CallHistoryItemDirection.Unknown
    Private m_CallState As CallHistoryItemStates = CallHistoryItemStates.Unknown
    ''' <summary>
    ''' Both dates start at the same value, so a new item has a Duration of zero.
    ''' </summary>
    Private m_dCallStartDate As Date = g_dZeroDate
    Private m_dCallEndDate As Date = g_dZeroDate
    Private m_RecordType As CallHistoryItemTypes = CallHistoryItemTypes.Unkown
    Private m_sRecordName As String = ""
    Private m_sRecordLocation As String = ""
    Private m_sRecordDescription As String = ""
    Private m_sRecordID As String = ""
    Private m_sRecordSource As String = ""
    ''' <summary>
    ''' A new call starts with RecordFlag False.
    ''' </summary>
    Private m_bRecordFlag As Boolean
    Private m_sRecordPhoneField As String = ""

    ''' <summary>
    ''' Marked as the key but not as a list column, so the DisplayName "ID" is never shown in the
    ''' call list.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, IsID:=True, IsSearch:=True, DisplayName:="ID", Type:=DbType.Guid)> _
    Public Property CallID() As Guid
        Get
            Return m_CallID
        End Get
        Set(ByVal Value As Guid)
            m_CallID = Value
        End Set
    End Property

    ''' <summary>
    ''' Size gives the width of the call table column; for properties without Size the default -1
    ''' applies.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, IsSearch:=True, DisplayName:="Nummer", Type:=DbType.String, Size:=50)> _
    Public Property CallNumber() As String
        Get
            Return m_sCallNumber
        End Get
        Set(ByVal Value As String)
            m_sCallNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' The country code has no DisplayName. It is stored and searched but never shown, while the
    ''' country name beside it is shown but not searched.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, IsSearch:=True, Type:=DbType.String, Size:=10)> _
    Public Property CallCountryCode() As String
        Get
            Return m_sCallCountryCode
        End Get
        Set(ByVal Value As String)
            m_sCallCountryCode = Value
        End Set
    End Property

    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, DisplayName:="Land", Type:=DbType.String, Size:=50)> _
    Public Property CallCountry() As String
        Get
            Return m_sCallCountry
        End Get
        Set(ByVal Value As String)
            m_sCallCountry = Value
        End Set
    End Property

    ''' <summary>
    ''' The area code is only stored. It takes part in neither the list nor the search cache.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, Type:=DbType.String, Size:=10)> _
    Public Property CallAreaCode() As String
        Get
            Return m_sCallAreaCode
        End Get
        Set(ByVal Value As String)
            m_sCallAreaCode = Value
        End Set
    End Property

    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, DisplayName:="Region", Type:=DbType.String, Size:=50)> _
    Public Property CallArea() As String
        Get
            Return m_sCallArea
        End Get
        Set(ByVal Value As String)
            m_sCallArea = Value
        End Set
    End Property

    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, DisplayName:="Adresse", Type:=DbType.String, Size:=50)> _
    Public Property CallAddress() As String
        Get
            Return m_sCallAddress
        End Get
        Set(ByVal Value As String)
            m_sCallAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' Enums are stored as Int16, so every CallHistoryItemDirection value must fit in that range.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, DisplayName:="Richtung", Type:=DbType.Int16)> _
    Public Property CallDirection() As CallHistoryItemDirection
        Get
            Return m_CallDirection
        End Get
        Set(ByVal Value As CallHistoryItemDirection)
            m_CallDirection = Value
        End Set
    End Property

    ''' <summary>
    ''' IsStateIndex makes this value pick the row's state image, so the CallHistoryItemStates
    ''' values must line up with the state images.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, IsStateIndex:=True, DisplayName:="Status", Type:=DbType.Int16)> _
    Public Property CallState() As CallHistoryItemStates
        Get
            Return m_CallState
        End Get
        Set(ByVal Value As CallHistoryItemStates)
            m_CallState = Value
        End Set
    End Property

    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, DisplayName:="Datum", Type:=DbType.Date)> _
    Public Property CallStartDate() As Date
        Get
            Return m_dCallStartDate
        End Get
        Set(ByVal Value As Date)
            m_dCallStartDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Not a list column itself. Its only visible effect is through Duration.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, Type:=DbType.Date)> _
    Public Property CallEndDate() As Date
        Get
            Return m_dCallEndDate
        End Get
        Set(ByVal Value As Date)
            m_dCallEndDate = Value
        End Set
    End Property

    ''' <summary>Time from start (or connection) to the end of the call; zero while it has no end.</summary>
    <AttributeDataMapping(IsDisplay:=True, DisplayName:="Dauer", Type:=DbType.Time)> _
    Public ReadOnly Property Duration() As TimeSpan
        Get
            ' The end must lie strictly after the start. For example, a start at 10:00:00 and an
            ' end at 10:03:30 give 00:03:30, while an end equal to or before the start gives zero.
            If m_dCallEndDate > m_dCallStartDate Then Return m_dCallEndDate.Subtract(m_dCallStartDate)
            Return TimeSpan.Zero
        End Get
    End Property

    ''' <summary>
    ''' IsImageIndex makes the record type choose the row image. It is also searchable but has no
    ''' list column.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, IsSearch:=True, IsImageIndex:=True, Type:=DbType.Int16)> _
    Public Property RecordType() As CallHistoryItemTypes
        Get
            Return m_RecordType
        End Get
        Set(ByVal Value As CallHistoryItemTypes)
            m_RecordType = Value
        End Set
    End Property

    ''' <summary>
    ''' Name, Zusatz and Quelle take up to 100 characters and are both shown and searched.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, IsSearch:=True, DisplayName:="Name", Type:=DbType.String, Size:=100)> _
    Public Property RecordName() As String
        Get
            Return m_sRecordName
        End Get
        Set(ByVal Value As String)
            m_sRecordName = Value
        End Set
    End Property

    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, IsSearch:=True, DisplayName:="Zusatz", Type:=DbType.String, Size:=100)> _
    Public Property RecordLocation() As String
        Get
            Return m_sRecordLocation
        End Get
        Set(ByVal Value As String)
            m_sRecordLocation = Value
        End Set
    End Property

    ''' <summary>
    ''' The note is the widest column at 255 characters, and it is shown but not searched.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, DisplayName:="Notiz", Type:=DbType.String, Size:=255)> _
    Public Property RecordDescription() As String
        Get
            Return m_sRecordDescription
        End Get
        Set(ByVal Value As String)
            m_sRecordDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' The record ID is stored and searched but is not a list column.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, IsSearch:=True, Type:=DbType.String, Size:=50)> _
    Public Property RecordID() As String
        Get
            Return m_sRecordID
        End Get
        Set(ByVal Value As String)
            m_sRecordID = Value
        End Set
    End Property

    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, IsSearch:=True, DisplayName:="Quelle", Type:=DbType.String, Size:=100)> _
    Public Property RecordSource() As String
        Get
            Return m_sRecordSource
        End Get
        Set(ByVal Value As String)
            m_sRecordSource = Value
        End Set
    End Property

    ''' <summary>
    ''' Boolean is the only DbType among these properties that is neither a number, a text, a date
    ''' nor a Guid.
    ''' </summary>
    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, DisplayName:="Protokolliert", Type:=DbType.Boolean)> _
    Public Property RecordFlag() As Boolean
        Get
            Return m_bRecordFlag
        End Get
        Set(ByVal Value As Boolean)
            m_bRecordFlag = Value
        End Set
    End Property

    <AttributeDataMapping(IsDB:=True, IsDisplay:=True, IsSearch:=True, DisplayName:="Feld", Type:=DbType.String, Size:=50)> _
    Public Property RecordPhoneField() As String
        Get
            Return m_sRecordPhoneField
        End Get
        Set(ByVal Value As String)
            m_sRecordPhoneField = Value
        End Set
    End Property

    ''' <summary>Die Richtung des Anrufs als Text der Oberflächensprache.</summary>
    Public Function CallDirectionString() As String
        ' Any direction other than Incoming or Outgoing falls into Case Else. This covers Unknown
        ' and any other numeric value stored in the enum.
        Select Case m_CallDirection
            Case CallHistoryItemDirection.Incoming
                ' The text comes from g_Res by resource key, so the result follows the interface
                ' language instead of being a fixed literal.
                Return g_Res.GetText(GlobalRes.Text.Direction_Incoming)
            Case CallHistoryItemDirection.Outgoing
                Return g_Res.GetText(GlobalRes.Text.Direction_Outgoing)
            Case Else
                Return g_Res.GetText(GlobalRes.Text.Direction_Unknown)
        End Select
    End Function

End Class
