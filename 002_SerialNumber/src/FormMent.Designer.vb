<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMent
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ButtonDatabaseInit = New System.Windows.Forms.Button
        Me.ButtonDatabaseRef = New System.Windows.Forms.Button
        Me.TextBoxDatabaseName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonDatabaseInit)
        Me.GroupBox1.Controls.Add(Me.ButtonDatabaseRef)
        Me.GroupBox1.Controls.Add(Me.TextBoxDatabaseName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(402, 86)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "データベース初期化"
        '
        'ButtonDatabaseInit
        '
        Me.ButtonDatabaseInit.Location = New System.Drawing.Point(32, 63)
        Me.ButtonDatabaseInit.Name = "ButtonDatabaseInit"
        Me.ButtonDatabaseInit.Size = New System.Drawing.Size(82, 22)
        Me.ButtonDatabaseInit.TabIndex = 3
        Me.ButtonDatabaseInit.Text = "初期化実行"
        Me.ButtonDatabaseInit.UseVisualStyleBackColor = True
        '
        'ButtonDatabaseRef
        '
        Me.ButtonDatabaseRef.Location = New System.Drawing.Point(336, 34)
        Me.ButtonDatabaseRef.Name = "ButtonDatabaseRef"
        Me.ButtonDatabaseRef.Size = New System.Drawing.Size(60, 27)
        Me.ButtonDatabaseRef.TabIndex = 2
        Me.ButtonDatabaseRef.Text = "参照"
        Me.ButtonDatabaseRef.UseVisualStyleBackColor = True
        '
        'TextBoxDatabaseName
        '
        Me.TextBoxDatabaseName.Location = New System.Drawing.Point(29, 42)
        Me.TextBoxDatabaseName.Name = "TextBoxDatabaseName"
        Me.TextBoxDatabaseName.Size = New System.Drawing.Size(306, 19)
        Me.TextBoxDatabaseName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "データベース"
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(358, 263)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(60, 27)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.Text = "閉じる"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'FormMent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 302)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FormMent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "メンテナンスモード"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonDatabaseRef As System.Windows.Forms.Button
    Friend WithEvents TextBoxDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonDatabaseInit As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
