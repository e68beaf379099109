' Manages one screen of a larger form framework, from the translation table for its controls to
' the rules that tie free-text boxes to their radio-button answers. Z_InitTradChamps registers
' every caption-bearing control for translation, and Z_InitOnglets sets up the list query for tab
' 3. Z_InitConsultation and Z_InitModification set button states for the two modes, and both call
' AffiTextBox("All") so the text boxes match the current options. The tab, button and grid
' handlers check state through ZX_FenetreControler and DescG.Etat, then stack the FBOULE13 or
' FBOULE09 window. Option Compare Text makes string comparisons such as Select Case in AffiTextBox
' case-insensitive.
Option Compare Text

Imports FarPoint.Win.Spread

Partial Public Class FBOULE06
    Inherits FBASE001

    ''' <summary>
    ''' Wraps each listed control in a T_TradChampsEcran keyed by the control's Name, then hands the
    ''' whole dictionary to ZX_InitTradChamps. Dictionary keys use the default ordinal comparer,
    ''' which Option Compare Text does not affect. A duplicate Name makes Add throw, so nothing is
    ''' passed on and the error goes to ErrEmpile.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim TradCtls As New Dictionary(Of String, T_TradChampsEcran)
        Try
            ' Every entry follows the same three steps: construct, add under Ctl.Name, reset the
            ' local. Setting the local to Nothing only drops that variable's reference; the
            ' dictionary still holds the object.
            Dim ChpTrad As New T_TradChampsEcran(fraConc)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Cate)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Type)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Base)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Genr)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Club)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Date)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(btnResuInet)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ' Tab pages, frames and buttons are registered exactly like labels, keyed by their own
            ' Name.
            ChpTrad = New T_TradChampsEcran(tabPage0)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(fraConcSeco)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_ScorSecoA)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_PerdSeco)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_ScorSeco)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_VainSeco)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Jury)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_ParJoue)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_PrixInsc)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Arbi)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Lieu)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_RespTabl)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_DateFin)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_DateDebu)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(tabPage1)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ' Each yes/no question adds three controls in a row: the question control and its N
            ' and O option buttons.
            ChpTrad = New T_TradChampsEcran(optAlco)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optAlcoN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optAlcoO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optCiga)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optCigaN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optCigaO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optRappDisc)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optRappDiscN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optRappDiscO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_RappDisc)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_RappDiscExpl)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optTenuClub)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optTenuClubN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optTenuClubO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Obse)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_NomsJoueSansLice)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_NbJoueSansLice)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(tabPage2)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optPlanPrix)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optPlanPrixN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optPlanPrixO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(fraRappPers)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optAutrRema)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optAutrRemaN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optAutrRemaO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optTenuTabl)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optTenuTablN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optTenuTablO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optEtatTerr)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optEtatTerrN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optEtatTerrO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optRespHora)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optRespHoraN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optRespHoraO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optPrixRepa)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optPrixRepaN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optPrixRepaO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optCondTrav)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optCondTravN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optCondTravO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optPrixBois)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optPrixBoisN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optPrixBoisO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optContMate)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optContMateN)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(optContMateO)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(tabPage3)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(tabPage4)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Rema)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_joue6)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_joue4)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_joue2)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_joue5)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Temps)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_PoidPese)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_joue3)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Poid)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Nume)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_Marq)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(lbl_joue1)
            TradCtls.Add(ChpTrad.Ctl.Name, ChpTrad)
            ChpTrad = Nothing

            ' Reached only if every Add above succeeded, so translation is applied all at once or
            ' not at all.
            ZX_InitTradChamps(Me, TradCtls)
            TradCtls = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only tab index 3 is configured here; the other tabs keep whatever DescG.Onglets already
    ''' holds.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        ' Essais --------------------------------------------------------------------------------
        Try
            With DescG.Onglets(3)
                .Libelles = Trad("Nom / Prénom")
                .Tailles = "60"                            ' Largeur en pourcentage de la fenêtre
                .Champs = "Z.NOM_PREN"                     ' Liste des champs retournés par le select
                .FromClause = ""                           ' Tables jointoyées en plus de la table DEFAUT
                ' Joins the tab's rows (alias Z) to the main record (alias A) on ID_CONCOURS.
                .WhereClause = "Z.ID_CONCOURS=A.ID_CONCOURS"                ' Clause where de la requête select
                ' "1" orders by the first selected column, which is Z.NOM_PREN.
                .OrderClause = "1"                         ' Ordre de tri initial
                ' Takes the fourth comma-separated entry of TABLE_ONGLET to match Onglets(3). For
                ' "T0,T1,T2,T3" this gives "T3"; with fewer than four entries the index throws and
                ' ErrEmpile records it.
                .TableZ = Split(TABLE_ONGLET, ",")(3)
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Read-only setup: refreshes the option-dependent text boxes first, then hides the navigation
    ''' buttons and the Create and Delete management buttons, and enables the results button.
    ''' </summary>
    Protected Overrides Sub Z_InitConsultation()
        Try
            AffiTextBox("All")
            ZX_InitConsultation(Branche, ChampsEcran)
            ' The last argument False sets ETAT_VISIBLE off; for BTN_GESTION the index argument
            ' limits this to one button.
            W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
            W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False, E_IdxButtonGestion.IDX_CREER)
            W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False, E_IdxButtonGestion.IDX_SUPPRIMER)
            btnResuInet.Enabled = True

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Edit setup: btnResuInet is disabled so the results window cannot be stacked while editing.
    ''' </summary>
    Protected Overrides Sub Z_InitModification()
        Try
            ZX_InitModification(Branche, ChampsEcran)
            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)
            btnResuInet.Enabled = False
            ' Runs after ZX_InitModification and the focus move, so its enabled and mandatory
            ' settings are the last this method applies.
            AffiTextBox("All")
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitModification", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the tab switch when W_OngletCharger returns False. If it throws instead, the switch
    ''' is not cancelled; the current tab is flagged for refresh and the error is shown.
    ''' </summary>
    Private Sub tabOnglet_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                e.Cancel = True
            End If
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Wired only to btnOngletAjouter3, so OngletCourant is normally 3; any other value falls back
    ''' to K_Onglet_Ajouter.
    ''' </summary>
    Private Sub btnOngletAjouter_Click(sender As Object, e As EventArgs) Handles btnOngletAjouter3.Click

        Try
            With DescG
                Select Case DescG.OngletCourant

                    Case 3
                        ' Checks the form through ZX_FenetreControler and only stacks FBOULE13
                        ' when DescG.Etat is set afterwards.
                        ZX_FenetreControler(Branche)
                        If .Etat Then
                            ' Opens FBOULE13 in creation mode with a filter built from the current
                            ' record. For sID "42" the filter reads "ID_CONCOURS=42 order by
                            ' NOM_PREN", matching the tab's join and sort.
                            EmpileFenetre(Branche, "FBOULE13", E_Mode.MODE_CREATION, W_GetCurrentOngletID(Branche),
                                            "select ID from \Z",
                                            $"ID_CONCOURS={gtConcours(Branche).sID} order by NOM_PREN",
                                            True)
                        End If

                    Case Else
                        K_Onglet_Ajouter(Branche, DescG.OngletCourant)

                End Select
            End With
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the add button, there is no fallback for other tabs; only tab 3 opens a window.
    ''' </summary>
    Private Sub btnOngletAfficher_Click(sender As Object, e As EventArgs) Handles btnOngletAfficher3.Click
        Try
            ZX_FenetreControler(Branche)

            ' Gestion des cas particuliers -----------------
            If DescG.Etat Then
                Select Case DescG.OngletCourant
                    Case 3
                        ' Same list query as the add handler, but FBOULE13 opens in consultation
                        ' mode on the selected tab row.
                        EmpileFenetre(Branche, "FBOULE13", E_Mode.MODE_CONSULTATION, W_GetCurrentOngletID(Branche),
                                        "select ID from \Z",
                                        $"ID_CONCOURS={gtConcours(Branche).sID} order by NOM_PREN",
                                        True)
                End Select
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Double-click handling is delegated entirely. On error the tab is flagged for refresh, the
    ''' same recovery used in tabOnglet_Selecting.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick(sender As Object, e As CellClickEventArgs) Handles sprdOnglet3.CellDoubleClick
        Try
            W_S_DoubleClic(Branche, DescG.OngletCourant)
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens FBOULE09 on the current record only. For DescG.ID 57 the key query is "select 57 from
    ''' DUAL", a one-row result holding that ID, with an empty filter.
    ''' </summary>
    Private Sub btnResuInet_Click(sender As Object, e As EventArgs) Handles btnResuInet.Click
        Try
            ZX_FenetreControler(Branche)
            If DescG.Etat Then EmpileFenetre(Branche, "FBOULE09", E_Mode.MODE_CONSULTATION, DescG.ID, $"select {DescG.ID} from DUAL", "", True)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnResuInet_Click", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Keeps each text box in line with its radio-button answer. For optAutrRema and optRappDisc, O
    ''' enables the box and makes it mandatory outside consultation; otherwise the box is disabled,
    ''' made optional and cleared. The other keys only show their box while N is checked. "All"
    ''' applies every key in turn, and an unknown key does nothing.
    ''' </summary>
    Private Sub AffiTextBox(opt As String)
        Select Case opt
            Case "optAutrRema"
                If optAutrRemaO.Checked Then
                    ' In consultation mode with O checked, neither branch runs, so the box keeps
                    ' its current enabled and mandatory state.
                    If DescG.Mode <> E_Mode.MODE_CONSULTATION Then
                        W_ActiveControl(txtAutrRema, True)
                        W_RendreObligatoire("txtAutrRema", True, ChampsEcran)
                    End If
                Else
                    W_ActiveControl(txtAutrRema, False)
                    W_RendreObligatoire("txtAutrRema", False, ChampsEcran)
                    ' Clearing here discards typed text as soon as O is unchecked; checking O
                    ' again does not restore it.
                    txtAutrRema.Text = ""
                End If
            Case "optRappDisc"
                If optRappDiscO.Checked Then
                    If DescG.Mode <> E_Mode.MODE_CONSULTATION Then
                        W_ActiveControl(txtRappDisc, True)
                        W_RendreObligatoire("txtRappDisc", True, ChampsEcran)
                    End If
                Else
                    W_ActiveControl(txtRappDisc, False)
                    W_RendreObligatoire("txtRappDisc", False, ChampsEcran)
                    txtRappDisc.Text = ""
                End If
            Case "optAlco"
                ' These boxes follow the N button, the reverse of the two cases above, which react
                ' to O.
                txtAlco.Visible = optAlcoN.Checked
            Case "optCiga"
                txtCiga.Visible = optCigaN.Checked
            Case "optCondTrav"
                txtCondTrav.Visible = optCondTravN.Checked
            Case "optContMate"
                txtContMate.Visible = optContMateN.Checked
            Case "optEtatTerr"
                txtEtatTerr.Visible = optEtatTerrN.Checked
            Case "optPlanPrix"
                txtPlanPrix.Visible = optPlanPrixN.Checked
            Case "optPrixBois"
                txtPrixBois.Visible = optPrixBoisN.Checked
            Case "optPrixRepa"
                txtPrixRepa.Visible = optPrixRepaN.Checked
            Case "optRespHora"
                txtRespHora.Visible = optRespHoraN.Checked
            Case "optTenuClub"
                txtTenuClub.Visible = optTenuClubN.Checked
            Case "optTenuTabl"
                txtTenuTabl.Visible = optTenuTablN.Checked
            ' Order does not matter, since each key touches a separate text box.
            Case "All"
                AffiTextBox("optAutrRema")
                AffiTextBox("optRappDisc")
                AffiTextBox("optAlco")
                AffiTextBox("optCiga")
                AffiTextBox("optCondTrav")
                AffiTextBox("optContMate")
                AffiTextBox("optEtatTerr")
                AffiTextBox("optPlanPrix")
                AffiTextBox("optPrixBois")
                AffiTextBox("optPrixRepa")
                AffiTextBox("optRespHora")
                AffiTextBox("optTenuClub")
                AffiTextBox("optTenuTabl")
        End Select
    End Sub

    ''' <summary>
    ''' Wired only to the N button. If N and O are radio buttons in one group, checking O unchecks N
    ''' and raises this event too, so both directions are covered.
    ''' </summary>
    Private Sub optAutrRema_CheckedChanged(sender As Object, e As EventArgs) Handles optAutrRemaN.CheckedChanged
        AffiTextBox("optAutrRema")
    End Sub
    Private Sub optRappDisc_CheckedChanged(sender As Object, e As EventArgs) Handles optRappDiscN.CheckedChanged
        AffiTextBox("optRappDisc")
    End Sub
    Private Sub optAlco_CheckedChanged(sender As Object, e As EventArgs) Handles optAlcoN.CheckedChanged
        AffiTextBox("optAlco")
    End Sub
    Private Sub optCiga_CheckedChanged(sender As Object, e As EventArgs) Handles optCigaN.CheckedChanged
        AffiTextBox("optCiga")
    End Sub
    Private Sub optCondTrav_CheckedChanged(sender As Object, e As EventArgs) Handles optCondTravN.CheckedChanged
        AffiTextBox("optCondTrav")
    End Sub
    Private Sub optContMate_CheckedChanged(sender As Object, e As EventArgs) Handles optContMateN.CheckedChanged
        AffiTextBox("optContMate")
    End Sub
    Private Sub optEtatTerr_CheckedChanged(sender As Object, e As EventArgs) Handles optEtatTerrN.CheckedChanged
        AffiTextBox("optEtatTerr")
    End Sub
    Private Sub optPlanPrix_CheckedChanged(sender As Object, e As EventArgs) Handles optPlanPrixN.CheckedChanged
        AffiTextBox("optPlanPrix")
    End Sub
    Private Sub optPrixBois_CheckedChanged(sender As Object, e As EventArgs) Handles optPrixBoisN.CheckedChanged
        AffiTextBox("optPrixBois")
    End Sub
    Private Sub optPrixRepa_CheckedChanged(sender As Object, e As EventArgs) Handles optPrixRepaN.CheckedChanged
        AffiTextBox("optPrixRepa")
    End Sub
    Private Sub optRespHora_CheckedChanged(sender As Object, e As EventArgs) Handles optRespHoraN.CheckedChanged
        AffiTextBox("optRespHora")
    End Sub

    Private Sub optTenuClub_CheckedChanged(sender As Object, e As EventArgs) Handles optTenuClubN.CheckedChanged
        AffiTextBox("optTenuClub")
    End Sub

    Private Sub optTenuTabl_CheckedChanged(sender As Object, e As EventArgs) Handles optTenuTablN.CheckedChanged
        AffiTextBox("optTenuTabl")
    End Sub

    ''' <summary>
    ''' A count above zero enables the names box and makes it mandatory (not in consultation mode).
    ''' Zero or below disables it, makes it optional and clears it. For example, 2 enables it, and
    ''' going back to 0 erases the names.
    ''' </summary>
    Private Sub txtNbJoueSansLice_ValueChanged(sender As Object, e As EventArgs) Handles txtNbJoueSansLice.ValueChanged
        If txtNbJoueSansLice.Value > 0 Then
            If DescG.Mode <> E_Mode.MODE_CONSULTATION Then
                W_ActiveControl(txtNomsJoueSansLice, True)
                W_RendreObligatoire("txtNomsJoueSansLice", True, ChampsEcran)
            End If
        Else
            W_ActiveControl(txtNomsJoueSansLice, False)
            W_RendreObligatoire("txtNomsJoueSansLice", False, ChampsEcran)
            txtNomsJoueSansLice.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the listed boxes through InitCap with the current mode when they lose focus.
    ''' txtObse, txtRappPers, txtAutrRema and txtRappDiscExpl get select-all on focus but are not
    ''' reformatted.
    ''' </summary>
    Private Sub txt_LostFocus(sender As Object, e As EventArgs) Handles txtJury.LostFocus, txtArbi.LostFocus, txtLieu.LostFocus, txtRespTabl.LostFocus, txtCompPerd.LostFocus, txtCompVain.LostFocus, txtNomsJoueSansLice.LostFocus, txtRappDisc.LostFocus
        CType(sender, TextBox).Text = InitCap(DescG.Mode, CType(sender, TextBox).Text, False)
    End Sub
    ''' <summary>
    ''' Selects all existing text on entry so typing replaces it; every handled control is cast to
    ''' TextBox.
    ''' </summary>
    Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles txtJury.GotFocus, txtArbi.GotFocus, txtLieu.GotFocus, txtRespTabl.GotFocus, txtCompPerd.GotFocus, txtCompVain.GotFocus, txtNomsJoueSansLice.GotFocus, txtObse.GotFocus, txtRappPers.GotFocus, txtAutrRema.GotFocus, txtRappDiscExpl.GotFocus, txtRappDisc.GotFocus
        W_SelAllOnFocus(CType(sender, TextBox))
    End Sub

    ''' <summary>
    ''' Selects as many characters as Value.ToString produces, starting at 0; for a Value of 12.5
    ''' that is "12.5", so 4 characters.
    ''' </summary>
    Private Sub txtnume_GotFocus(sender As Object, e As EventArgs) Handles txtPrixInsc.GotFocus
        txtPrixInsc.Select(0, txtPrixInsc.Value.ToString.Length)
    End Sub
End Class
