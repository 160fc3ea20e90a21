' Plain holder for application options such as folders, hotkeys, a port and a threshold, kept as
' public fields without logic.
Namespace RentaRex
Public Class cAppSettings
    Public MacroFolder As String
    Public ImageFolder As String
    Public DL_HotKey As String
    Public PC_HotKey As String
    Public CC_HotKey As String
    Public ESEEK_Port As String
    Public PC_Sentinel As String
    Public PC_Threshold As Integer
    Public DataFilter As String
    Public LogScans As String
End Class
End Namespace
