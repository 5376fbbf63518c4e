<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLogViewOut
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
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.LabelHelp = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.PanelClient = New System.Windows.Forms.Panel()
        Me.RadioButtonExcel = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCsv = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxFileName = New System.Windows.Forms.TextBox()
        Me.ButtonSansyou = New System.Windows.Forms.Button()
        Me.PanelTop.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelClient.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.BackColor = System.Drawing.Color.White
        Me.PanelTop.Controls.Add(Me.LabelHelp)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(500, 40)
        Me.PanelTop.TabIndex = 27
        '
        'LabelHelp
        '
        Me.LabelHelp.ForeColor = System.Drawing.Color.Maroon
        Me.LabelHelp.Location = New System.Drawing.Point(12, 8)
        Me.LabelHelp.Name = "LabelHelp"
        Me.LabelHelp.Size = New System.Drawing.Size(460, 24)
        Me.LabelHelp.TabIndex = 1
        Me.LabelHelp.Text = "表示している操作履歴の出力方法を選択してください。"
        Me.LabelHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonOk)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 164)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(500, 46)
        Me.Panel1.TabIndex = 28
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(283, 6)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(90, 30)
        Me.ButtonOk.TabIndex = 5
        Me.ButtonOk.Text = "出力"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(390, 6)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(90, 30)
        Me.ButtonClose.TabIndex = 6
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "キャンセル(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'PanelClient
        '
        Me.PanelClient.Controls.Add(Me.RadioButtonExcel)
        Me.PanelClient.Controls.Add(Me.RadioButtonCsv)
        Me.PanelClient.Controls.Add(Me.Label1)
        Me.PanelClient.Controls.Add(Me.TextBoxFileName)
        Me.PanelClient.Controls.Add(Me.ButtonSansyou)
        Me.PanelClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelClient.Location = New System.Drawing.Point(0, 40)
        Me.PanelClient.Name = "PanelClient"
        Me.PanelClient.Size = New System.Drawing.Size(500, 124)
        Me.PanelClient.TabIndex = 0
        '
        'RadioButtonExcel
        '
        Me.RadioButtonExcel.AutoSize = True
        Me.RadioButtonExcel.Checked = True
        Me.RadioButtonExcel.Location = New System.Drawing.Point(24, 20)
        Me.RadioButtonExcel.Name = "RadioButtonExcel"
        Me.RadioButtonExcel.Size = New System.Drawing.Size(143, 16)
        Me.RadioButtonExcel.TabIndex = 0
        Me.RadioButtonExcel.TabStop = True
        Me.RadioButtonExcel.Text = "Excel（印刷プレビュー）"
        Me.RadioButtonExcel.UseVisualStyleBackColor = True
        '
        'RadioButtonCsv
        '
        Me.RadioButtonCsv.AutoSize = True
        Me.RadioButtonCsv.Location = New System.Drawing.Point(24, 52)
        Me.RadioButtonCsv.Name = "RadioButtonCsv"
        Me.RadioButtonCsv.Size = New System.Drawing.Size(89, 16)
        Me.RadioButtonCsv.TabIndex = 1
        Me.RadioButtonCsv.Text = "CSVファイル"
        Me.RadioButtonCsv.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(42, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "出力ﾌｧｲﾙ"
        '
        'TextBoxFileName
        '
        Me.TextBoxFileName.Enabled = False
        Me.TextBoxFileName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxFileName.Location = New System.Drawing.Point(100, 80)
        Me.TextBoxFileName.Name = "TextBoxFileName"
        Me.TextBoxFileName.Size = New System.Drawing.Size(315, 19)
        Me.TextBoxFileName.TabIndex = 3
        '
        'ButtonSansyou
        '
        Me.ButtonSansyou.Enabled = False
        Me.ButtonSansyou.Location = New System.Drawing.Point(421, 77)
        Me.ButtonSansyou.Name = "ButtonSansyou"
        Me.ButtonSansyou.Size = New System.Drawing.Size(59, 24)
        Me.ButtonSansyou.TabIndex = 4
        Me.ButtonSansyou.Text = "参照..."
        Me.ButtonSansyou.UseVisualStyleBackColor = True
        '
        'FormLogViewOut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(500, 210)
        Me.Controls.Add(Me.PanelClient)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelTop)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormLogViewOut"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "操作履歴の出力"
        Me.PanelTop.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PanelClient.ResumeLayout(False)
        Me.PanelClient.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents LabelHelp As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents PanelClient As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonExcel As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCsv As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFileName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSansyou As System.Windows.Forms.Button

End Class
