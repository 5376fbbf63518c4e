' Works with residence category codes 1 to 4, which match the non-None members of enumKyoju. It
' turns a code into a checked code or a one-character label, and derives the code from an array of
' radio buttons. None and any other value give -1 or an empty string.
Imports System.Windows.Forms
Module ModuleKyojuKubun

    Public Enum enumKyoju
        None = 0
        Sintiku = 1
        Zoutiku = 2
        Nintei = 3
        Jisin = 4
    End Enum
    ''' <summary>
    ''' 居住区分の値を取得する
    ''' </summary>
    ''' <param name="KyojuKubun"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetKyojuKubun(ByVal KyojuKubun As Integer) As Integer
        ' -1 marks any value outside 1 to 4, including enumKyoju.None, so it can't be mistaken for
        ' a valid code.
        Dim ret_value As Integer = -1

        If KyojuKubun = 1 Then
            ret_value = 1
        ElseIf KyojuKubun = 2 Then
            ret_value = 2
        ElseIf KyojuKubun = 3 Then
            ret_value = 3
        ElseIf KyojuKubun = 4 Then
            ret_value = 4
        End If

        Return ret_value
    End Function

    ''' <summary>
    ''' 居住区分の文字列を取得する
    ''' </summary>
    ''' <param name="KyojuKubun"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetStrKyojuKubun(ByVal KyojuKubun As Integer) As String
        Dim ret_value As String = ""

        If KyojuKubun = 1 Then
            ret_value = "住"
        ElseIf KyojuKubun = 2 Then
            ret_value = "増"
        ElseIf KyojuKubun = 3 Then
            ret_value = "認"
        ElseIf KyojuKubun = 4 Then
            ret_value = "震"
        End If

        Return ret_value
    End Function

    ''' <summary>
    ''' 居住区分のラジオボタン状態を数値で取得する
    ''' </summary>
    ''' <param name="KyojuKubun"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function SetKyojuKubun(ByVal KyojuKubun() As Control) As Integer
        Dim ret As Integer = -1

        ' The array index decides the code as I + 1, so a checked third element returns 3,
        ' matching Nintei. Entries that are not RadioButtons are skipped but still use up a
        ' position, and with nothing checked the result stays -1.
        For I As Integer = LBound(KyojuKubun) To UBound(KyojuKubun)

            If TypeOf KyojuKubun(I) Is RadioButton Then
                Dim RdoControl As RadioButton = CType(KyojuKubun(I), RadioButton)

                If RdoControl.Checked = True Then
                    ret = I + 1
                    Exit For
                End If

            End If
        Next

        Return ret
    End Function

End Module
