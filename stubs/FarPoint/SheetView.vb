' Stand-in for FarPoint Spread (not served by any registry): SheetView, a sheet of cells with its headers,
' selection, active cell, spans and sorting.
Imports System.ComponentModel
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    Public Class SheetView
        Implements ISupportInitialize, IDisposable

        Public ReadOnly Property Rows As Rows
        Public ReadOnly Property Columns As Columns
        Public ReadOnly Property Cells As Cells
        Public ReadOnly Property ColumnHeader As Header
        Public ReadOnly Property RowHeader As Header
        Public ReadOnly Property SheetCorner As Header
        Public ReadOnly Property ColumnFooter As Header
        Private _DefaultStyle As New StyleInfo
        ''' <summary>Setting Nothing gives the sheet a new default style, as FarPoint does.</summary>
        Public Property DefaultStyle As StyleInfo
            Get
                Return _DefaultStyle
            End Get
            Set(ByVal value As StyleInfo)
                _DefaultStyle = If(value, New StyleInfo)
            End Set
        End Property
        Public Property SheetName As String = "Sheet1"
        Public Property ReferenceStyle As ReferenceStyle
        Public Property OperationMode As OperationMode
        Public Property SelectionPolicy As SelectionPolicy = SelectionPolicy.MultiRange
        Public Property SelectionUnit As SelectionUnit
        Public Property SelectionStyle As SelectionStyles = SelectionStyles.Both
        Public Property ShowRowSelector As Boolean
        Private autoCalculationValue As Boolean = True
        Public Property AutoCalculation As Boolean
            Get
                Return autoCalculationValue
            End Get
            Set(value As Boolean)
                autoCalculationValue = value
                Changed()
            End Set
        End Property
        Public Property GrayAreaBackColor As Color = SystemColors.ControlDark
        Public Property Visible As Boolean = True
        Public Property PrintInfo As New PrintInfo
        Public Property Tag As Object
        Public Property FpSpread As FpSpread
        Public Property HorizontalGridLine As New GridLine(GridLineType.Flat, Color.LightGray)
        Public Property VerticalGridLine As New GridLine(GridLineType.Flat, Color.LightGray)
        Public ReadOnly Property TitleInfo As New TitleInfo
        Friend Selections As New List(Of CellRange)
        Private activeRowIndexValue As Integer = 0
        Private activeColumnIndexValue As Integer = 0

        Public Sub New()
            Rows = New Rows(Me, 0)
            Columns = New Columns(Me, 0)
            Cells = New Cells(New Area(Me, Rows, Columns))
            ColumnHeader = New Header(New Area(Me, New Rows(Me, 1), Columns) With {.InheritColumns = False}, HeaderAutoText.Letters)
            RowHeader = New Header(New Area(Me, Rows, New Columns(Me, 1)) With {.InheritRows = False}, HeaderAutoText.Numbers)
            SheetCorner = New Header(New Area(Me, ColumnHeader.Rows, RowHeader.Columns), HeaderAutoText.Blank)
            ColumnFooter = New Header(New Area(Me, New Rows(Me, 0), Columns) With {.InheritColumns = False}, HeaderAutoText.Blank)
            RowHeader.Columns(0).Width = 35
        End Sub

        Public Sub New(name As String)
            Me.New()
            SheetName = name
        End Sub

        Friend HasFormulas As Boolean
        Private calculating As Boolean

        ''' <summary>After a change: recalculates the formulas (AutoCalculation) and repaints the grid.</summary>
        Friend Sub Changed()
            If AutoCalculation AndAlso HasFormulas AndAlso Not calculating Then
                calculating = True
                Try
                    FarPoint.CalcEngine.Formulas.Recalculate(Me)
                Finally
                    calculating = False
                End Try
            End If
            FpSpread?.Invalidate()
        End Sub

        Friend ReadOnly Property DefaultFont As Font
            Get
                Return If(DefaultStyle.Font, If(FpSpread?.Font, Control.DefaultFont))
            End Get
        End Property

        Public ReadOnly Property Parent As FpSpread
            Get
                Return FpSpread
            End Get
        End Property

        Public Sub Reset()
            Rows.SetCount(0)
            Columns.SetCount(0)
            Rows.SetCount(500)
            Columns.SetCount(20)
            Selections.Clear()
        End Sub

        Public Property RowCount As Integer
            Get
                Return Rows.Count
            End Get
            Set(value As Integer)
                Rows.SetCount(value)
                Changed()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return Columns.Count
            End Get
            Set(value As Integer)
                Columns.SetCount(value)
                Changed()
            End Set
        End Property

        Public Property ActiveRowIndex As Integer
            Get
                Return activeRowIndexValue
            End Get
            Set(value As Integer)
                activeRowIndexValue = value
                FpSpread?.Invalidate()
            End Set
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return activeColumnIndexValue
            End Get
            Set(value As Integer)
                activeColumnIndexValue = value
                FpSpread?.Invalidate()
            End Set
        End Property

        Public ReadOnly Property ActiveCell As Cell
            Get
                If activeRowIndexValue < 0 OrElse activeColumnIndexValue < 0 OrElse activeRowIndexValue >= RowCount OrElse activeColumnIndexValue >= ColumnCount Then Return Nothing
                Return Cells(activeRowIndexValue, activeColumnIndexValue)
            End Get
        End Property

        Public ReadOnly Property ActiveRow As Row
            Get
                Return If(activeRowIndexValue >= 0 AndAlso activeRowIndexValue < RowCount, Rows(activeRowIndexValue), Nothing)
            End Get
        End Property

        Public ReadOnly Property ActiveColumn As Column
            Get
                Return If(activeColumnIndexValue >= 0 AndAlso activeColumnIndexValue < ColumnCount, Columns(activeColumnIndexValue), Nothing)
            End Get
        End Property

        Public Sub SetActiveCell(row As Integer, column As Integer)
            SetActiveCell(row, column, True)
        End Sub

        Public Sub SetActiveCell(row As Integer, column As Integer, clearSelection As Boolean)
            activeRowIndexValue = row
            activeColumnIndexValue = column
            If clearSelection Then Me.ClearSelection()
            FpSpread?.Invalidate()
        End Sub

        ' ---- values ----
        Public Function GetValue(row As Integer, column As Integer) As Object
            Return Cells(row, column).Value
        End Function
        Public Sub SetValue(row As Integer, column As Integer, value As Object)
            Cells(row, column).Value = value
        End Sub
        Public Function GetText(row As Integer, column As Integer) As String
            Return Cells(row, column).Text
        End Function
        Public Sub SetText(row As Integer, column As Integer, value As String)
            Cells(row, column).Text = value
        End Sub
        Public Function GetTag(row As Integer, column As Integer) As Object
            Return Cells(row, column).Tag
        End Function
        Public Sub SetTag(row As Integer, column As Integer, value As Object)
            Cells(row, column).Tag = value
        End Sub
        Public Sub SetFormula(row As Integer, column As Integer, value As String)
            Cells(row, column).Formula = value
        End Sub

        ' ---- rows and columns ----
        Public Sub AddRows(row As Integer, count As Integer)
            Rows.Add(row, count)
            Changed()
        End Sub
        Public Sub SetColumnWidth(column As Integer, value As Integer)
            Columns(column).Width = value
            Changed()
        End Sub
        Public Function GetColumnWidth(column As Integer) As Integer
            Return CInt(Columns(column).Width)
        End Function
        Public Sub SetRowHeight(row As Integer, value As Integer)
            Rows(row).Height = value
            Changed()
        End Sub
        Public Function GetRowHeight(row As Integer) As Integer
            Return CInt(Rows(row).Height)
        End Function
        Public Sub SetColumnVisible(column As Integer, value As Boolean)
            Columns(column).Visible = value
            Changed()
        End Sub
        Public Sub SetRowVisible(row As Integer, value As Boolean)
            Rows(row).Visible = value
            Changed()
        End Sub
        ''' <summary>The data cells a row holds (not its row header cells, nor those of removed columns).</summary>
        Private Function DataCells(row As Integer) As IEnumerable(Of KeyValuePair(Of Column, CellData))
            Return Rows(row).Data.Where(Function(kv) kv.Key.Owner Is Columns)
        End Function
        Public Function GetLastNonEmptyRow(flags As NonEmptyItemFlag) As Integer
            For r = RowCount - 1 To 0 Step -1
                For Each kv In DataCells(r)
                    If IsNonEmpty(kv.Value, flags) Then Return r
                Next
            Next
            Return -1
        End Function
        Public Function GetLastNonEmptyColumn(flags As NonEmptyItemFlag) As Integer
            Dim last = -1
            For r = 0 To RowCount - 1
                For Each kv In DataCells(r)
                    If IsNonEmpty(kv.Value, flags) Then last = Math.Max(last, kv.Key.Index)
                Next
            Next
            Return last
        End Function
        Private Shared Function IsNonEmpty(d As CellData, flags As NonEmptyItemFlag) As Boolean
            Return ((flags And NonEmptyItemFlag.Data) <> 0 AndAlso d.Value IsNot Nothing AndAlso Not (TypeOf d.Value Is String AndAlso CStr(d.Value) = "")) OrElse
                   ((flags And NonEmptyItemFlag.Tag) <> 0 AndAlso d.Tag IsNot Nothing)
        End Function

        ' ---- spans ----
        Public Sub AddSpanCell(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            Dim d = Cells.Area.GetData(row, column, True)
            d.RowSpan = rowCount
            d.ColumnSpan = columnCount
            Changed()
        End Sub
        Public Sub RemoveSpanCell(row As Integer, column As Integer)
            Dim d = Cells.Area.GetData(row, column, False)
            If d IsNot Nothing Then d.RowSpan = 1 : d.ColumnSpan = 1
            Changed()
        End Sub
        Public Function GetSpanCell(row As Integer, column As Integer) As CellRange
            For r = 0 To Math.Min(row, RowCount - 1)
                For Each kv In DataCells(r)
                    Dim c = kv.Key.Index
                    If (kv.Value.RowSpan > 1 OrElse kv.Value.ColumnSpan > 1) AndAlso c >= 0 AndAlso c <= column AndAlso
                       row < r + kv.Value.RowSpan AndAlso column < c + kv.Value.ColumnSpan Then Return New CellRange(r, c, kv.Value.RowSpan, kv.Value.ColumnSpan)
                Next
            Next
            Return Nothing
        End Function

        ' ---- selection ----
        Public Sub AddSelection(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            If SelectionPolicy <> SelectionPolicy.MultiRange Then Selections.Clear()
            Selections.Add(New CellRange(row, column, rowCount, columnCount))
            FpSpread?.Invalidate()
        End Sub
        Public Sub ClearSelection()
            Selections.Clear()
            FpSpread?.Invalidate()
        End Sub
        Public Function GetSelection(index As Integer) As CellRange
            Return If(index >= 0 AndAlso index < Selections.Count, Selections(index), Nothing)
        End Function
        Public Function GetSelections() As CellRange()
            Return Selections.ToArray()
        End Function
        Friend Function IsSelected(row As Integer, column As Integer) As Boolean
            For Each s In Selections
                If s.Contains(row, column) Then Return True
            Next
            Return False
        End Function

        ' ---- sorting ----
        ''' <summary>Sorts the rows on one column, cells moving with their rows; empty cells go last.</summary>
        Public Function SortRows(column As Integer, ascending As Boolean, showIndicator As Boolean) As Boolean
            ' showIndicator is ignored, so no sort indicator appears in the column header, unlike
            ' FarPoint.
            Return SortRows(0, RowCount, {New SortInfo(column, ascending)})
        End Function

        Public Function SortRows(row As Integer, count As Integer, sortInfo As SortInfo()) As Boolean
            Dim part = Rows.Items.GetRange(row, count)
            Dim sorted = part.Select(Function(r, i) New With {.Row = r, .Position = i}).ToList()
            sorted.Sort(Function(a, b)
                            For Each s In sortInfo
                                Dim col = Columns(s.Index)
                                Dim res = CompareValues(a.Row.GetData(col, False)?.Value, b.Row.GetData(col, False)?.Value)
                                If res <> 0 Then Return If(s.Ascending, res, -res)
                            Next
                            Return a.Position.CompareTo(b.Position)
                        End Function)
            For i = 0 To count - 1
                Rows.Items(row + i) = sorted(i).Row
            Next
            Changed()
            Return True
        End Function

        Friend Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim emptyA = a Is Nothing OrElse IsDBNull(a) OrElse (TypeOf a Is String AndAlso CStr(a) = "")
            Dim emptyB = b Is Nothing OrElse IsDBNull(b) OrElse (TypeOf b Is String AndAlso CStr(b) = "")
            If emptyA OrElse emptyB Then Return If(emptyA = emptyB, 0, If(emptyA, 1, -1))
            If IsNumeric(a) AndAlso IsNumeric(b) AndAlso Not TypeOf a Is String AndAlso Not TypeOf b Is String Then Return CDbl(a).CompareTo(CDbl(b))
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return CDate(a).CompareTo(CDate(b))
            If TypeOf a Is IComparable AndAlso a.GetType() Is b.GetType() Then Return CType(a, IComparable).CompareTo(b)
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCultureIgnoreCase)
        End Function

        ' ---- export ----
        ''' <summary>Writes the cells' text to a delimited text file (tab between cells).</summary>
        Public Function SaveTextFile(fileName As String, flags As TextFileFlags) As Boolean
            Dim lines As New List(Of String)
            For r = 0 To RowCount - 1
                Dim parts As New List(Of String)
                For c = 0 To ColumnCount - 1
                    Dim t = GetText(r, c)
                    parts.Add(If((flags And TextFileFlags.ForceCellDelimiter) <> 0, """" & t.Replace("""", """""") & """", t))
                Next
                lines.Add(String.Join(vbTab, parts))
            Next
            IO.File.WriteAllLines(fileName, lines)
            Return True
        End Function

        ' ---- header labels and spans ----
        Public Property ColumnHeaderVisible As Boolean
            Get
                Return ColumnHeader.Visible
            End Get
            Set(value As Boolean)
                ColumnHeader.Visible = value
                Changed()
            End Set
        End Property
        Public Property RowHeaderVisible As Boolean
            Get
                Return RowHeader.Visible
            End Get
            Set(value As Boolean)
                RowHeader.Visible = value
                Changed()
            End Set
        End Property
        Public Sub SetColumnLabel(headerRow As Integer, column As Integer, value As String)
            ColumnHeader.Cells(headerRow, column).Value = value
        End Sub
        Public Sub SetRowLabel(row As Integer, headerColumn As Integer, value As String)
            RowHeader.Cells(row, headerColumn).Value = value
        End Sub
        Public Sub AddColumnHeaderSpanCell(headerRow As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            Dim d = ColumnHeader.Area.GetData(headerRow, column, True)
            d.RowSpan = rowCount : d.ColumnSpan = columnCount
            Changed()
        End Sub
        Public Sub AddRowHeaderSpanCell(row As Integer, headerColumn As Integer, rowCount As Integer, columnCount As Integer)
            Dim d = RowHeader.Area.GetData(row, headerColumn, True)
            d.RowSpan = rowCount : d.ColumnSpan = columnCount
            Changed()
        End Sub
        Public Property FrozenColumnCount As Integer
        Public Property FrozenRowCount As Integer
        Public ReadOnly Property FilterBarHeaderStyle As New StyleInfo
        Public ReadOnly Property ColumnFooterSheetCornerStyle As New StyleInfo
        Public Sub SetColumnMerge(column As Integer, policy As MergePolicy)
            Columns(column).MergePolicy = policy
            Changed()
        End Sub
        Public Function GetColumnMerge(column As Integer) As MergePolicy
            Return Columns(column).MergePolicy
        End Function
        Public Function GetCellType(row As Integer, column As Integer) As ICellType
            Return Cells.Area.CellTypeOf(row, column)
        End Function
        Public Sub SetRowPageBreak(row As Integer, value As Boolean)
            Rows(row).PageBreak = value
        End Sub
        ''' <summary>False for a row outside the sheet, such as the -1 of no active row.</summary>
        Public Function GetRowPageBreak(row As Integer) As Boolean
            Return row >= 0 AndAlso row < RowCount AndAlso Rows(row).PageBreak
        End Function
        Public Function GetPreferredColumnWidth(column As Integer, ignoreHeaders As Boolean, ignoreSpans As Boolean, ignoreMerge As Boolean) As Single
            ' ignoreSpans and ignoreMerge are never read here, unlike FarPoint, which uses them to
            ' decide whether spanned or merged cells count in the measured width.
            Dim w = Columns(column).GetPreferredWidth()
            If Not ignoreHeaders AndAlso ColumnHeader.RowCount > 0 Then w = Math.Max(w, TextRenderer.MeasureText(ColumnHeader.Cells(ColumnHeader.RowCount - 1, column).Text, DefaultFont).Width + 6)
            Return w
        End Function

        ' ---- blocks of cells ----
        Private Shared Function Span(start As Integer, count As Integer, total As Integer, ByRef first As Integer) As Integer
            If start = -1 Then first = 0 : Return total
            first = start
            Return If(count = -1, total - start, count)
        End Function
        Public Function GetArray(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer) As Object(,)
            Dim result(rowCount - 1, columnCount - 1) As Object
            For r = 0 To rowCount - 1
                For c = 0 To columnCount - 1
                    result(r, c) = Cells.Area.GetData(row + r, column + c, False)?.Value
                Next
            Next
            Return result
        End Function
        Public Sub SetArray(row As Integer, column As Integer, values As Object(,))
            For r = 0 To values.GetLength(0) - 1
                For c = 0 To values.GetLength(1) - 1
                    If row + r < RowCount AndAlso column + c < ColumnCount Then Cells.Area.GetData(row + r, column + c, True).Value = values(r, c)
                Next
            Next
            Changed()
        End Sub
        ''' <summary>The cells' text, a tab between cells and a line break after each row; -1 takes all rows or columns.</summary>
        Public Function GetClip(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer) As String
            Dim r0, c0 As Integer
            rowCount = Span(row, rowCount, Me.RowCount, r0)
            columnCount = Span(column, columnCount, Me.ColumnCount, c0)
            Dim sb As New Text.StringBuilder
            For r = r0 To Math.Min(r0 + rowCount, Me.RowCount) - 1
                For c = c0 To Math.Min(c0 + columnCount, Me.ColumnCount) - 1
                    If c > c0 Then sb.Append(vbTab)
                    sb.Append(GetText(r, c))
                Next
                sb.Append(vbCrLf)
            Next
            Return sb.ToString()
        End Function
        Public Sub SetClip(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer, value As String)
            Dim r0, c0 As Integer
            rowCount = Span(row, rowCount, Me.RowCount, r0)
            columnCount = Span(column, columnCount, Me.ColumnCount, c0)
            Dim lines = value.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
            For r = 0 To Math.Min(rowCount, lines.Length) - 1
                Dim parts = lines(r).Split(ChrW(9))
                For c = 0 To Math.Min(columnCount, parts.Length) - 1
                    If r0 + r < Me.RowCount AndAlso c0 + c < Me.ColumnCount Then SetText(r0 + r, c0 + c, parts(c))
                Next
            Next
            Changed()
        End Sub
        ''' <summary>Copies a block of cells (value, formula, style), -1 meaning whole rows or columns.</summary>
        Public Sub CopyRange(fromRow As Integer, fromColumn As Integer, toRow As Integer, toColumn As Integer, rowCount As Integer, columnCount As Integer, dataOnly As Boolean)
            Dim fr, fc, tr, tc As Integer
            rowCount = Span(fromRow, rowCount, Me.RowCount, fr) : Span(toRow, 0, 0, tr)
            columnCount = Span(fromColumn, columnCount, Me.ColumnCount, fc) : Span(toColumn, 0, 0, tc)
            Dim copies As New List(Of Tuple(Of Integer, Integer, CellData))
            For r = 0 To rowCount - 1
                For c = 0 To columnCount - 1
                    Dim d = Cells.Area.GetData(fr + r, fc + c, False)
                    copies.Add(Tuple.Create(r, c, d?.Copy()))
                Next
            Next
            For Each t In copies
                Dim r = tr + t.Item1, c = tc + t.Item2
                If r >= Me.RowCount OrElse c >= Me.ColumnCount Then Continue For
                If t.Item3 Is Nothing Then
                    Rows(r).Data.Remove(Columns(c))
                ElseIf dataOnly Then
                    Cells.Area.GetData(r, c, True).Value = t.Item3.Value
                Else
                    Rows(r).Data(Columns(c)) = t.Item3
                End If
            Next
            If fromColumn = -1 AndAlso Not dataOnly Then
                For r = 0 To rowCount - 1
                    If tr + r < Me.RowCount Then Rows(tr + r).Height = Rows(fr + r).Height
                Next
            End If
            Changed()
        End Sub
        ''' <summary>Sorts the rows of a block of cells on its columns, the cells outside the block staying.</summary>
        Public Function SortRange(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer, byRows As Boolean, sortInfo As SortInfo()) As Boolean
            Dim lines As New List(Of CellData())
            For r = 0 To rowCount - 1
                Dim line(columnCount - 1) As CellData
                For c = 0 To columnCount - 1
                    line(c) = Cells.Area.GetData(row + r, column + c, False)
                Next
                lines.Add(line)
            Next
            Dim order = Enumerable.Range(0, rowCount).ToList()
            order.Sort(Function(a, b)
                           For Each s In sortInfo
                               Dim res = CompareValues(lines(a)(s.Index - column)?.Value, lines(b)(s.Index - column)?.Value)
                               If res <> 0 Then Return If(s.Ascending, res, -res)
                           Next
                           Return a.CompareTo(b)
                       End Function)
            For r = 0 To rowCount - 1
                For c = 0 To columnCount - 1
                    Dim d = lines(order(r))(c)
                    If d Is Nothing Then Rows(row + r).Data.Remove(Columns(column + c)) Else Rows(row + r).Data(Columns(column + c)) = d
                Next
            Next
            Changed()
            Return True
        End Function

        Public Sub SetOutlineBorder(range As CellRange, border As FarPoint.Win.ComplexBorder)
            For r = range.Row To range.Row + range.RowCount - 1
                For c = range.Column To range.Column + range.ColumnCount - 1
                    Dim old = TryCast(Cells(r, c).Border, FarPoint.Win.ComplexBorder)
                    Cells(r, c).Border = New FarPoint.Win.ComplexBorder(
                        If(c = range.Column, border.Left, old?.Left), If(r = range.Row, border.Top, old?.Top),
                        If(c = range.Column + range.ColumnCount - 1, border.Right, old?.Right), If(r = range.Row + range.RowCount - 1, border.Bottom, old?.Bottom))
                Next
            Next
        End Sub
        Public Sub SetInsideBorder(range As CellRange, border As FarPoint.Win.ComplexBorder)
            For r = range.Row To range.Row + range.RowCount - 1
                For c = range.Column To range.Column + range.ColumnCount - 1
                    Dim old = TryCast(Cells(r, c).Border, FarPoint.Win.ComplexBorder)
                    Cells(r, c).Border = New FarPoint.Win.ComplexBorder(
                        If(c > range.Column, border.Left, old?.Left), If(r > range.Row, border.Top, old?.Top),
                        If(c < range.Column + range.ColumnCount - 1, border.Right, old?.Right), If(r < range.Row + range.RowCount - 1, border.Bottom, old?.Bottom))
                Next
            Next
        End Sub

        ' ---- formulas ----
        Public Sub Recalculate()
            FarPoint.CalcEngine.Formulas.Recalculate(Me)
            FpSpread?.Invalidate()
        End Sub
        Public Sub RecalculateAll()
            Recalculate()
        End Sub

        ' ---- saving ----
        Public Function Save(fileName As String, dataOnly As Boolean) As Boolean
            ' dataOnly is ignored, so sizes, styles and cell types are always written as well,
            ' whereas FarPoint saves only the data when it is True.
            IO.File.WriteAllText(fileName, FarPoint.Win.Serializer.GetObjectXml(Me, "Sheet"))
            Return True
        End Function
        Public Function Open(stream As IO.Stream) As Boolean
            Using reader As New IO.StreamReader(stream)
                FarPoint.Win.Serializer.LoadInto(Me, reader.ReadToEnd(), "Sheet")
            End Using
            Changed()
            Return True
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class SortInfo
        Public Property Index As Integer
        Public Property Ascending As Boolean
        Public Sub New(index As Integer, ascending As Boolean)
            Me.Index = index : Me.Ascending = ascending
        End Sub
    End Class

    Public Class GridLine
        Public ReadOnly Property Type As GridLineType
        Public ReadOnly Property Color As Color
        Public Sub New(type As GridLineType)
            Me.New(type, Color.LightGray)
        End Sub
        Public Sub New(type As GridLineType, color As Color)
            Me.Type = type : Me.Color = color
        End Sub
        ''' <summary>
        ''' highlight, shadow and width are dropped, unlike FarPoint's GridLine, which keeps them as
        ''' properties.
        ''' </summary>
        Public Sub New(type As GridLineType, color As Color, highlight As Color, shadow As Color, width As Integer)
            Me.New(type, color)
        End Sub
    End Class

    Public Class TitleInfo
        Public Property Value As String
        Public Property Text As String
        Public Property Visible As Boolean
        Public Property HorizontalAlign As HorizontalAlignment
    End Class

    Public Class SheetViewCollection
        Inherits System.Collections.ObjectModel.Collection(Of SheetView)
        Private ReadOnly owner As FpSpread
        Friend Sub New(owner As FpSpread)
            Me.owner = owner
        End Sub
        Public Sub AddRange(sheets As SheetView())
            For Each s In sheets
                Add(s)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As SheetView)
            item.FpSpread = owner
            MyBase.InsertItem(index, item)
            owner.Invalidate()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As SheetView)
            item.FpSpread = owner
            MyBase.SetItem(index, item)
            owner.Invalidate()
        End Sub
    End Class

End Namespace

Namespace FarPoint.Win.Spread.Model
    Public Class CellRange
        Public Row As Integer
        Public Column As Integer
        Public RowCount As Integer
        Public ColumnCount As Integer
        Public Sub New(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            Me.Row = row : Me.Column = column : Me.RowCount = rowCount : Me.ColumnCount = columnCount
        End Sub
        Public Function Contains(row As Integer, column As Integer) As Boolean
            Return (Me.Row = -1 OrElse (row >= Me.Row AndAlso row < Me.Row + RowCount)) AndAlso
                   (Me.Column = -1 OrElse (column >= Me.Column AndAlso column < Me.Column + ColumnCount))
        End Function
    End Class
End Namespace
