' Stand-in for GrapeCity's MultiRow assembly: the cell types of the template. The grid clones the
' template row's cells for every row, so Value, Style and Selectable are kept per row.
Public MustInherit Class Cell
    Public Property Name As String
    Public Property Location As Point
    Public Property Size As Size
    Public Property Style As CellStyle = New CellStyle
    Public Property TabIndex As Integer
    Public Property TabStop As Boolean = True
    Public Property Selectable As Boolean = True
    Public Property [ReadOnly] As Boolean
    Public Property FlatStyle As FlatStyle
    Public Property HighlightText As Boolean
    Friend mRow As Section
    Private mobjValue As Object

    Public Property Value As Object
        Get
            Return mobjValue
        End Get
        Set(v As Object)
            mobjValue = v
            If mRow IsNot Nothing AndAlso mRow.mGrid IsNot Nothing Then mRow.mGrid.CellValueSet(Me)
        End Set
    End Property

    Public ReadOnly Property RowIndex As Integer
        Get
            Return If(mRow Is Nothing, -1, mRow.Index)
        End Get
    End Property

    ' 編集中なら編集コントロールの値、それ以外はセルの値の書式済み文字列
    Public ReadOnly Property EditedFormattedValue As Object
        Get
            Dim g = If(mRow Is Nothing, Nothing, mRow.mGrid)
            If g IsNot Nothing AndAlso g.EditingControl IsNot Nothing AndAlso g.CurrentCell Is Me Then Return EditText(g.EditingControl)
            Return FormattedValue()
        End Get
    End Property

    Friend Overridable Function FormattedValue() As Object
        Return If(mobjValue Is Nothing, "", CStr(mobjValue))
    End Function
    Friend Overridable Function DisplayText() As String
        Return CStr(FormattedValue())
    End Function
    Friend Overridable Function NewEditor() As Control
        Return Nothing
    End Function
    ' 編集コントロールにセルの値を入れる（編集開始時と編集中の Value 設定時）
    Friend Overridable Sub SetEditor(c As Control)
        c.Text = DisplayText()
    End Sub
    Friend Overridable Function EditText(c As Control) As Object
        Return c.Text
    End Function
    Friend Overridable Function ParseEdit(c As Control) As Object
        Return EditText(c)
    End Function

    Friend Function Clone(row As Section) As Cell
        Dim c = DirectCast(MemberwiseClone(), Cell)
        c.Style = Style.Clone()
        c.mRow = row
        Return c
    End Function
End Class

Public Class CellCollection
    Inherits Collections.ObjectModel.Collection(Of Cell)
    Default Public Overloads ReadOnly Property Item(name As String) As Cell
        Get
            Return Me.FirstOrDefault(Function(c) c.Name = name)
        End Get
    End Property
End Class

Public Class TextBoxCell
    Inherits Cell
    Public Property MaxLength As Integer = 32767
    Public Property CharacterCasing As CharacterCasing
    Friend Overrides Function NewEditor() As Control
        Return New TextBoxEditingControl
    End Function
    Friend Overrides Sub SetEditor(c As Control)
        Dim t = DirectCast(c, TextBox)
        t.MaxLength = MaxLength : t.CharacterCasing = CharacterCasing
        MyBase.SetEditor(c)
    End Sub
End Class

Public Class NumericUpDownCell
    Inherits Cell
    Public Property Minimum As Decimal = -99999999999999D
    Public Property Maximum As Decimal = 99999999999999D
    Public Property DecimalPlaces As Integer
    Public Property ThousandsSeparator As Boolean
    Public Property Increment As Decimal = 1
    Public Property InterceptArrowKeys As Boolean = True
    Public Property ShowSpinButton As CellButtonVisibility
    Public Property ShowSpinButtonInEditState As Boolean = True

    ' 検証・EditedFormattedValue 用は区切りなし（"1500"）、表示は Style.Format（あれば）か ThousandsSeparator に従う
    Private Function Fmt(d As Decimal, sep As Boolean) As String
        Return d.ToString(If(sep, "N", "F") & DecimalPlaces)
    End Function
    Friend Overrides Function FormattedValue() As Object
        If IsNumeric(Value) Then Return Fmt(CDec(Value), False)
        Return MyBase.FormattedValue()
    End Function
    Friend Overrides Function DisplayText() As String
        If IsNumeric(Value) AndAlso Style.Format <> "" Then Return CDec(Value).ToString(Style.Format)
        If IsNumeric(Value) Then Return Fmt(CDec(Value), ThousandsSeparator)
        Return MyBase.DisplayText()
    End Function
    Friend Overrides Function NewEditor() As Control
        Return New NumericUpDownEditingControl
    End Function
    Friend Overrides Sub SetEditor(c As Control)
        Dim n = DirectCast(c, NumericUpDownEditingControl)
        n.Maximum = Decimal.MaxValue : n.Minimum = Minimum : n.Maximum = Maximum
        n.DecimalPlaces = DecimalPlaces : n.ThousandsSeparator = ThousandsSeparator
        n.Increment = Increment : n.InterceptArrowKeys = False
        n.mblnSpin = ShowSpinButtonInEditState : n.PerformLayout()
        If IsNumeric(Value) Then n.Value = Math.Max(Minimum, Math.Min(Maximum, CDec(Value)))
        n.Text = DisplayText()
    End Sub
    ' 空や数値にならない入力は 0、範囲外は Minimum/Maximum に収める
    Friend Overrides Function EditText(c As Control) As Object
        Dim d As Decimal
        Decimal.TryParse(c.Text.Replace(",", "").Trim, d)
        Return Fmt(Math.Max(Minimum, Math.Min(Maximum, d)), False)
    End Function
    Friend Overrides Function ParseEdit(c As Control) As Object
        Return CDec(EditText(c))
    End Function
End Class

' ValueAsIndex のときの Value は項目の番号
Public Class ComboBoxCell
    Inherits Cell
    Public ReadOnly Property Items As New List(Of Object)
    Public Property ValueAsIndex As Boolean
    Private Function Index() As Integer
        If ValueAsIndex Then Return If(IsNumeric(Value), CInt(Value), -1)
        Return Items.IndexOf(Value)
    End Function
    Friend Overrides Function FormattedValue() As Object
        Dim i = Index()
        Return If(i >= 0 AndAlso i < Items.Count, CStr(Items(i)), "")
    End Function
    Friend Overrides Function NewEditor() As Control
        Return New ComboBoxEditingControl
    End Function
    Friend Overrides Sub SetEditor(c As Control)
        Dim b = DirectCast(c, ComboBox)
        If b.Items.Count = 0 Then b.Items.AddRange(Items.ToArray)
        Dim i = Index()
        b.SelectedIndex = If(i < Items.Count, i, -1)
    End Sub
    Friend Overrides Function ParseEdit(c As Control) As Object
        Dim b = DirectCast(c, ComboBox)
        Return If(ValueAsIndex, CObj(b.SelectedIndex), b.SelectedItem)
    End Function
End Class

' 編集コントロールなし: クリック（Space）で CellContentClick、値はフォームが切り替える
Public Class CheckBoxCell
    Inherits Cell
    Public Property CheckAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Public Property TrueValue As Object
    ''' <summary>
    ''' MultiRow's CheckBoxCell changes its own value when clicked, but this stub inherits NewEditor
    ''' returning Nothing, so Checked only reflects whatever Value the form has written: a Boolean
    ''' as is, anything else by string comparison with TrueValue, and Nothing as False.
    ''' </summary>
    Friend Function Checked() As Boolean
        If TypeOf Value Is Boolean Then Return CBool(Value)
        Return Value IsNot Nothing AndAlso TrueValue IsNot Nothing AndAlso CStr(Value) = CStr(TrueValue)
    End Function
End Class

Public Class LabelCell
    Inherits Cell
End Class

Public MustInherit Class HeaderCell
    Inherits Cell
    Public Property SelectionMode As MultiRowSelectionMode
    Public Sub New()
        Selectable = False
    End Sub
End Class

Public Class ColumnHeaderCell
    Inherits HeaderCell
End Class

Public Class CornerHeaderCell
    Inherits HeaderCell
End Class

' ValueFormat の %1% は 1 から数えた行番号
Public Class RowHeaderCell
    Inherits HeaderCell
    Public Property ShowIndicator As Boolean = True
    Public Property ValueFormat As String
    Friend Overrides Function DisplayText() As String
        If ValueFormat Is Nothing OrElse RowIndex < 0 Then Return MyBase.DisplayText()
        Return ValueFormat.Replace("%1%", CStr(RowIndex + 1))
    End Function
End Class
