<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMasterJigyousyo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMasterJigyousyo))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextBoxJigyousyoName = New System.Windows.Forms.TextBox()
        Me.TextBoxJigyousyoNumber = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBoxGensen = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckBoxNumberHaiki = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ComboBoxNumberHaiki = New SerialNumber.ComboBoxEx()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "事業所名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "事業所番号"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TextBoxJigyousyoName)
        Me.Panel1.Controls.Add(Me.TextBoxJigyousyoNumber)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(561, 93)
        Me.Panel1.TabIndex = 0
        '
        'TextBoxJigyousyoName
        '
        Me.TextBoxJigyousyoName.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxJigyousyoName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxJigyousyoName.Location = New System.Drawing.Point(96, 22)
        Me.TextBoxJigyousyoName.MaxLength = 100
        Me.TextBoxJigyousyoName.Name = "TextBoxJigyousyoName"
        Me.TextBoxJigyousyoName.ReadOnly = True
        Me.TextBoxJigyousyoName.Size = New System.Drawing.Size(429, 19)
        Me.TextBoxJigyousyoName.TabIndex = 3
        Me.TextBoxJigyousyoName.Text = "１２３４５６７８９０１２３４５６７８９０"
        '
        'TextBoxJigyousyoNumber
        '
        Me.TextBoxJigyousyoNumber.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxJigyousyoNumber.Location = New System.Drawing.Point(96, 51)
        Me.TextBoxJigyousyoNumber.MaxLength = 13
        Me.TextBoxJigyousyoNumber.Name = "TextBoxJigyousyoNumber"
        Me.TextBoxJigyousyoNumber.Size = New System.Drawing.Size(104, 19)
        Me.TextBoxJigyousyoNumber.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.CheckBoxGensen)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.ComboBoxNumberHaiki)
        Me.Panel2.Controls.Add(Me.CheckBoxNumberHaiki)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 93)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(561, 164)
        Me.Panel2.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label6.Location = New System.Drawing.Point(107, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(238, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "（退職年月日以降５年経過したときの廃棄方法）"
        '
        'CheckBoxGensen
        '
        Me.CheckBoxGensen.AutoSize = True
        Me.CheckBoxGensen.Location = New System.Drawing.Point(56, 38)
        Me.CheckBoxGensen.Name = "CheckBoxGensen"
        Me.CheckBoxGensen.Size = New System.Drawing.Size(84, 16)
        Me.CheckBoxGensen.TabIndex = 5
        Me.CheckBoxGensen.Text = "源泉徴収票"
        Me.CheckBoxGensen.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "個人番号利用目的"
        '
        'CheckBoxNumberHaiki
        '
        Me.CheckBoxNumberHaiki.AutoSize = True
        Me.CheckBoxNumberHaiki.Location = New System.Drawing.Point(57, 106)
        Me.CheckBoxNumberHaiki.Name = "CheckBoxNumberHaiki"
        Me.CheckBoxNumberHaiki.Size = New System.Drawing.Size(136, 16)
        Me.CheckBoxNumberHaiki.TabIndex = 2
        Me.CheckBoxNumberHaiki.Text = "廃棄日を自動設定する"
        Me.CheckBoxNumberHaiki.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "個人番号廃棄"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.PictureBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(561, 40)
        Me.Panel3.TabIndex = 21
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Maroon
        Me.Label5.Location = New System.Drawing.Point(42, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(288, 24)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "事業所および個人番号の扱いについて設定します。"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.ButtonSave)
        Me.Panel4.Controls.Add(Me.ButtonClose)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 364)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(561, 46)
        Me.Panel4.TabIndex = 2
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(354, 6)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(90, 30)
        Me.ButtonSave.TabIndex = 6
        Me.ButtonSave.Text = "登録"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(459, 6)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(90, 30)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "閉じる(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Panel2)
        Me.Panel5.Controls.Add(Me.Panel1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 40)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(561, 324)
        Me.Panel5.TabIndex = 23
        '
        'ComboBoxNumberHaiki
        '
        Me.ComboBoxNumberHaiki.BorderColor = System.Drawing.Color.Silver
        Me.ComboBoxNumberHaiki.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.ComboBoxNumberHaiki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxNumberHaiki.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxNumberHaiki.FormattingEnabled = True
        Me.ComboBoxNumberHaiki.Location = New System.Drawing.Point(199, 104)
        Me.ComboBoxNumberHaiki.Name = "ComboBoxNumberHaiki"
        Me.ComboBoxNumberHaiki.Size = New System.Drawing.Size(223, 20)
        Me.ComboBoxNumberHaiki.TabIndex = 3
        '
        'FormMasterJigyousyo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(561, 410)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.KeyPreview = True
        Me.Name = "FormMasterJigyousyo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "事業所情報"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxNumberHaiki As ComboBoxEx
    Friend WithEvents CheckBoxNumberHaiki As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGensen As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxJigyousyoNumber As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxJigyousyoName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
