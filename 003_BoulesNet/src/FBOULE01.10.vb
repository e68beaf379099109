' Validates a concours in one of several formats (groups, one extended group, Swiss system, direct
' elimination, cascade or final draw) by writing pool, pool-member and TIRSOR draw rows for the
' teams that are not disqualified. It also resets team qualification flags and rebuilds the report
' header. Most validations follow one order: ask for confirmation, call RempDonn, write the rows,
' reset QUAL and TIRAPOUL, call ValiderCreerRapport, commit, set lblVali to "O", then show the
' time message. ValiderEliminationDirecte only runs its checks and asks, then hands the actual
' writes to ValiderEliminationDirecte1. With Option Compare Text, string tests such as sSql = "-1"
' or sSql <> "O" ignore case.
Option Compare Text

Partial Friend Class FBOULE01
    Inherits FBASE001

#Region "Valider"

    ''' <summary>
    ''' Validates a group-stage concours: checks the pool settings, creates the group matches from
    ''' the non-disqualified teams in TIRAPOUL order, and then commits everything with the report
    ''' header.
    ''' </summary>
    Private Sub ValiderGroupes()
        Dim sSql As String
        Dim result(,) As String
        Dim iNbJP As Integer

        Try
            '   Verifier le nb de poules par rapport au nb de tours
            sSql = "\A where NBREPOUL4>0 and NBREPOUL3>0 and ID=$"
            ' The count is nonzero only when the concours row has both NBREPOUL4 and NBREPOUL3
            ' above zero. With zero it shows message 469 and leaves before anything is written.
            iNbJP = db_SelectCount(Branche, sSql)
            If iNbJP = 0 Then
                ErrBox(ErrApp(469), E_IconErreur.ICON_EXCLAMATION)
                GoTo suite
            End If

            ' Only an explicit Yes continues. Any other answer jumps to suite with nothing written
            ' and nothing committed.
            If ErrQuestionBox(ErrApp(204, Trad("des groupes"))) <> Windows.Forms.DialogResult.Yes Then GoTo suite

            '   Rechercher toutes les equipes qualifiées
            sSql = "select ID from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by TIRAPOUL"
            ' result(0, i) holds the team IDs in TIRAPOUL order, and CreerMatchsGroupes receives
            ' them in that order. A count of zero or less leaves without a commit.
            iNbJP = db_Select(Branche, sSql, result)
            If iNbJP <= 0 Then GoTo suite

            '   Creer tous les matchs de groupes
            CreerMatchsGroupes(result)

            '   Faire le premier remplissage
            RempDonn(Branche, htmDonn, Val(cboBase.Text), True, False, chkQualBase.Checked)

            '   Desqualifier toutes les equipes
            db_Exec(Branche, "update EQUIPE set QUAL='N' where ID_CONCOURS=$")

            '   Supprimer la notion de tirage auto sur les équipes disqualifiées
            db_Exec(Branche, "update EQUIPE set TIRAPOUL=NULL where DISQUALI='O' and ID_CONCOURS=$")

            ' The report rows are written before db_Commit so they go into the same commit.
            ' ValiderCreerRapport catches its own errors, so a report failure does not stop the
            ' commit.
            ValiderCreerRapport()

            db_Commit(Branche)

            ' Marks the screen as validated before EtatCtlConcours and the tab-2 refresh flag are
            ' processed.
            lblVali.Text = "O"
            EtatCtlConcours()
            DescG.Onglets(2).Refresh = True

            ' The format string quotes the h as a literal, so 14:05 is shown as "14h05".
            ErrBox(ErrApp(259, Format(Now, "HH""h""mm")), E_IconErreur.ICON_VU)

            TimrGestTempInit()

' Target of every early exit. Jumping here skips db_Commit and all the screen updates.
suite:
            Exit Sub

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ValiderGroupes", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Puts every non-disqualified team into a single pool numbered 1 and records each one in
    ''' TIRSOR with type 'E'. A two-bar gauge shows progress while this runs.
    ''' </summary>
    Private Sub ValiderGroupeElargi()
        Dim fj As FJAUGE01
        Dim result(,) As String

        Try
            If ErrQuestionBox(ErrApp(204, Trad("du groupe élargi"))) <> Windows.Forms.DialogResult.Yes Then Exit Sub

            '   Faire le premier remplissage
            RempDonn(Branche, htmDonn, 0, True, True, chkQualBase.Checked)

            '   Rechercher toutes les equipes qualifiés
            Dim sSql As String = "select ID,TIRAPOUL from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by TIRAPOUL"
            ' result(0, i) is the team ID and result(1, i) is its TIRAPOUL. With no teams it exits
            ' before the gauge exists, so Finally has nothing to close.
            Dim iNbJP As Integer = db_Select(Branche, sSql, result)
            If iNbJP <= 0 Then Exit Sub

            '   Creer une jauge
            fj = New FJAUGE01(Branche)
            With fj
                .NbJauges = 2
                .Libelle = Trad("Création du groupe élargi")
            End With
            ' The first gauge bar is set to 4 and started at step 1. The second bar is later sized
            ' to the team count and moved once per team.
            fj(0) = 4
            fj.ActValue(0) = 1
            ' There is only one POULES row, with NUME 1. The POUEQU IDs in the loop below are
            ' drawn from the same "POULES" sequence.
            Dim sIdPoul As String = db_NextID("POULES")
            sSql = "insert into POULES(ID,ID_CONCOURS,NUME) values (" & sIdPoul & ",$,1)"
            db_Exec(Branche, sSql)

            fj(1) = iNbJP
            For iBou As Integer = 0 To iNbJP - 1
                fj.ActValue(1) = iBou + 1
                ' db_FormatID converts the selected team ID before it is put into the SQL text.
                sSql = String.Format("insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) values ({0},{1},{2},$)", db_NextID("POULES"), sIdPoul, db_FormatID(result(0, iBou)))
                db_Exec(Branche, sSql)
            Next

            '   Ajouter les equipes dans TIRSOR
            sSql = "insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) select ID,ID_CONCOURS,ID,'E',1,TIRAPOUL from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by TIRAPOUL"
            ' Each TIRSOR row reuses the team ID as its own ID, gets stage 1, and keeps the team's
            ' TIRAPOUL as NUME.
            db_Exec(Branche, sSql)

            '   Desqualifier toutes les equipes
            db_Exec(Branche, "update EQUIPE set QUAL='N' where ID_CONCOURS=$")

            '   Supprimer la notion de tirage auto sur les équipes disqualifiées
            db_Exec(Branche, "update EQUIPE set TIRAPOUL=NULL where DISQUALI='O' and ID_CONCOURS=$")

            ValiderCreerRapport()

            db_Commit(Branche)

            ' fj is set to Nothing right after Close, so the Finally block does not close it a
            ' second time. On an exception the Finally block closes it instead.
            fj.Close()
            fj = Nothing

            lblVali.Text = "O"
            EtatCtlConcours()
            DescG.Onglets(2).Refresh = True

            ErrBox(ErrApp(236, Format(Now, "HH""h""mm")), E_IconErreur.ICON_VU)

            TimrGestTempInit()

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ValiderGroupeElargi", ex)

        Finally
            If fj IsNot Nothing Then
                fj.Close()
                fj = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds a Swiss-system concours as one pool holding all non-disqualified teams, with TIRSOR
    ''' type 'S'. Before that it reconciles the stored round count with the count that
    ''' NbTourSystSuis computes.
    ''' </summary>
    Private Sub ValiderSystemeSuisse()
        Dim fj As FJAUGE01
        Dim result(,) As String

        Try
            If ErrQuestionBox(ErrApp(204, Trad("du système suisse"))) <> Windows.Forms.DialogResult.Yes Then Exit Sub

            '   Faire le premier remplissage
            RempDonn(Branche, htmDonn, 0, True, True, chkQualBase.Checked)

            '   Rechercher toutes les equipes qualifiés
            Dim sSql = "select ID,TIRAPOUL from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by TIRAPOUL"
            Dim iNbJP = db_Select(Branche, sSql, result)
            ' No teams means an exit before the gauge is created. fj is still Nothing, so Finally
            ' skips the Close.
            If iNbJP <= 0 Then GoTo suite

            '  Creer une jauge
            fj = New FJAUGE01(Branche)

            '   Verifier le nb de poules par rapport au nb de tours
            Dim iTour = NbTourSystSuis(Branche, gtConcours(Branche).sID)
            ' TOURSYSTSUIS is the round count already stored on the concours. A value of zero or
            ' less is treated as not set yet.
            Dim iTourC As Integer = Val(db_Select(Branche, "select TOURSYSTSUIS from \A where ID=$"))
            ' If nothing is stored, the computed count is saved without asking, and the combo is
            ' moved to index iTour - 1, so 5 rounds selects index 4.
            If iTourC <= 0 Then
                iTourC = iTour
                db_Exec(Branche, "update \A set TOURSYSTSUIS=" & iTour.ToString & " where ID=$")
                cboTourSystSuis.SelectedIndex = iTour - 1
            ElseIf iTourC <> iTour Then
                ' Example: with 5 rounds stored and 4 computed, message 369 shows the team count
                ' together with both values. No jumps to suite, and Finally closes the gauge. Yes
                ' overwrites the stored count with 4.
                If ErrQuestionBox(ErrApp(369, iNbJP.ToString, iTour.ToString, iTourC.ToString)) <> Windows.Forms.DialogResult.Yes Then
                    GoTo suite
                Else
                    iTourC = iTour
                    db_Exec(Branche, "update \A set TOURSYSTSUIS=" & iTour.ToString & " where ID=$")
                    cboTourSystSuis.SelectedIndex = iTour - 1
                End If
            End If

            With fj
                .NbJauges = 2
                .Libelle = Trad("Création du système suisse")
            End With
            ' The first gauge bar is sized to the agreed round count iTourC.
            fj(0) = iTourC
            fj.ActValue(0) = 1
            Dim sIdPoul As String = db_NextID("POULES")
            sSql = "insert into POULES(ID,ID_CONCOURS,NUME) values (" & sIdPoul & ",$,1)"
            db_Exec(Branche, sSql)

            fj(1) = iNbJP
            For iBou As Integer = 0 To iNbJP - 1
                fj.ActValue(1) = iBou + 1
                sSql = String.Format("insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) values ({0},{1},{2},$)", db_NextID("POULES"), sIdPoul, db_FormatID(result(0, iBou)))
                db_Exec(Branche, sSql)
            Next

            '   Ajouter les equipes dans TIRSOR
            sSql = "insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) select ID,ID_CONCOURS,ID,'S',1,TIRAPOUL from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by TIRAPOUL"
            ' The rows are the same as in the extended-group validation except for TYPE 'S'.
            db_Exec(Branche, sSql)

            '   Desqualifier toutes les equipes
            db_Exec(Branche, "update EQUIPE set QUAL='N' where ID_CONCOURS=$")

            '   Supprimer la notion de tirage auto sur les équipes disqualifiées
            db_Exec(Branche, "update EQUIPE set TIRAPOUL=NULL where DISQUALI='O' and ID_CONCOURS=$")

            ValiderCreerRapport()

            db_Commit(Branche)

            fj.Close()
            fj = Nothing

            lblVali.Text = "O"
            EtatCtlConcours()
            DescG.Onglets(2).Refresh = True

            ErrBox(ErrApp(373, Format(Now, "HH""h""mm")), E_IconErreur.ICON_VU)

            TimrGestTempInit()

' Reached by both early exits. Neither one commits, and the Finally block closes the gauge if it
' was created.
suite:
            Exit Sub

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ValiderSystemeSuisse", ex)

        Finally
            If fj IsNot Nothing Then
                fj.Close()
                fj = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs the direct-elimination checks and asks for confirmation. Only a Yes calls
    ''' ValiderEliminationDirecte1. iMode 1 checks only the team count, while any other mode first
    ''' requires the linked concours to be validated.
    ''' </summary>
    Private Sub ValiderEliminationDirecte(ByVal iMode As Integer)
        Try
            Dim sSql As String
            ' rep starts as No, so every path that shows an error instead of a question falls
            ' through without validating.
            Dim rep As DialogResult = Windows.Forms.DialogResult.No
            Dim iNbEqui As Integer

            '   Verifier si le nombre d'equipes est une puissance de 2
            '   en tenant compte des équipes disqualifiées
            If iMode = 1 Then

                '   On verifie que c'est le dernier concours avant la finale
                sSql = "select NOME from NOMENC where TYPO='TOURFINAUX' and NOME=" & W_GetIdCombo(ChampsEcran("cboTiraAuto"), cboTiraAuto.SelectedIndex)
                sSql = db_Select(Branche, sSql)
                ' When the TOURFINAUX lookup returns "-1", the non-disqualified team count has to
                ' pass Puissance2 before the question is asked. Otherwise message 440 is shown and
                ' nothing happens.
                If sSql = "-1" Then
                    sSql = "EQUIPE where DISQUALI='N' and ID_CONCOURS=$"
                    iNbEqui = db_SelectCount(Branche, sSql)
                    If Puissance2(iNbEqui) Then
                        rep = ErrQuestionBox(ErrApp(215))
                        ' The value -1 tells ValiderEliminationDirecte1 to count the drawn teams
                        ' itself.
                        iNbEqui = -1
                    Else
                        ErrBox(ErrApp(440, cboType.Text), E_IconErreur.ICON_EXCLAMATION)
                    End If
                Else
                    rep = ErrQuestionBox(ErrApp(215))
                    iNbEqui = -1
                End If
            Else
                '   Si comblement en cours que ce mode a changé depuis
                iNbEqui = -1

                ' C2 is the concours that C links to through ID_CONCLIEA. Its VALI has to be "O",
                ' which Option Compare Text also matches for "o". Otherwise message 290 is shown.
                sSql = "select C2.VALI from \A C,\A C2 where C2.ID=C.ID_CONCLIEA and C.ID=$"
                sSql = db_Select(Branche, sSql)

                If sSql <> "O" Then
                    ErrBox(ErrApp(290), E_IconErreur.ICON_EXCLAMATION)
                Else
                    '   Nb d'equipes du concours avant disqualification
                    iNbEqui = 0
                    ' iNbEqui is reset to 0 and passed in, and its value is read back afterwards
                    ' as the team count before disqualification.
                    CalcNbEquiElimDire(Branche, iNbEqui)

                    '   On verifie que c'est le dernier concours avant la finale
                    sSql = "select NOME from NOMENC where TYPO='TOURFINAUX' and NOME=" & W_GetIdCombo(ChampsEcran("cboTiraAuto"), cboTiraAuto.SelectedIndex)
                    sSql = db_Select(Branche, sSql)
                    ' The same TOURFINAUX lookup is done here. A count rejected by Puissance2
                    ' shows message 440 and sets -1, which skips the question block below.
                    If sSql = "-1" AndAlso Not Puissance2(iNbEqui) Then
                        ErrBox(ErrApp(440, cboType.Text), E_IconErreur.ICON_EXCLAMATION)
                        iNbEqui = -1
                    End If

                    If iNbEqui >= 0 Then
                        '   Verifier s'il reste une seule équipe en competition
                        sSql = "EQUIPE where ID_CONCOURS=$ and DISQUALI='N' and TIRAPOUL is not null"
                        Dim iNbEquiC = db_SelectCount(Branche, sSql)
                        ' If every team is still in the draw, -1 is passed down. When
                        ' mbConcBPerdants is set, message 291 is asked instead of 215.
                        If iNbEqui = iNbEquiC Then
                            iNbEqui = -1
                            If mbConcBPerdants Then
                                rep = ErrQuestionBox(ErrApp(291, "-"))
                            Else
                                rep = ErrQuestionBox(ErrApp(215))
                            End If
                        Else
                            sSql = "EQUIPE where DISQUALI='O' and ID_CONCOURS=$"
                            ' Example: 16 teams before, 2 of them disqualified, gives 14. With 12
                            ' teams still drawn, message 421 reports a difference of 2, and 14 is
                            ' passed to ValiderEliminationDirecte1.
                            iNbEqui -= db_SelectCount(Branche, sSql)
                            If iNbEqui <> iNbEquiC Then
                                rep = ErrQuestionBox(ErrApp(421, (iNbEqui - iNbEquiC).ToString), 140)
                            Else
                                rep = ErrQuestionBox(ErrApp(215))
                            End If
                        End If
                    End If
                End If
            End If

            ' Only a Yes to whichever question was shown starts the validation, using the iNbEqui
            ' that the chosen path produced.
            If rep = Windows.Forms.DialogResult.Yes Then
                ValiderEliminationDirecte1(iNbEqui)
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ValiderEliminationDirecte", ex)
        End Try
    End Sub

    '   Pour les concours à la suite
    Private Sub ValiderEliminationDirecte2()
        ' Takes teams that have no TIRAPOUL yet, draws them automatically with the type that the
        ' concours settings select, and copies the drawn positions back onto EQUIPE.
        Try
            Dim iRangDebu As Integer
            Dim iAdd As Integer
            Dim sType As String
            Dim sSql As String
            Dim result(,) As String
            Dim iNbEquiAprTir As Integer
            Dim iNbEquiAvan As Integer
            Dim result2() As String
            Dim iCadrStad As Integer
            Dim iElimTourCadr As Integer

            '   Toutes les équipes qualifiees sinon rien faire
            sSql = "select ID from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ and TIRAPOUL is null"
            ' These are non-disqualified teams with a null TIRAPOUL. If there are none, message
            ' 422 is shown and nothing is committed.
            iNbEquiAprTir = db_Select(Branche, sSql, result)
            If iNbEquiAprTir = 0 Then
                ErrBox(ErrApp(422), E_IconErreur.ICON_INFORMATION)
                GoTo SuiteValiderEliminationDirecte2
            End If

            '   Prendre les infos du concours avant
            sSql = "select CADROFFIMIN,ELIMTOURCADR from \A where ID=$"
            ' result2(0) is CADROFFIMIN and result2(1) is ELIMTOURCADR. ELIMTOURCADR is clamped to
            ' 1–3, so "0" or empty becomes 1 and "5" becomes 3.
            db_Select(Branche, sSql, result2)
            iCadrStad = Val(result2(0))
            iElimTourCadr = Val(result2(1))
            If iElimTourCadr < 1 Then iElimTourCadr = 1
            If iElimTourCadr > 3 Then iElimTourCadr = 3

            '   Nb d'equipes du concours avant disqualification
            iNbEquiAvan = 0
            CalcNbEquiElimDire(Branche, iNbEquiAvan)

            '   Verifier s'il reste une seule équipe en competition
            sSql = "EQUIPE where DISQUALI='O' and ID_CONCOURS=$"
            ' The team count before the draw is the count from CalcNbEquiElimDire minus the teams
            ' with DISQUALI='O'.
            iNbEquiAvan -= db_SelectCount(Branche, sSql)

            '   Puissance de 2
            If Puissance2(iNbEquiAvan) Then
                ' A count that passes Puissance2 forces the 'F' branch below, whatever the stored
                ' settings are.
                iElimTourCadr = 1
                iCadrStad = 1
            End If

            '   Type de concours a la suite et donc cadrage auto par défaut
            If iElimTourCadr > 1 Then
                '   Cadrage auto obligatoire sauf si puissance de 2
                sType = "D"
                ' iAdd is the TIRSOR stage that the update below matches, the same stage
                ' ValiderEliminationDirecte1 writes for each type: 1 for 'D', half the team count
                ' for 'F', and 0 for 'C'.
                iRangDebu = 0
                iAdd = 1
            ElseIf iCadrStad = 1 Then
                '   Cadrage auto par defaut mais sans toutes les stades
                sType = "F"
                ' Example: 16 teams gives iRangDebu 16 and iAdd 8, so only 'F' rows with STAD 8
                ' are matched.
                iRangDebu = iNbEquiAvan
                iAdd = iNbEquiAvan \ 2
            Else
                '   Type cascade
                sType = "C"
                iRangDebu = -1
                iAdd = 0
            End If

            '   Parcours du shell
            For iBou As Integer = 0 To iNbEquiAprTir - 1
                '   Conversion ID vers la base
                TirageAutoAddArray(db_FormatID(result(0, iBou)), sType, iRangDebu)
            Next
            ' The loop above only queues the teams. This single call performs the automatic draw
            ' on everything queued.
            TirageAutoArray(Branche, False)

            '   Qualifier les equipes et les ranges par ordre croissant
            For iBou As Integer = 0 To iNbEquiAprTir - 1
                ' Each team joins its own TIRSOR row by type and stage. The team is then qualified
                ' and takes that row's NUME as its TIRAPOUL, so teams end up ordered by drawn
                ' position.
                sSql = String.Format("update EQUIPE E,TIRSOR T set E.QUAL='O',E.TIRAPOUL=T.NUME " &
                        "where T.STAD={0} and T.TYPE='{1}' and T.ID_CONCOURS=E.ID_CONCOURS " &
                        "and T.ID_EQUI=E.ID and E.ID={2} and E.ID_CONCOURS=$", iAdd, sType, db_FormatID(result(0, iBou)))
                db_Exec(Branche, sSql)
            Next

            db_Commit(Branche)

            '   Rafraichir l'onglet qualification
            DescG.Onglets(1).Refresh = True
            W_OngletCharger(Branche, 1)

            ColorSpread()

            ErrBox(ErrApp(423), E_IconErreur.ICON_INFORMATION)

SuiteValiderEliminationDirecte2:
            Exit Sub

        Catch ex As Exception
            ' Only this validation rolls back the branch on an error, before the error is
            ' recorded.
            db_Rollback(Branche)

            ' Gestion des erreurs
            ErrEmpile(NOM_MODULE, "ValiderEliminationDirecte2", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the direct-elimination validation. iNbEqui is either the count checked by the caller
    ''' or -1, which means the drawn teams counted here are used.
    ''' </summary>
    Private Sub ValiderEliminationDirecte1(ByVal iNbEqui As Integer)
        '   Avec le système d'élimination directe

        Try
            Dim sSql As String
            Dim result(,) As String
            Dim result2() As String
            Dim iRangDebu As Integer
            Dim iCadrStad As Integer
            Dim iElimTourCadr As Integer

            '   Faire le premier remplissage
            RempDonn(Branche, htmDonn, Val(cboBase.Text), True, True, chkQualBase.Checked)

            '   Prendre les infos du concours avant
            sSql = "select CADROFFIMIN,ELIMTOURCADR from \A where ID=$"
            ' These settings are read and clamped the same way as in ValiderEliminationDirecte2,
            ' so both methods agree on the type and stage.
            db_Select(Branche, sSql, result2)
            iCadrStad = Val(result2(0))
            iElimTourCadr = Val(result2(1))
            If iElimTourCadr < 1 Then iElimTourCadr = 1
            If iElimTourCadr > 3 Then iElimTourCadr = 3

            '   Toutes les équipes qualifiees
            sSql = "select ID,TIRAPOUL from EQUIPE where DISQUALI='N' and TIRAPOUL is not null and ID_CONCOURS=$ order by TIRAPOUL"
            ' result holds the non-disqualified teams that have a TIRAPOUL, in TIRAPOUL order.
            ' Column 1 becomes NUME in TIRSOR.
            Dim iNbEquiInit = db_Select(Branche, sSql, result)

            '   Verifier si le nombre d'equipes est une puissance de 2
            '   en tenant compte des équipes disqualifiées
            If iNbEqui = -1 Then iNbEqui = iNbEquiInit
            If Puissance2(iNbEqui) Then
                ' A count that passes Puissance2 is saved back to the concours as CADROFFIMIN=1
                ' and ELIMTOURCADR=1, which selects the 'F' branch.
                sSql = "update \A set CADROFFIMIN=1,ELIMTOURCADR=1 where ID=$"
                db_Exec(Branche, sSql)
                iElimTourCadr = 1
                iCadrStad = 1
            End If

            '   Le concours nécessite d'être comblé avec des équipes perdantes ou pas
            If iElimTourCadr > 0 Then
                '   Qualifier les equipes.
                sSql = "update EQUIPE set QUAL='O' where DISQUALI='N' and TIRAPOUL is not null and ID_CONCOURS=$"
                db_Exec(Branche, sSql)
            End If

            '   Cadrage automatique imposé
            If iElimTourCadr > 1 Then
                '   Ajouter les equipes dans TIRSOR
                For iBou As Integer = 0 To iNbEquiInit - 1
                    ' Teams whose TIRAPOUL is not above zero get no TIRSOR row. The same rule
                    ' applies in the 'F' and 'C' loops.
                    If Val(result(1, iBou)) > 0 Then
                        sSql = String.Format("insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) values ({0},$,{1},'D',1,{2})", db_NextID("TIRSOR"), db_FormatID(result(0, iBou)), result(1, iBou))
                        db_Exec(Branche, sSql)
                    End If
                Next

                '   Cadrage par défaut
            ElseIf iElimTourCadr = 1 Then

                '   Cadrage auto par défaut et toutes les stades
                If iCadrStad = 1 Then
                    ' Example: 16 teams gives stage 8 for every 'F' row.
                    ' ValiderEliminationDirecte2 computes the same stage as its iAdd.
                    iRangDebu = iNbEqui \ 2

                    '   Ajouter les equipes dans TIRSOR
                    For iBou As Integer = 0 To iNbEquiInit - 1
                        If Val(result(1, iBou)) > 0 Then
                            sSql = String.Format("insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) values ({0},$,{1},'F',{2},{3})", db_NextID("TIRSOR"), db_FormatID(result(0, iBou)), iRangDebu, result(1, iBou))
                            db_Exec(Branche, sSql)
                        End If
                    Next
                Else
                    '   Ajouter les equipes dans TIRSOR
                    For iBou As Integer = 0 To iNbEquiInit - 1
                        If Val(result(1, iBou)) > 0 Then
                            ' Cascade rows use stage 0, which matches iAdd 0 in
                            ' ValiderEliminationDirecte2.
                            sSql = String.Format("insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) values ({0},$,{1},'C',0,{2})", db_NextID("TIRSOR"), db_FormatID(result(0, iBou)), result(1, iBou))
                            db_Exec(Branche, sSql)
                        End If
                    Next
                End If
            End If

            '   Supprimer la notion de tirage auto sur les équipes disqualifiées
            db_Exec(Branche, "update EQUIPE set TIRAPOUL=NULL where DISQUALI='O' and ID_CONCOURS=$")

            ' This is called after all TIRSOR rows are written and before the commit, as in the
            ' other validations.
            ValiderCreerRapport()

            db_Commit(Branche)

            lblVali.Text = "O"
            EtatCtlConcours()

            ErrBox(ErrApp(217, Format(Now, "HH""h""mm")), E_IconErreur.ICON_VU)

            TimrGestTempInit()

            Exit Sub

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ValiderEliminationDirecte1(" & iNbEqui.ToString() & ")", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Qualifies all non-disqualified teams, records them in TIRSOR as type 'D' stage 1, and
    ''' creates the follow-on concours sized by the team count.
    ''' </summary>
    Private Sub ValiderCascade()
        Dim result(,) As String

        Try
            '   Demander confirmation
            If ErrQuestionBox(ErrApp(215)) <> Windows.Forms.DialogResult.Yes Then Exit Sub

            '   Faire le premier remplissage
            RempDonn(Branche, htmDonn, Val(cboBase.Text), True, True, chkQualBase.Checked)

            '   Qualifier les equipes
            Dim sSql As String = "update EQUIPE set QUAL='O' where DISQUALI='N' and ID_CONCOURS=$"
            ' Qualification is set here, whereas the group-based validations reset QUAL to 'N'.
            db_Exec(Branche, sSql)

            '   Rechercher toutes les equipes qualifiés
            sSql = "select ID,TIRAPOUL from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by TIRAPOUL"
            ' iNbEqui is passed on unchanged to CreeConcoursBC. There is no early return when it
            ' is zero.
            Dim iNbEqui As Integer = db_Select(Branche, sSql, result)

            '   Ajouter les equipes dans TIRSOR
            sSql = "insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) select ID,ID_CONCOURS,ID,'D',1,TIRAPOUL from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by TIRAPOUL"
            db_Exec(Branche, sSql)

            ' The report and the CreeConcoursBC writes run before the single commit below.
            ValiderCreerRapport()

            '   Creer les tours de cadrage
            CreeConcoursBC(iNbEqui)

            '   Valid db
            db_Commit(Branche)

            lblVali.Text = "O"
            EtatCtlConcours()

            ErrBox(ErrApp(218, Format(Now, "HH""h""mm")), E_IconErreur.ICON_VU)

            TimrGestTempInit()

            Exit Sub

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ValiderCascade", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Validates a final draw: one pool numbered 1 with every non-disqualified team, TIRSOR rows of
    ''' type 'T', and QUAL reset.
    ''' </summary>
    Private Sub ValiderTir()
        Dim sSql As String

        Try
            If ErrQuestionBox(ErrApp(215)) <> Windows.Forms.DialogResult.Yes Then Exit Sub

            '   Creer le groupe pour le tirage de la finale
            Dim sIdPoul As String = db_NextID("POULES")
            ' The pool ID is inserted into the SQL text through String.Format, while ID_CONCOURS
            ' stays as the $ placeholder.
            sSql = String.Format("insert into POULES(ID,ID_CONCOURS,NUME) values ({0},$,1)", sIdPoul)
            db_Exec(Branche, sSql)

            '   Ajouter toutes les equipes dans le groupe final
            sSql = String.Format("insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) select ID,{0},ID,ID_CONCOURS from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by TIRAPOUL", sIdPoul)
            ' Each POUEQU row reuses the team ID as its own ID, which differs from the groups and
            ' Swiss validations.
            db_Exec(Branche, sSql)

            '   Ajouter les equipes dans TIRSOR encours de tirage
            sSql = "insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) select ID,ID_CONCOURS,ID,'T',1,TIRAPOUL from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by TIRAPOUL"
            db_Exec(Branche, sSql)

            '   Desqualifier toutes les equipes émananant du concours précédant
            db_Exec(Branche, "update EQUIPE set QUAL='N' where ID_CONCOURS=$")

            '   Supprimer la notion de tirage auto sur les équipes disqualifiées
            db_Exec(Branche, "update EQUIPE set TIRAPOUL=NULL where DISQUALI='O' and ID_CONCOURS=$")

            '   Faire le premier remplissage
            RempDonn(Branche, htmDonn, Val(cboBase.Text), True)

            ' Unlike the other validations, RempDonn runs here only after the pool and TIRSOR rows
            ' are written.
            ValiderCreerRapport()

            db_Commit(Branche)

            lblVali.Text = "O"
            EtatCtlConcours()

            DescG.Onglets(2).Refresh = True

            ErrBox(ErrApp(442, Format(Now, "HH""h""mm")), E_IconErreur.ICON_VU)

            Exit Sub

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ValiderTir", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Recreates the report header for the current concours. If no time was entered, it first
    ''' stamps the system time and stores it as DATECONC.
    ''' </summary>
    Private Sub ValiderCreerRapport()
        Try
            ' An empty time field is filled from gdHeurSyst, and DateHeurConc then builds
            ' lblDateHeurConc, whose text is saved as DATECONC.
            If mskHeur.Text = "" Then
                mskHeur.Text = gdHeurSyst()
                DateHeurConc()
                Dim sSql As String
                sSql = String.Format("update \A set DATECONC={0} where ID=$", db_Format(lblDateHeurConc.Text))
                db_Exec(Branche, sSql)
            End If

            '   Detruire le rapport en cours
            Dim sSql2 As String = "delete from CONRA2 where ID_CONCOURS=$"
            ' CONRA2 is cleared before CONRAP, so validating twice does not leave two report
            ' headers.
            db_Exec(Branche, sSql2)
            sSql2 = "delete from CONRAP where ID_CONCOURS=$"
            db_Exec(Branche, sSql2)

            '   Mettre à jour la table CONRAP pour creer le rapport
            sSql2 = String.Format("insert into CONRAP(ID,ID_CONCOURS,DATEDEBU,HEURDEBU) select ID,ID,Format(DATECONC, '{0}'),Format(DATECONC, 'hh:nn') from \A where ID=$", MASQUE_DATE)
            ' The CONRAP row takes the concours ID as its own ID. Its date and time are formatted
            ' from DATECONC, the date with MASQUE_DATE and the time as 'hh:nn'.
            db_Exec(Branche, sSql2)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ValiderCreerRapport", ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Shows the draw information for the concours. It combines InfoTiragePoul with msInfoTira, or
    ''' with a red note about disqualified teams, and shows message 379 when there is nothing to
    ''' say.
    ''' </summary>
    Private Sub InfoTirage()
        Try
            ' If another action is already in progress, it returns without doing anything.
            ' W_TerminerAction is called on both the normal path and the error path.
            If W_ActionEnCours() Then Exit Sub

            Dim sInfoTirag As String = ""

            sInfoTirag = InfoTiragePoul()

            ' A nonempty msInfoTira is put in front of the pool text, separated by two line
            ' breaks, and in that case the disqualified-team note is not added.
            If msInfoTira.Length > 0 Then
                sInfoTirag = String.Format("{0}<br><br>{1}", msInfoTira, sInfoTirag)
            Else
                Dim iNbEqui As Integer = db_SelectCount(Branche, "EQUIPE where DISQUALI='O' and ID_CONCOURS=$")
                ' Example: with 3 teams disqualified, "%1" is replaced and "Il y a 3 équipe(s)
                ' disqualifiée(s)." is added inside <c=RED>.
                If iNbEqui > 0 Then sInfoTirag = sInfoTirag & String.Format("<br><br><c=RED>{0}</c>", Trad("Il y a %1 équipe(s) disqualifiée(s).").Replace("%1", iNbEqui.ToString()))
            End If

            ' The action is finished before the message box opens, so the box does not hold it
            ' open.
            W_TerminerAction()

            If sInfoTirag.Length > 0 Then
                ' An empty combined text falls back to message 379.
                ErrBox(sInfoTirag, E_IconErreur.ICON_INFORMATION, 160)
            Else
                ErrBox(ErrApp(379), E_IconErreur.ICON_INFORMATION)
            End If

            Exit Sub

        Catch ex As Exception
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "InfoTirage", ex)
        End Try
    End Sub

End Class
