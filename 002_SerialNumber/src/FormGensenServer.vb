''' <summary>
''' 源泉徴収票で使う個人番号サーバー（S_SERVER に残す）
''' </summary>
Public Structure stNetworkServer
    ''' <summary>
    ''' The Server getter trims this value, and ButtonOk_Click checks that it parses as an IP
    ''' address before the dialog closes with OK.
    ''' </summary>
    Public IpAddr As String         'IPアドレス
    Public ServerName As String     'サーバー名
End Structure

''' <summary>
''' 個人番号サーバーの名前と IP アドレスを設定する画面。保存は呼び出し元（FormGensen）が行う。
''' </summary>
Public Class FormGensenServer

    Public Property Server() As stNetworkServer
        Get
            ' A new structure is filled from the trimmed text of both boxes on each read. Because
            ' it is a value type, changing the copy the caller gets does not change the boxes.
            Dim value As stNetworkServer
            value.ServerName = Me.TextBoxServerName.Text.Trim
            value.IpAddr = Me.TextBoxIpAddr.Text.Trim
            Return value
        End Get
        Set(ByVal value As stNetworkServer)
            ' Values are written as given. Surrounding spaces are removed only when Server is read
            ' back.
            Me.TextBoxServerName.Text = value.ServerName
            Me.TextBoxIpAddr.Text = value.IpAddr
        End Set
    End Property

    Private Sub FormGensenServer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' ESC は CancelButton（ButtonClose）が受ける
        If e.KeyChar = ChrW(Keys.Return) Then
            ' Enter moves to the next tab stop and wraps after the last one. Setting Handled keeps
            ' the key from reaching the focused control. The form sees keys here only when
            ' KeyPreview is on.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxServerName.Enter, TextBoxIpAddr.Enter
        Dim txt As TextBox = DirectCast(sender, TextBox)
        ' The caret goes to the end with nothing selected, so typing adds to the value.
        txt.SelectionLength = 0
        txt.SelectionStart = txt.Text.Length
        txt.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxServerName.Leave, TextBoxIpAddr.Leave
        DirectCast(sender, TextBox).BackColor = LOST_COLOR
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Dim addr As System.Net.IPAddress = Nothing
        ' On a parse failure the dialog stays open with the IP box focused, because DialogResult
        ' is left unset.
        If System.Net.IPAddress.TryParse(Me.TextBoxIpAddr.Text.Trim, addr) = False Then
            Me.TextBoxIpAddr.Focus()
            MessageBox.Show(Me, "IPアドレスを確認してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Setting DialogResult closes the modal dialog, and the caller then reads Server.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
