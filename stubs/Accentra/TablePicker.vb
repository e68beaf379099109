' Stand-in for Accentra.Controls.TablePicker (an outside table-size picker that no registry serves): a small
' borderless window showing a grid of cells; moving the mouse marks rows x columns, a click keeps them in
' SelectedRows / SelectedColumns and closes it; Escape or leaving the window closes it with Cancel = True.
Namespace Accentra.Controls

    Public Class TablePicker
        Inherits Form

        Private Const CELL_SIZE As Integer = 16
        Private Const CELL_COUNT As Integer = 20

        Public Property Cancel As Boolean = True
        Public Property SelectedRows As Integer
        Public Property SelectedColumns As Integer

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.Manual
            ShowInTaskbar = False
            TopMost = True
            KeyPreview = True
            DoubleBuffered = True
            ClientSize = New Size(CELL_COUNT * CELL_SIZE + 1, CELL_COUNT * CELL_SIZE + 1)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            SelectedColumns = Math.Min(CELL_COUNT, e.X \ CELL_SIZE + 1)
            SelectedRows = Math.Min(CELL_COUNT, e.Y \ CELL_SIZE + 1)
            Text = $"{SelectedRows} x {SelectedColumns}"
            Invalidate()
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            OnMouseMove(e)
            Cancel = False
            Hide()
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Escape Then Hide()
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnDeactivate(e As EventArgs)
            Hide()
            MyBase.OnDeactivate(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            For iRow As Integer = 0 To CELL_COUNT - 1
                For iCol As Integer = 0 To CELL_COUNT - 1
                    Dim rCell As New Rectangle(iCol * CELL_SIZE, iRow * CELL_SIZE, CELL_SIZE, CELL_SIZE)
                    If iRow < SelectedRows AndAlso iCol < SelectedColumns Then e.Graphics.FillRectangle(SystemBrushes.Highlight, rCell)
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, rCell)
                Next
            Next
        End Sub

    End Class

End Namespace
