' Drives the draw-and-results screen of one competition across three tabs: each qualified team
' with its latest drawn number, matches still missing a score, and played matches. The user picks
' a team and a round in two combos and types a drawn number. btnValider_Click checks the team's
' progress in the previous round, rejects a number already held by another team, and records it
' through TiraUpdate. RemplCboTours fills the round combo and the cTour map from team counts; the
' handlers, the validation and the history window read that map to turn a combo position into a
' TIRSOR TYPE/STAD pair. Score editing on the match tabs goes through the inherited Z_SS_
' overrides, and ColorSpread recolours the current tab after each reload. Option Compare Text
' makes string comparisons in this class, such as the sType tests and the ColorSpread key test,
' case-insensitive.
Option Compare Text
Public Class FBOULE04
    Inherits FBASE001

    ''' <summary>
    ''' Columns of the two winner checkboxes on the in-progress tab, set to 6 and 7 in
    ''' Z_InitOnglets. The integer score columns sit two places further right, which is why several
    ''' methods add 2 when bScorToursFinaux is on.
    ''' </summary>
    Dim miColScor1MC As Integer
    Dim miColScor2MC As Integer
    ''' <summary>
    ''' Score columns of the played-matches tab, also set in Z_InitOnglets. That tab has no checkbox
    ''' pair, so no offset is ever added to them.
    ''' </summary>
    Dim miColScor1MF As Integer
    Dim miColScor2MF As Integer
    ''' <summary>
    ''' Maps each cboTour position to a round code and is rebuilt by RemplCboTours. -1 and -2 are
    ''' the first and second rounds, stored with TYPE 'D'. 0 is the framing round, TYPE 'C'. A
    ''' positive j is a final stage, TYPE 'F': 1 final, 2 semi-final, 4 quarter-final, 8 and up the
    ''' [X]ème de finale. Keys equal combo indexes because label and code are appended together.
    ''' </summary>
    Dim cTour As Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Tab indexes; they also select the entries of the comma lists TABLE_ONGLET and TYPE_ONGLET
    ''' set in the constructor.
    ''' </summary>
    Const ID_ONGLTIRA As Integer = 0
    Const ID_ONGLMATC As Integer = 1
    Const ID_ONGLMATF As Integer = 2

    ''' <summary>
    ''' Follow-up after a successful edit in consultation mode. All three tabs are flagged for
    ''' reload, since a score change can move a match between tabs and alter draw progress.
    ''' FBOULE04_btnOngletModifierClick runs for the in-progress tab only when that tab was edited,
    ''' but always for the played tab. The team combo is then reloaded, and ActiveCbo enables or
    ''' disables both combos for the new item count.
    ''' </summary>
    Private Sub _btnOngletModifierClick(Index As Integer)
        DescG.Onglets(ID_ONGLMATC).Refresh = True
        DescG.Onglets(ID_ONGLMATF).Refresh = True
        DescG.Onglets(ID_ONGLTIRA).Refresh = True

        If Index = ID_ONGLMATC Then
            FBOULE04_btnOngletModifierClick(Branche, ID_ONGLMATC)
        End If
        FBOULE04_btnOngletModifierClick(Branche, ID_ONGLMATF)

        ZX_ChargerCombo(Branche, ChampsEcran)
        Call ActiveCbo()
        btnRefreshSpread.Enabled = True
        btnGestTerrains.Enabled = gtConcours(Branche).tTerrains.bTerrains
        ColorSpread()

    End Sub

    ''' <summary>
    ''' Opens the pitch window with False; the Action override calls the same routine with True for
    ''' QUESTIONBOX_BTN_D2.
    ''' </summary>
    Private Sub btnGestTerrains_Click() Handles btnGestTerrains.Click
        TerrainAfficher(Branche, False)
    End Sub

    ''' <summary>
    ''' Passes the rounds to the history window through DescG.Tag as alternating code,label pairs,
    ''' walking cboTour from its last entry back to the first. With entries Cadrages (0),
    ''' Demi-finale (2) and Finale (1), the tag is 1,Finale,2,Demi-finale,0,Cadrages. The window is
    ''' stacked only when the tag is non-empty, that is when cboTour has entries.
    ''' </summary>
    Private Sub btnHist_Click() Handles btnHist.Click
        Try
            'Réinit Tags (liste des onglets + indication d'historique)
            Dim sTag As String = ""
            With cboTour
                If .Items.Count > 0 Then
                    For l As Integer = .Items.Count - 1 To 1 Step -1
                        sTag &= String.Format("{0},{1},", cTour(l), .Items(l))
                    Next
                    ' The first entry is appended outside the loop, so the tag ends without a
                    ' trailing comma.
                    sTag &= String.Format("{0},{1}", cTour(0), .Items(0))
                    DescG.Tag = sTag
                End If
            End With

            If sTag.Length > 0 Then EmpileFenetre(Branche, "FBOULE11", E_Mode.MODE_CONSULTATION, DescG.ID, "Select $ from DUAL", "", True)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnHist_Click", ex)
        End Try
    End Sub

    Private Sub btnRefreshSpread_Click() Handles btnRefreshSpread.Click
        Try
            DescG.Onglets(ID_ONGLTIRA).Refresh = True
            DescG.Onglets(ID_ONGLMATC).Refresh = True
            DescG.Onglets(ID_ONGLMATF).Refresh = True
            W_OngletCharger(Branche, DescG.OngletCourant)
            ColorSpread()
            If DescG.OngletCourant = ID_ONGLTIRA Then
                ZX_ChargerCombo(Branche, ChampsEcran)
                ActiveCbo()
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnRefreshSpread_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Proposes the round that follows the team's latest draw. The round is cleared instead when no
    ''' team is selected, the round list is empty or the combo's ID list is empty. txtTira is
    ''' emptied in every case, since a number already typed belonged to the previous choice.
    ''' </summary>
    Private Sub cboEqui_SelectedIndexChanged() Handles cboEqui.SelectedIndexChanged
        Dim sReq() As String
        Try
            If cboEqui.SelectedIndex > -1 And cboTour.Items.Count > 0 And ChampsEcran("cboEqui").IDCombo.Count > 0 Then
                ' sReq receives the row as an array, STAD first and TYPE second, from the team's
                ' latest draw among types F, C and D.
                db_Select(Branche, "Select STAD,TYPE from V_TIRSOR_LAST where TYPE in ('F','C','D') and ID_EQUI=" & W_GetIdCombo(ChampsEcran("cboEqui"), cboEqui.SelectedIndex), sReq)
                Dim sSTAD As String = sReq(0)
                If sSTAD IsNot Nothing AndAlso sSTAD.Length > 0 Then
                    ' First and second rounds are stored with positive STAD, and cTour keeps them
                    ' at positions 0 and 1. STAD therefore serves directly as the index of the
                    ' next entry: STAD 1 selects position 1, the entry right after the first
                    ' round.
                    If sReq(1) = "D" Then
                        cboTour.SelectedIndex = sSTAD
                    Else
                        ' For framing or final draws, the matching code is searched and the next
                        ' position selected. A draw on the last entry (the final), or a code
                        ' absent from cTour, leaves the current selection unchanged.
                        Dim iSTAD As Integer = sSTAD
                        For l As Integer = 0 To cboTour.Items.Count - 1
                            If cTour(l) = iSTAD Then
                                If cboTour.Items.Count > l + 1 Then
                                    cboTour.SelectedIndex = l + 1
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Else
                    ' The team has no draw yet, so the first entry of the round list is proposed.
                    cboTour.SelectedIndex = 0
                End If
                txtTira.Focus()
            Else
                cboTour.SelectedIndex = -1
                cboTour.Focus()
            End If
            txtTira.Text = ""
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "cboEqui_SelectedIndexChanged", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Also fires when code sets the index. btnValider_Click saves and restores txtTira around its
    ''' own combo move because of this clearing.
    ''' </summary>
    Private Sub cboTour_SelectedIndexChanged() Handles cboTour.SelectedIndexChanged
        txtTira.Text = ""
        If txtTira.Visible Then txtTira.Focus()
    End Sub

    ''' <summary>
    ''' With no team loaded, a translated placeholder is added and selected, and both combos are
    ''' disabled so no draw can be entered. Otherwise both combos are enabled.
    ''' </summary>
    Private Sub ActiveCbo()
        Try
            If cboEqui.Items.Count = 0 Then
                cboEqui.Items.Add(Trad("(Aucune équipe)"))
                ' Selecting the placeholder raises cboEqui_SelectedIndexChanged; its guard on
                ' IDCombo.Count decides whether a round is looked up for it.
                cboEqui.SelectedIndex = 0
                W_ActiveControl(cboEqui, False)
                cboTour.SelectedIndex = -1
                W_ActiveControl(cboTour, False)
            Else
                W_ActiveControl(cboEqui, True)
                W_ActiveControl(cboTour, True)
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ActiveCbo", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the round list and marks the three inputs as mandatory. When the previous window of
    ''' the branch left a team ID in its Tag and is one of the three listed screens, that team is
    ''' preselected.
    ''' </summary>
    Private Sub PositionneCboPers()
        Try
            RemplCboTours()
            cboEqui.BackColor = CHAMP_OBLIGATOIRE
            cboTour.BackColor = CHAMP_OBLIGATOIRE
            txtTira.BackColor = CHAMP_OBLIGATOIRE
            If IsID(fDescG(Branche, 1).Tag) Then
                Select Case fDescG(Branche, 1).CodeOuti
                    Case "FBOULE01", "FBOULE03", "FTERRA04"
                        'MONTER EN OFFICE
                        cboEqui.SelectedIndex = -1
                        cboEqui.SelectedIndex = W_GetListIndexCombo(ChampsEcran("cboEqui"), fDescG(Branche, 1).Tag)
                        ' The tag is cleared so the preselection happens once. Z_InitConsultation
                        ' reads the same tag before calling this method.
                        fDescG(Branche, 1).Tag = ""
                End Select
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "PositionneCboPers", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the teams entering the knock-out draw and adds the preliminary rounds the contest
    ''' type needs. It then adds the framing and final stages. Each label goes to cboTour and its
    ''' code to cTour under the same running index i.
    ''' </summary>
    Private Sub RemplCboTours()
        Dim NbEquiTirage, Ordre As Integer
        Dim i As Integer
        Try
            cTour = Nothing
            cTour = New Dictionary(Of Integer, Integer)
            ' Non-cascade contests. Pools give two entrants per POULES row, and direct elimination
            ' takes the computed count minus disqualified teams. Group and Swiss types take
            ' BASEGROU from CONCOU. Any other type leaves 0, so no round at all is listed.
            If gtConcours(Branche).eType <> E_TypeConcours.eCascade Then 'Type concours autre que cascade
                Select Case gtConcours(Branche).eType
                    'Poules
                    Case E_TypeConcours.ePoules, E_TypeConcours.eElimDirecte
                        If gtConcours(Branche).eType = E_TypeConcours.ePoules Then
                            NbEquiTirage = db_SelectCount(Branche, "POULES where ID_CONCOURS=" & gtConcours(Branche).sID) * 2
                        Else
                            CalcNbEquiElimDire(Branche, NbEquiTirage)
                            'Soustraire les équipes disqualifiées
                            NbEquiTirage -= db_SelectCount(Branche, "EQUIPE where DISQUALI='O' and ID_CONCOURS=" & gtConcours(Branche).sID)
                        End If

                        ' ELIMTOURCADR is clamped to 1..3. Order 1 adds no preliminary round, 2
                        ' may add a first round, and 3 may add first and second rounds. Each added
                        ' round halves the count, rounding up: 13 teams become 7, then 4.
                        Ordre = Val(db_Select(Branche, "Select ELIMTOURCADR from CONCOU where ID=" & gtConcours(Branche).sID))
                        If Ordre < 1 Then Ordre = 1
                        If Ordre > 3 Then Ordre = 3

                        If Ordre >= 2 Then
                            ' A count that passes Puissance2 drops Ordre to 1, which also skips
                            ' the second-round test below.
                            If Puissance2(NbEquiTirage) Then
                                Ordre = 1
                            Else
                                'Nb équipes premier tour
                                NbEquiTirage = Int((NbEquiTirage + 1) / 2)
                                cboTour.Items.Add(Trad("1er tour"))
                                cTour.Add(i, -1) : i += 1
                            End If
                            If Ordre = 3 Then
                                If Puissance2(NbEquiTirage) Then
                                    Ordre = 2
                                Else
                                    'Nb équipes deuxième tour
                                    NbEquiTirage = Int((NbEquiTirage + 1) / 2)
                                    cboTour.Items.Add(Trad("2ème tour"))
                                    cTour.Add(i, -2) : i += 1
                                End If
                            End If

                        End If

                        'Groupes
                    Case E_TypeConcours.eGroupes, E_TypeConcours.eGroupeElargi, E_TypeConcours.eSystemeSuisse
                        NbEquiTirage = Val(db_Select(Branche, "Select BASEGROU from CONCOU where ID=" & gtConcours(Branche).sID))

                    Case Else
                        NbEquiTirage = 0
                End Select
            Else 'Type concours : Cascade
                ' Cascade contests count non-disqualified teams of this contest, or of the contest
                ' linked by ID_CONCLIEA for genre B, or two links up for genre C. Cascade contests
                ' always list both preliminary rounds, whatever the count.
                Select Case gtConcours(Branche).eGenr
                    Case E_GenrConcours.eB
                        NbEquiTirage = db_SelectCount(Branche, "EQUIPE E,CONCOU C where E.DISQUALI='N' and E.ID_CONCOURS=C.ID_CONCLIEA And C.ID=" & gtConcours(Branche).sID)
                    Case E_GenrConcours.eC
                        NbEquiTirage = db_SelectCount(Branche, "EQUIPE E,CONCOU C2,CONCOU C where E.DISQUALI='N' and E.ID_CONCOURS=C2.ID_CONCLIEA And C2.ID=C.ID_CONCLIEA And C.ID=" & gtConcours(Branche).sID)
                    Case Else
                        NbEquiTirage = db_SelectCount(Branche, "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & gtConcours(Branche).sID)
                End Select
                ' The count is reduced by genre-specific formulas. With 30 teams, genre B gives
                ' 7+8=15, then 8. Genre C gives 8+7=15, then 7+4=11, then 6. Other genres give 15,
                ' then 8.
                Select Case gtConcours(Branche).eGenr
                    Case E_GenrConcours.eB 'Départememental : B-C / Division
                        'Ordre 2 : premier passage
                        Ordre = Int((NbEquiTirage + 1) / 4) + Int((NbEquiTirage + 2) / 4)
                        NbEquiTirage = Int((Ordre + 1) / 2)
                    Case E_GenrConcours.eC 'Canton : C-D
                        'Ordre 2 : premier passage
                        Ordre = Int((NbEquiTirage + 2) / 4) + Int((NbEquiTirage + 1) / 4)
                        'Ordre 3 : second passage
                        Ordre = Int(Ordre / 2) + Int((NbEquiTirage + 4) / 8)
                        NbEquiTirage = Int((Ordre + 1) / 2)
                    Case Else
                        NbEquiTirage = Int((Int((NbEquiTirage + 1) / 2) + 1) / 2)
                End Select
                'Nb équipes premier tour Classique
                cboTour.Items.Add(Trad("1er tour"))
                cTour.Add(i, -1) : i += 1
                'Nb équipes deuxième tour
                cboTour.Items.Add(Trad("2ème tour"))
                cTour.Add(i, -2) : i += 1
            End If

            'Ordre 1 : cadrages
            If NbEquiTirage > 0 Then
                ' A count that fails Puissance2 adds a framing entry (code 0) before the final
                ' stages.
                If Not Puissance2(NbEquiTirage) Then
                    cboTour.Items.Add(Trad("Cadrages"))
                    cTour.Add(i, 0) : i += 1
                End If

                'Ordre 4-5-6 : cadrages
                Dim j As Double = 2 ^ Int(Log2(NbEquiTirage))
                While j > Math.Max(1, gtConcours(Branche).iTourFinaPoul)
                    j /= 2
                    Select Case j
                        Case 1
                            cboTour.Items.Add(Trad("Finale"))
                        Case 2
                            cboTour.Items.Add(Trad("Demi-finale"))
                        Case 4
                            cboTour.Items.Add(Trad("Quart de finale"))
                        Case Else
                            ' Stages of 8 and above use the pattern with [X] replaced by the stage
                            ' number.
                            cboTour.Items.Add(Trad("[X]ème de finale").Replace("[X]", j.ToString))
                    End Select
                    cTour.Add(i, j) : i += 1
                End While
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "RemplCboTours", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Records a drawn number after checks run in this order. Inputs must be present. The team must
    ''' have been drawn in the previous round and must have a scored match there or an allowed
    ''' exemption. A cascade first-round case is then handled, and the number must be free. A
    ''' failing check shows a message, focuses the field to correct and exits without writing. An
    ''' exception rolls back the transaction before reporting.
    ''' </summary>
    Private Sub btnValider_Click() Handles btnValider.Click
        Try
            'Controler la saisie
            If cboEqui.SelectedIndex = -1 Then
                ErrBox(ErrApp(6), E_IconErreur.ICON_EXCLAMATION)
                cboEqui.Focus()
                Exit Sub
            End If
            If cboTour.SelectedIndex = -1 Then
                ErrBox(ErrApp(6), E_IconErreur.ICON_EXCLAMATION)
                cboTour.Focus()
                Exit Sub
            End If
            ' Val of a non-numeric text is 0, so letters are rejected like zero or negative
            ' numbers.
            If Val(txtTira.Text) < 1 Then
                ErrBox(ErrApp(6), E_IconErreur.ICON_EXCLAMATION)
                txtTira.Text = ""
                txtTira.Focus()
                Exit Sub
            End If

            'Recup donnees ecran
            Dim sIDEqui As String = W_GetIdCombo(ChampsEcran("cboEqui"), cboEqui.SelectedIndex)
            Dim iNumeTour As Integer
            Dim sType, sWhere As String
            ' Checks 1 and 2 apply from the second combo entry on, since position 0 has no
            ' previous round. The previous round's code, cTour(index-1), becomes a STAD/TYPE
            ' filter, with first and second rounds turned positive under TYPE 'D'.
            If cboTour.SelectedIndex >= 1 Then
                iNumeTour = cTour(cboTour.SelectedIndex - 1)
                Select Case iNumeTour
                    Case Is < 0
                        'Disqua
                        sType = String.Format("STAD={0} And TYPE='D'", Math.Abs(iNumeTour))
                    Case 0
                        'Cadrages
                        sType = "STAD=0 and TYPE='C'"
                    Case Else
                        'Finales
                        sType = String.Format("STAD={0} and TYPE='F'", iNumeTour)
                End Select

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                '1 - verifier que l'equipe a recu son numero de tirage
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                sWhere = String.Format("TIRSOR where {0} and ID_EQUI={1} and ID_CONCOURS={2}", sType, sIDEqui, gtConcours(Branche).sID)
                ' Check 1: the team needs a TIRSOR row for the previous round. Messages name that
                ' round; stages without a fixed name use message 388 with the stage number.
                If db_SelectCount(Branche, sWhere) = 0 Then
                    Select Case iNumeTour
                        'Disqua
                        Case -2 : ErrBox(ErrApp(30, Trad("le 2ème tour")), E_IconErreur.ICON_EXCLAMATION)
                        Case -1 : ErrBox(ErrApp(30, Trad("le 1er tour")), E_IconErreur.ICON_EXCLAMATION)
                            'Cadrages
                        Case 0 : ErrBox(ErrApp(30, Trad("le cadrage")), E_IconErreur.ICON_EXCLAMATION)
                            'Finales
                        Case 2 : ErrBox(ErrApp(30, Trad("la demi-finale")), E_IconErreur.ICON_EXCLAMATION)
                        Case 4 : ErrBox(ErrApp(30, Trad("le quart de finale")), E_IconErreur.ICON_EXCLAMATION)
                        Case Else : ErrBox(ErrApp(388, iNumeTour.ToString), E_IconErreur.ICON_EXCLAMATION)
                    End Select
                    cboTour.Focus() : Exit Sub
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                '2 - verifier que l'equipe a un match a jouer a ce tour
                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                sWhere = String.Format("MATCHS where SCOR1 is not null and SCOR2 is not null and {0} 
                     and (ID_EQU1={1} or ID_EQU2={2}) and ID_CONCOURS={3}", sType, sIDEqui, sIDEqui, gtConcours(Branche).sID)
                ' Check 2: a previous-round match with both scores entered counts as played.
                ' Otherwise only the exemptions below let the team through, and an exemption is
                ' signalled by sWhere becoming empty.
                If db_SelectCount(Branche, sWhere) = 0 Then
                    Select Case iNumeTour
                        'Disqua
                        Case -2
                            ' After a second round, the exemption holds only when the team's
                            ' number equals int(count/2 + .5) and that value is odd. The count is
                            ' non-disqualified teams for direct elimination and cascade, otherwise
                            ' int(count + .5) of pool rows. For example, 17 teams give 9, so
                            ' number 9 is exempt, and 5 pools exempt number 5.
                            If gtConcours(Branche).eType = E_TypeConcours.eElimDirecte Or gtConcours(Branche).eType = E_TypeConcours.eCascade Then
                                sWhere = String.Format("select iif(C.CADROFFIMIN=N.NUME,iif((C.CADROFFIMIN mod 2)=1,1,0),0)
                                 from (select int((count(1)/2)+.5) as CADROFFIMIN from EQUIPE where DISQUALI='N' and ID_CONCOURS={0}) C,
                                      (select NUME from TIRSOR where {1} and ID_EQUI={2} and ID_CONCOURS={3}) N", gtConcours(Branche).sID, sType, sIDEqui, gtConcours(Branche).sID)
                            Else
                                sWhere = String.Format("select iif(C.CADROFFIMIN=N.NUME,iif((C.CADROFFIMIN mod 2)=1,1,0),0)
                                 from (select int(count(1)+.5) as CADROFFIMIN from POULES where ID_CONCOURS={0}) C,
                                      (select NUME from TIRSOR where {1} and ID_EQUI={2} and ID_CONCOURS={3}) N", gtConcours(Branche).sID, sType, sIDEqui, gtConcours(Branche).sID)
                            End If
                            sWhere = db_Select(Branche, sWhere)
                            If Val(sWhere) = 1 Then
                                sWhere = ""
                            Else
                                sWhere = String.Format("{0} {1}", Trad("de"), Trad("2ème tour"))
                            End If
                        Case -1
                            ' After a first round, the reference is the team count, or twice the
                            ' pool count. With 13 teams, number 13 is exempt. With 6 pools, the
                            ' reference 12 is even, so no number is exempt.
                            If gtConcours(Branche).eType = E_TypeConcours.eElimDirecte Or gtConcours(Branche).eType = E_TypeConcours.eCascade Then
                                sWhere = String.Format("select iif(C.CADROFFIMIN=N.NUME, IIf((c.CADROFFIMIN mod 2)=1,1,0),0)
                                 from (select count(1) as CADROFFIMIN from EQUIPE where DISQUALI='N' and ID_CONCOURS={0}) C,
                                     (select NUME from TIRSOR where {1} and ID_EQUI={2} and ID_CONCOURS={3}) N", gtConcours(Branche).sID, sType, sIDEqui, gtConcours(Branche).sID)
                            Else
                                sWhere = String.Format("select iif(C.CADROFFIMIN=N.NUME, iif((C.CADROFFIMIN mod 2)=1,1,0),0)
                                 from (select count(1)*2 as CADROFFIMIN from POULES where ID_CONCOURS={0}) C,
                                     (select NUME from TIRSOR where {1} and ID_EQUI={2} and ID_CONCOURS={3}) N", gtConcours(Branche).sID, sType, sIDEqui, gtConcours(Branche).sID)
                            End If
                            sWhere = db_Select(Branche, sWhere)
                            If Val(sWhere) = 1 Then
                                sWhere = ""
                            Else
                                sWhere = String.Format("{0} {1}", Trad("de"), Trad("1er tour"))
                            End If

                            'Cadrages
                        Case 0
                            ' After framing, numbers at or above the contest's CADROFFIMIN pass
                            ' without a match; the draw tab labels those as Cadrages-Office.
                            sWhere = String.Format("select iif(N.NUME>=C.CADROFFIMIN,1,0)
                              from (select CADROFFIMIN from CONCOU where ID={0}) C,
                                  (select NUME from TIRSOR where {1} and ID_EQUI={2} and ID_CONCOURS={3}) N", gtConcours(Branche).sID, sType, sIDEqui, gtConcours(Branche).sID)
                            sWhere = db_Select(Branche, sWhere)
                            If Val(sWhere) = 1 Then
                                sWhere = ""
                            Else
                                sWhere = String.Format("{0} {1}", Trad("de"), Trad("cadrage"))
                            End If
                        'Finales
                        Case 2 : sWhere = String.Format("{0} {1}", Trad("de"), Trad("demi-finale"))
                        ' Final stages have no exemption, so the message always names the stage
                        ' the team has not played.
                        Case 4 : sWhere = String.Format("{0} {1}", Trad("de"), Trad("quart de finale"))
                        Case Else : sWhere = String.Format("{0} {1}", Trad("de"), Trad("[X]ème de finale").Replace("[X]", iNumeTour.ToString))
                    End Select
                    If sWhere.Length > 0 Then
                        ErrBox(ErrApp(107, sWhere), E_IconErreur.ICON_EXCLAMATION)
                        cboTour.Focus() : Exit Sub
                    End If
                End If
            End If

            ' From here on the selected round is used, converted to a quoted TYPE and a positive
            ' STAD. For example, -2 becomes 'D' and 2, 0 becomes 'C' and 0, and 4 becomes 'F' and
            ' 4.
            iNumeTour = cTour(cboTour.SelectedIndex)
            Select Case iNumeTour
                Case Is < 0
                    sType = "'D'" : iNumeTour = Math.Abs(iNumeTour)
                Case 0
                    sType = "'C'"
                Case Else
                    sType = "'F'"
            End Select


            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '3-  Verif petite finale
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If gtConcours(Branche).eType = E_TypeConcours.eCascade AndAlso (sType = "'D'" And iNumeTour = 1) Then
                sWhere = String.Format("EQUIPE E,TIRSOR T where E.QUAL='O' and E.ID=T.ID_EQUI and T.ID_EQUI={0} and T.TYPE='D' and T.NUME=0 and T.STAD=1 and T.ID_CONCOURS={1}", sIDEqui, gtConcours(Branche).sID)
                If db_SelectCount(Branche, sWhere) > 0 Then
                    ErrBox(ErrApp(58), E_IconErreur.ICON_EXCLAMATION)
                    sWhere = txtTira.Text
                    cboTour.SelectedIndex += 1
                    txtTira.Text = sWhere
                    txtTira.Focus()
                    Exit Sub
                End If
            End If


            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '4 - verifier que le numero n'est pas deja attribue a une autre equipe
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            sWhere = String.Format("select E.CHEFEQUI from EQUIPE E,TIRSOR T
                  where E.ID=T.ID_EQUI and T.ID_EQUI<>{0}
                  and T.TYPE={1}
                  and T.NUME={2}
                  and T.STAD={3}
                  and T.ID_CONCOURS={4}", sIDEqui, sType, CInt(Val(txtTira.Text)), iNumeTour, gtConcours(Branche).sID)
            ' Check 4: another team with the same number at the same TYPE and STAD blocks the
            ' entry. The message shows the number and that team's CHEFEQUI.
            sWhere = db_Select(Branche, sWhere)
            If sWhere.Length > 0 Then
                ErrBox(ErrApp(28, txtTira.Text, sWhere), E_IconErreur.ICON_EXCLAMATION)
                txtTira.Focus() : W_SelAllOnFocus(txtTira)
                Exit Sub
            End If

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '5 - majorer le nombre de numeros tires pour chaque equipe au tour considere
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            TiraUpdate(Branche, sIDEqui, txtTira.Text, sType, iNumeTour)
            ' After the write, the draw tab is reloaded and recoloured so the new number shows at
            ' once.
            DescG.Onglets(ID_ONGLTIRA).Refresh = True
            W_OngletCharger(Branche, ID_ONGLTIRA)
            ColorSpread()

            ' A framing number at or above CADROFFIMIN shows message 29 and moves the combo to the
            ' next round, which also clears txtTira for the next entry.
            If sType = "'C'" Then
                '''''''''''''''''''''''''''''
                'Atteindre les Cadrages-Office ?
                '''''''''''''''''''''''''''''
                sWhere = "select CADROFFIMIN from CONCOU where ID=" & gtConcours(Branche).sID
                sWhere = db_Select(Branche, sWhere)
                If Val(txtTira.Text) >= Val(sWhere) Then
                    ErrBox(ErrApp(29), E_IconErreur.ICON_INFORMATION)
                    cboTour.SelectedIndex += 1 : txtTira.Focus()
                End If
            End If
        Catch ex As Exception
            db_Rollback(Branche)
            ErrAffiche(NOM_MODULE, "btnValider_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' While the number field has focus, Enter triggers btnValider. LostFocus removes that binding
    ''' so Enter elsewhere does not validate.
    ''' </summary>
    Private Sub txtTira_GotFocus() Handles txtTira.GotFocus
        W_SelAllOnFocus(txtTira)
        AcceptButton = btnValider
    End Sub

    Private Sub txtTira_LostFocus() Handles txtTira.LostFocus
        AcceptButton = Nothing
    End Sub

    ''' <summary>
    ''' A click while W_ActionEnCours reports true exits before the Try, so W_TerminerAction is not
    ''' called for it. Past that point, Finally always calls W_TerminerAction, even after an error.
    ''' In list mode, FBOULE04_btnCreerMatch runs with True between ListMatchInit and
    ''' ListMatchDisplay. The box is then unchecked, so listing applies to one click only.
    ''' </summary>
    Private Sub btnCreerMatch_Click() Handles btnCreerMatch.Click
        If W_ActionEnCours() Then Exit Sub
        Try
            If chkListeMatchs.Checked Then
                ListMatchInit()
                FBOULE04_btnCreerMatch(Branche, True)
                ListMatchDisplay()
                chkListeMatchs.Checked = False
            Else
                FBOULE04_btnCreerMatch(Branche, False)
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnCreerMatch_Click", ex)
        Finally
            W_TerminerAction()
        End Try
    End Sub

    ''' <summary>
    ''' Only the caption follows the box; btnCreerMatch_Click reads Checked itself.
    ''' </summary>
    Private Sub chkListeMatchs_CheckedChanged(sender As Object, e As EventArgs) Handles chkListeMatchs.CheckedChanged
        If chkListeMatchs.Checked Then
            btnCreerMatch.Text = Trad("Lister prochains matchs")
        Else
            btnCreerMatch.Text = Trad("Créer prochains matchs")
        End If
    End Sub

    ''' <summary>
    ''' Shades alternating groups of rows on the current tab. Every row is first reset to white. A
    ''' flag then flips each time the key column's text differs from the previous row, and rows with
    ''' the flag set turn PapayaWhip. The key is column 2 on the draw tab and column 1 on the match
    ''' tabs. Keys A, A, B, C, C give white, white, PapayaWhip, white, white. On the in-progress
    ''' tab, an empty cell in column 4 is also painted red.
    ''' </summary>
    Private Sub ColorSpread()
        Dim xColRemp As Integer
        Dim xAlt As Boolean

        'une seule couleur par engagement
        With mdlSpread.GetSprdOnglet(Branche, DescG.OngletCourant)
            .SuspendLayout()
            Dim oSheet As FarPoint.Win.Spread.SheetView = .ActiveSheet
                If DescG.OngletCourant = ID_ONGLTIRA Then
                    xColRemp = 2
                Else
                    xColRemp = 1
                End If

                Dim iLastRow As Integer = oSheet.RowCount
                If iLastRow > 0 Then
                    oSheet.Rows(0, iLastRow - 1).BackColor = System.Drawing.Color.White
                    Dim w As String = oSheet.GetText(0, xColRemp)
                    xAlt = False
                    For i As Integer = 0 To iLastRow - 1
                        If oSheet.GetText(i, xColRemp) <> w Then
                            w = oSheet.GetText(i, xColRemp)
                            xAlt = Not xAlt
                        End If
                        If xAlt Then oSheet.Rows(i).BackColor = System.Drawing.Color.PapayaWhip
                    Next
                End If

                If DescG.OngletCourant = ID_ONGLMATC Then
                    For i As Integer = 0 To iLastRow - 1
                        If oSheet.GetText(i, 4).Length = 0 Then oSheet.Cells(i, 4).BackColor = System.Drawing.Color.Red
                    Next
                End If
            .ResumeLayout()
        End With
    End Sub


    ''' <summary>
    ''' Binds the form to tree branch DGTree and sets the base-class settings. TABLE_ONGLET gives
    ''' each tab its TableZ through Split, indexed by the ID_ONGL constants, so the list needs three
    ''' entries in that order. TYPE_ONGLET holds one letter per tab.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        Call InitializeComponent()
        Branche = DGTree : DescG = fDescG(DGTree) : DescS = fDescS(DGTree)
        NOM_MODULE = "FBOULE04"
        ONGLET_DEFAUT = 0
        TABLE_ONGLET = "EQUIPE,MATCHS,MATCHS"
        TYPE_ONGLET = "LSS"
        CHAMP_DEFAUT = ""
    End Sub


    ''' <summary>
    ''' Dispatches actions sent to this screen. glErreurDansAction is set to -1 on entry and
    ''' replaced by the error number and text if a branch throws, so callers read the outcome from
    ''' those globals. CUSTOM_1 only flags the in-progress tab for a later reload. CUSTOM_2 reloads
    ''' and recolours the draw tab at once. Unlisted actions go to the base class.
    ''' </summary>
    Friend Overrides Sub Action(ByVal Action As E_Action)
        Try
            glErreurDansAction = -1
            Select Case Action
                Case E_Action.QUESTIONBOX_BTN_D2
                    TerrainAfficher(Branche, True)
                Case E_Action.QUESTIONBOX_BTN_D2_TEST
                    TerrainValider(Branche)
                Case E_Action.CUSTOM_1 'Update Spread
                    DescG.Onglets(ID_ONGLMATC).Refresh = True
                Case E_Action.CUSTOM_2 'Update Spread
                    DescG.Onglets(ID_ONGLTIRA).Refresh = True
                    W_OngletCharger(Branche, ID_ONGLTIRA)
                    ColorSpread()
                Case E_Action.CUSTOM_3
                    btnGestTerrains.Enabled = gtConcours(Branche).tTerrains.bTerrains
                Case Else
                    MyBase.Action(Action)
            End Select

        Catch ex As Exception
            glErreurDansAction = Err.Number
            gsErreurDansAction = Err.Description
        End Try
    End Sub

    ''' <summary>
    ''' Checks scores before a save. On tab 1 this happens only when bScorToursFinaux is on, using
    ''' the integer columns two past the checkboxes; in checkbox mode the scores come from
    ''' Z_SS_Update instead. Any other tab checks columns 6 and 7. An exception sets DescG.Etat to
    ''' False.
    ''' </summary>
    Protected Overrides Sub Z_SS_Controle()

        Try
            If DescG.OngletCourant = 1 Then
                If gtConcours(Branche).bScorToursFinaux Then
                    Call ControleScores(Branche, mdlSpread.GetSprdOnglet(Branche, DescG.OngletCourant), miColScor1MC + 2, miColScor2MC + 2)
                End If
            Else
                Call ControleScores(Branche, mdlSpread.GetSprdOnglet(Branche, DescG.OngletCourant), miColScor1MF, miColScor2MF)
            End If
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Controle", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Prepares a row save. On the played tab, the winner's ID is read from V_MATCHS and formatted.
    ''' On other tabs in checkbox mode, the two boxes become a 13-7 or 7-13 score in the hidden
    ''' integer columns, the first box winning if both are set, or empty scores when neither is set.
    ''' This runs before W_SS_Update so the values are in the sheet when it is called.
    ''' FBOULE04_Z_SS_Update then receives the match ID, the winner ID (empty except on the played
    ''' tab) and whether the in-progress tab was saved.
    ''' </summary>
    Protected Overrides Sub Z_SS_Update(ByVal DescOnglet As T_ContexteOnglet)
        Dim sIdEquiG As String = ""
        Try
            If DescG.OngletCourant = 2 Then
                Dim sWhere As String = "select ID_EQUI_G from V_MATCHS where ID=" & DescOnglet.ID
                sIdEquiG = db_Select(Branche, sWhere)
                sIdEquiG = db_FormatID(sIdEquiG)
            Else
                If Not gtConcours(Branche).bScorToursFinaux Then
                    Dim oSheet As FarPoint.Win.Spread.SheetView = mdlSpread.GetSprdOnglet(Branche, ID_ONGLMATC).ActiveSheet
                    If CBool(oSheet.GetValue(oSheet.ActiveRowIndex, miColScor1MC)) Then
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor1MC + 2, "13")
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor2MC + 2, "7")
                    ElseIf CBool(oSheet.GetValue(oSheet.ActiveRowIndex, miColScor2MC)) Then
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor1MC + 2, "7")
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor2MC + 2, "13")
                    Else
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor1MC + 2, "")
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor2MC + 2, "")
                    End If
                End If
            End If
            W_SS_Update(Branche, DescOnglet)
            Call FBOULE04_Z_SS_Update(Branche, DescOnglet.ID, sIdEquiG, DescG.OngletCourant = ID_ONGLMATC)
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Update", ex)
        End Try
    End Sub

    ''' <summary>
    ''' On the in-progress tab, DeleteMatchLettreTerrain runs first. If it leaves DescG.Etat False,
    ''' the row is not deleted.
    ''' </summary>
    Protected Overrides Sub Z_SS_Delete(ByVal DescOnglet As T_ContexteOnglet)
        Try
            If DescG.OngletCourant = ID_ONGLMATC Then
                DeleteMatchLettreTerrain(Branche, DescOnglet.ID, gtConcours(Branche).tTerrains.bTerrains)
                If Not DescG.Etat Then Exit Sub
            End If
            mdlSpread.W_SS_Delete(Branche, DescOnglet)
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Delete", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Ends early when K_Form_Load returns False. Unless the screen is unloading, TERM of CONCOU is
    ''' cached as a Boolean ('O' gives True) and the team list shows up to 40 items. The four add,
    ''' show, refine and remove buttons of the read-only draw tab are also hidden.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()
        Try
            '-----------------------------------------------
            'IMPORTANT : A placer en premier pour le Refresh
            'SAUF SI LE MODE EST CUSTOM avec appel à partir d'un autre Ecran
            If K_Form_Load(Branche) = False Then Exit Sub
            '-----------------------------------------------

            If Not DescG.UnloadMe Then
                gtConcours(Branche).bTerm = db_Select(Branche, "select TERM from CONCOU where ID=" & gtConcours(Branche).sID) = "O"

                cboEqui.MaxDropDownItems = 40
                mdlSpread.GetBtnOnglet(Branche, ID_ONGLTIRA, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Visible = False
                mdlSpread.GetBtnOnglet(Branche, ID_ONGLTIRA, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = False
                mdlSpread.GetBtnOnglet(Branche, ID_ONGLTIRA, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Visible = False
                mdlSpread.GetBtnOnglet(Branche, ID_ONGLTIRA, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Visible = False


                'On desactive le btn : ici , sinon dans K_FormLoad
                chkListeMatchs.Checked = False
            End If
            '-----------------------------------------------
            'IMPORTANT : A placer en dernier
            'gestion refresh
            mbUnloaded = False
            ' SAUF SI LE MODE EST CUSTOM avec appel à partir d'un autre Ecran
            '-----------------------------------------------

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Declares the screen fields: read-only header labels bound to contest columns, some resolved
    ''' through a lookup query containing #, plus the mandatory team combo. lblBase follows the same
    ''' type split as RemplCboTours, using BASEGROU for group and Swiss types. The team list holds
    ''' only teams with QUAL='O', ordered by CHEFEQUI, the same filter as the draw tab.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        Dim ChampEcran As T_ChampsEcran
        Try
            'Allocation de la collection
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            ChampEcran = New T_ChampsEcran
            With ChampEcran
                'CONCOU
                .CETag = "lblDate" : .ChampBase = "DATECONC" : .Requete = "" : .ValeurDefaut = ""
                .Obligatoire = False : .EnSelection = True : .EnCreation = False : .EnModification = False : .Ctl = lblDate
            End With
            ' Entries are keyed by CETag, and Dictionary.Add throws on a repeated key, which the
            ' Catch then reports.
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ChampEcran = New T_ChampsEcran
            With ChampEcran
                'CONCOU
                .CETag = "lblClub" : .ChampBase = "ID_CLUB" : .Requete = "select NOM from CLUBS where ID=#" : .ValeurDefaut = ""
                .Obligatoire = False : .EnSelection = True : .EnCreation = False : .EnModification = False : .Ctl = lblClub
            End With
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ChampEcran = New T_ChampsEcran
            With ChampEcran
                .CETag = "lblLiblConc" : .ChampBase = "LIBL" : .Requete = "" : .ValeurDefaut = ""
                .Obligatoire = False : .EnSelection = True : .EnCreation = False : .EnModification = False : .Ctl = lblLiblConc
            End With
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ChampEcran = New T_ChampsEcran
            With ChampEcran
                'ASSCAN
                .CETag = "lblMiti" : .ChampBase = "iif(MITI='O','Mitigé','Non mitigé')" : .Requete = "" : .ValeurDefaut = ""
                .Obligatoire = False : .EnSelection = True : .EnCreation = False : .EnModification = False : .Ctl = lblMiti
            End With
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ChampEcran = New T_ChampsEcran
            With ChampEcran
                'NOMENC
                .CETag = "lblCate" : .ChampBase = "ID_CATE" : .Requete = "select LIBL from NOMENC where ID=#" : .ValeurDefaut = ""
                .Obligatoire = False : .EnSelection = True : .EnCreation = False : .EnModification = False : .Ctl = lblCate
            End With
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ChampEcran = New T_ChampsEcran
            With ChampEcran
                'NOMENC
                .CETag = "lblGenr" : .ChampBase = "ID_GENR" : .Requete = "select LIBL from NOMENC where ID=#" : .ValeurDefaut = ""
                .Obligatoire = False : .EnSelection = True : .EnCreation = False : .EnModification = False : .Ctl = lblGenr
            End With
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ChampEcran = New T_ChampsEcran
            With ChampEcran
                'NOMENC
                .CETag = "lblType" : .ChampBase = "ID_TYPE" : .Requete = "select LIBL from NOMENC where ID=#" : .ValeurDefaut = ""
                .Obligatoire = False : .EnSelection = True : .EnCreation = False : .EnModification = False : .Ctl = lblType
            End With
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ChampEcran = New T_ChampsEcran
            With ChampEcran
                .CETag = "lblBase"
                Select Case gtConcours(Branche).eType
                    Case E_TypeConcours.eGroupes, E_TypeConcours.eGroupeElargi, E_TypeConcours.eSystemeSuisse
                        .ChampBase = "BASEGROU" : .Requete = "" : .ValeurDefaut = ""
                    Case Else
                        'Poules - élim direc - cascade
                        .ChampBase = "BASE" : .Requete = "" : .ValeurDefaut = ""
                End Select
                .Obligatoire = False : .EnSelection = True : .EnCreation = False : .EnModification = False : .Ctl = lblBase
            End With
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ChampEcran = New T_ChampsEcran
            With ChampEcran
                .CETag = "cboEqui" : .ChampBase = "" : .Requete = String.Format("select ID,CHEFEQUI from EQUIPE where QUAL='O' and ID_CONCOURS={0} order by 2", gtConcours(Branche).sID) : .ValeurDefaut = ""
                .Obligatoire = True : .EnSelection = True : .EnCreation = False : .EnModification = False : .Ctl = cboEqui
            End With
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)

        End Try
    End Sub
    ''' <summary>
    ''' Lists the controls whose captions are handed to ZX_InitTradChamps, keyed by control name.
    ''' The local dictionary shadows the form's ChampsEcran field, which stays untouched.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim ChampEcran As T_TradChampsEcran
        Dim ChampsEcran As Dictionary(Of String, T_TradChampsEcran)
        Try

            ChampsEcran = New Dictionary(Of String, T_TradChampsEcran)

            ChampEcran = New T_TradChampsEcran(tabPage0) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(btnCreerMatch) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(chkListeMatchs) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(btnValider) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(btnHist) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(lbl_NumeTire) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(lbl_Tour) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(lbl_Equi) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(fraDonn) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(tabPage1) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(tabPage2) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(btnRefreshSpread) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(fraConc) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(lbl_Cate) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(lbl_Type) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(lbl_Base) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(lbl_Genr) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(lbl_Club) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(lbl_Date) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing
            ChampEcran = New T_TradChampsEcran(btnGestTerrains) : ChampsEcran.Add(ChampEcran.Ctl.Name, ChampEcran) : ChampEcran = Nothing

            ZX_InitTradChamps(Me, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)

        End Try

    End Sub
    ''' <summary>
    ''' Defines each tab's columns and query. Each list of a tab has one entry per Champs column:
    ''' seven on the draw tab, thirteen on the in-progress tab and eight on the played tab.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        Try
            With DescG
                Dim Onglet As T_ContexteOnglet
                'ONGLET 0
                Onglet = .Onglets(ID_ONGLTIRA)
                With Onglet
                    .Libelles = Trad("Equipe,Club / Mitigé,,Tour,Numéro tiré") & ",TriType,TriStad"
                    .Tailles = "24,17,5,30,10,1,6" : .TaillesVisu = "24,17,5,13,10,1,6"
                    .Visibles = "O,O,N,O,O,N,N"
                    ' The round label rebuilds the combo wording in SQL. A D row shows the
                    ' first-round text for STAD 1, otherwise STAD followed by the [X]ème tour text
                    ' minus its first three characters. A C row shows Cadrages-Office when NUME
                    ' reaches CADROFFIMIN, else Cadrages. F rows name stages 1, 2 and 4 and build
                    ' the others from the stage number.
                    .Champs = String.Format("Z.CHEFEQUI,iif(Z.MITI='O','{0}'&(select ' '&C.CANT from ASSCAN C where C.ID=Z.ID_CANT),(select C.NOM from V_CLUBS C where C.ID=Z.ID_CLUB))
                           ,T.TYPE&T.STAD
                           ,iif(T.STAD is null,'',iif(T.TYPE='D',iif(T.STAD=1,'{1}',cstr(T.STAD)&mid('{2}',4)),
                            iif(T.STAD=0,iif(T.NUME>=A.CADROFFIMIN,'{3}','{4}'),
                            iif(T.STAD=1,'{5}',iif(T.STAD=2,'{6}',iif(T.STAD=4,'{7}',cstr(T.STAD)&mid('{8}',4)))))))
                           ,T.NUME,iif(T.TYPE='D','B',T.TYPE),T.STAD*iif(T.TYPE='D',-1,1)", "Mitigé", Trad("1er tour"), Trad("[X]ème tour"), Trad("Cadrages-Office"), Trad("Cadrages"), Trad("Finale"), Trad("Demi-finale"), Trad("Quart de finale"), Trad("[X]ème de finale"))
                    .FromClause = "V_TIRSOR_LAST T"
                    ' The union adds one row per qualified team with no D, C or F draw at all,
                    ' carrying type key A0 and sort type A.
                    .WhereClause = String.Format("T.TYPE in ('F','C','D') and Z.QUAL='O' and Z.ID=T.ID_EQUI and T.ID_CONCOURS=A.ID and Z.ID_CONCOURS=A.ID and A.ID=$
                               union
                               select Z.CHEFEQUI,iif(Z.MITI='O','{0}'&(select ' '&C.CANT from ASSCAN C where C.ID=Z.ID_CANT),(select C.NOM from V_CLUBS C where C.ID=Z.ID_CLUB))
                               ,'A0',null,null,'A',null,Z.ID from \A A,\Z Z where Z.QUAL='O' and Z.ID_CONCOURS=A.ID
                               and not exists (select 1 from TIRSOR T where T.TYPE in ('F','C','D') and T.ID_CONCOURS=Z.ID_CONCOURS and T.ID_EQUI=Z.ID)", "Mitigé")
                    ' Sorting by the sort type, then the signed stage descending, then team name
                    ' puts undrawn teams (A) first. The first and second rounds (B) follow, with
                    ' -1 before -2, then framing (C), then finals from the largest stage down to
                    ' the final.
                    .OrderClause = "6,7 desc,1"
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLTIRA)
                    .EnConsultationSeule = True
                End With

                'ONGLET 1
                Onglet = .Onglets(ID_ONGLMATC)
                With Onglet
                    .Libelles = Trad(",,Tour,Ter.,Equipe 1,Equipe 2,Score 1,Score 2,Score 1,Score 2,Heure,,")
                    .Tailles = "22,6,30,4,150,150,8,8,2,2,19,2,2"
                    .TaillesVisu = "9,6,13,4,32.5,32.5,8,8,8,8,5,0,0"
                    ' With pitches, the outer select returns no row because a.id cannot equal both
                    ' '1' and '2', so every row comes from the union. The union adds the smallest
                    ' TERRAI number of each unfinished match as column 3. Rows are sorted by the
                    ' two round keys, then pitch number, then first team.
                    If gtConcours(Branche).tTerrains.bTerrains Then
                        'avec terrains
                        .Visibles = ""
                        .Champs = "null,'A0',null,0,null,null,null,null,null,null,null,null,null"
                        .FromClause = ""
                        .WhereClause = String.Format("z.id=a.id and a.id='1' and a.id='2'
                                   union
                                   select Z.ID_CONCOURS,Z.TYPE&Z.STAD,iif(Z.TYPE='D',iif(Z.STAD=1,'{0}',cstr(Z.STAD)&mid('{1}',4)),iif(Z.STAD=0,'{2}',iif(Z.STAD=1,'{3}',iif(Z.STAD=2,'{4}',iif(Z.STAD=4,'{5}',cstr(Z.STAD)&mid('{6}',4))))))
                                   ,SR.NUMETERR,E1.CHEFEQUI as EQU1,E2.CHEFEQUI as EQU2
                                   ,'','',Z.SCOR1,Z.SCOR2,format(Z.HEUR,'hh:nn')
                                   ,iif(Z.TYPE='D','A',Z.TYPE),Z.STAD*iif(Z.TYPE='D',-1,1),Z.ID 
                                   from (SELECT (SELECT min(T2.NUME) from TERRAI T2 where T2.ID_MATC=Z2.ID and T2.ID_CONCOURS={7}) as NUMETERR,Z2.ID from MATCHS Z2 where (Z2.SCOR1 is null or Z2.SCOR2 is null) and Z2.TYPE in ('D','F','C') and Z2.ID_CONCOURS={8}) as SR
                                   ,CONCOU A,MATCHS Z,EQUIPE E1,EQUIPE E2 where SR.ID=Z.ID and (Z.SCOR1 is null or Z.SCOR2 is null) and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and Z.TYPE in ('D','F','C') and Z.ID_CONCOURS=A.ID and A.ID={9}", Trad("1er tour"), Trad("[X]ème tour"), Trad("Cadrages"), Trad("Finale"), Trad("Demi-finale"), Trad("Quart de finale"), Trad("[X]ème de finale"), gtConcours(Branche).sID, gtConcours(Branche).sID, gtConcours(Branche).sID)
                        .OrderClause = "12,13 desc,4,5"
                    Else
                        'sans terrains
                        .Visibles = ""
                        ' Without pitches, column 3 is empty. In final stages up to the semi-final
                        ' (TYPE F, STAD 2 or less), teams show as player name plus club or canton
                        ' instead of CHEFEQUI.
                        .Champs = String.Format("Z.ID_CONCOURS,Z.TYPE&Z.STAD
                              ,iif(Z.TYPE='D',iif(Z.STAD=1,'{0}',cstr(Z.STAD)&mid('{1}',4)),iif(Z.STAD=0,'{2}',iif(Z.STAD=1,'{3}',iif(Z.STAD=2,'{4}',iif(Z.STAD=4,'{5}',cstr(Z.STAD)&mid('{6}',4))))))
                              ,''
                              ,iif(Z.STAD<=2 And Z.TYPE='F',E1.NOM_JOUE&' ('&iif(E1.MITI='O','{7}'&(select ' '&C.CANT from ASSCAN C where C.ID=E1.ID_CANT),(select C.NOM from CLUBS C where C.ID=E1.ID_CLUB))&')',E1.CHEFEQUI) as EQU1
                              ,iif(Z.STAD<=2 And Z.TYPE='F',E2.NOM_JOUE&' ('&iif(E2.MITI='O','{8}'&(select ' '&C.CANT from ASSCAN C where C.ID=E2.ID_CANT),(select C.NOM from CLUBS C where C.ID=E2.ID_CLUB))&')',E2.CHEFEQUI) as EQU2
                              ,'','',Z.SCOR1,Z.SCOR2,format(Z.HEUR,'hh:nn'),null,null", Trad("1er tour"), Trad("[X]ème tour"), Trad("Cadrages"), Trad("Finale"), Trad("Demi-finale"), Trad("Quart de finale"), Trad("[X]ème de finale"), "Mitigé", "Mitigé")
                        .FromClause = "EQUIPE E1,EQUIPE E2"
                        .WhereClause = "(Z.SCOR1 is null or Z.SCOR2 is null) and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and Z.TYPE in ('D','F','C') and Z.ID_CONCOURS=A.ID"
                        .OrderClause = "iif(Z.TYPE='D','A',Z.TYPE),Z.STAD*iif(Z.TYPE='D',-1,1) desc,4,5"
                    End If
                    ' Visibles is rebuilt for both branches. Checkbox columns 6-7 show and integer
                    ' columns 8-9 hide unless bScorToursFinaux swaps them. Column 3 shows only
                    ' with pitches.
                    .Visibles = "N,N,O," ' <- champs 2-3-4
                    If gtConcours(Branche).tTerrains.bTerrains Then .Visibles &= "O" Else .Visibles &= "N" ' <- champ 5
                    .Visibles &= ",O,O," '<- champs 6-7-8
                    If gtConcours(Branche).bScorToursFinaux Then .Visibles &= "N,N,O,O" Else .Visibles &= "O,O,N,N" '<- champs 9-10-11-12
                    .Visibles &= ",O,N,N" '<- champs 13-14-15
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLMATC)
                    ' One ZX_InitFenetreS call per column, in column order. The CT_CHECK calls
                    ' land on positions 6-7 and the CT_INT calls on 8-9, matching miColScor1MC and
                    ' miColScor2MC and their +2 offset.
                    ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", gtConcours(Branche).sID, True, False)
                    ZX_InitFenetreS(.D) 'pas vu
                    ZX_InitFenetreS(.D) 'pas vu
                    ZX_InitFenetreS(.D) 'pas vu
                    ZX_InitFenetreS(.D) 'pas vu
                    ZX_InitFenetreS(.D) 'pas vu
                    miColScor1MC = 6 : miColScor2MC = 7
                    ZX_InitFenetreS(.D, E_CellType.CT_CHECK, "", "")
                    ZX_InitFenetreS(.D, E_CellType.CT_CHECK, "", "")
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR1")
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR2")
                    ZX_InitFenetreS(.D) 'Créer prochains matchs
                    ZX_InitFenetreS(.D) 'Equipe G
                    ZX_InitFenetreS(.D) ' Lien avec le match joué
                End With

                'ONGLET 2
                Onglet = .Onglets(ID_ONGLMATF)
                ' Played matches use the same round labels and team display as the in-progress tab
                ' without pitches. The filter requires both scores, and rows sort by round, then
                ' team 1.
                With Onglet
                    .Libelles = Trad(",,Tour,,Equipe 1,Equipe 2,Score 1,Score 2")
                    .Tailles = "22,6,30,1,150,150,2,2" : .TaillesVisu = "9,6,13,1,34,34,8,8"
                    .Visibles = "N,N,O,N,O,O,O,O"
                    .Champs = String.Format("Z.ID_CONCOURS,Z.TYPE&Z.STAD,iif(Z.TYPE='D',iif(Z.STAD=1,'{0}',cstr(Z.STAD)&mid('{1}',4)),iif(Z.STAD=0,'{2}',iif(Z.STAD=1,'{3}',iif(Z.STAD=2,'{4}',iif(Z.STAD=4,'{5}',cstr(Z.STAD)&mid('{6}',4))))))
                          ,'',iif(Z.STAD<=2 and Z.TYPE='F',E1.NOM_JOUE&' ('&iif(E1.MITI='O','{7}'&(select ' '&C.CANT from ASSCAN C where C.ID=E1.ID_CANT),(select C.NOM from CLUBS C where C.ID=E1.ID_CLUB))&')',E1.CHEFEQUI),iif(Z.STAD<=2 and Z.TYPE='F',E2.NOM_JOUE&' ('&iif(E2.MITI='O','{8}'&(select ' '&C.CANT from ASSCAN C where C.ID=E2.ID_CANT),(select C.NOM from CLUBS C where C.ID=E2.ID_CLUB))&')',E2.CHEFEQUI),Z.SCOR1,Z.SCOR2", Trad("1er tour"), Trad("[X]ème tour"), Trad("Cadrages"), Trad("Finale"), Trad("Demi-finale"), Trad("Quart de finale"), Trad("[X]ème de finale"), "Mitigé", "Mitigé")
                    .FromClause = "EQUIPE E1,EQUIPE E2"
                    .WhereClause = "Z.SCOR1 is not null and Z.SCOR2 is not null and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and Z.TYPE in ('D','F','C') and Z.ID_CONCOURS=A.ID"
                    .OrderClause = "iif(Z.TYPE='D','A',Z.TYPE),Z.STAD*iif(Z.TYPE='D',-1,1) desc,5"
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLMATF)
                    ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", gtConcours(Branche).sID, True, False)
                    ZX_InitFenetreS(.D) 'pas vu
                    ZX_InitFenetreS(.D) 'pas vu
                    ZX_InitFenetreS(.D) 'pas vu
                    ZX_InitFenetreS(.D) 'pas vu
                    ZX_InitFenetreS(.D) 'pas vu
                    miColScor1MF = 6 : miColScor2MF = 7
                    ' Only the two score columns are set up as integer cells here. Z_SS_Controle
                    ' and the Delete key address them through miColScor1MF and miColScor2MF.
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "SCOR1", "", True, False)
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "SCOR2", "", True, False)
                End With
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)

        End Try
    End Sub
    ''' <summary>
    ''' Puts the screen in consultation state. A team ID left in the previous window's Tag becomes
    ''' the tab's current row before PositionneCboPers may clear that tag. The gestion and
    ''' navigation buttons are hidden. Then the combos are activated, the rounds rebuilt, any passed
    ''' team preselected, and the info area filled from lblBase.
    ''' </summary>
    Protected Overrides Sub Z_InitConsultation()
        Try


            If IsID(fDescG(Branche, 1).Tag) Then
                DescG.CurrOngletID = db_Format(fDescG(Branche, 1).Tag)
            End If

            ZX_InitConsultation(Branche, ChampsEcran)


            '''''''''''''''''''''''''''''''''''
            'on desactive le btn
            '''''''''''''''''''''''''''''''''''
            W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
            W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
            '''''''''''''''''''''''''''''''''''

            Call ActiveCbo()

            Call PositionneCboPers()

            RempDonn(Branche, htmDonn, "0" & lblBase.Text)

            btnRefreshSpread.Enabled = True
            btnGestTerrains.Enabled = gtConcours(Branche).tTerrains.bTerrains

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)

        End Try
    End Sub

    ''' <summary>
    ''' A failed load sets DescG.Etat to False and skips colouring. An exception flags the current
    ''' tab for reload.
    ''' </summary>
    Protected Overrides Sub Z_OngletCharger()
        Try
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
            Else
                ColorSpread()
            End If

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)

        End Try
    End Sub
    ''' <summary>
    ''' Both tab edit buttons route to the same override, passing the current tab.
    ''' </summary>
    Private Sub btnOngletModifier_Click() Handles btnOngletModifier1.Click, btnOngletModifier2.Click
        Try
            btnOngletModifierClick(DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' After cancelling, the refresh and pitch buttons that btnOngletModifierClick turns off during
    ''' score entry are enabled again, and the sheet is recoloured.
    ''' </summary>
    Private Sub btnOngletAnnuler_Click() Handles btnOngletAnnuler1.Click, btnOngletAnnuler2.Click
        Try
            K_Onglet_Annuler(Branche, DescG.OngletCourant)
            btnRefreshSpread.Enabled = True
            btnGestTerrains.Enabled = gtConcours(Branche).tTerrains.bTerrains
            ColorSpread()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' In consultation, the tab is loaded before K_Onglet_Modifier runs. If the mode is still
    ''' consultation afterwards, the follow-up refresh runs. Otherwise score entry is under way, and
    ''' the refresh and pitch buttons stay off until a cancel or the follow-up enables them.
    ''' </summary>
    Protected Overrides Sub btnOngletModifierClick(ByVal Index As Integer)
        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then K_Onglet_Charger(Branche, Index)
            If K_Onglet_Modifier(Branche, Index, ChampsEcran) Then
                If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                    _btnOngletModifierClick(Index)
                Else
                    'Suite saisie score offline
                    btnRefreshSpread.Enabled = False
                    btnGestTerrains.Enabled = False
                End If
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick", ex)

        End Try
    End Sub
    ''' <summary>
    ''' Double-clicking a draw row selects its team in the combo, cancels the grid's default
    ''' handling and moves to the number field. Going through -1 first makes the round proposal
    ''' recompute even for the same team.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet0.CellDoubleClick
        Try
            If DescG.OngletCourant = 0 Then
                Dim sIDEqui As String = W_GetCurrentOngletID(Branche)
                cboEqui.SelectedIndex = -1
                cboEqui.SelectedIndex = W_GetListIndexCombo(ChampsEcran("cboEqui"), sIDEqui)
                e.Cancel = True : txtTira.Focus()
            End If
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Handles keys on the match grids only outside consultation. After the shared handler, Delete
    ''' clears scores in the selected cells: columns 6-7 on the played tab, columns 8-9 on the
    ''' in-progress tab. In checkbox mode, Delete does nothing on the in-progress tab.
    ''' </summary>
    Private Sub sprdOnglet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet1.KeyDown, sprdOnglet2.KeyDown
        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub
            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)

            If e.KeyCode = System.Windows.Forms.Keys.Delete Then

                If DescG.OngletCourant = 2 Then
                    'Matchs Joués
                    Dim oSheet As FarPoint.Win.Spread.SheetView = mdlSpread.GetSprdOnglet(Branche, ID_ONGLMATF).ActiveSheet
                    DeleteScoreMatchsJoues(oSheet, oSheet.GetSelections(), miColScor1MF, miColScor2MF)

                Else
                    'Matchs en cours
                    If gtConcours(Branche).bScorToursFinaux Then
                        Dim oSheet As FarPoint.Win.Spread.SheetView = mdlSpread.GetSprdOnglet(Branche, ID_ONGLMATC).ActiveSheet
                        DeleteScoreMatchsJoues(oSheet, oSheet.GetSelections(), miColScor1MC + 2, miColScor2MC + 2)
                    End If
                End If
            End If
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)

        End Try
    End Sub
    ''' <summary>
    ''' Double-clicking an in-progress match in consultation opens score entry on the checkbox or
    ''' integer columns, depending on bScorToursFinaux. When SaisieScoreMatch returns True, the same
    ''' follow-up as an edit reloads all tabs and the combos.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick() Handles sprdOnglet1.CellDoubleClick
        Try
            If DescG.OngletCourant = 1 Then
                If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                    Dim iOffset As Integer
                    If gtConcours(Branche).bScorToursFinaux Then iOffset = 2
                    If SaisieScoreMatch(Branche, DescG.CodeOuti, miColScor1MC + iOffset, miColScor2MC + iOffset) Then
                        _btnOngletModifierClick(DescG.OngletCourant)
                    End If
                End If
            End If
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)

        End Try
    End Sub
    ''' <summary>
    ''' A tab change is cancelled when the new tab cannot be loaded, so the previous tab stays
    ''' shown.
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
    ''' Applies only in checkbox mode while editing the in-progress tab. When a button click on
    ''' column 6 or 7 finds that cell False or empty, the partner column of the same row is set to
    ''' False. If both boxes still end up set, Z_SS_Update gives column 6 priority.
    ''' </summary>
    Private Sub sprdOnglet_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles sprdOnglet1.ButtonClicked
        If gtConcours(Branche).bScorToursFinaux Then Exit Sub

        'implémente le comportement d'un chekbox sur une cellule
        Try
            If DescG.Mode = E_Mode.MODE_MODIFICATION And DescG.OngletCourant = ID_ONGLMATC Then
                If e.Column = miColScor1MC Or e.Column = miColScor2MC Then
                    Dim bval As Boolean = False
                    Dim oSheet As FarPoint.Win.Spread.SheetView = DirectCast(sender, FarPoint.Win.Spread.FpSpread).Sheets(0)
                    If oSheet.GetValue(e.Row, e.Column) IsNot Nothing Then
                        bval = CBool(oSheet.GetValue(e.Row, e.Column))
                    End If
                    If Not bval Then
                        If e.Column = miColScor1MC Then
                            oSheet.SetValue(e.Row, e.Column + 1, False)
                        Else
                            oSheet.SetValue(e.Row, e.Column - 1, False)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "sprdOnglet_ButtonClicked", ex)
        End Try
    End Sub
End Class
