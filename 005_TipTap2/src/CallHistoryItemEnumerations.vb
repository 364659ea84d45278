''' <summary>
''' Gibt den Zustand eines <see cref="CallHistoryItem"/> an.
''' </summary>
Public Enum CallHistoryItemStates
    ''' <summary>
    ''' Each state has an explicit number, so reordering members does not change the value behind a
    ''' state.
    ''' </summary>
    Unknown = 0
    NewIncoming = 1
    NewOutgoing = 2
    Connected = 3
    Disconnected = 4
    Call_NoResult = 5
    Call_Attempted = 6
    Call_Completed = 7
    Call_Received = 8
    Call_Ignored = 9
    OnHold = 10
End Enum

''' <summary>
''' Spezifiziert die mögliche Richtung
''' </summary>
Public Enum CallHistoryItemDirection
    ''' <summary>
    ''' Unknown is 0, the value of an unset field.
    ''' </summary>
    Unknown = 0
    Incoming = 1
    Outgoing = 2
End Enum

''' <summary>
''' Spezifiziert den Typ des in diesem Fall vorliegenden <see cref="CallHistoryItem"/>
''' </summary>
Public Enum CallHistoryItemTypes
    Unkown = 0
    Local = 1
    ACTContact = 2
    ACTSecondaryContact = 3
    ACTCompany = 4
    ACTGroup = 5
End Enum
