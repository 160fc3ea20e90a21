Imports Xunit
Imports ZenriTra

''' <summary>
''' CardReader takes the reader's raw text, and its prefix ("]M", "]L", "]A", "]C") picks the parse.
''' The EM_DSTART/EM_DSTOP wrapper may be present or absent. CardType then says which of DL, CC, PC
''' or BarcodeValue holds the result.
''' </summary>
Public Class ZenriTraTests
    ' An AAMVA licence swipe as the reader sends it: track 1 (state, city, name, address),
    ' track 2 (number, expiry YY, birth YYYYMMDD) and track 3 (ZIP, class, sex, height, weight,
    ' hair, eyes).
    Private Const Track1 As String = "%TXAUSTIN^DOE$JOHN$Q^1234 NORTH CENTRAL EXPWY STE9"
    ''' <summary>
    ''' The tests expect licence number 12345678 (the digits after the first six) and birth
    ''' 1985-06-14. They also expect expiry 2027-06-14, built from year 27 and the birth month and
    ''' day.
    ''' </summary>
    Private Const Track2 As String = ";63601512345678=270319850614"
    ''' <summary>
    ''' Read as ZIP 78701 with extension 1234, then class C, followed by "1510175": sex 1 is Male,
    ''' height 510 is 5 ft 10 in, and weight is 175. Hair BRO and eyes BLU come last.
    ''' </summary>
    Private Const Track3 As String = "%!!787011234  C NONE          1510175BROBLU"

    Private Shared Function MagLicence(ByVal t1 As String) As cDLParser
        ' Each track ends with "?" and a CRLF; the last track's "?" runs straight into EM_DSTOP.
        Dim reader As New CardReader("EM_DSTART]M" & t1 & "?" & vbCrLf & Track2 & "?" & vbCrLf & Track3 & "?EM_DSTOP")
        Assert.Equal("DriverLicense", reader.CardType)
        Return reader.DL
    End Function

    Private Shared Function BarcodeLicence(ByVal lines As String) As cDLParser
        ' The header line ends in DAQ12345678, which the tests expect as LicenseNumber. The
        ' remaining elements follow, one per LF-separated line.
        Dim reader As New CardReader("]L@" & vbLf & "ANSI 636015030002DL00410270ZT03110007DLDAQ12345678" & vbLf & lines & vbLf)
        Assert.Equal("DriverLicense", reader.CardType)
        Return reader.DL
    End Function

    <Fact> Public Sub MagneticLicenceIsParsed()
        Dim dl As cDLParser = MagLicence(Track1)
        Assert.False(dl.DecodeError)
        ' Upper-case input comes back in title case (AUSTIN becomes Austin, STE9 becomes Ste9),
        ' and DOE$JOHN$Q splits as last, first, middle.
        Assert.Equal(New String() {"TX", "Austin", "John", "Q", "Doe", "1234 North Central Expwy Ste9", "12345678", "78701", "1234", "5", "10", "BRO", "BLU"},
                     New String() {dl.State, dl.City, dl.FirstName, dl.MiddleName, dl.LastName, dl.Address_1, dl.LicenseNumber,
                                   dl.ZipCode, dl.ZipCodeExt, dl.HeightFt, dl.HeightIn, dl.HairColor, dl.EyeColor})
        Assert.Equal(New Date(1985, 6, 14), dl.DateOfBirth)
        Assert.Equal(New Date(2027, 6, 14), dl.ExpirationDate)
        Assert.Equal(cDLParser.GenderEnum.Male, dl.Gender)
        Assert.Equal(175.0F, dl.Weight)
    End Sub

    <Fact> Public Sub BarcodeLicenceIsParsed()
        ' DBB and DBA are month-first dates. DBC2 gives Female and DAU510 splits into 5 ft and 10
        ' in.
        Dim dl As cDLParser = BarcodeLicence(String.Join(vbLf, "DCSDOE", "DACJOHN", "DADQ", "DBB06141985", "DBA06142027",
            "DBC2", "DAU510", "DAW175", "DAYBRO", "DAG123 MAIN ST", "DAIAUSTIN", "DAJTX", "DAK787011234"))
        Assert.False(dl.DecodeError)
        ' DAYBRO is read as the eye colour.
        Assert.Equal(New String() {"TX", "Austin", "John", "Q", "Doe", "123 Main St", "12345678", "78701", "1234", "5", "10", "BRO"},
                     New String() {dl.State, dl.City, dl.FirstName, dl.MiddleName, dl.LastName, dl.Address_1, dl.LicenseNumber,
                                   dl.ZipCode, dl.ZipCodeExt, dl.HeightFt, dl.HeightIn, dl.EyeColor})
        Assert.Equal(New Date(1985, 6, 14), dl.DateOfBirth)
        Assert.Equal(New Date(2027, 6, 14), dl.ExpirationDate)
        Assert.Equal(cDLParser.GenderEnum.Female, dl.Gender)
    End Sub

    <Fact> Public Sub CreditCardIsParsed()
        ' "DOE/JOHN " is reordered to "JOHN DOE", and 2512 is read as year 25, month 12, giving
        ' "12/2025".
        Dim reader As New CardReader("EM_DSTART]M%B4111111111111111^DOE/JOHN ^25121010000000000000?" & vbCrLf &
                                     ";4111111111111111=25121010000000000000?EM_DSTOP" & vbCrLf)
        Assert.Equal("CreditCard", reader.CardType)
        Dim cc As cCCParser = reader.CC
        Assert.False(cc.DecodeError)
        Assert.Equal(New String() {"JOHN DOE", "4111111111111111", "12/2025", "12", "2025"},
                     New String() {cc.CardName, cc.CardNumber, cc.ExpirationDate, cc.ExpirationMonth, cc.ExpirationYear})
        ' The spooler re-renders date values with CDate and the element's DateFormat.
        Assert.Equal(New Date(2025, 12, 1), CDate(cc.ExpirationDate))
        ' Text with no "^"-separated fields yields a CC whose DecodeError is set instead of an
        ' exception.
        Assert.True(New CardReader("]M%Bnothing here").CC.DecodeError)
    End Sub

    <Fact> Public Sub PlayersCardGivesTheShippedSpecTags()
        ' player.spec.xml beside the program (bin/, shipped with ZenriTra): 1:8|9:10|11:14 for PID, PLV, PEX.
        Dim reader As New CardReader("EM_DSTART]M;12345678AB1226?EM_DSTOP" & vbCrLf)
        Assert.Equal("PlayerCard", reader.CardType)
        ' PLV is found with or without brackets, and an unknown tag gives "" rather than Nothing.
        Assert.Equal(New String() {"12345678", "AB", "1226", ""},
                     New String() {reader.PC.TagValue("PID"), reader.PC.TagValue("[PLV]"), reader.PC.TagValue("PEX"), reader.PC.TagValue("XYZ")})
    End Sub

    <Fact> Public Sub BarcodesAndUnknownData()
        Dim c39 As New CardReader("EM_DSTART]A*ABC123*" & vbCrLf & "EM_DSTOP")
        Dim c128 As New CardReader("]CXYZ-9" & vbCr)
        Dim other As New CardReader("hello")
        ' The Code39 value keeps its asterisks, and the trailing vbCr is dropped from the Code128
        ' value.
        Assert.Equal(New String() {"Code39", "*ABC123*", "Code128", "XYZ-9", "Unknown", Nothing},
                     New String() {c39.CardType, c39.BarcodeValue, c128.CardType, c128.BarcodeValue, other.CardType, other.BarcodeValue})
        ' Unknown input leaves each parser property Nothing.
        Assert.True(other.DL Is Nothing And other.CC Is Nothing And other.PC Is Nothing)
    End Sub

    <Fact> Public Sub StateCodeInThirdPieceMeansReversedTracks()
        ' Tracks arrive in the order 3, 2, 1, yet the parse matches the normal order because TX is
        ' found at the start of the third piece.
        Dim reader As New CardReader("]M" & Track3 & "?" & Track2 & "?" & Track1 & "?")
        Assert.Equal("DriverLicense", reader.CardType)
        Assert.Equal(New String() {"TX", "John", "Doe", "1234 North Central Expwy Ste9", "78701", "12345678"},
                     New String() {reader.DL.State, reader.DL.FirstName, reader.DL.LastName, reader.DL.Address_1, reader.DL.ZipCode, reader.DL.LicenseNumber})
        ' Without a state code in the first or third piece the swipe is a players card.
        Assert.Equal("PlayerCard", New CardReader("]M" & Track3 & "?" & Track2 & "?" & Track3 & "?").CardType)
    End Sub

    <Fact> Public Sub ShortInputSetsDecodeError()
        ' The barcode here lacks the "@" line and the ANSI header.
        Dim dl As cDLParser = New CardReader("]LDCSDOE" & vbLf & "DACJOHN").DL
        Assert.True(dl.DecodeError)
        ' Once decoding fails the fields stay empty, even though DCSDOE is present.
        Assert.Equal("", dl.LastName)
        ' A failure inside a state's extras (a letter where California's digits go) is a decode error.
        Assert.True(New CardReader("]M%CAFRESNO^DOE$JOHN^1 A ST^?;636014A1234567=270319850614?" & Track3 & "?").DL.DecodeError)
        ' A blank track 1 after the reader's prefix is no licence.
        Assert.Equal("PlayerCard", New CardReader("EM_DSTART]M%?" & Track2 & "?" & Track3 & "?EM_DSTOP").CardType)
    End Sub

    <Fact> Public Sub FixDateTriesMonthFirstThenYearFirstWithin150Years()
        ' DBB19850614 succeeds only as year-first, while DBA06142027 succeeds as month-first.
        ' DBD06141800 falls outside the 150-year window, so IssueDate keeps Date.MinValue.
        Dim dl As cDLParser = BarcodeLicence(String.Join(vbLf, "DCSDOE", "DBB19850614", "DBA06142027", "DBD06141800", "DAJTX"))
        Assert.Equal(New Date(1985, 6, 14), dl.DateOfBirth)
        Assert.Equal(New Date(2027, 6, 14), dl.ExpirationDate)
        Assert.Equal(Date.MinValue, dl.IssueDate)
    End Sub

    <Fact> Public Sub NamesSplitByState()
        ' Magnetic: MD is "First Middle Last", NM "First$Middle$Last"; barcode: MO is "Last,First,Middle",
        ' NY "Last@First@Middle", others go to the generic splitter (the separators in order: last, first).
        Dim md As cDLParser = MagLicence("%MDBALTIMORE^JOHN Q DOE^1 A ST^")
        Dim nm As cDLParser = MagLicence("%NMTAOS^JOHN$Q$DOE^1 A ST^")
        Dim mo As cDLParser = BarcodeLicence("DAADOE,JOHN,Q" & vbLf & "DAIKANSAS CITY" & vbLf & "DAJMO")
        Dim ny As cDLParser = BarcodeLicence("DAADOE@JOHN@Q" & vbLf & "DAINEW YORK CITY" & vbLf & "DAJNY")
        ' With only one "$", the part before it is the last name and the rest is the first name;
        ' the middle name is not checked.
        Dim ga As cDLParser = BarcodeLicence("DAADOE$JOHN Q" & vbLf & "DAISAVANNAH" & vbLf & "DAJGA")
        ' The trailing "$" after Q still gives the same three names.
        Dim ga3 As cDLParser = BarcodeLicence("DAADOE$JOHN$Q$" & vbLf & "DAISAVANNAH" & vbLf & "DAJGA")
        For Each dl As cDLParser In New cDLParser() {md, nm, mo, ny, ga3}
            Assert.Equal(New String() {"John", "Q", "Doe"}, New String() {dl.FirstName, dl.MiddleName, dl.LastName})
        Next
        Assert.Equal(New String() {"John", "Doe"}, New String() {ga.FirstName, ga.LastName})
    End Sub
End Class
