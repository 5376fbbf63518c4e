' Saves the form's data to the database and handles the input controls that feed it. SaveSyokuin
' fills the parameters of an update or an insert command from the form's controls and runs it,
' then writes the log entry. Whether it updates or inserts depends on whether an M_SYOKUIN row
' already exists. SaveSyokuinKazoku uses one transaction to replace every M_SYOKUIN_KAZOKU row
' keyed by _syokuinID and _birthDay with the grid rows, using the command built by
' InsertSQLSyokuinKazoku. Each save then retakes the GetControlData snapshots of the panels it
' wrote, and ButtonCancel_Click compares those snapshots with the live panels to decide whether to
' ask before reloading. The remaining handlers colour controls on focus, filter keystrokes and
' enable or disable dependent controls.
Imports System.Data.OleDb

Partial Public Class FormSyokuinEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 職員情報の保存
    ''' </summary>
    Private Function SaveSyokuin() As Boolean

        ' Returns True only when the command ran and the log was written. Any exception is caught
        ' below, shown to the user and turned into False, and the change snapshots are then left
        ' as they were. This includes New Date throwing on an impossible date, or a parameter name
        ' that the command builder did not declare.
        Dim command As OleDbCommand = Nothing
        Dim item As ModuleComboListBox.ComboItem
        Dim result As Boolean = False
        item = Nothing

        Try
            ' The existing-row check picks an update or an insert. This method never adds
            ' parameters; it only assigns values by name, so each name used below must already
            ' exist on the command that UpdateSQLSyokuin or InsertSQLSyokuin returns.
            If Me.SyokuinExists("M_SYOKUIN") Then
                command = Me.UpdateSQLSyokuin()
                ' In the update branch, NewRecord = 1 logs the end of a new entry and any other
                ' value logs an edit. The log fields are only staged here and are written by
                ' SetLogUser after the command succeeds.
                If NewRecord = 1 Then
                    LogUser.OperationType = ModuleShare.enumOperation.NewSyokuinEnd
                Else
                    LogUser.OperationType = ModuleShare.enumOperation.EditSyokuinEnd
                End If
                LogUser.LogComment = Me.LabelSyokuinName.Text
            Else
                command = Me.InsertSQLSyokuin()
                ' With no existing row, both branches log NewSyokuinEnd, so an insert is always
                ' logged as a new entry whatever NewRecord holds.
                If NewRecord = 1 Then
                    LogUser.OperationType = ModuleShare.enumOperation.NewSyokuinEnd
                Else
                    '２：移転時（人員の種類が表示中でない時）の追加も職員追加
                    LogUser.OperationType = ModuleShare.enumOperation.NewSyokuinEnd
                End If
                LogUser.LogComment = Me.LabelSyokuinName.Text
            End If

            command.Parameters("@SYOKUIN_NAME").Value = Me.LabelSyokuinName.Text

            ' The label stores the code as a number. 0 becomes False, any other number becomes
            ' True, and non-numeric text such as an empty label stores NULL. For example, "1"
            ' stores True.
            If IsNumeric(Me.LabelSyokuinSex.Text) Then
                If CInt(Me.LabelSyokuinSex.Text) = 0 Then
                    command.Parameters("@SEX").Value = False
                Else
                    command.Parameters("@SEX").Value = True
                End If
            Else
                command.Parameters("@SEX").Value = DBNull.Value
            End If

            ' HAIKI_YOTEI is 1 only when RadioButtonHaiki is checked. RadioButtonHaikiNone and the
            ' case with neither button checked both store 0.
            If Me.RadioButtonHaikiNone.Checked Then
                command.Parameters("@HAIKI_YOTEI").Value = 0
            ElseIf Me.RadioButtonHaiki.Checked Then
                command.Parameters("@HAIKI_YOTEI").Value = 1
            Else
                command.Parameters("@HAIKI_YOTEI").Value = 0
            End If
            ' The parsed value is treated as yyyymmdd: year = id \ 10000, month = (id \ 100) Mod
            ' 100 because \ binds tighter than Mod, and day = id Mod 100. Zero or less means no
            ' usable date and stores NULL. A number that is not a real calendar date makes New
            ' Date throw, which aborts the whole save.
            Dim id As Integer = InputDateToInteger(Me.TextBoxHaikiDate.Text)
            If id > 0 Then
                command.Parameters("@HAIKI_YOTEI_DATE").Value = New Date(id \ 10000, id \ 100 Mod 100, id Mod 100)
            Else
                command.Parameters("@HAIKI_YOTEI_DATE").Value = DBNull.Value
            End If

            ' Any non-empty text, even spaces, is encrypted with ClassEncrypt.EncryptString before
            ' it is stored. Only an empty box stores NULL; the free-text fields further down use a
            ' trimmed check instead.
            If Me.TextBoxSyokuinMyNumber.Text <> "" Then
                command.Parameters("@MY_NUMBER").Value = ClassEncrypt.EncryptString(Me.TextBoxSyokuinMyNumber.Text)
            Else
                command.Parameters("@MY_NUMBER").Value = DBNull.Value
            End If

            ' A selection stores both the item's Data code and its display Text. SelectedIndex -1,
            ' meaning nothing is chosen, stores NULL in both columns.
            If Me.ComboBoxKakunin.SelectedIndex >= 0 Then
                item = GetComboKakunin(Me.ComboBoxKakunin)
                command.Parameters("@NUMBER_KAKUNIN_NO").Value = item.Data
                command.Parameters("@NUMBER_KAKUNIN").Value = item.Text
            Else
                command.Parameters("@NUMBER_KAKUNIN_NO").Value = DBNull.Value
                command.Parameters("@NUMBER_KAKUNIN").Value = DBNull.Value
            End If
            ' ComboBoxIdent is read with the same GetComboKakunin helper. TextBoxMimotoSonota is
            ' saved only when the chosen code is enumMimotoKakunin.Sonota. Text left in the box
            ' after switching to another code is dropped, matching the box being disabled by
            ' ComboBoxIdent_SelectedIndexChanged.
            If Me.ComboBoxIdent.SelectedIndex >= 0 Then
                item = GetComboKakunin(Me.ComboBoxIdent)
                command.Parameters("@MIMOTO_KAKUNIN_NO_1").Value = item.Data
                If item.Data = enumMimotoKakunin.Sonota Then
                    command.Parameters("@MIMOTO_KAKUNIN_1").Value = Me.TextBoxMimotoSonota.Text
                Else
                    command.Parameters("@MIMOTO_KAKUNIN_1").Value = DBNull.Value
                End If
            Else
                command.Parameters("@MIMOTO_KAKUNIN_NO_1").Value = DBNull.Value
                command.Parameters("@MIMOTO_KAKUNIN_1").Value = DBNull.Value
            End If
            ' Each of these check boxes maps straight to a 0 or 1 column, whether or not the
            ' control is currently enabled.
            If Me.CheckBoxKenkouHoken.Checked Then
                command.Parameters("@MIMOTO_KAKUNIN_2_1").Value = 1
            Else
                command.Parameters("@MIMOTO_KAKUNIN_2_1").Value = 0
            End If
            If Me.CheckBoxJuminHyou.Checked Then
                command.Parameters("@MIMOTO_KAKUNIN_2_2").Value = 1
            Else
                command.Parameters("@MIMOTO_KAKUNIN_2_2").Value = 0
            End If
            If Me.CheckBoxNenkin.Checked Then
                command.Parameters("@MIMOTO_KAKUNIN_2_3").Value = 1
            Else
                command.Parameters("@MIMOTO_KAKUNIN_2_3").Value = 0
            End If
            If Me.CheckBoxKouki.Checked Then
                command.Parameters("@MIMOTO_KAKUNIN_2_4").Value = 1
            Else
                command.Parameters("@MIMOTO_KAKUNIN_2_4").Value = 0
            End If
            ' The comment text is stored only together with flag 10. When the box is unchecked the
            ' comment becomes NULL, even if TextBoxMikakuninSonota still holds text.
            If Me.CheckBoxMimotoSonota.Checked Then
                command.Parameters("@MIMOTO_KAKUNIN_2_10").Value = 1
                command.Parameters("@MIMOTO_KAKUNIN_2_COMMENT").Value = Me.TextBoxMikakuninSonota.Text
            Else
                command.Parameters("@MIMOTO_KAKUNIN_2_10").Value = 0
                command.Parameters("@MIMOTO_KAKUNIN_2_COMMENT").Value = DBNull.Value
            End If
            ' Whitespace-only text counts as empty and stores NULL, but non-blank text is stored
            ' as typed, without trimming.
            If Me.TextBoxMikakuninRiyu.Text.Trim() <> "" Then
                command.Parameters("@NUMBER_MIKAKUNIN").Value = Me.TextBoxMikakuninRiyu.Text
            Else
                command.Parameters("@NUMBER_MIKAKUNIN").Value = DBNull.Value
            End If

            ' GetHaigusyaKoujo supplies this value as is. The columns after it follow the same
            ' rule: NULL for blank text or no selection.
            command.Parameters("@HAIGUSYA_KOUJO").Value = GetHaigusyaKoujo()
            If Me.TextBoxHaigusyaName.Text.Trim() <> "" Then
                command.Parameters("@HAIGUSYA_NAME").Value = Me.TextBoxHaigusyaName.Text
            Else
                command.Parameters("@HAIGUSYA_NAME").Value = DBNull.Value
            End If
            If Me.TextBoxHaigusyaFurigana.Text.Trim() <> "" Then
                command.Parameters("@HAIGUSYA_FURIGANA").Value = Me.TextBoxHaigusyaFurigana.Text
            Else
                command.Parameters("@HAIGUSYA_FURIGANA").Value = DBNull.Value
            End If
            ' This uses the same yyyymmdd split as HAIKI_YOTEI_DATE, and a non-positive result
            ' likewise stores NULL.
            Dim yyyymmdd As Integer = InputDateToInteger(Me.TextBoxHaigusyaBirthDay.Text)
            If yyyymmdd > 0 Then
                command.Parameters("@HAIGUSYA_BIRTH_DAY").Value = New Date(yyyymmdd \ 10000, yyyymmdd \ 100 Mod 100, yyyymmdd Mod 100)
            Else
                command.Parameters("@HAIGUSYA_BIRTH_DAY").Value = DBNull.Value
            End If
            ' Each combo is read through its own GetCombo helper and stores only the item's Data
            ' code, never its text.
            If Me.ComboBoxHaigusyaRoujinKubun.SelectedIndex >= 0 Then
                item = GetComboHaigusyaRoujinKubun(Me.ComboBoxHaigusyaRoujinKubun)
                command.Parameters("@HAIGUSYA_ROUJIN").Value = item.Data
            Else
                command.Parameters("@HAIGUSYA_ROUJIN").Value = DBNull.Value
            End If
            If Me.ComboBoxHaigusyaSyougai.SelectedIndex >= 0 Then
                item = GetComboSyougai(Me.ComboBoxHaigusyaSyougai)
                command.Parameters("@HAIGUSYA_SYOUGAI").Value = item.Data
            Else
                command.Parameters("@HAIGUSYA_SYOUGAI").Value = DBNull.Value
            End If
            If Me.ComboBoxHaigusyaDoukyo.SelectedIndex >= 0 Then
                item = GetComboDoukyo(Me.ComboBoxHaigusyaDoukyo)
                command.Parameters("@HAIGUSYA_DOUKYO").Value = item.Data
            Else
                command.Parameters("@HAIGUSYA_DOUKYO").Value = DBNull.Value
            End If
            ' This is encrypted in the same way as MY_NUMBER, and only an empty box stores NULL.
            If Me.TextBoxHaigusyaMyNumber.Text <> "" Then
                command.Parameters("@HAIGUSYA_MY_NUMBER").Value = ClassEncrypt.EncryptString(Me.TextBoxHaigusyaMyNumber.Text)
            Else
                command.Parameters("@HAIGUSYA_MY_NUMBER").Value = DBNull.Value
            End If
            If Me.CheckBoxHaigusyaHikyoju.Checked Then
                command.Parameters("@HAIGUSYA_HI_KYOJU").Value = 1
            Else
                command.Parameters("@HAIGUSYA_HI_KYOJU").Value = 0
            End If

            ' The command runs without a transaction. The snapshot refresh, the NewRecord reset
            ' and the log write below happen only if it succeeds.
            command.ExecuteNonQuery()

            ' ２：変更情報の更新
            ' The row now holds NEW_RECORD = 0, so the next save in this form is no longer a new one.
            NewRecord = 0
            ' Retaking these snapshots makes ButtonCancel_Click treat the just-saved state as
            ' unchanged. KazokuData is refreshed separately by SaveSyokuinKazoku.
            MyNumberData = GetControlData(Me.PanelMyNumber)
            HaigusyaData = GetControlData(Me.PanelHaigusya)

            'ログファイルの書込み
            SetLogUser(DB_NUMBER.DBNumber, LogUser)

            result = True

        Catch ex As Exception
            MessageBox.Show(Me, "職員情報の登録に失敗しました。" & ex.Message, Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return result

    End Function

    ''' <param name="trans">トランザクション</param>
    ''' <remarks>行単位で以下のSQLを実行する</remarks>
    Private Function InsertSQLSyokuinKazoku(ByVal trans As OleDbTransaction) As OleDbCommand

        ' This builds the insert that SaveSyokuinKazoku runs once per grid row. OleDb binds
        ' parameters by position rather than by name, so the Parameters.Add calls below must stay
        ' in the same order as the VALUES list. Reordering either list moves values into the wrong
        ' columns.
        Dim text As System.Text.StringBuilder = New System.Text.StringBuilder()
        text.AppendLine("INSERT INTO M_SYOKUIN_KAZOKU (")
        text.AppendLine("  SYOKUIN_ID,")
        text.AppendLine("  SYOKUIN_BIRTH_DAY,")
        text.AppendLine("  KAZOKU_TAISYOUGAI,")
        text.AppendLine("  KAZOKU_NO,")
        text.AppendLine("  KAZOKU_NAME,")
        text.AppendLine("  KAZOKU_FURIGANA,")
        text.AppendLine("  KAZOKU_BIRTH_DAY,")
        text.AppendLine("  KAZOKU_TUDUKI,")
        text.AppendLine("  KAZOKU_FUYOU,")
        text.AppendLine("  KAZOKU_SYOUGAI,")
        text.AppendLine("  KAZOKU_DOUKYO,")
        text.AppendLine("  KAZOKU_HI_KYOJU,")
        text.AppendLine("  KAZOKU_MY_NUMBER")
        text.AppendLine(") VALUES (")
        text.AppendLine("  @SYOKUIN_ID,")
        text.AppendLine("  @SYOKUIN_BIRTH_DAY,")
        text.AppendLine("  @KAZOKU_TAISYOUGAI,")
        text.AppendLine("  @KAZOKU_NO,")
        text.AppendLine("  @KAZOKU_NAME,")
        text.AppendLine("  @KAZOKU_FURIGANA,")
        text.AppendLine("  @KAZOKU_BIRTH_DAY,")
        text.AppendLine("  @KAZOKU_TUDUKI,")
        text.AppendLine("  @KAZOKU_FUYOU,")
        text.AppendLine("  @KAZOKU_SYOUGAI,")
        text.AppendLine("  @KAZOKU_DOUKYO,")
        text.AppendLine("  @KAZOKU_HI_KYOJU,")
        text.AppendLine("  @KAZOKU_MY_NUMBER")
        text.AppendLine(")")
        ' The command is given trans because OleDb rejects a command on a connection with a
        ' pending transaction unless the command is enlisted in it.
        Dim command As OleDbCommand = New OleDbCommand(text.ToString(), DB_NUMBER.DBNumber, trans)

        command.CreateParameter()
        ' The two key values are fixed once from _syokuinID and _birthDay. The other parameters
        ' are declared without values, and the caller fills them for each row.
        command.Parameters.Add("@SYOKUIN_ID", OleDbType.Integer).Value = _syokuinID
        command.Parameters.Add("@SYOKUIN_BIRTH_DAY", OleDbType.Date).Value = _birthDay
        command.Parameters.Add("@KAZOKU_TAISYOUGAI", OleDbType.Integer)
        command.Parameters.Add("@KAZOKU_NO", OleDbType.Integer)
        command.Parameters.Add("@KAZOKU_NAME", OleDbType.VarChar)
        command.Parameters.Add("@KAZOKU_FURIGANA", OleDbType.VarChar)
        command.Parameters.Add("@KAZOKU_BIRTH_DAY", OleDbType.Date)
        command.Parameters.Add("@KAZOKU_TUDUKI", OleDbType.VarChar)
        command.Parameters.Add("@KAZOKU_FUYOU", OleDbType.Integer)
        command.Parameters.Add("@KAZOKU_SYOUGAI", OleDbType.Integer)
        command.Parameters.Add("@KAZOKU_DOUKYO", OleDbType.Integer)
        command.Parameters.Add("@KAZOKU_HI_KYOJU", OleDbType.Integer)
        command.Parameters.Add("@KAZOKU_MY_NUMBER", OleDbType.VarChar)

        Return command

    End Function

    ''' <summary>
    ''' Replaces the stored rows as a whole. It deletes every row keyed by _syokuinID and _birthDay,
    ''' then inserts each grid row, all inside one transaction. If any row fails, the delete is
    ''' undone as well. Returns True only after Commit.
    ''' </summary>
    Private Function SaveSyokuinKazoku() As Boolean

        Dim command As OleDbCommand = Nothing
        Dim result As Boolean = False

        ' トランザクション開始
        Dim trans As OleDbTransaction = DB_NUMBER.DBNumber.BeginTransaction()

        Try
            Dim text As System.Text.StringBuilder
            text = New System.Text.StringBuilder()
            ' The delete key is the same pair as the insert's two fixed parameters, so exactly the
            ' rows about to be rewritten are removed.
            text.AppendLine("DELETE")
            text.AppendLine("FROM")
            text.AppendLine("  M_SYOKUIN_KAZOKU")
            text.AppendLine("WHERE")
            text.AppendLine("  SYOKUIN_ID = @SYOKUIN_ID")
            text.AppendLine("  AND SYOKUIN_BIRTH_DAY = @SYOKUIN_BIRTH_DAY")
            command = New OleDbCommand(text.ToString(), DB_NUMBER.DBNumber, trans)
            command.Parameters.Add("@SYOKUIN_ID", OleDbType.Integer).Value = _syokuinID
            command.Parameters.Add("@SYOKUIN_BIRTH_DAY", OleDbType.Date).Value = _birthDay
            command.ExecuteNonQuery()

            ' One command is reused for every row. Each pass overwrites all eleven per-row
            ' parameters, so no value carries over from the previous row.
            command = InsertSQLSyokuinKazoku(trans)

            ' KAZOKU_NO is renumbered from 1 in the current grid order on every save. For example,
            ' if the second of three rows is deleted, the remaining two are saved as 1 and 2.
            Dim no As Integer = 1
            For Each row As DataGridViewRow In Me.gridKazoku.Rows
                ' The grid's trailing new-row placeholder is not data. It is skipped and does not
                ' use up a number.
                If row.IsNewRow Then
                    Continue For
                End If
                If row.Cells(enumGridKazoku.TaisyouGai).Value Is Nothing Then   'Noneの時、bit列は Nothing
                    command.Parameters("@KAZOKU_TAISYOUGAI").Value = 0
                Else
                    command.Parameters("@KAZOKU_TAISYOUGAI").Value = row.Cells(enumGridKazoku.TaisyouGai).Value
                End If
                command.Parameters("@KAZOKU_NO").Value = no
                command.Parameters("@KAZOKU_NAME").Value = row.Cells(enumGridKazoku.Name).Value.ToString()
                ' Furigana is stored as full-width katakana. StrConv with Wide Or Katakana turns
                ' narrow characters wide and hiragana into katakana, so the column holds one form
                ' whatever was typed.
                command.Parameters("@KAZOKU_FURIGANA").Value = StrConv(row.Cells(enumGridKazoku.Furigana).Value.ToString(), VbStrConv.Wide Or VbStrConv.Katakana)
                ' An empty cell is passed as "" so the parser always receives a string. A result
                ' of zero or less stores NULL, and a positive one is split as yyyymmdd.
                Dim id As Integer = InputDateToInteger(If(row.Cells(enumGridKazoku.BirthDay).Value Is Nothing, "", row.Cells(enumGridKazoku.BirthDay).Value))
                If id > 0 Then
                    command.Parameters("@KAZOKU_BIRTH_DAY").Value = New Date(id \ 10000, id \ 100 Mod 100, id Mod 100)
                Else
                    command.Parameters("@KAZOKU_BIRTH_DAY").Value = DBNull.Value
                End If
                If row.Cells(enumGridKazoku.TudukiGara).Value Is Nothing Then
                    command.Parameters("@KAZOKU_TUDUKI").Value = DBNull.Value
                Else
                    command.Parameters("@KAZOKU_TUDUKI").Value = row.Cells(enumGridKazoku.TudukiGara).Value
                End If
                ' Combo cells hold ComboCellItem objects. Only their Data code is stored, and an
                ' empty cell stores NULL.
                If row.Cells(enumGridKazoku.FuyouKubun).Value IsNot Nothing Then
                    With CType(row.Cells(enumGridKazoku.FuyouKubun).Value, ModuleComboListBox.ComboCellItem)
                        command.Parameters("@KAZOKU_FUYOU").Value = .Data
                    End With
                Else
                    command.Parameters("@KAZOKU_FUYOU").Value = DBNull.Value
                End If
                If row.Cells(enumGridKazoku.Syougai).Value IsNot Nothing Then
                    With CType(row.Cells(enumGridKazoku.Syougai).Value, ModuleComboListBox.ComboCellItem)
                        command.Parameters("@KAZOKU_SYOUGAI").Value = .Data
                    End With
                Else
                    command.Parameters("@KAZOKU_SYOUGAI").Value = DBNull.Value
                End If
                If row.Cells(enumGridKazoku.Doukyo).Value IsNot Nothing Then
                    With CType(row.Cells(enumGridKazoku.Doukyo).Value, ModuleComboListBox.ComboCellItem)
                        command.Parameters("@KAZOKU_DOUKYO").Value = .Data
                    End With
                Else
                    command.Parameters("@KAZOKU_DOUKYO").Value = DBNull.Value
                End If
                If row.Cells(enumGridKazoku.HiKyojusya).Value Is Nothing Then   'Noneの時、bit列は Nothing
                    command.Parameters("@KAZOKU_HI_KYOJU").Value = 0
                Else
                    command.Parameters("@KAZOKU_HI_KYOJU").Value = row.Cells(enumGridKazoku.HiKyojusya).Value
                End If
                ' A non-empty cell is converted with CStr and encrypted the same way as the form's
                ' own number fields.
                If row.Cells(enumGridKazoku.MyNumber).Value Is Nothing Then
                    command.Parameters("@KAZOKU_MY_NUMBER").Value = DBNull.Value
                Else
                    command.Parameters("@KAZOKU_MY_NUMBER").Value = ClassEncrypt.EncryptString(CStr(row.Cells(enumGridKazoku.MyNumber).Value))
                End If

                command.ExecuteNonQuery()

                no += 1
            Next

            ' Commit happens only after every row has been inserted. KazokuData is refreshed after
            ' it, so a failed save still counts as unsaved changes when Cancel is pressed.
            trans.Commit()
            result = True

            ' ２：変更情報の更新
            Me.KazokuData = GetControlData(Me.PanelKazoku)

        Catch ex As Exception
            ' Rollback also undoes the earlier delete, so the table keeps the rows it had before
            ' this save.
            trans.Rollback()
            MessageBox.Show(Me, "職員家族情報の登録に失敗しました。" & ex.Message, Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Discards edits by reloading from the database. The three snapshot comparisons decide whether
    ''' to ask first. The question defaults to No (Button2), so pressing Enter keeps the edits.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' ２：変更されているかチェックする
        If Me.MyNumberData <> GetControlData(Me.PanelMyNumber) OrElse _
            Me.HaigusyaData <> GetControlData(Me.PanelHaigusya) OrElse _
            Me.KazokuData <> GetControlData(Me.PanelKazoku) Then
            Dim message As String
            message = LabelSyokuinName.Text & "さんは変更されています。" & vbNewLine _
                    & "変更されたデータは元に戻ります。よろしいですか？"
            If MessageBox.Show(Me, message, Me.Text, _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Return
            End If
        End If

        ' ViewSyokuin's result controls the rest. On success, the other two views load and the
        ' snapshots are retaken, so the reloaded state counts as unchanged. On failure, only
        ' ButtonSave is disabled and the snapshots stay as they were.
        If Me.ViewSyokuin() Then
            Me.ViewMyNumber()
            Me.ViewKazoku()
            ' ２：変更情報の更新
            Me.MyNumberData = GetControlData(Me.PanelMyNumber)
            Me.HaigusyaData = GetControlData(Me.PanelHaigusya)
            Me.KazokuData = GetControlData(Me.PanelKazoku)
        Else
            Me.ButtonSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when this button is cleared because another radio button was
    ''' chosen. That case disables the date box again, so the box is enabled only while this button
    ''' is checked.
    ''' </summary>
    Private Sub RadioButtonHaiki_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonHaiki.CheckedChanged
        Dim radio As RadioButton = DirectCast(sender, RadioButton)
        If radio.Checked Then
            Me.TextBoxHaikiDate.Enabled = True
        Else
            Me.TextBoxHaikiDate.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Draws the whole label in place of its plain text. The numeric code becomes one character: 0
    ''' in blue and any other number in red. Non-numeric text draws nothing over the background.
    ''' </summary>
    Private Sub LabelSyokuinSex_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles LabelSyokuinSex.Paint
        Dim label As Label = DirectCast(sender, Label)
        Dim text As String = ""
        ' The brush starts with the label's colour and is recoloured in the branch below. That is
        ' why it is created outside a Using block and disposed by hand at the end.
        Dim brush As SolidBrush = New SolidBrush(label.ForeColor)

        ' Both the background fill and the centred text use the clip rectangle passed to this
        ' event.
        Dim rect As Rectangle = e.ClipRectangle
        If IsNumeric(label.Text) Then
            Dim sex As Integer = CInt(label.Text)
            If sex = 0 Then
                text = "男"
                brush.Color = Color.Blue
            Else
                text = "女"
                brush.Color = Color.Red
            End If
        End If

        Using back As New SolidBrush(label.BackColor)
            e.Graphics.FillRectangle(back, rect)
        End Using
        Using f As New StringFormat
            f.Alignment = StringAlignment.Center
            f.LineAlignment = StringAlignment.Center
            e.Graphics.DrawString(text, label.Font, brush, rect, f)
        End Using
        brush.Dispose()

    End Sub

    ''' <summary>
    ''' Puts the caret after the last character with nothing selected, so typing appends, and marks
    ''' focus with FOCUS_COLOR. The matching Leave handler restores LOST_COLOR. The other Enter
    ''' handlers below follow the same pattern.
    ''' </summary>
    Private Sub TextBoxSyokuinMyNumber_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSyokuinMyNumber.Enter
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        textBox.SelectionLength = 0
        textBox.SelectionStart = textBox.Text.Length
        textBox.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxSyokuinMyNumber_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSyokuinMyNumber.Leave
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        ' Only a 12-character numeric entry shows a check digit. check_digit is computed from the
        ' first 11 characters and shown in LabelDigit, and the 12th digit that was typed is not
        ' compared here. Any other input leaves LabelDigit unchanged.
        If IsNumeric(textBox.Text) AndAlso textBox.Text.Length = 12 Then
            Me.LabelDigit.Text = CStr(check_digit(textBox.Text.Substring(0, 11)))
        End If
        textBox.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxSyokuinMyNumber_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSyokuinMyNumber.KeyPress
        ' IsKeyNumeric returns vbNullChar for a key that should be refused. Setting Handled stops
        ' that key from reaching the box.
        If IsKeyNumeric(e.KeyChar) = vbNullChar Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxHaikiDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHaikiDate.Enter
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        textBox.SelectionLength = 0
        textBox.SelectionStart = textBox.Text.Length
        textBox.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxHaikiDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHaikiDate.Leave
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        ' A parsed date is rewritten in the format ConvertWarekiDate produces, and SaveSyokuin
        ' later parses this rewritten text with InputDateToInteger. Text that does not parse is
        ' left as typed.
        Dim id As Integer = InputDateToInteger(textBox.Text)
        If id > 0 Then
            textBox.Text = ConvertWarekiDate(id)
        End If
        textBox.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxHaikiDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxHaikiDate.KeyPress
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        ' This follows the same refusal rule as the number box, but IsKeyDate receives the box as
        ' well as the key.
        If IsKeyDate(textBox, e.KeyChar) = vbNullChar Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The combo boxes only change colour on focus; unlike the text boxes, they get no caret
    ''' handling.
    ''' </summary>
    Private Sub ComboBoxKakunin_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxKakunin.Enter
        Dim combobox As ComboBox = DirectCast(sender, ComboBox)
        combobox.BackColor = FOCUS_COLOR
    End Sub

    Private Sub ComboBoxKakunin_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxKakunin.Leave
        Dim combobox As ComboBox = DirectCast(sender, ComboBox)
        combobox.BackColor = LOST_COLOR
    End Sub

    Private Sub ComboBoxIdent_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxIdent.Enter
        Dim combobox As ComboBox = DirectCast(sender, ComboBox)
        combobox.BackColor = FOCUS_COLOR
    End Sub

    Private Sub ComboBoxIdent_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxIdent.Leave
        Dim combobox As ComboBox = DirectCast(sender, ComboBox)
        combobox.BackColor = LOST_COLOR
    End Sub

    ''' <summary>
    ''' Keeps the dependent controls in step with the selected code. Sonota enables the free-text
    ''' box, and NoMibunSyoumei enables PanelNoMimotoKakunin and calls MimotoEnable(True). Any other
    ''' code disables both. SelectedIndex -1 leaves their state as it was.
    ''' </summary>
    Private Sub ComboBoxIdent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxIdent.SelectedIndexChanged
        Dim combobox As ComboBox = DirectCast(sender, ComboBox)
        If combobox.SelectedIndex >= 0 Then
            ' Each item is cast directly to ComboItem, so the list must be filled with that type
            ' or this line throws.
            Dim item As ModuleComboListBox.ComboItem = DirectCast(combobox.Items(combobox.SelectedIndex), ModuleComboListBox.ComboItem)
            If item.Data = enumMimotoKakunin.Sonota Then
                Me.TextBoxMimotoSonota.Enabled = True
            Else
                Me.TextBoxMimotoSonota.Enabled = False
            End If
            If item.Data = enumMimotoKakunin.NoMibunSyoumei Then
                Me.PanelNoMimotoKakunin.Enabled = True
                Me.MimotoEnable(True)
            Else
                Me.PanelNoMimotoKakunin.Enabled = False
                Me.MimotoEnable(False)
            End If
        End If
    End Sub

    Private Sub TextBoxMikakuninSonota_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMikakuninSonota.Enter
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        textBox.SelectionLength = 0
        textBox.SelectionStart = textBox.Text.Length
        textBox.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxMikakuninSonota_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMikakuninSonota.Leave
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        textBox.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxMikakuninSonota_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMikakuninSonota.KeyPress
        Dim textbox As TextBox = DirectCast(sender, TextBox)
        ' IsMaxLength returns vbNullChar to refuse a keystroke. This limits what can be typed, and
        ' the same check guards the other free-text boxes below.
        If IsMaxLength(textbox, e.KeyChar) = vbNullChar Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxMikakunin_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMikakuninRiyu.Enter
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        textBox.SelectionLength = 0
        textBox.SelectionStart = textBox.Text.Length
        textBox.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxMikakunin_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMikakuninRiyu.Leave
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        textBox.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxMikakunin_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMikakuninRiyu.KeyPress
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        If IsMaxLength(textBox, e.KeyChar) = vbNullChar Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxHaigusyaName_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHaigusyaName.Enter
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        textBox.SelectionLength = 0
        textBox.SelectionStart = textBox.Text.Length
        textBox.BackColor = FOCUS_COLOR
        ' HaigusyaYomiConv is enabled only while the name box has focus and is disabled again in
        ' the Leave handler.
        Me.HaigusyaYomiConv.Enabled = True
    End Sub

    Private Sub TextBoxHaigusyaName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHaigusyaName.Leave
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        textBox.BackColor = LOST_COLOR
        Me.HaigusyaYomiConv.Enabled = False
    End Sub

    Private Sub TextBoxHaigusyaName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxHaigusyaName.KeyPress
        Dim textbox As TextBox = DirectCast(sender, TextBox)
        If IsMaxLength(textbox, e.KeyChar) = vbNullChar Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxHaigusyaFurigana_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHaigusyaFurigana.Enter
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        textBox.SelectionLength = 0
        textBox.SelectionStart = textBox.Text.Length
        textBox.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxHaigusyaFurigana_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHaigusyaFurigana.Leave
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        textBox.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxHaigusyaFurigana_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxHaigusyaFurigana.KeyPress
        Dim textbox As TextBox = DirectCast(sender, TextBox)
        If IsMaxLength(textbox, e.KeyChar) = vbNullChar Then
            e.Handled = True
        End If
    End Sub

End Class
