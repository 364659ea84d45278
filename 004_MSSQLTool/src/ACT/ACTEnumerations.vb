Namespace ACT

#Region "GENERAL"
#Region "ENUMERATION SystemHistoryType"
	''' <summary>
	''' Enumeration with the different types of ActivityType syshistory.ActivityType
	''' </summary>
	Public Enum SystemHistoryType
		''' <summary>New activity type has been created</summary>
		Access = 4
		''' <summary>Activity was deleted</summary>
		ActivityDeleted = 15
		''' <summary>Activity was updated</summary>
		ActivityUpdated = 14
		''' <summary>An activity has an attachment</summary>
		Attachment = 101
		''' <summary>A call was attempted, but no one answered</summary>
		CallAttempted = 0
		''' <summary>A phone or Skype call was made, answered</summary>
		CallCompleted = 1
		''' <summary>A call was erased</summary>
		CallErased = 11
		''' <summary>A phone call was unsuccessful, leaving a message</summary>
		CallLeftMessage = 17
		''' <summary>An incoming call or Skype call was received</summary>
		CallReceived = 2
		''' <summary>A company/contact was deleted</summary>
		ContactDeleted = 12
		''' <summary>A contact was linked to another</summary>
		ContactLinked = 67
		''' <summary>A contact was unlinked from another or deleted</summary>
		ContactUnlinked = 68
		''' <summary>A company or contact was updated</summary>
		ContactUpdated = 13
		''' <summary>A contact was moved from one group to another</summary>
		DataMoved = 65
		''' <summary>An activity has an email-attachment</summary>
		EmailAttachment = 102
		''' <summary>The email was not sent because it was empty</summary>
		EmailNotSent = 63
		''' <summary>An email was sent</summary>
		EmailSent = 16
		''' <summary>An error has occured</summary>
		[Error] = 56
		''' <summary>A fax was not sent because it was empty</summary>
		FaxNotSent = 64
		''' <summary>A fax was sent</summary>
		FaxSent = 50
		''' <summary>A field's value was changed</summary>
		FieldChanged = 3
		''' <summary>A letter was sent</summary>
		LetterSent = 5
		''' <summary>Library</summary>
		Library = -1
		''' <summary>A meeting was erased</summary>
		MeetingErased = 55
		''' <summary>A meeting took place</summary>
		MeetingHeld = 6
		''' <summary>A meeting did not take place</summary>
		MeetingNotHeld = 7
		''' <summary>Opportunity was removed from the active list</summary>
		OpportunityInactive = 60
		''' <summary>Opportunity was lost</summary>
		OpportunityLost = 58
		''' <summary>New opportunity was created</summary>
		OpportunityNew = 59
		''' <summary>Opportunity was opened in opportunity-detailview</summary>
		OpportunityOpened = 66
		''' <summary>An opportunity was moved to a new possibility factor</summary>
		OpportunityStage = 61
		''' <summary>Opportunity was won</summary>
		OpportunityWon = 57
		''' <summary>An invoice was sent to a contact</summary>
		Quote = 62
		''' <summary>An exchange of information to a contact has been completed</summary>
		ReceivedSync = 52
		''' <summary>An document has been successfully merged</summary>
		ReplaceFieldsLog = 53
		''' <summary>Information was sent to a contact</summary>
		SentSync = 51
		''' <summary>A task with a timer elapsed</summary>
		Timer = 10
		''' <summary>A task was completed</summary>
		ToDoDone = 8
		''' <summary>Task was erased</summary>
		ToDoErased = 54
		''' <summary>A task was mark not done</summary>
		ToDoNotDone = 9
	End Enum
#End Region
#End Region

#Region "ACTCRMDESKTPPRODUKTIV-SPEZIFIC"
#Region "Enumeration ViewType"
	''' <summary>
	''' Enumeration with the different types of views available in ACT
	''' </summary>
	Public Enum ViewType
		''' <summary>No view at all</summary>
		NoView = 0
		''' <summary>The 'Contacts' detail view</summary>
		ContactDetailView = 1
		''' <summary>The 'Contacts' view</summary>
		ContactListView = 2
		''' <summary>The 'Companies' view</summary>
		CompanyDetailView = 3
		''' <summary>The 'Companies' view</summary>
		CompanyListView = 4
		''' <summary>The 'Groups' view</summary>
		GroupDetailView = 5
		''' <summary>The 'Groups' view</summary>
		GroupListView = 6
		''' <summary>The 'Calendar' view</summary>
		CalendarView = 7
		''' <summary>The 'Tasks' view</summary>
		TaskView = 8
		''' <summary>The 'Opportunities' view</summary>
		OpportunityView = 9
		''' <summary>An unknown view</summary>
		Unknown = 10
	End Enum
#End Region
#End Region


End Namespace
