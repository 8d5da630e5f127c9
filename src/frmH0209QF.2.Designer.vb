<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmH0209QF
	Inherits System.Windows.Forms.Form

End Class
