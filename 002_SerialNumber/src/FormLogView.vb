' Filters the operation log table R_LOG by date range, user and operation type, shows the matching
' records in a grid, and exports the grid either to an Excel-template report preview or to a CSV
' file. The database wrapper is opened on Load and closed on FormClosed, and both queries in
' between run on that one connection. Load fills the user combo from M_USER after an "all users"
' entry, Shown selects the first entry of each combo, and the view button builds its query from
' GetJouken. Printing and CSV output read only the grid rows, never the database, so records must
' be shown first.
Imports System.Data.OleDb
Imports PPLib
Imports System.IO
Imports AdvanceSoftware
Imports AdvanceSoftware.VBReport7
Imports AdvanceSoftware.VBReport7.Xlsx
Imports System.Xml.Xsl

Public Class FormLogView

    ''' <summary>
    ''' Connection wrapper shared by the whole form; SetComboUser and ButtonView_Click need it open,
    ''' which holds between Load and FormClosed.
    ''' </summary>
    Dim DB_NUMBER As New ClassNumberDB

    ''' <summary>
    ''' These values are used directly as cell indexes into gridList, so their order must match the
    ''' grid's column order; CsvLog also compares a raw column index against OperationType.
    ''' </summary>
    Private Enum enumGrid
        LogDateTime   '操作日時
        UserID        'ユーザーID
        UserName      '氏名
        OperationType '履歴種類
        Bikou         '備考
        WindowUser    'WindowsUser
        ComputerName  'コンピュータ名
    End Enum

    ''' <summary>
    ''' Search conditions built by GetJouken; an empty refUser and a zero refType mean that filter
    ''' is left out of the query.
    ''' </summary>
    Private Structure stJouken
        Public startDate As Date
        Public endDate As Date
        Public refUser As String
        Public refType As Integer
    End Structure

    '閉じる
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub FormLogView_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape goes through the close button so it closes the same way a click does.
        If (e.KeyChar = ChrW(Keys.Escape)) Then
            Me.ButtonClose.PerformClick()
        End If
    End Sub

    Private Sub PanelTop_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelTop.Paint

    End Sub

    Private Sub FormLogView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before SetComboUser, which queries on this connection.
        DB_NUMBER.NumberOpen()

        'ダブルバファリング
        ModuleCommon.EnableDoubleBuffering(Me.gridList)

        ' With both pickers on today, the default search covers only today's records.
        Me.DateTimePickerStart.Value = Today
        Me.DateTimePickerEnd.Value = Today

        'ユーザー名コンボボックス設定
        SetComboUser()

        '履歴種類コンボボックス設定
        ModuleOperation.SetComboOperation(Me.ComboBoxOperation)
    End Sub

    'ユーザー名コンボボックス設定
    Private Sub SetComboUser()
        ' Index 0 is always the "all users" entry, with an empty option text; GetJouken relies on
        ' this by treating only SelectedIndex > 0 as a user filter.
        Me.ComboBoxUser.Items.Clear()

        '全てを設定
        Me.ComboBoxUser.Items.Add(New ModuleComboListBox.ComboItem("すべてのユーザー", -1, ""))

        Dim sql As New System.Text.StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  *")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_USER")
        sql.AppendLine("ORDER BY")
        sql.AppendLine("  ID")

        Dim Cmd As New OleDb.OleDbCommand(sql.ToString, DB_NUMBER.DBNumber)
        Dim rd As OleDb.OleDbDataReader = Cmd.ExecuteReader
        Try
            Do While rd.Read

                Dim strDel As String = ""
                ' A null or non-numeric USER_DEL counts as 0; only 1 adds the unavailable suffix,
                ' and such users still get an entry and stay selectable.
                If If(IsNumeric(rd("USER_DEL")), CInt(rd("USER_DEL")), 0) = 1 Then
                    strDel = "（利用不可）"
                End If

                ' USER_ID goes into the option text, and that text is what GetJouken sends as the
                ' LOG_USER_ID filter.
                ComboBoxUser.Items.Add(New ModuleComboListBox.ComboItem(rd("USER_NAME").ToString & strDel _
                                                                        , CInt(rd("ID")) _
                                                                        , rd("USER_ID").ToString))
            Loop

        Finally
            ' Closed in Finally so the reader is released even if a conversion such as CInt on the
            ' ID throws mid-loop.
            rd.Close()

        End Try

    End Sub

    '閉じる時
    Private Sub FormLogView_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DB_NUMBER.NumberClose()

    End Sub

    '検索用アイテムの取得
    Private Function GetJouken() As stJouken
        ' Resetting the structure leaves refUser as Nothing and refType as 0 when the combos sit
        ' on index 0; VB compares Nothing equal to "", so the user filter is skipped.
        GetJouken = Nothing

        '開始日マイナス終了日がマイナス
        If (CDate(DateTimePickerStart.Text) < CDate(DateTimePickerEnd.Text)) Then
            GetJouken.startDate = CDate(DateTimePickerStart.Text)
            GetJouken.endDate = CDate(DateTimePickerEnd.Text)
        Else
            GetJouken.startDate = CDate(DateTimePickerEnd.Text)
            GetJouken.endDate = CDate(DateTimePickerStart.Text)
        End If

        ' Index 0 ("all") and -1 (nothing selected) both leave refUser unset.
        If Me.ComboBoxUser.SelectedIndex > 0 Then
            GetJouken.refUser = CType(Me.ComboBoxUser.Items(Me.ComboBoxUser.SelectedIndex), ModuleComboListBox.ComboItem).OptionText
        End If

        If Me.ComboBoxOperation.SelectedIndex > 0 Then
            ' The item's Data becomes the type code; ButtonView_Click treats 0 as no type filter.
            GetJouken.refType = CType(Me.ComboBoxOperation.Items(Me.ComboBoxOperation.SelectedIndex), ModuleComboListBox.ComboItem).Data
        End If
    End Function

    'データ取得
    Private Sub ButtonView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonView.Click

        ' The wait form is shown non-modally and DoEvents lets it paint before the query blocks;
        ' its Cancel flag is polled inside the read loop.
        Dim frm As New FormMessagePrint
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.LabelWaitMessage.Text = "ログの取得中です．．．" & vbCrLf & "表示には時間がかかる場合があります。"
        frm.TopLevel = True
        frm.Show(Me)
        Application.DoEvents()

        Try
            Dim jouken As stJouken = GetJouken()

            ' SetRedraw 0 stops the grid painting while rows are added; the inner Finally sets it
            ' back to 1 and refreshes even on an error or an early exit.
            Me.gridList.Rows.Clear()
            SetRedraw(Me.gridList.Handle, 0)
            Me.Cursor = Cursors.WaitCursor

            Try
                Dim sql As New System.Text.StringBuilder
                Dim prms As New List(Of OleDb.OleDbParameter)
                sql.AppendLine("SELECT")
                sql.AppendLine("  *")
                sql.AppendLine("FROM")
                sql.AppendLine("  R_LOG")
                sql.AppendLine("WHERE")
                ' DATEVALUE drops the time part, so a record late in the day on the end date still
                ' matches. OleDb binds ? placeholders by position, not by name, so the parameters
                ' must be added in the same order as the placeholders.
                sql.AppendLine("  DATEVALUE(LOG_DATETIME) BETWEEN ? AND ?")
                prms.Add(New OleDb.OleDbParameter("@startDate", OleDb.OleDbType.Date) With {.Value = jouken.startDate})
                prms.Add(New OleDb.OleDbParameter("@endDate", OleDb.OleDbType.Date) With {.Value = jouken.endDate})

                If jouken.refUser <> "" Then
                    sql.AppendLine("AND LOG_USER_ID = ?")
                    prms.Add(New OleDb.OleDbParameter("@refUser", OleDb.OleDbType.VarWChar) With {.Value = jouken.refUser})
                End If

                If jouken.refType <> 0 Then
                    sql.AppendLine("AND LOG_TYPE = ?")
                    prms.Add(New OleDb.OleDbParameter("@refType", OleDb.OleDbType.Integer) With {.Value = jouken.refType})
                End If

                sql.AppendLine("ORDER BY")
                ' Newest first; PrintLog and CsvLog keep this order because they walk the grid
                ' rows as added.
                sql.AppendLine("  LOG_DATETIME DESC")

                Dim Cmd As New OleDb.OleDbCommand(sql.ToString, DB_NUMBER.DBNumber)
                Cmd.Parameters.AddRange(prms.ToArray)
                Dim rd As OleDb.OleDbDataReader = Cmd.ExecuteReader
                Try
                    Do While rd.Read

                        ' Cancel is checked once per record, after the wait form's click is let in.
                        ' Answering No keeps reading, and rows already added stay in the grid.
                        Application.DoEvents()
                        ' Exit Sub from inside the nested Try blocks still runs every Finally: the
                        ' reader closes, grid redraw comes back and the wait form is disposed.
                        If frm.Cancel Then
                            If MessageBox.Show(Me, _
                                               "『キャンセルされました。』処理を中止してもよろしいですか？", _
                                               Me.Text, _
                                               MessageBoxButtons.YesNo, _
                                               MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then Exit Sub
                        End If

                        Dim ROW As New DataGridViewRow

                        ROW.CreateCells(Me.gridList)
                        ' Date and Integer values are stored as they are and only turned into text
                        ' by gridList_CellFormatting. A null LOG_DATETIME or LOG_TYPE throws here,
                        ' which ends the load through the same Finally chain.
                        ROW.Cells(enumGrid.LogDateTime).Value = CDate(rd("LOG_DATETIME"))
                        ROW.Cells(enumGrid.UserID).Value = rd("LOG_USER_ID").ToString
                        ROW.Cells(enumGrid.UserName).Value = rd("LOG_USER_NAME").ToString
                        ROW.Cells(enumGrid.OperationType).Value = CInt(rd("LOG_TYPE"))
                        ROW.Cells(enumGrid.Bikou).Value = rd("LOG_COMMENT").ToString
                        ROW.Cells(enumGrid.WindowUser).Value = rd("LOG_WIN_USER").ToString
                        ROW.Cells(enumGrid.ComputerName).Value = rd("LOG_COMPUTER").ToString

                        Me.gridList.Rows.Add(ROW)

                    Loop
                Finally
                    rd.Close()
                End Try


            Finally
                Me.Cursor = Cursors.Default
                SetRedraw(Me.gridList.Handle, 1)
                Me.gridList.Refresh()

            End Try

        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

    Private Sub FormLogView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.PanelTop.Invalidate()
    End Sub

    Private Sub gridList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridList.CellFormatting

        Dim grid As DataGridView = CType(sender, DataGridView)

        ' Formatting changes only the displayed text; the cell Value keeps its Date or Integer,
        ' which PrintLog and CsvLog convert on their own.
        Select Case e.ColumnIndex
            Case enumGrid.LogDateTime
                '操作日時
                If IsDate(e.Value) = True Then
                    Dim dt As Date = CDate(e.Value)
                    ' PadLeft pads with spaces, not zeros, so a time of 9:05:07 shows as " 9: 5:
                    ' 7".
                    e.Value = dt.Year.ToString & "/" & dt.Month.ToString.PadLeft(2) & "/" & dt.Day.ToString.PadLeft(2) & " " & dt.Hour.ToString.PadLeft(2) & ":" & dt.Minute.ToString.PadLeft(2) & ":" & dt.Second.ToString.PadLeft(2)
                End If

            Case enumGrid.OperationType
                If IsNumeric(e.Value) = True Then
                    ' Turns the stored type code into its display name.
                    e.Value = StrOperation(CInt(e.Value))
                End If

        End Select
    End Sub

    Private Sub FormLogView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Starts both combos on their first entry ("all"), guarded in case a list is empty.
        If Me.ComboBoxUser.Items.Count > 0 Then
            Me.ComboBoxUser.SelectedIndex = 0
        End If
        If Me.ComboBoxOperation.Items.Count > 0 Then
            Me.ComboBoxOperation.SelectedIndex = 0
        End If
    End Sub

    '印字用 EXCEL ページスタート
    Private Function NextPage(ByVal XlsReport As VBReport7.Xlsx.XlsxReport _
                              , ByVal PageCount As Integer) As VBReport7.ErrorNo

        ' The first page is started from the template sheet "ログ"; every later page comes from
        ' Page.Next. Each page then gets its own print-date and page-number header cells.
        If PageCount = 1 Then
            XlsReport.Page.Start("ログ", "1")
        Else
            XlsReport.Page.Next(True)
        End If
        XlsReport.Page.Repeat(1)

        ' Month and day are padded with spaces, as in the grid display, not with zeros.
        XlsReport.Cell("**印刷日").Value = "印刷日：" & Today.Year.ToString & "-" & Today.Month.ToString.PadLeft(2) & "-" & Today.Day.ToString.PadLeft(2)
        XlsReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ：" & PageCount.ToString


        Return XlsReport.ErrorNo
    End Function

    '印刷
    Private Sub PrintLog()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try
            'ﾚﾎﾟｰﾄ定義体
            Using XlsReport As New VBReport7.Xlsx.XlsxReport

                XlsReport.FileName = Path.GetDirectoryName(Application.ExecutablePath) & "\XLT\ログ.xlsx"

                Dim frm As New frmPreview
                frm.WindowState = FormWindowState.Maximized
                frm.ViewerControl1.Clear()
                frm.DocumentTitle = "操作履歴"

                XlsReport.Report.Start()
                XlsReport.Report.File()

                Dim cnt As Integer = 1

                Dim rowcnt As Integer = 0

                For Each ROW As DataGridViewRow In gridList.Rows

                    ' rowcnt runs 0 to 45, giving 46 rows per page: the 47th grid row has rowcnt
                    ' 46, which resets to 0 and starts page 2 through NextPage with cnt 2.
                    If rowcnt > 45 Then
                        rowcnt = 0
                    End If
                    If rowcnt = 0 Then
                        '１行目
                        NextPage(XlsReport, cnt)
                        cnt += 1
                    End If

                    ' Value.ToString uses the default Date format, not the layout from
                    ' gridList_CellFormatting.
                    XlsReport.Cell("**操作日時", 0, rowcnt).Value = ROW.Cells(enumGrid.LogDateTime).Value.ToString
                    XlsReport.Cell("**ユーザーID", 0, rowcnt).Value = ROW.Cells(enumGrid.UserID).Value.ToString
                    XlsReport.Cell("**氏名", 0, rowcnt).Value = ROW.Cells(enumGrid.UserName).Value.ToString
                    ' The grid holds the code, so it is converted to its name here, as the display
                    ' does.
                    XlsReport.Cell("**履歴種類", 0, rowcnt).Value = ModuleOperation.StrOperation(CInt(ROW.Cells(enumGrid.OperationType).Value))
                    XlsReport.Cell("**備考", 0, rowcnt).Value = ROW.Cells(enumGrid.Bikou).Value.ToString
                    XlsReport.Cell("**WindowsUser", 0, rowcnt).Value = ROW.Cells(enumGrid.WindowUser).Value.ToString
                    XlsReport.Cell("**コンピュータ名", 0, rowcnt).Value = ROW.Cells(enumGrid.ComputerName).Value.ToString

                    rowcnt += 1
                Next

                ' ButtonPrint_Click only calls this with at least one grid row, so a page has
                ' always been started before Page.End.
                XlsReport.Page.End()

                XlsReport.Report.End()

                frm.TotalPage = XlsReport.Page.TotalCount
                frm.ViewerControl1.Document = XlsReport.Document
                ' Shown modally to this form's Owner and disposed afterwards; the Using block then
                ' disposes the report.
                frm.ShowDialog(Owner)
                frm.Dispose()
            End Using

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    'ＣＳＶログ出力
    Private Sub CsvLog(ByVal CsvFileName As String)

        ' The intermediate XML goes to the temp folder under the CSV's base name and is deleted
        ' first if already there.
        Dim XmlPath As String = Path.GetTempPath & Path.GetFileNameWithoutExtension(CsvFileName) & ".xml"
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        Dim DataSet1 As New DataSet("Log")
        Dim Table1 As DataTable = DataSet1.Tables.Add("PersonalData")
        Try
            '列の設定
            For intCnt As Integer = 0 To gridList.Columns.Count - 1
                Dim Col As DataGridViewColumn = gridList.Columns(intCnt)
                ' Header texts become the DataTable column names, so two grid columns with the
                ' same header text would make Add throw.
                Table1.Columns.Add(Col.HeaderText, GetType(String))
            Next

            '列ヘッダー
            Dim Row As DataRow = Table1.NewRow
            For intCnt As Integer = 0 To gridList.Columns.Count - 1
                Dim Col As DataGridViewColumn = gridList.Columns(intCnt)
                Row.Item(intCnt) = Col.HeaderText
            Next
            Table1.Rows.Add(Row)

            '列データの設定
            For Each ROW2 As DataGridViewRow In gridList.Rows
                Row = Table1.NewRow
                For intCnt As Integer = 0 To gridList.Columns.Count - 1
                    If intCnt = enumGrid.OperationType Then
                        ' The operation code is replaced by its name; every other cell value goes
                        ' into the string column as it is.
                        Row.Item(intCnt) = ModuleOperation.StrOperation(CInt(ROW2.Cells(intCnt).Value))
                    Else
                        Row.Item(intCnt) = ROW2.Cells(intCnt).Value
                    End If
                Next
                Table1.Rows.Add(Row)
            Next

            ' Only writing the XML, loading the XSLT and transforming are caught; a failure there
            ' shows a message and the method returns normally, while errors building the table
            ' propagate after the Finally disposes it.
            Try
                '古いXMLがあったら削除
                If File.Exists(XmlPath) = True Then
                    File.Delete(XmlPath)
                End If

                'XMLファイルに書き込む
                DataSet1.WriteXml(XmlPath)

                'XSLTファイルを読み込む
                Dim xslt As New XslCompiledTransform
                xslt.Load(Path.GetDirectoryName(Application.ExecutablePath) & "\XLT\PersonalData.xslt")

                Dim xml As New System.Xml.XmlDocument
                xml.Load(XmlPath)

                ' The CSV is written in Shift_JIS; the writer is closed in Finally so the file is
                ' released even if the transform fails.
                Dim Writer As New Xml.XmlTextWriter(CsvFileName, System.Text.Encoding.GetEncoding("shift-jis"))
                Try
                    xslt.Transform(xml.CreateNavigator, Nothing, Writer)
                Finally
                    Writer.Close()
                End Try

            Catch ex As Exception
                MessageBox.Show(Me, "捜査履歴の出力に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Finally
            Table1.Dispose()
            DataSet1.Dispose()
        End Try

    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' Both outputs read the grid, so an empty grid stops here with a prompt to press the view
        ' button first.
        If Me.gridList.Rows.Count = 0 Then
            MessageBox.Show(Me _
                            , "表示されている履歴情報を出力します。" & vbCrLf & "『表示』ボタンで履歴を表示させてください。" _
                            , Me.Text _
                            , MessageBoxButtons.OK _
                            , MessageBoxIcon.Information)

            Exit Sub
        End If

        Dim frm As New FormLogViewOut
        Try
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                ' LogFilename is used only for CSV; the Excel path shows a preview instead of
                ' writing a file.
                Select Case frm.LogType
                    Case FormLogViewOut.enumLogType.Excel
                        PrintLog()

                    Case FormLogViewOut.enumLogType.CSV
                        CsvLog(frm.LogFilename)

                End Select
            End If
        Finally
            frm.Dispose()
        End Try
    End Sub

End Class
