' Stand-in for FarPoint Spread (not served by any registry): print settings, and the sheet laid out on pages
' for a preview (drawn plainly) or a PDF file (written through PdfSharpCore); nothing goes to a printer.
Imports PdfSharpCore.Drawing

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' Of these settings, the layout code here reads only Orientation. Margin, Header, Footer,
    ''' ZoomFactor, PageStart and PageEnd are stored but never applied, unlike FarPoint, which uses
    ''' them when it prints.
    ''' </summary>
    Public Class PrintInfo
        Public Property Margin As New PrintMargin
        Public Property Orientation As PrintOrientation
        Public Property Centering As Centering
        Public Property ShowBorder As Boolean = True
        Public Property ShowGrid As Boolean = True
        Public Property ShowColor As Boolean = True
        Public Property ShowShadows As Boolean
        Public Property ShowColumnHeader As PrintHeader
        Public Property ShowRowHeader As PrintHeader
        Public Property PrintType As PrintType
        Public Property PageStart As Integer
        Public Property PageEnd As Integer
        Public Property PrintToPdf As Boolean
        Public Property PdfFileName As String
        Public Property PdfWriteMode As PdfWriteMode
        Public Property PdfWriteTo As PdfWriteTo
        Public Property Header As String
        Public Property Footer As String
        Public Property Preview As Boolean
        Public Property FirstPageNumber As Integer = 1
        Public Property Opacity As Integer = 255
        Public Property ShowPrintDialog As Boolean
        Public Property ZoomFactor As Single = 1
        Public Property UseMax As Boolean = True
    End Class

    Public Class PrintMargin
        Public Property Top As Integer
        Public Property Bottom As Integer
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Header As Integer
        Public Property Footer As Integer
        Public Sub New()
        End Sub
        Public Sub New(top As Integer, bottom As Integer, left As Integer, right As Integer, header As Integer, footer As Integer)
            Me.Top = top : Me.Bottom = bottom : Me.Left = left : Me.Right = right : Me.Header = header : Me.Footer = footer
        End Sub
    End Class

    ''' <summary>
    ''' A sheet's cell texts laid out on A4 pages in points (the PrintInfo's orientation, half-inch margins):
    ''' rows fill a page down to its foot or to a row with a page break, columns wider than the page are
    ''' narrowed to it.
    ''' </summary>
    Friend Class SheetPages
        Friend Structure PageText
            Public Text As String
            Public Font As Font
            Public Size As Single
            Public Bounds As RectangleF
        End Structure
        Private Const MARGIN As Single = 36
        Friend ReadOnly PageSize As SizeF
        ''' <summary>The first row of each page.</summary>
        Friend ReadOnly FirstRows As New List(Of Integer)
        Friend ReadOnly Pages As New List(Of List(Of PageText))

        Friend Sub New(sheet As SheetView)
            PageSize = If(sheet.PrintInfo.Orientation = PrintOrientation.Landscape, New SizeF(842, 595), New SizeF(595, 842))
            Dim widths = Enumerable.Range(0, sheet.ColumnCount).Select(Function(c) If(sheet.Columns(c).Visible, sheet.Columns(c).Width * 0.75F, 0F)).ToArray()
            Dim scale = Math.Min(1.0F, (PageSize.Width - 2 * MARGIN) / Math.Max(1.0F, widths.Sum()))
            Dim y = PageSize.Height
            For r = 0 To sheet.RowCount - 1
                If Not sheet.Rows(r).Visible Then Continue For
                Dim height = sheet.Rows(r).Height * 0.75F * scale
                If y + height > PageSize.Height - MARGIN OrElse (sheet.Rows(r).PageBreak AndAlso y > MARGIN) Then
                    FirstRows.Add(r)
                    Pages.Add(New List(Of PageText))
                    y = MARGIN
                End If
                Dim x = MARGIN
                For c = 0 To sheet.ColumnCount - 1
                    Dim text = sheet.GetText(r, c)
                    If widths(c) > 0 AndAlso text <> "" Then
                        Dim span = If(sheet.Cells.Area.GetData(r, c, False)?.ColumnSpan, 1)
                        Dim font = If(sheet.Cells(r, c).Font, sheet.DefaultFont)
                        Pages.Last().Add(New PageText With {.Text = text, .Font = font, .Size = font.SizeInPoints * scale,
                                                            .Bounds = New RectangleF(x, y, widths.Skip(c).Take(span).Sum() * scale, height)})
                    End If
                    x += widths(c) * scale
                Next
                y += height
            Next
            If Pages.Count = 0 Then Pages.Add(New List(Of PageText))
        End Sub

        ''' <summary>Writes the pages as a PDF file.</summary>
        Friend Sub SavePdf(fileName As String)
            ' Only cell text is drawn, in black. Grid lines, borders and cell colours are left out
            ' whatever ShowGrid, ShowBorder and ShowColor say, unlike FarPoint's printed pages.
            Using document As New PdfSharpCore.Pdf.PdfDocument()
                For Each page In Pages
                    Dim pdfPage = document.AddPage()
                    pdfPage.Width = XUnit.FromPoint(PageSize.Width)
                    pdfPage.Height = XUnit.FromPoint(PageSize.Height)
                    Using g = XGraphics.FromPdfPage(pdfPage)
                        For Each t In page
                            g.DrawString(t.Text, New XFont(t.Font.Name, t.Size, If(t.Font.Bold, XFontStyle.Bold, XFontStyle.Regular)), XBrushes.Black,
                                         New XRect(t.Bounds.X, t.Bounds.Y, t.Bounds.Width, t.Bounds.Height), XStringFormats.CenterLeft)
                        Next
                    End Using
                Next
                document.Save(fileName)
            End Using
        End Sub
    End Class

    ''' <summary>A print preview's pages, one under the other, as wide as the control.</summary>
    Friend Class SheetPagesView
        Inherits ScrollableControl
        Private ReadOnly sheet As SheetView

        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
            AutoScroll = True
            BackColor = SystemColors.AppWorkspace
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>Lays the sheet out again at each paint, so that changed page breaks show.</summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Const GAP As Integer = 10
            Dim pages As New SheetPages(sheet)
            Dim zoom = Math.Max(0.1F, (ClientSize.Width - 2 * GAP) / pages.PageSize.Width)
            AutoScrollMinSize = New Size(0, CInt(pages.Pages.Count * (pages.PageSize.Height * zoom + GAP) + GAP))
            e.Graphics.TranslateTransform(GAP, GAP + AutoScrollPosition.Y)
            e.Graphics.ScaleTransform(zoom, zoom)
            Using format As New StringFormat With {.LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoWrap}
                For Each page In pages.Pages
                    e.Graphics.FillRectangle(Brushes.White, 0, 0, pages.PageSize.Width, pages.PageSize.Height)
                    For Each t In page
                        Using font As New Font(t.Font.FontFamily, t.Size, t.Font.Style, GraphicsUnit.Pixel)
                            e.Graphics.DrawString(t.Text, font, Brushes.Black, t.Bounds, format)
                        End Using
                    Next
                    e.Graphics.TranslateTransform(0, pages.PageSize.Height + GAP / zoom)
                Next
            End Using
        End Sub
    End Class

End Namespace
