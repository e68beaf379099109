''' <summary>
''' Draws ToolStrip menu item and button backgrounds; with the constructor flag True the
''' professional renderer draws as usual, and with False every state gets a flat fill of the item's
''' BackColor, so hover highlighting disappears.
''' </summary>
Public Class NoHotTrackRenderer
    Inherits ToolStripProfessionalRenderer

    Private ReadOnly _enabled As Boolean

    Public Sub New(enabled As Boolean)
        _enabled = enabled
    End Sub

    Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
        If _enabled Then
            MyBase.OnRenderMenuItemBackground(e)
            Return
        End If

        ' Only ContentRectangle is filled, not the item's full bounds.
        Using aBrush As New System.Drawing.SolidBrush(e.Item.BackColor)
            e.Graphics.FillRectangle(aBrush, e.Item.ContentRectangle)
        End Using
    End Sub

    Protected Overrides Sub OnRenderButtonBackground(e As ToolStripItemRenderEventArgs)
        If _enabled Then
            MyBase.OnRenderButtonBackground(e)
            Return
        End If

        Using aBrush As New System.Drawing.SolidBrush(e.Item.BackColor)
            e.Graphics.FillRectangle(aBrush, e.Item.ContentRectangle)
        End Using
    End Sub
End Class
