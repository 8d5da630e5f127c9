Imports Xunit

' Issue 3: lines typed into the detail grid of a new slip.
Public Class GridTests

    ' A new slip for supplier 1001 with the grid open on its first line.
    Friend Shared Function NewSlip() As frmH0209QF
        Dim frm = Start()
        frm.txtSiire.Text = "1001"
        Run(frm, "txtSiire_Validated", frm.txtSiire, EventArgs.Empty)
        frm.txtDenp.Text = ""
        Run(frm, "txtDenp_KeyDown", frm.txtDenp, New KeyEventArgs(Keys.Enter))
        Return frm
    End Function

    <Fact>
    Public Sub LinesTypedIntoTheGridGiveTotals()
        OnUi(Sub()
                 Dim frm = NewSlip()
                 Dim g = frm.mrsMeisai
                 Assert.Equal(1, g.RowCount)
                 TypeCell(g, "5")
                 Assert.Equal("KOSU", g.CurrentCell.Name)
                 TypeCell(g, "3")
                 Assert.Equal("DKIN", g.CurrentCell.Name)
                 TypeCell(g, "120")
                 Assert.Equal("360", frm.lblTDkei.Text)
                 Assert.Equal(2, g.RowCount)
             End Sub)
    End Sub

End Class
