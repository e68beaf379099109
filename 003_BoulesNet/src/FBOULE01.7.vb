' Runs the concours form through the base window's life cycle. Z_InitFenetreD2 registers two
' lookup contexts in DescG.D2. Z_ChargerEcran and the Z_Init* overrides prepare controls for
' consultation, modification or creation. Z_ControleSaisie checks and adjusts entries before
' saving, and the Z_Objet* overrides hand creation, modification and deletion to the ZX_Objet*
' helpers. State is shared through DescG, ChampsEcran, Branche, gtConcours(Branche) and module
' flags such as mbConcVali. Option Compare Text makes = and Select Case string tests here
' case-insensitive, while .NET methods such as Contains and Replace stay case-sensitive.
Option Compare Text

Imports FarPoint.Win.Spread
Imports VB = Microsoft.VisualBasic

Partial Friend Class FBOULE01
    Inherits FBASE001

    '+++++++++++++++++++++
    '+++                 +++
    '+++ FICHE CREATION +++
    '+++                 +++
    '+++++++++++++++++++++

    Protected Overrides Sub Z_InitFenetreD2()

        Try

            Dim d2 As T_ContexteD2
            With DescG

                ' The dictionary is rebuilt on every call, so contexts registered by an earlier
                ' call are dropped. Each context is stored under its D2Tag, and a second Add with
                ' the same tag would throw into the Catch below.
                .D2 = New Dictionary(Of String, T_ContexteD2)

                '---   Club
                d2 = New T_ContexteD2
                With d2
                    .D2Tag = "d2Club"
                    .Titre = Trad("Sélectionner un Club")
                    .Tailles = "30,1,30"
                    .Libelles = Trad("Club,Cantonale,Cantonale")
                    ' Libelles, Tailles and Champs each hold three comma-separated entries in the
                    ' same column order. Here that order is club name, cantonal ID and cantonal
                    ' name.
                    .Champs = "A.NOM,S.ID,S.NOM"
                    .FromClause = "ASSCAN S,CLUBS A"
                    ' Both tables pass the same db_ValiditeDate test on their own
                    ' DATEENTR/DATESORT pair. Only clubs with CONG='N' whose association has
                    ' SUIS='O' are listed.
                    .WhereClause = $"{db_ValiditeDate("S.DATEENTR", "S.DATESORT", "", "", "", True, True)} and {db_ValiditeDate("A.DATEENTR", "A.DATESORT", "", "", "", True, True)} and S.SUIS='O' and S.ID=A.ID_CANT and A.CONG='N'"
                    .OrderClause = "A.NOM"
                    .ColoRame = "A.ID"
                    .DirectSearch = "A.NOM"
                End With
                ' The three ZX_InitFenetreD2 calls line up in count and order with the three
                ' columns of Champs. The combo's query reads ASSCAN, the same table as S.ID, so
                ' keep calls and columns aligned when a column changes.
                ZX_InitFenetreD2(d2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                ZX_InitFenetreD2_RechSimi(d2, True)
                ZX_InitFenetreD2(d2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO,
                             $"select ID,NOM from ASSCAN where {db_ValiditeDate("DATEENTR", "DATESORT", "", "", "", True, True)} and SUIS='O' order by 2")
                ZX_InitFenetreD2(d2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                .D2.Add(d2.D2Tag, d2)
                d2 = Nothing

                '------ Lier à un concours
                d2 = New T_ContexteD2
                With d2
                    .D2Tag = "d2ConcLieA"
                    .Titre = Trad("Lier à un concours")
                    .Libelles = Trad("Date,Date,Club,Club,Genre,Catégorie,Type,Libellé")
                    .Tailles = "14,14,12,17,12,12,12,65"
                    ' The first column gives the bare date value and the second the same date as
                    ' text followed by the day abbreviation in brackets. Eight columns follow,
                    ' matching the eight labels and sizes.
                    .Champs = $"DateValue(format(A.DATECONC,'{MASQUE_DATE}')),format(A.DATECONC,'{MASQUE_DATE}')&' ('&format(A.DATECONC,'ddd')&')',C.ID,C.NOM,N.ID,N2.ID,N3.ID,A.LIBL"
                    .FromClause = "CLUBS C,NOMENC N,NOMENC N2,NOMENC N3,CONCOU A"
                    ' The $ token keeps one concours out of the list. The same token selects the
                    ' current CONCOU row in Z_ChargerEcran and the rows deleted in
                    ' Z_ObjetSUPPRIMER.
                    .WhereClause = "C.ID=A.ID_CLUB and N.ID=A.ID_GENR and N2.ID=A.ID_CATE and N3.ID=A.ID_TYPE and A.ID<>$"
                    ' A date whose serial leaves remainder 1 when divided by 7 is sorted as the
                    ' previous day. For example, 45004 sorts as 45003, so those two days stay
                    ' together under the descending date order.
                    .OrderClause = $"iif(datevalue(format(A.DATECONC,'{MASQUE_DATE}')) mod 7=1,datevalue(format(A.DATECONC,'{MASQUE_DATE}'))-1,datevalue(format(A.DATECONC,'{MASQUE_DATE}'))) desc
                              ,C.NOM,datevalue(format(A.DATECONC,'{MASQUE_DATE}')),A.DATECONC desc,A.LIBL"
                    .ColoRame = "A.ID"
                    .PreRecherche = False
                End With
                ' The eight calls below match the eight columns in order. The first date search
                ' defaults to gdDateSyst, and with PreRecherche off no list is loaded before the
                ' user searches.
                ZX_InitFenetreD2(d2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_DATE, "", gdDateSyst, "", False, False)
                ZX_InitFenetreD2(d2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_DATE)
                ' The club combo uses the same validity and SUIS/CONG filters as the d2Club
                ' lookup, so both offer the same clubs.
                ZX_InitFenetreD2(d2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO,
                                 $"select C.ID,C.NOM from ASSCAN A,CLUBS C where {db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", "", True, True)} and {db_ValiditeDate("A.DATEENTR", "A.DATESORT", "", "", "", True, True)} and A.SUIS='O' and A.ID=C.ID_CANT and C.CONG='N' order by 2")
                ZX_InitFenetreD2(d2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                ' Each NOMENC combo picks one TYPO for genre, category or type, matching the N, N2
                ' and N3 joins. Rows are ordered by whether TRI is set, then by TRI, then by
                ' label.
                ZX_InitFenetreD2(d2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,LIBL from NOMENC where TYPO='GENRCONCOU' order by TRI is not null,TRI,2")
                ZX_InitFenetreD2(d2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,LIBL from NOMENC where TYPO='CATECONCOU' order by TRI is not null,TRI,2")
                ZX_InitFenetreD2(d2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,LIBL from NOMENC where TYPO='TYPECONCOU' order by TRI is not null,TRI,2")
                ZX_InitFenetreD2(d2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                .D2.Add(d2.D2Tag, d2)
                d2 = Nothing

            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreD2", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_ChargerEcran()
        Try

            ZX_ChargerEcran(Branche, ChampsEcran)

            ' The linked-concours spread is loaded before the early exit, so it is filled even
            ' when an action is still in progress.
            CharSprdConcLie()

            ' When an action is in progress, the filter options stay untouched and
            ' W_TerminerAction is not called.
            If W_ActionEnCours() Then
                Exit Sub
            End If

            Select Case gtConcours(Branche).eType
                Case E_TypeConcours.ePoules, E_TypeConcours.eGroupes

                    ' A finished concours (TERM 'O') shows filter 1. An unfinished one shows
                    ' filter 0 only while some POULES row for it still has TERM='N'.
                    If db_Select(Branche, "select TERM from CONCOU where ID=$") = "O" Then
                        optFiltPoul1.Checked = False
                        ' Clearing and then setting Checked raises CheckedChanged even when the
                        ' option was already checked, so the filter is always reapplied.
                        optFiltPoul1.Checked = True

                    Else
                        If db_SelectCount(Branche, "POULES where TERM='N' and ID_CONCOURS=$") = 0 Then
                            optFiltPoul1.Checked = False
                            optFiltPoul1.Checked = True

                        Else
                            optFiltPoul0.Checked = False
                            optFiltPoul0.Checked = True

                        End If
                    End If

                Case Else
                    optFiltPoul1.Checked = False
                    optFiltPoul1.Checked = True
            End Select

            W_TerminerAction()

        Catch ex As Exception
            ' On error the form falls back to consultation mode and the action is closed before
            ' the error is stacked.
            DescG.Mode = E_Mode.MODE_CONSULTATION
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "Z_ChargerEcran", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_InitConsultation()
        Try

            btnCalcLibl.Enabled = False

            mbCate = False

            ' The shared concours entry gets the current ID before InfoConcours and the generic
            ' load run.
            gtConcours(Branche).sID = DescG.ID

            InfoConcours()

            ZX_InitConsultation(Branche, ChampsEcran)

            EtatCtlConcours()

            ' The stored date-time is split into a date field and an HH:mm field. A time of 00:00
            ' is shown as blank.
            If lblDateHeurConc.Text.Length > 0 Then
                datConc.Text = Format(CDate(lblDateHeurConc.Text), MASQUE_DATE)
                mskHeur.Text = Format(CDate(lblDateHeurConc.Text), "HH:mm")
            End If
            If mskHeur.Text = "00:00" Then
                mskHeur.Text = ""
            End If

            LoadTerrains(Branche)
            btnGestTerr.Enabled = gtConcours(Branche).tTerrains.bTerrains

            ' Val yields 0 for non-numeric base text, and CInt then passes 0.
            RempDonn(Branche, htmDonn, CInt(Val(cboBase.Text)), False, mbConcVali, chkQualBase.Checked)

            btnAffiConcLie0.Enabled = d2ConcLieA.Text <> ""
            ' GetLastNonEmptyRow returns -1 on an empty sheet, so the button is enabled only when
            ' the first tab's spread has at least one data row.
            btnAffiConcLie1.Enabled = (GetSprdOnglet(Branche, 0).ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data) >= 0)

            msInfoTira = ""

            btnRefreshSpread.Enabled = True

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitModification()
        Try

            btnCalcLibl.Enabled = True

            ZX_InitModification(Branche, ChampsEcran)

            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

            btnRapp.Enabled = False

            htmDonn.Text = ""

            ' These labels keep the values of the linked concours, genre and losers option as they
            ' were on entry into modification, before the user edits them.
            lblRecupPerdants.Text = db_FmtCheck(chkRecupPerdants.Checked)

            lblConcLieA.Text = ChampsEcran("d2ConcLieA").ValeurBase

            lblGenr.Text = W_GetIdCombo(ChampsEcran("cboGenr"), cboGenr.SelectedIndex)

            btnAffiConcLie0.Enabled = False
            btnAffiConcLie1.Enabled = False
            btnTourFina.Enabled = False

            btnGestTerr.Enabled = False

            btnRefreshSpread.Enabled = False

            ' Unlike consultation, there is no length check here, so lblDateHeurConc must hold a
            ' valid date.
            datConc.Text = Format(CDate(lblDateHeurConc.Text), MASQUE_DATE)
            mskHeur.Text = Format(CDate(lblDateHeurConc.Text), "HH:mm")
            If mskHeur.Text = "00:00" Then
                mskHeur.Text = ""
            End If

            EtatCtlMode()

            ' Only a warning is shown; modification still proceeds when the concours is flagged as
            ' validated.
            If mbConcVali Then
                ErrBox(ErrApp(65), E_IconErreur.ICON_EXCLAMATION)
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitModification", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitCreation()
        Try

            btnCalcLibl.Enabled = True

            ' Both flags are reset so that no state from a previously shown concours carries into
            ' the new one.
            mbConcVali = False
            mbConcBPerdants = False

            ZX_InitCreation(Branche, ChampsEcran)

            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

            gtConcours(Branche).sID = DescG.ID

            htmDonn.Text = ""
            ' The losers-recovery label starts as the quoted value 'N'.
            lblRecupPerdants.Text = "'N'"

            lblConcLieA.Text = ""

            lblGenr.Text = ""

            btnRapp.Enabled = False

            btnAffiConcLie0.Enabled = False
            btnAffiConcLie1.Enabled = False
            btnTourFina.Enabled = False

            btnGestTerr.Enabled = False

            btnRefreshSpread.Enabled = False

            ' A new concours defaults to the system date.
            datConc.Text = gdDateSyst

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitCreation", ex)
        End Try
    End Sub

    Protected Overrides Function Z_ControleSaisie() As Boolean
        Try

            ' The result stays False on every early Exit Function, so any rejected check blocks
            ' saving.
            Z_ControleSaisie = False

            Dim sSQL As String
            Dim sTypeConc As String = W_GetIdCombo(ChampsEcran("cboType"), cboType.SelectedIndex)
            Dim sClasConc As String = W_GetIdCombo(ChampsEcran("cboClas"), cboClas.SelectedIndex)

            ' A cascade concours requires its genre's NOME to equal "A", compared without regard
            ' to case.
            If sTypeConc = mtID.ID_TYPE_CASCADE Then

                ' Si Cascade alors concours Ouvert obligatoire
                sSQL = "select NOME from NOMENC where ID=" & W_GetIdCombo(ChampsEcran("cboGenr"), cboGenr.SelectedIndex)
                sSQL = db_Select(Branche, sSQL)
                If sSQL <> "A" Then
                    ErrBox(ErrApp(miMAX_NBRE_GROUPE), E_IconErreur.ICON_EXCLAMATION)
                    cboGenr.Focus()
                    Exit Function
                End If

            End If

            ' The listed types skip the automatic-draw check. Every other type must select a
            ' TOURFINAUX entry, and a lookup result of "-1" blocks saving.
            Select Case sTypeConc
                ' Si Pas un tir alors vérif obligatoire Tir Auto
                Case mtID.ID_TYPE_TIR, mtID.ID_TYPE_SYSTSUIS, mtID.ID_TYPE_GROUPEELARGI, mtID.ID_TYPE_GROUPES, mtID.ID_TYPE_ELIMDIRECTE
                Case Else
                    sSQL = "select NOME from NOMENC where TYPO='TOURFINAUX' and NOME=" & W_GetIdCombo(ChampsEcran("cboTiraAuto"), cboTiraAuto.SelectedIndex)
                    sSQL = db_Select(Branche, sSQL)
                    If sSQL = "-1" Then
                        ErrBox(ErrApp(440, cboType.Text), E_IconErreur.ICON_EXCLAMATION)
                        cboTiraAuto.Focus()
                        Exit Function
                    End If
            End Select

            ' For this type, 13-point scoring and chkMiti are cleared and the nature is forced to
            ' TETEATETE before the counts are checked.
            If sTypeConc = mtID.ID_TYPE_TIR Then

                chkScor13.Checked = False
                cboNatu.SelectedIndex = W_GetListIndexCombo(ChampsEcran("cboNatu"), db_Select(Branche, "select N.ID from NOMENC N where N.TYPO='NATUCONCOU' and N.NOME='TETEATETE'"))
                chkMiti.Checked = False

                ' 4 ou 8 à 4 cibles
                If txtNBP4.Value = 0 Then
                    ErrBox(ErrApp(447), E_IconErreur.ICON_EXCLAMATION)
                    txtNBP4.Focus()
                    Exit Function
                End If
                If Not (txtNBP4.Value = 4 OrElse txtNBP4.Value = 8) Then
                    ' Yes sets 4, No sets 8, and the third button keeps the typed value.
                    Select Case ErrQuestionBox(ErrApp(441, txtNBP4.Value.ToString()), "4", "8", Trad("Continuer"))
                        Case DialogResult.Yes
                            txtNBP4.Value = 4
                        Case DialogResult.No
                            txtNBP4.Value = 8
                    End Select
                End If
                ' Base 12 with NBP4 8 passes here. The next test then needs NBP3 of at least 4,
                ' since 12 > 8 + 3 would fail.
                If txtNBP4.Value > CDec(Val(cboBase.Text)) Then
                    ErrBox(ErrApp(443), E_IconErreur.ICON_EXCLAMATION)
                    txtNBP4.Focus()
                    Exit Function
                End If
                If CDec(Val(cboBase.Text)) > txtNBP4.Value + txtNBP3.Value Then
                    ErrBox(ErrApp(444), E_IconErreur.ICON_EXCLAMATION)
                    cboBase.Focus()
                    Exit Function
                End If

            End If

            ' Classes are compared with Or, so all three are evaluated. For these classes a
            ' checked chkMiti is refused when the category's NOME is SENIORS, MIXTE or VETERAN.
            If chkMiti.Checked AndAlso (sClasConc = mtID.ID_CLAS_CANTONAL Or sClasConc = mtID.ID_CLAS_NATIONAL Or sClasConc = mtID.ID_CLAS_COUPESUIS) Then

                sSQL = W_GetIdCombo(ChampsEcran("cboCate"), cboCate.SelectedIndex)
                sSQL = "select NOME from NOMENC where TYPO='CATECONCOU' and ID=" & sSQL

                sSQL = db_Select(Branche, sSQL)
                If sSQL = "SENIORS" Or sSQL = "MIXTE" Or sSQL = "VETERAN" Then
                    ErrBox(ErrApp(231), E_IconErreur.ICON_EXCLAMATION)
                    W_PositionneFocusChamp(Branche, "chkMiti", ChampsEcran)
                    Exit Function
                End If

            End If

            ' For this type an index of 0 prompts the user, and Yes switches cboGestTemp to index
            ' 2. That new index then triggers the 13-point question just below.
            If sTypeConc = mtID.ID_TYPE_SYSTSUIS Then

                If cboGestTemp.SelectedIndex = 0 Then
                    If ErrQuestionBox(ErrApp(360)) = DialogResult.Yes Then
                        cboGestTemp.SelectedIndex = 2
                    End If
                End If

            End If

            '3x5 Pour les 3 tours quali suiss en 2 vaga pas de 3x5 en G1
            If cboGestTemp.SelectedIndex > 0 Then
                If chkScor13.Checked Then
                    If ErrQuestionBox(ErrApp(352)) = DialogResult.Yes Then
                        chkScor13.Checked = False
                    End If
                End If
            End If


            ' The time rules apply only in creation. DateHeurConc runs before the time field is
            ' inspected.
            If DescG.Mode = E_Mode.MODE_CREATION Then

                DateHeurConc()

                Select Case sClasConc

                    Case mtID.ID_CLAS_NATIONAL,
                         mtID.ID_CLAS_CANTONAL,
                         mtID.ID_CLAS_GRANDPRIX,
                         mtID.ID_CLAS_COUPESUIS,
                         mtID.ID_CLAS_FRANCOSUIS,
                         mtID.ID_CLAS_MASTERS

                        ' These classes expect a time. Choosing to enter one returns False with
                        ' focus on the time field.
                        If mskHeur.Text = "" Then
                            If ErrQuestionBox(ErrApp(353, cboClas.Text), Trad("Saisir l'heure"), Trad("Laisser vide"), "") = DialogResult.Yes Then
                                mskHeur.Focus()
                                Exit Function
                            End If
                        End If
                    Case Else
                        ' For other classes a typed time is questioned, and No clears it.
                        If mskHeur.Text.Length > 0 Then
                            If ErrQuestionBox(ErrApp(354, cboClas.Text, mskHeur.Text), Trad("Laisser") & " " & mskHeur.Text, Trad("Vider"), "") = DialogResult.No Then
                                mskHeur.Text = ""
                            End If
                        End If
                End Select
            End If


            ' Unlike the time rules, the SPT check runs in both creation and modification, and
            ' COUPECANT joins the list while MASTERS drops out. The user may always keep the
            ' current state.
            Select Case sClasConc

                Case mtID.ID_CLAS_NATIONAL,
                     mtID.ID_CLAS_CANTONAL,
                     mtID.ID_CLAS_GRANDPRIX,
                     mtID.ID_CLAS_COUPECANT,
                     mtID.ID_CLAS_COUPESUIS,
                     mtID.ID_CLAS_FRANCOSUIS

                    If Not chkSPT.Checked Then
                        If ErrQuestionBox(ErrApp(454), Trad("Cocher SPT"), Trad("Laisser décoché"), "") = DialogResult.Yes Then
                            chkSPT.Checked = True
                        End If
                    End If

                Case mtID.ID_CLAS_INTERNAT,
                     mtID.ID_CLAS_CONCNATION

                    ' pas de test

                Case Else

                    If chkSPT.Checked Then
                        If ErrQuestionBox(ErrApp(453), Trad("Décocher SPT"), Trad("Laisser coché"), "") = DialogResult.Yes Then
                            chkSPT.Checked = False
                        End If
                    End If

            End Select

            '--- Calcul du libellé
            If txtLibl.Text.Trim.Length = 0 Then
                ' An empty label is computed. A typed label has each & replaced by _.
                CalcLiblConc()
            Else
                If txtLibl.Text.Contains("&") Then txtLibl.Text = txtLibl.Text.Replace("&", "_")
            End If

            Z_ControleSaisie = True

        Catch ex As Exception
            ' Any exception rejects the input.
            Z_ControleSaisie = False
            ErrEmpile(NOM_MODULE, "Z_ControleSaisie", ex)
        End Try
    End Function

    Protected Overrides Function Z_FenetreControler() As Boolean

        ' Delegates to the overload, passing False.
        Return Z_FenetreControler(False)

    End Function

    Protected Overrides Sub Z_ObjetCREER()
        Try

            ' The date and time are combined before the screen is read, and SetStatPart runs only
            ' in creation.
            DateHeurConc()

            SetStatPart()

            ZX_LireEcran(Branche, ChampsEcran)
            DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)

            ' The creation call is made whatever the mandatory-field check returned. Object checks
            ' and TimrGestTempInit run only if both the mandatory check and Z_ControleSaisieObjet
            ' succeed.
            ZX_ObjetCreer(Branche, ChampsEcran)

            If DescG.Etat Then
                DescG.Etat = Z_ControleSaisieObjet()

                If DescG.Etat Then
                    TimrGestTempInit()
                End If
            End If

        Catch ex As Exception
            ' Any exception rolls back the Branche transaction before the error is stacked.
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetCreer", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_ObjetMODIFIER()
        Try

            ' Follows the same order as creation, except that SetStatPart is not called.
            DateHeurConc()

            ZX_LireEcran(Branche, ChampsEcran)
            DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)

            ZX_ObjetModifier(Branche, ChampsEcran)

            If DescG.Etat Then
                DescG.Etat = Z_ControleSaisieObjet()

                If DescG.Etat Then
                    TimrGestTempInit()
                End If
            End If

        Catch ex As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetModifier", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_ObjetSUPPRIMER()
        Try

            ' CONRA2 and CONRAP rows for the concours are deleted before the generic delete,
            ' inside the same Branche work that the Catch rolls back.
            db_Exec(Branche, "delete from CONRA2 where ID_CONCOURS=$")
            db_Exec(Branche, "delete from CONRAP where ID_CONCOURS=$")

            ZX_ObjetSupprimer(Branche, ChampsEcran)

        Catch ex As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetSupprimer", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_OngletCharger()
        Try

            ' When the generic tab load fails, DescG.Etat is set False and the concours controls
            ' are not refreshed.
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
                Exit Sub
            End If

            EtatCtlConcours()

            ' Only tabs 1 and 2 get ColorSpread after loading.
            Select Case DescG.OngletCourant
                Case 1, 2
                    ColorSpread()
                    Dim iNbrLignPoul As Integer = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet.RowCount
            End Select

        Catch ex As Exception
            ' On error the current tab's Refresh flag is set before the error is stacked.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub

End Class
