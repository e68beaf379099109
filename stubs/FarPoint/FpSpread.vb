' Stand-in for the FarPoint Spread grid (FarPoint.Win.Spread and below): not served by any registry.
' FpSpread is a WinForms control showing its active sheet: it paints the headers and cells, and raises
' CellClick, CellDoubleClick, ButtonClicked, LeaveCell, ComboSelChange and UserZooming on the user's mouse and
' keys (FpSpread.View.vb). Printing shows a preview or writes a PDF file (Printing.vb), and prints nothing.
Imports System.ComponentModel
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    Partial Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property Sheets As SheetViewCollection
        Public Property ClipboardOptions As ClipboardOptions
        Public Property ColumnSplitBoxPolicy As SplitBoxPolicy
        Public Property RowSplitBoxPolicy As SplitBoxPolicy
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        Public Property ScrollBarTrackPolicy As ScrollBarTrackPolicy
        Public Property ScrollBarShowMax As Boolean
        Public Property BorderStyle As BorderStyle = BorderStyle.Fixed3D
        Public Property CellNoteIndicatorVisible As Boolean = True
        Public Property AutoClipboard As Boolean
        Public Property EditModeReplace As Boolean
        Public Property SelectionBlockOptions As SelectionBlockOptions = SelectionBlockOptions.Cells Or SelectionBlockOptions.Rows Or SelectionBlockOptions.Columns
        Public Property SpreadScaleMode As ScaleMode
        Public Property AllowUserZoom As Boolean = True
        Public Property ZoomFactor As Single = 1
        Public Property VisualStyles As FarPoint.Win.VisualStyles
        Public Property BorderCollapse As BorderCollapse
        Public Property AllowUserFormulas As Boolean
        Public Property AllowEditOverflow As Boolean
        Public Property AllowCellOverflow As Boolean
        Private activeIndex As Integer
        Private firstRow, firstColumn As Integer
        Private editor As Control

        Public Event CellClick As CellClickEventHandler
        Public Event CellDoubleClick As CellClickEventHandler
        Public Event ButtonClicked As EditorNotifyEventHandler
        Public Event ComboSelChange As EditorNotifyEventHandler
        Public Event LeaveCell As LeaveCellEventHandler
        Public Event UserZooming As ZoomEventHandler

        Public Sub New()
            Sheets = New SheetViewCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            InitView()
        End Sub

        Public Property ActiveSheet As SheetView
            Get
                Return If(activeIndex >= 0 AndAlso activeIndex < Sheets.Count, Sheets(activeIndex), Nothing)
            End Get
            Set(value As SheetView)
                If Not Sheets.Contains(value) Then Sheets.Add(value)
                activeIndex = Sheets.IndexOf(value)
                Invalidate()
            End Set
        End Property

        ''' <summary>True while a cell's editor is open.</summary>
        Public Property EditMode As Boolean
            Get
                Return editor IsNot Nothing
            End Get
            Set(value As Boolean)
                If value Then StartEditing() Else StopCellEditing()
            End Set
        End Property

        Public Sub SetViewportTopRow(viewportIndex As Integer, row As Integer)
            ' viewportIndex is ignored, so the whole control shares one top row, which is clamped
            ' to 0 through RowCount-1. FarPoint Spread keeps a separate top row for each viewport
            ' of a split view.
            firstRow = Math.Max(0, Math.Min(row, If(ActiveSheet?.RowCount, 1) - 1))
            Invalidate()
        End Sub

        ''' <summary>Scrolls so that the row shows.</summary>
        Public Sub ShowRow(viewportIndex As Integer, row As Integer, position As VerticalPosition)
            If position = VerticalPosition.Top OrElse row < firstRow Then
                SetViewportTopRow(viewportIndex, row)
            ElseIf row >= firstRow + VisibleRowCount() Then
                SetViewportTopRow(viewportIndex, row - Math.Max(VisibleRowCount() - 1, 0))
            End If
        End Sub

        ''' <summary>Finds the first cell from (startRow, startColumn) whose text (or tag) matches; endRow -1 is the last row.</summary>
        Public Function Search(sheetIndex As Integer, searchString As String, matchCase As Boolean, exactMatch As Boolean, useRegex As Boolean,
                               searchNotes As Boolean, searchTags As Boolean, searchFormulas As Boolean, startRow As Integer, startColumn As Integer,
                               endRow As Integer, endColumn As Integer, ByRef rowFound As Integer, ByRef columnFound As Integer) As SearchFoundFlags
            Dim sheet = Sheets(sheetIndex)
            If endRow = -1 Then endRow = sheet.RowCount - 1
            If endColumn = -1 Then endColumn = sheet.ColumnCount - 1
            Dim comparison = If(matchCase, StringComparison.CurrentCulture, StringComparison.CurrentCultureIgnoreCase)
            Dim matches = Function(text As String) As Boolean
                              If text Is Nothing Then Return False
                              If useRegex Then Return System.Text.RegularExpressions.Regex.IsMatch(text, searchString, If(matchCase, System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.RegexOptions.IgnoreCase))
                              Return If(exactMatch, String.Equals(text, searchString, comparison), text.IndexOf(searchString, comparison) >= 0)
                          End Function
            ' searchNotes and searchFormulas are never read, so only cell text is matched, plus
            ' tags when searchTags is set. FarPoint Spread also searches notes and formulas when
            ' those flags are set.
            For r = startRow To endRow
                For c = If(r = startRow, startColumn, 0) To endColumn
                    Dim found = If(matches(sheet.GetText(r, c)), SearchFoundFlags.CellText,
                                If(searchTags AndAlso matches(Convert.ToString(sheet.GetTag(r, c))), SearchFoundFlags.CellTag, SearchFoundFlags.None))
                    If found <> SearchFoundFlags.None Then
                        rowFound = r : columnFound = c
                        Return found
                    End If
                Next
            Next
            rowFound = -1 : columnFound = -1
            Return SearchFoundFlags.None
        End Function

        ' ---- printing: a preview shows the sheet's pages, a PDF file holds them; nothing goes to a printer ----
        Private printPreview As PrintPreviewDialog
        Public Sub SetPrintInfo(info As PrintInfo, sheetIndex As Integer)
            Sheets(sheetIndex).PrintInfo = info
        End Sub
        ''' <summary>
        ''' PrintToPdf writes the file PdfFileName; Preview shows the dialog given to SetPrintPreview, its pages
        ''' in a plain view of the stand-in's own (Mono's preview control asks a printer for them).
        ''' </summary>
        Public Sub PrintSheet(sheetIndex As Integer)
            Dim sheet = Sheets(sheetIndex)
            If sheet.PrintInfo.PrintToPdf Then
                Call New SheetPages(sheet).SavePdf(sheet.PrintInfo.PdfFileName)
            ElseIf sheet.PrintInfo.Preview AndAlso printPreview IsNot Nothing Then
                printPreview.PrintPreviewControl.Visible = False
                Dim view As New SheetPagesView(sheet) With {.Dock = DockStyle.Fill}
                printPreview.Controls.Add(view)
                view.BringToFront()
                printPreview.ShowDialog()
            End If
        End Sub
        Public Sub SafePrint(spread As FpSpread, sheetIndex As Integer)
            spread.PrintSheet(sheetIndex)
        End Sub
        Public Sub SetPrintPreview(dialog As PrintPreviewDialog)
            printPreview = dialog
        End Sub
        ''' <summary>The first row of each page after the first.</summary>
        Public Function GetRowPageBreaks(sheetIndex As Integer) As Integer()
            Return GetRowPageBreaks(sheetIndex, False)
        End Function
        Public Function GetRowPageBreaks(sheetIndex As Integer, recalculate As Boolean) As Integer()
            ' recalculate is ignored, and the breaks are recomputed from SheetPages on every call.
            ' FarPoint Spread uses the flag to choose between fresh and cached breaks.
            Return New SheetPages(Sheets(sheetIndex)).FirstRows.Skip(1).ToArray()
        End Function
        Public Function GetColumnPageBreaks(sheetIndex As Integer) As Integer()
            ' This stub always returns an empty array, so no column page breaks are ever reported.
            ' FarPoint Spread returns the columns at which printed pages break.
            Return {}
        End Function

        ' ---- files ----
        Public Function Save(fileName As String, dataOnly As Boolean) As Boolean
            Return ActiveSheet.Save(fileName, dataOnly)
        End Function
        Public Function Open(stream As IO.Stream) As Boolean
            Return ActiveSheet.Open(stream)
        End Function
        Public Function Open(fileName As String) As Boolean
            Using stream = IO.File.OpenRead(fileName)
                Return Open(stream)
            End Using
        End Function
        Public Function SaveExcel(fileName As String) As Boolean
            Return SaveExcel(fileName, FarPoint.Excel.ExcelSaveFlags.NoFlagsSet)
        End Function
        Public Function SaveExcel(fileName As String, flags As FarPoint.Excel.ExcelSaveFlags) As Boolean
            FarPoint.Excel.ExcelWriter.Save(Me, fileName, flags)
            ' This stub returns True whether or not the writer succeeded. FarPoint Spread's
            ' SaveExcel reports through its result whether the file was saved.
            Return True
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Delegate Sub CellClickEventHandler(sender As Object, e As CellClickEventArgs)
    Public Delegate Sub EditorNotifyEventHandler(sender As Object, e As EditorNotifyEventArgs)
    Public Delegate Sub LeaveCellEventHandler(sender As Object, e As LeaveCellEventArgs)
    Public Delegate Sub ZoomEventHandler(sender As Object, e As ZoomEventArgs)

    Public Class CellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property ColumnHeader As Boolean
        Public ReadOnly Property RowHeader As Boolean
        Public Property Cancel As Boolean
        Public Sub New(row As Integer, column As Integer, x As Integer, y As Integer, button As MouseButtons, columnHeader As Boolean, rowHeader As Boolean)
            Me.Row = row : Me.Column = column : Me.X = x : Me.Y = y : Me.Button = button : Me.ColumnHeader = columnHeader : Me.RowHeader = rowHeader
        End Sub
    End Class

    Public Class EditorNotifyEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property EditingControl As Control
        Public Sub New(editingControl As Control, row As Integer, column As Integer)
            Me.EditingControl = editingControl : Me.Row = row : Me.Column = column
        End Sub
    End Class

    Public Class LeaveCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property NewRow As Integer
        Public ReadOnly Property NewColumn As Integer
        Public Property Cancel As Boolean
        Public Sub New(row As Integer, column As Integer, newRow As Integer, newColumn As Integer)
            Me.Row = row : Me.Column = column : Me.NewRow = newRow : Me.NewColumn = newColumn
        End Sub
    End Class

    Public Class ZoomEventArgs
        Inherits EventArgs
        Public ReadOnly Property NewZoomFactor As Single
        Public Sub New(newZoomFactor As Single)
            Me.NewZoomFactor = newZoomFactor
        End Sub
    End Class

End Namespace
