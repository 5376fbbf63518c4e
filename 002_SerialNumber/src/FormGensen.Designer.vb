<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGensen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGensen))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonServer = New System.Windows.Forms.Button
        Me.ButtonPrint = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.LabelPrintHelp = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.RadioButtonFurikana = New System.Windows.Forms.RadioButton
        Me.RadioButtonSyokuinID = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadioButtonA5_3 = New System.Windows.Forms.RadioButton
        Me.RadioButtonA5_2 = New System.Windows.Forms.RadioButton
        Me.RadioButtonA5_1 = New System.Windows.Forms.RadioButton
        Me.RadioButtonA4_3 = New System.Windows.Forms.RadioButton
        Me.RadioButtonA4_2 = New System.Windows.Forms.RadioButton
        Me.RadioButtonA4_1 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButtonTaisyoku = New System.Windows.Forms.RadioButton
        Me.RadioButtonZaisyoku = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBoxSyozoku = New SerialNumber.ComboBoxEx
        Me.ComboBoxSelectData = New SerialNumber.ComboBoxEx
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ComboBoxSelectData)
        Me.Panel1.Controls.Add(Me.ButtonServer)
        Me.Panel1.Controls.Add(Me.ButtonPrint)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 354)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(551, 46)
        Me.Panel1.TabIndex = 31
        '
        'ButtonServer
        '
        Me.ButtonServer.Location = New System.Drawing.Point(16, 6)
        Me.ButtonServer.Name = "ButtonServer"
        Me.ButtonServer.Size = New System.Drawing.Size(85, 32)
        Me.ButtonServer.TabIndex = 7
        Me.ButtonServer.Text = "ｻｰﾊﾞｰ変更"
        Me.ButtonServer.UseVisualStyleBackColor = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Location = New System.Drawing.Point(351, 6)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrint.TabIndex = 6
        Me.ButtonPrint.Text = "印刷"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(454, 6)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.Text = "閉じる(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.LabelPrintHelp)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(551, 40)
        Me.Panel2.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(183, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(333, 24)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "給与計算システムの年調計算が実行済みである必要があります。"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelPrintHelp
        '
        Me.LabelPrintHelp.ForeColor = System.Drawing.Color.Maroon
        Me.LabelPrintHelp.Location = New System.Drawing.Point(42, 8)
        Me.LabelPrintHelp.Name = "LabelPrintHelp"
        Me.LabelPrintHelp.Size = New System.Drawing.Size(155, 24)
        Me.LabelPrintHelp.TabIndex = 1
        Me.LabelPrintHelp.Text = "源泉徴収票を印刷します。"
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
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(16)
        Me.Panel3.Size = New System.Drawing.Size(551, 314)
        Me.Panel3.TabIndex = 32
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.ComboBoxSyozoku)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(519, 282)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "印刷の選択"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.RadioButtonFurikana)
        Me.GroupBox4.Controls.Add(Me.RadioButtonSyokuinID)
        Me.GroupBox4.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox4.Location = New System.Drawing.Point(28, 190)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(463, 50)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "印刷順の選択（所属・配属は固定）"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(112, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "2.配属"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(27, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "1.所属"
        '
        'RadioButtonFurikana
        '
        Me.RadioButtonFurikana.AutoSize = True
        Me.RadioButtonFurikana.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonFurikana.Location = New System.Drawing.Point(307, 22)
        Me.RadioButtonFurikana.Name = "RadioButtonFurikana"
        Me.RadioButtonFurikana.Size = New System.Drawing.Size(65, 16)
        Me.RadioButtonFurikana.TabIndex = 1
        Me.RadioButtonFurikana.TabStop = True
        Me.RadioButtonFurikana.Text = "3.ﾌﾘｶﾞﾅ"
        Me.RadioButtonFurikana.UseVisualStyleBackColor = True
        '
        'RadioButtonSyokuinID
        '
        Me.RadioButtonSyokuinID.AutoSize = True
        Me.RadioButtonSyokuinID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonSyokuinID.Location = New System.Drawing.Point(203, 22)
        Me.RadioButtonSyokuinID.Name = "RadioButtonSyokuinID"
        Me.RadioButtonSyokuinID.Size = New System.Drawing.Size(71, 16)
        Me.RadioButtonSyokuinID.TabIndex = 0
        Me.RadioButtonSyokuinID.TabStop = True
        Me.RadioButtonSyokuinID.Text = "3.職員ID"
        Me.RadioButtonSyokuinID.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButtonA5_3)
        Me.GroupBox3.Controls.Add(Me.RadioButtonA5_2)
        Me.GroupBox3.Controls.Add(Me.RadioButtonA5_1)
        Me.GroupBox3.Controls.Add(Me.RadioButtonA4_3)
        Me.GroupBox3.Controls.Add(Me.RadioButtonA4_2)
        Me.GroupBox3.Controls.Add(Me.RadioButtonA4_1)
        Me.GroupBox3.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox3.Location = New System.Drawing.Point(28, 20)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(463, 101)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "様式の選択"
        '
        'RadioButtonA5_3
        '
        Me.RadioButtonA5_3.AutoSize = True
        Me.RadioButtonA5_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonA5_3.Location = New System.Drawing.Point(315, 76)
        Me.RadioButtonA5_3.Name = "RadioButtonA5_3"
        Me.RadioButtonA5_3.Size = New System.Drawing.Size(107, 16)
        Me.RadioButtonA5_3.TabIndex = 5
        Me.RadioButtonA5_3.TabStop = True
        Me.RadioButtonA5_3.Text = "Ａ５（市町村）"
        Me.RadioButtonA5_3.UseVisualStyleBackColor = True
        '
        'RadioButtonA5_2
        '
        Me.RadioButtonA5_2.AutoSize = True
        Me.RadioButtonA5_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonA5_2.Location = New System.Drawing.Point(315, 50)
        Me.RadioButtonA5_2.Name = "RadioButtonA5_2"
        Me.RadioButtonA5_2.Size = New System.Drawing.Size(107, 16)
        Me.RadioButtonA5_2.TabIndex = 4
        Me.RadioButtonA5_2.TabStop = True
        Me.RadioButtonA5_2.Text = "Ａ５（税務署）"
        Me.RadioButtonA5_2.UseVisualStyleBackColor = True
        '
        'RadioButtonA5_1
        '
        Me.RadioButtonA5_1.AutoSize = True
        Me.RadioButtonA5_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonA5_1.Location = New System.Drawing.Point(315, 24)
        Me.RadioButtonA5_1.Name = "RadioButtonA5_1"
        Me.RadioButtonA5_1.Size = New System.Drawing.Size(107, 16)
        Me.RadioButtonA5_1.TabIndex = 3
        Me.RadioButtonA5_1.TabStop = True
        Me.RadioButtonA5_1.Text = "Ａ５（受給者）"
        Me.RadioButtonA5_1.UseVisualStyleBackColor = True
        '
        'RadioButtonA4_3
        '
        Me.RadioButtonA4_3.AutoSize = True
        Me.RadioButtonA4_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonA4_3.Location = New System.Drawing.Point(29, 76)
        Me.RadioButtonA4_3.Name = "RadioButtonA4_3"
        Me.RadioButtonA4_3.Size = New System.Drawing.Size(107, 16)
        Me.RadioButtonA4_3.TabIndex = 2
        Me.RadioButtonA4_3.TabStop = True
        Me.RadioButtonA4_3.Text = "Ａ４（市町村）"
        Me.RadioButtonA4_3.UseVisualStyleBackColor = True
        '
        'RadioButtonA4_2
        '
        Me.RadioButtonA4_2.AutoSize = True
        Me.RadioButtonA4_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonA4_2.Location = New System.Drawing.Point(29, 50)
        Me.RadioButtonA4_2.Name = "RadioButtonA4_2"
        Me.RadioButtonA4_2.Size = New System.Drawing.Size(155, 16)
        Me.RadioButtonA4_2.TabIndex = 1
        Me.RadioButtonA4_2.TabStop = True
        Me.RadioButtonA4_2.Text = "Ａ４（受給者・税務署）"
        Me.RadioButtonA4_2.UseVisualStyleBackColor = True
        '
        'RadioButtonA4_1
        '
        Me.RadioButtonA4_1.AutoSize = True
        Me.RadioButtonA4_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonA4_1.Location = New System.Drawing.Point(29, 24)
        Me.RadioButtonA4_1.Name = "RadioButtonA4_1"
        Me.RadioButtonA4_1.Size = New System.Drawing.Size(257, 16)
        Me.RadioButtonA4_1.TabIndex = 0
        Me.RadioButtonA4_1.TabStop = True
        Me.RadioButtonA4_1.Text = "Ａ４ ２枚組（受給者・税務署）（市町村）"
        Me.RadioButtonA4_1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButtonTaisyoku)
        Me.GroupBox2.Controls.Add(Me.RadioButtonZaisyoku)
        Me.GroupBox2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox2.Location = New System.Drawing.Point(28, 130)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(463, 50)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "在職・退職の選択"
        '
        'RadioButtonTaisyoku
        '
        Me.RadioButtonTaisyoku.AutoSize = True
        Me.RadioButtonTaisyoku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonTaisyoku.Location = New System.Drawing.Point(106, 24)
        Me.RadioButtonTaisyoku.Name = "RadioButtonTaisyoku"
        Me.RadioButtonTaisyoku.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonTaisyoku.TabIndex = 1
        Me.RadioButtonTaisyoku.TabStop = True
        Me.RadioButtonTaisyoku.Text = "退職"
        Me.RadioButtonTaisyoku.UseVisualStyleBackColor = True
        '
        'RadioButtonZaisyoku
        '
        Me.RadioButtonZaisyoku.AutoSize = True
        Me.RadioButtonZaisyoku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonZaisyoku.Location = New System.Drawing.Point(29, 24)
        Me.RadioButtonZaisyoku.Name = "RadioButtonZaisyoku"
        Me.RadioButtonZaisyoku.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonZaisyoku.TabIndex = 0
        Me.RadioButtonZaisyoku.TabStop = True
        Me.RadioButtonZaisyoku.Text = "在職"
        Me.RadioButtonZaisyoku.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(26, 253)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "所属"
        '
        'ComboBoxSyozoku
        '
        Me.ComboBoxSyozoku.BorderColor = System.Drawing.Color.Silver
        Me.ComboBoxSyozoku.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.ComboBoxSyozoku.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSyozoku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxSyozoku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComboBoxSyozoku.FormattingEnabled = True
        Me.ComboBoxSyozoku.ItemHeight = 16
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(61, 250)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(342, 22)
        Me.ComboBoxSyozoku.TabIndex = 1
        '
        'ComboBoxSelectData
        '
        Me.ComboBoxSelectData.BorderColor = System.Drawing.Color.Silver
        Me.ComboBoxSelectData.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.ComboBoxSelectData.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxSelectData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSelectData.DropDownWidth = 176
        Me.ComboBoxSelectData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxSelectData.FormattingEnabled = True
        Me.ComboBoxSelectData.ItemHeight = 16
        Me.ComboBoxSelectData.Location = New System.Drawing.Point(142, 13)
        Me.ComboBoxSelectData.Name = "ComboBoxSelectData"
        Me.ComboBoxSelectData.Size = New System.Drawing.Size(176, 22)
        Me.ComboBoxSelectData.TabIndex = 8
        '
        'FormGensen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 400)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGensen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "源泉徴収票印刷"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelPrintHelp As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonServer As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonTaisyoku As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonZaisyoku As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxSyozoku As SerialNumber.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonA4_2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonA4_1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonA5_3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonA5_2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonA5_1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonA4_3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonFurikana As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSyokuinID As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSelectData As SerialNumber.ComboBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
