' Validates the Syokuin edit form, saves it, and builds the OLE DB commands for the M_SYOKUIN
' table. The save button runs CheckInput, then SaveSyokuin, then SaveSyokuinKazoku. Only when all
' three succeed does it refresh a sibling FormSyokuinList and close the form; any failure sets
' FormCloseSaveError and leaves the form open. UpdateSQLSyokuin and InsertSQLSyokuin write
' _syokuinID, _birthDay and the current time straight into the SQL text. They leave every other
' column as a typed parameter with no value, so those values must be set before the command runs.
Imports System.Text
Imports System.Data.OleDb

Partial Public Class FormSyokuinEdit
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------
    Private Function CheckInput() As Boolean
        ' The personal number is optional, so an empty box skips both checks. Any text must first
        ' be exactly 12 characters; an 11-character entry fails here and
        ' ModuleMyNumber.CheckMyNumber is never called.
        If TextBoxSyokuinMyNumber.Text <> "" Then
            If TextBoxSyokuinMyNumber.Text.Length <> 12 Then
                ' Focus moves before the message box, so the cursor is already on the offending
                ' box when the user dismisses the dialog.
                TextBoxSyokuinMyNumber.Focus()
                MessageBox.Show(Me, "職員の個人番号に誤りがあります。" & vbNewLine _
                                & "１２桁で入力してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If ModuleMyNumber.CheckMyNumber(TextBoxSyokuinMyNumber.Text) = False Then
                TextBoxSyokuinMyNumber.Focus()
                MessageBox.Show(Me, "職員の個人番号に誤りがあります。" & vbNewLine _
                                & "入力を確認してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If

        ' A Haiki date is required only when PanelHaiki is enabled and RadioButtonHaiki is
        ' checked; otherwise TextBoxHaikiDate is not examined at all.
        If PanelHaiki.Enabled = True AndAlso RadioButtonHaiki.Checked = True Then
            If TextBoxHaikiDate.Text.Trim = "" Then
                TextBoxHaikiDate.Focus()
                MessageBox.Show(Me, "廃棄日を設定してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            ' A negative result from InputDateToInteger is treated as text that could not be read
            ' as a date.
            Dim haikiDate As Integer = ModuleDateTime.InputDateToInteger(TextBoxHaikiDate.Text.Trim)
            If haikiDate < 0 Then
                TextBoxHaikiDate.Focus()
                MessageBox.Show(Me, "廃棄日を確認してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            ' Only a positive result from LabelTaisyokuDate is compared, so a label that converts
            ' to zero or a negative value skips the ordering check.
            Dim wkTaisyokuDate As Integer = ModuleDateTime.InputDateToInteger(LabelTaisyokuDate.Text)
            If wkTaisyokuDate > 0 Then
                ' Rejects only when the Taisyoku integer is strictly greater; equal integers pass.
                If wkTaisyokuDate > haikiDate Then
                    TextBoxHaikiDate.Focus()
                    MessageBox.Show(Me, "廃棄日は退職日より前の日付で設定されています。", Me.Text, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If
        End If


        ' GetComboKakunin may return Nothing, so the Nothing test must come first. When the chosen
        ' item is Sonota, the free-text box beside it becomes mandatory.
        Dim CmbMimoto As ModuleComboListBox.ComboItem = GetComboKakunin(ComboBoxIdent)
        If Not CmbMimoto Is Nothing AndAlso CmbMimoto.Data = enumMimotoKakunin.Sonota Then
            If TextBoxMimotoSonota.Text.Trim = "" Then
                TextBoxMimotoSonota.Focus()
                MessageBox.Show(Me, "身元確認手段のその他を入力してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If

        ' A separate rule from the combo check above: ticking CheckBoxMimotoSonota makes
        ' TextBoxMikakuninSonota mandatory, and both failures show the same message.
        If CheckBoxMimotoSonota.Checked = True Then
            If TextBoxMikakuninSonota.Text.Trim = "" Then
                TextBoxMikakuninSonota.Focus()
                MessageBox.Show(Me, "身元確認手段のその他を入力してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If

        ' Same two-stage rule as the staff number: empty passes, otherwise 12 characters and then
        ' CheckMyNumber.
        If TextBoxHaigusyaMyNumber.Text <> "" Then
            If TextBoxHaigusyaMyNumber.Text.Length <> 12 Then
                TextBoxHaigusyaMyNumber.Focus()
                MessageBox.Show(Me, "配偶者の個人番号に誤りがあります。" & vbNewLine _
                                & "１２桁で入力してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If ModuleMyNumber.CheckMyNumber(TextBoxHaigusyaMyNumber.Text) = False Then
                TextBoxHaigusyaMyNumber.Focus()
                MessageBox.Show(Me, "配偶者の個人番号に誤りがあります。" & vbNewLine _
                                & "入力を確認してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If

        ' The Haigusya birth date may be blank; when present, a negative conversion rejects it.
        If TextBoxHaigusyaBirthDay.Text.Trim <> "" Then
            Dim haigusyaBirthDay As Integer = ModuleDateTime.InputDateToInteger(TextBoxHaigusyaBirthDay.Text.Trim)
            If haigusyaBirthDay < 0 Then
                TextBoxHaigusyaBirthDay.Focus()
                MessageBox.Show(Me, "配偶者の生年月日を確認してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If

        ' Checks each family row in grid order and stops at the first problem. Within a row, the
        ' name is checked before furigana, and furigana before the number.
        For Each row As DataGridViewRow In gridKazoku.Rows
            ' Skips the grid's trailing entry row, so a row the user never filled in is not
            ' reported.
            If Not row Is Nothing AndAlso Not row.IsNewRow Then
                ' A cell that was never edited holds Nothing, and one cleared to spaces trims to
                ' empty; both count as missing.
                If row.Cells(enumGridKazoku.Name).Value Is Nothing OrElse row.Cells(enumGridKazoku.Name).Value.ToString.Trim = "" Then
                    ' Selecting the cell and focusing the grid points the user at the exact row
                    ' and column that failed.
                    row.Cells(enumGridKazoku.Name).Selected = True
                    gridKazoku.Focus()
                    MessageBox.Show(Me, "家族の氏名を入力してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If row.Cells(enumGridKazoku.Furigana).Value Is Nothing OrElse row.Cells(enumGridKazoku.Furigana).Value.ToString.Trim = "" Then
                    row.Cells(enumGridKazoku.Furigana).Selected = True
                    gridKazoku.Focus()
                    MessageBox.Show(Me, "家族のフリガナを入力してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                ' The family number cell may hold Nothing. It is read as an empty string, which
                ' means the number is optional, just like the staff and Haigusya numbers.
                Dim mynumber As String = ""
                If Not row.Cells(enumGridKazoku.MyNumber).Value Is Nothing Then mynumber = row.Cells(enumGridKazoku.MyNumber).Value.ToString
                If mynumber <> "" Then
                    If mynumber.Length <> 12 Then
                        row.Cells(enumGridKazoku.MyNumber).Selected = True
                        gridKazoku.Focus()
                        MessageBox.Show(Me, "家族の個人番号に誤りがあります。" & vbNewLine _
                                        & "１２桁で入力してください。", Me.Text, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                    If ModuleMyNumber.CheckMyNumber(mynumber) = False Then
                        row.Cells(enumGridKazoku.MyNumber).Selected = True
                        gridKazoku.Focus()
                        MessageBox.Show(Me, "家族の個人番号に誤りがあります。" & vbNewLine _
                                        & "入力を確認してください。", Me.Text, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If
            End If
        Next

        ' The Douitu choice adds two requirements: a Haigusya name, and a Syougai combo item whose
        ' Data is Ippan or Tokubetu.
        If RadioButtonHaigusyaDouitu.Checked = True Then
            If TextBoxHaigusyaName.Text.Trim = "" Then
                TextBoxHaigusyaName.Focus()
                MessageBox.Show(Me, "配偶者の氏名を入力してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' Casts SelectedItem to ComboItem and compares its Data to the two enumSyougai values.
            ' Any other value, for example a third entry in the list, stops the save.
            If CType(ComboBoxHaigusyaSyougai.SelectedItem, ModuleComboListBox.ComboItem).Data <> enumSyougai.Ippan AndAlso _
                CType(ComboBoxHaigusyaSyougai.SelectedItem, ModuleComboListBox.ComboItem).Data <> enumSyougai.Tokubetu Then
                ComboBoxHaigusyaSyougai.Focus()
                MessageBox.Show(Me, "同一生計配偶者は障害者の設定してください。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If
        ' Reached only when every check above passed. Because each check returns at once, a click
        ' shows at most one message.
        Return True
    End Function

    '------------------------------------------------------------------------
    Private Function GetHaigusyaKoujo() As Integer
        ' Starts at enumHaigusyaKoujo.None, so with no radio button checked the result is None.
        ' The first checked button in the listed order decides the value.
        Dim ret As Integer = enumHaigusyaKoujo.None
        If RadioButtonNoneHaigusyaKoujo.Checked = True Then
            ret = enumHaigusyaKoujo.NoHaigusyaKoujo
        ElseIf RadioButtonHaigusyaKoujo.Checked Then
            ret = enumHaigusyaKoujo.HaigusyaKoujo
        ElseIf RadioButtonHaigusyaTokubetsu.Checked Then
            ret = enumHaigusyaKoujo.TokubetsuKoujo
        ElseIf RadioButtonHaigusyaDouitu.Checked Then
            ret = enumHaigusyaKoujo.DouituSeikei
        End If
        Return ret
    End Function

    '------------------------------------------------------------------------
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ' On a failed check, ButtonKazokuDelete is re-enabled whenever the grid has at least one
        ' real row. A grid holding only the entry row leaves the button as it was.
        If CheckInput() = False Then
            For i As Integer = 0 To gridKazoku.Rows.Count - 1
                Dim row As DataGridViewRow = gridKazoku.Rows(i)
                If row.IsNewRow = False Then
                    If ButtonKazokuDelete.Enabled = False Then ButtonKazokuDelete.Enabled = True
                End If
            Next
            ' Records the failure for code that reads FormCloseSaveError. This file only ever sets
            ' it to True.
            FormCloseSaveError = True
            Exit Sub
        End If

        ' The staff record is written first. If it fails, SaveSyokuinKazoku is not attempted, so
        ' family rows are never saved without their staff record.
        If SaveSyokuin() = False Then
            FormCloseSaveError = True
            Exit Sub
        End If

        ' Reached only after SaveSyokuin succeeded; a failure here still keeps the form open and
        ' skips the list refresh.
        If SaveSyokuinKazoku() = False Then
            FormCloseSaveError = True
            Exit Sub
        End If
        ' Searches the controls of this form's parent container for a FormSyokuinList. Only the
        ' first one found is refreshed, with _syokuinID passed so the list can show that staff
        ' member; if none is found, nothing is refreshed.
        For Each frm As Control In Me.Parent.Controls
            If TypeOf frm Is FormSyokuinList Then
                CType(frm, FormSyokuinList).ViewGridSyozokuinList(_syokuinID)
                Exit For
            End If
        Next

        ' Closing happens only after both saves succeeded; every failure path above exits earlier.
        Me.Close()
    End Sub

#Region "SQL"
    '------------------------------------------------------------------------
    Private Function UpdateSQLSyokuin() As OleDbCommand
        ' Builds an UPDATE for one M_SYOKUIN row. The column list and the parameter list below
        ' each hold 25 entries in the same order.
        Dim S As StringBuilder = New StringBuilder
        S.AppendLine("UPDATE M_SYOKUIN SET")
        S.AppendLine("  SYOKUIN_NAME = @SYOKUIN_NAME,")
        S.AppendLine("  SEX = @SEX,")
        S.AppendLine("  HAIKI_YOTEI = @HAIKI_YOTEI,")
        S.AppendLine("  HAIKI_YOTEI_DATE = @HAIKI_YOTEI_DATE,")
        S.AppendLine("  MY_NUMBER = @MY_NUMBER,")
        S.AppendLine("  NUMBER_KAKUNIN_NO = @NUMBER_KAKUNIN_NUMBER,")
        S.AppendLine("  NUMBER_KAKUNIN = @NUMBER_KAKUNIN,")
        S.AppendLine("  MIMOTO_KAKUNIN_NO_1 = @MIMOTO_KAKUNIN_NO_1,")
        S.AppendLine("  MIMOTO_KAKUNIN_1 = @MIMOTO_KAKUNIN_1,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_1 = @MIMOTO_KAKUNIN_2_1,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_2 = @MIMOTO_KAKUNIN_2_2,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_3 = @MIMOTO_KAKUNIN_2_3,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_4 = @MIMOTO_KAKUNIN_2_4,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_10 = @MIMOTO_KAKUNIN_2_10,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_COMMENT = @MIMOTO_KAKUNIN_2_COMMENT,")
        S.AppendLine("  NUMBER_MIKAKUNIN = @NUMBER_MIKAKUNIN,")
        S.AppendLine("  HAIGUSYA_KOUJO = @HAIGUSYA_KOUJO,")
        S.AppendLine("  HAIGUSYA_NAME = @HAIGUSYA_NAME,")
        S.AppendLine("  HAIGUSYA_FURIGANA = @HAIGUSYA_FURIGANA,")
        S.AppendLine("  HAIGUSYA_BIRTH_DAY = @HAIGUSYA_BIRTH_DAY,")
        S.AppendLine("  HAIGUSYA_ROUJIN = @HAIGUSYA_ROUJIN,")
        S.AppendLine("  HAIGUSYA_SYOUGAI = @HAIGUSYA_SYOUGAI,")
        S.AppendLine("  HAIGUSYA_DOUKYO = @HAIGUSYA_DOUKYOO,")
        S.AppendLine("  HAIGUSYA_MY_NUMBER = @HAIGUSYA_MY_NUMBER,")
        S.AppendLine("  HAIGUSYA_HI_KYOJU = @HAIGUSYA_HI_KYOJU,")
        ' NewRecord = 1 stamps CREATE_DATE instead of UP_DATE, so a row first written through an
        ' update still gets a creation time. The timestamp is the string form of Now, quoted as a
        ' literal.
        If NewRecord = 1 Then
            S.AppendLine("  CREATE_DATE = '" & Now & "',")
        Else
            S.AppendLine("  UP_DATE = '" & Now & "',")
        End If
        ' NEW_RECORD is always cleared to 0, so after any successful update the row no longer
        ' counts as new.
        S.AppendLine("  NEW_RECORD = 0")
        S.AppendLine("WHERE")
        ' The row is found by _syokuinID together with _birthDay. _birthDay is wrapped in # marks,
        ' the Access date-literal form, and both values are concatenated into the text rather than
        ' passed as parameters.
        S.AppendLine("  SYOKUIN_ID = " & _syokuinID)
        S.AppendLine("  AND BIRTH_DAY = #" & _birthDay & "#")

        ' The command is bound to the shared DB_NUMBER.DBNumber connection; opening and
        ' transactions are left to the caller.
        Dim ret As New OleDbCommand(S.ToString, DB_NUMBER.DBNumber)
        ret.CreateParameter()
        ' OLE DB binds these by position, not by name. The order of the Add calls must therefore
        ' follow the order of the placeholders in the SQL text, and values are assigned later by
        ' whoever runs the command.
        ret.Parameters.Add("@SYOKUIN_NAME", OleDbType.VarChar)
        ret.Parameters.Add("@SEX", OleDbType.Integer)
        ret.Parameters.Add("@HAIKI_YOTEI", OleDbType.Integer)
        ret.Parameters.Add("@HAIKI_YOTEI_DATE", OleDbType.Date)
        ret.Parameters.Add("@MY_NUMBER", OleDbType.VarChar)
        ret.Parameters.Add("@NUMBER_KAKUNIN_NO", OleDbType.Integer)
        ret.Parameters.Add("@NUMBER_KAKUNIN", OleDbType.VarChar)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_NO_1", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_1", OleDbType.VarChar)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_1", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_2", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_3", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_4", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_10", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_COMMENT", OleDbType.VarChar)
        ret.Parameters.Add("@NUMBER_MIKAKUNIN", OleDbType.VarChar)
        ret.Parameters.Add("@HAIGUSYA_KOUJO", OleDbType.Integer)
        ret.Parameters.Add("@HAIGUSYA_NAME", OleDbType.VarChar)
        ret.Parameters.Add("@HAIGUSYA_FURIGANA", OleDbType.VarChar)
        ret.Parameters.Add("@HAIGUSYA_BIRTH_DAY", OleDbType.Date)
        ret.Parameters.Add("@HAIGUSYA_ROUJIN", OleDbType.Integer)
        ret.Parameters.Add("@HAIGUSYA_SYOUGAI", OleDbType.Integer)
        ret.Parameters.Add("@HAIGUSYA_DOUKYO", OleDbType.Integer)
        ret.Parameters.Add("@HAIGUSYA_MY_NUMBER", OleDbType.VarChar)
        ret.Parameters.Add("@HAIGUSYA_HI_KYOJU", OleDbType.Integer)
        Return ret
    End Function

    '------------------------------------------------------------------------
    Private Function InsertSQLSyokuin() As OleDbCommand
        ' Builds an INSERT for a new M_SYOKUIN row. It uses the same 25 parameterised columns as
        ' the update, plus SYOKUIN_ID, BIRTH_DAY, CREATE_DATE and NEW_RECORD as literals.
        Dim S As StringBuilder = New StringBuilder
        S.AppendLine("INSERT INTO M_SYOKUIN (")
        S.AppendLine("  SYOKUIN_ID,")
        S.AppendLine("  BIRTH_DAY,")
        S.AppendLine("  SYOKUIN_NAME,")
        S.AppendLine("  SEX,")
        S.AppendLine("  HAIKI_YOTEI,")
        S.AppendLine("  HAIKI_YOTEI_DATE,")
        S.AppendLine("  MY_NUMBER,")
        S.AppendLine("  NUMBER_KAKUNIN_NO,")
        S.AppendLine("  NUMBER_KAKUNIN,")
        S.AppendLine("  MIMOTO_KAKUNIN_NO_1,")
        S.AppendLine("  MIMOTO_KAKUNIN_1,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_1,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_2,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_3,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_4,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_10,")
        S.AppendLine("  MIMOTO_KAKUNIN_2_COMMENT,")
        S.AppendLine("  NUMBER_MIKAKUNIN,")
        S.AppendLine("  HAIGUSYA_KOUJO,")
        S.AppendLine("  HAIGUSYA_NAME,")
        S.AppendLine("  HAIGUSYA_FURIGANA,")
        S.AppendLine("  HAIGUSYA_BIRTH_DAY,")
        S.AppendLine("  HAIGUSYA_ROUJIN,")
        S.AppendLine("  HAIGUSYA_SYOUGAI,")
        S.AppendLine("  HAIGUSYA_DOUKYO,")
        S.AppendLine("  HAIGUSYA_MY_NUMBER,")
        S.AppendLine("  HAIGUSYA_HI_KYOJU,")
        S.AppendLine("  CREATE_DATE,")
        S.AppendLine("  NEW_RECORD")
        S.AppendLine(") VALUES (")
        ' The key values come from the form fields, not from parameters. Here _birthDay is quoted
        ' with apostrophes, whereas the update's WHERE clause uses # delimiters.
        S.AppendLine(_syokuinID & ",")
        S.AppendLine("'" & _birthDay & "',")
        S.AppendLine("  @SYOKUIN_NAME,")
        S.AppendLine("  @SEX,")
        S.AppendLine("  @HAIKI_YOTEI,")
        S.AppendLine("  @HAIKI_YOTEI_DATE,")
        S.AppendLine("  @MY_NUMBER,")
        S.AppendLine("  @NUMBER_KAKUNIN_NO,")
        S.AppendLine("  @NUMBER_KAKUNIN,")
        S.AppendLine("  @MIMOTO_KAKUNIN_NO_1,")
        S.AppendLine("  @MIMOTO_KAKUNIN_1,")
        S.AppendLine("  @MIMOTO_KAKUNIN_2_1,")
        S.AppendLine("  @MIMOTO_KAKUNIN_2_2,")
        S.AppendLine("  @MIMOTO_KAKUNIN_2_3,")
        S.AppendLine("  @MIMOTO_KAKUNIN_2_4,")
        S.AppendLine("  @MIMOTO_KAKUNIN_2_10,")
        S.AppendLine("  @MIMOTO_KAKUNIN_2_COMMENT,")
        S.AppendLine("  @NUMBER_MIKAKUNIN,")
        S.AppendLine("  @HAIGUSYA_KOUJO,")
        S.AppendLine("  @HAIGUSYA_NAME,")
        S.AppendLine("  @HAIGUSYA_FURIGANMA,")
        S.AppendLine("  @HAIGUSYA_BIRTH_DAY,")
        S.AppendLine("  @HAIGUSYA_ROUJIN,")
        S.AppendLine("  @HAIGUSYA_SYOUGAI,")
        S.AppendLine("  @HAIGUSYA_DOUKYO,")
        S.AppendLine("  @HAIGUSYA_MY_NUMBER,")
        S.AppendLine("  @HAIGUSYA_HI_KYOJU,")
        ' CREATE_DATE is the string form of Now at build time, and NEW_RECORD is inserted as 0, so
        ' the update path does not treat this row as new.
        S.AppendLine("'" & Now & "',")
        S.AppendLine("  0")
        S.AppendLine(")")
        Dim ret As OleDbCommand
        ret = New OleDbCommand(S.ToString, DB_NUMBER.DBNumber)
        ret.CreateParameter()
        ' The parameters are added in placeholder order, the same sequence as in UpdateSQLSyokuin,
        ' so one routine can fill either command positionally.
        ret.Parameters.Add("@SYOKUIN_NAME", OleDbType.VarChar)
        ret.Parameters.Add("@SEX", OleDbType.Integer)
        ret.Parameters.Add("@HAIKI_YOTEI", OleDbType.Integer)
        ret.Parameters.Add("@HAIKI_YOTEI_DATE", OleDbType.Date)
        ret.Parameters.Add("@MY_NUMBER", OleDbType.VarChar)
        ret.Parameters.Add("@NUMBER_KAKUNIN_NO", OleDbType.Integer)
        ret.Parameters.Add("@NUMBER_KAKUNIN", OleDbType.VarChar)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_NO_1", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_1", OleDbType.VarChar)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_1", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_2", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_3", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_4", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_10", OleDbType.Integer)
        ret.Parameters.Add("@MIMOTO_KAKUNIN_2_COMMENT", OleDbType.VarChar)
        ret.Parameters.Add("@NUMBER_MIKAKUNIN", OleDbType.VarChar)
        ret.Parameters.Add("@HAIGUSYA_KOUJO", OleDbType.Integer)
        ret.Parameters.Add("@HAIGUSYA_NAME", OleDbType.VarChar)
        ret.Parameters.Add("@HAIGUSYA_FURIGANA", OleDbType.VarChar)
        ret.Parameters.Add("@HAIGUSYA_BIRTH_DAY", OleDbType.Date)
        ret.Parameters.Add("@HAIGUSYA_ROUJIN", OleDbType.Integer)
        ret.Parameters.Add("@HAIGUSYA_SYOUGAI", OleDbType.Integer)
        ret.Parameters.Add("@HAIGUSYA_DOUKYO", OleDbType.Integer)
        ret.Parameters.Add("@HAIGUSYA_MY_NUMBER", OleDbType.VarChar)
        ret.Parameters.Add("@HAIGUSYA_HI_KYOJU", OleDbType.Integer)
        Return ret
    End Function
#End Region


End Class
