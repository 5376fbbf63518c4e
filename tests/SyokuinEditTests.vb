Imports Xunit

''' <summary>
''' 個人番号登録's FormSyokuinEdit: a staff member's numbers, spouse and family saved, its 印刷's two ledgers, and the list
''' beside it after a save and a delete.
''' </summary>
Public Class SyokuinEditTests
    Inherits KeepsConfigHome

    <Fact>
    Public Sub NewStaffMemberIsSavedOnPrintAndBothLedgersShowTheNumbers()
        Dim folder As String = NewTestDb()
        Dim number As String = "123456789018"
        Dim user = SerialNumber.ModuleLogUser.LogUser
        SerialNumber.ModuleLogUser.LogUser.UserAuth = SerialNumber.ModuleShare.enumUserAuth.AdminUser
        Dim db As New SerialNumber.ClassNumberDB
        db.NumberOpen()
        SerialNumber.ModuleDBVersion.DatabaseVersionUp(Nothing, db)
        ' 佐藤 花子 (2) is in the payroll's 基本情報 but not yet in M_SYOKUIN: the form says so and opens empty.
        Dim f As New SerialNumber.FormSyokuinEdit With {.Database = db, .SyokuinID = 2, .BirthDay = #7/15/1992#}
        Answer(Sub() f.Show(), Sub(m) m.Close())
        f.TextBoxSyokuinMyNumber.Text = number
        f.RadioButtonHaigusyaKoujo.Checked = True
        f.TextBoxHaigusyaName.Text = "佐藤　一郎"
        f.TextBoxHaigusyaFurigana.Text = "サトウ　イチロウ"
        f.TextBoxHaigusyaMyNumber.Text = number
        Dim grid As DataGridView = f.gridKazoku
        grid.CurrentCell = grid(1, grid.NewRowIndex)
        grid.EditingControl.Text = "佐藤　梅"
        grid.CurrentCell = grid(2, 0)
        grid.EditingControl.Text = "サトウ　ウメ"
        grid.CurrentCell = grid(5, 0)
        DirectCast(grid.EditingControl, ComboBox).SelectedIndex = 1
        grid.CurrentCell = grid(9, 0)
        grid.EditingControl.Text = number
        grid(8, 0).Value = True ' 非居住者 ticked
        ' Back along the row through 扶養区分: it keeps 1:老人.
        grid.CurrentCell = grid(5, 0)
        grid.CurrentCell = grid(3, 0)
        grid.EndEdit()

        ' 印刷 asks to save first; then each ledger is printed from the print dialog in turn.
        Dim ledgers As New List(Of List(Of String))
        Answer(Sub() f.ButtonPrint.PerformClick(),
               Sub(m) m.DialogResult = DialogResult.Yes,
               Sub(p)
                   Dim dlg = TryCast(p, SerialNumber.FormSyokuinEditPrint)
                   If dlg Is Nothing Then p.Close() : Return ' a failed save's message
                   Try
                       For Each r As RadioButton In {dlg.RadioButtonDaichou1, dlg.RadioButtonDaichou2}
                           r.Checked = True
                           dlg.ButtonPrint.PerformClick()
                           ledgers.Add(Lines(Printed().GetSheetAt(0)))
                       Next
                   Finally
                       dlg.Close()
                   End Try
               End Sub,
               Sub(preview) preview.Close(),
               Sub(preview) preview.Close())
        Dim enc As String = SerialNumber.ClassEncrypt.EncryptString(number)
        Assert.Equal({"2|1992-07-15|" & enc & "|2|佐藤　一郎|" & enc}, Rows(folder, "DB_PN.MDB", "SELECT SYOKUIN_ID, BIRTH_DAY, MY_NUMBER, HAIGUSYA_KOUJO, HAIGUSYA_NAME, HAIGUSYA_MY_NUMBER FROM M_SYOKUIN"))
        Assert.Equal({"1|佐藤　梅|1|1|" & enc}, Rows(folder, "DB_PN.MDB", "SELECT KAZOKU_NO, KAZOKU_NAME, KAZOKU_FUYOU, KAZOKU_HI_KYOJU, KAZOKU_MY_NUMBER FROM M_SYOKUIN_KAZOKU"))
        ' 元に戻す takes back a spouse's birthday typed where none is stored, and shows the member reloaded as 非居住者.
        f.TextBoxHaigusyaBirthDay.Text = "S60.1.1"
        Answer(Sub() f.ButtonCancel.PerformClick(), Sub(m) m.DialogResult = DialogResult.Yes)
        Assert.Equal("", f.TextBoxHaigusyaBirthDay.Text)
        Assert.Equal(True, grid(8, 0).FormattedValue)
        ' The member taken off and saved on 印刷 again (no family row refreshes the snapshot then): closing asks nothing more.
        grid.Rows.RemoveAt(0)
        Answer(Sub() f.ButtonPrint.PerformClick(), Sub(m) m.DialogResult = DialogResult.Yes, Sub(p) p.Close())
        Answer(Sub() f.Close())
        SerialNumber.ModuleLogUser.LogUser = user
        ' 個人台帳 writes a number one full-width digit a cell; 職員・家族台帳 marks the family member 老人 and 非居住者.
        Dim digits As String = String.Join("|", StrConv(number, VbStrConv.Wide).Select(Function(c) CStr(c)))
        Assert.StartsWith("個人番号届書兼台帳|", ledgers(0)(0))
        Assert.Contains("個人番号|" & digits, ledgers(0))
        Assert.Contains("1|佐藤　梅|サトウ　ウメ|" & digits, ledgers(0))
        Assert.StartsWith("個人番号届書兼台帳（職員・家族情報）|", ledgers(1)(0))
        Assert.Contains(number, ledgers(1))
        Assert.Contains("佐藤　一郎|サトウ　イチロウ|控除あり|" & number, ledgers(1))
        Assert.Contains("佐藤　梅|サトウ　ウメ|○|○|" & number, ledgers(1))
    End Sub

    <Fact>
    Public Sub ListBesideTheFormFollowsItsSavesAndItsDeleteAndOnlyTheFirstSaveIsNew()
        Dim folder As String = NewTestDb()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", folder)
        Dim user = SerialNumber.ModuleLogUser.LogUser
        SerialNumber.ModuleLogUser.LogUser.UserAuth = SerialNumber.ModuleShare.enumUserAuth.AdminUser
        Dim db As New SerialNumber.ClassNumberDB
        db.NumberOpen()
        SerialNumber.ModuleDBVersion.DatabaseVersionUp(Nothing, db)
        ' As FormMain.DockPanelForm lays them: the list, with the payroll's 5 staff new in M_SYOKUIN, and a staff form in one panel.
        Dim host As New Form
        host.Show()
        Dim docked = Function(f As Form)
                         f.TopLevel = False
                         f.Parent = host
                         f.Show()
                         Return f
                     End Function
        Dim list = DirectCast(docked(New SerialNumber.FormSyokuinList), SerialNumber.FormSyokuinList)
        Dim edit = DirectCast(docked(New SerialNumber.FormSyokuinEdit With {.Database = db, .SyokuinID = 1, .BirthDay = #4/1/1980#}), SerialNumber.FormSyokuinEdit)
        ' Saved on 印刷, then on 登録 in the same form: the second save is an edit.
        edit.TextBoxSyokuinMyNumber.Text = "123456789018"
        Answer(Sub() edit.ButtonPrint.PerformClick(), Sub(m) m.DialogResult = DialogResult.Yes, Sub(p) p.Close())
        edit.ButtonSave.PerformClick()
        Assert.True(edit.IsDisposed)
        Assert.Equal({"10", "11", "12"}, Rows(folder, "DB_PN.MDB", "SELECT LOG_TYPE FROM R_LOG ORDER BY LOG_TYPE"))
        Assert.Equal({"1|1"}, Rows(folder, "DB_PN.MDB", "SELECT CREATE_DATE IS NOT NULL, UP_DATE IS NOT NULL FROM M_SYOKUIN WHERE SYOKUIN_ID = 1"))
        Assert.Equal("5件", list.LabelDisplayCount.Text)
        ' 削除 takes the member off the list.
        edit = DirectCast(docked(New SerialNumber.FormSyokuinEdit With {.Database = db, .SyokuinID = 1, .BirthDay = #4/1/1980#}), SerialNumber.FormSyokuinEdit)
        Answer(Sub() edit.ButtonDelete.PerformClick(), Sub(m) m.DialogResult = DialogResult.Yes)
        Assert.DoesNotContain(1, Ids(list.gridList, 0))
        Assert.Equal("4件", list.LabelDisplayCount.Text)
        ' Entered again and saved, the member is not on the list, which stays as it is.
        edit = New SerialNumber.FormSyokuinEdit With {.Database = db, .SyokuinID = 1, .BirthDay = #4/1/1980#}
        Answer(Sub() docked(edit), Sub(m) m.Close())
        edit.ButtonSave.PerformClick()
        Assert.True(edit.IsDisposed)
        Assert.Equal("4件", list.LabelDisplayCount.Text)
        host.Dispose()
        db.NumberClose()
        SerialNumber.ModuleLogUser.LogUser = user
    End Sub

    <Fact>
    Public Sub SpouseDisabilityFrameStaysOnThePanelEdgeWhenAStripIsRepainted()
        Using f As New SerialNumber.FormSyokuinEdit, bmp As New Bitmap(f.PanelHaigusyaSyougai.Width, f.PanelHaigusyaSyougai.Height), g As Graphics = Graphics.FromImage(bmp)
            ' A strip across the middle repainted, as when a window is dragged over it: no line inside the panel.
            GetType(Control).GetMethod("OnPaint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.PanelHaigusyaSyougai, {New PaintEventArgs(g, New Rectangle(0, 10, bmp.Width, 6))})
            Assert.NotEqual(Color.ForestGreen.ToArgb, bmp.GetPixel(bmp.Width \ 2, 10).ToArgb)
            Assert.Equal(Color.ForestGreen.ToArgb, bmp.GetPixel(0, 12).ToArgb)
        End Using
    End Sub

End Class
