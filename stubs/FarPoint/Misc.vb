' Stand-in for FarPoint Spread (not served by any registry): borders, the formula bar and the combo editor.
Namespace FarPoint.Win

    Public Class ComplexBorderSide
        Public ReadOnly Property Style As ComplexBorderSideStyle
        Public ReadOnly Property Color As Color
        Public Sub New(style As ComplexBorderSideStyle)
            Me.New(style, Color.Black)
        End Sub
        Public Sub New(style As ComplexBorderSideStyle, color As Color)
            Me.Style = style : Me.Color = color
        End Sub
        Public Sub New(color As Color)
            Me.New(ComplexBorderSideStyle.ThinLine, color)
        End Sub
    End Class

    Public Interface IBorder
    End Interface

    Public Class ComplexBorder
        Implements IBorder
        Public ReadOnly Property Left As ComplexBorderSide
        Public ReadOnly Property Top As ComplexBorderSide
        Public ReadOnly Property Right As ComplexBorderSide
        Public ReadOnly Property Bottom As ComplexBorderSide
        Public Sub New(side As ComplexBorderSide)
            Me.New(side, side, side, side)
        End Sub
        Public Sub New(left As ComplexBorderSide, top As ComplexBorderSide, right As ComplexBorderSide, bottom As ComplexBorderSide)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Class

    Public Class LineBorder
        Implements IBorder
        Public ReadOnly Property Color As Color
        Public ReadOnly Property Left As Boolean
        Public ReadOnly Property Top As Boolean
        Public ReadOnly Property Right As Boolean
        Public ReadOnly Property Bottom As Boolean
        ''' <summary>
        ''' The thickness argument is dropped here, unlike Spread's LineBorder, which keeps it as
        ''' its Thickness.
        ''' </summary>
        Public Sub New(color As Color, thickness As Integer, left As Boolean, top As Boolean, right As Boolean, bottom As Boolean)
            Me.Color = color : Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
        Public Sub New(color As Color)
            Me.New(color, 1)
        End Sub
        Public Sub New(color As Color, thickness As Integer)
            Me.New(color, thickness, True, True, True, True)
        End Sub
    End Class

    ''' <summary>The combo box a ComboBoxCellType cell edits with.</summary>
    Public Class FpCombo
        Inherits ComboBox
    End Class

End Namespace

Namespace FarPoint.Win.Spread

    ''' <summary>Formula bar: shows the formula, or else the text, of the cell the spread moves to.</summary>
    Public Class FormulaTextBox
        Inherits TextBox
        ''' <summary>
        ''' The box only shows the new cell's formula or text when the spread leaves a cell, and
        ''' typing in it writes nothing back, unlike Spread's formula bar, where the text entered
        ''' edits the active cell.
        ''' </summary>
        Public Sub Attach(spread As FpSpread)
            AddHandler spread.LeaveCell, Sub(sender, e)
                                             Dim cell = spread.ActiveSheet.Cells(e.NewRow, e.NewColumn)
                                             Text = If(String.IsNullOrEmpty(cell.Formula), cell.Text, "=" & cell.Formula)
                                         End Sub
        End Sub
    End Class

    Public Class FormulaProvider
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
