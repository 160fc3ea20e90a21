' Declares one project-wide string in a module, with strict and explicit typing enforced for this
' file.
Option Strict On
Option Explicit On 

Imports System
Imports System.Web
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic
Imports System.Security.Cryptography
Imports XMLSettingsLib
Imports DBConnectLib
Imports System.Drawing.Printing
Imports mivirel.webservice


Module [Global]
    ''' <summary>
    ''' Module members are shared, so all code uses this one copy, which stays Nothing until
    ''' assigned.
    ''' </summary>
    Public TheServerAddr As String
End Module
