<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class TemplateDetailInputView
    Inherits GrapeCity.Win.MultiRow.Template

    'Template overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Template (Window) Designer.
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Template (Window) Designer
    'It can be modified using the Template (Window) Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle10 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle11 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle12 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle13 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle14 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle15 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle16 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle17 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle18 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle19 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle20 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle21 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle5 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle6 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle7 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle8 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle9 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border1 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim Border2 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim Border3 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim Border4 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        CellStyle8 = New GrapeCity.Win.MultiRow.CellStyle()
        CellStyle10 = New GrapeCity.Win.MultiRow.CellStyle()
        CellStyle12 = New GrapeCity.Win.MultiRow.CellStyle()
        CellStyle14 = New GrapeCity.Win.MultiRow.CellStyle()
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection()
        Me.ColumnHeaderCell1 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell2 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell3 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell4 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell5 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell6 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell7 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell8 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell9 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell11 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell12 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell13 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell16 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell17 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell18 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell19 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell20 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.CornerHeaderCell1 = New GrapeCity.Win.MultiRow.CornerHeaderCell()
        Me.ColumnHeaderCell21 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.RowHeaderCell1 = New GrapeCity.Win.MultiRow.RowHeaderCell()
        Me.TaxKubn = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.BUMON = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.IRISUU = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.HAKOSUU = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.KOSU = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.DKIN = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.HINBAN = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.COLOR = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.JAN_NM = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.TANI = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.UKEI = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.chkDelete = New GrapeCity.Win.MultiRow.CheckBoxCell()
        Me.JAN = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.UKIN = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.DKEI = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.BIKO = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.KUBN = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.ZKOSU = New GrapeCity.Win.MultiRow.LabelCell()
        '
        'Row
        '
        Me.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Row.Cells.Add(Me.KUBN)
        Me.Row.Cells.Add(Me.BUMON)
        Me.Row.Cells.Add(Me.HINBAN)
        Me.Row.Cells.Add(Me.COLOR)
        Me.Row.Cells.Add(Me.IRISUU)
        Me.Row.Cells.Add(Me.JAN_NM)
        Me.Row.Cells.Add(Me.HAKOSUU)
        Me.Row.Cells.Add(Me.KOSU)
        Me.Row.Cells.Add(Me.BIKO)
        Me.Row.Cells.Add(Me.DKIN)
        Me.Row.Cells.Add(Me.RowHeaderCell1)
        Me.Row.Cells.Add(Me.DKEI)
        Me.Row.Cells.Add(Me.UKIN)
        Me.Row.Cells.Add(Me.TaxKubn)
        Me.Row.Cells.Add(Me.chkDelete)
        Me.Row.Cells.Add(Me.UKEI)
        Me.Row.Cells.Add(Me.ZKOSU)
        Me.Row.Cells.Add(Me.TANI)
        Me.Row.Cells.Add(Me.JAN)
        Me.Row.Height = 46
        Me.Row.Width = 1130
        '
        'ColumnHeaderSection1
        '
        Me.ColumnHeaderSection1.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell1)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell2)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell3)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell4)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell5)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell6)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell7)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell8)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell9)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell11)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell12)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell13)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell16)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell17)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell18)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell19)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell20)
        Me.ColumnHeaderSection1.Cells.Add(Me.CornerHeaderCell1)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell21)
        Me.ColumnHeaderSection1.Height = 42
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        Me.ColumnHeaderSection1.Width = 1130
        '
        'ColumnHeaderCell1
        '
        Me.ColumnHeaderCell1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell1.Location = New System.Drawing.Point(40, 0)
        Me.ColumnHeaderCell1.Name = "ColumnHeaderCell1"
        Me.ColumnHeaderCell1.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell1.Size = New System.Drawing.Size(50, 21)
        Me.ColumnHeaderCell1.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell1.TabIndex = 0
        Me.ColumnHeaderCell1.Value = "区分"
        '
        'ColumnHeaderCell2
        '
        Me.ColumnHeaderCell2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell2.Location = New System.Drawing.Point(40, 21)
        Me.ColumnHeaderCell2.Name = "ColumnHeaderCell2"
        Me.ColumnHeaderCell2.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell2.Size = New System.Drawing.Size(50, 21)
        Me.ColumnHeaderCell2.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell2.TabIndex = 1
        Me.ColumnHeaderCell2.Value = "部門"
        '
        'ColumnHeaderCell3
        '
        Me.ColumnHeaderCell3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell3.Location = New System.Drawing.Point(90, 0)
        Me.ColumnHeaderCell3.Name = "ColumnHeaderCell3"
        Me.ColumnHeaderCell3.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell3.Size = New System.Drawing.Size(119, 21)
        Me.ColumnHeaderCell3.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell3.TabIndex = 2
        Me.ColumnHeaderCell3.Value = "商品コード *"
        '
        'ColumnHeaderCell4
        '
        Me.ColumnHeaderCell4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell4.Location = New System.Drawing.Point(90, 21)
        Me.ColumnHeaderCell4.Name = "ColumnHeaderCell4"
        Me.ColumnHeaderCell4.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell4.Size = New System.Drawing.Size(170, 21)
        Me.ColumnHeaderCell4.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell4.TabIndex = 3
        Me.ColumnHeaderCell4.Value = "品番"
        '
        'ColumnHeaderCell5
        '
        Me.ColumnHeaderCell5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell5.Location = New System.Drawing.Point(260, 21)
        Me.ColumnHeaderCell5.Name = "ColumnHeaderCell5"
        Me.ColumnHeaderCell5.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell5.Size = New System.Drawing.Size(140, 21)
        Me.ColumnHeaderCell5.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell5.TabIndex = 4
        Me.ColumnHeaderCell5.Value = "カラー"
        '
        'ColumnHeaderCell6
        '
        Me.ColumnHeaderCell6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell6.Location = New System.Drawing.Point(540, 21)
        Me.ColumnHeaderCell6.Name = "ColumnHeaderCell6"
        Me.ColumnHeaderCell6.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell6.Size = New System.Drawing.Size(80, 21)
        Me.ColumnHeaderCell6.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell6.TabIndex = 5
        Me.ColumnHeaderCell6.Value = "入数"
        '
        'ColumnHeaderCell7
        '
        Me.ColumnHeaderCell7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell7.Location = New System.Drawing.Point(209, 0)
        Me.ColumnHeaderCell7.Name = "ColumnHeaderCell7"
        Me.ColumnHeaderCell7.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell7.Size = New System.Drawing.Size(331, 21)
        Me.ColumnHeaderCell7.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell7.TabIndex = 6
        Me.ColumnHeaderCell7.Value = "商　品　名"
        '
        'ColumnHeaderCell8
        '
        Me.ColumnHeaderCell8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell8.Location = New System.Drawing.Point(620, 21)
        Me.ColumnHeaderCell8.Name = "ColumnHeaderCell8"
        Me.ColumnHeaderCell8.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell8.Size = New System.Drawing.Size(80, 21)
        Me.ColumnHeaderCell8.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell8.TabIndex = 7
        Me.ColumnHeaderCell8.Value = "箱数"
        '
        'ColumnHeaderCell9
        '
        Me.ColumnHeaderCell9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell9.Location = New System.Drawing.Point(540, 0)
        Me.ColumnHeaderCell9.Name = "ColumnHeaderCell9"
        Me.ColumnHeaderCell9.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell9.Size = New System.Drawing.Size(80, 21)
        Me.ColumnHeaderCell9.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell9.TabIndex = 8
        Me.ColumnHeaderCell9.Value = "数量"
        '
        'ColumnHeaderCell11
        '
        Me.ColumnHeaderCell11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell11.Location = New System.Drawing.Point(700, 0)
        Me.ColumnHeaderCell11.Name = "ColumnHeaderCell11"
        Me.ColumnHeaderCell11.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell11.Size = New System.Drawing.Size(94, 21)
        Me.ColumnHeaderCell11.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell11.TabIndex = 10
        Me.ColumnHeaderCell11.Value = "原単価"
        '
        'ColumnHeaderCell12
        '
        Me.ColumnHeaderCell12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell12.Location = New System.Drawing.Point(700, 21)
        Me.ColumnHeaderCell12.Name = "ColumnHeaderCell12"
        Me.ColumnHeaderCell12.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell12.Size = New System.Drawing.Size(377, 21)
        Me.ColumnHeaderCell12.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell12.TabIndex = 11
        Me.ColumnHeaderCell12.Value = "備考"
        '
        'ColumnHeaderCell13
        '
        Me.ColumnHeaderCell13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell13.Location = New System.Drawing.Point(620, 0)
        Me.ColumnHeaderCell13.Name = "ColumnHeaderCell13"
        Me.ColumnHeaderCell13.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell13.Size = New System.Drawing.Size(80, 21)
        Me.ColumnHeaderCell13.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell13.TabIndex = 12
        Me.ColumnHeaderCell13.Value = "単位"
        '
        'ColumnHeaderCell16
        '
        Me.ColumnHeaderCell16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell16.Location = New System.Drawing.Point(794, 0)
        Me.ColumnHeaderCell16.Name = "ColumnHeaderCell16"
        Me.ColumnHeaderCell16.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell16.Size = New System.Drawing.Size(94, 21)
        Me.ColumnHeaderCell16.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell16.TabIndex = 15
        Me.ColumnHeaderCell16.Value = "原価金額"
        '
        'ColumnHeaderCell17
        '
        Me.ColumnHeaderCell17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell17.Location = New System.Drawing.Point(982, 0)
        Me.ColumnHeaderCell17.Name = "ColumnHeaderCell17"
        Me.ColumnHeaderCell17.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell17.Size = New System.Drawing.Size(95, 21)
        Me.ColumnHeaderCell17.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell17.TabIndex = 16
        Me.ColumnHeaderCell17.Value = "売価金額"
        '
        'ColumnHeaderCell18
        '
        Me.ColumnHeaderCell18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell18.Location = New System.Drawing.Point(888, 0)
        Me.ColumnHeaderCell18.Name = "ColumnHeaderCell18"
        Me.ColumnHeaderCell18.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell18.Size = New System.Drawing.Size(94, 21)
        Me.ColumnHeaderCell18.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell18.TabIndex = 17
        Me.ColumnHeaderCell18.Value = "売単価"
        '
        'ColumnHeaderCell19
        '
        Me.ColumnHeaderCell19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell19.Location = New System.Drawing.Point(1077, 21)
        Me.ColumnHeaderCell19.Name = "ColumnHeaderCell19"
        Me.ColumnHeaderCell19.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell19.Size = New System.Drawing.Size(54, 21)
        Me.ColumnHeaderCell19.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell19.TabIndex = 18
        Me.ColumnHeaderCell19.Value = "取消"
        '
        'ColumnHeaderCell20
        '
        Me.ColumnHeaderCell20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell20.Location = New System.Drawing.Point(1077, 0)
        Me.ColumnHeaderCell20.Name = "ColumnHeaderCell20"
        Me.ColumnHeaderCell20.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell20.Size = New System.Drawing.Size(54, 21)
        Me.ColumnHeaderCell20.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell20.TabIndex = 19
        Me.ColumnHeaderCell20.Value = "税"
        '
        'CornerHeaderCell1
        '
        Me.CornerHeaderCell1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CornerHeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.CornerHeaderCell1.Name = "CornerHeaderCell1"
        Me.CornerHeaderCell1.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.CornerHeaderCell1.Size = New System.Drawing.Size(40, 42)
        Me.CornerHeaderCell1.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.CornerHeaderCell1.TabIndex = 20
        '
        'ColumnHeaderCell21
        '
        Me.ColumnHeaderCell21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnHeaderCell21.Location = New System.Drawing.Point(400, 21)
        Me.ColumnHeaderCell21.Name = "ColumnHeaderCell21"
        Me.ColumnHeaderCell21.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.ColumnHeaderCell21.Size = New System.Drawing.Size(140, 21)
        Me.ColumnHeaderCell21.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1")
        Me.ColumnHeaderCell21.TabIndex = 21
        '
        'RowHeaderCell1
        '
        Me.RowHeaderCell1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RowHeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.RowHeaderCell1.Name = "RowHeaderCell1"
        Me.RowHeaderCell1.SelectionMode = CType(0, GrapeCity.Win.MultiRow.MultiRowSelectionMode)
        Me.RowHeaderCell1.ShowIndicator = False
        Me.RowHeaderCell1.Size = New System.Drawing.Size(40, 46)
        Me.RowHeaderCell1.Style = New GrapeCity.Win.MultiRow.NamedCellStyle("HeaderCellStyle1Copy")
        Me.RowHeaderCell1.TabIndex = 20
        Me.RowHeaderCell1.ValueFormat = "%1%"
        '
        'TaxKubn
        '
        Me.TaxKubn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TaxKubn.Items.AddRange(New Object() {"0:外", "1:内", "2:非"})
        Me.TaxKubn.Location = New System.Drawing.Point(1077, 0)
        Me.TaxKubn.Name = "TaxKubn"
        Me.TaxKubn.Size = New System.Drawing.Size(54, 23)
        Me.TaxKubn.TabIndex = 16
        Me.TaxKubn.Value = "0"
        Me.TaxKubn.ValueAsIndex = True
        '
        'BUMON
        '
        Me.BUMON.HighlightText = True
        Me.BUMON.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BUMON.InterceptArrowKeys = False
        Me.BUMON.Location = New System.Drawing.Point(40, 23)
        Me.BUMON.Name = "BUMON"
        Me.BUMON.Selectable = False
        Me.BUMON.ShowSpinButton = CType(1, GrapeCity.Win.MultiRow.CellButtonVisibility)
        Me.BUMON.ShowSpinButtonInEditState = False
        Me.BUMON.Size = New System.Drawing.Size(50, 23)
        CellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle1.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.BUMON.Style = CellStyle1
        Me.BUMON.TabIndex = 4
        Me.BUMON.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'IRISUU
        '
        Me.IRISUU.HighlightText = True
        Me.IRISUU.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.IRISUU.InterceptArrowKeys = False
        Me.IRISUU.Location = New System.Drawing.Point(540, 23)
        Me.IRISUU.Name = "IRISUU"
        Me.IRISUU.Selectable = False
        Me.IRISUU.ShowSpinButton = CType(1, GrapeCity.Win.MultiRow.CellButtonVisibility)
        Me.IRISUU.ShowSpinButtonInEditState = False
        Me.IRISUU.Size = New System.Drawing.Size(80, 23)
        CellStyle2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle2.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.IRISUU.Style = CellStyle2
        Me.IRISUU.TabIndex = 9
        Me.IRISUU.ThousandsSeparator = True
        Me.IRISUU.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'HAKOSUU
        '
        Me.HAKOSUU.HighlightText = True
        Me.HAKOSUU.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.HAKOSUU.InterceptArrowKeys = False
        Me.HAKOSUU.Location = New System.Drawing.Point(620, 23)
        Me.HAKOSUU.Name = "HAKOSUU"
        Me.HAKOSUU.Selectable = False
        Me.HAKOSUU.ShowSpinButton = CType(1, GrapeCity.Win.MultiRow.CellButtonVisibility)
        Me.HAKOSUU.ShowSpinButtonInEditState = False
        Me.HAKOSUU.Size = New System.Drawing.Size(80, 23)
        CellStyle3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle3.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.HAKOSUU.Style = CellStyle3
        Me.HAKOSUU.TabIndex = 10
        Me.HAKOSUU.TabStop = False
        Me.HAKOSUU.ThousandsSeparator = True
        Me.HAKOSUU.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'KOSU
        '
        Me.KOSU.HighlightText = True
        Me.KOSU.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.KOSU.InterceptArrowKeys = False
        Me.KOSU.Location = New System.Drawing.Point(540, 0)
        Me.KOSU.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.KOSU.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.KOSU.Name = "KOSU"
        Me.KOSU.ShowSpinButton = CType(1, GrapeCity.Win.MultiRow.CellButtonVisibility)
        Me.KOSU.ShowSpinButtonInEditState = False
        Me.KOSU.Size = New System.Drawing.Size(80, 23)
        CellStyle4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle4.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.KOSU.Style = CellStyle4
        Me.KOSU.TabIndex = 7
        Me.KOSU.ThousandsSeparator = True
        Me.KOSU.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'DKIN
        '
        Me.DKIN.HighlightText = True
        Me.DKIN.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DKIN.InterceptArrowKeys = False
        Me.DKIN.Location = New System.Drawing.Point(700, 0)
        Me.DKIN.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.DKIN.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DKIN.Name = "DKIN"
        Me.DKIN.Selectable = False
        Me.DKIN.ShowSpinButton = CType(1, GrapeCity.Win.MultiRow.CellButtonVisibility)
        Me.DKIN.ShowSpinButtonInEditState = False
        Me.DKIN.Size = New System.Drawing.Size(94, 23)
        CellStyle5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle5.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.DKIN.Style = CellStyle5
        Me.DKIN.TabIndex = 11
        Me.DKIN.ThousandsSeparator = True
        Me.DKIN.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'HINBAN
        '
        Me.HINBAN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.HINBAN.HighlightText = True
        Me.HINBAN.Location = New System.Drawing.Point(90, 23)
        Me.HINBAN.Name = "HINBAN"
        Me.HINBAN.Selectable = False
        Me.HINBAN.Size = New System.Drawing.Size(170, 23)
        CellStyle6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HINBAN.Style = CellStyle6
        Me.HINBAN.TabIndex = 2
        '
        'COLOR
        '
        Me.COLOR.HighlightText = True
        Me.COLOR.Location = New System.Drawing.Point(260, 23)
        Me.COLOR.Name = "COLOR"
        Me.COLOR.Selectable = False
        Me.COLOR.Size = New System.Drawing.Size(140, 23)
        CellStyle7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.COLOR.Style = CellStyle7
        Me.COLOR.TabIndex = 5
        '
        'JAN_NM
        '
        Me.JAN_NM.HighlightText = True
        Me.JAN_NM.Location = New System.Drawing.Point(209, 0)
        Me.JAN_NM.MaxLength = 60
        Me.JAN_NM.Name = "JAN_NM"
        Me.JAN_NM.Selectable = False
        Me.JAN_NM.Size = New System.Drawing.Size(331, 23)
        CellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.JAN_NM.Style = CellStyle8
        Me.JAN_NM.TabIndex = 3
        Me.JAN_NM.Value = " "
        '
        'TANI
        '
        Me.TANI.HighlightText = True
        Me.TANI.Location = New System.Drawing.Point(620, 0)
        Me.TANI.Name = "TANI"
        Me.TANI.Selectable = False
        Me.TANI.Size = New System.Drawing.Size(80, 23)
        CellStyle9.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TANI.Style = CellStyle9
        Me.TANI.TabIndex = 8
        Me.TANI.TabStop = False
        '
        'UKEI
        '
        Me.UKEI.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.UKEI.InterceptArrowKeys = False
        Me.UKEI.Location = New System.Drawing.Point(982, 0)
        Me.UKEI.Name = "UKEI"
        Me.UKEI.Selectable = False
        Me.UKEI.ShowSpinButton = CType(1, GrapeCity.Win.MultiRow.CellButtonVisibility)
        Me.UKEI.Size = New System.Drawing.Size(95, 23)
        CellStyle10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle10.Format = "#,##0"
        CellStyle10.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.UKEI.Style = CellStyle10
        Me.UKEI.TabIndex = 14
        Me.UKEI.ThousandsSeparator = True
        Me.UKEI.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'chkDelete
        '
        Me.chkDelete.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkDelete.Location = New System.Drawing.Point(1077, 23)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(54, 23)
        CellStyle11.SelectionForeColor = System.Drawing.Color.Black
        Me.chkDelete.Style = CellStyle11
        Me.chkDelete.TabIndex = 17
        Me.chkDelete.TabStop = False
        Me.chkDelete.TrueValue = "1"
        Me.chkDelete.Value = False
        '
        'JAN
        '
        Me.JAN.HighlightText = True
        Me.JAN.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.JAN.InterceptArrowKeys = False
        Me.JAN.Location = New System.Drawing.Point(90, 0)
        Me.JAN.Name = "JAN"
        Me.JAN.ShowSpinButton = CType(1, GrapeCity.Win.MultiRow.CellButtonVisibility)
        Me.JAN.ShowSpinButtonInEditState = False
        Me.JAN.Size = New System.Drawing.Size(119, 23)
        CellStyle12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle12.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.JAN.Style = CellStyle12
        Me.JAN.TabIndex = 1
        Me.JAN.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'UKIN
        '
        Me.UKIN.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.UKIN.InterceptArrowKeys = False
        Me.UKIN.Location = New System.Drawing.Point(888, 0)
        Me.UKIN.Name = "UKIN"
        Me.UKIN.Selectable = False
        Me.UKIN.ShowSpinButton = CType(1, GrapeCity.Win.MultiRow.CellButtonVisibility)
        Me.UKIN.ShowSpinButtonInEditState = False
        Me.UKIN.Size = New System.Drawing.Size(94, 23)
        CellStyle13.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle13.SelectionForeColor = System.Drawing.Color.Black
        CellStyle13.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.UKIN.Style = CellStyle13
        Me.UKIN.TabIndex = 13
        Me.UKIN.TabStop = False
        Me.UKIN.ThousandsSeparator = True
        Me.UKIN.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'DKEI
        '
        Me.DKEI.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DKEI.InterceptArrowKeys = False
        Me.DKEI.Location = New System.Drawing.Point(794, 0)
        Me.DKEI.Name = "DKEI"
        Me.DKEI.Selectable = False
        Me.DKEI.ShowSpinButton = CType(1, GrapeCity.Win.MultiRow.CellButtonVisibility)
        Me.DKEI.ShowSpinButtonInEditState = False
        Me.DKEI.Size = New System.Drawing.Size(94, 23)
        CellStyle14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle14.SelectionForeColor = System.Drawing.Color.Black
        CellStyle14.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.DKEI.Style = CellStyle14
        Me.DKEI.TabIndex = 12
        Me.DKEI.ThousandsSeparator = True
        Me.DKEI.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'BIKO
        '
        Me.BIKO.HighlightText = True
        Me.BIKO.Location = New System.Drawing.Point(700, 23)
        Me.BIKO.MaxLength = 50
        Me.BIKO.Name = "BIKO"
        Me.BIKO.Size = New System.Drawing.Size(377, 23)
        CellStyle15.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle15.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        CellStyle15.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleLeft
        Me.BIKO.Style = CellStyle15
        Me.BIKO.TabIndex = 15
        Me.BIKO.Value = " "
        '
        'KUBN
        '
        Me.KUBN.HighlightText = True
        Me.KUBN.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.KUBN.InterceptArrowKeys = False
        Me.KUBN.Location = New System.Drawing.Point(40, 0)
        Me.KUBN.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.KUBN.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.KUBN.Name = "KUBN"
        Me.KUBN.ShowSpinButton = CType(1, GrapeCity.Win.MultiRow.CellButtonVisibility)
        Me.KUBN.ShowSpinButtonInEditState = False
        Me.KUBN.Size = New System.Drawing.Size(50, 23)
        CellStyle16.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle16.ImeMode = System.Windows.Forms.ImeMode.Off
        CellStyle16.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.KUBN.Style = CellStyle16
        Me.KUBN.TabIndex = 0
        Me.KUBN.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'ZKOSU
        '
        Me.ZKOSU.Location = New System.Drawing.Point(400, 23)
        Me.ZKOSU.Name = "ZKOSU"
        Me.ZKOSU.ReadOnly = False
        Me.ZKOSU.Selectable = False
        Me.ZKOSU.Size = New System.Drawing.Size(140, 23)
        CellStyle17.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle17.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.ZKOSU.Style = CellStyle17
        Me.ZKOSU.TabIndex = 6
        '
        'ColumnHeaders
        '
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        '
        'ColumnHeadersDefaultHeaderCellStyle
        '
        CellStyle18.BackColor = System.Drawing.SystemColors.Control
        CellStyle18.BackgroundGradientEffect = New GrapeCity.Win.MultiRow.GradientEffect(Nothing, GrapeCity.Win.MultiRow.GradientStyle.None, GrapeCity.Win.MultiRow.GradientDirection.None)
        CellStyle18.Border = Border1
        CellStyle18.DisabledBackColor = System.Drawing.SystemColors.Control
        CellStyle18.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle18.DisabledGradientEffect = New GrapeCity.Win.MultiRow.GradientEffect(Nothing, GrapeCity.Win.MultiRow.GradientStyle.None, GrapeCity.Win.MultiRow.GradientDirection.None)
        CellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle18.Format = ""
        CellStyle18.GradientDirection = GrapeCity.Win.MultiRow.GradientDirection.None
        CellStyle18.GradientStyle = GrapeCity.Win.MultiRow.GradientStyle.None
        CellStyle18.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle18.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle18.InputScope = GrapeCity.Win.MultiRow.InputScopeNameValue.[Default]
        CellStyle18.LineAdjustment = GrapeCity.Win.MultiRow.LineAdjustment.None
        CellStyle18.Margin = New System.Windows.Forms.Padding(0)
        CellStyle18.MouseOverGradientEffect = New GrapeCity.Win.MultiRow.GradientEffect(Nothing, GrapeCity.Win.MultiRow.GradientStyle.None, GrapeCity.Win.MultiRow.GradientDirection.None)
        CellStyle18.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        CellStyle18.Padding = New System.Windows.Forms.Padding(0)
        CellStyle18.PatternColor = System.Drawing.SystemColors.WindowText
        CellStyle18.PatternStyle = GrapeCity.Win.MultiRow.MultiRowHatchStyle.None
        CellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        CellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        CellStyle18.SelectionGradientEffect = New GrapeCity.Win.MultiRow.GradientEffect(Nothing, GrapeCity.Win.MultiRow.GradientStyle.None, GrapeCity.Win.MultiRow.GradientDirection.None)
        CellStyle18.TextAdjustment = GrapeCity.Win.MultiRow.TextAdjustment.None
        CellStyle18.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle18.TextAngle = 0.0!
        CellStyle18.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle18.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle18.TextIndent = 0
        CellStyle18.TextVertical = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        CellStyle18.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        CellStyle18.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.ColumnHeadersDefaultHeaderCellStyle = CellStyle18
        Me.Height = 88
        '
        'NamedCellStyles
        '
        CellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        Border2.Outline = New GrapeCity.Win.MultiRow.Line(CType(6, GrapeCity.Win.MultiRow.LineStyle), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(0, Byte), Integer)))
        CellStyle19.Border = Border2
        CellStyle19.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle19.ForeColor = System.Drawing.Color.White
        CellStyle20.BackColor = System.Drawing.SystemColors.Window
        Border3.Outline = New GrapeCity.Win.MultiRow.Line(CType(6, GrapeCity.Win.MultiRow.LineStyle), System.Drawing.Color.LightGray)
        CellStyle20.Border = Border3
        CellStyle20.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        Border4.Outline = New GrapeCity.Win.MultiRow.Line(CType(6, GrapeCity.Win.MultiRow.LineStyle), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(0, Byte), Integer)))
        CellStyle21.Border = Border4
        CellStyle21.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle21.ForeColor = System.Drawing.Color.White
        CellStyle21.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.NamedCellStyles.AddRange(New GrapeCity.Win.MultiRow.NamedCellStyleDictionaryEntry() {New GrapeCity.Win.MultiRow.NamedCellStyleDictionaryEntry("HeaderCellStyle1", CellStyle19), New GrapeCity.Win.MultiRow.NamedCellStyleDictionaryEntry("RowsDefaultCellStyle1", CellStyle20), New GrapeCity.Win.MultiRow.NamedCellStyleDictionaryEntry("HeaderCellStyle1Copy", CellStyle21)})
        '
        'RowsDefaultCellStyle
        '
        Me.RowsDefaultCellStyle = New GrapeCity.Win.MultiRow.NamedCellStyle("RowsDefaultCellStyle1")
        Me.Width = 1130

    End Sub
    Private ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Private ColumnHeaderCell1 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell2 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell3 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell4 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell5 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell6 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell7 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell8 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell9 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell11 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell12 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell13 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell16 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell17 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell18 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell19 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private ColumnHeaderCell20 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private CornerHeaderCell1 As GrapeCity.Win.MultiRow.CornerHeaderCell
    Private RowHeaderCell1 As GrapeCity.Win.MultiRow.RowHeaderCell
    Friend WithEvents HINBAN As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents COLOR As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents IRISUU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents JAN_NM As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents HAKOSUU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents KOSU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents DKIN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents TaxKubn As GrapeCity.Win.MultiRow.ComboBoxCell
    Private WithEvents ColumnHeaderCell21 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents TANI As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents BUMON As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents chkDelete As GrapeCity.Win.MultiRow.CheckBoxCell
    Friend WithEvents UKEI As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents JAN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents BIKO As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents DKEI As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents UKIN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents KUBN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ZKOSU As GrapeCity.Win.MultiRow.LabelCell
End Class
