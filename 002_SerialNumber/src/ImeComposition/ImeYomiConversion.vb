Imports System.Runtime.InteropServices

Namespace ImeComposition
''' <summary>
''' 氏名欄に IME で入力した文字の読みを、ふりがな欄（テキストボックスまたはグリッドのセル）に全角カタカナで書き足す。
''' Enabled の間だけ氏名欄のウィンドウメッセージ（WM_IME_COMPOSITION）を受け取る。
''' </summary>
Public Class ImeYomiConversion
    Inherits NativeWindow

    Private Const WM_IME_COMPOSITION As Integer = &H10F
    Private Const GCS_RESULTREADSTR As Integer = &H200   '確定した文字の読み

    <DllImport("imm32.dll")> _
    Private Shared Function ImmGetContext(ByVal hWnd As IntPtr) As IntPtr
    End Function
    <DllImport("imm32.dll")> _
    Private Shared Function ImmReleaseContext(ByVal hWnd As IntPtr, ByVal hIMC As IntPtr) As Boolean
    End Function
    <DllImport("imm32.dll", EntryPoint:="ImmGetCompositionStringW")> _
    Private Shared Function ImmGetCompositionString(ByVal hIMC As IntPtr, ByVal dwIndex As Integer, ByVal lpBuf As Byte(), ByVal dwBufLen As Integer) As Integer
    End Function

    ''' <summary>
    ''' Exactly one of yomiBox and yomiCell is set, depending on which constructor was used;
    ''' OnConverted tests yomiBox first.
    ''' </summary>
    Private ReadOnly nameBox As TextBox
    Private ReadOnly yomiBox As TextBox
    Private ReadOnly yomiCell As DataGridViewCell

    Public Sub New(ByVal source As TextBox, ByVal furigana As TextBox)
        nameBox = source
        yomiBox = furigana
    End Sub

    Public Sub New(ByVal source As TextBox, ByVal furigana As DataGridViewCell)
        nameBox = source
        yomiCell = furigana
    End Sub

    ''' <summary>
    ''' True の間、氏名欄のメッセージを受け取る（False で手放す）。
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            ' NativeWindow.Handle is zero while no window is assigned, so this reports whether
            ' messages are being intercepted.
            Return Me.Handle <> IntPtr.Zero
        End Get
        Set(ByVal value As Boolean)
            If value AndAlso Me.Handle = IntPtr.Zero Then
                ' Reading nameBox.Handle creates the control's window if needed; the check above
                ' prevents assigning twice.
                Me.AssignHandle(nameBox.Handle)
            ElseIf value = False AndAlso Me.Handle <> IntPtr.Zero Then
                Me.ReleaseHandle()
            End If
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Only composition messages whose lParam carries the result-reading flag are handled here;
        ' everything else passes straight through.
        If m.Msg = WM_IME_COMPOSITION AndAlso (m.LParam.ToInt64 And GCS_RESULTREADSTR) <> 0 Then
            Dim yomi As String = ""
            Dim hIMC As IntPtr = ImmGetContext(m.HWnd)
            Try
                ' 1 回目でバイト数を聞き、2 回目で UTF-16 の読みを受け取る
                Dim size As Integer = ImmGetCompositionString(hIMC, GCS_RESULTREADSTR, Nothing, 0)
                If size > 0 Then
                    ' VB arrays are declared by upper bound, so size - 1 gives exactly size bytes.
                    Dim buf(size - 1) As Byte
                    ImmGetCompositionString(hIMC, GCS_RESULTREADSTR, buf, size)
                    yomi = System.Text.Encoding.Unicode.GetString(buf)
                End If
            Finally
                ' Released in Finally so the input context is returned even if reading fails.
                ImmReleaseContext(m.HWnd, hIMC)
            End Try
            If yomi <> "" Then OnConverted(New ConvertedEventArgs(yomi, False, yomi.Length))
        End If
        ' The base call always follows, so the name box still receives its own IME input.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' IME の読みは半角カタカナで来るので、全角カタカナにしてふりがなの後ろに足す。
    ''' </summary>
    Private Sub OnConverted(ByVal e As ConvertedEventArgs)
        Dim kana As String = StrConv(e.YomiString, VbStrConv.Wide Or VbStrConv.Katakana)
        If yomiBox IsNot Nothing Then
            ' Appends rather than replaces, so each confirmed chunk extends the reading in order.
            yomiBox.Text &= kana
        Else
            yomiCell.Value = If(yomiCell.Value, "").ToString & kana
        End If
    End Sub

End Class
End Namespace
