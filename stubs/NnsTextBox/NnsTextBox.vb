' Stand-in for the company's NnsTextBox assembly: the checked text box of H0209QF's screens
' (numbers or dates, range check on leave, Enter moves on).
Public Class NnsTextBox
    Inherits TextBox

    Public Enum USE_MODE
        全て = 0
        半角数字 = 1
        日付 = 2
    End Enum
    Public Enum CHAR_MODE
        全て = 0
    End Enum

    '画面全体の離脱チェック（F1終了等のマウス移動時にFalse）
    Public Shared NnsExitCheckSh As Boolean = True

    Public Property NnsMode As USE_MODE
    Public Property NnsCharMode As CHAR_MODE
    Public Property NnsDecimal As Short
    Public Property NnsDefault As String = ""
    Public Property NnsErrValue As Boolean
    Public Property NnsExitCheck As Boolean = True
    Public Property NnsFormat As String = ""
    Public Property NnsMaxValue As Decimal = 999999999D
    Public Property NnsMinValue As Decimal
    Public Property NnsMsg As String = ""
    Public Property NnsNextFocus As Boolean = True
    Public Property NnsOnlyChar As String = ""
    Public Property NnsSelAll As Boolean = True
    Public Property Nnsﾏｲﾅｽ As Boolean

    Public Property NnsMaxByte As Short
        Get
            Return CShort(Math.Min(MaxLength, Short.MaxValue))
        End Get
        Set(value As Short)
            MaxLength = value
        End Set
    End Property

    Protected Overrides Sub OnEnter(e As EventArgs)
        MyBase.OnEnter(e)
        If NnsSelAll Then SelectAll()
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.KeyCode = Keys.Enter AndAlso NnsNextFocus AndAlso Not e.Handled AndAlso FindForm() IsNot Nothing Then
            e.SuppressKeyPress = True
            FindForm().SelectNextControl(Me, True, True, True, True)
        End If
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        Dim c As Char = e.KeyChar
        If Not Char.IsControl(c) Then
            Select Case NnsMode
                Case USE_MODE.半角数字
                    e.Handled = Not (Char.IsDigit(c) OrElse (c = "-"c AndAlso Nnsﾏｲﾅｽ) OrElse (c = "."c AndAlso NnsDecimal > 0))
                Case USE_MODE.日付
                    e.Handled = Not (Char.IsDigit(c) OrElse c = "/"c)
            End Select
        End If
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        MyBase.OnValidating(e)
        If e.Cancel OrElse Text = "" OrElse NnsMode = USE_MODE.全て Then Exit Sub
        Dim blnOK As Boolean
        Dim decV As Decimal
        If NnsMode = USE_MODE.日付 Then
            Dim dt As Date
            blnOK = Date.TryParseExact(Text, {"yyyyMMdd", "yyyy/M/d"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt)
            If blnOK Then decV = CDec(dt.ToString("yyyyMMdd"))
        Else
            blnOK = Decimal.TryParse(Text, decV)
        End If
        blnOK = blnOK AndAlso decV >= NnsMinValue AndAlso decV <= NnsMaxValue
        If blnOK Then
            If NnsFormat <> "" Then Text = Format(decV, NnsFormat)
        ElseIf NnsExitCheck AndAlso NnsExitCheckSh Then
            MessageBox.Show(FindForm(), NnsMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            SelectAll()
        End If
    End Sub
End Class
