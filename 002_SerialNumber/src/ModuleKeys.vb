' Filters KeyPress characters for text boxes: each function returns the key to accept it or
' vbNullChar to reject it. IsKeyDate applies IsMaxLength first. It then upper-cases the key and
' allows digits, control keys, '/', '.' and the letters in dateChar. IsMaxLength measures length
' in Shift_JIS bytes through LenB.
Imports System.Runtime.InteropServices

Module ModuleKeys

    ''' <summary>
    ''' Letters accepted by CheckDateKey; lower-case input still matches because IsKeyDate
    ''' upper-cases the key first.
    ''' </summary>
    Public dateChar As Char() = New Char() {"M"c, "T"c, "S"c, "H"c, "R"c}

    Function IsKeyNumeric(ByVal Key As Char) As Char
        ' Backspace, Tab and Enter pass so editing and navigation keys keep working.
        If ((Key >= "0" And Key <= "9") Or Key = vbBack Or Key = vbTab Or Key = vbCr) Then
            Return Key
        Else
            Return vbNullChar
        End If
    End Function

    Function IsKeyNumericWithHyphen(ByVal Key As Char) As Char
        If ((Key >= "0" And Key <= "9") Or Key = "-" Or Key = vbBack Or Key = vbTab Or Key = vbCr) Then
            Return Key
        Else
            Return vbNullChar
        End If
    End Function

    Function IsKeyDate(textBox As TextBox, ByVal Key As Char) As Char

        If IsMaxLength(textBox, Key) = vbNullChar Then
            Return vbNullChar
        End If

        ' Upper-casing lets 'h' match 'H', and the upper-cased key is the one returned.
        Key = Char.ToUpper(Key)
        If Not ((IsKeyNumeric(Key) <> vbNullChar) _
            Or (Key = "/") _
            Or (Key = ".") _
            Or CheckDateKey(Key)) Then

            Return vbNullChar
        Else
            Return Key
        End If

    End Function

    Function CheckDateKey(ByVal key As Char) As Boolean
        For I As Integer = 0 To dateChar.Length - 1
            If key = dateChar(I) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' 入力文字数チェック
    ''' </summary>
    Public Function IsMaxLength(ByRef textBox As TextBox, ByVal key As Char) As Char

        Dim convKey As Char = key

        ' Selected text is cleared first because the key replaces it, so the length is measured
        ' without it. Keys below space (Backspace, Ctrl+C, Ctrl+X...) leave the selection to the box.
        If textBox.SelectionLength > 0 AndAlso key >= " "c Then
            textBox.SelectedText = ""
        End If

        If textBox.MaxLength > 0 Then
            Try
                If key >= " "c Then
                    ' Counts bytes, not characters. With MaxLength 4 and text "ab", a full-width
                    ' character brings the total to 4 and is accepted; a second one would make 6
                    ' and is rejected.
                    If LenB(textBox.Text & key) > textBox.MaxLength Then
                        convKey = vbNullChar
                    End If
                End If
            Catch
            End Try
        End If

        Return convKey
    End Function

    ''' <summary>
    ''' 文字列のバイト数（Shift_JIS に変換したとき）を返す
    ''' </summary>
    Public Function LenB(ByVal Value As String) As Integer
        Return Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(Value)
    End Function

End Module
