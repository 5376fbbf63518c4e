' Lets the user choose a DB_PN.mdb file and delete every row from each of its user tables. On
' load, the path box is filled from ClassNumberDB.DatabaseName, and the browse button can replace
' it. The initialize button checks that the file exists and has the expected name, then asks for
' confirmation before InitializeDatabase empties the tables one by one over a single OLE DB
' connection. The close button ends the dialog with an OK result.
Imports System
Imports System.IO
Imports System.Text
Imports System.Data.OleDb

Public Class FormMent

    Private Sub FormMent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxDatabaseName.Text = ClassNumberDB.DatabaseName
    End Sub

    Private Sub ButtonDatabaseRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDatabaseRef.Click
        Using ofd As New OpenFileDialog
            With ofd
                .Filter = "個人番号データベース(DB_PN.mdb)|DB_PN.mdb"
                .Multiselect = False
                If (.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                    TextBoxDatabaseName.Text = .FileName
                End If
            End With
        End Using
    End Sub

    Private Sub ButtonDatabaseInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDatabaseInit.Click
        If (File.Exists(TextBoxDatabaseName.Text) = True) Then
            ' Only the file name is compared, after lowercasing, so "D:\x\DB_PN.MDB" passes but
            ' "backup_db_pn.mdb" is rejected.
            If (StrConv(Path.GetFileName(TextBoxDatabaseName.Text), VbStrConv.Lowercase) = "db_pn.mdb") Then
                If (MessageBox.Show(Me, "データベースを初期化します。よろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                    InitializeDatabase()
                End If
            Else
                MessageBox.Show(Me, "データベースが違います。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show(Me, "データベースが見つかりませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub InitializeDatabase()
        Dim sDatabase As String = TextBoxDatabaseName.Text

        ' The Using block disposes the connection on every path, including after an exception.
        Using cn As New OleDbConnection
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                        "Data Source=" & sDatabase & ";" & _
                        "Persist Security Info=False;" & _
                        "User ID=Admin;" & _
                        "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

            Try
                cn.Open()

                ' The fourth restriction value filters on table type, so only user tables come
                ' back and system tables and views are left untouched.
                Dim dt As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                For Each row As DataRow In dt.Rows
                    ' row.Item(2)に、テーブル 名が取得できます.
                    Dim sTable As String = row.ItemArray(2).ToString()
                    Dim sql As New StringBuilder
                    sql.AppendLine("DELETE")
                    sql.AppendLine("FROM")
                    ' Square brackets keep a table name containing spaces or reserved words valid
                    ' in the statement.
                    sql.AppendLine("[" & sTable & "]")
                    Dim cm As New OleDbCommand(sql.ToString, cn)
                    ' Each DELETE runs on its own with no transaction, so an error partway through
                    ' leaves the earlier tables already emptied.
                    cm.ExecuteNonQuery()
                Next
                cn.Close()

                MessageBox.Show(Me, "データベースを初期化しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                ' Errors from opening the connection, reading the schema or running any DELETE all
                ' end up here.
                MessageBox.Show(Me, "データベースの接続に失敗しました。" & vbNewLine & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End Using
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Setting DialogResult closes the form when it was opened with ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
