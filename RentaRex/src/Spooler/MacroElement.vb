' Stores one macro value with its settings: a length cap, tab mode, key delay, modifier text and
' optional date format. Reading Value reformats date-like text through DateFormat. Overloaded
' constructors set progressively more of these settings, leaving the rest at field defaults.
Imports System.Windows.Forms
Imports Functions

Namespace Spooler
Public Class MacroElement
	Private _Value As String
	Public MaxLength As Integer = 0
	Public TabMode As TabModeEnum
	Public KeyDelay As Integer = 0
	Public Property Value() As String
		Get
			' Reformatting needs both text that IsDate accepts and a non-empty DateFormat;
			' otherwise _Value comes back unchanged.
			If IsDate(_Value) Then
				If DateFormat <> "" Then
					Return CDate(_Value).ToString(DateFormat)
				End If
			Else
				Return _Value
			End If
			Return _Value
		End Get
		Set(ByVal Value As String)
			_Value = Value
		End Set
	End Property
	Public Modifier As String
	Public DateFormat As String
	Public Type As ItemType
	Public Sub New()
		Value = ""
		Modifier = ""
		DateFormat = ""
		TabMode = TabModeEnum.Tab_Allways
	End Sub
	'Undefined Lenght
	Public Sub New(ByVal Value As String)
		Me.Value = Value
	End Sub
	Public Sub New(ByVal Value As String, ByVal MaxLength As Integer)
		Me.Value = Value
		Me.MaxLength = MaxLength
	End Sub
	Public Sub New(ByVal Value As String, ByVal TabMode As TabModeEnum)
		Me.Value = Value
		Me.TabMode = TabMode
	End Sub
	Public Sub New(ByVal Value As String, ByVal TabMode As TabModeEnum, ByVal MaxLength As Integer)
		Me.Value = Value
		Me.MaxLength = MaxLength
		Me.TabMode = TabMode
	End Sub
	Public Sub New(ByVal Value As String, ByVal TabMode As TabModeEnum, ByVal MaxLength As Integer, ByVal KeyDelay As Integer)
		Me.Value = Value
		Me.MaxLength = MaxLength
		Me.TabMode = TabMode
		Me.KeyDelay = KeyDelay
	End Sub
	Public Sub New(ByVal Value As String, ByVal TabMode As TabModeEnum, ByVal MaxLength As Integer, ByVal KeyDelay As Integer, ByVal Modifier As String)
		Me.Value = Value
		Me.MaxLength = MaxLength
		Me.TabMode = TabMode
		Me.KeyDelay = KeyDelay
		Me.Modifier = Modifier
	End Sub

End Class
End Namespace
