''' <summary>
''' Runs the form that registers the first usable user account, offering only the SystemUser
''' authority. Save runs CheckInput, then SaveUser inserts one M_USER row on its own connection, and
''' only after that succeeds is an operation-log entry written on a second connection and the form
''' closed with OK. Any close that carries a Cancel result asks for confirmation, because the prompt
''' tells the user that cancelling ends the system. The Enter and Leave handlers only swap the
''' background between FOCUS_COLOR and LOST_COLOR, with the caret placed at the end of the text.
''' </summary>
Public Class FormUserEdit
    Private Structure stUserAuth
        Public UserAuth As enumUserAuth
        Public UserAuthName As String

        Public Sub New(ByVal _ID As enumUserAuth, ByVal _name As String)
            UserAuth = _ID
            UserAuthName = _name
        End Sub
    End Structure
    ''' <summary>
    ''' Fixed authority for this form; Load puts it into the combo as the only item, so SaveUser
    ''' always stores this value.
    ''' </summary>
    Private UserAuth As New stUserAuth(enumUserAuth.SystemUser, GetUserAuthName(enumUserAuth.SystemUser))


    Private Sub FormUserEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Reached from ButtonClose, from Escape (which clicks ButtonClose), and from any other
        ' close that leaves a Cancel result. A Save that succeeds sets OK, so it skips this
        ' prompt.
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            Dim _msg As String = "最初に利用できるユーザーを設定してください。" & vbCrLf & _
            "キャンセルを行うとシステムは終了します。" & vbCrLf & _
            "よろしいですか？"
            ' Button2 (No) is the default, so pressing Enter keeps the form open. Answering No
            ' sets e.Cancel, which stops the close.
            If MessageBox.Show(Me, _msg, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If

        End If
    End Sub

    Private Sub FormUserEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape goes through ButtonClose so it follows the same cancel path as a click.
        If e.KeyChar = Chr(Keys.Escape) Then
            Me.ButtonClose.PerformClick()
            e.Handled = True
        ElseIf e.KeyChar = Chr(Keys.Return) Then
            ' Return moves focus to the next tab stop, wrapping past the last one. Handled stops
            ' the key from reaching the focused control.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            e.Handled = True
        End If
    End Sub

    Private Sub FormUserEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.ComboBoxAuth.Items.Clear()
        ' The empty third argument is left blank; the second, the authority value, becomes the
        ' item's Data, which SaveUser writes to USER_AUTH.
        Me.ComboBoxAuth.Items.Add(New ModuleComboListBox.ComboItem(Me.UserAuth.UserAuthName, Me.UserAuth.UserAuth, ""))
        Me.ComboBoxAuth.SelectedIndex = 0

        Me.TextBoxUserID.Focus()
    End Sub

    Private Sub TextBoxUserID_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxUserID.Enter
        Dim _txt As TextBox = DirectCast(sender, TextBox)
        ' Clearing the selection and putting the caret at the end means the first keystroke
        ' appends instead of replacing the existing text.
        _txt.SelectionLength = 0
        _txt.SelectionStart = _txt.Text.Length
        _txt.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxUserID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxUserID.Leave
        Dim _txt As TextBox = DirectCast(sender, TextBox)
        _txt.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxPassword_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPassword.Enter
        Dim _txt As TextBox = DirectCast(sender, TextBox)
        _txt.SelectionLength = 0
        _txt.SelectionStart = _txt.Text.Length
        _txt.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxPassword_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPassword.Leave
        Dim _txt As TextBox = DirectCast(sender, TextBox)
        _txt.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxRePassword_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxRePassword.Enter
        Dim _txt As TextBox = DirectCast(sender, TextBox)
        _txt.SelectionLength = 0
        _txt.SelectionStart = _txt.Text.Length
        _txt.BackColor = FOCUS_COLOR
    End Sub

    ''' <summary>
    ''' Also serves TextBoxUserName.Leave, which has no handler of its own.
    ''' </summary>
    Private Sub TextBoxRePassword_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxRePassword.Leave, TextBoxUserName.Leave
        Dim _txt As TextBox = DirectCast(sender, TextBox)
        _txt.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxUserName_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxUserName.Enter
        Dim _txt As TextBox = DirectCast(sender, TextBox)
        _txt.SelectionLength = 0
        _txt.SelectionStart = _txt.Text.Length
        _txt.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxUserName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxUserName.KeyPress
        Dim _txt As TextBox = DirectCast(sender, TextBox)
        ' When IsMaxLength returns vbNullChar the keystroke is swallowed.
        If IsMaxLength(_txt, e.KeyChar) = vbNullChar Then e.Handled = True
    End Sub

    Private Sub ComboBoxAuth_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxAuth.Enter
        Dim _cmb As ComboBox = DirectCast(sender, ComboBox)
        _cmb.BackColor = FOCUS_COLOR
    End Sub

    Private Sub ComboBoxAuth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxAuth.Leave
        Dim _cmb As ComboBox = DirectCast(sender, ComboBox)
        _cmb.BackColor = LOST_COLOR
    End Sub

    Private Sub Panel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint
        Using p As New Pen(Color.Blue, 2)
            e.Graphics.DrawLine(p, Panel3.ClientRectangle.Left + 4, Panel3.ClientRectangle.Bottom - 2, Panel3.ClientRectangle.Right - 4, Panel3.ClientRectangle.Bottom - 2) '下線
        End Using
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ' CheckInput already shows its message and moves focus on failure, so a False result needs
        ' nothing more here.
        If Me.CheckInput = True Then
            '保存可能
            If Me.SaveUser = True Then
                'ログ登録
                LogUser.UserID = "admin"
                LogUser.Password = "9999"
                LogUser.UserName = "初期ユーザー"

                LogUser.OperationType = enumOperation.SaveUser '実行内容
                LogUser.WinLoginUser = Environment.UserName '今ログインしているWindowsユーザー名
                LogUser.MachineName = Environment.MachineName '操作を行っているマシン名
                LogUser.LogDateTime = Now '操作時間
                ' The only part of the log entry that comes from the new user is the trimmed name,
                ' stored as the comment.
                LogUser.LogComment = Me.TextBoxUserName.Text.Trim
                ' Opens a fresh connection because SaveUser closed its own in its Finally block.
                Dim cNumberDB As New ClassNumberDB
                cNumberDB.NumberOpen()
                SetLogUser(cNumberDB.DBNumber, LogUser)
                cNumberDB.NumberClose()

                Dim _msg As String = "ユーザー設定しました。" & vbCrLf & "このユーザーで再度ログインを行ってください。"
                MessageBox.Show(Me, _msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                ' Setting OK closes the modal form, and FormClosing then skips its prompt.
                Me.DialogResult = DialogResult.OK
            End If
            Exit Sub
        Else
            Exit Sub
        End If
    End Sub

    Private Function SaveUser() As Boolean
        Dim cNumberDB As New ClassNumberDB
        Dim _bln As Boolean = False

        cNumberDB.NumberOpen()

        Try
            Dim _sql As New System.Text.StringBuilder

            _sql.AppendLine("INSERT INTO M_USER (")
            _sql.AppendLine("  ID,")
            _sql.AppendLine("  USER_ID,")
            _sql.AppendLine("  USER_PASS,")
            _sql.AppendLine("  USER_NAME,")
            _sql.AppendLine("  USER_AUTH,")
            _sql.AppendLine("  CREATE_DATE")
            _sql.AppendLine(") VALUES (")
            ' The ID is spliced in as a literal taken from GetMaxID. Each "?" is an OLE DB
            ' positional placeholder, filled in by the order of the parameters added below; their
            ' names are ignored.
            _sql.AppendLine(cNumberDB.GetMaxID("M_USER", "ID", Nothing) & ",")
            _sql.AppendLine("?,")
            _sql.AppendLine("?,")
            _sql.AppendLine("?,")
            Dim _item As ModuleComboListBox.ComboItem = DirectCast(Me.ComboBoxAuth.Items(Me.ComboBoxAuth.SelectedIndex), ModuleComboListBox.ComboItem)
            ' The authority's Data is placed into the SQL as a literal, not a parameter.
            _sql.AppendLine(_item.Data & ",")
            ' CREATE_DATE is written as a quoted string built from Now using the current culture's
            ' date format.
            _sql.AppendLine("'" & Now() & "'")
            _sql.AppendLine(")")

            Dim cmd As New OleDb.OleDbCommand(_sql.ToString, cNumberDB.DBNumber)
            ' The order must match the three "?" marks: user ID, then password, then name.
            cmd.Parameters.AddWithValue("@USER_ID", Me.TextBoxUserID.Text.Trim)
            cmd.Parameters.AddWithValue("@USER_PASS", Me.TextBoxPassword.Text.Trim)
            cmd.Parameters.AddWithValue("@USER_NAME", Me.TextBoxUserName.Text.Trim)
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            ' Reached only if ExecuteNonQuery did not throw; any exception shows a message and
            ' leaves the result False.
            _bln = True

        Catch ex As Exception
            Dim _msg As String = "ユーザー登録に失敗しました。" & vbCrLf & ex.Message
            MessageBox.Show(Me, _msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on both success and failure, so the connection opened above is always released.
            cNumberDB.NumberClose()
        End Try
        Return _bln
    End Function

    ''' <summary>
    ''' Checks run in order and stop at the first failure, focusing the offending box. All
    ''' comparisons use trimmed text, so "abc " and "abc" count as matching passwords.
    ''' </summary>
    Private Function CheckInput() As Boolean
        Dim _check As Boolean = False
        If Me.TextBoxUserID.Text.Trim = "" Then
            Me.TextBoxUserID.Focus()
            MessageBox.Show(Me, "ユーザーIDを入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Me.TextBoxPassword.Text.Trim = "" Then
            Me.TextBoxPassword.Focus()
            MessageBox.Show(Me, "パスワードを入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Me.TextBoxPassword.Text.Trim <> Me.TextBoxRePassword.Text.Trim Then
            ' On a mismatch, focus goes to the password box, not the re-entry box.
            Me.TextBoxPassword.Focus()
            MessageBox.Show(Me, "パスワードと再パスワードが違います。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Me.TextBoxUserName.Text.Trim = "" Then
            Me.TextBoxUserName.Focus()
            MessageBox.Show(Me, "氏名を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            _check = True
        End If
        Return _check
    End Function


    Private Sub PanelInput_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelInput.Paint
        Using p As New Pen(Color.Blue, 1)
            e.Graphics.DrawLine(p, PanelInput.ClientRectangle.Left + 4, PanelInput.ClientRectangle.Top + 1, PanelInput.ClientRectangle.Right - 4, PanelInput.ClientRectangle.Top + 1) '下線
        End Using
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Setting the result starts the close, which runs the confirmation in FormClosing.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
