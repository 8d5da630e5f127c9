' Stand-in for GrapeCity ActiveReports (SectionReport): a report that lays out its own pages and
' draws them on a Graphics in 1/100 inch units (A4 portrait), for the preview.
Public Class SectionReport
    Public Property DataSource As Object
    Public PageWidth As Integer = 827
    Public PageHeight As Integer = 1169

    ' 日本語の出る書体 (Windows は MS ゴシック)
    Public Shared FontName As String = If(FontFamily.Families.Any(Function(f) f.Name = "MS Gothic"), "MS Gothic", "Noto Sans CJK JP")

    Public Overridable ReadOnly Property PageCount As Integer
        Get
            Return 1
        End Get
    End Property

    ' intPage: 0 から PageCount - 1
    Public Overridable Sub DrawPage(g As Graphics, intPage As Integer)
    End Sub
End Class
