''' <summary>
''' Enumerations for card kinds numbered from one, tab modes, window match methods, and macro
''' handler slots numbered from zero.
''' </summary>
Public Enum ItemType
    DriversLicense = 1
    PlayersClub = 2
    CreditCard = 3
    Special = 4
End Enum
Public Enum TabModeEnum
    Tab_Allways
    Tab_Never
    Tab_On_TooShort
End Enum
Public Enum MatchTypeEnum
    Titlebar
    Window_Region
End Enum
Public Enum MacroEventSink
    Handles_DriversLicense = 0
    Handles_PlayersClubCard = 1
    Handles_CreditCard = 2
    Handles_GenericCard = 3
End Enum
