' Drives the draw workflow and the button, menu and lookup handlers of the competition form.
' btnTirage_Click first refuses a draw on a validated competition, then routes by competition
' type. Group and shooting competitions get a popup menu whose entries are stored in the shared
' PopupM dictionary; the matching second-stage method (TirageGroupes2 or TirageTir2) reads the
' chosen key back from PopupM(0).Key. Other types run TirageAuSort directly, after
' TestTiragePoules for pool competitions, and commit or roll back. W_ActionEnCours and
' W_TerminerAction bracket each action, and most other handlers open child windows through
' EmpileFenetre only once ZX_FenetreControler has left DescG.Etat true. Option Compare Text makes
' string comparisons such as sCoQuoiTirer(2) = "A" ignore case.
Option Compare Text

Partial Friend Class FBOULE01
    Inherits FBASE001

    'dans cette fenêtre : gestion de validation désynchronisée avec la date et l'environnement du concours
    'dans cette fenêtre : acces ou non à BPerdants
    'Structure et types de certains champs avec Nomenclature
    '---------------------------------------------------------------------------------------------------
    'Constante pour le menu des tirages
    'Pour la sheet Menu Gesttion des equipes

    '=========================================================================================================================
    '=========================================================================================================================
    'Gestion des tirages

    '-------------------------------------------------------------------------------------------------
    'Test avant tirage => vrai si Ok
    Private Function TestTiragePoules() As Boolean

        ' Returns True unless an expected count of free places differs from the number of
        ' non-disqualified teams. If the query yields no row, no check is made and the result
        ' stays True. Any exception returns False.
        Dim commande2 As String
        Dim Nombre As Integer
        Dim FlagPlaceVide As Integer
        Dim sCoQuoiTirer() As String
        Dim sTypeTirage As String
        Dim TestTiragePoules_Reponse As Boolean

        Try

            TestTiragePoules_Reponse = True

            'Contrôle si on peut ajouter une poule
            'NE FONCTIONNE PAS DANS LES CONCOURS A 1 TOUR

            sTypeTirage = If(gtConcours(Branche).eGenr = E_GenrConcours.eA, "A", "B")

            'nombre d'équipe à récupérer pour la constitution des poules
            commande2 = CalcNbRecupEquiRequ(Branche, 6, "A','B", sTypeTirage)

            ' sCoQuoiTirer receives one row: element 0 is an ID used to count EQUIPE and POULES
            ' rows, element 1 a number and element 2 a letter compared with "A" or "B".
            If db_Select(Branche, commande2, sCoQuoiTirer) > 0 Then

                ' nombre d'équipe à tirer
                Nombre = db_SelectCount(Branche, String.Format("EQUIPE where DISQUALI='N' and ID_CONCOURS={0}", gtConcours(Branche).sID))

                'tête de série
                If sTypeTirage = "A" And sCoQuoiTirer(2) = "A" Then

                    ' A positive value is doubled, for example 4 gives 8 places. For -2 the places
                    ' are twice the number of POULES rows for the ID in element 0, for example 5
                    ' pools give 10. Any other value leaves FlagPlaceVide at its default of 0, so
                    ' the test passes only when there are no teams.
                    If CInt(sCoQuoiTirer(1)) > 0 Then
                        FlagPlaceVide = CInt(sCoQuoiTirer(1)) * 2
                    ElseIf CInt(sCoQuoiTirer(1)) = -2 Then
                        FlagPlaceVide = db_SelectCount(Branche, String.Format("POULES where ID_CONCOURS={0}", db_Format(sCoQuoiTirer(0)))) * 2
                    End If

                End If

                'Classement
                If sTypeTirage = "B" And sCoQuoiTirer(2) = "B" Then

                    ' The value is doubled with no -2 case, so a negative value yields a negative
                    ' count that no team count can equal.
                    FlagPlaceVide = CInt(sCoQuoiTirer(1)) * 2

                End If

                'Première moitié
                If sTypeTirage = "B" And sCoQuoiTirer(2) = "A" Then

                    ' Teams of the referenced competition minus two per pool: 20 teams and 6 pools
                    ' give 20 - 12 = 8 places.
                    FlagPlaceVide = db_SelectCount(Branche, String.Format("EQUIPE where ID_CONCOURS={0}", db_Format(sCoQuoiTirer(0))))
                    FlagPlaceVide = FlagPlaceVide - (db_SelectCount(Branche, String.Format("POULES where ID_CONCOURS={0}", db_Format(sCoQuoiTirer(0)))) * 2)

                End If

                'Tirage des poules possible ?
                TestTiragePoules_Reponse = (Nombre = FlagPlaceVide)
                ' Equality is required. With 8 places and 9 teams, message 451 is shown with 8 and
                ' the method returns False.
                If TestTiragePoules_Reponse Then

                    'Option de tirage date à 0 => 1er tirage
                    If db_SelectCount(Branche, String.Format("JOUNLI where ID_CONCOURS={0}", gtConcours(Branche).sID)) > 0 Then ErrBox(ErrApp(452), E_IconErreur.ICON_INFORMATION)

                Else

                    ErrBox(ErrApp(451, FlagPlaceVide.ToString), E_IconErreur.ICON_INFORMATION)

                End If

            End If

            ' The local flag is copied into the return value only on the normal path; the Catch
            ' sets False itself.
            TestTiragePoules = TestTiragePoules_Reponse

        Catch ex As Exception
            TestTiragePoules = False
            ' The error is stacked under the name "TiragePoules", not under the method's own name.
            ErrEmpile(NOM_MODULE, "TiragePoules", ex)
        End Try

    End Function
    '''<summary> Affichage du menu des tirages possibles </summary>
    Private Sub TirageGroupes()

        ' The four values below are filled by CalcGroupes from the real team count and then packed
        ' into a menu key.
        Dim NbGroupe As Integer
        Dim NbEquipeParGroupe As Integer
        Dim NbEquipeDernierGroupe As Integer
        Dim NbGroupeAJouer As Integer
        Dim NbEquiReel As Integer

        Try

            'Nombre effectif d'équipes sur terrain
            NbEquiReel = db_SelectCount(Branche, "EQUIPE where DISQUALI='N' and ID_CONCOURS=$")
            CalcGroupes(Branche, NbEquiReel, NbGroupe, NbEquipeParGroupe, NbEquipeDernierGroupe, NbGroupeAJouer)

            'Si les conditions sont réunies on trouve en S_ArgRetour() les 4 valeurs
            CalcGroupesPossibles(NbEquiReel, String.Format("{0}{1}·{2}·{3}·{4}", msMENUGROU, NbGroupe, NbEquipeParGroupe, NbEquipeDernierGroupe, NbGroupeAJouer))
            ' The action is ended before the popup appears, so the follow-up handler's own
            ' W_ActionEnCours check is not blocked by this one.
            W_TerminerAction()
            MenuPopup()

        Catch ex As Exception
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "TirageGroupes", ex)
        End Try

    End Sub
    ''' <summary> Tirage des groupes ou validation du Placement sur les poules </summary>
    Private Sub TirageGroupes2()

        Dim sKey As String
        Dim bRep As Boolean

        ' Returns at once when W_ActionEnCours reports an action in progress.
        If W_ActionEnCours(True) Then Return

        Try

            ' The selected entry's key is read from element 0 of PopupM, the dictionary filled by
            ' the previous menu method.
            sKey = PopupM(0).Key

            ' A key equal to msMENUGROU & "=" means no group layout was chosen. Otherwise elements
            ' 1 and 2 of the key, split on "·", are stored in NBREPOUL4 and NBREPOUL3 of the
            ' current record before the draw.
            If sKey <> msMENUGROU & "=" Then

                ''Recupération des données est lancée par la liste popup:Key contient: le nombre de groupe et la taille des groupes
                'dernière colonne fonctionne comme V_TypeValeur car un accent est présent dedans
                Dim commande As String = "update \A set NBREPOUL4={0},NBREPOUL3={1} where ID=$"
                db_Exec(Branche, String.Format(commande, Split(sKey, "·")(1), Split(sKey, "·")(2)))

            End If

            'Effectuer le tirage proprement dit
            bRep = TirageAuSort()
            ' The stored layout and the draw are committed together on success. On failure both
            ' are rolled back.
            If bRep Then

                db_Commit(Branche)

                '-Modif pour qe le tirage soit présent même si aucun élément dans la grille
                DescG.Onglets(1).Refresh = True
                ' The tab is flagged for refresh before reloading, so the draw shows even when its
                ' grid was empty.
                W_OngletCharger(Branche, 1)
                ColorSpread()

                'Tirage au sort OK : Remplir le Html
            Else
                db_Rollback(Branche)
                'Annuler le choix s'il est possible
                sKey = msMENUGROU & "="
            End If

            ' RempDonn runs only when a layout was stored and the draw succeeded.
            If sKey <> msMENUGROU & "=" Then RempDonn(Branche, htmDonn, Val(cboBase.Text), False, False, chkQualBase.Checked)

            '- Libère le flag
            W_TerminerAction()

            ' Draw information is shown only after the action flag is released, and only when the
            ' draw succeeded and chkInfoTira is checked.
            If bRep Then
                If chkInfoTira.Checked Then
                    InfoTirage()  'Affiche de l'information sur le tirage si nécessaire
                End If
            End If

        Catch ex As Exception
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "TirageGroupes2", ex)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub TirageTir()
        Try
            ' PopupM is replaced with two entries whose keys, msMENUTIR + "tiramanu" and msMENUTIR
            ' + "tiraalpha", are the exact strings TirageTir2 compares against.
            PopupM = Nothing
            PopupM = New Dictionary(Of Integer, mdlStruct.T_PopupMenu) From {
                {
                    0,
                    New mdlStruct.T_PopupMenu(Branche, Trad("Tirage manuel selon clubs"), String.Format("{0}tiramanu", msMENUTIR))
                },
                {
                    1,
                    New mdlStruct.T_PopupMenu(Branche, Trad("Tirage par ordre alphabétique"), String.Format("{0}tiraalpha", msMENUTIR))
                }
            }
            ' The flag is released before MenuPopup, for the same reason as in TirageGroupes.
            W_TerminerAction()
            MenuPopup()

        Catch ex As Exception
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "TirageTir", ex)
        End Try

    End Sub
    '''<summary> Tirage au Tir </summary>
    Private Sub TirageTir2()

        Dim sKey, Commande As String
        Dim Tableau(,) As String

        ' Returns at once when W_ActionEnCours reports an action in progress.
        If W_ActionEnCours(True) Then Return

        Try

            sKey = PopupM(0).Key

            If sKey = String.Format("{0}tiramanu", msMENUTIR) Then

                ' The manual draw window FBOULE14 opens only when Z_FenetreControler returns True,
                ' and the action flag is released before it opens.
                If Z_FenetreControler() Then
                    W_TerminerAction()
                    EmpileFenetre(Branche, "FBOULE14", E_Mode.MODE_CONSULTATION, gtConcours(Branche).sID, "select ID from \A", "ID=" & gtConcours(Branche).sID, True)
                End If

            ElseIf sKey = String.Format("{0}tiraalpha", msMENUTIR) Then

                'Tirage par ordre alphabétique
                Commande = "select ID from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by CHEFEQUI"
                Try
                    ' Teams are read sorted by CHEFEQUI, and TIRAPOUL is set to 1..n in that
                    ' order. Three teams read as B, A, C by that column become A=1, B=2, C=3. Row
                    ' i-1 of column 0 holds the i-th team's ID.
                    Dim lNbre As Integer = db_Select(Branche, Commande, Tableau)
                    For i As Integer = 1 To lNbre
                        Commande = String.Format("update EQUIPE set TIRAPOUL={0} where ID_CONCOURS=$ and ID={1}", i, db_Format(Tableau(0, i - 1)))
                        db_Exec(Branche, Commande)
                    Next
                    ' All numbering updates are committed together. Any failure rolls back every
                    ' one of them, is logged as "TirageTirAlpha", and the grid refresh below still
                    ' runs.
                    db_Commit(Branche)
                Catch exAlpha As Exception
                    db_Rollback(Branche)
                    ErrEmpile(NOM_MODULE, "TirageTirAlpha", exAlpha)
                End Try

                ' The tab is forced to reload so the new TIRAPOUL numbers appear in the grid.
                DescG.Onglets(1).Refresh = True
                W_OngletCharger(Branche, 1)
                ColorSpread()

            End If
            W_TerminerAction()

        Catch ex As Exception
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "TirageTir2", ex)
        End Try

    End Sub
    '=========================================================================================================================
    'Object - Création - Modification - Suppression

    'Avant le db_CreateModify ou après
    Private Sub Z_ObjetCreerModifier()

        ' For direct elimination, cascade and Swiss system types, a zero in either pool-size field
        ' is saved as NULL instead of 0. Other types keep the typed value.
        Select Case W_GetIdCombo(ChampsEcran("cboType"), cboType.SelectedIndex)
            Case mtID.ID_TYPE_ELIMDIRECTE, mtID.ID_TYPE_CASCADE, mtID.ID_TYPE_SYSTSUIS
                If txtNBP4.Value = 0 Then ChampsEcran("txtNBP4").ValeurBase = "NULL"
                If txtNBP3.Value = 0 Then ChampsEcran("txtNBP3").ValeurBase = "NULL"
        End Select

    End Sub
    '=========================================================================================================================
    '=========================================================================================================================
    'tous les BUTTONS - initiés par btn.Click AU DESSUS des TabControl
    '-------------------------------------------------------------------------------------------------

    'Bouton calcul du libellé du concours
    Private Sub btnCalcLibl_Click() Handles btnCalcLibl.Click

        CalcLiblConc()
        txtLibl.Focus()

    End Sub
    'pour le test - initialisation des libellés par défaut
    Private Sub CalcLiblConc()

        ' The shooting type omits the nature combo from the label. Every other type uses five
        ' parts joined by " - ".
        If W_GetIdCombo(ChampsEcran("cboType"), cboType.SelectedIndex) = mtID.ID_TYPE_TIR Then
            txtLibl.Text = String.Format("{0} - {1} - {2} - {3}", cboClas.Text, cboCate.Text, cboGenr.Text, cboType.Text)
        Else
            txtLibl.Text = String.Format("{0} - {1} - {2} - {3} - {4}", cboClas.Text, cboCate.Text, cboNatu.Text, cboGenr.Text, cboType.Text)
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------
    'bouton sous onglet
    Private Sub btnRefreshSpread_Click() Handles btnRefreshSpread.Click

        Try

            'Pour le rafraichissement gestion Enabled du Bouton doit être dissocié
            Dim bPrev As Boolean = GetBtnOnglet(Branche, ID_ONGLEQUI, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled
            ' Both the team and pool tabs are flagged, so whichever one is current reloads below.
            DescG.Onglets(ID_ONGLEQUI).Refresh = True : DescG.Onglets(ID_ONGLPOUL).Refresh = True

            ' mbConcVali is passed so the displayed data follow the validation state.
            RempDonn(Branche, htmDonn, Val(cboBase.Text), False, mbConcVali, chkQualBase.Checked)

            'Toujours faire le CharSprdConcLie avant le CharSprd sinon flick de la liste des concours lié
            CharSprdConcLie()

            ' Only the team and pool tabs reload their grid here. Other tabs keep their current
            ' content.
            Select Case DescG.OngletCourant
                Case ID_ONGLEQUI, ID_ONGLPOUL
                    'Charge les informations dans la grille si la ligne est vide !!!
                    W_OngletCharger(Branche, DescG.OngletCourant)
                    ColorSpread()

            End Select

            GetBtnOnglet(Branche, 1, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = bPrev

            'Changement état de l'écran
            EtatCtlConcours()

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnRefreshSpread_Click", ex)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub btnTourFina_Click() Handles btnTourFina.Click

        Try

            ZX_FenetreControler(Branche)
            ' DescG.Etat, set by ZX_FenetreControler, must be true before anything is opened.
            If DescG.Etat Then

                ' DescG.Tag carries the selection to FBOULE04: the current team ID on the team
                ' tab, the text of column 2 of the active row on the pool tab, otherwise an empty
                ' string.
                Select Case DescG.OngletCourant
                    Case ID_ONGLEQUI
                        DescG.Tag = W_GetCurrentOngletID(Branche)
                    Case ID_ONGLPOUL
                        Dim mySpread As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, ID_ONGLPOUL).ActiveSheet
                        DescG.Tag = mySpread.GetText(mySpread.ActiveRowIndex, 2)
                    Case Else
                        DescG.Tag = ""
                End Select

                EmpileFenetre(Branche, "FBOULE04", E_Mode.MODE_CONSULTATION, DescG.ID, "select $ from DUAL", "", True)

            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnTourFina_Click", ex)
        End Try

    End Sub

    '-------------------------------------------------------------------------------------------------
    'toutes les sheets
    '-------------------------------------------------------------------------------------------------

    'Terrains
    Private Sub btnGestTerr_Click() Handles btnGestTerr.Click

        TerrainAfficher(Branche, False)

    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub btnInfoSystSuis_Click() Handles btnInfoSystSuis.Click

        ' Information message 176 is shown only for Swiss system competitions.
        If gtConcours(Branche).eType = E_TypeConcours.eSystemeSuisse Then
            ErrBox(ErrApp(176), E_IconErreur.ICON_INFORMATION, 160)
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------
    'toutes les sheets

    '-------------------------------------------------------------------------------------------------
    Private Sub btnRapp_Click() Handles btnRapp.Click

        Try
            'Si la fenêtre précédente est en lecture seul ====> lecture seule////////
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Exit Sub

            'Voir si un concours est en relation avec un concours de la même génération 
            Dim commande As String = "select C2.ID from CONCOU C1,CONCOU C2
                              where C1.ID_GENR=C2.ID_GENR
                              and iif(C2.TOURFINAPOUL is null,0,C2.TOURFINAPOUL)>0
                              and c2.ID=c1.ID_CONCLIEA and c1.ID=$"

            ' Looks for the competition linked through ID_CONCLIEA that shares the same ID_GENR
            ' and has TOURFINAPOUL greater than 0, with NULL counted as 0. If one is found its
            ' report is opened, otherwise the current competition's report is.
            Dim sID As String = db_Select(Branche, commande)
            sID = If(IsID(sID), db_FormatID(sID), gtConcours(Branche).sID)

            EmpileFenetre(Branche, "FBOULE06", E_Mode.MODE_CONSULTATION, db_Select(Branche, "Select ID from CONRAP where ID_CONCOURS=" & sID), "Select ID from CONRAP", "ID_CONCOURS=" & sID, True)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnRapp_Click", ex)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub btnAffiConcLie0_Click() Handles btnAffiConcLie0.Click

        Try

            'Si la fenêtre précédente est en lecture seul ====> lecture seule////////
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Exit Sub

            Dim sFicID As String = ChampsEcran("d2ConcLieA").ValeurBase
            ' Nothing opens when the linked competition field is empty.
            If Len(sFicID) > 0 Then
                EmpileFenetre(Branche, "FBOULE01", E_Mode.MODE_CONSULTATION, sFicID, "Select ID from CONCOU", "ID=" & sFicID, True)
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAffiConcLie0_Click", ex)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub btnAffiConcLie1_Click() Handles btnAffiConcLie1.Click

        Try

            'Si la fenêtre précédente est en lecture seul ====> lecture seule////////
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Exit Sub

            Dim sStr As String
            Dim sCurID As String = ""

            Dim mySpread As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, ID_ONGLPRIN).ActiveSheet

            ' A comma list of the IDs in the last column of rows 0 up to the last non-empty row is
            ' built, and sCurID is taken from the active row. With IDs 12, 15 and 20 and row 1
            ' active, the window opens on 15 and can move within "12,15,20".
            sStr = db_FormatID(mySpread.GetText(0, mySpread.ColumnCount - 1))
            If mySpread.ActiveRowIndex = 0 Then sCurID = sStr

            For i As Integer = 1 To mySpread.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                sStr = sStr & "," & db_FormatID(mySpread.GetText(i, mySpread.ColumnCount - 1))
                If mySpread.ActiveRowIndex = i Then sCurID = db_FormatID(mySpread.GetText(i, mySpread.ColumnCount - 1))
            Next


            ' If the active row lies past the last non-empty row, sCurID stays empty and no window
            ' opens.
            If Len(sCurID) > 0 Then
                EmpileFenetre(Branche, "FBOULE01", E_Mode.MODE_CONSULTATION, sCurID, "select ID from CONCOU", "ID in (" & sStr & ")", True)
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAffiConcLie1_Click", ex)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub btnCodeBarr_Click() Handles btnCodeBarr.Click

        Try
            EmpileFenetre(Branche, "FBOULE07", E_Mode.MODE_CONSULTATION, gtConcours(Branche).sID, "select ID from CONCOU", "ID=" & gtConcours(Branche).sID, True)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnCodeBarr_Click", ex)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------------
    'toutes les sheets
    '-------------------------------------------------------------------------------------------------
    Private Sub btnTirage_Click() Handles btnTirage.Click

        Try

            ' On a validated competition with mbConcBPerdants set, a recovered-team direct
            ' elimination whose genre is beyond A goes to ValiderEliminationDirecte2 instead of a
            ' draw.
            If mbConcVali And mbConcBPerdants Then
                If gtConcours(Branche).bRecupEquipe AndAlso gtConcours(Branche).eType = E_TypeConcours.eElimDirecte AndAlso gtConcours(Branche).eGenr > E_GenrConcours.eA Then
                    'Saisie des résultats à partir de la liste des joueurs : inscrits au B ou V1 qui sont à l'équipe rouge            
                    ValiderEliminationDirecte2()
                    Exit Sub
                End If
            End If

            'si validation bloque tirage ( est  ce le seul blocage ? )
            If db_Select(Branche, "select VALI from \A where ID= $") = "O" Then
                Z_InitConsultation()
                DescG.Onglets(ID_ONGLPOUL).Refresh = True : DescG.Onglets(ID_ONGLEQUI).Refresh = True
                'Charge les informations dans la grille si la ligne est vide !!!
                W_OngletCharger(Branche, ID_ONGLEQUI) : ColorSpread()
                GetBtnOnglet(Branche, ID_ONGLEQUI, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = False
                ErrBox(ErrApp(55), E_IconErreur.ICON_EXCLAMATION)
                Exit Sub
            End If
            'effectue si action non en cours
            If W_ActionEnCours(True) Then Exit Sub
            If TestAvantTirage() Then

                mbCate = False

                'Affichage de l'information sur le concours 
                InfoConcours()

                'Executer les traitements de tirage
                Select Case gtConcours(Branche).eType
                    ' Group and shooting competitions only open a choice menu here. The draw
                    ' itself happens later in TirageGroupes2 or TirageTir2.
                    Case E_TypeConcours.eGroupes, E_TypeConcours.eTir
                        Select Case gtConcours(Branche).eType
                            Case E_TypeConcours.eGroupes : W_ActionEnCours(True) : TirageGroupes()
                            Case E_TypeConcours.eTir : W_ActionEnCours(True) : TirageTir()
                        End Select

                    Case Else

                        Dim bTest As Boolean = True

                        ' Only pool competitions run the free-place test. Other types go straight
                        ' to TirageAuSort.
                        If gtConcours(Branche).eType = E_TypeConcours.ePoules Then
                            bTest = TestTiragePoules()
                        End If

                        If bTest Then
                            If TirageAuSort() Then

                                ' The draw is committed only when TirageAuSort returns True.
                                ' Otherwise it is rolled back.
                                db_Commit(Branche)

                                'Modif pour pas les groupements des tours doublement tirés
                                DescG.Onglets(ID_ONGLEQUI).Refresh = True
                                'Recharger la sheet TOURNOIS
                                W_OngletCharger(Branche, ID_ONGLEQUI)
                                ColorSpread()

                                ' When mbConcBPerdants is set, the screen state is recomputed
                                ' because a tour has now been drawn.
                                If mbConcBPerdants Then EtatCtlConcours() 'si un tour est tiré alors Mettre A JOUR
                                If chkInfoTira.Checked Then
                                    ' The action flag is released before showing the draw
                                    ' information.
                                    W_TerminerAction()
                                    InfoTirage()  'Affiche de l'information sur le tirage si nécessaire
                                End If
                            Else
                                db_Rollback(Branche)
                            End If
                        End If
                End Select

            End If

            W_TerminerAction()

        Catch ex As Exception
            W_TerminerAction()
            ErrAffiche(NOM_MODULE, "btnTirage_Click", ex)
            ' After an exception any open changes are rolled back once the error has been
            ' displayed.
            db_Rollback(Branche)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub btnValider_Click() Handles btnValider.Click

        Try

            ' Validation runs only while the competition is not yet validated.
            If Not mbConcVali Then
                Valider()
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnValider_Click", ex)
        End Try

    End Sub
    '=========================================================================================================================
    'tous les onglets
    '-------------------------------------------------------------------------------------------------
    Private Sub btnOptiEqui_Click() Handles btnOptiEqui.Click

        Try

            PopupM = Nothing
            ' Keys use the "EQ·" prefix. The entries for adding a team to a 3-team pool, manual
            ' draw, forced draw and deletion receive flags from the competition type, mbConcVali,
            ' mbTiraAvecCtrl and InfoMG.DBReadOnly. Entry 8's text switches between devalidating
            ' and deleting the competition.
            PopupM = New Dictionary(Of Integer, mdlStruct.T_PopupMenu) From {
                {0, New mdlStruct.T_PopupMenu(Branche, Trad("Information sur le tirage"), "EQ·infotira")},
                {1, New mdlStruct.T_PopupMenu(Branche, True)},
                {2, New mdlStruct.T_PopupMenu(Branche, Trad("Disqualifier des équipes..."), "EQ·disquali")},
                {3, New mdlStruct.T_PopupMenu(Branche, Trad("Ajouter équipe dans poule à 3..."), "EQ·ajoutequip3", (gtConcours(Branche).eType <> E_TypeConcours.ePoules) Or InfoMG.DBReadOnly, False)},
                {4, New mdlStruct.T_PopupMenu(Branche, True)},
                {5, New mdlStruct.T_PopupMenu(Branche, Trad("Tirage manuel..."), "EQ·tiramanu", mbConcVali, False)},
                {6, New mdlStruct.T_PopupMenu(Branche, Trad("Forcer tirage sans contrôle"), "EQ·tirasansctrl", False, Not mbTiraAvecCtrl)},
                {7, New mdlStruct.T_PopupMenu(Branche, True)},
                {8, New mdlStruct.T_PopupMenu(Branche, If(mbConcVali, Trad("Dévalider le concours"), Trad("Supprimer le concours")), "EQ·suppconc", InfoMG.DBReadOnly, False)}
            }
            ' The "delete teams" entry is added only while the competition is not validated.
            If Not mbConcVali Then
                PopupM.Add(9, New mdlStruct.T_PopupMenu(Branche, Trad("Supprimer les équipes"), "EQ·suppequi", InfoMG.DBReadOnly, False)) 'Non dispo en validation
            End If

            MenuPopup()

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOptiEqui_Click", ex)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------------
    'Menu de gestion
    Private Sub btnOngletAjouter_Click() Handles btnOngletAjouter1.Click

        Try

            'Vient de la sheet des équipes
            mbAffiEqui = DescG.OngletCourant = ID_ONGLEQUI
            ZX_FenetreControler(Branche)

            mbAffiEqui = False
            If Not DescG.Etat Then Exit Sub
            Select Case DescG.OngletCourant
                Case ID_ONGLEQUI 'EMpile la fenêtre d'ajout
                    ' From the team tab, FBOULE02 opens in creation mode, limited to the current
                    ' competition's teams. Other tabs go through K_Onglet_Ajouter.
                    EmpileFenetre(Branche, "FBOULE02", E_Mode.MODE_CREATION, "", "select ID from \Z", "ID_CONCOURS=$ order by DISQUALI,TIRAPOUL is not null,TIRAPOUL,NOM_JOUE", True)
                Case Else
                    'La création se fera dans après la fermeture dans Z_MAJFromFenetreFille
                    K_Onglet_Ajouter(Branche, DescG.OngletCourant)
            End Select

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", ex)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub btnOngletAfficher1_Click() Handles btnOngletAfficher1.Click, btnOngletAfficher2.Click
        'Effectue l'affichage dans une fenêtre modale
        Try

            'Vient de la sheet des équipes
            mbAffiEqui = DescG.OngletCourant = ID_ONGLEQUI
            ZX_FenetreControler(Branche)

            mbAffiEqui = False
            If Not DescG.Etat Then Exit Sub
            Select Case DescG.OngletCourant
                Case ID_ONGLEQUI
                    EmpileFenetre(Branche, "FBOULE02", E_Mode.MODE_CONSULTATION, W_GetCurrentOngletID(Branche), "select ID from \Z", "ID_CONCOURS=$ order by DISQUALI,TIRAPOUL is not null,TIRAPOUL,NOM_JOUE", True)
                Case ID_ONGLPOUL
                    ' When optFiltPoul0 is checked, only pools with TERM='N' are browsable.
                    EmpileFenetre(Branche, msFenetreGestion, E_Mode.MODE_CONSULTATION, W_GetCurrentOngletID(Branche), "select ID from POULES", If(optFiltPoul0.Checked, "TERM='N' and ", "") & "ID_CONCOURS=$ order by NUME", True)
            End Select

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAfficher1_Click", ex)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub datConc_Change() Handles datConc.Change


        ' An empty date leaves the weekday label unchanged.
        If datConc.Text.Length <= 0 Then
            Exit Sub
        End If

        Dim iDayOfWeek As DayOfWeek
        ' The weekday is recomputed from the control's year, month and day and shown through Trad.
        iDayOfWeek = DateSerial(datConc.Year, datConc.Month, datConc.Day).DayOfWeek
        Select Case iDayOfWeek
            Case DayOfWeek.Saturday
                lblJourSema.Text = Trad("Samedi")
            Case DayOfWeek.Sunday
                lblJourSema.Text = Trad("Dimanche")
            Case DayOfWeek.Monday
                lblJourSema.Text = Trad("Lundi")
            Case DayOfWeek.Tuesday
                lblJourSema.Text = Trad("Mardi")
            Case DayOfWeek.Wednesday
                lblJourSema.Text = Trad("Mercredi")
            Case DayOfWeek.Thursday
                lblJourSema.Text = Trad("Jeudi")
            Case DayOfWeek.Friday
                lblJourSema.Text = Trad("Vendredi")
        End Select

    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub d2Club_Click() Handles d2Club.Click

        Try

            'Tester si la dernière valeur n'est pas la même Alors lancer l'event
            Dim sLastVal As String = ChampsEcran("d2Club").ValeurBase

            ' DescS.ID is cleared first, so a non-empty value after K_AfficheD2 means a choice was
            ' made in the lookup.
            DescS.ID = "" 'Reset du D2
            K_AfficheD2(Branche, ChampsEcran("d2Club"), d2Club)
            If DescS.ID.Length > 0 Then
                If sLastVal <> db_FormatID(DescS.ID) Then
                End If
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Club_Click", ex)
        End Try

    End Sub
    Private Sub d2Club_KeyUp(KeyCode As Keys, Shift As Keys) Handles d2Club.KeyUp
        W_EffaceD2(KeyCode, Shift, ChampsEcran("d2Club"))
    End Sub
    Private Sub d2Club_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles d2Club.Validating

        Try
            ' The direct search runs only outside consultation mode and while an edit is in
            ' progress. A failed search cancels the focus change.
            If DescG.Mode <> E_Mode.MODE_CONSULTATION And DescG.ModeBis = E_ModeBis.MODE_ENCOURS Then

                If d2Club.Text.Length > 0 Then
                    If DescG.D2("d2Club").DirectSearch.Length > 0 Then
                        If Not W_DirectSearchD2(Branche, ChampsEcran("d2Club")) Then
                            e.Cancel = True
                        End If
                    End If
                End If


            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Club_Validating", ex)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub d2ConcLieA_Click() Handles d2ConcLieA.Click

        Try

            'Tester si la dernière valeur n'est pas la même Alors lancer l'event
            Dim sLastVal As String = ChampsEcran("d2ConcLieA").ValeurBase

            ' Cleared for the same reason as in d2Club_Click, to detect whether the lookup
            ' returned a choice.
            DescS.ID = "" 'Reset du D2
            K_AfficheD2(Branche, ChampsEcran("d2ConcLieA"), d2ConcLieA)
            If DescS.ID.Length > 0 Then
                If sLastVal <> db_FormatID(DescS.ID) Then
                End If
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2ConcLieA_Click", ex)
        End Try

    End Sub
    Private Sub d2ConcLieA_KeyUp(KeyCode As Keys, Shift As Keys) Handles d2ConcLieA.KeyUp
        W_EffaceD2(KeyCode, Shift, ChampsEcran("d2ConcLieA"))
    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub cbo_SelectedIndexChanged() Handles cboType.SelectedIndexChanged, cboGenr.SelectedIndexChanged

        ' Changing the type or genre recomputes the control states through EtatCtlMode.
        EtatCtlMode()

    End Sub
    '-------------------------------------------------------------------------------------------------

End Class
