<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSyokuinPrint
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadioButtonAll = New System.Windows.Forms.RadioButton()
        Me.RadioButtonZaisyoku = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTaisyoku = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelPrintHelp = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadioButtonAll
        '
        Me.RadioButtonAll.AutoSize = True
        Me.RadioButtonAll.Checked = True
        Me.RadioButtonAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonAll.Location = New System.Drawing.Point(44, 40)
        Me.RadioButtonAll.Name = "RadioButtonAll"
        Me.RadioButtonAll.Size = New System.Drawing.Size(65, 16)
        Me.RadioButtonAll.TabIndex = 0
        Me.RadioButtonAll.TabStop = True
        Me.RadioButtonAll.Text = "すべて"
        Me.RadioButtonAll.UseVisualStyleBackColor = True
        '
        'RadioButtonZaisyoku
        '
        Me.RadioButtonZaisyoku.AutoSize = True
        Me.RadioButtonZaisyoku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonZaisyoku.Location = New System.Drawing.Point(44, 76)
        Me.RadioButtonZaisyoku.Name = "RadioButtonZaisyoku"
        Me.RadioButtonZaisyoku.Size = New System.Drawing.Size(65, 16)
        Me.RadioButtonZaisyoku.TabIndex = 1
        Me.RadioButtonZaisyoku.Text = "在職者"
        Me.RadioButtonZaisyoku.UseVisualStyleBackColor = True
        '
        'RadioButtonTaisyoku
        '
        Me.RadioButtonTaisyoku.AutoSize = True
        Me.RadioButtonTaisyoku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonTaisyoku.Location = New System.Drawing.Point(44, 112)
        Me.RadioButtonTaisyoku.Name = "RadioButtonTaisyoku"
        Me.RadioButtonTaisyoku.Size = New System.Drawing.Size(65, 16)
        Me.RadioButtonTaisyoku.TabIndex = 2
        Me.RadioButtonTaisyoku.Text = "退職者"
        Me.RadioButtonTaisyoku.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonPrint)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 234)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(400, 46)
        Me.Panel1.TabIndex = 27
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Location = New System.Drawing.Point(203, 7)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrint.TabIndex = 6
        Me.ButtonPrint.Text = "印刷"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(306, 7)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 7
        Me.ButtonClose.Text = "閉じる(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.LabelPrintHelp)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(400, 40)
        Me.Panel2.TabIndex = 26
        '
        'LabelPrintHelp
        '
        Me.LabelPrintHelp.ForeColor = System.Drawing.Color.Maroon
        Me.LabelPrintHelp.Location = New System.Drawing.Point(12, 8)
        Me.LabelPrintHelp.Name = "LabelPrintHelp"
        Me.LabelPrintHelp.Size = New System.Drawing.Size(376, 24)
        Me.LabelPrintHelp.TabIndex = 1
        Me.LabelPrintHelp.Text = "職員一覧（個人番号・家族の登録状況）を印刷します。"
        Me.LabelPrintHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(16)
        Me.Panel3.Size = New System.Drawing.Size(400, 194)
        Me.Panel3.TabIndex = 28
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtonAll)
        Me.GroupBox1.Controls.Add(Me.RadioButtonZaisyoku)
        Me.GroupBox1.Controls.Add(Me.RadioButtonTaisyoku)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(368, 162)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "印刷する職員"
        '
        'FormSyokuinPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(400, 280)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSyokuinPrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "職員一覧印刷"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RadioButtonAll As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonZaisyoku As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTaisyoku As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelPrintHelp As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
