Namespace RentaRex
''' <summary>
''' The spooler's swipe job: fMain's DataReceived hands each raw swipe to ProcessRaw, which parses it
''' with ZenriTra's CardReader (kept in cReader), logs a driver licence to the database when
''' LogScans is on, and plays the macros of the window in front that are made for the card's type.
''' </summary>
Module mParseFields
    Public cReader As CardReader

    Private Declare Auto Function GetForegroundWindow Lib "user32" () As IntPtr
    Private Declare Auto Function GetWindowText Lib "user32" (ByVal hWnd As IntPtr, ByVal lpString As System.Text.StringBuilder, ByVal nMaxCount As Integer) As Integer
    Private Declare Auto Function GetClassName Lib "user32" (ByVal hWnd As IntPtr, ByVal lpClassName As System.Text.StringBuilder, ByVal nMaxCount As Integer) As Integer

    ''' <summary>
    ''' Runs on the serial port's thread, where an escaping exception would end the process, so
    ''' every error stops here. An unknown card or barcode does nothing.
    ''' </summary>
    Public Sub ProcessRaw(ByVal RawData As String)
        Try
            cReader = New CardReader(RawData)
            Dim tType As ItemType
            Select Case cReader.CardType
                Case "DriverLicense" : tType = ItemType.DriversLicense
                Case "CreditCard" : tType = ItemType.CreditCard
                Case "PlayerCard" : tType = ItemType.PlayersClub
                Case Else : Exit Sub
            End Select

            If tType = ItemType.DriversLicense AndAlso CBool(dlSettings.LogScans) Then
                mDB.Write_DB_Data(RawData, cReader.DL)
            End If

            Dim tTitle As String = "", tClass As String = ""
            If GetWindowInFront(tTitle, tClass) Then PlayMacros(tTitle, tClass, tType)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Title and class name of the window in front, through user32. Where user32 is missing (Mono
    ''' on Linux) it returns False and nothing is typed.
    ''' </summary>
    Private Function GetWindowInFront(ByRef Title As String, ByRef ClassName As String) As Boolean
        Try
            Dim hWnd As IntPtr = GetForegroundWindow()
            Dim sb As New System.Text.StringBuilder(256)
            GetWindowText(hWnd, sb, sb.Capacity)
            Title = sb.ToString
            sb = New System.Text.StringBuilder(256)
            GetClassName(hWnd, sb, sb.Capacity)
            ClassName = sb.ToString
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Plays, in the window in front, each macro of that title made for the card's type; a macro that
    ''' matches on class also needs the window's class.
    ''' </summary>
    Public Sub PlayMacros(ByVal WindowText As String, ByVal WindowClass As String, ByVal CardType As ItemType)
        Dim tMacros As MacroObject() = MacroFunctions.GetMacros(WindowText)
        If tMacros Is Nothing Then Exit Sub
        For Each tMacro As MacroObject In tMacros
            If tMacro.Settings.Type = CardType AndAlso (Not tMacro.Settings.MatchClass OrElse tMacro.Settings.WindowClass = WindowClass) Then
                For Each tElement As MacroElement In tMacro.Elements
                    PlayElement(tElement)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' A key tag is sent as its key; a field tag is replaced by the card's value, formatted by the
    ''' element's DateFormat (through MacroElement.Value), cut to MaxLength and typed key by key
    ''' with KeyDelay; then a tab follows as TabMode says (on Tab_On_TooShort when the text is
    ''' shorter than MaxLength, or MaxLength is 0, no limit).
    ''' </summary>
    Private Sub PlayElement(ByVal Element As MacroElement)
        Dim tTag As String = Element.Value
        Dim tText As String = ""
        Select Case tTag
            Case "[TAB]" : SendKeys.SendWait("{TAB}")
            Case "[ENT]" : SendKeys.SendWait("{ENTER}")
            Case "[HOME]" : SendKeys.SendWait("{HOME}")
            Case "[PGUP]" : SendKeys.SendWait("{PGUP}")
            Case "[PGDN]" : SendKeys.SendWait("{PGDN}")
            Case "[SP]" : SendKeys.SendWait(" ")
            Case "[SHIFT]" : SendKeys.SendWait("+" & KeyText(Element.Modifier))
            Case "[ALT]" : SendKeys.SendWait("%" & KeyText(Element.Modifier))
            Case "[CTRL]" : SendKeys.SendWait("^" & KeyText(Element.Modifier))
            Case "[STATIC]" : tText = Element.Modifier & ""
            Case Else
                If tTag Like "[[]F#]" OrElse tTag Like "[[]F##]" Then
                    SendKeys.SendWait("{" & tTag.Trim("["c, "]"c) & "}")
                Else
                    Dim tField As New MacroElement(FieldValue(tTag))
                    tField.DateFormat = Element.DateFormat
                    tText = tField.Value & ""
                End If
        End Select

        If Element.MaxLength > 0 AndAlso tText.Length > Element.MaxLength Then
            tText = tText.Substring(0, Element.MaxLength)
        End If
        For i As Integer = 0 To tText.Length - 1
            If i > 0 AndAlso Element.KeyDelay > 0 Then Threading.Thread.Sleep(Element.KeyDelay)
            SendKeys.SendWait(KeyText(tText.Substring(i, 1)))
        Next

        Select Case Element.TabMode
            Case TabModeEnum.Tab_Allways
                SendKeys.SendWait("{TAB}")
            Case TabModeEnum.Tab_On_TooShort
                If Element.MaxLength = 0 OrElse tText.Length < Element.MaxLength Then SendKeys.SendWait("{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Text as SendKeys types it literally: its special characters are put in braces.
    ''' </summary>
    Private Function KeyText(ByVal Text As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In Text & ""
            If "+^%~(){}[]".IndexOf(c) >= 0 Then sb.Append("{" & c & "}") Else sb.Append(c)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' The parsed value of a field tag (see the designer's tag tree), as text; dates as the
    ''' current culture writes them. An unknown tag gives "".
    ''' </summary>
    Private Function FieldValue(ByVal Tag As String) As String
        If Tag = "[CD]" Then Return CStr(Today)
        If cReader.DL IsNot Nothing Then
            With cReader.DL
                Select Case Tag
                    Case "[FN]" : Return .FirstName
                    Case "[MN]" : Return .MiddleName
                    Case "[LN]" : Return .LastName
                    Case "[A1]" : Return .Address_1
                    Case "[A2]" : Return .Address_2
                    Case "[CT]" : Return .City
                    Case "[ST]" : Return .State
                    Case "[Z1]" : Return .ZipCode
                    Case "[Z2]" : Return .ZipCodeExt
                    Case "[BD]" : Return CStr(.DateOfBirth)
                    Case "[AG]" : Return CStr(.Age)
                    Case "[SX]" : Return .Gender.ToString
                    Case "[SS]" : Return .SocialSecurityNumber
                    Case "[SS1]" : Return .SocialSecurityNumber1
                    Case "[SS2]" : Return .SocialSecurityNumber2
                    Case "[SS3]" : Return .SocialSecurityNumber3
                    Case "[EX]" : Return CStr(.ExpirationDate)
                    Case "[ID]" : Return CStr(.IssueDate)
                    Case "[HC]" : Return .HairColor
                    Case "[EC]" : Return .EyeColor
                    Case "[HTf]" : Return .HeightFt
                    Case "[HTi]" : Return .HeightIn
                    Case "[WT]" : Return CStr(.Weight)
                    Case "[DL]" : Return .LicenseNumber
                    Case "[ED]" : Return .EndorsementsCode
                    Case "[JC]" : Return .JurisdictionCode
                    Case "[CC]" : Return .ClassificationCode
                End Select
            End With
        ElseIf cReader.CC IsNot Nothing Then
            With cReader.CC
                Select Case Tag
                    Case "[CCNAME]" : Return .CardName
                    Case "[CCNUM]" : Return .CardNumber
                    Case "[CCEXP]" : Return .ExpirationDate
                    Case "[CCEXPM]" : Return .ExpirationMonth
                    Case "[CCEXPY]" : Return .ExpirationYear
                End Select
            End With
        ElseIf cReader.PC IsNot Nothing Then
            Return cReader.PC.TagValue(Tag)
        End If
        Return ""
    End Function
End Module
End Namespace
