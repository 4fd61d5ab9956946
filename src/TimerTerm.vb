''' <summary>
''' Timer interval choices: one hour, one day, or none.
''' </summary>
Public Enum TimerTerm
    OneHour
    OneDay
    None
End Enum
