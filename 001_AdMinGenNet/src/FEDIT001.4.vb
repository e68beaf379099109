' Edits the structure and formatting of the active sheet of the sprd spread control: vertical
' alignment, borders, colours, merged cells, inserting and removing rows and columns, grid size,
' picture cells and row page breaks. Most operations loop over GetSelections and pass each range
' through SelectionCorrection before using its Row, Column, RowCount and ColumnCount. The format
' painter keeps its state in fprow: FormatPainter(False) captures the first selection into it and
' FormatPainter(True) tiles it over the current selections, so a capture must happen before an
' apply. Row and column insertion use the two-argument FormatPainter to copy a neighbouring row or
' column onto the new ones, and row changes finish with CalcPageBreak so the row header labels
' follow the moved rows.
Imports System.Threading
Imports Scintilla
Imports Scintilla.Lexers
Imports FarPoint.Win
Imports FarPoint.Win.Spread.Model

Partial Public Class FEDIT001
    Inherits FBASE001

	'Sert à stocker les infos sur la toobar utilisée pour le spread img

	'Sert pour le formatpainter

	Private Sub AlignementV(align As FarPoint.Win.Spread.CellVerticalAlignment)


		' -2 marks that no selection has been seen yet, so only the first selection's top-left
		' cell is kept for the toolbar call; with no selection at all both values stay -2 and are
		' passed on as they are.
		Dim FirstRow As Integer = -2
		Dim FirstCol As Integer = -2

        With sprd.ActiveSheet
            For Each selection As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                selection = SelectionCorrection(selection)

				If FirstRow = -2 Then
					FirstCol = selection.Column
					FirstRow = selection.Row
				End If

                ' The end index is start + count - 1, so a selection at row 2 with RowCount 3
                ' covers rows 2 to 4.
                .Cells(selection.Row, selection.Column, selection.Row + selection.RowCount - 1, selection.Column + selection.ColumnCount - 1).VerticalAlignment = align
            Next


			InitToolbarFromSpread(FirstRow, FirstCol)
		End With
    End Sub

    ''' <summary>
    ''' Every selection is pushed onto a stack first, so the ranges are handled in the reverse of
    ''' the order GetSelections returns them. Insertions copy formatting from the neighbouring row
    ''' or column, and removals delete whole rows or columns.
    ''' </summary>
    Private Sub ajoutLigneColonne(Action As Integer) 'Action 0=ajoutColonne, 1=ajoutLigne, 2=suppressionColonne, 3=suppressionLigne
        Dim stkSelection As Stack(Of CellRange)

        stkSelection = New Stack(Of CellRange)

        Dim cr As CellRange
		Dim sheet = sprd.ActiveSheet
		For Each selection As FarPoint.Win.Spread.Model.CellRange In sheet.GetSelections
            selection = SelectionCorrection(selection)
            stkSelection.Push(selection)
        Next

        Select Case Action
            Case 0
                While stkSelection.Count > 0
                    cr = stkSelection.Pop

                    ' The insert happens only when the sheet would still have at most 200 columns
                    ' afterwards: with 198 columns, adding 2 passes (198 <= 198) but adding 3 is
                    ' skipped without any message.
                    If sheet.ColumnCount <= 200 - cr.ColumnCount Then
                        'Si le curseur est dans les dernières colonnes alors on laisse définir le placement de l'insert
						If cr.Column = sprd.ActiveSheet.ColumnCount - 1 Then
							' When the range starts on the last column, the user chooses the side.
							' Yes inserts after it, No inserts before it, and any other answer
							' inserts nothing.
							Select Case mdlErreur.ErrQuestionBox(mdlErreur.ErrApp(8153), Trad("Après"), Trad("Avant"), Trad("Annuler"))
								Case System.Windows.Forms.DialogResult.Yes 'Inserer à droite
									sheet.Columns.Add(cr.Column + 1, cr.ColumnCount)
									' The range starts at cr.Column + 1, so the two-argument
									' FormatPainter copies column cr.Column, the one just left of
									' the new columns, onto the inserted columns over every row.
									FormatPainter(New CellRange(0,cr.Column + 1, 1, cr.ColumnCount), False)
								Case System.Windows.Forms.DialogResult.No 'Inserer à gauche
									' The new columns take cr.Column and the old ones shift right,
									' so the format comes from column cr.Column - 1. Column 0 has
									' no left neighbour, so Clear is used there.
									sheet.Columns.Add(cr.Column, cr.ColumnCount)
									If cr.Column = 0 Then
										Clear(cr, False)
									Else
										FormatPainter(cr,false)
									End If
							End Select
						Else
							'Sinon on rentre dans le flot direct
							sheet.Columns.Add(cr.Column, cr.ColumnCount)
							If cr.Column = 0 Then
								Clear(cr, False)
							Else
								FormatPainter(cr,False)
							End If
						End If
                    End If
                End While
            Case 2
                While stkSelection.Count > 0
                    cr = stkSelection.Pop
                    ' Columns are removed from cr.Column for cr.ColumnCount columns; page-break
                    ' labels are not recalculated because they are held on rows.
                    sheet.Columns.Remove(cr.Column, cr.ColumnCount)
                End While
            Case 1
                While stkSelection.Count > 0
                    cr = stkSelection.Pop

                    ' Same rule as for columns with a cap of 900 rows: the current row count plus
                    ' the inserted count must not exceed 900.
                    If sheet.RowCount <= 900 - cr.RowCount Then
                        'Si le curseur est dans les dernières lignes alors on laisse définir le placement de l'insert
						If cr.Row = sheet.RowCount - 1 Then
							Select Case mdlErreur.ErrQuestionBox(mdlErreur.ErrApp(8154), Trad("Après"), Trad("Avant"), Trad("Annuler"))
								Case System.Windows.Forms.DialogResult.Yes 'Inserer en dessous
									sheet.Rows.Add(cr.Row + 1, cr.RowCount)
									' The range starts one row below cr.Row, so row cr.Row is
									' copied onto the new rows across every column.
									FormatPainter(New CellRange(cr.Row + 1, 0, cr.RowCount, 1), True)
								Case System.Windows.Forms.DialogResult.No 'Inserer au-dessus
									sheet.Rows.Add(cr.Row, cr.RowCount)
									' Row 0 has no row above it to copy from, so Clear takes the
									' place of the format painter.
									If cr.Row = 0 Then
										Clear(cr, True)
									Else
										FormatPainter(cr,True)
									End If
							End Select
						Else
							'Sinon on rentre dans le flot direct
							sheet.Rows.Add(cr.Row, cr.RowCount)
							If cr.Row = 0 Then
								Clear(cr, True)
							Else
								FormatPainter(cr, True)
							End If
						End If
					End If
                End While
                ' Inserting rows moves existing page breaks to new indexes, so the ":pb" header
                ' labels are rebuilt.
                CalcPageBreak()
            Case 3
                While stkSelection.Count > 0
                    cr = stkSelection.Pop
                    sheet.Rows.Remove(cr.Row, cr.RowCount)
                End While
				' Removing rows also shifts page breaks, so the labels are rebuilt here too.
				CalcPageBreak()
        End Select
    End Sub

    ''' <summary>
    ''' Merges or unmerges cells and works only with exactly one selection. When mtToolBar.Span is
    ''' True, the span anchored at the selection's top-left cell is removed. Otherwise the selection
    ''' is merged only if none of its cells already belongs to a span.
    ''' </summary>
    Private Sub SpanCell()
		With sprd.ActiveSheet
			If .GetSelections.Count = 1 Then
				Dim selection As FarPoint.Win.Spread.Model.CellRange

				selection = .GetSelection(0)
				selection = SelectionCorrection(selection)

				If mtToolBar.Span = True Then
					.RemoveSpanCell(selection.Row, selection.Column)
				Else
					Dim i, j As Integer
					Dim bShowOne As Boolean
					bShowOne = False
					For i = selection.Row To selection.Row + selection.RowCount - 1
						For j = selection.Column To selection.Column + selection.ColumnCount - 1
							' bShowOne makes sure the message appears once, even though the scan
							' visits every cell; any existing span blocks the merge.
							If bShowOne = False AndAlso .GetSpanCell(i, j) IsNot Nothing Then
								bShowOne = True
								mdlErreur.ErrBox(mdlErreur.ErrApp(8155), E_IconErreur.ICON_EXCLAMATION)
							End If
						Next
					Next

					If bShowOne = False Then
						.AddSpanCell(selection.Row, selection.Column, selection.RowCount, selection.ColumnCount)
					End If
				End If

				InitToolbarFromSpread(selection.Row, selection.Column)
			Else
				mdlErreur.ErrBox(mdlErreur.ErrApp(8156), E_IconErreur.ICON_EXCLAMATION)
			End If
		End With
    End Sub

	''' <summary>
	''' Shows a TablePicker just below tb_cells and waits for it by pumping messages with DoEvents
	''' until it is hidden. The chosen size then becomes the sheet's ColumnCount and RowCount.
	''' </summary>
	Private Sub GridSize()
		Dim cal As New Accentra.Controls.TablePicker
		Try
			With CType(cal, Accentra.Controls.TablePicker)
				.Location = PointToScreen(New Point(0, 0))
				' Location starts at the form's client origin on screen and is then moved down to
				' the bottom of tb_cells and right by the toolbar offset.
				.Top += tb_cells.Bounds.Bottom
				.Left += tb_cells.Bounds.Left + GridSizeLeftPosition()
				.Show()
				While cal.Visible
					Application.DoEvents()
					Thread.Sleep(0)
				End While

				If .Cancel = False Then
					Dim bActionCancel As Boolean = False
					Dim sheet As FarPoint.Win.Spread.SheetView
					sheet = sprd.ActiveSheet

					' Counts are 1-based and the last non-empty indexes are 0-based. If the last
					' data column is index 5, picking 4 columns gives 3 < 5 and needs
					' confirmation, while picking 6 columns gives 5 < 5, which is false.
					If (cal.SelectedColumns - 1) < sheet.GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data) Then
						bActionCancel = True
					ElseIf (cal.SelectedRows - 1) < sheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) Then
						bActionCancel = True
					End If

					' A Yes answer to the question box lets the shrink go ahead even though it
					' cuts off data; any other answer leaves the sheet size unchanged.
					If bActionCancel = True AndAlso mdlErreur.ErrQuestionBox(mdlErreur.ErrApp(8117)) = DialogResult.Yes Then
						bActionCancel = False
					End If

					If bActionCancel = False Then
						sheet.ColumnCount = cal.SelectedColumns
						sheet.RowCount = cal.SelectedRows
					End If
				End If
			End With
		Finally
			cal = Nothing
		End Try
	End Sub

    ''' <summary>
    ''' Adds up the widths of the layToolBar column styles to the left of tb_Cellules and treats the
    ''' sum as a percentage of the form's client width. With widths 20 and 15 and a client width of
    ''' 800, the result is 35 * 800 / 100 = 280 pixels.
    ''' </summary>
    Private Function GridSizeLeftPosition() As Integer
        'Calcule la position à gauche de la gridsize
        Dim colindex As Integer
        colindex = Me.layToolBar.GetColumn(tb_Cellules)

        Dim Pos As Single = 0
        For i As Integer = 0 To colindex - 1
            Pos += CSng(Me.layToolBar.ColumnStyles.Item(i).Width)
        Next

        Return CInt((Me.ClientSize.Width * Pos) / 100)
    End Function

    ''' <summary>
    ''' Applies borders to the selections using the BorderLineStyle field and the colour taken from
    ''' tb_bordercolor. None, outer and inner act on whole ranges. The four single-side cases change
    ''' only the edge cells on that side and keep the other three sides each cell already had.
    ''' </summary>
    Private Sub Bordure(Side As E_Border)


        BorderLineColor = tb_bordercolor.Color

        With sprd.ActiveSheet
            ' The side being set is assigned once before its loop and never changed inside it,
            ' while the other three sides are reloaded for every cell.
            Dim l_BorderLeft, l_BorderTop, l_BorderRight, l_BorderBottom As ComplexBorderSide

            Select Case Side
                Case E_Border.bordernone
                    For Each selection As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                        selection = SelectionCorrection(selection)

                        ' Setting Border to Nothing removes all four sides of every cell in the
                        ' range.
                        .Cells(selection.Row, selection.Column, selection.Row + selection.RowCount - 1, selection.Column + selection.ColumnCount - 1).Border = Nothing
                    Next
                Case E_Border.borderouter
                    Dim BorderOuter = New ComplexBorderSide(BorderLineStyle, BorderLineColor)
                    For Each selection As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                        selection = SelectionCorrection(selection)

                        ' SetOutlineBorder draws only the outer edge of the range, not the lines
                        ' between its cells.
                        .SetOutlineBorder(selection, New ComplexBorder(BorderOuter, BorderOuter, BorderOuter, BorderOuter))
                    Next
                Case E_Border.borderinner
                    Dim BorderInner = New ComplexBorderSide(BorderLineStyle, BorderLineColor)
                    For Each selection As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                        selection = SelectionCorrection(selection)
                        ' SetInsideBorder draws only the lines between cells inside the range,
                        ' leaving the outer edge as it was.
                        .SetInsideBorder(selection, New ComplexBorder(BorderInner, BorderInner, BorderInner, BorderInner))
                    Next
                Case E_Border.borderleft, E_Border.bordertop, E_Border.borderright, E_Border.borderbottom
                    Dim rowidx As Integer
                    Dim colidx As Integer
                    Dim l_BorderCell As IBorder

                    Select Case Side
                        Case E_Border.borderleft
                            l_BorderLeft = New ComplexBorderSide(BorderLineStyle, BorderLineColor)

                            For Each selection As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                                selection = SelectionCorrection(selection)

                                ' Only the selection's leftmost column is visited, one cell per
                                ' row.
                                For rowidx = selection.Row To selection.Row + selection.RowCount - 1
                                    colidx = selection.Column
                                    ' An existing border is read as a ComplexBorder so that its
                                    ' top, right and bottom sides carry over; a cell with no
                                    ' border gets only the new left side.
                                    l_BorderCell = .Cells(rowidx, colidx).Border
                                    If l_BorderCell IsNot Nothing Then
                                        Dim cmp = CType(l_BorderCell, FarPoint.Win.ComplexBorder)
                                        l_BorderTop = cmp.Top
                                        l_BorderRight = cmp.Right
                                        l_BorderBottom = cmp.Bottom
                                        l_BorderCell = Nothing
                                    Else
                                        l_BorderTop = Nothing
                                        l_BorderRight = Nothing
                                        l_BorderBottom = Nothing
                                    End If
                                    .Cells(rowidx, colidx).Border = New ComplexBorder(l_BorderLeft, l_BorderTop, l_BorderRight, l_BorderBottom)
                                Next
                            Next
                        Case E_Border.bordertop
                            l_BorderTop = New ComplexBorderSide(BorderLineStyle, BorderLineColor)

                            For Each selection As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                                selection = SelectionCorrection(selection)

                                ' Only the selection's top row is visited, one cell per column.
                                rowidx = selection.Row
                                For colidx = selection.Column To selection.Column + selection.ColumnCount - 1
                                    l_BorderCell = .Cells(rowidx, colidx).Border
                                    If l_BorderCell IsNot Nothing Then
                                        Dim cmp = CType(l_BorderCell, FarPoint.Win.ComplexBorder)
                                        l_BorderLeft = cmp.Left
                                        l_BorderRight = cmp.Right
                                        l_BorderBottom = cmp.Bottom
                                        l_BorderCell = Nothing
                                    Else
                                        l_BorderLeft = Nothing
                                        l_BorderRight = Nothing
                                        l_BorderBottom = Nothing
                                    End If
                                    .Cells(rowidx, colidx).Border = New ComplexBorder(l_BorderLeft, l_BorderTop, l_BorderRight, l_BorderBottom)
                                Next
                            Next
                        Case E_Border.borderright
                            l_BorderRight = New ComplexBorderSide(BorderLineStyle, BorderLineColor)

                            For Each selection As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                                selection = SelectionCorrection(selection)

                                For rowidx = selection.Row To selection.Row + selection.RowCount - 1
                                    ' The rightmost column is Column + ColumnCount - 1, so a
                                    ' selection at column 3 with ColumnCount 2 paints column 4.
                                    colidx = selection.Column + selection.ColumnCount - 1
                                    l_BorderCell = .Cells(rowidx, colidx).Border
                                    If l_BorderCell IsNot Nothing Then
                                        Dim cmp = CType(l_BorderCell, FarPoint.Win.ComplexBorder)
                                        l_BorderLeft = cmp.Left
                                        l_BorderTop = cmp.Top
                                        l_BorderBottom = cmp.Bottom
                                        l_BorderCell = Nothing
                                    Else
                                        l_BorderLeft = Nothing
                                        l_BorderTop = Nothing
                                        l_BorderBottom = Nothing
                                    End If
                                    .Cells(rowidx, colidx).Border = New ComplexBorder(l_BorderLeft, l_BorderTop, l_BorderRight, l_BorderBottom)
                                Next
                            Next
                        Case E_Border.borderbottom
                            l_BorderBottom = New ComplexBorderSide(BorderLineStyle, BorderLineColor)

                            For Each selection As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                                selection = SelectionCorrection(selection)

                                ' The bottom row is Row + RowCount - 1; each cell in it keeps its
                                ' left, top and right sides and gets the new bottom side.
                                rowidx = selection.Row + selection.RowCount - 1
                                For colidx = selection.Column To selection.Column + selection.ColumnCount - 1
                                    l_BorderCell = .Cells(rowidx, colidx).Border
                                    If l_BorderCell IsNot Nothing Then
                                        Dim cmp = CType(l_BorderCell, FarPoint.Win.ComplexBorder)
                                        l_BorderLeft = cmp.Left
                                        l_BorderTop = cmp.Top
                                        l_BorderRight = cmp.Right
                                        l_BorderCell = Nothing
                                    Else
                                        l_BorderLeft = Nothing
                                        l_BorderTop = Nothing
                                        l_BorderRight = Nothing
                                    End If
                                    .Cells(rowidx, colidx).Border = New ComplexBorder(l_BorderLeft, l_BorderTop, l_BorderRight, l_BorderBottom)
                                Next
                            Next
                    End Select
            End Select
        End With
    End Sub

    Private Sub CellForeColor(color As Color)
        With sprd.ActiveSheet
            For Each selection As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                selection = SelectionCorrection(selection)
                ' Sets the text colour on the full rectangle of every corrected selection.
                .Cells(selection.Row, selection.Column, selection.Row + selection.RowCount - 1, selection.Column + selection.ColumnCount - 1).ForeColor = color
            Next
        End With
    End Sub

    Private Sub CellBackColor(color As Color)
        With sprd.ActiveSheet
            For Each selection As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                selection = SelectionCorrection(selection)
                ' Same pattern as CellForeColor, applied to the background colour.
                .Cells(selection.Row, selection.Column, selection.Row + selection.RowCount - 1, selection.Column + selection.ColumnCount - 1).BackColor = color
            Next
        End With
    End Sub

    ''' <summary>
    ''' Copies the row just above the target rows, or the column just to the left of the target
    ''' columns, onto the targets. It captures that row or column at full sheet width or height,
    ''' then selects the targets and applies. With bRow True, Row 5 and RowCount 2, row 4 is copied
    ''' onto rows 5 and 6. Callers avoid index 0, which has no neighbour. The sheet's selection is
    ''' replaced and left on the targets.
    ''' </summary>
    Private Sub FormatPainter(selection As CellRange, bRow As Boolean)

        With sprd.ActiveSheet
            .ClearSelection()
            If bRow Then
                .AddSelection(selection.Row - 1, 0, 1, .ColumnCount)
            Else
                .AddSelection(0, selection.Column - 1, .RowCount, 1)
            End If
        End With
        FormatPainter(False)

        With sprd.ActiveSheet
            .ClearSelection()
            If bRow Then
                .AddSelection(selection.Row, 0, selection.RowCount, .ColumnCount)
            Else
                .AddSelection(0, selection.Column, .RowCount, selection.ColumnCount)
            End If
        End With
        FormatPainter(True)
    End Sub

    ''' <summary>
    ''' With bApply False, captures the formatting of the first selection into fprow. With bApply
    ''' True, paints that captured block over every current selection, repeating it as a tile.
    ''' </summary>
    Private Sub FormatPainter(bApply As Boolean)
        Dim rowIdx As Integer
        Dim rowT As Integer
        Dim colIdx As Integer
        Dim colT As Integer

        Dim cellTypeNumber As FarPoint.Win.Spread.CellType.NumberCellType
        Dim cellTypeText As FarPoint.Win.Spread.CellType.TextCellType
        Dim cellTypeDate As FarPoint.Win.Spread.CellType.DateTimeCellType
        Dim cellTypeGeneral As FarPoint.Win.Spread.CellType.GeneralCellType
        Dim formatpaint As T_FormatPainter
        Dim bCellTypeImage As Boolean

        With sprd.ActiveSheet
            Dim selection As CellRange
            If bApply Then
				' With nothing captured yet, applying does nothing.
				If fprow IsNot Nothing Then
                    For Each selection In .GetSelections
                        selection = SelectionCorrection(selection)
						For rowIdx = selection.Row To selection.Row + selection.RowCount - 1
							' The captured block repeats in both directions. With a 2 x 3 capture,
							' target offset (4, 3) uses pattern cell (4 Mod 2, 3 Mod 3) = (0, 0).
							rowT = (rowIdx - selection.Row) Mod fprow.Count
							For colIdx = selection.Column To selection.Column + selection.ColumnCount - 1
								' Row 0's width stands for all rows, since every captured row
								' comes from the same rectangle and has the same column count.
								colT = (colIdx - selection.Column) Mod fprow(0).Count

								formatpaint = fprow.Item(rowT).Item(colT)

								With .Cells(rowIdx, colIdx)
									' At most one cell-type slot is filled at capture time. The
									' branches test them in the order text, date, general, number,
									' and each restores the saved properties onto the stored cell
									' type before assigning it, followed by font, colours and
									' alignment.
									If formatpaint.CellTypeText IsNot Nothing Then
										cellTypeText = formatpaint.CellTypeText
										cellTypeText.TextOrientation = formatpaint.TextOrient
										cellTypeText.WordWrap = formatpaint.WordWrap
										cellTypeText.Multiline = formatpaint.MultiLine
										.CellType = cellTypeText
										.Font = formatpaint.Font
										.BackColor = formatpaint.BackColor
										.ForeColor = formatpaint.ForeColor
										.HorizontalAlignment = formatpaint.HAlign
										.VerticalAlignment = formatpaint.VAlign
										cellTypeText = Nothing
									ElseIf formatpaint.CellTypeDate IsNot Nothing Then
										cellTypeDate = formatpaint.CellTypeDate
										cellTypeDate.DateTimeFormat = formatpaint.DateFormat
										cellTypeDate.TextOrientation = formatpaint.TextOrient
										.CellType = cellTypeDate
										.Font = formatpaint.Font
										.BackColor = formatpaint.BackColor
										.ForeColor = formatpaint.ForeColor
										.HorizontalAlignment = formatpaint.HAlign
										.VerticalAlignment = formatpaint.VAlign
										cellTypeDate = Nothing
									ElseIf TypeOf formatpaint.CellTypeGeneral Is FarPoint.Win.Spread.CellType.GeneralCellType Then
										cellTypeGeneral = formatpaint.CellTypeGeneral
										cellTypeGeneral.IsDateFormat = formatpaint.IsDateFormat
										cellTypeGeneral.TextOrientation = formatpaint.TextOrient
										cellTypeGeneral.WordWrap = formatpaint.WordWrap
										.CellType = cellTypeGeneral
										.Font = formatpaint.Font
										.BackColor = formatpaint.BackColor
										.ForeColor = formatpaint.ForeColor
										.HorizontalAlignment = formatpaint.HAlign
										.VerticalAlignment = formatpaint.VAlign
										cellTypeGeneral = Nothing
									ElseIf formatpaint.CellTypeNumber IsNot Nothing Then
										cellTypeNumber = formatpaint.CellTypeNumber
										cellTypeNumber.LeadingZero = formatpaint.LeadingZero
										cellTypeNumber.MaximumValue = formatpaint.MaxValue
										cellTypeNumber.MinimumValue = formatpaint.MinValue
										cellTypeNumber.DecimalPlaces = formatpaint.NbDecimales
										cellTypeNumber.TextOrientation = formatpaint.TextOrient
										.CellType = cellTypeNumber
										.Font = formatpaint.Font
										.BackColor = formatpaint.BackColor
										.ForeColor = formatpaint.ForeColor
										.HorizontalAlignment = formatpaint.HAlign
										.VerticalAlignment = formatpaint.VAlign
										cellTypeNumber = Nothing
									Else
										' Picture cells, and cells of other kinds (kept in the
										' general slot), get their cell type only. When a source
										' cell had no cell type, all five type fields are Nothing
										' and the target's cell type is set to Nothing.
										If formatpaint.CellTypeGeneral IsNot Nothing Then
											.CellType = formatpaint.CellTypeGeneral
										Else
											.CellType = formatpaint.CellTypePicture
										End If
									End If

									' The border is rebuilt from the four captured sides when at
									' least one is set; otherwise the target's border is cleared,
									' so painting also removes borders.
									If formatpaint.CellBorderLeft IsNot Nothing OrElse
											formatpaint.CellBorderTop IsNot Nothing OrElse
											formatpaint.CellBorderRight IsNot Nothing OrElse
											formatpaint.CellBorderBottom IsNot Nothing Then
										.Border = New ComplexBorder(formatpaint.CellBorderLeft, formatpaint.CellBorderTop, formatpaint.CellBorderRight, formatpaint.CellBorderBottom)
									Else
										.Border = Nothing
									End If
								End With
								formatpaint = Nothing

							Next
						Next
					Next
				End If
			Else
                ' Capture reads only the first selection, whatever other selections exist.
                selection = .GetSelection(0)
                selection = SelectionCorrection(selection)

				' Each capture throws away the previous pattern completely.
				fprow = Nothing
				fprow = New Dictionary(Of Integer, Dictionary(Of Integer, T_FormatPainter))

				Dim rowa As Integer = 0
                For rowIdx = selection.Row To selection.Row + selection.RowCount - 1
                    Dim rowb As Integer = 0
					fpcol = Nothing
                    fpcol = New Dictionary(Of Integer, T_FormatPainter)

                    ' colidx is the same variable as colIdx because Visual Basic ignores case.
                    ' rowb counts the 0-based column offset used as the key in fpcol.
                    For colidx = selection.Column To selection.Column + selection.ColumnCount - 1
						formatpaint = New T_FormatPainter

                        With .Cells(rowIdx, colidx)
							' All five slots are reset so that the cell-type branches below fill
							' at most one, which the apply branches depend on.
							formatpaint.CellTypeText = Nothing
							formatpaint.CellTypePicture = Nothing
							formatpaint.CellTypeDate = Nothing
							formatpaint.CellTypeNumber = Nothing
							formatpaint.CellTypeGeneral = Nothing
							bCellTypeImage = False

							If TypeOf .CellType Is FarPoint.Win.Spread.CellType.TextCellType Then
								cellTypeText = .CellType
								formatpaint.CellTypeText = cellTypeText
								formatpaint.TextOrient = cellTypeText.TextOrientation
								formatpaint.WordWrap = cellTypeText.WordWrap
								formatpaint.MultiLine = cellTypeText.Multiline
								cellTypeText = Nothing
							ElseIf TypeOf .CellType Is FarPoint.Win.Spread.CellType.ImageCellType Then
								bCellTypeImage = True
								formatpaint.CellTypePicture = .CellType
								formatpaint.TextOrient = 0
								formatpaint.WordWrap = False
								formatpaint.MultiLine = False
							ElseIf TypeOf .CellType Is FarPoint.Win.Spread.CellType.NumberCellType Then
								cellTypeNumber = .CellType
								formatpaint.CellTypeNumber = cellTypeNumber
								formatpaint.LeadingZero = cellTypeNumber.LeadingZero
								formatpaint.MaxValue = cellTypeNumber.MaximumValue
								formatpaint.MinValue = cellTypeNumber.MinimumValue
								formatpaint.NbDecimales = cellTypeNumber.DecimalPlaces
								formatpaint.TextOrient = cellTypeNumber.TextOrientation
								cellTypeNumber = Nothing
							ElseIf TypeOf .CellType Is FarPoint.Win.Spread.CellType.DateTimeCellType Then
								cellTypeDate = .CellType
								formatpaint.CellTypeDate = cellTypeDate
								formatpaint.DateFormat = cellTypeDate.DateTimeFormat
								formatpaint.TextOrient = cellTypeDate.TextOrientation
								cellTypeDate = Nothing
							ElseIf TypeOf .CellType Is FarPoint.Win.Spread.CellType.GeneralCellType Then
								cellTypeGeneral = .CellType
								formatpaint.CellTypeGeneral = cellTypeGeneral
								formatpaint.IsDateFormat = cellTypeGeneral.IsDateFormat
								formatpaint.TextOrient = cellTypeGeneral.TextOrientation
								formatpaint.WordWrap = cellTypeGeneral.WordWrap
								cellTypeGeneral = Nothing
							Else
								' Cell types of other kinds, or no cell type at all, go into the
								' general slot without general-type properties; the apply side
								' tells these apart from a true GeneralCellType.
								formatpaint.CellTypeGeneral = .CellType
								formatpaint.WordWrap = False
								formatpaint.MultiLine = False
								formatpaint.TextOrient = 0
								formatpaint.IsDateFormat = False
							End If

							If .Border IsNot Nothing Then
								' The border is read as a ComplexBorder so each side can be stored
								' separately and rebuilt side by side when applying.
								Dim cmp = CType(.Border, FarPoint.Win.ComplexBorder)
								formatpaint.CellBorderLeft = cmp.Left
								formatpaint.CellBorderTop = cmp.Top
								formatpaint.CellBorderRight = cmp.Right
								formatpaint.CellBorderBottom = cmp.Bottom
								cmp = Nothing
							Else
								formatpaint.CellBorderLeft = Nothing
								formatpaint.CellBorderTop = Nothing
								formatpaint.CellBorderRight = Nothing
								formatpaint.CellBorderBottom = Nothing
							End If

							If Not bCellTypeImage Then
								Dim font As Font = .Font
								Dim fontT As Font
								' A cell with no font is recorded as Arial 8.25 regular. Otherwise
								' a new Font is built from the family name, size and style, so the
								' pattern holds its own Font object.
								If font Is Nothing Then
									fontT = New Font("Arial", 8.25, FontStyle.Regular)
								Else
									fontT = New Font(font.FontFamily.Name, font.Size, font.Style)
									font = Nothing
								End If
								formatpaint.Font = fontT
								fontT = Nothing

								formatpaint.ForeColor = .ForeColor
								formatpaint.BackColor = .BackColor
								formatpaint.HAlign = .HorizontalAlignment
								formatpaint.VAlign = .VerticalAlignment
							End If
						End With

						fpcol.Add(rowb, formatpaint)
						formatpaint = Nothing
						rowb += 1
					Next
                    fprow.Add(rowa, fpcol)
					rowa += 1
				Next

				' tb_formatout is enabled only once a pattern has been captured.
				tb_formatout.Enabled = True
			End If
        End With
    End Sub

    ''' <summary>
    ''' Switches the top-left cell of the first selection between a picture cell and a text cell. A
    ''' picture cell is reset to an empty single-line text cell with up to 1000 characters, Arial
    ''' 8.25, black on white. Any other cell becomes an unscaled ImageCellType.
    ''' </summary>
    Private Sub CellPicture()
        With sprd.ActiveSheet
            Dim selection As FarPoint.Win.Spread.Model.CellRange

            selection = .GetSelection(0)
            selection = SelectionCorrection(selection)

            Dim Rowidx As Integer
            Dim Colidx As Integer

            Rowidx = selection.Row
            Colidx = selection.Column

            If TypeOf .GetCellType(Rowidx, Colidx) Is FarPoint.Win.Spread.CellType.ImageCellType Then
                With .Cells(Rowidx, Colidx)
                    ' Value, formula and text are all emptied so that nothing from the picture
                    ' stays in the cell once it becomes text.
                    .Value = Nothing
                    .CellType = New FarPoint.Win.Spread.CellType.TextCellType With {.MaxLength = 1000, .Multiline = False, .TextOrientation = 0, .WordWrap = False}
                    .Formula = ""
                    .Text = ""
                    .Font = New Font("Arial", 8.25, FontStyle.Regular)
                    .ForeColor = Color.Black
                    .BackColor = Color.White
                End With
            Else
                .Cells(Rowidx, Colidx).CellType = New FarPoint.Win.Spread.CellType.ImageCellType With {.Style = FarPoint.Win.RenderStyle.NoScale}
            End If

            InitToolbarFromSpread(Rowidx, Colidx)
        End With
    End Sub

    ''' <summary>
    ''' Lets the user pick one image file and stores the loaded Image as the value of the top-left
    ''' cell of the first selection. The cell type is left unchanged. If the dialog is not confirmed
    ''' with OK, nothing happens.
    ''' </summary>
    Private Sub PictureLoad()
        With Me.dlgOpen
            .Title = Trad("Sélectionnez une image")
            .Filter = "Images|*.jpg;*.jpeg;*.gif;*.png;*.bmp;*.ico"
            .Multiselect = False
            If .ShowDialog(Me) = DialogResult.OK Then
                Dim selection As FarPoint.Win.Spread.Model.CellRange

                selection = sprd.ActiveSheet.GetSelection(0)
                selection = SelectionCorrection(selection)
                sprd.ActiveSheet.Cells(selection.Row, selection.Column).Value = Image.FromFile(.FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Clears every row header label, then labels each row that has a page break with its 1-based
    ''' number followed by ":pb". A break at row index 9 shows "10:pb"; labels are rebuilt from
    ''' scratch each time.
    ''' </summary>
    Private Sub CalcPageBreak()
        With sprd.ActiveSheet
            .RowHeader.Cells(0, 0, .RowCount - 1, 0).ResetText()
            For rowidx As Integer = 0 To .RowCount - 1
                If .GetRowPageBreak(rowidx) Then
                    .RowHeader.Cells(rowidx, 0).Text = (rowidx + 1).ToString() + ":pb"
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Sets or clears the page break on every row of every selection, depending on bAddPB, then
    ''' rebuilds the row header labels so they match.
    ''' </summary>
    Private Sub PageBreak(bAddPB As Boolean)
        With sprd.ActiveSheet
            Dim selection As FarPoint.Win.Spread.Model.CellRange
            For Each selection In .GetSelections
                selection = SelectionCorrection(selection)
				For rowIdx As Integer = selection.Row To selection.Row + selection.RowCount - 1
					.SetRowPageBreak(rowIdx, bAddPB)
				Next
            Next
        End With
            CalcPageBreak()
    End Sub
End Class
