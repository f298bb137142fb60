Imports System.Globalization

''' <summary>The rules the saved files rest on: TimeFct's formats and MaxFct.</summary>
Public Class FormatTests

    <Fact>
    Public Sub TimeFctWritesEachFormatWithMinutesPastAnHourAndMarksAnUnknownOne()
        ' The invariant culture fixes the decimal point that the fractional formats write,
        ' whatever the machine's own culture.
        Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Using form As New ODRec()
            Assert.Equal("01:02:05", form.TimeFct(3725.5D, "HH:mm:ss"))
            Assert.Equal("01:02:05.500", form.TimeFct(3725.5D, "HH:mm:ss.hhh"))
            ' 3725.5 s is 1 h 2 min 5.5 s: the HH formats split off the hour, while mm:ss.hhh
            ' carries it into the minutes, 60 + 2 = 62.
            Assert.Equal("62:05.500", form.TimeFct(3725.5D, "mm:ss.hhh"))
            Assert.Equal("00:05.250", form.TimeFct(5.25D, "mm:ss.hhh"))
            ' A format outside the ones above yields the error text instead of a time.
            Assert.Equal("--Error--", form.TimeFct(5D, "hh:mm"))
        End Using
    End Sub

    <Fact>
    Public Sub MaxFctReturnsTheHighestCount()
        Using form As New ODRec()
            Assert.Equal(7, form.MaxFct({3, 0, 7, 2}))
            ' Negative counts never win over 0 in these cases.
            Assert.Equal(0, form.MaxFct({0, -5, -2}))
            Assert.Equal(0, form.MaxFct({0, 0}))
        End Using
    End Sub

End Class
