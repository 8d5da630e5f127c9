' Stand-in for GrapeCity's MultiRow grid (GcMultiRow): draws the template's column headers and one
' two-line section per row, edits the current cell through one editing control at a time and moves
' the current cell as H0209QF's detail lines need (Enter through NewCellPositionNeeded, Up/Down).
' Leaving a cell raises CellValidating (Cancel keeps the cell and its edit), then the edit is
' committed, CellLeave, the move, CellEnter.
Public Class GcMultiRow
    Inherits Control
    Implements System.ComponentModel.ISupportInitialize

    Public Event CellEnter As EventHandler(Of CellEventArgs)
    Public Event CellLeave As EventHandler(Of CellEventArgs)
    Public Event CellValidating As EventHandler(Of CellValidatingEventArgs)
    Public Event CellEditedFormattedValueChanged As EventHandler(Of CellEditedFormattedValueChangedEventArgs)
    Public Event CellContentClick As EventHandler(Of CellEventArgs)
    Public Event NewCellPositionNeeded As EventHandler(Of NewCellPositionNeededEventArgs)
    Public Event EditingControlShowing As EventHandler(Of EditingControlShowingEventArgs)

    ''' <summary>
    ''' AllowClipboard, AllowUserToAddRows, AllowUserToDeleteRows, AllowUserToResize,
    ''' AllowUserToZoom, ClipboardCopyMode and EditMode are only stored in this stub and never read,
    ''' so unlike MultiRow no new row is offered at the end when adding is allowed, and editing
    ''' starts on a keystroke, F2 or a double-click whatever EditMode holds.
    ''' </summary>
    Public Property AllowClipboard As Boolean
    Public Property AllowUserToAddRows As Boolean
    Public Property AllowUserToDeleteRows As Boolean
    Public Property AllowUserToResize As Boolean
    Public Property AllowUserToZoom As Boolean
    Public Property ClipboardCopyMode As ClipboardCopyMode
    Public Property EditMode As EditMode
    Public Property [ReadOnly] As Boolean
    ''' <summary>
    ''' Only the Vertical flag is read (in Relayout); this stub never shows a horizontal scroll bar,
    ''' unlike MultiRow, so cells past the right edge are cut off.
    ''' </summary>
    Public Property ScrollBars As ScrollBars = ScrollBars.Both
    Public ReadOnly Property AlternatingRowsDefaultCellStyle As New CellStyle
    Public ReadOnly Property ShortcutKeyManager As New ShortcutKeyManager
    Public ReadOnly Property Rows As New RowCollection

    Private mTemplate As Template
    Private mintRow As Integer = -1         ' 現在のセルの行（なければ -1）
    Private mintCell As Integer = -1        ' 現在のセルの行内の番号
    Private mintTop As Integer              ' 先頭に見えている行
    Private WithEvents mvsb As New VScrollBar With {.Dock = DockStyle.Right}
    Private mctlEdit As Control             ' 編集中の編集コントロール
    Private mEditors As New Dictionary(Of Type, Control)
    Private mblnInit As Boolean
    ' 編集していないときに編集を始めて編集コントロールの KeyDown に渡すキー（フォームの行操作と商品検索）
    Private Shared ReadOnly mBeginKeys As Keys() = {Keys.Delete, Keys.Home, Keys.F8, Keys.F9}

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Selectable, True)
        Controls.Add(mvsb)
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub

    Public Property Template As Template
        Get
            Return mTemplate
        End Get
        Set(v As Template)
            RowCount = 0
            mTemplate = v
            Relayout()
        End Set
    End Property

    ' 行は末尾で増減する。現在のセルの行がなくなれば編集を捨てて現在のセルなしにする
    Public Property RowCount As Integer
        Get
            Return Rows.Count
        End Get
        Set(v As Integer)
            If v < Rows.Count Then
                If mintRow >= v Then HideEditor() : mintRow = -1 : mintCell = -1
                Rows.RemoveRange(v, Rows.Count - v)
            End If
            Do While Rows.Count < v
                Dim t = mTemplate.Row
                Dim r As New Row With {.BackColor = t.BackColor, .Height = t.Height, .Width = t.Width, .mGrid = Me, .mintIndex = Rows.Count}
                For Each c In t.Cells
                    r.Cells.Add(c.Clone(r))
                Next
                Rows.Add(r)
            Loop
            Relayout()
        End Set
    End Property

    Default Public ReadOnly Property Item(rowIndex As Integer, cellName As String) As Cell
        Get
            Return Rows(rowIndex).Cells(cellName)
        End Get
    End Property

    Public ReadOnly Property CurrentRow As Row
        Get
            Return If(mintRow < 0, Nothing, Rows(mintRow))
        End Get
    End Property

    Public ReadOnly Property CurrentCell As Cell
        Get
            Return If(mintRow < 0, Nothing, Rows(mintRow).Cells(mintCell))
        End Get
    End Property

    Public ReadOnly Property EditingControl As Control
        Get
            Return mctlEdit
        End Get
    End Property

    ' 編集内容をセルの Value に確定して編集を終える（検証はしない）
    Public Function EndEdit() As Boolean
        If mctlEdit Is Nothing Then Return True
        Dim c = CurrentCell
        Dim v = c.ParseEdit(mctlEdit)
        HideEditor()
        c.Value = v
        Return True
    End Function

#Region " 配置と描画 "

    Private Function HeadH() As Integer
        Return mTemplate.ColumnHeaders.Sum(Function(s) s.Height)
    End Function

    Private Function RowH() As Integer
        Return Math.Max(1, mTemplate.Row.Height)
    End Function

    Private Function VisRows() As Integer
        Return Math.Max(1, (ClientSize.Height - HeadH()) \ RowH())
    End Function

    Private Sub Relayout()
        mvsb.Visible = (ScrollBars And ScrollBars.Vertical) <> 0
        If mTemplate Is Nothing Then Return
        mintTop = Math.Max(0, Math.Min(mintTop, Rows.Count - VisRows()))
        mvsb.Maximum = Math.Max(0, Rows.Count - 1)
        mvsb.LargeChange = VisRows()
        mvsb.Value = mintTop
        PlaceEditor()
        Invalidate()
    End Sub

    Private Sub EnsureVisible(r As Integer)
        If r < mintTop Then mintTop = r
        If r >= mintTop + VisRows() Then mintTop = r - VisRows() + 1
        Relayout()
    End Sub

    Private Sub mvsb_ValueChanged(sender As Object, e As EventArgs) Handles mvsb.ValueChanged
        mintTop = mvsb.Value
        PlaceEditor()
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
        MyBase.OnMouseWheel(e)
        If mTemplate IsNot Nothing Then mvsb.Value = Math.Max(0, Math.Min(Rows.Count - VisRows(), mintTop - Math.Sign(e.Delta) * 3))
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        Relayout()
    End Sub

    Private Function CellRect(r As Integer, c As Cell) As Rectangle
        Return New Rectangle(c.Location.X, HeadH() + (r - mintTop) * RowH() + c.Location.Y, c.Size.Width, c.Size.Height)
    End Function

    ' 編集コントロールをセルの内側に置く。見えない行なら見出しに重ならないよう外へ
    Private Sub PlaceEditor()
        If mctlEdit Is Nothing Then Return
        Dim rc = CellRect(mintRow, CurrentCell)
        rc.Inflate(-2, -2)
        If mintRow < mintTop Then rc.Y = -1000
        mctlEdit.Bounds = rc
        If mctlEdit.Height < rc.Height Then mctlEdit.Top = rc.Y + (rc.Height - mctlEdit.Height) \ 2
    End Sub

    ' スタイルの優先順: セル（名前付きなら引き継ぐスタイルも）、奇数行の AlternatingRowsDefaultCellStyle、
    ' テンプレートの RowsDefaultCellStyle（見出しは ColumnHeadersDefaultHeaderCellStyle）
    Private Function Chain(c As Cell, r As Integer) As List(Of CellStyle)
        Dim l As New List(Of CellStyle)
        AddStyle(l, c.Style)
        If r < 0 Then
            AddStyle(l, mTemplate.ColumnHeadersDefaultHeaderCellStyle)
        Else
            If r Mod 2 = 1 Then l.Add(AlternatingRowsDefaultCellStyle)
            AddStyle(l, mTemplate.RowsDefaultCellStyle)
        End If
        Return l
    End Function

    Private Sub AddStyle(l As List(Of CellStyle), s As CellStyle)
        If s Is Nothing Then Return
        l.Add(s)
        Dim n = TryCast(s, NamedCellStyle)
        If n Is Nothing Then Return
        Dim e = mTemplate.NamedCellStyles.FirstOrDefault(Function(x) x.Name = n.mstrName)
        If e IsNot Nothing Then l.Add(e.Style)
    End Sub

    Private Shared Function Pick(l As List(Of CellStyle), f As Func(Of CellStyle, Color), d As Color) As Color
        For Each s In l
            If Not f(s).IsEmpty Then Return f(s)
        Next
        Return d
    End Function

    Private Function StyleFont(l As List(Of CellStyle)) As Font
        Return If(l.Select(Function(s) s.Font).FirstOrDefault(Function(f) f IsNot Nothing), Font)
    End Function

    ' 文字の位置 0 左, 1 中央, 2 右
    Private Shared Function AlignIx(l As List(Of CellStyle)) As Integer
        Dim a = l.Select(Function(s) s.TextAlign).FirstOrDefault(Function(x) x <> MultiRowContentAlignment.NotSet)
        Return If(a = MultiRowContentAlignment.MiddleCenter, 1, If(a = MultiRowContentAlignment.MiddleRight, 2, 0))
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g = e.Graphics
        g.Clear(BackColor)
        If mTemplate Is Nothing Then Return
        Dim y = 0
        For Each s In mTemplate.ColumnHeaders
            PaintSection(g, s, -1, y)
            y += s.Height
        Next
        g.SetClip(New Rectangle(0, y, ClientSize.Width, ClientSize.Height - y))
        For r = mintTop To Rows.Count - 1
            If y >= ClientSize.Height Then Exit For
            PaintSection(g, Rows(r), r, y)
            y += RowH()
        Next
    End Sub

    Private Sub PaintSection(g As Graphics, s As Section, r As Integer, y As Integer)
        Using b As New SolidBrush(s.BackColor)
            g.FillRectangle(b, 0, y, s.Width, s.Height)
        End Using
        For i = 0 To s.Cells.Count - 1
            Dim c = s.Cells(i)
            Dim rc As New Rectangle(c.Location.X, y + c.Location.Y, c.Size.Width, c.Size.Height)
            Dim l = Chain(c, r)
            Dim fore = Pick(l, Function(x) x.ForeColor, SystemColors.WindowText)
            Dim back As Brush
            If r = mintRow AndAlso i = mintCell AndAlso r >= 0 Then
                back = New SolidBrush(Pick(l, Function(x) x.SelectionBackColor, SystemColors.Highlight))
                fore = Pick(l, Function(x) x.SelectionForeColor, SystemColors.HighlightText)
            Else
                ' 背景は色かグラデーションを持つ最初のスタイルから
                Dim st = l.FirstOrDefault(Function(x) Not x.BackColor.IsEmpty OrElse (x.GradientStyle <> GradientStyle.None AndAlso x.GradientColors?.Length > 1))
                If st Is Nothing Then
                    back = New SolidBrush(SystemColors.Window)
                ElseIf st.GradientStyle = GradientStyle.None OrElse st.GradientColors Is Nothing Then
                    back = New SolidBrush(st.BackColor)
                Else
                    Dim lg As New Drawing2D.LinearGradientBrush(rc, st.GradientColors(0), st.GradientColors.Last, 90.0F)
                    If st.GradientDirection = GradientDirection.Center Then lg.SetBlendTriangularShape(0.5F)
                    back = lg
                End If
            End If
            g.FillRectangle(back, rc)
            back.Dispose()
            Dim k = TryCast(c, CheckBoxCell)
            If k IsNot Nothing Then
                ControlPaint.DrawCheckBox(g, rc.X + (rc.Width - 13) \ 2, rc.Y + (rc.Height - 13) \ 2, 13, 13, If(k.Checked, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            Else
                ' 代わりの書体で幅が少し足りない文字（13 桁の商品コードなど）は 3/4 まで縮める
                Dim t = c.DisplayText(), f = StyleFont(l), w = g.MeasureString(t, f).Width
                If w > rc.Width - 4 Then f = New Font(f.FontFamily, f.Size * Math.Max(0.75F, (rc.Width - 4) / w), f.Style)
                Using sf As New StringFormat(StringFormatFlags.NoWrap), fb As New SolidBrush(fore)
                    sf.LineAlignment = StringAlignment.Center
                    sf.Alignment = CType(AlignIx(l), StringAlignment)
                    g.DrawString(t, f, fb, New RectangleF(rc.X + 2, rc.Y, rc.Width - 4, rc.Height), sf)
                End Using
                If w > rc.Width - 4 Then f.Dispose()
            End If
            Dim bd = l.Select(Function(x) x.Border).FirstOrDefault(Function(x) x IsNot Nothing)
            If bd IsNot Nothing AndAlso bd.Outline.Style <> LineStyle.None Then
                Using p As New Pen(bd.Outline.Color)
                    g.DrawRectangle(p, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
                End Using
            End If
        Next
    End Sub

#End Region

#Region " 編集 "

    Private Function BeginEdit() As Boolean
        If mctlEdit IsNot Nothing Then Return True
        If mintRow < 0 OrElse [ReadOnly] Then Return False
        Dim c = CurrentCell
        If c.ReadOnly OrElse Not c.Selectable Then Return False
        Dim ed As Control = Nothing
        If Not mEditors.TryGetValue(c.GetType, ed) Then
            ed = c.NewEditor()
            If ed Is Nothing Then Return False
            ed.Visible = False
            mEditors(c.GetType) = ed
            Controls.Add(ed)
            If TypeOf ed Is ComboBox Then
                AddHandler DirectCast(ed, ComboBox).SelectedIndexChanged, AddressOf EditChanged
            Else
                AddHandler ed.TextChanged, AddressOf EditChanged
            End If
        End If
        Dim l = Chain(c, mintRow)
        Dim h = {HorizontalAlignment.Left, HorizontalAlignment.Center, HorizontalAlignment.Right}(AlignIx(l))
        mblnInit = True
        ed.Font = StyleFont(l)
        ' Mono の ComboBox は高さ 18px 以上の文字を描かないので 10pt までにする
        If TypeOf ed Is ComboBox AndAlso ed.Font.Size > 10 Then ed.Font = New Font(ed.Font.FontFamily, 10)
        ed.ImeMode = l.Select(Function(s) s.ImeMode).FirstOrDefault(Function(m) m <> ImeMode.NoControl)
        If TypeOf ed Is TextBox Then DirectCast(ed, TextBox).TextAlign = h
        If TypeOf ed Is NumericUpDown Then DirectCast(ed, NumericUpDown).TextAlign = h
        c.SetEditor(ed)
        mblnInit = False
        mctlEdit = ed
        PlaceEditor()
        ed.Visible = True
        ed.BringToFront()
        RaiseEvent EditingControlShowing(Me, New EditingControlShowingEventArgs(ed))
        ed.Focus()
        Dim tb = EditBox()
        If tb IsNot Nothing Then
            If c.HighlightText Then tb.SelectAll() Else tb.Select(tb.TextLength, 0)
        End If
        Return True
    End Function

    ' 文字を入れるテキストボックス（NumericUpDown なら内側のもの）
    Private Function EditBox() As TextBoxBase
        If TypeOf mctlEdit Is TextBoxBase Then Return DirectCast(mctlEdit, TextBoxBase)
        Return mctlEdit?.Controls.OfType(Of TextBoxBase)().FirstOrDefault()
    End Function

    Private Sub HideEditor()
        If mctlEdit Is Nothing Then Return
        Dim ed = mctlEdit
        mctlEdit = Nothing
        ' モーダル画面の後などで実際のフォーカスがなくても、フォームの ActiveControl なら格子へ
        If ed.ContainsFocus OrElse FindForm()?.ActiveControl Is ed Then Focus()
        ed.Visible = False
        Invalidate()
    End Sub

    Private Sub EditChanged(sender As Object, e As EventArgs)
        If sender Is mctlEdit AndAlso Not mblnInit Then
            RaiseEvent CellEditedFormattedValueChanged(Me, New CellEditedFormattedValueChangedEventArgs(mintRow, mintCell, CurrentCell.Name))
        End If
    End Sub

    ' 編集中のセルに Value が入れば編集コントロールにも映す
    Friend Sub CellValueSet(c As Cell)
        If mctlEdit IsNot Nothing AndAlso c Is CurrentCell Then c.SetEditor(mctlEdit)
        Invalidate()
    End Sub

    Private Sub ContentClick()
        If Not [ReadOnly] AndAlso Not CurrentCell.ReadOnly Then
            RaiseEvent CellContentClick(Me, New CellEventArgs(mintRow, mintCell, CurrentCell.Name))
        End If
    End Sub

#End Region

#Region " 移動 "

    Friend Sub DoAction(k As Integer)
        Select Case k
            Case 0
                NextCell()
            Case 1
                If Rows.Count > 0 Then MoveTo(0, NextSel(0, Integer.MinValue, -1, False))
            Case 2
                If mintRow >= 0 Then MoveTo(mintRow, NextSel(mintRow, Integer.MinValue, -1, False))
            Case 3
                MoveRow(-1)
        End Select
    End Sub

    ' 行 r で (TabIndex, 番号) が (tab, idx) より後の最初の Selectable なセル（blnTab なら TabStop も）
    Private Function NextSel(r As Integer, tab As Integer, idx As Integer, blnTab As Boolean) As Integer
        Dim cs = Rows(r).Cells
        Dim best = -1
        For i = 0 To cs.Count - 1
            Dim c = cs(i)
            If c.Selectable AndAlso (c.TabStop OrElse Not blnTab) AndAlso (c.TabIndex > tab OrElse (c.TabIndex = tab AndAlso i > idx)) AndAlso
                (best < 0 OrElse c.TabIndex < cs(best).TabIndex) Then best = i
        Next
        Return best
    End Function

    ' MoveToNextCell: NewCellPositionNeeded（旧セルで編集中のまま）→ 検証 → 確定 → CellLeave →
    ' e.NewCellPosition か TabIndex 順の次のセル（行末なら次の行）→ CellEnter
    Private Sub NextCell()
        If mintRow < 0 Then Return
        Dim e As New NewCellPositionNeededEventArgs(mintRow, mintCell, CurrentCell.Name)
        RaiseEvent NewCellPositionNeeded(Me, e)
        If mintRow < 0 OrElse Not LeaveCell() Then Return
        Dim r = e.NewCellPosition.RowIndex, ci = -1
        If r >= 0 AndAlso r < Rows.Count Then ci = Rows(r).Cells.IndexOf(Rows(r).Cells(e.NewCellPosition.CellName))
        If ci < 0 Then
            r = mintRow
            ci = NextSel(r, CurrentCell.TabIndex, mintCell, True)
            Do While ci < 0 AndAlso r < Rows.Count - 1
                r += 1
                ci = NextSel(r, Integer.MinValue, -1, True)
            Loop
            If ci < 0 Then r = mintRow : ci = mintCell
        End If
        EnterCell(r, ci)
    End Sub

    Private Sub MoveRow(d As Integer)
        Dim r = mintRow + d
        If mintRow < 0 OrElse r < 0 OrElse r >= Rows.Count Then Return
        MoveTo(r, If(Rows(r).Cells(mintCell).Selectable, mintCell, NextSel(r, Integer.MinValue, -1, False)))
    End Sub

    Private Function MoveTo(r As Integer, ci As Integer) As Boolean
        If ci < 0 Then Return False
        If r = mintRow AndAlso ci = mintCell Then Return True
        If mintRow >= 0 AndAlso Not LeaveCell() Then Return False
        If r >= Rows.Count Then Return False
        EnterCell(r, ci)
        Return True
    End Function

    Private Function LeaveCell() As Boolean
        Dim c = CurrentCell
        Dim e As New CellValidatingEventArgs(mintRow, mintCell, c.Name, c.EditedFormattedValue)
        RaiseEvent CellValidating(Me, e)
        If e.Cancel Then
            If mctlEdit IsNot Nothing Then mctlEdit.Focus()
            Return False
        End If
        If mintRow < 0 Then Return False
        EndEdit()
        RaiseEvent CellLeave(Me, New CellEventArgs(mintRow, mintCell, c.Name))
        Return mintRow >= 0
    End Function

    Private Sub EnterCell(r As Integer, ci As Integer)
        mintRow = r
        mintCell = ci
        EnsureVisible(r)
        RaiseEvent CellEnter(Me, New CellEventArgs(r, ci, CurrentCell.Name))
    End Sub

#End Region

#Region " キーとマウス "

    ' フォームの KeyPreview より先に来る: 登録キー（Enter）、Tab、Up/Down、F2、Esc はここで処理する。
    ' Mono の Control.CompanyName は会社名を返さないので、Up/Down をフォームに渡さないのはここが頼り
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If mintRow >= 0 Then
            Dim a As SelectionAction = Nothing
            If ShortcutKeyManager.mKeys.TryGetValue(keyData, a) Then a.Execute(Me) : Return True
            Select Case keyData
                Case Keys.Tab
                    NextCell()
                    Return True
                Case Keys.Up, Keys.Down
                    Dim d = If(keyData = Keys.Up, -1, 1)
                    Dim b = TryCast(mctlEdit, ComboBox)
                    If b IsNot Nothing AndAlso b.DroppedDown Then
                        b.SelectedIndex = Math.Max(0, Math.Min(b.Items.Count - 1, b.SelectedIndex + d))
                    Else
                        MoveRow(d)
                    End If
                    Return True
                Case Keys.F2
                    BeginEdit()
                    Return True
                Case Keys.Escape
                    If mctlEdit IsNot Nothing Then HideEditor() : Return True
            End Select
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.Handled OrElse mctlEdit IsNot Nothing OrElse e.Modifiers <> Keys.None OrElse Not mBeginKeys.Contains(e.KeyCode) OrElse Not BeginEdit() Then Return
        DirectCast(mctlEdit, IEdit).Key(e)
        If e.KeyCode = Keys.Delete AndAlso Not e.Handled AndAlso EditBox() IsNot Nothing Then EditBox().SelectedText = ""
    End Sub

    ' 文字キーで編集を始め（EditOnKeystrokeOrShortcutKey）、その文字を編集コントロールに渡す
    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        If e.Handled OrElse mintRow < 0 Then Return
        If mctlEdit Is Nothing Then
            If e.KeyChar = " "c AndAlso TypeOf CurrentCell Is CheckBoxCell Then ContentClick() : Return
            If e.KeyChar < " "c OrElse Not BeginEdit() Then Return
            ' 打鍵で始めた編集は、打った文字が元の値に置き換わる
            EditBox()?.SelectAll()
        End If
        DirectCast(mctlEdit, IEdit).Press(e)
        If e.Handled OrElse mctlEdit Is Nothing Then Return
        Dim b = TryCast(mctlEdit, ComboBox)
        If b IsNot Nothing Then
            For i = 0 To b.Items.Count - 1
                If CStr(b.Items(i)).StartsWith(e.KeyChar) Then b.SelectedIndex = i : Exit For
            Next
            Return
        End If
        Dim s As String = e.KeyChar
        If TypeOf CurrentCell Is NumericUpDownCell AndAlso Not "0123456789-.".Contains(s) Then Return
        If TryCast(mctlEdit, TextBox)?.CharacterCasing = CharacterCasing.Upper Then s = s.ToUpper
        EditBox().SelectedText = s
    End Sub

    Private Function HitTest(p As Point, ByRef r As Integer, ByRef ci As Integer) As Boolean
        If mTemplate Is Nothing OrElse p.Y < HeadH() Then Return False
        r = mintTop + (p.Y - HeadH()) \ RowH()
        If r >= Rows.Count Then Return False
        Dim q As New Point(p.X, (p.Y - HeadH()) Mod RowH())
        Dim cs = Rows(r).Cells
        For i = 0 To cs.Count - 1
            If New Rectangle(cs(i).Location, cs(i).Size).Contains(q) Then ci = i : Return True
        Next
        Return False
    End Function

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Dim r, ci As Integer
        If HitTest(e.Location, r, ci) AndAlso Rows(r).Cells(ci).Selectable AndAlso MoveTo(r, ci) AndAlso TypeOf CurrentCell Is CheckBoxCell Then ContentClick()
        If mctlEdit IsNot Nothing Then mctlEdit.Focus() Else Focus()
    End Sub

    ' 現在のセルのダブルクリックで編集を始め、編集コントロールの DoubleClick にする
    Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)
        Dim r, ci As Integer
        If HitTest(e.Location, r, ci) AndAlso r = mintRow AndAlso ci = mintCell AndAlso BeginEdit() Then DirectCast(mctlEdit, IEdit).Dbl()
    End Sub

    ' フォーカスが来たとき現在のセルがなければ最初のセルへ
    Protected Overrides Sub OnEnter(e As EventArgs)
        MyBase.OnEnter(e)
        If mintRow < 0 AndAlso Rows.Count > 0 Then DoAction(1)
    End Sub

#End Region

End Class
