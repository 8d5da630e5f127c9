' Stand-in for GrapeCity's MultiRow assembly: event arguments, cell positions and the selection
' actions (SelectionActions.X.Execute(grid), ShortcutKeyManager.Register(action, key)).
Public Class CellEventArgs
    Inherits EventArgs
    Public ReadOnly Property RowIndex As Integer
    Public ReadOnly Property CellIndex As Integer
    Public ReadOnly Property CellName As String
    Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String)
        Me.RowIndex = rowIndex : Me.CellIndex = cellIndex : Me.CellName = cellName
    End Sub
End Class

Public Class CellEditedFormattedValueChangedEventArgs
    Inherits CellEventArgs
    Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String)
        MyBase.New(rowIndex, cellIndex, cellName)
    End Sub
End Class

Public Class NewCellPositionNeededEventArgs
    Inherits CellEventArgs
    ' 未設定（RowIndex -1）なら TabIndex 順の次のセル
    Public Property NewCellPosition As New CellPosition(-1, Nothing)
    Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String)
        MyBase.New(rowIndex, cellIndex, cellName)
    End Sub
End Class

Public Class CellCancelEventArgs
    Inherits System.ComponentModel.CancelEventArgs
    Public ReadOnly Property RowIndex As Integer
    Public ReadOnly Property CellIndex As Integer
    Public ReadOnly Property CellName As String
    Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String)
        Me.RowIndex = rowIndex : Me.CellIndex = cellIndex : Me.CellName = cellName
    End Sub
End Class

Public Class CellValidatingEventArgs
    Inherits CellCancelEventArgs
    Public ReadOnly Property FormattedValue As Object
    Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String, formattedValue As Object)
        MyBase.New(rowIndex, cellIndex, cellName)
        Me.FormattedValue = formattedValue
    End Sub
End Class

Public Class EditingControlShowingEventArgs
    Inherits EventArgs
    Public ReadOnly Property Control As Control
    Public Sub New(control As Control)
        Me.Control = control
    End Sub
End Class

Public Structure CellPosition
    Public ReadOnly Property RowIndex As Integer
    Public ReadOnly Property CellName As String
    Public Sub New(rowIndex As Integer, cellName As String)
        Me.RowIndex = rowIndex : Me.CellName = cellName
    End Sub
End Structure

Public Class SelectionAction
    Friend mintKind As Integer
    Public Sub Execute(target As GcMultiRow)
        target.DoAction(mintKind)
    End Sub
End Class

''' <summary>
''' This stub gives only four selection actions, each just a number handed to the grid's DoAction;
''' GrapeCity's SelectionActions has many more, such as MoveToPreviousCell.
''' </summary>
Public NotInheritable Class SelectionActions
    Public Shared ReadOnly MoveToNextCell As New SelectionAction With {.mintKind = 0}
    Public Shared ReadOnly MoveToFirstCell As New SelectionAction With {.mintKind = 1}
    Public Shared ReadOnly MoveToFirstCellInRow As New SelectionAction With {.mintKind = 2}
    Public Shared ReadOnly MoveToPreviousRow As New SelectionAction With {.mintKind = 3}
    Private Sub New()
    End Sub
End Class

Public Class ShortcutKeyManager
    Friend mKeys As New Dictionary(Of Keys, SelectionAction)
    Public Sub Register(action As SelectionAction, key As Keys)
        mKeys(key) = action
    End Sub
End Class
