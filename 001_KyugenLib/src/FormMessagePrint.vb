' A wait dialog. On Load it clears the cancel flag and the count label and starts an 800 ms timer
' that blinks the wait message, and Disposed releases that timer. Button1 only records
' cancellation for readers of Cancel.
Imports System.Windows.Forms
Imports PPLib

Public Class FormMessagePrint
    Inherits System.Windows.Forms.Form
    ' ユーザーがキャンセルしたかどうかを表す
    Private _cancel As Boolean
    Private TimerBlink As New Timer()

    Public ReadOnly Property Cancel() As Boolean
        Get
            Return Me._cancel
        End Get
    End Property

    Private Sub FormMessagePrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me._cancel = False
        Me.LabelCount.Text = ""

        'Timer 点滅
        TimerBlink.Interval = 800
        AddHandler TimerBlink.Tick, AddressOf Me.TimerBlink_Tick
        TimerBlink.Enabled = True

    End Sub
    Private Sub TimerBlink_Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' Xor True flips visibility, so the label is shown for one 800 ms tick and hidden for the
        ' next.
        Me.LabelWaitMessage.Visible = Me.LabelWaitMessage.Visible Xor True
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only sets the flag; the form stays open and keeps blinking.
        Me._cancel = True
    End Sub
    Private Sub FormMessagePrint_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        '点滅 Timer を解放する（閉じたフォームを持ち続けず、破棄されたラベルを点滅させない）
        TimerBlink.Dispose()
    End Sub


End Class
