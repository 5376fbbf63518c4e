''' <summary>
''' Lists retired staff records from the M_SYOKUIN table and lets the user permanently delete
''' (discard) checked people or print the list to a spreadsheet-based preview. The caller sets
''' HaikiMode, SetDate and TaisyokuList before the form loads, because Load reads them to pick both
''' the heading text and which of the three query builders feeds the grid. The grid's cells keep raw
''' database values, and CellFormatting only changes how dates look, so the discard and print code
''' can still read real dates back out of the cells. Discarding runs a five-year check, a
''' payroll-database check and a confirmation, then deletes inside one transaction on the connection
''' opened at Load and closed at FormClosed. Printing walks the same grid rows and fills 52 lines
''' per page.
''' </summary>
Public Class FormSyokuinTaisyokuList

    ''' <summary>
    ''' Number database wrapper; its connection is opened in Load and closed in FormClosed, and
    ''' every query and transaction in this form goes through DB_NUMBER.DBNumber.
    ''' </summary>
    Private DB_NUMBER As New ClassNumberDB
    ''' <summary>
    ''' Chooses the query, the heading text and the print title; it is read in Load, so it must be
    ''' set before the form is shown.
    ''' </summary>
    Private _mode As FormSyokuinTaisyoku.enumHaikiMode
    ''' <summary>
    ''' Reference date: the upper bound of the date filter in the TaisyokuDate and HaikiDate modes,
    ''' and the end point of the elapsed-time column in those modes.
    ''' </summary>
    Private _setDate As DateTime
    ''' <summary>
    ''' Sort order, used only when _mode is TaisyokuList; every value other than OrderTaisyoku sorts
    ''' by HAIKI_YOTEI_DATE.
    ''' </summary>
    Private _listMode As FormSyokuinTaisyoku.enumTaisyokuListMode

    Public WriteOnly Property HaikiMode() As FormSyokuinTaisyoku.enumHaikiMode
        Set(ByVal value As FormSyokuinTaisyoku.enumHaikiMode)
            _mode = value
        End Set
    End Property

    Public WriteOnly Property SetDate() As DateTime
        Set(ByVal value As DateTime)
            _setDate = value
        End Set
    End Property

    Public WriteOnly Property TaisyokuList() As FormSyokuinTaisyoku.enumTaisyokuListMode
        Set(ByVal value As FormSyokuinTaisyoku.enumTaisyokuListMode)
            _listMode = value
        End Set
    End Property

    ''' <summary>
    ''' Column indexes of gridList; they must match the designer's column order, with the checkbox
    ''' column first at index 0.
    ''' </summary>
    Private Enum enumGrid As Integer
        Check = 0
        SyokuinID
        SyozokuName
        SyokuinName
        BirthDay
        NyusyokuDate
        TaisyokuDate
        HaikiDate
        MyNumber
        KeikaMonth
    End Enum

    Private Sub FormSyokuinTaisyokuList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the connection opened in Load.
        DB_NUMBER.NumberClose()
    End Sub

    Private Sub FormSyokuinTaisyokuList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Drawing is suspended while rows are added, and double buffering reduces flicker
        ' afterwards.
        Call EnableDoubleBuffering(Me.gridList)

        ' Must come before ViewSyokuinTaisyokuList, whose commands are built on
        ' DB_NUMBER.DBNumber.
        DB_NUMBER.NumberOpen()

        ' Any _mode value with no case below leaves the heading empty.
        LabelKensakuJouken.Text = ""
        Select Case _mode
            Case FormSyokuinTaisyoku.enumHaikiMode.TaisyokuDate
                LabelKensakuJouken.Text = "退職日：" + _setDate.ToString("yyyy年MM月dd日") + "を基準に表示しています。"
            Case FormSyokuinTaisyoku.enumHaikiMode.HaikiDate
                LabelKensakuJouken.Text = "廃棄日：" + _setDate.ToString("yyyy年MM月dd日") + "を基準に表示しています。"
            Case FormSyokuinTaisyoku.enumHaikiMode.TaisyokuList
                Select Case _listMode
                    Case FormSyokuinTaisyoku.enumTaisyokuListMode.OrderTaisyoku
                        LabelKensakuJouken.Text = "退職者を退職日順に表示しています。"
                    Case Else
                        LabelKensakuJouken.Text = "退職者を廃棄日順に表示しています。"
                End Select
        End Select

        ' Only runs once, at load; after a discard the rows are removed from the grid one by one,
        ' not requeried.
        Call ViewSyokuinTaisyokuList()
    End Sub

    ''' <summary>
    ''' Builds the grid from the query that matches _mode, adds each row's elapsed time since
    ''' retirement, updates the count label, and enables Discard and Print only when at least one
    ''' row is shown.
    ''' </summary>
    Private Sub ViewSyokuinTaisyokuList()
        Dim Sql As OleDb.OleDbCommand = Nothing
        ' Suspends repainting; the outer Finally turns it back on even if the query or a row
        ' conversion throws.
        Call SetRedraw(gridList.Handle, 0)

        Try
            Select Case _mode
                Case FormSyokuinTaisyoku.enumHaikiMode.TaisyokuDate
                    Sql = SQLTaisyokuDate(_setDate)
                Case FormSyokuinTaisyoku.enumHaikiMode.HaikiDate
                    Sql = SQLHaikiDate(_setDate)
                ' TaisyokuList and any other unlisted mode use the unfiltered retired-staff query,
                ' sorted by _listMode.
                Case Else
                    Sql = SQLTaisyokuList(_listMode)
            End Select
            Dim dr As OleDb.OleDbDataReader = Sql.ExecuteReader
            Try
                Do While dr.Read
                    Dim gridRow As New DataGridViewRow
                    Dim add As stBirthDay
                    Dim registMode As Boolean
                    Dim taisyoku As DateTime

                    ' CreateCells copies the grid's column templates, so every row gets a cell for
                    ' each enumGrid index, including the checkbox.
                    gridRow.CreateCells(gridList)
                    gridRow.Cells(enumGrid.SyokuinID).Value = CInt(dr.Item("SYOKUIN_ID"))
                    gridRow.Cells(enumGrid.SyozokuName).Value = dr.Item("SYOZOKU_NAME").ToString
                    gridRow.Cells(enumGrid.SyokuinName).Value = dr.Item("SYOKUIN_NAME").ToString
                    ' Date cells keep the raw DateTime or DBNull; CellFormatting turns them into
                    ' era-style text only when they are displayed.
                    gridRow.Cells(enumGrid.BirthDay).Value = dr.Item("BIRTH_DAY")
                    gridRow.Cells(enumGrid.NyusyokuDate).Value = dr.Item("NYUSYOKU_DATE")
                    gridRow.Cells(enumGrid.TaisyokuDate).Value = dr.Item("TAISYOKU_DATE")
                    gridRow.Cells(enumGrid.HaikiDate).Value = dr.Item("HAIKI_YOTEI_DATE")
                    gridRow.Cells(enumGrid.MyNumber).Value = dr.Item("MY_NUMBER")

                    ' A row with no retirement date keeps an empty KeikaMonth cell.
                    registMode = IsDate(dr.Item("TAISYOKU_DATE"))
                    If registMode = True Then
                        taisyoku = CDate(dr.Item("TAISYOKU_DATE"))
                        ' Filtered modes measure up to the chosen reference date; the plain
                        ' retired list measures up to today.
                        registMode = _mode <> FormSyokuinTaisyoku.enumHaikiMode.TaisyokuList
                        If registMode = True Then
                            add = GetAge(taisyoku, _setDate)
                        Else
                            add = GetAge(taisyoku, Today)
                        End If
                        ' Formats years and months as "Y.MM", with the month padded by a space: 3
                        ' years 7 months gives "3. 7". ButtonHaiki_Click parses this text back
                        ' into a number.
                        gridRow.Cells(enumGrid.KeikaMonth).Value = add.tYear.ToString + "." + add.tMonth.ToString.PadLeft(2)
                    End If

                    gridList.Rows.Add(gridRow)
                Loop
            Finally
                ' The reader is closed here so the connection is free for later commands.
                dr.Close()
            End Try
            LabelDisplayCount.Text = CStr(gridList.Rows.Count) + " 件"
        Finally
            Call SetRedraw(gridList.Handle, 1)
            gridList.Refresh()
        End Try

        ' With no rows, Discard and Print stay disabled, so their handlers never run on an empty
        ' grid.
        If gridList.Rows.Count > 0 Then
            ButtonHaiki.Enabled = True
            ButtonPrint.Enabled = True
        Else
            ButtonHaiki.Enabled = False
            ButtonPrint.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 退職日指定SQL
    ''' </summary>
    ''' <param name="SetDate"></param>
    ''' <returns></returns>
    Private Function SQLTaisyokuDate(ByVal SetDate As DateTime) As OleDb.OleDbCommand
        ' Matches people whose retirement date falls on or before SetDate, oldest retirement
        ' first.
        Dim Sql As OleDb.OleDbCommand
        Dim s As New System.Text.StringBuilder

        s.AppendLine("SELECT")
        s.AppendLine("  *")
        s.AppendLine("FROM")
        s.AppendLine("  M_SYOKUIN")
        s.AppendLine("WHERE")
        s.AppendLine("  NOT TAISYOKU_DATE IS NULL")
        s.AppendLine("  AND TAISYOKU_DATE <= ?")
        s.AppendLine("ORDER BY")
        s.AppendLine("  TAISYOKU_DATE")

        Sql = New OleDb.OleDbCommand(s.ToString, DB_NUMBER.DBNumber)
        ' OleDb binds "?" placeholders by position, so the parameter name is only a label and the
        ' order of Add calls is what matters.
        Sql.Parameters.Add("@TAISYOKU_DATE", OleDb.OleDbType.Date).Value = SetDate

        Return Sql
    End Function

    ''' <summary>
    ''' 廃棄予定日指定SQL
    ''' </summary>
    ''' <param name="SetDate"></param>
    ''' <returns></returns>
    Private Function SQLHaikiDate(ByVal SetDate As DateTime) As OleDb.OleDbCommand
        ' Same shape as SQLTaisyokuDate, but filters and sorts on the planned discard date;
        ' retirement date is not required here.
        Dim Sql As OleDb.OleDbCommand
        Dim s As New System.Text.StringBuilder

        s.AppendLine("SELECT")
        s.AppendLine("  *")
        s.AppendLine("FROM")
        s.AppendLine("  M_SYOKUIN")
        s.AppendLine("WHERE")
        s.AppendLine("  NOT HAIKI_YOTEI_DATE IS NULL")
        s.AppendLine("  AND HAIKI_YOTEI_DATE <= ?")
        s.AppendLine("ORDER BY")
        s.AppendLine("  HAIKI_YOTEI_DATE")

        Sql = New OleDb.OleDbCommand(s.ToString, DB_NUMBER.DBNumber)
        Sql.Parameters.Add("@HAIKI_YOTEI_DATE", OleDb.OleDbType.Date).Value = SetDate

        Return Sql
    End Function

    ''' <summary>
    ''' Returns every retired person without a date bound and without parameters; only the ORDER BY
    ''' column changes.
    ''' </summary>
    Private Function SQLTaisyokuList(ByVal order As FormSyokuinTaisyoku.enumTaisyokuListMode) As OleDb.OleDbCommand
        Dim s As New System.Text.StringBuilder

        s.AppendLine("SELECT")
        s.AppendLine("  *")
        s.AppendLine("FROM")
        s.AppendLine("  M_SYOKUIN")
        s.AppendLine("WHERE")
        s.AppendLine("  NOT TAISYOKU_DATE IS NULL")
        s.AppendLine("ORDER BY")
        If order = FormSyokuinTaisyoku.enumTaisyokuListMode.OrderTaisyoku Then
            s.AppendLine("  TAISYOKU_DATE")
        Else
            s.AppendLine("  HAIKI_YOTEI_DATE")
        End If

        Return New OleDb.OleDbCommand(s.ToString, DB_NUMBER.DBNumber)
    End Function

    Private Sub FormSyokuinTaisyokuList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape closes the form through the Close button's own handler, and marking the key
        ' handled stops further processing.
        If e.KeyChar = ChrW(Keys.Escape) Then
            ButtonClose.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReturn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the four date columns as Japanese era dates and blanks out DBNull or other non-date
    ''' values; the cell's stored value is left as it was.
    ''' </summary>
    Private Sub gridList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridList.CellFormatting
        Dim targetDataGridView As DataGridView = DirectCast(sender, DataGridView)

        Select Case CType(e.ColumnIndex, enumGrid)
            Case enumGrid.BirthDay, enumGrid.NyusyokuDate, enumGrid.TaisyokuDate, enumGrid.HaikiDate
                If IsDate(e.Value) Then
                    e.Value = ConvertWarekiDate(CDate(e.Value), True, False)
                Else
                    e.Value = ""
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' One checked row chosen for discard: its ID and birth date identify it in both databases, its
    ''' name goes into messages and the log, and Keika is the elapsed time parsed from the grid
    ''' text.
    ''' </summary>
    Private Structure stHaiki
        Public SyokuinID As Integer
        Public SyokuinName As String
        Public BirthDay As DateTime
        Public Keika As Double
    End Structure

    ''' <summary>
    ''' Returns False, after telling the user, when any selected person still has a matching record
    ''' (same ID and birth date) in the payroll database's 基本情報 table. Returns True when the list is
    ''' empty, when the payroll database file is missing, or when nothing matches.
    ''' </summary>
    Private Function CheckKyuyoDelete(ByVal haikiList As ArrayList) As Object
        Dim kyuyo As stHaiki
        Dim c As New ClassKyuyoDB
        Dim OK As Boolean
        Dim Sql As OleDb.OleDbCommand
        Dim sb As System.Text.StringBuilder
        Dim haiki As stHaiki
        Dim Exists As New ArrayList

        OK = True

        ' Without the payroll database file there is nothing to check, so the discard is allowed.
        If haikiList.Count > 0 AndAlso System.IO.File.Exists(ClassKyuyoDB.KyuyoDatabaseName.Kihon) Then
            c.SyokuinOpen()
            Try
                sb = New System.Text.StringBuilder
                sb.AppendLine("SELECT")
                sb.AppendLine("  職員ID,")
                sb.AppendLine("  名字 + '　' + 名前 AS 職員氏名,")
                sb.AppendLine("  生年月日")
                sb.AppendLine("FROM")
                sb.AppendLine("  基本情報")
                sb.AppendLine("WHERE")
                sb.AppendLine("  職員ID = @職員ID")
                sb.AppendLine("  AND 生年月日 = @生年月日")

                ' A single command is reused for every person; only the two parameter values
                ' change on each pass of the loop.
                Sql = New OleDb.OleDbCommand(sb.ToString, c.DBSyokuin)
                Sql.CreateParameter()
                Sql.Parameters.Add("@職員ID", OleDb.OleDbType.Integer)
                Sql.Parameters.Add("@生年月日", OleDb.OleDbType.Date)

                For Each haiki In haikiList
                    Sql.Parameters("@職員ID").Value = haiki.SyokuinID
                    Sql.Parameters("@生年月日").Value = haiki.BirthDay
                    Dim dr As OleDb.OleDbDataReader = Sql.ExecuteReader
                    Try
                        If dr.Read Then
                            kyuyo.SyokuinID = CInt(dr.Item("職員ID"))
                            kyuyo.SyokuinName = dr.Item("職員氏名").ToString
                            kyuyo.BirthDay = CDate(dr.Item("生年月日"))
                            ' The grid-side entry is stored, so the message below uses the name as
                            ' it appears in the grid.
                            Exists.Add(haiki)
                        End If
                    Finally
                        dr.Close()
                    End Try
                Next

                If Exists.Count > 0 Then
                    Dim targetHaiki As stHaiki = Exists(0)
                    Dim msgHaiki As String

                    msgHaiki = targetHaiki.SyokuinName + " さん"
                    If Exists.Count > 1 Then
                        ' The extra count is turned into full-width digits: three matches give the
                        ' first name followed by "他２名".
                        msgHaiki = msgHaiki + "他" + StrConv(CStr(Exists.Count - 1), vbWide) + "名"
                    End If
                    msgHaiki = msgHaiki + "は給与の職員情報が残っているため削除できません。" + vbCrLf + _
                               "給与側で削除を行うと廃棄することができます。"
                    MessageBox.Show(Me, msgHaiki, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    OK = False
                End If
            Finally
                ' The payroll connection is closed whether the lookups succeed or throw.
                c.SyokuinClose()
            End Try
        End If

        Return OK
    End Function

    ''' <summary>
    ''' Collects the checked rows, warns about anyone under five years, blocks the discard if
    ''' payroll still holds the person, asks for confirmation, then deletes each person in one
    ''' transaction, writes a log entry per person and removes the rows from the grid.
    ''' </summary>
    Private Sub ButtonHaiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHaiki.Click
        Dim List As New ArrayList
        Dim ListResult As New ArrayList

        For Each gridRow As DataGridViewRow In gridList.Rows
            ' A checkbox cell the user never touched holds Nothing, which compares unequal to
            ' True, so that row is skipped.
            If gridRow.Cells.Item(enumGrid.Check).Value = True Then
                Dim haiki As stHaiki
                Dim buff() As String

                haiki.SyokuinID = CInt(gridRow.Cells.Item(enumGrid.SyokuinID).Value)
                haiki.SyokuinName = gridRow.Cells.Item(enumGrid.SyokuinName).Value.ToString
                haiki.BirthDay = CDate(gridRow.Cells.Item(enumGrid.BirthDay).Value)

                ' Parses the "Y.MM" text written by ViewSyokuinTaisyokuList: "4.11" splits into
                ' "4" and "11" and becomes 4 + 0.11 = 4.11.
                buff = gridRow.Cells.Item(enumGrid.KeikaMonth).Value.ToString.Split(CChar("."))
                If buff.Count > 0 Then
                    haiki.Keika = CInt(buff(0))
                    If buff.Count > 1 Then
                        haiki.Keika = haiki.Keika + CDbl("0." + buff(1).Trim)
                    End If
                Else
                    haiki.Keika = 0
                End If
                List.Add(haiki)
            End If
        Next

        For Each h As stHaiki In List
            ' Only the whole-year part decides the warning: 4.11 is under 5 and is warned about,
            ' while "5. 0" parses to 5.0 and is not.
            If h.Keika < 5 Then
                ListResult.Add(h)
            End If
        Next

        If ListResult.Count > 0 Then
            Dim haiki As stHaiki = ListResult(0)
            Dim msg5ne As String

            msg5ne = haiki.SyokuinName + " さん"
            If ListResult.Count > 1 Then
                msg5ne = msg5ne + "他" + StrConv(CStr(ListResult.Count - 1), vbWide) + "名"
            End If
            msg5ne = msg5ne + "が５年を経過していません。" + vbCrLf + _
                              "廃棄処理を続行しますか？"
            ' No is the default button, so pressing Enter cancels the whole discard.
            If MessageBox.Show(Me, msg5ne, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' When payroll still holds a selected person, CheckKyuyoDelete has already shown the
        ' reason, so this branch does nothing.
        If CheckKyuyoDelete(List) = False Then
        ElseIf List.Count > 0 Then
            ' More than one person: the message names the first and counts the rest, and grid rows
            ' are removed only after Commit.
            If List.Count > 1 Then
                Dim haiki As stHaiki = List(0)
                Dim msg As String
                Dim trans As OleDb.OleDbTransaction

                msg = haiki.SyokuinName + "さん他" + CStr(List.Count - 1) + "名の個人番号を含むすべての情報を廃棄します。" + vbCrLf + _
                      "廃棄してもよろしいですか？"
                If MessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    ' Every delete and log write runs under this one transaction, so a failure on
                    ' any person rolls back all of them.
                    trans = DB_NUMBER.DBNumber.BeginTransaction
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        Try
                            For Each haiki In List
                                Call HaikiExec(haiki, trans)

                                LogUser.OperationType = enumOperation.TaisyokuHaiki
                                LogUser.LogComment = haiki.SyokuinName
                                SetLogUser(DB_NUMBER.DBNumber, LogUser)
                            Next
                            trans.Commit()
                            ' 一覧から外すのは廃棄が確定してから
                            For Each haiki In List
                                Call DeleteGridList(haiki)
                            Next
                        Finally
                            Me.Cursor = Cursors.Default
                        End Try
                    Catch ex As Exception
                        ' Any exception from a delete or log write lands here; the transaction is
                        ' rolled back and the error text is shown.
                        trans.Rollback()
                        MessageBox.Show(Me, "廃棄処理に失敗しました。" + vbCrLf + ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            Else
                ' Exactly one person: the same steps run, but the grid row is removed inside the
                ' loop, right after its delete and log write.
                Dim haiki As stHaiki = List(0)
                Dim msg As String
                Dim trans As OleDb.OleDbTransaction

                msg = haiki.SyokuinName + "さんの個人番号を含むすべての情報を廃棄します。" + vbCrLf + _
                      "廃棄してもよろしいですか？"
                If MessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    trans = DB_NUMBER.DBNumber.BeginTransaction
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        Try
                            For Each haiki In List
                                Call HaikiExec(haiki, trans)

                                LogUser.OperationType = enumOperation.TaisyokuHaiki
                                LogUser.LogComment = haiki.SyokuinName
                                SetLogUser(DB_NUMBER.DBNumber, LogUser)

                                Call DeleteGridList(haiki)
                            Next
                            trans.Commit()
                        Finally
                            Me.Cursor = Cursors.Default
                        End Try
                    Catch ex As Exception
                        trans.Rollback()
                        MessageBox.Show(Me, "廃棄処理に失敗しました。" + vbCrLf + ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Else
            ' Reached when no row was checked: List is empty, CheckKyuyoDelete returns True, and
            ' the Count check fails.
            MessageBox.Show(Me, "廃棄する人をチェックしてください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Removes the first grid row whose ID matches; rows are matched by ID only, not by birth date.
    ''' </summary>
    Private Sub DeleteGridList(ByVal haiki As stHaiki)
        Dim i As Integer

        For i = 0 To gridList.Rows.Count - 1
            Dim g As DataGridViewRow = gridList.Rows(i)

            If CInt(g.Cells.Item(enumGrid.SyokuinID).Value) = haiki.SyokuinID Then
                gridList.Rows.RemoveAt(i)
                ' Exiting at once is needed because RemoveAt shifts later rows up while the loop
                ' bound was fixed at the start, so continuing would skip rows and run past the
                ' end.
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the person and their family rows within the caller's transaction; errors propagate
    ''' to the caller, which rolls back.
    ''' </summary>
    Private Function HaikiExec(ByVal haiki As stHaiki, ByVal trans As OleDb.OleDbTransaction) As Boolean
        Dim HaikiOK As Boolean
        Dim Sql As OleDb.OleDbCommand
        Dim sqlKazoku As OleDb.OleDbCommand
        Dim s As System.Text.StringBuilder

        HaikiOK = False

        s = New System.Text.StringBuilder
        s.AppendLine("DELETE")
        s.AppendLine("FROM")
        s.AppendLine("  M_SYOKUIN")
        s.AppendLine("WHERE")
        s.AppendLine("  SYOKUIN_ID = ?")
        s.AppendLine("  AND BIRTH_DAY = ?")
        ' The transaction is passed to the command because OleDb will not run a command on a
        ' connection with an open transaction unless that transaction is attached.
        Sql = New OleDb.OleDbCommand(s.ToString, DB_NUMBER.DBNumber, trans)
        Sql.Parameters.Add("@SYOKUIN_ID", OleDb.OleDbType.Integer).Value = haiki.SyokuinID
        Sql.Parameters.Add("@BIRTH_DAY", OleDb.OleDbType.Date).Value = haiki.BirthDay
        Sql.ExecuteNonQuery()

        ' Family rows are keyed by the staff ID together with the staff birth date, matching the
        ' key used on M_SYOKUIN above.
        s = New System.Text.StringBuilder
        s.AppendLine("DELETE")
        s.AppendLine("FROM")
        s.AppendLine("  M_SYOKUIN_KAZOKU")
        s.AppendLine("WHERE")
        s.AppendLine("  SYOKUIN_ID = ?")
        s.AppendLine("  AND SYOKUIN_BIRTH_DAY = ?")
        sqlKazoku = New OleDb.OleDbCommand(s.ToString, DB_NUMBER.DBNumber, trans)
        sqlKazoku.Parameters.Add("@SYOKUIN_ID", OleDb.OleDbType.Integer).Value = haiki.SyokuinID
        sqlKazoku.Parameters.Add("@SYOKUIN_BIRTH_DAY", OleDb.OleDbType.Date).Value = haiki.BirthDay
        sqlKazoku.ExecuteNonQuery()

        Return HaikiOK
    End Function

    Private Sub ButtonAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAllSelect.Click
        For Each gridRow As DataGridViewRow In gridList.Rows
            ' Setting the cell value directly is enough for ButtonHaiki_Click and printing, which
            ' both read Value.
            gridRow.Cells(enumGrid.Check).Value = True
        Next
    End Sub

    Private Sub ButtonAllDeSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAllDeSelect.Click
        For Each gridRow As DataGridViewRow In gridList.Rows
            gridRow.Cells(enumGrid.Check).Value = False
        Next
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        Call PrintTaisyokuList()
    End Sub

    ''' <summary>
    ''' Fills the 職員.xlsx template in the XLT folder next to the executable with one line per grid
    ''' row, 52 lines per page, then shows the result in a maximized preview dialog.
    ''' </summary>
    Private Sub PrintTaisyokuList()
        Me.Cursor = Cursors.WaitCursor
        Try
            Using xls As New AdvanceSoftware.VBReport7.Xlsx.XlsxReport
                xls.FileName = System.IO.Path.GetDirectoryName(Application.ExecutablePath) + "\XLT\職員.xlsx"

                Dim Preview As New PPLib.frmPreview
                Preview.WindowState = FormWindowState.Maximized
                Preview.ViewerControl1.Clear()
                Preview.DocumentTitle = "退職者一覧"

                xls.Report.Start()
                xls.Report.File()

                Dim Page As Integer = 1
                Dim LineCount As Integer = 0
                For Each gridRow As DataGridViewRow In gridList.Rows
                    ' A page is opened before the first row of each page, so a new sheet page
                    ' begins only when a row needs it.
                    If LineCount = 0 Then Call NextPageTaisyokuList(xls, Page)

                    If gridRow.Cells(enumGrid.Check).Value = True Then
                        ' The discard column shows a filled square for checked rows and an empty
                        ' square for the rest; the row offset LineCount picks the template line.
                        xls.Cell("**廃棄", 0, LineCount).Value = "■"
                    Else
                        xls.Cell("**廃棄", 0, LineCount).Value = "□"
                    End If

                    xls.Cell("**職員ID", 0, LineCount).Value = gridRow.Cells(enumGrid.SyokuinID).Value.ToString
                    xls.Cell("**所属", 0, LineCount).Value = gridRow.Cells(enumGrid.SyozokuName).Value.ToString
                    xls.Cell("**職員氏名", 0, LineCount).Value = gridRow.Cells(enumGrid.SyokuinName).Value.ToString

                    If IsDate(gridRow.Cells(enumGrid.BirthDay).Value) Then
                        xls.Cell("**生年月日", 0, LineCount).Value = ConvertWarekiDate(CDate(gridRow.Cells(enumGrid.BirthDay).Value), True, False)
                    End If
                    If IsDate(gridRow.Cells(enumGrid.NyusyokuDate).Value) Then
                        xls.Cell("**入職年月日", 0, LineCount).Value = ConvertWarekiDate(CDate(gridRow.Cells(enumGrid.NyusyokuDate).Value), True, False)
                    End If
                    If IsDate(gridRow.Cells(enumGrid.TaisyokuDate).Value) Then
                        xls.Cell("**退職年月日", 0, LineCount).Value = ConvertWarekiDate(CDate(gridRow.Cells(enumGrid.TaisyokuDate).Value), True, False)
                    End If
                    If IsDate(gridRow.Cells(enumGrid.HaikiDate).Value) Then
                        xls.Cell("**廃棄年月日", 0, LineCount).Value = ConvertWarekiDate(CDate(gridRow.Cells(enumGrid.HaikiDate).Value), True, False)
                    End If

                    ' The stored number is decrypted only to test it with CheckMyNumber; the
                    ' report shows a mark, never the number itself.
                    If CheckMyNumber(ClassEncrypt.DecryptString(gridRow.Cells(enumGrid.MyNumber).Value.ToString)) Then
                        xls.Cell("**個人番号", 0, LineCount).Value = "○"
                    End If

                    xls.Cell("**経過年数", 0, LineCount).Value = gridRow.Cells(enumGrid.KeikaMonth).Value.ToString

                    LineCount = LineCount + 1
                    ' After 52 lines the counter resets, so the next row triggers
                    ' NextPageTaisyokuList with the increased page number.
                    If LineCount >= 52 Then
                        LineCount = 0
                        Page = Page + 1
                    End If
                Next

                xls.Page.End()
                xls.Report.End()

                Preview.TotalPage = xls.Page.TotalCount
                Preview.ViewerControl1.Document = xls.Document

                ' The preview is owned by this form's owner, and it is disposed after the modal
                ' dialog closes.
                Preview.ShowDialog(Me.Owner)
                Preview.Dispose()
            End Using
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Page 1 starts the template sheet and later pages are continued with Next; both repeat the
    ''' block once, then fill the title and print date and return the report's error number.
    ''' </summary>
    Private Function NextPageTaisyokuList(ByVal XlsReport As AdvanceSoftware.VBReport7.Xlsx.XlsxReport, ByVal PageCount As Integer) As AdvanceSoftware.VBReport7.ErrorNo
        If PageCount = 1 Then
            XlsReport.Page.Start("退職者検索一覧", "1")
            XlsReport.Page.Repeat(1)
        Else
            XlsReport.Page.Next(True)
            XlsReport.Page.Repeat(1)
        End If

        Dim Title As String = "退職者一覧"
        ' HaikiDate mode gets its own suffix text, while TaisyokuList mode uses the same suffixes
        ' as _listMode.
        If _mode = FormSyokuinTaisyoku.enumHaikiMode.TaisyokuDate Then
            Title += "（退職日順）"
        ElseIf _mode = FormSyokuinTaisyoku.enumHaikiMode.HaikiDate Then
            Title += "（廃棄日予定日順）"
        ElseIf _mode = FormSyokuinTaisyoku.enumHaikiMode.TaisyokuList Then
            If _listMode = FormSyokuinTaisyoku.enumTaisyokuListMode.OrderTaisyoku Then
                Title += "（退職日順）"
            Else
                Title += "（廃棄予定日順）"
            End If
        End If
        XlsReport.Cell("**タイトル").Value = Title
        ' Month and day are padded with spaces, not zeros, so month 3 prints as " 3".
        XlsReport.Cell("**印刷日").Value = "印刷日：" + CStr(Today.Year) + "-" + Today.Month.ToString.PadLeft(2) + "-" + Today.Day.ToString.PadLeft(2)

        Return XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' Fills the top panel with a vertical gradient and draws a 2-pixel blue line along its bottom
    ''' edge.
    ''' </summary>
    Private Sub PanelTop_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelTop.Paint
        Using lgb As New System.Drawing.Drawing2D.LinearGradientBrush(e.Graphics.VisibleClipBounds, Color.PaleGoldenrod, Color.LightGoldenrodYellow, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(lgb, e.ClipRectangle)
        End Using

        Dim r As Rectangle = e.ClipRectangle
        r.Inflate(-1, -1)
        Using p As New Pen(Color.DodgerBlue, 2)
            e.Graphics.DrawLine(p, PanelTop.ClientRectangle.Left, PanelTop.ClientRectangle.Height, PanelTop.ClientRectangle.Width, PanelTop.ClientRectangle.Height)
        End Using
    End Sub

    Private Sub FormSyokuinTaisyokuList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' A resize invalidates the panel so the gradient and the bottom line are redrawn at the
        ' new size.
        PanelTop.Invalidate()
    End Sub
End Class
