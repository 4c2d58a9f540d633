Imports Xunit

Public Class SerialNumberTests
    <Fact> Public Sub ReadsTheYearAndMonthLetters()
        Dim result As Date
        ' Index i of a year letter means a year with year Mod 21 = i within the last 20 years, so
        ' each of the 21 letters names exactly one year there.
        For Each yearCode In "JKLMNPRSTUWXYZABCDEFH".Select(Function(letter, index) (letter, index))
            ' A month letter's index plus one is its month.
            For Each monthCode In "ABCDEFHJKLMN".Select(Function(letter, index) (letter, index))
                Assert.True(SerialNumber.tryParseSerial("CR" & yearCode.letter & monthCode.letter, result))
                Assert.Equal(yearCode.index, result.Year Mod 21)
                Assert.InRange(result.Year, Date.Today.Year - 20, Date.Today.Year)
                Assert.Equal(New Date(result.Year, monthCode.index + 1, 1), result)
            Next
        Next
        Dim asRead As Date
        ' The serial is given in lower case and must still give the same month as CRWA.
        Assert.True(SerialNumber.tryParseSerial("crvx-f123", asRead))
        SerialNumber.tryParseSerial("CRWA", result)
        Assert.Equal(result, asRead)
        Dim unchanged = #1/1/2000#
        Assert.False(SerialNumber.tryParseSerial("CQWA-1234", unchanged))
        Assert.False(SerialNumber.tryParseSerial("CRWA-12345", unchanged))
        ' A failed parse leaves the ByRef date as it was.
        Assert.Equal(#1/1/2000#, unchanged)
    End Sub

    <Fact> Public Sub ChecksASerialsForm()
        Assert.True(SerialNumber.isValidSerial("CREN-1234"))
        ' Case and dash positions don't matter, but the number of characters does.
        Assert.True(SerialNumber.isValidSerial("cr-enf-234"))
        Assert.False(SerialNumber.isValidSerial("CREN-123"))
        Assert.False(SerialNumber.isValidSerial("CREN-12345"))
        ' O is not among the month letters.
        Assert.False(SerialNumber.isValidSerial("CREO-1234"))
    End Sub
End Class
