Imports System.IO
Imports ElnoBex
Imports Xunit

Public Class ElnoBexTests
    <Fact> Public Sub TwoTrackSwipeGivesTracksAndFields()
        Dim card As New GenericCard("%B1234^DOE/JOHN^2512?;1234=2512?", DecodingType.Decode_MagneticTracks)
        Assert.Equal("%B1234^DOE/JOHN^2512?;1234=2512?", card.Value)
        Assert.Equal(New String() {"%B1234^DOE/JOHN^2512", "B1234", "DOE/JOHN", "2512", ";1234=2512", "1234", "2512"},
                     New String() {card.Value(1), card.Value(1, 1), card.Value(1, 2), card.Value(1, 3), card.Value(2), card.Value(2, 1), card.Value(2, 2)})
    End Sub

    <Fact> Public Sub CarriageReturnsSplitTracksBeforeQuestionMarksAndEmptyPiecesDrop()
        ' With carriage returns the "?" stays in the track; adjacent delimiters leave no empty field.
        Dim card As New GenericCard("%B1^^A?" & vbCrLf & vbCrLf & ";2==3?" & vbCrLf, DecodingType.Decode_MagneticTracks)
        Assert.Equal(New String() {"%B1^^A?", "B1", "A", ";2==3?", "2", "3"},
                     New String() {card.Value(1), card.Value(1, 1), card.Value(1, 2), card.Value(2), card.Value(2, 1), card.Value(2, 2)})
        ' Past the last track or field, and in the empty last slot, Value gives "".
        Assert.Equal(New String() {"", "", "", ""}, New String() {card.Value(3), card.Value(9), card.Value(1, 3), card.Value(5, 1)})
    End Sub

    <Fact> Public Sub BarcodeValueLosesStarsAndUnknownKeepsRawText()
        Assert.Equal("ABC-12", New GenericCard("*ABC-12*", DecodingType.Decode_Code39_Barcode).Value)
        Assert.Equal("*X*", New GenericCard("*X*", DecodingType.Unknown_NoDecode).Value)
    End Sub

    <Fact> Public Sub PlayersCardCutsFieldsByTheFixedSpec()
        ' GetSpec reads "C:\Program Files\DL Data\player.spec.xml"; under Mono with MONO_IOMAP=all
        ' that is the folder "C:/Program Files/DL Data" below the current directory.
        Dim root As String = Path.Combine(Environment.CurrentDirectory, "C:")
        Dim folder As String = Path.Combine(root, "Program Files", "DL Data")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "player.spec.xml"),
            "<player><Spec><Type>Fixed</Type><Fixed>1:8|9:10|11:14</Fixed><Separators>=</Separators>" &
            "<TargetFields>PID:Player Id|PLV:Level|PEX:Expires</TargetFields></Spec></player>")
        Try
            Dim card As New PlayersClubCard(";12345678AB1226?", DecodingType.Decode_MagneticTracks)
            Assert.Equal(New String() {"12345678", "AB", "1226", Nothing, Nothing},
                         New String() {card.Field1, card.Field2, card.Field3, card.Field4, card.Field10})
            ' A leading "%" drops three characters, not one.
            card.ProcessCardData("%B91234567XY")
            Assert.Equal(New String() {"1234567X", "Y"}, New String() {card.Field1, card.Field2})
            ' Other formats cut nothing.
            Assert.Null(New PlayersClubCard(";12345678AB1226?", DecodingType.Decode_Code39_Barcode).Field1)
        Finally
            Directory.Delete(root, True)
        End Try
    End Sub
End Class
