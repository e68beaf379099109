' Applies cell types, print margins, fonts, text orientation, wrapping, alignment, sizes and
' clearing to every range selected in the sheet sprd. Parameter dialogs work in two steps: ParamQB
' fills the QB context of tab 1 with field names, labels and defaults, then
' Z_QuickControlerAvantCreation reads the edited values back by row index from that context's
' sprdChamps sheet, so the field order in both must match. Each selection loop first passes its
' range through SelectionCorrection to give whole-row or whole-column selections real bounds. Many
' commands then hand the first range's row and column to InitToolbarFromSpread. Option Compare
' Text makes string comparisons here case-insensitive.
Option Compare Text

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType

Partial Public Class FEDIT001
    Inherits FBASE001

    '============================================================================

    '============================================================================
    Private Sub ParamQB(ByVal ID_TB As Integer)

        ' Prepares the parameter dialog for the toolbar command ID_TB by rebuilding the QB context
        ' of tab 1. Champs and Libelles are comma lists, and each later ZX_InitFenetreQB call
        ' supplies the input type and default for the field at the same position.
        ' Z_QuickControlerAvantCreation reads those fields back as rows 0, 1, 2, 3 of sprdChamps.
        With DescG.Onglets(1).D
            Select Case ID_TB
            Case ID_TB_CELLTYPE_EDIT, ID_TB_CELLTYPE_DATE, ID_TB_CELLTYPE_NUMBER
                ' The three cell-type commands share one dialog layout, chosen by miCellType
                ' rather than by the button pressed; a cell type not listed leaves .QB as it was.
                Select Case miCellType
                Case E_CellType.CT_DATETIME, E_CellType.CT_DATE
                    .QB = Nothing
                    .QB = New T_ContexteQB
                    With .QB
                        .Champs = "FORMDATE"
                        .Libelles = Trad("Format de la date")
                    End With
                    ' The combo list alternates code and label; the codes 0 to 4 are the strings
                    ' matched back to DateTimeFormat values when the dialog closes, and "0" is the
                    ' default.
                    ZX_InitFenetreQB(.QB, E_CellType.CT_COMBO, Trad("0,Format court,1,Format long,2,Format court avec heures,3,Format long avec heures,4,Heure seulement", True), "0", True)
                Case E_CellType.CT_INT
                    .QB = Nothing
                    .QB = New T_ContexteQB
                    With .QB
                        ' Field order here fixes the rows read back later: row 0 maximum, row 1
                        ' minimum, row 2 decimal places, row 3 leading zero.
                        .Champs = "MAXI,MINI,NOMBDECI,LEADZERO"
                        .Libelles = Trad("Maximum,Minimum,Nbre de décimales,Zéro non significatif")
                    End With
                    ZX_InitFenetreQB(.QB, E_CellType.CT_AMOUNT, "", "9999999.99", True)
                    ZX_InitFenetreQB(.QB, E_CellType.CT_AMOUNT, "", "-9999999.99", True)
                    ' The code -1 is the default decimal setting and is passed through unchanged
                    ' as DecimalPlaces when the dialog closes; the codes 0 to 5 give that many
                    ' decimals.
                    ZX_InitFenetreQB(.QB, E_CellType.CT_COMBO, "-1,Toutes,0,0,1,1,2,2,3,3,4,4,5,5", "-1", True)
                    ZX_InitFenetreQB(.QB, E_CellType.CT_CHECK, "", "0", True)
                Case E_CellType.CT_EDIT
                    .QB = Nothing
                    .QB = New T_ContexteQB
                    With .QB
                        ' Row 0 is the casing code (0, 1 or 2), row 1 the maximum length with a
                        ' default of 255, and rows 2 and 3 the two check boxes, read back with
                        ' CBool.
                        .Champs = "CHARCASE,LONGMAXI,MULTLINE,WORDWRAP"
                        .Libelles = Trad("Casse,Longueur maximale,Multiline,WordWrap")
                    End With
                    ZX_InitFenetreQB(.QB, E_CellType.CT_COMBO, Trad("0,Normal,1,Upper,2,Lower", True), "0", True)
                    ZX_InitFenetreQB(.QB, E_CellType.CT_INT, "", "255", True)
                    ZX_InitFenetreQB(.QB, E_CellType.CT_CHECK, "", "0", True)
                    ZX_InitFenetreQB(.QB, E_CellType.CT_CHECK, "", "0", True)
                End Select
            ' Margins are read from the active sheet's PrintInfo so the dialog opens on the
            ' current values.
            Case ID_TB_PAGESETUP
                .QB = Nothing
                .QB = New T_ContexteQB
                With .QB
                    .Champs = "HAUT,BAS,GAUCHE,DROITE"
                    .Libelles = Trad("Haut (en cm),Bas,Gauche,Droite")
                End With
                Dim oPrintInfo As FarPoint.Win.Spread.PrintInfo = sprd.ActiveSheet.PrintInfo
                ' Each stored margin is divided by 40 for display, and
                ' Z_QuickControlerAvantCreation multiplies by 40 when storing, so the two steps
                ' are inverse: a stored Top of 80 shows as 2 and comes back as 80.
                ZX_InitFenetreQB(.QB, E_CellType.CT_AMOUNT, "", (oPrintInfo.Margin.Top / 40).ToString, True)
                ZX_InitFenetreQB(.QB, E_CellType.CT_AMOUNT, "", (oPrintInfo.Margin.Bottom / 40).ToString, True)
                ZX_InitFenetreQB(.QB, E_CellType.CT_AMOUNT, "", (oPrintInfo.Margin.Left / 40).ToString, True)
                ZX_InitFenetreQB(.QB, E_CellType.CT_AMOUNT, "", (oPrintInfo.Margin.Right / 40).ToString, True)
                oPrintInfo = Nothing
            End Select
        End With

    End Sub

    '============================================================================
    Protected Overrides Sub Z_QuickControlerAvantCreation()

        ' TestsOK is cleared first and set only at the end, so any exception caught below leaves
        ' it False.
        Try
            DescS.TestsOK = False

            ' Dialog values are applied only when tab 1 is current; mlF4LastAction tells which
            ' dialog was open.
            If DescG.OngletCourant = 1 Then
                Select Case mlF4LastAction
                Case ID_TB_PAGESETUP
                    Dim oPrintInfo As FarPoint.Win.Spread.PrintInfo = sprd.ActiveSheet.PrintInfo
                    ' Rows of this sheet follow the ParamQB order HAUT, BAS, GAUCHE, DROITE, which
                    ' is why Top reads row 0, Bottom row 1, Left row 2 and Right row 3.
                    Dim oSheet As FarPoint.Win.Spread.SheetView = DescG.Onglets(1).D.QB.frm.sprdChamps.ActiveSheet
                        ' Val takes the leading number of the text and CInt rounds the product:
                        ' "2.5" gives 100 and an empty cell gives 0; header and footer margins are
                        ' always set to 0.
                        oPrintInfo.Margin = New PrintMargin With {
                            .Left = CInt(Val(oSheet.GetValue(2, 0)) * 40),
                            .Top = CInt(Val(oSheet.GetValue(0, 0)) * 40),
                            .Right = CInt(Val(oSheet.GetValue(3, 0)) * 40),
                            .Bottom = CInt(Val(oSheet.GetValue(1, 0)) * 40),
                            .Header = 0,
                            .Footer = 0
                        }
                    ' The edited PrintInfo object is assigned back to the active sheet.
                    sprd.ActiveSheet.PrintInfo = oPrintInfo
                ' This list must stay the same as the cell-type case in ParamQB.
                Case ID_TB_CELLTYPE_EDIT, ID_TB_CELLTYPE_DATE, ID_TB_CELLTYPE_NUMBER
                    ' P1 and P2 keep -2 until the first selected range supplies its column and
                    ' row; with no selection at all, -2 and -2 reach InitToolbarFromSpread.
                    Dim P1 As Integer = -2
                    Dim P2 As Integer = -2
                    Dim ocelltype As ICellType

                    Select Case miCellType
                    Case E_CellType.CT_DATETIME, E_CellType.CT_DATE
                        Dim format As DateTimeFormat
                        ' Only the codes "1" to "4" pick a specific format; "0" and any other text
                        ' fall to ShortDate.
                        Select Case DescG.Onglets(1).D.QB.frm.sprdChamps.ActiveSheet.GetValue(0, 0).ToString
                        Case "1"
                            format = DateTimeFormat.LongDate
                        Case "2"
                            format = DateTimeFormat.ShortDateWithTime
                        Case "3"
                            format = DateTimeFormat.LongDateWithTime
                        Case "4"
                            format = DateTimeFormat.TimeOnly
                        Case Else
                            format = DateTimeFormat.ShortDate
                        End Select
                        ' One DateTimeCellType instance is built and assigned to every selected
                        ' range, with date limits and separator taken from the MIN_DATE, MAX_DATE
                        ' and SEPARATEUR_DATE constants.
                        Dim celltype As New DateTimeCellType() With {
                            .DateTimeFormat = format,
                            .MinimumDate = CDate(MIN_DATE),
                            .MaximumDate = CDate(MAX_DATE),
                            .DateSeparator = SEPARATEUR_DATE
                        }
                        With sprd.ActiveSheet
                            ' Each range covers Row to Row + RowCount - 1; for example Row 2 and
                            ' RowCount 3 cover rows 2 to 4, with the same arithmetic for columns.
                            For Each Selection In .GetSelections
                                Selection = SelectionCorrection(Selection)
                                If P1 = -2 Then
                                    P1 = Selection.Column
                                    P2 = Selection.Row
                                End If

                                '------ Attribution du type de la cellule 
                                .Cells(Selection.Row, Selection.Column, Selection.Row + Selection.RowCount - 1, Selection.Column + Selection.ColumnCount - 1).CellType = celltype

                            Next Selection
                        End With

                    Case E_CellType.CT_INT
                        With DescG.Onglets(1).D.QB.frm.sprdChamps.ActiveSheet
                            ' GetText results are converted implicitly to Double and Integer, so
                            ' text that is not numeric raises an exception and ends in the catch
                            ' block.
                            Dim max As Double = .GetText(0, 0)
                            Dim min As Double = .GetText(1, 0)
                            ' The decimal combo stores codes, so "-1" and "0" to "5" are parsed
                            ' straight into DecimalPlaces.
                            Dim decimalplaces As Integer = .GetValue(2, 0).ToString
                            ' The check box text is compared to "True"; under Option Compare Text,
                            ' "true" also matches.
                            Dim leadzero As LeadingZero = If(.GetText(3, 0) = "True", LeadingZero.Yes, LeadingZero.No)
                            ' The decimal separator is fixed to "." regardless of culture, and the
                            ' min and max values come directly from dialog rows 1 and 0.
                            Dim celltype As New NumberCellType With {
                               .DecimalPlaces = decimalplaces,
                               .DecimalSeparator = ".",
                                .LeadingZero = leadzero,
                                .MaximumValue = max,
                                .MinimumValue = min
                            }
                            With sprd.ActiveSheet
                                For Each Selection In .GetSelections
                                    Selection = SelectionCorrection(Selection)
                                    If P1 = -2 Then
                                        P1 = Selection.Column
                                        P2 = Selection.Row
                                    End If

                                    '------ Attribution du type de la cellule 
                                    .Cells(Selection.Row, Selection.Column, Selection.Row + Selection.RowCount - 1, Selection.Column + Selection.ColumnCount - 1).CellType = celltype
                                Next Selection
                            End With
                        End With

                    Case E_CellType.CT_EDIT
                        With DescG.Onglets(1).D.QB.frm.sprdChamps.ActiveSheet

                            Dim casechar As CharacterCasing
                            ' Casing codes follow the ParamQB combo: "1" Upper, "2" Lower,
                            ' anything else Normal.
                            Select Case .GetValue(0, 0).ToString
                            Case "1"
                                casechar = CharacterCasing.Upper
                            Case "2"
                                casechar = CharacterCasing.Lower
                            Case Else
                                casechar = CharacterCasing.Normal
                            End Select
                            Dim length As Integer = .GetText(1, 0)
                            ' CBool converts the check box text, so "True" and "False" work; other
                            ' text throws and is caught below.
                            Dim bMultiline As Boolean = CBool(.GetText(2, 0))
                            Dim bWordWrap As Boolean = CBool(.GetText(3, 0))
                            Dim celltype As New FarPoint.Win.Spread.CellType.TextCellType With {
                                .MaxLength = length,
                                .Multiline = bMultiline,
                                .WordWrap = bWordWrap,
                                .CharacterCasing = casechar,
                                .TextOrientation = FarPoint.Win.TextOrientation.Horizontal
                            }
                            ' Only this branch sets ocelltype; the loop below assigns that single
                            ' instance to all selected ranges.
                            ocelltype = celltype
                        End With

                        With sprd.ActiveSheet
                            For Each Selection In .GetSelections

                                Selection = SelectionCorrection(Selection)
                                If P1 = -2 Then
                                    P1 = Selection.Column
                                    P2 = Selection.Row
                                End If

                                '------ Attribution du type de la cellule 
                                .Cells(Selection.Row, Selection.Column, Selection.Row + Selection.RowCount - 1, Selection.Column + Selection.ColumnCount - 1).CellType = ocelltype
                            Next Selection
                        End With
                    End Select

                    ' Called after any of the three cell-type branches so the toolbar reflects the
                    ' first selected cell, given row first and column second; the page-setup
                    ' branch does not call it.
                    InitToolbarFromSpread(P2, P1)
                End Select

            End If

            ' Set whenever no exception occurred, even when tab 1 was not current.
            DescG.Onglets(1).D.QB.DepuisOnglet = True

            DescS.TestsOK = True

        Catch ex As Exception
            ' The exception is passed to ErrEmpile with NOM_MODULE and the method name; TestsOK
            ' stays False.
            ErrEmpile(NOM_MODULE, "Z_QuickControlerAvantCreation", ex)
        End Try

    End Sub

    '============================================================================
    Private Function SelectionCorrection(ByVal Selection As CellRange) As CellRange
        ' Row -1 marks a selection spanning all rows and becomes Row 0 with RowCount equal to the
        ' sheet's RowCount; a Column of -1 is widened to all columns the same way. The loops that
        ' follow rely on this to avoid indexing from -1.
        If Selection.Row = -1 Then
            Selection.Row = 0
            Selection.RowCount = sprd.ActiveSheet.RowCount
        End If
        If Selection.Column = -1 Then
            Selection.Column = 0
            Selection.ColumnCount = sprd.ActiveSheet.ColumnCount
        End If
        Return Selection
    End Function


    '============================================================================
    Private Sub RowColHeightWidth(ByVal bRow As Boolean, ByVal bMemorize As Boolean)
        ' With bMemorize True, stores the active row's height or active column's width. With it
        ' False, copies that stored value onto every row or column touched by each selected range.
        Dim i As Integer
        If bRow = True Then
            If bMemorize = True Then
                mdF6RowHeight = sprd.ActiveSheet.GetRowHeight(sprd.ActiveSheet.ActiveRowIndex)
            Else
                ' A stored value of -1 or less skips the copy, so a paste before any memorize
                ' changes nothing.
                If mdF6RowHeight > -1 Then
                    For Each Selection In sprd.ActiveSheet.GetSelections
                        Selection = SelectionCorrection(Selection)
                        ' Every row of each range gets the height, so overlapping ranges simply
                        ' set the same rows twice.
                        For i = Selection.Row To Selection.Row + Selection.RowCount - 1
                            sprd.ActiveSheet.SetRowHeight(i, mdF6RowHeight)
                        Next i
                    Next Selection
                End If
            End If
        Else
            If bMemorize = True Then
                mdF7ColWidth = sprd.ActiveSheet.GetColumnWidth(sprd.ActiveSheet.ActiveColumnIndex)
            Else
                If mdF7ColWidth > -1 Then
                    For Each Selection In sprd.ActiveSheet.GetSelections
                        Selection = SelectionCorrection(Selection)
                        For i = Selection.Column To Selection.Column + Selection.ColumnCount - 1
                            sprd.ActiveSheet.SetColumnWidth(i, mdF7ColWidth)
                        Next i
                    Next Selection
                End If
            End If
        End If
    End Sub


    '============================================================================
    Private Overloads Sub Clear(ByVal selection As CellRange, ByVal bRow As Boolean)
        ' Replaces the current selection with full rows or full columns covering the given range,
        ' then clears them through Clear(); the sheet's selection stays widened afterwards.
        With sprd.ActiveSheet
            .ClearSelection()
            If bRow = True Then
                ' For rows, the range keeps its rows and spans every column; for columns, it keeps
                ' its columns and spans every row.
                .AddSelection(selection.Row, 0, selection.RowCount, .ColumnCount)
            Else
                .AddSelection(0, selection.Column, .RowCount, selection.ColumnCount)
            End If
        End With
        Clear()
    End Sub

    '============================================================================
    Private Overloads Sub Clear()
        ' P1 and P2 record the first range's column and row for InitToolbarFromSpread, as in the
        ' other commands.
        Dim P1 As Integer = -2
        Dim P2 As Integer = -2

        With sprd.ActiveSheet
            For Each Selection In .GetSelections
                Selection = SelectionCorrection(Selection)
                If P1 = -2 Then
                    P1 = Selection.Column
                    P2 = Selection.Row
                End If

                ' Resets each selected range to a plain state: general cell type, no formula, no
                ' text, Arial 8.25 regular, black on white, no border and centred vertically. The
                ' formula is cleared before the text.
                With .Cells(Selection.Row, Selection.Column, Selection.Row + Selection.RowCount - 1, Selection.Column + Selection.ColumnCount - 1)

                    '------ Raz du type de la cellule
                    .CellType = New GeneralCellType With {
                        .TextRotationAngle = 0,
                        .TextOrientation = FarPoint.Win.TextOrientation.Horizontal,
                        .WordWrap = False,
                        .IsDateFormat = False
                    }

                    '------ Raz de la formule
                    .Formula = ""

                    '------ Raz des textes
                    .Text = ""

                    '------ Raz de la police
                    .Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular)
                    '------ Raz de la couleur du texte
                    .ForeColor = System.Drawing.Color.Black
                    '------ Raz des couleurs de fond
                    .BackColor = System.Drawing.Color.White
                    '------ Suppression des bords
                    .Border = Nothing
                    '------ Raz de l'alignement vertical
                    .VerticalAlignment = CellVerticalAlignment.Center

                End With
            Next Selection
        End With
        InitToolbarFromSpread(P2, P1)
    End Sub

    ''' <summary>
    ''' Assigns one shared GeneralCellType to all selected ranges. Its number format shows 0 decimal
    ''' digits, and it has no rotation, horizontal text, no wrapping and no date formatting.
    ''' </summary>
    Private Sub CellGeneral()

        Dim P1 As Integer = -2
        Dim P2 As Integer = -2
        Dim oGeneralType As New FarPoint.Win.Spread.CellType.GeneralCellType
        oGeneralType.TextRotationAngle = 0
        oGeneralType.TextOrientation = FarPoint.Win.TextOrientation.Horizontal
        oGeneralType.WordWrap = False
        oGeneralType.IsDateFormat = False
        ' NumberDecimalDigits = 0 makes a value such as 12.75 display with no decimals.
        oGeneralType.NumberFormat = New System.Globalization.NumberFormatInfo() With {.NumberDecimalDigits = 0}


        With sprd.ActiveSheet
            For Each Selection In .GetSelections

                Selection = SelectionCorrection(Selection)
                If P1 = -2 Then
                    P1 = Selection.Column
                    P2 = Selection.Row
                End If

                '------ Attribution du type de la cellule 
                .Cells(Selection.Row, Selection.Column, Selection.Row + Selection.RowCount - 1, Selection.Column + Selection.ColumnCount - 1).CellType = oGeneralType
            Next Selection
        End With
        ' The toolbar is refreshed from the first selected cell once all ranges have their new
        ' type.
        InitToolbarFromSpread(P2, P1)

    End Sub


    '============================================================================
    Private Overloads Sub Police(ByVal style As System.Drawing.FontStyle)
        ' Toggles a style bit cell by cell rather than per range, because each cell keeps its own
        ' current font and style.
        Dim P1 As Integer = -2
        Dim P2 As Integer = -2

        With sprd.ActiveSheet
            Dim r As Integer
            Dim c As Integer
            Dim f As System.Drawing.Font
            Dim f2 As System.Drawing.Font

            For Each Selection In .GetSelections
                Selection = SelectionCorrection(Selection)
                If P1 = -2 Then
                    P1 = Selection.Column
                    P2 = Selection.Row
                End If

                For r = Selection.Row To Selection.Row + Selection.RowCount - 1
                    For c = Selection.Column To Selection.Column + Selection.ColumnCount - 1
                        With .Cells(r, c)
                            f = .Font
                            ' A cell with no font of its own gets Arial 8.25 with only the
                            ' requested style.
                            If f Is Nothing Then
                                f2 = New System.Drawing.Font("Arial", 8.25!, style)
                            Else
                                ' Xor flips only the requested bit: a Bold cell given Bold becomes
                                ' Regular, and a Bold cell given Italic becomes Bold plus Italic.
                                ' The font family and size are kept.
                                f2 = New System.Drawing.Font(f.FontFamily.Name, f.Size, f.Style Xor style)
                                f = Nothing
                            End If
                            .Font = f2
                            f2 = Nothing
                        End With
                    Next c
                Next r
            Next Selection
        End With
        InitToolbarFromSpread(P2, P1)
    End Sub

    '============================================================================
    Private Overloads Sub Police(ByVal Size As Single)
        ' Changes only the size of each selected cell's font, keeping family and style; cells with
        ' no font get Arial Regular at that size. The toolbar is not refreshed here.
        With sprd.ActiveSheet
            Dim r As Integer
            Dim c As Integer
            Dim f As System.Drawing.Font
            Dim f2 As System.Drawing.Font

            For Each Selection In .GetSelections
                Selection = SelectionCorrection(Selection)
                For r = Selection.Row To Selection.Row + Selection.RowCount - 1
                    For c = Selection.Column To Selection.Column + Selection.ColumnCount - 1
                        With .Cells(r, c)
                            f = .Font
                            If f Is Nothing Then
                                f2 = New System.Drawing.Font("Arial", Size, System.Drawing.FontStyle.Regular)
                            Else
                                f2 = New System.Drawing.Font(f.FontFamily.Name, Size, f.Style)
                                f = Nothing
                            End If
                            .Font = f2
                            f2 = Nothing
                        End With
                    Next c
                Next r
            Next Selection
        End With
    End Sub

    '============================================================================
    Private Overloads Sub Police(ByVal Nom As String)
        ' Keeps the text before the first ';', so "Verdana;12" gives "Verdana"; Nom must contain
        ' ';', since without it IndexOf returns -1 and Substring throws.
        Nom = Nom.Substring(0, Nom.IndexOf(";"))

        With sprd.ActiveSheet
            Dim r As Integer
            Dim c As Integer
            Dim f As System.Drawing.Font
            Dim f2 As System.Drawing.Font

            For Each Selection In .GetSelections
                Selection = SelectionCorrection(Selection)
                For r = Selection.Row To Selection.Row + Selection.RowCount - 1
                    For c = Selection.Column To Selection.Column + Selection.ColumnCount - 1
                        With .Cells(r, c)
                            f = .Font
                            If f Is Nothing Then
                                ' Cells with no font get the chosen family at 8.25 regular; others
                                ' keep their size and style and only change family.
                                f2 = New System.Drawing.Font(Nom, 8.25!, System.Drawing.FontStyle.Regular)
                            Else
                                f2 = New System.Drawing.Font(Nom, f.Size, f.Style)
                                f = Nothing
                            End If
                            .Font = f2
                            f2 = Nothing
                        End With
                    Next c
                Next r
            Next Selection
        End With
    End Sub


    '============================================================================
    Private Sub TextOrient()
        ' Rotates text orientation one step per call for each non-empty selected cell. The cycle
        ' is Horizontal, VerticalFarEast, Vertical, VerticalRotate90, then back to Horizontal.
        Dim cell As TextCellType
        Dim P1 As Integer = -2
        Dim P2 As Integer = -2

        With sprd.ActiveSheet
            Dim r As Integer
            Dim c As Integer

            For Each Selection In .GetSelections
                Selection = SelectionCorrection(Selection)
                If P1 = -2 Then
                    P1 = Selection.Column
                    P2 = Selection.Row
                End If

                For r = Selection.Row To Selection.Row + Selection.RowCount - 1
                    For c = Selection.Column To Selection.Column + Selection.ColumnCount - 1
                        ' Empty cells are skipped, so their cell type stays as it was.
                        If Not .GetText(r, c).Length > 0 Then Continue For

                        ' A cell whose type is some other kind gives Nothing here, as in Multiline
                        ' and WordWrap.
                        cell = TryCast(.Cells(r, c).CellType, TextCellType)
                        ' A cell with no text type of its own starts at VerticalFarEast, the first
                        ' step of the cycle.
                        If cell Is Nothing Then
                            cell = New TextCellType() With {
                                .TextOrientation = FarPoint.Win.TextOrientation.VerticalFarEast
                            }
                        Else
                            Select Case cell.TextOrientation
                            Case FarPoint.Win.TextOrientation.Horizontal
                                cell.TextOrientation = FarPoint.Win.TextOrientation.VerticalFarEast
                            Case FarPoint.Win.TextOrientation.VerticalFarEast
                                cell.TextOrientation = FarPoint.Win.TextOrientation.Vertical
                            Case FarPoint.Win.TextOrientation.Vertical
                                cell.TextOrientation = FarPoint.Win.TextOrientation.VerticalRotate90
                            ' Any orientation outside the first three steps returns to Horizontal,
                            ' closing the cycle.
                            Case Else
                                cell.TextOrientation = FarPoint.Win.TextOrientation.Horizontal
                            End Select
                        End If
                        ' Writing the type back is what makes the change take effect on cells that
                        ' got a new TextCellType. Afterwards, any earlier non-text type on such a
                        ' cell is replaced.
                        .Cells(r, c).CellType = cell
                        cell = Nothing
                    Next c
                Next r
            Next Selection
            ' The sheet is repainted once after every range is processed, and then the toolbar is
            ' updated from the first selected cell.
            sprd.Refresh()
            InitToolbarFromSpread(P2, P1)
        End With
    End Sub


    '============================================================================
    Private Sub Multiline()
        ' Toggles Multiline on each non-empty selected cell that already has a TextCellType. Cells
        ' with any other type get a new TextCellType with both Multiline and WordWrap on.
        Dim cell As TextCellType
        Dim P1 As Integer = -2
        Dim P2 As Integer = -2

        With sprd.ActiveSheet
            Dim r As Integer
            Dim c As Integer

            For Each Selection In .GetSelections
                Selection = SelectionCorrection(Selection)
                If P1 = -2 Then
                    P1 = Selection.Column
                    P2 = Selection.Row
                End If

                For r = Selection.Row To Selection.Row + Selection.RowCount - 1
                    For c = Selection.Column To Selection.Column + Selection.ColumnCount - 1
                        If Not .GetText(r, c).Length > 0 Then Continue For
                        cell = TryCast(.Cells(r, c).CellType, TextCellType)
                        If cell Is Nothing Then
                            cell = New TextCellType() With {
                                .WordWrap = True,
                                .Multiline = True
                            }
                        Else
                            ' Only Multiline flips here; WordWrap keeps whatever value the cell
                            ' already had.
                            cell.Multiline = Not cell.Multiline
                        End If
                        .Cells(r, c).CellType = cell
                        cell = Nothing
                    Next c
                Next r
            Next Selection
            sprd.Refresh()
            InitToolbarFromSpread(P2, P1)
        End With
    End Sub

    '============================================================================
    Private Sub WordWrap()
        ' Toggles WordWrap the same way Multiline does. A cell with no TextCellType gets a new one
        ' with WordWrap on and Multiline off.
        Dim cell As TextCellType
        Dim P1 As Integer = -2
        Dim P2 As Integer = -2

        With sprd.ActiveSheet
            Dim r As Integer
            Dim c As Integer

            For Each Selection In .GetSelections
                Selection = SelectionCorrection(Selection)
                If P1 = -2 Then
                    P1 = Selection.Column
                    P2 = Selection.Row
                End If

                For r = Selection.Row To Selection.Row + Selection.RowCount - 1
                    For c = Selection.Column To Selection.Column + Selection.ColumnCount - 1
                        If Not .GetText(r, c).Length > 0 Then Continue For
                        cell = TryCast(.Cells(r, c).CellType, TextCellType)
                        If cell Is Nothing Then
                            cell = New TextCellType() With {
                                .WordWrap = True,
                                .Multiline = False
                            }
                        Else
                            ' Only WordWrap flips here; Multiline is left unchanged.
                            cell.WordWrap = Not cell.WordWrap
                        End If
                        .Cells(r, c).CellType = cell
                        cell = Nothing
                    Next c
                Next r
            Next Selection
            sprd.Refresh()
            InitToolbarFromSpread(P2, P1)
        End With
    End Sub

    '============================================================================
    Private Sub AlignementH(ByVal align As CellHorizontalAlignment)
        ' Sets one horizontal alignment on every selected range in a single call per range. It
        ' leaves cell types, fonts and all other cell settings untouched.
        Dim P1 As Integer = -2
        Dim P2 As Integer = -2

        With sprd.ActiveSheet
            For Each Selection In .GetSelections
                Selection = SelectionCorrection(Selection)
                If P1 = -2 Then
                    P1 = Selection.Column
                    P2 = Selection.Row
                End If

                .Cells(Selection.Row, Selection.Column, Selection.Row + Selection.RowCount - 1, Selection.Column + Selection.ColumnCount - 1).HorizontalAlignment = align
            Next Selection
        End With
        ' The toolbar is refreshed from the first selected range's top-left cell, so its alignment
        ' buttons show the new value.
        InitToolbarFromSpread(P2, P1)

    End Sub

End Class
