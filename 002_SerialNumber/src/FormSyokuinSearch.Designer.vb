<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSyokuinSearch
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
        Me.PanelInput = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxSearch = New System.Windows.Forms.TextBox()
        Me.ButtonSearch = New System.Windows.Forms.Button()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.gridList = New System.Windows.Forms.DataGridView()
        Me.ColumnSyokuinID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSyokuinName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnBirthDay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSyozokuName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnTaisyokuDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelTop.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelInput.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        CType(Me.gridList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.BackColor = System.Drawing.Color.White
        Me.PanelTop.Controls.Add(Me.LabelHelp)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(561, 40)
        Me.PanelTop.TabIndex = 27
        '
        'LabelHelp
        '
        Me.LabelHelp.ForeColor = System.Drawing.Color.Maroon
        Me.LabelHelp.Location = New System.Drawing.Point(12, 8)
        Me.LabelHelp.Name = "LabelHelp"
        Me.LabelHelp.Size = New System.Drawing.Size(520, 24)
        Me.LabelHelp.TabIndex = 1
        Me.LabelHelp.Text = "職員IDまたは氏名・フリガナの一部を入力して検索してください。"
        Me.LabelHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonOk)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 364)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(561, 46)
        Me.Panel1.TabIndex = 28
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(344, 6)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(90, 30)
        Me.ButtonOk.TabIndex = 3
        Me.ButtonOk.Text = "選択"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(451, 6)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(90, 30)
        Me.ButtonClose.TabIndex = 4
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "キャンセル(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'PanelInput
        '
        Me.PanelInput.Controls.Add(Me.Label1)
        Me.PanelInput.Controls.Add(Me.TextBoxSearch)
        Me.PanelInput.Controls.Add(Me.ButtonSearch)
        Me.PanelInput.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelInput.Location = New System.Drawing.Point(0, 40)
        Me.PanelInput.Name = "PanelInput"
        Me.PanelInput.Size = New System.Drawing.Size(561, 44)
        Me.PanelInput.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "検索文字"
        '
        'TextBoxSearch
        '
        Me.TextBoxSearch.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxSearch.Location = New System.Drawing.Point(90, 13)
        Me.TextBoxSearch.MaxLength = 40
        Me.TextBoxSearch.Name = "TextBoxSearch"
        Me.TextBoxSearch.Size = New System.Drawing.Size(270, 19)
        Me.TextBoxSearch.TabIndex = 1
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Location = New System.Drawing.Point(370, 9)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(75, 26)
        Me.ButtonSearch.TabIndex = 2
        Me.ButtonSearch.Text = "検索"
        Me.ButtonSearch.UseVisualStyleBackColor = True
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.gridList)
        Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrid.Location = New System.Drawing.Point(0, 84)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Padding = New System.Windows.Forms.Padding(2)
        Me.PanelGrid.Size = New System.Drawing.Size(561, 280)
        Me.PanelGrid.TabIndex = 1
        '
        'gridList
        '
        Me.gridList.AllowUserToAddRows = False
        Me.gridList.AllowUserToDeleteRows = False
        Me.gridList.AllowUserToResizeRows = False
        Me.gridList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnSyokuinID, Me.ColumnSyokuinName, Me.ColumnBirthDay, Me.ColumnSyozokuName, Me.ColumnTaisyokuDate})
        Me.gridList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridList.Location = New System.Drawing.Point(2, 2)
        Me.gridList.MultiSelect = False
        Me.gridList.Name = "gridList"
        Me.gridList.ReadOnly = True
        Me.gridList.RowHeadersVisible = False
        Me.gridList.RowTemplate.Height = 21
        Me.gridList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridList.Size = New System.Drawing.Size(557, 276)
        Me.gridList.TabIndex = 0
        '
        'ColumnSyokuinID
        '
        Me.ColumnSyokuinID.HeaderText = "職員ID"
        Me.ColumnSyokuinID.Name = "ColumnSyokuinID"
        Me.ColumnSyokuinID.ReadOnly = True
        Me.ColumnSyokuinID.Width = 70
        '
        'ColumnSyokuinName
        '
        Me.ColumnSyokuinName.HeaderText = "氏名"
        Me.ColumnSyokuinName.Name = "ColumnSyokuinName"
        Me.ColumnSyokuinName.ReadOnly = True
        Me.ColumnSyokuinName.Width = 140
        '
        'ColumnBirthDay
        '
        Me.ColumnBirthDay.HeaderText = "生年月日"
        Me.ColumnBirthDay.Name = "ColumnBirthDay"
        Me.ColumnBirthDay.ReadOnly = True
        Me.ColumnBirthDay.Width = 90
        '
        'ColumnSyozokuName
        '
        Me.ColumnSyozokuName.HeaderText = "所属"
        Me.ColumnSyozokuName.Name = "ColumnSyozokuName"
        Me.ColumnSyozokuName.ReadOnly = True
        Me.ColumnSyozokuName.Width = 140
        '
        'ColumnTaisyokuDate
        '
        Me.ColumnTaisyokuDate.HeaderText = "退職日"
        Me.ColumnTaisyokuDate.Name = "ColumnTaisyokuDate"
        Me.ColumnTaisyokuDate.ReadOnly = True
        Me.ColumnTaisyokuDate.Width = 90
        '
        'FormSyokuinSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(561, 410)
        Me.Controls.Add(Me.PanelGrid)
        Me.Controls.Add(Me.PanelInput)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelTop)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSyokuinSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "職員検索"
        Me.PanelTop.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PanelInput.ResumeLayout(False)
        Me.PanelInput.PerformLayout()
        Me.PanelGrid.ResumeLayout(False)
        CType(Me.gridList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents LabelHelp As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents PanelInput As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSearch As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents gridList As System.Windows.Forms.DataGridView
    Friend WithEvents ColumnSyokuinID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSyokuinName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnBirthDay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSyozokuName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnTaisyokuDate As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
