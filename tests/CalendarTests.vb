''' <summary>
''' The calendar conversions behind the date inserts (mdlRuzShomar).
''' </summary>
Public Class CalendarTests
    Inherits ProgramTest

    <Fact>
    Public Sub GregorianAndShamsiConvertBothWaysAcrossALeapYear()
        ' 2025-03-20 is day 30 of the last month of 1403 and the next day starts 1404, so the pair
        ' checks the end of a leap year; the reverse calls must give back the same Gregorian days.
        Assert.Equal("1403-1-1", MiladiToShamsi(2024, 3, 20))
        Assert.Equal("1403-12-30", MiladiToShamsi(2025, 3, 20))
        Assert.Equal("1404-1-1", MiladiToShamsi(2025, 3, 21))
        Assert.Equal("1386-2-29", MiladiToShamsi(2007, 5, 19))
        Assert.Equal("2024-3-20", ShamsiToMiladi(1403, 1, 1))
        Assert.Equal("2025-3-20", ShamsiToMiladi(1403, 12, 30))
        ' A machine that writes dates day first converts the same.
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' The culture is switched inside Try and put back in Finally, so a failed assert cannot
        ' leave later tests on en-GB.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Assert.Equal("1403-1-1", MiladiToShamsi(2024, 3, 20))
            Assert.Equal("1428-5-2", MiladiToGhamari(2007, 5, 19))
            Assert.Equal("2024-3-20", ShamsiToMiladi(1403, 1, 1))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    <Fact>
    Public Sub GhamariDatesCountFromTheReferenceDay()
        Assert.Equal("1428-5-2", MiladiToGhamari(2007, 5, 19))
        Assert.Equal("1428-5-3", MiladiToGhamari(2007, 5, 20))
        ' A round trip: the Ghamari parts, passed as strings from Split, must convert back to the
        ' starting day.
        Dim g() As String = MiladiToGhamari(2024, 3, 20).Split("-"c)
        Assert.Equal("2024-3-20", GhamariToMiladi(g(0), g(1), g(2)))
    End Sub
End Class
