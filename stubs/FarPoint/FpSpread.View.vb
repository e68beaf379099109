' Stand-in for the FarPoint Spread grid: what FpSpread shows and how it answers the mouse and the keys.
' It paints the active sheet (headers, cells with their colours, fonts, alignment, spans, borders,
' check boxes, buttons, images), scrolls, moves the active cell and the selection, sizes columns, edits a
' cell in a text box or a combo box, and raises CellClick, CellDoubleClick, ButtonClicked, LeaveCell,
' ComboSelChange and UserZooming.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    Partial Public Class FpSpread

        ''' <summary>A row or column on screen: its index, where it starts and its size, in pixels.</summary>
        Private Structure Slot
            Public Index, Start, Size As Integer
        End Structure

        Private Enum HitArea
            None
            Data
            ColumnHeader
            RowHeader
            Corner
        End Enum

        Private ReadOnly vScroll As New VScrollBar With {.Visible = False}
        Private ReadOnly hScroll As New HScrollBar With {.Visible = False}
        Private editRow, editColumn As Integer
        Private resizing As Column
        Private resizeStart As Integer
        Private anchorRow, anchorColumn As Integer

        Private Sub InitView()
            Controls.Add(vScroll)
            Controls.Add(hScroll)
            AddHandler vScroll.Scroll, Sub(s, e)
                                           firstRow = e.NewValue
                                           Invalidate()
                                       End Sub
            AddHandler hScroll.Scroll, Sub(s, e)
                                           firstColumn = e.NewValue
                                           Invalidate()
                                       End Sub
        End Sub

        ' ---- layout ----
        Private Function DataBounds() As Rectangle
            Dim r = ClientRectangle
            If vScroll.Visible Then r.Width -= vScroll.Width
            If hScroll.Visible Then r.Height -= hScroll.Height
            Return r
        End Function

        Private Shared Function HeaderSlots(items As IEnumerable(Of Integer), sizeOf As Func(Of Integer, Single), visible As Func(Of Integer, Boolean), start As Integer) As List(Of Slot)
            Dim result As New List(Of Slot)
            For Each i In items
                If Not visible(i) Then Continue For
                Dim size = CInt(sizeOf(i))
                result.Add(New Slot With {.Index = i, .Start = start, .Size = size})
                start += size
            Next
            Return result
        End Function

        ''' <summary>The frozen rows, then the rows from the first scrolled one, as far as the room goes.</summary>
        Private Function LayoutRows(sheet As SheetView, start As Integer, limit As Integer) As List(Of Slot)
            Dim result As New List(Of Slot)
            Dim r = 0
            firstRow = Math.Max(0, Math.Min(firstRow, LastTopRow(sheet)))
            While r < sheet.RowCount AndAlso start < limit
                If r = sheet.FrozenRowCount AndAlso firstRow > r Then r = firstRow
                If sheet.Rows(r).Visible Then
                    result.Add(New Slot With {.Index = r, .Start = start, .Size = CInt(sheet.Rows(r).Height)})
                    start += CInt(sheet.Rows(r).Height)
                End If
                r += 1
            End While
            Return result
        End Function

        ''' <summary>The top row that brings the last row to the bottom edge: scrolling stops there, as the scroll bar does.</summary>
        Private Function LastTopRow(sheet As SheetView) As Integer
            Dim room = DataBounds().Bottom - [End](ColumnHeaderSlots(sheet)) - Enumerable.Range(0, Math.Min(sheet.FrozenRowCount, sheet.RowCount)).Where(Function(r) sheet.Rows(r).Visible).Sum(Function(r) CInt(sheet.Rows(r).Height))
            Dim top = sheet.RowCount
            Do While top > sheet.FrozenRowCount
                If sheet.Rows(top - 1).Visible Then room -= CInt(sheet.Rows(top - 1).Height)
                If room < 0 Then Exit Do
                top -= 1
            Loop
            Return Math.Min(top, sheet.RowCount - 1)
        End Function

        Private Function LayoutColumns(sheet As SheetView, start As Integer, limit As Integer) As List(Of Slot)
            Dim result As New List(Of Slot)
            Dim c = 0
            While c < sheet.ColumnCount AndAlso start < limit
                If c = sheet.FrozenColumnCount AndAlso firstColumn > c Then c = Math.Min(firstColumn, sheet.ColumnCount - 1)
                If sheet.Columns(c).Visible Then
                    result.Add(New Slot With {.Index = c, .Start = start, .Size = CInt(sheet.Columns(c).Width)})
                    start += CInt(sheet.Columns(c).Width)
                End If
                c += 1
            End While
            Return result
        End Function

        Private Function ColumnHeaderSlots(sheet As SheetView) As List(Of Slot)
            If Not sheet.ColumnHeader.Visible Then Return New List(Of Slot)
            Dim rows = sheet.ColumnHeader.Rows
            Return HeaderSlots(Enumerable.Range(0, rows.Count), Function(i) rows(i).Height, Function(i) rows(i).Visible, 0)
        End Function

        Private Function RowHeaderSlots(sheet As SheetView) As List(Of Slot)
            If Not sheet.RowHeader.Visible Then Return New List(Of Slot)
            Dim columns = sheet.RowHeader.Columns
            Return HeaderSlots(Enumerable.Range(0, columns.Count), Function(i) columns(i).Width, Function(i) columns(i).Visible, 0)
        End Function

        Private Shared Function [End](slots As List(Of Slot)) As Integer
            Return If(slots.Count = 0, 0, slots(slots.Count - 1).Start + slots(slots.Count - 1).Size)
        End Function

        ''' <summary>How many rows show whole below the frozen ones.</summary>
        Private Function VisibleRowCount() As Integer
            Dim sheet = ActiveSheet
            If sheet Is Nothing Then Return 1
            Dim limit = DataBounds().Bottom
            Return Math.Max(1, LayoutRows(sheet, [End](ColumnHeaderSlots(sheet)), limit).Where(Function(s) s.Start + s.Size <= limit AndAlso s.Index >= sheet.FrozenRowCount).Count())
        End Function

        Private Function VisibleColumnCount() As Integer
            Dim sheet = ActiveSheet
            If sheet Is Nothing Then Return 1
            Dim limit = DataBounds().Right
            Return Math.Max(1, LayoutColumns(sheet, [End](RowHeaderSlots(sheet)), limit).Where(Function(s) s.Start + s.Size <= limit AndAlso s.Index >= sheet.FrozenColumnCount).Count())
        End Function

        Private Sub UpdateScrollBars(sheet As SheetView)
            Dim rowsShown = VisibleRowCount(), columnsShown = VisibleColumnCount()
            Dim rowsToShow = Enumerable.Range(sheet.FrozenRowCount, Math.Max(0, sheet.RowCount - sheet.FrozenRowCount)).Count(Function(r) sheet.Rows(r).Visible)
            Dim columnsToShow = Enumerable.Range(sheet.FrozenColumnCount, Math.Max(0, sheet.ColumnCount - sheet.FrozenColumnCount)).Count(Function(c) sheet.Columns(c).Visible)
            Dim needV = VerticalScrollBarPolicy = ScrollBarPolicy.Always OrElse (VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso (firstRow > 0 OrElse rowsToShow > rowsShown))
            Dim needH = HorizontalScrollBarPolicy = ScrollBarPolicy.Always OrElse (HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso (firstColumn > 0 OrElse columnsToShow > columnsShown))
            If vScroll.Visible <> needV Then vScroll.Visible = needV
            If hScroll.Visible <> needH Then hScroll.Visible = needH
            vScroll.SetBounds(ClientSize.Width - vScroll.Width, 0, vScroll.Width, ClientSize.Height - If(needH, hScroll.Height, 0))
            hScroll.SetBounds(0, ClientSize.Height - hScroll.Height, ClientSize.Width - If(needV, vScroll.Width, 0), hScroll.Height)
            vScroll.Minimum = 0 : vScroll.LargeChange = rowsShown : vScroll.Maximum = Math.Max(0, sheet.RowCount - 1)
            hScroll.Minimum = 0 : hScroll.LargeChange = columnsShown : hScroll.Maximum = Math.Max(0, sheet.ColumnCount - 1)
            vScroll.Value = Math.Min(firstRow, vScroll.Maximum)
            hScroll.Value = Math.Min(firstColumn, hScroll.Maximum)
        End Sub

        ' ---- painting ----
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim sheet = ActiveSheet
            Dim g = e.Graphics
            ' Only the active sheet is painted, and no sheet tab strip is ever drawn. FpSpread
            ' shows tabs for its sheets when it holds several.
            g.Clear(If(sheet Is Nothing, SystemColors.ControlDark, sheet.GrayAreaBackColor))
            If sheet IsNot Nothing Then
                UpdateScrollBars(sheet)
                Dim bounds = DataBounds()
                Dim headerRows = ColumnHeaderSlots(sheet), headerColumns = RowHeaderSlots(sheet)
                Dim rows = LayoutRows(sheet, [End](headerRows), bounds.Bottom), columns = LayoutColumns(sheet, [End](headerColumns), bounds.Right)
                g.SetClip(bounds)
                PaintArea(g, sheet, sheet.Cells.Area, rows, columns, HitArea.Data)
                PaintArea(g, sheet, sheet.ColumnHeader.Area, headerRows, columns, HitArea.ColumnHeader)
                PaintArea(g, sheet, sheet.RowHeader.Area, rows, headerColumns, HitArea.RowHeader)
                PaintArea(g, sheet, sheet.SheetCorner.Area, headerRows, headerColumns, HitArea.Corner)
                g.ResetClip()
            End If
            If BorderStyle <> BorderStyle.None Then ControlPaint.DrawBorder3D(g, ClientRectangle, If(BorderStyle = BorderStyle.Fixed3D, Border3DStyle.Sunken, Border3DStyle.Flat))
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintArea(g As Graphics, sheet As SheetView, area As Area, rows As List(Of Slot), columns As List(Of Slot), kind As HitArea)
            Dim covered As New HashSet(Of Long)
            For Each r In rows
                For Each c In columns
                    If covered.Contains(CLng(r.Index) << 32 Or c.Index) Then Continue For
                    Dim d = area.GetData(r.Index, c.Index, False)
                    Dim rect As New Rectangle(c.Start, r.Start, c.Size, r.Size)
                    If d IsNot Nothing AndAlso (d.RowSpan > 1 OrElse d.ColumnSpan > 1) Then
                        For Each r2 In rows.Where(Function(x) x.Index > r.Index AndAlso x.Index < r.Index + d.RowSpan)
                            rect.Height += r2.Size
                        Next
                        For Each c2 In columns.Where(Function(x) x.Index > c.Index AndAlso x.Index < c.Index + d.ColumnSpan)
                            rect.Width += c2.Size
                        Next
                        For i = r.Index To r.Index + d.RowSpan - 1
                            For j = c.Index To c.Index + d.ColumnSpan - 1
                                covered.Add(CLng(i) << 32 Or j)
                            Next
                        Next
                    End If
                    If kind = HitArea.Data AndAlso sheet.Columns(c.Index).MergePolicy <> MergePolicy.None Then rect.Height += MergedRows(sheet, rows, r, c.Index, covered)
                    PaintCell(g, sheet, area, r.Index, c.Index, rect, kind)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Height of the rows below that a merging column joins to this cell: those showing the same text
        ''' (Restricted: only while the column on the left shows the same text too).
        ''' </summary>
        Private Shared Function MergedRows(sheet As SheetView, rows As List(Of Slot), first As Slot, column As Integer, covered As HashSet(Of Long)) As Integer
            Dim text = sheet.GetText(first.Index, column)
            Dim restricted = sheet.Columns(column).MergePolicy = MergePolicy.Restricted AndAlso column > 0
            Dim height = 0
            If text = "" Then Return 0
            For Each r In rows.Where(Function(x) x.Start > first.Start)
                If sheet.GetText(r.Index, column) <> text OrElse (restricted AndAlso sheet.GetText(r.Index, column - 1) <> sheet.GetText(first.Index, column - 1)) Then Exit For
                covered.Add(CLng(r.Index) << 32 Or column)
                height += r.Size
            Next
            Return height
        End Function

        Private Sub PaintCell(g As Graphics, sheet As SheetView, area As Area, row As Integer, column As Integer, rect As Rectangle, kind As HitArea)
            Dim cell As New Cell(area, row, column, row, column)
            Dim isHeader = kind <> HitArea.Data
            Dim back = cell.BackColor
            If back.IsEmpty Then back = If(isHeader, SystemColors.Control, BackColor)
            If Not isHeader AndAlso IsHighlighted(sheet, row, column) Then back = Blend(back, Color.FromArgb(80, SystemColors.Highlight))
            Using brush As New SolidBrush(back)
                g.FillRectangle(brush, rect)
            End Using
            Dim text = cell.Text
            If isHeader AndAlso String.IsNullOrEmpty(text) Then text = AutoText(sheet, row, column, kind)
            Dim fore = cell.ForeColor
            If fore.IsEmpty Then fore = If(isHeader, SystemColors.ControlText, ForeColor)
            Dim font = If(cell.Font, sheet.DefaultFont)
            Dim cellType = area.CellTypeOf(row, column)
            Dim inner = Rectangle.Inflate(rect, -2, -1)
            If TypeOf cellType Is CheckBoxCellType Then
                Dim box As New Rectangle(inner.X, inner.Y + (inner.Height - 13) \ 2, 13, 13)
                If cell.HorizontalAlignment = CellHorizontalAlignment.Center Then box.X = inner.X + (inner.Width - 13) \ 2
                ControlPaint.DrawCheckBox(g, box, If(CheckBoxCellType.IsChecked(cell.Value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            ElseIf TypeOf cellType Is ButtonCellType Then
                g.FillRectangle(SystemBrushes.Control, inner)
                ControlPaint.DrawBorder3D(g, inner, Border3DStyle.Raised)
                TextRenderer.DrawText(g, text, font, inner, fore, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            ElseIf TypeOf cellType Is ImageCellType Then
                Dim image = TryCast(cell.Value, Image)
                ' Every style but Stretch draws the image unscaled at the cell's top left and
                ' crops it to the cell. FpSpread's other render styles, such as StretchAndScale or
                ' Tile, are not drawn as such here.
                If image IsNot Nothing Then g.DrawImage(image, If(CType(cellType, ImageCellType).Style = RenderStyle.Stretch, inner, New Rectangle(inner.Location, New Size(Math.Min(image.Width, inner.Width), Math.Min(image.Height, inner.Height)))))
            Else
                TextRenderer.DrawText(g, text, font, inner, fore, TextFlags(cell, cellType, isHeader))
            End If
            For Each line In {(sheet.HorizontalGridLine, New Point(rect.Left, rect.Bottom - 1)), (sheet.VerticalGridLine, New Point(rect.Right - 1, rect.Top))}
                If isHeader OrElse line.Item1.Type <> GridLineType.None Then
                    Using pen As New Pen(If(isHeader, SystemColors.ControlDark, line.Item1.Color))
                        g.DrawLine(pen, line.Item2, New Point(rect.Right - 1, rect.Bottom - 1))
                    End Using
                End If
            Next
            PaintBorder(g, cell.Border, rect)
            If Not isHeader AndAlso row = sheet.ActiveRowIndex AndAlso column = sheet.ActiveColumnIndex AndAlso sheet.OperationMode = OperationMode.Normal Then
                Using pen As New Pen(Color.Black, 2)
                    g.DrawRectangle(pen, rect.X + 1, rect.Y + 1, rect.Width - 2, rect.Height - 2)
                End Using
            End If
        End Sub

        Private Shared Function TextFlags(cell As Cell, cellType As ICellType, isHeader As Boolean) As TextFormatFlags
            Dim flags = TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis
            Dim alignment = cell.HorizontalAlignment
            If alignment = CellHorizontalAlignment.General Then
                Dim value = cell.Value
                alignment = If(isHeader, CellHorizontalAlignment.Center,
                            If(value IsNot Nothing AndAlso Not TypeOf value Is String AndAlso Not TypeOf value Is Boolean AndAlso (IsNumeric(value) OrElse TypeOf value Is Date), CellHorizontalAlignment.Right, CellHorizontalAlignment.Left))
            End If
            Select Case alignment
                Case CellHorizontalAlignment.Center : flags = flags Or TextFormatFlags.HorizontalCenter
                Case CellHorizontalAlignment.Right : flags = flags Or TextFormatFlags.Right
            End Select
            Select Case cell.VerticalAlignment
                Case CellVerticalAlignment.Top : flags = flags Or TextFormatFlags.Top
                Case CellVerticalAlignment.Bottom : flags = flags Or TextFormatFlags.Bottom
                Case Else : flags = flags Or TextFormatFlags.VerticalCenter
            End Select
            Dim text = TryCast(cellType, BaseCellType)
            If text IsNot Nothing AndAlso (text.WordWrap OrElse (TypeOf cellType Is TextCellType AndAlso CType(cellType, TextCellType).Multiline)) Then flags = flags Or TextFormatFlags.WordBreak Else flags = flags Or TextFormatFlags.SingleLine
            Return flags
        End Function

        Private Shared Sub PaintBorder(g As Graphics, border As IBorder, rect As Rectangle)
            Dim complex = TryCast(border, ComplexBorder)
            Dim line = TryCast(border, LineBorder)
            If line IsNot Nothing Then
                Dim side As New ComplexBorderSide(ComplexBorderSideStyle.ThinLine, line.Color)
                complex = New ComplexBorder(If(line.Left, side, Nothing), If(line.Top, side, Nothing), If(line.Right, side, Nothing), If(line.Bottom, side, Nothing))
            End If
            If complex Is Nothing Then Return
            Dim sides = {(complex.Left, New Point(rect.Left, rect.Top), New Point(rect.Left, rect.Bottom - 1)),
                         (complex.Top, New Point(rect.Left, rect.Top), New Point(rect.Right - 1, rect.Top)),
                         (complex.Right, New Point(rect.Right - 1, rect.Top), New Point(rect.Right - 1, rect.Bottom - 1)),
                         (complex.Bottom, New Point(rect.Left, rect.Bottom - 1), New Point(rect.Right - 1, rect.Bottom - 1))}
            For Each s In sides
                If s.Item1 Is Nothing OrElse s.Item1.Style = ComplexBorderSideStyle.None Then Continue For
                Dim width = If(s.Item1.Style = ComplexBorderSideStyle.ThickLine, 3, If(s.Item1.Style.ToString().StartsWith("Medium") OrElse s.Item1.Style = ComplexBorderSideStyle.DoubleLine, 2, 1))
                Using pen As New Pen(If(s.Item1.Color.IsEmpty, Color.Black, s.Item1.Color), width)
                    If s.Item1.Style.ToString().Contains("Dash") Then pen.DashStyle = Drawing2D.DashStyle.Dash
                    If s.Item1.Style = ComplexBorderSideStyle.Dotted OrElse s.Item1.Style = ComplexBorderSideStyle.HairLine Then pen.DashStyle = Drawing2D.DashStyle.Dot
                    g.DrawLine(pen, s.Item2, s.Item3)
                End Using
            Next
        End Sub

        Private Shared Function AutoText(sheet As SheetView, row As Integer, column As Integer, kind As HitArea) As String
            If kind = HitArea.ColumnHeader AndAlso row = sheet.ColumnHeader.RowCount - 1 Then
                If sheet.ColumnHeader.AutoText = HeaderAutoText.Numbers Then Return (column + 1).ToString()
                If sheet.ColumnHeader.AutoText = HeaderAutoText.Letters Then
                    Dim letters = "", n = column + 1
                    While n > 0
                        letters = ChrW(AscW("A"c) + (n - 1) Mod 26) & letters
                        n = (n - 1) \ 26
                    End While
                    Return letters
                End If
            ElseIf kind = HitArea.RowHeader AndAlso column = sheet.RowHeader.ColumnCount - 1 AndAlso sheet.RowHeader.AutoText <> HeaderAutoText.Blank Then
                Return (row + 1).ToString()
            End If
            Return ""
        End Function

        Private Shared Function Blend(a As Color, b As Color) As Color
            Dim alpha = If(b.A = 255, 0.5, b.A / 255.0)
            Return Color.FromArgb(CInt(a.R * (1 - alpha) + b.R * alpha), CInt(a.G * (1 - alpha) + b.G * alpha), CInt(a.B * (1 - alpha) + b.B * alpha))
        End Function

        ''' <summary>Selected cells show the selection colour; in the row modes the active row does too.</summary>
        Private Shared Function IsHighlighted(sheet As SheetView, row As Integer, column As Integer) As Boolean
            If sheet.SelectionStyle = SelectionStyles.None Then Return False
            If sheet.IsSelected(row, column) Then Return True
            Return row = sheet.ActiveRowIndex AndAlso (sheet.OperationMode = OperationMode.RowMode OrElse sheet.OperationMode = OperationMode.SingleSelect)
        End Function

        ' ---- hit test ----
        Private Function HitTest(x As Integer, y As Integer, ByRef row As Integer, ByRef column As Integer) As HitArea
            Dim sheet = ActiveSheet
            row = -1 : column = -1
            If sheet Is Nothing OrElse Not DataBounds().Contains(x, y) Then Return HitArea.None
            Dim bounds = DataBounds()
            Dim headerRows = ColumnHeaderSlots(sheet), headerColumns = RowHeaderSlots(sheet)
            Dim inHeaderRows = y < [End](headerRows), inHeaderColumns = x < [End](headerColumns)
            Dim rows = If(inHeaderRows, headerRows, LayoutRows(sheet, [End](headerRows), bounds.Bottom))
            Dim columns = If(inHeaderColumns, headerColumns, LayoutColumns(sheet, [End](headerColumns), bounds.Right))
            Dim r = rows.FirstOrDefault(Function(s) y >= s.Start AndAlso y < s.Start + s.Size)
            Dim c = columns.FirstOrDefault(Function(s) x >= s.Start AndAlso x < s.Start + s.Size)
            If r.Size = 0 OrElse c.Size = 0 Then Return HitArea.None
            row = r.Index : column = c.Index
            If inHeaderRows Then Return If(inHeaderColumns, HitArea.Corner, HitArea.ColumnHeader)
            If inHeaderColumns Then Return HitArea.RowHeader
            Dim span = sheet.GetSpanCell(row, column)
            If span IsNot Nothing Then row = span.Row : column = span.Column
            Return HitArea.Data
        End Function

        Private Function CellBounds(row As Integer, column As Integer) As Rectangle
            Dim sheet = ActiveSheet
            Dim bounds = DataBounds()
            Dim r = LayoutRows(sheet, [End](ColumnHeaderSlots(sheet)), bounds.Bottom).FirstOrDefault(Function(s) s.Index = row)
            Dim c = LayoutColumns(sheet, [End](RowHeaderSlots(sheet)), bounds.Right).FirstOrDefault(Function(s) s.Index = column)
            Return New Rectangle(c.Start, r.Start, c.Size, r.Size)
        End Function

        ' ---- active cell and selection ----
        ''' <summary>Moves the active cell (LeaveCell may cancel), selects as the operation mode says, scrolls to it.</summary>
        Private Function MoveActiveCell(row As Integer, column As Integer, extend As Boolean, add As Boolean) As Boolean
            Dim sheet = ActiveSheet
            If sheet Is Nothing OrElse sheet.RowCount = 0 OrElse sheet.ColumnCount = 0 Then Return False
            row = Math.Max(0, Math.Min(row, sheet.RowCount - 1))
            column = Math.Max(0, Math.Min(column, sheet.ColumnCount - 1))
            If editor IsNot Nothing Then StopCellEditing()
            If row <> sheet.ActiveRowIndex OrElse column <> sheet.ActiveColumnIndex Then
                Dim leave As New LeaveCellEventArgs(sheet.ActiveRowIndex, sheet.ActiveColumnIndex, row, column)
                RaiseEvent LeaveCell(Me, leave)
                If leave.Cancel Then Return False
            End If
            ' The list modes select whole rows; Normal mode selects the active cell, or a block of the
            ' selection unit when extended (Shift, drag).
            Dim rowModes = sheet.OperationMode <> OperationMode.Normal AndAlso sheet.OperationMode <> OperationMode.ReadOnly
            If Not extend Then anchorRow = row : anchorColumn = column
            Dim range As CellRange
            If rowModes OrElse (extend AndAlso sheet.SelectionUnit = SelectionUnit.Row) Then
                range = New CellRange(Math.Min(anchorRow, row), -1, Math.Abs(anchorRow - row) + 1, -1)
                If sheet.OperationMode = OperationMode.RowMode OrElse sheet.OperationMode = OperationMode.SingleSelect Then range = New CellRange(row, -1, 1, -1) : add = False
            ElseIf extend AndAlso sheet.SelectionUnit = SelectionUnit.Column Then
                range = New CellRange(-1, Math.Min(anchorColumn, column), -1, Math.Abs(anchorColumn - column) + 1)
            Else
                range = New CellRange(Math.Min(anchorRow, row), Math.Min(anchorColumn, column), Math.Abs(anchorRow - row) + 1, Math.Abs(anchorColumn - column) + 1)
            End If
            If Not add OrElse sheet.SelectionPolicy <> SelectionPolicy.MultiRange Then sheet.Selections.Clear()
            sheet.Selections.Add(range)
            sheet.SetActiveCell(row, column, False)
            EnsureVisible(row, column)
            Return True
        End Function

        Private Sub EnsureVisible(row As Integer, column As Integer)
            Dim sheet = ActiveSheet
            If row >= sheet.FrozenRowCount Then
                If row < firstRow Then firstRow = row Else If row >= firstRow + VisibleRowCount() Then firstRow = row - VisibleRowCount() + 1
            End If
            If column >= sheet.FrozenColumnCount Then
                If column < firstColumn Then firstColumn = column Else If column >= firstColumn + VisibleColumnCount() Then firstColumn = column - VisibleColumnCount() + 1
            End If
            Invalidate()
        End Sub

        ''' <summary>The resizable column whose right edge, in the column header, is under the mouse.</summary>
        Private Function ColumnEdgeAt(x As Integer, y As Integer) As Column
            Dim sheet = ActiveSheet
            If sheet Is Nothing OrElse y >= [End](ColumnHeaderSlots(sheet)) Then Return Nothing
            For Each c In LayoutColumns(sheet, [End](RowHeaderSlots(sheet)), DataBounds().Right)
                If Math.Abs(c.Start + c.Size - x) <= 3 AndAlso sheet.Columns(c.Index).Resizable Then
                    resizeStart = c.Start
                    Return sheet.Columns(c.Index)
                End If
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            resizing = Nothing
            MyBase.OnMouseUp(e)
        End Sub

        ' ---- mouse ----
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            ' Only the right edges of columns in the column header can be dragged here; row header
            ' edges do nothing, whereas FpSpread also lets the user resize rows this way.
            If e.Button = MouseButtons.Left Then resizing = ColumnEdgeAt(e.X, e.Y)
            If resizing IsNot Nothing Then Return
            Dim sheet = ActiveSheet
            Dim row, column As Integer
            Dim hit = HitTest(e.X, e.Y, row, column)
            If hit = HitArea.None Then Return
            If editor IsNot Nothing Then StopCellEditing()
            Dim extend = (ModifierKeys And Keys.Shift) <> 0, add = (ModifierKeys And Keys.Control) <> 0
            Select Case hit
                Case HitArea.Data
                    If e.Button = MouseButtons.Left AndAlso Not MoveActiveCell(row, column, extend, add) Then Return
                Case HitArea.RowHeader
                    If e.Button = MouseButtons.Left AndAlso MoveActiveCell(row, sheet.ActiveColumnIndex, extend, add) AndAlso (SelectionBlockOptions And SelectionBlockOptions.Rows) <> 0 AndAlso sheet.OperationMode = OperationMode.Normal Then
                        sheet.Selections.Clear()
                        sheet.Selections.Add(New CellRange(Math.Min(anchorRow, row), -1, Math.Abs(anchorRow - row) + 1, -1))
                    End If
                Case HitArea.ColumnHeader
                    If e.Button = MouseButtons.Left AndAlso (SelectionBlockOptions And SelectionBlockOptions.Columns) <> 0 AndAlso sheet.OperationMode = OperationMode.Normal Then
                        If Not add Then sheet.Selections.Clear()
                        sheet.Selections.Add(New CellRange(-1, column, -1, 1))
                    End If
            End Select
            RaiseEvent CellClick(Me, New CellClickEventArgs(row, column, e.X, e.Y, e.Button, hit = HitArea.ColumnHeader OrElse hit = HitArea.Corner, hit = HitArea.RowHeader OrElse hit = HitArea.Corner))
            If hit = HitArea.Data AndAlso e.Button = MouseButtons.Left Then ClickCellType(sheet, row, column)
            Invalidate()
        End Sub

        ''' <summary>A click on an open check box or button cell toggles it or presses it (ButtonClicked).</summary>
        Private Sub ClickCellType(sheet As SheetView, row As Integer, column As Integer)
            Dim cellType = sheet.GetCellType(row, column)
            If Not (TypeOf cellType Is CheckBoxCellType OrElse TypeOf cellType Is ButtonCellType) OrElse IsLockedFor(sheet, row, column) Then Return
            If TypeOf cellType Is CheckBoxCellType Then
                sheet.SetValue(row, column, Not CheckBoxCellType.IsChecked(sheet.GetValue(row, column)))
            End If
            RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(Nothing, row, column))
        End Sub

        Private Shared Function IsLockedFor(sheet As SheetView, row As Integer, column As Integer) As Boolean
            ' Locked is honoured whatever the sheet's Protect setting. In FpSpread a locked cell
            ' is kept from editing only while the sheet's Protect property is True.
            Return sheet.OperationMode = OperationMode.ReadOnly OrElse sheet.Cells(row, column).Locked
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim sheet = ActiveSheet
            Dim row, column As Integer
            If resizing IsNot Nothing Then
                ' The width changes without raising ColumnWidthChanged, which FpSpread raises when
                ' the user resizes a column.
                resizing.Width = Math.Max(0, e.X - resizeStart)
                Invalidate()
                Return
            End If
            Cursor = If(e.Button = MouseButtons.None AndAlso ColumnEdgeAt(e.X, e.Y) IsNot Nothing, Cursors.VSplit, Cursors.Default)
            If e.Button <> MouseButtons.Left OrElse editor IsNot Nothing OrElse sheet Is Nothing Then Return
            If HitTest(e.X, e.Y, row, column) = HitArea.Data AndAlso (row <> sheet.ActiveRowIndex OrElse column <> sheet.ActiveColumnIndex) AndAlso
               sheet.OperationMode <> OperationMode.RowMode AndAlso sheet.OperationMode <> OperationMode.SingleSelect AndAlso sheet.SelectionPolicy <> SelectionPolicy.Single Then
                MoveActiveCell(row, column, True, False)
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim sheet = ActiveSheet
            Dim row, column As Integer
            Dim hit = HitTest(e.X, e.Y, row, column)
            If hit = HitArea.None Then Return
            Dim args As New CellClickEventArgs(row, column, e.X, e.Y, e.Button, hit = HitArea.ColumnHeader OrElse hit = HitArea.Corner, hit = HitArea.RowHeader OrElse hit = HitArea.Corner)
            RaiseEvent CellDoubleClick(Me, args)
            If hit = HitArea.Data AndAlso Not args.Cancel AndAlso e.Button = MouseButtons.Left Then StartEditing()
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Dim sheet = ActiveSheet
            If sheet Is Nothing Then Return
            If (ModifierKeys And Keys.Control) <> 0 AndAlso AllowUserZoom Then
                Dim zoom = Math.Max(0.1F, Math.Min(4.0F, ZoomFactor + Math.Sign(e.Delta) * 0.1F))
                RaiseEvent UserZooming(Me, New ZoomEventArgs(zoom))
                ' Nothing in this painting code scales by ZoomFactor, so a zoom set with the wheel
                ' leaves the cells drawn at full size, where FpSpread draws the sheet zoomed.
                ZoomFactor = zoom
                Return
            End If
            SetViewportTopRow(0, firstRow - Math.Sign(e.Delta) * 3)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Invalidate()
        End Sub

        ' ---- keys ----
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter, Keys.Tab
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>A typed character is the active cell's input, not a menu's access key.</summary>
        Protected Overrides Function IsInputChar(charCode As Char) As Boolean
            Return Not Char.IsControl(charCode) OrElse MyBase.IsInputChar(charCode)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim sheet = ActiveSheet
            If e.Handled OrElse sheet Is Nothing Then Return
            Dim row = sheet.ActiveRowIndex, column = sheet.ActiveColumnIndex
            Select Case e.KeyCode
                Case Keys.Up, Keys.Down, Keys.Enter : If Not NextShownRow(sheet, row, If(e.KeyCode = Keys.Up, -1, 1)) Then Return
                Case Keys.Left, Keys.Right : If Not NextTabCell(sheet, row, column, If(e.KeyCode = Keys.Left, -1, 1)) OrElse row <> sheet.ActiveRowIndex Then Return
                Case Keys.Tab : If Not NextTabCell(sheet, row, column, If(e.Shift, -1, 1)) Then Return
                Case Keys.PageUp : row -= VisibleRowCount()
                Case Keys.PageDown : row += VisibleRowCount()
                Case Keys.Home : column = 0 : If e.Control Then row = 0
                Case Keys.End : column = sheet.ColumnCount - 1 : If e.Control Then row = sheet.RowCount - 1
                Case Keys.F2
                    StartEditing()
                    e.Handled = True
                    Return
                Case Else
                    Return
            End Select
            MoveActiveCell(row, column, e.Shift AndAlso e.KeyCode <> Keys.Tab, False)
            e.Handled = True
        End Sub

        ''' <summary>
        ''' Where Tab goes: the next shown cell of the row, past a span, else the first (Shift+Tab: the last)
        ''' of the next shown row; False at the sheet's end. The arrows go where it goes within the row.
        ''' </summary>
        Private Shared Function NextTabCell(sheet As SheetView, ByRef row As Integer, ByRef column As Integer, direction As Integer) As Boolean
            Dim r = row, c = column
            Dim span As CellRange
            Do
                c += direction
                If c < 0 OrElse c >= sheet.ColumnCount Then
                    If Not NextShownRow(sheet, r, direction) Then Return False
                    c = If(direction > 0, 0, sheet.ColumnCount - 1)
                End If
                span = sheet.GetSpanCell(r, c)
            Loop Until sheet.Columns(c).Visible AndAlso (span Is Nothing OrElse (span.Row = r AndAlso span.Column = c))
            row = r : column = c
            Return True
        End Function

        ''' <summary>The next shown row up or down (Up, Down, Enter and Tab past the row's end); False at the sheet's end.</summary>
        Private Shared Function NextShownRow(sheet As SheetView, ByRef row As Integer, direction As Integer) As Boolean
            Dim r = row
            Do
                r += direction
                If r < 0 OrElse r >= sheet.RowCount Then Return False
            Loop Until sheet.Rows(r).Visible
            row = r
            Return True
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Not e.Handled AndAlso Not Char.IsControl(e.KeyChar) AndAlso editor Is Nothing Then
                StartEditing(e.KeyChar.ToString())
                e.Handled = editor IsNot Nothing
            End If
        End Sub

        ' ---- editing ----
        Private Function CanEdit(sheet As SheetView, row As Integer, column As Integer) As Boolean
            If sheet.OperationMode <> OperationMode.Normal AndAlso sheet.OperationMode <> OperationMode.RowMode Then Return False
            If IsLockedFor(sheet, row, column) Then Return False
            Dim cellType = TryCast(sheet.GetCellType(row, column), BaseCellType)
            If cellType Is Nothing OrElse cellType.ReadOnly Then Return False
            If TypeOf cellType Is TextCellType AndAlso CType(cellType, TextCellType).Static Then Return False
            Return Not (TypeOf cellType Is CheckBoxCellType OrElse TypeOf cellType Is ButtonCellType OrElse TypeOf cellType Is ImageCellType)
        End Function

        ''' <summary>Opens the active cell's editor: a combo box for a combo cell, a text box otherwise.</summary>
        Private Sub StartEditing(Optional typed As String = Nothing)
            Dim sheet = ActiveSheet
            If editor IsNot Nothing OrElse sheet Is Nothing Then Return
            editRow = sheet.ActiveRowIndex : editColumn = sheet.ActiveColumnIndex
            If editRow < 0 OrElse editColumn < 0 OrElse editRow >= sheet.RowCount OrElse editColumn >= sheet.ColumnCount OrElse Not CanEdit(sheet, editRow, editColumn) Then Return
            Dim cellType = sheet.GetCellType(editRow, editColumn)
            Dim combo = TryCast(cellType, ComboBoxCellType)
            If combo IsNot Nothing Then
                Dim box As New FarPoint.Win.FpCombo With {.DropDownStyle = If(combo.Editable, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList), .MaxDropDownItems = Math.Max(1, combo.MaxDrop)}
                box.Items.AddRange(combo.Items)
                box.SelectedIndex = Array.IndexOf(combo.Items, sheet.GetText(editRow, editColumn))
                AddHandler box.SelectedIndexChanged, Sub() RaiseEvent ComboSelChange(Me, New EditorNotifyEventArgs(box, editRow, editColumn))
                AddHandler box.DropDownClosed, Sub()
                                                   If combo.StopEditingAfterDropDownItemSelected AndAlso box.SelectedIndex >= 0 Then BeginInvoke(New Action(AddressOf StopCellEditing))
                                               End Sub
                editor = box
            Else
                ' Every other editable cell type, numbers and dates included, is edited in a plain
                ' TextBox, where FpSpread opens the cell type's own editor control.
                Dim text = TryCast(cellType, TextCellType)
                Dim formula = sheet.Cells(editRow, editColumn).Formula
                Dim box As New TextBox With {.BorderStyle = BorderStyle.None, .Multiline = text IsNot Nothing AndAlso text.Multiline,
                                             .Text = If(typed, If(AllowUserFormulas AndAlso Not String.IsNullOrEmpty(formula), "=" & formula, sheet.GetText(editRow, editColumn)))}
                If text IsNot Nothing AndAlso text.MaxLength > 0 Then box.MaxLength = text.MaxLength
                If text IsNot Nothing Then box.CharacterCasing = text.CharacterCasing
                box.SelectionStart = box.Text.Length
                editor = box
            End If
            editor.Font = If(sheet.Cells(editRow, editColumn).Font, sheet.DefaultFont)
            editor.Bounds = Rectangle.Inflate(CellBounds(editRow, editColumn), -1, -1)
            ' Enter and Tab reach EditorKeyDown, not the form's default button or its next control; the edit
            ' ends when the focus has gone out of the grid (under Mono, Leave comes while the editor still has it).
            AddHandler editor.PreviewKeyDown, Sub(s, e) If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Tab Then e.IsInputKey = True
            AddHandler editor.KeyDown, AddressOf EditorKeyDown
            AddHandler editor.LostFocus, Sub() If editor IsNot Nothing AndAlso Not ContainsFocus Then StopCellEditing()
            Controls.Add(editor)
            editor.Focus()
        End Sub

        Private Sub EditorKeyDown(sender As Object, e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.Escape
                    CloseEditor()
                Case Keys.Enter, Keys.Tab
                    If TypeOf sender Is TextBox AndAlso CType(sender, TextBox).Multiline AndAlso e.KeyCode = Keys.Enter AndAlso Not e.Control Then Return
                    StopCellEditing()
                    OnKeyDown(e)
                Case Keys.Up, Keys.Down
                    If TypeOf sender Is ComboBox Then Return
                    StopCellEditing()
                    OnKeyDown(e)
                Case Else
                    Return
            End Select
            e.Handled = True
            e.SuppressKeyPress = True
        End Sub

        ''' <summary>Writes the editor's value into the cell and closes it.</summary>
        Public Sub StopCellEditing()
            Dim sheet = ActiveSheet
            If editor Is Nothing Then Return
            If editRow < sheet.RowCount AndAlso editColumn < sheet.ColumnCount Then
                Dim combo = TryCast(editor, ComboBox)
                Dim comboType = TryCast(sheet.GetCellType(editRow, editColumn), ComboBoxCellType)
                If combo IsNot Nothing AndAlso comboType IsNot Nothing AndAlso combo.SelectedIndex >= 0 Then
                    sheet.SetValue(editRow, editColumn, comboType.Parse(combo.Items(combo.SelectedIndex).ToString()))
                ElseIf AllowUserFormulas AndAlso editor.Text.StartsWith("=") Then
                    sheet.SetFormula(editRow, editColumn, editor.Text.Substring(1))
                Else
                    ' A typed value takes the place of the cell's formula.
                    sheet.SetFormula(editRow, editColumn, Nothing)
                    sheet.SetText(editRow, editColumn, editor.Text)
                End If
            End If
            CloseEditor()
        End Sub

        Private Sub CloseEditor()
            Dim closing = editor
            If closing Is Nothing Then Return
            editor = Nothing
            Dim hadFocus = closing.ContainsFocus
            Controls.Remove(closing)
            closing.Dispose()
            If hadFocus Then Focus()
            Invalidate()
        End Sub

    End Class

End Namespace
