' Stand-in for GrapeCity's MultiRow assembly: the template (one row layout, column header sections,
' named styles) that a designer-made class such as TemplateDetailInputView fills in.
Public Class Template
    Inherits System.ComponentModel.Component
    Public ReadOnly Property Row As New Row
    Public ReadOnly Property ColumnHeaders As New List(Of ColumnHeaderSection)
    Public ReadOnly Property NamedCellStyles As New List(Of NamedCellStyleDictionaryEntry)
    Public Property ColumnHeadersDefaultHeaderCellStyle As CellStyle = New CellStyle
    Public Property RowsDefaultCellStyle As CellStyle = New CellStyle
    Public Property Height As Integer
    Public Property Width As Integer
End Class

Public Class Section
    Public Property Name As String
    Public Property BackColor As Color
    Public Property Height As Integer
    Public Property Width As Integer
    Public ReadOnly Property Cells As New CellCollection
    Friend mGrid As GcMultiRow
    Friend mintIndex As Integer = -1
    Public ReadOnly Property Index As Integer
        Get
            Return mintIndex
        End Get
    End Property
End Class

Public Class Row
    Inherits Section
End Class

Public Class ColumnHeaderSection
    Inherits Section
End Class

Public Class RowCollection
    Inherits List(Of Row)
    ' 状態による絞り込みはしない: 最後の行の番号（行がなければ -1）
    Public Function GetLastRow(states As MultiRowElementStates) As Integer
        Return Count - 1
    End Function
End Class
