Imports System.Reflection
Imports Xunit

''' <summary>
''' 個人番号登録's family grid (FormSyokuinEdit.gridKazoku) as the form sets it up.
''' </summary>
Public Class FamilyGridTests
    Inherits KeepsConfigHome

    <Fact>
    Public Sub EntryRowBecomesAMemberOnlyWhenTypedIntoAndTheMemberShowsAndIsSaved()
        Dim folder As String = StaffDb()
        ' A failed save answers with a message box; it is closed so that the test ends.
        Dim tm As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler tm.Tick, Sub() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(m) m.GetType.Name = "MessageBoxForm")?.Close()
        Try
            Dim db As New SerialNumber.ClassNumberDB
            db.NumberOpen()
            SerialNumber.ModuleDBVersion.DatabaseVersionUp(Nothing, db)
            Using f As New SerialNumber.FormSyokuinEdit With {.Database = db, .SyokuinID = 1, .BirthDay = #4/1/1980#}
                f.Show()
                ' The entry row entered and left with nothing typed stays the entry row: when the grid is left,
                ' when the current cell moves to another row (here from 扶養区分's combo) and when the grid is clicked.
                Dim grid As DataGridView = f.gridKazoku
                grid.Focus()
                grid.CurrentCell = grid(1, grid.NewRowIndex)
                f.ActiveControl = f.TextBoxSyokuinMyNumber
                Assert.Equal(0, grid.NewRowIndex)
                ' Name and reading typed into the entry row; Tab goes on through 扶養区分, and the save leaves it.
                grid.Focus()
                grid.CurrentCell = grid(2, grid.NewRowIndex)
                grid.CurrentCell = grid(1, grid.NewRowIndex)
                grid.EditingControl.Text = "山田"
                grid.CurrentCell = grid(2, 0)
                grid.EditingControl.Text = "ヤマダ"
                grid.CurrentCell = grid(5, grid.NewRowIndex)
                grid.CurrentCell = grid(5, 0)
                grid.CurrentCell = grid(1, grid.NewRowIndex)
                GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, 10, grid.Height - 10, 0)})
                Assert.Equal(1, grid.NewRowIndex)
                grid.CurrentCell = grid(5, 0)
                grid.EndEdit()
                ' The name cell is painted with its text: some pixel in it is darker than the grid lines.
                Dim cell As Rectangle = grid.GetCellDisplayRectangle(1, 0, False)
                Using bmp As New Bitmap(grid.Width, grid.Height)
                    grid.DrawToBitmap(bmp, New Rectangle(Point.Empty, grid.Size))
                    Assert.True(Enumerable.Range(cell.Left, cell.Width).Any(
                        Function(x) Enumerable.Range(cell.Top, cell.Height).Any(Function(y) bmp.GetPixel(x, y).GetBrightness < 0.5)))
                End Using
                For Each method As String In {"CheckInput", "SaveSyokuinKazoku"}
                    Assert.True(CBool(GetType(SerialNumber.FormSyokuinEdit).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)))
                Next
            End Using
            Assert.Equal({"1|山田|ヤマダ"}, Rows(folder, "DB_PN.MDB", "SELECT KAZOKU_NO, KAZOKU_NAME, KAZOKU_FURIGANA FROM M_SYOKUIN_KAZOKU"))
        Finally
            tm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PageKeysGoAPageFromTheCurrentCellAndTheGridsOwnKeysWorkAlsoWithNoCurrentCell()
        StaffDb()
        Dim db As New SerialNumber.ClassNumberDB
        db.NumberOpen()
        SerialNumber.ModuleDBVersion.DatabaseVersionUp(Nothing, db)
        Using f As New SerialNumber.FormSyokuinEdit With {.Database = db, .SyokuinID = 1, .BirthDay = #4/1/1980#}
            f.Show()
            Dim grid As DataGridView = f.gridKazoku
            grid.Rows.Add(12)
            Dim key = Function(k As Keys) GetType(DataGridView).GetMethod("ProcessDataGridViewKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(k)})
            ' Each PageDown goes one page on from the current cell, PageUp one page back.
            grid.CurrentCell = grid(1, 1)
            Dim page As Integer = grid.DisplayedRowCount(False)
            key(Keys.PageDown)
            key(Keys.PageDown)
            Assert.Equal(1 + 2 * page, grid.CurrentCell.RowIndex)
            key(Keys.PageUp)
            Assert.Equal(1 + page, grid.CurrentCell.RowIndex)
            ' Home is the grid's own: the first column.
            key(Keys.Home)
            Assert.Equal(0, grid.CurrentCell.ColumnIndex)
            ' With no current cell, Enter and PageDown leave the grid as it is.
            grid.CurrentCell = Nothing
            GetType(DataGridView).GetMethod("ProcessDialogKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {Keys.Enter})
            key(Keys.PageDown)
            Assert.Null(grid.CurrentCell)
        End Using
        db.NumberClose()
    End Sub

End Class
