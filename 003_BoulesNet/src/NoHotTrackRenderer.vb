' Draws ToolStrip menu items and buttons either with the standard professional look or, when
' constructed with false, as a flat fill of each item's BackColor with no borders, so hover and
' press highlighting disappears.
Imports System.Drawing
Imports System.Windows.Forms

Public Class NoHotTrackRenderer
    Inherits ToolStripProfessionalRenderer

    ''' <summary>
    ''' Set once in the constructor, so one renderer instance cannot switch modes later.
    ''' </summary>
    Private ReadOnly _enabled As Boolean

    Public Sub New(enabled As Boolean)
        _enabled = enabled
    End Sub

    Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
        If _enabled Then
            MyBase.OnRenderMenuItemBackground(e)
        Else
            ' Nur Hintergrund flach zeichnen -> Farbe
            Using b As New SolidBrush(e.Item.BackColor)
                e.Graphics.FillRectangle(b, e.Item.ContentRectangle)
            End Using
            ' WICHTIG: keine Borders zeichnen
        End If
    End Sub

    Protected Overrides Sub OnRenderButtonBackground(e As ToolStripItemRenderEventArgs)
        If _enabled Then
            MyBase.OnRenderButtonBackground(e)
        Else
            ' Buttons get the same flat fill as menu items, so their background stays the same
            ' whether hovered, pressed or idle.
            Using b As New SolidBrush(e.Item.BackColor)
                e.Graphics.FillRectangle(b, e.Item.ContentRectangle)
            End Using
            ' keine Borders -> sauber flach
        End If
    End Sub
End Class
