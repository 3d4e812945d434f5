Partial Public Class SHEditor
    Inherits UserControl

    Friend WithEvents cmCopy As ToolStripMenuItem
    Friend WithEvents cmPaste As ToolStripMenuItem

    Public WithEvents rText As RichTextBoxEx
    Friend WithEvents tHistory As Timer
    Friend WithEvents tType As Timer
    Friend WithEvents tUndo As Timer
    Friend WithEvents pbBreaks As PictureBox
    Friend WithEvents pbScrollY As PictureBox
    Friend WithEvents tsFind As ToolStrip
    Friend WithEvents lbFind As ToolStripLabel
    Friend WithEvents btSearch As ToolStripButton
    Friend WithEvents lbReplace As ToolStripLabel
    Friend WithEvents txReplace As ToolStripTextBox
    Friend WithEvents btReplace As ToolStripButton
    Friend WithEvents btAll As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btHide As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents txGoto As ToolStripTextBox
    Friend WithEvents lbGoto As ToolStripLabel
    Friend WithEvents tChange As Timer
    Friend WithEvents tSelect As Timer
    Friend WithEvents tCompile As Timer
    Friend WithEvents txFind As TSTextBox
    Private WithEvents tHover As Timer
    Friend WithEvents pbScrollX As PictureBox

    Public Shadows Event KeyDown As KeyDownEventHandler
    Public Shadows Event KeyUp As KeyUpEventHandler
    Public Shadows Event TextChanged As TextChangedEventHandler
    Public Event EventListNeeded As EventListNeededEventHandler
    Public Event TypeListNeeded As TypeListNeededEventHandler
    Public Event HoverNeeded As HoverNeededEventHandler
    Public Event MethodNeeded As MethodNeededEventHandler
    Public Event PositionChanged As PositionChangedEventHandler
    Public Event UndoChanged As UndoChangedEventHandler
End Class
