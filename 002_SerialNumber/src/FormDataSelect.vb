' Lists the numbered database sets stored in the ini file and lets the user rename a set, change
' its payroll folder or choose one. Load builds one grid row per set up to PN_COUNT, Edit rewrites
' that row's "DATABASE" plus number section, and Select stores the chosen number and name in the
' read-only properties before setting DialogResult to OK. For sets above 1, Select also loads the
' set's paths into the shared ClassNumberDB and ClassKyuyoDB settings. If the set's number
' database is missing, it is created by copying the DB_PN.MDB template and emptying every table.
' Double-clicking a cell takes the same path as the Select button.
Imports System.Data.OleDb
Imports System.IO

Public Class FormDataSelect
    ''' <summary>
    ''' The values are used as cell indexes (No=0, Name=1, Kyuyo=2), so the grid's column order must
    ''' match them.
    ''' </summary>
    Private Enum enumGrid
        No
        Name
        Kyuyo
    End Enum
    ''' <summary>
    ''' Stays empty until ButtonSelect_Click runs; the caller reads it after the dialog returns.
    ''' </summary>
    Private _myNumberName As String = ""
    Public ReadOnly Property MyNumberName() As String
        Get
            Return _myNumberName
        End Get
    End Property
    ''' <summary>
    ''' Holds the set number as text, such as "2", taken from the No column.
    ''' </summary>
    Private _selectDBNo As String = ""
    Public ReadOnly Property SelectDbNo() As String
        Get
            Return _selectDBNo
        End Get
    End Property
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        StartPosition = FormStartPosition.CenterParent
    End Sub

    ''' <summary>
    ''' Saves an edit to both the grid row and the ini file, and only when the edit dialog returns
    ''' OK.
    ''' </summary>
    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        If gridList.CurrentRow Is Nothing Then
            MessageBox.Show(Me, "データを選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim f As New FormDataSelectEdit
        f.TextBoxName.Text = gridList.CurrentRow.Cells(enumGrid.Name).Value.ToString
        f.TextBoxFolder.Text = gridList.CurrentRow.Cells(enumGrid.Kyuyo).Value.ToString
        Try
            If f.ShowDialog(Me) = DialogResult.OK Then
                gridList.CurrentRow.Cells(enumGrid.Name).Value = f.TextBoxName.Text
                gridList.CurrentRow.Cells(enumGrid.Kyuyo).Value = f.TextBoxFolder.Text
                gridList.InvalidateRow(gridList.CurrentRow.Index)
                ' Row number 2 gives the section "DATABASE2".
                Dim sectionName As String = "DATABASE" & gridList.CurrentRow.Cells(enumGrid.No).Value.ToString
                PutiniFile(sectionName, "PN_NAME", gridList.CurrentRow.Cells(enumGrid.Name).Value.ToString, "")
                ' The number database path comes from the set number, not from the edited fields.
                ' For example, set 3 gives "3_DB_PN.MDB" in InitialMyNumberDatabaseFolder.
                PutiniFile(sectionName, KEY_NUMBER, ClassNumberDB.InitialMyNumberDatabaseFolder & "\" & gridList.CurrentRow.Cells(enumGrid.No).Value.ToString & "_DB_PN.MDB", "")
                ' The Kyuyo cell holds only a folder, so each file name is appended here; folder
                ' "X" gives "X\KYUUYO.MDB".
                PutiniFile(sectionName, "KYUYO_DATA", gridList.CurrentRow.Cells(enumGrid.Kyuyo).Value.ToString & "\KYUUYO.MDB", "")
                PutiniFile(sectionName, "KIHON_DATA", gridList.CurrentRow.Cells(enumGrid.Kyuyo).Value.ToString & "\KIHON.MDB", "")
                PutiniFile(sectionName, "SYOKUIN_DATA", gridList.CurrentRow.Cells(enumGrid.Kyuyo).Value.ToString & "\SYOKUIN.MDB", "")
            End If
        Finally
            ' Disposes the dialog whether it was confirmed, cancelled or threw.
            f.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' An empty or non-numeric PN_COUNT leaves the grid empty, and a count of 0 adds no rows.
    ''' </summary>
    Private Sub FormDataSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim PnCount As String = GetiniFile("DATABASE", "PN_COUNT", "", "")
        gridList.Rows.Clear()
        If IsNumeric(PnCount) Then
            Dim kyuyoFolder As String, newI As Integer
            For iCount As Integer = 1 To CInt(PnCount)
                Dim pnName As String
                If iCount = 1 Then
                    pnName = GetiniFile("DATABASE" & iCount.ToString, "PN_NAME", "", "")
                    kyuyoFolder = GetiniFile("DATABASE" & iCount.ToString, "KYUYO_DATA", "", "")
                    ' KYUYO_DATA stores a file path, and GetDirectoryName cuts it down to the
                    ' folder; Edit adds the file names back on save.
                    If kyuyoFolder <> "" Then kyuyoFolder = Path.GetDirectoryName(kyuyoFolder)
                    ' When set 1 has no PN_NAME, its folder comes from the plain "DATABASE"
                    ' section instead, and the name stays empty.
                    If pnName = "" Then
                        kyuyoFolder = (GetiniFile("DATABASE", "KYUYO_DATA", "", ""))
                        If kyuyoFolder <> "" Then kyuyoFolder = Path.GetDirectoryName(kyuyoFolder)
                    End If
                    newI = gridList.Rows.Add()
                    gridList.Rows(newI).Cells(enumGrid.No).Value = iCount
                    gridList.Rows(newI).Cells(enumGrid.Name).Value = pnName
                    gridList.Rows(newI).Cells(enumGrid.Kyuyo).Value = kyuyoFolder
                Else
                    '番号名称
                    pnName = GetiniFile("DATABASE" & iCount.ToString, "PN_NAME", "", "")
                    kyuyoFolder = GetiniFile("DATABASE" & iCount.ToString, "KYUYO_DATA", "", "")
                    If kyuyoFolder <> "" Then kyuyoFolder = Path.GetDirectoryName(kyuyoFolder)
                    newI = gridList.Rows.Add()
                    gridList.Rows(newI).Cells(enumGrid.No).Value = iCount
                    gridList.Rows(newI).Cells(enumGrid.Name).Value = pnName
                    gridList.Rows(newI).Cells(enumGrid.Kyuyo).Value = kyuyoFolder
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Records the selection, prepares the database paths for sets above 1, and sets DialogResult
    ''' to OK.
    ''' </summary>
    Private Sub ButtonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelect.Click
        If gridList.CurrentRow Is Nothing Then
            MessageBox.Show(Me, "データを選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim pnNumber As String = gridList.CurrentRow.Cells(enumGrid.No).Value.ToString
        _selectDBNo = pnNumber
        _myNumberName = gridList.CurrentRow.Cells(enumGrid.Name).Value.ToString
        ' Set 1 keeps whatever database paths are already in effect; only higher sets reload them
        ' from their own section.
        If CInt(pnNumber) > 1 Then
            ' With no payroll folder, the method leaves without setting DialogResult, so the form
            ' stays open, but the selection properties are already updated.
            If gridList.CurrentRow.Cells(enumGrid.Kyuyo).Value.ToString = "" Then Exit Sub
            _selectDBNo = pnNumber
            Me.Cursor = Cursors.WaitCursor
            Try
                ClassNumberDB.DatabaseName = GetiniFile("DATABASE" & pnNumber, KEY_NUMBER, "", "")
                ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo = GetiniFile("DATABASE" & pnNumber, "KYUYO_DATA", "", "")
                ClassKyuyoDB.KyuyoDatabaseName.Kihon = GetiniFile("DATABASE" & pnNumber, "KIHON_DATA", "", "")
                ClassKyuyoDB.KyuyoDatabaseName.Syokuin = GetiniFile("DATABASE" & pnNumber, "SYOKUIN_DATA", "", "")
                ' The number database is built only when the configured file is missing.
                If System.IO.File.Exists(ClassNumberDB.DatabaseName) = False Then
                    'DB_PN.MDB
                    Dim sourceFileName As String = ClassNumberDB.InitialMyNumberDatabaseFolder & "\" & "DB_PN.MDB"
                    ' If the template is also missing, nothing is created and the selection still
                    ' completes with OK.
                    If System.IO.File.Exists(sourceFileName) = True Then
                        Try
                            '番号DB新規作成
                            System.IO.File.Copy(sourceFileName, ClassNumberDB.DatabaseName, False)
                            Dim clsPn As New ClassNumberDB
                            clsPn.NumberOpen()
                            Try
                                ' The restriction array keeps only user tables of type "TABLE";
                                ' column 2 of each schema row is the table name.
                                Dim schemaTable As DataTable = clsPn.DBNumber.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                                For Each rowTbl As DataRow In schemaTable.Rows
                                    Dim sqlstr As New Text.StringBuilder
                                    sqlstr.AppendLine("DELETE")
                                    sqlstr.AppendLine("FROM")
                                    ' Square brackets let a table name containing spaces form
                                    ' valid SQL.
                                    sqlstr.AppendLine("[" & CType(rowTbl(2), String) & "]")
                                    Dim cmd As New OleDbCommand(sqlstr.ToString, clsPn.DBNumber)
                                    cmd.ExecuteNonQuery()
                                Next
                            Finally
                                ' The connection closes even when a DELETE fails, before the outer
                                ' Catch runs.
                                clsPn.NumberClose()
                            End Try
                        Catch ex As Exception
                            MessageBox.Show(Me, "データベースの新規作成に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' Deletes the partial copy, so a later selection tries to create it
                            ' again.
                            If System.IO.File.Exists(ClassNumberDB.DatabaseName) = True Then System.IO.File.Delete(ClassNumberDB.DatabaseName)
                            MessageBox.Show(Me, "処理を中止し、終了します。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Application.Exit()
                        End Try
                    End If

                End If
            Finally
                ' Restores the cursor on every exit from the Try, including the early return.
                Me.Cursor = Cursors.Default
            End Try
        End If
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' The cell check prevents a double-click with no current cell from selecting; Select then
    ''' repeats its own current-row check.
    ''' </summary>
    Private Sub gridList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridList.CellDoubleClick
        If gridList.CurrentCell Is Nothing Then Exit Sub
        ButtonSelect.PerformClick()
    End Sub
End Class
