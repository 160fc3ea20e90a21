Public Class CardReader
    Private _CardType As String = "Unknown"
    Public ReadOnly Property CardType() As String
        Get
            Return _CardType
        End Get
    End Property
    Public CC As cCCParser
    Public DL As cDLParser
    Public PC As cPCParser
    Public BarcodeValue As String
    ''' <summary>
    ''' Exactly one of CC, DL, PC or BarcodeValue is set; the others stay Nothing.
    ''' </summary>
    Public Sub New(ByVal RawCardData As String)

        'Try to figure what type of card we are dealing with here:

        ' if the RawcardData contains a ]L, then its a Driver License
        If RawCardData.Contains("]L") Then
            _CardType = "DriverLicense"
            DL = New cDLParser(RawCardData)
            Exit Sub
        End If

        ' if the rawCardData contains ]M, then it is either a credit card, a Playerscard or a DL - brought in the idea behind identifying DL for all of them, if the first number for a date of birth had a 2 it would read as DL even tho it needed to be Player card here is the newly revised way
        If RawCardData.Contains("]M") Then
            ' if we pick up all of the Crdeit card stuff in the MS then we don't have to do the nasty string splitting later here.
            If RawCardData.Contains("]M%B") = True Then

                'CreditCards yes M%B
                _CardType = "CreditCard"
                CC = New cCCParser(RawCardData)
                Exit Sub
            Else
                'If all else is to parse                

                ' here I jsut check the three fields used to buiold a cDLParser object Hope this works
                ' may be too sloppy in managing this way, so we shall exit before replacing all the vbcrcf and emstringstuff just in cSetData
                Dim DStrings() As String
                DStrings = RawCardData.Split("?"c)

                Dim bDL As Boolean = False

                ' Fewer than three '?'-separated fields is read as a player card.
                If DStrings.Length < 3 Then
                    bDL = False
                Else
                    Dim nPerCent As Integer = InStr(DStrings(0), "%")

                    Dim bStateInFirst As Boolean = False
                    Dim bStateInThird As Boolean = False
                    ' The length test keeps Substring(0, 3) from throwing on a short third field.
                    If DStrings(2).Length > 5 Then
                        bStateInThird = mMain.CheckDLStateMatch(DStrings(2).Substring(0, 3))
                    End If

                    If nPerCent = 0 Then
                        bDL = False
                    Else
                        ' Only when '%' is not the first character is the first field trimmed and
                        ' checked for a state code; a leading '%' leaves bStateInFirst False.
                        If nPerCent > 1 Then
                            DStrings(0) = DStrings(0).Substring(nPerCent - 1, DStrings(0).Length - (nPerCent - 1))
                            If DStrings(0).Length > 2 Then bStateInFirst = mMain.CheckDLStateMatch(DStrings(0).Substring(0, 3))
                        End If

                    End If

                    ' A state-code match in either the first or third field is enough to treat the
                    ' swipe as a license.
                    bDL = bStateInFirst Or bStateInThird

                End If

                If bDL = True Then

                    _CardType = "DriverLicense"
                    DL = New cDLParser(RawCardData)
                    Exit Sub
                Else
                    _CardType = "PlayerCard"
                    PC = New cPCParser(RawCardData)
                    Exit Sub
                End If


            End If

        End If

        ' Expanded to deal with Code39 and Code 128 Barcodes
        ' if the RawdData contains ]A then we have a Code39 bar code.
        ' if the RawData contains ]C then we have a Code128 bar code.
        If RawCardData.Contains("]A") Then
            _CardType = "Code39"
            BarcodeValue = RawCardData.Replace("]A", "")
            BarcodeValue = BarcodeValue.Replace(vbLf, "")
            BarcodeValue = BarcodeValue.Replace(vbCr, "")
            BarcodeValue = BarcodeValue.Replace("EM_DSTART", "")
            BarcodeValue = BarcodeValue.Replace("EM_DSTOP", "")
        ElseIf RawCardData.Contains("]C") Then
            _CardType = "Code128"
            BarcodeValue = RawCardData.Replace("]C", "")
            BarcodeValue = BarcodeValue.Replace(vbLf, "")
            BarcodeValue = BarcodeValue.Replace(vbCr, "")
            BarcodeValue = BarcodeValue.Replace("EM_DSTART", "")
            BarcodeValue = BarcodeValue.Replace("EM_DSTOP", "")
        Else
            ' We don't know what the card/bar code is.

            _CardType = "Unknown"

        End If

    End Sub


End Class
