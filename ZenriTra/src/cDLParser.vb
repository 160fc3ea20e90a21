''' <summary>
''' Turns the raw text read from a driver's licence, either magnetic-stripe tracks or a
''' line-per-element 2D barcode dump, into name, address, date, physical-description and
''' licence-code values exposed as read-only properties. The constructor resets the fields through
''' ClearFields, strips two marker strings, then picks Parse_Mag when the data contains "]M%" and
''' Parse_2D otherwise. Parse_Mag splits the tracks on "?" and feeds them to the fixed-offset
''' AAMVATrack1/2/3 readers and the state-specific EXTrack2/EXTrack3 adjusters. Parse_2D dispatches
''' each line on its three-letter element code and then runs Parse_2D_EX. Both paths share the
''' private fields, choose name splitting and corrections by _State, which is set before any name is
''' split, and send date text through FixDate. Exceptions raised while parsing are caught into
''' DecodeError, and fields filled before the failure keep their values.
''' </summary>
Public Class cDLParser

    ''' <summary>
    ''' The name parts are filled by the state-specific splitters from _FullName, or directly by the
    ''' 2D name elements; whichever assignment comes last wins.
    ''' </summary>
    Private _FName As String
    Private _MName As String
    Private _LName As String
    Private _City As String
    ''' <summary>
    ''' _FullName holds the unsplit name with its separators ($, comma, @ or spaces) still in place,
    ''' and the splitters read it only after it has been set.
    ''' </summary>
    Private _FullName As String
    Private _Address1 As String
    Private _Address2 As String
    Private _ZipCode As String
    Private _ZipCodeExt As String
    ''' <summary>
    ''' On the magnetic path this can be extended with the digits that follow the date block, and
    ''' for CA it is rebuilt with a letter prefix.
    ''' </summary>
    Private _LicNum As String
    ''' <summary>
    ''' Two-letter code that selects every per-state branch. It is "OZ" when a 2D dump has neither a
    ''' DAJ nor a DAO element.
    ''' </summary>
    Private _State As String

    Private _Gender As GenderEnum
    ''' <summary>
    ''' The three dates start as the time-only default from ClearFields and are replaced only when
    ''' FixDate or IsDate accepts a value.
    ''' </summary>
    Private _ExpDate As Date
    Private _DOB As Date
    Private _Hair As String
    Private _Eyes As String
    ''' <summary>
    ''' Set only when the magnetic track-2 expiry month field reads 77.
    ''' </summary>
    Private _NoExp As Boolean
    ''' <summary>
    ''' _SSN keeps the whole digit run and _SSN1 to _SSN3 hold its 3-2-4 split; all four are reset
    ''' together to zero-filled placeholders of those lengths.
    ''' </summary>
    Private _SSN As String
    Private _SSN1 As String
    Private _SSN2 As String
    Private _SSN3 As String
    ''' <summary>
    ''' Kept as text and converted with Val by the Weight property.
    ''' </summary>
    Private _Weight As String
    Private _WeightUnit As String
    ''' <summary>
    ''' Feet, an apostrophe, then inches (5'10); _HeightFt and _HeightIn hold the two parts.
    ''' </summary>
    Private _Height As String
    Private _HeightFt As String
    Private _HeightIn As String

    ''' <summary>
    ''' These three are not reset by ClearFields and stay Nothing unless a parser sets them; the
    ''' Trim in their properties returns an empty string for Nothing.
    ''' </summary>
    Private _ClassCode As String
    Private _ResCode As String
    Private _EndCode As String
    Private _IssueDate As Date

    ''' <summary>
    ''' Set by the length check in New and by every Catch in the parsers; only ClearFields, which
    ''' runs first, sets it back to False.
    ''' </summary>
    Private _DecodeError As Boolean


    ''' <summary>
    ''' Input with the marker strings removed; Parse_2D and Parse_2D_EX search it directly.
    ''' </summary>
    Private _RawData As String


    ''' <summary>
    ''' The magnetic track-3 reader only picks Male or Female, while the 2D DBC element can also
    ''' leave Unknown.
    ''' </summary>
    Enum GenderEnum
        Male = 1
        Female = 2
        Unknown = 3
    End Enum


    ''' <summary>
    ''' When True, ExpirationDate holds ten years from the moment of parsing rather than a value
    ''' read from the card.
    ''' </summary>
    Public ReadOnly Property LicenseNeverExpires As Boolean
        Get
            Return _NoExp
        End Get
    End Property
    ''' <summary>
    ''' The string properties trim on every read, so padding kept in the fields from fixed-width
    ''' tracks never reaches callers.
    ''' </summary>
    Public ReadOnly Property FullName As String
        Get
            Return Trim(_FullName)
        End Get
    End Property

    Public ReadOnly Property LastName As String
        Get
            Return Trim(_LName)
        End Get
    End Property

    Public ReadOnly Property FirstName As String
        Get
            Return Trim(_FName)
        End Get
    End Property

    Public ReadOnly Property MiddleName As String
        Get
            Return Trim(_MName)
        End Get
    End Property

    Public ReadOnly Property Address_1 As String
        Get
            Return Trim(_Address1)
        End Get
    End Property

    Public ReadOnly Property Address_2 As String
        Get
            Return Trim(_Address2)
        End Get
    End Property

    Public ReadOnly Property ZipCode As String
        Get
            Return Trim(_ZipCode)
        End Get
    End Property

    Public ReadOnly Property ZipCodeExt As String
        Get
            Return Trim(_ZipCodeExt)
        End Get
    End Property

    Public ReadOnly Property LicenseNumber As String
        Get
            Return Trim(_LicNum)
        End Get
    End Property

    Public ReadOnly Property City As String
        Get
            Return Trim(_City)
        End Get
    End Property

    Public ReadOnly Property ExpirationDate As Date
        Get
            Return _ExpDate
        End Get
    End Property

    Public ReadOnly Property DateOfBirth As Date
        Get
            Return _DOB
        End Get
    End Property

    Public ReadOnly Property State As String
        Get
            Return Trim(_State)
        End Get
    End Property

    Public ReadOnly Property Gender As GenderEnum
        Get
            Return _Gender
        End Get
    End Property
    ''' <summary>
    ''' Counts calendar years with DateDiff, then subtracts one when this year's birthday has not
    ''' come yet: with birth month 6 and day 15, on month 3 the year difference is reduced by one,
    ''' while on month 6 day 15 it is kept. A _DOB equal to the literal compared on the next line
    ''' gives 0.
    ''' </summary>
    Public ReadOnly Property Age As Short
        Get
            If _DOB = "01/01/1901" Then
                Return 0
            Else
                Dim nYears = DateDiff(DateInterval.Year, _DOB, Now)
                If Now.Month < _DOB.Month OrElse (Now.Month = _DOB.Month AndAlso Now.Day < _DOB.Day) Then
                    nYears = nYears - 1
                End If
                Return nYears
            End If
        End Get
    End Property

    Public ReadOnly Property SocialSecurityNumber As String
        Get
            Return Trim(_SSN)
        End Get
    End Property

    Public ReadOnly Property SocialSecurityNumber1 As String
        Get
            Return Trim(_SSN1)
        End Get
    End Property

    Public ReadOnly Property SocialSecurityNumber2 As String
        Get
            Return Trim(_SSN2)
        End Get
    End Property

    Public ReadOnly Property SocialSecurityNumber3 As String
        Get
            Return Trim(_SSN3)
        End Get
    End Property

    Public ReadOnly Property HairColor As String
        Get
            Return Trim(_Hair)
        End Get
    End Property

    Public ReadOnly Property EyeColor As String
        Get
            Return Trim(_Eyes)
        End Get
    End Property

    ''' <summary>
    ''' Val reads the leading number, so the zero-padded track value 0180 gives 180, and non-numeric
    ''' text gives 0.
    ''' </summary>
    Public ReadOnly Property Weight As Single
        Get
            Return Val(_Weight)
        End Get
    End Property

    Public ReadOnly Property WeightUnit As String
        Get
            Return Trim(_WeightUnit)
        End Get
    End Property

    Public ReadOnly Property Height As String
        Get
            Return Trim(_Height)
        End Get
    End Property

    Public ReadOnly Property HeightFt As String
        Get
            Return Trim(_HeightFt)
        End Get
    End Property


    Public ReadOnly Property HeightIn As String
        Get
            Return Trim(_HeightIn)
        End Get
    End Property


    ''' <summary>
    ''' Reads the same field as State.
    ''' </summary>
    Public ReadOnly Property JurisdictionCode As String
        Get
            Return Trim(_State)
        End Get
    End Property

    Public ReadOnly Property ClassificationCode As String
        Get
            Return Trim(_ClassCode)
        End Get
    End Property

    Public ReadOnly Property RestrictionCode As String
        Get
            Return Trim(_ResCode)
        End Get
    End Property

    Public ReadOnly Property EndorsementsCode As String
        Get
            Return Trim(_EndCode)
        End Get
    End Property

    Public ReadOnly Property IssueDate As Date
        Get
            Return _IssueDate
        End Get
    End Property

    ''' <summary>
    ''' True when the input was shorter than 80 characters, lacked the magnetic track structure, or
    ''' any parsing step threw.
    ''' </summary>
    Public ReadOnly Property DecodeError As Boolean
        Get
            Return _DecodeError
        End Get
    End Property


    ''' <summary>
    ''' RawCardData must not be Nothing, because its Length is read before anything is guarded.
    ''' </summary>
    Public Sub New(ByVal RawCardData As String)
        ClearFields()

        ' Short input is rejected only after ClearFields, so the properties still return their
        ' defaults.
        If RawCardData.Length < 80 Then
            _DecodeError = True
            Return
        End If

        _RawData = RawCardData

        ' Both markers are removed wherever they appear, before the format is detected and before
        ' either parser sees the text.
        _RawData = _RawData.Replace("EM_DSTART", "")
        _RawData = _RawData.Replace("EM_DSTOP", "")

        ' Text with "]M%" anywhere goes to the track parser; everything else is handled as a
        ' line-per-element 2D dump.
        Dim bIsMagTrack As Boolean = _RawData.Contains("]M%")
        If bIsMagTrack Then
            Me.Parse_Mag()
        Else
            Me.Parse_2D()
        End If


    End Sub

    ''' <summary>
    ''' Sets the values callers see when a field is never found: empty strings, Unknown gender,
    ''' zero-filled SSN placeholders, weight 0 in Pounds.
    ''' </summary>
    Private Sub ClearFields()

        _FullName = ""
        _FName = ""
        _MName = ""
        _LName = ""
        _Address1 = ""
        _Address2 = ""
        _State = ""
        _City = ""
        _ZipCode = ""
        _ZipCodeExt = ""
        _Gender = GenderEnum.Unknown
        ' The time-only string converts to a Date holding midnight on the default date, the same
        ' value FixDate returns on failure.
        _DOB = "12:00:00 AM"
        _ExpDate = "12:00:00 AM"
        _IssueDate = "12:00:00 AM"

        _NoExp = False
        _LicNum = ""
        _Hair = ""
        _Eyes = ""
        _SSN = "000000000"
        _SSN1 = "000"
        _SSN2 = "00"
        _SSN3 = "0000"
        ' The Integer 0 is stored into the String field as "0".
        _Weight = 0
        _WeightUnit = "Pounds"
        _Height = ""
        _DecodeError = False

    End Sub

    ''' <summary>
    ''' "?" ends each track, so a valid read needs at least three pieces, and the first piece must
    ''' contain the "%" start sentinel.
    ''' </summary>
    Private Sub Parse_Mag()
        Try

            Dim arrStr() As String = _RawData.Split("?")

            If arrStr.Length < 3 Then
                _DecodeError = True
                Return
            End If

            ' InStr is 1-based: for "xx%CA..." TrackStart is 3, and Substring(2, length - 2) keeps
            ' the text from "%", so track 1 always starts with the sentinel and the state sits at
            ' index 1.
            Dim TrackStart As Integer = InStr(arrStr(0), "%")
            If TrackStart = 0 Then
                _DecodeError = True
                Return
            End If

            If TrackStart > 1 Then
                arrStr(0) = arrStr(0).Substring(TrackStart - 1, arrStr(0).Length - TrackStart + 1)
            End If

            Dim x As Integer

            ' Only the first three pieces are cleaned, because a stray line break would shift the
            ' fixed offsets every track reader uses.
            For x = 0 To 2
                arrStr(x) = arrStr(x).Replace(vbLf, "")
                arrStr(x) = arrStr(x).Replace(vbCr, "")
            Next

            ' The sentinel plus state (the first three characters) are checked on track 1, and if
            ' they fail, on the third piece, which handles data in reversed track order. A piece
            ' shorter than three characters throws and becomes a decode error.
            Dim bIsNormalTrack As Boolean = CheckDLStateMatch(arrStr(0).Substring(0, 3))
            Dim bIsAlternateTrack As Boolean = False
            If Not bIsNormalTrack Then
                bIsAlternateTrack = CheckDLStateMatch(arrStr(2).Substring(0, 3))
            End If

            If Not (bIsNormalTrack Or bIsAlternateTrack) Then
                _DecodeError = True
                Return
            End If

            ' Order matters: AAMVATrack1 sets _State, which the name splitting and both EX methods
            ' read. EXTrack2 runs after AAMVATrack2 so that its state-specific dates and licence
            ' number replace the generic ones.
            If bIsNormalTrack Then
                AAMVATrack1(arrStr(0))
                AAMVATrack2(arrStr(1))
                EXTrack2(arrStr(1))
                AAMVATrack3(arrStr(2))
                EXTrack3(arrStr(2))
                Return
            End If

            ' In reversed order only the three generic readers run, and the state-specific
            ' corrections are skipped.
            If bIsAlternateTrack Then
                AAMVATrack1(arrStr(2))
                AAMVATrack2(arrStr(1))
                AAMVATrack3(arrStr(0))

            End If

        Catch ex As Exception
            _DecodeError = True

        End Try


    End Sub
    ''' <summary>
    ''' Track 1 is read as the state (indexes 1-2), a city of up to 13 characters ending at "^", a
    ''' name of up to 35 characters ending at "^", and the rest as address; ctr holds the read
    ''' position.
    ''' </summary>
    Private Sub AAMVATrack1(ByVal strInput As String)
        Try
            _State = strInput.Substring(1, 2)

            Dim ctr As Integer = 3
            _City = strInput.Substring(3, 13)

            ' Example: for "%CASACRAMENTO^LAST$FIRST^..." the window is "SACRAMENTO^LA", the caret
            ' is at position 11, the city becomes SACRAMENTO and ctr moves to 3 + 10 + 1 = 14, the
            ' start of the name. Otherwise the whole 13-character window is the city and ctr jumps
            ' to 16.
            Dim CityPos As Integer = InStr(_City, "^")
            If CityPos > 1 Then
                _City = _City.Substring(0, CityPos - 1)
                ctr += _City.Length + 1
            Else
                ctr = 16

            End If

            _City = StrConv(Trim(_City), vbProperCase)

            ' Near the end of a short track fewer than 35 characters may remain, so the name takes
            ' what is left instead of reading past the end.
            If ctr + 35 > strInput.Length Then
                _FullName = strInput.Substring(ctr)
            Else
                _FullName = strInput.Substring(ctr, 35)
            End If
            CityPos = InStr(_FullName, "^")
            If CityPos > 1 Then
                _FullName = _FullName.Substring(0, CityPos - 1)
            End If


            ' ctr advances by the untrimmed length plus the caret, so the address starts right
            ' after the name's terminator even when the name was padded.
            ctr += _FullName.Length + 1

            _FullName = Trim(_FullName)

            ' _FullName must already be set and trimmed here, since SplitName_Mag splits it
            ' according to _State.
            SplitName_Mag()


            ' Everything after the name is the address; its "$" and "^" separators become spaces
            ' before proper-casing.
            _Address1 = strInput.Substring(ctr, strInput.Length - ctr)


            _Address1 = _Address1.Replace("$", " ")
            _Address1 = _Address1.Replace("^", " ")
            _Address1 = StrConv(Trim(_Address1), vbProperCase)


        Catch ex As Exception
            _DecodeError = True

        End Try

    End Sub

    Private Sub AAMVATrack2(ByVal strInput As String)
        Try

            ' The licence number starts at index 7 and runs up to 13 characters, ending at the
            ' first '='. ctr then points just past that '='.
            _LicNum = strInput.Substring(7, 13)

            ' With no "=" in the window, or one at its first position, all 13 characters are kept
            ' and ctr is set to 19.
            Dim ctr As Integer = 7
            Dim iPos = InStr(_LicNum, "=")
            If iPos > 1 Then
                _LicNum = _LicNum.Substring(0, iPos - 1)
                ctr += _LicNum.Length + 1
            Else
                ctr = 19
            End If

            _LicNum = Trim(_LicNum)

            Dim sExp As String
            ' The 12 characters after the licence number form the date block sExp. When more text
            ' follows the block, it is appended to the licence number with every "=" removed, so a
            ' longer number is rebuilt from both sides of the block.
            If ctr + 12 > strInput.Length Then
                sExp = strInput.Substring(ctr)
            Else
                sExp = strInput.Substring(ctr, 12)
                _LicNum = _LicNum & strInput.Substring(ctr + 12, strInput.Length - ctr - 12)

                _LicNum = _LicNum.Replace("=", "")

                _LicNum = Trim(_LicNum)


            End If

            ' sExp is laid out as YY MM CCYY MM DD: 0-1 expiry year, 2-3 expiry month code, 4-7
            ' birth year, 8-9 birth month, 10-11 birth day. Code 77 stores ten years from now and
            ' sets _NoExp. Code 88 gives the first day of the birth month in 20YY, plus one month.
            ' Any other code gives the birth month and day in 20YY.
            Dim sExp1 As String = sExp.Substring(2, 2)
            If sExp1 = "77" Then
                _ExpDate = DateAdd(DateInterval.Year, 10, Now)
                _NoExp = True
            ElseIf sExp1 = "88" Then
                _ExpDate = Me.FixDate(sExp.Substring(8, 2) & "0120" & sExp.Substring(0, 2))
                _ExpDate = DateAdd(DateInterval.Month, 1, _ExpDate)

            Else
                _ExpDate = Me.FixDate(sExp.Substring(8, 2) & sExp.Substring(10, 2) & "20" & sExp.Substring(0, 2))
            End If
            ' Month and day come from positions 8-11 and the year from 4-7, giving an
            ' eight-character MMDDCCYY string for FixDate.
            _DOB = Me.FixDate(sExp.Substring(8, 2) & sExp.Substring(10, 2) & sExp.Substring(4, 4))

        Catch ex As Exception
            _DecodeError = True

        End Try

    End Sub

    ''' <summary>
    ''' It has no Catch of its own, so its exceptions reach Parse_Mag's handler and set DecodeError.
    ''' States not listed keep the values from AAMVATrack2.
    ''' </summary>
    Private Sub EXTrack2(ByVal strInput As String)
        Dim StartPos As Integer
        Select Case _State
            Case "FL", "VA"
                ' InStr is 1-based, so Substring(StartPos, 8) starts at the character just after
                ' the first "="; those eight characters are parsed as the birth date.
                StartPos = InStr(strInput, "=")
                If StartPos > 0 Then

                    _DOB = Me.FixDate(strInput.Substring(StartPos, 8))
                End If

            Case "CA"
                Dim strM As String
                Dim strD As String
                Dim sY As String
                Dim sY2 As String

                ' Offsets count from the character after "=": 0-1 are the two-digit expiry year,
                ' 2-3 the month, 4-7 the birth year and 10-11 the day, and both dates share that
                ' month and day. The substrings are cut before the StartPos test, so with no "="
                ' they read from the start of the track, but no date is stored.
                StartPos = InStr(strInput, "=")
                sY = strInput.Substring(StartPos + 4, 4)

                strM = strInput.Substring(StartPos + 2, 2)
                strD = strInput.Substring(StartPos + 10, 2)
                sY2 = strInput.Substring(StartPos, 2)
                If StartPos > 0 Then

                    _DOB = Me.FixDate(strM & strD & sY)
                    _ExpDate = Me.FixDate(strM & strD & "20" & sY2)


                End If

                ' The nine characters at index 7 start with two digits that become a letter by
                ' adding 64: "03" gives Chr(67), the letter C, followed by the other seven
                ' characters. Non-numeric leading characters make CInt throw.
                _LicNum = strInput.Substring(7, 9)
                _LicNum = Chr(CInt(_LicNum.Substring(0, 2)) + 64) & _LicNum.Substring(2, 7)

            Case Else


        End Select


    End Sub

    ''' <summary>
    ''' Track 3 is read at fixed columns: ZIP 3-7, extension 8-13, class 14-15, restriction 16-25,
    ''' sex 30, height 31-33, weight 34-36, hair 37-39, eyes 40-42. Tracks under five characters are
    ''' skipped silently. A track that ends before column 43 throws partway, keeping the fields
    ''' already read and setting DecodeError.
    ''' </summary>
    Private Sub AAMVATrack3(ByVal strInput As String)
        If strInput.Length < 5 Then
            Return
        End If

        Dim strCode As String = ""

        Try


            _ZipCode = strInput.Substring(3, 5)
            _ZipCodeExt = Trim(strInput.Substring(8, 6))
            _ClassCode = Trim(strInput.Substring(14, 2))
            _ResCode = Trim(strInput.Substring(16, 10))
            strCode = strInput.Substring(30, 1)
            ' Only 1, M or m count as male; any other character, blank included, is recorded as
            ' female.
            If strCode = "1" Or strCode = "M" Or strCode = "m" Then

                _Gender = GenderEnum.Male
            Else
                _Gender = GenderEnum.Female

            End If
            ' Height digits such as 510 get an apostrophe after the first digit, giving 5'10; the
            ' feet are the first character and the inches everything from the third.
            _Height = strInput.Substring(31, 3)
            _Height = _Height.Insert(1, "'")

            _HeightFt = Left(_Height, 1)
            _HeightIn = Mid(_Height, 3)

            ' The three weight digits are stored with a leading 0; the Weight property converts
            ' the result with Val.
            _Weight = "0" & strInput.Substring(34, 3)
            _Hair = strInput.Substring(37, 3)
            _Eyes = strInput.Substring(40, 3)

        Catch ex As Exception
            _DecodeError = True

        End Try


    End Sub

    ''' <summary>
    ''' Only CA has an extra here: an issue date stored as CCYY at 59-62, MM at 63-64 and DD at
    ''' 65-66. It is reassembled as MM/DD/CCYY and kept only if IsDate accepts it. Tracks under 70
    ''' characters are skipped, so these offsets stay in range.
    ''' </summary>
    Private Sub EXTrack3(ByVal strInput As String)
        If strInput.Length < 70 Then
            Return
        End If

        Dim strM As String
        Dim strD As String
        Dim strY As String

        Select Case _State
            Case "CA"
                strY = strInput.Substring(59, 4)
                strM = strInput.Substring(63, 2)
                strD = strInput.Substring(65, 2)
                If IsDate(strM & "/" & strD & "/" & strY) Then
                    _IssueDate = strM & "/" & strD & "/" & strY
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Splits _FullName into first, middle and last using each state's separator and order, and
    ''' sends unlisted states to SplitName_Generic. The Try blocks around indexed reads swallow
    ''' missing pieces, leaving those names empty.
    ''' </summary>
    Private Sub SplitName_Mag()
        Dim arrStr() As String
        Dim arrFname() As String

        Select Case _State
            Case "MD", "MN"

                arrStr = _FullName.Split(" ")
                ' GetUpperBound is the number of separators: 1 means first last and 2 means first
                ' middle last. With 3, the fourth word is dropped, and with more, nothing is set.
                Select Case arrStr.GetUpperBound(0)
                    Case 1
                        Try
                            _FName = Trim(StrConv(arrStr(0), vbProperCase))
                            _LName = Trim(StrConv(arrStr(1), vbProperCase))
                        Catch
                        End Try
                    Case 2

                        Try
                            _FName = Trim(StrConv(arrStr(0), vbProperCase))
                            _MName = Trim(StrConv(arrStr(1), vbProperCase))
                            _LName = Trim(StrConv(arrStr(2), vbProperCase))
                        Catch

                        End Try

                    Case 3
                        Try
                            _FName = Trim(StrConv(arrStr(0), vbProperCase))
                            _MName = Trim(StrConv(arrStr(1), vbProperCase))
                            _LName = Trim(StrConv(arrStr(2), vbProperCase))
                        Catch

                        End Try


                End Select

            Case "PA"
                ' With "$" present, the order is last$first$middle; without it, the same space
                ' rules as MD and MN apply.
                If InStr(_FullName, "$") <> 0 Then


                    arrStr = _FullName.Split("$")

                    If arrStr.GetUpperBound(0) > 0 Then

                        For x As Integer = 0 To arrStr.GetUpperBound(0)
                            arrStr(x) = Trim$(arrStr(x))
                        Next
                        _LName = Trim(StrConv(arrStr(0), vbProperCase))

                        Try
                            _FName = Trim(StrConv(arrStr(1), vbProperCase))
                        Catch
                        End Try
                        Try

                            _MName = Trim(StrConv(arrStr(2), vbProperCase))
                        Catch

                        End Try
                    End If


                Else
                    arrStr = _FullName.Split(" ")


                    Select Case arrStr.GetUpperBound(0)
                        Case 1
                            Try
                                _FName = Trim(StrConv(arrStr(0), vbProperCase))
                                _LName = Trim(StrConv(arrStr(1), vbProperCase))
                            Catch
                            End Try
                        Case 2

                            Try
                                _FName = Trim(StrConv(arrStr(0), vbProperCase))
                                _MName = Trim(StrConv(arrStr(1), vbProperCase))
                                _LName = Trim(StrConv(arrStr(2), vbProperCase))
                            Catch

                            End Try

                        Case 3
                            Try
                                _FName = Trim(StrConv(arrStr(0), vbProperCase))
                                _MName = Trim(StrConv(arrStr(1), vbProperCase))
                                _LName = Trim(StrConv(arrStr(2), vbProperCase))
                            Catch

                            End Try


                    End Select

                End If

            Case "CA", "OH", "TX", "SC", "KS"

                Dim Data As String = _FullName
                ' Collapsing a doubled "$" keeps an empty piece from shifting the names:
                ' "LAST$$FIRST" yields LAST and FIRST rather than LAST and an empty first name.
                Data = Data.Replace("$$", "$")
                arrStr = Data.Split("$")

                If arrStr.GetUpperBound(0) > 0 Then

                    For x As Integer = 0 To arrStr.GetUpperBound(0)
                        arrStr(x) = Trim(arrStr(x))
                    Next
                    _LName = Trim(StrConv(arrStr(0), vbProperCase))

                    Try
                        _FName = Trim(StrConv(arrStr(1), vbProperCase))
                    Catch
                    End Try
                    Try

                        _MName = Trim(StrConv(arrStr(2), vbProperCase))
                    Catch

                    End Try
                End If

            Case "NM"
                ' NM uses first$middle$last order.
                arrStr = _FullName.Split("$")
                If arrStr.GetUpperBound(0) > 0 Then

                    For x As Integer = 0 To arrStr.GetUpperBound(0)
                        arrStr(x) = Trim(arrStr(x))
                    Next
                    _FName = Trim(StrConv(arrStr(0), vbProperCase))

                    Try
                        _MName = Trim(StrConv(arrStr(1), vbProperCase))
                    Catch
                    End Try
                    Try

                        _LName = Trim(StrConv(arrStr(2), vbProperCase))
                    Catch

                    End Try
                End If

            Case "FL", "AR", "MS", "VA", "AL", "GA", "AZ"
                arrStr = _FullName.Split("$")

                If arrStr.GetUpperBound(0) > 0 Then

                    For x As Integer = 0 To arrStr.GetUpperBound(0)
                        arrStr(x) = Trim$(arrStr(x))
                    Next
                    ' Order is last$first$middle. With five pieces, as in "LAST$$FIRST$MIDDLE$",
                    ' an empty first piece is replaced by piece 2 and the middle name comes from
                    ' piece 3. An empty first name otherwise becomes the "????" marker, as does a
                    ' name with no "$".
                    _LName = Trim(StrConv(arrStr(0), vbProperCase))

                    Try
                        _FName = Trim(StrConv(arrStr(1), vbProperCase))
                        If _FName = "" Then
                            If arrStr.GetUpperBound(0) = 4 Then
                                _FName = Trim(StrConv(arrStr(2), vbProperCase))
                            Else
                                _FName = "????"
                            End If
                        End If
                    Catch

                    End Try
                    Try
                        If arrStr.GetUpperBound(0) = 4 Then
                            _MName = Trim(StrConv(arrStr(3), vbProperCase))
                        Else
                            _MName = Trim(StrConv(arrStr(2), vbProperCase))
                        End If
                    Catch
                    End Try

                Else
                    _FName = "????"
                End If

            Case "LA"
                ' The expected form is last$first middle, and first and middle are split only if
                ' the second piece contains a space. Without any "$", the same is tried with a
                ' comma.
                arrStr = _FullName.Split("$")
                If arrStr.GetUpperBound(0) > 0 Then

                    For x As Integer = 0 To arrStr.GetUpperBound(0)
                        arrStr(x) = Trim$(arrStr(x))
                    Next

                    _LName = Trim(StrConv(arrStr(0), vbProperCase))

                    If InStr(arrStr(1), " ") Then
                        arrFname = arrStr(1).Split(" ")
                        Try
                            _FName = StrConv(arrFname(0), vbProperCase)
                        Catch
                        End Try
                        Try
                            _MName = StrConv(arrFname(1), vbProperCase)
                        Catch
                        End Try

                    End If
                Else
                    arrStr = _FullName.Split(",")
                    If arrStr.GetUpperBound(0) > 0 Then

                        For x As Integer = 0 To arrStr.GetUpperBound(0)
                            arrStr(x) = Trim$(arrStr(x))
                        Next

                        _LName = Trim(StrConv(arrStr(0), vbProperCase))

                        If InStr(arrStr(1), " ") Then
                            arrFname = arrStr(1).Split(" ")
                            Try
                                _FName = StrConv(arrFname(0), vbProperCase)
                            Catch
                            End Try
                            Try
                                _MName = StrConv(arrFname(1), vbProperCase)
                            Catch
                            End Try

                        End If

                    End If

                End If


            Case Else
                SplitName_Generic()


        End Select

    End Sub

    ''' <summary>
    ''' Each line starts with a three-letter element code, and the rest of the line is its value.
    ''' _State is found first, from DAJ or DAO, because SplitName, which runs while name lines are
    ''' read, depends on it.
    ''' </summary>
    Private Function Parse_2D() As Boolean
        Try
            Dim iStart As Integer = InStr(_RawData, "DAJ")


            If iStart = 0 Then
                iStart = InStr(_RawData, "DAO")
            Else
                ' InStr is 1-based, so Substring(iStart - 1, 5) is the code plus two characters. A
                ' line break inside that window means this DAJ match holds no two-letter value,
                ' and DAO is used instead.
                If _RawData.Substring(iStart - 1, 5).Contains(vbLf) Then
                    iStart = InStr(_RawData, "DAO")

                End If
            End If


            ' "OZ" matches no per-state case, so names go to the generic splitter and no post-loop
            ' correction runs.
            If iStart = 0 Then
                _State = "OZ"
            Else
                Dim sTemp As String = _RawData.Substring(iStart - 1, 5)

                _State = sTemp.Substring(3, 2)

            End If

            ' Lines are split on LF only; CR and surrounding spaces are stripped per line, and
            ' lines of three characters or fewer carry no value and are skipped.
            Dim arrStr() As String = _RawData.Split(vbLf)

            For Each strTemp In arrStr
                strTemp = strTemp.Replace(vbLf, "")
                strTemp = strTemp.Replace(vbCr, "")
                strTemp = strTemp.Trim()
                If strTemp.Length <= 3 Then
                    Continue For
                End If
                ' Later lines overwrite earlier ones: a DCS or DAC line after DAA replaces names
                ' derived from the full name, and DAG after DAL replaces the address.
                Dim strPrefix As String = UCase(Left(strTemp, 3))

                Select Case strPrefix
                    Case "DAA"
                        _FullName = strTemp.Substring(3)
                        SplitName()
                    Case "DAB"
                        _LName = StrConv(strTemp.Substring(3), vbProperCase)
                    Case "DAC", "DCT"
                        ' A comma splits first from middle ("DACANN,MARIE" gives Ann and Marie).
                        ' Otherwise the first space does: in "DACANN MARIE" InStr returns 7, so
                        ' Substring(3, 3) is ANN and Substring(7, length - 7) is MARIE.
                        If strTemp.Contains(",") = True Then
                            Dim sFname() As String = strTemp.Split(",")
                            _FName = StrConv(sFname(0).Substring(3), vbProperCase)
                            _MName = StrConv(sFname(1), vbProperCase)

                        ElseIf strTemp.Contains(" ") Then
                            Dim iMid As Integer = InStr(strTemp, " ")
                            _FName = StrConv(strTemp.Substring(3, iMid - 4), vbProperCase)
                            _MName = StrConv(strTemp.Substring(iMid, strTemp.Length - iMid), vbProperCase)

                        Else
                            _FName = StrConv(strTemp.Substring(3), vbProperCase)
                        End If
                    Case "DCS"
                        _LName = StrConv(strTemp.Substring(3), vbProperCase)
                    Case "DAD"
                        _MName = StrConv(strTemp.Substring(3), vbProperCase)
                    Case "DAL"
                        _Address1 = StrConv(strTemp.Substring(3), vbProperCase)
                    Case "DAG"
                        _Address1 = StrConv(strTemp.Substring(3), vbProperCase)
                    Case "DAH"
                        _Address2 = StrConv(strTemp.Substring(3), vbProperCase)
                    Case "DAN"
                        _City = StrConv(strTemp.Substring(3), vbProperCase)
                    Case "DAI"
                        _City = StrConv(strTemp.Substring(3), vbProperCase)
                    Case "DBA"
                        _ExpDate = Me.FixDate(strTemp.Substring(3))
                    Case "DBB"
                        _DOB = Me.FixDate(strTemp.Substring(3))
                    Case "DBD"
                        _IssueDate = Me.FixDate(strTemp.Substring(3))
                    Case "DAP"
                        ' DAP needs at least five value characters. A shorter line throws, which
                        ' ends the whole loop through the outer Catch with DecodeError set.
                        _ZipCode = strTemp.Substring(3, 5)
                    Case "DAK"
                        ' A value of five or more characters gives its first five as ZIP and the
                        ' rest, unchecked, as the extension.
                        If strTemp.Length > 7 Then

                            _ZipCode = strTemp.Substring(3, 5)
                            _ZipCodeExt = strTemp.Substring(8)
                        End If
                    Case "DBC"
                        If (strTemp.Substring(3, 1) = "M") Or (strTemp.Substring(3, 1) = "1") Then

                            _Gender = GenderEnum.Male
                        ElseIf (strTemp.Substring(3, 1) = "F") Or (strTemp.Substring(3, 1) = "2") Then
                            _Gender = GenderEnum.Female
                        Else
                            _Gender = GenderEnum.Unknown

                        End If
                    Case "DAY"
                        _Eyes = strTemp.Substring(3)
                    Case "DAZ"
                        _Hair = strTemp.Substring(3)
                    Case "DBK"
                        ' Values shorter than nine characters keep the zero placeholders. Longer
                        ' values are split 3-2-4, so AAABBCCCC gives AAA, BB and CCCC.
                        If strTemp.Length < 12 Then
                            _SSN = "000000000"
                            _SSN1 = "000"
                            _SSN2 = "00"
                            _SSN3 = "0000"
                        Else
                            _SSN = strTemp.Substring(3)
                            _SSN1 = strTemp.Substring(3, 3)
                            _SSN2 = strTemp.Substring(6, 2)
                            _SSN3 = strTemp.Substring(8, 4)


                        End If
                    Case "DAU"
                        ' Read as one feet digit and two inch digits: DAU510 gives 5'10. The value
                        ' needs at least three characters or Substring throws.
                        _HeightFt = strTemp.Substring(3, 1)
                        _HeightIn = strTemp.Substring(4, 2)
                        _Height = _HeightFt & "'" & _HeightIn
                    Case "DAW"
                        _Weight = strTemp.Substring(3)
                    Case "DAR"
                        _ClassCode = strTemp.Substring(3)
                    Case "DAS"
                        _ResCode = strTemp.Substring(3)
                    Case "DAT"
                        _EndCode = strTemp.Substring(3)
                    Case Else
                        ' Lines with no known code are searched for DAQ and DAA anywhere inside,
                        ' which catches elements that share a line with header text. For
                        ' "xxDAQ123", InStr gives 3 and Right takes 8 - 3 - 2 = 3 characters, the
                        ' value 123.
                        Dim i As Integer = InStr(strTemp, "DAQ")
                        If i > 0 Then
                            _LicNum = Right(strTemp, strTemp.Length - i - 2)
                        End If
                        i = InStr(strTemp, "DAA")
                        If i > 0 Then
                            ' Mid takes the text from the DAA code to the end of the line, and the
                            ' code is removed before SplitName runs.
                            _FullName = Mid(strTemp, i).Replace("DAA", "")
                            SplitName()
                        End If


                End Select

            Next

            ' The state-specific corrections run after the loop because they test or replace
            ' values the loop set.
            Parse_2D_EX()

        Catch ex As Exception
            _DecodeError = True

        End Try

    End Function
    ''' <summary>
    ''' Post-loop corrections keyed by _State; states not listed keep what the loop produced.
    ''' </summary>
    Private Sub Parse_2D_EX()


        Dim iStartPos As Integer = 0
        Select Case _State


            Case "DE"
                ' Using Type 2 barcode.
                ' Default grabs just get first and last name -- use this one to fix it

                iStartPos = InStr(_RawData, "DAB")
                ' The DAB value, from just after its code up to the next LF, is trimmed and used
                ' as the full name for the DE space split, replacing the names from the element
                ' lines.
                If iStartPos > 3 Then

                    Dim sTemp As String = _RawData.Substring(iStartPos + 2)
                    iStartPos = InStr(sTemp, vbLf)

                    sTemp = sTemp.Substring(0, iStartPos)

                    _FullName = sTemp.Trim
                    SplitName()
                End If



            Case "ME"


                ' ME always ends with the zero placeholders, whatever DBK held.
                _SSN = "000000000"
                _SSN1 = "000"
                _SSN2 = "00"
                _SSN3 = "0000"
            Case "NC"
                ' Only when no last name was set is the DAB line read straight from _RawData; the
                ' Mid length iEndPos - iStartPos stops before the LF, and the code is then
                ' removed.
                If _LName = "" Then
                    iStartPos = InStr(_RawData, "DAB")
                    If iStartPos > 0 Then
                        Dim iEndPos As Integer = InStr(iStartPos, _RawData, vbLf)
                        If iEndPos > 0 Then
                            _LName = StrConv(Mid(_RawData, iStartPos, iEndPos - iStartPos).Replace("DAB", ""), vbProperCase)



                        End If
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Turns a six- or eight-digit string into a Date by trying two readings: month-day-year first,
    ''' then year-first reordered to month/day/year. A reading counts only if IsDate accepts it and
    ''' DateDiff puts it fewer than 150 years from now. Anything else, including other lengths,
    ''' gives the time-only default. IsDate and the String-to-Date return use the current culture's
    ''' date order.
    ''' </summary>
    Private Function FixDate(ByVal sInDate As String) As Date
        Dim sDate As String = "12:00:00 AM"

        If sInDate.Trim.Length = 6 Then
            sDate = sInDate.Substring(0, 2) & "/" & sInDate.Substring(2, 2) & "/" & sInDate.Substring(4, 2)
            ' If the first reading is a valid date but 150 years or more away, the second reading
            ' is not tried and the default is returned.
            If IsDate(sDate) Then
                If Math.Abs(DateDiff(DateInterval.Year, Now, CDate(sDate))) < 150 Then
                    Return sDate
                End If
            Else
                sDate = sInDate.Substring(2, 2) & "/" & sInDate.Substring(4, 2) & "/" & sInDate.Substring(0, 2)
                If IsDate(sDate) Then
                    If Math.Abs(DateDiff(DateInterval.Year, Now, CDate(sDate))) < 150 Then
                        Return sDate
                    End If
                End If

            End If

        ElseIf sInDate.Trim.Length = 8 Then
            ' A year-first eight-digit value starting with 19 or 20 gives month 19 or 20 in the
            ' first reading. It fails IsDate and is rebuilt from positions 4-5, 6-7 and 0-3.
            sDate = sInDate.Substring(0, 2) & "/" & sInDate.Substring(2, 2) & "/" & sInDate.Substring(4, 4)
            If IsDate(sDate) Then
                If Math.Abs(DateDiff(DateInterval.Year, Now, CDate(sDate))) < 150 Then
                    Return sDate
                End If
            Else
                sDate = sInDate.Substring(4, 2) & "/" & sInDate.Substring(6, 2) & "/" & sInDate.Substring(0, 4)
                If IsDate(sDate) Then
                    If Math.Abs(DateDiff(DateInterval.Year, Now, CDate(sDate))) < 150 Then
                        Return sDate
                    End If
                End If

            End If


        End If
        Return "12:00:00 AM"

    End Function


    ''' <summary>
    ''' Splits _FullName from the 2D path by _State, and sends unlisted states to SplitName_Generic.
    ''' AL, DE and the second-piece reads in WA, VA/NH and OR/LA have no Try. When a piece is
    ''' missing they throw, which Parse_2D turns into DecodeError and which ends its line loop.
    ''' </summary>
    Private Function SplitName() As Boolean
        Dim i As Integer


        Dim arrStr() As String
        Dim arrFname() As String

        Select Case _State
            Case "MS"
                ' A "$" split (last$first$middle) runs first; if a comma is present, a comma split
                ' in the same order then replaces it. IsArray is always true for a Split result.
                If InStr(1, _FullName, "$") > 0 Then


                    arrStr = _FullName.Split("$")
                    If IsArray(arrStr) Then
                        _LName = StrConv(arrStr(0), vbProperCase)

                        Try

                            _FName = StrConv(arrStr(1), vbProperCase)
                        Catch
                        End Try

                        Try
                            _MName = StrConv(arrStr(2), vbProperCase)
                        Catch


                        End Try

                    End If

                End If

                If InStr(1, _FullName, ",") > 0 Then


                    arrStr = _FullName.Split(",")
                    If IsArray(arrStr) Then
                        _LName = StrConv(arrStr(0), vbProperCase)

                        Try

                            _FName = StrConv(arrStr(1), vbProperCase)
                        Catch
                        End Try

                        Try
                            _MName = StrConv(arrStr(2), vbProperCase)
                        Catch


                        End Try

                    End If

                End If


            Case "WA"
                arrStr = _FullName.Split(",")

                If IsArray(arrStr) Then
                    For i = 0 To arrStr.GetUpperBound(0)
                        arrStr(i) = Trim(arrStr(i))
                    Next

                    ' Last name comes before the comma. When the rest holds a space, its first
                    ' word goes to _MName and its second to _FName; otherwise the whole rest is
                    ' the first name.
                    _LName = StrConv(arrStr(0), vbProperCase)

                    If InStr(arrStr(1), " ") Then

                        arrFname = arrStr(1).Split(" ")
                        Try
                            _MName = StrConv(arrFname(0), vbProperCase)
                        Catch
                        End Try
                        Try
                            _FName = StrConv(arrFname(1), vbProperCase)
                        Catch
                        End Try
                    Else
                        Try
                            _FName = StrConv(arrStr(1), vbProperCase)
                        Catch
                        End Try

                    End If

                End If

            Case "VA", "NH"
                arrStr = _FullName.Split(",")
                If IsArray(arrStr) Then
                    For i = 0 To arrStr.GetUpperBound(0)
                        arrStr(i) = Trim(arrStr(i))
                    Next

                    _LName = StrConv(arrStr(0), vbProperCase)

                    If InStr(arrStr(1), " ") Then

                        arrFname = arrStr(1).Split(" ")
                        Try
                            _FName = StrConv(arrFname(0), vbProperCase)
                        Catch
                        End Try

                        Try
                            _MName = StrConv(arrFname(1), vbProperCase)
                        Catch
                        End Try

                    Else
                        Try
                            _FName = StrConv(arrStr(1), vbProperCase)
                        Catch
                        End Try

                    End If
                End If


            Case "AL"
                arrStr = _FullName.Split(",")
                If IsArray(arrStr) Then
                    For i = 0 To arrStr.GetUpperBound(0)
                        arrStr(i) = Trim(arrStr(i))
                    Next
                    ' Comma pieces are first, middle, an unused third piece, then last; a
                    ' non-empty fifth piece is appended to the last name after a space. Fewer than
                    ' five pieces throws.
                    _FName = StrConv(arrStr(0), vbProperCase)
                    _MName = StrConv(arrStr(1), vbProperCase)
                    _LName = StrConv(arrStr(3), vbProperCase)
                    If arrStr(4) = "" Then
                        Exit Select
                    End If
                    _LName = _LName & " " & StrConv(arrStr(4), vbProperCase)


                End If


            Case "OR", "LA"
                arrStr = _FullName.Split(",")
                If IsArray(arrStr) Then
                    For i = 0 To arrStr.GetUpperBound(0)
                        arrStr(i) = Trim(arrStr(i))
                    Next
                    _LName = StrConv(arrStr(0), vbProperCase)

                    If InStr(arrStr(1), " ") Then
                        arrFname = arrStr(1).Split(" ")

                        Try
                            _FName = StrConv(arrFname(0), vbProperCase)
                        Catch

                        End Try

                        Try
                            _MName = StrConv(arrFname(1), vbProperCase)
                        Catch

                        End Try
                    Else
                        _FName = StrConv(arrStr(1), vbProperCase)
                    End If
                End If

            ' Comma-separated last,first,middle with length checks, so a name without commas
            ' becomes only a last name.
            Case "NE", "FL", "UT", "NV", "SD", "MT", "DC", "AR", "OK", "WI", "VT", "AK", "KY", "NJ", "RI", "MD", "CT", "SC"

                arrStr = _FullName.Split(",")
                If arrStr.Length > 0 Then
                    _LName = Trim(StrConv(arrStr(0), vbProperCase))
                    Try
                        If arrStr.Length > 1 Then
                            _FName = Trim(StrConv(arrStr(1), vbProperCase))
                        End If
                    Catch
                    End Try
                    Try
                        If arrStr.Length > 2 Then
                            _MName = Trim(StrConv(arrStr(2), vbProperCase))
                        End If
                    Catch
                    End Try
                End If

            Case "NY"
                ' NY separates last@first@middle with "@".
                arrStr = _FullName.Split("@")
                If IsArray(arrStr) Then
                    _LName = StrConv(arrStr(0), vbProperCase)

                    Try
                        If arrStr.Length > 1 Then
                            _FName = Trim(StrConv(arrStr(1), vbProperCase))
                        End If
                    Catch
                    End Try
                    Try
                        If arrStr.Length > 2 Then
                            _MName = Trim(StrConv(arrStr(2), vbProperCase))
                        End If
                    Catch
                    End Try
                End If
            ' Space-separated first middle last. With four words, the last name is the third word
            ' plus the fourth in its original case; with one word, only the first name is set.
            Case "PA", "TN", "IN"

                arrStr = _FullName.Split(" ")

                _FName = StrConv(Trim(arrStr(0)), vbProperCase)

                Select Case arrStr.GetUpperBound(0)
                    Case 1
                        _MName = ""
                        _LName = StrConv(Trim(arrStr(1)), vbProperCase)
                    Case 2
                        _MName = StrConv(Trim(arrStr(1)), vbProperCase)
                        _LName = StrConv(Trim(arrStr(2)), vbProperCase)

                    Case 3

                        _MName = StrConv(Trim(arrStr(1)), vbProperCase)
                        _LName = StrConv(Trim(arrStr(2)), vbProperCase) & " " & StrConv(Trim$(arrStr(3)), VbStrConv.None)

                End Select

            ' Space-separated last first middle; a single word throws on the arrStr(1) read.
            Case "DE"

                arrStr = _FullName.Split(" ")

                _FName = StrConv(Trim(arrStr(1)), vbProperCase)

                Select Case arrStr.GetUpperBound(0)
                    Case 1
                        _MName = ""
                        _LName = StrConv(Trim(arrStr(0)), vbProperCase)
                    Case 2
                        _MName = StrConv(Trim(arrStr(2)), vbProperCase)
                        _LName = StrConv(Trim(arrStr(0)), vbProperCase)
                End Select

            Case "CO"
                arrStr = _FullName.Split(" ")
                ' One word is the first name, two are first and last, and three or more use the
                ' first three words as first, middle, last.
                Select Case arrStr.Length
                    Case 1
                        _FName = StrConv(Trim(arrStr(0)), vbProperCase)
                    Case 2
                        _FName = StrConv(Trim(arrStr(0)), vbProperCase)
                        _LName = StrConv(Trim(arrStr(1)), vbProperCase)
                    Case Is > 2
                        _FName = StrConv(Trim(arrStr(0)), vbProperCase)
                        _MName = StrConv(Trim(arrStr(1)), vbProperCase)
                        _LName = StrConv(Trim(arrStr(2)), vbProperCase)
                End Select

            Case "ID", "KS", "MA", "ME", "MO"

                ' Comma pieces in last,first,middle order, except that a name with no comma is
                ' taken as the first name.
                arrStr = _FullName.Split(",")
                Select Case arrStr.Length
                    Case 1
                        _FName = StrConv(Trim(arrStr(0)), vbProperCase)

                    Case 2
                        _LName = StrConv(Trim(arrStr(0)), vbProperCase)
                        _FName = StrConv(Trim(arrStr(1)), vbProperCase)

                    Case Is > 2
                        _LName = StrConv(Trim(arrStr(0)), vbProperCase)
                        _FName = StrConv(Trim(arrStr(1)), vbProperCase)
                        _MName = StrConv(Trim(arrStr(2)), vbProperCase)
                End Select

            Case Else

                SplitName_Generic()

        End Select

    End Function

    ''' <summary>
    ''' Finds the separators from the name itself. The letters A-Z and a-z, plus underscore and
    ''' backtick (codes 95 and 96), are removed, and the first three remaining characters serve as
    ''' the last-, first- and middle-name separators. The loop walks the original text even though
    ''' strTest is reassigned inside it.
    ''' </summary>
    Private Sub SplitName_Generic()
        Dim strTest As String = _FullName

        For Each ch In strTest
            Dim i As Byte = Asc(ch)
            Select Case i
                Case 65 To 90, 95 To 122
                    strTest = strTest.Replace(ch, "")
            End Select
        Next

        Dim arrFname(-1) As String
        Dim arrStr() As String

        Dim strLast As String
        Dim strFirst As String
        Dim strMid As String = ""
        ' Example: "LAST,FIRST MIDDLE" leaves ", ", so strLast is ",", strFirst is a space and
        ' strMid stays empty. With a single separator, it is reused as the first-name separator.
        strLast = Left(strTest, 1)
        If strTest.Length > 1 Then
            strFirst = Mid(strTest, 2, 1)
            If strTest.Length > 2 Then
                strMid = Mid(strTest, 3, 1)
            End If
        Else
            strFirst = strLast
        End If

        ' The last name is the text before the first separator. When the first-name separator is
        ' the same character, the first name is the next piece; otherwise the second piece is
        ' split again on strFirst, giving FIRST in the example.
        arrStr = _FullName.Split(strLast)
        _LName = StrConv(Trim(arrStr(0)), vbProperCase)

        If strFirst = strLast Then
            _FName = StrConv(Trim(arrStr(1)), vbProperCase)

        Else
            If strFirst <> "" Then
                arrFname = arrStr(1).Split(strFirst)
            End If

            Try
                _FName = StrConv(arrFname(0), vbProperCase)
            Catch
            End Try

        End If

        ' The middle name follows the first-name separator: the third piece when all three
        ' separators match, else the second part of the first-name piece.
        If strMid = strFirst Then
            If strFirst = strLast Then
                _MName = StrConv(Trim(arrStr(2)), vbProperCase)
            Else
                _MName = StrConv(arrFname(1), vbProperCase)
            End If
        End If


    End Sub


End Class
