''' <summary>
''' データファイル選択画面のデータ登録・編集画面
''' </summary>
''' <remarks></remarks>
Public Class FormDataSelectEdit

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' The designer call must come first so the controls exist; CenterParent then centres the
        ' form over its owner when it is shown as a dialog with one.
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'フォーム初期化
        '　ウインドウを指定されたオブジェクトの中央に表示する
        Me.StartPosition = FormStartPosition.CenterParent

    End Sub

    ''' <summary>
    ''' キャンセルボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Setting DialogResult closes the modal dialog, but FormClosing still runs, so pending
        ' edits still trigger the confirmation there.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' データ名称・チェック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBoxName_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.Enter
        ' Enter and Leave form a pair that marks the focused box with FOCUS_COLOR and restores
        ' LOST_COLOR when focus moves on.
        Dim t_box As TextBox = DirectCast(sender, TextBox)
        'カーソルを末尾へ移動
        t_box.SelectionStart = t_box.Text.Length
        'テキストボックスのフォーカスが取得した時に背景色を変える
        t_box.BackColor = FOCUS_COLOR
    End Sub
    Private Sub TextBoxName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxName.KeyPress
        Dim t_box As TextBox = DirectCast(sender, TextBox)
        '入力文字のチェック
        If IsMaxLength(t_box, e.KeyChar) = vbNullChar Then
            ' IsMaxLength returning vbNullChar signals a rejected key; marking it handled drops
            ' the keystroke, so the text never changes.
            e.Handled = True
            Exit Sub
        End If
    End Sub
    Private Sub TextBoxName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.Leave
        Dim t_box As TextBox = DirectCast(sender, TextBox)
        ' Restores the normal colour that Enter replaced.
        t_box.BackColor = LOST_COLOR
    End Sub

    ''' <summary>
    ''' 登録ボタンチェック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        'データ名称チェック
        If Me.TextBoxName.Text.Trim = "" Then
            ' Focus moves first so that, once the message is dismissed, the user is already in the
            ' empty field; whitespace-only input counts as empty because of Trim.
            Me.TextBoxName.Focus()
            MessageBox.Show(Me, "データ名称を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        '給与ディレクトリチェック
        If Me.TextBoxFolder.Text.Trim = "" Then
            Me.TextBoxFolder.Focus()
            MessageBox.Show(Me, "給与フォルダ場所を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The file check runs only while the folder box is enabled, so a disabled box passes with
        ' any non-blank text. Both files must exist: a folder holding only KYUUYO.MDB is rejected.
        If Me.TextBoxFolder.Enabled = True Then
            If System.IO.File.Exists(Me.TextBoxFolder.Text & "\KYUUYO.MDB") = False OrElse _
                System.IO.File.Exists(Me.TextBoxFolder.Text & "\KIHON.MDB") = False Then
                MessageBox.Show(Me, "給与データが見つかりませんでした。" & vbCrLf & "もう一度設定し直してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' DialogResult stays unset here, so the dialog remains open for correction.
                Exit Sub
            End If
        End If

        ' Clearing both flags before setting DialogResult stops FormClosing from asking the
        ' discard question after a successful save.
        Me.TextBoxName.Modified = False
        Me.TextBoxFolder.Modified = False
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' フォームクロース
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormDataSelectEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Any close with pending edits asks first; answering No sets e.Cancel and keeps the dialog
        ' open.
        If Me.TextBoxName.Modified = True OrElse _
           Me.TextBoxFolder.Modified = True Then
            If MessageBox.Show(Me, "データ名称は変更されています。キャンセルしますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' 給与フォルダ参照ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonSansyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSansyou.Click
        Using fbd As New FolderBrowserDialog
            If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.TextBoxFolder.Text = fbd.SelectedPath
                ' Assigning Text in code does not set Modified, so it is set here to make a
                ' browsed folder count as an unsaved edit.
                Me.TextBoxFolder.Modified = True
            End If
        End Using
    End Sub

    ''' <summary>
    ''' フォームを表示した時に１度だけ実行される
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormDataSelectEdit_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Shown fires after the form is visible, so focus can be set here; this also triggers the
        ' Enter colouring.
        Me.TextBoxName.Focus()
    End Sub

End Class
