' Keeps a local staff master in step with an external payroll staff file, then lists that master
' in a grid filtered by employment status. On load, InsertSyokuin adds new staff, records a
' history copy of each changed staff row, and then overwrites the changed rows, all inside one
' transaction on the shared DB_NUMBER connection. The radio buttons drive ViewGridSyozokuinList,
' which takes its query from CreateSQLSyokuinList and fills gridList. gridList_CellFormatting
' turns the stored codes and dates into display text. The edit and search paths hand the same
' DB_NUMBER connection to FormSyokuinEdit and hide this form until that form closes.
Imports System.Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D

Public Class FormSyokuinList
    ''' <summary>
    ''' One connection object for the whole form. It is opened in Load, closed in FormClosed, and
    ''' passed to every edit form opened from here, so those forms work on the same open database.
    ''' </summary>
    Private DB_NUMBER As New ClassNumberDB

    ''' <summary>
    ''' Column indexes of gridList in display order, from 0 (SyokuinID) to 10 (HakiDate). Cells are
    ''' read and written by these values, so the designer's column order must match, e.g. Number is
    ''' column 4.
    ''' </summary>
    Private Enum enumGrid
        SyokuinID
        SyozokuName
        SyokuinName
        BirthDay
        Number
        Haigusya
        Roujin
        Fuyou
        NyusyokuDate
        TaisyokuDate
        HakiDate
    End Enum

    ''' <summary>
    ''' All (-1) is the default whenever neither the in-service nor the retired radio button is
    ''' checked. CreateSQLSyokuinList adds no status filter for it.
    ''' </summary>
    Private Enum enumSyokuinStatus
        All = -1
        Zaisyoku = 1
        Taisyoku = 2
    End Enum

    ''' <summary>
    ''' Holds four counters and a flag. Friend access lets other types in the same assembly use it.
    ''' </summary>
    Friend Structure stPrintKazoku
        Public FuyouCount As Integer
        Public FuyouMyNumberCount As Integer
        Public NensyouCount As Integer
        Public NensyouMyNumberCount As Integer
        Public KazokuOk As Boolean
    End Structure

    ''' <summary>
    ''' Closes the connection that Load opened, after any edit form sharing it has been handed back.
    ''' </summary>
    Private Sub FormSyokuinList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'データベースクローズ
        DB_NUMBER.NumberClose()
    End Sub

    ''' <summary>
    ''' The order matters: the database must be open before the sync runs, and checking rbSyokuinAll
    ''' last fires its CheckedChanged handler, which fills the grid from the freshly synced table.
    ''' </summary>
    Private Sub FormSyokuinList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim InsertCount As Integer

        'データベースオープン
        DB_NUMBER.NumberOpen()
        '職員情報の生成
        InsertCount = InsertSyokuin()
        '再描画の高速化
        EnableDoubleBuffering(gridList)
        'すべてのラジオボタンをチェック
        rbSyokuinAll.Checked = True
    End Sub

    ''' <summary>
    ''' Brings M_SYOKUIN in line with the external 基本情報 table in four steps on one transaction:
    ''' insert new staff, log changed staff, read the changes, and update each row. Any exception
    ''' rolls back all four steps and shows a message. Returns 0 when the external file is absent;
    ''' otherwise it returns the count reported by the last statement executed.
    ''' </summary>
    Private Function InsertSyokuin() As Integer
        Dim SQL_STRING As StringBuilder
        Dim tran As OleDbTransaction
        Dim command As OleDbCommand
        Dim commandSelect As OleDbCommand
        Dim DR As OleDbDataReader
        Dim commandUpdate As OleDbCommand
        Dim EX As Exception
        Dim InsertCount As Integer = 0

        If System.IO.File.Exists(ClassKyuyoDB.KyuyoDatabaseName.Syokuin) = False Then
            Return InsertCount
        End If

        ' All commands below, including the reader and the per-row update, must carry this
        ' transaction, so that Commit or Rollback covers every step together.
        tran = DB_NUMBER.DBNumber.BeginTransaction()
        Try
            Me.Cursor = Cursors.WaitCursor
            Try

                '職員情報の生成
                SQL_STRING = New StringBuilder
                ' Adds only staff whose (ID, birth date) pair has no row in M_SYOKUIN yet. The
                ' LEFT JOIN with the IS NULL test keeps only unmatched source rows.
                SQL_STRING.AppendLine("INSERT INTO M_SYOKUIN (")
                SQL_STRING.AppendLine("  SYOKUIN_ID,")
                SQL_STRING.AppendLine("  SYOZOKU_NAME,")
                SQL_STRING.AppendLine("  HAIZOKU_NAME,")
                SQL_STRING.AppendLine("  SYOKUIN_NAME,")
                SQL_STRING.AppendLine("  SYOKUIN_FURIGANA,")
                SQL_STRING.AppendLine("  SEX,")
                SQL_STRING.AppendLine("  BIRTH_DAY,")
                SQL_STRING.AppendLine("  NYUSYOKU_DATE,")
                SQL_STRING.AppendLine("  TAISYOKU_DATE,")
                SQL_STRING.AppendLine("  HAIKI_YOTEI,")
                SQL_STRING.AppendLine("  HAIKI_YOTEI_DATE,")
                SQL_STRING.AppendLine("  IMPORT_CREATE_DATE,")
                SQL_STRING.AppendLine("  NEW_RECORD")
                SQL_STRING.AppendLine(")")
                SQL_STRING.AppendLine("SELECT")
                SQL_STRING.AppendLine("  KYUYO_KIHON.職員ID,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.所属名,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.配属名,")
                ' The display name is the surname, a full-width space, and the given name. The
                ' later comparisons rebuild it the same way, so the two expressions must stay
                ' identical.
                SQL_STRING.AppendLine("  KYUYO_KIHON.名字 + '　' + KYUYO_KIHON.名前,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.ﾌﾘｶﾞﾅ,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.性別,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.生年月日,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.入職年月日,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.退職年月日,")
                ' A new row is flagged for disposal (1) exactly when its retirement date is a
                ' valid date. The disposal date is that date plus five years through DATEADD
                ' 'yyyy'.
                SQL_STRING.AppendLine("  IIF(ISDATE(KYUYO_KIHON.退職年月日), 1, 0),")
                SQL_STRING.AppendLine("  DATEADD('yyyy'," & 5 & ", KYUYO_KIHON.退職年月日),")
                ' Now is embedded as literal text, so all rows inserted in one run get the same
                ' timestamp.
                SQL_STRING.AppendLine("'" & Now & "',")
                SQL_STRING.AppendLine("  1")
                SQL_STRING.AppendLine("FROM")
                SQL_STRING.AppendLine("  (")
                SQL_STRING.AppendLine("    SELECT")
                SQL_STRING.AppendLine("      *")
                SQL_STRING.AppendLine("    FROM")
                SQL_STRING.AppendLine("      基本情報 IN '" & ClassKyuyoDB.KyuyoDatabaseName.Syokuin & "'")
                SQL_STRING.AppendLine("  ) AS KYUYO_KIHON")
                SQL_STRING.AppendLine("  LEFT JOIN M_SYOKUIN ON KYUYO_KIHON.職員ID = M_SYOKUIN.SYOKUIN_ID AND KYUYO_KIHON.生年月日 = M_SYOKUIN.BIRTH_DAY")
                SQL_STRING.AppendLine("WHERE")
                SQL_STRING.AppendLine("  (M_SYOKUIN.SYOKUIN_ID IS NULL OR M_SYOKUIN.BIRTH_DAY IS NULL)")
                ' A birth date that is not a date converts to 0 and is skipped. The pair key would
                ' otherwise hold no usable birth date.
                SQL_STRING.AppendLine("  AND IIF(ISDATE(KYUYO_KIHON.生年月日), CDBL(KYUYO_KIHON.生年月日), 0) <> 0")
                ' Staff retired before the fixed cutoff date literal are not imported. Those with
                ' no valid retirement date are always imported.
                SQL_STRING.AppendLine("  AND (NOT ISDATE(KYUYO_KIHON.退職年月日) OR KYUYO_KIHON.退職年月日 >= #" & #12/1/2015# & "#)")
                command = New OleDbCommand(SQL_STRING.ToString, DB_NUMBER.DBNumber, tran)
                InsertCount = command.ExecuteNonQuery

                'ＤＢに履歴追加
                SQL_STRING = New StringBuilder
                ' Copies the current M_SYOKUIN values of each changed staff member into the
                ' history table. This must run before the UPDATE loop, or the copied values would
                ' already be the new ones.
                SQL_STRING.AppendLine("INSERT INTO M_SYOKUIN_HENKOU (")
                SQL_STRING.AppendLine("  SYOKUIN_ID,")
                SQL_STRING.AppendLine("  BIRTH_DAY,")
                SQL_STRING.AppendLine("  SYOZOKU_NAME,")
                SQL_STRING.AppendLine("  HAIZOKU_NAME,")
                SQL_STRING.AppendLine("  SYOKUIN_NAME,")
                SQL_STRING.AppendLine("  SYOKUIN_FURIGANA,")
                SQL_STRING.AppendLine("  NYUSYOKU_DATE,")
                SQL_STRING.AppendLine("  TAISYOKU_DATE,")
                SQL_STRING.AppendLine("  CREATE_DATE")
                SQL_STRING.AppendLine(")")
                SQL_STRING.AppendLine("SELECT")
                SQL_STRING.AppendLine("  M_SYOKUIN.SYOKUIN_ID,")
                SQL_STRING.AppendLine("  M_SYOKUIN.BIRTH_DAY,")
                SQL_STRING.AppendLine("  M_SYOKUIN.SYOZOKU_NAME,")
                SQL_STRING.AppendLine("  M_SYOKUIN.HAIZOKU_NAME,")
                SQL_STRING.AppendLine("  M_SYOKUIN.SYOKUIN_NAME,")
                SQL_STRING.AppendLine("  M_SYOKUIN.SYOKUIN_FURIGANA,")
                SQL_STRING.AppendLine("  M_SYOKUIN.NYUSYOKU_DATE,")
                SQL_STRING.AppendLine("  M_SYOKUIN.TAISYOKU_DATE,")
                SQL_STRING.AppendLine("'" & Now & "'")
                SQL_STRING.AppendLine("FROM")
                SQL_STRING.AppendLine("  M_SYOKUIN")
                SQL_STRING.AppendLine("  LEFT JOIN (")
                SQL_STRING.AppendLine("    SELECT")
                SQL_STRING.AppendLine("      *")
                SQL_STRING.AppendLine("    FROM")
                SQL_STRING.AppendLine("      基本情報 IN '" & ClassKyuyoDB.KyuyoDatabaseName.Syokuin & "'")
                SQL_STRING.AppendLine("  ) AS KYUYO_KIHON ON M_SYOKUIN.SYOKUIN_ID = KYUYO_KIHON.職員ID AND M_SYOKUIN.BIRTH_DAY = KYUYO_KIHON.生年月日")
                SQL_STRING.AppendLine("WHERE")
                SQL_STRING.AppendLine("  (")
                SQL_STRING.AppendLine("    M_SYOKUIN.SYOKUIN_NAME <> KYUYO_KIHON.名字 + '　' + KYUYO_KIHON.名前")
                SQL_STRING.AppendLine("    OR M_SYOKUIN.SYOKUIN_FURIGANA <> KYUYO_KIHON.ﾌﾘｶﾞﾅ")
                ' Dates are compared as numbers, with a non-date on either side turned into 0. So
                ' null against null counts as unchanged, and null against a real date counts as
                ' changed.
                SQL_STRING.AppendLine("    OR IIF(ISDATE(M_SYOKUIN.NYUSYOKU_DATE), CDBL(M_SYOKUIN.NYUSYOKU_DATE), 0) <> IIF(ISDATE(KYUYO_KIHON.入職年月日), CDBL(KYUYO_KIHON.入職年月日), 0)")
                SQL_STRING.AppendLine("    OR IIF(ISDATE(M_SYOKUIN.TAISYOKU_DATE), CDBL(M_SYOKUIN.TAISYOKU_DATE), 0) <> IIF(ISDATE(KYUYO_KIHON.退職年月日), CDBL(KYUYO_KIHON.退職年月日), 0)")
                ' Affiliation and assignment names treat null as an empty string. The name and
                ' furigana tests have no such mapping, so a null on either side there yields an
                ' unknown comparison, which does not select the row.
                SQL_STRING.AppendLine("    OR IIF(ISNULL(M_SYOKUIN.SYOZOKU_NAME), '', M_SYOKUIN.SYOZOKU_NAME) <> IIF(ISNULL(KYUYO_KIHON.所属名), '', KYUYO_KIHON.所属名)")
                SQL_STRING.AppendLine("    OR IIF(ISNULL(M_SYOKUIN.HAIZOKU_NAME), '', M_SYOKUIN.HAIZOKU_NAME) <> IIF(ISNULL(KYUYO_KIHON.配属名), '', KYUYO_KIHON.配属名)")
                SQL_STRING.AppendLine("  )")
                ' The LEFT JOIN keeps local staff that are missing from the source with null
                ' source columns. This test drops them, so only staff present in both tables are
                ' logged or updated.
                SQL_STRING.AppendLine("  AND NOT KYUYO_KIHON.職員ID IS NULL")
                ' The history step applies the retirement cutoff, and so does the update selection
                ' below, so the two cover the same rows.
                SQL_STRING.AppendLine("  AND (NOT ISDATE(KYUYO_KIHON.退職年月日) OR KYUYO_KIHON.退職年月日 >= #" & #12/1/2015# & "#)")
                command = New OleDbCommand(SQL_STRING.ToString, DB_NUMBER.DBNumber, tran)
                InsertCount = command.ExecuteNonQuery

                '更新用職員情報
                SQL_STRING = New StringBuilder()
                ' Selects the same rows as the history step, with the source values to write and
                ' the current disposal fields to keep.
                SQL_STRING.AppendLine("SELECT")
                SQL_STRING.AppendLine("  KYUYO_KIHON.職員ID,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.生年月日,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.所属名,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.配属名,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.名字 + '　' + KYUYO_KIHON.名前 AS 職員氏名,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.ﾌﾘｶﾞﾅ,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.入職年月日,")
                SQL_STRING.AppendLine("  KYUYO_KIHON.退職年月日,")
                SQL_STRING.AppendLine("  M_SYOKUIN.HAIKI_YOTEI,")
                SQL_STRING.AppendLine("  M_SYOKUIN.HAIKI_YOTEI_DATE")
                SQL_STRING.AppendLine("FROM")
                SQL_STRING.AppendLine("  M_SYOKUIN")
                SQL_STRING.AppendLine("  LEFT JOIN (")
                SQL_STRING.AppendLine("    SELECT")
                SQL_STRING.AppendLine("      *")
                SQL_STRING.AppendLine("    FROM")
                SQL_STRING.AppendLine("      基本情報 IN '" & ClassKyuyoDB.KyuyoDatabaseName.Syokuin & "'")
                SQL_STRING.AppendLine("  ) AS KYUYO_KIHON ON M_SYOKUIN.SYOKUIN_ID = KYUYO_KIHON.職員ID AND M_SYOKUIN.BIRTH_DAY = KYUYO_KIHON.生年月日")
                SQL_STRING.AppendLine("WHERE")
                SQL_STRING.AppendLine("  (")
                SQL_STRING.AppendLine("    M_SYOKUIN.SYOKUIN_NAME <> KYUYO_KIHON.名字 + '　' + KYUYO_KIHON.名前")
                SQL_STRING.AppendLine("    OR M_SYOKUIN.SYOKUIN_FURIGANA <> KYUYO_KIHON.ﾌﾘｶﾞﾅ")
                SQL_STRING.AppendLine("    OR IIF(ISDATE(M_SYOKUIN.NYUSYOKU_DATE), CDBL(M_SYOKUIN.NYUSYOKU_DATE), 0) <> IIF(ISDATE(KYUYO_KIHON.入職年月日), CDBL(KYUYO_KIHON.入職年月日), 0)")
                SQL_STRING.AppendLine("    OR IIF(ISDATE(M_SYOKUIN.TAISYOKU_DATE), CDBL(M_SYOKUIN.TAISYOKU_DATE), 0) <> IIF(ISDATE(KYUYO_KIHON.退職年月日), CDBL(KYUYO_KIHON.退職年月日), 0)")
                SQL_STRING.AppendLine("    OR IIF(ISNULL(M_SYOKUIN.SYOZOKU_NAME), '', M_SYOKUIN.SYOZOKU_NAME) <> IIF(ISNULL(KYUYO_KIHON.所属名), '', KYUYO_KIHON.所属名)")
                SQL_STRING.AppendLine("    OR IIF(ISNULL(M_SYOKUIN.HAIZOKU_NAME), '', M_SYOKUIN.HAIZOKU_NAME) <> IIF(ISNULL(KYUYO_KIHON.配属名), '', KYUYO_KIHON.配属名)")
                SQL_STRING.AppendLine("  )")
                SQL_STRING.AppendLine("  AND NOT KYUYO_KIHON.職員ID IS NULL")
                SQL_STRING.AppendLine("  AND (NOT ISDATE(KYUYO_KIHON.退職年月日) OR KYUYO_KIHON.退職年月日 >= #" & #12/1/2015# & "#)")

                ' The reader stays open while the update command runs on the same connection and
                ' transaction. It is closed only after the loop.
                commandSelect = New OleDbCommand(SQL_STRING.ToString, DB_NUMBER.DBNumber, tran)
                DR = commandSelect.ExecuteReader

                '変更があった場合の更新
                SQL_STRING = New StringBuilder()
                ' IMPORT_HENKOU_DATE gets the same literal timestamp for every row updated in this
                ' run.
                SQL_STRING.AppendLine("UPDATE M_SYOKUIN SET")
                SQL_STRING.AppendLine("  SYOZOKU_NAME = @SYOZOKU_NAME,")
                SQL_STRING.AppendLine("  HAIZOKU_NAME = @HAIZOKU_NAME,")
                SQL_STRING.AppendLine("  SYOKUIN_NAME = @SYOKUIN_NAME,")
                SQL_STRING.AppendLine("  SYOKUIN_FURIGANA = @SYOKUIN_FURIGANA,")
                SQL_STRING.AppendLine("  NYUSYOKU_DATE = @NYUSYOKU_DATE,")
                SQL_STRING.AppendLine("  TAISYOKU_DATE = @TAISYOKU_DATE,")
                SQL_STRING.AppendLine("  HAIKI_YOTEI = @HAIKI_YOTEI,")
                SQL_STRING.AppendLine("  HAIKI_YOTEI_DATE = @HAIKI_YOTEI_DATE,")
                SQL_STRING.AppendLine("  IMPORT_HENKOU_DATE = '" & Now & "'")
                SQL_STRING.AppendLine("WHERE")
                SQL_STRING.AppendLine("  SYOKUIN_ID = @SYOKUIN_ID")
                SQL_STRING.AppendLine("  AND BIRTH_DAY = @BIRTH_DAY")

                commandUpdate = New OleDbCommand(SQL_STRING.ToString, DB_NUMBER.DBNumber, tran)
                commandUpdate.CreateParameter()

                ' OleDb binds parameters by position, not by name, so these Add calls must follow
                ' the order of the placeholders in the UPDATE text. The names serve only for the
                ' lookups in the loop below.
                commandUpdate.Parameters.Add("@SYOZOKU_NAME", OleDbType.VarChar)
                commandUpdate.Parameters.Add("@HAIZOKU_NAME", OleDbType.VarChar)
                commandUpdate.Parameters.Add("@SYOKUIN_NAME", OleDbType.VarChar)
                commandUpdate.Parameters.Add("@SYOKUIN_FURIGANA", OleDbType.VarChar)
                commandUpdate.Parameters.Add("@NYUSYOKU_DATE", OleDbType.Date)
                commandUpdate.Parameters.Add("@TAISYOKU_DATE", OleDbType.Date)
                commandUpdate.Parameters.Add("@HAIKI_YOTEI", OleDbType.Integer)
                commandUpdate.Parameters.Add("@HAIKI_YOTEI_DATE", OleDbType.Date)
                commandUpdate.Parameters.Add("@SYOKUIN_ID", OleDbType.Integer)
                commandUpdate.Parameters.Add("@BIRTH_DAY", OleDbType.Date)

                ' Runs the UPDATE once per changed staff member. The key is the (ID, birth date)
                ' pair, so exactly the matching M_SYOKUIN row is rewritten.
                Do While (DR.Read)

                    commandUpdate.Parameters("@SYOZOKU_NAME").Value = DR.Item("所属名")
                    commandUpdate.Parameters("@HAIZOKU_NAME").Value = DR.Item("配属名")
                    commandUpdate.Parameters("@SYOKUIN_ID").Value = DR.Item("職員ID")
                    commandUpdate.Parameters("@BIRTH_DAY").Value = DR.Item("生年月日")
                    commandUpdate.Parameters("@SYOKUIN_NAME").Value = DR.Item("職員氏名")
                    commandUpdate.Parameters("@SYOKUIN_FURIGANA").Value = DR.Item("ﾌﾘｶﾞﾅ")
                    commandUpdate.Parameters("@NYUSYOKU_DATE").Value = DR.Item("入職年月日")
                    commandUpdate.Parameters("@TAISYOKU_DATE").Value = DR.Item("退職年月日")

                    ' The disposal flag and date are set only when the source now has a retirement
                    ' date and the row has no disposal date yet; the new date is retirement plus
                    ' one year. Example: a row already holding a disposal date keeps it, even if
                    ' the retirement date changed.
                    If IsDate(DR.Item("退職年月日")) AndAlso IsDate(DR.Item("HAIKI_YOTEI_DATE")) = False Then
                        commandUpdate.Parameters("@HAIKI_YOTEI").Value = 1
                        commandUpdate.Parameters("@HAIKI_YOTEI_DATE").Value = CDate(DR.Item("退職年月日")).AddYears(1)
                    Else
                        ' Writing back the existing values keeps the disposal fields unchanged,
                        ' because the UPDATE always sets every column.
                        commandUpdate.Parameters("@HAIKI_YOTEI").Value = DR.Item("HAIKI_YOTEI")
                        commandUpdate.Parameters("@HAIKI_YOTEI_DATE").Value = DR.Item("HAIKI_YOTEI_DATE")
                    End If

                    InsertCount = commandUpdate.ExecuteNonQuery

                Loop
                DR.Close()

                ' Reached only if every step above succeeded. An exception skips the commit and
                ' goes to the rollback in the outer Catch.
                If tran IsNot Nothing Then tran.Commit()
            Finally
                ' The inner Finally restores the cursor on both success and failure, before the
                ' outer Catch shows the error dialog.
                Me.Cursor = Cursors.Default
            End Try
        Catch EX
            If tran IsNot Nothing Then tran.Rollback()
            MessageBox.Show(Me, "職員情報の生成に失敗しました。" & vbCrLf & EX.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after both the commit path and the rollback path.
        If tran IsNot Nothing Then tran.Dispose()

        Return InsertCount
    End Function

    ''' <summary>
    ''' Escape acts like pressing Close, so the same close path, and with it FormClosed and the
    ''' database close, runs.
    ''' </summary>
    Private Sub FormSyokuinList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ButtonClose.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 職員一覧
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ViewGridSyozokuinList(Optional SyokuinID As Integer = -1)
        ' A negative SyokuinID rebuilds the whole grid. Another value refreshes only the grid row
        ' already holding that ID, in place.
        Dim I As Integer
        Dim J As Integer
        Dim SyokuinStatus As enumSyokuinStatus = enumSyokuinStatus.All
        Dim DR As OleDbDataReader
        Dim command As OleDbCommand
        Dim row As DataGridViewRow


        ' Painting is suspended while rows change, so a full reload does not redraw once per row.
        ' The outer Finally always turns it back on and invalidates the grid.
        SetRedraw(gridList.Handle, 0)
        Me.Cursor = Cursors.WaitCursor
        Try

            If rbZaisyoku.Checked = True Then
                SyokuinStatus = enumSyokuinStatus.Zaisyoku
            ElseIf rbTaisyoku.Checked = True Then
                SyokuinStatus = enumSyokuinStatus.Taisyoku
            End If

            command = CreateSQLSyokuinList(SyokuinStatus, SyokuinID)

            ' The grid is cleared only for a full reload. A single-row refresh keeps every other
            ' row as it is.
            If SyokuinID < 0 Then
                gridList.Rows.Clear()
            End If

            'データの読込
            DR = command.ExecuteReader()
            Try
                Do While (DR.Read())

                    row = New DataGridViewRow
                    row.CreateCells(gridList)

                    If SyokuinID < 0 Then
                        row = New DataGridViewRow
                        row.CreateCells(gridList)
                    Else
                        ' Finds the existing grid row for the requested ID. If none matches, the
                        ' row stays the fresh one with an empty ID cell.
                        For J = 0 To gridList.Rows.Count - 1
                            If IsNumeric(gridList.Rows(J).Cells(enumGrid.SyokuinID).Value) Then
                                If CInt(gridList.Rows(J).Cells(enumGrid.SyokuinID).Value) = SyokuinID Then
                                    row = gridList.Rows(J)
                                    Exit For
                                End If
                            End If
                        Next
                        ' When no grid row holds the ID, the method leaves. The Finally blocks
                        ' still close the reader and restore painting, but the count label is not
                        ' updated.
                        If IsNumeric(row.Cells(enumGrid.SyokuinID).Value) = False Then
                            Exit Sub
                        End If
                    End If

                    row.Cells(enumGrid.SyokuinID).Value = CInt(DR.Item("SYOKUIN_ID"))
                    row.Cells(enumGrid.SyozokuName).Value = DR.Item("SYOZOKU_NAME").ToString
                    row.Cells(enumGrid.SyokuinName).Value = DR.Item("SYOKUIN_NAME").ToString()
                    row.Cells(enumGrid.BirthDay).Value = DR.Item("BIRTH_DAY")

                    ' The stored number is decrypted and checked by CheckMyNumber. The cell gets 1
                    ' only when the check passes; an empty or failing value gives 0, which the
                    ' formatter shows as a blank.
                    If DR.Item("個人番号").ToString <> "" Then
                        If CheckMyNumber(ClassEncrypt.DecryptString(DR.Item("個人番号").ToString)) = True Then
                            row.Cells(enumGrid.Number).Value = 1
                        Else
                            row.Cells(enumGrid.Number).Value = 0
                        End If
                    Else
                        row.Cells(enumGrid.Number).Value = 0
                    End If

                    row.Cells(enumGrid.Haigusya).Value = DR.Item("HAIGUSYA_KOUJO")
                    row.Cells(enumGrid.Roujin).Value = DR.Item("HAIGUSYA_ROUJIN")

                    ' The number of dependents comes from the counting subquery in
                    ' CreateSQLSyokuinList.
                    row.Cells(enumGrid.Fuyou).Value = CInt(DR.Item("扶養者数"))

                    If IsDate(DR.Item("NYUSYOKU_DATE")) Then
                        row.Cells(enumGrid.NyusyokuDate).Value = CDate(DR.Item("NYUSYOKU_DATE"))
                    Else
                        row.Cells(enumGrid.NyusyokuDate).Value = Nothing
                    End If

                    If IsDate(DR.Item("TAISYOKU_DATE")) Then
                        row.Cells(enumGrid.TaisyokuDate).Value = CDate(DR.Item("TAISYOKU_DATE"))
                    Else
                        row.Cells(enumGrid.TaisyokuDate).Value = Nothing
                    End If

                    ' The disposal date is shown only when the flag is 1. Otherwise the cell keeps
                    ' whatever it held, which is empty for a new row.
                    If IsNumeric(DR.Item("HAIKI_YOTEI")) AndAlso CInt(DR.Item("HAIKI_YOTEI")) = 1 Then
                        row.Cells(enumGrid.HakiDate).Value = If(IsDate(DR.Item("HAIKI_YOTEI_DATE")), CDate(DR.Item("HAIKI_YOTEI_DATE")), Nothing)
                    End If

                    ' New rows are added on a full reload. On a single-row refresh the matched row
                    ' is already in the grid, and it is added only when the grid has no current
                    ' cell.
                    If SyokuinID < 0 OrElse gridList.CurrentCell Is Nothing Then
                        gridList.Rows.Add(row)
                    End If

                    I += 1
                Loop
            Finally
                DR.Close()
            End Try
        Finally
            SetRedraw(gridList.Handle, 1)
            gridList.Invalidate()
            Me.Cursor = Cursors.Default
        End Try
        ' The rows the list holds, also after a single-row refresh.
        LabelDisplayCount.Text = gridList.Rows.Count & "件"

    End Sub

    ''' <summary>
    ''' 職員一覧を構成するデータ検索用のSQLを作成します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateSQLSyokuinList(ByVal SyokuinStatus As enumSyokuinStatus, ByVal SyokuinID As Integer) As OleDbCommand
        ' Builds the list query from optional filters, joined with WHERE and AND. Example:
        ' Zaisyoku with ID 12 gives "WHERE SYOKUIN_ID = 12 AND TAISYOKU_DATE IS NULL". The command
        ' has no transaction attached.
        Dim SQL_STRING As StringBuilder
        Dim SQL_WHERE As New ArrayList
        Dim I As Integer

        ' The ID filter is added only for a positive ID. The ID is an Integer, so the text it adds
        ' holds digits only.
        If SyokuinID > 0 Then
            SQL_WHERE.Add("  SYOKUIN_ID = " & SyokuinID)
        End If
        If SyokuinStatus = enumSyokuinStatus.Zaisyoku Then
            SQL_WHERE.Add("  TAISYOKU_DATE IS NULL")
        ElseIf SyokuinStatus = enumSyokuinStatus.Taisyoku Then
            SQL_WHERE.Add("  NOT TAISYOKU_DATE IS NULL")
        End If

        SQL_STRING = New StringBuilder
        SQL_STRING.AppendLine("SELECT")
        SQL_STRING.AppendLine("  M_SYOKUIN.SYOKUIN_ID,")
        SQL_STRING.AppendLine("  M_SYOZOKU.SYOZOKU_ID,")
        SQL_STRING.AppendLine("  M_HAIZOKU.HAIZOKU_ID,")
        SQL_STRING.AppendLine("  M_SYOKUIN.SYOZOKU_NAME,")
        SQL_STRING.AppendLine("  M_SYOKUIN.SYOKUIN_NAME,")
        SQL_STRING.AppendLine("  M_SYOKUIN.SYOKUIN_FURIGANA,")
        SQL_STRING.AppendLine("  M_SYOKUIN.SEX,")
        SQL_STRING.AppendLine("  M_SYOKUIN.BIRTH_DAY,")
        SQL_STRING.AppendLine("  M_SYOKUIN.NYUSYOKU_DATE,")
        SQL_STRING.AppendLine("  M_SYOKUIN.TAISYOKU_DATE,")
        SQL_STRING.AppendLine("  M_SYOKUIN.MY_NUMBER AS 個人番号,")
        SQL_STRING.AppendLine("  M_SYOKUIN.HAIGUSYA_KOUJO,")
        SQL_STRING.AppendLine("  M_SYOKUIN.HAIGUSYA_ROUJIN,")
        SQL_STRING.AppendLine("  M_SYOKUIN.HAIKI_YOTEI,")
        SQL_STRING.AppendLine("  M_SYOKUIN.HAIKI_YOTEI_DATE,")
        SQL_STRING.AppendLine("  (")
        SQL_STRING.AppendLine("    SELECT")
        ' Counts family rows that match both the staff ID and the birth date and have
        ' KAZOKU_TAISYOUGAI = 0, giving the dependent count shown in the grid.
        SQL_STRING.AppendLine("      COUNT(SYOKUIN_ID)")
        SQL_STRING.AppendLine("    FROM")
        SQL_STRING.AppendLine("      M_SYOKUIN_KAZOKU")
        SQL_STRING.AppendLine("    WHERE")
        SQL_STRING.AppendLine("      SYOKUIN_ID = M_SYOKUIN.SYOKUIN_ID")
        SQL_STRING.AppendLine("      AND SYOKUIN_BIRTH_DAY = M_SYOKUIN.BIRTH_DAY")
        SQL_STRING.AppendLine("      AND KAZOKU_TAISYOUGAI = 0")
        SQL_STRING.AppendLine("  ) AS 扶養者数")
        SQL_STRING.AppendLine("FROM")
        SQL_STRING.AppendLine("  (")
        SQL_STRING.AppendLine("    SELECT DISTINCT")
        SQL_STRING.AppendLine("      *")
        SQL_STRING.AppendLine("    FROM")
        ' The nested parentheses are the form the Access/Jet SQL dialect needs for chaining more
        ' than one JOIN. The lookups by name supply the IDs used for sorting.
        SQL_STRING.AppendLine("      ((M_SYOKUIN")
        SQL_STRING.AppendLine("      LEFT JOIN M_SYOZOKU ON M_SYOKUIN.SYOZOKU_NAME = M_SYOZOKU.SYOZOKU_NAME)")
        SQL_STRING.AppendLine("      LEFT JOIN M_HAIZOKU ON M_SYOKUIN.HAIZOKU_NAME = M_HAIZOKU.HAIZOKU_NAME)")
        SQL_STRING.AppendLine("  )")

        For I = 0 To SQL_WHERE.Count - 1
            If I = 0 Then
                SQL_STRING.AppendLine("WHERE")
                SQL_STRING.AppendLine(SQL_WHERE(I))
            Else
                SQL_STRING.AppendLine("AND " & SQL_WHERE(I))
            End If
        Next
        SQL_STRING.AppendLine("ORDER BY")
        ' Rows are sorted by affiliation ID, then assignment ID, then furigana. A name with no
        ' lookup match is given 99999999, so it sorts after any smaller ID.
        SQL_STRING.AppendLine("  IIF(ISNULL(M_SYOZOKU.SYOZOKU_ID), 99999999, M_SYOZOKU.SYOZOKU_ID),")
        SQL_STRING.AppendLine("  IIF(ISNULL(M_HAIZOKU.HAIZOKU_ID), 99999999, M_HAIZOKU.HAIZOKU_ID),")
        SQL_STRING.AppendLine("  M_SYOKUIN.SYOKUIN_FURIGANA")
        Return New OleDbCommand(SQL_STRING.ToString, DB_NUMBER.DBNumber)
    End Function

    ''' <summary>
    ''' Changes only the displayed text. Cell values stay as raw dates and codes, so other code can
    ''' keep testing them with IsDate and IsNumeric.
    ''' </summary>
    Private Sub gridList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridList.CellFormatting
        Dim gGrid As DataGridView = CType(sender, DataGridView)

        Select Case e.ColumnIndex
            ' Each date column is passed through ConvertWarekiDate. A non-date shows as blank.
            Case enumGrid.BirthDay, enumGrid.NyusyokuDate, enumGrid.TaisyokuDate, enumGrid.HakiDate
                If IsDate(e.Value) Then
                    e.Value = ConvertWarekiDate(CDate(e.Value), True, False)
                Else
                    e.Value = ""
                End If
            Case enumGrid.Number
                If IsNumeric(e.Value) Then
                    If CInt(e.Value) = 1 Then
                        e.Value = "○"
                    Else
                        e.Value = ""
                    End If
                Else
                    e.Value = ""
                End If

            Case enumGrid.Fuyou

                ' A dependent count of zero is shown as blank.
                If IsNumeric(e.Value) AndAlso e.Value = 0 Then
                    e.Value = ""
                End If

            Case enumGrid.Haigusya

                If IsNumeric(e.Value) Then
                    Select Case CInt(e.Value)
                        Case 1
                            e.Value = "控除なし"
                        Case 2
                            e.Value = "控除あり"
                            ' Code 2 also reads this row's Roujin cell. When that cell is 1, the
                            ' label is replaced by the 老人控除 text.
                            If IsNumeric(gGrid.Rows(e.RowIndex).Cells(enumGrid.Roujin).Value) Then
                                If CInt(gGrid.Rows(e.RowIndex).Cells(enumGrid.Roujin).Value) = 1 Then
                                    e.Value = "老人控除"
                                End If
                            End If
                        Case 3
                            e.Value = "特別控除"
                        Case 4
                            e.Value = "同一生計"
                        Case Else
                            e.Value = ""
                    End Select
                Else
                    e.Value = ""
                End If

        End Select

        ' This runs for every column, so the whole row is tinted whenever the retirement date cell
        ' holds a date.
        If IsDate(gGrid.Rows(e.RowIndex).Cells(enumGrid.TaisyokuDate).Value) Then
            e.CellStyle.BackColor = Color.MistyRose
        End If
    End Sub

    Private Sub gridList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridList.CellDoubleClick
        Dim gGrid As DataGridView = CType(sender, DataGridView)

        ' Double-click forwards to the Edit button only when the current row has a numeric ID, the
        ' same test ButtonEdit_Click applies.
        If gGrid.CurrentRow IsNot Nothing AndAlso IsNumeric(gGrid.Item(enumGrid.SyokuinID, gGrid.CurrentRow.Index).Value) Then
            ButtonEdit.PerformClick()
        End If
    End Sub


    '修正
    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        Dim gGrid As DataGridView = gridList
        Dim fFormSyokuin As FormSyokuinEdit
        Dim SyokuinID As Integer
        ' The edit form gets the shared connection, the ID and the birth date, since staff rows
        ' are keyed by the (ID, birth date) pair.
        If gGrid.CurrentRow IsNot Nothing AndAlso IsNumeric(gGrid.Item(enumGrid.SyokuinID, gGrid.CurrentRow.Index).Value) Then

            SyokuinID = CInt(gGrid.Item(enumGrid.SyokuinID, gGrid.CurrentRow.Index).Value)

            fFormSyokuin = New FormSyokuinEdit
            fFormSyokuin.Database = DB_NUMBER
            fFormSyokuin.SyokuinID = SyokuinID

            If IsDate(gGrid.Item(enumGrid.BirthDay, gGrid.CurrentRow.Index).Value) Then
                fFormSyokuin.BirthDay = CDate(gGrid.Item(enumGrid.BirthDay, gGrid.CurrentRow.Index).Value)
            Else
                fFormSyokuin.BirthDay = Nothing
            End If

            'フォームの連続表示防止
            AddHandler fFormSyokuin.Closed, AddressOf FormSyokuin_Closed
            FormMain.DockPanelForm(fFormSyokuin)
            Me.Hide()
        End If
    End Sub

    Private Sub FormSyokuin_Closed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        Me.Show()
    End Sub

    ''' <summary>
    ''' The gradient brush spans the visible clip bounds. A bottom border line, 2 pixels wide, is
    ''' drawn across the panel's full width.
    ''' </summary>
    Private Sub PanelTop_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelTop.Paint
        Dim r As Rectangle
        Using br As New LinearGradientBrush(e.Graphics.VisibleClipBounds, Color.SteelBlue, Color.AliceBlue, LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(br, e.ClipRectangle)
        End Using
        r = e.ClipRectangle
        r.Inflate(-1, -1)
        Using p As New Pen(Color.DodgerBlue, 2)
            e.Graphics.DrawLine(p, PanelTop.ClientRectangle.Left, PanelTop.ClientRectangle.Height, PanelTop.ClientRectangle.Width, PanelTop.ClientRectangle.Height)
        End Using
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button being checked and for the one being unchecked. The
    ''' Checked test makes only the newly checked button reload the grid.
    ''' </summary>
    Private Sub rbSyokuinAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSyokuinAll.CheckedChanged
        Dim RB As RadioButton = CType(sender, RadioButton)
        If RB.Checked = True Then
            ViewGridSyozokuinList()
        End If
    End Sub

    Private Sub rbZaisyoku_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbZaisyoku.CheckedChanged
        Dim RB As RadioButton = CType(sender, RadioButton)
        If RB.Checked = True Then
            ViewGridSyozokuinList()
        End If
    End Sub

    Private Sub rbTaisyoku_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTaisyoku.CheckedChanged
        Dim RB As RadioButton = CType(sender, RadioButton)
        If RB.Checked = True Then
            ViewGridSyozokuinList()
        End If
    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        Dim fFormSyokuinSearch As FormSyokuinSearch = New FormSyokuinSearch
        Dim DR As DialogResult
        Dim fFormSyokuin As FormSyokuinEdit
        Dim BirthDay As DateTime
        Dim SyokuinID As Integer

        ' The search dialog is closed first, but its SyokuinID and BirthDay are still read from
        ' the same object afterwards.
        DR = fFormSyokuinSearch.ShowDialog(Me)
        fFormSyokuinSearch.Close()

        ' Lets pending window messages run, such as the dialog's repaint, before the edit form is
        ' docked and this form is hidden.
        Application.DoEvents()
        If DR = Windows.Forms.DialogResult.OK Then
            SyokuinID = fFormSyokuinSearch.SyokuinID
            BirthDay = fFormSyokuinSearch.BirthDay

            fFormSyokuin = New FormSyokuinEdit
            fFormSyokuin.Database = DB_NUMBER
            fFormSyokuin.SyokuinID = SyokuinID
            fFormSyokuin.BirthDay = BirthDay
            AddHandler fFormSyokuin.Closed, AddressOf FormSyokuin_Closed
            FormMain.DockPanelForm(fFormSyokuin)
            Me.Hide()
        End If

    End Sub

    Private Sub Label1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Label1.Paint
        ' Paints a raised 3D border around the area being repainted.
        ControlPaint.DrawBorder3D(e.Graphics, e.ClipRectangle, Border3DStyle.Raised)
    End Sub

    ''' <summary>
    ''' The print dialog is modal and is disposed in Finally, even if showing it throws.
    ''' </summary>
    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        Dim fPrint As FormSyokuinPrint = New FormSyokuinPrint
        Dim DR As DialogResult
        Try
            DR = fPrint.ShowDialog(Me)
        Finally
            fPrint.Dispose()
        End Try
    End Sub

    Private Sub FormSyokuinList_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'グリッドにフォーカスを移動する。
        gridList.Focus()
    End Sub

    ''' <summary>
    ''' A resize can repaint only the newly exposed strip. Invalidating the whole panel and label
    ''' makes their gradient and border be redrawn across their full size.
    ''' </summary>
    Private Sub FormSyokuinList_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Label1.Invalidate()
        PanelTop.Invalidate()
    End Sub

End Class
