''' <summary>
''' Maintains the user master table M_USER through a grid that is edited in memory and then written
''' back to the database in one transaction. On load, the rows the logged-in user may see are read
''' into gridList, and a snapshot of the panel's control data is taken. Add, Edit and the
''' usable/unusable toggle change only the grid rows, while the input boxes and combo hold the user
''' being entered or edited. SaveUser marks the visible users with TEMP, updates or inserts each
''' grid row, and sets USER_DEL on any marked row that was not written. The snapshot and the
''' UserModified flag decide whether Cancel or closing must warn about unsaved work.
''' </summary>
Public Class FormUserList

    ''' <summary>
    ''' Cells are looked up by these values, so each value is the index of a gridList column, and
    ''' the order must follow the grid's column order.
    ''' </summary>
    Private Enum enumGrid
        ID = 0
        UserID
        Password
        Name
        Auth
        AuthID
        NotUse
        Modify
    End Enum

    ''' <summary>
    ''' The connection is opened in Load and closed in FormClosed, and every query in this form goes
    ''' through it.
    ''' </summary>
    Private DB_NUMBER As New ClassNumberDB
    ''' <summary>
    ''' Filled from GetControlData(PanelUserList) after each load or save; a later difference means
    ''' grid changes are not yet saved.
    ''' </summary>
    Private InitControlData As String = ""
    ''' <summary>
    ''' Set when an input control is left with changed content and cleared by Add, Edit, Clear and
    ''' the toggle, so it marks input that has not yet reached the grid.
    ''' </summary>
    Private UserModified As Boolean = False
    ''' <summary>
    ''' Authority of the row loaded for editing, or -1 when that authority is not among the combo
    ''' items; a combo selection that differs from it counts as a change.
    ''' </summary>
    Private BeforeUserAuth As Integer

    Private Sub FormUserList_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the connection opened in Load; it runs after FormClosing has let the close go
        ' ahead.
        DB_NUMBER.NumberClose()
    End Sub

    Private Sub FormUserList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Double buffering the grid reduces flicker when many rows are redrawn.
        EnableDoubleBuffering(gridList)
        '
        '画面クリア
        ControlClear(Me)

        '権限セット
        SetComboUserAuth(ComboBoxAuth, enumEditMode.AddNew)

        'クリアボタン
        ButtonClear.PerformClick()

        ' The clear steps above use no database, so the connection only needs to be open before
        ' ViewUser reads the rows.
        DB_NUMBER.NumberOpen()

        ViewUser()

        ' Taken after the rows are loaded so that the snapshot describes the unchanged database
        ' state.
        InitControlData = GetControlData(PanelUserList)

        ' Starts the form with no pending input, whatever the setup steps above may have flagged.
        UserModified = False
    End Sub

    Private Sub ViewUser()

        ' Drawing is paused while the rows are rebuilt; the outer Finally turns it back on and
        ' restores the cursor even if the query fails.
        SetRedraw(Me.gridList.Handle, 0)
        Me.Cursor = Cursors.WaitCursor
        Try
            gridList.Rows.Clear()

            Dim StrSQL As New System.Text.StringBuilder
            StrSQL.AppendLine("SELECT")
            StrSQL.AppendLine("  *")
            StrSQL.AppendLine("FROM")
            StrSQL.AppendLine("  M_USER")
            StrSQL.AppendLine("ORDER BY")
            StrSQL.AppendLine("  ID")

            Dim dbSelect As New OleDb.OleDbCommand(StrSQL.ToString, DB_NUMBER.DBNumber)
            Dim reader As OleDb.OleDbDataReader = dbSelect.ExecuteReader
            Try
                Do Until reader.Read = False
                    Dim DataRow As New DataGridViewRow
                    DataRow.CreateCells(gridList)

                    DataRow.Cells(enumGrid.ID).Value = CInt(reader("ID"))
                    DataRow.Cells(enumGrid.UserID).Value = reader("USER_ID").ToString
                    DataRow.Cells(enumGrid.Password).Value = reader("USER_PASS").ToString
                    DataRow.Cells(enumGrid.Name).Value = reader("USER_NAME").ToString
                    DataRow.Cells(enumGrid.AuthID).Value = CInt(reader("USER_AUTH"))
                    DataRow.Cells(enumGrid.Auth).Value = GetUserAuthName(CInt(reader("USER_AUTH")))
                    ' A USER_DEL that is not numeric, such as a database null, is shown as 0, so
                    ' the user counts as usable.
                    DataRow.Cells(enumGrid.NotUse).Value = If(IsNumeric(reader("USER_DEL")), CInt(reader("USER_DEL")), 0)
                    DataRow.Cells(enumGrid.Modify).Value = 0
                    ' Users above the logged-in authority are hidden. For example, with
                    ' LogUser.UserAuth = 2, a row with USER_AUTH 3 is read but never added.
                    If CInt(reader("USER_AUTH")) <= LogUser.UserAuth Then
                        gridList.Rows.Add(DataRow)
                    End If
                Loop
            Finally
                reader.Close()
            End Try
        Finally
            SetRedraw(Me.gridList.Handle, 1)
            gridList.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes every grid row back to M_USER inside one transaction, whatever each row's Modify cell
    ''' holds. It returns True after commit. On any caught failure it rolls back, shows the error
    ''' and returns False, so the database keeps its state from before the save.
    ''' </summary>
    Private Function SaveUser() As Boolean
        Dim bRtn As Boolean = False

        Dim dbCommand As New OleDb.OleDbCommand
        Dim dbInsert As OleDb.OleDbCommand = Nothing
        Dim dbSelect As OleDb.OleDbCommand = Nothing
        Dim dbTempUpdate As OleDb.OleDbCommand = Nothing
        Dim StrSQL As System.Text.StringBuilder
        ' Every command below is bound to this transaction, so the TEMP marks, the row writes and
        ' the final disable step commit or roll back together.
        Dim tran As OleDb.OleDbTransaction = DB_NUMBER.DBNumber.BeginTransaction

        Try
            StrSQL = New System.Text.StringBuilder
            StrSQL.AppendLine("UPDATE M_USER SET")
            StrSQL.AppendLine("  TEMP = 1")
            ' Only the users that ViewUser lists are marked; a marked user that the grid no longer holds
            ' is disabled at the end. Users above the logged-in authority stay as they are.
            StrSQL.AppendLine("WHERE")
            StrSQL.AppendLine("  USER_AUTH <= @USER_AUTH")
            dbCommand = New OleDb.OleDbCommand(StrSQL.ToString, DB_NUMBER.DBNumber, tran)
            dbCommand.Parameters.Add(New OleDb.OleDbParameter("@USER_AUTH", OleDb.OleDbType.Integer)).Value = CInt(LogUser.UserAuth)
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            tran.Rollback()
            MessageBox.Show(Me, "ユーザー登録に失敗しました。" & vbNewLine & ex.Message, Assembly.Title, _
                       MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return False
        End Try

        StrSQL = New System.Text.StringBuilder

        StrSQL.AppendLine("SELECT")
        StrSQL.AppendLine("  USER_ID")
        StrSQL.AppendLine("FROM")
        StrSQL.AppendLine("  M_USER")
        StrSQL.AppendLine("WHERE")
        StrSQL.AppendLine("  ID = @ID")
        ' Run once per grid row; a returned row means the ID already exists and the row is
        ' updated, otherwise it is inserted.
        dbSelect = New OleDb.OleDbCommand(StrSQL.ToString, DB_NUMBER.DBNumber, tran)
        dbSelect.CreateParameter()
        dbSelect.Parameters.Add(New OleDb.OleDbParameter("@ID", OleDb.OleDbType.Integer))

        StrSQL = New System.Text.StringBuilder
        StrSQL.AppendLine("UPDATE M_USER SET")
        StrSQL.AppendLine("  USER_ID = @USER_ID,")
        StrSQL.AppendLine("  USER_PASS = @USER_PASS,")
        StrSQL.AppendLine("  USER_NAME = @USER_NAME,")
        StrSQL.AppendLine("  USER_AUTH = @USER_AUTH,")
        StrSQL.AppendLine("  USER_DEL = @USER_DEL,")
        ' Clearing TEMP keeps this row out of the final step that makes still-marked users
        ' unusable.
        StrSQL.AppendLine("  TEMP = 0,")
        ' The update time is fixed into the SQL text when the command is built, so every row in
        ' one save gets the same value.
        StrSQL.AppendLine("  UP_DATE = '" & Now & "'")
        StrSQL.AppendLine("WHERE")
        StrSQL.AppendLine("  ID = @ID")
        dbTempUpdate = New OleDb.OleDbCommand(StrSQL.ToString, DB_NUMBER.DBNumber, tran)
        dbTempUpdate.CreateParameter()

        ' OleDb binds parameters by their position in the collection rather than by name, so these
        ' Add calls must follow the order in which the placeholders appear in the SQL.
        dbTempUpdate.Parameters.Add(New OleDb.OleDbParameter("@USER_ID", OleDb.OleDbType.VarChar))
        dbTempUpdate.Parameters.Add(New OleDb.OleDbParameter("@USER_PASS", OleDb.OleDbType.VarChar))
        dbTempUpdate.Parameters.Add(New OleDb.OleDbParameter("@USER_NAME", OleDb.OleDbType.VarChar))
        dbTempUpdate.Parameters.Add(New OleDb.OleDbParameter("@USER_AUTH", OleDb.OleDbType.Integer))
        dbTempUpdate.Parameters.Add(New OleDb.OleDbParameter("@USER_DEL", OleDb.OleDbType.Integer))
        dbTempUpdate.Parameters.Add(New OleDb.OleDbParameter("@ID", OleDb.OleDbType.Integer))

        StrSQL = New System.Text.StringBuilder
        StrSQL.AppendLine("INSERT INTO M_USER (")
        StrSQL.AppendLine("  ID,")
        StrSQL.AppendLine("  USER_ID,")
        StrSQL.AppendLine("  USER_PASS,")
        StrSQL.AppendLine("  USER_NAME,")
        StrSQL.AppendLine("  USER_AUTH,")
        StrSQL.AppendLine("  USER_DEL,")
        StrSQL.AppendLine("  TEMP,")
        StrSQL.AppendLine("  CREATE_DATE")
        StrSQL.AppendLine(") VALUES (")
        StrSQL.AppendLine("  @ID,")
        StrSQL.AppendLine("  @USER_ID,")
        StrSQL.AppendLine("  @USER__WORD,")
        StrSQL.AppendLine("  @USER_NAME,")
        StrSQL.AppendLine("  @USER_AUTH,")
        StrSQL.AppendLine("  @USER_DEL,")
        ' A new row starts with TEMP 0, so the final disable step does not touch it.
        StrSQL.AppendLine("  0,")
        StrSQL.AppendLine("'" & Now & "'")
        StrSQL.AppendLine(")")

        dbInsert = New OleDb.OleDbCommand(StrSQL.ToString, DB_NUMBER.DBNumber, tran)
        dbInsert.CreateParameter()

        ' As with the update, the values are matched to the placeholders in this Add order.
        dbInsert.Parameters.Add(New OleDb.OleDbParameter("@ID", OleDb.OleDbType.Integer))
        dbInsert.Parameters.Add(New OleDb.OleDbParameter("@USER_ID", OleDb.OleDbType.VarChar))
        dbInsert.Parameters.Add(New OleDb.OleDbParameter("@USER_PASS", OleDb.OleDbType.VarChar))
        dbInsert.Parameters.Add(New OleDb.OleDbParameter("@USER_NAME", OleDb.OleDbType.VarChar))
        dbInsert.Parameters.Add(New OleDb.OleDbParameter("@USER_AUTH", OleDb.OleDbType.Integer))
        dbInsert.Parameters.Add(New OleDb.OleDbParameter("@USER_DEL", OleDb.OleDbType.Integer))

        Dim UserID As Integer

        For Each DataGridRow As DataGridViewRow In gridList.Rows

            ' Rows added through ButtonAdd have an empty ID cell, so they take their ID from
            ' DB_NUMBER.GetMaxID inside the same transaction before the existence check.
            If IsNumeric(DataGridRow.Cells(enumGrid.ID).Value) Then
                UserID = CInt(DataGridRow.Cells(enumGrid.ID).Value)
            Else
                UserID = DB_NUMBER.GetMaxID("M_USER", "ID", tran)
            End If
            dbSelect.Parameters("@ID").Value = UserID

            ' The reader is used only for HasRows and is closed in Finally before the next row
            ' runs its query.
            Dim reader As OleDb.OleDbDataReader = dbSelect.ExecuteReader
            Try
                If reader.HasRows Then
                    dbTempUpdate.Parameters("@ID").Value = UserID
                    dbTempUpdate.Parameters("@USER_ID").Value = DataGridRow.Cells(enumGrid.UserID).Value
                    dbTempUpdate.Parameters("@USER_PASS").Value = DataGridRow.Cells(enumGrid.Password).Value
                    dbTempUpdate.Parameters("@USER_NAME").Value = DataGridRow.Cells(enumGrid.Name).Value
                    dbTempUpdate.Parameters("@USER_AUTH").Value = DataGridRow.Cells(enumGrid.AuthID).Value
                    ' The unusable flag comes from the grid's NotUse cell, which ButtonDel_Click
                    ' toggles, so toggling takes effect in the database only here.
                    dbTempUpdate.Parameters("@USER_DEL").Value = If(IsNumeric(DataGridRow.Cells(enumGrid.NotUse).Value), CInt(DataGridRow.Cells(enumGrid.NotUse).Value), 0)

                    Try
                        dbTempUpdate.ExecuteNonQuery()
                    Catch ex As Exception
                        tran.Rollback()
                        MessageBox.Show(Me, "ユーザー情報の登録に失敗しました。" & vbNewLine & ex.Message, Assembly.Title, _
                                   MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Return False
                    End Try
                Else
                    dbInsert.Parameters("@ID").Value = UserID
                    dbInsert.Parameters("@USER_ID").Value = DataGridRow.Cells(enumGrid.UserID).Value
                    dbInsert.Parameters("@USER_PASS").Value = DataGridRow.Cells(enumGrid.Password).Value
                    dbInsert.Parameters("@USER_NAME").Value = DataGridRow.Cells(enumGrid.Name).Value
                    dbInsert.Parameters("@USER_AUTH").Value = DataGridRow.Cells(enumGrid.AuthID).Value
                    dbInsert.Parameters("@USER_DEL").Value = If(IsNumeric(DataGridRow.Cells(enumGrid.NotUse).Value), CInt(DataGridRow.Cells(enumGrid.NotUse).Value), 0)

                    Try
                        dbInsert.ExecuteNonQuery()
                    Catch ex As Exception
                        tran.Rollback()
                        MessageBox.Show(Me, "ユーザー情報の登録に失敗しました。" & vbNewLine & ex.Message, Assembly.Title, _
                                   MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Return False
                    End Try
                End If

            Finally
                reader.Close()
            End Try

        Next DataGridRow

        ' Any row still marked TEMP = 1 was visible when the save began but was not written from
        ' the grid, so it is made unusable and unmarked.
        StrSQL = New System.Text.StringBuilder
        StrSQL.AppendLine("UPDATE M_USER SET")
        StrSQL.AppendLine("  USER_DEL = 1,")
        StrSQL.AppendLine("  TEMP = 0")
        StrSQL.AppendLine("WHERE")
        StrSQL.AppendLine("  TEMP = 1")
        dbCommand = New OleDb.OleDbCommand(StrSQL.ToString, DB_NUMBER.DBNumber, tran)
        Try
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            tran.Rollback()
            MessageBox.Show(Me, "ユーザー登録に失敗しました。" & vbNewLine & ex.Message, Assembly.Title, _
                       MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return False
        End Try

        ' Only reached when every step succeeded; each failure path above returns after its own
        ' rollback.
        tran.Commit()
        tran.Dispose()

        Return True
    End Function

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click

        ' The snapshot is refreshed before Close so that FormClosing sees no grid change and does
        ' not offer to save again. If input is still pending, FormClosing still cancels the close
        ' even though the save has committed.
        If SaveUser() Then
            InitControlData = GetControlData(PanelUserList)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads the double-clicked row into the input controls and switches the form to edit mode
    ''' until Edit, the toggle or Clear ends it.
    ''' </summary>
    Private Sub gridList_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridList.CellDoubleClick

        Dim dgv As DataGridView = CType(sender, DataGridView)

        If Not dgv.CurrentCell Is Nothing Then
            ' Setting Text resets each box's Modified flag, so only later typing counts as a
            ' change.
            TextBoxUserID.Text = CStr(dgv.CurrentRow.Cells(enumGrid.UserID).Value)
            TextBoxPassword.Text = CStr(dgv.CurrentRow.Cells(enumGrid.Password).Value)
            ' The confirmation box gets the same password, so CheckInputUser's match check passes
            ' unless the user retypes one of them.
            TextBoxRePassword.Text = CStr(dgv.CurrentRow.Cells(enumGrid.Password).Value)
            TextBoxUserName.Text = CStr(dgv.CurrentRow.Cells(enumGrid.Name).Value)

            ' The toggle button's label shows the action it will perform: "利用不可" for a usable row
            ' and "利用可" for an unusable one, with the right padding adjusted to each label.
            Dim NotUse As Integer = If(IsNumeric(dgv.CurrentRow.Cells(enumGrid.NotUse).Value), CInt(dgv.CurrentRow.Cells(enumGrid.NotUse).Value), 0)
            If NotUse = 0 Then
                ButtonDel.Text = "利用不可"
                ButtonDel.Padding = New System.Windows.Forms.Padding(ButtonDel.Padding.Left, ButtonDel.Padding.Top, 2, ButtonDel.Padding.Bottom)
            Else
                ButtonDel.Text = "利用可"
                ButtonDel.Padding = New System.Windows.Forms.Padding(ButtonDel.Padding.Left, ButtonDel.Padding.Top, 6, ButtonDel.Padding.Bottom)
            End If

            ' Reset first, so that it stays -1 when the row's authority is not among the items
            ' that edit mode offers.
            BeforeUserAuth = -1
            SetComboUserAuth(ComboBoxAuth, enumEditMode.Edit)           '現状でセットできる権限を設定する
            Dim UserAuth As enumUserAuth = CInt(dgv.CurrentRow.Cells(enumGrid.AuthID).Value)
            For CheckIndex As Integer = 0 To ComboBoxAuth.Items.Count - 1
                If UserAuth = DirectCast(ComboBoxAuth.Items(CheckIndex), ComboItem).Data Then
                    ComboBoxAuth.SelectedIndex = CheckIndex
                    BeforeUserAuth = UserAuth
                End If
            Next CheckIndex
            ComboBoxAuth.Enabled = True
            ' The authority of a system user can change only while the grid holds at least two.
            ' For example, with one system user the count is 1 and the combo is locked.
            If UserAuth = enumUserAuth.SystemUser Then
                '権限を変更できるのは、システム管理者が２人以上のとき
                Dim SystemAdminCount As Integer = 0
                For Each gridRow As DataGridViewRow In gridList.Rows
                    If CInt(gridRow.Cells(enumGrid.AuthID).Value) = enumUserAuth.SystemUser Then
                        SystemAdminCount += 1
                    End If
                Next
                If SystemAdminCount <= 1 Then ComboBoxAuth.Enabled = False
            End If

            UserEditButton(True)
            dgv.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' True enters edit mode: Edit and the toggle are enabled, Add is disabled and the grid is
    ''' locked with a lighter background. False reverses all of these.
    ''' </summary>
    Private Sub UserEditButton(ByVal value As Boolean)
        ButtonEdit.Enabled = value
        ButtonDel.Enabled = value
        ButtonAdd.Enabled = Not value
        gridList.Enabled = Not value
        If value = True Then
            gridList.BackgroundColor = Color.WhiteSmoke
        Else
            gridList.BackgroundColor = SystemColors.AppWorkspace
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when the input has changed. The ElseIf chain compares the combo
    ''' against BeforeUserAuth only when none of the checked text boxes is flagged as Modified.
    ''' </summary>
    Private Sub ButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClear.Click

        Dim Modified As Boolean = False
        Dim ButtonOK As Boolean = False

        If TextBoxUserName.Modified = True Then
            Modified = True
        ElseIf TextBoxPassword.Modified = True Then
            Modified = True
        ElseIf TextBoxRePassword.Modified = True Then
            Modified = True
        ElseIf ComboBoxAuth.SelectedIndex >= 0 Then
            Dim cmbItem As ComboItem = CType(ComboBoxAuth.Items(ComboBoxAuth.SelectedIndex), ComboItem)
            If Me.BeforeUserAuth <> cmbItem.Data Then
                Modified = True
            End If
        End If

        If Modified Then
            If MessageBox.Show(Me, "ユーザー情報は変更されています。" & _
                                   "クリアしてもよろしいですか？", Assembly.Title, _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                ButtonOK = True
            End If
        Else
            ButtonOK = True
        End If

        ' Whatever the answer, the form leaves edit mode and UserModified is cleared below; only
        ' the clearing of the inputs depends on the confirmation.
        If ButtonOK Then
            TextBoxUserID.Clear()
            TextBoxUserName.Clear()
            TextBoxPassword.Clear()
            TextBoxRePassword.Clear()
            ' The combo is refilled in add mode, since edit mode may have left a different item
            ' list or a disabled combo.
            SetComboUserAuth(ComboBoxAuth, enumEditMode.AddNew)
            ComboBoxAuth.SelectedIndex = -1
            ComboBoxAuth.Enabled = True
        End If

        Modified = False

        UserModified = False

        UserEditButton(False)

        TextBoxUserID.Focus()
    End Sub

    ''' <summary>
    ''' Flips the current row's NotUse cell after confirmation; the database is changed only when
    ''' SaveUser runs.
    ''' </summary>
    Private Sub ButtonDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDel.Click

        With gridList
            If Not .CurrentCell Is Nothing Then
                Dim CanEdit As Boolean = False
                ' Reads the authority from the combo, so the system-user rule applies to the
                ' authority currently selected for the row.
                Dim cmbItem As ComboItem = DirectCast(ComboBoxAuth.Items(ComboBoxAuth.SelectedIndex), ComboItem)
                '削除 システム管理ユーザー
                If LogUser.UserID = Me.TextBoxUserID.Text.Trim Then
                    MessageBox.Show(Me, "ログインユーザーと同一のため利用不可にはできません。" & vbNewLine & _
                               "別のユーザーで再度ログインしてください。", Assembly.Title, _
                               MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                ElseIf cmbItem.Data <> enumUserAuth.SystemUser Then
                    CanEdit = True
                ElseIf cmbItem.Data = enumUserAuth.SystemUser AndAlso CountSystemUsers() > 1 Then
                    CanEdit = True
                Else
                    MessageBox.Show(Me, "システム管理ユーザーは１人必要のため利用不可にすることはできません。", Assembly.Title, _
                               MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If

                If CanEdit Then
                    Dim NotUse As Integer = If(IsNumeric(.CurrentRow.Cells(enumGrid.NotUse).Value), CInt(.CurrentRow.Cells(enumGrid.NotUse).Value), 0)
                    Dim msgText As String = ""

                    Dim EditNotUse As Integer = 0
                    If NotUse = 0 Then
                        msgText = "ユーザー名：" & TextBoxUserName.Text & "を利用不可にします。" & vbNewLine & _
                                    "現在までの操作履歴は残ります。"
                        EditNotUse = 1
                    Else
                        msgText = "ユーザー名：" & TextBoxUserName.Text & "を利用可能にします。"
                        EditNotUse = 0
                    End If
                    If MessageBox.Show(Me, msgText & vbNewLine & "実行します。よろしいですか？", Assembly.Title, _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' Modify = 1 marks the row as changed; NotUse is what SaveUser writes as
                        ' USER_DEL.
                        .CurrentRow.Cells(enumGrid.NotUse).Value = EditNotUse
                        .CurrentRow.Cells(enumGrid.Modify).Value = 1
                        TextBoxUserID.Clear()
                        TextBoxPassword.Clear()
                        TextBoxRePassword.Clear()
                        TextBoxUserName.Clear()
                        ComboBoxAuth.SelectedIndex = -1
                        UserEditButton(False)
                        TextBoxUserID.Focus()
                        UserModified = False
                    End If
                Else
                    MessageBox.Show(Me, "システム管理ユーザーは１人必要のため利用不可にすることはできません。", Assembly.Title, _
                               MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If

            Else
                UserEditButton(False)
                TextBoxUserID.Focus()
            End If
        End With
    End Sub

    '
    '現在のシステム管理ユーザーの数を返す
    Private Function CountSystemUsers() As Integer
        ' Counts all grid rows with the system-user authority, including rows already marked
        ' unusable.
        Dim SystemAdminCount As Integer = 0
        For Each gridRow As DataGridViewRow In gridList.Rows
            If gridRow.Cells(enumGrid.AuthID).Value = enumUserAuth.SystemUser Then
                SystemAdminCount += 1
            End If
        Next
        Return SystemAdminCount
    End Function

    ''' <summary>
    ''' Adds a new grid row from the validated inputs. The ID cell is left empty, so SaveUser
    ''' assigns an ID and inserts the row.
    ''' </summary>
    Private Sub ButtonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click

        If CheckInputUser() Then

            With gridList
                Dim DataRow As New DataGridViewRow
                DataRow.CreateCells(gridList)
                DataRow.Cells(enumGrid.UserID).Value = TextBoxUserID.Text
                DataRow.Cells(enumGrid.Password).Value = TextBoxPassword.Text
                DataRow.Cells(enumGrid.Name).Value = TextBoxUserName.Text
                Dim cmbItem As ComboItem = DirectCast(ComboBoxAuth.Items(ComboBoxAuth.SelectedIndex), ComboItem)
                ' The display name comes from the combo item itself, while ViewUser and Edit
                ' derive it with GetUserAuthName.
                DataRow.Cells(enumGrid.Auth).Value = cmbItem.Text
                DataRow.Cells(enumGrid.AuthID).Value = cmbItem.Data
                DataRow.Cells(enumGrid.NotUse).Value = 0
                DataRow.Cells(enumGrid.Modify).Value = 1
                .Rows.Add(DataRow)

            End With

            TextBoxUserID.Clear()
            TextBoxUserName.Clear()
            TextBoxPassword.Clear()
            TextBoxRePassword.Clear()
            ComboBoxAuth.SelectedIndex = -1

            TextBoxUserID.Focus()
            UserModified = False

        End If
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order. The first one that fails shows its message, usually moves
    ''' focus to the field concerned, and makes the function return False. Lengths are measured
    ''' after trimming, so "abc12" with five characters is rejected as an ID.
    ''' </summary>
    Private Function CheckInputUser() As Boolean
        Dim RtnBool As Boolean = False

        If TextBoxUserID.Text.Trim = "" Then
            MessageBox.Show(Me, "ユーザーIDを入力してください。", Assembly.Title, _
                       MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            TextBoxUserID.Focus()
        ElseIf TextBoxUserID.Text.Trim.Length < 6 Then
            MessageBox.Show(Me, "ユーザーIDは６文字以上で入力してください。", Assembly.Title, _
                      MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            TextBoxUserID.Focus()
        ElseIf TextBoxPassword.Text.Trim = "" Then
            MessageBox.Show(Me, "パスワードを入力してください。", Assembly.Title, _
                       MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

            TextBoxPassword.Focus()
        ElseIf TextBoxPassword.Text.Trim.Length < 6 Then
            MessageBox.Show(Me, "パスワードは６文字以上で入力してください。", Assembly.Title, _
                      MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

            TextBoxPassword.Focus()
        ElseIf TextBoxPassword.Text.Trim <> TextBoxRePassword.Text.Trim Then
            MessageBox.Show(Me, "パスワードとパスワード確認が一致していません。", Assembly.Title, _
                       MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

            TextBoxPassword.Focus()
        ElseIf TextBoxUserID.Text.Trim = TextBoxPassword.Text.Trim Then
            MessageBox.Show(Me, "ユーザーIDとパスワードが同じです。" & vbNewLine & _
                               "どちらかを変更してください。", _
                               Assembly.Title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            TextBoxUserID.Focus()
        ElseIf TextBoxUserName.Text.Trim = "" Then
            MessageBox.Show(Me, "氏名を入力してください。", Assembly.Title, _
                       MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        ElseIf ComboBoxAuth.SelectedIndex < 0 Then
            MessageBox.Show(Me, "権限を選択してください。", Assembly.Title, _
                       MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ComboBoxAuth.Focus()
        ElseIf gridList.Rows.Count = 0 AndAlso DirectCast(ComboBoxAuth.Items(ComboBoxAuth.SelectedIndex), ComboItem).Data <> enumUserAuth.AdminUser Then
            MessageBox.Show(Me, "最初のユーザーは管理者ユーザーで設定してください。", Assembly.Title, _
                           MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ComboBoxAuth.Focus()

        Else
            RtnBool = True
        End If
        Return RtnBool
    End Function

    Private Sub PanelTop_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelTop.Paint
        ' ペイントヘッダー部分グラデーションにする
        Using brs As New System.Drawing.Drawing2D.LinearGradientBrush(e.Graphics.VisibleClipBounds, _
                                                                      Color.DarkGoldenrod, _
                                                                      Color.Beige, _
                                                                      Drawing2D.LinearGradientMode.Vertical)
            ' The brush spans the whole visible area while only the clip rectangle is filled, so
            ' partial repaints continue the same gradient.
            e.Graphics.FillRectangle(brs, e.ClipRectangle)
        End Using
    End Sub

    ''' <summary>
    ''' Places the caret at the end without selecting any text and marks the focused box with
    ''' FOCUS_COLOR; the other input boxes repeat this pattern.
    ''' </summary>
    Private Sub TextBoxUserID_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxUserID.Enter
        Dim ctl As TextBox = CType(sender, TextBox)
        ctl.SelectionLength = 0
        ctl.SelectionStart = ctl.Text.Length
        ctl.BackColor = FOCUS_COLOR
    End Sub

    ''' <summary>
    ''' Leaving a box the user has typed in sets UserModified, which then blocks closing until Add,
    ''' Edit or Clear; the other boxes follow the same rule.
    ''' </summary>
    Private Sub TextBoxUserID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxUserID.Leave
        Dim ctl As TextBox = CType(sender, TextBox)
        If ctl.Modified Then Me.UserModified = True
        ctl.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxPassword_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPassword.Enter
        Dim ctl As TextBox = CType(sender, TextBox)
        ctl.SelectionLength = 0
        ctl.SelectionStart = ctl.Text.Length
        ctl.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxPassword_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPassword.Leave
        Dim ctl As TextBox = CType(sender, TextBox)
        If ctl.Modified Then Me.UserModified = True
        ctl.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxRePassword_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxRePassword.Enter
        Dim ctl As TextBox = CType(sender, TextBox)
        ctl.SelectionLength = 0
        ctl.SelectionStart = ctl.Text.Length
        ctl.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxRePassword_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxRePassword.Leave
        Dim ctl As TextBox = CType(sender, TextBox)
        If ctl.Modified Then Me.UserModified = True
        ctl.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxUserName_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxUserName.Enter
        Dim ctl As TextBox = CType(sender, TextBox)
        ctl.SelectionLength = 0
        ctl.SelectionStart = ctl.Text.Length
        ctl.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxUserName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxUserName.Leave
        Dim ctl As TextBox = CType(sender, TextBox)
        If ctl.Modified Then Me.UserModified = True
        ctl.BackColor = LOST_COLOR
    End Sub

    Private Sub ComboBoxAuth_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxAuth.Enter
        Dim ctl As ComboBox = CType(sender, ComboBox)
        ctl.BackColor = FOCUS_COLOR
    End Sub

    Private Sub ComboBoxAuth_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxAuth.Leave
        Dim ctl As ComboBox = CType(sender, ComboBox)

        ' Only a selection that differs from BeforeUserAuth counts as a change; with no selection
        ' the flag is left as it is.
        If ctl.SelectedIndex >= 0 Then
            Dim cmbItem As ComboItem = CType(ctl.Items(ctl.SelectedIndex), ComboItem)
            If Me.BeforeUserAuth <> cmbItem.Data Then Me.UserModified = True
        End If

        ctl.BackColor = LOST_COLOR
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub FormUserList_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        TextBoxUserID.Focus()
    End Sub

    ''' <summary>
    ''' Escape goes through the Close button, so FormClosing's checks still apply; Enter moves focus
    ''' to the next control in tab order, wrapping around.
    ''' </summary>
    Private Sub FormUserList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            Me.ButtonClose.PerformClick()
            e.Handled = True
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 when the ID, password or name boxes were typed in, or when the combo authority
    ''' differs from BeforeUserAuth, and returns 0 otherwise. The confirmation box is not part of
    ''' this check.
    ''' </summary>
    Private Function CheckModify() As Integer
        If Me.TextBoxUserID.Modified Then
            Return 1
        ElseIf Me.TextBoxPassword.Modified Then
            Return 1
        ElseIf Me.TextBoxUserName.Modified Then
            Return 1
        Else
            ' Reached only when no text box is flagged, and it needs a combo selection, which
            ' CheckInputUser has already required when called from ButtonEdit_Click.
            Dim cmbItem As ComboItem = DirectCast(ComboBoxAuth.Items(ComboBoxAuth.SelectedIndex), ComboItem)
            Dim NowAuth As Integer = cmbItem.Data
            If NowAuth <> BeforeUserAuth Then
                Return 1
            Else
                Return 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes the validated inputs back into the row loaded by the double-click and returns the
    ''' form to add mode.
    ''' </summary>
    Private Sub ButtonEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        With gridList
            If Not .CurrentCell Is Nothing Then
                If CheckInputUser() Then
                    ' Computed before any cell is written and before the boxes are cleared,
                    ' because clearing resets their Modified flags.
                    Dim Modify As Integer = CheckModify()
                    Dim CurrentRow As DataGridViewRow = .CurrentRow
                    CurrentRow.Cells(enumGrid.UserID).Value = TextBoxUserID.Text
                    CurrentRow.Cells(enumGrid.Password).Value = TextBoxPassword.Text
                    CurrentRow.Cells(enumGrid.Name).Value = TextBoxUserName.Text
                    Dim cmbItem As ComboItem = DirectCast(ComboBoxAuth.Items(ComboBoxAuth.SelectedIndex), ComboItem)
                    CurrentRow.Cells(enumGrid.AuthID).Value = cmbItem.Data
                    ' The authority name is derived the same way as in ViewUser, so edited and
                    ' loaded rows show matching text.
                    CurrentRow.Cells(enumGrid.Auth).Value = GetUserAuthName(cmbItem.Data)
                    CurrentRow.Cells(enumGrid.Modify).Value = Modify
                    TextBoxUserID.Clear()
                    TextBoxPassword.Clear()
                    TextBoxRePassword.Clear()
                    TextBoxUserName.Clear()
                    ComboBoxAuth.SelectedIndex = -1
                    UserEditButton(False)
                    TextBoxUserID.Focus()
                    UserModified = False
                End If
            Else
                UserEditButton(False)
                TextBoxUserID.Focus()
            End If
        End With
    End Sub

    Private Sub TextBoxUserName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxUserName.KeyPress
        Dim ctl As TextBox = CType(sender, TextBox)
        ' A typed character for which IsMaxLength returns vbNullChar is discarded.
        If IsMaxLength(ctl, e.KeyChar) = vbNullChar Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Discards all grid changes by reloading the rows from the database once the user confirms,
    ''' then takes a new snapshot.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        If InitControlData <> GetControlData(PanelUserList) OrElse UserModified = True Then
            If MessageBox.Show(Me, "データは変更されています。" & vbNewLine & _
                                      "キャンセルを行うと変更されたデータは元に戻ります。" & vbNewLine & _
                                      "よろしいですか？", Assembly.Title, _
                                                          MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                ViewUser()
                InitControlData = GetControlData(PanelUserList)
                UserModified = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pending input always blocks the close. Grid changes alone lead to an offer to save, and a
    ''' refusal closes the form without saving.
    ''' </summary>
    Private Sub FormUserList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If UserModified = True Then
            Dim msgText As String = "ユーザー情報は入力途中です。" & vbNewLine
            ' The hint depends on the mode: an enabled Edit button means a row is being edited,
            ' otherwise a new user is being entered.
            If ButtonEdit.Enabled = True Then
                msgText &= "編集またはクリアボタンをクリックしてください。"
            Else
                msgText &= "追加またはクリアボタンをクリックしてください。"
            End If
            '編集途中
            MessageBox.Show(Me, msgText, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            e.Cancel = True
        ElseIf InitControlData <> GetControlData(PanelUserList) Then
            If MessageBox.Show(Me, "データは変更されています。" & vbNewLine & _
                                      "登録して閉じますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' A failed save keeps the form open, and SaveUser has already rolled back and
                ' shown the error.
                If SaveUser() = False Then e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Changes only how the cells are shown; the stored cell values that SaveUser and the other
    ''' handlers read stay unchanged.
    ''' </summary>
    Private Sub gridList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridList.CellFormatting
        Dim DGV As DataGridView = DirectCast(sender, DataGridView)

        If e.ColumnIndex = enumGrid.Password Then
            ' The password is shown as one asterisk per character, so its length stays visible
            ' while the text does not.
            e.Value = New String("*"c, e.Value.ToString.Length)
        ElseIf e.ColumnIndex = enumGrid.NotUse Then
            ' 0 is shown as blank, and any other value, including a non-numeric one, is shown
            ' centred as "利用不可".
            If IsNumeric(e.Value) AndAlso CInt(e.Value) = 0 Then
                e.Value = ""
            Else
                e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                e.Value = "利用不可"
            End If
        End If
    End Sub

    Private Sub FormUserList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' A resize changes the panel's size, so the whole gradient is repainted to fit the new
        ' size.
        PanelTop.Invalidate()
    End Sub
End Class
