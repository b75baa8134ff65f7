''' <summary>
''' Four forecast duration sources numbered 1 to 4, so a default value of 0 matches no member.
''' </summary>
Public Enum ForecastDurationMode
    Calendar_Planned_Duration = 1
    Timeliner_Field = 2
    Database_Property = 3
    Calendar_Duration_to_Date = 4
End Enum
