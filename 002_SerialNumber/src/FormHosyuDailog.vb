Imports System.IO

''' <summary>
''' 個人番号データベース（ClassNumberDB.DatabaseName）をファイルにバックアップし、そのファイルから復元する。
''' </summary>
Public Class FormHosyuDailog

    Private Sub FormHosyuDailog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the path that Backup and Restore copy to and from.
        Me.TextBoxDatabaseName.Text = ClassNumberDB.DatabaseName
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackup.Click
        Using sfd As New SaveFileDialog
            sfd.Filter = "個人番号データベース(*.mdb)|*.mdb"
            ' The suggested name carries today's date in yyyyMMdd form.
            sfd.FileName = "DB_PN_" & Today.ToString("yyyyMMdd") & ".MDB"
            If sfd.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Try
                ' Any exception from Backup, including the self-path check, is shown as a message
                ' instead of being raised.
                Backup(sfd.FileName)
                MessageBox.Show(Me, "バックアップしました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(Me, "バックアップに失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Private Sub ButtonRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRestore.Click
        Using ofd As New OpenFileDialog
            ofd.Filter = "個人番号データベース(*.mdb)|*.mdb"
            If ofd.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' Button2 (No) is the default, so pressing Enter does not overwrite the database. A No
            ' answer leaves without copying.
            If MessageBox.Show(Me, "現在のデータベースは選択したファイルの内容に置き換わります。" & vbCrLf & "復元してもよろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
            Try
                Restore(ofd.FileName)
                MessageBox.Show(Me, "復元しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(Me, "復元に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Friend Sub Backup(ByVal fileName As String)
        CheckNotDatabase(fileName)
        ' The overwrite flag lets an existing backup file at the chosen path be replaced.
        File.Copy(ClassNumberDB.DatabaseName, fileName, True)
    End Sub

    Friend Sub Restore(ByVal fileName As String)
        CheckNotDatabase(fileName)
        ' The chosen file replaces the current database file byte for byte.
        File.Copy(fileName, ClassNumberDB.DatabaseName, True)
    End Sub

    ' データベース自身へのコピーはファイルを空にしてしまうので、先に断る。
    Private Sub CheckNotDatabase(ByVal fileName As String)
        ' Backslashes are turned into slashes and GetFullPath then resolves relative parts. The
        ' comparison ignores case, so "C:\DB\a.mdb" and "c:/db/A.MDB" count as the same file and
        ' the copy is refused.
        If String.Compare(Path.GetFullPath(fileName.Replace("\", "/")), Path.GetFullPath(ClassNumberDB.DatabaseName.Replace("\", "/")), True) = 0 Then
            Throw New IOException("個人番号データベース自身は指定できません。")
        End If
    End Sub

End Class
