' Stand-in for GrapeCity's MultiRow assembly: the editing controls the grid places over the cell
' being edited. The grid hands keys and double clicks it received itself on to them (IEdit).
Friend Interface IEdit
    Sub Key(e As KeyEventArgs)
    Sub Press(e As KeyPressEventArgs)
    Sub Dbl()
End Interface

Public Class NumericUpDownEditingControl
    Inherits NumericUpDown
    Implements IEdit
    Friend mblnSpin As Boolean

    Public Sub New()
        BorderStyle = BorderStyle.None
        ' Mono の NumericUpDown は内側のテキストボックスのダブルクリックを自分の DoubleClick にしない
        For Each c As Control In Controls
            If TypeOf c Is TextBoxBase Then AddHandler c.DoubleClick, Sub() OnDoubleClick(EventArgs.Empty)
        Next
    End Sub

    ' ShowSpinButtonInEditState = False ならスピンボタンを隠し、テキストを全幅に
    Protected Overrides Sub OnLayout(e As LayoutEventArgs)
        MyBase.OnLayout(e)
        For Each c As Control In Controls
            If TypeOf c Is TextBoxBase Then
                If Not mblnSpin Then c.Width = ClientSize.Width
                c.Invalidate()
            Else
                c.Visible = mblnSpin
            End If
        Next
    End Sub

    Private Sub Key(e As KeyEventArgs) Implements IEdit.Key
        OnKeyDown(e)
    End Sub
    Private Sub Press(e As KeyPressEventArgs) Implements IEdit.Press
        OnKeyPress(e)
    End Sub
    Private Sub Dbl() Implements IEdit.Dbl
        OnDoubleClick(EventArgs.Empty)
    End Sub
End Class

Public Class TextBoxEditingControl
    Inherits TextBox
    Implements IEdit
    Public Sub New()
        BorderStyle = BorderStyle.None
    End Sub
    Private Sub Key(e As KeyEventArgs) Implements IEdit.Key
        OnKeyDown(e)
    End Sub
    Private Sub Press(e As KeyPressEventArgs) Implements IEdit.Press
        OnKeyPress(e)
    End Sub
    Private Sub Dbl() Implements IEdit.Dbl
        OnDoubleClick(EventArgs.Empty)
    End Sub
End Class

Public Class ComboBoxEditingControl
    Inherits ComboBox
    Implements IEdit
    Public Sub New()
        DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
    Private Sub Key(e As KeyEventArgs) Implements IEdit.Key
        OnKeyDown(e)
    End Sub
    Private Sub Press(e As KeyPressEventArgs) Implements IEdit.Press
        OnKeyPress(e)
    End Sub
    Private Sub Dbl() Implements IEdit.Dbl
        OnDoubleClick(EventArgs.Empty)
    End Sub
End Class
