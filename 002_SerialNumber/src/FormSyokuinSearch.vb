''' <summary>
''' M_SYOKUIN から職員を１人探す。選んだ職員の SyokuinID と BirthDay は Close の後に読む。
''' </summary>
Public Class FormSyokuinSearch

    ''' <summary>
    ''' gridList.Columns.AddRange の列の並びと同じ。
    ''' </summary>
    Private Enum enumGrid
        ''' <summary>
        ''' The values double as column indexes in CellFormatting and ButtonOk_Click, so reordering
        ''' them without reordering the grid columns reads the wrong cells.
        ''' </summary>
        SyokuinID
        SyokuinName
        BirthDay
        SyozokuName
        TaisyokuDate
    End Enum

    ''' <summary>
    ''' Both backing fields are set only in ButtonOk_Click; after a cancel they keep their type
    ''' defaults.
    ''' </summary>
    Private _syokuinID As Integer
    Public ReadOnly Property SyokuinID() As Integer
        Get
            Return _syokuinID
        End Get
    End Property
    Private _birthDay As Date
    Public ReadOnly Property BirthDay() As Date
        Get
            Return _birthDay
        End Get
    End Property

    Private Sub TextBoxSearch_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSearch.Enter
        Dim txt As TextBox = DirectCast(sender, TextBox)
        ' Places the caret at the end with nothing selected, so typing adds to the existing text.
        txt.SelectionLength = 0
        txt.SelectionStart = txt.Text.Length
        txt.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxSearch_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSearch.Leave
        DirectCast(sender, TextBox).BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSearch.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            'Enter で検索
            Me.ButtonSearch.PerformClick()
            ' Marks the key as handled so the Return character is not passed on to the text box.
            e.Handled = True
        ElseIf IsMaxLength(DirectCast(sender, TextBox), e.KeyChar) = vbNullChar Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' 職員ID（数字のとき）、または氏名・フリガナの一部で探す
    ''' </summary>
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        Dim word As String = Me.TextBoxSearch.Text.Trim
        If word = "" Then
            Me.TextBoxSearch.Focus()
            MessageBox.Show(Me, "検索する文字を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Cleared before the query so that results of an earlier search never remain, even when
        ' nothing is found.
        Me.gridList.Rows.Clear()
        Dim db As New ClassNumberDB
        db.NumberOpen()
        Try
            Dim sql As New System.Text.StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  SYOKUIN_ID,")
            sql.AppendLine("  SYOKUIN_NAME,")
            sql.AppendLine("  BIRTH_DAY,")
            sql.AppendLine("  SYOZOKU_NAME,")
            sql.AppendLine("  TAISYOKU_DATE")
            sql.AppendLine("FROM")
            sql.AppendLine("  M_SYOKUIN")
            sql.AppendLine("WHERE")
            sql.AppendLine("  SYOKUIN_ID = ?")
            sql.AppendLine("  OR SYOKUIN_NAME LIKE ?")
            sql.AppendLine("  OR SYOKUIN_FURIGANA LIKE ?")
            sql.AppendLine("ORDER BY")
            sql.AppendLine("  SYOKUIN_FURIGANA,")
            sql.AppendLine("  SYOKUIN_ID")
            Dim cmd As New OleDb.OleDbCommand(sql.ToString, db.DBNumber)
            ' ? の順に追加する。数字でない文字は職員IDに当たらない -1 とする。
            cmd.Parameters.AddWithValue("@SYOKUIN_ID", If(IsNumeric(word), CDbl(word), -1))
            ' Wrapping the word in % on both sides matches it anywhere in the name.
            cmd.Parameters.AddWithValue("@SYOKUIN_NAME", "%" & word & "%")
            ' 給与のフリガナは半角カナなので、ひらがな・全角カナは半角カナにして探す
            cmd.Parameters.AddWithValue("@SYOKUIN_FURIGANA", "%" & StrConv(word, VbStrConv.Narrow Or VbStrConv.Katakana) & "%")
            Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
            Try
                Do While dr.Read
                    ' Dates go in raw; CellFormatting changes only their display, so the BirthDay
                    ' cell still holds a Date for CDate in ButtonOk_Click.
                    Me.gridList.Rows.Add(CInt(dr("SYOKUIN_ID")), dr("SYOKUIN_NAME").ToString, dr("BIRTH_DAY"), dr("SYOZOKU_NAME").ToString, dr("TAISYOKU_DATE"))
                Loop
            Finally
                dr.Close()
            End Try
        Finally
            db.NumberClose()
        End Try

        ' When there are hits, focus moves to the grid so a row can be picked straight away.
        If Me.gridList.Rows.Count = 0 Then
            MessageBox.Show(Me, "該当する職員が見つかりませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Me.gridList.Focus()
        End If
    End Sub

    Private Sub gridList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridList.CellFormatting
        ' A null retirement date fails IsDate and shows blank; other columns keep their default
        ' formatting.
        If e.ColumnIndex = enumGrid.BirthDay OrElse e.ColumnIndex = enumGrid.TaisyokuDate Then
            e.Value = If(IsDate(e.Value), ConvertWarekiDate(CDate(e.Value), True, False), "")
        End If
    End Sub

    Private Sub gridList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridList.CellDoubleClick
        ' RowIndex is -1 for the header row, which must not select anything.
        If e.RowIndex >= 0 Then Me.ButtonOk.PerformClick()
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' CurrentRow is Nothing when the grid is empty, for example before any search.
        If Me.gridList.CurrentRow Is Nothing Then
            MessageBox.Show(Me, "職員を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        _syokuinID = CInt(Me.gridList.CurrentRow.Cells(enumGrid.SyokuinID).Value)
        _birthDay = CDate(Me.gridList.CurrentRow.Cells(enumGrid.BirthDay).Value)
        ' Setting DialogResult closes the modal form; the caller then reads SyokuinID and
        ' BirthDay.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
