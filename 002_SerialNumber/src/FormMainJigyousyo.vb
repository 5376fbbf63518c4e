''' <summary>
''' 起動時、個人番号の事業所名称が給与の事業所名称と違うときに表示する。
''' 変更する: Yes、変更しない: No、キャンセル: Cancel（起動処理を中止する）。
''' </summary>
Public Class FormMainJigyousyo

    ''' <summary>
    ''' This property is write-only because the form only displays the two names. The caller acts on
    ''' the DialogResult.
    ''' </summary>
    Public WriteOnly Property MyNumberJigyousyoName() As String
        Set(ByVal value As String)
            Me.TextBoxMyNumberName.Text = value
        End Set
    End Property

    Public WriteOnly Property KyuyoJigyousyoName() As String
        Set(ByVal value As String)
            Me.TextBoxKyuyoName.Text = value
        End Set
    End Property

    Private Sub ButtonYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonYes.Click
        ' Setting DialogResult closes the modal form, and ShowDialog returns this value to the
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub ButtonNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNo.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
