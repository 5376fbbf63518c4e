<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSyokuinTaisyokuList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSyokuinTaisyokuList))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.LabelKensakuJouken = New System.Windows.Forms.Label()
        Me.ButtonReturn = New System.Windows.Forms.Button()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonHaiki = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ButtonAllDeSelect = New System.Windows.Forms.Button()
        Me.ButtonAllSelect = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LabelDisplayCount = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.gridList = New System.Windows.Forms.DataGridView()
        Me.Column5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelTop.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        CType(Me.gridList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.LabelKensakuJouken)
        Me.PanelTop.Controls.Add(Me.ButtonReturn)
        Me.PanelTop.Controls.Add(Me.ButtonPrint)
        Me.PanelTop.Controls.Add(Me.ButtonHaiki)
        Me.PanelTop.Controls.Add(Me.ButtonClose)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(956, 40)
        Me.PanelTop.TabIndex = 1
        '
        'LabelKensakuJouken
        '
        Me.LabelKensakuJouken.AutoSize = True
        Me.LabelKensakuJouken.BackColor = System.Drawing.Color.Transparent
        Me.LabelKensakuJouken.ForeColor = System.Drawing.Color.RoyalBlue
        Me.LabelKensakuJouken.Location = New System.Drawing.Point(12, 13)
        Me.LabelKensakuJouken.Name = "LabelKensakuJouken"
        Me.LabelKensakuJouken.Size = New System.Drawing.Size(38, 12)
        Me.LabelKensakuJouken.TabIndex = 8
        Me.LabelKensakuJouken.Text = "Label2"
        '
        'ButtonReturn
        '
        Me.ButtonReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonReturn.Location = New System.Drawing.Point(746, 4)
        Me.ButtonReturn.Name = "ButtonReturn"
        Me.ButtonReturn.Size = New System.Drawing.Size(90, 30)
        Me.ButtonReturn.TabIndex = 7
        Me.ButtonReturn.TabStop = False
        Me.ButtonReturn.Text = "戻る"
        Me.ButtonReturn.UseVisualStyleBackColor = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPrint.Image = CType(resources.GetObject("ButtonPrint.Image"), System.Drawing.Image)
        Me.ButtonPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonPrint.Location = New System.Drawing.Point(465, 4)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.ButtonPrint.Size = New System.Drawing.Size(90, 30)
        Me.ButtonPrint.TabIndex = 6
        Me.ButtonPrint.TabStop = False
        Me.ButtonPrint.Text = "印　刷"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonHaiki
        '
        Me.ButtonHaiki.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonHaiki.Image = CType(resources.GetObject("ButtonHaiki.Image"), System.Drawing.Image)
        Me.ButtonHaiki.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHaiki.Location = New System.Drawing.Point(561, 4)
        Me.ButtonHaiki.Name = "ButtonHaiki"
        Me.ButtonHaiki.Padding = New System.Windows.Forms.Padding(4, 0, 8, 0)
        Me.ButtonHaiki.Size = New System.Drawing.Size(90, 30)
        Me.ButtonHaiki.TabIndex = 3
        Me.ButtonHaiki.TabStop = False
        Me.ButtonHaiki.Text = "廃　棄"
        Me.ButtonHaiki.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonHaiki.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Location = New System.Drawing.Point(842, 4)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(90, 30)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "メニュー(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Honeydew
        Me.Panel3.Controls.Add(Me.ButtonAllDeSelect)
        Me.Panel3.Controls.Add(Me.ButtonAllSelect)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(956, 35)
        Me.Panel3.TabIndex = 6
        '
        'ButtonAllDeSelect
        '
        Me.ButtonAllDeSelect.Image = CType(resources.GetObject("ButtonAllDeSelect.Image"), System.Drawing.Image)
        Me.ButtonAllDeSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAllDeSelect.Location = New System.Drawing.Point(114, 4)
        Me.ButtonAllDeSelect.Name = "ButtonAllDeSelect"
        Me.ButtonAllDeSelect.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.ButtonAllDeSelect.Size = New System.Drawing.Size(85, 28)
        Me.ButtonAllDeSelect.TabIndex = 6
        Me.ButtonAllDeSelect.Text = "全解除"
        Me.ButtonAllDeSelect.UseVisualStyleBackColor = True
        '
        'ButtonAllSelect
        '
        Me.ButtonAllSelect.Image = CType(resources.GetObject("ButtonAllSelect.Image"), System.Drawing.Image)
        Me.ButtonAllSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAllSelect.Location = New System.Drawing.Point(12, 4)
        Me.ButtonAllSelect.Name = "ButtonAllSelect"
        Me.ButtonAllSelect.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.ButtonAllSelect.Size = New System.Drawing.Size(85, 28)
        Me.ButtonAllSelect.TabIndex = 5
        Me.ButtonAllSelect.Text = "全選択"
        Me.ButtonAllSelect.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LabelDisplayCount)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(806, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(150, 35)
        Me.Panel4.TabIndex = 4
        '
        'LabelDisplayCount
        '
        Me.LabelDisplayCount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LabelDisplayCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDisplayCount.Location = New System.Drawing.Point(64, 7)
        Me.LabelDisplayCount.Name = "LabelDisplayCount"
        Me.LabelDisplayCount.Size = New System.Drawing.Size(62, 22)
        Me.LabelDisplayCount.TabIndex = 1
        Me.LabelDisplayCount.Text = "100 件"
        Me.LabelDisplayCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.DarkGoldenrod
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "表示件数"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.gridList)
        Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrid.Location = New System.Drawing.Point(0, 75)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelGrid.Size = New System.Drawing.Size(956, 549)
        Me.PanelGrid.TabIndex = 7
        '
        'gridList
        '
        Me.gridList.AllowUserToAddRows = False
        Me.gridList.AllowUserToDeleteRows = False
        Me.gridList.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gridList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.gridList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column5, Me.Column1, Me.Column10, Me.Column2, Me.Column9, Me.Column6, Me.Column7, Me.Column8, Me.Column3, Me.Column4})
        Me.gridList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridList.Location = New System.Drawing.Point(4, 4)
        Me.gridList.Name = "gridList"
        Me.gridList.RowHeadersVisible = False
        Me.gridList.RowTemplate.Height = 21
        Me.gridList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridList.Size = New System.Drawing.Size(948, 541)
        Me.gridList.TabIndex = 0
        '
        'Column5
        '
        Me.Column5.HeaderText = ""
        Me.Column5.Name = "Column5"
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column5.Width = 40
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "職員ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 80
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "所属名"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 140
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "氏名"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 140
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "生年月日"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 84
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "入職年月日"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 84
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "退職年月日"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 84
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "破棄予定日"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 84
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn8.HeaderText = "個人番号"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn9.HeaderText = "経過年数"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 80
        '
        'Column1
        '
        Me.Column1.HeaderText = "職員ID"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 80
        '
        'Column10
        '
        Me.Column10.HeaderText = "所属名"
        Me.Column10.Name = "Column10"
        Me.Column10.Width = 140
        '
        'Column2
        '
        Me.Column2.HeaderText = "氏名"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 140
        '
        'Column9
        '
        Me.Column9.HeaderText = "生年月日"
        Me.Column9.Name = "Column9"
        Me.Column9.Width = 84
        '
        'Column6
        '
        Me.Column6.HeaderText = "入職年月日"
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 84
        '
        'Column7
        '
        Me.Column7.HeaderText = "退職年月日"
        Me.Column7.Name = "Column7"
        Me.Column7.Width = 84
        '
        'Column8
        '
        Me.Column8.HeaderText = "破棄予定日"
        Me.Column8.Name = "Column8"
        Me.Column8.Width = 84
        '
        'Column3
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column3.HeaderText = "個人番号"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle9
        Me.Column4.HeaderText = "経過年数"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 80
        '
        'FormSyokuinTaisyokuList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(956, 624)
        Me.Controls.Add(Me.PanelGrid)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.Name = "FormSyokuinTaisyokuList"
        Me.Text = "FormTaisyokuSyokuinList"
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        CType(Me.gridList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonHaiki As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LabelDisplayCount As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents gridList As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonReturn As System.Windows.Forms.Button
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LabelKensakuJouken As System.Windows.Forms.Label
    Friend WithEvents ButtonAllDeSelect As System.Windows.Forms.Button
    Friend WithEvents ButtonAllSelect As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
