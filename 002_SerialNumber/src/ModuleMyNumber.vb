''' <summary>
''' Validates a 12-digit individual number by recomputing a check digit from its first 11 digits.
''' CheckMyNumber filters the input, passes that 11-digit prefix to check_digit, and compares the
''' result with the final digit.
''' </summary>
Module ModuleMyNumber

    ''' <summary>
    ''' チェックデジット算出用関数
    ''' </summary>
    ''' <param name="myNumber">個人番号：文字列</param>
    ''' <returns>チェックデジットを返す：Integer</returns>
    ''' <remarks></remarks>
    Public Function check_digit(ByVal myNumber As String) As Integer
        Dim num As Integer
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer
        Dim x As Integer
        Dim tmp As Integer
        Dim rtnValue As Boolean

        '数字だけでない場合（空白・符号・小数点を含む場合）、0を返す。
        rtnValue = IsNumeric(myNumber) AndAlso Not myNumber Like "*[!0-9]*"
        ' IsNumeric alone would accept blanks, signs and decimal points, so the Like test is
        ' needed to reject them; any such input yields 0.
        If rtnValue = False Then
            Return 0
        End If
        '文字列の長さが11でない場合、0を返す
        If Len(myNumber) <> 11 Then
            Return 0

        End If
        '変数i を1から11まで1ずつ増やす処理
        For i = 1 To 11
            '文字列末尾からi文字目を抽出
            x = CInt(Left(Microsoft.VisualBasic.Right(myNumber, i), 1))
            ' Digits are weighted from the right: positions 1 to 6 get weights 2 to 7, and
            ' positions 7 to 11 get weights 2 to 6.
            If 1 <= i And i <= 6 Then
                n = i + 1
            Else
                n = i - 5
            End If
            num = num + (x * n)
        Next
        j = num Mod 11

        ' A remainder of 0 or 1 maps to a check digit of 0. Example: for "00000000001" only the
        ' rightmost digit counts, so num = 1 × 2 = 2, j = 2 and the check digit is 11 − 2 = 9.
        If j <= 1 Then
            tmp = 0
        Else
            tmp = 11 - j
        End If

        check_digit = tmp
    End Function


    ''' <summary>
    ''' 個人番号をチェックデジットと比較する関数
    ''' </summary>
    ''' <param name="myNumber">個人番号：文字列</param>
    ''' <returns>一致する場合「True」、一致しない場合「False」を返す : Boolean</returns>
    ''' <remarks></remarks>
    Public Function CheckMyNumber(ByVal myNumber As String) As Boolean

        Dim cd As Integer
        Dim rtn As Boolean

        ' 数値かどうかは IsNumericを使い、空白・符号・小数点など数字以外の文字は Like で除く
        If IsNumeric(myNumber) = True AndAlso myNumber.Length = 12 AndAlso Not myNumber Like "*[!0-9]*" Then
            ' チェックデジットと比較する
            cd = check_digit(myNumber.Substring(0, 11))
            ' The twelfth character is converted to a number for this comparison. rtn keeps its
            ' default False when the length, digit-only or check-digit test fails.
            If cd = (myNumber.Substring(11, 1)) Then
                '一致した場合、True
                rtn = True

            End If
        End If
        Return rtn
    End Function

End Module
