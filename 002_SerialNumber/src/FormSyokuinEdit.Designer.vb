Partial Class FormSyokuinEdit
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSyokuinEdit))
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelKihon = New System.Windows.Forms.Panel()
        Me.LabelTaisyokuDate = New System.Windows.Forms.Label()
        Me.LabelNyusyokuDate = New System.Windows.Forms.Label()
        Me.LabelSyokuinBirthDay = New System.Windows.Forms.Label()
        Me.LabelSyokuinSex = New System.Windows.Forms.Label()
        Me.LabelSyokuinName = New System.Windows.Forms.Label()
        Me.LabelSyokuinID = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxSyokuinMyNumber = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PanelMyNumber = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBoxMimotoSonota = New System.Windows.Forms.TextBox()
        Me.PanelNoMimotoKakunin = New System.Windows.Forms.Panel()
        Me.TextBoxMikakuninSonota = New System.Windows.Forms.TextBox()
        Me.CheckBoxMimotoSonota = New System.Windows.Forms.CheckBox()
        Me.CheckBoxKouki = New System.Windows.Forms.CheckBox()
        Me.CheckBoxNenkin = New System.Windows.Forms.CheckBox()
        Me.CheckBoxJuminHyou = New System.Windows.Forms.CheckBox()
        Me.CheckBoxKenkouHoken = New System.Windows.Forms.CheckBox()
        Me.LabelDigit = New System.Windows.Forms.Label()
        Me.PanelHaiki = New System.Windows.Forms.Panel()
        Me.RadioButtonHaiki = New System.Windows.Forms.RadioButton()
        Me.RadioButtonHaikiNone = New System.Windows.Forms.RadioButton()
        Me.TextBoxHaikiDate = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBoxMikakuninRiyu = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelHaigusya = New System.Windows.Forms.Panel()
        Me.CheckBoxHaigusyaHikyoju = New System.Windows.Forms.CheckBox()
        Me.PanelHaigusyaSyougai = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PanelHaigusyaSelect = New System.Windows.Forms.FlowLayoutPanel()
        Me.RadioButtonNoHaigusya = New System.Windows.Forms.RadioButton()
        Me.RadioButtonNoneHaigusyaKoujo = New System.Windows.Forms.RadioButton()
        Me.RadioButtonHaigusyaKoujo = New System.Windows.Forms.RadioButton()
        Me.RadioButtonHaigusyaTokubetsu = New System.Windows.Forms.RadioButton()
        Me.TextBoxHaigusyaFurigana = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBoxHaigusyaMyNumber = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxHaigusyaBirthDay = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxHaigusyaName = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PanelKazoku = New System.Windows.Forms.Panel()
        Me.PanelKazokuButton = New System.Windows.Forms.FlowLayoutPanel()
        Me.ButtonKazokuUp = New System.Windows.Forms.Button()
        Me.ButtonKazokuDown = New System.Windows.Forms.Button()
        Me.ButtonKazokuDelete = New System.Windows.Forms.Button()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.PanelKihonTitle = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PanelHaigusyaTitle = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PanelKazokuTitle = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.gridKazoku = New SerialNumber.DataGridViewEx()
        Me.Column6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComboBoxHaigusyaDoukyo = New SerialNumber.ComboBoxEx()
        Me.ComboBoxHaigusyaSyougai = New SerialNumber.ComboBoxEx()
        Me.ComboBoxHaigusyaRoujinKubun = New SerialNumber.ComboBoxEx()
        Me.ComboBoxIdent = New SerialNumber.ComboBoxEx()
        Me.ComboBoxKakunin = New SerialNumber.ComboBoxEx()
        Me.RadioButtonHaigusyaDouitu = New System.Windows.Forms.RadioButton()
        Me.PanelKihon.SuspendLayout()
        Me.PanelMyNumber.SuspendLayout()
        Me.PanelNoMimotoKakunin.SuspendLayout()
        Me.PanelHaiki.SuspendLayout()
        Me.PanelHaigusya.SuspendLayout()
        Me.PanelHaigusyaSyougai.SuspendLayout()
        Me.PanelHaigusyaSelect.SuspendLayout()
        Me.PanelKazoku.SuspendLayout()
        Me.PanelKazokuButton.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.PanelKihonTitle.SuspendLayout()
        Me.PanelHaigusyaTitle.SuspendLayout()
        Me.PanelKazokuTitle.SuspendLayout()
        CType(Me.gridKazoku, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(56, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "職員ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(279, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "職員氏名"
        '
        'PanelKihon
        '
        Me.PanelKihon.BackColor = System.Drawing.Color.Azure
        Me.PanelKihon.Controls.Add(Me.LabelTaisyokuDate)
        Me.PanelKihon.Controls.Add(Me.LabelNyusyokuDate)
        Me.PanelKihon.Controls.Add(Me.LabelSyokuinBirthDay)
        Me.PanelKihon.Controls.Add(Me.LabelSyokuinSex)
        Me.PanelKihon.Controls.Add(Me.LabelSyokuinName)
        Me.PanelKihon.Controls.Add(Me.LabelSyokuinID)
        Me.PanelKihon.Controls.Add(Me.Label6)
        Me.PanelKihon.Controls.Add(Me.Label5)
        Me.PanelKihon.Controls.Add(Me.Label4)
        Me.PanelKihon.Controls.Add(Me.Label3)
        Me.PanelKihon.Controls.Add(Me.Label2)
        Me.PanelKihon.Controls.Add(Me.Label1)
        Me.PanelKihon.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelKihon.Location = New System.Drawing.Point(0, 60)
        Me.PanelKihon.Name = "PanelKihon"
        Me.PanelKihon.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelKihon.Size = New System.Drawing.Size(986, 77)
        Me.PanelKihon.TabIndex = 8
        '
        'LabelTaisyokuDate
        '
        Me.LabelTaisyokuDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelTaisyokuDate.Location = New System.Drawing.Point(338, 54)
        Me.LabelTaisyokuDate.Name = "LabelTaisyokuDate"
        Me.LabelTaisyokuDate.Size = New System.Drawing.Size(147, 20)
        Me.LabelTaisyokuDate.TabIndex = 13
        Me.LabelTaisyokuDate.Text = "Label21"
        Me.LabelTaisyokuDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNyusyokuDate
        '
        Me.LabelNyusyokuDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelNyusyokuDate.Location = New System.Drawing.Point(102, 54)
        Me.LabelNyusyokuDate.Name = "LabelNyusyokuDate"
        Me.LabelNyusyokuDate.Size = New System.Drawing.Size(147, 20)
        Me.LabelNyusyokuDate.TabIndex = 12
        Me.LabelNyusyokuDate.Text = "Label20"
        Me.LabelNyusyokuDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSyokuinBirthDay
        '
        Me.LabelSyokuinBirthDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSyokuinBirthDay.Location = New System.Drawing.Point(338, 29)
        Me.LabelSyokuinBirthDay.Name = "LabelSyokuinBirthDay"
        Me.LabelSyokuinBirthDay.Size = New System.Drawing.Size(147, 20)
        Me.LabelSyokuinBirthDay.TabIndex = 11
        Me.LabelSyokuinBirthDay.Text = "Label19"
        Me.LabelSyokuinBirthDay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSyokuinSex
        '
        Me.LabelSyokuinSex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSyokuinSex.Location = New System.Drawing.Point(102, 29)
        Me.LabelSyokuinSex.Name = "LabelSyokuinSex"
        Me.LabelSyokuinSex.Size = New System.Drawing.Size(80, 20)
        Me.LabelSyokuinSex.TabIndex = 10
        Me.LabelSyokuinSex.Text = "Label18"
        Me.LabelSyokuinSex.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSyokuinName
        '
        Me.LabelSyokuinName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSyokuinName.Location = New System.Drawing.Point(338, 4)
        Me.LabelSyokuinName.Name = "LabelSyokuinName"
        Me.LabelSyokuinName.Size = New System.Drawing.Size(219, 20)
        Me.LabelSyokuinName.TabIndex = 9
        Me.LabelSyokuinName.Text = "Label18"
        Me.LabelSyokuinName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSyokuinID
        '
        Me.LabelSyokuinID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSyokuinID.Location = New System.Drawing.Point(102, 4)
        Me.LabelSyokuinID.Name = "LabelSyokuinID"
        Me.LabelSyokuinID.Size = New System.Drawing.Size(80, 20)
        Me.LabelSyokuinID.TabIndex = 8
        Me.LabelSyokuinID.Text = "Label18"
        Me.LabelSyokuinID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(269, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "退職年月日"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "入職年月日"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(66, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "性別"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(279, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "生年月日"
        '
        'TextBoxSyokuinMyNumber
        '
        Me.TextBoxSyokuinMyNumber.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxSyokuinMyNumber.Location = New System.Drawing.Point(101, 5)
        Me.TextBoxSyokuinMyNumber.MaxLength = 12
        Me.TextBoxSyokuinMyNumber.Name = "TextBoxSyokuinMyNumber"
        Me.TextBoxSyokuinMyNumber.Size = New System.Drawing.Size(104, 19)
        Me.TextBoxSyokuinMyNumber.TabIndex = 0
        Me.TextBoxSyokuinMyNumber.Text = "123456789012"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(42, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "個人番号"
        '
        'PanelMyNumber
        '
        Me.PanelMyNumber.BackColor = System.Drawing.Color.Azure
        Me.PanelMyNumber.Controls.Add(Me.Label23)
        Me.PanelMyNumber.Controls.Add(Me.Label22)
        Me.PanelMyNumber.Controls.Add(Me.TextBoxMimotoSonota)
        Me.PanelMyNumber.Controls.Add(Me.PanelNoMimotoKakunin)
        Me.PanelMyNumber.Controls.Add(Me.LabelDigit)
        Me.PanelMyNumber.Controls.Add(Me.PanelHaiki)
        Me.PanelMyNumber.Controls.Add(Me.TextBoxMikakuninRiyu)
        Me.PanelMyNumber.Controls.Add(Me.Label10)
        Me.PanelMyNumber.Controls.Add(Me.ComboBoxIdent)
        Me.PanelMyNumber.Controls.Add(Me.ComboBoxKakunin)
        Me.PanelMyNumber.Controls.Add(Me.Label9)
        Me.PanelMyNumber.Controls.Add(Me.Label8)
        Me.PanelMyNumber.Controls.Add(Me.TextBoxSyokuinMyNumber)
        Me.PanelMyNumber.Controls.Add(Me.Label7)
        Me.PanelMyNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMyNumber.Location = New System.Drawing.Point(0, 137)
        Me.PanelMyNumber.Name = "PanelMyNumber"
        Me.PanelMyNumber.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelMyNumber.Size = New System.Drawing.Size(986, 146)
        Me.PanelMyNumber.TabIndex = 12
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Tomato
        Me.Label23.Location = New System.Drawing.Point(126, 80)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(293, 12)
        Me.Label23.TabIndex = 29
        Me.Label23.Text = "写真付身分証書がない場合には２つ以上チェックしてください。"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(462, 58)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(36, 12)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "その他"
        '
        'TextBoxMimotoSonota
        '
        Me.TextBoxMimotoSonota.Location = New System.Drawing.Point(504, 55)
        Me.TextBoxMimotoSonota.Name = "TextBoxMimotoSonota"
        Me.TextBoxMimotoSonota.Size = New System.Drawing.Size(149, 19)
        Me.TextBoxMimotoSonota.TabIndex = 7
        '
        'PanelNoMimotoKakunin
        '
        Me.PanelNoMimotoKakunin.Controls.Add(Me.TextBoxMikakuninSonota)
        Me.PanelNoMimotoKakunin.Controls.Add(Me.CheckBoxMimotoSonota)
        Me.PanelNoMimotoKakunin.Controls.Add(Me.CheckBoxKouki)
        Me.PanelNoMimotoKakunin.Controls.Add(Me.CheckBoxNenkin)
        Me.PanelNoMimotoKakunin.Controls.Add(Me.CheckBoxJuminHyou)
        Me.PanelNoMimotoKakunin.Controls.Add(Me.CheckBoxKenkouHoken)
        Me.PanelNoMimotoKakunin.Location = New System.Drawing.Point(124, 77)
        Me.PanelNoMimotoKakunin.Name = "PanelNoMimotoKakunin"
        Me.PanelNoMimotoKakunin.Size = New System.Drawing.Size(850, 37)
        Me.PanelNoMimotoKakunin.TabIndex = 8
        '
        'TextBoxMikakuninSonota
        '
        Me.TextBoxMikakuninSonota.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxMikakuninSonota.Location = New System.Drawing.Point(689, 15)
        Me.TextBoxMikakuninSonota.MaxLength = 30
        Me.TextBoxMikakuninSonota.Name = "TextBoxMikakuninSonota"
        Me.TextBoxMikakuninSonota.Size = New System.Drawing.Size(149, 19)
        Me.TextBoxMikakuninSonota.TabIndex = 5
        Me.TextBoxMikakuninSonota.Text = "１２３４５６７８９０１２３４５"
        '
        'CheckBoxMimotoSonota
        '
        Me.CheckBoxMimotoSonota.AutoSize = True
        Me.CheckBoxMimotoSonota.Location = New System.Drawing.Point(628, 18)
        Me.CheckBoxMimotoSonota.Name = "CheckBoxMimotoSonota"
        Me.CheckBoxMimotoSonota.Size = New System.Drawing.Size(55, 16)
        Me.CheckBoxMimotoSonota.TabIndex = 4
        Me.CheckBoxMimotoSonota.Text = "その他"
        Me.CheckBoxMimotoSonota.UseVisualStyleBackColor = True
        '
        'CheckBoxKouki
        '
        Me.CheckBoxKouki.AutoSize = True
        Me.CheckBoxKouki.Location = New System.Drawing.Point(441, 18)
        Me.CheckBoxKouki.Name = "CheckBoxKouki"
        Me.CheckBoxKouki.Size = New System.Drawing.Size(168, 16)
        Me.CheckBoxKouki.TabIndex = 3
        Me.CheckBoxKouki.Text = "後期高齢者医療被保険者証"
        Me.CheckBoxKouki.UseVisualStyleBackColor = True
        '
        'CheckBoxNenkin
        '
        Me.CheckBoxNenkin.AutoSize = True
        Me.CheckBoxNenkin.Location = New System.Drawing.Point(351, 18)
        Me.CheckBoxNenkin.Name = "CheckBoxNenkin"
        Me.CheckBoxNenkin.Size = New System.Drawing.Size(72, 16)
        Me.CheckBoxNenkin.TabIndex = 2
        Me.CheckBoxNenkin.Text = "年金手帳"
        Me.CheckBoxNenkin.UseVisualStyleBackColor = True
        '
        'CheckBoxJuminHyou
        '
        Me.CheckBoxJuminHyou.AutoSize = True
        Me.CheckBoxJuminHyou.Location = New System.Drawing.Point(147, 18)
        Me.CheckBoxJuminHyou.Name = "CheckBoxJuminHyou"
        Me.CheckBoxJuminHyou.Size = New System.Drawing.Size(186, 16)
        Me.CheckBoxJuminHyou.TabIndex = 1
        Me.CheckBoxJuminHyou.Text = "住民票・住民票記載事項証明書"
        Me.CheckBoxJuminHyou.UseVisualStyleBackColor = True
        '
        'CheckBoxKenkouHoken
        '
        Me.CheckBoxKenkouHoken.AutoSize = True
        Me.CheckBoxKenkouHoken.Location = New System.Drawing.Point(3, 18)
        Me.CheckBoxKenkouHoken.Name = "CheckBoxKenkouHoken"
        Me.CheckBoxKenkouHoken.Size = New System.Drawing.Size(132, 16)
        Me.CheckBoxKenkouHoken.TabIndex = 0
        Me.CheckBoxKenkouHoken.Text = "健康保険被保険者証"
        Me.CheckBoxKenkouHoken.UseVisualStyleBackColor = True
        '
        'LabelDigit
        '
        Me.LabelDigit.AutoSize = True
        Me.LabelDigit.ForeColor = System.Drawing.Color.DarkGreen
        Me.LabelDigit.Location = New System.Drawing.Point(207, 8)
        Me.LabelDigit.Name = "LabelDigit"
        Me.LabelDigit.Size = New System.Drawing.Size(44, 12)
        Me.LabelDigit.TabIndex = 25
        Me.LabelDigit.Text = "Label18"
        '
        'PanelHaiki
        '
        Me.PanelHaiki.Controls.Add(Me.RadioButtonHaiki)
        Me.PanelHaiki.Controls.Add(Me.RadioButtonHaikiNone)
        Me.PanelHaiki.Controls.Add(Me.TextBoxHaikiDate)
        Me.PanelHaiki.Controls.Add(Me.Label17)
        Me.PanelHaiki.Location = New System.Drawing.Point(266, 0)
        Me.PanelHaiki.Name = "PanelHaiki"
        Me.PanelHaiki.Size = New System.Drawing.Size(373, 28)
        Me.PanelHaiki.TabIndex = 1
        '
        'RadioButtonHaiki
        '
        Me.RadioButtonHaiki.AutoSize = True
        Me.RadioButtonHaiki.Location = New System.Drawing.Point(173, 7)
        Me.RadioButtonHaiki.Name = "RadioButtonHaiki"
        Me.RadioButtonHaiki.Size = New System.Drawing.Size(59, 16)
        Me.RadioButtonHaiki.TabIndex = 1
        Me.RadioButtonHaiki.TabStop = True
        Me.RadioButtonHaiki.Text = "廃棄日"
        Me.RadioButtonHaiki.UseVisualStyleBackColor = True
        '
        'RadioButtonHaikiNone
        '
        Me.RadioButtonHaikiNone.AutoSize = True
        Me.RadioButtonHaikiNone.Location = New System.Drawing.Point(81, 6)
        Me.RadioButtonHaikiNone.Name = "RadioButtonHaikiNone"
        Me.RadioButtonHaikiNone.Size = New System.Drawing.Size(59, 16)
        Me.RadioButtonHaikiNone.TabIndex = 0
        Me.RadioButtonHaikiNone.TabStop = True
        Me.RadioButtonHaikiNone.Text = "未設定"
        Me.RadioButtonHaikiNone.UseVisualStyleBackColor = True
        '
        'TextBoxHaikiDate
        '
        Me.TextBoxHaikiDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxHaikiDate.Location = New System.Drawing.Point(238, 5)
        Me.TextBoxHaikiDate.MaxLength = 12
        Me.TextBoxHaikiDate.Name = "TextBoxHaikiDate"
        Me.TextBoxHaikiDate.Size = New System.Drawing.Size(104, 19)
        Me.TextBoxHaikiDate.TabIndex = 2
        Me.TextBoxHaikiDate.Text = "123456789012"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "破棄予定"
        '
        'TextBoxMikakuninRiyu
        '
        Me.TextBoxMikakuninRiyu.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxMikakuninRiyu.Location = New System.Drawing.Point(102, 121)
        Me.TextBoxMikakuninRiyu.MaxLength = 100
        Me.TextBoxMikakuninRiyu.Name = "TextBoxMikakuninRiyu"
        Me.TextBoxMikakuninRiyu.Size = New System.Drawing.Size(508, 19)
        Me.TextBoxMikakuninRiyu.TabIndex = 9
        Me.TextBoxMikakuninRiyu.Text = "１２３４５６７８９０１２３４５６７８９０"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 123)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 12)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "番号未確認理由"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(18, 58)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 12)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "身元確認手段"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 12)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "番号確認手段"
        '
        'PanelHaigusya
        '
        Me.PanelHaigusya.BackColor = System.Drawing.Color.Azure
        Me.PanelHaigusya.Controls.Add(Me.CheckBoxHaigusyaHikyoju)
        Me.PanelHaigusya.Controls.Add(Me.PanelHaigusyaSyougai)
        Me.PanelHaigusya.Controls.Add(Me.PanelHaigusyaSelect)
        Me.PanelHaigusya.Controls.Add(Me.TextBoxHaigusyaFurigana)
        Me.PanelHaigusya.Controls.Add(Me.Label18)
        Me.PanelHaigusya.Controls.Add(Me.ComboBoxHaigusyaRoujinKubun)
        Me.PanelHaigusya.Controls.Add(Me.TextBoxHaigusyaMyNumber)
        Me.PanelHaigusya.Controls.Add(Me.Label16)
        Me.PanelHaigusya.Controls.Add(Me.Label14)
        Me.PanelHaigusya.Controls.Add(Me.TextBoxHaigusyaBirthDay)
        Me.PanelHaigusya.Controls.Add(Me.Label12)
        Me.PanelHaigusya.Controls.Add(Me.TextBoxHaigusyaName)
        Me.PanelHaigusya.Controls.Add(Me.Label11)
        Me.PanelHaigusya.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHaigusya.Location = New System.Drawing.Point(0, 303)
        Me.PanelHaigusya.Name = "PanelHaigusya"
        Me.PanelHaigusya.Size = New System.Drawing.Size(986, 99)
        Me.PanelHaigusya.TabIndex = 13
        '
        'CheckBoxHaigusyaHikyoju
        '
        Me.CheckBoxHaigusyaHikyoju.AutoSize = True
        Me.CheckBoxHaigusyaHikyoju.Location = New System.Drawing.Point(688, 51)
        Me.CheckBoxHaigusyaHikyoju.Name = "CheckBoxHaigusyaHikyoju"
        Me.CheckBoxHaigusyaHikyoju.Size = New System.Drawing.Size(72, 16)
        Me.CheckBoxHaigusyaHikyoju.TabIndex = 7
        Me.CheckBoxHaigusyaHikyoju.Text = "非居住者"
        Me.CheckBoxHaigusyaHikyoju.UseVisualStyleBackColor = True
        '
        'PanelHaigusyaSyougai
        '
        Me.PanelHaigusyaSyougai.Controls.Add(Me.ComboBoxHaigusyaDoukyo)
        Me.PanelHaigusyaSyougai.Controls.Add(Me.Label15)
        Me.PanelHaigusyaSyougai.Controls.Add(Me.ComboBoxHaigusyaSyougai)
        Me.PanelHaigusyaSyougai.Controls.Add(Me.Label13)
        Me.PanelHaigusyaSyougai.Location = New System.Drawing.Point(275, 44)
        Me.PanelHaigusyaSyougai.Name = "PanelHaigusyaSyougai"
        Me.PanelHaigusyaSyougai.Size = New System.Drawing.Size(332, 26)
        Me.PanelHaigusyaSyougai.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(177, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "同居"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(18, 7)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "障害者"
        '
        'PanelHaigusyaSelect
        '
        Me.PanelHaigusyaSelect.Controls.Add(Me.RadioButtonNoHaigusya)
        Me.PanelHaigusyaSelect.Controls.Add(Me.RadioButtonNoneHaigusyaKoujo)
        Me.PanelHaigusyaSelect.Controls.Add(Me.RadioButtonHaigusyaKoujo)
        Me.PanelHaigusyaSelect.Controls.Add(Me.RadioButtonHaigusyaTokubetsu)
        Me.PanelHaigusyaSelect.Controls.Add(Me.RadioButtonHaigusyaDouitu)
        Me.PanelHaigusyaSelect.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHaigusyaSelect.Location = New System.Drawing.Point(0, 0)
        Me.PanelHaigusyaSelect.Name = "PanelHaigusyaSelect"
        Me.PanelHaigusyaSelect.Padding = New System.Windows.Forms.Padding(18, 0, 0, 0)
        Me.PanelHaigusyaSelect.Size = New System.Drawing.Size(986, 20)
        Me.PanelHaigusyaSelect.TabIndex = 15
        '
        'RadioButtonNoHaigusya
        '
        Me.RadioButtonNoHaigusya.AutoSize = True
        Me.RadioButtonNoHaigusya.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButtonNoHaigusya.ForeColor = System.Drawing.Color.DarkMagenta
        Me.RadioButtonNoHaigusya.Location = New System.Drawing.Point(36, 0)
        Me.RadioButtonNoHaigusya.Margin = New System.Windows.Forms.Padding(18, 0, 3, 0)
        Me.RadioButtonNoHaigusya.Name = "RadioButtonNoHaigusya"
        Me.RadioButtonNoHaigusya.Size = New System.Drawing.Size(78, 16)
        Me.RadioButtonNoHaigusya.TabIndex = 0
        Me.RadioButtonNoHaigusya.TabStop = True
        Me.RadioButtonNoHaigusya.Text = "配偶者なし"
        Me.RadioButtonNoHaigusya.UseVisualStyleBackColor = True
        '
        'RadioButtonNoneHaigusyaKoujo
        '
        Me.RadioButtonNoneHaigusyaKoujo.AutoSize = True
        Me.RadioButtonNoneHaigusyaKoujo.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButtonNoneHaigusyaKoujo.ForeColor = System.Drawing.Color.DarkMagenta
        Me.RadioButtonNoneHaigusyaKoujo.Location = New System.Drawing.Point(137, 0)
        Me.RadioButtonNoneHaigusyaKoujo.Margin = New System.Windows.Forms.Padding(20, 0, 3, 0)
        Me.RadioButtonNoneHaigusyaKoujo.Name = "RadioButtonNoneHaigusyaKoujo"
        Me.RadioButtonNoneHaigusyaKoujo.Size = New System.Drawing.Size(102, 16)
        Me.RadioButtonNoneHaigusyaKoujo.TabIndex = 1
        Me.RadioButtonNoneHaigusyaKoujo.TabStop = True
        Me.RadioButtonNoneHaigusyaKoujo.Text = "配偶者控除なし"
        Me.RadioButtonNoneHaigusyaKoujo.UseVisualStyleBackColor = True
        '
        'RadioButtonHaigusyaKoujo
        '
        Me.RadioButtonHaigusyaKoujo.AutoSize = True
        Me.RadioButtonHaigusyaKoujo.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButtonHaigusyaKoujo.Location = New System.Drawing.Point(262, 0)
        Me.RadioButtonHaigusyaKoujo.Margin = New System.Windows.Forms.Padding(20, 0, 3, 0)
        Me.RadioButtonHaigusyaKoujo.Name = "RadioButtonHaigusyaKoujo"
        Me.RadioButtonHaigusyaKoujo.Size = New System.Drawing.Size(83, 16)
        Me.RadioButtonHaigusyaKoujo.TabIndex = 2
        Me.RadioButtonHaigusyaKoujo.Text = "配偶者控除"
        Me.RadioButtonHaigusyaKoujo.UseVisualStyleBackColor = True
        '
        'RadioButtonHaigusyaTokubetsu
        '
        Me.RadioButtonHaigusyaTokubetsu.AutoSize = True
        Me.RadioButtonHaigusyaTokubetsu.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButtonHaigusyaTokubetsu.Location = New System.Drawing.Point(368, 0)
        Me.RadioButtonHaigusyaTokubetsu.Margin = New System.Windows.Forms.Padding(20, 0, 3, 0)
        Me.RadioButtonHaigusyaTokubetsu.Name = "RadioButtonHaigusyaTokubetsu"
        Me.RadioButtonHaigusyaTokubetsu.Size = New System.Drawing.Size(107, 16)
        Me.RadioButtonHaigusyaTokubetsu.TabIndex = 3
        Me.RadioButtonHaigusyaTokubetsu.TabStop = True
        Me.RadioButtonHaigusyaTokubetsu.Text = "配偶者特別控除"
        Me.RadioButtonHaigusyaTokubetsu.UseVisualStyleBackColor = True
        '
        'TextBoxHaigusyaFurigana
        '
        Me.TextBoxHaigusyaFurigana.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.TextBoxHaigusyaFurigana.Location = New System.Drawing.Point(338, 23)
        Me.TextBoxHaigusyaFurigana.MaxLength = 40
        Me.TextBoxHaigusyaFurigana.Name = "TextBoxHaigusyaFurigana"
        Me.TextBoxHaigusyaFurigana.Size = New System.Drawing.Size(185, 19)
        Me.TextBoxHaigusyaFurigana.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(292, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 12)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "フリガナ"
        '
        'TextBoxHaigusyaMyNumber
        '
        Me.TextBoxHaigusyaMyNumber.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxHaigusyaMyNumber.Location = New System.Drawing.Point(102, 72)
        Me.TextBoxHaigusyaMyNumber.MaxLength = 12
        Me.TextBoxHaigusyaMyNumber.Name = "TextBoxHaigusyaMyNumber"
        Me.TextBoxHaigusyaMyNumber.Size = New System.Drawing.Size(101, 19)
        Me.TextBoxHaigusyaMyNumber.TabIndex = 8
        Me.TextBoxHaigusyaMyNumber.Text = "123456789012"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(43, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "個人番号"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(31, 51)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 12)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "配偶者区分"
        '
        'TextBoxHaigusyaBirthDay
        '
        Me.TextBoxHaigusyaBirthDay.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxHaigusyaBirthDay.Location = New System.Drawing.Point(598, 23)
        Me.TextBoxHaigusyaBirthDay.MaxLength = 12
        Me.TextBoxHaigusyaBirthDay.Name = "TextBoxHaigusyaBirthDay"
        Me.TextBoxHaigusyaBirthDay.Size = New System.Drawing.Size(86, 19)
        Me.TextBoxHaigusyaBirthDay.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(539, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "生年月日"
        '
        'TextBoxHaigusyaName
        '
        Me.TextBoxHaigusyaName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxHaigusyaName.Location = New System.Drawing.Point(101, 23)
        Me.TextBoxHaigusyaName.MaxLength = 40
        Me.TextBoxHaigusyaName.Name = "TextBoxHaigusyaName"
        Me.TextBoxHaigusyaName.Size = New System.Drawing.Size(185, 19)
        Me.TextBoxHaigusyaName.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(66, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "氏名"
        '
        'PanelKazoku
        '
        Me.PanelKazoku.BackColor = System.Drawing.Color.Azure
        Me.PanelKazoku.Controls.Add(Me.gridKazoku)
        Me.PanelKazoku.Controls.Add(Me.PanelKazokuButton)
        Me.PanelKazoku.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelKazoku.Location = New System.Drawing.Point(0, 420)
        Me.PanelKazoku.Name = "PanelKazoku"
        Me.PanelKazoku.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelKazoku.Size = New System.Drawing.Size(986, 167)
        Me.PanelKazoku.TabIndex = 14
        '
        'PanelKazokuButton
        '
        Me.PanelKazokuButton.Controls.Add(Me.ButtonKazokuUp)
        Me.PanelKazokuButton.Controls.Add(Me.ButtonKazokuDown)
        Me.PanelKazokuButton.Controls.Add(Me.ButtonKazokuDelete)
        Me.PanelKazokuButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelKazokuButton.Location = New System.Drawing.Point(4, 4)
        Me.PanelKazokuButton.Name = "PanelKazokuButton"
        Me.PanelKazokuButton.Size = New System.Drawing.Size(978, 33)
        Me.PanelKazokuButton.TabIndex = 1
        '
        'ButtonKazokuUp
        '
        Me.ButtonKazokuUp.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ButtonKazokuUp.Image = CType(resources.GetObject("ButtonKazokuUp.Image"), System.Drawing.Image)
        Me.ButtonKazokuUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonKazokuUp.Location = New System.Drawing.Point(3, 3)
        Me.ButtonKazokuUp.Name = "ButtonKazokuUp"
        Me.ButtonKazokuUp.Padding = New System.Windows.Forms.Padding(4, 0, 8, 0)
        Me.ButtonKazokuUp.Size = New System.Drawing.Size(84, 27)
        Me.ButtonKazokuUp.TabIndex = 3
        Me.ButtonKazokuUp.TabStop = False
        Me.ButtonKazokuUp.Text = "上　へ"
        Me.ButtonKazokuUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonKazokuUp.UseVisualStyleBackColor = True
        '
        'ButtonKazokuDown
        '
        Me.ButtonKazokuDown.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ButtonKazokuDown.Image = CType(resources.GetObject("ButtonKazokuDown.Image"), System.Drawing.Image)
        Me.ButtonKazokuDown.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonKazokuDown.Location = New System.Drawing.Point(93, 3)
        Me.ButtonKazokuDown.Name = "ButtonKazokuDown"
        Me.ButtonKazokuDown.Padding = New System.Windows.Forms.Padding(4, 0, 8, 0)
        Me.ButtonKazokuDown.Size = New System.Drawing.Size(84, 27)
        Me.ButtonKazokuDown.TabIndex = 4
        Me.ButtonKazokuDown.TabStop = False
        Me.ButtonKazokuDown.Text = "下　へ"
        Me.ButtonKazokuDown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonKazokuDown.UseVisualStyleBackColor = True
        '
        'ButtonKazokuDelete
        '
        Me.ButtonKazokuDelete.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ButtonKazokuDelete.Image = CType(resources.GetObject("ButtonKazokuDelete.Image"), System.Drawing.Image)
        Me.ButtonKazokuDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonKazokuDelete.Location = New System.Drawing.Point(183, 3)
        Me.ButtonKazokuDelete.Name = "ButtonKazokuDelete"
        Me.ButtonKazokuDelete.Padding = New System.Windows.Forms.Padding(4, 0, 8, 0)
        Me.ButtonKazokuDelete.Size = New System.Drawing.Size(84, 27)
        Me.ButtonKazokuDelete.TabIndex = 5
        Me.ButtonKazokuDelete.TabStop = False
        Me.ButtonKazokuDelete.Text = "削　除"
        Me.ButtonKazokuDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonKazokuDelete.UseVisualStyleBackColor = True
        '
        'PanelTop
        '
        Me.PanelTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.PanelTop.Controls.Add(Me.ButtonPrint)
        Me.PanelTop.Controls.Add(Me.ButtonDelete)
        Me.PanelTop.Controls.Add(Me.ButtonCancel)
        Me.PanelTop.Controls.Add(Me.ButtonSave)
        Me.PanelTop.Controls.Add(Me.ButtonClose)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(986, 40)
        Me.PanelTop.TabIndex = 15
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPrint.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonPrint.Image = CType(resources.GetObject("ButtonPrint.Image"), System.Drawing.Image)
        Me.ButtonPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonPrint.Location = New System.Drawing.Point(316, 4)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Padding = New System.Windows.Forms.Padding(4, 0, 8, 0)
        Me.ButtonPrint.Size = New System.Drawing.Size(90, 30)
        Me.ButtonPrint.TabIndex = 7
        Me.ButtonPrint.TabStop = False
        Me.ButtonPrint.Text = "印　刷"
        Me.ButtonPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDelete.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonDelete.Image = CType(resources.GetObject("ButtonDelete.Image"), System.Drawing.Image)
        Me.ButtonDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDelete.Location = New System.Drawing.Point(487, 4)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Padding = New System.Windows.Forms.Padding(4, 0, 8, 0)
        Me.ButtonDelete.Size = New System.Drawing.Size(90, 30)
        Me.ButtonDelete.TabIndex = 6
        Me.ButtonDelete.TabStop = False
        Me.ButtonDelete.Text = "削　除"
        Me.ButtonDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonCancel.Image = CType(resources.GetObject("ButtonCancel.Image"), System.Drawing.Image)
        Me.ButtonCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCancel.Location = New System.Drawing.Point(670, 4)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.ButtonCancel.Size = New System.Drawing.Size(90, 30)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.TabStop = False
        Me.ButtonCancel.Text = "元に戻す"
        Me.ButtonCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSave.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonSave.Image = CType(resources.GetObject("ButtonSave.Image"), System.Drawing.Image)
        Me.ButtonSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSave.Location = New System.Drawing.Point(766, 4)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Padding = New System.Windows.Forms.Padding(4, 0, 8, 0)
        Me.ButtonSave.Size = New System.Drawing.Size(90, 30)
        Me.ButtonSave.TabIndex = 4
        Me.ButtonSave.Text = "登　録"
        Me.ButtonSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(862, 4)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(90, 30)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "閉じる(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'PanelKihonTitle
        '
        Me.PanelKihonTitle.BackColor = System.Drawing.Color.Azure
        Me.PanelKihonTitle.Controls.Add(Me.Label19)
        Me.PanelKihonTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelKihonTitle.Location = New System.Drawing.Point(0, 40)
        Me.PanelKihonTitle.Name = "PanelKihonTitle"
        Me.PanelKihonTitle.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PanelKihonTitle.Size = New System.Drawing.Size(986, 20)
        Me.PanelKihonTitle.TabIndex = 16
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(86, 20)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "基本情報"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelHaigusyaTitle
        '
        Me.PanelHaigusyaTitle.BackColor = System.Drawing.Color.Azure
        Me.PanelHaigusyaTitle.Controls.Add(Me.Label20)
        Me.PanelHaigusyaTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHaigusyaTitle.Location = New System.Drawing.Point(0, 283)
        Me.PanelHaigusyaTitle.Name = "PanelHaigusyaTitle"
        Me.PanelHaigusyaTitle.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PanelHaigusyaTitle.Size = New System.Drawing.Size(986, 20)
        Me.PanelHaigusyaTitle.TabIndex = 17
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(86, 20)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "配偶者情報"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelKazokuTitle
        '
        Me.PanelKazokuTitle.BackColor = System.Drawing.Color.Azure
        Me.PanelKazokuTitle.Controls.Add(Me.Label21)
        Me.PanelKazokuTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelKazokuTitle.Location = New System.Drawing.Point(0, 402)
        Me.PanelKazokuTitle.Name = "PanelKazokuTitle"
        Me.PanelKazokuTitle.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PanelKazokuTitle.Size = New System.Drawing.Size(986, 18)
        Me.PanelKazokuTitle.TabIndex = 20
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(86, 18)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "家族情報"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gridKazoku
        '
        Me.gridKazoku.AllowUserToResizeRows = False
        Me.gridKazoku.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridKazoku.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6, Me.Column1, Me.Column9, Me.Column2, Me.Column3, Me.Column4, Me.Column7, Me.Column8, Me.Column10, Me.Column5})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridKazoku.DefaultCellStyle = DataGridViewCellStyle14
        Me.gridKazoku.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridKazoku.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridKazoku.Location = New System.Drawing.Point(4, 37)
        Me.gridKazoku.MultiSelect = False
        Me.gridKazoku.Name = "gridKazoku"
        Me.gridKazoku.RowHeadersWidth = 24
        Me.gridKazoku.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridKazoku.RowTemplate.Height = 21
        Me.gridKazoku.Size = New System.Drawing.Size(978, 126)
        Me.gridKazoku.TabIndex = 0
        '
        'Column6
        '
        Me.Column6.HeaderText = "対象外"
        Me.Column6.Name = "Column6"
        Me.Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column6.Width = 60
        '
        'Column1
        '
        Me.Column1.HeaderText = "氏名"
        Me.Column1.MaxInputLength = 40
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 180
        '
        'Column9
        '
        Me.Column9.HeaderText = "フリガナ"
        Me.Column9.MaxInputLength = 40
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column9.Width = 180
        '
        'Column2
        '
        Me.Column2.HeaderText = "生年月日"
        Me.Column2.MaxInputLength = 11
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        Me.Column3.HeaderText = "続柄"
        Me.Column3.MaxInputLength = 10
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Visible = False
        '
        'Column4
        '
        DataGridViewCellStyle15.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle15
        Me.Column4.HeaderText = "扶養区分"
        Me.Column4.Name = "Column4"
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column4.Width = 140
        '
        'Column7
        '
        DataGridViewCellStyle16.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle16
        Me.Column7.HeaderText = "障害"
        Me.Column7.Name = "Column7"
        Me.Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column8
        '
        DataGridViewCellStyle17.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle17
        Me.Column8.HeaderText = "同居"
        Me.Column8.Name = "Column8"
        Me.Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column10
        '
        Me.Column10.HeaderText = "非居住者"
        Me.Column10.Name = "Column10"
        Me.Column10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column10.Width = 60
        '
        'Column5
        '
        Me.Column5.HeaderText = "個人番号"
        Me.Column5.MaxInputLength = 12
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ComboBoxHaigusyaDoukyo
        '
        Me.ComboBoxHaigusyaDoukyo.BorderColor = System.Drawing.Color.Silver
        Me.ComboBoxHaigusyaDoukyo.BorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.ComboBoxHaigusyaDoukyo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaigusyaDoukyo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxHaigusyaDoukyo.FormattingEnabled = True
        Me.ComboBoxHaigusyaDoukyo.Location = New System.Drawing.Point(212, 3)
        Me.ComboBoxHaigusyaDoukyo.Name = "ComboBoxHaigusyaDoukyo"
        Me.ComboBoxHaigusyaDoukyo.Size = New System.Drawing.Size(102, 20)
        Me.ComboBoxHaigusyaDoukyo.TabIndex = 6
        '
        'ComboBoxHaigusyaSyougai
        '
        Me.ComboBoxHaigusyaSyougai.BorderColor = System.Drawing.Color.Silver
        Me.ComboBoxHaigusyaSyougai.BorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.ComboBoxHaigusyaSyougai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaigusyaSyougai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxHaigusyaSyougai.FormattingEnabled = True
        Me.ComboBoxHaigusyaSyougai.Location = New System.Drawing.Point(63, 3)
        Me.ComboBoxHaigusyaSyougai.Name = "ComboBoxHaigusyaSyougai"
        Me.ComboBoxHaigusyaSyougai.Size = New System.Drawing.Size(102, 20)
        Me.ComboBoxHaigusyaSyougai.TabIndex = 5
        '
        'ComboBoxHaigusyaRoujinKubun
        '
        Me.ComboBoxHaigusyaRoujinKubun.BorderColor = System.Drawing.Color.Silver
        Me.ComboBoxHaigusyaRoujinKubun.BorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.ComboBoxHaigusyaRoujinKubun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaigusyaRoujinKubun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxHaigusyaRoujinKubun.FormattingEnabled = True
        Me.ComboBoxHaigusyaRoujinKubun.Location = New System.Drawing.Point(101, 47)
        Me.ComboBoxHaigusyaRoujinKubun.Name = "ComboBoxHaigusyaRoujinKubun"
        Me.ComboBoxHaigusyaRoujinKubun.Size = New System.Drawing.Size(102, 20)
        Me.ComboBoxHaigusyaRoujinKubun.TabIndex = 4
        '
        'ComboBoxIdent
        '
        Me.ComboBoxIdent.BorderColor = System.Drawing.Color.Silver
        Me.ComboBoxIdent.BorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.ComboBoxIdent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxIdent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxIdent.FormattingEnabled = True
        Me.ComboBoxIdent.Location = New System.Drawing.Point(102, 54)
        Me.ComboBoxIdent.MaxDropDownItems = 20
        Me.ComboBoxIdent.Name = "ComboBoxIdent"
        Me.ComboBoxIdent.Size = New System.Drawing.Size(327, 20)
        Me.ComboBoxIdent.TabIndex = 6
        '
        'ComboBoxKakunin
        '
        Me.ComboBoxKakunin.BorderColor = System.Drawing.Color.Silver
        Me.ComboBoxKakunin.BorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.ComboBoxKakunin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxKakunin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxKakunin.FormattingEnabled = True
        Me.ComboBoxKakunin.Location = New System.Drawing.Point(102, 30)
        Me.ComboBoxKakunin.MaxDropDownItems = 20
        Me.ComboBoxKakunin.Name = "ComboBoxKakunin"
        Me.ComboBoxKakunin.Size = New System.Drawing.Size(327, 20)
        Me.ComboBoxKakunin.TabIndex = 4
        '
        'RadioButtonHaigusyaDouitu
        '
        Me.RadioButtonHaigusyaDouitu.AutoSize = True
        Me.RadioButtonHaigusyaDouitu.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButtonHaigusyaDouitu.Location = New System.Drawing.Point(498, 0)
        Me.RadioButtonHaigusyaDouitu.Margin = New System.Windows.Forms.Padding(20, 0, 3, 0)
        Me.RadioButtonHaigusyaDouitu.Name = "RadioButtonHaigusyaDouitu"
        Me.RadioButtonHaigusyaDouitu.Size = New System.Drawing.Size(143, 16)
        Me.RadioButtonHaigusyaDouitu.TabIndex = 4
        Me.RadioButtonHaigusyaDouitu.TabStop = True
        Me.RadioButtonHaigusyaDouitu.Text = "同一生計配偶者（障害）"
        Me.RadioButtonHaigusyaDouitu.UseVisualStyleBackColor = True
        '
        'FormSyokuinEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(986, 587)
        Me.Controls.Add(Me.PanelKazoku)
        Me.Controls.Add(Me.PanelKazokuTitle)
        Me.Controls.Add(Me.PanelHaigusya)
        Me.Controls.Add(Me.PanelHaigusyaTitle)
        Me.Controls.Add(Me.PanelMyNumber)
        Me.Controls.Add(Me.PanelKihon)
        Me.Controls.Add(Me.PanelKihonTitle)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.Name = "FormSyokuinEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "職員情報"
        Me.PanelKihon.ResumeLayout(False)
        Me.PanelKihon.PerformLayout()
        Me.PanelMyNumber.ResumeLayout(False)
        Me.PanelMyNumber.PerformLayout()
        Me.PanelNoMimotoKakunin.ResumeLayout(False)
        Me.PanelNoMimotoKakunin.PerformLayout()
        Me.PanelHaiki.ResumeLayout(False)
        Me.PanelHaiki.PerformLayout()
        Me.PanelHaigusya.ResumeLayout(False)
        Me.PanelHaigusya.PerformLayout()
        Me.PanelHaigusyaSyougai.ResumeLayout(False)
        Me.PanelHaigusyaSyougai.PerformLayout()
        Me.PanelHaigusyaSelect.ResumeLayout(False)
        Me.PanelHaigusyaSelect.PerformLayout()
        Me.PanelKazoku.ResumeLayout(False)
        Me.PanelKazokuButton.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.PanelKihonTitle.ResumeLayout(False)
        Me.PanelHaigusyaTitle.ResumeLayout(False)
        Me.PanelKazokuTitle.ResumeLayout(False)
        CType(Me.gridKazoku, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
