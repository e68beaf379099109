' Stand-in for ExHtmlEditor.ColorPicker.ThemeColorPickerToolStripSplitButton (a colour-picker split button of an
' outside library that no registry serves). A plain ToolStripSplitButton holding the chosen Color: its arrow opens
' the standard colour dialog, its button raises Click as usual; ImageWidth and ImageHeight are kept as settings only.
Namespace ExHtmlEditor.ColorPicker

    Public Class ThemeColorPickerToolStripSplitButton
        Inherits ToolStripSplitButton

        Public Property Color As Color = Color.Black
        Public Property ImageWidth As Integer = 16
        Public Property ImageHeight As Integer = 16

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If DropDownButtonBounds.Contains(e.Location) Then
                Using dlgColor As New ColorDialog With {.Color = Me.Color, .FullOpen = True}
                    If dlgColor.ShowDialog() = DialogResult.OK Then Me.Color = dlgColor.Color
                End Using
            End If
            MyBase.OnMouseUp(e)
        End Sub

    End Class

End Namespace
