' Brings an OLE DB database schema up to the newest version the program knows. It reads the
' highest VERSION_NO from DATA_VERSION and runs each upgrade step above it in ascending order.
' DatabaseVersionUp drives the steps. Version_1 and Version_2 add columns only when ColumnExists
' reports them missing, and each returns its version number or -1. After the steps, success
' records the reached version through UpdateDataVersion, while failure shows an error box on the
' form kept in _ownerForm. Steps must stay in ascending order because each one tests the
' NowVersion left by the one before.
Imports System.Text
Imports VB = Microsoft.VisualBasic

Module ModuleDBVersion

    ''' <summary>
    ''' Parent for the failure message box; set on every DatabaseVersionUp call before any step
    ''' runs.
    ''' </summary>
    Private _ownerForm As Form
    Private DB_UP As Integer = 2

    ''' <summary>
    ''' データベースのバージョンアップ
    ''' </summary>
    ''' <param name="OwnerForm">親フォーム</param>
    ''' <param name="DB_NUMBER">データベース番号クラス</param>
    ''' <returns>バージョンアップ結果</returns>
    Public Function DatabaseVersionUp(OwnerForm As Form, DB_NUMBER As ClassNumberDB) As Boolean
        ' Starts as True so the Finally block records the version unless a step sets it False
        ' before exiting.
        DatabaseVersionUp = True
        Dim NowVersion As Integer = 0

        _ownerForm = OwnerForm

        Dim sql As StringBuilder
        Dim cmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        sql = New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  MAX(VERSION_NO) AS NOW_VERSION")
        sql.AppendLine("FROM")
        sql.AppendLine("  DATA_VERSION")
        cmd = New OleDb.OleDbCommand(sql.ToString, DB_NUMBER.DBNumber)
        reader = cmd.ExecuteReader
        Try
            If reader.Read = True Then
                ' MAX gives NULL on an empty DATA_VERSION table, which fails IsNumeric and leaves
                ' the version at 0, so every step runs.
                NowVersion = If(IsNumeric(reader("NOW_VERSION")) = True, reader("NOW_VERSION"), 0)
            End If
        Finally
            ' Closed here, before the upgrade steps issue their own commands on the same
            ' connection.
            reader.Close()
        End Try
        Try
            Dim Version As Integer
            '------------------------------------------------------------------------------------------
            If NowVersion < 1 Then
                ' Runs only below version 1. For example, NowVersion 0 runs both steps and ends at
                ' 2, NowVersion 1 goes straight to Version_2, and 2 or more runs neither.
                Version = Version_1(DB_NUMBER.DBNumber)
                If Version > 0 Then
                    NowVersion = Version 'バージョンアップ成功
                Else
                    ' Exit Function still passes through Finally, which sees False and shows the
                    ' error instead of recording a version.
                    DatabaseVersionUp = False '失敗
                    Exit Function
                End If
            End If
            '------------------------------------------------------------------------------------------
            If NowVersion < 2 Then
                Version = Version_2(DB_NUMBER.DBNumber)
                If Version > 0 Then
                    NowVersion = Version 'バージョンアップ成功
                Else
                    DatabaseVersionUp = False '失敗
                    Exit Function
                End If
            End If
            '------------------------------------------------------------------------------------------
        Finally
            ' Also runs when no step was needed; NowVersion is then the existing maximum, its row
            ' is found and nothing is inserted.
            If DatabaseVersionUp = True Then
                UpdateDataVersion(DB_NUMBER, NowVersion)
            Else
                MessageBox.Show(_ownerForm, "データベースのバージョンアップに失敗しました。",
                    Assembly.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Function

    ''' <summary>
    ''' データベースのバージョンを更新する
    ''' </summary>
    ''' <param name="DB_NUMBER">データベースクラス</param>
    ''' <param name="Version">更新するバージョン番号</param>
    ''' <param name="Comment">更新コメント</param>
    Private Sub UpdateDataVersion(DB_NUMBER As ClassNumberDB, Version As Integer, Optional Comment As String = "")

        ' Inserts a DATA_VERSION row for Version only when none has that VERSION_NO, so repeating
        ' a call with the same number leaves the table unchanged.
        Dim sql As StringBuilder
        Dim cmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        sql = New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  VERSION_ID")
        sql.AppendLine("FROM")
        sql.AppendLine("  DATA_VERSION")
        sql.AppendLine("WHERE")
        sql.AppendLine("  VERSION_NO = " & Version)
        cmd = New OleDb.OleDbCommand(sql.ToString, DB_NUMBER.DBNumber)
        reader = cmd.ExecuteReader
        Try
            If reader.Read = False Then
                Dim NewID As Integer = DB_NUMBER.GetMaxID("DATA_VERSION", "VERSION_ID", Nothing)
                sql = New StringBuilder
                sql.AppendLine("INSERT INTO DATA_VERSION (")
                sql.AppendLine("  VERSION_ID,")
                sql.AppendLine("  VERSION_NO,")
                sql.AppendLine("  COMMENT,")
                sql.AppendLine("  UP_DATE")
                sql.AppendLine(") VALUES (")
                sql.AppendLine(NewID & ",")
                sql.AppendLine(Version & ",")
                ' The default empty Comment stores NULL; any other text uses a ? placeholder,
                ' which must be matched by the AddWithValue below.
                If Comment = "" Then
                    sql.AppendLine("NULL,")
                Else
                    sql.AppendLine("?,")
                End If
                ' UP_DATE is an 8-digit yyyymmdd integer: month 3 and day 7 add 300 + 7 to Year *
                ' 10000.
                sql.AppendLine(VB.Today.Year * 10000 + VB.Today.Month * 100 + VB.Today.Day)
                sql.AppendLine(")")
                Dim execCmd As New OleDb.OleDbCommand(sql.ToString, DB_NUMBER.DBNumber)
                If Comment <> "" Then
                    execCmd.Parameters.AddWithValue("@COMMENT", Comment)
                End If
                execCmd.ExecuteNonQuery()
            End If
        Finally
            reader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' データベースのバージョンアップ 1
    ''' </summary>
    ''' <param name="DB">DB</param>
    ''' <returns>バージョンアップ結果</returns>
    Private Function Version_1(DB As OleDb.OleDbConnection) As Integer
        ' Starts at 1 so success reports version 1; a failed ALTER sets -1, yet the second column
        ' is still attempted.
        Version_1 = 1
        ' The column checks make the step repeatable: a column already present is skipped instead
        ' of making the ALTER fail.
        If ColumnExists(DB, "M_JIGYOUSYO", "HAIKI_PATTERN") = False Then
            Dim sql As StringBuilder
            Dim cmd As OleDb.OleDbCommand
            sql = New StringBuilder
            sql.AppendLine("ALTER TABLE M_JIGYOUSYO")
            sql.AppendLine("  ADD COLUMN HAIKI_PATTERN INTEGER")
            cmd = New OleDb.OleDbCommand(sql.ToString, DB)
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Version_1 = -1
            End Try
        End If
        ' Adds the COMMENT column that UpdateDataVersion fills when a comment is given.
        If ColumnExists(DB, "DATA_VERSION", "COMMENT") = False Then
            Dim sql As StringBuilder
            Dim cmd As OleDb.OleDbCommand
            sql = New StringBuilder
            sql.AppendLine("ALTER TABLE DATA_VERSION")
            sql.AppendLine("  ADD COLUMN COMMENT VARCHAR(50)")
            cmd = New OleDb.OleDbCommand(sql.ToString, DB)
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Version_1 = -1
            End Try
        End If
    End Function

    ''' <summary>
    ''' データベースのバージョンアップ 2
    ''' </summary>
    ''' <param name="DB">DB</param>
    ''' <returns>バージョンアップ結果</returns>
    Private Function Version_2(DB As OleDb.OleDbConnection) As Integer
        ' Same pattern as Version_1: returns 2, or -1 if adding the column throws.
        Version_2 = 2
        If ColumnExists(DB, "M_SYOKUIN", "HAIGUSYA_HI_KYOJU") = False Then
            Dim sql As StringBuilder
            Dim cmd As OleDb.OleDbCommand
            sql = New StringBuilder
            sql.AppendLine("ALTER TABLE M_SYOKUIN")
            sql.AppendLine("  ADD COLUMN HAIGUSYA_HI_KYOJU INTEGER")
            cmd = New OleDb.OleDbCommand(sql.ToString, DB)
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Version_2 = -1
            End Try
        End If
    End Function

    ''' <summary>
    ''' テーブルの存在チェック
    ''' </summary>
    ''' <param name="DB">DB</param>
    ''' <param name="TableName">テーブル名</param>
    ''' <returns>存在結果　成功：True</returns>
    Public Function TableExists(DB As OleDb.OleDbConnection, TableName As String) As Boolean
        ' In the OLE DB Tables schema, item 2 is TABLE_NAME and item 3 is TABLE_TYPE, so views and
        ' system tables are passed over.
        For Each dr As DataRow In DB.GetSchema("Tables").Rows
            If dr.ItemArray(3) = "TABLE" Then
                If dr.ItemArray(2) = TableName Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' フィールドの存在チェック
    ''' </summary>
    ''' <param name="DB">DB</param>
    ''' <param name="TableName">テーブル名</param>
    ''' <param name="FieldName">フィールド名</param>
    ''' <returns>存在結果　成功：True</returns>
    Public Function ColumnExists(DB As OleDb.OleDbConnection, TableName As String, FieldName As String) As Boolean
        ' The third restriction is the table name, so the schema returns only that table's
        ' columns; item 3 of each row is COLUMN_NAME.
        Dim dt As DataTable = DB.GetSchema("Columns", New String() {Nothing, Nothing, TableName, Nothing})
        For Each dr As DataRow In dt.Rows
            If dr.ItemArray(2) = TableName Then
                If dr.ItemArray(3) = FieldName Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

End Module
