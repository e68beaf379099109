' Part of the FBOULE01 form that adapts its buttons, tabs and grids to the current competition and
' its type. EtatCtlConcours first derives the validated flag and mbConcBPerdants, then uses them
' with the current tab and the competition type to enable buttons and set the ID_ONGLPOUL tab
' caption and its state in gbEtatOngl. ColorSpread bands the rows of the current tab's grid in
' blocks sized by type, then passes the last columns to ColorQuali and ColorDisquali.
' CharSprdConcLie loads linked competitions into the main tab grid, and DateHeurConc rebuilds the
' date-time label from the date and hour inputs. Option Compare Text makes the = and <> string
' tests below case-insensitive, so "o" or "oui" also match.
Option Compare Text

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Class FBOULE01
    Inherits BoulesNet.FBASE001

    ''' <summary>
    ''' WithEvents lets Handles clauses bind these buttons' events; EtatCtlConcours sets the Enabled
    ''' state of btnValider, btnTirage and btnCodeBarr.
    ''' </summary>
    Public WithEvents btnOptiEqui As System.Windows.Forms.Button
    Public WithEvents btnValider As System.Windows.Forms.Button
    Public WithEvents btnTirage As System.Windows.Forms.Button
    Public WithEvents btnCodeBarr As System.Windows.Forms.Button
    Protected Friend WithEvents tabPage1 As System.Windows.Forms.TabPage

    Private Sub EtatCtlConcours()
        ' Both mbConcVali and mbConcBPerdants are computed first because every enable rule below
        ' depends on them.
        mbConcVali = (lblVali.Text = "O")
        If gtConcours(Branche).eType = E_TypeConcours.eElimDirecte And gtConcours(Branche).eGenr = E_GenrConcours.eB Then
            ' mbConcBPerdants is set only for a direct-elimination competition of genre eB when
            ' CalcNbEquiElimDire with -1 returns exactly 1; every other case resets it to False,
            ' so no value from an earlier call survives.
            mbConcBPerdants = (CalcNbEquiElimDire(Branche, -1) = 1)
        Else
            mbConcBPerdants = False
        End If

        W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, Not mbConcVali And mbHabiAjou, E_IdxButtonGestion.IDX_SUPPRIMER)

        ' Once the competition is validated, or without add rights, the draw button stays usable
        ' only when mbConcBPerdants is set.
        If Not mbConcVali And mbHabiAjou Then
            btnTirage.Enabled = True
        Else
            btnTirage.Enabled = mbConcBPerdants
        End If
        btnValider.Enabled = Not mbConcVali And mbHabiAjou
        With DescG
            ' The current tab is matched against ID_ONGLPRIN and the literal indices 1 and 2; for
            ' any other tab, none of these buttons is touched.
            Select Case .OngletCourant
                Case ID_ONGLPRIN
                    btnRapp.Enabled = mbConcVali
                Case 1
                    GetBtnOnglet(Branche, ID_ONGLEQUI, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = Not mbConcVali And mbHabiAjou
                    btnCodeBarr.Enabled = Not mbConcVali And mbHabiAjou
                    ' mbConcBPerdants overrides the rule above: even an unvalidated competition
                    ' with add rights gets the add and barcode buttons disabled.
                    If (Not mbConcVali And mbHabiAjou) AndAlso mbConcBPerdants Then
                        GetBtnOnglet(Branche, ID_ONGLEQUI, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = False
                        btnCodeBarr.Enabled = False
                    End If
                Case 2
                    GetBtnOnglet(Branche, ID_ONGLPOUL, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Visible = False
                    Dim iColMerge As Integer
                    With GetSprdOnglet(Branche, ID_ONGLPOUL).ActiveSheet
                        ' Pool and group types merge equal cells, column 0 always and column 1
                        ' only within column 0's merged ranges; other types remove merging.
                        ' Checking GetColumnMerge first avoids reapplying a policy already in
                        ' place.
                        If gtConcours(Branche).eType = E_TypeConcours.ePoules Or gtConcours(Branche).eType = E_TypeConcours.eGroupes Then
                            iColMerge = .GetColumnMerge(0)
                            If iColMerge = MergePolicy.None Then
                                .SetColumnMerge(0, MergePolicy.Always)
                                .SetColumnMerge(1, MergePolicy.Restricted)
                            End If
                        Else
                            iColMerge = .GetColumnMerge(0)
                            If iColMerge <> MergePolicy.None Then
                                .SetColumnMerge(0, MergePolicy.None)
                                .SetColumnMerge(1, MergePolicy.None)
                            End If
                        End If
                    End With
            End Select
        End With
        ' This default comes before the type switch, which overrides it for eTir and, once
        ' validated, for eGroupeElargi and eSystemeSuisse; moving it after the switch would undo
        ' those rules.
        btnTourFina.Enabled = mbConcVali
        btnGestTerr.Enabled = gtConcours(Branche).tTerrains.bTerrains

        With gtConcours(Branche)
            Select Case .eType
                Case E_TypeConcours.ePoules
                    gbEtatOngl(Branche)(2) = True
                    Me.DescG.Onglets(ID_ONGLPOUL).TabPage.Text = Trad("Poules")
                    fraFiltPoul.Visible = True
                Case E_TypeConcours.eElimDirecte, E_TypeConcours.eCascade
                    gbEtatOngl(Branche)(2) = False
                    fraFiltPoul.Visible = False
                Case E_TypeConcours.eTir  'TIRE ; DECOUPE PAR POULES
                    gbEtatOngl(Branche)(2) = True
                    Me.DescG.Onglets(ID_ONGLPOUL).TabPage.Text = Trad("Tir")
                    fraFiltPoul.Visible = False
                    btnTourFina.Enabled = False

                Case E_TypeConcours.eGroupes
                    gbEtatOngl(Branche)(2) = True
                    Me.DescG.Onglets(ID_ONGLPOUL).TabPage.Text = Trad("Groupes")
                    fraFiltPoul.Visible = True
                Case E_TypeConcours.eGroupeElargi, E_TypeConcours.eSystemeSuisse
                    fraFiltPoul.Visible = False
                    If mbConcVali Then
                        ' The final round is enabled only if at least one team of this competition
                        ' is qualified and not disqualified.
                        btnTourFina.Enabled = (db_SelectCount(Branche, "EQUIPE where DISQUALI='N' and QUAL='O' and ID_CONCOURS=$") > 0)
                    End If
                    gbEtatOngl(Branche)(2) = True
                    If gtConcours(Branche).eType = E_TypeConcours.eGroupeElargi Then
                        Me.DescG.Onglets(ID_ONGLPOUL).TabPage.Text = Trad("Groupe")
                    Else
                        Me.DescG.Onglets(ID_ONGLPOUL).TabPage.Text = Trad("Système suisse")
                    End If
            End Select
        End With

        If DescG.Mode = 0 Then
            W_EtatOnglets(Branche, True, -1, E_EtatCtl.ETAT_VISIBLE)
        End If
    End Sub

    ''' <summary>
    ''' All rows are reset to white before banding, so colors from an earlier layout of the same
    ''' sheet do not remain.
    ''' </summary>
    Private Sub ColorSpread()
        Dim iNumPoule As Integer, I As Integer
        Dim I2 As Integer, I3 As Integer, bToggle As Boolean

        InfoConcours()
        Dim SprdCour As FpSpread = GetSprdOnglet(Branche, DescG.OngletCourant)
        SprdCour.SuspendLayout()
        With SprdCour.ActiveSheet
            Dim nbLig, iRef, c As Integer
            Dim n2Lig As Integer
            nbLig = .RowCount
            If nbLig > 0 Then
                .Rows(0, nbLig - 1).BackColor = Color.White
                ' Type-specific banding applies when the first pool filter option is checked, on
                ' tab 1, or for eGroupeElargi and eSystemeSuisse; otherwise rows are banded by
                ' changes in column 0.
                If optFiltPoul1.Checked OrElse DescG.OngletCourant = 1 OrElse gtConcours(Branche).eType = E_TypeConcours.eGroupeElargi OrElse gtConcours(Branche).eType = E_TypeConcours.eSystemeSuisse Then
                    Select Case gtConcours(Branche).eType
                        Case E_TypeConcours.ePoules
                            ' iNumPoule, as left by poules43, counts the leading four-row blocks;
                            ' rows 4-7 of every 8 are colored, and bToggle ends True when the last
                            ' such block was colored.
                            poules43(Branche, iNumPoule, I2, False, False, chkQualBase.Checked, Val(cboBase.Text))
                            bToggle = True
                            n2Lig = iNumPoule * 4 - 1
                            For c = 0 To n2Lig
                                If c Mod 8 >= 4 Then
                                    .Rows(c).BackColor = cColorSprd
                                    bToggle = True
                                Else
                                    bToggle = False
                                End If
                            Next
                            ' c now equals iNumPoule*4, and banding continues in three-row blocks
                            ' that flip relative to the last four-row block. Example: iNumPoule 2
                            ' colors rows 4-7, leaves 8-10 white and colors 11-13. With iNumPoule
                            ' 0, bToggle stays True and rows 3-5 are the first colored.
                            For c = c To nbLig - 1
                                If (c - iNumPoule * 4) Mod 6 >= 3 Then
                                    If bToggle Then .Rows(c).BackColor = cColorSprd
                                Else
                                    If Not bToggle Then .Rows(c).BackColor = cColorSprd
                                End If
                            Next
                        Case E_TypeConcours.eGroupeElargi, E_TypeConcours.eCascade, E_TypeConcours.eSystemeSuisse
                            ' Two-row bands: rows 2-3, 6-7 and so on are colored.
                            For c = 0 To nbLig - 1
                                If c Mod 4 >= 2 Then
                                    .Rows(c).BackColor = cColorSprd
                                End If
                            Next

                        Case E_TypeConcours.eElimDirecte
                            Dim bColor As Color = Color.White
                            bToggle = False
                            ' Prefixing "0" turns an empty cell into 0 before the implicit
                            ' conversion to Integer; row 0 keeps its white reset.
                            iRef = "0" & .GetText(0, 0)
                            For c = 1 To nbLig - 1
                                iNumPoule = "0" & .GetText(c, 0)
                                ' The color flips when the number is odd or not one more than the
                                ' previous one, so an odd number followed by the next even one
                                ' shares a band. Example: 1,2,3,4 leaves rows 0-1 white and colors
                                ' rows 2-3.
                                If iNumPoule <> iRef + 1 OrElse iNumPoule Mod 2 = 1 Then
                                    bColor = If(bToggle, Color.White, cColorSprd)
                                    bToggle = Not bToggle
                                End If
                                .Rows(c).BackColor = bColor
                                iRef = iNumPoule
                            Next

                        Case E_TypeConcours.eGroupes
                            Dim iNumPoul3, nbPoulsE4 As Integer
                            ' The data row count is the last non-empty row plus one. The code then
                            ' uses iNumPoule blocks of iNumPoul3 rows, followed, when I2 > 0, by
                            ' blocks of I3 rows, the same two-phase scheme as the pool case.
                            CalcGroupes(Branche, .GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1, iNumPoule, iNumPoul3, I2, I3)
                            bToggle = Nothing
                            If iNumPoule > 0 Then
                                n2Lig = iNumPoule * iNumPoul3 - 1
                                For c = 0 To n2Lig
                                    If c Mod (iNumPoul3 * 2) >= iNumPoul3 Then
                                        .Rows(c).BackColor = cColorSprd
                                        bToggle = True
                                    Else
                                        bToggle = False
                                    End If
                                Next
                            End If
                            If I2 > 0 Then
                                nbPoulsE4 = I3 * 2
                                ' c continues from the first phase; if iNumPoule is 0, c starts at
                                ' 0 with bToggle False, so the first I3 rows are colored.
                                For c = c To nbLig - 1
                                    If (c - iNumPoule * iNumPoul3) Mod nbPoulsE4 >= I3 Then
                                        If bToggle Then .Rows(c).BackColor = cColorSprd
                                    Else
                                        If Not bToggle Then .Rows(c).BackColor = cColorSprd
                                    End If
                                Next
                            End If

                        Case E_TypeConcours.eTir 'Pour le tir
                            ' Only tab 1 is banded here, flipping each time column 2 changes; the
                            ' first run of equal values stays white.
                            If DescG.OngletCourant = 1 Then
                                Dim sRefer = .GetText(0, 2)
                                bToggle = False
                                For c = 0 To nbLig - 1
                                    If .GetText(c, 2) <> sRefer Then
                                        sRefer = .GetText(c, 2)
                                        bToggle = Not bToggle
                                    End If
                                    If bToggle Then .Rows(c).BackColor = cColorSprd
                                Next
                            End If
                        Case Else
                    End Select
                Else
                    If nbLig > 0 Then
                        iNumPoule = .GetText(0, 0)
                        bToggle = True
                        ' bToggle starts True, so rows with the first column-0 value stay white
                        ' and each change of value flips the band.
                        For I = 0 To nbLig - 1
                            If Val(.GetText(I, 0)) <> iNumPoule Then
                                iNumPoule = .GetText(I, 0)
                                bToggle = Not bToggle
                            End If
                            If Not bToggle Then
                                .Rows(I).BackColor = cColorSprd
                            End If
                        Next
                    End If
                End If
                ' Qualification is read from the third-last column and disqualification from the
                ' second-last; ColorDisquali runs last, so red wins over green on a row with both
                ' marks.
                ColorQuali(nbLig - 1, .ColumnCount - 3)
                ColorDisquali(nbLig - 1, .ColumnCount - 2)
            End If
        End With ' SprdCour.ActiveSheet
        SprdCour.ResumeLayout()
        SprdCour = Nothing
    End Sub

    ''' <summary>
    ''' iRowCnt is the last row index, inclusive; coloring happens only on the ID_ONGLPOUL tab.
    ''' </summary>
    Private Sub ColorQuali(ByVal iRowCnt As Integer, ByVal iColQuali As Integer)
        Dim iRow As Integer
        If DescG.OngletCourant = ID_ONGLPOUL Then
            With GetSprdOnglet(Branche, ID_ONGLPOUL).ActiveSheet
                For iRow = 0 To iRowCnt
                    If .GetText(iRow, iColQuali) = "Oui" Then
                        .Rows(iRow).ForeColor = Color.DarkOliveGreen
                    End If
                Next
            End With
        End If
    End Sub

    Private Sub ColorDisquali(ByVal iRowCnt As Integer, ByVal iColDisquali As Integer)
        Dim iRow As Integer
        ' Disqualified rows get red text on tab 1 or the ID_ONGLPOUL tab; any other tab is left
        ' unchanged.
        If DescG.OngletCourant = 1 Or DescG.OngletCourant = ID_ONGLPOUL Then
            With GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet

                For iRow = 0 To iRowCnt
                    If .GetText(iRow, iColDisquali) = "O" Then
                        .Rows(iRow).ForeColor = Color.Red
                    End If
                Next
            End With
        End If
    End Sub

    Private Sub CharSprdConcLie()
        Try
            ' The linked-competition button is enabled only when db_SelectInSpread returns a value
            ' above zero.
            btnAffiConcLie1.Enabled = db_SelectInSpread(Branche, "select LIBL,ID from \A where ID_CONCLIEA=$", GetSprdOnglet(Branche, ID_ONGLPRIN)) > 0
        Catch ex As Exception
            ' On failure, the error is pushed to ErrEmpile with the module and routine names, and
            ' the button keeps its previous state.
            ErrEmpile(NOM_MODULE, "CharSprdConcLie", ex)
        End Try
    End Sub

    ''' <summary>
    ''' An invalid hour or minute resets both values to 00 and clears the hour field.
    ''' </summary>
    Private Sub DateHeurConc()
        Dim hh, mm As Integer
        Dim Text As String = mskHeur.Text
        If Text.Length = 0 Then
            hh = 0 : mm = 0 : mskHeur.Text = ""
        Else
            ' Val reads the leading digits, so "09:30" gives hh 9, and characters 4-5 give mm 30;
            ' the label then reads the date followed by 09:30:00.
            hh = Val(Text)
            mm = Val(Text.Substring(3, 2))
            ' Example: "25:10" fails the hour check, so the label shows 00:00:00 and the field is
            ' emptied.
            If hh < 0 Or hh > 23 Then
                hh = 0 : mm = 0 : mskHeur.Text = ""
            ElseIf mm < 0 Or mm > 59 Then
                hh = 0 : mm = 0 : mskHeur.Text = ""
            End If
        End If
        ' The "00" format pads hour and minute to two digits, and seconds are always 00.
        lblDateHeurConc.Text = String.Format("{0} {1}:{2}:00", datConc.Text, Format(hh, "00"), Format(mm, "00"))
        ChampsEcran("lblDateHeurConc").ValeurBase = ""
    End Sub

End Class
