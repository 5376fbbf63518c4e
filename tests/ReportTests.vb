Imports System.IO
Imports Xunit

''' <summary>
''' The jobs that print through the report stand-in, each read back from what it wrote: the log
''' export (Excel and CSV), the staff list, the personal information list and the retiree list, also
''' once 廃棄 has emptied it; and the wait form that the log view and the slips show.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' A twelve-digit number, stored encrypted in DB_PN and expected back in clear text on the
    ''' reports.
    ''' </summary>
    Private Shared ReadOnly Number1 As String = "123456789018"

    ' A DB_PN of three staff: 1 with a spouse and three family members (one under 16 with a number,
    ' one without, one not counted), 2 with none, 3 retired at the end of September 2026.
    Private Shared Function SampleDb(ParamArray more As String()) As String
        ' One encrypted value serves as the number of staff 1, the spouse and the eldest son.
        Dim enc As String = SerialNumber.ClassEncrypt.EncryptString(Number1)
        Dim folder As String = NewTestDb()
        ' SQL passed by the caller runs after the sample rows, so it can change them.
        For Each sql As String In {
            "INSERT INTO M_SYOKUIN (SYOKUIN_ID, BIRTH_DAY, SYOZOKU_NAME, SYOKUIN_NAME, NYUSYOKU_DATE, TAISYOKU_DATE, MY_NUMBER, HAIGUSYA_KOUJO, HAIGUSYA_NAME, HAIGUSYA_BIRTH_DAY, HAIGUSYA_MY_NUMBER) VALUES " &
            "(1, '1980-04-01', '本社', '山田　太郎', '2005-04-01', NULL, '" & enc & "', 2, '山田　花子', '1982-05-05', '" & enc & "'), " &
            "(2, '1992-07-15', '本社', '佐藤　花子', '2015-04-01', NULL, NULL, 0, NULL, NULL, NULL), " &
            "(3, '1966-11-20', '大阪支店', '鈴木　一郎', '1990-04-01', '2026-09-30', NULL, 0, NULL, NULL, NULL)",
            "INSERT INTO M_SYOKUIN_KAZOKU (SYOKUIN_ID, SYOKUIN_BIRTH_DAY, KAZOKU_NO, KAZOKU_TAISYOUGAI, KAZOKU_NAME, KAZOKU_BIRTH_DAY, KAZOKU_TUDUKI, KAZOKU_FUYOU, KAZOKU_MY_NUMBER) VALUES " &
            "(1, '1980-04-01', 1, 0, '山田　一郎', '2015-06-01', '長男', 3, '" & enc & "'), " &
            "(1, '1980-04-01', 2, 0, '山田　梅', '1950-01-01', '母', 1, NULL), " &
            "(1, '1980-04-01', 3, 1, '山田　次郎', '2000-01-01', '次男', 0, NULL)"}.Concat(more)
            Exec(folder, "DB_PN.MDB", sql)
        Next
        Return folder
    End Function

    <Fact>
    Public Sub StaffListPrintsTheChosenStaffWithTheirFamilyNumberCounts()
        SampleDb()
        Using dlg As New SerialNumber.FormSyokuinPrint
            Answer(Sub() dlg.ShowDialog(),
                   Sub(f)
                       ' 在職 leaves out staff 3, who has a retirement date.
                       dlg.RadioButtonZaisyoku.Checked = True
                       dlg.ButtonPrint.PerformClick()
                       dlg.Close()
                   End Sub,
                   Sub(preview) preview.Close())
        End Using
        Dim sheet = Printed().GetSheetAt(0)
        Dim printedLines = Lines(sheet)
        Assert.Equal("職員一覧（在職者）", printedLines(0).Split("|"c)(0))
        ' Each printed line joins its cells with '|', and birthdays are printed in era form, e.g.
        ' 1980-04-01 as S55. 4. 1.
        Assert.Contains("1|本社|山田　太郎|S55. 4. 1|○|控除あり|1|0|1|1|×|H17. 4. 1", printedLines)
        Assert.Contains("2|本社|佐藤　花子|H 4. 7.15|なし|0|0|0|0|○|H27. 4. 1", printedLines)
        Assert.DoesNotContain(printedLines, Function(l) l.Contains("鈴木"))
    End Sub

    <Fact>
    Public Sub PersonalInfoPrintsStaffInServiceAtThePayrollMonthWithFamilyNumbers()
        SampleDb()
        ' Prints for the given payroll month and returns the printed sheet's lines.
        Dim print = Function(yyyymm As Integer) As List(Of String)
                        Using dlg As New SerialNumber.FormSyokuinInfo With {.SyoriYear = yyyymm}
                            Answer(Sub() dlg.ShowDialog(),
                                   Sub(f)
                                       dlg.ButtonPrint.PerformClick()
                                       dlg.Close()
                                   End Sub,
                                   Sub(preview) preview.Close())
                        End Using
                        Return Lines(Printed().GetSheetAt(0))
                    End Function
        Dim october = print(202610)
        Assert.Equal("個人情報一覧（2026年10月在職者）", october(0).Split("|"c)(0))
        ' Numbers are printed decrypted, as Number1.
        Assert.Contains("1|本社|山田　太郎|本人|S55. 4. 1|" & Number1 & "|H17. 4. 1", october)
        Assert.Contains("山田　花子|配偶者|S57. 5. 5|" & Number1, october)
        Assert.Contains("山田　一郎|長男|H27. 6. 1|" & Number1, october)
        ' The mother has no number, so her line ends at her birthday.
        Assert.Contains("山田　梅|母|S25. 1. 1", october)
        Assert.Contains("2|本社|佐藤　花子|本人|H 4. 7.15|H27. 4. 1", october)
        Assert.DoesNotContain(october, Function(l) l.Contains("鈴木"))
        ' Staff 3 retires 2026-09-30, so he is in service for 202609 and not for 202610.
        Assert.Contains(print(202609), Function(l) l.StartsWith("3|大阪支店|鈴木　一郎|本人"))
    End Sub

    <Fact>
    Public Sub RetireeListMarksAStaffWhoseNumberIsRegistered()
        ' Registering staff 3's number puts ○ on his line of the retiree list.
        SampleDb("UPDATE M_SYOKUIN SET MY_NUMBER = '" & SerialNumber.ClassEncrypt.EncryptString(Number1) & "' WHERE SYOKUIN_ID = 3")
        Using list As New SerialNumber.FormSyokuinTaisyokuList With {.HaikiMode = SerialNumber.FormSyokuinTaisyoku.enumHaikiMode.TaisyokuList}
            list.Show()
            Answer(Sub() list.ButtonPrint.PerformClick(), Sub(preview) preview.Close())
        End Using
        Assert.Contains(Lines(Printed().GetSheetAt(0)), Function(l) l.Contains("鈴木　一郎") AndAlso l.Contains("○"))
    End Sub

    <Fact>
    Public Sub RetireeListDisposedOfToTheLastRowPrintsAReportOfNoPage()
        Dim folder As String = SampleDb()
        Exec(folder, "SYOKUIN.MDB", "DELETE FROM 基本情報 WHERE 職員ID = 3") ' as the payroll must first
        Dim pages As Integer = -1
        Using list As New SerialNumber.FormSyokuinTaisyokuList With {.HaikiMode = SerialNumber.FormSyokuinTaisyoku.enumHaikiMode.TaisyokuList}
            list.Show()
            ' Ticks the first and only row, staff 3, for disposal.
            list.gridList.Rows(0).Cells(0).Value = True
            ' Two confirmations answered Yes: one about under five years, by the handler's name,
            ' then the final one.
            Answer(Sub() list.ButtonHaiki.PerformClick(), Sub(underFiveYears) underFiveYears.DialogResult = DialogResult.Yes, Sub(sure) sure.DialogResult = DialogResult.Yes)
            ' After the disposal, the grid is empty.
            Assert.Equal(0, list.gridList.Rows.Count)
            Answer(Sub() list.ButtonPrint.PerformClick(),
                   Sub(preview)
                       pages = DirectCast(preview, PPLib.frmPreview).TotalPage
                       preview.Close()
                   End Sub)
        End Using
        ' The empty list still opens a preview, with zero pages.
        Assert.Equal(0, pages)
        ' Staff 3's M_SYOKUIN row is gone, leaving 1 and 2.
        Assert.Equal({"1|2"}, Rows(folder, "DB_PN.MDB", "SELECT MIN(SYOKUIN_ID), MAX(SYOKUIN_ID) FROM M_SYOKUIN"))
    End Sub

    <Fact>
    Public Sub LogExportWritesTheShownRowsToExcelAndToCsv()
        ' Today's date with a trailing space, to which the times below are joined.
        Dim today As String = Now.ToString("yyyy-MM-dd ")
        SampleDb("INSERT INTO R_LOG (LOG_DATETIME, LOG_USER_ID, LOG_USER_NAME, LOG_USER_AUTH, LOG_WIN_USER, LOG_COMPUTER, LOG_TYPE, LOG_COMMENT) VALUES " &
                 "('" & today & "09:00:00', 'admin', '管理者', 2, 'win1', 'pc1', 1, ''), ('" & today & "10:30:00', 'yamada', '山田　太郎', 1, 'win2', 'pc2', 12, '職員ID:1'), " &
                 "('2000-01-01 10:00:00', 'old', '以前', 1, 'win3', 'pc3', 1, '')")
        Using frm As New SerialNumber.FormLogView
            frm.Show()
            ' View shows today's two rows. The 2000 row is left out of both the print and the CSV.
            frm.ButtonView.PerformClick()

            Answer(Sub() frm.ButtonPrint.PerformClick(),
                   Sub(f) DirectCast(f, SerialNumber.FormLogViewOut).ButtonOk.PerformClick(),
                   Sub(preview) preview.Close())
            Dim printedLines = Lines(Printed().GetSheetAt(0))
            Assert.Contains(printedLines, Function(l) l.StartsWith("操作履歴|印刷日："))
            Assert.Equal("|yamada|山田　太郎|職員編集登録|職員ID:1|win2|pc2", printedLines(2).Substring(printedLines(2).IndexOf("|"c)))
            Assert.Equal("|admin|管理者|ログイン|win1|pc1", printedLines(3).Substring(printedLines(3).IndexOf("|"c)))
            Assert.DoesNotContain(printedLines, Function(l) l.Contains("以前"))

            Dim csv As String = Path.Combine(Path.GetTempPath(), "pn_log_" & Guid.NewGuid.ToString("N") & ".csv")
            Answer(Sub() frm.ButtonPrint.PerformClick(),
                   Sub(f)
                       Dim dlg = DirectCast(f, SerialNumber.FormLogViewOut)
                       dlg.RadioButtonCsv.Checked = True
                       dlg.TextBoxFileName.Text = csv
                       dlg.ButtonOk.PerformClick()
                   End Sub)
            ' Read as Shift_JIS: a header and two rows, newest first, with every field quoted and
            ' the date in the current culture's format.
            Dim csvLines As String() = File.ReadAllLines(csv, Text.Encoding.GetEncoding("shift_jis"))
            Assert.Equal(3, csvLines.Length)
            Assert.Equal("""操作日時"",""ユーザーID"",""氏名"",""履歴種類"",""備考"",""WindowsUser"",""コンピュータ名""", csvLines(0))
            Assert.Equal("""" & CDate(today & "10:30:00").ToString & """,""yamada"",""山田　太郎"",""職員編集登録"",""職員ID:1"",""win2"",""pc2""", csvLines(1))
            Assert.Equal("""" & CDate(today & "09:00:00").ToString & """,""admin"",""管理者"",""ログイン"","""",""win1"",""pc1""", csvLines(2))
        End Using
    End Sub

    <Fact>
    Public Sub WaitFormsOfTheLogViewAndTheSlipsStopBlinkingOnceClosed()
        For Each wait As Form In {New SerialNumber.FormMessagePrint, New KyugenLib.FormMessagePrint}
            ' As 操作履歴's 表示 and 源泉徴収票's 印刷 use it: shown, then closed and disposed.
            wait.Show()
            ' The label is found while the form exists, so it can still be watched after disposal.
            Dim label As Control = wait.Controls.Find("LabelWaitMessage", True)(0)
            wait.Close()
            wait.Dispose()
            Dim shown As Boolean = label.Visible
            ' For 1200 ms the label's visibility must stay as it was; any change would mean it
            ' still blinks.
            Assert.False(Threading.SpinWait.SpinUntil(Function()
                                                           Application.DoEvents()
                                                           Return label.Visible <> shown
                                                       End Function, 1200))
        Next
    End Sub

End Class
