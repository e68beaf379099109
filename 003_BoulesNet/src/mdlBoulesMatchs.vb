' Generates the next matches of tournament competitions in several formats: pools, elimination
' draws, groups, Swiss rounds and final rounds. Each generator reads the current state from MATCHS
' and the draw tables, then either asks the user about each candidate match and inserts and
' commits the confirmed ones, or, when bListMatch is True, queues a description through
' ListMatchAdd for ListMatchDisplay to show in one message. FTERRA04_btnCreerMatch drives every
' open competition of a piste set in turn. It calls PrepDataConc and then the generator for that
' format. It sets mbOrigTerrains and miOrigTerrains so that the generators use the second bar of
' the shared gauge jaug and leave that gauge open. Option Compare Text makes every =, <>, Select
' Case and Like on strings in this module case-insensitive.
Option Compare Text

Module mdlBoulesMatchs

    ''' <summary>
    ''' Source name passed to ErrEmpile, so that logged errors name this module together with the
    ''' failing routine.
    ''' </summary>
    Private Const NOM_MODULE As String = "mdlBoulesMatchs"

    ''' <summary>
    ''' Width passed to every question and message box that proposes a match, so the long team-name
    ''' lines fit.
    ''' </summary>
    Private Const iWIDTH_MSG = 130


    ''' <summary>
    ''' One queued line of the "next matches" listing. sLiblConc groups lines under a competition
    ''' heading. sStad is the stage text. The team fields may already contain colour markup. iPoul
    ''' adds a "Poule n" prefix only when it is above zero.
    ''' </summary>
    Private Structure ListMatchs
        Dim sLiblConc As String
        Dim sStad As String
        Dim sEqui1 As String
        Dim sEqui2 As String
        Dim iPoul As Integer
    End Structure

    ''' <summary>
    ''' Progress gauge shared by all generators. FTERRA04_btnCreerMatch creates it with two bars.
    ''' FBOULE03 and FBOULE10 create it with one bar when they run on their own. Only the routine
    ''' that created it closes it.
    ''' </summary>
    Private jaug As FJAUGE01
    ''' <summary>
    ''' Nothing until ListMatchInit runs and again after ListMatchDisplay, so ListMatchAdd must be
    ''' preceded by ListMatchInit, or Enqueue on Nothing throws a NullReferenceException.
    ''' </summary>
    Private mcListMatch As Queue(Of ListMatchs)
    ''' <summary>
    ''' True only while FTERRA04_btnCreerMatch is running. Generators then skip creating or closing
    ''' the gauge and only reset their bar in Finally.
    ''' </summary>
    Private mbOrigTerrains As Boolean = False
    ''' <summary>
    ''' Index of the gauge bar that generators advance. It is 1 under FTERRA04_btnCreerMatch, where
    ''' bar 0 counts competitions, and 0 otherwise.
    ''' </summary>
    Private miOrigTerrains As Integer = 0
    ''' <summary>
    ''' Set by generators whenever a two-team match is confirmed. FTERRA04_btnCreerMatch returns it
    ''' and clears it in Finally, so it reports matches created during one run only.
    ''' </summary>
    Private mbMatcCree As Boolean = False

    ''' <summary>
    ''' Replaces the queue, so anything queued since the last display is dropped.
    ''' </summary>
    Public Sub ListMatchInit()
        mcListMatch = New Queue(Of ListMatchs)
    End Sub

    ''' <summary>
    ''' Entries keep their insertion order, which is the order in which the generators walk pools
    ''' and draw numbers.
    ''' </summary>
    Public Sub ListMatchAdd(ByVal sLiblConc As String, ByVal sStad As String, ByVal sEqui1 As String, ByVal sEqui2 As String, ByVal iPoul As Integer)
        mcListMatch.Enqueue(New ListMatchs With {.sLiblConc = sLiblConc, .sStad = sStad, .sEqui1 = sEqui1, .sEqui2 = sEqui2, .iPoul = iPoul})
    End Sub

    ''' <summary>
    ''' Drains the queue into a single markup message. A competition heading is written each time
    ''' the label changes, followed by one blue line per match: optional pool, stage in bold, first
    ''' team and, when present, the opponent.
    ''' </summary>
    Public Sub ListMatchDisplay()
        Dim sLibl As String = ""
        Dim LstMatch As New ListMatchs
        Dim sMsg As String
        Dim sMsgEq1 As String
        Dim sMsgEq2 As String

        sMsg = "<b><c=DEEPPINK>" & Trad("Lister prochains matchs") & "</c></b>"

        ' Dequeue empties the queue as it goes, so the listing can be shown only once.
        While mcListMatch.Count > 0
            LstMatch = mcListMatch.Dequeue

            ' Headings are only emitted on a change from the previous entry. Labels A, A, B give
            ' two headings, while A, B, A gives three, because runs are not merged.
            If LstMatch.sLiblConc <> sLibl Then
                sLibl = LstMatch.sLiblConc
                sMsg &= "<br><br>" & ErrApp(433, sLibl)
            End If

            sMsg &= "<br><c=BLUE>"
            ' FBOULE08, FBOULE04 and FBOULE15 pass 0 for the pool, so their lines have no pool
            ' prefix. FBOULE03 passes the 1-based pool number.
            If LstMatch.iPoul > 0 Then sMsg &= String.Format("Poule {0} ", LstMatch.iPoul)
            sMsg &= String.Format("<b>{0}</b></c> : <b>{1}</b>", LstMatch.sStad, LstMatch.sEqui1)
            ' An empty second team marks a one-team line such as an office or forfeit entry, so "
            ' contre ..." is omitted.
            If LstMatch.sEqui2.Length > 0 Then sMsg &= String.Format(" {0} <b>{1}</b>", Trad("contre"), LstMatch.sEqui2)

        End While

        ' sLibl stays empty when the queue was empty or held only unlabelled entries, and then no
        ' box is shown at all.
        If sLibl.Length > 0 Then ErrBox(sMsg, E_IconErreur.ICON_INFORMATION, 220)

        ' Releases the queue, so the next listing needs a fresh ListMatchInit.
        mcListMatch = Nothing

    End Sub

    ''' <summary>
    ''' Runs the match generators for every valid, unfinished competition linked to the current
    ''' piste set, then returns whether any two-team match was confirmed. The global competition
    ''' entry for DGTree is temporarily overwritten for each competition and restored at the end,
    ''' whatever happens.
    ''' </summary>
    Public Function FTERRA04_btnCreerMatch(ByVal DGTree As Integer, ByVal bListMatch As Boolean) As Boolean
        Dim BackupConc As BoulesNet.mdlBoulesTerrains.T_Concours
        Dim SELEMATC(,) As String
        Dim sSelect As String
        Dim ii As Integer

        Try
            ' PrepDataConc overwrites gtConcours(DGTree) for each competition in turn. Clone keeps
            ' a separate copy to put back in Finally, so that the caller's competition is intact
            ' afterwards.
            BackupConc = BoulesNet.mdlBoulesTerrains.gtConcours(DGTree).Clone
            ' These flags must be set before any generator runs. They make the generators write to
            ' bar 1 and leave jaug open.
            mbOrigTerrains = True
            miOrigTerrains = 1

            mbMatcCree = False

            ' Returns competition ID, type name and label for competitions that are validated
            ' (VALI='O'), not finished (TERM='N') and linked through CONTER to the piste set of
            ' the current competition.
            sSelect = String.Format("select C.ID,N.NOME,C.LIBL from NOMENC N,CONCOU C,CONTER T
                      where N.TYPO='TYPECONCOU' and N.ID=C.ID_TYPE
                      and C.ID=T.ID_CONCOURS and T.ID_PIST={0}
                      and C.VALI='O' and C.TERM='N'", BoulesNet.mdlBoulesTerrains.gtConcours(DGTree).tTerrains.sIDPistes)

            ii = db_Select(DGTree, sSelect, SELEMATC)

            ' Two bars: bar 0 advances once per competition, and bar 1 is reused by each generator
            ' for its own rows.
            jaug = New FJAUGE01(DGTree)
            jaug.NbJauges = 2
            ' Bar 0 receives the competition count, and ActValue(0) then moves from 1 to that
            ' count.
            jaug(0) = ii

            For iConc = 0 To ii - 1
                jaug.Libelle = SELEMATC(2, iConc)
                jaug.ActValue(0) = iConc + 1

                ' The type name selects the generator. Any other type skips straight to the
                ' FBOULE04 step. Because of Option Compare Text, "poules" would match as well as
                ' "POULES".
                Select Case SELEMATC(1, iConc)
                    Case "POULES"
                        PrepDataConc(DGTree, "FBOULE03", db_FormatID(SELEMATC(0, iConc)))
                        FBOULE03_btnCreerMatch(DGTree, True, bListMatch)
                    Case "GROUPEELAR"
                        PrepDataConc(DGTree, "FBOULE08", db_FormatID(SELEMATC(0, iConc)))
                        ' GROUPEELAR passes the office draw number: 0 when the team count is even,
                        ' otherwise the count itself. With 9 teams, draw number 9 has no partner
                        ' and gets the office match in FBOULE08_btnCreerMatch.
                        Dim iNbEqui = db_SelectCount(DGTree, String.Format("EQUIPE where ID_CONCOURS={0}", BoulesNet.mdlBoulesTerrains.gtConcours(DGTree).sID))
                        FBOULE08_btnCreerMatch(DGTree, If(iNbEqui Mod 2 = 0, 0, iNbEqui), bListMatch)
                    Case "GROUPES"
                        PrepDataConc(DGTree, "FBOULE10", db_FormatID(SELEMATC(0, iConc)))
                        FBOULE10_btnCreerMatch(DGTree)
                    Case "SYSTSUIS"
                        PrepDataConc(DGTree, "FBOULE15", db_FormatID(SELEMATC(0, iConc)))
                        FBOULE15_CreerMatch(DGTree, bListMatch)
                End Select

                ' Every competition also goes through FBOULE04, which handles the final, cadre and
                ' D-phase draws, after its format-specific step.
                PrepDataConc(DGTree, "FBOULE04", db_FormatID(SELEMATC(0, iConc)))
                FBOULE04_btnCreerMatch(DGTree, bListMatch)

            Next iConc

            ' Leaves bar 0 full before the gauge is closed.
            jaug.ActValue(0) = ii

            FTERRA04_btnCreerMatch = mbMatcCree

        Catch ex As Exception
            FTERRA04_btnCreerMatch = False
            ErrEmpile(NOM_MODULE, "FTERRA04_btnCreerMatch", ex)
        Finally
            ' Restored on every exit path, including errors, so the competition shown before the
            ' call stays current.
            BoulesNet.mdlBoulesTerrains.gtConcours(DGTree) = BackupConc
            If jaug IsNot Nothing Then
                jaug.Close()
                jaug = Nothing
            End If

            ' Clearing the flags lets later standalone calls of the generators create and close
            ' their own gauge.
            mbOrigTerrains = False
            miOrigTerrains = 0
            mbMatcCree = False
        End Try
    End Function

    ''' <summary>
    ''' Makes the global competition and the form context look as though the given screen were open
    ''' on sIDConc, because the generators read gtConcours(DGTree) and fDescG(DGTree) rather than
    ''' parameters.
    ''' </summary>
    Private Sub PrepDataConc(ByVal DGTree As Integer, ByVal sFene As String, ByVal sIDConc As String)
        Dim CtxtG As T_ContexteG

        CtxtG = fDescG(DGTree)

        Try
            InfoConcours(DGTree, sIDConc)
            ' sID is written after InfoConcours, so it holds the requested ID even if the loaded
            ' data differs.
            BoulesNet.mdlBoulesTerrains.gtConcours(DGTree).sID = sIDConc

            CtxtG.OngletCourant = 0

            ' Pool-based screens point the context at a POULES row of the competition, while
            ' FBOULE04 points it at the CONCOU row itself.
            Select Case sFene
                Case "FBOULE03", "FBOULE08", "FBOULE10", "FBOULE15"
                    CtxtG.TableA = "POULES"
                    ' TOP 1 without ORDER BY returns whichever pool the database yields first.
                    ' With no pool, the ID is whatever db_FormatID makes of an empty result.
                    CtxtG.ID = db_Select(DGTree, String.Format("select TOP 1 ID from POULES where ID_CONCOURS={0}", sIDConc))
                    CtxtG.ID = db_FormatID(CtxtG.ID)
                Case Else
                    CtxtG.TableA = "CONCOU"
                    CtxtG.ID = sIDConc
            End Select

            ' Tag records which screen the context imitates, e.g. "CREER_MATCHS_FBOULE03".
            CtxtG.Tag = String.Format("CREER_MATCHS_{0}", sFene)
        Catch ex As Exception
            ' Errors are logged and not rethrown, so FTERRA04_btnCreerMatch still calls the
            ' generator with whatever context was set.
            ErrEmpile(NOM_MODULE, "PrepDataConc(" & sFene & ")", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Appends to each team name how long it has waited since its last finished match in this
    ''' competition. The names are passed ByRef so the caller's display strings grow. Any error is
    ''' swallowed and leaves the names as they were.
    ''' </summary>
    Private Sub GetHeureFinMatch(ByVal DGTree As Integer, ByRef sNomEqui1 As String, ByRef sNomEqui2 As String, ByVal sIDEqui1 As String, ByVal sIDEqui2 As String)
        Dim sSQL As String
        Dim sHM As String

        Try
            ' The same ID fills both the ID_EQU1 and the ID_EQU2 slot, so matches where the team
            ' played on either side are found.
            sIDEqui1 = db_FormatID(sIDEqui1)

            ' Converts minutes between HEURFIN and now into "HhMm": 95 minutes gives 95 \ 60 = 1
            ' and 95 mod 60 = 35, so "1h35m". Rows are ordered newest first, so the first value is
            ' the shortest wait.
            sSQL = String.Format("select cstr(MINUTES \ 60)&'h'&cstr(MINUTES mod 60)&'m' as HM from
                      (select datediff('n',heurfin,now) as MINUTES from MATCHS 
                       where HEURFIN is not null and (ID_EQU1={0} or ID_EQU2={1}) and ID_CONCOURS={2}
                       order by HEURFIN desc)", sIDEqui1, sIDEqui1, gtConcours(DGTree).sID)

            sHM = db_Select(DGTree, sSQL)
            ' An empty result means the team has no finished match yet, so nothing is added. The
            ' closing and reopening <b> tags fit inside the bold name used by the question text.
            If sHM.Length > 0 Then sNomEqui1 &= String.Format("</b> <i>({0}<c=DodgerBlue>{1}</c>)</i><b>", Trad("attend depuis "), sHM)

            sIDEqui2 = db_FormatID(sIDEqui2)

            sSQL = String.Format("select cstr(MINUTES \ 60)&'h'&cstr(MINUTES mod 60)&'m' as HM from
                  (select datediff('n',heurfin,now) as MINUTES from MATCHS 
                   where HEURFIN is not null and (ID_EQU1={0} or ID_EQU2={1}) and ID_CONCOURS={2}
                   order by HEURFIN desc)", sIDEqui2, sIDEqui2, gtConcours(DGTree).sID)

            sHM = db_Select(DGTree, sSQL)
            If sHM.Length > 0 Then sNomEqui2 &= String.Format("</b> <i>({0}<c=DodgerBlue>{1}</c>)</i><b>", Trad("attend depuis "), sHM)

        Catch ex As Exception
            ' Ignore Les Erreurs
        End Try

    End Sub

    ''' <summary>
    ''' Creates pool matches, pool by pool. For each pool it counts created and scored matches of
    ''' stages 1 to 3 and then proposes the stage that is due: first pairings, winners and losers of
    ''' stage 1, or the play-off between the two teams that won one match and lost the other.
    ''' bTerrainsPoules adds a court choice to each question. bListMatch queues lines instead of
    ''' inserting.
    ''' </summary>
    Public Sub FBOULE03_btnCreerMatch(ByVal DGTree As Integer, ByVal bTerrainsPoules As Boolean, ByVal bListMatch As Boolean)
        Dim sTypeMatc As String
        Dim sSelect As String
        Dim sNomEqui1 As String
        Dim sNomEqui2 As String
        Dim sIdMatc As String
        Dim bTirageFait As Boolean
        Dim bMatcCree As Boolean
        Dim SELEPOUL(,) As String
        Dim SELEMATC(,) As String
        Dim ii As Integer

        bMatcCree = False

        Try
            ' Leaves immediately, before any gauge is created, when W_ActionEnCours reports true.
            If W_ActionEnCours() Then Exit Sub

            ' Standalone use gets its own one-bar gauge. Under FTERRA04 the shared gauge is used
            ' at bar miOrigTerrains.
            If Not mbOrigTerrains Then
                jaug = New FJAUGE01(DGTree)
                jaug.NbJauges = 1
                jaug.Libelle = Trad("Création des matchs de poules")
            End If

            ' Per-pool counts, by column: 0 pool ID, 1 teams excluding office entries, 2/3
            ' unscored/scored stage-1 matches, 4/5 the same for stage 2, 6/7 for stage 3. Matches
            ' are tied to the pool through ID_EQU1 only. The text ends with "P.NUME=" so the pool
            ' number is appended per call.
            sTypeMatc = String.Format("select P.ID,
 (select count(1) from EQUIPE E,POUEQU PE where not E.NOM_JOUE like '%OFFICE%' and ''&E.ID_CLUB<>'9145V36133MEGSC0000077' and E.ID=PE.ID_EQUI and PE.ID_POUL=P.ID)
,(select count(1) from MATCHS M,POUEQU PE where (SCOR1 is     null or  SCOR2 is     null)  and M.TYPE='P' and STAD=1 and PE.ID_EQUI=M.ID_EQU1 and PE.ID_POUL=P.ID)
,(select count(1) from MATCHS M,POUEQU PE where  SCOR1 is not null and SCOR2 is not null   and M.TYPE='P' and STAD=1 and PE.ID_EQUI=M.ID_EQU1 and PE.ID_POUL=P.ID)
,(select count(1) from MATCHS M,POUEQU PE where (SCOR1 is     null or  SCOR2 is     null)  and M.TYPE='P' and STAD=2 and PE.ID_EQUI=M.ID_EQU1 and PE.ID_POUL=P.ID)
,(select count(1) from MATCHS M,POUEQU PE where  SCOR1 is not null and SCOR2 is not null   and M.TYPE='P' and STAD=2 and PE.ID_EQUI=M.ID_EQU1 and PE.ID_POUL=P.ID)
,(select count(1) from MATCHS M,POUEQU PE where (SCOR1 is     null or  SCOR2 is     null)  and M.TYPE='P' and STAD=3 and PE.ID_EQUI=M.ID_EQU1 and PE.ID_POUL=P.ID)
,(select count(1) from MATCHS M,POUEQU PE where  SCOR1 is not null and SCOR2 is not null   and M.TYPE='P' and STAD=3 and PE.ID_EQUI=M.ID_EQU1 and PE.ID_POUL=P.ID)
from POULES P where P.ID_CONCOURS={0} And P.NUME=", BoulesNet.mdlBoulesTerrains.gtConcours(DGTree).sID)

            ' Pools are then addressed by number 1 to this count, so pool numbers are expected to
            ' run without gaps from 1.
            sSelect = String.Format("POULES where ID_CONCOURS={0}", gtConcours(DGTree).sID)

            ii = db_SelectCount(DGTree, sSelect)

            ' The pool count becomes the total of the bar this routine drives.
            jaug(miOrigTerrains) = ii

            For iPoule = 0 To ii - 1

                jaug.ActValue(miOrigTerrains) = iPoule + 1

                ' Appends the 1-based pool number to complete the "P.NUME=" clause.
                db_Select(DGTree, sTypeMatc & (iPoule + 1).ToString, SELEPOUL)

                ' No scored stage-3 match means the pool is still running. Fewer than 2 stage-1
                ' matches gives stage 1, exactly 2 scored stage-1 and fewer than 2 stage-2 gives
                ' stage 2, and 2 scored stage-2 with no stage-3 gives the play-off. Otherwise, a
                ' pool with a scored play-off but fewer than 2 scored stage-1 or stage-2 matches
                ' is reported as stopped.
                If Val(SELEPOUL(7, 0)) = 0 Then
                    ' ---------------------------------------------------------------------------------------
                    ' Il reste au moins une partie à jouer, on génère les matchs/partie non validées
                    ' ---------------------------------------------------------------------------------------
                    If Val(SELEPOUL(2, 0)) + Val(SELEPOUL(3, 0)) < 2 Then
                        ' ---------------------------------------------------------------------------------------
                        ' Recherche des matchs d'une poule qui n'ont pas systematiquement les mêmes équipes
                        ' (cas du niveau 4, avec 2 premiers et 2 seconds)
                        ' ---------------------------------------------------------------------------------------
                        sSelect = String.Format("select E.ID,iif(E.ID_CLUB='9145V36133MEGSC0000077' or E.NOM_JOUE like '%OFFICE%','OFFICE',E.CHEFEQUI),(select count(1) from MATCHS M2 where (M2.ID_EQU1=E.ID or M2.ID_EQU2=E.ID) and M2.STAD=1 and M2.TYPE='P')
                           ,(select 'L' from LETTRE L,JOUNLI J where L.ID_JNLI=J.ID and J.ID_EQUI=E.ID and J.ID_CONCOURS={0}) as LETTRE
                           from EQUIPE E,POUEQU P where P.ID_EQUI=E.ID and P.ID_POUL={1} and E.ID_CONCOURS={2} order by E.TIRAPOUL", gtConcours(DGTree).sID, db_FormatID(SELEPOUL(0, 0)), gtConcours(DGTree).sID)

                        ' Team rows in draw order (TIRAPOUL): 0 ID, 1 name or "OFFICE", 2 stage-1
                        ' match count, 3 "L" when the team has a letter. Rows 0-1 and 2-3 form the
                        ' two pairings. Exactly three rows sets bTirageFait, meaning the fourth
                        ' slot is empty.
                        bTirageFait = db_Select(DGTree, sSelect, SELEMATC) = 3
                        ' Column 1 counts teams without office entries. A full pool of four real
                        ' teams gets fixed pairings 1-2 and 3-4 with no office handling.
                        If Val(SELEPOUL(1, 0)) = 4 Then
                            ' ---------------------------------------------------------------------------------------
                            ' Poules de 4 équipes --> Y'a un traitement particulier
                            ' ---------------------------------------------------------------------------------------
                            If Val(SELEMATC(2, 0)) = 0 Then
                                ' ---------------------------------------------------------------------------------------
                                ' C'est la premiere épreuve
                                ' ---------------------------------------------------------------------------------------

                                sNomEqui1 = SELEMATC(1, 0)
                                ' Teams holding a letter are coloured in the question or listing
                                ' so the user can spot them.
                                If SELEMATC(3, 0) = "L" Then sNomEqui1 = String.Format("<c=OrangeRed>{0}</c>", sNomEqui1)

                                sNomEqui2 = SELEMATC(1, 1)
                                If SELEMATC(3, 1) = "L" Then sNomEqui2 = String.Format("<c=OrangeRed>{0}</c>", sNomEqui2)

                                ' In list mode nothing is written. The pairing is only queued for
                                ' ListMatchDisplay.
                                If Not bListMatch Then
                                    ' Mode 1 prepares the court chooser inside the next question
                                    ' box, keyed on the pool ID.
                                    FBOULE03_GestionTerrain(DGTree, 1, db_FormatID(SELEPOUL(0, 0)), bTerrainsPoules)
                                    ' The user confirms each match separately. No answers skip it
                                    ' without stopping the loop.
                                    If ErrQuestionBox(ErrApp(208, gtConcours(DGTree).sLIBL, Trad("1er match"), sNomEqui1, sNomEqui2, (iPoule + 1).ToString), iWIDTH_MSG) = DialogResult.Yes Then
                                        mbMatcCree = True
                                        sIdMatc = db_NextID("MATCHS")
                                        ' The NOT EXISTS guard skips the insert when the same
                                        ' ordered pair already has a stage-1 pool match, so
                                        ' repeated runs do not duplicate it. The reversed pair is
                                        ' not checked.
                                        sSelect = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD)
                                       select {0},{1},{2},{3},'P',1 from DUAL 
                                       Where Not exists(select 1 from MATCHS where ID_CONCOURS={4} and ID_EQU1={5} and ID_EQU2={6} and TYPE='P' and STAD=1)", sIdMatc, gtConcours(DGTree).sID, db_FormatID(SELEMATC(0, 0)), db_FormatID(SELEMATC(0, 1)), gtConcours(DGTree).sID, db_FormatID(SELEMATC(0, 0)), db_FormatID(SELEMATC(0, 1)))
                                        db_Exec(DGTree, sSelect)
                                        ' Mode 2 stores the court chosen in the question box
                                        ' against the new match ID, before the commit.
                                        FBOULE03_GestionTerrain(DGTree, 2, sIdMatc, bTerrainsPoules)
                                        db_Commit(DGTree)
                                        ' The screen refresh runs only while the local flag is
                                        ' still False. Its pass-data result becomes the flag, so
                                        ' once it returns True later matches in this call skip it.
                                        If Not bMatcCree AndAlso fDescG(DGTree).CodeOuti = "FBOULE03" Then
                                            W_SetPassData((iPoule + 1).ToString)
                                            K_LanceAction(DGTree, E_Action.CUSTOM_1)
                                            bMatcCree = W_GetPassData()
                                        End If
                                    End If
                                Else
                                    ListMatchAdd(gtConcours(DGTree).sLIBL, Trad("1er match"), sNomEqui1, sNomEqui2, iPoule + 1)
                                End If
                            End If
                            ' Same handling for the second pairing (rows 2 and 3), also created as
                            ' stage 1.
                            If Val(SELEMATC(2, 2)) = 0 Then
                                ' ---------------------------------------------------------------------------------------
                                ' C'est la 2ème épreuve
                                ' ---------------------------------------------------------------------------------------

                                sNomEqui1 = SELEMATC(1, 2)
                                If SELEMATC(3, 2) = "L" Then sNomEqui1 = String.Format("<c=OrangeRed>{0}</c>", sNomEqui1)

                                sNomEqui2 = SELEMATC(1, 3)
                                If SELEMATC(3, 3) = "L" Then sNomEqui2 = String.Format("<c=OrangeRed>{0}</c>", sNomEqui2)

                                If Not bListMatch Then
                                    FBOULE03_GestionTerrain(DGTree, 1, db_FormatID(SELEPOUL(0, 0)), bTerrainsPoules)
                                    If ErrQuestionBox(ErrApp(208, gtConcours(DGTree).sLIBL, Trad("1er match"), sNomEqui1, sNomEqui2, (iPoule + 1).ToString), iWIDTH_MSG) = DialogResult.Yes Then
                                        mbMatcCree = True
                                        sIdMatc = db_NextID("MATCHS")
                                        sSelect = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD)
                                       select {0},{1},{2},{3},'P',1 from DUAL 
                                       where not exists(select 1 from MATCHS where ID_CONCOURS={4} and ID_EQU1={5} and ID_EQU2={6} and TYPE='P' and STAD=1)", sIdMatc, gtConcours(DGTree).sID, db_FormatID(SELEMATC(0, 2)), db_FormatID(SELEMATC(0, 3)), gtConcours(DGTree).sID, db_FormatID(SELEMATC(0, 2)), db_FormatID(SELEMATC(0, 3)))
                                        db_Exec(DGTree, sSelect)
                                        FBOULE03_GestionTerrain(DGTree, 2, sIdMatc, bTerrainsPoules)
                                        db_Commit(DGTree)
                                        If Not bMatcCree AndAlso fDescG(DGTree).CodeOuti = "FBOULE03" Then
                                            W_SetPassData((iPoule + 1).ToString)
                                            K_LanceAction(DGTree, E_Action.CUSTOM_1)
                                            bMatcCree = W_GetPassData()
                                        End If
                                    End If
                                Else
                                    ListMatchAdd(gtConcours(DGTree).sLIBL, Trad("1er match"), sNomEqui1, sNomEqui2, iPoule + 1)
                                End If
                            End If
                        Else        '  Poules de 2, 3, 5, ... équipes
                            ' Visits the two pairings of smaller or larger pools: rows 0-1 when
                            ' iCpt is 0 and rows 2-3 when iCpt is 2.
                            For iCpt = 0 To 2 Step 2
                                ' A pairing is an office pairing when either row is an office
                                ' entry, or when only three teams were returned and this is the
                                ' second pairing. The If operator evaluates only the branch it
                                ' selects, so row 3 is not read in that case.
                                If SELEMATC(1, iCpt) Like "*OFFICE*" Or If(iCpt = 2 And bTirageFait = True, "OFFICE", SELEMATC(1, iCpt + 1)) Like "*OFFICE*" Then
                                    If Val(SELEMATC(2, iCpt)) = 0 Then
                                        ' ---------------------------------------------------------------------------------------
                                        ' C'est le match de l'office
                                        ' ---------------------------------------------------------------------------------------
                                        Dim iCptOffi = If(SELEMATC(1, iCpt) Like "*OFFICE*", iCpt + 1, iCpt)
                                        ' The real team is the row that is not the office: with
                                        ' row 2 = OFFICE and row 3 = a team, iCptOffi is 3.
                                        sNomEqui1 = SELEMATC(1, iCptOffi)
                                        If SELEMATC(3, iCptOffi) = "L" Then sNomEqui1 = String.Format("<c=OrangeRed>{0}</c>", sNomEqui1)
                                        If Not bListMatch Then
                                            If ErrQuestionBox(ErrApp(305, gtConcours(DGTree).sLIBL, (iPoule + 1).ToString, Trad("1er match office"), sNomEqui1), iWIDTH_MSG) = DialogResult.Yes Then
                                                sIdMatc = db_NextID("MATCHS")
                                                ' Office matches are stored already scored 13-7 for
                                                ' the real team. The opponent is NULL when only
                                                ' three teams exist, otherwise the office entry's
                                                ' ID. The NOT EXISTS test switches between "is null"
                                                ' and "=id" to match. No court is assigned and
                                                ' mbMatcCree is not set.
                                                sSelect = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD,SCOR1,SCOR2)
                                             select {0},{1},{2},{3},'P',1,13,7 from DUAL 
                                             where not exists(select 1 from MATCHS where ID_CONCOURS={4} and ID_EQU1={5} and ID_EQU2 {6} and TYPE='P' and STAD=1)", sIdMatc, gtConcours(DGTree).sID, db_FormatID(SELEMATC(0, iCptOffi)), If(iCpt = 2 And bTirageFait = True, "null", db_FormatID(SELEMATC(0, If(iCptOffi = iCpt, iCpt + 1, iCpt)))), gtConcours(DGTree).sID, db_FormatID(SELEMATC(0, iCptOffi)), If(iCpt = 2 And bTirageFait = True, "is null", "=" & db_FormatID(SELEMATC(0, If(iCptOffi = iCpt, iCpt + 1, iCpt)))))
                                                db_Exec(DGTree, sSelect)
                                                db_Commit(DGTree)
                                                If Not bMatcCree AndAlso fDescG(DGTree).CodeOuti = "FBOULE03" Then
                                                    W_SetPassData((iPoule + 1).ToString)
                                                    ' CUSTOM_2 rather than CUSTOM_1 follows an office
                                                    ' match.
                                                    K_LanceAction(DGTree, E_Action.CUSTOM_2)
                                                    bMatcCree = W_GetPassData()
                                                End If
                                            End If
                                        Else
                                            ListMatchAdd(gtConcours(DGTree).sLIBL, Trad("1er match office"), sNomEqui1, "", iPoule + 1)
                                        End If
                                    End If
                                ElseIf Val(SELEMATC(2, iCpt)) = 0 Then
                                    ' ---------------------------------------------------------------------------------------
                                    ' On génère les matchs entre les deux joueurs
                                    ' ---------------------------------------------------------------------------------------
                                    sNomEqui1 = SELEMATC(1, iCpt)
                                    ' A normal pairing of two real teams, created only while the
                                    ' first team has no stage-1 match.
                                    If SELEMATC(3, iCpt) = "L" Then sNomEqui1 = String.Format("<c=OrangeRed>{0}</c>", sNomEqui1)
                                    sNomEqui2 = SELEMATC(1, iCpt + 1)
                                    If SELEMATC(3, iCpt + 1) = "L" Then sNomEqui2 = String.Format("<c=OrangeRed>{0}</c>", sNomEqui2)

                                    If Not bListMatch Then
                                        FBOULE03_GestionTerrain(DGTree, 1, db_FormatID(SELEPOUL(0, 0)), bTerrainsPoules)
                                        If ErrQuestionBox(ErrApp(208, gtConcours(DGTree).sLIBL, Trad("1er match"), sNomEqui1, sNomEqui2, (iPoule + 1).ToString), iWIDTH_MSG) = DialogResult.Yes Then
                                            mbMatcCree = True
                                            sIdMatc = db_NextID("MATCHS")
                                            sSelect = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD)
                                             select {0},{1},{2},{3},'P',1 from DUAL 
                                             where not exists(select 1 from MATCHS where ID_CONCOURS={4} and ID_EQU1={5} and ID_EQU2={6} and TYPE='P' and STAD=1)", sIdMatc, gtConcours(DGTree).sID, db_FormatID(SELEMATC(0, iCpt)), db_FormatID(SELEMATC(0, iCpt + 1)), gtConcours(DGTree).sID, db_FormatID(SELEMATC(0, iCpt)), db_FormatID(SELEMATC(0, iCpt + 1)))
                                            db_Exec(DGTree, sSelect)
                                            FBOULE03_GestionTerrain(DGTree, 2, sIdMatc, bTerrainsPoules)
                                            db_Commit(DGTree)
                                            If Not bMatcCree AndAlso fDescG(DGTree).CodeOuti = "FBOULE03" Then
                                                W_SetPassData((iPoule + 1).ToString)
                                                K_LanceAction(DGTree, E_Action.CUSTOM_1)
                                                bMatcCree = W_GetPassData()
                                            End If
                                        End If
                                    Else
                                        ListMatchAdd(gtConcours(DGTree).sLIBL, Trad("1er match"), sNomEqui1, sNomEqui2, iPoule + 1)
                                    End If
                                End If
                            Next iCpt
                        End If
                    ElseIf Val(SELEPOUL(3, 0)) = 2 And Val(SELEPOUL(4, 0)) + Val(SELEPOUL(5, 0)) < 2 Then
                        ' ---------------------------------------------------------------------------------------
                        ' Les matchs du 1er tour sont joués, on ajoute les matchs du 2ème tour
                        ' ---------------------------------------------------------------------------------------
                        sSelect = String.Format("select 1,M.ID_EQUI_G,iif(E.ID_CLUB='9145V36133MEGSC0000077' or E.NOM_JOUE like '%OFFICE%','OFFICE',E.CHEFEQUI),(select count(1) from MATCHS M2 where (M2.ID_EQU1=E.ID or M2.ID_EQU2=E.ID) and M2.STAD=2 and M2.TYPE='P'),E.TIRAPOUL
                           from EQUIPE E,POUEQU P,V_MATCHS M
                           where M.TYPE='P' and M.STAD=1 and P.ID_EQUI=E.ID and M.ID_EQUI_G=E.ID
                           and P.ID_POUL={0} and E.ID_CONCOURS={1}
                           union
                           select 2,M.ID_EQUI_P,iif(E.ID_CLUB='9145V36133MEGSC0000077' or E.NOM_JOUE like '%OFFICE%','OFFICE',E.CHEFEQUI),(select count(1) from MATCHS M2 where (M2.ID_EQU1=E.ID or M2.ID_EQU2=E.ID) and M2.STAD=2 and M2.TYPE='P'),E.TIRAPOUL
                           from EQUIPE E,POUEQU P,V_MATCHS M
                           where M.TYPE='P' and M.STAD=1 and P.ID_EQUI=E.ID and M.ID_EQUI_P=E.ID
                           and P.ID_POUL={2} and E.ID_CONCOURS={3}
                           order by 1,5", db_FormatID(SELEPOUL(0, 0)), gtConcours(DGTree).sID, db_FormatID(SELEPOUL(0, 0)), gtConcours(DGTree).sID)

                        ' Stage-1 winners (group 1, from ID_EQUI_G) then losers (group 2, from
                        ' ID_EQUI_P), each in draw order: 0 group, 1 team ID, 2 name or OFFICE, 3
                        ' stage-2 match count, 4 draw number. Rows 0-1 are the winners and 2-3 the
                        ' losers. Three rows again set bTirageFait.
                        bTirageFait = db_Select(DGTree, sSelect, SELEMATC) = 3

                        ' A four-team pool pairs the two winners and the two losers as two normal
                        ' stage-2 matches.
                        If Val(SELEPOUL(1, 0)) = 4 Then
                            ' ---------------------------------------------------------------------------------------
                            ' Poules de 4 équipes --> Y'a un traitement particulier
                            ' ---------------------------------------------------------------------------------------
                            If Val(SELEMATC(3, 0)) = 0 Then
                                ' ---------------------------------------------------------------------------------------
                                ' On génère le 2ème match entre les 2 gagnants
                                ' ---------------------------------------------------------------------------------------
                                sNomEqui1 = SELEMATC(2, 0)
                                sNomEqui2 = SELEMATC(2, 1)
                                ' Adds each team's waiting time to the names shown in the
                                ' question.
                                Call GetHeureFinMatch(DGTree, sNomEqui1, sNomEqui2, SELEMATC(1, 0), SELEMATC(1, 1))

                                If Not bListMatch Then
                                    FBOULE03_GestionTerrain(DGTree, 1, db_FormatID(SELEPOUL(0, 0)), bTerrainsPoules)
                                    If ErrQuestionBox(ErrApp(208, gtConcours(DGTree).sLIBL, Trad("2ème match des gagnants"), sNomEqui1, sNomEqui2, (iPoule + 1).ToString), iWIDTH_MSG) = DialogResult.Yes Then
                                        mbMatcCree = True
                                        sIdMatc = db_NextID("MATCHS")
                                        sSelect = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD)
                                       select {0},{1},{2},{3},'P',2 from DUAL 
                                       where not exists(select 1 from MATCHS where ID_CONCOURS={4} and ID_EQU1={5} and ID_EQU2={6} and TYPE='P' and STAD=2)", sIdMatc, gtConcours(DGTree).sID, db_FormatID(SELEMATC(1, 0)), db_FormatID(SELEMATC(1, 1)), gtConcours(DGTree).sID, db_FormatID(SELEMATC(1, 0)), db_FormatID(SELEMATC(1, 1)))
                                        db_Exec(DGTree, sSelect)
                                        FBOULE03_GestionTerrain(DGTree, 2, sIdMatc, bTerrainsPoules)
                                        db_Commit(DGTree)
                                        If Not bMatcCree AndAlso fDescG(DGTree).CodeOuti = "FBOULE03" Then
                                            W_SetPassData((iPoule + 1).ToString)
                                            K_LanceAction(DGTree, E_Action.CUSTOM_1)
                                            bMatcCree = W_GetPassData()
                                        End If
                                        ' The winners' stage-2 match gets a "G" letter when
                                        ' iTourFinaPoul is -2, or when it is positive and the
                                        ' round after P3 is "F" followed by that value. OrElse
                                        ' skips TirageAutoTourSuivant when the value is -2.
                                        If (gtConcours(DGTree).iTourFinaPoul = -2 Or gtConcours(DGTree).iTourFinaPoul > 0) _
                                            AndAlso (gtConcours(DGTree).iTourFinaPoul = -2 OrElse String.Format("F{0}", gtConcours(DGTree).iTourFinaPoul) = TirageAutoTourSuivant(DGTree, "P3")) Then
                                            CreerLettreMatch(DGTree, sIdMatc, "G")
                                            db_Commit(DGTree)
                                        End If
                                    End If
                                Else
                                    ListMatchAdd(gtConcours(DGTree).sLIBL, Trad("2ème match des gagnants"), sNomEqui1, sNomEqui2, iPoule + 1)
                                End If
                            End If
                            If Val(SELEMATC(3, 2)) = 0 Then
                                ' ---------------------------------------------------------------------------------------
                                ' On génère le 2ème match entre les 2 perdants
                                ' ---------------------------------------------------------------------------------------
                                sNomEqui1 = SELEMATC(2, 2)
                                sNomEqui2 = SELEMATC(2, 3)
                                Call GetHeureFinMatch(DGTree, sNomEqui1, sNomEqui2, SELEMATC(1, 2), SELEMATC(1, 3))

                                If Not bListMatch Then
                                    FBOULE03_GestionTerrain(DGTree, 1, db_FormatID(SELEPOUL(0, 0)), bTerrainsPoules)
                                    If ErrQuestionBox(ErrApp(208, gtConcours(DGTree).sLIBL, Trad("2ème match des perdants"), sNomEqui1, sNomEqui2, (iPoule + 1).ToString), iWIDTH_MSG) = DialogResult.Yes Then
                                        mbMatcCree = True
                                        sIdMatc = db_NextID("MATCHS")
                                        sSelect = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD)
                                       select {0},{1},{2},{3},'P',2 from DUAL 
                                       where not exists(select 1 from MATCHS where ID_CONCOURS={4} and ID_EQU1={5} and ID_EQU2={6} and TYPE='P' and STAD=2)", sIdMatc, gtConcours(DGTree).sID, db_FormatID(SELEMATC(1, 2)), db_FormatID(SELEMATC(1, 3)), gtConcours(DGTree).sID, db_FormatID(SELEMATC(1, 2)), db_FormatID(SELEMATC(1, 3)))
                                        db_Exec(DGTree, sSelect)
                                        FBOULE03_GestionTerrain(DGTree, 2, sIdMatc, bTerrainsPoules)
                                        db_Commit(DGTree)
                                        If Not bMatcCree AndAlso fDescG(DGTree).CodeOuti = "FBOULE03" Then
                                            W_SetPassData((iPoule + 1).ToString)
                                            K_LanceAction(DGTree, E_Action.CUSTOM_1)
                                            bMatcCree = W_GetPassData()
                                        End If
                                        ' The losers' stage-2 match gets a "P" letter only when
                                        ' the competition has bRecupEquipe set.
                                        If gtConcours(DGTree).bRecupEquipe Then
                                            CreerLettreMatch(DGTree, sIdMatc, "P")
                                            db_Commit(DGTree)
                                        End If
                                    End If
                                Else
                                    ListMatchAdd(gtConcours(DGTree).sLIBL, Trad("2ème match des perdants"), sNomEqui1, sNomEqui2, iPoule + 1)
                                End If
                            End If
                        Else
                            ' Poules de 2, 3, 5, ... équipes
                            If Val(SELEMATC(3, 0)) = 0 Then
                                ' ---------------------------------------------------------------------------------------
                                ' On génère le 2ème match entre les 2 gagnants
                                ' ---------------------------------------------------------------------------------------
                                sNomEqui1 = SELEMATC(2, 0)
                                sNomEqui2 = SELEMATC(2, 1)
                                ' Winners of a pool that is not of four teams meet the same way as
                                ' in four-team pools, including the letter rule below.
                                Call GetHeureFinMatch(DGTree, sNomEqui1, sNomEqui2, SELEMATC(1, 0), SELEMATC(1, 1))

                                If Not bListMatch Then
                                    FBOULE03_GestionTerrain(DGTree, 1, db_FormatID(SELEPOUL(0, 0)), bTerrainsPoules)
                                    If ErrQuestionBox(ErrApp(208, gtConcours(DGTree).sLIBL, Trad("2ème match des gagnants"), sNomEqui1, sNomEqui2, (iPoule + 1).ToString), iWIDTH_MSG) = DialogResult.Yes Then
                                        mbMatcCree = True
                                        sIdMatc = db_NextID("MATCHS")
                                        sSelect = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD)
                                       select {0},{1},{2},{3},'P',2 from DUAL 
                                       where not exists(select 1 from MATCHS where ID_CONCOURS={4} and ID_EQU1={5} and ID_EQU2={6} and TYPE='P' and STAD=2)", sIdMatc, gtConcours(DGTree).sID, db_FormatID(SELEMATC(1, 0)), db_FormatID(SELEMATC(1, 1)), gtConcours(DGTree).sID, db_FormatID(SELEMATC(1, 0)), db_FormatID(SELEMATC(1, 1)))
                                        db_Exec(DGTree, sSelect)
                                        FBOULE03_GestionTerrain(DGTree, 2, sIdMatc, bTerrainsPoules)
                                        db_Commit(DGTree)
                                        If Not bMatcCree AndAlso fDescG(DGTree).CodeOuti = "FBOULE03" Then
                                            W_SetPassData((iPoule + 1).ToString)
                                            K_LanceAction(DGTree, E_Action.CUSTOM_1)
                                            bMatcCree = W_GetPassData()
                                        End If
                                        If (gtConcours(DGTree).iTourFinaPoul = -2 Or gtConcours(DGTree).iTourFinaPoul > 0) _
                                            AndAlso (gtConcours(DGTree).iTourFinaPoul = -2 OrElse String.Format("F{0}", gtConcours(DGTree).iTourFinaPoul) = TirageAutoTourSuivant(DGTree, "P3")) Then
                                            CreerLettreMatch(DGTree, sIdMatc, "G")
                                            db_Commit(DGTree)
                                        End If
                                    End If
                                Else
                                    ListMatchAdd(gtConcours(DGTree).sLIBL, Trad("2ème match des gagnants"), sNomEqui1, sNomEqui2, iPoule + 1)
                                End If
                            End If
                            ' In the losers' half of a pool that is not of four teams, an office
                            ' entry is expected. If row 2 is the office, the real team is row 3,
                            ' otherwise row 2. The match is stored pre-scored 13-7 with a NULL
                            ' opponent when only three rows came back.
                            If Val(SELEMATC(3, 2)) = 0 Then
                                ' ---------------------------------------------------------------------------------------
                                ' Si la poule est à 3 joueurs et si le premier de la poule est un office, 
                                '                                    le 2ème match est un match avec l'office
                                ' ---------------------------------------------------------------------------------------
                                Dim iCpt = If(SELEMATC(2, 2) Like "*OFFICE*", 3, 2)
                                If Not bListMatch Then
                                    If ErrQuestionBox(ErrApp(305, gtConcours(DGTree).sLIBL, (iPoule + 1).ToString, Trad("2ème match office"), SELEMATC(2, iCpt)), iWIDTH_MSG) = DialogResult.Yes Then
                                        sIdMatc = db_NextID("MATCHS")
                                        ' As in stage 1, the NOT EXISTS clause uses "is null" or
                                        ' "=id" to mirror the opponent value, so a second run does
                                        ' not add the same office match.
                                        sSelect = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD,SCOR1,SCOR2)
                                       select {0},{1},{2},{3},'P',2,13,7 from DUAL 
                                       where not exists(select 1 from MATCHS where ID_CONCOURS={4} and ID_EQU1={5} and ID_EQU2 {6} and TYPE='P' and STAD=2)", sIdMatc, gtConcours(DGTree).sID, db_FormatID(SELEMATC(1, iCpt)), If(bTirageFait, "null", db_FormatID(SELEMATC(1, If(iCpt = 2, 3, 2)))), gtConcours(DGTree).sID, db_FormatID(SELEMATC(1, iCpt)), If(bTirageFait, "is null", "=" & db_FormatID(SELEMATC(1, If(iCpt = 2, 3, 2)))))
                                        db_Exec(DGTree, sSelect)
                                        db_Commit(DGTree)
                                        If Not bMatcCree AndAlso fDescG(DGTree).CodeOuti = "FBOULE03" Then
                                            W_SetPassData((iPoule + 1).ToString)
                                            K_LanceAction(DGTree, E_Action.CUSTOM_2)
                                            bMatcCree = W_GetPassData()
                                        End If
                                    End If
                                Else
                                    ' The listing shows the real team alone, so ListMatchDisplay
                                    ' omits the " contre" part.
                                    ListMatchAdd(gtConcours(DGTree).sLIBL, Trad("2ème match office"), SELEMATC(2, iCpt), "", iPoule + 1)
                                End If
                            End If
                        End If
                    ElseIf Val(SELEPOUL(5, 0)) = 2 And Val(SELEPOUL(6, 0)) + Val(SELEPOUL(7, 0)) = 0 Then
                        ' ---------------------------------------------------------------------------------------
                        ' La 6ème et 7ème partie ne sont pas encore jouées, on ajoute le match de barrage
                        ' ---------------------------------------------------------------------------------------
                        sSelect = String.Format("select PE.ID_EQUI,E.CHEFEQUI
                           from EQUIPE E,POUEQU PE,V_MATCHS M1,V_MATCHS M2
                           where ((M1.ID_EQUI_G=E.ID and M2.ID_EQUI_P=E.ID)
                               or (M1.ID_EQUI_P=E.ID and M2.ID_EQUI_G=E.ID))
                           and M2.SCOR_G is not null
                           and not exists (select 1 from MATCHS M2 where (M2.ID_EQU1=E.ID or M2.ID_EQU2=E.ID) and M2.STAD=3 and M2.TYPE='P')
                           and M1.STAD=1 and M2.STAD=2
                           and M1.TYPE='P' and M2.TYPE='P'
                           and M1.ID_CONCOURS={0} and M2.ID_CONCOURS={1} and E.ID_CONCOURS={2}
                           and E.ID=PE.ID_EQUI
                           and PE.ID_POUL={3}", gtConcours(DGTree).sID, gtConcours(DGTree).sID, gtConcours(DGTree).sID, db_FormatID(SELEPOUL(0, 0)))

                        ' Finds teams that won one of stages 1 and 2 and lost the other, and have
                        ' no stage-3 match yet. The play-off is proposed only when exactly two
                        ' come back: if A beat B and C beat D, then A beat C and B beat D, the
                        ' pair is C and B.
                        If db_Select(DGTree, sSelect, SELEMATC) = 2 Then

                            sNomEqui1 = SELEMATC(1, 0)
                            sNomEqui2 = SELEMATC(1, 1)
                            ' Waiting times are shown because play-off teams may have finished at
                            ' very different times.
                            Call GetHeureFinMatch(DGTree, sNomEqui1, sNomEqui2, SELEMATC(0, 0), SELEMATC(0, 1))

                            If Not bListMatch Then
                                FBOULE03_GestionTerrain(DGTree, 1, db_FormatID(SELEPOUL(0, 0)), bTerrainsPoules)
                                If ErrQuestionBox(ErrApp(208, gtConcours(DGTree).sLIBL, Trad("match de barrage"), sNomEqui1, sNomEqui2, (iPoule + 1).ToString), iWIDTH_MSG) = DialogResult.Yes Then
                                    mbMatcCree = True
                                    sIdMatc = db_NextID("MATCHS")
                                    sSelect = String.Format("insert into MATCHS (ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD)
                                    select {0},{1},{2},{3},'P',3 from DUAL 
                                    where not exists(select 1 from MATCHS where ID_CONCOURS={4} and ID_EQU1={5} and ID_EQU2={6} and TYPE='P' and STAD=3)", sIdMatc, gtConcours(DGTree).sID, db_FormatID(SELEMATC(0, 0)), db_FormatID(SELEMATC(0, 1)), gtConcours(DGTree).sID, db_FormatID(SELEMATC(0, 0)), db_FormatID(SELEMATC(0, 1)))
                                    db_Exec(DGTree, sSelect)
                                    FBOULE03_GestionTerrain(DGTree, 2, sIdMatc, bTerrainsPoules)
                                    db_Commit(DGTree)
                                    If Not bMatcCree AndAlso fDescG(DGTree).CodeOuti = "FBOULE03" Then
                                        W_SetPassData((iPoule + 1).ToString)
                                        K_LanceAction(DGTree, E_Action.CUSTOM_1)
                                        bMatcCree = W_GetPassData()
                                    End If
                                    ' A play-off can receive both a "P" letter (bRecupEquipe) and
                                    ' a "G" letter (final-round rule), each committed separately.
                                    If gtConcours(DGTree).bRecupEquipe Then
                                        CreerLettreMatch(DGTree, sIdMatc, "P")
                                        db_Commit(DGTree)
                                    End If
                                    If (gtConcours(DGTree).iTourFinaPoul = -2 Or gtConcours(DGTree).iTourFinaPoul > 0) _
                                        AndAlso (gtConcours(DGTree).iTourFinaPoul = -2 OrElse String.Format("F{0}", gtConcours(DGTree).iTourFinaPoul) = TirageAutoTourSuivant(DGTree, "P3")) Then
                                        CreerLettreMatch(DGTree, sIdMatc, "G")
                                        db_Commit(DGTree)
                                    End If
                                End If
                            Else
                                ' In list mode the play-off is queued with the pool number like
                                ' the other pool matches.
                                ListMatchAdd(gtConcours(DGTree).sLIBL, Trad("match de barrage"), sNomEqui1, sNomEqui2, iPoule + 1)
                            End If
                        End If
                    End If
                ElseIf Val(SELEPOUL(3, 0)) < 2 Or Val(SELEPOUL(5, 0)) < 2 Then
                    ' ---------------------------------------------------------------------------------------
                    ' Une poule est arrêtée
                    ' ---------------------------------------------------------------------------------------
                    ErrBox(ErrApp(387, (iPoule + 1).ToString), E_IconErreur.ICON_EXCLAMATION)
                End If

            Next iPoule

            ' One final refresh after all pools, only when a match was created and the context is
            ' the pool screen.
            If bMatcCree AndAlso fDescG(DGTree).CodeOuti = "FBOULE03" Then K_LanceAction(DGTree, E_Action.CUSTOM_3)
            ' W_TerminerAction is called on both the normal and the error path, presumably pairing
            ' with the W_ActionEnCours check at the start.
            W_TerminerAction()

        Catch ex As Exception
            ' Marks the context as failed and rolls back whatever was executed after the last
            ' commit. Already committed matches stay.
            fDescG(DGTree).Etat = False
            db_Rollback(DGTree)
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "FBOULE03_btnCreerMatch", ex)
        Finally
            ' A standalone run closes its own gauge. Under FTERRA04 only the bar is reset, because
            ' the driver owns and closes the gauge.
            If Not mbOrigTerrains Then
                If jaug IsNot Nothing Then
                    jaug.Close()
                    jaug = Nothing
                End If
            Else
                jaug.ActValue(miOrigTerrains) = 0
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Court handling around a pool match question. Mode 1 configures ErrMsg so the next question
    ''' box shows a court input, or hides that input when bTerrains is False. Any other mode writes
    ''' the number typed there onto a reserved court row for the match ID.
    ''' </summary>
    Public Sub FBOULE03_GestionTerrain(ByVal DGTree As Integer, ByVal iMode As Integer, ByVal sID As String, ByVal bTerrains As Boolean)

        Try
            If iMode = 1 Then
                ' sID is the pool ID in mode 1 and the new match ID in mode 2, and it is kept in
                ' ErrMsg.Tag for TerrainProposer.
                If bTerrains Then
                    ErrMsg.BoxVisi = True
                    ErrMsg.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
                    ErrMsg.Tag = sID
                    TerrainProposer(DGTree)
                Else
                    ' Hiding the box keeps an earlier court chooser from appearing in an unrelated
                    ' question.
                    ErrMsg.BoxVisi = False
                End If
            Else
                ' On attribue l'ID du terrain au match qui vient d'être créé
                If bTerrains AndAlso CInt("0" & ErrMsg.ValueBox) > 0 Then
                    ' "0" & ValueBox makes an empty entry read as 0, which skips the update, while
                    ' "5" becomes "05" = 5. Only a pool-reserved court ('P') of this competition
                    ' and piste set with that number and no match yet is taken.
                    db_Exec(DGTree, String.Format("update TERRAI set ID_MATC={0}
                                      where RSRV='P' and ID_MATC is null and NUME={1}
                                      and ID_CONCOURS={2}
                                      and ID_PIST={3}", db_FormatID(sID), ErrMsg.ValueBox, BoulesNet.mdlBoulesTerrains.gtConcours(DGTree).sID, BoulesNet.mdlBoulesTerrains.gtConcours(DGTree).tTerrains.sIDPistes))
                End If
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "FBOULE03_GestionTerrain", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates elimination matches (type 'E') from the TIRSOR draw: odd draw number n meets n+1 in
    ''' the same stage, and the draw number equal to iNoOffi gets a pre-scored office match. Teams
    ''' that already have a match at their stage are left out by the query.
    ''' </summary>
    Public Sub FBOULE08_btnCreerMatch(ByVal DGTree As Integer, ByVal iNoOffi As Integer, ByVal bListMatch As Boolean)
        Dim SELEJOUE(,) As String
        Dim ii As Integer
        Dim iStad As Integer
        Dim iNumE As Integer
        Dim sIdEq1 As String
        Dim iNbEqui As Integer

        Try
            If W_ActionEnCours() Then Exit Sub

            Dim sIdMatc As String
            Dim bMatcCree As Boolean = False
            Dim bCreLett As Boolean = False

            ' Draw entries still waiting for their match at that stage: 0 team ID, 1 stage, 2 draw
            ' number, 3 name. They are sorted by stage then number so partners are adjacent.
            iNbEqui = db_Select(DGTree, String.Format("select E.ID,T.STAD,T.NUME,E.CHEFEQUI from EQUIPE E,TIRSOR T
                                   where not exists (select 'x' from MATCHS M2
                                                     where (M2.ID_EQU1=E.ID or M2.ID_EQU2=E.ID)
                                                     and M2.STAD=T.STAD and M2.TYPE='E' and M2.ID_CONCOURS=T.ID_CONCOURS)
                                   and E.ID=T.ID_EQUI and T.NUME>0 and T.TYPE='E'
                                   and T.ID_CONCOURS={0} order by T.STAD,T.NUME", BoulesNet.mdlBoulesTerrains.gtConcours(DGTree).sID), SELEJOUE)

            ' Only under FTERRA04 is the gauge touched. This routine never creates it.
            If mbOrigTerrains Then jaug(miOrigTerrains) = iNbEqui

            ii = 0

            Do While ii < iNbEqui
                If mbOrigTerrains Then jaug.ActValue(miOrigTerrains) = ii

                ' The string column is converted implicitly to Integer.
                iNumE = SELEJOUE(2, ii)

                ' Skips even numbers, whose odd partner has already played or is missing, until an
                ' odd number or the last row. With numbers 2, 3, 4 it stops on 3.
                Do While ii + 1 < iNbEqui And iNumE Mod 2 = 0
                    ii += 1
                    iNumE = SELEJOUE(2, ii)
                Loop

                iStad = SELEJOUE(1, ii)

                ' With iNoOffi = 9 for nine teams, number 9 has no partner and gets the office
                ' match. iNoOffi = 0 never matches a drawn number, because the query keeps NUME>0.
                If iNumE = iNoOffi Then
                    ' ---------------------------------------------------------------------------------------
                    ' C'est le match de l'office
                    ' ---------------------------------------------------------------------------------------
                    If Not bListMatch Then
                        If ErrQuestionBox(ErrApp(435, gtConcours(DGTree).sLIBL, SELEJOUE(3, ii)), iWIDTH_MSG) = DialogResult.Yes Then
                            sIdEq1 = db_FormatID(SELEJOUE(0, ii))
                            ' The office match has no second team and is stored as already won
                            ' 13-7.
                            db_Exec(DGTree, String.Format("insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,TYPE,STAD,SCOR1,SCOR2) values ({0},{1},{2},'E',{3},13,7)", db_NextID("MATCHS"), gtConcours(DGTree).sID, sIdEq1, iStad))
                            bMatcCree = True
                            bCreLett = True

                            ' With automatic drawing and a stage of 3 or less, the team is placed
                            ' straight into the next stage. Its new number there is read back and
                            ' shown in message 419. sIdEq1 is reused to hold that number.
                            If gtConcours(DGTree).iTiraAuto <> 0 AndAlso iStad <= 3 Then
                                TirageAutoAddArray(sIdEq1, "E", iStad)
                                TirageAutoArray(DGTree, False)
                                db_Commit(DGTree)
                                sIdEq1 = db_Select(DGTree, String.Format("select NUME from TIRSOR where STAD={0}+1 and TYPE='E' and ID_EQUI={1} and ID_CONCOURS={2}", iStad, sIdEq1, gtConcours(DGTree).sID))
                                ErrBox(ErrApp(419, gtConcours(DGTree).sLIBL, SELEJOUE(3, ii), sIdEq1), E_IconErreur.ICON_INFORMATION, iWIDTH_MSG)
                            Else
                                db_Commit(DGTree)
                            End If

                            ' The screen refresh only happens when the elimination screen is the
                            ' active context.
                            If fDescG(DGTree).CodeOuti = "FBOULE08" Then K_LanceAction(DGTree, E_Action.CUSTOM_1)
                        End If
                    Else
                        ListMatchAdd(gtConcours(DGTree).sLIBL, Trad("Office"), SELEJOUE(3, ii), "", 0)
                    End If
                    ii += 1
                Else
                    ' Moves to the candidate partner. If it is not in the same stage or not n+1,
                    ' the odd row is left unpaired and the next pass starts from that candidate
                    ' row.
                    ii += 1
                    ' Example: stage 1 number 5 followed by stage 1 number 6 gives a match. Number
                    ' 5 followed by 7, with 6 missing, gives no match and the loop continues at 7.
                    If ii < iNbEqui AndAlso CInt(SELEJOUE(1, ii)) = iStad AndAlso CInt(SELEJOUE(2, ii)) = iNumE + 1 Then
                        If Not bListMatch Then
                            ' Mode 1 of GestionTerrain is called with the stage number before the
                            ' question, mode 2 with the new match ID after the insert.
                            GestionTerrain(DGTree, 1, iStad.ToString)

                            If ErrQuestionBox(ErrApp(251, gtConcours(DGTree).sLIBL, If(iStad = 1, Trad("1er"), Trad("[X]ème").Replace("[X]", iStad.ToString)), SELEJOUE(3, ii - 1), SELEJOUE(3, ii)), iWIDTH_MSG) = DialogResult.Yes Then
                                mbMatcCree = True
                                sIdMatc = db_NextID("MATCHS")
                                ' Pairs are inserted in draw order, with the odd number as team 1.
                                db_Exec(DGTree, String.Format("insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD) values ({0},{1},{2},{3},'E',{4})", sIdMatc, gtConcours(DGTree).sID, db_FormatID(SELEJOUE(0, ii - 1)), db_FormatID(SELEJOUE(0, ii)), iStad))
                                GestionTerrain(DGTree, 2, sIdMatc)
                                db_Commit(DGTree)
                                bCreLett = True
                            End If
                        Else
                            ListMatchAdd(gtConcours(DGTree).sLIBL, If(iStad = 1, Trad("1er"), Trad("[X]ème").Replace("[X]", iStad.ToString)), SELEJOUE(3, ii - 1), SELEJOUE(3, ii), 0)
                        End If
                        ' Steps past the partner so it is not read again as a start row.
                        ii = ii + 1
                    End If
                End If
            Loop

            ' After the loop on the elimination screen: with any creation, CUSTOM_1 runs, plus
            ' CUSTOM_2 when the local bMatcCree is set, which only the office branch does. With no
            ' creation, message 213 is shown.
            If Not bListMatch Then
                If fDescG(DGTree).CodeOuti = "FBOULE08" Then
                    If bCreLett Then                                            ' Menu [Lacher prochain tour]
                        K_LanceAction(DGTree, E_Action.CUSTOM_1)
                        If bMatcCree Then K_LanceAction(DGTree, E_Action.CUSTOM_2)
                    Else                                                        ' Menu [Créer matchs]
                        ErrBox(ErrApp(213, gtConcours(DGTree).sLIBL), E_IconErreur.ICON_EXCLAMATION, iWIDTH_MSG)
                    End If
                End If
            End If

            W_TerminerAction()

        Catch ex As Exception
            ' Rolls back work after the last commit and still ends the action before logging.
            db_Rollback(DGTree)
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "FBOULE08_btnCreerMatch", ex)
        Finally
            If mbOrigTerrains Then jaug.ActValue(miOrigTerrains) = 0
        End Try
    End Sub

    ''' <summary>
    ''' Creates matches for the draw types F, C and D from V_TIRSOR_LAST. Odd draw number n meets
    ''' n+1 in the same stage. Draw numbers at or above a per-type threshold are handled afterwards
    ''' as office entries when automatic drawing is on. Optional side steps create letters for
    ''' linked competitions and copy office teams into a qualifying competition.
    ''' </summary>
    Public Sub FBOULE04_btnCreerMatch(ByVal DGTree As Integer, ByVal bListMatch As Boolean)
        Dim SELEJOUE(,) As String
        Dim sIdNmEq1 As String
        Dim iStadPre As Integer
        Dim iNumE As Integer
        Dim sTypeM As String
        Dim iNbEqui As Integer
        Dim sNomEqui1 As String
        Dim sNomEqui2 As String
        Dim bCreLett As Boolean = False
        Dim sListEqui As String
        Dim sSelEquOffi As String
        Dim ii As Integer
        Dim sIdMatc As String

        Try
            ' Courts are loaded first so GestionTerrain can offer them.
            Call mdlBoulesTerrains.LoadTerrains(DGTree)

            ' Draw rows with no match yet at their type and stage. F rows are excluded up to stage
            ' TOURFINAPOUL when that is positive. Columns: 0 team ID, 1 stage, 2 number, 3 name
            ' (players with club or "Mitigé" and canton for F stages 1-2), 4 type, 5 letter flag.
            ' The text ends at "T.NUME" so a comparison can be appended.
            sListEqui = String.Format("select T.ID_EQUI,T.STAD,T.NUME,
                       iif(T.STAD<=2 and T.TYPE='F'
						         ,T.NOM_JOUE&' ('&iif(T.MITI='O','Mitigé'&(select ' '&C.CANT from ASSCAN C where C.ID=T.ID_CANT),(select C.NOM from CLUBS C where C.ID=T.ID_CLUB))&')'
						     	  ,T.CHEFEQUI),T.TYPE,(select 'L' from LETTRE L,JOUNLI J where L.ID_JNLI=J.ID and J.ID_EQUI=T.ID_EQUI and J.ID_CONCOURS={0}) as LETTRE
                       from V_TIRSOR_LAST T,CONCOU C
                       where not exists (select 1 from MATCHS M2 where (M2.ID_EQU1=T.ID_EQUI or M2.ID_EQU2=T.ID_EQUI)
										                       and M2.STAD=T.STAD and M2.TYPE=T.TYPE and M2.ID_CONCOURS=C.ID)
                       and (T.TYPE<>'F' or c.TOURFINAPOUL=0 or (T.TYPE='F' and c.TOURFINAPOUL>0 and T.STAD>c.TOURFINAPOUL))
                       and T.TYPE in ('F','C','D') and T.NUME", BoulesNet.mdlBoulesTerrains.gtConcours(DGTree).sID)

            ' Right-hand side of that comparison: CADROFFIMIN for C, NUME+1 for F (so "<" always
            ' holds and ">=" never does), and for D a threshold derived from the team count
            ' divided by 2^(stage-1). The count comes from the only non-empty branch of the union:
            ' a standalone competition, a linked one without pool recovery, or a linked one with
            ' recovery minus its pool qualifiers.
            sSelEquOffi = String.Format("iif(T.TYPE='C',
                           C.CADROFFIMIN,
                           iif(T.TYPE='D',
                               (cint(cint(((select NBOFFIMIN 
                                            from (select count(1) as NBOFFIMIN from EQUIPE E2,CONCOU C where E2.ID_CONCOURS=C.ID and C.ID_CONCLIEA is null and C.ID={0}
                                                  having count(1)>0
                                                  union
                                                  select count(1) as NBOFFIMIN from EQUIPE E2,CONCOU C,CONCOU CL where E2.ID_CONCOURS=C.ID and CL.RECUPERDPOUL='N' and CL.ID=C.ID_CONCLIEA and C.ID={1}
                                                  having count(1)>0
                                                  union
                                                  select count(1)-iif(CL.NBREPOUL4 is not null,(CL.NBREPOUL4+CL.NBREPOUL3)*2,CL.BASEGROU) as NBOFFIMIN from EQUIPE E2,CONCOU C,CONCOU CL where E2.ID_CONCOURS=CL.ID and CL.RECUPERDPOUL='O' and CL.ID=C.ID_CONCLIEA and C.ID={2}
                                                  group by CL.NBREPOUL4,CL.NBREPOUL3,CL.BASEGROU
                                                  having count(1)>0)
                                           )+(2^(T.STAD-1))/4+0.1)/(2^(T.STAD-1)))-.5)+1),
                               T.NUME+1))
                       and T.NUME is not null and T.QUAL='O'
                       and T.ID_CONCOURS=C.ID and C.ID={3}
						     order by iif(T.TYPE='D','A',T.TYPE),T.STAD*iif(T.TYPE='D',-1,1) desc,T.NUME", gtConcours(DGTree).sID, gtConcours(DGTree).sID, gtConcours(DGTree).sID, gtConcours(DGTree).sID)

            ' "<" selects the entries that are paired normally. The same text with ">=" is used
            ' further down for office entries.
            iNbEqui = db_Select(DGTree, String.Format("{0}<{1}", sListEqui, sSelEquOffi), SELEJOUE)

            ii = 0
            bCreLett = False

            If mbOrigTerrains Then jaug(miOrigTerrains) = iNbEqui

            Do While ii < iNbEqui
                If mbOrigTerrains Then jaug.ActValue(miOrigTerrains) = ii

                ' Despite its name, iStadPre holds the draw number (column 2). Even numbers are
                ' skipped as in FBOULE08.
                iStadPre = SELEJOUE(2, ii)

                Do While ii + 1 < iNbEqui And iStadPre Mod 2 = 0
                    ii = ii + 1
                    iStadPre = SELEJOUE(2, ii)
                Loop

                ' sTypeM holds the stage (column 1), so SELEJOUE(4, ii) & sTypeM builds the round
                ' code, e.g. "C2" or "F8".
                sTypeM = SELEJOUE(1, ii)

                ii = ii + 1
                ' The partner must be in the same stage and hold the next number. Otherwise the
                ' current row is dropped and the loop resumes at the candidate.
                If ii < iNbEqui AndAlso SELEJOUE(1, ii) = sTypeM AndAlso CInt(SELEJOUE(2, ii)) = iStadPre + 1 Then
                    sNomEqui1 = SELEJOUE(3, ii - 1)
                    If SELEJOUE(5, ii - 1) = "L" Then sNomEqui1 = String.Format("<c=OrangeRed>{0}</c>", sNomEqui1)

                    sNomEqui2 = SELEJOUE(3, ii)
                    If SELEJOUE(5, ii) = "L" Then sNomEqui2 = String.Format("<c=OrangeRed>{0}</c>", sNomEqui2)

                    ' Letter holders are coloured and both names get their waiting time before the
                    ' question.
                    GetHeureFinMatch(DGTree, sNomEqui1, sNomEqui2, SELEJOUE(0, ii - 1), SELEJOUE(0, ii))

                    If Not bListMatch Then
                        GestionTerrain(DGTree, 1, SELEJOUE(4, ii) & sTypeM)

                        If ErrQuestionBox(ErrApp(212, gtConcours(DGTree).sLIBL, Stad2Text(SELEJOUE(4, ii) & sTypeM, False), sNomEqui1, sNomEqui2), iWIDTH_MSG) = DialogResult.Yes Then
                            mbMatcCree = True
                            bCreLett = True
                            sIdMatc = db_NextID("MATCHS")
                            ' The type letter is quoted in the SQL while the stage is numeric.
                            db_Exec(DGTree, String.Format("insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD) values ({0},{1},{2},{3},'{4}',{5})", sIdMatc, gtConcours(DGTree).sID, db_FormatID(SELEJOUE(0, ii - 1)), db_FormatID(SELEJOUE(0, ii)), SELEJOUE(4, ii), sTypeM))

                            ' In cascade competitions, D matches of genre A or B create a letter
                            ' team in the linked cascade competition. Otherwise a "G" letter is
                            ' added when the next round after this one is "F" followed by
                            ' iTourFinaPoul.
                            If gtConcours(DGTree).eType = E_TypeConcours.eCascade Then
                                If (SELEJOUE(4, ii) = "D" AndAlso (gtConcours(DGTree).eGenr = E_GenrConcours.eA Or gtConcours(DGTree).eGenr = E_GenrConcours.eB)) Then
                                    Call FBOULE04_CreeLettBC(DGTree, sIdMatc, sTypeM)
                                End If
                            Else
                                If gtConcours(DGTree).iTourFinaPoul > 0 _
                                    AndAlso (String.Format("F{0}", gtConcours(DGTree).iTourFinaPoul) = TirageAutoTourSuivant(DGTree, String.Format("{0}{1}", SELEJOUE(4, ii), sTypeM))) Then
                                    CreerLettreMatch(DGTree, sIdMatc, "G")
                                End If
                            End If

                            ' The court, the match and any letter rows from FBOULE04_CreeLettBC
                            ' are committed together here.
                            Call GestionTerrain(DGTree, 2, sIdMatc)
                            db_Commit(DGTree)
                        End If
                    Else
                        ListMatchAdd(gtConcours(DGTree).sLIBL, Stad2Text(SELEJOUE(4, ii) & sTypeM, False), sNomEqui1, sNomEqui2, 0)
                    End If
                    ii = ii + 1
                End If
            Loop

            ' Refreshes the screen once when at least one pair match was confirmed.
            If bCreLett AndAlso fDescG(DGTree).CodeOuti = "FBOULE04" Then K_LanceAction(DGTree, E_Action.CUSTOM_1)

            ' Office entries are only processed with automatic drawing. Otherwise they simply
            ' wait.
            If gtConcours(DGTree).iTiraAuto <> 0 Then
                ' On s'occupe des matchs office
                iNbEqui = db_Select(DGTree, String.Format("{0}>={1}", sListEqui, sSelEquOffi), SELEJOUE)

                If iNbEqui > 0 Then
                    For ii = 0 To iNbEqui - 1
                        ' Round code for the office entry, type then stage, e.g. "D1".
                        sTypeM = SELEJOUE(4, ii) & SELEJOUE(1, ii)
                        sNomEqui1 = SELEJOUE(3, ii)
                        If SELEJOUE(5, ii) = "L" Then sNomEqui1 = String.Format("<c=OrangeRed>{0}</c>", sNomEqui1)

                        If Not bListMatch Then
                            If ErrQuestionBox(ErrApp(424, gtConcours(DGTree).sLIBL, sNomEqui1, Stad2Text(sTypeM)), iWIDTH_MSG) = DialogResult.Yes Then
                                bCreLett = True
                                ' The team is advanced through the automatic draw, and sTypeM then
                                ' becomes the round it moved into.
                                TirageAutoAddArray(db_FormatID(SELEJOUE(0, ii)), SELEJOUE(4, ii), SELEJOUE(1, ii))
                                TirageAutoArray(DGTree)
                                sTypeM = TirageAutoTourSuivant(DGTree, sTypeM)

                                ' When that round is the first final round after the pools, the
                                ' team is also copied into the competition returned by the SQL
                                ' from CalcNbRecupEquiRequ (genre A or B). The variables sIdNmEq1
                                ' and sSelEquOffi are reused for SQL text and IDs.
                                If ("F" & gtConcours(DGTree).iTourFinaPoul) = sTypeM Then
                                    sIdNmEq1 = If(gtConcours(DGTree).eGenr = E_GenrConcours.eA, "A", "B")
                                    sIdNmEq1 = CalcNbRecupEquiRequ(DGTree, 3, sIdNmEq1, sIdNmEq1)
                                    sIdNmEq1 = db_Select(DGTree, sIdNmEq1)
                                    ' IsID guards against an empty or invalid target, in which
                                    ' case no copy is made.
                                    If IsID(sIdNmEq1) Then
                                        sSelEquOffi = db_NextID("EQUIPE")
                                        iNumE = db_Select(DGTree, String.Format("select NUME from TIRSOR where TYPE='F' and STAD={0}
                                                             and ID_EQUI={1} and ID_CONCOURS={2}", gtConcours(DGTree).iTourFinaPoul, db_FormatID(SELEJOUE(0, ii)), gtConcours(DGTree).sID))
                                        ' The copy is qualified, not disqualified, and takes as
                                        ' its pool draw number its number in the F stage
                                        ' iTourFinaPoul.
                                        sIdNmEq1 = String.Format("insert into EQUIPE(ID,ID_CONCOURS,QUAL,DISQUALI,TIRAPOUL) values ({0},{1},'O','N',{2})", sSelEquOffi, db_FormatID(sIdNmEq1), iNumE)
                                        db_Exec(DGTree, sIdNmEq1)
                                        CopieEquipe(DGTree, SELEJOUE(0, ii), sSelEquOffi)
                                        db_Commit(DGTree)
                                    End If
                                End If
                            End If
                        Else
                            ListMatchAdd(gtConcours(DGTree).sLIBL, Trad("Office"), sNomEqui1, "", 0)
                        End If
                    Next
                    ' CUSTOM_2 runs after the office loop whenever office rows existed, in both
                    ' modes.
                    If fDescG(DGTree).CodeOuti = "FBOULE04" Then K_LanceAction(DGTree, E_Action.CUSTOM_2)
                End If
            End If

            If Not bListMatch Then
                ' Message 213 appears only outside list mode, on the FBOULE04 screen, when nothing
                ' was created.
                If Not bCreLett And fDescG(DGTree).CodeOuti = "FBOULE04" Then
                    ErrBox(ErrApp(213, gtConcours(DGTree).sLIBL), E_IconErreur.ICON_EXCLAMATION, iWIDTH_MSG)
                End If

                ' For genre B elimination competitions with bRecupEquipe, counts non-disqualified
                ' teams that have no pool draw and no received 'P' letter, and reports that count
                ' with message 462.
                If ((gtConcours(DGTree).eGenr = E_GenrConcours.eB And gtConcours(DGTree).bRecupEquipe) And gtConcours(DGTree).eType = E_TypeConcours.eElimDirecte) Then
                    sSelEquOffi = String.Format("EQUIPE E where e.DISQUALI='N' and e.ID_CONCOURS={0} and e.TIRAPOUL is null
                      and not exists (select 1 from JOUNLI J,LETTRE L where l.RECU='P' and l.ID_JNLI=j.ID and j.ID_EQUI=e.ID and j.ID_CONCOURS=e.ID_CONCOURS)", gtConcours(DGTree).sID)
                    iNbEqui = db_SelectCount(DGTree, sSelEquOffi)
                    If iNbEqui > 0 Then ErrBox(ErrApp(462, gtConcours(DGTree).sLIBL, iNbEqui.ToString), E_IconErreur.ICON_INFORMATION)
                End If
            End If


        Catch ex As Exception
            ' Rolls back uncommitted work. Earlier commits stay.
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, "FBOULE04_btnCreerMatch", ex)
        Finally
            ' CUSTOM_3 runs on every exit, including after errors, except when the driving context
            ' is FTERRA04.
            If fDescG(DGTree).CodeOuti <> "FTERRA04" Then K_LanceAction(DGTree, E_Action.CUSTOM_3)
            If mbOrigTerrains Then jaug.ActValue(miOrigTerrains) = 0
        End Try
    End Sub

    ''' <summary>
    ''' Builds a mixed letter team in the linked cascade competition from the two teams of a D
    ''' match. The team is named "team1 contre team2", gets the next letter after the highest letter
    ''' used there, a player row, a 'P' letter tied to the match and, for stage 2, a D draw entry.
    ''' It does not commit: the caller's commit covers it, even when an error here was only logged.
    ''' </summary>
    Private Sub FBOULE04_CreeLettBC(ByVal DGTree As Integer, ByVal sIDMatch As String, ByVal sStad As String)
        Dim sSQL As String
        Dim sIDEquiC As String
        Dim sIDEquiN As String
        Dim sLetre As String

        Try
            ' Linked competition whose genre is not A and whose type is CASCADE, found through
            ' ID_CONCLIEA pointing at the current competition.
            sSQL = String.Format("select C.ID from NOMENC N1,NOMENC N2,CONCOU C where N1.NOME<>'A' and N1.TYPO='GENRCONCOU'
                  and N2.NOME='CASCADE' and N2.TYPO='TYPECONCOU' and N1.ID=C.ID_GENR and N2.ID=C.ID_TYPE and C.ID_CONCLIEA={0}", gtConcours(DGTree).sID)

            sIDEquiC = db_FormatID(db_Select(DGTree, sSQL))

            ' Single-character letters get a leading space so that MAX orders by length first: "
            ' A", " Z" and "AB" give "AB", then TRIM removes the space again.
            sSQL = String.Format("select trim(max(iif(len(L.LETT)=1,' '&L.LETT,L.LETT))) from LETTRE L,JOUNLI J,EQUIPE E
                  where L.ID_JNLI=J.ID and J.ID_EQUI=E.ID and E.ID_CONCOURS={0}", sIDEquiC)

            sLetre = db_Select(DGTree, sSQL)
            sLetre = ProchLettre(sLetre)

            ' The new team ID is also used as the ID of its JOUNLI and LETTRE rows.
            sIDEquiN = db_NextID("EQUIPE")
            ' The name combines the two current team names from the match, and NOM_JOUE adds the
            ' letter.
            sSQL = String.Format("insert into EQUIPE(ID,ID_CONCOURS,MITI,QUAL,CHEFEQUI,NOM_JOUE) 
                  select {0},{1},'O','O',E1.CHEFEQUI&' {2} '&E2.CHEFEQUI
                         ,'Lettre {3} '&E1.CHEFEQUI&' {4} '&E2.CHEFEQUI
                  from EQUIPE E1,EQUIPE E2,MATCHS M 
                  where E1.ID=M.ID_EQU1 and E2.ID=M.ID_EQU2 and M.ID={5}", sIDEquiN, sIDEquiC, Trad("contre"), sLetre, Trad("contre"), sIDMatch)
            db_Exec(DGTree, sSQL)

            ' Only a stage-2 match gets the draw entry, as D stage 1 number 0.
            If Val(sStad) = 2 Then
                ' On crée un TIRAGE D pour le match de A
                sSQL = db_NextID("TIRSOR")
                db_Exec(DGTree, String.Format("insert into TIRSOR (ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) values ({0},{1},{2},'D',1,0)", sSQL, sIDEquiC, sIDEquiN))
            End If

            ' The player row takes the letter name with "(P)" and the team's CHEFEQUI as first
            ' name.
            sSQL = String.Format("insert into JOUNLI(ID,ID_EQUI,NOM,PREN,ID_CONCOURS) select {0},{1},'Lettre {2} (P)',CHEFEQUI,{3} from EQUIPE where ID={4}", sIDEquiN, sIDEquiN, sLetre, sIDEquiC, sIDEquiN)
            db_Exec(DGTree, sSQL)

            ' RECU='P' on the letter, with the match it came from in ID_MATC.
            sSQL = String.Format("insert into LETTRE(ID,ID_JNLI,ID_MATC,LETT,RECU) values ({0},{1},{2},'{3}','P')", sIDEquiN, sIDEquiN, sIDMatch, sLetre)
            db_Exec(DGTree, sSQL)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "FBOULE04_CreeLettBC", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Creates group matches (type 'G') by copying rows of the precomputed MATGRO schedule, one
    ''' group at a time. Rounds that have the wrong number of matches are offered for completion
    ''' first. Only when every match of the group is scored can the user pick a round not yet
    ''' created.
    ''' </summary>
    Public Sub FBOULE10_btnCreerMatch(ByVal DGTree As Integer)
        Dim sIdM(,) As String
        Dim sNumT As String
        Dim SELEJOUE(,) As String
        Dim SELEMATC(,) As String
        Dim ii As Integer
        Dim iModEqui As Integer
        Dim sSELEJOUE As String

        Try
            If Not mbOrigTerrains Then
                jaug = New FJAUGE01(DGTree)
                jaug.NbJauges = 1
                jaug.Libelle = Trad("Création des matchs de groupe")
            End If

            Call mdlBoulesTerrains.LoadTerrains(DGTree)

            ' Expected matches per round and group: int((NBREPOUL3+1)/2). NBREPOUL3 = 5 gives 3,
            ' NBREPOUL3 = 4 gives int(2.5) = 2.
            sSELEJOUE = "select int((NBREPOUL3+1) / 2) from CONCOU where ID=" & BoulesNet.mdlBoulesTerrains.gtConcours(DGTree).sID
            iModEqui = db_Select(DGTree, sSELEJOUE)

            ' Group numbers in order. Each iteration handles one group.
            sSELEJOUE = String.Format("select NUME from POULES where ID_CONCOURS={0} order by NUME", gtConcours(DGTree).sID)

            ii = db_Select(DGTree, sSELEJOUE, SELEJOUE)
            jaug.ActValue(miOrigTerrains) = ii

            For iCpt = 0 To ii - 1
                jaug.ActValue(miOrigTerrains) = iCpt

                ' On recherche les tours pour lequels il n'y a pas le bon nombre de matchs
                sSELEJOUE = String.Format("select M.STAD,'{0} n° '&M.STAD from MATCHS M,POUEQU PE,POULES P
                     where M.ID_EQU1=PE.ID_EQUI and M.TYPE='G' and M.ID_CONCOURS=PE.ID_CONCOURS
                     and P.NUME={1} and PE.ID_POUL=P.ID 
                     and P.ID_CONCOURS={2} and PE.ID_CONCOURS=P.ID_CONCOURS
                     group by M.STAD having count(1)<>{3} order by M.STAD", Trad("Tour"), SELEJOUE(0, iCpt), gtConcours(DGTree).sID, iModEqui)
                ' Rounds of this group whose 'G' match count differs from the expected number.
                ' Column 0 is the round, column 1 its label for the combo.
                If db_Select(DGTree, sSELEJOUE, sIdM) > 0 Then
                    ' The question box shows a combo of those rounds, preselected on the first.
                    ' The chosen value is read back from ValueBox after the answer.
                    ErrMsg.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmComboBox
                    ErrMsg.Combo = sIdM
                    ErrMsg.BoxVisi = True
                    ErrMsg.ValueBox = sIdM(1, 0)
                    ' The two buttons are OK and Annuler. Only OK continues.
                    If ErrQuestionBox(ErrApp(414, gtConcours(DGTree).sLIBL, SELEJOUE(0, iCpt)), "OK", Trad("Annuler"), "", iWIDTH_MSG) = DialogResult.Yes Then
                        sNumT = ErrMsg.ValueBox
                        ' An empty choice does nothing for this group.
                        If sNumT.Length > 0 Then
                            ' Génération des matchs manquants non forfaits
                            sSELEJOUE = String.Format("select (select E.CHEFEQUI from EQUIPE E where E.ID_CONCOURS=P.ID_CONCOURS and E.ID=M.ID_EQU1)
                                    ,(select E.CHEFEQUI from EQUIPE E where E.ID_CONCOURS=P.ID_CONCOURS and E.ID=M.ID_EQU2),M.ID
                              from MATGRO M,POUEQU PE,POULES P
                              where M.STAD={0} and M.ID_EQU1=PE.ID_EQUI and M.ID_CONCOURS=PE.ID_CONCOURS
                              and P.NUME={1} and PE.ID_POUL=P.ID and PE.ID_CONCOURS=P.ID_CONCOURS and P.ID_CONCOURS={2}
                              and not exists (select 1 from MATCHS M2 where M2.TYPE='G' and M2.STAD=M.STAD and M2.ID_CONCOURS=M.ID_CONCOURS and M2.ID_EQU1=M.ID_EQU1)", sNumT, SELEJOUE(0, iCpt), gtConcours(DGTree).sID)
                            ' Scheduled MATGRO matches of the chosen round in this group whose
                            ' first team has no match in that round yet: team 1 name, team 2 name,
                            ' MATGRO ID.
                            db_Select(DGTree, sSELEJOUE, SELEMATC)
                            ' An empty result leaves SELEMATC Nothing, so the loop is skipped.
                            If SELEMATC IsNot Nothing Then
                                jaug.ActValue(miOrigTerrains) = SELEMATC.GetLength(1)
                                For iMatc = 0 To SELEMATC.GetLength(1) - 1
                                    jaug.ActValue(miOrigTerrains) = iMatc
                                    ' An empty second name means the group has a single player for
                                    ' this slot. The match is then copied pre-scored 13-7 with no
                                    ' opponent and no court.
                                    If SELEMATC(1, iMatc).Length = 0 Then
                                        ' Cas où il y a qu'un seul joueur inscrit dans un groupe
                                        If ErrQuestionBox(ErrApp(436, gtConcours(DGTree).sLIBL, SELEJOUE(0, iCpt), Stad2Text("G" & sNumT, False), SELEMATC(0, iMatc), SELEMATC(1, iMatc)), iWIDTH_MSG) = DialogResult.Yes Then
                                            ' The MATGRO ID is reused as the MATCHS ID, so the
                                            ' schedule row and the created match share an
                                            ' identifier.
                                            sSELEJOUE = String.Format("insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,TYPE,STAD,SCOR1,SCOR2)
                                          select M.ID,M.ID_CONCOURS,M.ID_EQU1,'G',M.STAD,13,7 from MATGRO M
                                          where M.ID_CONCOURS={0}
                                          and M.ID={1}", gtConcours(DGTree).sID, db_FormatID(SELEMATC(2, iMatc)))
                                            ' The refresh only runs when a row was actually
                                            ' inserted and the group screen is active.
                                            If db_Exec(DGTree, sSELEJOUE) > 0 AndAlso fDescG(DGTree).CodeOuti = "FBOULE10" Then
                                                K_LanceAction(DGTree, E_Action.CUSTOM_1)
                                            End If
                                            db_Commit(DGTree)
                                        End If
                                    Else
                                        ' The court offer uses the round code "G" followed by the
                                        ' round number.
                                        GestionTerrain(DGTree, 1, "G" & sNumT)
                                        If ErrQuestionBox(ErrApp(434, gtConcours(DGTree).sLIBL, Stad2Text("G" & sNumT, False), SELEMATC(0, iMatc), SELEMATC(1, iMatc), SELEJOUE(0, iCpt)), iWIDTH_MSG) = DialogResult.Yes Then
                                            mbMatcCree = True
                                            sSELEJOUE = String.Format("insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD)
                                          select M.ID,M.ID_CONCOURS,M.ID_EQU1,M.ID_EQU2,'G',M.STAD from MATGRO M
                                          where M.ID_CONCOURS={0}
                                          and M.ID={1}", gtConcours(DGTree).sID, db_FormatID(SELEMATC(2, iMatc)))
                                            db_Exec(DGTree, sSELEJOUE)
                                            GestionTerrain(DGTree, 2, db_FormatID(SELEMATC(2, iMatc)))
                                            db_Commit(DGTree)
                                        End If
                                    End If
                                Next iMatc
                            End If
                            ' One refresh per group after its round was processed.
                            If fDescG(DGTree).CodeOuti = "FBOULE10" Then K_LanceAction(DGTree, E_Action.CUSTOM_2)
                        End If
                    End If
                Else
                    ' Création du tour suivant
                    sSELEJOUE = String.Format("select count(1) from MATCHS M,POUEQU PE,POULES P where M.ID_EQU1=PE.ID_EQUI and M.TYPE='G' and M.ID_CONCOURS=PE.ID_CONCOURS
                        and P.NUME={0} and PE.ID_POUL=P.ID and PE.ID_CONCOURS=P.ID_CONCOURS and P.ID_CONCOURS={1} and (M.SCOR1 is null or M.SCOR2 is null)", SELEJOUE(0, iCpt), gtConcours(DGTree).sID)
                    ' Counts unscored group matches. "0" means every created match is played, and
                    ' only then are new rounds offered.
                    sNumT = db_Select(DGTree, sSELEJOUE)
                    If sNumT = "0" Then
                        ' Tous les matchs concernés ont été joués
                        sSELEJOUE = String.Format("select distinct M.STAD,'{0} n° '&M.STAD from MATGRO M,POUEQU PE,POULES P
                           where M.ID_EQU1=PE.ID_EQUI and M.ID_CONCOURS=PE.ID_CONCOURS
                           and P.NUME={1} and PE.ID_POUL=P.ID and PE.ID_CONCOURS=P.ID_CONCOURS and P.ID_CONCOURS={2}
                           and not exists (select 1 from MATCHS M2 where M2.ID_EQU1=M.ID_EQU1 and M2.TYPE='G' and M2.STAD=M.STAD and M2.ID_CONCOURS=M.ID_CONCOURS)
                           order by M.STAD", Trad("Tour"), SELEJOUE(0, iCpt), gtConcours(DGTree).sID)
                        If db_Select(DGTree, sSELEJOUE, sIdM) > 0 Then
                            ErrMsg.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmComboBox
                            ErrMsg.Combo = sIdM
                            ErrMsg.BoxVisi = True
                            ErrMsg.ValueBox = sIdM(1, 0)
                            If ErrQuestionBox(ErrApp(415, gtConcours(DGTree).sLIBL, SELEJOUE(0, iCpt)), "OK", Trad("Annuler"), "", iWIDTH_MSG) = DialogResult.Yes Then
                                sNumT = ErrMsg.ValueBox
                                If sNumT.Length > 0 Then
                                    ' The whole chosen round is read again, with no check for
                                    ' existing matches, because these rounds had no matches when
                                    ' they were listed.
                                    sSELEJOUE = String.Format("select (select E.CHEFEQUI from EQUIPE E where E.ID_CONCOURS=P.ID_CONCOURS and E.ID=M.ID_EQU1)
                                          ,(select E.CHEFEQUI from EQUIPE E where E.ID_CONCOURS=P.ID_CONCOURS and E.ID=M.ID_EQU2),M.ID
                                    from MATGRO M,POUEQU PE,POULES P
                                    where M.STAD={0} and M.ID_EQU1=PE.ID_EQUI and M.ID_CONCOURS=PE.ID_CONCOURS
                                    and P.NUME={1} and PE.ID_POUL=P.ID and PE.ID_CONCOURS=P.ID_CONCOURS and P.ID_CONCOURS={2}", sNumT, SELEJOUE(0, iCpt), gtConcours(DGTree).sID)
                                    db_Select(DGTree, sSELEJOUE, SELEMATC)
                                    jaug.ActValue(miOrigTerrains) = SELEMATC.GetLength(1)
                                    For iMatc = 0 To SELEMATC.GetLength(1) - 1
                                        jaug.ActValue(miOrigTerrains) = iMatc
                                        If SELEMATC(1, iMatc).Length = 0 Then
                                            ' Cas où il y a qu'un seul joueur inscrit dans un groupe
                                            If ErrQuestionBox(ErrApp(436, gtConcours(DGTree).sLIBL, SELEJOUE(0, iCpt), Stad2Text("G" & sNumT, False), SELEMATC(0, iMatc), SELEMATC(1, iMatc)), iWIDTH_MSG) = DialogResult.Yes Then
                                                sSELEJOUE = String.Format("insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,TYPE,STAD,SCOR1,SCOR2)
                                             select M.ID,M.ID_CONCOURS,M.ID_EQU1,'G',M.STAD,13,7 from MATGRO M
                                             where M.ID_CONCOURS={0}
                                             and M.ID={1}", gtConcours(DGTree).sID, db_FormatID(SELEMATC(2, iMatc)))
                                                If db_Exec(DGTree, sSELEJOUE) > 0 AndAlso fDescG(DGTree).CodeOuti = "FBOULE10" Then
                                                    K_LanceAction(DGTree, E_Action.CUSTOM_1)
                                                End If
                                                db_Commit(DGTree)
                                            End If
                                        Else
                                            GestionTerrain(DGTree, 1, "G" & sNumT)
                                            If ErrQuestionBox(ErrApp(434, gtConcours(DGTree).sLIBL, Stad2Text("G" & sNumT, False), SELEMATC(0, iMatc), SELEMATC(1, iMatc), SELEJOUE(0, iCpt)), iWIDTH_MSG) = DialogResult.Yes Then
                                                mbMatcCree = True
                                                sSELEJOUE = String.Format("insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD)
                                             select M.ID,M.ID_CONCOURS,M.ID_EQU1,M.ID_EQU2,'G',M.STAD from MATGRO M
                                             where M.ID_CONCOURS={0}
                                             and M.ID={1}", gtConcours(DGTree).sID, db_FormatID(SELEMATC(2, iMatc)))
                                                db_Exec(DGTree, sSELEJOUE)
                                                GestionTerrain(DGTree, 2, db_FormatID(SELEMATC(2, iMatc)))
                                                db_Commit(DGTree)
                                            End If
                                        End If
                                    Next iMatc
                                    If fDescG(DGTree).CodeOuti = "FBOULE10" Then K_LanceAction(DGTree, E_Action.CUSTOM_2)
                                End If
                            End If
                        End If
                    End If
                End If
            Next iCpt
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "FBOULE10_btnCreerMatch", ex)
        Finally
            ' Hides the message box input on every exit so the combo does not carry over to later
            ' questions.
            ErrMsg.BoxVisi = False
            If Not mbOrigTerrains Then
                If jaug IsNot Nothing Then
                    jaug.Close()
                    jaug = Nothing
                End If
            Else
                jaug.ActValue(miOrigTerrains) = 0
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes the ranking without final rounds for a competition that is not finished: everything
    ''' is cleared, then non-disqualified entries ('N' in column 0) are numbered 1, 2, ... in array
    ''' order, then disqualified ones ('O') continue the count. Rows N, O, N give 1 and 2 to the N
    ''' rows and 3 to the O row. The array is indexed (row, column).
    ''' </summary>
    Public Sub FBOULE10_ClassSansToursFinaux(ByVal DGTree As Integer, ByRef sClas As Object(,))
        Dim ii As Integer

        ' A finished competition (bTerm) keeps its stored ranking untouched.
        If Not gtConcours(DGTree).bTerm Then
            Try
                ' Mise à null du classement
                db_Exec(DGTree, String.Format("update EQUIPE set CLASSANSTOURFINA=NULL where ID_CONCOURS={0}", gtConcours(DGTree).sID))

                ii = 1

                For iCpt = 0 To sClas.GetUpperBound(0)
                    If sClas(iCpt, 0).ToString = "N" Then
                        db_Exec(DGTree, String.Format("update EQUIPE set CLASSANSTOURFINA={0} where DISQUALI='N' and ID_CONCOURS={1} and ID={2}", ii, gtConcours(DGTree).sID, db_FormatID(sClas(iCpt, 1).ToString)))
                        ii += 1
                    End If
                Next iCpt

                For iCpt = 0 To sClas.GetUpperBound(0)
                    If sClas(iCpt, 0).ToString = "O" Then
                        db_Exec(DGTree, String.Format("update EQUIPE set CLASSANSTOURFINA={0} where DISQUALI='O' and ID_CONCOURS={1} and ID={2}", ii, gtConcours(DGTree).sID, db_FormatID(sClas(iCpt, 1).ToString)))
                        ii += 1
                    End If
                Next iCpt

                db_Commit(DGTree)
            Catch ex As Exception
                db_Rollback(DGTree)
                ErrEmpile(NOM_MODULE, "FBOULE10_ClassSansToursFinaux", ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Starts a Swiss-system creation. If Swiss matches exist and every round is complete, the
    ''' ranking is recomputed over all rounds and the next round is drawn, then the pending matches
    ''' of the current draw are offered.
    ''' </summary>
    Private Sub FBOULE15_CreerMatch(ByVal DGTree As Integer, ByVal bListMatch As Boolean)
        Dim sSQL As String

        Try
            sSQL = String.Format("MATCHS where TYPE='S' and ID_CONCOURS={0}", gtConcours(DGTree).sID)

            ' The test result is empty or "0" when no round is incomplete. "0" & result reads as 0
            ' in both cases.
            If db_SelectCount(DGTree, sSQL) > 0 AndAlso CInt("0" & FBOULE15_TestToursComplets(DGTree, 0)) = 0 Then
                ' "255" is only used as the upper bound of STAD<= in the ranking query, so all
                ' stages count. Nothing is passed for the spread.
                Call FBOULE15_Classement(DGTree, True, "255", Nothing)
                Call FBOULE15_ProcTour(DGTree)
            End If
            Call FBOULE15_btnCreerMatch(DGTree, bListMatch)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "FBOULE15_CreerMatch", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the lowest Swiss stage that is not complete, or an empty string. A stage is
    ''' incomplete when the number of team appearances in its scored matches differs from iNbEqui,
    ''' or when it has only unscored matches. With 8 teams and 3 scored matches in stage 2, the
    ''' count is 6 ≠ 8, so "2".
    ''' </summary>
    Private Function FBOULE15_TestToursComplets(ByVal DGTree As Integer, ByVal iNbEqui As Integer) As String
        Dim sSQL As String

        ' 0 means "count the teams with a pool draw number".
        If iNbEqui = 0 Then
            sSQL = String.Format("EQUIPE where TIRAPOUL is not null and ID_CONCOURS={0}", gtConcours(DGTree).sID)
            iNbEqui = db_SelectCount(DGTree, sSQL)
        End If

        ' Each team of a scored match yields one joined row, so a complete round of 8 teams gives
        ' 8 rows. A one-team office or forfeit match counts one.
        sSQL = String.Format("select min(STAD) from (
                  select M.STAD from EQUIPE E,MATCHS M 
                  where M.SCOR1 is not null and M.SCOR2 is not null and (M.ID_EQU1=E.ID or M.ID_EQU2=E.ID)
                  and M.TYPE='S' and M.ID_CONCOURS=E.ID_CONCOURS and E.ID_CONCOURS={0}
                  group by M.STAD 
                  having count(1)<>{1}
              union
                  select M.STAD from EQUIPE E,MATCHS M 
                  where (M.SCOR1 is null or M.SCOR2 is null) and (M.ID_EQU1=E.ID or M.ID_EQU2=E.ID)
                  and M.TYPE='S' and M.ID_CONCOURS=E.ID_CONCOURS and E.ID_CONCOURS={2}
                  and M.STAD not in (
                      select M.STAD from EQUIPE E,MATCHS M 
                      where M.SCOR1 is not null and M.SCOR2 is not null and (M.ID_EQU1=E.ID or M.ID_EQU2=E.ID)
                      and M.TYPE='S' and M.ID_CONCOURS=E.ID_CONCOURS and E.ID_CONCOURS={3}
                      group by M.STAD 
                      having count(1)<>{4}
                     )
                  group by M.STAD
              )", gtConcours(DGTree).sID, iNbEqui, gtConcours(DGTree).sID, gtConcours(DGTree).sID, iNbEqui)

        ' Returned as text. Callers prefix "0" to read an empty result as 0.
        Return db_Select(DGTree, sSQL)
    End Function

    ''' <summary>
    ''' Offers the matches of the current Swiss draw. Paired numbers n and n+1 become normal
    ''' matches, the highest odd number among non-forfeit teams gets an office match, and
    ''' disqualified (forfeit) teams each get a 0-13 one-team match. Nothing is offered when the
    ''' current round already has all its matches.
    ''' </summary>
    Public Sub FBOULE15_btnCreerMatch(ByVal DGTree As Integer, ByVal bListMatch As Boolean)
        Dim sSQL As String
        Dim iNumE As Integer
        Dim sStad As String
        Dim SELEJOUE(,) As String
        Dim ii As Integer
        Dim bCreLett As Boolean = False
        Dim bCreMatc As Boolean = False
        Dim iNbEquiInit As Integer = 0
        Dim iNumeMaxQualifie As Integer = 0

        Try
            ' Teams with a pool draw number are the ones expected in every round.
            sSQL = String.Format("EQUIPE where TIRAPOUL is not null and ID_CONCOURS={0}", gtConcours(DGTree).sID)
            Dim iNbEqui = db_SelectCount(DGTree, sSQL)

            sStad = FBOULE15_TestToursComplets(DGTree, iNbEqui)
            ' "0" & sStad is compared as a number, so an empty result counts as 0, meaning every
            ' round is complete. The matches of the next round (1 when no Swiss match exists) are
            ' then created from its draw.
            If 0 & sStad = 0 Then
                ' On vient de terminer le dernier tour
                ' On regarde s'il y a deux équipes qui doivent être qualifiés
                sSQL = String.Format("select max(STAD)+1 from MATCHS where TYPE='S' and ID_CONCOURS={0}", gtConcours(DGTree).sID)
                ' Next stage after the highest existing Swiss match. With none, "1".
                sStad = db_Select(DGTree, sSQL)
                If sStad.Length = 0 Then sStad = "1"
                ii = 0
            Else
                ' Counts team appearances in the incomplete stage. When every team already
                ' appears, the round only waits for scores and ii = 1 stops creation.
                sSQL = String.Format("EQUIPE E,MATCHS M where (M.ID_EQU1=E.ID or M.ID_EQU2=E.ID)
                     and M.TYPE='S' and M.ID_CONCOURS=E.ID_CONCOURS and E.ID_CONCOURS={0}
                     and M.STAD={1}", gtConcours(DGTree).sID, sStad)
                ii = db_SelectCount(DGTree, sSQL)
                If ii = iNbEqui Then
                    ' On vient de terminer le tour en cours
                    ii = 1
                    If fDescG(DGTree).CodeOuti = "FBOULE15" Then ErrBox(ErrApp(213, gtConcours(DGTree).sLIBL), E_IconErreur.ICON_EXCLAMATION, iWIDTH_MSG)
                Else
                    ' On travaille sur le tour en cours jusqu'au bout
                    ii = 0
                End If
            End If

            ' ii = 0 means there are still draw entries to turn into matches.
            If ii = 0 Then
                ' Draw entries of the stage without a match yet, by number: 0 ID, 1 stage, 2
                ' number, 3 name, 4 DISQUALI.
                sSQL = String.Format("select E.ID,T.STAD,T.NUME,E.CHEFEQUI,E.DISQUALI from EQUIPE E,TIRSOR T
                     where not exists (select 'x' from MATCHS M2
                                       where (M2.ID_EQU1=E.ID or M2.ID_EQU2=E.ID)
                                       and M2.STAD=T.STAD and M2.TYPE='S' and M2.ID_CONCOURS=T.ID_CONCOURS)
                     and E.ID=T.ID_EQUI and T.NUME>0 and T.TYPE='S'
                     and T.ID_CONCOURS={0}
                     and T.STAD={1}
                     order by T.NUME", gtConcours(DGTree).sID, sStad)
                iNbEquiInit = db_Select(DGTree, sSQL, SELEJOUE)

                ' The highest draw number among non-disqualified teams. When it is odd, as 7 is
                ' for 7 teams, that number has no partner and gets the office match. When it is
                ' even, iNumeMaxQualifie stays 0 and no office match is made.
                sSQL = String.Format("select max(T.NUME) from EQUIPE E,TIRSOR T
                     where E.DISQUALI='N'
                     and E.ID=T.ID_EQUI and T.NUME>0 and T.TYPE='S' and T.STAD={0}
                     and T.ID_CONCOURS={1}", sStad, gtConcours(DGTree).sID)
                sSQL = db_Select(DGTree, sSQL)
                If Val(sSQL) Mod 2 > 0 Then iNumeMaxQualifie = Val(sSQL)

                If mbOrigTerrains Then jaug.ActValue(miOrigTerrains) = iNbEquiInit

                ii = 0

                Do While ii < iNbEquiInit
                    If mbOrigTerrains Then jaug.ActValue(miOrigTerrains) = ii
                    ' Only non-disqualified rows start or join a pair. Disqualified rows are
                    ' handled in the forfeit loop below.
                    If SELEJOUE(4, ii) = "N" Then
                        iNumE = SELEJOUE(2, ii)
                        ' Skips even numbers as in the other draws. iNumE is only updated from
                        ' non-disqualified rows.
                        Do While ii + 1 < iNbEquiInit And iNumE Mod 2 = 0
                            ii += 1
                            If SELEJOUE(4, ii) = "N" Then iNumE = SELEJOUE(2, ii)
                        Loop

                        sStad = SELEJOUE(1, ii)

                        If iNumE = iNumeMaxQualifie Then
                            If Not bListMatch Then
                                ' C'est le match de l'office
                                If ErrQuestionBox(ErrApp(435, gtConcours(DGTree).sLIBL, SELEJOUE(3, ii)), iWIDTH_MSG) = DialogResult.Yes Then
                                    ' The office match is a one-team Swiss match stored won 13-7.
                                    sSQL = String.Format("insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,TYPE,STAD,SCOR1,SCOR2) values ({0},{1},{2},'S',{3},13,7)", db_NextID("MATCHS"), gtConcours(DGTree).sID, db_FormatID(SELEJOUE(0, ii)), sStad)
                                    db_Exec(DGTree, sSQL)
                                    db_Commit(DGTree)
                                    bCreLett = True
                                    bCreMatc = True
                                End If
                            Else
                                ListMatchAdd(gtConcours(DGTree).sLIBL, "Office", SELEJOUE(3, ii), "", 0)
                            End If
                            ii += 1
                        Else
                            ii += 1
                            ' The partner must be in the same stage, hold number n+1 and not be
                            ' disqualified.
                            If ii < iNbEquiInit AndAlso SELEJOUE(1, ii) = sStad AndAlso (SELEJOUE(2, ii) = iNumE + 1 And SELEJOUE(4, ii) = "N") Then
                                ' Stage label "1er" for the first round, otherwise the "[X]ème"
                                ' text with the stage number substituted.
                                Dim sStadX As String = If(Val(sStad) = 1, Trad("1er"), Trad("[X]ème").Replace("[X]", sStad))
                                If Not bListMatch Then
                                    GestionTerrain(DGTree, 1, sStad)
                                    If ErrQuestionBox(ErrApp(251, gtConcours(DGTree).sLIBL, sStadX, SELEJOUE(3, ii - 1), SELEJOUE(3, ii)), iWIDTH_MSG) = DialogResult.Yes Then
                                        mbMatcCree = True
                                        bCreLett = True
                                        sSQL = db_NextID("MATCHS")
                                        db_Exec(DGTree, String.Format("insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD) values ({0},{1},{2},{3},'S',{4})", sSQL, gtConcours(DGTree).sID, db_FormatID(SELEJOUE(0, ii - 1)), db_FormatID(SELEJOUE(0, ii)), sStad))
                                        GestionTerrain(DGTree, 2, sSQL)
                                        db_Commit(DGTree)
                                        bCreMatc = True
                                    End If
                                Else
                                    ListMatchAdd(gtConcours(DGTree).sLIBL, sStadX, SELEJOUE(3, ii - 1), SELEJOUE(3, ii), 0)
                                End If
                                ii = ii + 1
                            End If
                        End If
                    Else
                        ' Dans cette configuration de l'épreuve en système Suisse,
                        ' les Forfaits ne sont jamais mis en opposition
                        ii = ii + 1
                    End If
                Loop

                ' Each disqualified entry gets a one-team match scored 0-13, so forfeits count as
                ' played losses in the round. sStad still holds the stage of this draw.
                For ii = 0 To iNbEquiInit - 1
                    If SELEJOUE(4, ii) = "O" Then
                        If Not bListMatch Then
                            ' C'est un match de Forfait
                            If ErrQuestionBox(ErrApp(437, gtConcours(DGTree).sLIBL, SELEJOUE(3, ii)), iWIDTH_MSG) = DialogResult.Yes Then
                                sSQL = String.Format("insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,TYPE,STAD,SCOR1,SCOR2) values ({0},{1},{2},'S',{3},0,13)", db_NextID("MATCHS"), gtConcours(DGTree).sID, db_FormatID(SELEJOUE(0, ii)), sStad)
                                db_Exec(DGTree, sSQL)
                                db_Commit(DGTree)
                                bCreLett = True
                                bCreMatc = True
                            End If
                        Else
                            ListMatchAdd(gtConcours(DGTree).sLIBL, "<c=RED>Forfait</c>", SELEJOUE(3, ii), "", 0)
                        End If
                    End If
                Next ii

                ' On the Swiss screen: CUSTOM_1, plus CUSTOM_2 when a match was created, otherwise
                ' message 213.
                If Not bListMatch AndAlso fDescG(DGTree).CodeOuti = "FBOULE15" Then
                    If bCreMatc Then
                        K_LanceAction(DGTree, E_Action.CUSTOM_1)
                        If bCreLett Then K_LanceAction(DGTree, E_Action.CUSTOM_2)
                    Else
                        ErrBox(ErrApp(213, gtConcours(DGTree).sLIBL), E_IconErreur.ICON_EXCLAMATION, iWIDTH_MSG)
                    End If
                End If
            End If

        Catch ex As Exception
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, "FBOULE15_btnCreerMatch", ex)
        Finally
            If mbOrigTerrains Then jaug.ActValue(miOrigTerrains) = 0
        End Try
    End Sub

    ''' <summary>
    ''' Computes the Swiss ranking up to stage sTour. Columns: name, wins (MG), Buchholz (BH),
    ''' second-level Buchholz (BHr), point difference (GOAL), group draw, DISQUALI and ID, sorted on
    ''' the first five descending then name. On the Swiss screen it blanks unneeded tie-breaks and
    ''' fills the spread. With bMAJClass it stores the order as CLASSANSTOURFINA.
    ''' </summary>
    Public Sub FBOULE15_Classement(ByVal DGTree As Integer, ByVal bMAJClass As Boolean, ByVal sTour As String, ByVal sprd As FarPoint.Win.Spread.FpSpread)
        Dim sSel1 As String
        Dim sSel2 As String
        Dim SELECL(,) As String
        Dim iNbEqui As Integer
        Dim sSQL As String

        Try
            ' The spread is only used when the Swiss screen is the active context, so callers may
            ' pass Nothing elsewhere.
            If fDescG(DGTree).CodeOuti = "FBOULE15" Then sprd.ActiveSheet.RowCount = 0

            sSQL = String.Format("select BUCHHOLZ from CONCOU where ID={0}", gtConcours(DGTree).sID)
            sSQL = db_Select(DGTree, sSQL)
            ' Buchholz columns are computed only when db_FmtCheck accepts the competition's
            ' BUCHHOLZ value. Otherwise both are NULL and do not affect the order.
            If mdlMiniGene.db_FmtCheck(sSQL) Then
                ' BH counts, over the team's scored matches up to sTour, the scored wins of each
                ' opponent. The opponent is whichever side of M is not Z.
                sSel1 = String.Format("(select count(1) from V_MATCHS M2,MATCHS M
                     where M2.SCOR_G is not null and M2.SCOR_P is not null and M2.STAD<={0} and M2.TYPE='S'
                     and M2.ID_EQUI_G=iif(M.ID_EQU1=Z.ID,M.ID_EQU2,M.ID_EQU1) and M2.ID_CONCOURS={1}
                     and M.STAD<={2} and M.TYPE='S' and M.SCOR1 is not null and M.SCOR2 is not null
                     and (M.ID_EQU1=Z.ID or M.ID_EQU2=Z.ID) and M.ID_CONCOURS={3})", sTour, gtConcours(DGTree).sID, sTour, gtConcours(DGTree).sID)
                ' BHr goes one level further: for each opponent, it counts the wins of that
                ' opponent's own opponents, again limited to scored matches up to sTour.
                sSel2 = String.Format("(select count(1) from V_MATCHS M3,MATCHS M2,MATCHS M
                     where M3.SCOR_G is not null and M3.SCOR_P is not null and M3.STAD<={0} and M3.TYPE='S'
                     and M3.ID_EQUI_G=iif(M2.ID_EQU1=iif(M.ID_EQU1=Z.ID,M.ID_EQU2,M.ID_EQU1),M2.ID_EQU2,M2.ID_EQU1) and M3.ID_CONCOURS={1}
                     and M2.SCOR1 is not null and M2.SCOR2 is not null
                     and M2.STAD<={2} and M2.TYPE='S'
                     and (M2.ID_EQU1=iif(M.ID_EQU1=Z.ID,M.ID_EQU2,M.ID_EQU1) or M2.ID_EQU2=iif(M.ID_EQU1=Z.ID,M.ID_EQU2,M.ID_EQU1))
                     and M2.ID_CONCOURS={3}
                     and M.STAD<={4} and M.TYPE='S' and M.SCOR1 is not null and M.SCOR2 is not null
                     and (M.ID_EQU1=Z.ID or M.ID_EQU2=Z.ID) and M.ID_CONCOURS={5})", sTour, gtConcours(DGTree).sID, sTour, gtConcours(DGTree).sID, sTour, gtConcours(DGTree).sID)
            Else
                sSel1 = "NULL"
                sSel2 = "NULL"
            End If

            ' GOAL sums SCOR1-SCOR2 as seen from Z. When Z is team 2 and lost 7-13, it adds -7+13
            ' = 6.
            sSQL = String.Format("select CHEFEQUI,MG,BH,BHr,GOAL,TIRASORTGROU,DISQUALI,ID from (
                  select Z.CHEFEQUI
                  , (select count(1) from V_MATCHS M where M.SCOR_G is not null and M.SCOR_P is not null and M.ID_EQUI_G=Z.ID
                     and M.TYPE='S' and M.STAD<={0} and M.ID_CONCOURS={1}) as MG
                  , {2} as BH
                  , {3} as BHr
                  , (select sum((M.SCOR1 * iif(M.ID_EQU1=Z.ID,1,-1))-(M.SCOR2 * iif(M.ID_EQU1=Z.ID,1,-1)))
                     from MATCHS M where (M.ID_EQU1=Z.ID or M.ID_EQU2=Z.ID) and M.SCOR1 is not null and M.SCOR2 is not null
                     and M.TYPE='S' and M.STAD<={4} and M.ID_CONCOURS=Z.ID_CONCOURS) as GOAL
                  , Z.TIRASORTGROU
                  , Z.DISQUALI
                  , Z.ID
                   from EQUIPE Z,POUEQU PE,POULES P where Z.ID=PE.ID_EQUI and PE.ID_POUL=P.ID and P.ID_CONCOURS={5}
               )
               order by 2 desc,3 desc,4 desc,5 desc,6 desc,1", sTour, gtConcours(DGTree).sID, sSel1, sSel2, sTour, gtConcours(DGTree).sID)

            iNbEqui = db_Select(DGTree, sSQL, SELECL)

            ' Tie-breaks are blanked in the array before display. The stored ranking uses the same
            ' row order either way.
            If fDescG(DGTree).CodeOuti = "FBOULE15" Then
                FBOULE15_ClassementEpurer(SELECL, iNbEqui)
                FBOULE15_ClassementSpread(SELECL, sprd)
            End If

            ' The array order is the ranking order. Disqualified teams are moved after the others
            ' by FBOULE15_ClassSansToursFinaux.
            If bMAJClass Then FBOULE15_ClassSansToursFinaux(DGTree, SELECL)

        Catch ex As Exception
            ' Layout is resumed in case the spread was suspended before the error.
            If fDescG(DGTree).CodeOuti = "FBOULE15" Then sprd.ResumeLayout()
            ErrEmpile(NOM_MODULE, "FBOULE15_Classement", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the ranking into the spread. The (column, row) string array is turned into a (row,
    ''' column) Object array: text columns 0, 6 and 7 are copied as they are, and columns 1-5 become
    ''' numbers, with blanks left empty.
    ''' </summary>
    Private Sub FBOULE15_ClassementSpread(ByRef sClas As String(,), ByVal sprd As FarPoint.Win.Spread.FpSpread)
        Dim iCol As Integer
        Dim iLgn As Integer
        Dim vArray(,) As Object
        Dim iNbColo As Integer
        Dim iNbLgn As Integer

        Try
            sprd.SuspendLayout()

            iNbColo = sClas.GetUpperBound(0)
            iNbLgn = sClas.GetUpperBound(1)
            ' The sheet gets one row per ranking row before SetArray fills it.
            sprd.ActiveSheet.RowCount = iNbLgn + 1
            ReDim vArray(iNbLgn, iNbColo)

            For iCol = 0 To iNbColo
                If iCol = 0 Or iCol = 6 Or iCol = 7 Then
                    'colonnes alpha (nom de l'équipe, forfait, identifiant)
                    For iLgn = 0 To iNbLgn
                        vArray(iLgn, iCol) = sClas(iCol, iLgn)
                    Next iLgn
                Else
                    'colonnes numériques 
                    For iLgn = 0 To iNbLgn
                        ' Empty strings, such as tie-breaks blanked by FBOULE15_ClassementEpurer,
                        ' become empty cells rather than 0.
                        If sClas(iCol, iLgn) Is Nothing OrElse sClas(iCol, iLgn).Length = 0 Then
                            vArray(iLgn, iCol) = Nothing
                        Else
                            vArray(iLgn, iCol) = Val(sClas(iCol, iLgn))
                        End If
                    Next iLgn
                End If
            Next iCol

            sprd.ActiveSheet.SetArray(0, 0, vArray)
            ' Columns 1 to 5 are shown centred, with negative values such as a negative GOAL in
            ' red.
            sprd.ActiveSheet.Columns(1, 5).CellType = New FarPoint.Win.Spread.CellType.GeneralCellType With {.IsDateFormat = False, .NegativeRed = True}
            sprd.ActiveSheet.Columns(1, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            sprd.ResumeLayout()
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "FBOULE15_ClassementSpread", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Blanks tie-break values that decide nothing. Pass 1 clears BH, BHr and GOAL for rows whose
    ''' win count differs from both neighbours. Pass 2 clears BHr and GOAL where wins and BH
    ''' together are unique. Pass 3 clears GOAL where wins, BH and BHr together are unique. bReset
    ''' is True when the current row differs from the row before.
    ''' </summary>
    Private Sub FBOULE15_ClassementEpurer(ByRef sClas As String(,), ByVal iNbLign As Integer)
        Dim iCpt As Integer
        Dim bReset As Boolean

        Try
            bReset = True
            ' Wins 3, 2, 2, 1: row 0 differs from row 1 with bReset True, so it is cleared. Row 1
            ' equals row 2, so bReset turns False. Row 2 differs from row 3 but bReset is False,
            ' so it is kept. Row 3 is handled after the loop.
            For iCpt = 0 To iNbLign - 2
                If sClas(1, iCpt) <> sClas(1, iCpt + 1) Then
                    If bReset Then
                        sClas(2, iCpt) = ""
                        sClas(3, iCpt) = ""
                        sClas(4, iCpt) = ""
                    End If
                    bReset = True
                Else
                    bReset = False
                End If
            Next iCpt
            ' After the For loop iCpt equals iNbLign-1, the last row. It is cleared when it
            ' differed from the row before, or when it is the only row.
            If bReset Then
                sClas(2, iCpt) = ""
                sClas(3, iCpt) = ""
                sClas(4, iCpt) = ""
            End If

            ' Pass 2 compares BH as left by pass 1. A blanked BH only occurs on rows whose win
            ' count already differs from their neighbours.
            bReset = True
            For iCpt = 0 To iNbLign - 2
                If sClas(1, iCpt) <> sClas(1, iCpt + 1) OrElse sClas(2, iCpt) <> sClas(2, iCpt + 1) Then
                    If bReset Then
                        sClas(3, iCpt) = ""
                        sClas(4, iCpt) = ""
                    End If
                    bReset = True
                Else
                    bReset = False
                End If
            Next iCpt
            If bReset Then
                sClas(3, iCpt) = ""
                sClas(4, iCpt) = ""
            End If

            ' Pass 3 uses the same pattern with three keys and touches GOAL only.
            bReset = True
            For iCpt = 0 To iNbLign - 2
                If sClas(1, iCpt) <> sClas(1, iCpt + 1) OrElse sClas(2, iCpt) <> sClas(2, iCpt + 1) OrElse sClas(3, iCpt) <> sClas(3, iCpt + 1) Then
                    If bReset Then
                        sClas(4, iCpt) = ""
                    End If
                    bReset = True
                Else
                    bReset = False
                End If
            Next iCpt
            If bReset Then
                sClas(4, iCpt) = ""
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "FBOULE15_ClassementEpurer", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same storage rule as FBOULE10_ClassSansToursFinaux, but for the (column, row) Swiss array:
    ''' DISQUALI is column 6 and the ID column 7. Non-disqualified teams are numbered first, in
    ''' ranking order.
    ''' </summary>
    Private Sub FBOULE15_ClassSansToursFinaux(ByVal DGTree As Integer, ByRef sClas As String(,))
        Dim ii As Integer

        If Not gtConcours(DGTree).bTerm Then
            Try
                ' Mise à null du classement
                db_Exec(DGTree, String.Format("update EQUIPE set CLASSANSTOURFINA=NULL where ID_CONCOURS={0}", gtConcours(DGTree).sID))

                ii = 1

                ' GetUpperBound(1) is the last row because this array is indexed (column, row).
                For iCpt = 0 To sClas.GetUpperBound(1)
                    If sClas(6, iCpt) = "N" Then
                        db_Exec(DGTree, String.Format("update EQUIPE set CLASSANSTOURFINA={0} where DISQUALI='N' and ID_CONCOURS={1} and ID={2}", ii, gtConcours(DGTree).sID, db_FormatID(sClas(7, iCpt))))
                        ii += 1
                    End If
                Next iCpt

                For iCpt = 0 To sClas.GetUpperBound(1)
                    If sClas(6, iCpt) = "O" Then
                        db_Exec(DGTree, String.Format("update EQUIPE set CLASSANSTOURFINA={0} where DISQUALI='O' and ID_CONCOURS={1} and ID={2}", ii, gtConcours(DGTree).sID, db_FormatID(sClas(7, iCpt))))
                        ii += 1
                    End If
                Next iCpt

                db_Commit(DGTree)
            Catch ex As Exception
                db_Rollback(DGTree)
                ErrEmpile(NOM_MODULE, "FBOULE15_ClassSansToursFinaux", ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Draws the next Swiss round once the current one is complete. It takes the stored ranking,
    ''' gives the odd qualified team out a bye, and pairs each team with the best-ranked team below
    ''' it that it has not met. Disqualified teams go at the end. It then rewrites the round's
    ''' TIRSOR rows with random pair numbers.
    ''' </summary>
    Public Sub FBOULE15_ProcTour(ByVal DGTree As Integer)
        Dim sSQL As String
        Dim iNbMatch As Integer
        Dim SELEJOUE(,) As String
        Dim iNbEqui As Integer
        Dim sIStad As String
        Dim iNbEquiQuali As Integer
        Dim sMess As String
        Dim bPasFini As Boolean
        Dim iNbEquiARetirer As Integer
        Dim sReq As String
        Dim SELEOFFI(,) As String
        Dim iMaxClasGagn As Integer
        Dim sReqNO As String
        Dim iNbMatQu As Integer
        Dim iNumTTri As Integer
        Dim iNbEquiQual As Integer
        Dim iTirageAlea() As Integer


        Try
            sSQL = String.Format("MATCHS where TYPE='S' and ID_CONCOURS={0}", gtConcours(DGTree).sID)

            ' Nothing happens before the first Swiss match exists.
            iNbMatch = db_SelectCount(DGTree, sSQL)

            If iNbMatch > 0 Then

                ' Teams in ranking order: 0 ID, 1 CLASSANSTOURFINA, 2 "already placed" flag
                ' starting at 'N', 3 DISQUALI. Ranks are turned into row indexes as rank minus one
                ' further down.
                sSQL = String.Format("select ID,CLASSANSTOURFINA,'N',DISQUALI from EQUIPE where TIRAPOUL is not null and ID_CONCOURS={0} order by CLASSANSTOURFINA", gtConcours(DGTree).sID)
                iNbEqui = db_Select(DGTree, sSQL, SELEJOUE)

                sIStad = FBOULE15_TestToursComplets(DGTree, iNbEqui)
                ' "0" & result turns an empty result into 0 and "3" into 3 through implicit
                ' conversion.
                iNbMatch = 0 & sIStad

                If iNbMatch = 0 Then

                    ' The round to draw is one above the highest Swiss stage played.
                    sSQL = String.Format("select max(STAD)+1 from MATCHS where TYPE='S' and ID_CONCOURS={0}", gtConcours(DGTree).sID)
                    sIStad = db_Select(DGTree, sSQL)
                    iNbMatch = 0 & sIStad

                    sSQL = String.Format("EQUIPE where DISQUALI='N' and ID_CONCOURS={0}", gtConcours(DGTree).sID)
                    iNbEquiQuali = db_SelectCount(DGTree, sSQL)

                    sSQL = String.Format("select TOURSYSTSUIS from CONCOU where ID={0}", gtConcours(DGTree).sID)
                    ' TOURSYSTSUIS is the planned number of rounds. A next round of 6 with 5
                    ' planned gives -1, meaning the plan is exceeded.
                    iNbEquiQual = db_Select(DGTree, sSQL)

                    iNbEquiARetirer = iNbEquiQual - iNbMatch
                    sMess = ""

                    ' Beyond the plan, the draw continues only on the Swiss screen and only after
                    ' the user confirms message 362, which shows the rounds already played. Other
                    ' contexts stop here.
                    If iNbEquiARetirer < 0 Then
                        bPasFini = False
                        If fDescG(DGTree).CodeOuti = "FBOULE15" Then
                            If ErrQuestionBox(ErrApp(362, gtConcours(DGTree).sLIBL, (iNbMatch - 1).ToString, Stad2Text("S" & sIStad, False)), iWIDTH_MSG) = DialogResult.Yes Then
                                bPasFini = True
                                K_LanceAction(DGTree, E_Action.CUSTOM_3)
                            End If
                        End If
                    Else
                        bPasFini = True
                    End If

                    If bPasFini Then

                        ' --------------------------------------------------
                        ' On trouve les équipes qui ont jamais gagné
                        ' --------------------------------------------------

                        sSQL = String.Format("select ID from EQUIPE where DISQUALI='O' and TIRAPOUL is not null and ID_CONCOURS={0}", gtConcours(DGTree).sID)
                        ' Disqualified teams are collected into an exclusion list. The literal
                        ' '-1' first item keeps the later "not in (...)" valid when there are
                        ' none.
                        iNbEquiARetirer = db_Select(DGTree, sSQL, SELEOFFI)

                        sReq = "'-1'"
                        For iEqOffi = 0 To iNbEquiARetirer - 1
                            sReq = sReq & "," & db_FormatID(SELEOFFI(0, iEqOffi))
                        Next iEqOffi
                        SELEOFFI = Nothing
                        ' SELEOFFI is reused as the new draw order, one slot per team.
                        ReDim SELEOFFI(0, iNbEqui - 1)

                        ' With an odd number of qualified teams, the lowest-ranked team that has
                        ' never had a one-team match sits out. If every team already had one, the
                        ' last qualified row is used. It is excluded from pairing, marked placed
                        ' and put in the last qualified slot.
                        If iNbEquiQuali Mod 2 = 1 Then
                            sSQL = String.Format("select max(E.CLASSANSTOURFINA) from EQUIPE E where E.DISQUALI='N' and E.ID_CONCOURS={0}
                              and not exists (select 1 from MATCHS M where M.ID_EQU1=E.ID and M.ID_EQU2 is null and M.TYPE='S' and M.ID_CONCOURS={1})", gtConcours(DGTree).sID, gtConcours(DGTree).sID)
                            ' Rank minus one gives the row. An empty result gives Val("") - 1 =
                            ' -1.
                            iNumTTri = Val(db_Select(DGTree, sSQL)) - 1
                            iMaxClasGagn = iNumTTri
                            If iNumTTri = -1 Then iNumTTri = iNbEquiQuali - 1
                            sReq = sReq & "," & db_FormatID(SELEJOUE(0, iNumTTri))
                            SELEJOUE(2, iNumTTri) = "O"
                            SELEOFFI(0, iNbEquiQuali - 1) = SELEJOUE(0, iNumTTri)

                            If fDescG(DGTree).CodeOuti = "FBOULE15" Then
                                sSQL = String.Format("select CHEFEQUI from EQUIPE where ID_CONCOURS={0} and ID={1}", gtConcours(DGTree).sID, db_FormatID(SELEJOUE(0, iNumTTri)))
                                sSQL = db_Select(DGTree, sSQL)
                                ' Message 365 when every team already had a bye, 364 when the
                                ' last-ranked team gets it, otherwise 366, which also names the
                                ' last-ranked team.
                                If iMaxClasGagn = -1 Then
                                    sMess = ErrApp(365, gtConcours(DGTree).sLIBL, sSQL, Stad2Text("S" & sIStad, False))
                                ElseIf iMaxClasGagn = iNbEquiQuali - 1 Then
                                    sMess = ErrApp(364, gtConcours(DGTree).sLIBL, sSQL, Stad2Text("S" & sIStad, False))
                                Else
                                    Dim sNomEqui1 As String = db_Select(DGTree, String.Format("select CHEFEQUI from EQUIPE where ID_CONCOURS={0} and ID={1}", gtConcours(DGTree).sID, db_FormatID(SELEJOUE(0, iNbEquiQuali - 1))))
                                    sMess = ErrApp(366, gtConcours(DGTree).sLIBL, sSQL, Stad2Text("S" & sIStad, False), sNomEqui1)
                                End If
                            End If
                        End If

                        ' Greedy pairing in rank order. Each unplaced, non-disqualified team is
                        ' marked placed, then pairs with the best-ranked team below it that it has
                        ' not met in either order and that is not excluded. Pairs fill SELEOFFI
                        ' two slots at a time.
                        Dim iEqGagn As Integer = -1
                        For iNbMatQu = 0 To iNbEqui - 1
                            If SELEJOUE(2, iNbMatQu) = "N" And SELEJOUE(3, iNbMatQu) = "N" Then
                                SELEJOUE(2, iNbMatQu) = "O"
                                sReqNO = sReq
                                ' If the team found is already placed, it is added to this team's
                                ' own exclusion list and the query runs again, until an unplaced
                                ' team is found or none remains.
                                Do
                                    sSQL = db_FormatID(SELEJOUE(0, iNbMatQu))
                                    sSQL = String.Format("select min(E.CLASSANSTOURFINA) from EQUIPE E
                                     where not exists (select 1 from MATCHS M where M.ID_EQU1=E.ID and M.ID_EQU2={0} and M.TYPE='S' and M.ID_CONCOURS={1})
                                       and not exists (select 1 from MATCHS M where M.ID_EQU2=E.ID and M.ID_EQU1={2} and M.TYPE='S' and M.ID_CONCOURS={3})
                                       and E.ID not in ({4}) and E.CLASSANSTOURFINA>{5}
                                       and E.DISQUALI='N' and E.ID_CONCOURS={6}", sSQL, gtConcours(DGTree).sID, sSQL, gtConcours(DGTree).sID, sReqNO, SELEJOUE(1, iNbMatQu), gtConcours(DGTree).sID)
                                    iNumTTri = Val(db_Select(DGTree, sSQL)) - 1
                                    If iNumTTri >= 0 AndAlso SELEJOUE(2, iNumTTri) = "O" Then sReqNO = sReqNO & String.Format(",{0}", db_FormatID(SELEJOUE(0, iNumTTri)))
                                Loop While (iNumTTri >= 0 AndAlso (SELEJOUE(2, iNumTTri) = "O" Or SELEJOUE(3, iNbMatQu) = "O"))
                                ' When no unmet team remains, the next unplaced row after the
                                ' current one is taken instead, so a rematch is accepted. Running
                                ' past the end yields 0 and no pair.
                                If iNumTTri < 0 Then
                                    iNumTTri = iNbMatQu
                                    Do
                                        iNumTTri = iNumTTri + 1
                                    Loop While (SELEJOUE(2, iNumTTri) = "O" Or SELEJOUE(3, iNbMatQu) = "O") And iNumTTri <= iNbEqui
                                    If iNumTTri > iNbEqui Then
                                        iNumTTri = 0
                                    End If
                                End If
                                ' Row 0 is the top-ranked team, which is always placed as the
                                ' first team of its pair, so only indexes above 0 denote a
                                ' partner.
                                If iNumTTri > 0 Then
                                    SELEJOUE(2, iNumTTri) = "O"
                                    iEqGagn = iEqGagn + 1
                                    SELEOFFI(0, iEqGagn) = SELEJOUE(0, iNbMatQu)
                                    iEqGagn = iEqGagn + 1
                                    SELEOFFI(0, iEqGagn) = SELEJOUE(0, iNumTTri)
                                End If
                            End If
                        Next iNbMatQu

                        ' Number of slots filled by pairs. Only these get random pair numbers.
                        iNbEquiQual = iEqGagn + 1

                        ' Disqualified teams follow the pairs. The slot already holding the team
                        ' sitting out is skipped.
                        For iNbMatQu = 0 To iNbEqui - 1
                            If SELEJOUE(3, iNbMatQu) = "O" Then
                                iEqGagn = iEqGagn + 1
                                If If(SELEOFFI(0, iEqGagn), "").Length > 0 Then
                                    iEqGagn = iEqGagn + 1
                                End If
                                SELEOFFI(0, iEqGagn) = SELEJOUE(0, iNbMatQu)
                            End If
                        Next iNbMatQu

                        ' on supprime le tour
                        sSQL = String.Format("delete from TIRSOR where ID_CONCOURS={0} and TYPE='S' and STAD={1}", gtConcours(DGTree).sID, sIStad)
                        ' Any earlier draw of this round is deleted, and numbers of later rounds
                        ' are reset to 0, before the new draw is written.
                        db_Exec(DGTree, sSQL)

                        sSQL = String.Format("update TIRSOR set NUME=0 where ID_CONCOURS={0} and TYPE='S' and STAD>{1}", gtConcours(DGTree).sID, sIStad)
                        db_Exec(DGTree, sSQL)

                        ' Pair slots get shuffled consecutive numbers. All other slots keep their
                        ' position plus one.
                        iTirageAlea = FBOULE15_ProcTourAlea(iNbEqui, iNbEquiQual)
                        ' One TIRSOR row per slot. FBOULE15_btnCreerMatch later pairs odd number n
                        ' with n+1, which recreates each pair.
                        For iNbMatQu = 0 To iNbEqui - 1
                            sSQL = String.Format("insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) values 
                              ({0},
                              {1},
                              {2},
                              'S',
                              {3},
                              {4})", db_NextID("TIRSOR"), gtConcours(DGTree).sID, db_FormatID(SELEOFFI(0, iNbMatQu)), sIStad, iTirageAlea(iNbMatQu))
                            db_Exec(DGTree, sSQL)
                        Next

                        db_Commit(DGTree)

                        ' Ends the action before the screen refresh and the message naming the
                        ' team sitting out.
                        W_TerminerAction()

                        If fDescG(DGTree).CodeOuti = "FBOULE15" Then
                            K_LanceAction(DGTree, E_Action.CUSTOM_4)
                            If sMess.Length > 0 Then ErrBox(sMess, E_IconErreur.ICON_INFORMATION, iWIDTH_MSG)
                        End If

                    End If

                ElseIf fDescG(DGTree).CodeOuti = "FBOULE15" Then
                    ' Le tour en cours est en cours de déroulement
                    sSQL = String.Format("EQUIPE E,MATCHS M where (M.ID_EQU1=E.ID or M.ID_EQU2=E.ID)
                        and M.TYPE='S' and M.ID_CONCOURS=E.ID_CONCOURS and E.ID_CONCOURS={0}
                        and M.STAD={1}", gtConcours(DGTree).sID, sIStad)
                    ' The round is still running. Message 361 when every team already has a match
                    ' in it, message 438 when some matches are still missing.
                    iNbMatch = db_SelectCount(DGTree, sSQL)
                    If iNbMatch = iNbEqui Then
                        ErrBox(ErrApp(361, gtConcours(DGTree).sLIBL, Stad2Text("S" & sIStad, False)), E_IconErreur.ICON_EXCLAMATION, iWIDTH_MSG)
                    Else
                        ErrBox(ErrApp(438, gtConcours(DGTree).sLIBL, Stad2Text("S" & sIStad, False)), E_IconErreur.ICON_EXCLAMATION, iWIDTH_MSG)
                    End If
                End If

            End If

        Catch ex As Exception
            db_Rollback(DGTree)
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "FBOULE15_ProcTour", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Numbers the draw slots so that each pair keeps consecutive numbers while the pair order is
    ''' random. Slots from iNbEquiJoue onward keep their position plus one.
    ''' </summary>
    Private Function FBOULE15_ProcTourAlea(ByVal iNbEquiConc As Integer, ByVal iNbEquiJoue As Integer) As Integer()
        Dim iTirageAlea() As Integer
        Dim iCpt As Integer
        Dim iAlea As Integer
        Dim iListTemp As Generic.List(Of Integer)

        ' One number per team in the competition, indexed like SELEOFFI in FBOULE15_ProcTour.
        ReDim iTirageAlea(iNbEquiConc - 1)

        iListTemp = New Generic.List(Of Integer)

        ' Pair starting offsets 0, 2, 4, ... for the paired slots.
        For iCpt = 0 To iNbEquiJoue \ 2 - 1
            iListTemp.Add(iCpt * 2)
        Next

        ' Each pair takes a random remaining offset k and becomes k+1 and k+2. With 4 paired slots
        ' out of 7, offsets {0, 2} may give pair 0 the numbers 3, 4 and pair 1 the numbers 1, 2.
        For iCpt = 0 To iNbEquiJoue \ 2 - 1
            iAlea = mdlMiniGene.gnRandom.Next(iListTemp.Count)
            iTirageAlea(iCpt * 2) = iListTemp(iAlea) + 1
            iTirageAlea(iCpt * 2 + 1) = iListTemp(iAlea) + 2
            iListTemp.RemoveAt(iAlea)
        Next iCpt

        iListTemp.Clear()

        ' Continuing the example, slots 4 to 6 get 5, 6 and 7.
        For iCpt = iNbEquiJoue To iNbEquiConc - 1
            iTirageAlea(iCpt) = iCpt + 1
        Next

        Return iTirageAlea
    End Function

    ''' <summary>
    ''' Stores the top iBase teams of the ranking shown on tab 2 as CLASSANSTOURFINA 1 to iBase.
    ''' Returns False without changes when fewer rows come back.
    ''' </summary>
    Public Function FBOULE17_Classement(ByVal DGTree As Integer, ByVal iBase As Integer) As Boolean
        Dim tOnglet As T_ContexteOnglet
        Dim sSQL As String
        Dim SELEQUIP(,) As String
        Dim iCpt As Integer

        Try
            tOnglet = fDescG(DGTree).Onglets(2)
            ' The tab's field, from, where and order clauses are inserted into a query template.
            ' Column 0 of each row is later written as the team ID.
            sSQL = String.Format("select {0},Z.ID from \A A,\Z Z,{1} where {2} and A.ID=$ order by {3}", tOnglet.Champs, tOnglet.FromClause, tOnglet.WhereClause, tOnglet.OrderClause)

            If db_Select(DGTree, sSQL, SELEQUIP) >= iBase Then
                sSQL = String.Format("update EQUIPE set CLASSANSTOURFINA=NULL where ID_CONCOURS={0}", gtConcours(DGTree).sID)
                db_Exec(DGTree, sSQL)

                ' Only the first iBase rows are ranked. Every other team keeps the NULL set just
                ' before.
                For iCpt = 0 To iBase - 1
                    sSQL = String.Format("update EQUIPE set CLASSANSTOURFINA={0} where ID_CONCOURS={1} and ID={2}", iCpt + 1, gtConcours(DGTree).sID, db_FormatID(SELEQUIP(0, iCpt)))
                    db_Exec(DGTree, sSQL)
                Next iCpt

                db_Commit(DGTree)

                FBOULE17_Classement = True
            Else
                FBOULE17_Classement = False
            End If

        Catch ex As Exception
            FBOULE17_Classement = False
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, "FBOULE17_Classement", ex)
        End Try
    End Function

    ''' <summary>
    ''' Prepares the draw of final stage iStadACreer, with stages named by team count. The first
    ''' final stage (iStadACreer * 2 = iBase) is seeded from the ranking. Later stages place the
    ''' winners of the previous stage.
    ''' </summary>
    Private Sub FBOULE17_CreerTIRSORFinaux(ByVal DGTree As Integer, ByVal iBase As Integer, ByVal iStadACreer As Integer)
        Dim SELEQUIP(,) As String
        Dim iCpt As Integer

        Try
            ' With iBase = 16, the first final stage is 8. Only when the ranking could be stored
            ' is the numbering run.
            If iStadACreer * 2 = iBase Then
                ' Le dernier tirage a déjà été fait
                If FBOULE17_Classement(DGTree, iBase) Then
                    TirageNumeTennis(DGTree, False)
                End If
            Else
                ' Winners of the previous stage (twice this stage number) come from V_MATTIR.
                iCpt = db_Select(DGTree, String.Format("select ID_EQUI_G from V_MATTIR where TYPE='F' and STAD={0} and ID_CONCOURS={1}", iStadACreer * 2, gtConcours(DGTree).sID), SELEQUIP)
                ' The upper bound iCpt - 1 is evaluated once, before iCpt is reset to 0, so the
                ' loop runs once per winner.
                For iCpt = 0 To iCpt - 1
                    TiraUpdate(DGTree, db_FormatID(SELEQUIP(0, iCpt)), TirageAutoNumeValiSystTenn(DGTree, iStadACreer, db_FormatID(SELEQUIP(0, iCpt))), "F", iStadACreer)
                Next iCpt
            End If

        Catch ex As Exception
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, "FBOULE17_CreerTIRSOR", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first final stage that still needs matches and creates them. Stages are halved
    ''' from iBase: 16 gives 8, 4, 2 and then 1. It returns True when at least one match was
    ''' confirmed.
    ''' </summary>
    Public Function FBOULE17_CreerMATCHSFinaux(ByVal DGTree As Integer, ByVal iBase As Integer) As Boolean
        Dim iCpt As Integer
        Dim sReq As String
        Dim bTrouv As Boolean
        Dim iNbEqui As Integer

        Try
            iNbEqui = iBase
            bTrouv = False
            FBOULE17_CreerMATCHSFinaux = False
            ' The loop stops at stage 1 or as soon as one stage has been acted on.
            Do
                iNbEqui = iNbEqui \ 2
                sReq = String.Format("MATCHS where ID_CONCOURS={0} and TYPE='F' and STAD={1}", gtConcours(DGTree).sID, iNbEqui)
                iCpt = db_SelectCount(DGTree, sReq)
                ' A stage without matches gets its draw and then its matches.
                If iCpt = 0 Then
                    FBOULE17_CreerTIRSORFinaux(DGTree, iBase, iNbEqui)
                    FBOULE17_CreerMATCHSFinaux = FBOULE17_CreerMATCHSFinaux_(DGTree, iNbEqui)
                    bTrouv = True
                ElseIf iCpt = iNbEqui Then
                    ' A stage with all its matches continues to the next stage only when all of
                    ' them are scored. Otherwise message 445 is shown and the search stops.
                    sReq = String.Format("MATCHS where ID_CONCOURS={0} and TYPE='F' and STAD={1} and (SCOR1 is NULL or SCOR2 is NULL)", gtConcours(DGTree).sID, iNbEqui)
                    bTrouv = db_SelectCount(DGTree, sReq) > 0
                    If bTrouv Then
                        ErrBox(ErrApp(445, gtConcours(DGTree).sLIBL, Stad2Text(String.Format("F{0}", iNbEqui), False)), E_IconErreur.ICON_EXCLAMATION, iWIDTH_MSG)
                    End If
                Else
                    ' A partly created stage only gets its missing matches, without a new draw.
                    FBOULE17_CreerMATCHSFinaux = FBOULE17_CreerMATCHSFinaux_(DGTree, iNbEqui)
                    bTrouv = True
                End If
            Loop While iNbEqui > 1 And Not bTrouv

        Catch ex As Exception
            FBOULE17_CreerMATCHSFinaux = False
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, "FBOULE17_CreerMATCHSFinaux", ex)
        End Try
    End Function

    ''' <summary>
    ''' Proposes each missing match of final stage iStadACreer. Draw entries with odd number n and
    ''' n+1 are paired, and only pairs without an existing match in that order are kept. Each
    ''' confirmed match is inserted with two MATTIR rows linking it to its teams and committed at
    ''' once.
    ''' </summary>
    Private Function FBOULE17_CreerMATCHSFinaux_(ByVal DGTree As Integer, ByVal iStadACreer As Integer) As Boolean
        Dim sSQL As String
        Dim sIdMatc As String
        Dim sIdEq1 As String
        Dim sIdEq2 As String
        Dim SELECREA(,) As String
        Dim ii As Integer

        Try
            ' Columns: team 1 ID and name, team 2 ID and name, ordered by the odd draw number.
            sSQL = String.Format("select T1.ID_EQUI,E1.CHEFEQUI,T2.ID_EQUI,E2.CHEFEQUI from EQUIPE E1,EQUIPE E2,TIRSOR T1,TIRSOR T2
                   where E1.ID=T1.ID_EQUI and E2.ID=T2.ID_EQUI and E2.ID_CONCOURS=T1.ID_CONCOURS and E1.ID_CONCOURS=T1.ID_CONCOURS
                     and T1.ID_CONCOURS={0} and T2.ID_CONCOURS=T1.ID_CONCOURS and T1.TYPE='F' and T2.TYPE='F'
                     and T1.STAD={1} and T2.STAD={2} and T2.NUME=T1.NUME + 1 and T1.NUME mod 2 = 1
                     and not exists(select 1 from MATCHS M where M.ID_CONCOURS={3} and M.TYPE='F' and M.STAD={4} and M.ID_EQU1=T1.ID_EQUI and M.ID_EQU2=T2.ID_EQUI)
                   order by T1.NUME", gtConcours(DGTree).sID, iStadACreer, iStadACreer, gtConcours(DGTree).sID, iStadACreer)
            ii = db_Select(DGTree, sSQL, SELECREA)
            FBOULE17_CreerMATCHSFinaux_ = False
            ' As in FBOULE17_CreerTIRSORFinaux, the bound ii - 1 uses the row count before ii
            ' becomes the loop counter.
            For ii = 0 To ii - 1
                If ErrQuestionBox(ErrApp(212, gtConcours(DGTree).sLIBL, Stad2Text(String.Format("F{0}", iStadACreer), False), SELECREA(1, ii), SELECREA(3, ii)), iWIDTH_MSG) = DialogResult.Yes Then
                    sIdEq1 = db_FormatID(SELECREA(0, ii))
                    sIdEq2 = db_FormatID(SELECREA(2, ii))
                    sIdMatc = db_NextID("MATCHS")
                    ' Scores start NULL, so the stage counts as unfinished in
                    ' FBOULE17_CreerMATCHSFinaux until both are entered.
                    sSQL = String.Format("insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD,SCOR1,SCOR2) values ({0},{1},{2},{3},'F',{4},NULL,NULL)", sIdMatc, gtConcours(DGTree).sID, sIdEq1, sIdEq2, iStadACreer)
                    db_Exec(DGTree, sSQL)
                    sSQL = String.Format("insert into MATTIR(ID,ID_CONCOURS,ID_MATC,ID_EQUI) values ({0},           {1},{2},{3})", sIdMatc, gtConcours(DGTree).sID, sIdMatc, sIdEq1)
                    db_Exec(DGTree, sSQL)
                    sSQL = String.Format("insert into MATTIR(ID,ID_CONCOURS,ID_MATC,ID_EQUI) values ({0},{1},{2},{3})", db_NextID("MATCHS"), gtConcours(DGTree).sID, sIdMatc, sIdEq2)
                    db_Exec(DGTree, sSQL)
                    db_Commit(DGTree)
                    FBOULE17_CreerMATCHSFinaux_ = True
                End If
            Next ii

        Catch ex As Exception
            FBOULE17_CreerMATCHSFinaux_ = False
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, "FBOULE17_CreerMATCHSFinaux_", ex)
        End Try
    End Function

End Module
