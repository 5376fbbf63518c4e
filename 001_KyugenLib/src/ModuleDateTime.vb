' Converts between Gregorian dates, packed integers (year*10000+month*100+day) and Japanese era
' forms, checks year, month and day parts, finds month ends, computes ages, and parses typed date,
' month and time text into integers. Era lookups go through the Gen_Data table, so its rows must
' stay in ascending start order. The ConvertWareki* formatters build their strings from
' SeirekiToWarekiStructure results, while Gengo and the SeirekiToWareki* functions use the .NET
' JapaneseCalendar instead. The Input*ToInteger parsers and WarekiStructureToSeireki report
' failure as -1; EndMonthDay(String) throws.
Imports System.Globalization

''' <summary>
''' Public, so that the programs that reference this library reach its members.
''' </summary>
Public Module ModuleDateTime

#Region "wareki"

    ''' <summary>
    ''' Result of an era lookup: Code -1 with empty strings means no era matched; otherwise yymmdd
    ''' packs era year, month and day, e.g. 60315 for year 6, March 15.
    ''' </summary>
    Structure stReturnWareki
        Dim Code As Integer
        Dim Kigou As String
        Dim ShortKanji As String
        Dim Kanji As String
        Dim yymmdd As Integer
    End Structure

    ''' <summary>
    ''' Walks Gen_Data from the newest row down and takes the first era whose start is on or before
    ''' the input, so the table order decides the match.
    ''' </summary>
    Public Function SeirekiToWarekiStructure(ByVal yyyymmdd As Integer) As stReturnWareki
        Dim wretWarekiStructure As stReturnWareki

        For i As Integer = Gen_Data.Length - 1 To 0 Step -1
            If yyyymmdd >= Gen_Data(i).start_yyyymmdd Then
                wretWarekiStructure.Code = Gen_Data(i).Code
                wretWarekiStructure.Kigou = Gen_Data(i).Kigou
                wretWarekiStructure.ShortKanji = Gen_Data(i).ShortKanji
                wretWarekiStructure.Kanji = Gen_Data(i).Kanji
                ' CInt(20190501 / 10000) = CInt(2019.0501) rounds to 2019, so 2018*10000 is
                ' subtracted and 20240315 becomes 60315. Rounding never lifts the year, because
                ' each start's month-day part is below 5000.
                wretWarekiStructure.yymmdd = yyyymmdd - (CInt(Gen_Data(i).start_yyyymmdd / 10000) - 1) * 10000
                Return wretWarekiStructure
            End If
        Next i

        ' Reached for dates before the first era, e.g. 18000101; yymmdd keeps the input unchanged,
        ' so callers must test Code rather than yymmdd.
        wretWarekiStructure.Code = -1
        wretWarekiStructure.Kigou = ""
        wretWarekiStructure.ShortKanji = ""
        wretWarekiStructure.Kanji = ""
        wretWarekiStructure.yymmdd = yyyymmdd
        Return wretWarekiStructure
    End Function

    ''' <summary>
    ''' Same lookup built from the Date's year, month and day, with the time ignored; on no match
    ''' yymmdd is 0 rather than the input.
    ''' </summary>
    Public Function SeirekiToWarekiStructure(ByVal seireki As Date) As stReturnWareki
        Dim wretWarekiStructure As stReturnWareki
        Dim yyyymmdd As Integer

        If IsDate(seireki) Then
            yyyymmdd = seireki.Year * 10000 + seireki.Month * 100 + seireki.Day
            For i As Integer = Gen_Data.Length - 1 To 0 Step -1
                If yyyymmdd >= Gen_Data(i).start_yyyymmdd Then
                    wretWarekiStructure.Code = Gen_Data(i).Code
                    wretWarekiStructure.Kigou = Gen_Data(i).Kigou
                    wretWarekiStructure.ShortKanji = Gen_Data(i).ShortKanji
                    wretWarekiStructure.Kanji = Gen_Data(i).Kanji
                    wretWarekiStructure.yymmdd = yyyymmdd - (CInt(Gen_Data(i).start_yyyymmdd / 10000) - 1) * 10000
                    Return wretWarekiStructure
                End If
            Next i
        End If

        wretWarekiStructure.Code = -1
        wretWarekiStructure.Kigou = ""
        wretWarekiStructure.ShortKanji = ""
        wretWarekiStructure.Kanji = ""
        wretWarekiStructure.yymmdd = 0
        Return wretWarekiStructure
    End Function

    ''' <summary>
    ''' Reads an era symbol followed by year/month/day, e.g. "H1/01/08": the parts give 10108 and
    ''' adding 1988*10000 gives 19890108. Returns -1 unless there are exactly three slash-separated
    ''' parts and the first character matches a Kigou.
    ''' </summary>
    Public Function WarekiStructureToSeireki(ByVal wareki As String) As Integer
        Dim i As Integer
        Dim WarekiCount As Integer
        Dim WarekiArray() As String
        Dim WarekiDate As Integer
        Dim MyDate As String
        Dim SeirekiDate As Integer
        Dim WarekiCode As Integer
        '   年号コード
        WarekiCode = -1
        '   戻り値
        WarekiDate = -1
        '   和暦部分抽出
        MyDate = Mid(wareki, 2)
        WarekiArray = MyDate.Split("/"c)
        '   入力チェック
        If WarekiArray.Length = 3 Then
            '   年号コードセット
            WarekiCount = -1
            i = 0
            ' Scanning stops at the table end or at a row with an empty Kigou; only the input's
            ' first character is compared.
            Do While i < Gen_Data.Length AndAlso Gen_Data(i).Kigou <> ""
                If wareki(0) = Gen_Data(i).Kigou Then
                    WarekiCount = i
                End If
                i = i + 1
            Loop
            ' Each part goes through Trim and CInt, so a non-numeric part throws instead of
            ' returning -1.
            If WarekiCount >= 0 Then
                '   和暦年月日にセット
                SeirekiDate = CInt(WarekiArray(0).Trim) * 10000 + CInt(WarekiArray(1).Trim) * 100 + CInt(WarekiArray(2).Trim)
                '   西暦に変更し 戻り値にセット
                WarekiCode = SeirekiDate + (CInt(Gen_Data(WarekiCount).start_yyyymmdd / 10000) - 1) * 10000
                WarekiDate = WarekiCode
            End If
        End If
        Return (WarekiDate)
    End Function

    Structure stWareki
        Public Code As Integer
        Public Kigou As String
        Public ShortKanji As String
        Public Kanji As String
        Public start_yyyymmdd As Integer

        Sub New(
                ByVal _code As Integer,
                ByVal _kigou As String,
                ByVal _shortkanji As String,
                ByVal _kanji As String,
                ByVal _yyyymmdd As Integer)
            '   年号コード
            Code = _code
            '   年号記号
            Kigou = _kigou
            '   年号漢字 略記
            ShortKanji = _shortkanji
            '   年号漢字
            Kanji = _kanji
            '   開始日西暦
            start_yyyymmdd = _yyyymmdd
        End Sub
    End Structure

    ''' <summary>
    ''' SeirekiToWarekiStructure relies on ascending start order, so a new era goes last. Symbols
    ''' must stay single characters, because WarekiStructureToSeireki compares only the input's
    ''' first character.
    ''' </summary>
    Public Gen_Data As stWareki() = {
                                    New stWareki(1, "M", "明", "明治", 18680908),
                                    New stWareki(3, "T", "大", "大正", 19120730),
                                    New stWareki(5, "S", "昭", "昭和", 19261225),
                                    New stWareki(7, "H", "平", "平成", 19890108),
                                    New stWareki(9, "R", "令", "令和", 20190501)}

    ''' <summary>
    ''' 日付から和暦表示した文字列を返します。
    ''' </summary>
    ''' <param name="wkDate">西暦日付</param>
    ''' <returns>「年号 和暦」</returns>
    ''' <remarks></remarks>
    Public Function Gengo(ByVal wkDate As Date) As String
        ' A new ja-JP CultureInfo is built on each call, so its calendar can be switched to
        ' JapaneseCalendar without changing any shared culture object.
        Dim cInfo As CultureInfo = New CultureInfo("ja-JP")
        Dim str As String = ""

        cInfo.DateTimeFormat.Calendar = New JapaneseCalendar()
        ' Gen_Data plays no part here; 2024/03/15 gives "令和06年", the era name plus a two-digit era
        ' year.
        str = wkDate.ToString("ggyy年", cInfo)

        Return str
    End Function

    ''' <summary>
    ''' 日付から和暦表示した文字列を返します。
    ''' </summary>
    ''' <param name="wkDate">西暦日付</param>
    ''' <returns>「年号 和暦年月日」</returns>
    ''' <remarks></remarks>
    Public Function SeirekiToWareki(ByVal wkDate As Date) As String
        Dim cInfo As CultureInfo = New CultureInfo("ja-JP")
        Dim str As String = ""

        cInfo.DateTimeFormat.Calendar = New JapaneseCalendar()
        str = wkDate.ToString("ggyy年MM月dd日", cInfo)

        Return str
    End Function

    ''' <summary>
    ''' 日付から和暦表示した文字列を返します。
    ''' </summary>
    ''' <param name="wkDate">西暦日付</param>
    ''' <returns>「年号 和暦年月日」</returns>
    ''' <remarks></remarks>
    Public Function SeirekiToWarekiggyyMdd(ByVal wkDate As Date) As String
        Dim cInfo As CultureInfo = New CultureInfo("ja-JP")
        Dim str As String = ""

        cInfo.DateTimeFormat.Calendar = New JapaneseCalendar
        ' The single "M" drops the month's leading zero: 2024/03/15 gives "令和06年3月15日".
        str = wkDate.ToString("ggyy年M月dd日", cInfo)

        Return str
    End Function

    ''' <summary>
    ''' 日付から和暦表示した文字列を返します。
    ''' </summary>
    ''' <param name="wkDate">西暦日付</param>
    ''' <returns>「年号 和暦年」</returns>
    ''' <remarks></remarks>
    Public Function SeirekiToWarekiYear(ByVal wkDate As Date) As String
        Dim cInfo As CultureInfo = New CultureInfo("ja-JP")
        Dim str As String = ""

        cInfo.DateTimeFormat.Calendar = New JapaneseCalendar
        ' The year comes straight from the date with 年度 appended, so 2024/03/15 gives "令和06年度";
        ' the month does not shift the year.
        str = wkDate.ToString("ggyy年度", cInfo)

        Return str
    End Function

#End Region

#Region "check Date"

    ''' <summary>
    ''' 年の範囲チェック
    ''' </summary>
    ''' <param name="MyYear">年</param>
    ''' <returns>年 [正常]　　FALSE [異常]</returns>
    ''' <remarks></remarks>
    Public Function CheckYear(ByRef MyYear As Integer)
        '   数字
        If IsNumeric(MyYear) = False Then
            '   Return
            CheckYear = False
            Exit Function
        End If

        '   範囲
        If MyYear <= 1900 Or MyYear >= 2100 Then
            '   Return
            CheckYear = False
            ' Valid years are 1901 to 2099; 1900 and 2100 fail. With no declared return type the
            ' function returns Object, either the year or Boolean False, and callers must tell the
            ' two apart.
            Exit Function
        End If

        '   Return
        CheckYear = MyYear

    End Function

    ''' <summary>
    ''' 月の範囲チェック
    ''' </summary>
    ''' <param name="MyMonth">月</param>
    ''' <returns>月 [正常]　　FALSE [異常]</returns>
    ''' <remarks></remarks>
    Public Function CheckMonth(ByRef MyMonth As Integer)
        '   数字
        If IsNumeric(MyMonth) = False Then
            '   Return
            CheckMonth = False
            Exit Function
        End If

        '   範囲
        If MyMonth < 1 Or MyMonth > 12 Then
            '   Return
            CheckMonth = False
            Exit Function
        End If

        '   Return
        CheckMonth = MyMonth

    End Function

    ''' <summary>
    ''' 日の範囲チェック
    ''' </summary>
    ''' <param name="MyYear">年</param>
    ''' <param name="MyMonth">月</param>
    ''' <param name="MyDay">日</param>
    ''' <returns>日 [正常]　　FALSE [異常]</returns>
    ''' <remarks></remarks>
    Public Function CheckDay(ByRef MyYear As Integer, ByRef MyMonth As Integer, ByRef MyDay As Integer)
        '   数字
        If IsNumeric(MyDay) = False Then
            '   Return
            CheckDay = False
            Exit Function
        End If

        '   範囲
        If MyDay < 1 Or MyDay > 31 Then
            '   Return
            CheckDay = False
            Exit Function
        End If

        '   日付に変換
        MyDay = CShort(MyDay)
        ' IsDate on the "year/month/day" text rejects days missing from that month: (2024, 2, 29)
        ' returns 29, (2023, 2, 29) returns False.
        If IsDate(MyYear & "/" & MyMonth & "/" & MyDay) = False Then
            '   Return
            CheckDay = False
            Exit Function
        End If

        '   Return
        CheckDay = MyDay
    End Function

#End Region

#Region "getDate"

    ''' <summary>
    ''' 年月から月末を返します。
    ''' </summary>
    ''' <param name="yyyymm">yyyy/MM</param>
    ''' <returns></returns>
    Public Function EndMonthDay(ByRef yyyymm As String) As Date
        Dim d As Date

        ' "/01" is appended and the text parsed with the current culture: "2024/02" becomes
        ' 2024/02/01, then 2024/03/01, then 2024/02/29. Text that does not parse raises
        ' ArgumentException.
        If DateTime.TryParse(yyyymm & "/01", d) = False Then
            Throw New ArgumentException("日付が不正です。yyyy/MMを指定してください。")
        End If

        Return d.AddMonths(1).AddDays(-1)
    End Function

    ''' <summary>
    ''' 月末を取得する。
    ''' </summary>
    ''' <param name="d">日付</param>
    ''' <returns>月末日付</returns>
    ''' <remarks></remarks>
    Public Function EndMonthDay(ByRef d As Date) As Date

        '   月の初日の作成
        Dim firstDay As Date = d.AddDays(-(d.Day - 1))

        '   翌月の初日作成
        Dim nextfirstDay As Date = firstDay.AddMonths(1)

        '   翌月の初日に-1日を足して、翌月末日 == 当月末日を返す。
        Return nextfirstDay.AddDays(-1)
    End Function


#End Region

#Region "GetAge"

    ''' <summary>
    ''' 年齢を取得する
    ''' </summary>
    ''' <param name="Birthday">誕生日</param>
    ''' <returns>誕生日の年齢</returns>
    ''' <remarks></remarks>
    Public Function GetAge(ByRef Birthday As Date) As Integer
        '   誕生日の年月日
        Dim b1 As Date
        Dim b1Year As Integer

        '   本日
        Dim t1 As Date = Today
        Dim t1Year As Integer = t1.Year

        Dim t3 As Date = Date.Parse(Today.Year & "/" & Today.Month & "/" & Today.Day)

        '   誕生日
        b1Year = Birthday.Year
        b1 = Date.Parse(Birthday.Year & "/" & Birthday.Month & "/" & Birthday.Day)

        ' wf becomes 1 while this year's birthday is still ahead: someone born 2000/05/10 has a
        ' birthday on 2024/05/10, so on 2024/03/01 the difference is negative and the age is 24 -
        ' 1 = 23. AddYears turns February 29 into February 28 in non-leap years.
        Dim wf As Integer = 0
        '   今年の誕生日と今日の差を求める（まだ来ていなければ1歳引く）
        If DateDiff(DateInterval.Day, b1.AddYears(t1Year - b1Year), t3) < 0 Then wf = 1

        '   年齢を返す
        Return t1Year - b1Year - wf
    End Function

    ''' <summary>
    ''' Time elapsed between two dates; tMinus is True when the base date came first and the two
    ''' were swapped.
    ''' </summary>
    Structure stBirthDay
        Dim tMinus As Boolean
        Dim tYear As Long
        Dim tMonth As Long
        Dim tDay As Long
    End Structure

    ''' <summary>
    ''' 生年月日から年齢・月数・日数を取得する
    ''' </summary>
    ''' <param name="BirthDay">生年月日 ※ｙｙｙｙＭＭｄｄ</param>
    ''' <param name="baseDate">基準になる日付</param>
    ''' <returns>年齢 月数 日数　 ※ マイナス値の場合は 月数を基準とする</returns>
    ''' <remarks></remarks>
    Public Function GetAge(ByVal BirthDay As Integer, ByVal baseDate As Date) As stBirthDay
        ' Double division then CInt rounding: 19851225 gives CInt(1985.1225) = 1985,
        ' CInt(198512.25 Mod 100) = 12, and 25. For a real date the fractions stay under 0.5, so
        ' no part rounds up.
        Dim mySeireki As Integer = CInt(BirthDay / 10000)
        Dim myMonth As Integer = CInt(BirthDay / 100 Mod 100)
        Dim myDay As Integer = BirthDay Mod 100

        Try
            Dim tDate As New Date(mySeireki, myMonth, myDay)

            Return GetAge(tDate, baseDate)

        Catch ex As Exception
            '   Error Msg
            Console.Write(ex.Message)
        End Try

        ' When the parts form no date, New Date throws, the message goes to the console and
        ' Nothing yields an all-zero stBirthDay, the same as a birth date equal to the base date.
        Return Nothing

    End Function

    ''' <summary>
    ''' Counts whole years, then months, then days from Birthday to baseDate. Birthday is ByRef, so
    ''' when the dates are swapped the caller's variable receives the base date.
    ''' </summary>
    Public Function GetAge(ByRef Birthday As Date, ByVal baseDate As Date) As stBirthDay
        Dim myDate As Date
        Dim myRet As New stBirthDay

        '   誕生日＞基準日にする
        If DateTime.Compare(baseDate, Birthday) < 0 Then
            myDate = baseDate
            baseDate = Birthday
            Birthday = myDate
            myRet.tMinus = True
        Else
            myRet.tMinus = False
        End If

        '   生年月日と基準日との差を求めます
        myRet.tYear = (DateDiff("m", Birthday, baseDate)) \ 12  '   年数
        ' Born 2000/05/10 with base 2024/03/20: 286 months give 23 years; the base moves to
        ' 2001/03/20, leaving 10 months, then to 2000/05/20, leaving 10 days.
        baseDate = DateAdd("yyyy", -myRet.tYear, baseDate)
        myRet.tMonth = DateDiff("m", Birthday, baseDate)    '   月数
        baseDate = DateAdd("m", -myRet.tMonth, baseDate)
        myRet.tDay = DateDiff("d", Birthday, baseDate)  '   日数

        '   調整(日数がマイナス値 もしくは 月数がマイナス値 の場合)
        If myRet.tDay < 0 Then
            '   月数から1月マイナスする
            myRet.tMonth -= 1
            ' Born 2000/05/20 with base 2024/05/10: 24 years, 0 months and -10 days; the month
            ' drops to -1, the base moves to 2000/06/10 so the days become 21, and the borrow
            ' below gives 23 years 11 months.
            baseDate = DateAdd("m", 1, baseDate)
            myRet.tDay = DateDiff("d", Birthday, baseDate)
            '   月数がマイナス値の場合
            If myRet.tMonth < 0 Then
                '   年数から1年マイナスし、月数に12を足す
                myRet.tYear -= 1
                myRet.tMonth = 12 + myRet.tMonth
            End If

        End If

        GetAge = myRet

    End Function

#End Region

#Region "getLastDate"
    '   今月の末日を返す
    Public Function GetLastDate(ByRef nDate As Date) As Date
        ' Builds the first of the month from text, adds a month and steps back a day, so the
        ' result is at midnight, whereas EndMonthDay(Date) keeps the input's time of day.
        If IsDate(nDate) Then
            GetLastDate = DateAdd(DateInterval.Day,
                                  -1,
                                  DateAdd(DateInterval.Month,
                                          1,
                                          CDate(nDate.Year & "/" & nDate.Month & "/1")))
        Else
            Dim emptyDate As Date
            GetLastDate = emptyDate
        End If
    End Function

    Public Function GetLastMonth(ByRef nDate As Date) As Date
        If IsDate(nDate) Then
            ' AddMonths clamps to the shorter month: 2024/03/31 gives 2024/02/29.
            Return nDate.AddMonths(-1)
        Else
            Dim emptyDate As Date
            Return emptyDate
        End If
    End Function
#End Region


#Region "ConvertDate"

    ''' <summary>
    ''' 日付をInt32（yyyymmdd） に変換する
    ''' </summary>
    ''' <param name="InputDate">入力日付</param>
    ''' <returns>yyyymmdd</returns>
    ''' <remarks></remarks>
    Public Function InputDateToInteger(ByVal InputDate As String) As Integer

        '   戻り値
        Dim myDate As String = InputDate.Trim
        ' -1 is the result for any input that cannot be read. Dots become slashes first, so
        ' "2004.01.10" takes the slash path.
        Dim myResult As Integer = -1
        '   西暦チェック OK flag
        Dim myFlag As Boolean = False

        '   「.」 to 「/」
        myDate = myDate.Replace(".", "/")

        '<<  西暦チェック（スラッシュ無し 数字で8桁の場合）   >>
        '      例）20040110
        If IsNumeric(myDate) Then
            '   変換 数字に
            Dim tempDate As Integer = CInt(myDate)

            ' "20040110" splits into CInt(2004.011) = 2004, CInt(200401.1 Mod 100) = 1 and 10, and
            ' is parsed as "2004/1/10". An impossible date such as 20040231 returns -1 without
            ' trying the other paths. The CInt above is outside this Try, so digits beyond Integer
            ' range throw.
            Try
                '   Date型に変換
                Dim tmpdate As Date = Date.Parse(CInt(tempDate / 10000).ToString _
                                        & "/" & CInt(tempDate / 100 Mod 100).ToString _
                                        & "/" & (tempDate Mod 100).ToString)

                myResult = tmpdate.Year * 10000 + tmpdate.Month * 100 + tmpdate.Day

                '   Return
                Return myResult

            Catch ex As Exception
                '   Err Msg
                '   Return
                Return myResult
            End Try

        End If

        '<<  西暦チェック（スラッシュ付き <1979/4/30>）   >>
        Try
            '   Date型に変換
            Dim tmpdate As Date = Date.Parse(myDate)
            ' Accepts any text Date.Parse reads under the current culture, ignoring its time:
            ' "1979/4/30" gives 19790430.
            myResult = tmpdate.Year * 10000 + tmpdate.Month * 100 + tmpdate.Day

            '   Return
            Return myResult

        Catch ex As Exception

            '   Err Msg
            myFlag = True

        End Try

        '<<  西暦チェック（リターン */*/* / 空白 ）   >>
        If myFlag = True Then Return (myResult)

        '<<  和暦チェック    >>
        '   年号計算
        myResult = WarekiStructureToSeireki(myDate)
        Return (myResult)
    End Function


    ''' <summary>
    ''' 年月をInt32(yyyymm）に変換する
    ''' </summary>
    ''' <param name="InputMonth">年月</param>
    ''' <returns>yyyymm</returns>
    ''' <remarks></remarks>
    Public Function InputMonthToInteger(ByVal InputMonth As String) As Integer

        '   戻り値
        Dim myDate As String = InputMonth.Trim
        ' Replacing dots before IsNumeric keeps "2004.10" from being taken as the number 2004.1.
        Dim myResult As Integer = -1
        '   西暦チェック OK flag
        Dim myFlag As Boolean = False

        '   「.」 to 「/」
        myDate = myDate.Replace(".", "/")

        '<<  西暦チェック（yyyymm）   >>
        '      例）200410
        If IsNumeric(myDate) Then
            '   変換 数字に
            Dim tempDate As Integer = CInt(myDate)

            ' "200410" gives CInt(2004.1) = 2004 and month 10, is parsed as "2004/10/1" and
            ' returns 200410. A month of 13 fails the parse and returns -1.
            Try
                '   Date型に変換
                Dim d As Date = Date.Parse(CInt(tempDate / 100).ToString _
                                        & "/" & (tempDate Mod 100).ToString _
                                        & "/1")

                myResult = d.Year * 100 + d.Month

                '   Return
                Return myResult

            Catch ex As Exception
                '   Err Msg
                '   Return
                Return myResult
            End Try

        End If

        '<<  西暦チェック（yyyy/mm）   >>
        Try
            '   Date型に変換
            Dim d As Date = Date.Parse(myDate & "/1")
            myResult = d.Year * 100 + d.Month

            '   Return
            Return myResult

        Catch ex As Exception

            '   Err Msg
            myFlag = True

        End Try

        '<<  西暦チェック（リターン */*/* / 空白 ）   >>
        If myFlag = True Then Return (myResult)

        '<<  和暦チェック    >>
        '   年号計算
        myResult = WarekiStructureToSeireki(myDate)
        Return (myResult)
    End Function

    ''' <summary>
    ''' 時刻をint（例1030）に変換する
    ''' </summary>
    ''' <param name="InputTime">入力時刻</param>
    ''' <returns>時刻</returns>
    ''' <remarks></remarks>
    Public Function InputTimeToInteger(ByVal InputTime As String) As Integer
        ' 戻り値
        Dim myTime As String = InputTime.Trim
        ' Replacing dots first makes "10.30" non-numeric, so it is parsed as the time 10:30 and
        ' gives 1030.
        Dim myResult As Integer = -1

        ' 「.」 to 「:」
        myTime = myTime.Replace(".", ":")

        ' Int時間
        If IsNumeric(myTime) Then
            Dim tmpTime As Integer = CInt(myTime)

            ' One or two characters are read as whole hours: "9" and "09" both give 900. Hours or
            ' minutes that form no time, such as "25" or "975", fail the parse and return -1.
            Try
                If myTime.Length <= 2 Then
                    ' 1時台の場合「9」などはここに来る 「09」はここに来ない
                    Dim tmpDate As Date = Date.Parse(tmpTime.ToString _
                                         & ":00")

                    myResult = tmpDate.Hour * 100 + tmpDate.Minute
                    Return myResult
                Else
                    ' 10時台の場合「1030」になるので時と分に分けて変換する

                    Dim tmpDate As Date = Date.Parse((tmpTime \ 100).ToString _
                                            & ":" & (tmpTime Mod 100).ToString)

                    ' Three or more digits split into hours and minutes: "1030" gives 1030 and
                    ' "930" gives 930, while "2400" fails and returns -1. Midnight returns 0,
                    ' which differs from the failure value.
                    myResult = tmpDate.Hour * 100 + tmpDate.Minute
                    Return myResult
                End If

            Catch ex As Exception
                '   Err Msg
                '   Return
                Return myResult
            End Try
        End If

        ' 時刻を「.」から「:」に変換
        myTime = myTime.Replace(".", ":")

        ' Datetime
        If IsDate(myTime) Then
            ' Only hour and minute are kept, so "10:30:45" and "2024/03/15 10:30" both give 1030.
            Dim tmpDate As Date = Date.Parse(myTime)

            myResult = tmpDate.Hour * 100 + tmpDate.Minute
            Return myResult
        End If

        '   時刻でない入力
        Return myResult
    End Function

    ''' <summary>
    ''' 日付から和暦表示した文字列を返します。
    ''' </summary>
    ''' <param name="yyyymm">yyyymm(西暦)</param>
    ''' <returns>和暦文字列</returns>
    ''' <remarks></remarks>
    Public Function ConvertWarekiMonth(ByVal yyyymm As Integer) As String

        '   戻り値
        Dim myRetWareki As String = ""

        If yyyymm = 0 Then Return (myRetWareki)

        Dim myWareki As stReturnWareki = SeirekiToWarekiStructure(yyyymm * 100 + 1)

        '   Return
        If myWareki.Code > 0 AndAlso myWareki.yymmdd < 1000000 Then
            ' Day 01 is added before the lookup, so 202403 gives yymmdd 60301 and "R  6. 3", with
            ' year and month padded to width 2. Era years of 100 or more, e.g. 212001, fail the
            ' yymmdd test and give "".
            myRetWareki = myWareki.Kigou & " " & (CInt(myWareki.yymmdd / 10000)).ToString.PadLeft(2) & "." & (CInt(myWareki.yymmdd / 100 Mod 100)).ToString.PadLeft(2)
        End If

        Return (myRetWareki)

    End Function

    ''' <summary>
    ''' 日付から和暦表示した文字列を返します。
    ''' </summary>
    ''' <param name="seirekiDate">日付(西暦)</param>
    ''' <returns>和暦文字列</returns>
    ''' <remarks></remarks>
    Public Function ConvertWarekiDate(ByVal seirekiDate As Date, ByVal Digit As Boolean, ByVal Kanji As Boolean) As String

        '   戻り値
        Dim myRetWareki As String = ""

        Dim myWareki As stReturnWareki = SeirekiToWarekiStructure(seirekiDate)

        '   Return
        If myWareki.Code > 0 Then
            ' For 2024/03/15, Digit False gives "R6.3.15" or "R6年3月15日", and Digit True gives "R
            ' 6. 3.15" or "令和 6年 3月15日". Only that last form uses the full era name, and a date
            ' before the first era gives "".
            If Digit = False Then
                If Kanji = False Then
                    myRetWareki = myWareki.Kigou & (myWareki.yymmdd \ 10000).ToString & "." & (myWareki.yymmdd \ 100 Mod 100).ToString & "." & (myWareki.yymmdd Mod 100).ToString
                Else
                    myRetWareki = myWareki.Kigou & (myWareki.yymmdd \ 10000).ToString & "年" & (myWareki.yymmdd \ 100 Mod 100).ToString & "月" & (myWareki.yymmdd Mod 100).ToString & "日"
                End If
            Else
                If Kanji = False Then
                    myRetWareki = myWareki.Kigou & (myWareki.yymmdd \ 10000).ToString.PadLeft(2) & "." & (myWareki.yymmdd \ 100 Mod 100).ToString.PadLeft(2) & "." & (myWareki.yymmdd Mod 100).ToString.PadLeft(2)
                Else
                    myRetWareki = myWareki.Kanji & (myWareki.yymmdd \ 10000).ToString.PadLeft(2) & "年" & (myWareki.yymmdd \ 100 Mod 100).ToString.PadLeft(2) & "月" & (myWareki.yymmdd Mod 100).ToString.PadLeft(2) & "日"
                End If
            End If
        End If

        Return (myRetWareki)

    End Function

    ''' <summary>
    ''' 日付から和暦表示した文字列を返します。
    ''' </summary>
    ''' <param name="yyyymmdd">日付(西暦)</param>
    ''' <returns>和暦文字列</returns>
    ''' <remarks></remarks>
    Public Function ConvertWarekiDate(ByVal yyyymmdd As Integer) As String

        '   戻り値
        Dim myRetWareki As String = ""

        If yyyymmdd = 0 Then Return (myRetWareki)

        Dim myWareki As stReturnWareki = SeirekiToWarekiStructure(yyyymmdd)

        '   Return
        If myWareki.Code > 0 Then
            ' 20240315 gives "R  6. 3.15"; unlike ConvertWarekiMonth, there is no limit on
            ' era-year width.
            myRetWareki = myWareki.Kigou & " " & (CInt(myWareki.yymmdd / 10000)).ToString.PadLeft(2) & "." & (CInt(myWareki.yymmdd / 100 Mod 100)).ToString.PadLeft(2) & "." & (myWareki.yymmdd Mod 100).ToString.PadLeft(2)
        End If

        Return (myRetWareki)

    End Function

#End Region

End Module
