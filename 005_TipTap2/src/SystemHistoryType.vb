''' <summary>
''' Gives each history entry kind an explicit integer code instead of a position-based one, so
''' reordering members leaves their values unchanged. The codes are not contiguous: CallReceived is
''' 2 although it is listed later, 18 to 49 and 69 to 100 are unused, Attachment and EmailAttachment
''' sit at 101 and 102, and Library is -1.
''' </summary>
Public Enum SystemHistoryType
    CallAttempted = 0
    CallCompleted = 1
    FieldChanged = 3
    Access = 4
    LetterSent = 5
    MeetingHeld = 6
    MeetingNotHeld = 7
    ToDoDone = 8
    ToDoNotDone = 9
    Timer = 10
    CallErased = 11
    ContactDeleted = 12
    ContactUpdated = 13
    ActivityUpdated = 14
    ActivityDeleted = 15
    EmailSent = 16
    CallLeftMessage = 17
    CallReceived = 2
    EmailNotSent = 63
    FaxSent = 50
    SentSync = 51
    ReceivedSync = 52
    ReplaceFieldsLog = 53
    ToDoErased = 54
    MeetingErased = 55
    [Error] = 56
    OpportunityWon = 57
    OpportunityLost = 58
    OpportunityNew = 59
    OpportunityInactive = 60
    OpportunityStage = 61
    Quote = 62
    FaxNotSent = 64
    DataMoved = 65
    OpportunityOpened = 66
    ContactLinked = 67
    ContactUnlinked = 68
    Attachment = 101
    EmailAttachment = 102
    Library = -1
End Enum
