' Handles user interaction on FormSyokuinEdit: it colours focused inputs, filters keys, sets IME
' modes, paints title panels, switches Haigusya controls on and off from radio buttons, and runs
' the delete, print and close actions. Shown takes snapshots of three panels through
' GetControlData into MyNumberData, HaigusyaData and KazokuData. FormClosing and ButtonPrint
' compare the current panel data with those snapshots to find unsaved edits, and a successful save
' or delete refreshes them. Saving on close goes through ButtonSave.PerformClick, which reports
' failure back through the shared FormCloseSaveError flag. gridKazoku's Enter and Leave set
' KazokuFocused, which decides whether the form-level KeyPress moves focus on Enter.
Imports System.Text
Imports SerialNumber.ImeComposition

Partial Public Class FormSyokuinEdit
    Inherits System.Windows.Forms.Form

    ' テキストボックス フォーカス取得イベント
    Private Sub TextBoxHaigusyaBirthDay_Enter(sender As System.Object, e As System.EventArgs) Handles TextBoxHaigusyaBirthDay.Enter
        ' Puts the caret after the last character with nothing selected, so typing on entry adds
        ' to the existing text.
        Dim txtbx As TextBox = DirectCast(sender, TextBox)
        txtbx.SelectionLength = 0
        txtbx.SelectionStart = txtbx.Text.Length
        txtbx.BackColor = FOCUS_COLOR
    End Sub

    ' テキストボックス フォーカス喪失イベント
    Private Sub TextBoxHaigusyaBirthDay_Leave(sender As System.Object, e As System.EventArgs) Handles TextBoxHaigusyaBirthDay.Leave
        Dim txtbx As TextBox = DirectCast(sender, TextBox)
        ' InputDateToInteger turns the typed text into an integer. Only a positive result is
        ' rewritten through ConvertWarekiDate; a result of zero or less leaves the text exactly as
        ' typed.
        Dim value As Integer = InputDateToInteger(txtbx.Text)
        If value > 0 Then
            txtbx.Text = ConvertWarekiDate(value)
        End If
        txtbx.BackColor = LOST_COLOR
    End Sub

    ' テキストボックス KeyPress イベント
    Private Sub TextBoxHaigusyaBirthDay_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxHaigusyaBirthDay.KeyPress
        ' This is the same date key filter as dataGridViewTextBoxDate_KeyPress, so the birthday
        ' box and the grid's BirthDay column accept the same keys.
        Dim txtbx As TextBox = DirectCast(sender, TextBox)
        If IsKeyDate(txtbx, e.KeyChar) = vbNullChar Then
            ' 入力形式の入らないキーだった場合 イベントをキャンセル
            e.Handled = True
        End If
    End Sub

    ' コンボボックス フォーカス取得イベント
    Private Sub ComboBoxHaigusyaRoujinKubun_Enter(sender As System.Object, e As System.EventArgs) Handles ComboBoxHaigusyaRoujinKubun.Enter
        Dim cmbox As ComboBox = DirectCast(sender, ComboBox)
        ' Each TextBox and ComboBox handler pair in this file sets FOCUS_COLOR on Enter and
        ' LOST_COLOR on Leave, so only the control that has focus stands out.
        cmbox.BackColor = FOCUS_COLOR
    End Sub

    ' コンボボックス フォーカス喪失イベント
    Private Sub ComboBoxHaigusyaRoujinKubun_Leave(sender As System.Object, e As System.EventArgs) Handles ComboBoxHaigusyaRoujinKubun.Leave
        Dim cmbox As ComboBox = DirectCast(sender, ComboBox)
        cmbox.BackColor = LOST_COLOR
    End Sub

    ' コンボボックス フォーカス取得イベント
    Private Sub ComboBoxHaigusyaSyougai_Enter(sender As System.Object, e As System.EventArgs) Handles ComboBoxHaigusyaSyougai.Enter
        Dim cmbox As ComboBox = DirectCast(sender, ComboBox)
        cmbox.BackColor = FOCUS_COLOR
    End Sub

    ' コンボボックス フォーカス喪失イベント
    Private Sub ComboBoxHaigusyaSyougai_Leave(sender As System.Object, e As System.EventArgs) Handles ComboBoxHaigusyaSyougai.Leave
        Dim cmbox As ComboBox = DirectCast(sender, ComboBox)
        cmbox.BackColor = LOST_COLOR
    End Sub

    ' コンボボックス フォーカス取得イベント
    Private Sub ComboBoxHaigusyaDoukyo_Enter(sender As System.Object, e As System.EventArgs) Handles ComboBoxHaigusyaDoukyo.Enter
        Dim cmbox As ComboBox = DirectCast(sender, ComboBox)
        cmbox.BackColor = FOCUS_COLOR
    End Sub

    ' コンボボックス フォーカス喪失イベント
    Private Sub ComboBoxHaigusyaDoukyo_Leave(sender As System.Object, e As System.EventArgs) Handles ComboBoxHaigusyaDoukyo.Leave
        Dim cmbox As ComboBox = DirectCast(sender, ComboBox)
        cmbox.BackColor = LOST_COLOR
    End Sub

    ' テキストボックス フォーカス取得イベント
    Private Sub TextBoxHaigusyaMyNumber_Enter(sender As System.Object, e As System.EventArgs) Handles TextBoxHaigusyaMyNumber.Enter
        Dim txtbx As TextBox = DirectCast(sender, TextBox)
        txtbx.SelectionLength = 0
        txtbx.SelectionStart = txtbx.Text.Length
        txtbx.BackColor = FOCUS_COLOR
    End Sub

    ' テキストボックス フォーカス喪失イベント
    Private Sub TextBoxHaigusyaMyNumber_Leave(sender As System.Object, e As System.EventArgs) Handles TextBoxHaigusyaMyNumber.Leave
        Dim txtbx As TextBox = DirectCast(sender, TextBox)
        ' Unlike the birthday box, nothing is reformatted on leave; the number is kept exactly as
        ' typed.
        txtbx.BackColor = LOST_COLOR
    End Sub

    ' テキストボックス KeyPress イベント
    Private Sub TextBoxHaigusyaMyNumber_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxHaigusyaMyNumber.KeyPress
        ' 数字入力型のキーコードは 48～57 をセット
        If IsKeyNumeric(e.KeyChar) = vbNullChar Then
            ' A vbNullChar result from IsKeyNumeric marks a rejected key, and Handled = True stops
            ' it from reaching the text box.
            e.Handled = True
        End If
    End Sub

    ' パネル描画イベント
    Private Sub PanelKihonTitle_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelKihonTitle.Paint
        ' Draws a 2-pixel underline one pixel above the panel's bottom edge, inset by the panel's
        ' left and right Padding. Example: a 300-pixel-wide client area with Padding 10 left and 5
        ' right gives X = 10 and Width = 285, so the line runs from x = 10 to x = 295. The Using
        ' block disposes the pen after each paint.
        Dim pnl As Panel = DirectCast(sender, Panel)
        Dim rect As Rectangle = pnl.ClientRectangle
        rect.X += pnl.Padding.Left
        rect.Width -= (pnl.Padding.Left + pnl.Padding.Right)
        Using p As New Pen(Color.MediumSlateBlue, 2)
            e.Graphics.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right, rect.Bottom - 1)
        End Using
    End Sub

    ' パネル描画イベント
    Private Sub PanelHaigusyaTitle_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelHaigusyaTitle.Paint
        ' This is the same underline drawing as PanelKihonTitle_Paint; a change to the line's look
        ' has to be made in all three title panels.
        Dim pnl As Panel = DirectCast(sender, Panel)
        Dim rect As Rectangle = pnl.ClientRectangle
        rect.X += pnl.Padding.Left
        rect.Width -= (pnl.Padding.Left + pnl.Padding.Right)
        Using p As New Pen(Color.MediumSlateBlue, 2)
            e.Graphics.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right, rect.Bottom - 1)
        End Using
    End Sub

    ' パネル描画イベント
    Private Sub PanelKazokuTitle_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelKazokuTitle.Paint
        ' This is the same underline drawing as the other two title panels.
        Dim pnl As Panel = DirectCast(sender, Panel)
        Dim rect As Rectangle = pnl.ClientRectangle
        rect.X += pnl.Padding.Left
        rect.Width -= (pnl.Padding.Left + pnl.Padding.Right)
        Using p As New Pen(Color.MediumSlateBlue, 2)
            e.Graphics.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right, rect.Bottom - 1)
        End Using
    End Sub

    ' パネル描画イベント
    Private Sub PanelTop_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelTop.Paint
        ' Fills the area being repainted with a vertical gradient from SteelBlue at the top to
        ' AliceBlue at the bottom.
        Using brush As New System.Drawing.Drawing2D.LinearGradientBrush(
            e.Graphics.VisibleClipBounds, Color.SteelBlue, Color.AliceBlue, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(brush, e.ClipRectangle)
        End Using
        Dim rect As Rectangle = e.ClipRectangle
        rect.Inflate(-1, -1)
        Using p As New Pen(Color.DodgerBlue, 2)
            ' The line's position comes from PanelTop's own ClientRectangle rather than from the
            ' clip rectangle, so it lands at the same place whichever part of the panel is
            ' repainted.
            e.Graphics.DrawLine(p, PanelTop.ClientRectangle.Left, PanelTop.ClientRectangle.Height, PanelTop.ClientRectangle.Width, PanelTop.ClientRectangle.Height)
        End Using
    End Sub

    ' グリッドセル フォーカス取得イベント
    Private Sub gridKazoku_CellEnter(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKazoku.CellEnter
        ' CurrentCell can be Nothing while the grid is being filled or cleared, so nothing runs in
        ' that state.
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        If grid.CurrentCell IsNot Nothing Then
            If TypeOf grid.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then
                ' SendKeys only queues F4, so the key is processed after this handler returns and
                ' BeginEdit has opened the combo editor. The list then drops open as soon as the
                ' cell is entered.
                SendKeys.Send("{F4}")
            End If
            ' IME mode is chosen per column: Hiragana for Name, Katakana for Furigana, and Disable
            ' for BirthDay and MyNumber. Any other column keeps whatever mode the grid already
            ' had.
            Select Case e.ColumnIndex
                Case enumGridKazoku.Name
                    grid.ImeMode = Windows.Forms.ImeMode.Hiragana
                Case enumGridKazoku.Furigana
                    grid.ImeMode = Windows.Forms.ImeMode.Katakana
                Case enumGridKazoku.BirthDay, enumGridKazoku.MyNumber
                    grid.ImeMode = Windows.Forms.ImeMode.Disable
            End Select
            ' BeginEdit(False) starts editing without selecting the cell text. Starting the edit
            ' raises EditingControlShowing, where the column's key filter is attached.
            grid.BeginEdit(False)
        End If
    End Sub

    ' グリッド すべて未入力 かを判定する
    Private Function gridKazokuAllNothing(dg As DataGridView) As Boolean

        Return False
    End Function

    ' グリッド行 バリデートイベント
    Private Sub gridKazoku_RowValidating(sender As System.Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles gridKazoku.RowValidating
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        If gridKazokuAllNothing(grid) Then
            ' Cancelling RowValidating keeps the current row selected instead of letting focus
            ' move to another row.
            e.Cancel = True
            Return
        End If
        If grid.CurrentCell IsNot Nothing Then
            If grid.Rows(e.RowIndex).Cells(enumGridKazoku.Name).Value = "" Then
                Return
            End If
            If grid.Rows(e.RowIndex).Cells(enumGridKazoku.Furigana).Value = "" Then
                Return
            End If
        End If
    End Sub

    ' グリッド行 フォーカス取得イベント
    Private Sub gridKazoku_RowEnter(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKazoku.RowEnter
        ' The uncommitted new row cannot be moved or deleted, so all three buttons are switched
        ' off there.
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        If grid.Rows(e.RowIndex).IsNewRow Then
            ButtonKazokuUp.Enabled = False
            ButtonKazokuDown.Enabled = False
            ButtonKazokuDelete.Enabled = False
        Else
            ButtonKazokuDelete.Enabled = True
            ' Up is off only on the first row.
            If e.RowIndex = 0 Then
                ButtonKazokuUp.Enabled = False
            Else
                ButtonKazokuUp.Enabled = True
            End If
            ' RowCount includes the new row at the end, so the last real row has index RowCount -
            ' 2. Example: 3 data rows plus the new row give RowCount 4; row 1 < 2 enables Down,
            ' but row 2 disables it.
            If e.RowIndex < grid.RowCount - 1 - 1 Then
                ButtonKazokuDown.Enabled = True
            Else
                ButtonKazokuDown.Enabled = False
            End If
        End If
    End Sub

    ' 身元確認情報を活性・非活性を設定する
    Private Sub MimotoEnable(value As Boolean)
        ' Only the Enabled state changes; checked states and text are left as they are.
        CheckBoxKenkouHoken.Enabled = value
        CheckBoxJuminHyou.Enabled = value
        CheckBoxNenkin.Enabled = value
        CheckBoxKouki.Enabled = value
        CheckBoxMimotoSonota.Enabled = value
        TextBoxMikakuninSonota.Enabled = value
    End Sub

    ' 配偶者情報を活性・非活性を設定する
    Private Sub HaigusyaEnable(value As Boolean)
        ' All seven Haigusya inputs follow value together. The Koujo radio button passes True, and
        ' the NoHaigusya and NoneHaigusyaKoujo radio buttons pass False.
        TextBoxHaigusyaName.Enabled = value
        TextBoxHaigusyaFurigana.Enabled = value
        TextBoxHaigusyaBirthDay.Enabled = value
        ComboBoxHaigusyaRoujinKubun.Enabled = value
        ComboBoxHaigusyaSyougai.Enabled = value
        ComboBoxHaigusyaDoukyo.Enabled = value
        TextBoxHaigusyaMyNumber.Enabled = value
    End Sub

    ' 配偶者情報を活性・非活性を設定する
    Private Sub HaigusyaTokubetuEnable(Init As Boolean, value As Boolean)
        ' With Init, the name, furigana and birthday boxes are always enabled, and the three
        ' combos and the MyNumber box follow value.
        If Init Then
            TextBoxHaigusyaName.Enabled = True
            TextBoxHaigusyaFurigana.Enabled = True
            TextBoxHaigusyaBirthDay.Enabled = True
            ComboBoxHaigusyaRoujinKubun.Enabled = value
            ComboBoxHaigusyaSyougai.Enabled = value
            ComboBoxHaigusyaDoukyo.Enabled = value
            TextBoxHaigusyaMyNumber.Enabled = value
        Else
            ' Without Init, RoujinKubun is first reset to its first item. The Items.Count check is
            ' needed because setting SelectedIndex 0 on an empty list throws.
            If ComboBoxHaigusyaRoujinKubun.Items.Count > 0 Then
                ComboBoxHaigusyaRoujinKubun.SelectedIndex = 0
            End If
            ' In the non-Init path MyNumber is always enabled too, so only the three combos follow
            ' value.
            TextBoxHaigusyaMyNumber.Enabled = True
            TextBoxHaigusyaName.Enabled = True
            TextBoxHaigusyaFurigana.Enabled = True
            TextBoxHaigusyaBirthDay.Enabled = True
            ComboBoxHaigusyaRoujinKubun.Enabled = value
            ComboBoxHaigusyaSyougai.Enabled = value
            ComboBoxHaigusyaDoukyo.Enabled = value
        End If
    End Sub

    ''' <summary>
    ''' Works like HaigusyaTokubetuEnable. The difference is that without Init it also selects index
    ''' 1 of the Syougai combo and keeps that combo enabled whatever value is, which leaves Syougai
    ''' as the only combo the user can change.
    ''' </summary>
    Private Sub HaigusyaSyougaiEnable(Init As Boolean, value As Boolean)
        If Init Then
            TextBoxHaigusyaName.Enabled = True
            TextBoxHaigusyaFurigana.Enabled = True
            TextBoxHaigusyaBirthDay.Enabled = True
            ComboBoxHaigusyaRoujinKubun.Enabled = value
            ComboBoxHaigusyaSyougai.Enabled = value
            ComboBoxHaigusyaDoukyo.Enabled = value
            TextBoxHaigusyaMyNumber.Enabled = value
        Else
            If ComboBoxHaigusyaRoujinKubun.Items.Count > 0 Then
                ComboBoxHaigusyaRoujinKubun.SelectedIndex = 0
            End If
            If ComboBoxHaigusyaSyougai.Items.Count > 0 Then
                ComboBoxHaigusyaSyougai.SelectedIndex = 1
            End If
            TextBoxHaigusyaMyNumber.Enabled = True
            TextBoxHaigusyaName.Enabled = True
            TextBoxHaigusyaFurigana.Enabled = True
            TextBoxHaigusyaBirthDay.Enabled = True
            ComboBoxHaigusyaRoujinKubun.Enabled = value
            ComboBoxHaigusyaSyougai.Enabled = True
            ComboBoxHaigusyaDoukyo.Enabled = value
        End If
    End Sub

    ' ラジオボタン チェック状態変更イベント
    Private Sub RadioButtonHaigusyaKoujo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonHaigusyaKoujo.CheckedChanged
        ' CheckedChanged fires on the button being unchecked as well as checked. Acting only when
        ' Checked means a switch between two buttons in the group runs only the newly checked
        ' one's code.
        Dim rbtn As RadioButton = DirectCast(sender, RadioButton)
        If rbtn.Checked Then
            HaigusyaEnable(True)
            TextBoxHaigusyaName.Focus()
        End If
    End Sub

    ' グリッドセル 表示時イベント
    Private Sub gridKazoku_CellFormatting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridKazoku.CellFormatting
        ' Runs whenever a cell is formatted for display. It changes only the shown e.Value; the
        ' value stored in the cell stays as entered.
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        If e.ColumnIndex = enumGridKazoku.BirthDay Then
            If e.Value IsNot Nothing Then
                ' A BirthDay value that InputDateToInteger turns into a positive number is shown
                ' through ConvertWarekiDate; any other value is shown as stored.
                Dim dayvalue As Integer = InputDateToInteger(CType(e.Value, String))
                If dayvalue > 0 Then
                    e.Value = ConvertWarekiDate(dayvalue)
                End If
            End If
        ElseIf e.ColumnIndex = enumGridKazoku.MyNumber Then
            ' For users whose UserAuth is below enumUserAuth.AdminUser, MyNumber is masked with
            ' one asterisk per character. For example, a 12-character value shows as 12 asterisks.
            If e.Value IsNot Nothing AndAlso LogUser.UserAuth < enumUserAuth.AdminUser Then
                e.Value = New String("*"c, e.Value.ToString.Length)
            End If
        End If

        ' Only the cell at SelectedCells(0) is painted with FOCUS_COLOR, which matches the colour
        ' of the focused text boxes.
        If grid.SelectedCells.Count > 0 Then
            If e.ColumnIndex = grid.SelectedCells(0).ColumnIndex AndAlso
                    e.RowIndex = grid.SelectedCells(0).RowIndex Then
                e.CellStyle.BackColor = FOCUS_COLOR
            End If
        End If
    End Sub

    ' グリッドセル フォーカス喪失イベント
    Private Sub gridKazoku_CellLeave(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKazoku.CellLeave
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        If grid.CurrentCell IsNot Nothing Then
            ' Setting Color.Empty on the cell's own style makes it fall back to the grid's
            ' inherited background.
            grid.CurrentCell.Style.BackColor = Color.Empty
        End If
        ' KazokuYomiConv is switched off when the cell is left, so it no longer acts on the
        ' editing control. EditingControlShowing creates a new one each time a Name cell is
        ' edited.
        If KazokuYomiConv IsNot Nothing Then
            KazokuYomiConv.Enabled = False
        End If

    End Sub

    ' グリッドセル 編輯コントロール表示イベント
    Private Sub gridKazoku_EditingControlShowing(sender As System.Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridKazoku.EditingControlShowing
        ' The grid can reuse one text box editing control across cells and columns, so all three
        ' filters are removed before the current column's filter is added. Without the removals,
        ' handlers would pile up and a key would pass through several filters. RemoveHandler does
        ' nothing for a handler that is not attached.
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        If grid.CurrentCell IsNot Nothing Then
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                Dim txtbx As DataGridViewTextBoxEditingControl = DirectCast(e.Control, DataGridViewTextBoxEditingControl)
                RemoveHandler txtbx.KeyPress, AddressOf dataGridViewTextBoxHiragana_KeyPress
                RemoveHandler txtbx.KeyPress, AddressOf dataGridViewTextBoxNumeric_KeyPress
                RemoveHandler txtbx.KeyPress, AddressOf dataGridViewTextBoxDate_KeyPress
                Select Case grid.CurrentCell.ColumnIndex
                    Case enumGridKazoku.Name
                        AddHandler txtbx.KeyPress, AddressOf dataGridViewTextBoxHiragana_KeyPress
                        ' Built from the editing text box and the Furigana cell of the same row;
                        ' it replaces any earlier instance held in KazokuYomiConv.
                        KazokuYomiConv = New ImeYomiConversion(txtbx, grid.Item(enumGridKazoku.Furigana, grid.CurrentCell.RowIndex))
                        KazokuYomiConv.Enabled = True
                    Case enumGridKazoku.Furigana
                        AddHandler txtbx.KeyPress, AddressOf dataGridViewTextBoxHiragana_KeyPress
                    Case enumGridKazoku.MyNumber
                        AddHandler txtbx.KeyPress, AddressOf dataGridViewTextBoxNumeric_KeyPress
                    Case enumGridKazoku.BirthDay
                        AddHandler txtbx.KeyPress, AddressOf dataGridViewTextBoxDate_KeyPress
                End Select
            End If
        End If
    End Sub

    Private Sub dataGridViewComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim cb As DataGridViewComboBoxEditingControl = DirectCast(sender, DataGridViewComboBoxEditingControl)
    End Sub

    ''' <summary>
    ''' Serves the Name and Furigana columns. It rejects a key whenever IsMaxLength, given the
    ''' editing text box and the key, returns vbNullChar.
    ''' </summary>
    Private Sub dataGridViewTextBoxHiragana_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim txtbx As TextBox = DirectCast(sender, TextBox)
        If IsMaxLength(txtbx, e.KeyChar) = vbNullChar Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This is the numeric key filter for the MyNumber column, the same check as
    ''' TextBoxHaigusyaMyNumber_KeyPress.
    ''' </summary>
    Private Sub dataGridViewTextBoxNumeric_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' 数字入力型のキーコードは 48～57 をセット
        If IsKeyNumeric(e.KeyChar) = vbNullChar Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This is the date key filter for the BirthDay column. The editing control is passed to
    ''' IsKeyDate, just as the standalone birthday box passes itself.
    ''' </summary>
    Private Sub dataGridViewTextBoxDate_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim txtbx As TextBox = DirectCast(sender, TextBox)
        If IsKeyDate(txtbx, e.KeyChar) = vbNullChar Then
            ' 入力形式の入らないキーだった場合 イベントをキャンセル
            e.Handled = True
        End If
    End Sub

    ' グリッドセル マウス進入イベント
    Private Sub gridKazoku_CellMouseEnter(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKazoku.CellMouseEnter

    End Sub

    ' グリッドセル マウス離脱イベント
    Private Sub gridKazoku_CellMouseLeave(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKazoku.CellMouseLeave

    End Sub

    ' グリッド行追加完了イベント
    Private Sub gridKazoku_RowsAdded(sender As System.Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles gridKazoku.RowsAdded
        Dim grid As DataGridView = DirectCast(sender, DataGridView)

    End Sub

    ' 画面表示イベント
    Private Sub FormSyokuinEdit_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' These snapshots record the three panels as first shown. Later comparisons with
        ' GetControlData treat any difference as an unsaved edit.
        MyNumberData = CStr(GetControlData(PanelMyNumber))
        HaigusyaData = CStr(GetControlData(PanelHaigusya))
        KazokuData = CStr(GetControlData(PanelKazoku))

        ' The three Haiki controls are usable only when LabelTaisyokuDate holds text that IsDate
        ' accepts; an empty or non-date label disables all three.
        If IsDate(LabelTaisyokuDate.Text) Then
            RadioButtonHaikiNone.Enabled = True
            RadioButtonHaiki.Enabled = True
            TextBoxHaikiDate.Enabled = True
        Else
            RadioButtonHaikiNone.Enabled = False
            RadioButtonHaiki.Enabled = False
            TextBoxHaikiDate.Enabled = False
        End If
        TextBoxSyokuinMyNumber.Focus()
    End Sub

    ' フォームクローズイベント
    Private Sub FormSyokuinEdit_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The panels are checked in the order MyNumber, Haigusya, Kazoku. On Yes,
        ' FormCloseSaveError is cleared first, so only a failure reported during this save click
        ' can cancel the close. Control then returns without checking the remaining panels. On No,
        ' the next panel is checked, and the form closes once every answer is No.
        If MyNumberData <> GetControlData(PanelMyNumber) Then
            ' マイナンバー情報が変更されていた場合 保存するか否かを選択する
            If MessageBox.Show(Me, "基本情報は変更されています。" + Chr(13) + Chr(10) +
                               "登録して閉じますか？" + Chr(13) + Chr(10) +
                               "「いいえ」を選択すると変更されたデータは失われます。",
                               Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                FormCloseSaveError = False
                ButtonSave.PerformClick()
                If FormCloseSaveError Then
                    e.Cancel = True
                End If
                Return
            End If
        End If

        ' This is the same prompt for the Haigusya panel. It is reached only when the MyNumber
        ' panel was unchanged or the user chose No.
        If HaigusyaData <> GetControlData(PanelHaigusya) Then
            ' 配偶者情報が変更されていた場合 保存するか否かを選択する
            If MessageBox.Show(Me, "配偶者情報は変更されています。" + Chr(13) + Chr(10) +
                               "登録して閉じますか？" + Chr(13) + Chr(10) +
                               "「いいえ」を選択すると変更されたデータは失われます。",
                               Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                FormCloseSaveError = False
                ButtonSave.PerformClick()
                If FormCloseSaveError Then
                    e.Cancel = True
                End If
                Return
            End If
        End If

        ' This is the same prompt for the Kazoku panel, reached only when no earlier prompt was
        ' answered Yes.
        If KazokuData <> GetControlData(PanelKazoku) Then
            ' 家族情報が変更されていた場合 保存するか否かを選択する
            If MessageBox.Show(Me, "家族情報は変更されています。" + Chr(13) + Chr(10) +
                               "登録して閉じますか？" + Chr(13) + Chr(10) +
                               "「いいえ」を選択すると変更されたデータは失われます。",
                               Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                FormCloseSaveError = False
                ButtonSave.PerformClick()
                If FormCloseSaveError Then
                    e.Cancel = True
                End If
                Return
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unchecking is ignored; checking this button disables all Haigusya inputs.
    ''' </summary>
    Private Sub RadioButtonNoHaigusya_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonNoHaigusya.CheckedChanged
        Dim rbtn As RadioButton = DirectCast(sender, RadioButton)
        If rbtn.Checked Then
            HaigusyaEnable(False)
        End If
    End Sub

    ''' <summary>
    ''' Goes through the non-Init path with value False: RoujinKubun is reset, the four boxes are
    ''' enabled and the three combos are disabled. Focus then moves to the name box.
    ''' </summary>
    Private Sub RadioButtonHaigusyaTokubetsu_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonHaigusyaTokubetsu.CheckedChanged
        Dim rbtn As RadioButton = DirectCast(sender, RadioButton)
        If rbtn.Checked Then
            HaigusyaTokubetuEnable(False, False)
            TextBoxHaigusyaName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Goes through HaigusyaSyougaiEnable's non-Init path, which leaves Syougai as the only one of
    ''' the three combos that stays enabled, set to index 1.
    ''' </summary>
    Private Sub RadioButtonHaigusyaDouitu_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonHaigusyaDouitu.CheckedChanged
        Dim rbtn As RadioButton = DirectCast(sender, RadioButton)
        If rbtn.Checked Then
            HaigusyaSyougaiEnable(False, False)
            TextBoxHaigusyaName.Focus()
        End If
    End Sub

    ' キープレス
    Private Sub FormSyokuinEdit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Enter moves to the next control in tab order, including nested controls and wrapping at
        ' the end. It does not move focus while gridKazoku has focus. In both cases the key is
        ' marked handled, so it never reaches the control as a character.
        If e.KeyChar = ControlChars.Cr Then
            'エンターキーを押したときの動作
            If Not KazokuFocused Then
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If
            e.Handled = True
        ElseIf e.KeyChar = ChrW(Keys.Escape) Then
            'ESCが押されたときは閉じる
            ButtonClose.PerformClick()
            ' Escape goes through ButtonClose, so the unsaved-change prompts in FormClosing still
            ' apply.
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Behaves like RadioButtonNoHaigusya_CheckedChanged and disables every Haigusya input.
    ''' </summary>
    Private Sub RadioButtonNoneHaigusyaKoujo_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonNoneHaigusyaKoujo.CheckedChanged
        Dim rbtn As RadioButton = DirectCast(sender, RadioButton)
        If rbtn.Checked Then
            HaigusyaEnable(False)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the rows for _syokuinID and _birthDay from M_SYOKUIN, M_SYOKUIN_KAZOKU and
    ''' M_SYOKUIN_HENKOU and writes a user log entry, all inside one transaction. Any exception
    ''' rolls the whole delete back.
    ''' </summary>
    Private Sub ButtonDelete_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDelete.Click
        Dim syokuinName As String = LabelSyokuinName.Text
        Dim msg As String = syokuinName + "さんを削除します。" + Chr(13) + Chr(10) +
            "削除すると個人番号を含むすべてが削除されます。" + Chr(13) + Chr(10) +
            "削除を実行してもよろしいですか？"
        If MessageBox.Show(Me, msg, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' 2016/06/21 削除時のトランザクションエラー対応
            Dim transaction As OleDb.OleDbTransaction = DB_NUMBER.DBNumber.BeginTransaction
            Try
                Me.Cursor = Cursors.WaitCursor
                ' The inner Finally restores the cursor before the outer Catch shows its message,
                ' on success and on failure alike.
                Try
                    Dim sql As StringBuilder = New StringBuilder
                    Dim dbcmd As OleDb.OleDbCommand
                    sql.AppendLine("DELETE")
                    sql.AppendLine("FROM")
                    sql.AppendLine("  M_SYOKUIN")
                    sql.AppendLine("WHERE")
                    sql.AppendLine("  SYOKUIN_ID = ?")
                    sql.AppendLine("  AND BIRTH_DAY = ?")

                    ' OleDb matches parameters to ? by position, not by name, so the order of the
                    ' Parameters.Add calls must follow the order of the placeholders in the SQL.
                    dbcmd = New OleDb.OleDbCommand(sql.ToString, DB_NUMBER.DBNumber, transaction)
                    dbcmd.Parameters.AddWithValue("@SYOKUIN_ID", _syokuinID)
                    dbcmd.Parameters.Add("@BIRTH_DAY", OleDb.OleDbType.Date).Value = _birthDay
                    dbcmd.ExecuteNonQuery()

                    sql = New StringBuilder
                    sql.AppendLine("DELETE")
                    sql.AppendLine("FROM")
                    sql.AppendLine("  M_SYOKUIN_KAZOKU")
                    sql.AppendLine("WHERE")
                    sql.AppendLine("  SYOKUIN_ID = ?")
                    ' The M_SYOKUIN_KAZOKU table keys on SYOKUIN_BIRTH_DAY rather than BIRTH_DAY.
                    sql.AppendLine("  AND SYOKUIN_BIRTH_DAY = ?")

                    dbcmd = New OleDb.OleDbCommand(sql.ToString, DB_NUMBER.DBNumber, transaction)
                    dbcmd.Parameters.AddWithValue("@SYOKUIN_ID", _syokuinID)
                    dbcmd.Parameters.Add("@SYOKUIN_BIRTH_DAY", OleDb.OleDbType.Date).Value = _birthDay
                    dbcmd.ExecuteNonQuery()

                    sql = New StringBuilder
                    sql.AppendLine("DELETE")
                    sql.AppendLine("FROM")
                    sql.AppendLine("  M_SYOKUIN_HENKOU")
                    sql.AppendLine("WHERE")
                    sql.AppendLine("  SYOKUIN_ID = ?")
                    sql.AppendLine("  AND BIRTH_DAY = ?")

                    dbcmd = New OleDb.OleDbCommand(sql.ToString, DB_NUMBER.DBNumber, transaction)
                    dbcmd.Parameters.AddWithValue("@SYOKUIN_ID", _syokuinID)
                    dbcmd.Parameters.Add("@BIRTH_DAY", OleDb.OleDbType.Date).Value = _birthDay
                    dbcmd.ExecuteNonQuery()

                    ' ユーザーログ設定
                    LogUser.OperationType = enumOperation.DeleteSyokuinEnd
                    LogUser.LogComment = syokuinName
                    ' An exception from the log write also skips Commit, so the deletes are rolled
                    ' back with it.
                    SetLogUser(DB_NUMBER.DBNumber, LogUser)

                    transaction.Commit()
                    ' The snapshots are refreshed after the delete so that the close triggered
                    ' below finds no changes and does not offer to save the deleted record.
                    MyNumberData = CStr(GetControlData(PanelMyNumber))
                    HaigusyaData = CStr(GetControlData(PanelHaigusya))
                    KazokuData = CStr(GetControlData(PanelKazoku))
                    ' The list beside this form is read again, so the deleted member's row goes.
                    For Each frm As Control In Me.Parent.Controls
                        If TypeOf frm Is FormSyokuinList Then CType(frm, FormSyokuinList).ViewGridSyozokuinList()
                    Next
                    ButtonClose.PerformClick()
                Finally
                    Me.Cursor = Cursors.Default
                End Try
            Catch exp As Exception
                ' Rollback undoes every delete run so far in this transaction.
                transaction.Rollback()
                MessageBox.Show(Me, "職員の削除に失敗しました。" + Chr(13) + Chr(10) + exp.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub ButtonPrint_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPrint.Click
        ' Any panel that differs from its snapshot lets the user save before printing.
        If MyNumberData <> GetControlData(PanelMyNumber) OrElse HaigusyaData <> GetControlData(PanelHaigusya) OrElse
            KazokuData <> GetControlData(PanelKazoku) Then
            If MessageBox.Show(Me, "データは変更されています。" + Chr(13) + Chr(10) +
                        "登録して印刷しますか？",
                        Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' AndAlso skips SaveSyokuinKazoku when SaveSyokuin fails, and the snapshots are
                ' refreshed only when both return True.
                If SaveSyokuin() AndAlso SaveSyokuinKazoku() Then
                    MyNumberData = CStr(GetControlData(PanelMyNumber))
                    HaigusyaData = CStr(GetControlData(PanelHaigusya))
                    KazokuData = CStr(GetControlData(PanelKazoku))
                End If
            End If
        End If
        ' Printing goes ahead whatever the answer or the save result, using the stored _syokuinID
        ' and _birthDay.
        Dim form As New FormSyokuinEditPrint
        form.SyokuinID = _syokuinID
        form.BirthDay = _birthDay
        form.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        form.Dispose()
    End Sub

    Private Sub gridKazoku_Enter(sender As Object, e As EventArgs) Handles gridKazoku.Enter
        ' KazokuFocused tells the form-level KeyPress to leave Enter alone while the grid has
        ' focus.
        KazokuFocused = True
    End Sub

    Private Sub gridKazoku_Leave(sender As Object, e As EventArgs) Handles gridKazoku.Leave
        KazokuFocused = False
    End Sub

    ''' <summary>
    ''' SelectedIndex -1 means no selection and is ignored.
    ''' </summary>
    Private Sub ComboBoxKakunin_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxKakunin.SelectedIndexChanged
        Dim cmb As ComboBox = DirectCast(sender, ComboBox)
        If cmb.SelectedIndex >= 0 Then
            Dim item As ComboItem = DirectCast(cmb.Items(cmb.SelectedIndex), ComboItem)
            ' MyNumberCard clears ComboBoxIdent and disables it. Any other choice re-enables the
            ' combo without restoring the earlier selection.
            If item.Data = enumNumberKakunin.MyNumberCard Then
                ComboBoxIdent.SelectedIndex = -1
                ComboBoxIdent.Enabled = False
            Else
                ComboBoxIdent.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The uncommitted new row is skipped, because the grid does not allow it to be removed.
    ''' </summary>
    Private Sub ButtonKazokuDelete_Click(sender As Object, e As EventArgs) Handles ButtonKazokuDelete.Click
        Dim grid As DataGridView = gridKazoku
        If grid.CurrentCell IsNot Nothing Then
            If Not grid.CurrentRow.IsNewRow Then
                ' A row whose Name cell is Nothing is removed without asking. Otherwise the user
                ' must confirm, and No is the default button.
                If grid.CurrentRow.Cells(enumGridKazoku.Name).Value Is Nothing Then
                    grid.Rows.Remove(grid.CurrentRow)
                Else
                    If MessageBox.Show(Me, grid.CurrentRow.Cells(enumGridKazoku.Name).Value & " さんを削除してもよろしいですか？", _
                                       Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        grid.Rows.Remove(grid.CurrentRow)
                    End If
                End If
            End If
        End If
    End Sub

End Class
