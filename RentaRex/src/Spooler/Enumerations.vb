' Value sets for item kinds, tab handling modes, and window matching by titlebar or region.
Namespace Spooler
Public Enum ItemType
	DriversLicense = 1
	PlayersClub = 2
	CreditCard = 3
	[Special] = 4
End Enum
Public Enum TabModeEnum
	Tab_Allways = 0
	Tab_Never = 1
	Tab_On_TooShort = 2
End Enum
Public Enum MatchTypeEnum
	Titlebar = 0
	Window_Region = 1
End Enum
End Namespace
