Imports System.IO
Imports System.Data.OleDb
Imports AdvanceSoftware.VBReport7.Xlsx

''' <summary>
''' 個人情報印刷。給与の処理年月に在職している職員ごとに、本人・配偶者・家族の氏名、続柄、
''' 生年月日と個人番号を XLT\職員.xlsx の「個人情報一覧」シートへ印刷する。
''' </summary>
Public Class FormSyokuinInfo

    ''' <summary>給与の処理年月（yyyymm）。分からないときは -1 で、今月を使う。</summary>
    Public SyoriYear As Integer = -1

    ''' <summary>
    ''' First day of the processing month. SyoriYear is read as yyyymm: integer division by 100
    ''' gives the year and Mod 100 the month, so a value ending in 07 gives month 7, and a month
    ''' part outside 1 to 12 makes the Date constructor throw. Any value not above 0, such as the
    ''' default -1, gives the first day of the current month.
    ''' </summary>
    Private ReadOnly Property SyoriMonth As Date
        Get
            If SyoriYear > 0 Then Return New Date(SyoriYear \ 100, SyoriYear Mod 100, 1)
            Return New Date(Today.Year, Today.Month, 1)
        End Get
    End Property

    Private Sub FormSyokuinInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The note after the month tells the user that the current month was assumed because
        ' SyoriYear was not set above 0.
        LabelSyoriYear.Text = SyoriMonth.ToString("yyyy年M月") & If(SyoriYear > 0, "", "（給与の処理年月が不明のため今月）")
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    '印刷
    Private Sub ButtonPrint_Click(sender As Object, e As EventArgs) Handles ButtonPrint.Click
        Dim Title As String = "個人情報一覧（" & SyoriMonth.ToString("yyyy年M月") & "在職者）"
        ' Opened before the Try so that the Finally below closes it on every path, including the
        ' early exit when nothing is printed.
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

                ' Row offset inside the current page, shared with the PrintLine lambda; 0 means no
                ' page is open yet.
                Dim LineCount As Integer = 0
                ' One line of the list: a new page every 50 lines.
                Dim PrintLine = Sub(SyokuinID As String, Syozoku As String, Name As String, Tuduki As String, BirthDay As Object, MyNumber As Object, NyusyokuDate As Object)
                                    ' The first line, and the first line after each page end,
                                    ' opens a fresh copy of the template sheet and fills its
                                    ' header cells.
                                    If LineCount = 0 Then
                                        xls.Page.Start("個人情報一覧", "1")
                                        xls.Cell("**タイトル").Value = Title
                                        xls.Cell("**印刷日").Value = "印刷日：" & Today.ToString("yyyy-MM-dd")
                                    End If
                                    ' The offset (0, LineCount) moves down LineCount rows from the
                                    ' marker cell, so each line lands one row below the previous
                                    ' one.
                                    xls.Cell("**職員ID", 0, LineCount).Value = SyokuinID
                                    xls.Cell("**所属", 0, LineCount).Value = Syozoku
                                    xls.Cell("**氏名", 0, LineCount).Value = Name
                                    xls.Cell("**続柄", 0, LineCount).Value = Tuduki
                                    If IsDate(BirthDay) Then xls.Cell("**生年月日", 0, LineCount).Value = ConvertWarekiDate(CDate(BirthDay), True, False)
                                    ' The number is stored encrypted and is decrypted only here
                                    ' for printing; a DBNull field gives an empty string and
                                    ' leaves the cell blank.
                                    If MyNumber.ToString <> "" Then xls.Cell("**個人番号", 0, LineCount).Value = ClassEncrypt.DecryptString(MyNumber.ToString)
                                    ' Spouse and family lines pass Nothing, for which IsDate is
                                    ' False, so only the employee's own line shows an entry date.
                                    If IsDate(NyusyokuDate) Then xls.Cell("**入職年月日", 0, LineCount).Value = ConvertWarekiDate(CDate(NyusyokuDate), True, False)
                                    LineCount += 1
                                    ' Trace: after the 50th line the page is closed and the offset
                                    ' reset, so the 51st line starts page 2 at row 0.
                                    If LineCount >= 50 Then
                                        xls.Page.End()
                                        LineCount = 0
                                    End If
                                End Sub

                ' 処理年月の末日までに入職し、月初より前に退職していない職員。
                Dim cmd As New OleDbCommand("SELECT * FROM M_SYOKUIN WHERE (NYUSYOKU_DATE IS NULL OR NYUSYOKU_DATE <= ?) AND (TAISYOKU_DATE IS NULL OR TAISYOKU_DATE >= ?) ORDER BY SYOKUIN_ID, BIRTH_DAY", dbn.DBNumber)
                ' Parameters bind to the ? marks by position, so this entry-date bound must be
                ' added first; the first day plus one month minus one day is the last day of the
                ' month.
                cmd.Parameters.AddWithValue("@NYUSYOKU_DATE", SyoriMonth.AddMonths(1).AddDays(-1))
                ' Retirement is compared with the first day, so someone who left during the month
                ' is still listed.
                cmd.Parameters.AddWithValue("@TAISYOKU_DATE", SyoriMonth)
                Dim dr As OleDbDataReader = cmd.ExecuteReader
                Try
                    While dr.Read
                        ' The employee line comes first and alone carries the ID and affiliation;
                        ' spouse and family lines follow beneath it with those cells empty.
                        PrintLine(dr("SYOKUIN_ID").ToString, dr("SYOZOKU_NAME").ToString, dr("SYOKUIN_NAME").ToString, "本人", dr("BIRTH_DAY"), dr("MY_NUMBER"), dr("NYUSYOKU_DATE"))
                        If dr("HAIGUSYA_NAME").ToString <> "" Then
                            PrintLine("", "", dr("HAIGUSYA_NAME").ToString, "配偶者", dr("HAIGUSYA_BIRTH_DAY"), dr("HAIGUSYA_MY_NUMBER"), Nothing)
                        End If
                        ' Family rows are linked by the pair of employee ID and birthday, the same
                        ' pair the outer query sorts by.
                        Dim cmdKazoku As New OleDbCommand("SELECT * FROM M_SYOKUIN_KAZOKU WHERE SYOKUIN_ID = ? AND SYOKUIN_BIRTH_DAY = ? ORDER BY KAZOKU_NO", dbn.DBNumber)
                        cmdKazoku.Parameters.AddWithValue("@SYOKUIN_ID", dr("SYOKUIN_ID"))
                        cmdKazoku.Parameters.AddWithValue("@SYOKUIN_BIRTH_DAY", dr("BIRTH_DAY"))
                        Dim drKazoku As OleDbDataReader = cmdKazoku.ExecuteReader
                        Try
                            While drKazoku.Read
                                PrintLine("", "", drKazoku("KAZOKU_NAME").ToString, drKazoku("KAZOKU_TUDUKI").ToString, drKazoku("KAZOKU_BIRTH_DAY"), drKazoku("KAZOKU_MY_NUMBER"), Nothing)
                            End While
                        Finally
                            drKazoku.Close()
                        End Try
                    End While
                Finally
                    dr.Close()
                End Try

                ' A count of 0 means no row ever opened a page; the Exit Sub still runs the
                ' Finally that closes the database.
                If xls.Page.TotalCount = 0 Then
                    MessageBox.Show(Me, "印刷するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Closes the last page, which may hold fewer than 50 lines.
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

End Class
