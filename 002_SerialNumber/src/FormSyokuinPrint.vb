Imports System.IO
Imports System.Data.OleDb
Imports AdvanceSoftware.VBReport7.Xlsx

''' <summary>
''' 職員一覧の印刷。すべて・在職者・退職者から選んだ職員を、個人番号と家族（扶養・年少）の
''' 個人番号の登録数とともに XLT\職員.xlsx の「職員一覧」シートへ印刷する。
''' </summary>
Public Class FormSyokuinPrint

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    '印刷
    Private Sub ButtonPrint_Click(sender As Object, e As EventArgs) Handles ButtonPrint.Click
        Dim Title As String = "職員一覧"
        Dim sql As New Text.StringBuilder
        sql.AppendLine("SELECT * FROM M_SYOKUIN")
        ' The in-service choice keeps rows with no retirement date and the retired choice keeps
        ' rows with one; when neither is checked, no WHERE is added and every employee is listed.
        If RadioButtonZaisyoku.Checked Then
            sql.AppendLine("WHERE TAISYOKU_DATE IS NULL")
            Title += "（在職者）"
        ElseIf RadioButtonTaisyoku.Checked Then
            sql.AppendLine("WHERE NOT TAISYOKU_DATE IS NULL")
            Title += "（退職者）"
        End If
        ' Employee ID and birthday together identify an employee, the same pair CountKazoku uses
        ' to find family rows.
        sql.AppendLine("ORDER BY SYOKUIN_ID, BIRTH_DAY")

        Dim dbn As New ClassNumberDB
        Cursor = Cursors.WaitCursor
        dbn.NumberOpen()
        Try
            Using xls As New XlsxReport
                xls.FileName = Path.GetDirectoryName(Application.ExecutablePath) & "\XLT\職員.xlsx"

                Dim Preview As New PPLib.frmPreview
                Preview.WindowState = FormWindowState.Maximized
                Preview.ViewerControl1.Clear()
                Preview.DocumentTitle = Title

                xls.Report.Start()
                xls.Report.File()

                Dim LineCount As Integer = 0
                ' The SQL holds only the fixed text chosen above, so the command needs no
                ' parameters.
                Dim dr As OleDbDataReader = New OleDbCommand(sql.ToString, dbn.DBNumber).ExecuteReader
                Try
                    While dr.Read
                        If LineCount = 0 Then
                            xls.Page.Start("職員一覧", "1")
                            xls.Cell("**タイトル").Value = Title
                            xls.Cell("**印刷日").Value = "印刷日：" & Today.ToString("yyyy-MM-dd")
                        End If

                        xls.Cell("**職員ID", 0, LineCount).Value = dr("SYOKUIN_ID").ToString
                        xls.Cell("**所属", 0, LineCount).Value = dr("SYOZOKU_NAME").ToString
                        xls.Cell("**職員氏名", 0, LineCount).Value = dr("SYOKUIN_NAME").ToString
                        ' Unlike the entry and retirement dates, the birthday is converted without
                        ' an IsDate check, so each listed row needs a date in BIRTH_DAY.
                        xls.Cell("**生年月日", 0, LineCount).Value = ConvertWarekiDate(CDate(dr("BIRTH_DAY")), True, False)
                        ' Only a mark is printed, never the number: the circle appears when the
                        ' stored value is non-empty and its decrypted form passes CheckMyNumber,
                        ' and AndAlso skips decryption for empty values.
                        If dr("MY_NUMBER").ToString <> "" AndAlso CheckMyNumber(ClassEncrypt.DecryptString(dr("MY_NUMBER").ToString)) Then
                            xls.Cell("**個人番号", 0, LineCount).Value = "○"
                        End If
                        ' Null or non-numeric flag fields are passed as 0, so CInt never sees
                        ' them.
                        xls.Cell("**配偶者", 0, LineCount).Value = GetHaigusyaPrintName(If(IsNumeric(dr("HAIGUSYA_KOUJO")), CInt(dr("HAIGUSYA_KOUJO")), 0), If(IsNumeric(dr("HAIGUSYA_ROUJIN")), CInt(dr("HAIGUSYA_ROUJIN")), 0))

                        ' Runs a further query for each employee while this reader is still open
                        ' on the same connection.
                        Dim Kazoku As FormSyokuinList.stPrintKazoku = CountKazoku(dbn, dr("SYOKUIN_ID"), dr("BIRTH_DAY"))
                        xls.Cell("**扶養人数", 0, LineCount).Value = Kazoku.FuyouCount
                        xls.Cell("**扶養番号", 0, LineCount).Value = Kazoku.FuyouMyNumberCount
                        xls.Cell("**年少人数", 0, LineCount).Value = Kazoku.NensyouCount
                        xls.Cell("**年少番号", 0, LineCount).Value = Kazoku.NensyouMyNumberCount
                        ' The result is also a circle when the employee has no counted family,
                        ' because 0 equals 0 in both comparisons.
                        xls.Cell("**家族", 0, LineCount).Value = If(Kazoku.KazokuOk, "○", "×")

                        If IsDate(dr("NYUSYOKU_DATE")) Then
                            xls.Cell("**入職年月日", 0, LineCount).Value = ConvertWarekiDate(CDate(dr("NYUSYOKU_DATE")), True, False)
                        End If
                        If IsDate(dr("TAISYOKU_DATE")) Then
                            xls.Cell("**退職年月日", 0, LineCount).Value = ConvertWarekiDate(CDate(dr("TAISYOKU_DATE")), True, False)
                        End If

                        ' 40 rows fit on one sheet of the template.
                        LineCount += 1
                        ' Trace: rows 1 to 40 fill page 1, LineCount reaches 40, the page ends,
                        ' and row 41 opens page 2 at offset 0.
                        If LineCount >= 40 Then
                            xls.Page.End()
                            LineCount = 0
                        End If
                    End While
                Finally
                    dr.Close()
                End Try

                ' No rows means no page was ever started; the Finally still closes the database.
                If xls.Page.TotalCount = 0 Then
                    MessageBox.Show(Me, "印刷するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                xls.Page.End()
                xls.Report.End()

                Preview.TotalPage = xls.Page.TotalCount
                Preview.ViewerControl1.Document = xls.Document
                Preview.ShowDialog(Me)
            End Using
        Finally
            dbn.NumberClose()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' 扶養親族（対象外を除く）と年少扶養親族の人数と、そのうち正しい個人番号のある人数。
    ''' 全員に個人番号があれば KazokuOk。
    ''' </summary>
    Private Function CountKazoku(ByVal dbn As ClassNumberDB, ByVal SyokuinID As Object, ByVal BirthDay As Object) As FormSyokuinList.stPrintKazoku
        Dim Kazoku As New FormSyokuinList.stPrintKazoku
        ' Rows with KAZOKU_TAISYOUGAI other than 0 are left out of every count.
        Dim cmd As New OleDbCommand("SELECT * FROM M_SYOKUIN_KAZOKU WHERE SYOKUIN_ID = ? AND SYOKUIN_BIRTH_DAY = ? AND KAZOKU_TAISYOUGAI = 0", dbn.DBNumber)
        cmd.Parameters.AddWithValue("@SYOKUIN_ID", SyokuinID)
        cmd.Parameters.AddWithValue("@SYOKUIN_BIRTH_DAY", BirthDay)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Try
            While dr.Read
                ' A member counts as numbered only when the stored value is non-empty and its
                ' decrypted form passes CheckMyNumber.
                Dim NumberOk As Boolean = dr("KAZOKU_MY_NUMBER").ToString <> "" AndAlso CheckMyNumber(ClassEncrypt.DecryptString(dr("KAZOKU_MY_NUMBER").ToString))
                ' Only a numeric KAZOKU_FUYOU equal to Nensyou goes to the young count; any other
                ' value, null included, counts as a dependant.
                If IsNumeric(dr("KAZOKU_FUYOU")) AndAlso CInt(dr("KAZOKU_FUYOU")) = enumFuyouKubun.Nensyou Then
                    Kazoku.NensyouCount += 1
                    If NumberOk Then Kazoku.NensyouMyNumberCount += 1
                Else
                    Kazoku.FuyouCount += 1
                    If NumberOk Then Kazoku.FuyouMyNumberCount += 1
                End If
            End While
        Finally
            dr.Close()
        End Try
        ' Example: 3 dependants of whom 2 have valid numbers, plus 1 young member with a valid
        ' number, gives 2 <> 3, so KazokuOk is False.
        Kazoku.KazokuOk = Kazoku.FuyouMyNumberCount = Kazoku.FuyouCount AndAlso Kazoku.NensyouMyNumberCount = Kazoku.NensyouCount
        Return Kazoku
    End Function

End Class
