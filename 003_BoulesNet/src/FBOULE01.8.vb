' Turns a competition's draw into stored structures: round-robin group matches with their round
' numbers, one more team in a three-team pool, the list of possible group splits offered as menu
' entries, the linked consolation and final competitions, first-round pool matches, and the
' undoing of a validation. Every write goes through mdlDBTools as SQL text for the current
' Branche. CreerMatchsGroupes sizes miNbGrouEqui and miGrouStad, then calls CalcTourGrou to fill
' that matrix before any match row is written, and releases both when it ends. Errors are caught
' in each method and pushed to mdlErreur.ErrEmpile rather than rethrown.
Option Compare Text
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType

Partial Friend Class FBOULE01
    Inherits FBASE001
#Region "DÉCLARATIONS MODULE"
#End Region

#Region "MODULE"
#Region "MODULE_CONCOURS"
    '##ModelId=42236422003F
    Private Sub CreerMatchsGroupes(ByVal sVale(,) As String)
        Dim i As Integer, j As Integer, k As Integer
        Dim iGr21 As Integer, iGr11 As Integer, iGr12 As Integer, iGr22 As Integer
        Dim sPouleID As String, sRequeteListe As String, sMatchID As String
        Dim bImpair As Boolean
        Dim mEqpr() As String

        ' The progress gauge is closed on both the success path and the error path; Finally only
        ' drops the reference.
        Dim fjauge01 As New FJAUGE01(Branche)
        Try
            fjauge01.Libelle = mdlTraductions.Trad("Création des matchs de chaque groupe")
            fjauge01.NbJauges = 1

            ' Détermination du nombre de groupes par type
            mdlBoules.CalcGroupes(Branche, -1, iGr11, iGr12, iGr21, iGr22)

            ' Slots are rounded up to an even count so a round robin can be built; with iGr12 = 5,
            ' bImpair is True and miNbGrouEqui is 6, and the sixth slot holds no team.
            bImpair = (iGr12 Mod 2) = 1
            miNbGrouEqui = (iGr12 + If(bImpair, 1, 0))
            ' Square matrix indexed by slot; only the upper triangle (row < column) is used, and
            ' each cell holds the round (STAD) of the match between those two slots.
            ReDim miGrouStad(0 To miNbGrouEqui - 1, miNbGrouEqui - 1)

            'REMPLISSAGE DU TABLEAU DU NOMBRE DE TOURS PAR EQUIPE
            'Pour tourner jusqu'à tête-bêche
            For i = 0 To miNbGrouEqui - 1
                For j = i + 1 To miNbGrouEqui - 1
                    ' Every upper-triangle cell starts at miNbGrouEqui + 1, so any pair that
                    ' CalcTourGrou does not set keeps that value.
                    miGrouStad(i, j) = miNbGrouEqui + 1
                Next
            Next

            ' Must run after the ReDim above, because it writes the rounds from a resource table
            ' into miGrouStad and relies on miNbGrouEqui.
            CalcTourGrou()

            ' Holds the formatted team IDs of the group being built; it is refilled for each
            ' group, and its slot k matches slot k of miGrouStad.
            ReDim mEqpr(iGr12 - 1)
            'CREATION DES MATCHS POUR LES POULES DE TYPE 1
            fjauge01(0) = iGr11 + iGr21
            For i = 0 To iGr11 - 1
                ' Progress counts groups; type 2 groups continue from iGr11 further down.
                fjauge01.ActValue(0) = i
                ' Each group gets a fresh POULES ID, and NUME numbers the groups from 1.
                sPouleID = mdlDBTools.db_NextID("POULES")
                sRequeteListe = String.Format("insert into POULES(ID,ID_CONCOURS,NUME) values ({0},$,{1})", sPouleID, i + 1)
                mdlDBTools.db_Exec(Branche, sRequeteListe)

                ' Group i takes draw indexes i*iGr12 to (i+1)*iGr12 - 1. For example, i = 1 and iGr12
                ' = 5 give indexes 5 to 9.
                k = -1
                'Création des équipes pour chaque poule
                For j = (i + 1) * iGr12 - (iGr12 - 1) - 1 To (i + 1) * iGr12 - 1
                    k += 1
                    ' Row 0 of sVale carries the team IDs in draw order, and db_FormatID turns
                    ' each one into SQL literal form.
                    mEqpr(k) = mdlDBTools.db_FormatID(sVale(0, j))
                    ' The POUEQU link row takes its ID from the "POULES" sequence.
                    sMatchID = mdlDBTools.db_NextID("POULES")
                    sRequeteListe = String.Format("insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) values ({0},{1},{2},$)",
                                                   sMatchID, sPouleID, mEqpr(k))
                    mdlDBTools.db_Exec(Branche, sRequeteListe)
                    'sauvegarder dans la base
                Next

                'Créer les matchs
                For j = 0 To miNbGrouEqui - 1
                    ' Each unordered pair of slots is visited once with j < k, so 6 slots give
                    ' 6*5/2 = 15 MATGRO rows, each stamped with its round from miGrouStad(j, k).
                    For k = j + 1 To miNbGrouEqui - 1
                        sMatchID = mdlDBTools.db_NextID("MATCHS")
                        If bImpair Then
                            ' With an odd group size the last slot is the padding slot and holds
                            ' no team, so its pairings are stored without ID_EQU2. mEqpr has only
                            ' iGr12 entries, so reading it at index miNbGrouEqui - 1 would overrun
                            ' it.
                            If k = miNbGrouEqui - 1 Then
                                sRequeteListe = String.Format("insert into MATGRO(ID,ID_CONCOURS,ID_EQU1,        STAD) values ({0},$,{1},           {2})", sMatchID, mEqpr(j), miGrouStad(j, k))
                            Else
                                sRequeteListe = String.Format("insert into MATGRO(ID,ID_CONCOURS,ID_EQU1,ID_EQU2,STAD) values ({0},$,{1},{2},{3})", sMatchID, mEqpr(j), mEqpr(k), miGrouStad(j, k))
                            End If
                        Else
                            ' With an even group size every slot holds a team, so each pairing
                            ' gets both IDs.
                            sRequeteListe = String.Format("insert into MATGRO(ID,ID_CONCOURS,ID_EQU1,ID_EQU2,STAD) values ({0},$,{1},{2},{3})", sMatchID, mEqpr(j), mEqpr(k), miGrouStad(j, k))
                        End If
                        mdlDBTools.db_Exec(Branche, sRequeteListe)
                    Next
                Next
            Next

            'CREATION DES MATCHS POUR LES POULES DE TYPE 2
            If iGr21 > 0 Then
                mEqpr = Nothing
                ' Resized to the type 2 group size, but miNbGrouEqui and miGrouStad still come
                ' from the type 1 size, so type 2 groups use the same schedule.
                ReDim mEqpr(iGr22 - 1)
                For i = 0 To iGr21 - 1
                    ' Progress carries on after the iGr11 type 1 groups.
                    fjauge01.ActValue(0) = iGr11 + i
                    sPouleID = mdlDBTools.db_NextID("POULES")
                    ' NUME continues after the type 1 groups; with iGr11 = 3 the first type 2
                    ' group is number 4.
                    sRequeteListe = String.Format("insert into POULES(ID,ID_CONCOURS,NUME) values ({0},$,{1})", sPouleID, iGr11 + i + 1)
                    mdlDBTools.db_Exec(Branche, sRequeteListe)

                    ' Type 2 groups start after all type 1 teams, at index iGr11*iGr12 + i*iGr22. For
                    ' example, iGr11 = 3, iGr12 = 5, iGr22 = 4 and i = 0 give indexes 15 to 18.
                    k = -1
                    'Création des équipes pour chaque poule
                    For j = (iGr11 * iGr12 + (i + 1) * iGr22 - (iGr22 - 1) - 1) To (iGr11 * iGr12 + (i + 1) * iGr22 - 1)
                        k += 1
                        ' Fills slots 0 to iGr22 - 1 from the draw, in the same way as the type 1
                        ' loop.
                        mEqpr(k) = mdlDBTools.db_FormatID(sVale(0, j))
                        sMatchID = mdlDBTools.db_NextID("POULES")
                        sRequeteListe = String.Format("insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) values ({0},{1},{2},$)",
                                                       sMatchID, sPouleID, mEqpr(k))
                        mdlDBTools.db_Exec(Branche, sRequeteListe)
                        'sauvegarder dans la base
                    Next

                    'Créer les matchs
                    For j = 0 To miNbGrouEqui - 1
                        For k = j + 1 To miNbGrouEqui - 1
                            sMatchID = mdlDBTools.db_NextID("MATCHS")
                            ' Here the last slot is always treated as empty, so mEqpr(j) only
                            ' exists if iGr22 is at least miNbGrouEqui - 1.
                            If k = miNbGrouEqui - 1 Then
                                sRequeteListe = String.Format("insert into MATGRO(ID,ID_CONCOURS,ID_EQU1,        STAD) values ({0},$,{1},           {2})", sMatchID, mEqpr(j), miGrouStad(j, k))
                            Else
                                sRequeteListe = String.Format("insert into MATGRO(ID,ID_CONCOURS,ID_EQU1,ID_EQU2,STAD) values ({0},$,{1},{2},{3})", sMatchID, mEqpr(j), mEqpr(k), miGrouStad(j, k))
                            End If
                            mdlDBTools.db_Exec(Branche, sRequeteListe)
                        Next
                    Next
                Next
            End If
            ' The Finally block below also releases miGrouStad, so the matrix exists only for the
            ' length of this call.
            fjauge01.Close()
        Catch ex As Exception
            fjauge01.Close()
            ' The error is pushed onto the error stack with the module and method name and is not
            ' rethrown, so a failure leaves behind whatever rows were already executed.
            mdlErreur.ErrEmpile(NOM_MODULE, "CreerMatchsGroupes", ex)
        Finally
            fjauge01 = Nothing
            ' Releasing the matrix here means CalcTourGrou can only be used inside a
            ' CreerMatchsGroupes call.
            miGrouStad = Nothing
            mEqpr = Nothing
        End Try
    End Sub

#Region "MODULE_AJOU_EQUI"
    '##ModelId=42236422002F
    Private Sub AjouEquiP3()
        Dim sMsg As String
        Dim mGrou As Integer, mNbEqu As Integer, sCleNumero As String

        ' mGrou is used below as a zero-based pool number (NUME mGrou + 1, draw position mGrou * 4
        ' + 4), and a mNbEqu of zero means there is nothing to add.
        mdlBoules.poules43(Branche, mGrou, mNbEqu, mbConcVali, False, chkQualBase.Checked, cboBase.Text)
        Try
            Dim sRequete As String

            ' RempDonnP3 builds the text that is shown to the user, as information or as a yes/no
            ' question.
            sMsg = RempDonnP3(mGrou, mNbEqu)

            ' With no team count, the message is shown as information only and nothing is written.
            If mNbEqu = 0 Then
                mdlErreur.ErrBox(sMsg, mdlConstantes.E_IconErreur.ICON_INFORMATION)
            Else
                If mdlErreur.ErrQuestionBox(sMsg) = System.Windows.Forms.DialogResult.Yes Then
                    ' A validated competition already has pools and matches in the database, so
                    ' this branch must also update POUEQU, CONCOU and MATCHS; the other branch
                    ' only touches EQUIPE.
                    If mbConcVali Then
                        ' Opens a gap in the draw by moving every qualified team at or after the
                        ' slot up one; mGrou = 2 frees position 12, and the teams at 12 and 13
                        ' move to 13 and 14. This must come before the insert, or the new team
                        ' would be shifted too.
                        sRequete = String.Format("update EQUIPE set TIRAPOUL=TIRAPOUL+1 where DISQUALI='N' and TIRAPOUL>={0} and ID_CONCOURS=$", mGrou * 4 + 4)
                        mdlDBTools.db_Exec(Branche, sRequete)
                        sCleNumero = mdlDBTools.db_NextID("EQUIPE")
                        ' The new team takes the freed draw position, right after the pool's
                        ' existing teams.
                        sRequete = String.Format("insert into EQUIPE(ID,TIRAPOUL,DISQUALI,ID_CONCOURS) values ({0},{1},'N',$)", sCleNumero, mGrou * 4 + 4)
                        mdlDBTools.db_Exec(Branche, sRequete)
                        ' Links the new team to pool NUME mGrou + 1 through an insert-select on
                        ' POULES; the team ID is reused as the link row ID.
                        sRequete = String.Format("insert into POUEQU(ID,ID_EQUI,ID_POUL,ID_CONCOURS) select {0},{1},ID,$ from POULES where NUME={2} and ID_CONCOURS=$", sCleNumero, sCleNumero, mGrou + 1)
                        mdlDBTools.db_Exec(Branche, sRequete)
                        'Mise à jour de la table des concours
                        sRequete = "update CONCOU set NBREPOUL4=NBREPOUL4+1,NBREPOUL3=NBREPOUL3-1 where ID=$"
                        ' The competition now counts one more four-team pool and one fewer
                        ' three-team pool.
                        mdlDBTools.db_Exec(Branche, sRequete)
                        'Suppression des matchs déjà créés entre l'équipe ajoutée et les autres
                        sRequete = String.Format("delete from MATCHS where ID_EQU2 is null and ID_EQU1 in (
                                 select PE.ID_EQUI from POUEQU PE,POULES P where PE.ID_POUL=P.ID and P.NUME={0} and P.ID_CONCOURS=$
                               ) and STAD=1 and TYPE='P' and ID_CONCOURS=$", mGrou + 1)
                        ' Removes the single-team stage 1 rows of that pool; Creer1erMatch writes
                        ' one such row (13 to 7, no opponent) for the third team of each
                        ' three-team pool, and it no longer applies once the pool has four teams.
                        mdlDBTools.db_Exec(Branche, sRequete)

                        'Recherche du terrain pour la poule si c'est nécessaire
                        If gtConcours(Branche).tTerrains.bTerrains Then
                            ' The proposed terrain comes back through W_GetPassData; sMsg is
                            ' reused to hold the terrain number, which is written to the pool's
                            ' TERR2 and reserved with RSRV 'P'.
                            mdlBoulesTerrains.TerrainProposer(Branche)
                            sMsg = mdlStrings.W_GetPassData
                            sRequete = String.Format("update POULES set TERR2={0} where NUME={1} and ID_CONCOURS=$", sMsg, mGrou + 1)
                            mdlDBTools.db_Exec(Branche, sRequete)

                            sRequete = String.Format("update TERRAI set ID_CONCOURS=$,RSRV='P' where NUME={0} and ID_PIST={1}", sMsg, gtConcours(Branche).tTerrains.sIDPistes)
                            mdlDBTools.db_Exec(Branche, sRequete)
                        End If
                        ' A single commit covers every statement above; the Catch block rolls them
                        ' back if any of them throws.
                        mdlDBTools.db_Commit(Branche)

                        ' Opens the team form on the new team so its details can be entered.
                        mdlFenetres.EmpileFenetre(Branche, "FBOULE02", mdlConstantes.E_Mode.MODE_CONSULTATION, sCleNumero, "select ID from \Z", "ID_CONCOURS=$ order by TIRAPOUL,NOM_JOUE", True)
                    Else
                        If TestTirage() Then
                            ' mNbEqu is reused here as the draw position of the new team, computed
                            ' the same way as in the validated branch.
                            mNbEqu = mGrou * 4 + 4
                            sRequete = String.Format("update EQUIPE set TIRAPOUL=TIRAPOUL+1 where DISQUALI='N' and TIRAPOUL>={0} and ID_CONCOURS=$", mNbEqu)
                            mdlDBTools.db_Exec(Branche, sRequete)
                            sCleNumero = mdlDBTools.db_NextID("EQUIPE")
                            sRequete = String.Format("insert into EQUIPE(ID,TIRAPOUL,DISQUALI,ID_CONCOURS) values ({0},{1},'N',$)", sCleNumero, mNbEqu)
                            mdlDBTools.db_Exec(Branche, sRequete)
                            mdlDBTools.db_Commit(Branche)
                            mdlFenetres.EmpileFenetre(Branche, "FBOULE02", mdlConstantes.E_Mode.MODE_CONSULTATION, sCleNumero, "select ID from \Z", "ID_CONCOURS=$ order by TIRAPOUL,NOM_JOUE", True)
                        Else
                            ' When TestTirage fails, the user gets application message 348 and
                            ' nothing is written.
                            mdlErreur.ErrBox(mdlErreur.ErrApp(348), mdlConstantes.E_IconErreur.ICON_INFORMATION)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Undoes every uncommitted statement of this method before the error is logged.
            mdlDBTools.db_Rollback(Branche)
            mdlErreur.ErrEmpile(NOM_MODULE, "AjouEquiP3", ex)
        End Try
    End Sub
#End Region

    '==========================================================
    'Calcul des groupes possibles en fonction du nombre des équipes
    '##ModelId=42236422003E
    Private Sub CalcGroupesPossibles(ByVal iNbEqui As Integer, ByVal sKeyOrig As String)
        Dim i As Integer, j As Integer, k As Integer, iEtap As Integer
        Dim m As Integer, n As Integer
        Dim sLib As String, sCle As String, bCoch As Boolean

        ' The shared PopupM dictionary is rebuilt on each call; keys are consecutive entry
        ' indexes, with 0 the team-count heading and 1 a second fixed entry, so the options start
        ' at 2.
        mdlStruct.PopupM = Nothing
        mdlStruct.PopupM = New Dictionary(Of Integer, mdlStruct.T_PopupMenu)
        mdlStruct.PopupM.Add(0, New mdlStruct.T_PopupMenu(Branche, iNbEqui.ToString + " " + mdlTraductions.Trad("équipes"), "nbEqui", True, False))
        mdlStruct.PopupM.Add(1, New mdlStruct.T_PopupMenu(Branche, True))
        iEtap = 2
        'Créer un menu avec stockage des différents groupes possibles

        For i = iNbEqui To 3 Step -1
            ' i is the size of the first groups, from iNbEqui down to 3, and j is the number of
            ' teams they take for k groups (j = i * k); the loop stops once j passes iNbEqui.
            j = i
            k = 1
            Do While j <= iNbEqui
                ' An exact fill gives k equal groups; for 12 teams, i = 4 and k = 3 give "3
                ' groupes de 4" with the key msMENUGROU & "3·4·0·0".
                If j = iNbEqui Then
                    'test si groupe complet
                    If i <= miMAX_SIZE_GROUPE AndAlso k <= miMAX_NBRE_GROUPE Then
                        If k = 1 Then
                            sLib = String.Format("1 {0} ", mdlTraductions.Trad("groupe de")) & i
                        Else
                            sLib = String.Format("{0} {1} ", k, mdlTraductions.Trad("groupes de")) & i.ToString
                        End If
                        sCle = String.Format("{0}{1}·{2}·0·0", msMENUGROU, k, i)
                        ' The option that matches the current choice sKeyOrig gets the key "GR·="
                        ' and a check mark.
                        If sCle = sKeyOrig Then
                            sCle = "GR·="
                            bCoch = True
                        Else
                            bCoch = False
                        End If
                        mdlStruct.PopupM.Add(iEtap, New mdlStruct.T_PopupMenu(Branche, sLib, sCle, False, bCoch))
                        ' Every entry whose index is a multiple of miBREAKLINE has Break set,
                        ' which splits a long menu.
                        If iEtap Mod miBREAKLINE = 0 Then
                            mdlStruct.PopupM(iEtap).Break = True
                        End If
                        iEtap += 1
                    End If
                Else
                    'Test si groupe jusqu'à ce qu'il y'ait un grou complet
                    'Ajout le 21/08/2022 pour exclure les nombres divisibles par 3
                    'Ajout le 25/08/2022 pour exclure les tour pairs
                    For m = 1 To (iNbEqui - j) / 3
                        ' The remainder iNbEqui - j is tried as m groups of n; n is rounded on
                        ' assignment, so the test below keeps only exact splits.
                        n = (iNbEqui - j) / m
                        If n * m = (iNbEqui - j) Then
                            If n > 3 Then
                                ' j / k is always i here, so the first groups must be exactly one
                                ' larger than the second ones, which must be odd; for 23 teams, i
                                ' = 6, k = 3 and m = 1 give n = 5, shown as "3 groupes de 6 et 1
                                ' groupe de 5".
                                If (j / k) - n = 1 And n Mod 2 = 1 Then
                                    If j / k <= 48 Then
                                        If n <= miMAX_SIZE_GROUPE And k <= miMAX_NBRE_GROUPE And m <= miMAX_NBRE_GROUPE Then
                                            If k = 1 Then
                                                sLib = String.Format("1 {0} {1}", mdlTraductions.Trad("groupe de"), j / k)
                                            Else
                                                sLib = String.Format("{0} {1} {2}", k, mdlTraductions.Trad("groupes de"), j / k)
                                            End If
                                            If m = 1 Then
                                                sLib = String.Format("{0} et 1 {1} {2}", sLib, mdlTraductions.Trad("groupe de"), n)
                                            Else
                                                sLib = String.Format("{0} et {1} {2} {3}", sLib, m, mdlTraductions.Trad("groupes de"), n)
                                            End If

                                            ' The key packs k, the first group size, m and n
                                            ' separated by "·", in the same layout as the
                                            ' equal-groups key with zeros.
                                            sCle = msMENUGROU & CStr(k) & "·" & CStr(j / k) & "·" & CStr(m) & "·" & CStr(n)
                                            If sCle = sKeyOrig Then
                                                sCle = "GR·="
                                                bCoch = True
                                            Else
                                                bCoch = False
                                            End If
                                            mdlStruct.PopupM.Add(iEtap, New mdlStruct.T_PopupMenu(Branche, sLib, sCle, False, bCoch))
                                            If iEtap Mod miBREAKLINE = 0 Then
                                                mdlStruct.PopupM(iEtap).Break = True
                                            End If
                                            iEtap += 1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
                k += 1
                ' Steps to the next multiple of i; when i = iNbEqui the first pass already gives
                ' the single-group option, and the next j is past iNbEqui.
                j = i * k
            Loop
        Next
    End Sub
#End Region

#Region "MODULE_LIEN_TOURN"
    Private Sub CalcTourGrou()
        Dim mVtrTour As String() '5x5 tournoi à 5 équipes

        ' The rounds come from a text resource named after the slot count, padded to two digits up
        ' to 8, so 6 slots read NB_EQUI_06 and 10 read NB_EQUI_10; CreerMatchsGroupes always
        ' passes an even count.
        Try
            'CALCUL DU NOMBRE DE TOURS PAR EQUIPE
            'TOURNOI TELLEMENT LONG QUE JE PREFERE INSCRIRE LES VALEURS EN DUR
            'PAS DE CALCUL POSSIBLE

            mVtrTour = Split(My.Resources.ResourceManager.GetString("NB_EQUI_" & If(miNbGrouEqui <= 8, "0", "") & miNbGrouEqui.ToString()), vbCrLf)
            Dim mEQPR As String()

            'Calculer le nombre de tour à la main
            For i As Integer = 0 To mVtrTour.GetUpperBound(0)
                mEQPR = Split(mVtrTour(i), ",")
                For j As Integer = i To miNbGrouEqui - 2
                    ' Value j - i of line i is the round of slot i against slot j + 1, written in
                    ' the upper triangle of miGrouStad.
                    miGrouStad(i, j + 1) = mEQPR(j - i)
                Next
            Next
        Catch ex As Exception
            ' A short or missing resource line stops the fill here; cells not yet written keep the
            ' default miNbGrouEqui + 1 set by CreerMatchsGroupes.
            mdlErreur.ErrEmpile(NOM_MODULE, "CalcTourGrou", ex)
        End Try
    End Sub
#End Region

#Region "MODULE_POUL3_4"
    '##ModelId=4223642200AF
    Private Sub CreeConcoursBC(ByVal iNbEquiQual As Integer)
        Dim sRequeteListe As String, sIDNew As String
        Dim mQualifi As Integer

        Try
            'CREATION DU TOUR DE CONSOLANTE
            mQualifi = Int((iNbEquiQual + 1) / 4) + Int((iNbEquiQual + 2) / 4)
            ' CADROFFIMIN of the consolation competition is built from the qualified count; for 20
            ' teams, Int(21/4) + Int(22/4) = 10 and Int(11/2) = 5.
            mQualifi = Int((mQualifi + 1) / 2)
            If mdlBoules.Puissance2(mQualifi) Then
                mQualifi = 1
            Else
                ' Otherwise the excess over the largest power of two below the value is doubled
                ' and 1 is added; if Puissance2 returns False for 5, this gives (5 - 4) * 2 + 1 =
                ' 3.
                mQualifi = (mQualifi - 2 ^ (Int(Math.Log(mQualifi) / Math.Log(2)))) * 2 + 1
            End If
            ' Copies the current CONCOU row with the 'B' GENRCONCOU entry as its type, links it
            ' back through ID_CONCLIEA, marks it validated and builds its label inside the SQL
            ' from the combo texts around N.LIBL.
            sIDNew = mdlDBTools.db_NextID()
            sRequeteListe = String.Format("insert into CONCOU(ID,DATECONC,ID_CLUB,ID_TYPE,ID_GENR,ID_CATE,ID_CLAS,ID_NATU,
                  SCOR13,MITI,BASE,QUALBASE,ID_CONCLIEA,VALI,CADROFFIMIN,LIBL)
                  select {0},C.DATECONC,C.ID_CLUB,C.ID_TYPE,N.ID,C.ID_CATE,C.ID_CLAS,C.ID_NATU,
                  C.SCOR13,C.MITI,C.BASE,C.QUALBASE,$,'O',{1},
                  {2}& N.LIBL &{3}
                  from NOMENC N,CONCOU C where N.NOME='B' and N.TYPO='GENRCONCOU'and C.ID=$",
                  sIDNew, mQualifi,
                  mdlDBTools.db_Format(String.Format("{0} - {1} - {2} - ", cboClas.Text, cboCate.Text, cboNatu.Text)),
                  mdlDBTools.db_Format(" - " & cboType.Text))

            mdlDBTools.db_Exec(Branche, sRequeteListe)
            ' Clears any CONRAP rows for the new ID so that the insert below leaves only one, with
            ' the same ID as the competition and the date and time taken from DATECONC.
            mdlDBTools.db_Exec(Branche, "delete from CONRAP where ID_CONCOURS=" & sIDNew)
            'créer automatiquement les sorties
            sRequeteListe = String.Format("insert into CONRAP(ID,ID_CONCOURS,DATEDEBU,HEURDEBU)
                  select {0},{1},Format(DATECONC, '{2}'),Format(DATECONC, 'hh:nn') from CONCOU where ID=$",
                  sIDNew, sIDNew, mdlConstantes.MASQUE_DATE)
            mdlDBTools.db_Exec(Branche, sRequeteListe)

            'Création du concours de finale
            'Calcul du nombre de tour
            mQualifi = Int((iNbEquiQual + 1) / 4) + Int((iNbEquiQual + 2) / 4)
            ' The final's value adds Int((n + 4) / 8) to half of the pool sum; for 20 teams, 10
            ' gives 5, then 5 + 3 = 8, then Int(9/2) = 4, which gives 1 on both branches below.
            mQualifi = Int((mQualifi) / 2)
            mQualifi = mQualifi + Int((iNbEquiQual + 4) / 8)
            mQualifi = Int((mQualifi + 1) / 2)
            If mdlBoules.Puissance2(mQualifi) Then
                mQualifi = 1
            Else
                mQualifi = (mQualifi - 2 ^ (Int(Math.Log(mQualifi) / Math.Log(2)))) * 2 + 1
            End If
            Dim sIDNew2 As String
            sIDNew2 = mdlDBTools.db_NextID()
            ' Same copy with the 'C' entry, but ID_CONCLIEA points to the consolation competition
            ' just created, so the links run current, consolation, final.
            sRequeteListe = String.Format("insert into CONCOU(ID,DATECONC,ID_CLUB,ID_TYPE,ID_GENR,ID_CATE,ID_CLAS,ID_NATU,
                  SCOR13,MITI,BASE,QUALBASE,ID_CONCLIEA,VALI,CADROFFIMIN,LIBL)
                  select {0},C.DATECONC,C.ID_CLUB,C.ID_TYPE,N.ID,C.ID_CATE,C.ID_CLAS,C.ID_NATU,
                  C.SCOR13,C.MITI,C.BASE,C.QUALBASE,{1},'O',{2},
                  {3}& N.LIBL &{4}
                  from NOMENC N,CONCOU C where N.NOME='C' and N.TYPO='GENRCONCOU' and C.ID=$",
                  sIDNew2, sIDNew, mQualifi, mdlDBTools.db_Format(String.Format("{0} - {1} - {2} - ", cboClas.Text, cboCate.Text, cboNatu.Text)),
                  mdlDBTools.db_Format(" - " & cboType.Text))

            mdlDBTools.db_Exec(Branche, sRequeteListe)
            mdlDBTools.db_Exec(Branche, "delete from CONRAP where ID_CONCOURS=" & sIDNew2)
            'créer automatiquement les sorties
            sRequeteListe = String.Format(
                  "insert into CONRAP(ID,ID_CONCOURS,DATEDEBU,HEURDEBU)
                  select {0},{1},Format(DATECONC, '{2}'),Format(DATECONC, 'hh:nn') from CONCOU where ID=$",
                  sIDNew2, sIDNew2, mdlConstantes.MASQUE_DATE)
            mdlDBTools.db_Exec(Branche, sRequeteListe)
            ' Runs after both competitions and their CONRAP rows have been inserted, so the reload
            ' includes them.
            CharSprdConcLie()
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "CreeConcoursBC", ex)
        End Try
    End Sub
#End Region

#Region "MODULE_CONSULTATION"
    '##ModelId=4223642200AE
    Private Sub Creer1erMatch()
        Dim i As Integer, mNbFini As Integer, mNbPoules As Integer, mIndEqu As Integer
        Dim sRequeteListe As String, sMatchID As String
        Dim aEqui(,) As String

        Try
            ' Pool matches are created only for type 0 competitions; for other types the method
            ' does nothing.
            If gtConcours(Branche).eType = 0 Then
                'Test si pas déjà de résultat
                If mdlDBTools.db_SelectCount(Branche, "MATCHS where STAD=1 and TYPE='P' and ID_CONCOURS=$") > 0 Then
                    mdlErreur.ErrBox(mdlErreur.ErrApp(209), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
                    Exit Sub
                End If

                mIndEqu = 0
                ' Teams are read in draw order, and the second column becomes 'OFFICE' for the
                ' fixed club ID or when the name or captain contains OFFICE, otherwise the
                ' captain.
                sRequeteListe = "select ID,iif(ID_CLUB='9145V36133MEGSC0000077' or NOM_JOUE&CHEFEQUI like '%OFFICE%','OFFICE',CHEFEQUI) from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by TIRAPOUL"
                mdlDBTools.db_Select(Branche, sRequeteListe, aEqui)
                ' By the loops below, mNbFini is read as the number of four-team pools and
                ' mNbPoules as the number of three-team pools, with the four-team pools first in
                ' draw order.
                mdlBoules.poules43(Branche, mNbFini, mNbPoules, True, False, chkQualBase.Checked, Val(cboBase.Text))
                For i = 1 To mNbFini
                    sMatchID = mdlDBTools.db_NextID("MATCHS")
                    ' A pairing with an OFFICE team is stored as already played: the other team
                    ' goes in ID_EQU1 with 13 to 7. When both teams are OFFICE, the first branch
                    ' applies.
                    If "OFFICE" = aEqui(1, mIndEqu) Then
                        sRequeteListe = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD,SCOR1,SCOR2) values ({0},$,{1},{2},'P',1,13,7)", sMatchID, mdlDBTools.db_FormatID(aEqui(0, mIndEqu + 1)), mdlDBTools.db_FormatID(aEqui(0, mIndEqu)))
                    ElseIf "OFFICE" = aEqui(1, mIndEqu + 1) Then
                        sRequeteListe = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD,SCOR1,SCOR2) values ({0},$,{1},{2},'P',1,13,7)", sMatchID, mdlDBTools.db_FormatID(aEqui(0, mIndEqu)), mdlDBTools.db_FormatID(aEqui(0, mIndEqu + 1)))
                    Else
                        sRequeteListe = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD)             values ({0},$,{1},{2},'P',1)", sMatchID, mdlDBTools.db_FormatID(aEqui(0, mIndEqu)), mdlDBTools.db_FormatID(aEqui(0, mIndEqu + 1)))
                    End If
                    mdlDBTools.db_Exec(Branche, sRequeteListe)

                    sMatchID = mdlDBTools.db_NextID("MATCHS")
                    If "OFFICE" = aEqui(1, mIndEqu + 2) Then
                        sRequeteListe = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD,SCOR1,SCOR2) values ({0},$,{1},{2},'P',1,13,7)", sMatchID, mdlDBTools.db_FormatID(aEqui(0, mIndEqu + 3)), mdlDBTools.db_FormatID(aEqui(0, mIndEqu + 2)))
                    ElseIf "OFFICE" = aEqui(1, mIndEqu + 3) Then
                        sRequeteListe = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD,SCOR1,SCOR2) values ({0},$,{1},{2},'P',1,13,7)", sMatchID, mdlDBTools.db_FormatID(aEqui(0, mIndEqu + 2)), mdlDBTools.db_FormatID(aEqui(0, mIndEqu + 3)))
                    Else
                        sRequeteListe = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD)             values ({0},$,{1},{2},'P',1)", sMatchID, mdlDBTools.db_FormatID(aEqui(0, mIndEqu + 2)), mdlDBTools.db_FormatID(aEqui(0, mIndEqu + 3)))
                    End If
                    mdlDBTools.db_Exec(Branche, sRequeteListe)
                    ' Each four-team pool takes four draw positions and yields two matches (first
                    ' against second, third against fourth); two such pools take indexes 0 to 7.
                    mIndEqu += 4
                Next i
                For i = 1 To mNbPoules
                    sMatchID = mdlDBTools.db_NextID("MATCHS")
                    sRequeteListe = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD) values ({0},$,{1},{2},'P',1)", sMatchID, mdlDBTools.db_FormatID(aEqui(0, mIndEqu)), mdlDBTools.db_FormatID(aEqui(0, mIndEqu + 1)))
                    mdlDBTools.db_Exec(Branche, sRequeteListe)
                    sMatchID = mdlDBTools.db_NextID("MATCHS")
                    ' The third team of a three-team pool gets a row with no opponent, already
                    ' scored 13 to 7; AjouEquiP3 deletes these rows when a pool grows to four.
                    sRequeteListe = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,TYPE,STAD,SCOR1,SCOR2) values ({0},$,{1},'P',1,13,7)", sMatchID, mdlDBTools.db_FormatID(aEqui(0, mIndEqu + 2)))
                    mdlDBTools.db_Exec(Branche, sRequeteListe)
                    ' Three-team pools advance by three, so after two four-team pools the first
                    ' one uses indexes 8 to 10.
                    mIndEqu += 3
                Next
            End If
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "Creer1erMatch", ex)
        End Try
    End Sub

    '##ModelId=4223642200AD
    Private Sub SupprConc_Devalide(ByVal sIDConc As String)
        Dim sRequeteListe As String

        Try
            ' sIDConc is concatenated unchanged into every statement of this method.
            sRequeteListe = "select VALI from \A where ID=" & sIDConc
            sRequeteListe = mdlDBTools.db_Select(Branche, sRequeteListe)
            ' Nothing changes unless the competition is validated ('O').
            If "O" = sRequeteListe Then
                'Si validé suppression
                sRequeteListe = "delete from TIRSOR where ID_CONCOURS=" & sIDConc
                mdlDBTools.db_Exec(Branche, sRequeteListe)
                ' Terrains are released, not deleted: their competition and match are cleared and
                ' RSRV goes back to 'N'.
                sRequeteListe = "update TERRAI set ID_CONCOURS=null,ID_MATC=null,RSRV='N' where ID_CONCOURS=" & sIDConc
                mdlDBTools.db_Exec(Branche, sRequeteListe)
                sRequeteListe = "delete from MATTIR where ID_CONCOURS=" & sIDConc
                mdlDBTools.db_Exec(Branche, sRequeteListe)
                sRequeteListe = "delete from MATCHS where ID_CONCOURS=" & sIDConc
                mdlDBTools.db_Exec(Branche, sRequeteListe)
                sRequeteListe = "delete from MATGRO where ID_CONCOURS=" & sIDConc
                mdlDBTools.db_Exec(Branche, sRequeteListe)
                sRequeteListe = "delete from POUEQU where ID_CONCOURS=" & sIDConc
                mdlDBTools.db_Exec(Branche, sRequeteListe)
                sRequeteListe = "delete from POULES where ID_CONCOURS=" & sIDConc
                mdlDBTools.db_Exec(Branche, sRequeteListe)
                sRequeteListe = "delete from CONRA2 where ID_CONCOURS=" & sIDConc
                mdlDBTools.db_Exec(Branche, sRequeteListe)
                sRequeteListe = "delete from CONRAP where ID_CONCOURS=" & sIDConc
                mdlDBTools.db_Exec(Branche, sRequeteListe)

                ' The type is read from the current branch's competition; group and tir
                ' competitions keep NBREPOUL4 and NBREPOUL3, and all other types have them
                ' cleared.
                Select Case gtConcours(Branche).eType
                    Case E_TypeConcours.eGroupes, E_TypeConcours.eTir
                        sRequeteListe = "update \A" & " set VALI='N',TERM='N',BASEGROU=null,CADROFFIMIN=null,TOU1OFFIMIN=null,TOU2OFFIMIN=null where ID=" & sIDConc
                    Case Else
                        sRequeteListe = "update \A" & " set VALI='N',TERM='N',BASEGROU=null,CADROFFIMIN=null,TOU1OFFIMIN=null,TOU2OFFIMIN=null,NBREPOUL4=null,NBREPOUL3=null where ID=" & sIDConc
                End Select
                mdlDBTools.db_Exec(Branche, sRequeteListe)
                'En cas de requalification automatique
                sRequeteListe = "update EQUIPE set QUAL='N',TIRASORTGROU=null,TIRASORTGROU2=null,CLASSANSTOURFINA=null where ID_CONCOURS=" & sIDConc
                If mdlDBTools.db_SelectCount(Branche, "EQUIPE where DISQUALI='O' and ID_CONCOURS=" & sIDConc) > 0 Then
                    ' Only when disqualified teams exist is the user asked; Yes switches to the
                    ' statement that also sets DISQUALI back to 'N'.
                    If mdlErreur.ErrQuestionBox(mdlErreur.ErrApp(456), mdlTraductions.Trad("Requalifier"), mdlTraductions.Trad("Laisser disqualifiées"), "") = Windows.Forms.DialogResult.Yes Then
                        sRequeteListe = "update EQUIPE set QUAL='N',DISQUALI='N',TIRASORTGROU=null,TIRASORTGROU2=null,CLASSANSTOURFINA=null where ID_CONCOURS=" & sIDConc
                    End If
                End If
                ' One of the two EQUIPE updates always runs, whatever the answer.
                mdlDBTools.db_Exec(Branche, sRequeteListe)
            End If
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "SupprConc_Devalide", ex)
        End Try
    End Sub
#End Region
#End Region

#Region " Windows Form Designer generated code "

    '##ModelId=42236422001F
    '##ModelId=42236422002E
    '##ModelId=42236422004E
    '##ModelId=42236422005E
    '##ModelId=4223642301CF
    '##ModelId=4223642301AE
#End Region
End Class
