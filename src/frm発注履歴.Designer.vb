<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm発注履歴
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboSiire = New System.Windows.Forms.ComboBox()
        Me.lblSiireNM = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt日付To = New NnsTextBox.NnsTextBox()
        Me.txt日付From = New NnsTextBox.NnsTextBox()
        Me.lbl日付 = New System.Windows.Forms.Label()
        Me.txtSiire = New NnsTextBox.NnsTextBox()
        Me.lbl仕入先 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.S_Date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JAN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JAN_NM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DKINN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TAXKUBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExit.Location = New System.Drawing.Point(32, 632)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(96, 28)
        Me.btnExit.TabIndex = 11
        Me.btnExit.Text = "F1. 戻る"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(648, 632)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(96, 28)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "F11. 検索"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(864, 32)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "発注履歴"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMessage.Location = New System.Drawing.Point(148, 632)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(472, 26)
        Me.lblMessage.TabIndex = 10
        Me.lblMessage.Text = "処理中です"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMessage.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightCyan
        Me.GroupBox1.Controls.Add(Me.cboSiire)
        Me.GroupBox1.Controls.Add(Me.lblSiireNM)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt日付To)
        Me.GroupBox1.Controls.Add(Me.txt日付From)
        Me.GroupBox1.Controls.Add(Me.lbl日付)
        Me.GroupBox1.Controls.Add(Me.txtSiire)
        Me.GroupBox1.Controls.Add(Me.lbl仕入先)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(840, 56)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'cboSiire
        '
        Me.cboSiire.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cboSiire.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSiire.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboSiire.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboSiire.FormattingEnabled = True
        Me.cboSiire.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboSiire.Items.AddRange(New Object() {" 01 仕入", " 02 返品", " 03 値引", " 04 現金仕入", " 05 現金返品"})
        Me.cboSiire.Location = New System.Drawing.Point(152, 20)
        Me.cboSiire.MaxDropDownItems = 10
        Me.cboSiire.Name = "cboSiire"
        Me.cboSiire.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSiire.Size = New System.Drawing.Size(20, 23)
        Me.cboSiire.TabIndex = 20
        Me.cboSiire.TabStop = False
        Me.cboSiire.Tag = "1"
        '
        'lblSiireNM
        '
        Me.lblSiireNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSiireNM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSiireNM.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSiireNM.ForeColor = System.Drawing.Color.Black
        Me.lblSiireNM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSiireNM.Location = New System.Drawing.Point(172, 20)
        Me.lblSiireNM.Name = "lblSiireNM"
        Me.lblSiireNM.Size = New System.Drawing.Size(304, 23)
        Me.lblSiireNM.TabIndex = 19
        Me.lblSiireNM.Text = "123456789012345678901234567890"
        Me.lblSiireNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(696, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 15)
        Me.Label1.TabIndex = 18
        Me.Label1.Tag = "11"
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt日付To
        '
        Me.txt日付To.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt日付To.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt日付To.Location = New System.Drawing.Point(720, 20)
        Me.txt日付To.MaxLength = 10
        Me.txt日付To.Name = "txt日付To"
        Me.txt日付To.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全て
        Me.txt日付To.NnsDecimal = 0
        Me.txt日付To.NnsDefault = ""
        Me.txt日付To.NnsErrValue = False
        Me.txt日付To.NnsExitCheck = True
        Me.txt日付To.NnsFormat = "0000/00/00"
        Me.txt日付To.NnsMaxByte = 10
        Me.txt日付To.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txt日付To.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt日付To.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.日付
        Me.txt日付To.NnsMsg = "入力は 日付 です。"
        Me.txt日付To.NnsNextFocus = True
        Me.txt日付To.NnsOnlyChar = ""
        Me.txt日付To.NnsSelAll = True
        Me.txt日付To.Nnsﾏｲﾅｽ = False
        Me.txt日付To.Size = New System.Drawing.Size(110, 23)
        Me.txt日付To.TabIndex = 2
        Me.txt日付To.Tag = "5"
        Me.txt日付To.Text = "9999/99/99"
        Me.txt日付To.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt日付From
        '
        Me.txt日付From.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt日付From.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt日付From.Location = New System.Drawing.Point(584, 20)
        Me.txt日付From.MaxLength = 10
        Me.txt日付From.Name = "txt日付From"
        Me.txt日付From.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全て
        Me.txt日付From.NnsDecimal = 0
        Me.txt日付From.NnsDefault = ""
        Me.txt日付From.NnsErrValue = False
        Me.txt日付From.NnsExitCheck = True
        Me.txt日付From.NnsFormat = "0000/00/00"
        Me.txt日付From.NnsMaxByte = 10
        Me.txt日付From.NnsMaxValue = New Decimal(New Integer() {88888888, 0, 0, 0})
        Me.txt日付From.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt日付From.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.日付
        Me.txt日付From.NnsMsg = "入力は 日付 です。"
        Me.txt日付From.NnsNextFocus = True
        Me.txt日付From.NnsOnlyChar = ""
        Me.txt日付From.NnsSelAll = True
        Me.txt日付From.Nnsﾏｲﾅｽ = False
        Me.txt日付From.Size = New System.Drawing.Size(110, 23)
        Me.txt日付From.TabIndex = 1
        Me.txt日付From.Tag = "5"
        Me.txt日付From.Text = "9999/99/99"
        Me.txt日付From.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl日付
        '
        Me.lbl日付.BackColor = System.Drawing.Color.Transparent
        Me.lbl日付.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl日付.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl日付.ForeColor = System.Drawing.Color.Black
        Me.lbl日付.Location = New System.Drawing.Point(492, 20)
        Me.lbl日付.Name = "lbl日付"
        Me.lbl日付.Size = New System.Drawing.Size(94, 23)
        Me.lbl日付.TabIndex = 11
        Me.lbl日付.Tag = "3"
        Me.lbl日付.Text = "発注日付 :"
        Me.lbl日付.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSiire
        '
        Me.txtSiire.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSiire.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSiire.Location = New System.Drawing.Point(84, 20)
        Me.txtSiire.MaxLength = 4
        Me.txtSiire.Name = "txtSiire"
        Me.txtSiire.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全て
        Me.txtSiire.NnsDecimal = 0
        Me.txtSiire.NnsDefault = "0"
        Me.txtSiire.NnsErrValue = False
        Me.txtSiire.NnsExitCheck = True
        Me.txtSiire.NnsFormat = "###0"
        Me.txtSiire.NnsMaxByte = 6
        Me.txtSiire.NnsMaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.txtSiire.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSiire.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.半角数字
        Me.txtSiire.NnsMsg = "入力は 0-999999 です。"
        Me.txtSiire.NnsNextFocus = True
        Me.txtSiire.NnsOnlyChar = ""
        Me.txtSiire.NnsSelAll = True
        Me.txtSiire.Nnsﾏｲﾅｽ = False
        Me.txtSiire.Size = New System.Drawing.Size(68, 23)
        Me.txtSiire.TabIndex = 0
        Me.txtSiire.Tag = "13"
        Me.txtSiire.Text = "123456"
        Me.txtSiire.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl仕入先
        '
        Me.lbl仕入先.BackColor = System.Drawing.Color.Transparent
        Me.lbl仕入先.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl仕入先.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl仕入先.ForeColor = System.Drawing.Color.Black
        Me.lbl仕入先.Location = New System.Drawing.Point(8, 20)
        Me.lbl仕入先.Name = "lbl仕入先"
        Me.lbl仕入先.Size = New System.Drawing.Size(76, 23)
        Me.lbl仕入先.TabIndex = 3
        Me.lbl仕入先.Tag = "11"
        Me.lbl仕入先.Text = "仕入先*:"
        Me.lbl仕入先.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeight = 24
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.S_Date, Me.JAN, Me.JAN_NM, Me.DKINN, Me.KOSU, Me.TAXKUBN})
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.Location = New System.Drawing.Point(8, 96)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(850, 524)
        Me.DataGridView1.TabIndex = 18
        '
        'S_Date
        '
        Me.S_Date.DataPropertyName = "S_DATE"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Format = "0000/00/00"
        Me.S_Date.DefaultCellStyle = DataGridViewCellStyle2
        Me.S_Date.HeaderText = "発注日"
        Me.S_Date.Name = "S_Date"
        Me.S_Date.ReadOnly = True
        Me.S_Date.Width = 110
        '
        'JAN
        '
        Me.JAN.DataPropertyName = "JAN"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.JAN.DefaultCellStyle = DataGridViewCellStyle3
        Me.JAN.HeaderText = "商品ｺｰﾄﾞ"
        Me.JAN.Name = "JAN"
        Me.JAN.ReadOnly = True
        Me.JAN.Width = 140
        '
        'JAN_NM
        '
        Me.JAN_NM.DataPropertyName = "JAN_NM"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.JAN_NM.DefaultCellStyle = DataGridViewCellStyle4
        Me.JAN_NM.HeaderText = "商品名"
        Me.JAN_NM.Name = "JAN_NM"
        Me.JAN_NM.ReadOnly = True
        Me.JAN_NM.Width = 370
        '
        'DKINN
        '
        Me.DKINN.DataPropertyName = "DKINN"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N0"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.DKINN.DefaultCellStyle = DataGridViewCellStyle5
        Me.DKINN.HeaderText = "原価"
        Me.DKINN.Name = "DKINN"
        Me.DKINN.ReadOnly = True
        Me.DKINN.Width = 110
        '
        'KOSU
        '
        Me.KOSU.DataPropertyName = "KOSU"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.KOSU.DefaultCellStyle = DataGridViewCellStyle6
        Me.KOSU.HeaderText = "数量"
        Me.KOSU.Name = "KOSU"
        Me.KOSU.ReadOnly = True
        '
        'TAXKUBN
        '
        Me.TAXKUBN.DataPropertyName = "TAXKUBN"
        Me.TAXKUBN.HeaderText = "税区分"
        Me.TAXKUBN.Name = "TAXKUBN"
        Me.TAXKUBN.ReadOnly = True
        Me.TAXKUBN.Visible = False
        '
        'frm発注履歴
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(864, 670)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm発注履歴"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " "
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents lbl日付 As System.Windows.Forms.Label
    Public WithEvents txtSiire As NnsTextBox.NnsTextBox
    Public WithEvents lbl仕入先 As System.Windows.Forms.Label
    Public WithEvents txt日付To As NnsTextBox.NnsTextBox
    Public WithEvents txt日付From As NnsTextBox.NnsTextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents cboSiire As System.Windows.Forms.ComboBox
    Friend WithEvents lblSiireNM As System.Windows.Forms.Label
    Friend WithEvents S_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JAN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JAN_NM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DKINN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAXKUBN As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
