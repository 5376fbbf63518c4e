''' <summary>
''' Shows a blinking wait message with a cancel button while a long operation runs. On load, the
''' cancel flag is reset and a timer toggles the label's visibility every 800 ms. The button only
''' sets the flag, so the caller has to poll Cancel to stop its work. Disposing the form also
''' disposes the timer.
''' </summary>
Public Class FormMessagePrint
    Private TimerBlink As New Timer
    Private _cancel As Boolean

    Public ReadOnly Property Cancel() As Boolean
        Get
            Return Me._cancel
        End Get

    End Property
    Private Sub FormMessagePrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me._cancel = False
        Me.TimerBlink.Interval = 800
        AddHandler Me.TimerBlink.Tick, AddressOf Me.TimerBlink_Tick
        Me.TimerBlink.Enabled = True

    End Sub
    Private Sub TimerBlink_Tick(ByVal sender As Object, ByVal e As EventArgs)
        Me.LabelWaitMessage.Visible = Not Me.LabelWaitMessage.Visible
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me._cancel = True
    End Sub

    Private Sub FormMessagePrint_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        '点滅 Timer を解放する（閉じたフォームを持ち続けず、破棄されたラベルを点滅させない）
        Me.TimerBlink.Dispose()
    End Sub
End Class
