<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.PanelMenu = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonLog = New System.Windows.Forms.Button()
        Me.PanelMenuHosyu = New System.Windows.Forms.Panel()
        Me.ButtonHosyu = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.LabelMentTitle = New System.Windows.Forms.Label()
        Me.PanelButton = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonTaisyoku = New System.Windows.Forms.Button()
        Me.PanelMenuKihon = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.LabelKihonTitle = New System.Windows.Forms.Label()
        Me.ButtonUser = New System.Windows.Forms.Button()
        Me.PanelMenuMaster = New System.Windows.Forms.Panel()
        Me.ButtonGensen = New System.Windows.Forms.Button()
        Me.ButtonPrivateInfo = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LabelMasterTitle = New System.Windows.Forms.Label()
        Me.PanelMenuTaiki = New System.Windows.Forms.Panel()
        Me.ButtonJigyousyo = New System.Windows.Forms.Button()
        Me.menuMyNumber = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelTaikiKanriTitle = New System.Windows.Forms.Label()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.PanelSystemTitle = New System.Windows.Forms.Panel()
        Me.PanelFormDock = New System.Windows.Forms.Panel()
        Me.LabelExcelVersion = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabelLoginUser = New System.Windows.Forms.Label()
        Me.LabelMyNumberName = New System.Windows.Forms.Label()
        Me.PanelMenu.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelMenuHosyu.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.PanelButton.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.PanelMenuKihon.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.PanelMenuMaster.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelMenuTaiki.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelFormDock.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelMenu
        '
        Me.PanelMenu.Controls.Add(Me.Panel1)
        Me.PanelMenu.Controls.Add(Me.PanelMenuHosyu)
        Me.PanelMenu.Controls.Add(Me.PanelButton)
        Me.PanelMenu.Controls.Add(Me.ButtonClose)
        Me.PanelMenu.Location = New System.Drawing.Point(42, 153)
        Me.PanelMenu.Name = "PanelMenu"
        Me.PanelMenu.Size = New System.Drawing.Size(822, 470)
        Me.PanelMenu.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.MistyRose
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.ButtonLog)
        Me.Panel1.Location = New System.Drawing.Point(632, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(179, 152)
        Me.Panel1.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(179, 36)
        Me.Panel3.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Maroon
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 36)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "履歴情報"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonLog
        '
        Me.ButtonLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButtonLog.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonLog.ForeColor = System.Drawing.Color.Maroon
        Me.ButtonLog.Image = CType(resources.GetObject("ButtonLog.Image"), System.Drawing.Image)
        Me.ButtonLog.Location = New System.Drawing.Point(10, 50)
        Me.ButtonLog.Name = "ButtonLog"
        Me.ButtonLog.Size = New System.Drawing.Size(158, 90)
        Me.ButtonLog.TabIndex = 7
        Me.ButtonLog.Text = "操作履歴"
        Me.ButtonLog.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonLog.UseVisualStyleBackColor = False
        '
        'PanelMenuHosyu
        '
        Me.PanelMenuHosyu.BackColor = System.Drawing.Color.AliceBlue
        Me.PanelMenuHosyu.Controls.Add(Me.ButtonHosyu)
        Me.PanelMenuHosyu.Controls.Add(Me.Panel6)
        Me.PanelMenuHosyu.Location = New System.Drawing.Point(632, 192)
        Me.PanelMenuHosyu.Name = "PanelMenuHosyu"
        Me.PanelMenuHosyu.Size = New System.Drawing.Size(179, 152)
        Me.PanelMenuHosyu.TabIndex = 5
        '
        'ButtonHosyu
        '
        Me.ButtonHosyu.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButtonHosyu.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonHosyu.ForeColor = System.Drawing.Color.Maroon
        Me.ButtonHosyu.Image = CType(resources.GetObject("ButtonHosyu.Image"), System.Drawing.Image)
        Me.ButtonHosyu.Location = New System.Drawing.Point(10, 50)
        Me.ButtonHosyu.Name = "ButtonHosyu"
        Me.ButtonHosyu.Size = New System.Drawing.Size(158, 90)
        Me.ButtonHosyu.TabIndex = 1
        Me.ButtonHosyu.Text = "バックアップ／復元"
        Me.ButtonHosyu.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonHosyu.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.LabelMentTitle)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(179, 36)
        Me.Panel6.TabIndex = 0
        '
        'LabelMentTitle
        '
        Me.LabelMentTitle.BackColor = System.Drawing.Color.DarkViolet
        Me.LabelMentTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelMentTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMentTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMentTitle.ForeColor = System.Drawing.Color.White
        Me.LabelMentTitle.Location = New System.Drawing.Point(0, 0)
        Me.LabelMentTitle.Name = "LabelMentTitle"
        Me.LabelMentTitle.Size = New System.Drawing.Size(179, 36)
        Me.LabelMentTitle.TabIndex = 0
        Me.LabelMentTitle.Text = "保守"
        Me.LabelMentTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelButton
        '
        Me.PanelButton.BackColor = System.Drawing.Color.Honeydew
        Me.PanelButton.Controls.Add(Me.Panel5)
        Me.PanelButton.Controls.Add(Me.PanelMenuKihon)
        Me.PanelButton.Controls.Add(Me.PanelMenuMaster)
        Me.PanelButton.Controls.Add(Me.PanelMenuTaiki)
        Me.PanelButton.Location = New System.Drawing.Point(0, 0)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(615, 357)
        Me.PanelButton.TabIndex = 5
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.Controls.Add(Me.ButtonTaisyoku)
        Me.Panel5.Location = New System.Drawing.Point(421, 192)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(179, 152)
        Me.Panel5.TabIndex = 3
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(179, 36)
        Me.Panel7.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.DarkKhaki
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(179, 36)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "退職管理"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonTaisyoku
        '
        Me.ButtonTaisyoku.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButtonTaisyoku.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonTaisyoku.ForeColor = System.Drawing.Color.Maroon
        Me.ButtonTaisyoku.Image = CType(resources.GetObject("ButtonTaisyoku.Image"), System.Drawing.Image)
        Me.ButtonTaisyoku.Location = New System.Drawing.Point(10, 50)
        Me.ButtonTaisyoku.Name = "ButtonTaisyoku"
        Me.ButtonTaisyoku.Size = New System.Drawing.Size(158, 90)
        Me.ButtonTaisyoku.TabIndex = 7
        Me.ButtonTaisyoku.Text = "退職者情報"
        Me.ButtonTaisyoku.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonTaisyoku.UseVisualStyleBackColor = False
        '
        'PanelMenuKihon
        '
        Me.PanelMenuKihon.BackColor = System.Drawing.Color.Beige
        Me.PanelMenuKihon.Controls.Add(Me.Panel8)
        Me.PanelMenuKihon.Controls.Add(Me.ButtonUser)
        Me.PanelMenuKihon.Location = New System.Drawing.Point(421, 25)
        Me.PanelMenuKihon.Name = "PanelMenuKihon"
        Me.PanelMenuKihon.Size = New System.Drawing.Size(179, 152)
        Me.PanelMenuKihon.TabIndex = 2
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.LabelKihonTitle)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(179, 36)
        Me.Panel8.TabIndex = 8
        '
        'LabelKihonTitle
        '
        Me.LabelKihonTitle.BackColor = System.Drawing.Color.DarkGoldenrod
        Me.LabelKihonTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelKihonTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelKihonTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelKihonTitle.ForeColor = System.Drawing.Color.White
        Me.LabelKihonTitle.Location = New System.Drawing.Point(0, 0)
        Me.LabelKihonTitle.Name = "LabelKihonTitle"
        Me.LabelKihonTitle.Size = New System.Drawing.Size(179, 36)
        Me.LabelKihonTitle.TabIndex = 0
        Me.LabelKihonTitle.Text = "基本情報"
        Me.LabelKihonTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonUser
        '
        Me.ButtonUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButtonUser.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonUser.ForeColor = System.Drawing.Color.Maroon
        Me.ButtonUser.Image = CType(resources.GetObject("ButtonUser.Image"), System.Drawing.Image)
        Me.ButtonUser.Location = New System.Drawing.Point(10, 50)
        Me.ButtonUser.Name = "ButtonUser"
        Me.ButtonUser.Size = New System.Drawing.Size(158, 90)
        Me.ButtonUser.TabIndex = 7
        Me.ButtonUser.Text = "ユーザー情報"
        Me.ButtonUser.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonUser.UseVisualStyleBackColor = False
        '
        'PanelMenuMaster
        '
        Me.PanelMenuMaster.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PanelMenuMaster.Controls.Add(Me.ButtonGensen)
        Me.PanelMenuMaster.Controls.Add(Me.ButtonPrivateInfo)
        Me.PanelMenuMaster.Controls.Add(Me.Panel4)
        Me.PanelMenuMaster.Location = New System.Drawing.Point(218, 25)
        Me.PanelMenuMaster.Name = "PanelMenuMaster"
        Me.PanelMenuMaster.Size = New System.Drawing.Size(178, 319)
        Me.PanelMenuMaster.TabIndex = 1
        '
        'ButtonGensen
        '
        Me.ButtonGensen.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButtonGensen.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonGensen.ForeColor = System.Drawing.Color.Maroon
        Me.ButtonGensen.Image = CType(resources.GetObject("ButtonGensen.Image"), System.Drawing.Image)
        Me.ButtonGensen.Location = New System.Drawing.Point(10, 217)
        Me.ButtonGensen.Name = "ButtonGensen"
        Me.ButtonGensen.Size = New System.Drawing.Size(158, 90)
        Me.ButtonGensen.TabIndex = 2
        Me.ButtonGensen.Text = "源泉徴収票"
        Me.ButtonGensen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonGensen.UseVisualStyleBackColor = False
        '
        'ButtonPrivateInfo
        '
        Me.ButtonPrivateInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButtonPrivateInfo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonPrivateInfo.ForeColor = System.Drawing.Color.Maroon
        Me.ButtonPrivateInfo.Image = CType(resources.GetObject("ButtonPrivateInfo.Image"), System.Drawing.Image)
        Me.ButtonPrivateInfo.Location = New System.Drawing.Point(10, 50)
        Me.ButtonPrivateInfo.Name = "ButtonPrivateInfo"
        Me.ButtonPrivateInfo.Size = New System.Drawing.Size(158, 90)
        Me.ButtonPrivateInfo.TabIndex = 1
        Me.ButtonPrivateInfo.Text = "個人情報印刷"
        Me.ButtonPrivateInfo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonPrivateInfo.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LabelMasterTitle)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(178, 36)
        Me.Panel4.TabIndex = 0
        '
        'LabelMasterTitle
        '
        Me.LabelMasterTitle.BackColor = System.Drawing.Color.SeaGreen
        Me.LabelMasterTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelMasterTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMasterTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMasterTitle.ForeColor = System.Drawing.Color.White
        Me.LabelMasterTitle.Location = New System.Drawing.Point(0, 0)
        Me.LabelMasterTitle.Name = "LabelMasterTitle"
        Me.LabelMasterTitle.Size = New System.Drawing.Size(178, 36)
        Me.LabelMasterTitle.TabIndex = 0
        Me.LabelMasterTitle.Text = "印　　刷"
        Me.LabelMasterTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelMenuTaiki
        '
        Me.PanelMenuTaiki.BackColor = System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelMenuTaiki.Controls.Add(Me.ButtonJigyousyo)
        Me.PanelMenuTaiki.Controls.Add(Me.menuMyNumber)
        Me.PanelMenuTaiki.Controls.Add(Me.Panel2)
        Me.PanelMenuTaiki.Location = New System.Drawing.Point(17, 25)
        Me.PanelMenuTaiki.Name = "PanelMenuTaiki"
        Me.PanelMenuTaiki.Size = New System.Drawing.Size(178, 319)
        Me.PanelMenuTaiki.TabIndex = 0
        '
        'ButtonJigyousyo
        '
        Me.ButtonJigyousyo.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButtonJigyousyo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonJigyousyo.ForeColor = System.Drawing.Color.Maroon
        Me.ButtonJigyousyo.Image = CType(resources.GetObject("ButtonJigyousyo.Image"), System.Drawing.Image)
        Me.ButtonJigyousyo.Location = New System.Drawing.Point(10, 217)
        Me.ButtonJigyousyo.Name = "ButtonJigyousyo"
        Me.ButtonJigyousyo.Size = New System.Drawing.Size(158, 90)
        Me.ButtonJigyousyo.TabIndex = 2
        Me.ButtonJigyousyo.Text = "事業所情報"
        Me.ButtonJigyousyo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonJigyousyo.UseVisualStyleBackColor = False
        '
        'menuMyNumber
        '
        Me.menuMyNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.menuMyNumber.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.menuMyNumber.ForeColor = System.Drawing.Color.Maroon
        Me.menuMyNumber.Image = CType(resources.GetObject("menuMyNumber.Image"), System.Drawing.Image)
        Me.menuMyNumber.Location = New System.Drawing.Point(10, 50)
        Me.menuMyNumber.Name = "menuMyNumber"
        Me.menuMyNumber.Size = New System.Drawing.Size(158, 90)
        Me.menuMyNumber.TabIndex = 1
        Me.menuMyNumber.Text = "個人番号登録"
        Me.menuMyNumber.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuMyNumber.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LabelTaikiKanriTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(178, 36)
        Me.Panel2.TabIndex = 0
        '
        'LabelTaikiKanriTitle
        '
        Me.LabelTaikiKanriTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabelTaikiKanriTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelTaikiKanriTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelTaikiKanriTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTaikiKanriTitle.ForeColor = System.Drawing.Color.White
        Me.LabelTaikiKanriTitle.Location = New System.Drawing.Point(0, 0)
        Me.LabelTaikiKanriTitle.Name = "LabelTaikiKanriTitle"
        Me.LabelTaikiKanriTitle.Size = New System.Drawing.Size(178, 36)
        Me.LabelTaikiKanriTitle.TabIndex = 0
        Me.LabelTaikiKanriTitle.Text = "登　　録"
        Me.LabelTaikiKanriTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonClose
        '
        Me.ButtonClose.Image = CType(resources.GetObject("ButtonClose.Image"), System.Drawing.Image)
        Me.ButtonClose.Location = New System.Drawing.Point(642, 354)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(158, 100)
        Me.ButtonClose.TabIndex = 6
        Me.ButtonClose.UseVisualStyleBackColor = False
        '
        'PanelSystemTitle
        '
        Me.PanelSystemTitle.BackgroundImage = CType(resources.GetObject("PanelSystemTitle.BackgroundImage"), System.Drawing.Image)
        Me.PanelSystemTitle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelSystemTitle.Location = New System.Drawing.Point(42, 42)
        Me.PanelSystemTitle.Name = "PanelSystemTitle"
        Me.PanelSystemTitle.Size = New System.Drawing.Size(804, 53)
        Me.PanelSystemTitle.TabIndex = 0
        '
        'PanelFormDock
        '
        Me.PanelFormDock.Controls.Add(Me.LabelMyNumberName)
        Me.PanelFormDock.Controls.Add(Me.LabelExcelVersion)
        Me.PanelFormDock.Controls.Add(Me.LabelVersion)
        Me.PanelFormDock.Controls.Add(Me.PanelMenu)
        Me.PanelFormDock.Controls.Add(Me.PanelSystemTitle)
        Me.PanelFormDock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFormDock.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormDock.Name = "PanelFormDock"
        Me.PanelFormDock.Size = New System.Drawing.Size(994, 682)
        Me.PanelFormDock.TabIndex = 0
        '
        'LabelExcelVersion
        '
        Me.LabelExcelVersion.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelExcelVersion.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelExcelVersion.Location = New System.Drawing.Point(0, 642)
        Me.LabelExcelVersion.Name = "LabelExcelVersion"
        Me.LabelExcelVersion.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.LabelExcelVersion.Size = New System.Drawing.Size(994, 20)
        Me.LabelExcelVersion.TabIndex = 9
        Me.LabelExcelVersion.Text = "LabelExcelVersion"
        Me.LabelExcelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelVersion
        '
        Me.LabelVersion.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelVersion.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelVersion.Location = New System.Drawing.Point(0, 662)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.LabelVersion.Size = New System.Drawing.Size(994, 20)
        Me.LabelVersion.TabIndex = 8
        Me.LabelVersion.Text = "LabelVersion"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelBottom
        '
        Me.PanelBottom.BackColor = System.Drawing.Color.SteelBlue
        Me.PanelBottom.Controls.Add(Me.PictureBox1)
        Me.PanelBottom.Controls.Add(Me.LabelLoginUser)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 682)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(994, 20)
        Me.PanelBottom.TabIndex = 9
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1.Location = New System.Drawing.Point(974, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'LabelLoginUser
        '
        Me.LabelLoginUser.BackColor = System.Drawing.Color.SeaGreen
        Me.LabelLoginUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelLoginUser.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelLoginUser.ForeColor = System.Drawing.Color.White
        Me.LabelLoginUser.Location = New System.Drawing.Point(0, 0)
        Me.LabelLoginUser.Name = "LabelLoginUser"
        Me.LabelLoginUser.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.LabelLoginUser.Size = New System.Drawing.Size(994, 20)
        Me.LabelLoginUser.TabIndex = 0
        Me.LabelLoginUser.Text = "Label2"
        Me.LabelLoginUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelMyNumberName
        '
        Me.LabelMyNumberName.AutoSize = True
        Me.LabelMyNumberName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMyNumberName.ForeColor = System.Drawing.Color.Purple
        Me.LabelMyNumberName.Location = New System.Drawing.Point(40, 128)
        Me.LabelMyNumberName.Name = "LabelMyNumberName"
        Me.LabelMyNumberName.Padding = New System.Windows.Forms.Padding(4)
        Me.LabelMyNumberName.Size = New System.Drawing.Size(57, 21)
        Me.LabelMyNumberName.TabIndex = 10
        Me.LabelMyNumberName.Text = "Label3"
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(994, 702)
        Me.Controls.Add(Me.PanelFormDock)
        Me.Controls.Add(Me.PanelBottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1000, 730)
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Form1"
        Me.PanelMenu.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.PanelMenuHosyu.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.PanelButton.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.PanelMenuKihon.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.PanelMenuMaster.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.PanelMenuTaiki.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.PanelFormDock.ResumeLayout(False)
        Me.PanelFormDock.PerformLayout()
        Me.PanelBottom.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMenu As System.Windows.Forms.Panel
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents PanelMenuKihon As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents LabelKihonTitle As System.Windows.Forms.Label
    Friend WithEvents ButtonUser As System.Windows.Forms.Button
    Friend WithEvents PanelMenuHosyu As System.Windows.Forms.Panel
    Friend WithEvents ButtonHosyu As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents LabelMentTitle As System.Windows.Forms.Label
    Friend WithEvents PanelMenuMaster As System.Windows.Forms.Panel
    Friend WithEvents ButtonGensen As System.Windows.Forms.Button
    Friend WithEvents ButtonPrivateInfo As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LabelMasterTitle As System.Windows.Forms.Label
    Friend WithEvents PanelMenuTaiki As System.Windows.Forms.Panel
    Friend WithEvents ButtonJigyousyo As System.Windows.Forms.Button
    Friend WithEvents menuMyNumber As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelTaikiKanriTitle As System.Windows.Forms.Label
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents PanelSystemTitle As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonLog As System.Windows.Forms.Button
    Friend WithEvents PanelFormDock As System.Windows.Forms.Panel
    Friend WithEvents LabelExcelVersion As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents LabelLoginUser As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonTaisyoku As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelMyNumberName As System.Windows.Forms.Label

End Class
