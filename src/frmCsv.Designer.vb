<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class  frmCsv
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
        Me.cntPanel1 = New System.Windows.Forms.Panel
        Me.lbl09 = New System.Windows.Forms.Label
        Me.btn09 = New System.Windows.Forms.Button
        Me.btn08 = New System.Windows.Forms.Button
        Me.lbl08 = New System.Windows.Forms.Label
        Me.lbl07 = New System.Windows.Forms.Label
        Me.btn07 = New System.Windows.Forms.Button
        Me.lbl06 = New System.Windows.Forms.Label
        Me.btn06 = New System.Windows.Forms.Button
        Me.lbl12 = New System.Windows.Forms.Label
        Me.btn12 = New System.Windows.Forms.Button
        Me.lbl10 = New System.Windows.Forms.Label
        Me.btn10 = New System.Windows.Forms.Button
        Me.lblMessage = New System.Windows.Forms.Label
        Me.pbr1 = New System.Windows.Forms.ProgressBar
        Me.lbl11 = New System.Windows.Forms.Label
        Me.lbl05 = New System.Windows.Forms.Label
        Me.lbl04 = New System.Windows.Forms.Label
        Me.lbl03 = New System.Windows.Forms.Label
        Me.lbl02 = New System.Windows.Forms.Label
        Me.btn11 = New System.Windows.Forms.Button
        Me.btn05 = New System.Windows.Forms.Button
        Me.btn04 = New System.Windows.Forms.Button
        Me.btn01 = New System.Windows.Forms.Button
        Me.btn02 = New System.Windows.Forms.Button
        Me.btn03 = New System.Windows.Forms.Button
        Me.lbl01 = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblFileName = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblCSV行数 = New System.Windows.Forms.Label
        Me.lblReadCount = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnReportReadErr = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblCheckNG_File = New System.Windows.Forms.Label
        Me.lblCheckOK_File = New System.Windows.Forms.Label
        Me.lblCheckNG_Count = New System.Windows.Forms.Label
        Me.lblCheckOK_Count = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblWriteNG_Count = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnReportWriteErr = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblWriteOK_Count = New System.Windows.Forms.Label
        Me.lblWriteNG_File = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lbl書込対象Count = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.txtTOKUBAI_NM = New NnsTextBox.NnsTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cntPanel1.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cntPanel1
        '
        Me.cntPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cntPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cntPanel1.Controls.Add(Me.lbl09)
        Me.cntPanel1.Controls.Add(Me.btn09)
        Me.cntPanel1.Controls.Add(Me.btn08)
        Me.cntPanel1.Controls.Add(Me.lbl08)
        Me.cntPanel1.Controls.Add(Me.lbl07)
        Me.cntPanel1.Controls.Add(Me.btn07)
        Me.cntPanel1.Controls.Add(Me.lbl06)
        Me.cntPanel1.Controls.Add(Me.btn06)
        Me.cntPanel1.Controls.Add(Me.lbl12)
        Me.cntPanel1.Controls.Add(Me.btn12)
        Me.cntPanel1.Controls.Add(Me.lbl10)
        Me.cntPanel1.Controls.Add(Me.btn10)
        Me.cntPanel1.Controls.Add(Me.lblMessage)
        Me.cntPanel1.Controls.Add(Me.pbr1)
        Me.cntPanel1.Controls.Add(Me.lbl11)
        Me.cntPanel1.Controls.Add(Me.lbl05)
        Me.cntPanel1.Controls.Add(Me.lbl04)
        Me.cntPanel1.Controls.Add(Me.lbl03)
        Me.cntPanel1.Controls.Add(Me.lbl02)
        Me.cntPanel1.Controls.Add(Me.btn11)
        Me.cntPanel1.Controls.Add(Me.btn05)
        Me.cntPanel1.Controls.Add(Me.btn04)
        Me.cntPanel1.Controls.Add(Me.btn01)
        Me.cntPanel1.Controls.Add(Me.btn02)
        Me.cntPanel1.Controls.Add(Me.btn03)
        Me.cntPanel1.Controls.Add(Me.lbl01)
        Me.cntPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cntPanel1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.cntPanel1.Location = New System.Drawing.Point(0, 586)
        Me.cntPanel1.Name = "cntPanel1"
        Me.cntPanel1.Size = New System.Drawing.Size(726, 99)
        Me.cntPanel1.TabIndex = 9
        '
        'lbl09
        '
        Me.lbl09.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl09.BackColor = System.Drawing.Color.Silver
        Me.lbl09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl09.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl09.Location = New System.Drawing.Point(368, 39)
        Me.lbl09.Name = "lbl09"
        Me.lbl09.Size = New System.Drawing.Size(78, 20)
        Me.lbl09.TabIndex = 1001
        Me.lbl09.Text = "F9"
        Me.lbl09.Visible = False
        '
        'btn09
        '
        Me.btn09.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btn09.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn09.ForeColor = System.Drawing.Color.Red
        Me.btn09.Location = New System.Drawing.Point(368, 59)
        Me.btn09.Name = "btn09"
        Me.btn09.Size = New System.Drawing.Size(84, 32)
        Me.btn09.TabIndex = 0
        Me.btn09.TabStop = False
        Me.btn09.Tag = "9"
        Me.btn09.UseVisualStyleBackColor = False
        Me.btn09.Visible = False
        '
        'btn08
        '
        Me.btn08.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn08.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn08.ForeColor = System.Drawing.Color.Blue
        Me.btn08.Location = New System.Drawing.Point(344, 59)
        Me.btn08.Name = "btn08"
        Me.btn08.Size = New System.Drawing.Size(84, 32)
        Me.btn08.TabIndex = 1004
        Me.btn08.TabStop = False
        Me.btn08.Tag = "1"
        Me.btn08.Text = "CSV"
        Me.btn08.UseVisualStyleBackColor = False
        Me.btn08.Visible = False
        '
        'lbl08
        '
        Me.lbl08.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl08.BackColor = System.Drawing.Color.Silver
        Me.lbl08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl08.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl08.Location = New System.Drawing.Point(344, 38)
        Me.lbl08.Name = "lbl08"
        Me.lbl08.Size = New System.Drawing.Size(78, 20)
        Me.lbl08.TabIndex = 1003
        Me.lbl08.Text = "F8"
        Me.lbl08.Visible = False
        '
        'lbl07
        '
        Me.lbl07.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl07.BackColor = System.Drawing.Color.Silver
        Me.lbl07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl07.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl07.Location = New System.Drawing.Point(324, 39)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(78, 20)
        Me.lbl07.TabIndex = 1000
        Me.lbl07.Text = "F7"
        '
        'btn07
        '
        Me.btn07.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn07.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn07.ForeColor = System.Drawing.Color.Red
        Me.btn07.Location = New System.Drawing.Point(324, 59)
        Me.btn07.Name = "btn07"
        Me.btn07.Size = New System.Drawing.Size(84, 32)
        Me.btn07.TabIndex = 0
        Me.btn07.TabStop = False
        Me.btn07.Tag = "7"
        Me.btn07.Text = "ｴﾗｰＰＤＦ"
        Me.btn07.UseVisualStyleBackColor = False
        '
        'lbl06
        '
        Me.lbl06.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl06.BackColor = System.Drawing.Color.Silver
        Me.lbl06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl06.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl06.Location = New System.Drawing.Point(300, 40)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(78, 20)
        Me.lbl06.TabIndex = 1010
        Me.lbl06.Text = "F6"
        Me.lbl06.Visible = False
        '
        'btn06
        '
        Me.btn06.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn06.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn06.ForeColor = System.Drawing.Color.DarkOrange
        Me.btn06.Location = New System.Drawing.Point(300, 60)
        Me.btn06.Name = "btn06"
        Me.btn06.Size = New System.Drawing.Size(84, 32)
        Me.btn06.TabIndex = 1009
        Me.btn06.TabStop = False
        Me.btn06.Tag = "4"
        Me.btn06.Text = "ｴﾗｰ印刷"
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
        Me.lbl12.Location = New System.Drawing.Point(636, 40)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(78, 20)
        Me.lbl12.TabIndex = 1008
        Me.lbl12.Text = "F12"
        '
        'btn12
        '
        Me.btn12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn12.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn12.ForeColor = System.Drawing.Color.Black
        Me.btn12.Location = New System.Drawing.Point(636, 60)
        Me.btn12.Name = "btn12"
        Me.btn12.Size = New System.Drawing.Size(84, 32)
        Me.btn12.TabIndex = 1007
        Me.btn12.TabStop = False
        Me.btn12.Tag = "11"
        Me.btn12.Text = "実行"
        Me.btn12.UseVisualStyleBackColor = False
        '
        'lbl10
        '
        Me.lbl10.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl10.BackColor = System.Drawing.Color.Silver
        Me.lbl10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl10.Location = New System.Drawing.Point(468, 39)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(78, 20)
        Me.lbl10.TabIndex = 1006
        Me.lbl10.Text = "F10"
        '
        'btn10
        '
        Me.btn10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn10.ForeColor = System.Drawing.Color.Green
        Me.btn10.Location = New System.Drawing.Point(468, 59)
        Me.btn10.Name = "btn10"
        Me.btn10.Size = New System.Drawing.Size(84, 32)
        Me.btn10.TabIndex = 1005
        Me.btn10.TabStop = False
        Me.btn10.Tag = "9"
        Me.btn10.Text = "読込み"
        Me.btn10.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMessage.Location = New System.Drawing.Point(20, 8)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(532, 26)
        Me.lblMessage.TabIndex = 1002
        Me.lblMessage.Text = "処理中です"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbr1
        '
        Me.pbr1.Enabled = False
        Me.pbr1.Location = New System.Drawing.Point(556, 18)
        Me.pbr1.Name = "pbr1"
        Me.pbr1.Size = New System.Drawing.Size(164, 16)
        Me.pbr1.TabIndex = 999
        '
        'lbl11
        '
        Me.lbl11.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl11.BackColor = System.Drawing.Color.Silver
        Me.lbl11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl11.Location = New System.Drawing.Point(552, 39)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(78, 20)
        Me.lbl11.TabIndex = 25
        Me.lbl11.Text = "F11"
        '
        'lbl05
        '
        Me.lbl05.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl05.BackColor = System.Drawing.Color.Silver
        Me.lbl05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl05.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl05.Location = New System.Drawing.Point(280, 39)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(78, 20)
        Me.lbl05.TabIndex = 19
        Me.lbl05.Text = "F5"
        '
        'lbl04
        '
        Me.lbl04.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl04.BackColor = System.Drawing.Color.Silver
        Me.lbl04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl04.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl04.Location = New System.Drawing.Point(256, 39)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(78, 20)
        Me.lbl04.TabIndex = 18
        Me.lbl04.Text = "F4"
        Me.lbl04.Visible = False
        '
        'lbl03
        '
        Me.lbl03.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl03.BackColor = System.Drawing.Color.Silver
        Me.lbl03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl03.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl03.Location = New System.Drawing.Point(172, 39)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(78, 20)
        Me.lbl03.TabIndex = 17
        Me.lbl03.Text = "F3"
        '
        'lbl02
        '
        Me.lbl02.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl02.BackColor = System.Drawing.Color.Silver
        Me.lbl02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl02.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl02.Location = New System.Drawing.Point(88, 39)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(78, 20)
        Me.lbl02.TabIndex = 16
        Me.lbl02.Text = "F2"
        Me.lbl02.Visible = False
        '
        'btn11
        '
        Me.btn11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn11.ForeColor = System.Drawing.Color.Blue
        Me.btn11.Location = New System.Drawing.Point(552, 59)
        Me.btn11.Name = "btn11"
        Me.btn11.Size = New System.Drawing.Size(84, 32)
        Me.btn11.TabIndex = 0
        Me.btn11.TabStop = False
        Me.btn11.Tag = "11"
        Me.btn11.Text = "CSV指定"
        Me.btn11.UseVisualStyleBackColor = False
        '
        'btn05
        '
        Me.btn05.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn05.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn05.ForeColor = System.Drawing.Color.Green
        Me.btn05.Location = New System.Drawing.Point(280, 59)
        Me.btn05.Name = "btn05"
        Me.btn05.Size = New System.Drawing.Size(84, 32)
        Me.btn05.TabIndex = 0
        Me.btn05.TabStop = False
        Me.btn05.Tag = "5"
        Me.btn05.Text = "ｴﾗｰ表示"
        Me.btn05.UseVisualStyleBackColor = False
        '
        'btn04
        '
        Me.btn04.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn04.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn04.Location = New System.Drawing.Point(256, 59)
        Me.btn04.Name = "btn04"
        Me.btn04.Size = New System.Drawing.Size(84, 32)
        Me.btn04.TabIndex = 0
        Me.btn04.TabStop = False
        Me.btn04.Tag = "4"
        Me.btn04.Text = "設定"
        Me.btn04.UseVisualStyleBackColor = False
        Me.btn04.Visible = False
        '
        'btn01
        '
        Me.btn01.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn01.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn01.ForeColor = System.Drawing.Color.Black
        Me.btn01.Location = New System.Drawing.Point(4, 59)
        Me.btn01.Name = "btn01"
        Me.btn01.Size = New System.Drawing.Size(84, 32)
        Me.btn01.TabIndex = 0
        Me.btn01.TabStop = False
        Me.btn01.Tag = "1"
        Me.btn01.Text = "終了"
        Me.btn01.UseVisualStyleBackColor = False
        '
        'btn02
        '
        Me.btn02.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn02.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn02.Location = New System.Drawing.Point(88, 59)
        Me.btn02.Name = "btn02"
        Me.btn02.Size = New System.Drawing.Size(84, 32)
        Me.btn02.TabIndex = 0
        Me.btn02.TabStop = False
        Me.btn02.Tag = "2"
        Me.btn02.Text = "履歴消去"
        Me.btn02.UseVisualStyleBackColor = False
        Me.btn02.Visible = False
        '
        'btn03
        '
        Me.btn03.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn03.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn03.ForeColor = System.Drawing.Color.Red
        Me.btn03.Location = New System.Drawing.Point(172, 59)
        Me.btn03.Name = "btn03"
        Me.btn03.Size = New System.Drawing.Size(84, 32)
        Me.btn03.TabIndex = 0
        Me.btn03.TabStop = False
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
        Me.lbl01.Location = New System.Drawing.Point(4, 39)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(78, 20)
        Me.lbl01.TabIndex = 4
        Me.lbl01.Text = "F1"
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.LightCyan
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlHeader.Controls.Add(Me.Label9)
        Me.pnlHeader.Controls.Add(Me.lblFileName)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.lblCSV行数)
        Me.pnlHeader.Controls.Add(Me.lblReadCount)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 76)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(728, 124)
        Me.pnlHeader.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(220, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(318, 15)
        Me.Label9.TabIndex = 540
        Me.Label9.Text = "CSVファイルは １行目が項目名の 規定のファイル"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFileName
        '
        Me.lblFileName.BackColor = System.Drawing.Color.Snow
        Me.lblFileName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFileName.Location = New System.Drawing.Point(24, 40)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(684, 24)
        Me.lblFileName.TabIndex = 539
        Me.lblFileName.Text = "c:\FileName.csv"
        Me.lblFileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(161, 16)
        Me.Label3.TabIndex = 538
        Me.Label3.Text = "対象ＣＳＶファイル"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCSV行数
        '
        Me.lblCSV行数.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCSV行数.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCSV行数.ForeColor = System.Drawing.Color.Black
        Me.lblCSV行数.Location = New System.Drawing.Point(24, 70)
        Me.lblCSV行数.Name = "lblCSV行数"
        Me.lblCSV行数.Size = New System.Drawing.Size(126, 28)
        Me.lblCSV行数.TabIndex = 48
        Me.lblCSV行数.Text = "データ行数 "
        Me.lblCSV行数.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblReadCount
        '
        Me.lblReadCount.BackColor = System.Drawing.Color.White
        Me.lblReadCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReadCount.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblReadCount.ForeColor = System.Drawing.Color.Black
        Me.lblReadCount.Location = New System.Drawing.Point(152, 70)
        Me.lblReadCount.Name = "lblReadCount"
        Me.lblReadCount.Size = New System.Drawing.Size(100, 28)
        Me.lblReadCount.TabIndex = 49
        Me.lblReadCount.Text = "123456"
        Me.lblReadCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(256, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 16)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "処理対象行 ファイル"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LavenderBlush
        Me.GroupBox2.Controls.Add(Me.btnReportReadErr)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblCheckNG_File)
        Me.GroupBox2.Controls.Add(Me.lblCheckOK_File)
        Me.GroupBox2.Controls.Add(Me.lblCheckNG_Count)
        Me.GroupBox2.Controls.Add(Me.lblCheckOK_Count)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(64, 216)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(600, 120)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "読込み結果（ データチェック ）"
        '
        'btnReportReadErr
        '
        Me.btnReportReadErr.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnReportReadErr.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnReportReadErr.ForeColor = System.Drawing.Color.Red
        Me.btnReportReadErr.Location = New System.Drawing.Point(260, 74)
        Me.btnReportReadErr.Name = "btnReportReadErr"
        Me.btnReportReadErr.Size = New System.Drawing.Size(84, 24)
        Me.btnReportReadErr.TabIndex = 543
        Me.btnReportReadErr.TabStop = False
        Me.btnReportReadErr.Tag = "11"
        Me.btnReportReadErr.Text = "内容 表示"
        Me.btnReportReadErr.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(256, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(232, 16)
        Me.Label8.TabIndex = 542
        Me.Label8.Text = "チェック時 エラー行 ファイル"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Visible = False
        '
        'lblCheckNG_File
        '
        Me.lblCheckNG_File.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCheckNG_File.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCheckNG_File.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCheckNG_File.ForeColor = System.Drawing.Color.Red
        Me.lblCheckNG_File.Location = New System.Drawing.Point(492, 76)
        Me.lblCheckNG_File.Name = "lblCheckNG_File"
        Me.lblCheckNG_File.Size = New System.Drawing.Size(36, 24)
        Me.lblCheckNG_File.TabIndex = 540
        Me.lblCheckNG_File.Text = "c:\FileName.csv"
        Me.lblCheckNG_File.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCheckNG_File.Visible = False
        '
        'lblCheckOK_File
        '
        Me.lblCheckOK_File.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCheckOK_File.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCheckOK_File.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCheckOK_File.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCheckOK_File.Location = New System.Drawing.Point(424, 40)
        Me.lblCheckOK_File.Name = "lblCheckOK_File"
        Me.lblCheckOK_File.Size = New System.Drawing.Size(104, 24)
        Me.lblCheckOK_File.TabIndex = 541
        Me.lblCheckOK_File.Text = "c:\FileName.csv"
        Me.lblCheckOK_File.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCheckOK_File.Visible = False
        '
        'lblCheckNG_Count
        '
        Me.lblCheckNG_Count.BackColor = System.Drawing.Color.White
        Me.lblCheckNG_Count.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCheckNG_Count.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCheckNG_Count.ForeColor = System.Drawing.Color.Red
        Me.lblCheckNG_Count.Location = New System.Drawing.Point(148, 72)
        Me.lblCheckNG_Count.Name = "lblCheckNG_Count"
        Me.lblCheckNG_Count.Size = New System.Drawing.Size(100, 28)
        Me.lblCheckNG_Count.TabIndex = 59
        Me.lblCheckNG_Count.Text = "123456"
        Me.lblCheckNG_Count.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCheckOK_Count
        '
        Me.lblCheckOK_Count.BackColor = System.Drawing.Color.White
        Me.lblCheckOK_Count.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCheckOK_Count.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCheckOK_Count.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCheckOK_Count.Location = New System.Drawing.Point(148, 36)
        Me.lblCheckOK_Count.Name = "lblCheckOK_Count"
        Me.lblCheckOK_Count.Size = New System.Drawing.Size(100, 28)
        Me.lblCheckOK_Count.TabIndex = 58
        Me.lblCheckOK_Count.Text = "123456"
        Me.lblCheckOK_Count.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(24, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 28)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "エラー行数"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(24, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 28)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "正常 行数"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.lblWriteNG_Count)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.btnReportWriteErr)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.lblWriteOK_Count)
        Me.GroupBox3.Controls.Add(Me.lblWriteNG_File)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lbl書込対象Count)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(64, 412)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(600, 152)
        Me.GroupBox3.TabIndex = 57
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "データベース書込み結果"
        '
        'lblWriteNG_Count
        '
        Me.lblWriteNG_Count.BackColor = System.Drawing.Color.White
        Me.lblWriteNG_Count.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWriteNG_Count.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblWriteNG_Count.ForeColor = System.Drawing.Color.Red
        Me.lblWriteNG_Count.Location = New System.Drawing.Point(148, 112)
        Me.lblWriteNG_Count.Name = "lblWriteNG_Count"
        Me.lblWriteNG_Count.Size = New System.Drawing.Size(100, 28)
        Me.lblWriteNG_Count.TabIndex = 546
        Me.lblWriteNG_Count.Text = "123456"
        Me.lblWriteNG_Count.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(24, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(124, 28)
        Me.Label11.TabIndex = 545
        Me.Label11.Text = "失敗 書込行数"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnReportWriteErr
        '
        Me.btnReportWriteErr.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnReportWriteErr.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnReportWriteErr.ForeColor = System.Drawing.Color.Red
        Me.btnReportWriteErr.Location = New System.Drawing.Point(260, 116)
        Me.btnReportWriteErr.Name = "btnReportWriteErr"
        Me.btnReportWriteErr.Size = New System.Drawing.Size(84, 24)
        Me.btnReportWriteErr.TabIndex = 544
        Me.btnReportWriteErr.TabStop = False
        Me.btnReportWriteErr.Tag = "11"
        Me.btnReportWriteErr.Text = "内容 表示"
        Me.btnReportWriteErr.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(348, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 16)
        Me.Label1.TabIndex = 543
        Me.Label1.Text = "書込み時 エラー行 ファイル"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Visible = False
        '
        'lblWriteOK_Count
        '
        Me.lblWriteOK_Count.BackColor = System.Drawing.Color.White
        Me.lblWriteOK_Count.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWriteOK_Count.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblWriteOK_Count.ForeColor = System.Drawing.Color.Blue
        Me.lblWriteOK_Count.Location = New System.Drawing.Point(148, 76)
        Me.lblWriteOK_Count.Name = "lblWriteOK_Count"
        Me.lblWriteOK_Count.Size = New System.Drawing.Size(100, 28)
        Me.lblWriteOK_Count.TabIndex = 57
        Me.lblWriteOK_Count.Text = "123456"
        Me.lblWriteOK_Count.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWriteNG_File
        '
        Me.lblWriteNG_File.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblWriteNG_File.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWriteNG_File.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblWriteNG_File.ForeColor = System.Drawing.Color.Red
        Me.lblWriteNG_File.Location = New System.Drawing.Point(348, 116)
        Me.lblWriteNG_File.Name = "lblWriteNG_File"
        Me.lblWriteNG_File.Size = New System.Drawing.Size(132, 24)
        Me.lblWriteNG_File.TabIndex = 542
        Me.lblWriteNG_File.Text = "c:\FileName.csv"
        Me.lblWriteNG_File.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWriteNG_File.Visible = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(24, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 28)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "正常 書込行数"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl書込対象Count
        '
        Me.lbl書込対象Count.BackColor = System.Drawing.Color.White
        Me.lbl書込対象Count.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl書込対象Count.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl書込対象Count.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl書込対象Count.Location = New System.Drawing.Point(148, 40)
        Me.lbl書込対象Count.Name = "lbl書込対象Count"
        Me.lbl書込対象Count.Size = New System.Drawing.Size(100, 28)
        Me.lbl書込対象Count.TabIndex = 55
        Me.lbl書込対象Count.Text = "123456"
        Me.lbl書込対象Count.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(24, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 28)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "処理行数"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGreen
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(726, 76)
        Me.Panel1.TabIndex = 543
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.ForestGreen
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(56, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(616, 40)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "予約売価変更 ＣＳＶ取込み （軽減税率対応 ）"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'txtTOKUBAI_NM
        '
        Me.txtTOKUBAI_NM.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTOKUBAI_NM.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtTOKUBAI_NM.Location = New System.Drawing.Point(212, 376)
        Me.txtTOKUBAI_NM.MaxLength = 46
        Me.txtTOKUBAI_NM.Name = "txtTOKUBAI_NM"
        Me.txtTOKUBAI_NM.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NONE
        Me.txtTOKUBAI_NM.NnsDecimal = 0
        Me.txtTOKUBAI_NM.NnsDefault = "0"
        Me.txtTOKUBAI_NM.NnsErrValue = False
        Me.txtTOKUBAI_NM.NnsExitCheck = True
        Me.txtTOKUBAI_NM.NnsFormat = ""
        Me.txtTOKUBAI_NM.NnsMaxByte = 32767
        Me.txtTOKUBAI_NM.NnsMaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTOKUBAI_NM.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTOKUBAI_NM.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.NONE
        Me.txtTOKUBAI_NM.NnsMsg = ""
        Me.txtTOKUBAI_NM.NnsNextFocus = False
        Me.txtTOKUBAI_NM.NnsOnlyChar = ""
        Me.txtTOKUBAI_NM.NnsSelAll = True
        Me.txtTOKUBAI_NM.Nnsﾏｲﾅｽ = False
        Me.txtTOKUBAI_NM.Size = New System.Drawing.Size(452, 23)
        Me.txtTOKUBAI_NM.TabIndex = 544
        Me.txtTOKUBAI_NM.Tag = "3"
        Me.txtTOKUBAI_NM.Text = "123456789A123456789B123456789C123456789D123456"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Blue
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(88, 376)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(124, 24)
        Me.Label10.TabIndex = 545
        Me.Label10.Text = "予約名称"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmCsv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(726, 685)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtTOKUBAI_NM)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.cntPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCsv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.cntPanel1.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cntPanel1 As System.Windows.Forms.Panel
    Friend WithEvents btn08 As System.Windows.Forms.Button
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lbl09 As System.Windows.Forms.Label
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents pbr1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents btn11 As System.Windows.Forms.Button
    Friend WithEvents btn09 As System.Windows.Forms.Button
    Friend WithEvents btn07 As System.Windows.Forms.Button
    Friend WithEvents btn05 As System.Windows.Forms.Button
    Friend WithEvents btn04 As System.Windows.Forms.Button
    Friend WithEvents btn01 As System.Windows.Forms.Button
    Friend WithEvents btn02 As System.Windows.Forms.Button
    Friend WithEvents btn03 As System.Windows.Forms.Button
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents btn10 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCheckNG_Count As System.Windows.Forms.Label
    Friend WithEvents lblCheckOK_Count As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblReadCount As System.Windows.Forms.Label
    Friend WithEvents lblCSV行数 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblWriteOK_Count As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl書込対象Count As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents btn12 As System.Windows.Forms.Button
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents btn06 As System.Windows.Forms.Button
    Public WithEvents lblCheckNG_File As System.Windows.Forms.Label
    Public WithEvents lblCheckOK_File As System.Windows.Forms.Label
    Public WithEvents lblWriteNG_File As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnReportReadErr As System.Windows.Forms.Button
    Friend WithEvents btnReportWriteErr As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTOKUBAI_NM As NnsTextBox.NnsTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblWriteNG_Count As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
