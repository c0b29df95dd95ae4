Partial Class frmMT0520_K
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMT0520_K))
        Me.lbl処理区分 = New System.Windows.Forms.Label
        Me.pnlKey = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt値引率 = New NnsTextBox.NnsTextBox
        Me.cboTOKUBAI = New System.Windows.Forms.ComboBox
        Me.txtTOKUBAI = New NnsTextBox.NnsTextBox
        Me.rbn売単価 = New System.Windows.Forms.RadioButton
        Me.lbl特売CD = New System.Windows.Forms.Label
        Me.rbn定価 = New System.Windows.Forms.RadioButton
        Me.cboTenpo = New System.Windows.Forms.ComboBox
        Me.txtTenpo = New NnsTextBox.NnsTextBox
        Me.lblTenpoNM = New System.Windows.Forms.Label
        Me.lblTenpoCD = New System.Windows.Forms.Label
        Me.txtSDate = New NnsTextBox.NnsTextBox
        Me.lblSDate = New System.Windows.Forms.Label
        Me.txtTOKUBAI_NM = New NnsTextBox.NnsTextBox
        Me.mrsMEISAI = New GrapeCity.Win.ElTabelle.MultiRowSheet
        Me.lbl税込売価Title = New System.Windows.Forms.Label
        Me.lbl税抜売価Title = New System.Windows.Forms.Label
        Me.lbl税抜原価Title = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblMyTenpoCD = New System.Windows.Forms.Label
        Me.lblMyTanmatuCD = New System.Windows.Forms.Label
        Me.lblMyTantoCD = New System.Windows.Forms.Label
        Me.lblMyTanto = New System.Windows.Forms.Label
        Me.lblMyTanmatu = New System.Windows.Forms.Label
        Me.lblMyTenpo = New System.Windows.Forms.Label
        Me.lblDateTime = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblProgramID = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cntPanel1 = New System.Windows.Forms.Panel
        Me.lbl10 = New System.Windows.Forms.Label
        Me.btn10 = New System.Windows.Forms.Button
        Me.lbl08 = New System.Windows.Forms.Label
        Me.btn08 = New System.Windows.Forms.Button
        Me.lbl06 = New System.Windows.Forms.Label
        Me.btn06 = New System.Windows.Forms.Button
        Me.lbl12 = New System.Windows.Forms.Label
        Me.btn12 = New System.Windows.Forms.Button
        Me.lblMessage = New System.Windows.Forms.Label
        Me.lbl09 = New System.Windows.Forms.Label
        Me.lbl07 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lbl11 = New System.Windows.Forms.Label
        Me.lbl05 = New System.Windows.Forms.Label
        Me.lbl04 = New System.Windows.Forms.Label
        Me.lbl03 = New System.Windows.Forms.Label
        Me.lbl02 = New System.Windows.Forms.Label
        Me.btn11 = New System.Windows.Forms.Button
        Me.btn09 = New System.Windows.Forms.Button
        Me.btn07 = New System.Windows.Forms.Button
        Me.btn05 = New System.Windows.Forms.Button
        Me.btn04 = New System.Windows.Forms.Button
        Me.btn01 = New System.Windows.Forms.Button
        Me.btn02 = New System.Windows.Forms.Button
        Me.btn03 = New System.Windows.Forms.Button
        Me.lbl01 = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.pnlKey.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.mrsMEISAI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
        Me.cntPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl処理区分
        '
        Me.lbl処理区分.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl処理区分.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl処理区分.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl処理区分.Location = New System.Drawing.Point(4, 40)
        Me.lbl処理区分.Name = "lbl処理区分"
        Me.lbl処理区分.Size = New System.Drawing.Size(256, 28)
        Me.lbl処理区分.TabIndex = 2
        Me.lbl処理区分.Text = "処理区分"
        '
        'pnlKey
        '
        Me.pnlKey.BackColor = System.Drawing.SystemColors.Control
        Me.pnlKey.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlKey.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlKey.Controls.Add(Me.Label3)
        Me.pnlKey.Controls.Add(Me.Label4)
        Me.pnlKey.Controls.Add(Me.GroupBox1)
        Me.pnlKey.Controls.Add(Me.cboTOKUBAI)
        Me.pnlKey.Controls.Add(Me.txtTOKUBAI)
        Me.pnlKey.Controls.Add(Me.rbn売単価)
        Me.pnlKey.Controls.Add(Me.lbl特売CD)
        Me.pnlKey.Controls.Add(Me.rbn定価)
        Me.pnlKey.Controls.Add(Me.cboTenpo)
        Me.pnlKey.Controls.Add(Me.txtTenpo)
        Me.pnlKey.Controls.Add(Me.lblTenpoNM)
        Me.pnlKey.Controls.Add(Me.lblTenpoCD)
        Me.pnlKey.Controls.Add(Me.txtSDate)
        Me.pnlKey.Controls.Add(Me.lblSDate)
        Me.pnlKey.Controls.Add(Me.txtTOKUBAI_NM)
        Me.pnlKey.Enabled = False
        Me.pnlKey.Location = New System.Drawing.Point(4, 76)
        Me.pnlKey.Name = "pnlKey"
        Me.pnlKey.Size = New System.Drawing.Size(1004, 76)
        Me.pnlKey.TabIndex = 0
        Me.pnlKey.TabStop = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Location = New System.Drawing.Point(612, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "値引の対象 :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(172, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(216, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "予約番号 ゼロ は番号を自動付番します"
        Me.Label4.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt値引率)
        Me.GroupBox1.Location = New System.Drawing.Point(732, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 36)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(8, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "値引率 :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(164, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "％"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txt値引率
        '
        Me.txt値引率.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt値引率.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt値引率.Location = New System.Drawing.Point(92, 10)
        Me.txt値引率.MaxLength = 7
        Me.txt値引率.Name = "txt値引率"
        Me.txt値引率.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.ALL
        Me.txt値引率.NnsDecimal = 2
        Me.txt値引率.NnsDefault = "0.00"
        Me.txt値引率.NnsErrValue = False
        Me.txt値引率.NnsExitCheck = True
        Me.txt値引率.NnsFormat = "#0.00"
        Me.txt値引率.NnsMaxByte = 32767
        Me.txt値引率.NnsMaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txt値引率.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt値引率.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.NUMERIC
        Me.txt値引率.NnsMsg = "入力の値が正しくありません"
        Me.txt値引率.NnsNextFocus = True
        Me.txt値引率.NnsOnlyChar = ""
        Me.txt値引率.NnsSelAll = True
        Me.txt値引率.Nnsﾏｲﾅｽ = False
        Me.txt値引率.Size = New System.Drawing.Size(68, 22)
        Me.txt値引率.TabIndex = 2
        Me.txt値引率.Tag = "1"
        Me.txt値引率.Text = "0.00"
        Me.txt値引率.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboTOKUBAI
        '
        Me.cboTOKUBAI.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cboTOKUBAI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTOKUBAI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboTOKUBAI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboTOKUBAI.FormattingEnabled = True
        Me.cboTOKUBAI.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboTOKUBAI.Items.AddRange(New Object() {" 01 仕入", " 02 返品", " 03 値引", " 04 現金仕入", " 05 現金返品"})
        Me.cboTOKUBAI.Location = New System.Drawing.Point(168, 32)
        Me.cboTOKUBAI.MaxDropDownItems = 10
        Me.cboTOKUBAI.Name = "cboTOKUBAI"
        Me.cboTOKUBAI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTOKUBAI.Size = New System.Drawing.Size(20, 21)
        Me.cboTOKUBAI.TabIndex = 8
        Me.cboTOKUBAI.TabStop = False
        Me.cboTOKUBAI.Tag = "1"
        '
        'txtTOKUBAI
        '
        Me.txtTOKUBAI.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTOKUBAI.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTOKUBAI.Location = New System.Drawing.Point(112, 32)
        Me.txtTOKUBAI.MaxLength = 3
        Me.txtTOKUBAI.Name = "txtTOKUBAI"
        Me.txtTOKUBAI.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.ALL
        Me.txtTOKUBAI.NnsDecimal = 0
        Me.txtTOKUBAI.NnsDefault = "0"
        Me.txtTOKUBAI.NnsErrValue = False
        Me.txtTOKUBAI.NnsExitCheck = True
        Me.txtTOKUBAI.NnsFormat = ""
        Me.txtTOKUBAI.NnsMaxByte = 32767
        Me.txtTOKUBAI.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtTOKUBAI.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTOKUBAI.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.NUMERIC
        Me.txtTOKUBAI.NnsMsg = "予約番号は １ ～ ９９９ です"
        Me.txtTOKUBAI.NnsNextFocus = True
        Me.txtTOKUBAI.NnsOnlyChar = ""
        Me.txtTOKUBAI.NnsSelAll = True
        Me.txtTOKUBAI.Nnsﾏｲﾅｽ = False
        Me.txtTOKUBAI.Size = New System.Drawing.Size(56, 22)
        Me.txtTOKUBAI.TabIndex = 1
        Me.txtTOKUBAI.Tag = "2"
        Me.txtTOKUBAI.Text = "123"
        Me.txtTOKUBAI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rbn売単価
        '
        Me.rbn売単価.AutoSize = True
        Me.rbn売単価.Checked = True
        Me.rbn売単価.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn売単価.Location = New System.Drawing.Point(928, 12)
        Me.rbn売単価.Name = "rbn売単価"
        Me.rbn売単価.Size = New System.Drawing.Size(70, 19)
        Me.rbn売単価.TabIndex = 1
        Me.rbn売単価.TabStop = True
        Me.rbn売単価.Text = "売単価"
        Me.rbn売単価.UseVisualStyleBackColor = True
        Me.rbn売単価.Visible = False
        '
        'lbl特売CD
        '
        Me.lbl特売CD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl特売CD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl特売CD.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl特売CD.Location = New System.Drawing.Point(16, 32)
        Me.lbl特売CD.Name = "lbl特売CD"
        Me.lbl特売CD.Size = New System.Drawing.Size(96, 22)
        Me.lbl特売CD.TabIndex = 6
        Me.lbl特売CD.Text = "予約番号*:"
        Me.lbl特売CD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbn定価
        '
        Me.rbn定価.AutoSize = True
        Me.rbn定価.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn定価.Location = New System.Drawing.Point(940, 40)
        Me.rbn定価.Name = "rbn定価"
        Me.rbn定価.Size = New System.Drawing.Size(55, 19)
        Me.rbn定価.TabIndex = 0
        Me.rbn定価.Text = "定価"
        Me.rbn定価.UseVisualStyleBackColor = True
        Me.rbn定価.Visible = False
        '
        'cboTenpo
        '
        Me.cboTenpo.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cboTenpo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTenpo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboTenpo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboTenpo.FormattingEnabled = True
        Me.cboTenpo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboTenpo.Items.AddRange(New Object() {" 01 仕入", " 02 返品", " 03 値引", " 04 現金仕入", " 05 現金返品"})
        Me.cboTenpo.Location = New System.Drawing.Point(168, 6)
        Me.cboTenpo.MaxDropDownItems = 10
        Me.cboTenpo.Name = "cboTenpo"
        Me.cboTenpo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTenpo.Size = New System.Drawing.Size(20, 21)
        Me.cboTenpo.TabIndex = 7
        Me.cboTenpo.TabStop = False
        Me.cboTenpo.Tag = "1"
        '
        'txtTenpo
        '
        Me.txtTenpo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTenpo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTenpo.Location = New System.Drawing.Point(112, 6)
        Me.txtTenpo.MaxLength = 5
        Me.txtTenpo.Name = "txtTenpo"
        Me.txtTenpo.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.ALL
        Me.txtTenpo.NnsDecimal = 0
        Me.txtTenpo.NnsDefault = "0"
        Me.txtTenpo.NnsErrValue = False
        Me.txtTenpo.NnsExitCheck = True
        Me.txtTenpo.NnsFormat = ""
        Me.txtTenpo.NnsMaxByte = 32767
        Me.txtTenpo.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtTenpo.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTenpo.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.NUMERIC
        Me.txtTenpo.NnsMsg = "入力の値が正しくありません"
        Me.txtTenpo.NnsNextFocus = True
        Me.txtTenpo.NnsOnlyChar = ""
        Me.txtTenpo.NnsSelAll = True
        Me.txtTenpo.Nnsﾏｲﾅｽ = False
        Me.txtTenpo.Size = New System.Drawing.Size(56, 22)
        Me.txtTenpo.TabIndex = 0
        Me.txtTenpo.Tag = "1"
        Me.txtTenpo.Text = "12345"
        Me.txtTenpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTenpoNM
        '
        Me.lblTenpoNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTenpoNM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpoNM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpoNM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTenpoNM.Location = New System.Drawing.Point(188, 6)
        Me.lblTenpoNM.Name = "lblTenpoNM"
        Me.lblTenpoNM.Size = New System.Drawing.Size(184, 21)
        Me.lblTenpoNM.TabIndex = 9
        Me.lblTenpoNM.Text = "12345678901234567890"
        Me.lblTenpoNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTenpoCD
        '
        Me.lblTenpoCD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpoCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpoCD.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTenpoCD.Location = New System.Drawing.Point(16, 6)
        Me.lblTenpoCD.Name = "lblTenpoCD"
        Me.lblTenpoCD.Size = New System.Drawing.Size(96, 22)
        Me.lblTenpoCD.TabIndex = 5
        Me.lblTenpoCD.Text = "店舗ｺｰﾄﾞ*:"
        Me.lblTenpoCD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSDate
        '
        Me.txtSDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSDate.Location = New System.Drawing.Point(824, 40)
        Me.txtSDate.MaxLength = 10
        Me.txtSDate.Name = "txtSDate"
        Me.txtSDate.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.ALL
        Me.txtSDate.NnsDecimal = 0
        Me.txtSDate.NnsDefault = ""
        Me.txtSDate.NnsErrValue = False
        Me.txtSDate.NnsExitCheck = True
        Me.txtSDate.NnsFormat = "0000/00/00"
        Me.txtSDate.NnsMaxByte = 32767
        Me.txtSDate.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtSDate.NnsMinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSDate.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.DATE
        Me.txtSDate.NnsMsg = ""
        Me.txtSDate.NnsNextFocus = False
        Me.txtSDate.NnsOnlyChar = ""
        Me.txtSDate.NnsSelAll = True
        Me.txtSDate.Nnsﾏｲﾅｽ = False
        Me.txtSDate.Size = New System.Drawing.Size(100, 22)
        Me.txtSDate.TabIndex = 4
        Me.txtSDate.Tag = "4"
        Me.txtSDate.Text = "9999/99/99"
        Me.txtSDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSDate
        '
        Me.lblSDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSDate.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSDate.Location = New System.Drawing.Point(732, 40)
        Me.lblSDate.Name = "lblSDate"
        Me.lblSDate.Size = New System.Drawing.Size(92, 22)
        Me.lblSDate.TabIndex = 11
        Me.lblSDate.Text = "適用日付:"
        Me.lblSDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTOKUBAI_NM
        '
        Me.txtTOKUBAI_NM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTOKUBAI_NM.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtTOKUBAI_NM.Location = New System.Drawing.Point(188, 32)
        Me.txtTOKUBAI_NM.MaxLength = 50
        Me.txtTOKUBAI_NM.Name = "txtTOKUBAI_NM"
        Me.txtTOKUBAI_NM.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.ALL
        Me.txtTOKUBAI_NM.NnsDecimal = 0
        Me.txtTOKUBAI_NM.NnsDefault = "0"
        Me.txtTOKUBAI_NM.NnsErrValue = False
        Me.txtTOKUBAI_NM.NnsExitCheck = True
        Me.txtTOKUBAI_NM.NnsFormat = ""
        Me.txtTOKUBAI_NM.NnsMaxByte = 32767
        Me.txtTOKUBAI_NM.NnsMaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTOKUBAI_NM.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTOKUBAI_NM.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.STRING
        Me.txtTOKUBAI_NM.NnsMsg = ""
        Me.txtTOKUBAI_NM.NnsNextFocus = True
        Me.txtTOKUBAI_NM.NnsOnlyChar = ""
        Me.txtTOKUBAI_NM.NnsSelAll = True
        Me.txtTOKUBAI_NM.Nnsﾏｲﾅｽ = False
        Me.txtTOKUBAI_NM.Size = New System.Drawing.Size(428, 22)
        Me.txtTOKUBAI_NM.TabIndex = 2
        Me.txtTOKUBAI_NM.Tag = "3"
        Me.txtTOKUBAI_NM.Text = "12345678901234567890123456789012345678901234567890"
        '
        'mrsMEISAI
        '
        Me.mrsMEISAI.ColumnHeaders.AllowResize = GrapeCity.Win.ElTabelle.DirectionMode.Blocked
        Me.mrsMEISAI.Data = CType(resources.GetObject("mrsMEISAI.Data"), GrapeCity.Win.ElTabelle.TemplateData)
        Me.mrsMEISAI.Location = New System.Drawing.Point(4, 176)
        Me.mrsMEISAI.MaxMRows = 0
        Me.mrsMEISAI.Name = "mrsMEISAI"
        Me.mrsMEISAI.RowFooters.MaxMFooters = 0
        Me.mrsMEISAI.RowHeaders.MaxMHeaders = 0
        Me.mrsMEISAI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.mrsMEISAI.Size = New System.Drawing.Size(1004, 420)
        Me.mrsMEISAI.TabIndex = 28
        Me.mrsMEISAI.Text = "MultiRowSheet1"
        '
        'lbl税込売価Title
        '
        Me.lbl税込売価Title.BackColor = System.Drawing.Color.Blue
        Me.lbl税込売価Title.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl税込売価Title.ForeColor = System.Drawing.Color.White
        Me.lbl税込売価Title.Location = New System.Drawing.Point(755, 160)
        Me.lbl税込売価Title.Name = "lbl税込売価Title"
        Me.lbl税込売価Title.Size = New System.Drawing.Size(190, 18)
        Me.lbl税込売価Title.TabIndex = 29
        Me.lbl税込売価Title.Text = "税込 金額"
        Me.lbl税込売価Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl税抜売価Title
        '
        Me.lbl税抜売価Title.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.lbl税抜売価Title.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl税抜売価Title.ForeColor = System.Drawing.Color.White
        Me.lbl税抜売価Title.Location = New System.Drawing.Point(576, 160)
        Me.lbl税抜売価Title.Name = "lbl税抜売価Title"
        Me.lbl税抜売価Title.Size = New System.Drawing.Size(179, 18)
        Me.lbl税抜売価Title.TabIndex = 33
        Me.lbl税抜売価Title.Text = "税抜 金額"
        Me.lbl税抜売価Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl税抜原価Title
        '
        Me.lbl税抜原価Title.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.lbl税抜原価Title.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl税抜原価Title.ForeColor = System.Drawing.Color.White
        Me.lbl税抜原価Title.Location = New System.Drawing.Point(329, 160)
        Me.lbl税抜原価Title.Name = "lbl税抜原価Title"
        Me.lbl税抜原価Title.Size = New System.Drawing.Size(90, 18)
        Me.lbl税抜原価Title.TabIndex = 34
        Me.lbl税抜原価Title.Text = "税抜 金額"
        Me.lbl税抜原価Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlHeader.Controls.Add(Me.lblMyTenpoCD)
        Me.pnlHeader.Controls.Add(Me.lblMyTanmatuCD)
        Me.pnlHeader.Controls.Add(Me.lblMyTantoCD)
        Me.pnlHeader.Controls.Add(Me.lblMyTanto)
        Me.pnlHeader.Controls.Add(Me.lblMyTanmatu)
        Me.pnlHeader.Controls.Add(Me.lblMyTenpo)
        Me.pnlHeader.Controls.Add(Me.lblDateTime)
        Me.pnlHeader.Controls.Add(Me.lblVersion)
        Me.pnlHeader.Controls.Add(Me.lblProgramID)
        Me.pnlHeader.Controls.Add(Me.lblTitle)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1013, 76)
        Me.pnlHeader.TabIndex = 37
        '
        'lblMyTenpoCD
        '
        Me.lblMyTenpoCD.AutoSize = True
        Me.lblMyTenpoCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMyTenpoCD.ForeColor = System.Drawing.Color.Red
        Me.lblMyTenpoCD.Location = New System.Drawing.Point(944, 24)
        Me.lblMyTenpoCD.Name = "lblMyTenpoCD"
        Me.lblMyTenpoCD.Size = New System.Drawing.Size(47, 15)
        Me.lblMyTenpoCD.TabIndex = 9
        Me.lblMyTenpoCD.Text = "12345"
        Me.lblMyTenpoCD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMyTanmatuCD
        '
        Me.lblMyTanmatuCD.AutoSize = True
        Me.lblMyTanmatuCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMyTanmatuCD.ForeColor = System.Drawing.Color.Red
        Me.lblMyTanmatuCD.Location = New System.Drawing.Point(944, 40)
        Me.lblMyTanmatuCD.Name = "lblMyTanmatuCD"
        Me.lblMyTanmatuCD.Size = New System.Drawing.Size(47, 15)
        Me.lblMyTanmatuCD.TabIndex = 8
        Me.lblMyTanmatuCD.Text = "12345"
        Me.lblMyTanmatuCD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMyTantoCD
        '
        Me.lblMyTantoCD.AutoSize = True
        Me.lblMyTantoCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMyTantoCD.ForeColor = System.Drawing.Color.Red
        Me.lblMyTantoCD.Location = New System.Drawing.Point(944, 56)
        Me.lblMyTantoCD.Name = "lblMyTantoCD"
        Me.lblMyTantoCD.Size = New System.Drawing.Size(47, 15)
        Me.lblMyTantoCD.TabIndex = 7
        Me.lblMyTantoCD.Text = "12345"
        Me.lblMyTantoCD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMyTanto
        '
        Me.lblMyTanto.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMyTanto.ForeColor = System.Drawing.Color.Red
        Me.lblMyTanto.Location = New System.Drawing.Point(868, 56)
        Me.lblMyTanto.Name = "lblMyTanto"
        Me.lblMyTanto.Size = New System.Drawing.Size(80, 13)
        Me.lblMyTanto.TabIndex = 6
        Me.lblMyTanto.Text = "担当者　："
        '
        'lblMyTanmatu
        '
        Me.lblMyTanmatu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMyTanmatu.ForeColor = System.Drawing.Color.Red
        Me.lblMyTanmatu.Location = New System.Drawing.Point(868, 40)
        Me.lblMyTanmatu.Name = "lblMyTanmatu"
        Me.lblMyTanmatu.Size = New System.Drawing.Size(77, 13)
        Me.lblMyTanmatu.TabIndex = 5
        Me.lblMyTanmatu.Text = "端末番号："
        '
        'lblMyTenpo
        '
        Me.lblMyTenpo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMyTenpo.ForeColor = System.Drawing.Color.Red
        Me.lblMyTenpo.Location = New System.Drawing.Point(868, 24)
        Me.lblMyTenpo.Name = "lblMyTenpo"
        Me.lblMyTenpo.Size = New System.Drawing.Size(77, 13)
        Me.lblMyTenpo.TabIndex = 4
        Me.lblMyTenpo.Text = "店舗番号："
        '
        'lblDateTime
        '
        Me.lblDateTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDateTime.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblDateTime.Location = New System.Drawing.Point(792, 4)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(216, 15)
        Me.lblDateTime.TabIndex = 3
        Me.lblDateTime.Text = "2018年 11月 21日 12:34:56"
        Me.lblDateTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblVersion.Location = New System.Drawing.Point(24, 20)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(103, 15)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "Ver 11.0.0.0"
        '
        'lblProgramID
        '
        Me.lblProgramID.AutoSize = True
        Me.lblProgramID.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgramID.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblProgramID.Location = New System.Drawing.Point(12, 4)
        Me.lblProgramID.Name = "lblProgramID"
        Me.lblProgramID.Size = New System.Drawing.Size(63, 15)
        Me.lblProgramID.TabIndex = 1
        Me.lblProgramID.Text = "H0610MT"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.MediumBlue
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(300, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(440, 40)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "予約売価変更 （軽減税率対応）"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'cntPanel1
        '
        Me.cntPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cntPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cntPanel1.Controls.Add(Me.lbl10)
        Me.cntPanel1.Controls.Add(Me.btn10)
        Me.cntPanel1.Controls.Add(Me.lbl08)
        Me.cntPanel1.Controls.Add(Me.btn08)
        Me.cntPanel1.Controls.Add(Me.lbl06)
        Me.cntPanel1.Controls.Add(Me.btn06)
        Me.cntPanel1.Controls.Add(Me.lbl12)
        Me.cntPanel1.Controls.Add(Me.btn12)
        Me.cntPanel1.Controls.Add(Me.lblMessage)
        Me.cntPanel1.Controls.Add(Me.lbl09)
        Me.cntPanel1.Controls.Add(Me.lbl07)
        Me.cntPanel1.Controls.Add(Me.ProgressBar1)
        Me.cntPanel1.Controls.Add(Me.lbl11)
        Me.cntPanel1.Controls.Add(Me.lbl05)
        Me.cntPanel1.Controls.Add(Me.lbl04)
        Me.cntPanel1.Controls.Add(Me.lbl03)
        Me.cntPanel1.Controls.Add(Me.lbl02)
        Me.cntPanel1.Controls.Add(Me.btn11)
        Me.cntPanel1.Controls.Add(Me.btn09)
        Me.cntPanel1.Controls.Add(Me.btn07)
        Me.cntPanel1.Controls.Add(Me.btn05)
        Me.cntPanel1.Controls.Add(Me.btn04)
        Me.cntPanel1.Controls.Add(Me.btn01)
        Me.cntPanel1.Controls.Add(Me.btn02)
        Me.cntPanel1.Controls.Add(Me.btn03)
        Me.cntPanel1.Controls.Add(Me.lbl01)
        Me.cntPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cntPanel1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.cntPanel1.Location = New System.Drawing.Point(0, 614)
        Me.cntPanel1.Name = "cntPanel1"
        Me.cntPanel1.Size = New System.Drawing.Size(1013, 99)
        Me.cntPanel1.TabIndex = 38
        '
        'lbl10
        '
        Me.lbl10.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl10.BackColor = System.Drawing.Color.Silver
        Me.lbl10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl10.Location = New System.Drawing.Point(764, 40)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(78, 20)
        Me.lbl10.TabIndex = 25
        Me.lbl10.Text = "F10"
        Me.lbl10.Visible = False
        '
        'btn10
        '
        Me.btn10.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn10.Location = New System.Drawing.Point(764, 60)
        Me.btn10.Name = "btn10"
        Me.btn10.Size = New System.Drawing.Size(80, 32)
        Me.btn10.TabIndex = 24
        Me.btn10.Tag = "11"
        Me.btn10.UseVisualStyleBackColor = True
        Me.btn10.Visible = False
        '
        'lbl08
        '
        Me.lbl08.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl08.BackColor = System.Drawing.Color.Silver
        Me.lbl08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl08.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl08.Location = New System.Drawing.Point(592, 40)
        Me.lbl08.Name = "lbl08"
        Me.lbl08.Size = New System.Drawing.Size(78, 20)
        Me.lbl08.TabIndex = 23
        Me.lbl08.Text = "F8"
        '
        'btn08
        '
        Me.btn08.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn08.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn08.ForeColor = System.Drawing.Color.Blue
        Me.btn08.Location = New System.Drawing.Point(592, 60)
        Me.btn08.Name = "btn08"
        Me.btn08.Size = New System.Drawing.Size(84, 32)
        Me.btn08.TabIndex = 22
        Me.btn08.Tag = "9"
        Me.btn08.Text = "ＣＳＶ"
        Me.btn08.UseVisualStyleBackColor = False
        '
        'lbl06
        '
        Me.lbl06.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl06.BackColor = System.Drawing.Color.Silver
        Me.lbl06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl06.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl06.Location = New System.Drawing.Point(424, 40)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(78, 20)
        Me.lbl06.TabIndex = 15
        Me.lbl06.Text = "F6"
        Me.lbl06.Visible = False
        '
        'btn06
        '
        Me.btn06.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn06.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn06.ForeColor = System.Drawing.Color.DarkOrange
        Me.btn06.Location = New System.Drawing.Point(424, 60)
        Me.btn06.Name = "btn06"
        Me.btn06.Size = New System.Drawing.Size(84, 32)
        Me.btn06.TabIndex = 4
        Me.btn06.Tag = "5"
        Me.btn06.Text = "部門"
        Me.btn06.UseVisualStyleBackColor = False
        Me.btn06.Visible = False
        '
        'lbl12
        '
        Me.lbl12.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl12.BackColor = System.Drawing.Color.Silver
        Me.lbl12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl12.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl12.Location = New System.Drawing.Point(924, 40)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(78, 20)
        Me.lbl12.TabIndex = 19
        Me.lbl12.Text = "F12"
        '
        'btn12
        '
        Me.btn12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn12.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn12.Location = New System.Drawing.Point(924, 60)
        Me.btn12.Name = "btn12"
        Me.btn12.Size = New System.Drawing.Size(80, 32)
        Me.btn12.TabIndex = 1
        Me.btn12.Tag = "11"
        Me.btn12.Text = "実行"
        Me.btn12.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMessage.Location = New System.Drawing.Point(20, 8)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(764, 26)
        Me.lblMessage.TabIndex = 21
        Me.lblMessage.Text = "処理中です"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl09
        '
        Me.lbl09.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl09.BackColor = System.Drawing.Color.Silver
        Me.lbl09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl09.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl09.Location = New System.Drawing.Point(676, 40)
        Me.lbl09.Name = "lbl09"
        Me.lbl09.Size = New System.Drawing.Size(78, 20)
        Me.lbl09.TabIndex = 17
        Me.lbl09.Text = "F9"
        '
        'lbl07
        '
        Me.lbl07.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl07.BackColor = System.Drawing.Color.Silver
        Me.lbl07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl07.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl07.Location = New System.Drawing.Point(508, 40)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(78, 20)
        Me.lbl07.TabIndex = 16
        Me.lbl07.Text = "F7"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Enabled = False
        Me.ProgressBar1.Location = New System.Drawing.Point(804, 16)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(192, 16)
        Me.ProgressBar1.TabIndex = 20
        '
        'lbl11
        '
        Me.lbl11.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl11.BackColor = System.Drawing.Color.Silver
        Me.lbl11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl11.Location = New System.Drawing.Point(844, 40)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(78, 20)
        Me.lbl11.TabIndex = 18
        Me.lbl11.Text = "F11"
        Me.lbl11.Visible = False
        '
        'lbl05
        '
        Me.lbl05.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl05.BackColor = System.Drawing.Color.Silver
        Me.lbl05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl05.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl05.Location = New System.Drawing.Point(340, 40)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(78, 20)
        Me.lbl05.TabIndex = 14
        Me.lbl05.Text = "F5"
        Me.lbl05.Visible = False
        '
        'lbl04
        '
        Me.lbl04.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl04.BackColor = System.Drawing.Color.Silver
        Me.lbl04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl04.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl04.Location = New System.Drawing.Point(252, 40)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(78, 20)
        Me.lbl04.TabIndex = 13
        Me.lbl04.Text = "F4"
        '
        'lbl03
        '
        Me.lbl03.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl03.BackColor = System.Drawing.Color.Silver
        Me.lbl03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl03.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl03.Location = New System.Drawing.Point(172, 40)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(78, 20)
        Me.lbl03.TabIndex = 12
        Me.lbl03.Text = "F3"
        '
        'lbl02
        '
        Me.lbl02.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl02.BackColor = System.Drawing.Color.Silver
        Me.lbl02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl02.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl02.Location = New System.Drawing.Point(84, 40)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(78, 20)
        Me.lbl02.TabIndex = 11
        Me.lbl02.Text = "F2"
        Me.lbl02.Visible = False
        '
        'btn11
        '
        Me.btn11.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn11.Location = New System.Drawing.Point(844, 60)
        Me.btn11.Name = "btn11"
        Me.btn11.Size = New System.Drawing.Size(80, 32)
        Me.btn11.TabIndex = 0
        Me.btn11.Tag = "11"
        Me.btn11.UseVisualStyleBackColor = True
        Me.btn11.Visible = False
        '
        'btn09
        '
        Me.btn09.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btn09.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn09.ForeColor = System.Drawing.Color.Red
        Me.btn09.Location = New System.Drawing.Point(676, 60)
        Me.btn09.Name = "btn09"
        Me.btn09.Size = New System.Drawing.Size(88, 32)
        Me.btn09.TabIndex = 2
        Me.btn09.Tag = "9"
        Me.btn09.Text = "値引"
        Me.btn09.UseVisualStyleBackColor = False
        '
        'btn07
        '
        Me.btn07.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn07.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn07.ForeColor = System.Drawing.Color.Red
        Me.btn07.Location = New System.Drawing.Point(508, 60)
        Me.btn07.Name = "btn07"
        Me.btn07.Size = New System.Drawing.Size(84, 32)
        Me.btn07.TabIndex = 3
        Me.btn07.Tag = "7"
        Me.btn07.Text = "商品"
        Me.btn07.UseVisualStyleBackColor = False
        '
        'btn05
        '
        Me.btn05.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn05.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn05.ForeColor = System.Drawing.Color.Green
        Me.btn05.Location = New System.Drawing.Point(340, 60)
        Me.btn05.Name = "btn05"
        Me.btn05.Size = New System.Drawing.Size(84, 32)
        Me.btn05.TabIndex = 5
        Me.btn05.Tag = "5"
        Me.btn05.Text = "ﾊﾝﾃﾞｨｰ"
        Me.btn05.UseVisualStyleBackColor = False
        Me.btn05.Visible = False
        '
        'btn04
        '
        Me.btn04.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn04.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn04.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn04.Location = New System.Drawing.Point(252, 60)
        Me.btn04.Name = "btn04"
        Me.btn04.Size = New System.Drawing.Size(84, 32)
        Me.btn04.TabIndex = 6
        Me.btn04.Tag = "4"
        Me.btn04.Text = "設定"
        Me.btn04.UseVisualStyleBackColor = True
        '
        'btn01
        '
        Me.btn01.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn01.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn01.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn01.Location = New System.Drawing.Point(4, 60)
        Me.btn01.Name = "btn01"
        Me.btn01.Size = New System.Drawing.Size(84, 32)
        Me.btn01.TabIndex = 9
        Me.btn01.Tag = "1"
        Me.btn01.Text = "終了"
        Me.btn01.UseVisualStyleBackColor = True
        '
        'btn02
        '
        Me.btn02.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn02.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn02.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn02.Location = New System.Drawing.Point(84, 60)
        Me.btn02.Name = "btn02"
        Me.btn02.Size = New System.Drawing.Size(88, 32)
        Me.btn02.TabIndex = 8
        Me.btn02.Tag = "2"
        Me.btn02.Text = "履歴消去"
        Me.btn02.UseVisualStyleBackColor = True
        '
        'btn03
        '
        Me.btn03.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn03.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn03.ForeColor = System.Drawing.Color.Red
        Me.btn03.Location = New System.Drawing.Point(172, 60)
        Me.btn03.Name = "btn03"
        Me.btn03.Size = New System.Drawing.Size(80, 32)
        Me.btn03.TabIndex = 7
        Me.btn03.Tag = "3"
        Me.btn03.Text = "中止"
        Me.btn03.UseVisualStyleBackColor = False
        '
        'lbl01
        '
        Me.lbl01.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl01.BackColor = System.Drawing.Color.Silver
        Me.lbl01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl01.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl01.Location = New System.Drawing.Point(4, 40)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(78, 20)
        Me.lbl01.TabIndex = 10
        Me.lbl01.Text = "F1"
        '
        'lblCount
        '
        Me.lblCount.BackColor = System.Drawing.Color.Yellow
        Me.lblCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCount.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCount.Location = New System.Drawing.Point(4, 156)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(204, 20)
        Me.lblCount.TabIndex = 39
        Me.lblCount.Text = "残り対象件数：123,456"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCount.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(416, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 18)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "売価 税"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMT0520_K
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1013, 713)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.cntPanel1)
        Me.Controls.Add(Me.lbl処理区分)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.lbl税抜原価Title)
        Me.Controls.Add(Me.lbl税抜売価Title)
        Me.Controls.Add(Me.lbl税込売価Title)
        Me.Controls.Add(Me.mrsMEISAI)
        Me.Controls.Add(Me.pnlKey)
        Me.KeyPreview = True
        Me.Name = "frmMT0520_K"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "MT0520 予約売変入力処理"
        Me.pnlKey.ResumeLayout(False)
        Me.pnlKey.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.mrsMEISAI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.cntPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
