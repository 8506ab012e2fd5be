''' <summary>
''' Converts dates between the Gregorian calendar (the Miladi functions), a 33-year-cycle solar
''' calendar (Shamsi) and a 30-year-cycle lunar calendar (Ghamari), and lists the occasions attached
''' to a day. Every conversion goes through one shared reference day stored in TarikheMabna. A date
''' is first turned into a signed day count from that day, using DateDiff, DateDifShamsi or
''' DateDifGhamari. That count is then applied to the reference in the target calendar, using
''' DateAdd, AddToShamsi or AddToGhamari. The Add functions jump whole years with a leap-day
''' correction and then walk the rest one day at a time through the NextDay and PrevDay functions,
''' which read the DaysOfMonth tables and the IsKabise leap rules. Solar and lunar dates travel as
''' unpadded year-month-day strings, and the module-level i, cycleYear and yearValue serve as shared
''' scratch variables for these routines.
''' </summary>
Module mdlRuzShomar
    ''' <summary>
    ''' Scratch holders written by IsKabiseGhamari, IsKabiseShamsi and the PrevDay functions. Each
    ''' writer sets the value before reading it, so nothing meaningful carries over between calls.
    ''' </summary>
    Dim cycleYear, yearValue As Object

    ''' <summary>
    ''' Month names per calendar, index 0 being the first month; the three arrays follow the same
    ''' Gregorian, solar, lunar order used by DateFormats, TarikheMabna and CurrentMonth's index.
    ''' </summary>
    Public MonthNames1() As String = {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}
    Public MonthNames2() As String = {"فروردين", "ارديبهشت", "خرداد", "تير", "مرداد", "شهريور", "مهر", "آبان", "آذر", "دي", "بهمن", "اسفند"}
    Public MonthNames3() As String = {"محرم", "صفر", "ربيع الاول", "ربيع الثاني", "جمادي الاول", "جمادي الثاني", "رجب", "شعبان", "رمضان", "شوال", "ذوالقعده", "ذوالحجه"}

    ''' <summary>
    ''' Gregorian month lengths, with February stored as 28.
    ''' </summary>
    Public DaysOfMonth1() As Integer = {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
    ''' <summary>
    ''' Solar month lengths: six months of 31, five of 30, and 29 for the last month. The last entry
    ''' is rewritten to 30 or 29 by NextDayShamsi and PrevDayShamsi for whichever year they handle;
    ''' DateDifShamsi reads only indices 0 to 10, so that change does not reach it.
    ''' </summary>
    Public DaysOfMonth2() As Integer = {31, 31, 31, 31, 31, 31, 30, 30, 30, 30, 30, 29}
    ''' <summary>
    ''' Lunar month lengths alternating 30 and 29, starting with 30. Element 11 is rewritten to 30
    ''' or 29 by NextDayGhamari and PrevDayGhamari, while DateDifGhamari reads only indices 0 to 10.
    ''' </summary>
    Public DaysOfMonth3() As Integer = {30, 29, 30, 29, 30, 29, 30, 29, 30, 29, 30, 29}

    ''' <summary>
    ''' Calendar labels in the 0 Gregorian, 1 solar, 2 lunar order that CurrentMonth's index and
    ''' TarikheMabna also follow.
    ''' </summary>
    Public DateFormats() As String = {"ميلادي", "شمسي", "قمري"}

    Public EmsalKabiseAst As Boolean
    Public LastKabiseG As Integer
    ''' <summary>
    ''' The same single day written in each calendar: index 0 is Gregorian in month/day/year form,
    ''' and indices 1 and 2 are year-month-day. Every conversion measures its offset from these
    ''' values, so all three must keep naming the same day or every result shifts by the mismatch.
    ''' </summary>
    Public TarikheMabna() As String = {"5/19/2007", "1386-2-29", "1428-5-2"}
    ''' <summary>
    ''' TarikheMabna(0) as a date, read in the invariant culture whatever the machine's.
    ''' </summary>
    Dim MabnaDate As Date = Date.Parse(TarikheMabna(0), Globalization.CultureInfo.InvariantCulture)

    Public YearNames() As String = ({"مار", "اسب", "گوسفند", "ميمون", "مرغ", "سگ", "خوك", "موش", "گاو", "پلنگ", "خرگوش", "نهنگ"})
    ''' <summary>
    ''' Day names start with Saturday so that Weekday(date, vbSaturday) - 1 indexes them. That
    ''' numbering gives Friday the value 7, which Monasebat tests for.
    ''' </summary>
    Public WeekDays1() As String = ({"Saturday", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday"})
    Public WeekDays2() As String = ({"شنبه", "يكشنبه", "دوشنبه", "سه شنبه", "چهارشنبه", "پنج شنبه", "جمعه"})
    Public WeekDays3() As String = ({"السبت", "الاحد", "الاثنين", "الثلاثاء", "الاربعاء", "الخميس", "الجمعه"})

    ''' <summary>
    ''' Loop counter shared by DateDifShamsi, DateDifGhamari, AddToShamsi and AddToGhamari. The
    ''' functions called inside those loops (IsKabise, NextDay, PrevDay) never assign it, so a
    ''' running loop keeps its count.
    ''' </summary>
    Public i As Integer

    ''' <summary>
    ''' Today's date in the three calendars. CalculateAllDates fills only the numeric Gregorian
    ''' fields and the three date strings; the weekday and month-name fields stay Nothing.
    ''' </summary>
    Public Structure RSDate
        Dim MiladiDay As Integer
        Dim MiladiMonth As Integer
        Dim MiladiYear As Integer
        Dim MiladiDate As String
        Dim ShamsiDate As String
        Dim GhamariDate As String
        Dim MiladiWeekday As String
        Dim ShamsiWeekDay As String
        Dim GhamariWeekday As String
        Dim MiladiMonthName As String
        Dim ShamsiMonthName As String
        Dim GhamariMonthName As String
    End Structure
    ''' <summary>
    ''' Reads the current date and converts it, giving unpadded year-month-day strings. For example,
    ''' 2007, 5, 19 gives MiladiDate "2007-5-19" and ShamsiDate "1386-2-29". On an exception the
    ''' message is shown in a box, and the partly filled structure is returned rather than the error
    ''' being rethrown.
    ''' </summary>
    Function CalculateAllDates() As RSDate
        Try

            CalculateAllDates.MiladiYear = DateAndTime.Now.Year
            CalculateAllDates.MiladiMonth = DateAndTime.Now.Month
            CalculateAllDates.MiladiDay = DateAndTime.Now.Day
            CalculateAllDates.MiladiDate = CalculateAllDates.MiladiYear & "-" & CalculateAllDates.MiladiMonth & "-" & CalculateAllDates.MiladiDay
            ' Both conversions receive the Gregorian parts as numbers and return strings in the
            ' same year-month-day layout as MiladiDate.
            CalculateAllDates.ShamsiDate = MiladiToShamsi(CalculateAllDates.MiladiYear, CalculateAllDates.MiladiMonth, CalculateAllDates.MiladiDay)
            CalculateAllDates.GhamariDate = MiladiToGhamari(CalculateAllDates.MiladiYear, CalculateAllDates.MiladiMonth, CalculateAllDates.MiladiDay)
        Catch ex As Exception
            MsgBox("Function CalculateAll: " & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Turns each date into the number of days elapsed since day 1 of month 1 of year 1: (day - 1),
    ''' plus the full months before it, plus 365 or 366 for each earlier year. It returns the second
    ''' count minus the first, so the result is negative when the second date is earlier. Example:
    ''' from 1386-2-29 to 1386-3-1 the year sums cancel, d1 = 28 + 31 = 59 and d2 = 0 + 31 + 31 =
    ''' 62, giving 3.
    ''' </summary>
    Function DateDifShamsi(ByVal dsYear1, ByVal dsMonth1, ByVal dsD1, ByVal dsYear2, ByVal dsMonth2, ByVal dsD2) As Long
        Dim d1 As Long
        Dim d2 As Long

        ' Day 1 contributes zero, so a month's first day starts exactly at the total of the months
        ' before it.
        d1 = dsD1 - 1
        For i = 1 To dsMonth1 - 1
            ' Month m adds the lengths of months 1 to m - 1, which are array indices 0 to m - 2;
            ' month 12 therefore stops at index 10 and never reads the rewritten last entry.
            d1 = d1 + DaysOfMonth2(i - 1)
        Next i
        ' Earlier years are added one at a time from year 1, so the running time grows with the
        ' year number and the leap rule is applied to every year in the range.
        For i = 1 To dsYear1 - 1
            If IsKabiseShamsi(i) = True Then
                d1 = d1 + 366
            Else
                d1 = d1 + 365
            End If
        Next i
        d2 = dsD2 - 1
        For i = 1 To dsMonth2 - 1
            d2 = d2 + DaysOfMonth2(i - 1)
        Next i
        For i = 1 To dsYear2 - 1
            If IsKabiseShamsi(i) = True Then
                d2 = d2 + 366
            Else
                d2 = d2 + 365
            End If
        Next i
        ' Arguments are late-bound, so the string fields produced by Split in the converters are
        ' accepted and converted during the arithmetic.
        DateDifShamsi = d2 - d1

    End Function
    ''' <summary>
    ''' Same day-count scheme as DateDifShamsi, using lunar month lengths and 354 or 355 days per
    ''' year. Example: from 1428-5-2 to 1428-6-1, d1 = 1 + (30 + 29 + 30 + 29) = 119 and d2 = 0 +
    ''' (30 + 29 + 30 + 29 + 30) = 148, giving 29.
    ''' </summary>
    Function DateDifGhamari(ByVal dgYear1, ByVal dgMonth1, ByVal dgD1, ByVal dgYear2, ByVal dgMonth2, ByVal dgD2) As Long
        Dim d1 As Long
        Dim d2 As Long

        d1 = dgD1 - 1
        For i = 1 To dgMonth1 - 1
            d1 = d1 + DaysOfMonth3(i - 1)
        Next i
        ' A lunar leap year adds one day, 355 instead of 354, matching the 30-day last month
        ' NextDayGhamari uses for such years.
        For i = 1 To dgYear1 - 1
            If IsKabiseGhamari(i) = True Then
                d1 = d1 + 355
            Else
                d1 = d1 + 354
            End If
        Next i
        d2 = dgD2 - 1
        For i = 1 To dgMonth2 - 1
            d2 = d2 + DaysOfMonth3(i - 1)
        Next i
        For i = 1 To dgYear2 - 1
            If IsKabiseGhamari(Math.Abs(i)) = True Then
                d2 = d2 + 355
            Else
                d2 = d2 + 354
            End If
        Next i
        DateDifGhamari = d2 - d1

    End Function

    ''' <summary>
    ''' Returns today's month number in the calendar picked by the index: 0 Gregorian, 1 solar, 2
    ''' lunar. Any other index matches no case and returns the Integer default 0.
    ''' </summary>
    Function CurrentMonth(ByVal cmDateTypeIndex) As Integer
        Dim m() As Object
        Select Case cmDateTypeIndex
            Case 0
                CurrentMonth = Month(DateAndTime.Now)
            Case 1
                ' Split gives year, month and day in that order; index 1 is the month, read with
                ' Val.
                m = Split(MiladiToShamsi(Year(DateAndTime.Now), Month(DateAndTime.Now), DateAndTime.Day(DateAndTime.Now)), "-")
                CurrentMonth = Val(m(1))
            Case 2
                m = Split(MiladiToGhamari(Year(DateAndTime.Now), Month(DateAndTime.Now), DateAndTime.Day(DateAndTime.Now)), "-")
                CurrentMonth = Val(m(1))
        End Select
    End Function
    ''' <summary>
    ''' Lunar leap rule over a 30-year cycle: a year is leap when its remainder mod 30 is one of the
    ''' 11 listed values. Example: 1428 mod 30 = 18, which is listed, so 1428 has a 30-day last
    ''' month.
    ''' </summary>
    Function IsKabiseGhamari(ByVal igYear) As Boolean
        cycleYear = igYear Mod 30
        Select Case cycleYear
            Case 2, 5, 7, 10, 13, 16, 18, 21, 24, 26, 29
                IsKabiseGhamari = True
            Case Else
                IsKabiseGhamari = False
        End Select
    End Function
    ''' <summary>
    ''' Gregorian rule: divisible by 4 but not by 100, or divisible by 400. For example, 2000 passes
    ''' the second test, while 1900 fails both.
    ''' </summary>
    Function IsKabiseMiladi(ByVal imYear) As Boolean
        If imYear Mod 4 = 0 And imYear Mod 100 <> 0 Then
            IsKabiseMiladi = True
        ElseIf imYear Mod 400 = 0 Then
            IsKabiseMiladi = True
        Else
            IsKabiseMiladi = False
        End If
    End Function

    ''' <summary>
    ''' Solar leap rule over a 33-year cycle with eight leap positions. Example: 1386 mod 33 = 0, so
    ''' 1386 is not leap; 1387 mod 33 = 1, so 1387 is leap and its last month has 30 days.
    ''' </summary>
    Function IsKabiseShamsi(ByVal isYear) As Boolean

        yearValue = isYear Mod 33
        Select Case yearValue
            Case 1, 5, 9, 13, 17, 22, 26, 30
                IsKabiseShamsi = True
            Case Else
                IsKabiseShamsi = False
        End Select
    End Function
    ''' <summary>
    ''' Moves a solar date by atsAdd days and returns it as year-month-day. Offsets of a year or
    ''' more are taken one year at a time at 365 days per jump. A jump over a leap year really
    ''' covers 366 days, so k counts the extra days and these are undone afterwards. The remainder,
    ''' below 366 days, is walked one NextDayShamsi or PrevDayShamsi call per day.
    ''' </summary>
    Function AddToShamsi(ByVal atsYear, ByVal atsMonth, ByVal atsDay, ByVal atsAdd) As String
        Dim ny, am, ad As Object
        Dim k As Object
        ny = atsYear
        ad = atsAdd
        k = 0
        If ad > 0 Then
            ' The year tested is the one being left, before ny increases, because its possible day
            ' 30 of month 12 lies between the old and new position. Example: 1387-1-1 plus 400:
            ' 1387 is leap, so k = 1, ny = 1388 and ad = 35; stepping back to 1387-12-30 and then
            ' forward 35 days gives 1388-2-4.
            While ad >= 366
                If IsKabiseShamsi(ny) = True Then k = k + 1
                ny = ny + 1
                ad = ad - 365
            End While
            ' Only the year changes during the jumps; the month and day are reused as given.
            am = ny & "-" & atsMonth & "-" & atsDay
            ' Each leap year jumped moved the date one day past what was subtracted from ad, so
            ' one step back is taken per year counted.
            For i = 1 To k
                am = PrevDayShamsi(am)
            Next i
            For i = 1 To ad
                am = NextDayShamsi(am)
            Next i
        ElseIf ad < 0 Then
            ' Going backwards, ny decreases first, so the year tested is the one now entered,
            ' whose last-month leap day lies between the two positions.
            While ad <= -366
                ny = ny - 1
                If IsKabiseShamsi(ny) = True Then k = k + 1
                ad = ad + 365
            End While
            am = ny & "-" & atsMonth & "-" & atsDay
            ' Each leap year crossed backwards landed one day too early for the 365 added to ad,
            ' so one forward step is taken per year counted.
            For i = 1 To k
                am = NextDayShamsi(am)
            Next i
            For i = 1 To Math.Abs(ad)
                am = PrevDayShamsi(am)
            Next i
        Else
            am = ny & "-" & atsMonth & "-" & atsDay
        End If

        AddToShamsi = am
    End Function
    ''' <summary>
    ''' Measures the solar date's offset from the solar reference and applies it to the lunar
    ''' reference. Example: 1386-2-30 is 1 day after 1386-2-29, so the result is 1428-5-3.
    ''' </summary>
    Function ShamsiToGhamari(ByVal stgYear, ByVal stgMonth, ByVal stgDay) As String
        'tarikhe moabnaye shamsi=1386-2-29
        'tarikhe moabnaye ghamari=1428-5-2
        Dim Dif As Long
        Dim s() As Object
        Dim g() As Object

        ' Split yields string fields; DateDifShamsi converts them during its late-bound
        ' arithmetic.
        s = Split(TarikheMabna(1), "-")
        g = Split(TarikheMabna(2), "-")
        Dif = DateDifShamsi(s(0), s(1), s(2), stgYear, stgMonth, stgDay)
        ShamsiToGhamari = AddToGhamari(g(0), g(1), g(2), Dif)
    End Function
    ''' <summary>
    ''' Measures the offset from the solar reference and adds it to MabnaDate with DateAdd, so the
    ''' Gregorian side uses the framework's date arithmetic. Example: 1386-3-1 is 3 days on, giving
    ''' 2007-5-22.
    ''' </summary>
    Function ShamsiToMiladi(ByVal stmYear, ByVal stmMonth, ByVal stmDay) As String
        'tarikhe moabnaye shamsi=1386-2-29
        'tarikhe moabnaye Miladi=2007/5/19
        'tarikhe moabnaye ghamari=1428-5-2
        Dim Dif As Long
        Dim s() As Object
        Dim Result, RY, RM, RD

        s = Split(TarikheMabna(1), "-")
        Dif = DateDifShamsi(s(0), s(1), s(2), stmYear, stmMonth, stmDay)
        ' A negative Dif moves back from MabnaDate, so dates before the reference are handled by
        ' the same call.
        Result = DateAndTime.DateAdd("d", Dif, MabnaDate)
        RY = DateAndTime.Year(Result)
        RM = DateAndTime.Month(Result)
        RD = DateAndTime.Day(Result)

        ShamsiToMiladi = RY & "-" & RM & "-" & RD

    End Function
    ''' <summary>
    ''' Measures the lunar date's offset from the lunar reference and adds it to MabnaDate. Example:
    ''' 1428-6-1 is 29 days after 1428-5-2, giving 2007-6-17.
    ''' </summary>
    Function GhamariToMiladi(ByVal gtmYear, ByVal gtmMonth, ByVal gtmDay) As String
        'tarikhe moabnaye shamsi=1386-2-29
        'tarikhe moabnaye Miladi=2007/5/19
        'tarikhe moabnaye ghamari=1428-5-2
        Dim Dif As Long
        Dim s() As Object
        Dim g() As Object
        Dim Result, RY, RM, RD

        g = Split(TarikheMabna(2), "-")
        s = Split(TarikheMabna(0), "/")
        ' Only the lunar reference fields g are used for the offset; the Gregorian side comes from
        ' MabnaDate.
        Dif = DateDifGhamari(g(0), g(1), g(2), gtmYear, gtmMonth, gtmDay)
        Result = DateAndTime.DateAdd("d", Dif, MabnaDate)
        RY = DateAndTime.Year(Result)
        RM = DateAndTime.Month(Result)
        RD = DateAndTime.Day(Result)

        GhamariToMiladi = RY & "-" & RM & "-" & RD
    End Function
    ''' <summary>
    ''' Measures the lunar offset and applies it to the solar reference through AddToShamsi.
    ''' Example: 1428-6-1 is 29 days on, and 1386-2-29 plus 29 days is 1386-3-27.
    ''' </summary>
    Function GhamariToShamsi(ByVal gtsYear, ByVal gtsMonth, ByVal gtsDay) As String
        'tarikhe moabnaye shamsi=1386-2-29
        'tarikhe moabnaye Miladi=2007/5/19
        'tarikhe moabnaye ghamari=1428-5-2
        Dim Dif As Long
        Dim g() As Object
        Dim s() As Object

        g = Split(TarikheMabna(2), "-")
        s = Split(TarikheMabna(1), "-")
        Dif = DateDifGhamari(g(0), g(1), g(2), gtsYear, gtsMonth, gtsDay)
        GhamariToShamsi = AddToShamsi(s(0), s(1), s(2), Dif)
    End Function
    ''' <summary>
    ''' Lunar counterpart of AddToShamsi: jumps whole years at 354 days each, with k counting the
    ''' leap years whose 355th day was skipped uncounted, then walks the remainder day by day.
    ''' </summary>
    Function AddToGhamari(ByVal atgYear, ByVal atgMonth, ByVal atgDay, ByVal atgAdd) As String
        Dim ny, am, ad As Object
        Dim k As Object
        ny = atgYear
        ad = atgAdd
        k = 0
        If ad > 0 Then
            ' Years of 355 days or more are jumped; the year tested is the one being left, as in
            ' AddToShamsi.
            While ad >= 355
                If IsKabiseGhamari(ny) = True Then k = k + 1
                ny = ny + 1
                ad = ad - 354
            End While
            am = ny & "-" & atgMonth & "-" & atgDay
            ' One step back per leap year jumped offsets the extra day each of those years holds
            ' beyond the 354 subtracted.
            For i = 1 To k
                am = PrevDayGhamari(am)
            Next i
            For i = 1 To ad
                am = NextDayGhamari(am)
            Next i
        ElseIf ad < 0 Then
            ' When moving backwards, the year is decremented before testing, so the leap year
            ' crossed is the one checked.
            While ad <= -355
                ny = ny - 1
                If IsKabiseGhamari(ny) = True Then k = k + 1
                ad = ad + 354
            End While
            am = ny & "-" & atgMonth & "-" & atgDay
            For i = 1 To k
                am = NextDayGhamari(am)
            Next i
            For i = 1 To Math.Abs(ad)
                am = PrevDayGhamari(am)
            Next i
        Else
            am = ny & "-" & atgMonth & "-" & atgDay
        End If

        AddToGhamari = am
    End Function
    ''' <summary>
    ''' Gregorian years below 620 return an empty string. Otherwise New Date validates the parts, so
    ''' an impossible day throws. The whole-day offset from MabnaDate is then applied to the solar
    ''' reference. Example: 2007-5-22 gives d = 3 and 1386-3-1.
    ''' </summary>
    Function MiladiToShamsi(ByVal mtsYear, ByVal mtsMonth, ByVal mtsDay) As String
        Dim d As Long
        Dim s() As Object
        Dim tm

        If mtsYear < 620 Then
            MiladiToShamsi = ""
        Else
            tm = New Date(mtsYear, mtsMonth, mtsDay)
            ' d is negative for days before the reference date.
            d = DateAndTime.DateDiff("d", MabnaDate, tm)
            ' The solar reference fields are passed as strings; AddToShamsi only concatenates the
            ' month and day, so they come back exactly as stored.
            s = Split(TarikheMabna(1), "-")
            MiladiToShamsi = AddToShamsi(s(0), s(1), s(2), d)
        End If
    End Function
    ''' <summary>
    ''' Gregorian years below 570 return an empty string. Otherwise the day offset from MabnaDate is
    ''' applied to the lunar reference.
    ''' </summary>
    Function MiladiToGhamari(ByVal mtgYear, ByVal mtgMonth, ByVal mtgDay) As String
        Dim d As Long
        Dim s() As Object
        Dim tm

        If mtgYear < 570 Then
            MiladiToGhamari = ""
        Else
            tm = New Date(mtgYear, mtgMonth, mtgDay)
            ' The offset counts whole days from MabnaDate. For example, 2007-5-20 gives 1 and the
            ' result 1428-5-3.
            d = DateAndTime.DateDiff("d", MabnaDate, tm)
            s = Split(TarikheMabna(2), "-")
            MiladiToGhamari = AddToGhamari(s(0), s(1), s(2), d)
        End If
    End Function
    ''' <summary>
    ''' Parses a year-month-day string with Val, so a missing or non-numeric field reads as 0. It
    ''' sets the last month to 30 or 29 for that year and returns the next day. The last day of
    ''' month 12 rolls to the next year's 1-1, the last day of any other month rolls to the 1st of
    ''' the following month, and any other day just increments. Examples: 1386-2-31 gives 1386-3-1,
    ''' and 1387-12-29 gives 1387-12-30 because 1387 is leap.
    ''' </summary>
    Function NextDayShamsi(ByVal ndDate) As String

        Dim s() As String
        Dim ssh() As Double
        Dim m() As Integer

        s = Split(ndDate, "-")
        ReDim ssh(2)
        ssh(0) = Val(s(0))
        ssh(1) = Val(s(1))
        ssh(2) = Val(s(2))

        ' Array assignment copies the reference, so m and DaysOfMonth2 are the same array and the
        ' next lines also change DaysOfMonth2(11).
        m = DaysOfMonth2
        If IsKabiseShamsi(ssh(0)) = True Then
            m(11) = 30
        Else
            m(11) = 29
        End If
        If ssh(1) = 12 And ssh(2) = m(11) Then
            NextDayShamsi = ssh(0) + 1 & "-" & 1 & "-" & 1
        ElseIf ssh(1) < 12 And ssh(2) = m(ssh(1) - 1) Then
            NextDayShamsi = ssh(0) & "-" & ssh(1) + 1 & "-" & 1
        Else
            NextDayShamsi = ssh(0) & "-" & ssh(1) & "-" & ssh(2) + 1
        End If

    End Function
    ''' <summary>
    ''' Same stepping rules as NextDayShamsi over lunar month lengths. Example: 1428-12-29 gives
    ''' 1428-12-30 because 1428 is leap, while 1429-12-29 rolls to 1430-1-1.
    ''' </summary>
    Function NextDayGhamari(ByVal ndgDate) As String

        Dim s() As String
        Dim ssh() As Double
        Dim m() As Integer

        s = Split(ndgDate, "-")
        ReDim ssh(2)
        ssh(0) = Val(s(0))
        ssh(1) = Val(s(1))
        ssh(2) = Val(s(2))

        ' m is the DaysOfMonth3 array itself, so setting m(11) also changes DaysOfMonth3(11).
        m = DaysOfMonth3
        If IsKabiseGhamari(ssh(0)) = True Then
            m(11) = 30
        Else
            m(11) = 29
        End If
        If ssh(1) = 12 And ssh(2) = m(11) Then
            NextDayGhamari = ssh(0) + 1 & "-" & 1 & "-" & 1
        ElseIf ssh(1) < 12 And ssh(2) = m(ssh(1) - 1) Then
            NextDayGhamari = ssh(0) & "-" & ssh(1) + 1 & "-" & 1
        Else
            NextDayGhamari = ssh(0) & "-" & ssh(1) & "-" & ssh(2) + 1
        End If

    End Function

    ''' <summary>
    ''' Returns the previous day. On 1-1 it goes to day 30 or 29 of month 12 in the prior year,
    ''' chosen by that year's leap status. On the 1st of another month it goes to the last day of
    ''' the month before, and otherwise the day decreases. Example: 1388-1-1 gives 1387-12-30
    ''' because 1387 is leap.
    ''' </summary>
    Function PrevDayShamsi(ByVal pdDate) As String
        Dim s() As String
        Dim ssh() As Double
        Dim m() As Integer

        s = Split(pdDate, "-")
        ReDim ssh(2)
        ssh(0) = Val(s(0))
        ssh(1) = Val(s(1))
        ssh(2) = Val(s(2))

        m = DaysOfMonth2
        If IsKabiseShamsi(ssh(0)) Then
            m(11) = 30
        Else
            m(11) = 29
        End If
        If ssh(1) = 1 And ssh(2) = 1 Then
            ' yearValue is overwritten inside IsKabiseShamsi, so the year written into the result
            ' is computed again from ssh(0) rather than read back.
            yearValue = ssh(0) - 1

            If IsKabiseShamsi(yearValue) = True Then
                PrevDayShamsi = ssh(0) - 1 & "-" & 12 & "-" & 30
            Else
                PrevDayShamsi = ssh(0) - 1 & "-" & 12 & "-" & 29
            End If
        ElseIf ssh(1) > 1 And ssh(2) = 1 Then
            ' The month before month n has its length at index n - 2, e.g. on 1386-8-1 m(6) = 30
            ' gives 1386-7-30.
            PrevDayShamsi = ssh(0) & "-" & ssh(1) - 1 & "-" & m(ssh(1) - 2)
        Else
            PrevDayShamsi = ssh(0) & "-" & ssh(1) & "-" & ssh(2) - 1
        End If

    End Function
    ''' <summary>
    ''' Lunar counterpart of PrevDayShamsi. Example: 1429-1-1 gives 1428-12-30 because 1428 is leap,
    ''' and 1428-3-1 gives 1428-2-29 from m(1).
    ''' </summary>
    Function PrevDayGhamari(ByVal pdgDate) As String

        Dim s() As String
        Dim ssh() As Double
        Dim m() As Integer

        s = Split(pdgDate, "-")
        ReDim ssh(2)
        ssh(0) = Val(s(0))
        ssh(1) = Val(s(1))
        ssh(2) = Val(s(2))

        m = DaysOfMonth3
        If IsKabiseGhamari(ssh(0)) = True Then
            m(11) = 30
        Else
            m(11) = 29
        End If
        ' The year boundary uses the leap status of the year being entered, not the year on the
        ' input date.
        If ssh(1) = 1 And ssh(2) = 1 Then
            yearValue = ssh(0) - 1
            If IsKabiseGhamari(yearValue) = True Then
                PrevDayGhamari = ssh(0) - 1 & "-" & 12 & "-" & 30
            Else
                PrevDayGhamari = ssh(0) - 1 & "-" & 12 & "-" & 29
            End If
        ElseIf ssh(1) > 1 And ssh(2) = 1 Then
            PrevDayGhamari = ssh(0) & "-" & ssh(1) - 1 & "-" & m(ssh(1) - 2)
        Else
            PrevDayGhamari = ssh(0) & "-" & ssh(1) & "-" & ssh(2) - 1
        End If
    End Function
    ''' <summary>
    ''' Builds the occasion texts for one day from its solar month and day and its lunar month and
    ''' day; the Gregorian string is used only to find the weekday. Solar entries go to mMelli or
    ''' mJahani and lunar ones to mMazhabi. The return value joins all three with no separator.
    ''' IsTatil is set when any text starts with the marker prefix tested at the end, or when the
    ''' day is a Friday.
    ''' </summary>
    Public Function Monasebat(ByVal mMiladiDate2 As String, ByVal mShamsiMonth As Integer, ByVal mShamsiDay As Integer, ByVal mGhamariMonth As Integer, ByVal mGhamariDay As Integer, ByRef mMelli As String, ByRef mMazhabi As String, ByRef mJahani As String, ByRef IsTatil As Boolean) As String
        Dim WeekDayNumber
        Dim TatilvarMonasebat As String
        Dim TatilvarJahani As String
        Dim TatilvarMazhabi As String

        ' CDate parses with the current culture, so the string must be in a form that culture
        ' accepts. With vbSaturday as the first day, Saturday is 1 and Friday is 7.
        WeekDayNumber = Weekday(CDate(mMiladiDate2), vbSaturday)
        TatilvarMonasebat = ""
        TatilvarJahani = ""
        TatilvarMazhabi = ""
        ' Each matched case appends to strings that start empty. A marker prefix at the front of
        ' an entry therefore ends up at the very start of its string, where the final check looks.
        ' Months or days with no case leave the strings empty.
        Select Case mShamsiMonth
            Case 1
                Select Case mShamsiDay
                    Case 1
                        TatilvarMonasebat = TatilvarMonasebat & "تعطيل: عيد نوروز"
                        TatilvarJahani = TatilvarJahani & "روز جهاني آب"
                    Case 2, 4
                        TatilvarMonasebat = TatilvarMonasebat & "تعطيل: عيد نوروز"
                    Case 3
                        TatilvarMonasebat = TatilvarMonasebat & "تعطيل: عيد نوروز"
                        TatilvarJahani = TatilvarJahani & "روز جهاني هواشناسي"
                    Case 10
                        TatilvarMonasebat = TatilvarMonasebat & "همه پرسي تغيير نظام شاهنشاهي به نظام جمهوري اسلامي ايران (1358 هـ ش)"
                    Case 12
                        TatilvarMonasebat = TatilvarMonasebat & "تعطيل: روز جمهوري اسلامي ايران و آغاز هفته وحدت"
                    Case 13
                        TatilvarMonasebat = TatilvarMonasebat & "تعطيل: روز طبيعت"
                    Case 19
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت آيت الله سيد محمد باقر صدر و خواهر ايشان بنت الهدي توسط حكومت بعث عراق در سال 1359 ه ش"
                    Case 20
                        TatilvarMonasebat = TatilvarMonasebat & "روز ملي فناوري هسته اي - قطع مناسبات سياسي ايران و آمريكا (1359 هـ ش)"
                    Case 21
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت امير سپهبد علي صياد شيرازي (1378 هـ ش) - تأسيس بنياد مسكن انقلاب اسلامي و افتتاح حساب شمارة 100 به فرمان حضرت امام خميني (ره) (1358 هـ ش)"
                    Case 25
                        TatilvarMonasebat = TatilvarMonasebat & "روز بزرگداشت عطار نيشابوري"
                    Case 29
                        TatilvarMonasebat = TatilvarMonasebat & "روز ارتش جمهوري اسلامي و نيروي زميني"
                    Case Else
                End Select
            Case 2
                Select Case mShamsiDay
                    Case 2
                        TatilvarMonasebat = TatilvarMonasebat & "تأسيس سپاه پاسداران انقلاب اسلامي (1358 هـ ش) – سالروز اعلام انقلاب فرهنگي (1359 هـ ش) – روز زمين پاك "
                    Case 3
                        TatilvarMonasebat = TatilvarMonasebat & "روز بزرگداشت شيخ بهايي"
                    Case 5
                        TatilvarMonasebat = TatilvarMonasebat & "شكست حملة نظامي آمريكا به ايران در طبس (1359 هـ ش)"
                    Case 9
                        TatilvarMonasebat = TatilvarMonasebat & "روز شوراها "
                    Case 10
                        TatilvarMonasebat = TatilvarMonasebat & "روز ملي خليج فارس – آغاز عمليات بيت المقدس (1361 هـ ش)"
                    Case 11
                        TatilvarJahani = TatilvarJahani & "روز جهاني كار و كارگر"
                    Case 12
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت استاد مرتضي مطهري (1358 هـ ش) – روز معلم "
                    Case 15
                        TatilvarMonasebat = TatilvarMonasebat & "روز بزرگداشت شيخ صدوق"
                        TatilvarJahani = TatilvarJahani & "روز جهاني ماما"
                    Case 17
                        TatilvarMonasebat = TatilvarMonasebat & "روز اسناد ملي "
                    Case 18
                        TatilvarJahani = TatilvarJahani & "روز جهاني صليب سرخ و هلال احمر"
                    Case 24
                        TatilvarMonasebat = TatilvarMonasebat & "لغو امتياز تنباكو به فتواي آيتالله ميرزا حسن شيرازي (1270 هـ ش)"
                    Case 25
                        TatilvarMonasebat = TatilvarMonasebat & "روز بزرگداشت فردوسي"
                    Case 27
                        TatilvarMonasebat = TatilvarMonasebat & "روز ارتباطات و روابط عمومي "
                    Case 28
                        TatilvarMonasebat = TatilvarMonasebat & "روز بزرگداشت حكيم عمر خيام"
                        TatilvarJahani = TatilvarJahani & " روز جهاني موزه و ميراث فرهنگي"
                    Case Else
                End Select
            Case 3
                Select Case mShamsiDay
                    Case 1
                        TatilvarMonasebat = TatilvarMonasebat & "روز بهرهوري و بهينه سازي مصرف – روز بزرگداشت ملاصدرا (صدرالمتألهين) - آغاز محاصرة اقتصادي جمهوري اسلامي ايران به توسط آمريكا (1359 هـ ش)"
                    Case 5
                        TatilvarMonasebat = TatilvarMonasebat & "فتح خرمشهر در عمليات بيت المقدس (1361 هـ ش) و روز مقاومت، ايثار و پيروزي"
                    Case 7
                        TatilvarMonasebat = TatilvarMonasebat & "افتتاح اولين دوره مجلس شوراي اسلامي (1359 هـ ش)"
                    Case 10
                        TatilvarJahani = TatilvarJahani & "روز جهاني بدون دخانيات"
                    Case 14
                        TatilvarMonasebat = TatilvarMonasebat & "تعطيل: رحلت حضرت امام خميني (ره) رهبر كبير انقلاب و بنيانگذار جمهوري اسلامي ايران (1368هـ ش) – انتخاب حضرت آيت الله خامنهاي به رهبري(1368 هـ ش)"
                    Case 15
                        TatilvarMonasebat = TatilvarMonasebat & "تعطيل: قيام خونين 15 خرداد (1342 هـ ش) - زنداني شدن حضرت امام خميني (ره) به دست مأموران ستم شاهي پهلوي (1342 هـ ش)"
                        TatilvarJahani = TatilvarJahani & "روز جهاني محيط زيست"
                    Case 20
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت آيتالله سعيدي به دست مأموران ستم شاهي پهلوي (1349 هـ ش)"
                        TatilvarJahani = TatilvarJahani & " روز جهاني صنايع دستي"
                    Case 25
                        TatilvarMonasebat = TatilvarMonasebat & "روز گل و گياه"
                    Case 26
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت سربازان دلير اسلام: بخارايي، اماني، صفار هرندي و نيك نژاد (1344 هـ ش)"
                    Case 27
                        TatilvarJahani = TatilvarJahani & "روز جهاني بيابان زدايي"
                    Case 29
                        TatilvarMonasebat = TatilvarMonasebat & "درگذشت دكتر علي شريعتي (1356 هـ ش)"
                    Case 30
                        TatilvarMonasebat = TatilvarMonasebat & "انفجار در حرم حضرت امام رضا عليه السلام به دست ايادي آمريكا (1373 هـ ش)"
                    Case 31
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت دكتر مصطفي چمران (1360 هـ ش)"
                    Case Else
                End Select
            Case 4
                Select Case mShamsiDay
                    Case 1
                        TatilvarMonasebat = TatilvarMonasebat & "روز تبليغ و اطلاع رساني ديني (سالروز صدور فرمان حضرت امام خميني (ره) مبني بر تأسيس سازمان تبليغات اسلامي – 1360 هـ ش) – روز اصناف"
                    Case 5
                        TatilvarJahani = TatilvarJahani & "روز جهاني مبارزه با مواد مخدر"
                    Case 7
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت مظلومانة آيتالله دكتر بهشتي و 72 تن از ياران امام خميني (ره) با انفجار بمب به دست منافقان در دفتر مركزي حزب جمهوري اسلامي (1360 هـ ش) – روز قوة قضاييه"
                    Case 8
                        TatilvarMonasebat = TatilvarMonasebat & "روز مبارزه با سلاحهاي شيميايي و ميكروبي "
                    Case 10
                        TatilvarMonasebat = TatilvarMonasebat & "روز صنعت و معدن "
                    Case 11
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت آيت الله صدوقي چهارمين شهيد محراب به دست منافقين (1361 هـ ش)"
                    Case 12
                        TatilvarMonasebat = TatilvarMonasebat & "سقوط هواپيماي مسافربري جمهوري اسلامي ايران به توسط ناوگان آمريكاي جنايتكار (1367 هـ ش) - روز بزرگداشت علامه اميني (1349 هـ ش)"
                    Case 14
                        TatilvarMonasebat = TatilvarMonasebat & "تولد حضرت امام خميني (ره) رهبر كبير انقلاب اسلامي (1320 هـ ق) – روز قلم"
                    Case 16
                        TatilvarMonasebat = TatilvarMonasebat & "روز ماليات"
                    Case 21
                        TatilvarMonasebat = TatilvarMonasebat & "كشف توطئة كودتاي آمريكايي در پايگاه هوايي شهيد نوژه (1359 هـ ش)"
                    Case 23
                        TatilvarMonasebat = TatilvarMonasebat & "گشايش نخستين مجلس خبرگان رهبري (1362 هـ ش)"
                    Case 25
                        TatilvarMonasebat = TatilvarMonasebat & "روز بهزيستي و تأمين اجتماعي"
                    Case 27
                        TatilvarMonasebat = TatilvarMonasebat & "اعلام پذيرش قطعنامة 598 شوراي امنيت از سوي ايران (1367 هـ ش)"
                    Case Else
                End Select
            Case 5
                Select Case mShamsiDay
                    Case 5
                        TatilvarMonasebat = TatilvarMonasebat & "سالروز عمليات افتخارآفرين مرصاد (1367 هـ ش)"
                    Case 8
                        TatilvarMonasebat = TatilvarMonasebat & " روز بزرگداشت شيخ شهاب الدين سهروردي ( شيخ اشراق)"
                    Case 10
                        TatilvarJahani = TatilvarJahani & "روز جهاني شير مادر "
                    Case 11
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت آيت الله شيخ فضل الله نوري ( 1288 هـ ش)"
                    Case 15
                        TatilvarJahani = TatilvarJahani & "انفجار بمب اتمي آمريكا در هيروشيما با بيش از 160 هزار كشته و مجروح (1945 ميلادي)"
                    Case 16
                        TatilvarMonasebat = TatilvarMonasebat & "تشكيل جهاد دانشگاهي (1359 هـ ش)"
                    Case 17
                        TatilvarMonasebat = TatilvarMonasebat & "روز خبرنگار"
                    Case 26
                        TatilvarMonasebat = TatilvarMonasebat & "آغاز بازگشت آزادگان به ميهن اسلامي (1369 هـ ش)"
                    Case 28
                        TatilvarMonasebat = TatilvarMonasebat & "كودتاي آمريكا براي بازگرداندن شاه (1332 هـ ش)"
                        TatilvarMonasebat = TatilvarMonasebat & " - گشايش مجلس خبرگان براي بررسي نهايي قانون اساسي جمهوري اسلامي ايران (1358 هـ ش)"
                    Case 30
                        TatilvarMonasebat = TatilvarMonasebat & "روز بزرگداشت علامه مجلسي"
                        TatilvarJahani = TatilvarJahani & " روز جهاني مسجد"
                        TatilvarMonasebat = TatilvarMonasebat & " - حمله به مسجد گوهرشاد و كشتار مردم به توسط رضاخان (1314 هـ ش)"
                    Case Else
                End Select
            Case 6
                Select Case mShamsiDay
                    Case 1, 2, 3, 4, 5, 6, 7
                        ' Days 1 to 7 contain exactly one Friday, so this text appears only on the
                        ' month's first Friday.
                        If WeekDayNumber = 7 Then TatilvarMonasebat = TatilvarMonasebat & " آغاز هفته دولت (اولين جمعه شهريور)"
                    Case 8
                        TatilvarMonasebat = TatilvarMonasebat & "روز مبارزه با تروريسم (انفجار دفتر نخست وزيري به دست منافقان و شهادت مظلومانة شهيدان رجايي و باهنر – 1360 هـ ش)"
                    Case 10
                        TatilvarMonasebat = TatilvarMonasebat & "روز بانكداري اسلامي ( سالروز تصويب قانون عمليات بانكي بدون ربا – 1362 هـ ش)"
                    Case 11
                        TatilvarMonasebat = TatilvarMonasebat & "روز صنعت چاپ"
                    Case 13
                        TatilvarMonasebat = TatilvarMonasebat & "روز تعاون – روز بزرگداشت ابوريحان بيروني"
                    Case 14
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت آيت الله قدوسي و سرتيپ وحيد دستجردي (1360 هـ ش)"
                    Case 17
                        TatilvarMonasebat = TatilvarMonasebat & "قيام 17 شهريور و كشتار جمعي از مردم به دست مأموران ستم شاهي پهلوي (1357 هـ ش)"
                    Case 19
                        TatilvarMonasebat = TatilvarMonasebat & "وفات آيت الله سيد محمود طالقاني اولين امام جمعة تهران (1358 هـ ش)"
                    Case 20
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت دومين شهيد محراب آيت الله مدني به دست منافقين (1360 هـ ش)"
                    Case 21
                        TatilvarMonasebat = TatilvarMonasebat & "روز سينما"
                    Case 27
                        TatilvarMonasebat = TatilvarMonasebat & "روز شعر و ادب فارسي – روز بزرگداشت استاد سيد محمدحسين شهريار"
                    Case 30
                        TatilvarMonasebat = TatilvarMonasebat & "روز گفت و گوي تمدنها "
                    Case 31
                        TatilvarMonasebat = TatilvarMonasebat & "آغاز جنگ تحميلي (1359 هـ ش) – آغاز هفتة دفاع مقدس "
                    Case Else
                End Select
            Case 7
                Select Case mShamsiDay
                    Case 5
                        TatilvarMonasebat = TatilvarMonasebat & "شكست حصر آبادان در عمليات ثامن الائمه عليه السلام (1360 هـ ش)"
                        TatilvarJahani = TatilvarJahani & " روز جهاني جهانگردي"
                    Case 7
                        TatilvarMonasebat = TatilvarMonasebat & "روز آتش نشاني و ايمني – شهادت سرداران اسلام: فلاحي، فكوري، نامجو، كلاهدوز و جهانآرا (1360 هـ ش)"
                    Case 8
                        TatilvarMonasebat = TatilvarMonasebat & "روز بزرگداشت مولوي"
                        TatilvarJahani = TatilvarJahani & " روز جهاني ناشنوايان"
                        TatilvarJahani = TatilvarJahani & " - روز جهاني دريانوردي"
                    Case 9
                        TatilvarMonasebat = TatilvarMonasebat & "روز همبستگي و همدردي با كودكان و نوجوانان فلسطيني "
                        TatilvarJahani = TatilvarJahani & " روز جهاني سالمندان"
                    Case 13
                        TatilvarMonasebat = TatilvarMonasebat & "هجرت حضرت امام خميني (ره) از عراق به پاريس (1357 هـ ش) – روز نيروي انتظامي"
                    Case 14
                        TatilvarMonasebat = TatilvarMonasebat & "روز دامپزشكي "
                    Case 16
                        TatilvarJahani = TatilvarJahani & "روز جهاني كودك"
                    Case 17
                        TatilvarJahani = TatilvarJahani & "روز جهاني پست "
                    Case 20
                        TatilvarMonasebat = TatilvarMonasebat & "روز بزرگداشت حافظ – روز اسكان معلولان و سالمندان – روز ملي كاهش اثرات بلاياي طبيعي"
                    Case 23
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت پنجمين شهيد محراب آيت الله اشرفي اصفهاني به دست منافقان (1361 هـ ش)"
                        TatilvarJahani = TatilvarJahani & " روز جهاني نابينايان (عصاي سفيد)"
                    Case 24
                        TatilvarMonasebat = TatilvarMonasebat & "روز پيوند اوليا و مربيان "
                        TatilvarJahani = TatilvarJahani & "روز جهاني غذا "
                    Case 26
                        TatilvarMonasebat = TatilvarMonasebat & "روز تربيت بدني و ورزش"
                    Case 29
                        TatilvarMonasebat = TatilvarMonasebat & "روز صادرات "
                    Case Else
                End Select
            Case 8
                Select Case mShamsiDay
                    Case 1
                        TatilvarMonasebat = TatilvarMonasebat & "روز آمار و برنامه ريزي"
                        TatilvarMonasebat = TatilvarMonasebat & " - شهادت مظلومانة آيت الله حاج سيد مصطفي خميني (1356 هـ ش)"
                    Case 4
                        TatilvarMonasebat = TatilvarMonasebat & "اعتراض و افشاگري حضرت امام خميني (ره) عليه پذيرش كاپيتولاسيون (1343 هـ ش)"
                    Case 8
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت محمدحسين فهميده (بسيجي 13 ساله) – روز نوجوان – روز بسيج دانشآموزي"
                    Case 10
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت آيت الله قاضي طباطبايي اولين شهيد محراب به دست منافقان (1358 هـ ش)"
                    Case 13
                        TatilvarMonasebat = TatilvarMonasebat & "تسخير لانة جاسوسي آمريكا به دست دانشجويان پيرو خط امام (1358 هـ ش) - روز ملي مبارزه با استكبار جهاني – روز دانش آموز"
                        TatilvarMonasebat = TatilvarMonasebat & " - تبعيد حضرت امام خميني (ره) از ايران به تركيه (1343 هـ ش)"
                    Case 18
                        TatilvarMonasebat = TatilvarMonasebat & "روز ملي كيفيت "
                    Case 22
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت سيد علي اندرزگو به دست مأموران ستم شاهي پهلوي (1357 هـ ش)"
                    Case 24
                        TatilvarMonasebat = TatilvarMonasebat & "روز كتاب و كتابخواني – روز بزرگداشت آيت الله علامه سيد محمد حسين طباطبايي (1360 هـ ش)"
                    Case Else
                End Select
            Case 9
                Select Case mShamsiDay
                    Case 5
                        TatilvarMonasebat = TatilvarMonasebat & "روز بسيج مستضعفين ( تشكيل بسيج مستضعفين به فرمان حضرت امام خميني (ره) - 1358 هـ ش)"
                    Case 7
                        TatilvarMonasebat = TatilvarMonasebat & "روز نيروي دريايي"
                    Case 9
                        TatilvarMonasebat = TatilvarMonasebat & "روز بزرگداشت شيخ مفيد "
                    Case 10
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت آيت الله سيد حسن مدرس (1316 هـ ش) و روز مجلس"
                        TatilvarJahani = TatilvarJahani & "روز جهاني مبارزه با ايدز"
                    Case 12
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت ميرزا كوچك خان جنگلي (1300 هـ ش)"
                    Case 13
                        TatilvarMonasebat = TatilvarMonasebat & "روز بيمه"
                    Case 16
                        TatilvarMonasebat = TatilvarMonasebat & "روز دانشجو "
                        TatilvarJahani = TatilvarJahani & "روز جهاني هواپيمايي"
                    Case 18
                        TatilvarMonasebat = TatilvarMonasebat & "معرفي عراق به عنوان مسؤول و آغازگر جنگ از سوي سازمان ملل (1370 هـ ش)"
                    Case 19
                        TatilvarMonasebat = TatilvarMonasebat & "تشكيل شوراي عالي انقلاب فرهنگي به فرمان حضرت امام خميني (ره) (1363 هـ ش) "
                    Case 20
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت آيت الله دستغيب سومين شهيد محراب به دست منافقان (1360 هـ ش)"
                    Case 25
                        TatilvarMonasebat = TatilvarMonasebat & "روز پژوهش"
                        TatilvarMonasebat = TatilvarMonasebat & " - روز تجليل از شهيد تندگويان "
                    Case 26
                        TatilvarMonasebat = TatilvarMonasebat & "روز حمل و نقل "
                    Case 27
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت آيت الله دكتر محمد مفتح (1358 هـ ش) – روز وحدت حوزه و دانشگاه"
                    Case Else
                End Select
            Case 10
                Select Case mShamsiDay
                    Case 3
                        TatilvarMonasebat = TatilvarMonasebat & "ميلاد حضرت عيسي مسيح عليه السلام "
                    Case 5
                        TatilvarMonasebat = TatilvarMonasebat & "روز ملي ايمني در برابر زلزله "
                    Case 7
                        TatilvarMonasebat = TatilvarMonasebat & "سالروز تشكيل نهضت سوادآموزي به فرمان حضرت امام خميني (ره) (1358 هـ ش) – شهادت آيت الله حسين غفاري به دست مأموران ستم شاهي پهلوي (1353 هـ ش)"
                    Case 13
                        TatilvarMonasebat = TatilvarMonasebat & "بلاغ پيام تاريخي حضرت امام خميني (ره) به گورباچف رهبر شوروي سابق (1367 هـ ش)"
                    Case 14
                        TatilvarMonasebat = TatilvarMonasebat & "روز جهاد كشاورزي"
                    Case 15
                        TatilvarMonasebat = TatilvarMonasebat & "روز خانواده و تكريم بازنشستگان"
                    Case 17
                        TatilvarMonasebat = TatilvarMonasebat & "اجراي طرح استعماري حذف حجاب به توسط رضاخان (1314 هـ ش)"
                    Case 19
                        TatilvarMonasebat = TatilvarMonasebat & "قيام خونين مردم قم (1356 هـ ش)"
                    Case 20
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت ميرزا تقيخان اميركبير (1230 هـ ش)"
                    Case 22
                        TatilvarMonasebat = TatilvarMonasebat & "تشكيل شوراي انقلاب به فرمان حضرت امام خميني (ره) (1357 هـ ش)"
                    Case 26
                        TatilvarMonasebat = TatilvarMonasebat & "فرار شاه معدوم (1357 هـ ش)"
                    Case 27
                        TatilvarMonasebat = TatilvarMonasebat & "شهادت نواب صفوي، طهماسبي، برادران واحدي و ذوالقدر از فداييان اسلام (1334 هـ ش)"
                    Case 30
                        TatilvarMonasebat = TatilvarMonasebat & "روز تجليل از اسرا و مفقودان "
                    Case Else
                End Select
            Case 11
                Select Case mShamsiDay
                    Case 5
                        TatilvarMonasebat = TatilvarMonasebat & "انتخابات اولين دورة رياست جمهوري اسلامي ايران (1358 هـ ش)"
                    Case 12
                        TatilvarMonasebat = TatilvarMonasebat & "بازگشت حضرت امام خميني (ره) به ايران (1357 هـ ش) و آغاز دهة مبارك فجر انقلاب اسلامي "
                    Case 19
                        TatilvarMonasebat = TatilvarMonasebat & "روز نيروي هوايي"
                    Case 21
                        TatilvarMonasebat = TatilvarMonasebat & "شكسته شدن حكومت نظامي به فرمان حضرت امام خميني (ره) (1357 هـ ش)"
                    Case 22
                        TatilvarMonasebat = TatilvarMonasebat & "تعطيل: پيروزي انقلاب اسلامي ايران و سقوط نظام شاهنشاهي (1357 هـ ش)"
                    Case 25
                        TatilvarMonasebat = TatilvarMonasebat & "صدور حكم تاريخي حضرت امام خميني (ره) مبني بر ارتداد سلمان رشدي نويسندة خائن كتاب آيات شيطاني (1367 هـ ش)"
                    Case 29
                        TatilvarMonasebat = TatilvarMonasebat & "قيام مردم تبريز به مناسبت چهلمين روز شهادت شهداي قم (1356 هـ ش)"
                    Case Else
                End Select
            Case 12
                Select Case mShamsiDay
                    Case 3
                        TatilvarMonasebat = TatilvarMonasebat & "كودتاي انگليسي رضاخان (1299 هـ ش)"
                    Case 5
                        TatilvarMonasebat = TatilvarMonasebat & "روز بزرگداشت خواجه نصيرالدين طوسي – روز مهندسي"
                    Case 8
                        TatilvarMonasebat = TatilvarMonasebat & "روز امور تربيتي و تربيت اسلامي "
                    Case 9
                        TatilvarMonasebat = TatilvarMonasebat & "روز ملي حمايت از حقوق مصرف كنندگان "
                    Case 14
                        TatilvarMonasebat = TatilvarMonasebat & "روز احسان و نيكوكاري"
                    Case 15
                        TatilvarMonasebat = TatilvarMonasebat & "روز درختكاري"
                    Case 16
                        TatilvarMonasebat = TatilvarMonasebat & "روز وقف "
                    Case 22
                        TatilvarMonasebat = TatilvarMonasebat & "روز بزرگداشت شهدا ( سالروز صدور فرمان حضرت امام خميني (ره) مبني بر تأسيس بنياد شهيد انقلاب اسلامي - 1358 هـ ش)"
                    Case 24
                        TatilvarMonasebat = TatilvarMonasebat & "برگزاري انتخابات اولين دورة مجلس شوراي اسلامي (1358 هـ ش)"
                    Case 25
                        TatilvarMonasebat = TatilvarMonasebat & "بمباران شيميايي حلبچه به توسط ارتش بعث عراق (1366 هـ ش)"
                    Case 29
                        TatilvarMonasebat = TatilvarMonasebat & "روز ملي شدن صنعت نفت ايران (1329 هـ ش)"
                    Case Else
                End Select
        End Select
        'Ghamari Monasebat
        Select Case mGhamariMonth
            ' Lunar occasions are written only to TatilvarMazhabi, which ends up in mMazhabi.
            Case 1
                Select Case mGhamariDay
                    Case 9
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: تاسوعاي حسيني"
                    Case 10
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: عاشوراي حسيني"
                    Case 12
                        TatilvarMazhabi = TatilvarMazhabi & "شهادت حضرت امام زين العابدين عليه السلام (95 هـ ق)"
                    Case 18
                        TatilvarMazhabi = TatilvarMazhabi & "تغيير قبلة مسلمين از بيت المقدس به مكة معظمه (2 هـ ق)"
                    Case 25
                        TatilvarMazhabi = TatilvarMazhabi & "شهادت حضرت امام زين العابدين عليه السلام (95 هـ ق) به روايتي "
                    Case Else
                End Select
            Case 2
                Select Case mGhamariDay
                    Case 3
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت امام محمد باقر عليه السلام (57 هـ ق)"
                    Case 7
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت امام موسي كاظم عليه السلام (128 هـ ق)"
                    Case 20
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: اربعين حسيني"
                    Case 28
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: رحلت حضرت رسول اكرم صلي الله عليه و آله (11 هـ ق) – شهادت حضرت امام حسن مجتبي عليه السلام (50 هـ ق) "
                    Case 29
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: شهادت حضرت امام رضا عليه السلام (203 هـ ق )"
                    Case Else
                End Select
            Case 3
                Select Case mGhamariDay
                    Case 1
                        TatilvarMazhabi = TatilvarMazhabi & "هجرت حضرت رسول اكرم صلي الله عليه و آله از مكه به مدينه ( اول محرم سال هجرت، مبدأ گاه شماري هجري قمري)"
                    Case 8
                        TatilvarMazhabi = TatilvarMazhabi & "شهادت حضرت امام حسن عسكري عليه السلام (260 هـ ق)"
                    Case 12
                        TatilvarMazhabi = TatilvarMazhabi & "ميلاد حضرت رسول اكرم صلي الله عليه و آله به روايت اهل سنت "
                    Case 17
                        TatilvarMazhabi = TatilvarMazhabi & "ميلاد حضرت رسول اكرم صلي الله عليه و آله (53 سال قبل از هجرت ) – ميلاد حضرت امام جعفر صادق عليه‌السلام مؤسس مذهب جعفري (83 هـ ق)"
                    Case Else
                End Select
            Case 4
                Select Case mGhamariDay
                    Case 8
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت امام حسن عسكري عليه السلام (232 هـ ق)"
                    Case 10
                        TatilvarMazhabi = TatilvarMazhabi & "وفات حضرت معصومه سلام الله عليها (201 هـ ق)"
                    Case Else
                End Select
            Case 5
                Select Case mGhamariDay
                    Case 5
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت زينب سلام‌الله عليها (5 هـ ق) و روز پرستار و بهورز "
                    Case 13
                        TatilvarMazhabi = TatilvarMazhabi & "شهادت حضرت فاطمه زهرا سلام الله عليها (11 هـ ق) به روايتي"
                    Case Else
                End Select
            Case 6
                Select Case mGhamariDay
                    Case 3
                        TatilvarMazhabi = TatilvarMazhabi & "شهادت حضرت فاطمة زهرا سلام الله عليها (11 هـ ق)"
                    Case 20
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت فاطمة‌زهرا سلام الله عليها (هشتم قبل از هجرت) و روز زن "
                    Case Else
                End Select
            Case 7
                Select Case mGhamariDay
                    Case 1
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت امام محمد باقر عليه‌السلام (57 هـ ق)"
                    Case 3
                        TatilvarMazhabi = TatilvarMazhabi & "شهادت حضرت امام علي النقي الهادي عليه السلام (254 هـ ق)"
                    Case 10
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت امام محمد تقي عليه السلام «جواد الائمه» (195 هـ ق)"
                    Case 13
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: ولادت حضرت امام علي عليه السلام (23 سال قبل از هجرت ) - آغاز ايام البيض (اعتكاف)"
                    Case 15
                        TatilvarMazhabi = TatilvarMazhabi & "وفات حضرت زينب سلام الله عليها (62 هـ ق)"
                    Case 25
                        TatilvarMazhabi = TatilvarMazhabi & "شهادت حضرت امام موسي كاظم عليه السلام (183 هـ ق)"
                    Case 26
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: مبعث حضرت رسول اكرم صلي الله عليه و آله (13 سال قبل از هجرت)"
                    Case Else
                End Select
            Case 8
                Select Case mGhamariDay
                    Case 3
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت امام حسين عليه السلام (4 هـ ق) و روز پاسدار "
                    Case 4
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت ابوالفضل العباس عليه السلام (26 هـ ق) و روز جانباز"
                    Case 5
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت امام زين العابدين عليه السلام (38 هـ ق)"
                    Case 11
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت علي اكبر عليه السلام (33 هـ ق) و روز جوان "
                    Case 15
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: ولادت حضرت قائم عجل الله تعالي فرجه (255 هـ ق) "
                    Case Else
                End Select
            Case 9
                Select Case mGhamariDay
                    Case 10
                        TatilvarMazhabi = TatilvarMazhabi & "وفات حضرت خديجه سلام الله عليها (3 سال قبل از هجرت)"
                    Case 15
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت امام حسن مجتبي عليه‌السلام (3 هـ ق) و روز اكرام "
                    Case 18
                        TatilvarMazhabi = TatilvarMazhabi & "شب قدر "
                    Case 19
                        TatilvarMazhabi = TatilvarMazhabi & "ضربت خوردن حضرت علي عليه السلام (40 هـ ق)"
                    Case 20
                        TatilvarMazhabi = TatilvarMazhabi & "شب قدر"
                    Case 21
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: شهادت حضرت علي عليه السلام (40 هـ ق)"
                    Case 22
                        TatilvarMazhabi = TatilvarMazhabi & "شب قدر "
                    Case 24, 25, 26, 27, 28, 29, 30
                        ' Month 9 has 30 days in DaysOfMonth3, so days 24 to 30 are its last seven
                        ' and contain exactly one Friday: the last Friday of the month.
                        If WeekDayNumber = 7 Then TatilvarMazhabi = TatilvarMazhabi & "روز جهاني قدس (آخرين جمعه ماه رمضان)"
                    Case Else
                End Select
            Case 10
                Select Case mGhamariDay
                    Case 1
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: عيد سعيد فطر "
                    Case 21
                        TatilvarMazhabi = TatilvarMazhabi & "فتح اندلس به دست مسلمانان (92 هـ ق)"
                    Case 25
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: شهادت حضرت امام جعفر صادق عليه السلام (148 هـ ق) "
                    Case Else
                End Select
            Case 11
                Select Case mGhamariDay
                    Case 1
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت معصومه سلام الله عليها (173 هـ ق)و روز ملي دختران "
                    Case 11
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت امام رضا عليه السلام (148 هـ ق)"
                    Case 29
                        TatilvarMazhabi = TatilvarMazhabi & "شهادت حضرت امام محمد تقي عليه السلام «جوادالائمه» (220 هـ ق)"
                    Case Else
                End Select
            Case 12
                Select Case mGhamariDay
                    Case 7
                        TatilvarMazhabi = TatilvarMazhabi & "شهادت حضرت امام محمد باقر عليه السلام (114 هـ ق)"
                    Case 9
                        TatilvarMazhabi = TatilvarMazhabi & "روز عرفه – روز نيايش "
                    Case 10
                        TatilvarMazhabi = TatilvarMazhabi & "تعطيل: عيد سعيد قربان "
                    Case 15
                        TatilvarMazhabi = TatilvarMazhabi & "ولادت حضرت امام علي النقي الهادي عليه‌السلام (212 هـ ق)"
                    Case 18
                        ' This case assigns instead of appending; the string is still empty at
                        ' this point, so the outcome is the same as appending.
                        TatilvarMazhabi = "تعطيل: عيد سعيد غديرخم (10 هـ ق)"
                    Case Else
                End Select
        End Select
        ' Left takes the first six characters, the length of the marker prefix. A Friday (7) sets
        ' IsTatil regardless of the texts.
        If (Left(TatilvarMonasebat, 6) = "تعطيل:" Or Left(TatilvarJahani, 6) = "تعطيل:" Or Left(TatilvarMazhabi, 6) = "تعطيل:") Or (WeekDayNumber = 7) Then IsTatil = True Else IsTatil = False
        ' The prefix is removed after the test so that callers get plain text and IsTatil alone
        ' carries the flag; Replace also strips it from the middle of a joined entry.
        TatilvarMonasebat = Replace(TatilvarMonasebat, "تعطيل:", "")
        TatilvarJahani = Replace(TatilvarJahani, "تعطيل:", "")
        TatilvarMazhabi = Replace(TatilvarMazhabi, "تعطيل:", "")
        ' The ByRef outputs carry each category separately, for callers that need them apart.
        mMelli = TatilvarMonasebat
        mJahani = TatilvarJahani
        mMazhabi = TatilvarMazhabi
        ' The three parts are concatenated directly, so an empty category adds nothing and two
        ' non-empty ones run together.
        Monasebat = TatilvarMonasebat & TatilvarJahani & TatilvarMazhabi
    End Function
End Module
