' Checks and records match scores for the competition in gtConcours(DGTree), then runs the
' follow-up each scoring screen needs: match end time, release of TERRAI rows, team qualification
' flags, auto-draw queuing, and detection of a finished group or final. SaisieScoreMatch is the
' central path. It locks the match, refuses a match already scored, and asks for the score either
' as a winner question or as typed text. It validates the score through ControleScores, then
' either writes MATCHS and calls the matching FBOULExx_Z_SS_Update, or pushes the score through
' the current tab's spread actions. The shared state is the window context fDescG(DGTree). Any
' step may clear its Etat flag to stop the chain and force a rollback, and its Tag carries a team
' or context ID on to the next screen. The *_GrouTerm and FinaleTerminee routines mark a group or
' competition terminated once every needed score exists.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BoulesNet.mdlBoules
Imports BoulesNet.mdlBoulesTerrains
Imports BoulesNet.mdlConstantes
Imports BoulesNet.mdlDBTools
Imports BoulesNet.mdlErreur
Imports BoulesNet.mdlFenetres
Imports BoulesNet.mdlMiniGene
Imports BoulesNet.mdlSpread
Imports BoulesNet.mdlStruct
Imports FarPoint.Win.Spread
Imports MetaM

Module mdlBoulesScores
	''' <summary>
	''' Name passed to ErrEmpile so logged errors point to this module.
	''' </summary>
	Private Const NOM_MODULE As String = "mdlBoulesScores"

	' Contrôle des scores d'un spread (Saisie ou Modification)
	Friend Sub ControleScores(DGTree As Integer, spread As FpSpread, Col1 As Integer, Col2 As Integer)
		' bErr stays True while a row's pair is accepted. A row is rejected when bErr ends False,
		' which triggers the message, the row selection and Etat=False below.
		Dim bErr As Boolean = True
		Dim sScor1 As String
		Dim iScor1 As Integer
		Dim sScor2 As String
		Dim iScor2 As Integer
		' When bScor13 is set, the pairs that go through the Not b13 branches are rejected, and
		' message 219 is shown instead of 463.
		Dim b13 As Boolean = gtConcours(DGTree).bScor13
		Try
			Dim sheet As FarPoint.Win.Spread.SheetView = spread.ActiveSheet
				' Scans rows 0 to the last row holding data. Only the first rejected row is
				' reported, because the loop exits there.
				Dim iNbRow As Integer = sheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
				For i As Integer = 0 To iNbRow
					sScor1 = sheet.GetText(i, Col1)
					If sScor1.Length > 0 OrElse sheet.GetText(i, Col2).Length > 0 Then	' en saisie des tours finaux, la plus part du temps il n'y aura que les buts de la moitié des équipes
						' A row is skipped only when both cells are blank. A single blank side is
						' written back as 0 in the grid too, so 13 and blank becomes 13-0.
						If sScor1.Length = 0 Then
							sScor1 = "0"
							sheet.SetText(i, Col1, "0")
						End If
						' CInt throws on non-numeric text; the exception goes to ErrEmpile and the
						' scan stops.
						iScor1 = CInt(sScor1)
						sScor2 = sheet.GetText(i, Col2)
						If sScor2.Length = 0 Then
							sScor2 = "0"
							sheet.SetText(i, Col2, "0")
						End If
						iScor2 = CInt(sScor2)
						' Equal non-zero scores start rejected and skip the table below, ending in
						' the else branch. Example: 7-7 gives False. 0-0 and unequal pairs start
						' accepted.
						bErr = Not (iScor1 = iScor2) Or iScor1 = 0
						' The table runs only when the second score lies in 0..15. Anything else,
						' or a first score below 0 or above 15, is rejected.
						If bErr And iScor2 >= 0 And iScor2 <= 15 Then
							Select Case iScor1
								Case Is < 0, Is > 15
									bErr = False
								' First score 0: 0-0 is accepted and both cells are blanked, so
								' the row reads as unscored. 0-11, 0-13 and 0-15 pass; other
								' pairs, such as 0-12, pass only when bScor13 is off.
								Case 0
									Select Case iScor2
										Case 0
											sheet.SetText(i, Col1, "")
											sheet.SetText(i, Col2, "")
										Case 11, 13, 15
										Case Else
											bErr = Not b13
									End Select
								' First score 11: 11-12 and 11-14 need bScor13 off. 11 against any
								' other second score, e.g. 11-13 or 11-3, passes.
								Case 11
									Select Case iScor2
										Case 11
											bErr = False
										Case 12, 14
											bErr = Not b13
									End Select
								' First score 12 passes against 13 or 15; any other second score
								' needs bScor13 off.
								Case 12
									Select Case iScor2
										Case 12
											bErr = False
										Case 13, 15
										Case Else
											bErr = Not b13
									End Select
								' First score 13 passes against anything except 14, which needs
								' bScor13 off.
								Case 13
									Select Case iScor2
										Case 13
											bErr = False
										Case 14
											bErr = Not b13
									End Select
								' First score 14 passes against 15; other second scores need
								' bScor13 off.
								Case 14
									Select Case iScor2
										Case 14
											bErr = False
										Case 15
										Case Else
											bErr = Not b13
									End Select
								' First score 15 passes against any other score in range.
								Case 15
									If iScor2 = 15 Then bErr = False
								' First scores 1 to 10: the second must be 11, 13 or 15 unless
								' bScor13 is off. Example: 10-12 with bScor13 set gives bErr = Not
								' True = False, so the row is rejected with message 219.
								Case Else
									Select Case iScor2
										Case 11, 13, 15
										Case Else
											bErr = Not b13
									End Select
							End Select
						Else
							bErr = False
						End If
						If Not bErr Then
							If b13 Then
								ErrBox(ErrApp(219, iScor1.ToString, iScor2.ToString), E_IconErreur.ICON_EXCLAMATION)
							Else
								ErrBox(ErrApp(463, iScor1.ToString, iScor2.ToString), E_IconErreur.ICON_EXCLAMATION)
							End If
							' Selects the offending row and moves the active cell and focus there
							' so the user can correct it.
							spread.ActiveSheet.AddSelection(i, -1, 1, -1)
							spread.ActiveSheet.SetActiveCell(i, 0, False)
							spread.Focus()
							' Clearing Etat is how callers such as SaisieScoreMatch learn that the
							' check failed.
							fDescG(DGTree).Etat = False
							Exit For
						End If
					End If
				Next
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "ControleScores", ex)
		End Try
	End Sub

	' Ecran de saisie/modification des résultats déclaré via le bouton
	' appellé que pour la sortie A11 ou la modification d'un match
	Friend Function SaisieScoreMatch(DGTree As Integer, sFene As String, iColScor1 As Integer, iColScor2 As Integer) As Boolean

		' The result is Etat at the end, which also chooses commit or rollback. Every Exit
		' Function returns False, and the Finally block still releases the lock and resets Etat.
		SaisieScoreMatch = False

		Dim t_MatchInfo As String()
		Dim iScor1 As Integer
		Dim iScor2 As Integer

		Dim gtc As T_ContexteG = fDescG(DGTree)
		Try
			' Etat starts True; ControleScores, the tab actions or the window update routine clear
			' it to cancel the entry.
			gtc.Etat = True
			' Détermine le type de saisie
			Dim sServ As String
			Dim sType As String
			Dim sSQL As String

			' Recherche la commande à effectuer
			If gtc.CodeOuti = "FTERRA04" Then
				sServ = W_GetPassData()
			Else
				sServ = W_GetCurrentOngletID(DGTree)
			End If
			' The match ID comes from passed data on FTERRA04 and from the current tab elsewhere.
			' The literal text NULL means no match is selected.
			If sServ = "NULL" Then
				Exit Function
			End If

			' Test dèjà locké
			If Not db_TestLock(DGTree, E_Mode.MODE_SAISIESPREAD) Then
				Exit Function
			End If

			' Check avoid update twice
			sSQL = $"select SCOR1&'-'&SCOR2 from MATCHS where ID={sServ} and SCOR1 is not null and SCOR2 is not null"
			sSQL = db_Select(DGTree, sSQL)
			If sSQL.Length > 0 Then
				ErrBox(ErrApp(430, sSQL), E_IconErreur.ICON_EXCLAMATION)
				If gtc.CodeOuti <> "FTERRA04" Then
					K_Onglet_Annuler(DGTree, gtc.OngletCourant)
				End If
				Exit Function
			End If

			iScor1 = 0
			iScor2 = 0
			' Fetches both captain names, with Office for a missing team, plus a stage label built
			' from TYPE and STAD. Pool stage 3 is the barrage; in the final bracket, STAD 1, 2 and
			' 4 are final, semi-final and quarter-final. Other numbered stages drop the first
			' three characters of the translated pattern through Mid(...,4) and prepend the
			' number.
			sSQL = $"select iif(M.ID_EQU1 is null,'Office',(select CHEFEQUI from EQUIPE where ID=M.ID_EQU1))
                        ,iif(M.ID_EQU2 is null,'Office',(select CHEFEQUI from EQUIPE where ID=M.ID_EQU2)) 
                ,iif(M.STAD is null,
                     '',
                     iif(M.TYPE='P',
                         iif(M.STAD=1,
                             '{Trad("1er de poule")}',
                             iif(M.STAD=2,
                                 '{Trad("2ème de poule")}',
                                 '{Trad("Barrage")}'
                             )),
                         iif(M.TYPE in ('D','E','S','G'),
                             iif(M.STAD=1,
                                 '{Trad("1er tour")}',
                                 cstr(M.STAD)&mid('{Trad("[X]ème tour")}',4)),
                             iif(M.STAD=0,
                                 '{Trad("Cadrages")}',
                                 iif(M.STAD=1,
                                     '{Trad("Finale")}',
                                     iif(M.STAD=2,
                                         '{Trad("Demi-finale")}',
                                         iif(M.STAD=4,
                                             '{Trad("Quart de finale")}',
                                             cstr(M.STAD)&mid('{Trad("[X]ème de finale")}',4)
                 )))))))
                 from MATCHS M where M.ID={sServ}"
			db_Select(DGTree, sSQL, t_MatchInfo)	' equi1, equi2, stade

			' FBOULE03 always uses the winner question. FBOULE04 uses typed scores only when
			' bScorToursFinaux is set, and every other caller uses typed scores.
			Select Case sFene
				Case "FBOULE03"
					sType = "GP"
				Case "FBOULE04"
					If gtConcours(DGTree).bScorToursFinaux Then
						sType = "13"
					Else
						sType = "GP"
					End If
				Case Else	' modif via A11 ou FBOULE05
					sType = "13"
			End Select
			' The two captain names label the Yes and No buttons, so Yes means team 1 won. For
			' CodeOuti FBOULE03/FBOULE04 the win is stored as 1-0, otherwise as 13-7; the test is
			' on the context's CodeOuti, not on sFene.
			If sType = "GP" Then
				' Saisie standard type GP
				ErrMsg.BoxVisi = False
				Select Case ErrQuestionBox(ErrApp(413, gtConcours(DGTree).sLIBL, t_MatchInfo(2), t_MatchInfo(0), t_MatchInfo(1)), t_MatchInfo(0), t_MatchInfo(1), Trad("Annuler"), 130)
					Case DialogResult.Yes
						If gtc.CodeOuti = "FBOULE03" Or gtc.CodeOuti = "FBOULE04" Then
							iScor1 = 1
							iScor2 = 0
						Else
							iScor1 = 13
							iScor2 = 7
						End If
					Case DialogResult.No
						If gtc.CodeOuti = "FBOULE03" Or gtc.CodeOuti = "FBOULE04" Then
							iScor1 = 0
							iScor2 = 1
						Else
							iScor1 = 7
							iScor2 = 13
						End If
					Case Else
						Exit Function
				End Select
			Else	' type 13 format texte
				' Shows a text box inside the question dialog; its content comes back in
				' ErrMsg.ValueBox.
				ErrMsg.BoxVisi = True
				ErrMsg.ValueBox = ""
				ErrMsg.TypeCtl = cMetaM.TypeOfControl.cpmTextBox
				If ErrQuestionBox(ErrApp(410, gtConcours(DGTree).sLIBL, t_MatchInfo(2), t_MatchInfo(0), t_MatchInfo(1)), Trad("Valider"), Trad("Annuler"), "", 130) = DialogResult.Yes Then
					Dim sErr As String = ErrMsg.ValueBox.Trim
					' Dots and spaces become the separator à because Val skips blanks and reads a
					' decimal point. Without this, 13 7 would read as 137 and 13.7 as a decimal.
					sErr = sErr.Replace(".", "à")
					sErr = sErr.Replace(" ", "à")
					' The pattern needs a leading digit, a trailing digit and at least one
					' non-digit between them, e.g. 13à7 or 13-7.
					If sErr Like "#*[!0-9]*#" Then
						' Val reads the leading digits for team 1. Team 2 comes from reversing the
						' text, taking Val and reversing back. Val drops leading zeros, so a
						' trailing zero is restored by the multiply. Example: 13à10 reverses to
						' 01à31, Val gives 1, and the leading 0 makes it 10.
						iScor1 = CInt(Val(sErr))
						sErr = StrReverse(sErr)
						sType = Val(sErr).ToString
						iScor2 = CInt(Val(StrReverse(sType)))
						If sErr.Substring(0, 1) = "0" Then
							iScor2 *= 10
						End If
					Else
						' An unreadable entry leaves both scores at 0, so nothing is written and
						' the transaction is rolled back.
						gtc.Etat = False
						ErrBox(ErrApp(411, sErr), E_IconErreur.ICON_EXCLAMATION)
					End If
				Else
					Exit Function
				End If
			End If

			' Scores are written only if at least one is positive; otherwise only the final commit
			' or rollback runs.
			If iScor1 > 0 Or iScor2 > 0 Then
				' Write Score to DB
				If gtc.CodeOuti = "FTERRA04" Then
					' When a typed score was used with bScor13 on, the pair is checked by running
					' ControleScores on a throwaway spread with one row and two columns. A
					' rejected pair clears Etat.
					If gtConcours(DGTree).bScor13 AndAlso sFene <> "FBOULE03" AndAlso Not (sFene = "FBOULE04" And Not gtConcours(DGTree).bScorToursFinaux) Then
						Using spreadC As New FpSpread
							spreadC.Sheets.Add(New FarPoint.Win.Spread.SheetView)
							Dim sheetC As FarPoint.Win.Spread.SheetView = spreadC.ActiveSheet
							sheetC.Rows.Add(0, 1)
							sheetC.Columns.Add(0, 2)
							sheetC.SetText(sheetC.ActiveRowIndex, 0, iScor1.ToString)
							sheetC.SetText(sheetC.ActiveRowIndex, 1, iScor2.ToString)
							ControleScores(DGTree, spreadC, 0, 1)
						End Using
					End If
					' After the MATCHS write, the update routine of the calling window carries the
					' result forward. An unknown window clears Etat, so the write is rolled back.
					If gtc.Etat Then
						sSQL = $"update MATCHS set SCOR1=CVar({iScor1}),SCOR2=CVar({iScor2}) where ID={sServ}"
						db_Exec(DGTree, sSQL)

						Select Case sFene
							Case "FBOULE03"
								gtc.Tag = ""
								FBOULE03_Z_SS_Update(DGTree, sServ, True)
							Case "FBOULE08"
								FBOULE08_Z_SS_Update(DGTree, sServ, False, True)
							Case "FBOULE10"
								FBOULE10_Z_SS_Update(DGTree, sServ)
							Case "FBOULE15"
								FBOULE15_Z_SS_Update(DGTree, sServ)
							Case "FBOULE04"
								FBOULE04_Z_SS_Update(DGTree, sServ, "", True)
							Case Else
								gtc.Etat = False
						End Select
					End If
				Else
					' Other screens put the score in the current tab's grid at the given columns.
					' The tab's own control and update actions then validate and store it, and the
					' tab is committed and closed.
					Dim sheetO As FarPoint.Win.Spread.SheetView = GetSprdOnglet(DGTree, gtc.OngletCourant).ActiveSheet
					sheetO.SetText(sheetO.ActiveRowIndex, iColScor1, iScor1.ToString)
					sheetO.SetText(sheetO.ActiveRowIndex, iColScor2, iScor2.ToString)
					K_LanceAction(DGTree, E_Action.SS_CONTROLE)
					If gtc.Etat Then
						' SS_UPDATE runs with the tab ID pointed at this match.
						gtc.Onglets(gtc.OngletCourant).ID = sServ
						K_LanceAction(DGTree, E_Action.SS_UPDATE)
						If gtc.Etat Then
							db_Commit(DGTree)
							K_Onglet_Annuler(DGTree, gtc.OngletCourant)
						End If
					End If
					' On failure both cells are blanked again, so the grid does not show a score
					' that was not stored.
					If Not gtc.Etat Then
						sheetO = GetSprdOnglet(DGTree, gtc.OngletCourant).ActiveSheet
						sheetO.SetText(sheetO.ActiveRowIndex, iColScor1, "")
						sheetO.SetText(sheetO.ActiveRowIndex, iColScor2, "")
					End If
				End If
			End If
			' Commits or rolls back everything written above according to Etat; on the tab path
			' this follows the tab's own commit.
			If gtc.Etat Then
				db_Commit(DGTree)
			Else
				db_Rollback(DGTree)
			End If
			SaisieScoreMatch = gtc.Etat
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "SaisieScoreMatch", ex)
			SaisieScoreMatch = False
		Finally
			' The lock is released and Etat reset to True on every path, including the early
			' exits, so the next action starts with Etat True.
			db_AnnuleLock(DGTree, True)
			gtc.Etat = True
			gtc = Nothing
		End Try
	End Function

	Public Sub FBOULE03_PoulTerm(DGTree As Integer, bTerrains As Boolean)
		Try
			'Maj dans la table équipe
			Dim sEqui As String = "select Z.ID_EQUI from POUEQU Z where 2"
			' sEqui ends with where 2 and sScor opens with a count. Joined by > or =, they give
			' where 2>(scored pool wins) or where 2=(...), each limited to pool $.
			Dim sScor As String = $"(select count(1) from V_MATCHS M where M.SCOR_G is not null and M.SCOR_P is not null 
                       and M.ID_EQUI_G=Z.ID_EQUI and M.TYPE='P' and M.ID_CONCOURS={CStr(gtConcours(DGTree).sID)}) and Z.ID_POUL=$"
			Dim sSQLGagne As String = $"{sEqui}>{sScor}"
			' Teams of the pool with fewer than two scored pool wins are marked not qualified.
			db_Exec(DGTree, $"update EQUIPE Set QUAL='N' where ID in ({sSQLGagne}) and ID_CONCOURS={gtConcours(DGTree).sID}")
			sSQLGagne = $"{sEqui}={sScor}"
			' Teams with exactly two wins are marked qualified unless they already lost a scored
			' C, D or F match.
			db_Exec(DGTree, $"update EQUIPE set QUAL='O' where ID in (select P.ID_EQUI from POUEQU P where P.ID_EQUI in ({sSQLGagne})
                                and not exists(select 1 from V_MATCHS M where M.ID_EQUI_P=P.ID_EQUI and M.TYPE In ('C','D','F') 
                                               and M.ID_CONCOURS={gtConcours(DGTree).sID} and M.SCOR_G is not null and M.SCOR_P is not null)
                                and P.ID_POUL=$)")
			'if FBOULE01 lance after fbole03, there is poul and terms terr: suppress it because it'll be masked, invisible, whatever
			sSQLGagne = "POUEQU P,MATCHS M
                 where M.SCOR1 is not null and M.SCOR2 is not null and M.TYPE='P' and M.STAD=3
                 and M.ID_EQU1=P.ID_EQUI and P.ID_POUL=$"
			' A scored stage-3 pool match whose first team is in this pool closes the pool. When
			' terrains are managed, the pool's TERR1 and TERR2 are also released if still reserved
			' P for this competition.
			If db_SelectCount(DGTree, sSQLGagne) > 0 Then
				db_Exec(DGTree, "update POULES Set TERM='O' where ID=$")
				If bTerrains Then
					sSQLGagne = "(select TERR1 as TERRPOUL from \A where ID=$ union select TERR2 from \A where ID=$) as TP"
					sSQLGagne = $"update TERRAI set ID_CONCOURS=NULL,ID_MATC=NULL,RSRV='N' where NUME in (select TP.TERRPOUL from {sSQLGagne}) and RSRV='P' and ID_CONCOURS={gtConcours(DGTree).sID}"
					db_Exec(DGTree, sSQLGagne)
				End If
			End If
			' All updates are committed together; any exception rolls them all back.
			db_Commit(DGTree)
		Catch ex As Exception
			db_Rollback(DGTree)
			ErrEmpile(NOM_MODULE, "FBOULE03_PoulTerm", ex)
		End Try
	End Sub

	' Mise à jour perso des boutons de la zone sans spread
	Public Sub FBOULE03_Z_SS_Update(DGTree As Integer, sIDMatc As String, Optional bTerrains As Boolean = True)
		' Does nothing unless both scores of sIDMatc are filled. It then stamps the end time,
		' frees terrains, calls RemplaceLettre and, for a winner with two pool wins, queues an
		' auto draw or asks about the final rounds.
		Dim sSQL As String
		Dim sType As String

		Dim gtc As T_ContexteG = fDescG(DGTree)
		Try
			sSQL = $"select 1 from MATCHS where SCOR1 is not null and SCOR2 is not null and ID={sIDMatc}"
			sSQL = db_Select(DGTree, sSQL)
			If sSQL.Length > 0 Then
				sSQL = $"update MATCHS set HEURFIN=now where SCOR1 is not null and SCOR2 is not null and ID={sIDMatc}"
				db_Exec(DGTree, sSQL)

				'libère terrains si poul terminée
				If bTerrains Then
					' Frees the terrain held by this match; a terrain reserved for the pool (RSRV
					' P) keeps its competition.
					sSQL = $"update TERRAI set ID_MATC=null,ID_CONCOURS=iif(RSRV='P',ID_CONCOURS,null)
                        where ID_MATC in (select ID from MATCHS where SCOR1 is not null and SCOR2 is not null and ID={sIDMatc})
                        and ID_CONCOURS={gtConcours(DGTree).sID}"
					db_Exec(DGTree, sSQL)

					' Counts scored stage 1–2 pool matches lost by this match's loser, only for a
					' 4-team pool. A count of 2 means that team lost both, and the pool's TERR2 is
					' released.
					sSQL = $"select count(1) from V_MATCHS M where M.SCOR_G is not null and M.SCOR_P is not null
                        and M.ID_EQUI_P=(select M2.ID_EQUI_P from V_MATCHS M2 where M2.SCOR_G is not null and M2.SCOR_P is not null and M2.ID={sIDMatc})
                        and 4=(select count(1) from POUEQU P2 where P2.ID_POUL=$)
                        and M.TYPE='P' and M.STAD<=2 and M.ID_CONCOURS={gtConcours(DGTree).sID}"
					sSQL = db_Select(DGTree, sSQL)
					'sortie avec SQL direct (comme FBOULE01 ne créént que des poules de 4 ! itou pour FBOULE02Z
					If Val(sSQL) = 2.0 Then
						sSQL = $"update TERRAI set ID_CONCOURS=NULL,ID_MATC=NULL,RSRV='N'
                           where RSRV='P' and NUME=(select TERR2 from POULES where ID=$) and ID_CONCOURS={gtConcours(DGTree).sID}"
						db_Exec(DGTree, sSQL)
					End If
				End If

				' Modifie la lettre de chaque équipe dans son match suivant
				gtc.Etat = RemplaceLettre(DGTree, sIDMatc)

				' On ne le met à jour que si vainqueur
				If gtc.Etat Then
					' The winner check runs only when Tag does not already hold an ID.
					If Not IsID(gtc.Tag) Then
						' Returns the winner's captain only if this match's winner now has exactly
						' two scored pool wins in this pool.
						sSQL = $"select E.CHEFEQUI from EQUIPE E,POUEQU Z where E.ID=Z.ID_EQUI
                        and 2=(select count(1) from V_MATCHS M where M.SCOR_G is not null and M.SCOR_P is not null and M.ID_EQUI_G=Z.ID_EQUI and M.TYPE='P' and M.ID_CONCOURS={gtConcours(DGTree).sID})
                        and Z.ID_EQUI=(select M.ID_EQUI_G from V_MATCHS M where M.SCOR_G is not null and M.SCOR_P is not null and M.ID={sIDMatc})
                        and Z.ID_POUL=$"
						Dim sTagName As String = db_Select(DGTree, sSQL)
						If sTagName.Length > 0 Then
							'qualifier automatiquement pour les tours finaux
							sType = "N"
							' With auto draw, the winner is queued as pool stage 3 and
							' TirageAutoArray supplies the value tested next; only N leads to the
							' manual question.
							If gtConcours(DGTree).iTiraAuto Then
								sSQL = "select ID_EQUI_G from V_MATCHS where ID=" & sIDMatc
								sSQL = db_Select(DGTree, sSQL)
								TirageAutoAddArray(sSQL, "P", 3)
								sType = TirageAutoArray(DGTree, True)
							End If
							If sType = "N" Then
								If ErrQuestionBox(ErrApp(308, sTagName), Trad("Tours finaux"), Trad("Fermer"), "") = DialogResult.Yes Then
									sSQL = "select ID_EQUI_G from V_MATCHS where ID=" & sIDMatc
									sSQL = db_Select(DGTree, sSQL)
									' Tag carries the winner ID when the user opts for the final
									' rounds.
									gtc.Tag = sSQL ' for mdlFenetres.fDescG
								Else
									gtc.Tag = ""
								End If
							End If
						End If
					End If
				End If
			End If
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "FBOULE03_Z_SS_Update", ex)
		Finally
			gtc = Nothing
		End Try
	End Sub

	Public Sub FBOULE17_FinaleTerminee(DGTree As Integer)
		' Public entry to the private final-closing routine, so FBOULE17 shares the FBOULE04
		' logic.
		FBOULE04_FinaleTerminee(DGTree)
	End Sub

	Private Sub FBOULE04_FinaleTerminee(DGTree As Integer)
		Dim sSQL As String

		Try
			' Does nothing unless bTerm has already been set, e.g. by pass 1 of
			' FBOULE04_btnOngletModifierClick.
			If gtConcours(DGTree).bTerm Then
				' Looks for a linked competition (ID_CONCLIEA) of the same genre that has pool
				' final rounds. If one exists, both CONRAP rows get the end date and time;
				' otherwise only this one does.
				sSQL = "select C2.ID from CONCOU C1,CONCOU C2
                       where C1.ID_GENR=C2.ID_GENR
                       and IIf(c2.TOURFINAPOUL Is null, 0, c2.TOURFINAPOUL) > 0
                       and C2.ID=C1.ID_CONCLIEA And C1.ID=" & gtConcours(DGTree).sID
				sSQL = db_Select(DGTree, sSQL)
				If IsID(sSQL) Then
					sSQL = $" In ({gtConcours(DGTree).sID},{db_FormatID(sSQL)})"
				Else
					sSQL = "=" & gtConcours(DGTree).sID
				End If
				sSQL = $"update CONRAP Set DATEFIN={db_Format(gdDateSyst)},HEURFIN='{gdHeurSyst()}' where ID_CONCOURS{sSQL}"
				db_Exec(DGTree, sSQL)

				'arbitrairement les vainqueurs/perdants de la finale seront les vainqueurs/perdants du match déclaré concours
				If gtConcours(DGTree).eGenr = E_GenrConcours.eB Then
					' t_Part is read as (column,row): (0,0) and (1,0) are the winner and loser
					' names, and (2,0) and (3,0) their scores in the final (TYPE F, STAD 1).
					sSQL = $"select EG.NOM_JOUE,EP.NOM_JOUE,M.SCOR_G,M.SCOR_P from EQUIPE EG,EQUIPE EP,V_MATCHS M
                      where EG.ID=M.ID_EQUI_G and EP.ID=M.ID_EQUI_P and M.ID_CONCOURS={gtConcours(DGTree).sID} and M.TYPE='F' and M.STAD=1"
					Dim t_Part(,) As String
					db_Select(DGTree, sSQL, t_Part)

					' Finds the competition of another genre reached through one or two
					' ID_CONCLIEA links; its CONRAP row receives this final's result.
					sSQL = $"select C2.ID from CONCOU C2,CONCOU C 
                        where C2.ID_CONCLIEA is null and C.ID_GENR<>C2.ID_GENR and C2.ID=C.ID_CONCLIEA and C.ID={gtConcours(DGTree).sID}
                        union
                        select C3.ID from CONCOU C3,CONCOU C2,CONCOU C 
                        where C3.ID_GENR<>C.ID_GENR and C3.ID=C2.ID_CONCLIEA and C2.ID=C.ID_CONCLIEA and C.ID={gtConcours(DGTree).sID}"
					sSQL = db_Select(DGTree, sSQL)

					sSQL = $"update CONRAP set 
                        COMPVAIN={db_Format(t_Part(0, 0))}
                       ,COMPPERD={db_Format(t_Part(1, 0))}
                       ,SCORVAIN={t_Part(2, 0)}
                       ,SCORPERD={t_Part(3, 0)} 
                       where ID_CONCOURS={db_FormatID(sSQL)}"
					db_Exec(DGTree, sSQL)
				End If

				' The competition is flagged finished and committed before the timer reset and the
				' end message.
				db_Exec(DGTree, "update CONCOU set TERM='O' where ID=" & gtConcours(DGTree).sID)
				db_Commit(DGTree)
				TimrGestTempInit()
				ErrBox(ErrApp(21, gdHeurSyst()), E_IconErreur.ICON_INFORMATION)
			End If
		Catch ex As Exception
			' Resetting bTerm lets pass 1 of FBOULE04_btnOngletModifierClick detect the finished
			' final again later.
			gtConcours(DGTree).bTerm = False
			ErrEmpile(NOM_MODULE, "FBOULE04_FinaleTerminee", ex)
		End Try
	End Sub

	Public Sub FBOULE04_Z_SS_Update(DGTree As Integer, sIDMatc As String, sEquiGOld As String, bOngletCourantMATC As Boolean)
		' Reacts to a final-rounds score change on sIDMatc. Both scores empty means the score was
		' removed: both teams are requalified and their later draw entries deleted. Otherwise the
		' loser is disqualified and purged from later draws, and the winner requalified and queued
		' for auto draw or offered to the final rounds.
		Dim sSQL As String
		Dim t_MatchInfo() As String

		sSQL = "select ID_EQUI_G,ID_EQUI_P,SCOR_G,SCOR_P,TYPE,STAD from V_MATCHS where ID=" & sIDMatc
		db_Select(DGTree, sSQL, t_MatchInfo)
		Dim sEquiG As String = db_FormatID(t_MatchInfo(0))
		Dim sEquiP As String = db_FormatID(t_MatchInfo(1))
		Dim sScoreG As String = t_MatchInfo(2)
		Dim sScoreP As String = t_MatchInfo(3)
		Dim sTypeMatc As String = t_MatchInfo(4)
		Dim iStadMatc As Integer = CInt(t_MatchInfo(5))

		Dim gtc As T_ContexteG = fDescG(DGTree)
		Try
			If sScoreG.Length = 0 And sScoreP.Length = 0 Then
				sSQL = $"update EQUIPE set QUAL='O' where ID in ({sEquiP},{sEquiG})"
				db_Exec(DGTree, sSQL)
				' Later rounds in TIRSOR depend on type. A C match feeds F; a D match feeds C, F
				' and higher D stages. An F match feeds lower STAD values, since STAD 1 is the
				' final and 2 the semi-final.
				If sTypeMatc = "C" Then
					sSQL = $"delete from TIRSOR where TYPE='F' and ID_EQUI in ({sEquiP},{sEquiG})"
					db_Exec(DGTree, sSQL)
				ElseIf sTypeMatc = "D" Then
					sSQL = $"delete from TIRSOR where (TYPE in ('C','F') or (STAD>{iStadMatc} and TYPE='D')) and ID_EQUI in ({sEquiP},{sEquiG})"
					db_Exec(DGTree, sSQL)
				Else
					sSQL = $"delete from TIRSOR where STAD<{iStadMatc} and TYPE='F' and ID_EQUI in ({sEquiP},{sEquiG})"
					db_Exec(DGTree, sSQL)
				End If
				' The end time is cleared only when both scores are really null.
				sSQL = $"update MATCHS set HEURFIN=null where SCOR1 is null and SCOR2 is null and ID={sIDMatc}"
				db_Exec(DGTree, sSQL)

			Else
				' Mise à jour de la sortie B16 Tour Final
				sSQL = $"update EQUIPE E,TIRSOR T set E.QUAL='N' where T.TYPE='{sTypeMatc}' and T.STAD={iStadMatc} and T.ID_EQUI=E.ID and E.ID={sEquiP}"
				db_Exec(DGTree, sSQL)
				If sTypeMatc = "C" Then
					sSQL = $"delete from TIRSOR where TYPE='F' and ID_EQUI={sEquiP}"
					db_Exec(DGTree, sSQL)
				ElseIf sTypeMatc = "D" Then
					sSQL = $"delete from TIRSOR where (TYPE in ('C','F') or (STAD>{iStadMatc} and TYPE='D')) and ID_EQUI={sEquiP}"
					db_Exec(DGTree, sSQL)
				ElseIf iStadMatc > 1 Then
					sSQL = $"delete from TIRSOR where STAD<{iStadMatc} and TYPE='F' and ID_EQUI={sEquiP}"
					db_Exec(DGTree, sSQL)
				End If
				sSQL = $"update EQUIPE set QUAL='O' where ID={sEquiG}"
				db_Exec(DGTree, sSQL)
				If gtConcours(DGTree).bTerm = False Then
					'Placer les vainqueurs dans les TIRSOR
					If gtConcours(DGTree).iTiraAuto Then
						' In auto draw the winner is queued when working on the match tab. From
						' elsewhere it is queued only if the winner differs from sEquiGOld, so an
						' unchanged result is not queued again.
						If bOngletCourantMATC OrElse (Not bOngletCourantMATC And sEquiG <> sEquiGOld) Then
							TirageAutoAddArray(sEquiG, sTypeMatc, iStadMatc)
						End If
					Else
						If gtc.CodeOuti = "FTERRA04" Then
							sSQL = $"select CHEFEQUI from EQUIPE where ID_CONCOURS={gtConcours(DGTree).sID} and ID={sEquiG}"
							sSQL = db_Select(DGTree, sSQL)
							If ErrQuestionBox(ErrApp(308, sSQL), Trad("Tours finaux"), Trad("Fermer"), "") = DialogResult.Yes Then
								gtc.Tag = sEquiG ' for mdlFenetres.fDescG
							Else
								gtc.Tag = ""
							End If
						End If
					End If
				End If
			End If

			' If update in bloc sotie A11, only one update for the MATCH TABLE
			If bOngletCourantMATC Then
				' End time and terrain release run only from the match tab. Only RSRV N terrains
				' are freed; pool reservations stay.
				sSQL = $"update MATCHS set HEURFIN=now where SCOR1 is not null and SCOR2 is not null and ID={sIDMatc}"
				db_Exec(DGTree, sSQL)
				If gtConcours(DGTree).tTerrains.bTerrains Then
					sSQL = $"update TERRAI set ID_CONCOURS=null,ID_MATC=null 
                        where ID_MATC in (select ID from MATCHS where SCOR1 is not null and SCOR2 is not null and ID={sIDMatc})
                        and RSRV='N' and ID_CONCOURS={gtConcours(DGTree).sID}"
					db_Exec(DGTree, sSQL)
				End If

				' Modifie la lettre de chaque équipe dans son match suivant
				If sScoreG.Length > 0 And sScoreP.Length > 0 Then
					' RemplaceLettre runs only when both scores exist.
					gtc.Etat = RemplaceLettre(DGTree, sIDMatc)
				End If
			End If
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "FBOULE04_Z_SS_Update", ex)
		Finally
			gtc = Nothing
		End Try
	End Sub

	Public Sub FBOULE04_btnOngletModifierClick(DGTree As Integer, nPass As Integer)
		' Pass 1 sets bTerm when exactly one scored final (TYPE F, STAD 1) exists, and closes the
		' competition. Pass 2 runs the queued auto draw unless the competition is finished, so
		' pass 1 must run first.
		Try
			Select Case nPass
				Case 1	' ancien update score d'un match
					If gtConcours(DGTree).bTerm = False Then
						gtConcours(DGTree).bTerm = db_SelectCount(DGTree, "MATCHS where SCOR1 is not null and SCOR2 is not null and TYPE='F' and STAD=1 and ID_CONCOURS=" & gtConcours(DGTree).sID) = 1
						If gtConcours(DGTree).bTerm Then
							FBOULE04_FinaleTerminee(DGTree)
						End If
					End If
				Case 2
					If gtConcours(DGTree).iTiraAuto <> 0 And Not gtConcours(DGTree).bTerm Then
						TirageAutoArray(DGTree)
					End If
			End Select
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "FBOULE04_btnOngletModifierClick(" & nPass.ToString & ")", ex)
		End Try
	End Sub

	Public Function FBOULE08_GrouTerm(DGTree As Integer, iNbEqui As Integer) As Boolean
		Dim sSQL As String
		FBOULE08_GrouTerm = False

		Try
			' iNbEqui 0 means the non-disqualified teams are counted now.
			If iNbEqui = 0 Then sSQL = "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & gtConcours(DGTree).sID : iNbEqui = db_SelectCount(DGTree, sSQL)
			sSQL = "MATCHS where SCOR1 is not null and SCOR2 is not null and ID_CONCOURS=" & gtConcours(DGTree).sID
			' The group is complete when scored matches reach four rounds of Int((n+1)/2).
			' Example: 9 teams give 5*4=20, and 8 teams give Int(4.5)=4, so 16. Completion sets
			' TERM O, commits and shows message 41.
			If db_SelectCount(DGTree, sSQL) = Int((iNbEqui + 1) / 2) * 4 Then
				sSQL = "update \A set TERM='O' where ID=$"
				db_Exec(DGTree, sSQL)
				db_Commit(DGTree)
				ErrBox(ErrApp(41), E_IconErreur.ICON_INFORMATION)
				Return True
			End If
			Return False

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "FBOULE08_GrouTerm", ex)
			Return False
		End Try
	End Function

	Public Sub FBOULE08_btnOngletModifierClick(DGTree As Integer, bGrouTerm As Boolean)
		Try
			' The queued auto draw runs only while neither the group nor the competition is
			' finished.
			If gtConcours(DGTree).iTiraAuto <> 0 AndAlso Not bGrouTerm AndAlso Not gtConcours(DGTree).bTerm Then
				TirageAutoArray(DGTree)
			End If
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "FBOULE08_btnOngletModifierClick", ex)
		End Try
	End Sub

	Public Sub FBOULE08_Z_SS_Update(DGTree As Integer, sIDMatc As String, bGrouTerm As Boolean, bOngletCourantMATC As Boolean)
		Dim sSQL As String

		Dim gtc As T_ContexteG = fDescG(DGTree)
		Dim t_Data() As String = Nothing
		Try
			' Nothing is done once the group or the competition is finished.
			If Not bGrouTerm And Not gtConcours(DGTree).bTerm Then
				If bOngletCourantMATC Then
					sSQL = $"update MATCHS set HEURFIN=now where SCOR1 is not null and SCOR2 is not null and ID={sIDMatc}"
					db_Exec(DGTree, sSQL)

					' Only matches of stage 3 or lower are read. With auto draw, the winner and,
					' if present, the loser are both queued at this match's type and stage.
					sSQL = "select ID_EQUI_G,ID_EQUI_P,TYPE,STAD from V_MATCHS where STAD<=3 and ID=" & sIDMatc
					db_Select(DGTree, sSQL, t_Data)
					If t_Data IsNot Nothing AndAlso t_Data(0) IsNot Nothing Then
						If gtConcours(DGTree).iTiraAuto Then
							TirageAutoAddArray(db_FormatID(t_Data(0)), t_Data(2), CInt(t_Data(3)))
							If t_Data(1).Length > 0 Then
								TirageAutoAddArray(db_FormatID(t_Data(1)), t_Data(2), CInt(t_Data(3)))
							End If
						Else
							If gtc.CodeOuti = "FTERRA04" Then
								If ErrQuestionBox(ErrApp(431), Trad("Groupe élargi"), Trad("Fermer"), "") = DialogResult.Yes Then
									' Without auto draw on FTERRA04, Tag takes the context ID when
									' the user opts for the extended group screen.
									gtc.Tag = gtc.ID ' for mdlFenetres.fDescG
								Else
									gtc.Tag = ""
								End If
							End If
						End If
					End If
				End If

				'terrains libérés par NEXT!!! pas de terrains dans le cas de la saisies des matchs de barrage
				If gtConcours(DGTree).tTerrains.bTerrains Then
					sSQL = $"update TERRAI set ID_CONCOURS=null,ID_MATC=null 
                        where ID_MATC in (select ID from MATCHS where SCOR1 is not null and SCOR2 is not null and ID={sIDMatc})
                        and RSRV='N' and ID_CONCOURS={gtConcours(DGTree).sID}"
					db_Exec(DGTree, sSQL)
				End If
				' Modifie la lettre de chaque équipe dans son match suivant
				gtc.Etat = RemplaceLettre(DGTree, sIDMatc)
			End If
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "FBOULE08_Z_SS_Update", ex)
		Finally
			gtc = Nothing
		End Try
	End Sub

	Public Function FBOULE10_GrouTerm(DGTree As Integer) As Boolean
		Dim sSQL As String
		Dim iNbAttente As Integer

		Try
			' Counts MATGRO rows of teams in pool $ that have no scored G match with the same
			' first team and stage. Zero pending rows closes the group with TERM O, a commit and
			' message 60.
			sSQL = $"MATGRO M,POUEQU PE
                      where M.ID_EQU1=PE.ID_EQUI and M.ID_CONCOURS=PE.ID_CONCOURS and PE.ID_POUL=$ and PE.ID_CONCOURS={gtConcours(DGTree).sID}
                      and not exists (select 1 from MATCHS M2 where M2.ID_EQU1=M.ID_EQU1 and M2.TYPE='G'
                                      and M2.STAD=M.STAD and M2.ID_CONCOURS=M.ID_CONCOURS
                                      and M2.SCOR1 is not null and M2.SCOR2 is not null)"
			iNbAttente = db_SelectCount(DGTree, sSQL)
			If iNbAttente = 0 Then
				sSQL = "update \A set TERM='O' where ID=$"
				db_Exec(DGTree, sSQL)
				db_Commit(DGTree)
				ErrBox(ErrApp(60), E_IconErreur.ICON_INFORMATION)
				FBOULE10_GrouTerm = True
			Else
				FBOULE10_GrouTerm = False
			End If
		Catch ex As Exception
			FBOULE10_GrouTerm = False
			ErrEmpile(NOM_MODULE, "FBOULE10_GrouTerm", ex)
		End Try
	End Function

	Public Sub FBOULE10_Z_SS_Update(DGTree As Integer, sIDMatc As String)
		Dim sSQL As String

		Dim gtc As T_ContexteG = fDescG(DGTree)
		Try
			'libère terrains
			If gtConcours(DGTree).tTerrains.bTerrains Then
				' Frees only RSRV N terrains held by this scored match, then stamps the end time
				' before RemplaceLettre sets Etat.
				sSQL = $"update TERRAI set ID_CONCOURS=null,ID_MATC=null 
                     where ID_MATC in (select ID from MATCHS where SCOR1 is not null and SCOR2 is not null and ID={sIDMatc})
                     and RSRV='N' and ID_CONCOURS={gtConcours(DGTree).sID}"
				db_Exec(DGTree, sSQL)
			End If

			' Modifie la lettre de chaque équipe dans son match suivant
			sSQL = $"update MATCHS set HEURFIN=now where SCOR1 is not null and SCOR2 is not null and ID={sIDMatc}"
			db_Exec(DGTree, sSQL)
			gtc.Etat = RemplaceLettre(DGTree, sIDMatc)
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "FBOULE10_Z_SS_Update", ex)
		Finally
			gtc = Nothing
		End Try
	End Sub

	Public Sub FBOULE15_GrouTerm(DGTree As Integer)
		Dim sSQL As String

		Try
			'plus besoin de compter les 32 matchs calculé/tiré
			sSQL = "MATCHS where SCOR1 is null and TYPE='S' and ID_CONCOURS=" & gtConcours(DGTree).sID
			If db_SelectCount(DGTree, sSQL) = 0 Then
				sSQL = $"update CONRAP set DATEFIN={db_Format(gdDateSyst)},HEURFIN='{gdHeurSyst()}' where ID_CONCOURS={gtConcours(DGTree).sID}"
				db_Exec(DGTree, sSQL)
				db_Commit(DGTree)
			End If

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "FBOULE15_GrouTerm", ex)
		End Try
	End Sub

	Public Sub FBOULE15_Z_SS_Update(DGTree As Integer, sIDMatc As String)
		Try
			' Uses the same follow-up as FBOULE10_Z_SS_Update: terrain release, end time and
			' RemplaceLettre.
			FBOULE10_Z_SS_Update(DGTree, sIDMatc)
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "FBOULE15_Z_SS_Update", ex)
		End Try
	End Sub

End Module
