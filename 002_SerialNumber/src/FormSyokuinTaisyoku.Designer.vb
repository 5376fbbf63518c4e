<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSyokuinTaisyoku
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
        Me.RadioButtonTaisyokuDate = New System.Windows.Forms.RadioButton()
        Me.TextBoxTaisyokuDate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButtonHaikiDate = New System.Windows.Forms.RadioButton()
        Me.TextBoxHaikiDate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RadioButtonTaisyokuList = New System.Windows.Forms.RadioButton()
        Me.PanelListMode = New System.Windows.Forms.Panel()
        Me.RadioButtonOrderTaisyoku = New System.Windows.Forms.RadioButton()
        Me.RadioButtonOrderHaiki = New System.Windows.Forms.RadioButton()
        Me.CheckBoxSetDate = New System.Windows.Forms.CheckBox()
        Me.PanelTop.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelClient.SuspendLayout()
        Me.PanelListMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.BackColor = System.Drawing.Color.White
        Me.PanelTop.Controls.Add(Me.LabelHelp)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(480, 40)
        Me.PanelTop.TabIndex = 27
        '
        'LabelHelp
        '
        Me.LabelHelp.ForeColor = System.Drawing.Color.Maroon
        Me.LabelHelp.Location = New System.Drawing.Point(12, 8)
        Me.LabelHelp.Name = "LabelHelp"
        Me.LabelHelp.Size = New System.Drawing.Size(400, 24)
        Me.LabelHelp.TabIndex = 1
        Me.LabelHelp.Text = "表示する退職者の条件を選択してください。"
        Me.LabelHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonOk)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 234)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(480, 46)
        Me.Panel1.TabIndex = 28
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(263, 6)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(90, 30)
        Me.ButtonOk.TabIndex = 9
        Me.ButtonOk.Text = "表示"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(370, 6)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(90, 30)
        Me.ButtonClose.TabIndex = 10
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "キャンセル(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'PanelClient
        '
        Me.PanelClient.Controls.Add(Me.RadioButtonTaisyokuDate)
        Me.PanelClient.Controls.Add(Me.TextBoxTaisyokuDate)
        Me.PanelClient.Controls.Add(Me.Label1)
        Me.PanelClient.Controls.Add(Me.RadioButtonHaikiDate)
        Me.PanelClient.Controls.Add(Me.TextBoxHaikiDate)
        Me.PanelClient.Controls.Add(Me.Label2)
        Me.PanelClient.Controls.Add(Me.RadioButtonTaisyokuList)
        Me.PanelClient.Controls.Add(Me.PanelListMode)
        Me.PanelClient.Controls.Add(Me.CheckBoxSetDate)
        Me.PanelClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelClient.Location = New System.Drawing.Point(0, 40)
        Me.PanelClient.Name = "PanelClient"
        Me.PanelClient.Size = New System.Drawing.Size(480, 194)
        Me.PanelClient.TabIndex = 0
        '
        'RadioButtonTaisyokuDate
        '
        Me.RadioButtonTaisyokuDate.AutoSize = True
        Me.RadioButtonTaisyokuDate.Location = New System.Drawing.Point(24, 20)
        Me.RadioButtonTaisyokuDate.Name = "RadioButtonTaisyokuDate"
        Me.RadioButtonTaisyokuDate.Size = New System.Drawing.Size(83, 16)
        Me.RadioButtonTaisyokuDate.TabIndex = 0
        Me.RadioButtonTaisyokuDate.Text = "退職日指定"
        Me.RadioButtonTaisyokuDate.UseVisualStyleBackColor = True
        '
        'TextBoxTaisyokuDate
        '
        Me.TextBoxTaisyokuDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxTaisyokuDate.Location = New System.Drawing.Point(150, 18)
        Me.TextBoxTaisyokuDate.MaxLength = 12
        Me.TextBoxTaisyokuDate.Name = "TextBoxTaisyokuDate"
        Me.TextBoxTaisyokuDate.Size = New System.Drawing.Size(104, 19)
        Me.TextBoxTaisyokuDate.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(260, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 12)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "以前に退職した職員を表示"
        '
        'RadioButtonHaikiDate
        '
        Me.RadioButtonHaikiDate.AutoSize = True
        Me.RadioButtonHaikiDate.Location = New System.Drawing.Point(24, 56)
        Me.RadioButtonHaikiDate.Name = "RadioButtonHaikiDate"
        Me.RadioButtonHaikiDate.Size = New System.Drawing.Size(107, 16)
        Me.RadioButtonHaikiDate.TabIndex = 2
        Me.RadioButtonHaikiDate.Text = "廃棄予定日指定"
        Me.RadioButtonHaikiDate.UseVisualStyleBackColor = True
        '
        'TextBoxHaikiDate
        '
        Me.TextBoxHaikiDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxHaikiDate.Location = New System.Drawing.Point(150, 54)
        Me.TextBoxHaikiDate.MaxLength = 12
        Me.TextBoxHaikiDate.Name = "TextBoxHaikiDate"
        Me.TextBoxHaikiDate.Size = New System.Drawing.Size(104, 19)
        Me.TextBoxHaikiDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(260, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(197, 12)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "までに廃棄予定日となる職員を表示"
        '
        'RadioButtonTaisyokuList
        '
        Me.RadioButtonTaisyokuList.AutoSize = True
        Me.RadioButtonTaisyokuList.Location = New System.Drawing.Point(24, 92)
        Me.RadioButtonTaisyokuList.Name = "RadioButtonTaisyokuList"
        Me.RadioButtonTaisyokuList.Size = New System.Drawing.Size(83, 16)
        Me.RadioButtonTaisyokuList.TabIndex = 4
        Me.RadioButtonTaisyokuList.Text = "退職者一覧"
        Me.RadioButtonTaisyokuList.UseVisualStyleBackColor = True
        '
        'PanelListMode
        '
        Me.PanelListMode.Controls.Add(Me.RadioButtonOrderTaisyoku)
        Me.PanelListMode.Controls.Add(Me.RadioButtonOrderHaiki)
        Me.PanelListMode.Location = New System.Drawing.Point(146, 86)
        Me.PanelListMode.Name = "PanelListMode"
        Me.PanelListMode.Size = New System.Drawing.Size(310, 28)
        Me.PanelListMode.TabIndex = 5
        '
        'RadioButtonOrderTaisyoku
        '
        Me.RadioButtonOrderTaisyoku.AutoSize = True
        Me.RadioButtonOrderTaisyoku.Location = New System.Drawing.Point(4, 6)
        Me.RadioButtonOrderTaisyoku.Name = "RadioButtonOrderTaisyoku"
        Me.RadioButtonOrderTaisyoku.Size = New System.Drawing.Size(71, 16)
        Me.RadioButtonOrderTaisyoku.TabIndex = 0
        Me.RadioButtonOrderTaisyoku.Text = "退職日順"
        Me.RadioButtonOrderTaisyoku.UseVisualStyleBackColor = True
        '
        'RadioButtonOrderHaiki
        '
        Me.RadioButtonOrderHaiki.AutoSize = True
        Me.RadioButtonOrderHaiki.Location = New System.Drawing.Point(110, 6)
        Me.RadioButtonOrderHaiki.Name = "RadioButtonOrderHaiki"
        Me.RadioButtonOrderHaiki.Size = New System.Drawing.Size(95, 16)
        Me.RadioButtonOrderHaiki.TabIndex = 1
        Me.RadioButtonOrderHaiki.Text = "廃棄予定日順"
        Me.RadioButtonOrderHaiki.UseVisualStyleBackColor = True
        '
        'CheckBoxSetDate
        '
        Me.CheckBoxSetDate.AutoSize = True
        Me.CheckBoxSetDate.Location = New System.Drawing.Point(24, 140)
        Me.CheckBoxSetDate.Name = "CheckBoxSetDate"
        Me.CheckBoxSetDate.Size = New System.Drawing.Size(222, 16)
        Me.CheckBoxSetDate.TabIndex = 6
        Me.CheckBoxSetDate.Text = "次回も今回の日付を表示する"
        Me.CheckBoxSetDate.UseVisualStyleBackColor = True
        '
        'FormSyokuinTaisyoku
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(480, 280)
        Me.Controls.Add(Me.PanelClient)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelTop)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSyokuinTaisyoku"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "退職者情報"
        Me.PanelTop.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PanelClient.ResumeLayout(False)
        Me.PanelClient.PerformLayout()
        Me.PanelListMode.ResumeLayout(False)
        Me.PanelListMode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents LabelHelp As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents PanelClient As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonTaisyokuDate As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxTaisyokuDate As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonHaikiDate As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxHaikiDate As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonTaisyokuList As System.Windows.Forms.RadioButton
    Friend WithEvents PanelListMode As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonOrderTaisyoku As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOrderHaiki As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxSetDate As System.Windows.Forms.CheckBox

End Class
