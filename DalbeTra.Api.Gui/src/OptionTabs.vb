' Tab indices run from 0 to 12, and Default and Refresh both hold 0, so they compare equal.
Namespace DalbeTra.Api.Gui
Public Enum OptionTabs
    [Default] = 0
    Refresh = 0
    Filters = 1
    Calendar = 2
    Edit = 3
    Actions = 4
    ProjectFiles = 5
    Interactions = 6
    Hyperlinks = 7
    MatchAndTriggers = 8
    Appearances = 9
    Sharing = 10
    Update = 11
    Security = 12
End Enum
End Namespace
