<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUserEdit
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormUserEdit))
        Me.PanelTop = New System.Windows.Forms.Panel
        Me.LabelPrintHelp = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.PanelClient = New System.Windows.Forms.Panel
        Me.PanelInput = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ComboBoxAuth = New System.Windows.Forms.ComboBox
        Me.TextBoxUserName = New System.Windows.Forms.TextBox
        Me.TextBoxRePassword = New System.Windows.Forms.TextBox
        Me.TextBoxPassword = New System.Windows.Forms.TextBox
        Me.TextBoxUserID = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.PanelTop.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PanelClient.SuspendLayout()
        Me.PanelInput.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.BackColor = System.Drawing.Color.White
        Me.PanelTop.Controls.Add(Me.LabelPrintHelp)
        Me.PanelTop.Controls.Add(Me.PictureBox1)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(561, 40)
        Me.PanelTop.TabIndex = 27
        '
        'LabelPrintHelp
        '
        Me.LabelPrintHelp.ForeColor = System.Drawing.Color.Maroon
        Me.LabelPrintHelp.Location = New System.Drawing.Point(42, 8)
        Me.LabelPrintHelp.Name = "LabelPrintHelp"
        Me.LabelPrintHelp.Size = New System.Drawing.Size(288, 24)
        Me.LabelPrintHelp.TabIndex = 1
        Me.LabelPrintHelp.Text = "システム管理ユーザーを設定します。"
        Me.LabelPrintHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonSave)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 364)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(561, 46)
        Me.Panel1.TabIndex = 28
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(344, 6)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(90, 30)
        Me.ButtonSave.TabIndex = 6
        Me.ButtonSave.Text = "設定"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(451, 6)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(90, 30)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "キャンセル(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'PanelClient
        '
        Me.PanelClient.Controls.Add(Me.PanelInput)
        Me.PanelClient.Controls.Add(Me.Panel3)
        Me.PanelClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelClient.Location = New System.Drawing.Point(0, 40)
        Me.PanelClient.Name = "PanelClient"
        Me.PanelClient.Size = New System.Drawing.Size(561, 324)
        Me.PanelClient.TabIndex = 0
        '
        'PanelInput
        '
        Me.PanelInput.Controls.Add(Me.Label12)
        Me.PanelInput.Controls.Add(Me.Label11)
        Me.PanelInput.Controls.Add(Me.ComboBoxAuth)
        Me.PanelInput.Controls.Add(Me.TextBoxUserName)
        Me.PanelInput.Controls.Add(Me.TextBoxRePassword)
        Me.PanelInput.Controls.Add(Me.TextBoxPassword)
        Me.PanelInput.Controls.Add(Me.TextBoxUserID)
        Me.PanelInput.Controls.Add(Me.Label5)
        Me.PanelInput.Controls.Add(Me.Label4)
        Me.PanelInput.Controls.Add(Me.Label3)
        Me.PanelInput.Controls.Add(Me.Label2)
        Me.PanelInput.Controls.Add(Me.Label1)
        Me.PanelInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInput.Location = New System.Drawing.Point(0, 48)
        Me.PanelInput.Name = "PanelInput"
        Me.PanelInput.Size = New System.Drawing.Size(561, 276)
        Me.PanelInput.TabIndex = 50
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Firebrick
        Me.Label12.Location = New System.Drawing.Point(262, 39)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(154, 12)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "６文字以上で入力してください。"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Firebrick
        Me.Label11.Location = New System.Drawing.Point(262, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(154, 12)
        Me.Label11.TabIndex = 46
        Me.Label11.Text = "６文字以上で入力してください。"
        '
        'ComboBoxAuth
        '
        Me.ComboBoxAuth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAuth.FormattingEnabled = True
        Me.ComboBoxAuth.Location = New System.Drawing.Point(106, 110)
        Me.ComboBoxAuth.Name = "ComboBoxAuth"
        Me.ComboBoxAuth.Size = New System.Drawing.Size(150, 20)
        Me.ComboBoxAuth.TabIndex = 4
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxUserName.Location = New System.Drawing.Point(106, 86)
        Me.TextBoxUserName.MaxLength = 30
        Me.TextBoxUserName.Name = "TextBoxUserName"
        Me.TextBoxUserName.Size = New System.Drawing.Size(203, 19)
        Me.TextBoxUserName.TabIndex = 3
        '
        'TextBoxRePassword
        '
        Me.TextBoxRePassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxRePassword.Location = New System.Drawing.Point(106, 61)
        Me.TextBoxRePassword.MaxLength = 20
        Me.TextBoxRePassword.Name = "TextBoxRePassword"
        Me.TextBoxRePassword.Size = New System.Drawing.Size(150, 19)
        Me.TextBoxRePassword.TabIndex = 2
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxPassword.Location = New System.Drawing.Point(106, 36)
        Me.TextBoxPassword.MaxLength = 20
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.Size = New System.Drawing.Size(150, 19)
        Me.TextBoxPassword.TabIndex = 1
        '
        'TextBoxUserID
        '
        Me.TextBoxUserID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxUserID.Location = New System.Drawing.Point(106, 11)
        Me.TextBoxUserID.MaxLength = 20
        Me.TextBoxUserID.Name = "TextBoxUserID"
        Me.TextBoxUserID.Size = New System.Drawing.Size(150, 19)
        Me.TextBoxUserID.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(71, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "権限"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(71, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "氏名"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "再パスワード"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "パスワード"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ユーザーID"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(561, 48)
        Me.Panel3.TabIndex = 51
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(26, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(346, 12)
        Me.Label7.TabIndex = 49
        Me.Label7.Text = "システム管理者を設定してください。設定後再度ログインを行ってください。"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(28, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 12)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "最初のユーザー登録です。"
        '
        'FormUserEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(561, 410)
        Me.Controls.Add(Me.PanelClient)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormUserEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "システム管理者登録"
        Me.PanelTop.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.PanelClient.ResumeLayout(False)
        Me.PanelInput.ResumeLayout(False)
        Me.PanelInput.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents LabelPrintHelp As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents PanelClient As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxAuth As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRePassword As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PanelInput As System.Windows.Forms.Panel
End Class
