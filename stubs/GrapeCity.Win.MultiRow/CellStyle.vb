' Stand-in for GrapeCity's MultiRow assembly: cell styles, borders and the enums the template sets.
' Unset colours are Color.Empty, an unset font Nothing, an unset alignment NotSet.
Public Class CellStyle
    Public Property BackColor As Color
    Public Property ForeColor As Color
    Public Property Font As Font
    Public Property Format As String
    Public Property TextAlign As MultiRowContentAlignment
    Public Property ImageAlign As MultiRowContentAlignment
    Public Property Border As Border
    Public Property ImeMode As ImeMode
    Public Property ImeSentenceMode As ImeSentenceMode
    Public Property InputScope As InputScopeNameValue
    Public Property SelectionBackColor As Color
    Public Property SelectionForeColor As Color
    Public Property DisabledBackColor As Color
    Public Property DisabledForeColor As Color
    Public Property PatternColor As Color
    Public Property PatternStyle As MultiRowHatchStyle
    Public Property GradientStyle As GradientStyle
    Public Property GradientDirection As GradientDirection
    Public Property GradientColors As Color()
    Public Property BackgroundGradientEffect As GradientEffect
    Public Property DisabledGradientEffect As GradientEffect
    Public Property MouseOverGradientEffect As GradientEffect
    Public Property SelectionGradientEffect As GradientEffect
    Public Property LineAdjustment As LineAdjustment
    Public Property TextAdjustment As TextAdjustment
    Public Property TextEffect As TextEffect
    Public Property TextImageRelation As MultiRowTextImageRelation
    Public Property Multiline As MultiRowTriState
    Public Property TextVertical As MultiRowTriState
    Public Property UseCompatibleTextRendering As MultiRowTriState
    Public Property WordWrap As MultiRowTriState
    Public Property Margin As Padding
    Public Property Padding As Padding
    Public Property TextAngle As Single
    Public Property TextIndent As Integer

    Friend Function Clone() As CellStyle
        Return DirectCast(MemberwiseClone(), CellStyle)
    End Function
End Class

' 名前付きスタイル: Template.NamedCellStyles の同名のスタイルを引き継ぐ
Public Class NamedCellStyle
    Inherits CellStyle
    Friend mstrName As String
    Public Sub New(name As String)
        mstrName = name
    End Sub
End Class

Public Class NamedCellStyleDictionaryEntry
    Public ReadOnly Property Name As String
    Public ReadOnly Property Style As CellStyle
    Public Sub New(name As String, style As CellStyle)
        Me.Name = name : Me.Style = style
    End Sub
End Class

Public Class Border
    Public Property Outline As Line
End Class

Public Structure Line
    Public ReadOnly Property Style As LineStyle
    Public ReadOnly Property Color As Color
    Public Sub New(style As LineStyle, color As Color)
        Me.Style = style : Me.Color = color
    End Sub
End Structure

Public Class GradientEffect
    Public ReadOnly Property Colors As Color()
    Public ReadOnly Property Style As GradientStyle
    Public ReadOnly Property Direction As GradientDirection
    Public Sub New(colors As Color(), style As GradientStyle, direction As GradientDirection)
        Me.Colors = colors : Me.Style = style : Me.Direction = direction
    End Sub
End Class

Public Enum MultiRowContentAlignment
    NotSet = 0
    MiddleLeft = 16
    MiddleCenter = 32
    MiddleRight = 64
End Enum
Public Enum GradientStyle
    None
    Vertical
End Enum
Public Enum GradientDirection
    None
    Center
End Enum
Public Enum LineStyle
    None
End Enum
''' <summary>
''' Unlike MultiRow, whose tri-state enum also has NotSet, this stub's first member is [True], so
''' Multiline, TextVertical, UseCompatibleTextRendering and WordWrap read as True on a CellStyle
''' that never set them.
''' </summary>
Public Enum MultiRowTriState
    [True]
    [False]
End Enum
Public Enum ImeSentenceMode
    Normal
End Enum
Public Enum InputScopeNameValue
    [Default]
End Enum
Public Enum LineAdjustment
    None
End Enum
Public Enum TextAdjustment
    None
End Enum
Public Enum TextEffect
    Flat
End Enum
Public Enum MultiRowTextImageRelation
    Overlay
End Enum
Public Enum MultiRowHatchStyle
    None
End Enum
Public Enum MultiRowSelectionMode
    None
End Enum
Public Enum CellButtonVisibility
    NotShown
End Enum
Public Enum ClipboardCopyMode
    Disable
End Enum
Public Enum EditMode
    EditOnKeystrokeOrShortcutKey
End Enum
Public Enum MultiRowElementStates
    None
End Enum
