''' <summary>
''' Lists view kinds, numbered implicitly from NoView at 0 to Unknown at 10.
''' </summary>
Public Enum ViewType
    NoView
    ContactDetailView
    ContactListView
    CompanyDetailView
    CompanyListView
    GroupDetailView
    GroupListView
    CalendarView
    TaskView
    OpportunityView
    Unknown
End Enum
