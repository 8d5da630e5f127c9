Partial Class frmH0209QF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel()
        Me.CntHP = New cntHaedPanel.cntHeadPanel()
        Me.lbl処理区分 = New System.Windows.Forms.Label()
        Me.pnlKey = New System.Windows.Forms.Panel()
        Me.lbl着時刻 = New System.Windows.Forms.Label()
        Me.cbo着時刻 = New System.Windows.Forms.ComboBox()
        Me.cboTanto = New System.Windows.Forms.ComboBox()
        Me.cboSiire = New System.Windows.Forms.ComboBox()
        Me.cboTenpo = New System.Windows.Forms.ComboBox()
        Me.cboKUBUN = New System.Windows.Forms.ComboBox()
        Me.chkPrint = New System.Windows.Forms.CheckBox()
        Me.txtTanto = New NnsTextBox.NnsTextBox()
        Me.txtSiire = New NnsTextBox.NnsTextBox()
        Me.txtTenpo = New NnsTextBox.NnsTextBox()
        Me.lbl区分 = New System.Windows.Forms.Label()
        Me.lblSOUGAKU = New System.Windows.Forms.Label()
        Me.txtDenp = New NnsTextBox.NnsTextBox()
        Me.txtNDate = New NnsTextBox.NnsTextBox()
        Me.txtSDate = New NnsTextBox.NnsTextBox()
        Me.lblDenp = New System.Windows.Forms.Label()
        Me.lblDDate = New System.Windows.Forms.Label()
        Me.lblSDate = New System.Windows.Forms.Label()
        Me.lblTantoNM = New System.Windows.Forms.Label()
        Me.lblSiireNM = New System.Windows.Forms.Label()
        Me.lblTenpoNM = New System.Windows.Forms.Label()
        Me.lblTantoCD = New System.Windows.Forms.Label()
        Me.lblSiireCD = New System.Windows.Forms.Label()
        Me.lblTenpoCD = New System.Windows.Forms.Label()
        Me.lblKOSU = New System.Windows.Forms.Label()
        Me.lblDKEI = New System.Windows.Forms.Label()
        Me.pnlTAIL = New System.Windows.Forms.Panel()
        Me.cbo摘要 = New System.Windows.Forms.ComboBox()
        Me.lblGoukei = New System.Windows.Forms.Label()
        Me.lblTax = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTDkei = New System.Windows.Forms.Label()
        Me.lblTkosu = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.mrsMeisai = New GrapeCity.Win.MultiRow.GcMultiRow()
        Me.TemplateDetailInputView1 = New H0209QF.TemplateDetailInputView()
        Me.pnlKey.SuspendLayout()
        Me.pnlTAIL.SuspendLayout()
        CType(Me.mrsMeisai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CntFP
        '
        Me.CntFP.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CntFP.Location = New System.Drawing.Point(0, 747)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1159, 100)
        Me.CntFP.TabIndex = 4
        Me.CntFP.TabStop = False
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, -4)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1163, 100)
        Me.CntHP.TabIndex = 0
        Me.CntHP.TabStop = False
        '
        'lbl処理区分
        '
        Me.lbl処理区分.BackColor = System.Drawing.Color.LightGreen
        Me.lbl処理区分.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl処理区分.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl処理区分.Location = New System.Drawing.Point(4, 62)
        Me.lbl処理区分.Name = "lbl処理区分"
        Me.lbl処理区分.Size = New System.Drawing.Size(256, 28)
        Me.lbl処理区分.TabIndex = 0
        Me.lbl処理区分.Text = "処理区分"
        '
        'pnlKey
        '
        Me.pnlKey.BackColor = System.Drawing.SystemColors.Control
        Me.pnlKey.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlKey.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlKey.Controls.Add(Me.lbl着時刻)
        Me.pnlKey.Controls.Add(Me.cbo着時刻)
        Me.pnlKey.Controls.Add(Me.cboTanto)
        Me.pnlKey.Controls.Add(Me.cboSiire)
        Me.pnlKey.Controls.Add(Me.cboTenpo)
        Me.pnlKey.Controls.Add(Me.cboKUBUN)
        Me.pnlKey.Controls.Add(Me.chkPrint)
        Me.pnlKey.Controls.Add(Me.txtTanto)
        Me.pnlKey.Controls.Add(Me.txtSiire)
        Me.pnlKey.Controls.Add(Me.txtTenpo)
        Me.pnlKey.Controls.Add(Me.lbl区分)
        Me.pnlKey.Controls.Add(Me.lblSOUGAKU)
        Me.pnlKey.Controls.Add(Me.txtDenp)
        Me.pnlKey.Controls.Add(Me.txtNDate)
        Me.pnlKey.Controls.Add(Me.txtSDate)
        Me.pnlKey.Controls.Add(Me.lblDenp)
        Me.pnlKey.Controls.Add(Me.lblDDate)
        Me.pnlKey.Controls.Add(Me.lblSDate)
        Me.pnlKey.Controls.Add(Me.lblTantoNM)
        Me.pnlKey.Controls.Add(Me.lblSiireNM)
        Me.pnlKey.Controls.Add(Me.lblTenpoNM)
        Me.pnlKey.Controls.Add(Me.lblTantoCD)
        Me.pnlKey.Controls.Add(Me.lblSiireCD)
        Me.pnlKey.Controls.Add(Me.lblTenpoCD)
        Me.pnlKey.Enabled = False
        Me.pnlKey.Location = New System.Drawing.Point(4, 96)
        Me.pnlKey.Name = "pnlKey"
        Me.pnlKey.Size = New System.Drawing.Size(1152, 84)
        Me.pnlKey.TabIndex = 1
        Me.pnlKey.TabStop = True
        '
        'lbl着時刻
        '
        Me.lbl着時刻.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl着時刻.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl着時刻.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl着時刻.Location = New System.Drawing.Point(720, 52)
        Me.lbl着時刻.Name = "lbl着時刻"
        Me.lbl着時刻.Size = New System.Drawing.Size(96, 22)
        Me.lbl着時刻.TabIndex = 25
        Me.lbl着時刻.Text = "着時刻 :"
        Me.lbl着時刻.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbo着時刻
        '
        Me.cbo着時刻.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cbo着時刻.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo着時刻.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbo着時刻.FormattingEnabled = True
        Me.cbo着時刻.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cbo着時刻.Location = New System.Drawing.Point(816, 52)
        Me.cbo着時刻.Name = "cbo着時刻"
        Me.cbo着時刻.Size = New System.Drawing.Size(100, 23)
        Me.cbo着時刻.TabIndex = 5
        Me.cbo着時刻.Tag = "1"
        '
        'cboTanto
        '
        Me.cboTanto.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cboTanto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTanto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboTanto.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboTanto.FormattingEnabled = True
        Me.cboTanto.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboTanto.Items.AddRange(New Object() {" 01 仕入", " 02 返品", " 03 値引", " 04 現金仕入", " 05 現金返品"})
        Me.cboTanto.Location = New System.Drawing.Point(208, 52)
        Me.cboTanto.MaxDropDownItems = 10
        Me.cboTanto.Name = "cboTanto"
        Me.cboTanto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTanto.Size = New System.Drawing.Size(20, 21)
        Me.cboTanto.TabIndex = 10
        Me.cboTanto.TabStop = False
        Me.cboTanto.Tag = "1"
        '
        'cboSiire
        '
        Me.cboSiire.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cboSiire.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSiire.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboSiire.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboSiire.FormattingEnabled = True
        Me.cboSiire.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboSiire.Items.AddRange(New Object() {" 01 仕入", " 02 返品", " 03 値引", " 04 現金仕入", " 05 現金返品"})
        Me.cboSiire.Location = New System.Drawing.Point(208, 28)
        Me.cboSiire.MaxDropDownItems = 10
        Me.cboSiire.Name = "cboSiire"
        Me.cboSiire.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSiire.Size = New System.Drawing.Size(20, 21)
        Me.cboSiire.TabIndex = 9
        Me.cboSiire.TabStop = False
        Me.cboSiire.Tag = "1"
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
        Me.cboTenpo.Location = New System.Drawing.Point(208, 4)
        Me.cboTenpo.MaxDropDownItems = 10
        Me.cboTenpo.Name = "cboTenpo"
        Me.cboTenpo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTenpo.Size = New System.Drawing.Size(20, 21)
        Me.cboTenpo.TabIndex = 8
        Me.cboTenpo.TabStop = False
        Me.cboTenpo.Tag = "1"
        '
        'cboKUBUN
        '
        Me.cboKUBUN.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cboKUBUN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKUBUN.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboKUBUN.FormattingEnabled = True
        Me.cboKUBUN.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboKUBUN.Items.AddRange(New Object() {" 01 発注", " 02 返品"})
        Me.cboKUBUN.Location = New System.Drawing.Point(468, 4)
        Me.cboKUBUN.Name = "cboKUBUN"
        Me.cboKUBUN.Size = New System.Drawing.Size(100, 23)
        Me.cboKUBUN.TabIndex = 0
        Me.cboKUBUN.Tag = "1"
        '
        'chkPrint
        '
        Me.chkPrint.AutoSize = True
        Me.chkPrint.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkPrint.Location = New System.Drawing.Point(560, 56)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.Size = New System.Drawing.Size(86, 19)
        Me.chkPrint.TabIndex = 3
        Me.chkPrint.Tag = "3"
        Me.chkPrint.Text = "伝票印刷"
        Me.chkPrint.UseVisualStyleBackColor = True
        '
        'txtTanto
        '
        Me.txtTanto.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTanto.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTanto.Location = New System.Drawing.Point(136, 52)
        Me.txtTanto.MaxLength = 5
        Me.txtTanto.Name = "txtTanto"
        Me.txtTanto.NnsCharMode = CType(0, NnsTextBox.NnsTextBox.CHAR_MODE)
        Me.txtTanto.NnsDecimal = CType(0, Short)
        Me.txtTanto.NnsDefault = "0"
        Me.txtTanto.NnsErrValue = False
        Me.txtTanto.NnsExitCheck = True
        Me.txtTanto.NnsFormat = ""
        Me.txtTanto.NnsMaxByte = CType(32767, Short)
        Me.txtTanto.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtTanto.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTanto.NnsMode = CType(1, NnsTextBox.NnsTextBox.USE_MODE)
        Me.txtTanto.NnsMsg = "入力の値が正しくありません"
        Me.txtTanto.NnsNextFocus = True
        Me.txtTanto.NnsOnlyChar = ""
        Me.txtTanto.NnsSelAll = True
        Me.txtTanto.Nnsﾏｲﾅｽ = False
        Me.txtTanto.Size = New System.Drawing.Size(72, 22)
        Me.txtTanto.TabIndex = 2
        Me.txtTanto.Tag = "6"
        Me.txtTanto.Text = "12345"
        Me.txtTanto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSiire
        '
        Me.txtSiire.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSiire.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSiire.Location = New System.Drawing.Point(136, 28)
        Me.txtSiire.MaxLength = 6
        Me.txtSiire.Name = "txtSiire"
        Me.txtSiire.NnsCharMode = CType(0, NnsTextBox.NnsTextBox.CHAR_MODE)
        Me.txtSiire.NnsDecimal = CType(0, Short)
        Me.txtSiire.NnsDefault = "0"
        Me.txtSiire.NnsErrValue = False
        Me.txtSiire.NnsExitCheck = True
        Me.txtSiire.NnsFormat = ""
        Me.txtSiire.NnsMaxByte = CType(32767, Short)
        Me.txtSiire.NnsMaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.txtSiire.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSiire.NnsMode = CType(1, NnsTextBox.NnsTextBox.USE_MODE)
        Me.txtSiire.NnsMsg = "入力の値が正しくありません"
        Me.txtSiire.NnsNextFocus = True
        Me.txtSiire.NnsOnlyChar = ""
        Me.txtSiire.NnsSelAll = True
        Me.txtSiire.Nnsﾏｲﾅｽ = False
        Me.txtSiire.Size = New System.Drawing.Size(72, 22)
        Me.txtSiire.TabIndex = 1
        Me.txtSiire.Tag = "5"
        Me.txtSiire.Text = "123456"
        Me.txtSiire.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTenpo
        '
        Me.txtTenpo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTenpo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTenpo.Location = New System.Drawing.Point(136, 4)
        Me.txtTenpo.MaxLength = 5
        Me.txtTenpo.Name = "txtTenpo"
        Me.txtTenpo.NnsCharMode = CType(0, NnsTextBox.NnsTextBox.CHAR_MODE)
        Me.txtTenpo.NnsDecimal = CType(0, Short)
        Me.txtTenpo.NnsDefault = "0"
        Me.txtTenpo.NnsErrValue = False
        Me.txtTenpo.NnsExitCheck = True
        Me.txtTenpo.NnsFormat = ""
        Me.txtTenpo.NnsMaxByte = CType(32767, Short)
        Me.txtTenpo.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtTenpo.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTenpo.NnsMode = CType(1, NnsTextBox.NnsTextBox.USE_MODE)
        Me.txtTenpo.NnsMsg = "入力の値が正しくありません"
        Me.txtTenpo.NnsNextFocus = True
        Me.txtTenpo.NnsOnlyChar = ""
        Me.txtTenpo.NnsSelAll = True
        Me.txtTenpo.Nnsﾏｲﾅｽ = False
        Me.txtTenpo.Size = New System.Drawing.Size(72, 22)
        Me.txtTenpo.TabIndex = 0
        Me.txtTenpo.Tag = "4"
        Me.txtTenpo.Text = "12345"
        Me.txtTenpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl区分
        '
        Me.lbl区分.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl区分.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl区分.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl区分.Location = New System.Drawing.Point(416, 4)
        Me.lbl区分.Name = "lbl区分"
        Me.lbl区分.Size = New System.Drawing.Size(49, 23)
        Me.lbl区分.TabIndex = 16
        Me.lbl区分.Text = "区分:"
        Me.lbl区分.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSOUGAKU
        '
        Me.lblSOUGAKU.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSOUGAKU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSOUGAKU.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSOUGAKU.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSOUGAKU.Location = New System.Drawing.Point(560, 28)
        Me.lblSOUGAKU.Name = "lblSOUGAKU"
        Me.lblSOUGAKU.Size = New System.Drawing.Size(64, 20)
        Me.lblSOUGAKU.TabIndex = 14
        Me.lblSOUGAKU.Text = "123456"
        Me.lblSOUGAKU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSOUGAKU.Visible = False
        '
        'txtDenp
        '
        Me.txtDenp.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDenp.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDenp.Location = New System.Drawing.Point(1028, 52)
        Me.txtDenp.MaxLength = 8
        Me.txtDenp.Name = "txtDenp"
        Me.txtDenp.NnsCharMode = CType(0, NnsTextBox.NnsTextBox.CHAR_MODE)
        Me.txtDenp.NnsDecimal = CType(0, Short)
        Me.txtDenp.NnsDefault = ""
        Me.txtDenp.NnsErrValue = False
        Me.txtDenp.NnsExitCheck = True
        Me.txtDenp.NnsFormat = ""
        Me.txtDenp.NnsMaxByte = CType(32767, Short)
        Me.txtDenp.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtDenp.NnsMinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDenp.NnsMode = CType(1, NnsTextBox.NnsTextBox.USE_MODE)
        Me.txtDenp.NnsMsg = "伝票番号は １ ～ ９９９９９９９９ です"
        Me.txtDenp.NnsNextFocus = False
        Me.txtDenp.NnsOnlyChar = ""
        Me.txtDenp.NnsSelAll = True
        Me.txtDenp.Nnsﾏｲﾅｽ = False
        Me.txtDenp.Size = New System.Drawing.Size(100, 22)
        Me.txtDenp.TabIndex = 7
        Me.txtDenp.Tag = "10"
        Me.txtDenp.Text = "12345678"
        Me.txtDenp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNDate
        '
        Me.txtNDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNDate.Location = New System.Drawing.Point(816, 28)
        Me.txtNDate.MaxLength = 10
        Me.txtNDate.Name = "txtNDate"
        Me.txtNDate.NnsCharMode = CType(0, NnsTextBox.NnsTextBox.CHAR_MODE)
        Me.txtNDate.NnsDecimal = CType(0, Short)
        Me.txtNDate.NnsDefault = ""
        Me.txtNDate.NnsErrValue = False
        Me.txtNDate.NnsExitCheck = True
        Me.txtNDate.NnsFormat = "0000/00/00"
        Me.txtNDate.NnsMaxByte = CType(32767, Short)
        Me.txtNDate.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtNDate.NnsMinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNDate.NnsMode = CType(2, NnsTextBox.NnsTextBox.USE_MODE)
        Me.txtNDate.NnsMsg = "入力の日付が正しくありません"
        Me.txtNDate.NnsNextFocus = True
        Me.txtNDate.NnsOnlyChar = ""
        Me.txtNDate.NnsSelAll = True
        Me.txtNDate.Nnsﾏｲﾅｽ = False
        Me.txtNDate.Size = New System.Drawing.Size(100, 22)
        Me.txtNDate.TabIndex = 4
        Me.txtNDate.Tag = "9"
        Me.txtNDate.Text = "9999/99/99"
        Me.txtNDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSDate
        '
        Me.txtSDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSDate.Location = New System.Drawing.Point(1028, 28)
        Me.txtSDate.MaxLength = 10
        Me.txtSDate.Name = "txtSDate"
        Me.txtSDate.NnsCharMode = CType(0, NnsTextBox.NnsTextBox.CHAR_MODE)
        Me.txtSDate.NnsDecimal = CType(0, Short)
        Me.txtSDate.NnsDefault = ""
        Me.txtSDate.NnsErrValue = False
        Me.txtSDate.NnsExitCheck = True
        Me.txtSDate.NnsFormat = "0000/00/00"
        Me.txtSDate.NnsMaxByte = CType(32767, Short)
        Me.txtSDate.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtSDate.NnsMinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSDate.NnsMode = CType(2, NnsTextBox.NnsTextBox.USE_MODE)
        Me.txtSDate.NnsMsg = "入力の日付が正しくありません"
        Me.txtSDate.NnsNextFocus = True
        Me.txtSDate.NnsOnlyChar = ""
        Me.txtSDate.NnsSelAll = True
        Me.txtSDate.Nnsﾏｲﾅｽ = False
        Me.txtSDate.Size = New System.Drawing.Size(100, 22)
        Me.txtSDate.TabIndex = 6
        Me.txtSDate.Tag = "8"
        Me.txtSDate.Text = "9999/99/99"
        Me.txtSDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDenp
        '
        Me.lblDenp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDenp.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDenp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDenp.Location = New System.Drawing.Point(932, 52)
        Me.lblDenp.Name = "lblDenp"
        Me.lblDenp.Size = New System.Drawing.Size(96, 22)
        Me.lblDenp.TabIndex = 10
        Me.lblDenp.Text = "伝票番号:"
        Me.lblDenp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDDate
        '
        Me.lblDDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDDate.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDDate.Location = New System.Drawing.Point(720, 28)
        Me.lblDDate.Name = "lblDDate"
        Me.lblDDate.Size = New System.Drawing.Size(96, 22)
        Me.lblDDate.TabIndex = 9
        Me.lblDDate.Text = "納品日付:"
        Me.lblDDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSDate
        '
        Me.lblSDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSDate.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSDate.Location = New System.Drawing.Point(932, 28)
        Me.lblSDate.Name = "lblSDate"
        Me.lblSDate.Size = New System.Drawing.Size(96, 22)
        Me.lblSDate.TabIndex = 8
        Me.lblSDate.Text = "処理日付:"
        Me.lblSDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTantoNM
        '
        Me.lblTantoNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTantoNM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTantoNM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTantoNM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTantoNM.Location = New System.Drawing.Point(228, 52)
        Me.lblTantoNM.Name = "lblTantoNM"
        Me.lblTantoNM.Size = New System.Drawing.Size(184, 21)
        Me.lblTantoNM.TabIndex = 5
        Me.lblTantoNM.Text = "12345678901234567890"
        Me.lblTantoNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSiireNM
        '
        Me.lblSiireNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSiireNM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSiireNM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSiireNM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSiireNM.Location = New System.Drawing.Point(228, 28)
        Me.lblSiireNM.Name = "lblSiireNM"
        Me.lblSiireNM.Size = New System.Drawing.Size(328, 21)
        Me.lblSiireNM.TabIndex = 4
        Me.lblSiireNM.Text = "1234567890123456789012345678901234567890"
        Me.lblSiireNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTenpoNM
        '
        Me.lblTenpoNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTenpoNM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpoNM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpoNM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTenpoNM.Location = New System.Drawing.Point(228, 4)
        Me.lblTenpoNM.Name = "lblTenpoNM"
        Me.lblTenpoNM.Size = New System.Drawing.Size(184, 21)
        Me.lblTenpoNM.TabIndex = 3
        Me.lblTenpoNM.Text = "12345678901234567890"
        Me.lblTenpoNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTantoCD
        '
        Me.lblTantoCD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTantoCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTantoCD.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTantoCD.Location = New System.Drawing.Point(24, 52)
        Me.lblTantoCD.Name = "lblTantoCD"
        Me.lblTantoCD.Size = New System.Drawing.Size(112, 22)
        Me.lblTantoCD.TabIndex = 2
        Me.lblTantoCD.Text = "担当者ｺｰﾄﾞ*:"
        Me.lblTantoCD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSiireCD
        '
        Me.lblSiireCD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSiireCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSiireCD.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSiireCD.Location = New System.Drawing.Point(24, 28)
        Me.lblSiireCD.Name = "lblSiireCD"
        Me.lblSiireCD.Size = New System.Drawing.Size(112, 22)
        Me.lblSiireCD.TabIndex = 1
        Me.lblSiireCD.Text = "仕入先ｺｰﾄﾞ*:"
        Me.lblSiireCD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTenpoCD
        '
        Me.lblTenpoCD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpoCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpoCD.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTenpoCD.Location = New System.Drawing.Point(24, 4)
        Me.lblTenpoCD.Name = "lblTenpoCD"
        Me.lblTenpoCD.Size = New System.Drawing.Size(112, 22)
        Me.lblTenpoCD.TabIndex = 0
        Me.lblTenpoCD.Text = "店舗ｺｰﾄﾞ*:"
        Me.lblTenpoCD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblKOSU
        '
        Me.lblKOSU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKOSU.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKOSU.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblKOSU.Location = New System.Drawing.Point(464, 4)
        Me.lblKOSU.Name = "lblKOSU"
        Me.lblKOSU.Size = New System.Drawing.Size(68, 22)
        Me.lblKOSU.TabIndex = 9
        Me.lblKOSU.Text = "数量計"
        Me.lblKOSU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDKEI
        '
        Me.lblDKEI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDKEI.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDKEI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDKEI.Location = New System.Drawing.Point(668, 4)
        Me.lblDKEI.Name = "lblDKEI"
        Me.lblDKEI.Size = New System.Drawing.Size(100, 22)
        Me.lblDKEI.TabIndex = 10
        Me.lblDKEI.Text = "原価計"
        Me.lblDKEI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlTAIL
        '
        Me.pnlTAIL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTAIL.Controls.Add(Me.cbo摘要)
        Me.pnlTAIL.Controls.Add(Me.lblGoukei)
        Me.pnlTAIL.Controls.Add(Me.lblTax)
        Me.pnlTAIL.Controls.Add(Me.Label5)
        Me.pnlTAIL.Controls.Add(Me.Label2)
        Me.pnlTAIL.Controls.Add(Me.Label1)
        Me.pnlTAIL.Controls.Add(Me.lblTDkei)
        Me.pnlTAIL.Controls.Add(Me.lblTkosu)
        Me.pnlTAIL.Controls.Add(Me.lblKOSU)
        Me.pnlTAIL.Controls.Add(Me.lblDKEI)
        Me.pnlTAIL.Location = New System.Drawing.Point(4, 664)
        Me.pnlTAIL.Name = "pnlTAIL"
        Me.pnlTAIL.Size = New System.Drawing.Size(1152, 80)
        Me.pnlTAIL.TabIndex = 3
        '
        'cbo摘要
        '
        Me.cbo摘要.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbo摘要.FormattingEnabled = True
        Me.cbo摘要.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.cbo摘要.Location = New System.Drawing.Point(4, 28)
        Me.cbo摘要.Name = "cbo摘要"
        Me.cbo摘要.Size = New System.Drawing.Size(420, 21)
        Me.cbo摘要.TabIndex = 22
        '
        'lblGoukei
        '
        Me.lblGoukei.BackColor = System.Drawing.Color.White
        Me.lblGoukei.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGoukei.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGoukei.Location = New System.Drawing.Point(768, 52)
        Me.lblGoukei.Name = "lblGoukei"
        Me.lblGoukei.Size = New System.Drawing.Size(120, 22)
        Me.lblGoukei.TabIndex = 21
        Me.lblGoukei.Text = "123,456,789"
        Me.lblGoukei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTax
        '
        Me.lblTax.BackColor = System.Drawing.Color.White
        Me.lblTax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTax.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTax.Location = New System.Drawing.Point(768, 28)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(120, 22)
        Me.lblTax.TabIndex = 20
        Me.lblTax.Text = "123,456,789"
        Me.lblTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(4, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 22)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "摘要"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(668, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 22)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "原価合計"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(668, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 22)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "消費税(外)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTDkei
        '
        Me.lblTDkei.BackColor = System.Drawing.Color.White
        Me.lblTDkei.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTDkei.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTDkei.Location = New System.Drawing.Point(768, 4)
        Me.lblTDkei.Name = "lblTDkei"
        Me.lblTDkei.Size = New System.Drawing.Size(120, 22)
        Me.lblTDkei.TabIndex = 5
        Me.lblTDkei.Text = "123,456,789"
        Me.lblTDkei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTkosu
        '
        Me.lblTkosu.BackColor = System.Drawing.Color.White
        Me.lblTkosu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTkosu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTkosu.Location = New System.Drawing.Point(532, 4)
        Me.lblTkosu.Name = "lblTkosu"
        Me.lblTkosu.Size = New System.Drawing.Size(88, 22)
        Me.lblTkosu.TabIndex = 4
        Me.lblTkosu.Text = "3,456,789"
        Me.lblTkosu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Location = New System.Drawing.Point(52, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(287, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "区分  1:商品ｺｰﾄﾞ  4:値引  5:送料  9:摘要"
        '
        'mrsMeisai
        '
        Me.mrsMeisai.AllowClipboard = False
        Me.mrsMeisai.AllowUserToAddRows = False
        Me.mrsMeisai.AllowUserToDeleteRows = False
        Me.mrsMeisai.AllowUserToResize = False
        Me.mrsMeisai.AllowUserToZoom = False
        Me.mrsMeisai.ClipboardCopyMode = GrapeCity.Win.MultiRow.ClipboardCopyMode.Disable
        Me.mrsMeisai.Location = New System.Drawing.Point(4, 208)
        Me.mrsMeisai.Name = "mrsMeisai"
        Me.mrsMeisai.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.mrsMeisai.Size = New System.Drawing.Size(1152, 456)
        Me.mrsMeisai.TabIndex = 5
        Me.mrsMeisai.Template = Me.TemplateDetailInputView1
        Me.mrsMeisai.Text = "GcMultiRow1"
        '
        'frmH0209QF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1159, 847)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.mrsMeisai)
        Me.Controls.Add(Me.lbl処理区分)
        Me.Controls.Add(Me.pnlKey)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.CntFP)
        Me.Controls.Add(Me.pnlTAIL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "frmH0209QF"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "H0209QF発注伝票入力"
        Me.pnlKey.ResumeLayout(False)
        Me.pnlKey.PerformLayout()
        Me.pnlTAIL.ResumeLayout(False)
        CType(Me.mrsMeisai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
