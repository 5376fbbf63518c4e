''' <summary>
''' Edits the single M_JIGYOUSYO row whose ID is 1: its name, number, two on/off flags and a pattern
''' chosen from a combo box. On load the form fills the pattern combo, reads the row into the
''' controls, then stores a string snapshot of the controls from GetControlData in JigyousyoData.
''' Saving checks the number, updates the row if it exists or inserts it with ID 1, sets
''' MyNumberHaikiPattern, takes a new snapshot and closes with OK. On closing, a snapshot that
''' differs from the controls triggers a save prompt. The snapshot must be taken after ViewJigyousyo
''' so that the loaded values count as unchanged.
''' </summary>
Public Class FormMasterJigyousyo

    ''' <summary>
    ''' Snapshot of the control state from GetControlData. It is taken after loading and after each
    ''' successful save, and FormClosing compares it with the current state to detect unsaved edits.
    ''' </summary>
    Private JigyousyoData As String = ""

    Private Sub FormMasterJigyousyo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '個人番号廃棄日コンボボックスを初期化する
        Call SetComboBoxAutoHaiki(Me.ComboBoxNumberHaiki)
        ' Starts unchecked and disabled. ViewJigyousyo checks the box only when the stored flag is
        ' nonzero, and that raises CheckedChanged, which enables the combo. If no row exists, both
        ' stay off.
        Me.CheckBoxNumberHaiki.Checked = False
        Me.ComboBoxNumberHaiki.Enabled = False

        '事業所情報の初期表示
        Call Me.ViewJigyousyo()

        '制御情報退避
        JigyousyoData = GetControlData(Me)

        Me.TextBoxJigyousyoName.ReadOnly = False 

    End Sub

    ''' <summary>
    ''' Reads only the row with ID 1. When there is no row, the controls keep their initial state
    ''' and nothing is reported.
    ''' </summary>
    Private Sub ViewJigyousyo()

        '参照するDBの開始
        Dim db As New ClassNumberDB
        db.NumberOpen()

        '事業所の取得
        Dim sql As New System.Text.StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  *")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_JIGYOUSYO")
        sql.AppendLine("WHERE")
        sql.AppendLine("  ID = 1")

        Dim cmd As New System.Data.OleDb.OleDbCommand(sql.ToString, db.DBNumber)
        Dim dr As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader

        Try
            '事業所が求まったとき
            If dr.Read = True Then

                '事業所情報の表示
                Me.TextBoxJigyousyoName.Text = dr.Item("JIGYOUSYO_NAME").ToString
                Me.TextBoxJigyousyoNumber.Text = dr.Item("JIGYOUSYO_NUMBER").ToString

                '個人番号利用目的（源泉徴収票）が設定されていない場合は、１とする
                '源泉徴収票がチェックされているときは、１とする
                If IsNumeric(dr.Item("RIYOU_MY_NUMBER")) = True Then
                    If CInt(dr.Item("RIYOU_MY_NUMBER")) = 0 Then
                        Me.CheckBoxGensen.Checked = False
                    Else
                        Me.CheckBoxGensen.Checked = True
                    End If
                Else
                    Me.CheckBoxGensen.Checked = True
                End If

                '廃棄日を自動設定するがチェックされているときは、１とする
                If IsNumeric(dr.Item("HAIKI_MY_NUMBER")) = True AndAlso CInt(dr.Item("HAIKI_MY_NUMBER")) <> 0 Then
                    Me.CheckBoxNumberHaiki.Checked = True
                Else
                    Me.CheckBoxNumberHaiki.Checked = False
                End If

                '廃棄パターンが設定されていないときは、最初のパターンをセットする
                If IsNumeric(dr.Item("HAIKI_PATTERN")) = True Then
                    Call SetComboHaikiIndex(ComboBoxNumberHaiki, CInt(dr.Item("HAIKI_PATTERN")))
                Else
                    Me.ComboBoxNumberHaiki.SelectedIndex = 0
                End If

            End If
        Finally
            ' The Finally block closes the reader even if a column read throws, before the
            ' connection is closed.
            dr.Close()
        End Try

        '参照するDBの終了
        db.NumberClose()

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' When the form is shown as a dialog, setting DialogResult closes it, and the close passes
        ' through FormClosing's unsaved-change check.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub FormMasterJigyousyo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape is routed through the close button, so it follows the same closing path as a
            ' click.
            Me.ButtonClose.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxJigyousyoName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxJigyousyoName.Enter
        Dim txt As TextBox = CType(sender, TextBox)
        ' Places the caret at the end of the text with nothing selected.
        txt.SelectionLength = 0
        txt.SelectionStart = txt.Text.Length
        txt.BackColor = FOCUS_COLOR
    End Sub
    Private Sub TextBoxJigyousyoName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxJigyousyoName.Leave
        Dim txt As TextBox = CType(sender, TextBox)
        txt.BackColor = LOST_COLOR
    End Sub
    Private Sub TextBoxJigyousyoName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxJigyousyoName.KeyPress
        Dim txt As TextBox = CType(sender, TextBox)
        ' IsMaxLength returns vbNullChar to reject the key, and e.Handled discards the character.
        If IsMaxLength(txt, e.KeyChar) = vbNullChar Then e.Handled = True
    End Sub

    Private Sub TextBoxJigyousyoNumber_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxJigyousyoNumber.Enter
        Dim txt As TextBox = CType(sender, TextBox)
        txt.SelectionLength = 0
        txt.SelectionStart = txt.Text.Length
        txt.BackColor = FOCUS_COLOR
    End Sub
    Private Sub TextBoxJigyousyoNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxJigyousyoNumber.Leave
        Dim txt As TextBox = CType(sender, TextBox)
        txt.BackColor = LOST_COLOR
    End Sub
    Private Sub TextBoxJigyousyoNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxJigyousyoNumber.KeyPress
        ' Keys that IsKeyNumeric rejects with vbNullChar are discarded, so only accepted
        ' characters reach the number box.
        If IsKeyNumeric(e.KeyChar) = vbNullChar Then e.Handled = True
    End Sub

    Private Sub ComboBoxNumberHaiki_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxNumberHaiki.Enter
        Dim cmb As ComboBox = CType(sender, ComboBox)
        cmb.BackColor = FOCUS_COLOR
    End Sub
    Private Sub ComboBoxNumberHaiki_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxNumberHaiki.Leave
        Dim cmb As ComboBox = CType(sender, ComboBox)
        cmb.BackColor = LOST_COLOR
    End Sub

    ''' <summary>
    ''' 入力値に不備がないかチェックする
    ''' </summary>
    ''' <returns>チェック結果，不備があればFalse</returns>
    ''' <remarks></remarks>
    Private Function CheckInput() As Boolean

        ' The number passes only when its trimmed length equals MaxLength exactly. If MaxLength
        ' were 10, both an empty box and "12345" would fail, and focus would return to the box.
        CheckInput = True

        '事業所番号未入力チェック
        If Me.TextBoxJigyousyoNumber.Text.Trim.Length <> Me.TextBoxJigyousyoNumber.MaxLength Then
            MessageBox.Show(Me, "事業所番号を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.TextBoxJigyousyoNumber.Focus()
            CheckInput = False
            Exit Function
        End If

    End Function

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click

        '更新するDB
        Dim db As New ClassNumberDB

        '入力漏れチェック
        If CheckInput() = False Then
            ' Leaves before the connection is opened, so nothing needs closing.
            Exit Sub
        End If

        '更新するDBを開く
        db.NumberOpen()

        '変数宣言
        Dim cmb As ComboItem
        Dim sql As System.Text.StringBuilder
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader

        ' Any database error lands in the Catch block. DialogResult and the snapshot then stay
        ' unchanged, which keeps the form open and lets FormClosing see the edits as still
        ' unsaved.
        Try

            '処理待機
            Me.Cursor = Cursors.WaitCursor

            ' The inner Finally restores the cursor whether or not the SQL succeeds.
            Try

                '事業所情報の有無を調べる
                sql = New System.Text.StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("  ID")
                sql.AppendLine("FROM")
                sql.AppendLine("  M_JIGYOUSYO")
                sql.AppendLine("WHERE")
                sql.AppendLine("  ID = 1")

                cmd = New System.Data.OleDb.OleDbCommand(sql.ToString, db.DBNumber)
                ' Runs only an existence check. The reader stays open while the update or insert
                ' runs on the same connection and is closed in the Finally block.
                dr = cmd.ExecuteReader

                Try
                    '事業所情報があるとき
                    If dr.HasRows Then

                        '事業所を更新する
                        sql = New System.Text.StringBuilder
                        sql.AppendLine("UPDATE M_JIGYOUSYO SET")
                        sql.AppendLine("  JIGYOUSYO_NAME = ?,")
                        sql.AppendLine("  JIGYOUSYO_NUMBER = ?,")
                        ' The flags are written as literal 1 or 0. The name and number are
                        ' positional OleDb "?" parameters, so the order of AddWithValue must match
                        ' the order of the markers.
                        sql.AppendLine("  RIYOU_MY_NUMBER = " & If(Me.CheckBoxGensen.Checked = True, 1, 0) & ",")
                        sql.AppendLine("  HAIKI_MY_NUMBER = " & If(Me.CheckBoxNumberHaiki.Checked = True, 1, 0) & ",")
                        ' The Data value of the selected combo item becomes HAIKI_PATTERN and is
                        ' reused after the save for MyNumberHaikiPattern.
                        cmb = CType(Me.ComboBoxNumberHaiki.Items(Me.ComboBoxNumberHaiki.SelectedIndex), ComboItem)
                        sql.AppendLine("  HAIKI_PATTERN = " & cmb.Data & ",")
                        ' The update stores Now (date and time) as quoted text, while the insert
                        ' branch stores Today (date only).
                        sql.AppendLine("  UP_DATE = '" & Now & "'")
                        sql.AppendLine("WHERE")
                        sql.AppendLine("  ID = 1")
                        cmd = New System.Data.OleDb.OleDbCommand(sql.ToString, db.DBNumber)
                        ' Name first, then number, matching the two markers above.
                        cmd.Parameters.AddWithValue("?", Me.TextBoxJigyousyoName.Text)
                        cmd.Parameters.AddWithValue("?", Me.TextBoxJigyousyoNumber.Text)
                        cmd.ExecuteNonQuery()

                    Else

                        '事業所を追加するSQLを生成する
                        sql = New System.Text.StringBuilder
                        sql.AppendLine("INSERT INTO M_JIGYOUSYO (")
                        sql.AppendLine("  ID,")
                        sql.AppendLine("  JIGYOUSYO_NAME,")
                        sql.AppendLine("  JIGYOUSYO_NUMBER,")
                        sql.AppendLine("  RIYOU_MY_NUMBER,")
                        sql.AppendLine("  HAIKI_MY_NUMBER,")
                        sql.AppendLine("  HAIKI_PATTERN,")
                        sql.AppendLine("  UP_DATE")
                        sql.AppendLine(") VALUES (")
                        ' ID is fixed at 1, so later loads and saves find this row.
                        sql.AppendLine("1,")
                        sql.AppendLine("?,")
                        sql.AppendLine("?,")
                        sql.AppendLine("" & If(Me.CheckBoxGensen.Checked = True, 1, 0) & ",")
                        sql.AppendLine("" & If(Me.CheckBoxNumberHaiki.Checked = True, 1, 0) & ",")
                        cmb = CType(Me.ComboBoxNumberHaiki.Items(Me.ComboBoxNumberHaiki.SelectedIndex), ComboItem)
                        sql.AppendLine("" & cmb.Data & ",")
                        sql.AppendLine("'" & Today & "'")
                        sql.AppendLine(")")

                        '事業所を追加する
                        cmd = New System.Data.OleDb.OleDbCommand(sql.ToString, db.DBNumber)
                        cmd.Parameters.AddWithValue("?", Me.TextBoxJigyousyoName.Text)
                        cmd.Parameters.AddWithValue("?", Me.TextBoxJigyousyoNumber.Text)
                        cmd.ExecuteNonQuery()
                    End If

                Finally
                    dr.Close()
                End Try

            Finally
                '処理待機の解除
                Me.Cursor = Cursors.Default
            End Try

            '個人番号廃棄できるかのフラグ
            If Me.CheckBoxNumberHaiki.Checked = True Then
                ' cmb holds the item set by whichever branch ran. The pattern is kept only while
                ' the flag box is checked; otherwise 0 is stored.
                MyNumberHaikiPattern = cmb.Data
            Else
                MyNumberHaikiPattern = 0
            End If

            '制御情報退避
            JigyousyoData = GetControlData(Me)

            '終了
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(Me, "事業所登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        '参照するDBを閉じる
        db.NumberClose()

    End Sub

    Private Sub CheckBoxNumberHaiki_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxNumberHaiki.CheckedChanged
        Dim chk As CheckBox = CType(sender, CheckBox)
        ' The combo can be changed only while the flag is on. This also fires when ViewJigyousyo
        ' sets Checked during load.
        If chk.Checked = True Then
            Me.ComboBoxNumberHaiki.Enabled = True
        Else
            Me.ComboBoxNumberHaiki.Enabled = False
        End If
    End Sub

    Private Sub FormMasterJigyousyo_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any difference from the last snapshot counts as an unsaved edit, even if the user
        ' changed a value and then changed it back in another way.
        If JigyousyoData <> GetControlData(Me) Then
            ' Yes runs the save. The snapshot is refreshed only on success, so a failed save
            ' cancels the close. No closes without saving.
            If MessageBox.Show("事業所情報は変更されています。" & vbNewLine & "登録しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                '登録する
                ButtonSave.PerformClick()
                '登録できなかったときは閉じない
                e.Cancel = (JigyousyoData <> GetControlData(Me))
            End If
        End If
    End Sub
End Class
