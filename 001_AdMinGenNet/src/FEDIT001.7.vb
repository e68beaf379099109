' Drives a tabbed record-editing form whose tab 1 hosts a spreadsheet editor. Insert, update and
' tab loading are handed to shared W_, K_ and ZX_ routines along with Branche and the DescG state,
' and these methods react to the results through DescG.Etat and each tab's Refresh flag. Button
' and grid events forward to the K_Onglet routines for whatever tab is current. Tab 1 handles its
' own keys, keeps the toolbar and coordinate label in step with the active cell, and loads and
' saves its layout as a .SP7 file named by txtFich. Overridden routines push errors with
' ErrEmpile, while event handlers show them with ErrAffiche.
#Region " Option "
Option Strict On
Option Explicit On
Option Compare Text
#End Region

Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win

Partial Public Class FEDIT001
    Inherits AdMinGenNet.FBASE001

    Private Enum E_Border
        bordernone = 0
        borderright
        borderleft
        borderbottom
        bordertop
        borderouter
        borderinner
    End Enum

    ''' <summary>
    ''' The nine print positions follow vertical row then horizontal column, so a value is 3 times
    ''' the row plus the column; for example, PrintAlignCenterRight is 3*1+2 = 5.
    ''' </summary>
    Private Enum E_PrintAlign
        PrintAlignTopLeft = 0
        PrintAlignTopCenter
        PrintAlignTopRight
        PrintAlignCenterLeft
        PrintAlignCenterCenter
        PrintAlignCenterRight
        PrintAlignBottomLeft
        PrintAlignBottomCenter
        PrintAlignBottomRight
    End Enum

    ''' <summary>
    ''' Gathers one cell's formatting into a single value: one field for each cell-type kind, plus
    ''' font, colours, all four border sides, text options, number limits and alignment.
    ''' </summary>
    Private Structure T_FormatPainter
        Public CellTypeText As TextCellType
        Public CellTypePicture As ImageCellType
        Public CellTypeNumber As NumberCellType
        Public CellTypeDate As DateTimeCellType
        Public CellTypeGeneral As ICellType
        Public Font As Font
        Public ForeColor As Color
        Public BackColor As Color
        Public CellBorderLeft As ComplexBorderSide
        Public CellBorderTop As ComplexBorderSide
        Public CellBorderRight As ComplexBorderSide
        Public CellBorderBottom As ComplexBorderSide
        Public WordWrap As Boolean
        Public MultiLine As Boolean
        Public CharacterCase As Boolean
        Public IsDateFormat As Boolean
        Public MaxLength As Integer
        Public DateFormat As DateTimeFormat
        Public MinValue As Double
        Public MaxValue As Double
        Public NbDecimales As Integer
        Public LeadingZero As LeadingZero
        Public HAlign As CellHorizontalAlignment
        Public VAlign As CellVerticalAlignment
        Public TextOrient As TextOrientation
    End Structure

    ''' <summary>
    ''' Joker extraction is turned off for Branche while W_SS_Insert runs. The Finally block always
    ''' sets it back to True, even when the insert throws and not whatever it was before. A failure
    ''' clears DescG.Etat and is pushed with ErrEmpile instead of being shown.
    ''' </summary>
    Protected Overrides Sub Z_SS_Insert(ByVal DescOnglet As T_ContexteOnglet)
        Try
            db_ExtraitJokers(Branche) = False
            W_SS_Insert(Branche, DescOnglet)
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Insert", ex)
        Finally
            db_ExtraitJokers(Branche) = True
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as Z_SS_Insert: jokers are off during W_SS_Update, always turned
    ''' back on, and a failure clears DescG.Etat.
    ''' </summary>
    Protected Overrides Sub Z_SS_Update(ByVal DescOnglet As T_ContexteOnglet)
        Try
            db_ExtraitJokers(Branche) = False
            W_SS_Update(Branche, DescOnglet)
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Update", ex)
        Finally
            db_ExtraitJokers(Branche) = True
        End Try
    End Sub

    ''' <summary>
    ''' When ZX_OngletCharger returns False, DescG.Etat is cleared and nothing else runs. Loading
    ''' tab 1 in consultation mode also disables the toolbar. An exception sets the current tab's
    ''' Refresh flag.
    ''' </summary>
    Protected Overrides Sub Z_OngletCharger()
        Try
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
                Exit Sub
            End If
            If DescG.OngletCourant = 1 AndAlso DescG.Mode = E_Mode.MODE_CONSULTATION Then
                ToolBarEnable(False)
            End If
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub

#Region " Evenements "
    ''' <summary>
    ''' If W_OngletCharger returns False, the tab change is cancelled and the user stays on the
    ''' current tab.
    ''' </summary>
    Private Sub tabOnglet_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then e.Cancel = True
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves the modify buttons of tabs 2, 4 and 5. It acts on DescG.OngletCourant and
    ''' ignores which button raised the event.
    ''' </summary>
    Private Sub btnOngletModifier_Click() Handles btnOngletModifier2.Click, btnOngletModifier4.Click, btnOngletModifier5.Click
        Try
            btnOngletModifierClick(DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' In consultation mode the tab is first reloaded with K_Onglet_Charger, and only then does
    ''' K_Onglet_Modifier run.
    ''' </summary>
    Protected Overrides Sub btnOngletModifierClick(ByVal Index As Integer)
        Try
            If DescG.Mode = CInt(E_Mode.MODE_CONSULTATION) Then
                K_Onglet_Charger(Branche, Index)
            End If
            K_Onglet_Modifier(Branche, Index, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick", ex)
        End Try
    End Sub

    Private Sub btnOngletAnnuler_Click() Handles btnOngletAnnuler2.Click, btnOngletAnnuler4.Click, btnOngletAnnuler5.Click
        Try
            K_Onglet_Annuler(Branche, DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    Private Sub btnOngletAjouter_Click() Handles btnOngletAjouter3.Click
        Try
            K_Onglet_Ajouter(Branche, DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", ex)
        End Try
    End Sub

    Private Sub btnOngletRetirer_Click() Handles btnOngletRetirer3.Click
        Try
            K_Onglet_Retirer(Branche, DescG.OngletCourant, ChampsEcran)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletRetirer_Click", ex)
        End Try
    End Sub

    Private Sub btnOngletPreciser_Click() Handles btnOngletPreciser3.Click
        Try
            K_Onglet_Preciser(Branche, DescG.OngletCourant, ChampsEcran)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletPreciser_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the grid on tab 3 is wired to this handler. An error sets the current tab's Refresh
    ''' flag before the message is shown.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet3.CellDoubleClick
        Try
            W_S_DoubleClic(Branche, DescG.OngletCourant)
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try
    End Sub
    ''' <summary>
    ''' In consultation mode every key is ignored. Tab 1 handles its keys here, and the grids of
    ''' tabs 2, 4 and 5 pass the key code and modifiers to W_SS_KeyDown.
    ''' </summary>
    Private Sub sprdOnglet_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet2.KeyDown, sprdOnglet1.KeyDown, sprdOnglet4.KeyDown, sprdOnglet5.KeyDown
        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub
            If DescG.OngletCourant = 1 Then
                '' Keydown EDIT SPREAD 
                If DescG.Mode <> CInt(E_Mode.MODE_CONSULTATION) Then
                    Select Case e.KeyCode
                        Case Keys.F4
                            ' A plain F4 repeats the toolbar action stored in mlF4LastAction,
                            ' where -1 means none has been recorded. SuppressKeyPress keeps the
                            ' grid from receiving the key.
                            If e.Modifiers = 0 Then
                                e.SuppressKeyPress = True
                                If mlF4LastAction > -1 Then DispatchTB(mlF4LastAction)
                            End If
                        ' F5 is matched here so that it does nothing on tab 1.
                        Case Keys.F5
                        Case Keys.Delete
                            ' While a cell is being edited, Delete is left to the cell editor.
                            ' Otherwise each selection is passed through SelectionCorrection and
                            ' then has its formula and text cleared. For example, Row 2, Column 1,
                            ' RowCount 3 and ColumnCount 2 clears rows 2 to 4 and columns 1 to 2.
                            If sprdOnglet1.EditMode = True Then Exit Select
                            Dim ssheet As SheetView = sprdOnglet1.ActiveSheet
                            Dim cr As CellRange
                            For Each cr In ssheet.GetSelections
                                cr = SelectionCorrection(cr)
                                ssheet.Cells(cr.Row, cr.Column, cr.Row + cr.RowCount - 1, cr.Column + cr.ColumnCount - 1).Formula = ""
                                ssheet.Cells(cr.Row, cr.Column, cr.Row + cr.RowCount - 1, cr.Column + cr.ColumnCount - 1).Text = ""
                            Next
                        ' With Shift held, F6 and F7 send the MEM width or height command; without
                        ' Shift they send the APP command.
                        Case Keys.F6
                            e.SuppressKeyPress = True
                            If e.Shift Then
                                DispatchTB(ID_TB_LARGEUR_MEM)
                            Else
                                DispatchTB(ID_TB_LARGEUR_APP)
                            End If
                        Case Keys.F7
                            e.SuppressKeyPress = True
                            If e.Shift Then
                                DispatchTB(ID_TB_HAUTEUR_MEM)
                            Else
                                DispatchTB(ID_TB_HAUTEUR_APP)
                            End If
                    End Select
                End If

            Else
                W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)
            End If
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub
    ''' <summary>
    ''' The check skips a target of row -1 and column -1, whose sum is -2. The toolbar is reloaded
    ''' from the new cell, and the label gets 1-based values, so row 0 and column 0 are passed as 1
    ''' and 1.
    ''' </summary>
    Private Sub sprdOnglet1_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles sprdOnglet1.LeaveCell
        If DescG.OngletCourant = 1 AndAlso (e.NewColumn + e.NewRow) >= 0 Then
            InitToolbarFromSpread(e.NewRow, e.NewColumn)
            lblCoor.Text = GetCellCoor(e.NewColumn + 1, e.NewRow + 1)
        End If
    End Sub
    ''' <summary>
    ''' A zoom factor of 1.5 shows as "150%".
    ''' </summary>
    Private Sub sprdOnglet1_UserZooming(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ZoomEventArgs) Handles sprdOnglet1.UserZooming
        lblZoom.Text = (e.NewZoomFactor * 100).ToString & "%"
    End Sub
    ''' <summary>
    ''' Doubled backslashes are collapsed only after the first four characters, so a leading "\\"
    ''' share prefix survives. For example, "\\srv\ed\" &amp; "\" &amp; "A" &amp; ".SP7" becomes
    ''' "\\srv\ed\A.SP7".
    ''' </summary>
    Private Sub RestoreSprd()
        Try
            Dim lsChemin As String = InfoMG.CheminEditions & "\" & txtFich.Text & ".SP7"
            lsChemin = lsChemin.Substring(0, 4) & lsChemin.Substring(4).Replace("\\", "\")
            ' Layout is suspended while the file opens. A successful open then sets collapsed
            ' borders and range selection. A missing file empties the sheet and restores the
            ' default cursor before the message appears.
            With sprd
                If My.Computer.FileSystem.FileExists(lsChemin) Then
                    .SuspendLayout()
                    If .Open(lsChemin) Then
                        .BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
                        .ActiveSheet.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
                    Else
                        ErrBox(ErrApp(8157), E_IconErreur.ICON_EXCLAMATION)
                    End If
                    .ResumeLayout()
                Else
                    .ActiveSheet.RowCount = 0
                    .ActiveSheet.ColumnCount = 0
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    ErrBox(ErrApp(8016, lsChemin), E_IconErreur.ICON_EXCLAMATION)
                End If
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "RestoreSprd", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saving is refused when txtFich no longer matches lblAnciFich and a file with the new name
    ''' already exists, so another layout is not overwritten. Any old file is deleted first, and
    ''' zoom is reset to 1 before Save. The result of Save is returned, and an exception returns
    ''' False.
    ''' </summary>
    Private Function SaveSprd() As Boolean
        Try
            Dim lsChemin As String = InfoMG.CheminEditions & "\" & txtFich.Text & ".SP7"
            lsChemin = lsChemin.Substring(0, 4) & lsChemin.Substring(4).Replace("\\", "\")
            If lblAnciFich.Text <> txtFich.Text AndAlso My.Computer.FileSystem.FileExists(lsChemin) Then
                ErrBox(ErrApp(8159), E_IconErreur.ICON_EXCLAMATION)
                Return False
            End If
            KillFile(lsChemin)
            With sprd
                .ZoomFactor = 1
                SaveSprd = .Save(lsChemin, False)
                If Not SaveSprd Then ErrBox(ErrApp(8158), E_IconErreur.ICON_EXCLAMATION)
            End With
        Catch ex As Exception
            SaveSprd = False
            ErrEmpile(NOM_MODULE, "SaveSprd", ex)
        End Try
    End Function
    Private Sub BindComboBox()
        cboFont.DrawMode = DrawMode.OwnerDrawFixed
        cboFont.Font = New Font("Microsoft Sans Serif, 11.25pt", 11.25!)
        cboFont.ItemHeight = ID_TB_BORDERLEFT
        ' Each installed family is added once as a 14-point Font in the first style it supports,
        ' checked in the order Regular, Bold, Italic. A family with none of these is skipped.
        ' Using disposes the collection, but the Font objects stay in the list.
        Using MyFonts As New Drawing.Text.InstalledFontCollection
        For Each ff As FontFamily In MyFonts.Families
            If ff.IsStyleAvailable(FontStyle.Regular) Then
                cboFont.Items.Add(New Font(ff, 14, FontStyle.Regular))
            ElseIf ff.IsStyleAvailable(FontStyle.Bold) Then
                cboFont.Items.Add(New Font(ff, 14, FontStyle.Bold))
            ElseIf ff.IsStyleAvailable(FontStyle.Italic) Then
                cboFont.Items.Add(New Font(ff, 14, FontStyle.Italic))
            End If
        Next
        End Using
    End Sub

    ''' <summary>
    ''' The background and focus rectangle are drawn before the index check, so an empty area is
    ''' still painted. Each entry shows its font name drawn in that font, and the brush is disposed
    ''' in Finally.
    ''' </summary>
    Private Sub cboFont_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboFont.DrawItem
        e.DrawBackground()

        If (e.State And DrawItemState.Focus) <> 0 Then
            e.DrawFocusRectangle()
        End If

        If e.Index < 0 Then Exit Sub

        Dim myBrush As Brush = Nothing

        Try
            myBrush = New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(DirectCast(cboFont.Items(e.Index), Font).Name, DirectCast(cboFont.Items(e.Index), Font), myBrush, e.Bounds)
        Finally
            If myBrush IsNot Nothing Then
                myBrush.Dispose()
                myBrush = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Holds one flag for each toolbar state: cell-type kind, span, horizontal and vertical
    ''' alignment, text wrapping, font styles, orientation and page break. Print alignment is kept
    ''' both as E_PrintAlign and as Centering.
    ''' </summary>
    Private Structure T_Toolbar

        Public CTPicture As Boolean
        Public CTText As Boolean
        Public CTDate As Boolean
        Public CTNumber As Boolean
        Public CTGeneral As Boolean

        Public Span As Boolean
        Public AlignHLeft As Boolean
        Public AlignHCenter As Boolean
        Public AlignHRight As Boolean
        Public AlignVTop As Boolean
        Public AlignVCenter As Boolean
        Public AlignVBottom As Boolean
        Public PrintAlign As E_PrintAlign
        Public PrintAlign2 As Centering
        Public WordWrap As Boolean
        Public MultiLine As Boolean

        Public FontBold As Boolean
        Public FontItalic As Boolean
        Public FontUnderline As Boolean
        Public FontStrikeThru As Boolean

        Public Orientation As Boolean

        Public PageBreak As Boolean

    End Structure
#End Region

    Private Sub txtRequ_UpdateUI() Handles txtRequ.UpdateUI
        Scintilla_UpdateUI(txtRequ, miLastCaretPos)
    End Sub
    ''' <summary>
    ''' Nothing happens when CurrentPosition is -1. Otherwise the selected text is passed to
    ''' Scintilla_HighlightWord.
    ''' </summary>
    Private Sub txtRequ_DoubleClick() Handles txtRequ.DoubleClick
        If txtRequ.CurrentPosition <> -1 Then
            Dim lsWord As String = txtRequ.SelectedText
            Scintilla_HighlightWord(txtRequ, lsWord)
        End If
    End Sub
End Class
