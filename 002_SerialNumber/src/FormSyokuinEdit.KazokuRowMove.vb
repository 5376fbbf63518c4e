' Lets the user reorder rows in the family grid with up and down buttons. Each move copies the
' current row's cell values into a new row built from the grid's template, removes the original,
' inserts the copy one position away, then selects the same column on the moved row and refocuses
' the grid. It also repaints four title panels on resize and draws a green frame on the spouse
' disability panel.
Partial Public Class FormSyokuinEdit
    Inherits System.Windows.Forms.Form

#Region "列挙体"
    Private Enum enumGridKazoku
        TaisyouGai
        Name
        Furigana
        BirthDay
        TudukiGara
        FuyouKubun
        Syougai
        Doukyo
        HiKyojusya
        MyNumber
    End Enum
#End Region

#Region "****** ボタンイベント ******"
#Region "家族Gridボタン上"
    Private Sub ButtonKazokuUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonKazokuUp.Click
        With gridKazoku
            Dim currentRow As DataGridViewRow

            If .CurrentRow Is Nothing Then Exit Sub
            '最初の行なら終了
            If .CurrentRow.Index <= 0 Then Exit Sub

            Dim row As Integer = .CurrentRow.Index
            Dim drv As DataGridViewRow = .Rows(.CurrentRow.Index)

            Dim up As Integer = .CurrentRow.Index - 1

            currentRow = New DataGridViewRow

            ' Gives the new row one cell per grid column, so the copy loop has a matching cell at
            ' every index.
            currentRow.CreateCells(gridKazoku)

            For j As Integer = 0 To drv.Cells.Count - 1
                currentRow.Cells(j).Value = drv.Cells(j).Value
            Next

            ' Removing first and then inserting at index minus one puts the copy above its old
            ' neighbour: moving index 3 puts the copy at 2 and the old row 2 at 3.
            .Rows.RemoveAt(row)
            .Rows.Insert(up, currentRow)

            ' Selecting the cell on the moved row lets the highlight follow it.
            .Rows(up).Cells(.CurrentCell.ColumnIndex).Selected = True
            .Focus()
        End With
    End Sub
#End Region

#Region "家族Gridボタン下"
    Private Sub ButtonKazokuDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonKazokuDown.Click
        With gridKazoku
            Dim currentRow As DataGridViewRow

            If .CurrentRow Is Nothing Then Exit Sub
            '最終行なら
            If .CurrentRow.Index >= .Rows.Count - 1 - 1 Then Exit Sub

            Dim row As Integer = .CurrentRow.Index
            Dim drv As DataGridViewRow = .Rows(.CurrentRow.Index)
            Dim down As Integer = .CurrentRow.Index + 1

            currentRow = New DataGridViewRow

            currentRow.CreateCells(gridKazoku)

            For j As Integer = 0 To drv.Cells.Count - 1
                currentRow.Cells(j).Value = drv.Cells(j).Value
            Next

            .Rows.RemoveAt(row)
            ' After removing index 2, the old row 3 becomes 2, so inserting at 3 places the copy
            ' below it.
            .Rows.Insert(down, currentRow)
            .Rows(down).Cells(.CurrentCell.ColumnIndex).Selected = True
            .Focus()
        End With
    End Sub
#End Region

#End Region

#Region " **** その他イベント ****"
#Region "リサイズ"
    Private Sub FormSyokuinEdit_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Invalidating makes each panel repaint at the new size.
        PanelTop.Invalidate()
        PanelKihonTitle.Invalidate()
        PanelHaigusyaTitle.Invalidate()
        PanelKazokuTitle.Invalidate()
    End Sub
#End Region

#End Region

#Region "セル値変更"
    Private Sub gridKazoku_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKazoku.CellValueChanged

    End Sub
#End Region

#Region "配偶者障害情報枠描画"
    Private Sub PanelHaigusyaSyougai_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelHaigusyaSyougai.Paint
        ' The frame follows the panel's edge, also when only a part of it is repainted.
        Dim rect As Rectangle = PanelHaigusyaSyougai.ClientRectangle
        rect.Height -= 1    '下の線を削除
        ' A 1-pixel DrawRectangle covers width plus one pixels, so shrinking keeps the right edge
        ' inside the panel.
        rect.Width -= 1
        Using p As New Pen(Color.ForestGreen, 1)
            e.Graphics.DrawRectangle(p, rect)
        End Using
    End Sub
#End Region
End Class
