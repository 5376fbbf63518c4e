''' <summary>
''' Runs a login dialog that checks entered credentials against the M_USER table through
''' ClassNumberDB and fills the shared LogUser record that later code reads. ButtonLogin_Click
''' rejects empty input, then CheckLogin picks one of three branches: a fixed support account, an
''' admin account allowed only while M_USER is empty, or a parameterized lookup of non-deleted
''' users. Success sets DialogResult to OK. Regular-user attempts, successful or failed, are passed
''' to SetLogUser with operation type Login. ButtonConnect lets the user point at another DB_PN.MDB
''' and keeps that choice only if a test connection opens.
''' </summary>
Public Class FormLogin
    ''' <summary>
    ''' Filled on load from GetiniFile with section USER and key ID, defaulting to "" when there is
    ''' no value.
    ''' </summary>
    Private ZenkaiLogUser As String = ""
    Private Sub ButtonLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLogin.Click
        ' Both fields are trimmed, so input of only spaces counts as empty and is rejected below,
        ' and CheckLogin compares the trimmed values.
        Dim sUser As String = Me.TextBoxUser.Text.Trim()
        Dim sPass As String = Me.TextBoxPassword.Text.Trim()
        '入力チェック
        If (sUser = "") Then
            Me.TextBoxUser.Focus()
            MessageBox.Show(Me, "ユーザーIDを入力してください。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If (sPass = "") Then
            Me.TextBoxPassword.Focus()
            MessageBox.Show(Me, "パスワードを入力してください。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        'ログインチェック
        If CheckLogin(sUser, sPass) = True Then
            ' The ID is saved for each successful login except the SpecialUser support account;
            ' the admin branch never sets UserAuth, so whatever LogUser already held decides it
            ' there.
            If (LogUser.UserAuth <> enumUserAuth.SpecialUser) Then
                PutiniFile("USER", "ID", sUser, "")
            End If
            ' Setting DialogResult closes a modally shown form and reports OK to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when one of the three branches accepts the pair, and each success writes
    ''' LogUser before returning.
    ''' </summary>
    Private Function CheckLogin(ByVal user As String, ByVal password As String) As Boolean
        Dim numberdb As New ClassNumberDB()
        Dim bRet As Boolean = False
        numberdb.NumberOpen()
        'データベースのチェック
        If (numberdb.DBNumber.State = ConnectionState.Closed) Then

            ' MessageBox.Show never returns None, so once the user clicks OK the application exits
            ' and False is returned.
            If MessageBox.Show(Me, "管理データベースが見つかりませんでした。" & vbCrLf & numberdb.DBNumberError & vbCrLf & "システムを終了します。", Assembly.Product, _
                       MessageBoxButtons.OK, MessageBoxIcon.Error) <> System.Windows.Forms.DialogResult.None Then
                System.Windows.Forms.Application.Exit()
                Return bRet
            End If
        End If
        ' This pair is matched before any table lookup, so it works even when M_USER has no
        ' matching row.
        If (user = "supportuser" AndAlso password = "<SUPPORT_PASSWORD>") Then
            LogUser.UserID = user
            LogUser.Password = password
            LogUser.UserAuth = enumUserAuth.SpecialUser
            LogUser.UserName = "スーパーユーザー"
            bRet = True
        ElseIf (user = "admin" AndAlso password = "9999") Then
            Dim iCount As Integer = 0
            Dim sbSQL As New Text.StringBuilder
            sbSQL.AppendLine("SELECT")
            sbSQL.AppendLine("  COUNT(*) AS USER_COUNT")
            sbSQL.AppendLine("FROM")
            sbSQL.AppendLine("  M_USER")
            Dim oleCommand As New System.Data.OleDb.OleDbCommand(sbSQL.ToString(), numberdb.DBNumber)
            Dim dataReader As System.Data.OleDb.OleDbDataReader = oleCommand.ExecuteReader()
            Try
                If dataReader.Read() Then
                    ' COUNT(*) yields one row, so Read normally succeeds; if it doesn't, iCount
                    ' stays 0.
                    iCount = dataReader("USER_COUNT")
                End If
            Finally
                dataReader.Close()
            End Try
            If iCount > 0 Then
                MessageBox.Show(Me, "初期設定が完了しているため、「admin」ユーザーは使用できません。", Assembly.Product, _
                      MessageBoxButtons.OK, MessageBoxIcon.Information)
                bRet = False
            Else
                LogUser.UserID = user
                LogUser.Password = password
                bRet = True
            End If
        Else
            Try
                Dim sbSQL As New Text.StringBuilder
                sbSQL.AppendLine("SELECT")
                sbSQL.AppendLine("  *")
                sbSQL.AppendLine("FROM")
                sbSQL.AppendLine("  M_USER")
                sbSQL.AppendLine("WHERE")
                ' OleDb binds ? placeholders by position, not by name, so the two AddWithValue
                ' calls below must stay in this order.
                sbSQL.AppendLine("  USER_ID = ?")
                sbSQL.AppendLine("  AND USER_PASS = ?")
                ' Rows whose USER_DEL is neither 0 nor null count as deleted and can't log in.
                sbSQL.AppendLine("  AND (USER_DEL = 0 OR USER_DEL IS NULL)")

                Dim oleCommand As New System.Data.OleDb.OleDbCommand(sbSQL.ToString(), numberdb.DBNumber)
                oleCommand.Parameters.AddWithValue("@USER_ID", user)
                oleCommand.Parameters.AddWithValue("@USER_PASS", password)
                Dim dataReader As System.Data.OleDb.OleDbDataReader = oleCommand.ExecuteReader()
                Try
                    If dataReader.Read() Then
                        LogUser.UserID = dataReader("USER_ID").ToString()
                        LogUser.Password = dataReader("USER_PASS").ToString()
                        LogUser.UserName = dataReader("USER_NAME").ToString()
                        ' USER_AUTH is assigned without an explicit conversion and relies on
                        ' implicit conversion to the enum.
                        LogUser.UserAuth = dataReader("USER_AUTH")
                        LogUser.OperationType = enumOperation.Login
                        LogUser.WinLoginUser = Environment.UserName
                        LogUser.MachineName = Environment.MachineName
                        LogUser.LogDateTime = Now
                        LogUser.LogComment = ""
                        SetLogUser(numberdb.DBNumber, LogUser)
                        bRet = True
                    Else
                        ' The raw, untrimmed text box value is logged here, unlike the trimmed
                        ' value used in the query.
                        LogUser.UserID = Me.TextBoxUser.Text
                        LogUser.Password = ""
                        LogUser.UserName = "不明"
                        LogUser.UserAuth = enumUserAuth.None
                        LogUser.OperationType = enumOperation.Login
                        LogUser.WinLoginUser = Environment.UserName
                        LogUser.MachineName = Environment.MachineName
                        LogUser.LogDateTime = Now
                        LogUser.LogComment = "ログイン失敗"
                        SetLogUser(numberdb.DBNumber, LogUser)
                        ' Focus goes back to the user ID box so both fields can be entered again.
                        Me.TextBoxUser.Focus()
                        MessageBox.Show(Me, "ログインIDまたはパスワードが違います。" & vbCrLf & _
                                        "再度入力してください。", Application.ProductName, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Finally
                    dataReader.Close()
                End Try
            Finally
                numberdb.NumberClose()
            End Try
        End If
        numberdb.NumberClose()
        Return bRet
    End Function

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub FormLogin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape goes through ButtonCancel so cancelling follows one path.
        If (e.KeyChar = ChrW(Keys.Escape)) Then
            Me.ButtonCancel.PerformClick()
            e.Handled = True
        End If
    End Sub
    Private Sub TextBoxUser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxUser.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            ' Enter moves focus only when the field has content, and Handled is set either way so
            ' the keypress goes no further.
            If (Me.TextBoxUser.Text.Trim() <> "") Then
                Me.TextBoxPassword.Focus()
            End If
            e.Handled = True
        End If
    End Sub
    Private Sub TextBoxPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxPassword.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            If (Me.TextBoxPassword.Text.Trim() <> "") Then
                Me.ButtonLogin.Focus()
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub FormLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ZenkaiLogUser = GetiniFile("USER", "ID", "", "")
        Me.TextBoxUser.Text = ""
        Me.TextBoxPassword.Text = ""
    End Sub
    Private Sub ButtonConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConnect.Click
        ' The current path is kept so the dialog can show it and so it can be restored if the new
        ' file fails to open.
        Dim dbPath As String = ClassNumberDB.DatabaseName
        Using open As New OpenFileDialog()
            open.Title = "個人番号管理データの場所を選択してください。" + vbCrLf + "現在の場所：" + dbPath
            open.InitialDirectory = System.IO.Path.GetDirectoryName(dbPath)
            open.Filter = "個人番号管理データ(DB_PN.MDB)|DB_PN.MDB"
            If open.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Dim msg As String = "現在の接続先：" + dbPath + "から" + vbCrLf + "変更後の接続先：" + open.FileName + "に変更します。" + vbCrLf + "よろしいですか？"
                If MessageBox.Show(Me, msg, "接続先変更", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    ' The shared name is switched before the test connection below is created and
                    ' opened.
                    ClassNumberDB.DatabaseName = open.FileName
                    Dim cnum As New ClassNumberDB()
                    Try
                        Try
                            ' A False return becomes an exception carrying DBNumberError, so it
                            ' reaches the same Catch as a thrown error.
                            If cnum.NumberOpen() = False Then Throw New Exception(cnum.DBNumberError)
                            ' The path is saved only after a successful open, and the inner
                            ' Finally closes the test connection in both cases.
                            PutiniFile(SEC_NUMBER_DATA, KEY_NUMBER, open.FileName, "")
                        Finally
                            cnum.NumberClose()
                        End Try
                    Catch ex As Exception
                        ' Any failure, including one from PutiniFile, sets the name back to the
                        ' previous path.
                        ClassNumberDB.DatabaseName = dbPath
                        MessageBox.Show(Me, "データベースの接続に失敗しました。" + vbCrLf + "再度設定しなおしてください。", "接続先変更", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                End If
            End If
        End Using
    End Sub
End Class
