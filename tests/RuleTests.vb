Imports Xunit

''' <summary>
''' The rules that the jobs rest on: the my-number check digit, the stored-number encryption, the era
''' dates of every date box, the age and time conversions beside them, and the key filters of the input forms.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub MyNumberCheckDigitAcceptsOnlyTheRightTwelfthDigit()
        Assert.True(SerialNumber.ModuleMyNumber.CheckMyNumber("123456789018"))
        Assert.False(SerialNumber.ModuleMyNumber.CheckMyNumber("123456789017"))
        Assert.False(SerialNumber.ModuleMyNumber.CheckMyNumber("12345678901"))
        Assert.False(SerialNumber.ModuleMyNumber.CheckMyNumber("12345678901A"))
        ' A space, sign or point passes IsNumeric but is no digit.
        Assert.False(SerialNumber.ModuleMyNumber.CheckMyNumber("12345678901."))
        Assert.Equal(0, SerialNumber.ModuleMyNumber.check_digit(" 1234567890"))
    End Sub

    <Fact>
    Public Sub StoredNumberDecryptsToItselfAndGarbageToEmpty()
        Dim stored As String = SerialNumber.ClassEncrypt.EncryptString("123456789018")
        Assert.NotEqual("123456789018", stored)
        Assert.Equal("123456789018", KyugenLib.ClassEncrypt.DecryptString(stored))
        Assert.Equal("", SerialNumber.ClassEncrypt.DecryptString("not a stored number"))
    End Sub

    <Fact>
    Public Sub EraDatesConvertBothWaysAcrossTheEraChange()
        Assert.Equal(20240115, KyugenLib.ModuleDateTime.InputDateToInteger("R6/01/15"))
        Assert.Equal(20190430, KyugenLib.ModuleDateTime.InputDateToInteger("H31.4.30"))
        Assert.Equal(20240115, KyugenLib.ModuleDateTime.InputDateToInteger("20240115"))
        Assert.Equal(-1, KyugenLib.ModuleDateTime.InputDateToInteger("X6/01/15"))
        Assert.Equal("R 1. 5. 1", KyugenLib.ModuleDateTime.ConvertWarekiDate(#5/1/2019#, True, False))
        Assert.Equal("H31.4.30", KyugenLib.ModuleDateTime.ConvertWarekiDate(#4/30/2019#, False, False))
        Assert.Equal("", KyugenLib.ModuleDateTime.ConvertWarekiDate(#1/1/1800#, False, False))
    End Sub

    <Fact>
    Public Sub AgeWaitsForThisYearsBirthdayAndATimeThatIsNoneGivesMinusOne()
        Assert.Equal(29, KyugenLib.ModuleDateTime.GetAge(Today.AddYears(-30).AddDays(1)))
        Assert.Equal(-1, KyugenLib.ModuleDateTime.InputTimeToInteger("25"))
        Assert.Equal(-1, KyugenLib.ModuleDateTime.InputTimeToInteger("975"))
        Assert.Equal(-1, KyugenLib.ModuleDateTime.InputTimeToInteger("ab"))
    End Sub

    <Fact>
    Public Sub KeyFiltersDropWhatTheBoxCannotTake()
        Assert.Equal("5"c, SerialNumber.ModuleKeys.IsKeyNumeric("5"c))
        Assert.Equal(vbBack, SerialNumber.ModuleKeys.IsKeyNumeric(vbBack.Chars(0)).ToString)
        Assert.Equal(vbNullChar, SerialNumber.ModuleKeys.IsKeyNumeric("a"c).ToString)
        Using box As New TextBox With {.MaxLength = 4, .Text = "あ"}
            Assert.Equal("R"c, SerialNumber.ModuleKeys.IsKeyDate(box, "r"c))
            Assert.Equal(vbNullChar, SerialNumber.ModuleKeys.IsKeyDate(box, "x"c).ToString)
            box.Text = "ああ"
            Assert.Equal(vbNullChar, SerialNumber.ModuleKeys.IsMaxLength(box, "1"c).ToString)
            ' Backspace and Ctrl+X leave the selected text to the box, which deletes or cuts it itself.
            box.Select(0, 1)
            Assert.Equal(vbBack, SerialNumber.ModuleKeys.IsKeyDate(box, vbBack.Chars(0)).ToString)
            Assert.Equal(ChrW(24), SerialNumber.ModuleKeys.IsMaxLength(box, ChrW(24)))
            Assert.Equal("ああ", box.Text)
        End Using
    End Sub

End Class
