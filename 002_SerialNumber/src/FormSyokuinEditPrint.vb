' Prints one staff member's record as a report: the member is looked up by the staff ID and birth
' date stored in the form, and the chosen layout is shown in a maximized preview window. The print
' button records the choice in _printType and runs one of two print routines. Each routine opens
' the number database, fills a sheet of the 職員.xlsx template from M_SYOKUIN and then from
' M_SYOKUIN_KAZOKU, and finishes the report before handing it to the preview. The NextPage helpers
' must run before any cell is filled, because they start the template page.
Option Strict On
Option Explicit On

Imports System.IO

Imports AdvanceSoftware.VBReport7
Imports AdvanceSoftware.VBReport7.Xlsx

Public Class FormSyokuinEditPrint

    ''' <summary>
    ''' Both members take implicit values, Daichou1 = 0 and Daichou2 = 1. Daichou1 runs
    ''' PrintDaichou1 and Daichou2 runs PrintSyokuinKazoku.
    ''' </summary>
    Public Enum enumPrintType
        Daichou1    '個人台帳１
        Daichou2    '個人台帳２
    End Enum
    ''' <summary>
    ''' Written only by the print button, so it stays at the default Daichou1 until the first print
    ''' attempt.
    ''' </summary>
    Private _printType As enumPrintType
    ''' <summary>
    ''' Together with _birthDay, this is the lookup key for both the staff query and the family
    ''' query; a caller must set both properties before printing.
    ''' </summary>
    Private _syokuinID As Integer
    ''' <summary>
    ''' Bound as the second positional parameter, so the row must match on both the ID and this
    ''' exact date value.
    ''' </summary>
    Private _birthDay As Date

    Public Property SyokuinID() As Integer
        Get
            Return _syokuinID
        End Get
        Set(ByVal value As Integer)
            _syokuinID = value
        End Set
    End Property

    Public Property BirthDay() As Date
        Get
            Return _birthDay
        End Get
        Set(ByVal value As Date)
            _birthDay = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only so that callers can see which layout was last requested; only the print button
    ''' changes it.
    ''' </summary>
    Public ReadOnly Property PrintType() As enumPrintType
        Get
            Return _printType
        End Get
    End Property

    ''' <summary>
    ''' Escape reuses the close button's handler, which sets DialogResult to Cancel; when the form
    ''' is shown modally, that value closes the form.
    ''' </summary>
    Private Sub FormSyokuinEditPrint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            'ESCキーが押されたか調べる
            'ESCキーが押されたときは閉じる
            ButtonClose.PerformClick()
        End If
    End Sub

    '印刷
    Private Sub ButtonPrint_Click(sender As Object, e As EventArgs) Handles ButtonPrint.Click
        '△個人台帳１
        If RadioButtonDaichou1.Checked = True Then
            ' The type is recorded before printing starts, so PrintType reflects this choice even
            ' when no row is found or the print throws.
            _printType = enumPrintType.Daichou1
            '個人台帳１印刷処理
            PrintDaichou1()
            '▽個人台帳２
        ElseIf RadioButtonDaichou2.Checked = True Then
            _printType = enumPrintType.Daichou2
            '個人台帳２印刷処理
            PrintSyokuinKazoku()

        Else
            ' Reached only when neither radio button is checked; nothing is printed and _printType
            ' keeps its previous value.
            MessageBox.Show(Me, "印刷の選択をチェックしてください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    '新式 職員印刷
    Private Sub PrintSyokuinKazoku()
        ' Builds the staff-and-family sheet: one staff row selected by ID and birth date, its
        ' spouse block, then every family row, split into a young-dependent list and a dependent
        ' list with their own slot indexes and counts.
        Dim dbn As New ClassNumberDB
        Cursor = Cursors.WaitCursor
        dbn.NumberOpen()
        ' The outer Try/Finally closes the database and restores the cursor on every exit path,
        ' including the Exit Sub on a missing row and any exception from the report library.
        Try
            Dim sql As Text.StringBuilder
            Dim cmd As OleDb.OleDbCommand
            ' The Using block disposes the report even when the routine leaves early.
            Using XlsReports As XlsxReport = New XlsxReport
                ' The template is resolved from the executable's own folder, so the XLT subfolder
                ' must ship next to the program.
                XlsReports.FileName = Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\XLT\職員.xlsx"

                'プレビュー(ビューア)を作成
                Dim frmP As PPLib.frmPreview = New PPLib.frmPreview
                'プレビュー(ビューワー)を最大化
                frmP.WindowState = FormWindowState.Maximized
                'プレビュー(ビューワー)の必要な領域をクリアーする
                frmP.ViewerControl1.Clear()
                frmP.DocumentTitle = "個人番号届書兼台帳"

                'データー情報と作成者情報
                XlsReports.Report.Start()
                ' Start and File must run before NextPageSyokuinKazoku calls Page.Start; cells can
                ' only be written after the page exists.
                XlsReports.Report.File()

                '本データー
                sql = New Text.StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("  *")
                sql.AppendLine("FROM")
                sql.AppendLine("  M_SYOKUIN")
                sql.AppendLine("WHERE")
                sql.AppendLine("  SYOKUIN_ID = ?")
                sql.AppendLine("  AND BIRTH_DAY = ?")
                ' OleDb binds ? placeholders by position, not by name, so the two AddWithValue
                ' calls must stay in the same order as the WHERE clause.
                cmd = New OleDb.OleDbCommand(sql.ToString, dbn.DBNumber)
                cmd.Parameters.AddWithValue("@SYOKUIN_ID", _syokuinID)
                cmd.Parameters.AddWithValue("@BIRTH_DAY", _birthDay)
                ' The reader stays open through the whole fill, including the family query, and is
                ' closed only in the Finally below.
                Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
                Try
                    ' Only the first matching row is used; if no row matches, the else branch
                    ' reports it and no page is started.
                    If dr.Read Then
                        '１ページ目
                        NextPageSyokuinKazoku(XlsReports)
                        '*******************
                        '職員基本情報
                        '*******************
                        '所属名
                        XlsReports.Cell("**職員ID").Value = dr("SYOKUIN_ID").ToString
                        XlsReports.Cell("**所属名").Value = dr("SYOZOKU_NAME").ToString
                        XlsReports.Cell("**職員氏名").Value = dr("SYOKUIN_NAME").ToString
                        ' Wide Or Katakana turns half-width characters into full width and
                        ' hiragana into katakana, so the reading prints in one uniform form
                        ' whatever way it was stored.
                        XlsReports.Cell("**職員フリガナ").Value = StrConv(dr("SYOKUIN_FURIGANA").ToString, VbStrConv.Wide Or VbStrConv.Katakana, 0)
                        ' Null or non-date values fail IsDate and leave the cell blank, so CDate
                        ' never runs on them.
                        If IsDate(dr("BIRTH_DAY")) Then
                            XlsReports.Cell("**職員生年月日").Value = ConvertWarekiDate(CDate(dr("BIRTH_DAY")), True, False)
                        End If
                        ' A value of 0 prints 男; any other number prints 女.
                        If CInt(dr("SEX")) = 0 Then
                            XlsReports.Cell("**職員性別").Value = "男"
                        Else
                            XlsReports.Cell("**職員性別").Value = "女"
                        End If
                        If IsDate(dr("NYUSYOKU_DATE")) Then
                            XlsReports.Cell("**職員入職年月日").Value = ConvertWarekiDate(CDate(dr("NYUSYOKU_DATE")), True, False)
                        End If
                        If IsDate(dr("TAISYOKU_DATE")) Then
                            XlsReports.Cell("**職員退職年月日").Value = ConvertWarekiDate(CDate(dr("TAISYOKU_DATE")), True, False)
                        End If
                        ' The number is stored encrypted and is decrypted only for printing; a
                        ' null column reads as an empty string, so the cell stays blank.
                        If dr("MY_NUMBER").ToString <> "" Then
                            XlsReports.Cell("**職員個人番号").Value = ClassEncrypt.DecryptString(dr("MY_NUMBER").ToString)
                        End If

                        Dim haigusya_koujo As Integer
                        ' A null or non-numeric column becomes 0. The spouse block below prints
                        ' only for the two deduction kinds; any other value leaves every spouse
                        ' cell empty.
                        haigusya_koujo = If(IsNumeric(dr("HAIGUSYA_KOUJO")), CInt(dr("HAIGUSYA_KOUJO")), 0)
                        Select Case haigusya_koujo
                            Case enumHaigusyaKoujo.HaigusyaKoujo, enumHaigusyaKoujo.TokubetsuKoujo
                                '通常の配偶者控除  and 配偶者特別控除
                                '*******************
                                '配偶者情報
                                XlsReports.Cell("**配偶者氏名").Value = dr("HAIGUSYA_NAME").ToString
                                XlsReports.Cell("**配偶者フリガナ").Value = StrConv(dr("HAIGUSYA_FURIGANA").ToString, VbStrConv.Wide Or VbStrConv.Katakana, 0)
                                If IsDate(dr("HAIGUSYA_BIRTH_DAY")) Then
                                    XlsReports.Cell("**配偶者生年月日").Value = ConvertWarekiDate(CDate(dr("HAIGUSYA_BIRTH_DAY")), True, False)
                                End If
                                ' Each case of the Select gets exactly one of the two deduction
                                ' marks.
                                If haigusya_koujo = enumHaigusyaKoujo.HaigusyaKoujo Then
                                    XlsReports.Cell("**配偶者控除").Value = "○"
                                End If
                                If haigusya_koujo = enumHaigusyaKoujo.TokubetsuKoujo Then
                                    XlsReports.Cell("**配偶者特別控除").Value = "○"
                                End If
                                ' Stays 0 unless the column equals the Roujin value, and is then
                                ' passed to GetHaigusyaPrintName together with the deduction kind.
                                Dim roujin As Integer = 0
                                If IsNumeric(dr("HAIGUSYA_ROUJIN")) AndAlso CInt(dr("HAIGUSYA_ROUJIN")) = enumHaigusyaRoujinKubun.Roujin Then
                                    roujin = CInt(dr("HAIGUSYA_ROUJIN"))
                                    XlsReports.Cell("**配偶者老人").Value = "○"
                                End If
                                ' The general and special disability marks use the same column, so
                                ' at most one of the two is set.
                                If IsNumeric(dr("HAIGUSYA_SYOUGAI")) AndAlso CInt(dr("HAIGUSYA_SYOUGAI")) = enumSyougai.Ippan Then
                                    XlsReports.Cell("**配偶者障害").Value = "○"
                                End If
                                If IsNumeric(dr("HAIGUSYA_SYOUGAI")) AndAlso CInt(dr("HAIGUSYA_SYOUGAI")) = enumSyougai.Tokubetu Then
                                    XlsReports.Cell("**配偶者特別障害").Value = "○"
                                End If
                                ' Only the literal value 1 marks non-resident; any other value,
                                ' null included, leaves the cell empty.
                                If IsNumeric(dr("HAIGUSYA_HI_KYOJU")) AndAlso CInt(dr("HAIGUSYA_HI_KYOJU")) = 1 Then
                                    XlsReports.Cell("**配偶者非居住者").Value = "○"
                                End If
                                If dr("HAIGUSYA_MY_NUMBER").ToString <> "" Then
                                    XlsReports.Cell("**配偶者個人番号").Value = ClassEncrypt.DecryptString(dr("HAIGUSYA_MY_NUMBER").ToString)
                                End If
                                ' The category label depends on both the deduction kind and the
                                ' roujin value computed above.
                                XlsReports.Cell("**配偶者区分").Value = GetHaigusyaPrintName(haigusya_koujo, roujin)
                        End Select

                        '*******************
                        '扶養親族情報
                        '*******************
                        Dim fuyou_cnt As Integer = 0
                        ' The index variables pick the next free slot in each list, and the count
                        ' variables count only rows not marked excluded. Each list has its own
                        ' pair, so both lists start at slot 0.
                        Dim nensyou_cnt As Integer = 0
                        Dim nensyou_index As Integer = 0
                        Dim fuyou_index As Integer = 0
                        sql = New Text.StringBuilder
                        sql.AppendLine("SELECT")
                        sql.AppendLine("  *")
                        sql.AppendLine("FROM")
                        sql.AppendLine("  M_SYOKUIN_KAZOKU")
                        sql.AppendLine("WHERE")
                        sql.AppendLine("  SYOKUIN_ID = ?")
                        sql.AppendLine("  AND SYOKUIN_BIRTH_DAY = ?")
                        sql.AppendLine("ORDER BY")
                        sql.AppendLine("  KAZOKU_NO")
                        ' The rows are ordered by KAZOKU_NO, so slots fill in family-number order
                        ' within each list.
                        cmd = New OleDb.OleDbCommand(sql.ToString, dbn.DBNumber)
                        cmd.Parameters.AddWithValue("@SYOKUIN_ID", _syokuinID)
                        cmd.Parameters.AddWithValue("@SYOKUIN_BIRTH_DAY", _birthDay)
                        ' This second reader opens while dr is still open on the same connection;
                        ' dr's current row is not read again in this routine after this point.
                        Dim drKazoku As OleDb.OleDbDataReader = cmd.ExecuteReader()
                        Try
                            ' A row goes to the young list only when KAZOKU_FUYOU is numeric and
                            ' equals Nensyou; every other row, including one with a null kind,
                            ' goes to the dependent list.
                            While drKazoku.Read
                                '
                                '扶養
                                '年少未満
                                If IsNumeric(drKazoku("KAZOKU_FUYOU")) AndAlso CInt(drKazoku("KAZOKU_FUYOU")) = enumFuyouKubun.Nensyou Then
                                    ' The index is passed as the third Cell argument, so the first
                                    ' young dependent uses the named cell's own slot, the second
                                    ' uses the next slot, and so on.
                                    XlsReports.Cell("**年少氏名", 0, nensyou_index).Value = drKazoku("KAZOKU_NAME").ToString
                                    XlsReports.Cell("**年少フリガナ", 0, nensyou_index).Value = StrConv(drKazoku("KAZOKU_FURIGANA").ToString, VbStrConv.Wide Or VbStrConv.Katakana, 0)
                                    If IsDate(drKazoku("KAZOKU_BIRTH_DAY")) Then
                                        XlsReports.Cell("**年少生年月日", 0, nensyou_index).Value = ConvertWarekiDate(CDate(drKazoku("KAZOKU_BIRTH_DAY")), True, False)
                                    End If
                                    ' A non-numeric disability value becomes 0 and sets neither
                                    ' mark unless 0 is one of the two enum values.
                                    Select Case If(IsNumeric(drKazoku("KAZOKU_SYOUGAI")), CInt(drKazoku("KAZOKU_SYOUGAI")), 0)
                                        Case enumSyougai.Ippan
                                            XlsReports.Cell("**年少障害", 0, nensyou_index).Value = "○"
                                        Case enumSyougai.Tokubetu
                                            XlsReports.Cell("**年少特別障害", 0, nensyou_index).Value = "○"
                                    End Select
                                    If IsNumeric(drKazoku("KAZOKU_HI_KYOJU")) AndAlso CInt(drKazoku("KAZOKU_HI_KYOJU")) = 1 Then
                                        XlsReports.Cell("**年少非居住者", 0, nensyou_index).Value = "○"
                                    End If
                                    If drKazoku("KAZOKU_MY_NUMBER").ToString <> "" Then
                                        XlsReports.Cell("**年少個人番号", 0, nensyou_index).Value = ClassEncrypt.DecryptString(drKazoku("KAZOKU_MY_NUMBER").ToString)
                                    End If

                                    ' Excluded rows are still printed and marked, but they are not
                                    ' counted.
                                    If IsNumeric(drKazoku("KAZOKU_TAISYOUGAI")) AndAlso CInt(drKazoku("KAZOKU_TAISYOUGAI")) = 1 Then
                                        XlsReports.Cell("**年少対象外", 0, nensyou_index).Value = "○"
                                    Else
                                        nensyou_cnt = nensyou_cnt + 1
                                    End If
                                    ' The slot advances for every young row, excluded or not, so
                                    ' an excluded row still uses a slot.
                                    nensyou_index = nensyou_index + 1
                                Else
                                    ' Dependent rows use the same fields as young rows, plus a
                                    ' living-together mark and a special or elderly mark taken
                                    ' from the dependent kind.
                                    XlsReports.Cell("**扶養氏名", 0, fuyou_index).Value = drKazoku("KAZOKU_NAME").ToString
                                    XlsReports.Cell("**扶養フリガナ", 0, fuyou_index).Value = StrConv(drKazoku("KAZOKU_FURIGANA").ToString, VbStrConv.Wide Or VbStrConv.Katakana, 0)
                                    If IsDate(drKazoku("KAZOKU_BIRTH_DAY")) Then
                                        XlsReports.Cell("**扶養生年月日", 0, fuyou_index).Value = ConvertWarekiDate(CDate(drKazoku("KAZOKU_BIRTH_DAY")), True, False)
                                    End If
                                    If IsNumeric(drKazoku("KAZOKU_DOUKYO")) AndAlso CInt(drKazoku("KAZOKU_DOUKYO")) = enumDoukyo.Ari Then
                                        XlsReports.Cell("**扶養同居", 0, fuyou_index).Value = "○"
                                    End If
                                    ' Only the Tokutei and Roujin kinds get a mark here; any other
                                    ' kind leaves both cells empty.
                                    Select Case If(IsNumeric(drKazoku("KAZOKU_FUYOU")), CInt(drKazoku("KAZOKU_FUYOU")), 0)
                                        Case enumFuyouKubun.Tokutei
                                            XlsReports.Cell("**扶養特定", 0, fuyou_index).Value = "○"
                                        Case enumFuyouKubun.Roujin
                                            XlsReports.Cell("**扶養老人", 0, fuyou_index).Value = "○"
                                    End Select

                                    Select Case If(IsNumeric(drKazoku("KAZOKU_SYOUGAI")), CInt(drKazoku("KAZOKU_SYOUGAI")), 0)
                                        Case enumSyougai.Ippan
                                            XlsReports.Cell("**扶養障害", 0, fuyou_index).Value = "○"
                                        Case enumSyougai.Tokubetu
                                            XlsReports.Cell("**扶養特別障害", 0, fuyou_index).Value = "○"
                                    End Select
                                    If IsNumeric(drKazoku("KAZOKU_HI_KYOJU")) AndAlso CInt(drKazoku("KAZOKU_HI_KYOJU")) = 1 Then
                                        XlsReports.Cell("**扶養非居住者", 0, fuyou_index).Value = "○"
                                    End If
                                    If drKazoku("KAZOKU_MY_NUMBER").ToString <> "" Then
                                        XlsReports.Cell("**扶養個人番号", 0, fuyou_index).Value = ClassEncrypt.DecryptString(drKazoku("KAZOKU_MY_NUMBER").ToString)
                                    End If

                                    If IsNumeric(drKazoku("KAZOKU_TAISYOUGAI")) AndAlso CInt(drKazoku("KAZOKU_TAISYOUGAI")) = 1 Then
                                        XlsReports.Cell("**扶養対象外", 0, fuyou_index).Value = "○"
                                    Else
                                        fuyou_cnt = fuyou_cnt + 1
                                    End If
                                    fuyou_index = fuyou_index + 1
                                End If

                            End While
                            ' Counts are written only when positive. Example: three dependents
                            ' with one excluded gives fuyou_index 3 and fuyou_cnt 2, so the cell
                            ' shows 2; with none counted, the cell stays blank.
                            If fuyou_cnt > 0 Then
                                XlsReports.Cell("**扶養人数").Value = fuyou_cnt
                            End If
                            If nensyou_cnt > 0 Then
                                XlsReports.Cell("**年少人数").Value = nensyou_cnt
                            End If
                        Finally
                            ' Closing in Finally releases the family reader even if a cell write
                            ' throws partway through the loop.
                            drKazoku.Close()
                        End Try
                    Else
                        ' When no staff row matches, the unused preview is disposed and the
                        ' routine exits without ending the page or the report.
                        MessageBox.Show(Me, "印刷データは取得できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        frmP.Dispose()
                        ' Exit Sub still runs the Finally blocks, which close dr, dispose the
                        ' report and close the database.
                        Exit Sub
                    End If
                Finally
                    dr.Close()
                End Try
                ' The page and the report must both be ended before TotalCount and Document are
                ' read below.
                XlsReports.Page.End()
                XlsReports.Report.End()

                frmP.TotalPage = XlsReports.Page.TotalCount
                ' The finished document is handed to the preview; the dialog is then shown with
                ' this form's Owner as its owner, not this form.
                frmP.ViewerControl1.Document = XlsReports.Document

                'プレビュー(ビューア)を表示する
                frmP.ShowDialog(Me.Owner)
                ' ShowDialog blocks until the preview is closed, so the preview is disposed only
                ' after the user is done with it.
                frmP.Dispose()
            End Using
        Finally
            ' Runs after the report has been disposed, on both normal and early exits.
            dbn.NumberClose()
            Cursor = Cursors.Default
        End Try
    End Sub

    '個人台帳 印刷
    Private Sub PrintDaichou1()
        ' Builds the register sheet: staff identity, each encrypted number printed one character
        ' per cell, dates in bracketed fixed-width text, the spouse and every family member in
        ' numbered slots, and the check boxes for number and identity confirmation.
        Dim dbn As New ClassNumberDB
        Cursor = Cursors.WaitCursor
        dbn.NumberOpen()
        Try
            Dim sql As Text.StringBuilder
            Dim cmd As OleDb.OleDbCommand
            Using XlsReports As XlsxReport = New XlsxReport
                ' Same template file as the other layout; NextPageDaichou1 selects a different
                ' sheet in it.
                XlsReports.FileName = Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\XLT\職員.xlsx"

                'プレビュー(ビューア)を作成
                Dim frmP As PPLib.frmPreview = New PPLib.frmPreview
                'プレビュー(ビューワー)を最大化
                frmP.WindowState = FormWindowState.Maximized
                'プレビュー(ビューワー)の必要な領域をクリアーする
                frmP.ViewerControl1.Clear()
                frmP.DocumentTitle = "個人番号届書兼台帳"

                'データー情報と作成者情報
                XlsReports.Report.Start()
                ' As in the other routine, Start and File must come before the page is started.
                XlsReports.Report.File()

                '本データー
                sql = New Text.StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("  *")
                sql.AppendLine("FROM")
                sql.AppendLine("  M_SYOKUIN")
                sql.AppendLine("WHERE")
                sql.AppendLine("  SYOKUIN_ID = ?")
                sql.AppendLine("  AND BIRTH_DAY = ?")
                cmd = New OleDb.OleDbCommand(sql.ToString, dbn.DBNumber)
                cmd.Parameters.AddWithValue("@SYOKUIN_ID", _syokuinID)
                cmd.Parameters.AddWithValue("@BIRTH_DAY", _birthDay)
                Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
                Try
                    If dr.Read Then
                        '１ページ目
                        NextPageDaichou1(XlsReports)
                        '所属名
                        XlsReports.Cell("**所属").Value = "所属：" & dr("SYOZOKU_NAME").ToString

                        XlsReports.Cell("**職員ID").Value = dr("SYOKUIN_ID").ToString
                        XlsReports.Cell("**職員氏名").Value = dr("SYOKUIN_NAME").ToString

                        ' Only the staff and family readings go through StrConv here; the spouse
                        ' reading below is printed as stored.
                        XlsReports.Cell("**職員カナ").Value = StrConv(dr("SYOKUIN_FURIGANA").ToString, VbStrConv.Wide Or VbStrConv.Katakana, 0)

                        '数字の場合は１文字ごと引く
                        If dr("MY_NUMBER").ToString <> "" Then
                            ' The decrypted number is spread across cells. For example, "123"
                            ' writes full-width "１", "２" and "３" at horizontal offsets 0, 1 and 2
                            ' from the named cell.
                            Dim myNumber As String = ClassEncrypt.DecryptString(dr("MY_NUMBER").ToString)
                            '数字の場合は１文字ごと引く
                            For i As Integer = 0 To myNumber.Length - 1
                                XlsReports.Cell("**職員個人番号", i, 0).Value = StrConv(myNumber.Substring(i, 1), VbStrConv.Wide)
                            Next
                        End If
                        If IsDate(dr("NYUSYOKU_DATE")) Then
                            ' The date text is padded to at least 20 characters inside the
                            ' brackets, so short dates keep a fixed width; longer text is not cut.
                            XlsReports.Cell("**入職年月日").Value = "[" & ConvertWarekiDate(CDate(dr("NYUSYOKU_DATE")), True, True).PadRight(20) & "]"
                        End If
                        If IsDate(dr("TAISYOKU_DATE")) Then
                            XlsReports.Cell("**退職年月日").Value = "[" & ConvertWarekiDate(CDate(dr("TAISYOKU_DATE")), True, True).PadRight(20) & "]"
                        End If
                        If IsDate(dr("HAIKI_YOTEI_DATE")) Then
                            XlsReports.Cell("**廃棄年月日").Value = "[" & ConvertWarekiDate(CDate(dr("HAIKI_YOTEI_DATE")), True, True).PadRight(20) & "]"
                        End If
                        ' Any positive deduction value prints the spouse; null, non-numeric, zero
                        ' or negative values skip the whole spouse block.
                        If If(IsNumeric(dr("HAIGUSYA_KOUJO")), CInt(dr("HAIGUSYA_KOUJO")), 0) > 0 Then
                            XlsReports.Cell("**配偶者氏名").Value = dr("HAIGUSYA_NAME").ToString
                            ' The cell name must match the template's name exactly as written
                            ' here.
                            XlsReports.Cell("**配隅者カナ").Value = dr("HAIGUSYA_FURIGANA").ToString
                            If dr("HAIGUSYA_MY_NUMBER").ToString <> "" Then
                                Dim hmyNumber As String = ClassEncrypt.DecryptString(dr("HAIGUSYA_MY_NUMBER").ToString)
                                '数字の場合は１文字ごと引く
                                For i As Integer = 0 To hmyNumber.Length - 1
                                    ' Spread one character per cell, as with the staff number.
                                    XlsReports.Cell("**配偶者個人番号", i, 0).Value = StrConv(hmyNumber.Substring(i, 1), VbStrConv.Wide)
                                Next
                            End If
                        End If

                        '
                        '------------------------------------------------------
                        '扶養家族
                        sql = New Text.StringBuilder
                        sql.AppendLine("SELECT")
                        sql.AppendLine("  *")
                        sql.AppendLine("FROM")
                        sql.AppendLine("  M_SYOKUIN_KAZOKU")
                        sql.AppendLine("WHERE")
                        sql.AppendLine("  SYOKUIN_ID = ?")
                        sql.AppendLine("  AND SYOKUIN_BIRTH_DAY = ?")
                        sql.AppendLine("ORDER BY")
                        sql.AppendLine("  KAZOKU_NO")
                        ' Same family query and parameter order as the other routine, but here
                        ' every row is printed, whatever its dependent kind or exclusion flag.
                        cmd = New OleDb.OleDbCommand(sql.ToString, dbn.DBNumber)
                        cmd.Parameters.AddWithValue("@SYOKUIN_ID", _syokuinID)
                        cmd.Parameters.AddWithValue("@SYOKUIN_BIRTH_DAY", _birthDay)
                        Dim drKazoku As OleDb.OleDbDataReader = cmd.ExecuteReader()
                        Try
                            ' The slot number is appended to the cell name, so the template needs
                            ' one named cell per slot. For example, the first row fills
                            ' "**扶養親族氏名1" and the second fills "**扶養親族氏名2".
                            Dim index As Integer = 1
                            While drKazoku.Read

                                XlsReports.Cell("**扶養親族氏名" & index).Value = drKazoku("KAZOKU_NAME").ToString
                                XlsReports.Cell("**扶養親族カナ" & index).Value = StrConv(drKazoku("KAZOKU_FURIGANA").ToString, VbStrConv.Wide Or VbStrConv.Katakana, 0)
                                '数字の場合は１文字ごと引く
                                If drKazoku("KAZOKU_MY_NUMBER").ToString <> "" Then
                                    Dim rmyNumber As String = ClassEncrypt.DecryptString(drKazoku("KAZOKU_MY_NUMBER").ToString)
                                    '数字の場合は１文字ごと引く
                                    For i As Integer = 0 To rmyNumber.Length - 1
                                        ' The number goes into the numbered slot's cell, one
                                        ' character per horizontal offset.
                                        XlsReports.Cell("**扶養親族個人番号" & index, i, 0).Value = StrConv(rmyNumber.Substring(i, 1), VbStrConv.Wide)
                                    Next
                                End If
                                index += 1
                            End While
                        Finally
                            drKazoku.Close()
                        End Try


                        ' All three boxes are first written empty, so only the case matched below
                        ' is filled; a null or unmatched value leaves all three empty.
                        XlsReports.Cell("**個人番号通知").Value = "□"
                        XlsReports.Cell("**住民票").Value = "□"
                        XlsReports.Cell("**通知カード").Value = "□"
                        ' Set only by the first two cases, and it controls whether the first
                        ' identity-document group below is filled at all.
                        Dim isKariNumberCard As Boolean = False
                        If IsNumeric(dr("NUMBER_KAKUNIN_NO")) Then
                            ' This runs after the family reader has closed; dr is still on the
                            ' staff row, so its columns can be read here.
                            Select Case CInt(dr("NUMBER_KAKUNIN_NO"))
                                Case enumNumberKakunin.MyNumberTutiCard
                                    XlsReports.Cell("**個人番号通知").Value = "■"
                                    isKariNumberCard = True
                                Case enumNumberKakunin.JuminHyou
                                    XlsReports.Cell("**住民票").Value = "■"
                                    isKariNumberCard = True
                                Case enumNumberKakunin.MyNumberCard
                                    XlsReports.Cell("**通知カード").Value = "■"
                            End Select
                        End If

                        ' The six identity-document boxes are also reset to empty first, so at
                        ' most one of them is filled.
                        XlsReports.Cell("**運転免許証").Value = "□"
                        XlsReports.Cell("**パスポート").Value = "□"
                        XlsReports.Cell("**障害者手帳").Value = "□"
                        XlsReports.Cell("**在留カード").Value = "□"
                        XlsReports.Cell("**学生証").Value = "□"
                        XlsReports.Cell("**その他確認").Value = "□"

                        ' Skipped entirely when the third confirmation case or no case was chosen,
                        ' even if MIMOTO_KAKUNIN_NO_1 holds a value.
                        If isKariNumberCard AndAlso IsNumeric(dr("MIMOTO_KAKUNIN_NO_1")) Then
                            Select Case CInt(dr("MIMOTO_KAKUNIN_NO_1"))
                                Case enumMimotoKakunin.UntenMenkyo
                                    XlsReports.Cell("**運転免許証").Value = "■"
                                Case enumMimotoKakunin.PassPort
                                    XlsReports.Cell("**パスポート").Value = "■"
                                Case enumMimotoKakunin.SyougaisyaNote
                                    XlsReports.Cell("**障害者手帳").Value = "■"
                                Case enumMimotoKakunin.ZairyuCard
                                    XlsReports.Cell("**在留カード").Value = "■"
                                Case enumMimotoKakunin.GakuseiCard
                                    XlsReports.Cell("**学生証").Value = "■"
                                Case enumMimotoKakunin.Sonota
                                    XlsReports.Cell("**その他確認").Value = "■"
                                    ' The free-text comment is printed only when the "other" case
                                    ' is chosen.
                                    XlsReports.Cell("**その他確認コメント").Value = dr("MIMOTO_KAKUNIN_1").ToString
                            End Select
                        End If

                        ' Each second-group box is independent of the choices above; any non-zero
                        ' number marks it, while null, non-numeric or zero leaves it empty.
                        If IsNumeric(dr("MIMOTO_KAKUNIN_2_1")) AndAlso CInt(dr("MIMOTO_KAKUNIN_2_1")) <> 0 Then
                            XlsReports.Cell("**国民健康保険").Value = "■"
                        Else
                            XlsReports.Cell("**国民健康保険").Value = "□"
                        End If
                        If IsNumeric(dr("MIMOTO_KAKUNIN_2_2")) AndAlso CInt(dr("MIMOTO_KAKUNIN_2_2")) <> 0 Then
                            XlsReports.Cell("**住民票証明書").Value = "■"
                        Else
                            XlsReports.Cell("**住民票証明書").Value = "□"
                        End If
                        If IsNumeric(dr("MIMOTO_KAKUNIN_2_3")) AndAlso CInt(dr("MIMOTO_KAKUNIN_2_3")) <> 0 Then
                            XlsReports.Cell("**年金手帳").Value = "■"
                        Else
                            XlsReports.Cell("**年金手帳").Value = "□"
                        End If
                        If IsNumeric(dr("MIMOTO_KAKUNIN_2_4")) AndAlso CInt(dr("MIMOTO_KAKUNIN_2_4")) <> 0 Then
                            XlsReports.Cell("**後期高齢保険").Value = "■"
                        Else
                            XlsReports.Cell("**後期高齢保険").Value = "□"
                        End If
                        ' The comment is printed only when this box is marked.
                        If IsNumeric(dr("MIMOTO_KAKUNIN_2_10")) AndAlso CInt(dr("MIMOTO_KAKUNIN_2_10")) <> 0 Then
                            XlsReports.Cell("**その他証明").Value = "■"
                            XlsReports.Cell("**その他証明コメント").Value = dr("MIMOTO_KAKUNIN_2_COMMENT").ToString
                        Else
                            XlsReports.Cell("**その他証明").Value = "□"
                        End If

                    Else
                        ' Same early exit as the other routine; the Finally blocks still run.
                        MessageBox.Show(Me, "印刷データは取得できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        frmP.Dispose()
                        Exit Sub
                    End If
                Finally
                    dr.Close()
                End Try
                ' Both must end before the page total and the document are passed to the preview.
                XlsReports.Page.End()
                XlsReports.Report.End()

                frmP.TotalPage = XlsReports.Page.TotalCount
                frmP.ViewerControl1.Document = XlsReports.Document

                'プレビュー(ビューア)を表示する
                frmP.ShowDialog(Me.Owner)
                frmP.Dispose()
            End Using
        Finally
            dbn.NumberClose()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Starts page "1" of the 職員・家族台帳 sheet and stamps the print date; it must run before any other
    ''' cell is written.
    ''' </summary>
    Private Function NextPageSyokuinKazoku(ByVal XlsReport As XlsxReport) As ErrorNo

        XlsReport.Page.Start("職員・家族台帳", "1")

        ' The date is built from today's local date with month and day padded to two digits, so a
        ' month of 3 prints as "03".
        XlsReport.Cell("**印刷日").Value = "印刷日：" & Today.Year.ToString & "-" & Today.Month.ToString("D2") & "-" & Today.Day.ToString("D2")


        ' Returns the library's current error number; both print routines ignore it.
        Return (XlsReport.ErrorNo)
    End Function
    ''' <summary>
    ''' Same as NextPageSyokuinKazoku, but it starts the 個人台帳 sheet used by PrintDaichou1.
    ''' </summary>
    Private Function NextPageDaichou1(ByVal XlsReport As XlsxReport) As ErrorNo

        XlsReport.Page.Start("個人台帳", "1")

        XlsReport.Cell("**印刷日").Value = "印刷日：" & Today.Year.ToString & "-" & Today.Month.ToString("D2") & "-" & Today.Day.ToString("D2")


        Return (XlsReport.ErrorNo)
    End Function

    ''' <summary>
    ''' Only sets DialogResult to Cancel; the Escape handler relies on this to close the form.
    ''' </summary>
    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
