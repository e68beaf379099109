' Partial form code for a spreadsheet editor built on the FarPoint Spread control: it sets up the
' grid and its print settings, shows the current cell's formatting in the toolbar, and routes
' toolbar commands to editing routines. InitToolbarFromSpread reads one cell and drives
' tbButtonChecked. tbButtonChecked keeps the mtToolBar state and the buttons' checked marks in
' step, treating alignment, cell type, orientation and print centering as groups where one choice
' clears the others. DispatchTB is the entry point for toolbar actions: it records the action
' index in mlF4LastAction and calls the matching routine, flipping mtToolBar first for toggles.
' SpreadInit with bCreation set rebuilds the grid size and print setup; without it, existing print
' settings are kept.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports TableauW
Imports System.IO.Compression
Imports System.Security.Cryptography

Partial Public Class FEDIT001
    Inherits FBASE001
#Region "Spread"
    ''' <summary>
    ''' Turns every formatting toolbar and both font combos on or off together; the format-out
    ''' button also needs fprow to be set, so it stays disabled while fprow is Nothing even when
    ''' etat is True.
    ''' </summary>
    Private Sub ToolBarEnable(ByVal etat As Boolean)
        Me.tb_Action.Enabled = etat
        Me.tb_Cellules.Enabled = etat
        Me.tb_Print.Enabled = etat
        Me.tb_Images.Enabled = etat
        Me.tb_Align.Enabled = etat
        Me.tb_Texte.Enabled = etat
        Me.tb_RowCol.Enabled = etat
        cboFont.Enabled = etat
        cboSize.Enabled = etat
        Me.tb_formatin.Enabled = etat
        Me.tb_formatout.Enabled = etat AndAlso Not IsNothing(Me.fprow)
    End Sub
    ''' <summary>
    ''' Applies fixed control-level and sheet-level behaviour such as clipboard without headers,
    ''' split boxes, overflow, user formulas and 100% zoom. bCreation True means a new document: the
    ''' grid is emptied and resized and a fresh PrintInfo is built. False keeps the sheet's current
    ''' size and PrintInfo and only overrides the common print flags below.
    ''' </summary>
    Private Sub SpreadInit(ByVal bCreation As Boolean)
        With Me.sprd
            .BorderStyle = BorderStyle.Fixed3D
            .ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
            .ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
            .HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .RowSplitBoxPolicy = SplitBoxPolicy.Always
            .AutoClipboard = True
            .EditModeReplace = True
            .AllowUserFormulas = True
            .AllowCellOverflow = True
            .AllowEditOverflow = True
            .ScrollBarTrackPolicy = ScrollBarTrackPolicy.Both
            .BorderCollapse = BorderCollapse.Collapse
            ' Zoom is reset to 1 and the status-bar label is set to match, so the two agree after
            ' initialisation.
            .ZoomFactor = 1
            Me.lblZoom.Text = "100%"
            ' Sheet-level settings are skipped when the control holds no sheet, since there is no
            ' active sheet to configure.
            If .Sheets.Count > 0 Then
                With .ActiveSheet
                    ' Unlocks cells through the sheet's default style so cells are editable unless
                    ' locked one by one.
                    .DefaultStyle = Nothing
                    .DefaultStyle.Locked = False
                    .AutoCalculation = True
                    .GrayAreaBackColor = Nothing
                    .ShowRowSelector = False
                    .Columns.Default.Resizable = True
                    .Rows.Default.Resizable = True
                    .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
                    .OperationMode = FarPoint.Win.Spread.OperationMode.Normal
                    .SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Cell
                    .ColumnHeader.Visible = True
                    .RowHeader.Visible = True

                    If bCreation Then
                        ' Setting both counts to zero first discards the existing rows and columns
                        ' and their contents before the new size is applied.
                        .RowCount = 0
                        .ColumnCount = 0
                        .RowCount = ID_TB_CELLTYPE_EDIT
                        .ColumnCount = ID_TB_ADDCOL 'inserer explicitement sinon popup
                    End If
                    Dim pi As FarPoint.Win.Spread.PrintInfo
                    ' A new document gets portrait orientation, centering on both axes and equal
                    ' margins on all four sides with no header or footer space; reopening keeps
                    ' whatever orientation, centering and margins the sheet already had.
                    If bCreation Then
                        pi = New FarPoint.Win.Spread.PrintInfo
                        pi.Centering = FarPoint.Win.Spread.Centering.Both
                        pi.Orientation = FarPoint.Win.Spread.PrintOrientation.Portrait
                        pi.Margin = New FarPoint.Win.Spread.PrintMargin With {.Left = ID_TB_FONTSIZE, .Top = ID_TB_FONTSIZE, .Right = ID_TB_FONTSIZE, .Bottom = ID_TB_FONTSIZE, .Header = 0, .Footer = 0}
                    Else
                        pi = .PrintInfo
                    End If
                    'Extérieures du papier
                    pi.FirstPageNumber = 1
                    ' These flags apply in both cases: row and column headers are not printed,
                    ' grid and colours are printed, print zoom is 1:1 and all pages are printed.
                    pi.Opacity = 255
                    pi.ShowBorder = False
                    pi.ShowColor = True
                    pi.ShowColumnHeader = FarPoint.Win.Spread.PrintHeader.Hide
                    pi.ShowRowHeader = FarPoint.Win.Spread.PrintHeader.Hide
                    pi.ShowGrid = True
                    pi.ShowShadows = False
                    pi.ZoomFactor = 1
                    pi.UseMax = False
                    pi.PrintType = FarPoint.Win.Spread.PrintType.All
                    ' Writes the object back to the sheet; in the creation case this is the only
                    ' link between the new PrintInfo and the sheet.
                    .PrintInfo = pi
                End With
            End If
        End With
    End Sub
    ''' <summary>
    ''' Syncs the toolbar and status bar with the formatting of the cell at Row, Col, which are
    ''' 0-based sheet indices. Errors are shown in a message box instead of propagating, so a
    ''' failure can leave the toolbar partly updated.
    ''' </summary>
    Private Sub InitToolbarFromSpread(ByVal Row As Integer, ByVal Col As Integer)
        Try
            With Me.sprd.ActiveSheet
                ' If the cell belongs to a merged range, Row and Col are moved to the range's
                ' top-left cell, because that cell carries the formatting displayed for the whole
                ' merge.
                Dim cr As FarPoint.Win.Spread.Model.CellRange = .GetSpanCell(Row, Col)
                If Not cr Is Nothing Then
                    Row = cr.Row
                    Col = cr.Column
                    tbButtonChecked(ID_TB_SPAN, True)
                Else
                    tbButtonChecked(ID_TB_SPAN, False)
                End If
                ' Indices 8 and 7 are the same numbers DispatchTB uses to cycle horizontal and
                ' vertical grid lines; each button is checked when the line type's numeric value
                ' is above zero.
                tbButtonChecked(8, .HorizontalGridLine.Type > 0)
                tbButtonChecked(7, .VerticalGridLine.Type > 0)
                ' The page-break state is read for the row after any span adjustment above.
                tbButtonChecked(ID_TB_PAGEBREAK, .GetRowPageBreak(Row))
                ' Any orientation other than landscape is shown as portrait.
                If .PrintInfo.Orientation = PrintOrientation.Landscape Then
                    tbButtonChecked(ID_TB_ORIENTATIONPAYSAGE, True)
                Else
                    tbButtonChecked(ID_TB_ORIENTATIONPORTRAIT, True)
                End If
                ' This mapping mirrors DispatchTB: Both goes with BOTTOMRIGHT, Horizontal with
                ' TOPRIGHT, Vertical with BOTTOMLEFT, and anything else with TOPLEFT, which
                ' DispatchTB pairs with Centering.None.
                Select Case .PrintInfo.Centering
                    Case Centering.Both
                        tbButtonChecked(ID_TB_PRINTALIGNBOTTOMRIGHT, True)
                    Case Centering.Horizontal
                        tbButtonChecked(ID_TB_PRINTALIGNTOPRIGHT, True)
                    Case Centering.Vertical
                        tbButtonChecked(ID_TB_PRINTALIGNBOTTOMLEFT, True)
                    Case Else
                        tbButtonChecked(ID_TB_PRINTALIGNTOPLEFT, True)
                End Select
                ' Overrides the earlier span check: a range of exactly one row by one column is
                ' not shown as merged. Example: a two-row, one-column merge gives Not (False And
                ' True), so the button is checked.
                If Not cr Is Nothing Then
                    tbButtonChecked(ID_TB_SPAN, Not (cr.ColumnCount = 1 And cr.RowCount = 1))
                Else
                    tbButtonChecked(ID_TB_SPAN, False)
                End If
                ' A negative row means there is no cell to read, so the per-cell section and the
                ' status-bar update are skipped.
                If Row > -1 Then
                    With .Cells(Row, Col)
                        ' With no font on the cell, the toolbar shows Segoe UI 9 and clears the
                        ' style toggles instead of keeping the previous cell's values.
                        If Not .Font Is Nothing Then
                            tbButtonChecked(ID_TB_BOLD, .Font.Bold)
                            tbButtonChecked(ID_TB_ITALIC, .Font.Italic)
                            tbButtonChecked(ID_TB_UNDERLINE, .Font.Underline)
                            tbButtonChecked(ID_TB_STRIKETHRU, .Font.Strikeout)
                            cboFont.Text = .Font.Name
                            cboSize.Text = .Font.Size.ToString
                        Else
                            tbButtonChecked(ID_TB_BOLD, False)
                            tbButtonChecked(ID_TB_ITALIC, False)
                            tbButtonChecked(ID_TB_UNDERLINE, False)
                            tbButtonChecked(ID_TB_STRIKETHRU, False)
                            cboFont.Text = "Segoe UI"
                            cboSize.Text = "9"
                        End If
                        ' Left, General and any other alignment fall through to the left button.
                        ' tbButtonChecked has no branch for the justify IDs, so for a justified
                        ' cell the alignment buttons keep their previous state.
                        Select Case .HorizontalAlignment
                            Case CellHorizontalAlignment.Center
                                tbButtonChecked(ID_TB_ALIGNHCENTER, True)
                            Case CellHorizontalAlignment.Right
                                tbButtonChecked(ID_TB_ALIGNHRIGHT, True)
                            Case CellHorizontalAlignment.Justify
                                tbButtonChecked(ID_TB_ALIGNHJUSTIFY, True)
                            Case Else
                                tbButtonChecked(ID_TB_ALIGNHLEFT, True)
                        End Select
                        ' Same rule vertically: Top and any unlisted alignment select the top
                        ' button, and a justified cell leaves the vertical buttons unchanged.
                        Select Case .VerticalAlignment
                            Case CellVerticalAlignment.Center
                                tbButtonChecked(ID_TB_ALIGNVCENTER, True)
                            Case CellVerticalAlignment.Bottom
                                tbButtonChecked(ID_TB_ALIGNVBOTTOM, True)
                            Case CellVerticalAlignment.Justify
                                tbButtonChecked(ID_TB_ALIGNVJUSTIFY, True)
                            Case Else
                                tbButtonChecked(ID_TB_ALIGNVTOP, True)
                        End Select
                        ' Only the image branch and the final fallback clear multiline and word
                        ' wrap; for date and number cells those two buttons keep the state of the
                        ' previously inspected cell.
                        If TypeOf .CellType Is FarPoint.Win.Spread.CellType.ImageCellType Then
                            tbButtonChecked(ID_TB_CELLTYPE_PICTURE, True)
                            tbButtonChecked(ID_TB_MULTILINE, False)
                            tbButtonChecked(ID_TB_WORDWRAP, False)
                        ElseIf TypeOf .CellType Is FarPoint.Win.Spread.CellType.DateTimeCellType Then
                            tbButtonChecked(ID_TB_CELLTYPE_DATE, True)
                        ElseIf TypeOf .CellType Is FarPoint.Win.Spread.CellType.NumberCellType Then
                            tbButtonChecked(ID_TB_CELLTYPE_NUMBER, True)
                        ElseIf TypeOf .CellType Is FarPoint.Win.Spread.CellType.TextCellType Then
                            tbButtonChecked(ID_TB_CELLTYPE_EDIT, True)
                            ' The cast follows the TypeOf test above; the cell type's Multiline
                            ' and WordWrap flags drive the two text buttons.
                            Dim textType As FarPoint.Win.Spread.CellType.TextCellType = CType(.CellType, FarPoint.Win.Spread.CellType.TextCellType)
                            If textType Is Nothing Then
                                tbButtonChecked(ID_TB_MULTILINE, False)
                                tbButtonChecked(ID_TB_WORDWRAP, False)
                            Else
                                tbButtonChecked(ID_TB_MULTILINE, (textType.Multiline))
                                tbButtonChecked(ID_TB_WORDWRAP, (textType.WordWrap))
                            End If
                        ElseIf TypeOf .CellType Is FarPoint.Win.Spread.CellType.GeneralCellType Then
                            tbButtonChecked(ID_TB_CELLTYPE_GENERAL, True)
                            ' For general cells only WordWrap is read; the multiline button is
                            ' left as it was.
                            Dim generalType As FarPoint.Win.Spread.CellType.GeneralCellType = CType(.CellType, FarPoint.Win.Spread.CellType.GeneralCellType)
                            If generalType Is Nothing Then
                                tbButtonChecked(ID_TB_WORDWRAP, False)
                            Else
                                tbButtonChecked(ID_TB_WORDWRAP, (generalType.WordWrap))
                            End If
                        Else
                            ' Passing False for the picture ID clears every cell-type button,
                            ' because the picture branch of tbButtonChecked also forces the other
                            ' four types to False.
                            tbButtonChecked(ID_TB_CELLTYPE_PICTURE, False)
                            tbButtonChecked(ID_TB_MULTILINE, False)
                            tbButtonChecked(ID_TB_WORDWRAP, False)
                        End If
                        'Mise à jour de la statusbar
                        lblCoor.Text = GetCellCoor(Col + 1, Row + 1)
                        ' The coordinate label above takes 1-based values, hence the +1 on both
                        ' indices; zoom is shown as a percentage, so ZoomFactor 1.5 gives "150%".
                        lblZoom.Text = (Me.sprd.ZoomFactor * 100).ToString & "%"
                    End With
                End If
            End With
        Catch ex As Exception
            ' Reports the exception with this method's name as the caption and returns normally to
            ' the caller.
            MessageBox.Show(ex.Message, "InitToolbarFromSpread", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the cell-reference label from a 1-based column X and row Y. X-1 is split into a
    ''' remainder and a quotient on base ID_TB_BORDERNONE, and each part becomes a character code
    ''' offset by ID_TB_PREVIEW. With N = ID_TB_BORDERNONE and P = ID_TB_PREVIEW, X = N+2 gives
    ''' remainder 1 and quotient 1, so the result is Chr(P) &amp; Chr(P+1) followed by Y.
    ''' </summary>
    Private Function GetCellCoor(ByVal X As Integer, ByVal Y As Integer) As String
        Dim i As Integer
        i = (X - 1) Mod ID_TB_BORDERNONE
        GetCellCoor = Chr(i + ID_TB_PREVIEW)
        i = (X - 1) \ ID_TB_BORDERNONE
        ' The quotient is used one-based, so quotient 1 maps to offset 0; with quotient 0 (X up to
        ' N) no leading character is added, and at most two characters come before the row number.
        If i > 0 Then GetCellCoor = Chr(i - 1 + ID_TB_PREVIEW) & GetCellCoor
        GetCellCoor = GetCellCoor & Y.ToString
    End Function
#End Region
#Region "Menu/Toolbar"
    ''' <summary>
    ''' Sets one toolbar state in two places at once: the mtToolBar field that DispatchTB reads for
    ''' toggles, and the Checked mark of the matching button. IDs not listed leave everything
    ''' unchanged.
    ''' </summary>
    Private Sub tbButtonChecked(ByVal liBtn As Long, ByVal lbEtat As Boolean)
        Select Case liBtn
            Case ID_TB_BOLD
                mtToolBar.FontBold = lbEtat
                tb_bold.Checked = lbEtat
            Case ID_TB_ITALIC
                mtToolBar.FontItalic = lbEtat
                tb_italic.Checked = lbEtat
            Case ID_TB_UNDERLINE
                mtToolBar.FontUnderline = lbEtat
                tb_underline.Checked = lbEtat
            Case ID_TB_STRIKETHRU
                mtToolBar.FontStrikeThru = lbEtat
                tb_strikethrough.Checked = lbEtat
            ' Horizontal alignment buttons are exclusive. Center with False falls back to Left,
            ' Left with False checks Right, and Right with False checks Left. Example:
            ' (ID_TB_ALIGNHRIGHT, True) leaves only Right checked.
            Case ID_TB_ALIGNHCENTER
                mtToolBar.AlignHLeft = Not lbEtat
                mtToolBar.AlignHCenter = lbEtat
                mtToolBar.AlignHRight = False
                tb_alignleft.Checked = Not lbEtat
                tb_centerh.Checked = lbEtat
                tb_alignright.Checked = False
            Case ID_TB_ALIGNHLEFT
                mtToolBar.AlignHLeft = lbEtat
                mtToolBar.AlignHCenter = False
                mtToolBar.AlignHRight = Not lbEtat
                tb_alignleft.Checked = lbEtat
                tb_centerh.Checked = False
                tb_alignright.Checked = Not lbEtat
            Case ID_TB_ALIGNHRIGHT
                mtToolBar.AlignHLeft = Not lbEtat
                mtToolBar.AlignHCenter = False
                mtToolBar.AlignHRight = lbEtat
                tb_alignleft.Checked = Not lbEtat
                tb_centerh.Checked = False
                tb_alignright.Checked = lbEtat
            ' Same pattern vertically: Top is the fallback when Center or Bottom is passed False,
            ' and Bottom is the fallback when Top is passed False.
            Case ID_TB_ALIGNVCENTER
                mtToolBar.AlignVTop = Not lbEtat
                mtToolBar.AlignVCenter = lbEtat
                mtToolBar.AlignVBottom = False
                tb_aligntop.Checked = Not lbEtat
                tb_centerv.Checked = lbEtat
                tb_alignbottom.Checked = False
            Case ID_TB_ALIGNVTOP
                mtToolBar.AlignVTop = lbEtat
                mtToolBar.AlignVCenter = False
                mtToolBar.AlignVBottom = Not lbEtat
                tb_aligntop.Checked = lbEtat
                tb_centerv.Checked = False
                tb_alignbottom.Checked = Not lbEtat
            Case ID_TB_ALIGNVBOTTOM
                mtToolBar.AlignVTop = Not lbEtat
                mtToolBar.AlignVCenter = False
                mtToolBar.AlignVBottom = lbEtat
                tb_aligntop.Checked = Not lbEtat
                tb_centerv.Checked = False
                tb_alignbottom.Checked = lbEtat
            Case ID_TB_MULTILINE
                mtToolBar.MultiLine = lbEtat
                tb_multiline.Checked = lbEtat
            Case ID_TB_WORDWRAP
                mtToolBar.WordWrap = lbEtat
                tb_breakline.Checked = lbEtat
            Case ID_TB_SPAN
                mtToolBar.Span = lbEtat
                tb_merge.Checked = lbEtat
            ' Each cell-type case clears the other four types, so passing False clears all five.
            ' The image-attach button is enabled only while the picture type is selected.
            Case ID_TB_CELLTYPE_PICTURE
                mtToolBar.CTPicture = lbEtat
                mtToolBar.CTDate = False
                mtToolBar.CTNumber = False
                mtToolBar.CTText = False
                mtToolBar.CTGeneral = False
                tb_celltype_image.Checked = lbEtat
                tb_attach_image.Enabled = lbEtat
                tb_celltype_date.Checked = False
                tb_celltype_number.Checked = False
                tb_celltype_text.Checked = False
                tb_celltype_general.Checked = False
            Case ID_TB_CELLTYPE_DATE
                mtToolBar.CTPicture = False
                mtToolBar.CTDate = lbEtat
                mtToolBar.CTNumber = False
                mtToolBar.CTText = False
                mtToolBar.CTGeneral = False
                tb_celltype_image.Checked = False
                tb_attach_image.Enabled = False
                tb_celltype_date.Checked = lbEtat
                tb_celltype_number.Checked = False
                tb_celltype_text.Checked = False
                tb_celltype_general.Checked = False
            Case ID_TB_CELLTYPE_NUMBER
                mtToolBar.CTPicture = False
                mtToolBar.CTDate = False
                mtToolBar.CTNumber = lbEtat
                mtToolBar.CTText = False
                mtToolBar.CTGeneral = False
                tb_celltype_image.Checked = False
                tb_attach_image.Enabled = False
                tb_celltype_date.Checked = False
                tb_celltype_number.Checked = lbEtat
                tb_celltype_text.Checked = False
                tb_celltype_general.Checked = False
            Case ID_TB_CELLTYPE_EDIT
                mtToolBar.CTPicture = False
                mtToolBar.CTDate = False
                mtToolBar.CTNumber = False
                mtToolBar.CTText = lbEtat
                mtToolBar.CTGeneral = False
                tb_celltype_image.Checked = False
                tb_attach_image.Enabled = False
                tb_celltype_date.Checked = False
                tb_celltype_number.Checked = False
                tb_celltype_text.Checked = lbEtat
                tb_celltype_general.Checked = False
            Case ID_TB_CELLTYPE_GENERAL
                mtToolBar.CTPicture = False
                mtToolBar.CTDate = False
                mtToolBar.CTNumber = False
                mtToolBar.CTText = False
                mtToolBar.CTGeneral = lbEtat
                tb_celltype_image.Checked = False
                tb_attach_image.Enabled = False
                tb_celltype_date.Checked = False
                tb_celltype_number.Checked = False
                tb_celltype_text.Checked = False
                tb_celltype_general.Checked = lbEtat
            Case ID_TB_PAGEBREAK
                mtToolBar.PageBreak = lbEtat
                tb_pagebreak.Checked = lbEtat
            ' mtToolBar.Orientation is True for portrait and False for landscape; in both cases
            ' the two buttons get opposite checks.
            Case ID_TB_ORIENTATIONPAYSAGE
                mtToolBar.Orientation = Not lbEtat
                tb_landscape.Checked = lbEtat
                tb_portrait.Checked = Not lbEtat
            Case ID_TB_ORIENTATIONPORTRAIT
                mtToolBar.Orientation = lbEtat
                tb_landscape.Checked = Not lbEtat
                tb_portrait.Checked = lbEtat
            ' The four print-centering IDs set Centering None, Horizontal, Vertical and Both in
            ' that order. The dropdown copies the chosen item's image and PrintAlign2 is set
            ' whatever lbEtat is, so only the item checks depend on it.
            Case ID_TB_PRINTALIGNTOPLEFT
                mtToolBar.PrintAlign2 = FarPoint.Win.Spread.Centering.None
                tb_print_align.Image = tb_print_align_top_left.Image
                tb_print_align_top_left.Checked = lbEtat
                tb_print_align_top_center.Checked = False
                tb_print_align_center_left.Checked = False
                tb_print_align_center.Checked = False
            Case ID_TB_PRINTALIGNTOPRIGHT
                mtToolBar.PrintAlign2 = FarPoint.Win.Spread.Centering.Horizontal
                tb_print_align.Image = tb_print_align_top_center.Image
                tb_print_align_top_left.Checked = False
                tb_print_align_top_center.Checked = lbEtat
                tb_print_align_center_left.Checked = False
                tb_print_align_center.Checked = False
            Case ID_TB_PRINTALIGNBOTTOMLEFT
                mtToolBar.PrintAlign2 = FarPoint.Win.Spread.Centering.Vertical
                tb_print_align.Image = tb_print_align_center_left.Image
                tb_print_align_top_left.Checked = False
                tb_print_align_top_center.Checked = False
                tb_print_align_center_left.Checked = lbEtat
                tb_print_align_center.Checked = False
            Case ID_TB_PRINTALIGNBOTTOMRIGHT
                mtToolBar.PrintAlign2 = FarPoint.Win.Spread.Centering.Both
                tb_print_align.Image = tb_print_align_center.Image
                tb_print_align_top_left.Checked = False
                tb_print_align_top_center.Checked = False
                tb_print_align_center_left.Checked = False
                tb_print_align_center.Checked = lbEtat
        End Select
    End Sub

    ''' <summary>
    ''' Executes toolbar command Index. The index is stored in mlF4LastAction before dispatch and
    ''' set to -1 if the command throws; errors go to mdlErreur.ErrAffiche instead of propagating.
    ''' Unknown indices do nothing but are still recorded.
    ''' </summary>
    Private Sub DispatchTB(ByVal Index As Integer)
        Try
            mlF4LastAction = Index
            Select Case Index
                Case 0
                    Clear()
                Case 4
                    FormatPainter(False)
                Case 5
                    FormatPainter(True)
                Case 6
                    GridSize()
                Case 8
                    ' Each press steps the horizontal line colour Black, DarkGray, Gainsboro,
                    ' WhiteSmoke, then hidden (None, White); hidden or any other colour restarts
                    ' at Black. Example: two presses from Gainsboro give WhiteSmoke, then no
                    ' lines.
                    Select Case sprd.ActiveSheet.HorizontalGridLine.Color
                        Case Color.Black
                            sprd.ActiveSheet.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, Color.DarkGray)
                        Case Color.DarkGray
                            sprd.ActiveSheet.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, Color.Gainsboro)
                        Case Color.Gainsboro
                            sprd.ActiveSheet.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, Color.WhiteSmoke)
                        Case Color.WhiteSmoke
                            sprd.ActiveSheet.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None, Color.White)
                        Case Else
                            sprd.ActiveSheet.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, Color.Black)
                    End Select
                Case 7
                    ' Same cycle for vertical lines, driven by the vertical line's current colour.
                    Select Case sprd.ActiveSheet.VerticalGridLine.Color
                        Case Color.Black
                            sprd.ActiveSheet.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, Color.DarkGray)
                        Case Color.DarkGray
                            sprd.ActiveSheet.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, Color.Gainsboro)
                        Case Color.Gainsboro
                            sprd.ActiveSheet.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, Color.WhiteSmoke)
                        Case Color.WhiteSmoke
                            sprd.ActiveSheet.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None, Color.White)
                        Case Else
                            sprd.ActiveSheet.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, Color.Black)
                    End Select
                ' ajoutLigneColonne takes its own codes: 0 for ID_TB_ADDCOL, 2 for index 16, 1 for
                ' ID_TB_ADDROW and 3 for ID_TB_DELROW.
                Case ID_TB_ADDCOL
                    ajoutLigneColonne(0)
                Case 16
                    ajoutLigneColonne(2)
                Case ID_TB_ADDROW
                    ajoutLigneColonne(1)
                Case ID_TB_DELROW
                    ajoutLigneColonne(3)
                Case ID_TB_BORDERLEFT
                    Bordure(E_Border.borderleft)
                Case ID_TB_BORDERRIGHT
                    Bordure(E_Border.borderright)
                Case ID_TB_BORDERTOP
                    Bordure(E_Border.bordertop)
                Case ID_TB_BORDERBOTTOM
                    Bordure(E_Border.borderbottom)
                Case ID_TB_BORDEROUTER
                    Bordure(E_Border.borderouter)
                Case ID_TB_BORDERINNER
                    Bordure(E_Border.borderinner)
                Case ID_TB_BORDERNONE
                    Bordure(E_Border.bordernone)
                Case ID_TB_FONTNAME
                    ' The font name comes from the combo's selected item, not from its typed text.
                    Police(cboFont.GetItemText(cboFont.SelectedItem))
                Case ID_TB_FONTSIZE
                    ' CSng throws on text that is not a number; the Catch below then reports it
                    ' and clears mlF4LastAction.
                    Police(CSng(cboSize.Text))
                Case ID_TB_BOLD
                    ' Style toggles flip the stored state and the button first, then apply the
                    ' style through Police.
                    tbButtonChecked(Index, Not mtToolBar.FontBold)
                    Police(FontStyle.Bold)
                Case ID_TB_ITALIC
                    tbButtonChecked(Index, Not mtToolBar.FontItalic)
                    Police(FontStyle.Italic)
                Case ID_TB_UNDERLINE
                    tbButtonChecked(Index, Not mtToolBar.FontUnderline)
                    Police(FontStyle.Underline)
                Case ID_TB_STRIKETHRU
                    tbButtonChecked(Index, Not mtToolBar.FontStrikeThru)
                    Police(FontStyle.Strikeout)
                Case ID_TB_ORIENTATIONFONT
                    TextOrient()
                Case ID_TB_COLCELL
                    CellBackColor(tb_backcolor.Color)
                Case ID_TB_COLFONT
                    CellForeColor(tb_forecolor.Color)
                Case ID_TB_ALIGNHLEFT
                    AlignementH(CellHorizontalAlignment.Left)
                Case ID_TB_ALIGNHCENTER
                    AlignementH(CellHorizontalAlignment.Center)
                Case ID_TB_ALIGNHRIGHT
                    AlignementH(CellHorizontalAlignment.Right)
                Case ID_TB_ALIGNHJUSTIFY
                    AlignementH(CellHorizontalAlignment.Justify)
                Case ID_TB_ALIGNVTOP
                    AlignementV(CellVerticalAlignment.Top)
                Case ID_TB_ALIGNVCENTER
                    AlignementV(CellVerticalAlignment.Center)
                Case ID_TB_ALIGNVBOTTOM
                    AlignementV(CellVerticalAlignment.Bottom)
                Case ID_TB_ALIGNVJUSTIFY
                    AlignementV(CellVerticalAlignment.Justify)
                Case ID_TB_CELLTYPE_PICTURE
                    CellPicture()
                Case ID_TB_PICLOAD
                    PictureLoad()
                Case ID_TB_SPAN
                    SpanCell()
                Case ID_TB_MULTILINE
                    ' Multiline and word wrap follow the same order as the font styles: the
                    ' toolbar state is flipped first, then applied.
                    tbButtonChecked(Index, Not mtToolBar.MultiLine)
                    Multiline()
                Case ID_TB_WORDWRAP
                    tbButtonChecked(Index, Not mtToolBar.WordWrap)
                    WordWrap()
                Case ID_TB_LARGEUR_APP
                    ' The first flag passed to RowColHeightWidth is True for the height commands
                    ' and False for width; the second is True for the _MEM variants and False for
                    ' _APP.
                    RowColHeightWidth(False, False)
                Case ID_TB_HAUTEUR_APP
                    RowColHeightWidth(True, False)
                Case ID_TB_LARGEUR_MEM
                    RowColHeightWidth(False, True)
                Case ID_TB_HAUTEUR_MEM
                    RowColHeightWidth(True, True)
                Case ID_TB_PAGEBREAK
                    ' Both calls use Not mtToolBar.PageBreak as read at call time, so they pass
                    ' the same value unless PageBreak itself changes mtToolBar.
                    PageBreak(Not mtToolBar.PageBreak)
                    tbButtonChecked(Index, Not mtToolBar.PageBreak)
                Case ID_TB_PAGESETUP
                    ' ParamQB prepares the shared DescG.Onglets(1).D.QB settings for this action
                    ' before the modal FSERVIC2 dialog opens; the dialog is owned by DescG.Frm and
                    ' the reference is dropped once it closes.
                    ParamQB(Index)
                    With DescG.Onglets(1).D.QB
                        .DepuisOnglet = False
                        .frm = New FSERVIC2(Branche)
                        .frm.ShowDialog(DescG.Frm)
                        .frm = Nothing
                    End With
                Case ID_TB_ORIENTATIONPAYSAGE, ID_TB_ORIENTATIONPORTRAIT
                    ' After PageOrientation the clicked button is checked, which also unchecks the
                    ' other orientation through tbButtonChecked.
                    PageOrientation(Index)
                    tbButtonChecked(Index, True)
                Case ID_TB_CELLTYPE_GENERAL
                    CellGeneral()
                ' Date, number and text types go through the same dialog path as page setup
                ' instead of being applied here; only the general type is applied directly.
                Case ID_TB_CELLTYPE_DATE, ID_TB_CELLTYPE_NUMBER, ID_TB_CELLTYPE_EDIT
                    ParamQB(Index)
                    With DescG.Onglets(1).D.QB
                        .DepuisOnglet = False
                        .frm = New FSERVIC2(Branche)
                        .frm.ShowDialog(DescG.Frm)
                        .frm = Nothing
                    End With
                ' The range match relies on the four print-alignment IDs forming a numeric range;
                ' the inner Select picks the exact one, so an ID inside the range that is not
                ' listed does nothing.
                Case ID_TB_PRINTALIGNTOPLEFT To ID_TB_PRINTALIGNBOTTOMRIGHT
                    Select Case Index
                        Case ID_TB_PRINTALIGNTOPLEFT
                            sprd.ActiveSheet.PrintInfo.Centering = Centering.None
                            tbButtonChecked(ID_TB_PRINTALIGNTOPLEFT, True)
                        Case ID_TB_PRINTALIGNTOPRIGHT
                            sprd.ActiveSheet.PrintInfo.Centering = Centering.Horizontal
                            tbButtonChecked(ID_TB_PRINTALIGNTOPRIGHT, True)
                        Case ID_TB_PRINTALIGNBOTTOMLEFT
                            sprd.ActiveSheet.PrintInfo.Centering = Centering.Vertical
                            tbButtonChecked(ID_TB_PRINTALIGNBOTTOMLEFT, True)
                        Case ID_TB_PRINTALIGNBOTTOMRIGHT
                            sprd.ActiveSheet.PrintInfo.Centering = Centering.Both
                            tbButtonChecked(ID_TB_PRINTALIGNBOTTOMRIGHT, True)
                    End Select
            End Select
        Catch ex As Exception
            ' Resets the recorded action so a failed command is not kept as the last one.
            mlF4LastAction = -1
            mdlErreur.ErrAffiche(NOM_MODULE, "DispatchTB", ex)
        End Try
    End Sub
#End Region
End Class
