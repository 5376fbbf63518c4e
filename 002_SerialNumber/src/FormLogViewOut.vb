''' <summary>
''' 操作履歴の出力方法（Excel の印刷プレビュー、または CSV ファイル）を選ぶ画面。
''' </summary>
Public Class FormLogViewOut

    Public Enum enumLogType
        Excel   'Excel（印刷プレビュー）
        CSV     'CSVファイル
    End Enum

    ''' <summary>
    ''' Excel is the default. Only ButtonOk_Click changes it.
    ''' </summary>
    Private _logType As enumLogType = enumLogType.Excel
    Public ReadOnly Property LogType() As enumLogType
        Get
            Return _logType
        End Get
    End Property

    Public ReadOnly Property LogFilename() As String
        Get
            ' The text is returned trimmed whatever the choice, but it has meaning only when
            ' LogType is CSV.
            Return Me.TextBoxFileName.Text.Trim
        End Get
    End Property

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so choosing the Excel option disables the
    ''' file box and browse button again.
    ''' </summary>
    Private Sub RadioButtonCsv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCsv.CheckedChanged
        'ファイル名は CSV のときだけ使う
        Me.TextBoxFileName.Enabled = Me.RadioButtonCsv.Checked
        Me.ButtonSansyou.Enabled = Me.RadioButtonCsv.Checked
    End Sub

    Private Sub TextBoxFileName_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFileName.Enter
        Dim txt As TextBox = DirectCast(sender, TextBox)
        txt.SelectionLength = 0
        ' The caret goes to the end with nothing selected.
        txt.SelectionStart = txt.Text.Length
        txt.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxFileName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFileName.Leave
        DirectCast(sender, TextBox).BackColor = LOST_COLOR
    End Sub

    Private Sub ButtonSansyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSansyou.Click
        Using sfd As New SaveFileDialog
            sfd.Filter = "CSVファイル(*.csv)|*.csv"
            ' The chosen path is copied into the text box, where it can still be edited before OK.
            sfd.FileName = "操作履歴.csv"
            If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.TextBoxFileName.Text = sfd.FileName
            End If
        End Using
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        If Me.RadioButtonCsv.Checked Then
            ' Because of Trim, a name of only spaces counts as empty.
            If Me.TextBoxFileName.Text.Trim = "" Then
                Me.TextBoxFileName.Focus()
                MessageBox.Show(Me, "出力するファイル名を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' LogType is set only on this OK path, so after Cancel it keeps its earlier value.
            _logType = enumLogType.CSV
        Else
            _logType = enumLogType.Excel
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
