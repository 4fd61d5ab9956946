''' <summary>
''' Contract for a start date and end date that callers can read and write.
''' </summary>
Public Interface IDateRange
    Property StartDate As Date
    Property EndDate As Date
End Interface
