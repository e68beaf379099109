' Handles the actions of a competition form: removing its teams, devalidating or deleting it along
' with the competitions linked to it through ID_CONCLIEA, duplicating it with those linked
' competitions, and validating it by building pools or another draw. Each user action checks
' W_ActionEnCours first, asks for confirmation, writes through db_Exec on Branche, then asks again
' and either commits or rolls back. The queries here follow the chain up to three levels: a head,
' the competitions whose ID_CONCLIEA points at it, and the ones pointing at those. The deletion
' helpers act only on rows whose VALI reads "N", so devalidation runs before them. Duplication
' fills the ID map cdID, from original to new IDs, before any row is copied.
Option Compare Text

Imports FarPoint.Win.Spread
Imports BoulesNet.mdlBoules
Imports BoulesNet.mdlConstantes
Imports BoulesNet.mdlTraductions
Imports BoulesNet.mdlSpread
Imports BoulesNet.mdlErreur
Imports BoulesNet.mdlDBTools
Imports BoulesNet.mdlBoulesRempDonn
Imports BoulesNet.mdlBoulesTimer
Imports BoulesNet.mdlMiniGene

Partial Friend Class FBOULE01
    Inherits FBASE001

    ''' <summary>
    ''' Removes the teams and players of one competition, only when its VALI reads "N". Any other
    ''' value, including empty, leaves everything in place. Errors are logged and rethrown, so
    ''' the caller can roll back its transaction.
    ''' </summary>
    Private Sub SupprConc_SupprimeEqui(ByVal sIDConc As String)

        Try
            ' The ID is concatenated into the SQL as given, so callers pass either a value from
            ' db_Format or the literal "$".
            Dim sSQL As String = "select VALI from \A" _
                               & " where ID=" & sIDConc
            sSQL = db_Select(Branche, sSQL)
            ' Anything other than "N" skips every delete; Option Compare Text makes this
            ' comparison ignore case.
            If sSQL = "N" Then

                ' LETTRE rows are found through JOUNLI, so they must be deleted before the JOUNLI
                ' rows they hang on.
                sSQL = "delete from LETTRE where ID_JNLI in (select ID from JOUNLI where ID_CONCOURS=" & sIDConc & ")"
                db_Exec(Branche, sSQL)

                sSQL = "delete from JOUNLI where ID_CONCOURS=" & sIDConc
                db_Exec(Branche, sSQL)

                ' Only this competition's JOUEQU rows go here, so JOUEQU rows of other
                ' competitions remain for the checks below, which use them to tell which players
                ' still play elsewhere.
                sSQL = "delete from JOUEQU where ID_CONCOURS=" & sIDConc
                db_Exec(Branche, sSQL)
                ' JOUCLU rows are deleted before JOUEUR because this subquery reads JOUEUR; a
                ' player who is also in a team of another competition keeps its JOUCLU rows.
                sSQL = "delete from JOUCLU J where J.ID_JOUE in (select J2.ID from JOUEUR J2 where J2.ID_CONCOURS=" & sIDConc & " and not exists(select 1 from JOUEQU JE2 where JE2.ID_JOUE=J2.ID and JE2.ID_CONCOURS<>J2.ID_CONCOURS))"
                db_Exec(Branche, sSQL)
                sSQL = "delete from JOUEUR J where J.ID_CONCOURS=" & sIDConc & " and not exists(select 1 from JOUEQU JE where JE.ID_JOUE=J.ID and JE.ID_CONCOURS<>J.ID_CONCOURS)"
                db_Exec(Branche, sSQL)
                ' Players kept by the two statements above are moved to a competition where they
                ' still play, so no JOUEUR row is left pointing at the competition being cleared.
                sSQL = "update JOUEUR J,JOUEQU JE set J.ID_CONCOURS=JE.ID_CONCOURS where JE.ID_JOUE=J.ID and JE.ID_CONCOURS<>J.ID_CONCOURS and J.ID_CONCOURS=" & sIDConc
                db_Exec(Branche, sSQL)

                sSQL = "delete from EQUIPE where ID_CONCOURS=" & sIDConc
                db_Exec(Branche, sSQL)

            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "SupprConc_SupprimeEqui", ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes one competition row with its CONTER and CONPAP rows, only when its VALI reads "N".
    ''' Unlike SupprConc_SupprimeEqui, it logs an error without rethrowing, so the caller carries on
    ''' and may still commit.
    ''' </summary>
    Private Sub SupprConc_SupprimeConc(ByVal sIDConc As String)

        Try
            Dim sSQL As String = "select VALI from \A where ID=" & sIDConc
            sSQL = db_Select(Branche, sSQL)
            If sSQL = "N" Then
                ' Competitions linked to this one lose their link first, so no ID_CONCLIEA is left
                ' pointing at the deleted row.
                sSQL = "update \A set ID_CONCLIEA=NULL where ID_CONCLIEA=" & sIDConc
                db_Exec(Branche, sSQL)
                sSQL = "delete from CONTER where ID_CONCOURS=" & sIDConc
                db_Exec(Branche, sSQL)
                sSQL = "delete from CONPAP where ID_CONCOURS=" & sIDConc
                db_Exec(Branche, sSQL)
                sSQL = "delete from \A where ID=" & sIDConc
                db_Exec(Branche, sSQL)
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "SupprConc_SupprimeConc", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the current competition's teams through SupprConc_SupprimeEqui after two
    ''' confirmations, then lets the user commit or roll back. It does nothing while another action
    ''' runs or when mbConcVali is set, and every path past that guard ends in W_TerminerAction.
    ''' </summary>
    Private Sub SupprEqui()

        If W_ActionEnCours() Or mbConcVali Then Exit Sub

        Try

            '-----------------------------------------------------------------------------------------------------------
            ' Demander confirmation
            '-----------------------------------------------------------------------------------------------------------
            If ErrQuestionBox(ErrApp(475).ToString, 150) = DialogResult.No Then
                W_TerminerAction()
                Exit Sub
            End If

            If ErrQuestionBox(ErrApp(476).ToString, 150) = DialogResult.No Then
                W_TerminerAction()
                Exit Sub
            End If

            ' Nothing is deleted unless the current row's VALI reads "N", but the final question
            ' is asked in either case.
            SupprConc_SupprimeEqui("$")

            '-----------------------------------------------------------------------------------------------------------
            ' Valider les info en base de données
            '-----------------------------------------------------------------------------------------------------------
            If ErrQuestionBox(ErrApp(477), Trad("Supprimer"), Trad("Annuler"), "") = DialogResult.No Then
                db_Rollback(Branche)
            Else
                db_Commit(Branche)
                ' Recharger le Spread
                DescG.Onglets(1).Refresh = True
                Z_OngletCharger()
            End If

            W_TerminerAction()

        Catch ex As Exception

            ' Any failure, including one rethrown by SupprConc_SupprimeEqui, undoes all the
            ' deletes made so far.
            db_Rollback(Branche)
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "SupprEqui", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Devalidates the current competition when its VALI is "O" and deletes it otherwise, doing the
    ''' same to the competitions linked below it. Both branches ask twice before writing and once
    ''' more before committing; a "No" at that last question rolls back everything the branch did.
    ''' </summary>
    Private Sub SupprConc()

        Dim sIDConcLiee As String
        Dim sIDConcCateg As String

        Dim sSQL As String
        Dim sVali As String

        Dim bvIDs1(,) As String
        Dim bvs1 As Integer
        Dim bv1 As Integer

        Dim bvIDs2(,) As String
        Dim bvs2 As Integer
        Dim bv2 As Integer


        If W_ActionEnCours() Then Exit Sub

        Try

            ' sVali picks the branch: exactly "O" devalidates, and anything else, empty included,
            ' deletes.
            sSQL = "select VALI from \A where ID=$"
            sVali = db_Select(Branche, sSQL)

            '-----------------------------------------------------------------------------------------------------------
            ' Si le concours en cascade est validé exemple avec le concours MD
            ' Action : On dé-valide les 2 concours MD1975 et MD+75 liés à ce concours, on supprime les équipes.
            '-----------------------------------------------------------------------------------------------------------
            If sVali = "O" Then

                ' A validated cascade of any genre other than eA is refused with a message, so
                ' only the eA head of a cascade can be devalidated from here.
                If gtConcours(Branche).eType = E_TypeConcours.eCascade AndAlso gtConcours(Branche).eGenr <> E_GenrConcours.eA Then
                    ErrBox(ErrApp(429), E_IconErreur.ICON_INFORMATION)
                    W_TerminerAction()
                    Exit Sub
                End If

                '-----------------------------------------------------------------------------------------------------------
                ' Demander confirmation si Oui (on dé-valide) sinon Non (on continue jusqu'à la fin du processus
                ' et on supprime le concours (donc la validation inutile à faire))
                '-----------------------------------------------------------------------------------------------------------
                If ErrQuestionBox(ErrApp(274).ToString, 150) = DialogResult.No Then
                    W_TerminerAction() : Exit Sub
                End If

                If ErrQuestionBox(ErrApp(355).ToString, 150) = DialogResult.No Then
                    W_TerminerAction() : Exit Sub
                End If

                If gtConcours(Branche).eType = E_TypeConcours.eCascade Then

                    ' Reads the competition two levels below the current one: C points at the
                    ' current competition and C2 points at C.
                    sSQL = "select C2.ID from CONCOU C,CONCOU C2 where C2.ID_CONCLIEA=C.ID and C.ID_CONCLIEA=$"
                    sIDConcLiee = db_Select(Branche, sSQL)
                    sIDConcLiee = db_Format(sIDConcLiee)
                    ' SupprConc_SupprimeEqui and SupprConc_SupprimeConc act only on a row whose
                    ' VALI reads "N", so SupprConc_Devalide is called before them. The deepest
                    ' level is handled first.
                    Call SupprConc_Devalide(sIDConcLiee)
                    Call SupprConc_SupprimeEqui(sIDConcLiee)
                    Call SupprConc_SupprimeConc(sIDConcLiee)

                    sSQL = "select C.ID from CONCOU C where C.ID_CONCLIEA=$" 'ID(N° De concours)
                    ' The competition directly below the current one then goes through the same
                    ' three steps.
                    sIDConcCateg = db_Select(Branche, sSQL)
                    sIDConcCateg = db_Format(sIDConcCateg)
                    Call SupprConc_Devalide(sIDConcCateg)
                    Call SupprConc_SupprimeEqui(sIDConcCateg)
                    Call SupprConc_SupprimeConc(sIDConcCateg)

                End If

                ' Linked competitions one and two levels down are devalidated and lose their
                ' teams, but their rows stay; the delete branch further down also removes them.
                If gtConcours(Branche).bRecupEquipe Or gtConcours(Branche).iTourFinaPoul > 0 Or gtConcours(Branche).iTourFinaPoul = -2 Then

                    ' The left joins give one row for each first-level link, with C3 empty when
                    ' nothing points at it. For example, with A and B pointing at the current
                    ' competition and D pointing at A, the rows are (A, D) and (B, empty), and the
                    ' loop visits A, D, then B.
                    sSQL = "select C2.ID,C3.ID" _
                         & vbCrLf & "                       from (CONCOU C left join CONCOU C2 on C2.ID_CONCLIEA= C.ID)" _
                         & vbCrLf & "                                      left join CONCOU C3 on C3.ID_CONCLIEA=C2.ID" _
                         & vbCrLf & "                       where C.ID=$"

                    ' db_Select returns the row count and one is taken off for the upper bound, so
                    ' zero rows gives -1 and the loop does not run.
                    bvs1 = db_Select(Branche, sSQL, bvIDs1) - 1
                    For bv1 = 0 To bvs1
                        For bv2 = 0 To 1
                            If bvIDs1(bv2, bv1).Length > 0 Then
                                sIDConcCateg = db_Format(bvIDs1(bv2, bv1))
                                Call SupprConc_Devalide(sIDConcCateg)
                                Call SupprConc_SupprimeEqui(sIDConcCateg)
                            End If
                        Next
                    Next

                End If

                ' Etat is set to True before the call so that a False afterwards can only come
                ' from DeleteMatchLettreTerrain.
                DescG.Etat = True
                DeleteMatchLettreTerrain(Branche, "", False)
                ' Si l'état n'est plus vrai c'est que l'on est dans le cas où les terrains ont changé
                ' Il ne reste plus qu'à faire le ROLLBACK
                If DescG.Etat = False Then
                    DescG.Etat = True
                    db_Rollback(Branche)
                    W_TerminerAction()
                    Exit Sub
                End If

                ' The current competition is devalidated last, after its linked competitions and
                ' after DeleteMatchLettreTerrain.
                Call SupprConc_Devalide("$")

                '-----------------------------------------------------------------------------------------------------------
                ' Valider les info en base de données
                '-----------------------------------------------------------------------------------------------------------
                If ErrQuestionBox(ErrApp(276, Trad("dévalidé")), Trad("Dévalider"), Trad("Annuler"), "") = DialogResult.No Then
                    ' Rolling back here also undoes the devalidation and team removal done above
                    ' on the linked competitions.
                    db_Rollback(Branche)
                    W_TerminerAction()
                    Exit Sub
                Else
                    db_Commit(Branche)
                    If gtConcours(Branche).eType = E_TypeConcours.eCascade Then
                        ' sIDConcCateg holds the last ID assigned above, which is the first-level
                        ' cascade link unless the loop over linked competitions reassigned it.
                        ' Removing the IDs keeps DescG.SubSet from listing deleted competitions.
                        If DescG.SubSet.Contains(sIDConcCateg) Then
                            DescG.SubSet.Remove(sIDConcCateg)
                        End If
                        If DescG.SubSet.Contains(sIDConcLiee) Then
                            DescG.SubSet.Remove(sIDConcLiee)
                        End If
                    End If
                    ' Recharger le Spread
                    DescG.Onglets(2).Refresh = True
                    ' The form is switched to the unvalidated state before EtatCtlConcours updates
                    ' the controls.
                    lblVali.Text = "N"

                    If gtConcours(Branche).eType = E_TypeConcours.eGroupes Or gtConcours(Branche).eType = E_TypeConcours.eGroupeElargi Then
                        RempDonn(Branche, htmDonn, Val(cboBase.Text), False, False, chkQualBase.Checked)
                    End If
                    EtatCtlConcours()

                    W_TerminerAction()
                    Exit Sub
                End If

            ElseIf sVali <> "O" Then

                '-----------------------------------------------------------------------------------------------------------
                ' Demander confirmation
                '-----------------------------------------------------------------------------------------------------------
                If ErrQuestionBox(ErrApp(277).ToString, 150) = DialogResult.No Then
                    W_TerminerAction()
                    Exit Sub
                End If

                If ErrQuestionBox(ErrApp(356).ToString, 150) = DialogResult.No Then
                    W_TerminerAction()
                    Exit Sub
                End If

                '-----------------------------------------------------------------------------------------------------------
                ' Supprimer les concours liés au concours actuel
                '-----------------------------------------------------------------------------------------------------------
                If gtConcours(Branche).bRecupEquipe Or gtConcours(Branche).iTourFinaPoul > 0 Or gtConcours(Branche).iTourFinaPoul = -2 Then

                    sSQL = "select C2.ID,C3.ID" _
                         & vbCrLf & "                       from (CONCOU C left join CONCOU C2 on C2.ID_CONCLIEA= C.ID)" _
                         & vbCrLf & "                                      left join CONCOU C3 on C3.ID_CONCLIEA=C2.ID" _
                         & vbCrLf & "                       where C.ID=$"

                    ' Same read as in the devalidate branch, but here each linked competition is
                    ' also deleted.
                    bvs2 = db_Select(Branche, sSQL, bvIDs2) - 1
                    For bv1 = 0 To bvs2
                        For bv2 = 0 To 1
                            If bvIDs2(bv2, bv1).Length > 0 Then
                                sIDConcCateg = db_Format(bvIDs2(bv2, bv1))
                                Call SupprConc_Devalide(sIDConcCateg)
                                Call SupprConc_SupprimeEqui(sIDConcCateg)
                                Call SupprConc_SupprimeConc(sIDConcCateg)
                            End If
                        Next
                    Next

                End If

                '-----------------------------------------------------------------------------------------------------------
                ' Supprimer les equipes liées au concours
                '-----------------------------------------------------------------------------------------------------------
                Call SupprConc_SupprimeEqui("$")

                ' The teams must go first: SupprConc_SupprimeConc removes the row whose VALI both
                ' helpers read.
                Call SupprConc_SupprimeConc("$")

                '-----------------------------------------------------------------------------------------------------------
                ' Valider les info en base de données
                '-----------------------------------------------------------------------------------------------------------
                If ErrQuestionBox(ErrApp(276, Trad("supprimé")), Trad("Supprimer"), Trad("Annuler"), "") = DialogResult.No Then
                    ' A rollback restores the competition and its linked ones; control then falls
                    ' through to W_TerminerAction.
                    db_Rollback(Branche)
                Else
                    db_Commit(Branche)
                    ' The deleted competition leaves DescG.SubSet; when none remain the form is
                    ' closed and DepileFenetre is called, otherwise ZX_Navigation moves to the set
                    ' position.
                    DescG.SubSet.Remove(DescG.SubSet.Item(DescG.PosSubSet))
                    DescG.Etat = True
                    If DescG.SubSet.Count = 0 Then
                        W_TerminerAction()
                        DescG.Frm.Close()
                        DepileFenetre(Branche)
                    Else
                        ZX_Navigation(Branche, E_IdxButtonGestion.IDX_SET_POS)
                    End If
                End If

            End If

            W_TerminerAction()

        Catch ex As Exception

            ' A failure anywhere, including one rethrown by SupprConc_SupprimeEqui, rolls back the
            ' whole branch. Errors inside SupprConc_SupprimeConc are only logged and never reach
            ' this handler.
            db_Rollback(Branche)
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "SupprConc", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Dupliquer tous les paramètres du concours et des concours liés
    ''' </summary>
    ''' <param name="sDuplicateID"></param>
    Public Sub DupliquerApres( _
           ByVal sDuplicateID As String)

        '-----------------------------------------------------------------------
        ' Variables
        '-----------------------------------------------------------------------
        Dim sSQL As String
        Dim bv1 As Integer
        Dim lv As Integer

        Dim bConcVali As Boolean
        Dim cdID As Dictionary(Of String, String)

        Dim sIDConc As String

        Try
        '-----------------------------------------------------------------------
        ' Récupérer le(s) ID concours liés au concours d'origine
        '-----------------------------------------------------------------------
        sSQL = "select  C.ID" _
             & " from CONCOU C" _
             & " where C.ID_CONCLIEA is null" _
             & " and C.ID=$" _
             & vbCrLf & "        union select C2.ID" _
             & " from CONCOU C2,CONCOU C" _
             & " where C2.ID_CONCLIEA is null" _
             & " and C2.ID=C.ID_CONCLIEA" _
             & " and C.ID=$" _
             & vbCrLf & "        union select C3.ID" _
             & " from CONCOU C3,CONCOU C2,CONCOU C" _
             & " where C3.ID=C2.ID_CONCLIEA" _
             & " and C2.ID=C.ID_CONCLIEA" _
             & " and C.ID=$"
        ' Finds the head of the chain that the current competition belongs to: itself when it has
        ' no link, its parent when the parent has none, otherwise its grandparent. For example,
        ' with current C linked to B and B linked to A, the third union returns A.
        sIDConc = db_FormatID(db_Select(Branche, sSQL))

        'Mise à Null du ID_CONCLIEA du Concours Original
        sSQL = String.Format("update CONCOU set ID_CONCLIEA=NULL where ID={0}", sDuplicateID)
        ' The duplicate's own link is cleared here; DuplConc_Devalide or DuplConc_Exact later sets
        ' it from the original's link, mapped through cdID.
        db_Exec(Branche, sSQL)

        'Liste des concours liés, y compris le Concours Original
        sSQL = String.Format("select c.ID,1 as NUMCONC,(select n.NOME from NOMENC N where n.TYPO='GENRCONCOU' and n.ID=c.ID_GENR) as GENR,c.DATECONC,NULL,0,NULL,dateserial(1,1,1)" _
             & vbCrLf & "               from CONCOU C where c.ID={0}" _
             & vbCrLf & "         union select C2.ID,2,(select n.NOME from NOMENC N where n.TYPO='GENRCONCOU' and n.ID=c2.ID_GENR),c2.DATECONC" _
             & vbCrLf & "                     ,C3.ID,3,(select n.NOME from NOMENC N where n.TYPO='GENRCONCOU' and n.ID=c3.ID_GENR),c3.DATECONC" _
             & vbCrLf & "               from (CONCOU C left join CONCOU C2 on C2.ID_CONCLIEA= C.ID)" _
             & vbCrLf & "                              left join CONCOU C3 on C3.ID_CONCLIEA=C2.ID" _
             & vbCrLf & "               where C.ID={1} order by NUMCONC,GENR,DATECONC", sIDConc, sIDConc)

        Dim vIDs(,) As String
        ' In vIDs, the first row holds the head in column 0 with column 4 empty. Each further row
        ' holds a competition pointing at the head in column 0 and one pointing at that in column
        ' 4, and column 2 holds the genre name of column 0. The NUMCONC ordering keeps the head
        ' first.
        lv = db_Select(Branche, sSQL, vIDs)

        'existence de VALI = Validé
        sSQL = "select VALI from \A where ID=$"
        ' bConcVali first decides whether the user is asked, then is reused in the devalidate
        ' branch as the switch between empty and exact copies.
        bConcVali = db_Select(Branche, sSQL) = "O"

        ' Collection des ID pour faire la correspondance des ID du concours actuel avec ceux du  concours dupliqué
        cdID = New Dictionary(Of String, String)
        ' Every ID in columns 0 and 4 gets its new ID before any copy, because the copies rewrite
        ' links through cdID. The current competition maps to sDuplicateID, whose row already
        ' exists.
        For bv1 = 0 To lv - 1
            For Each n As Integer In {0, 4}
                If IsID(vIDs(n, bv1)) Then
                    vIDs(n, bv1) = db_FormatID(vIDs(n, bv1))
                    If vIDs(n, bv1) = DescG.ID Then ' le concours original
                        cdID.Add(vIDs(n, bv1), sDuplicateID)
                    Else
                        cdID.Add(vIDs(n, bv1), db_NextID())
                    End If
                End If
            Next n
        Next bv1

        ' sSQL only carries the question text here.
        sSQL = "Le concours actuel est <c=BLUE>validé</c>." _
             & "<br>Voulez-vous le laisser ainsi et en faire une <c=BLUE>copie exacte</c> avec les concours liés (s'il y en a) ?" _
             & "<br><br>Ou alors voulez-vous le <c=BLUE>dévalider</c> et le remettre dans l'état juste avant la validation du tirage au sort ?"

        ' Yes means an exact copy. When the current competition is not validated, no question is
        ' asked and every listed competition is copied exactly.
        If Not bConcVali OrElse ErrQuestionBox(sSQL, "Copie exacte", "Dévalider", "") = DialogResult.Yes Then
            For bv1 = 0 To lv - 1
                For Each n As Integer In {0, 4}
                    If IsID(vIDs(n, bv1)) Then
                        Call DuplConc_Exact(vIDs(n, bv1), cdID)
                    End If
                Next n
            Next bv1
        Else
            ' In the devalidate case, competitions met before the current one in row order are
            ' copied exactly, the current one is devalidated, and those after it are copied empty
            ' once bConcVali is True. On the second row, bConcVali is True only if that row's
            ' genre differs from the head's; on any other row it is True.
            bConcVali = False
            For bv1 = 0 To lv - 1
                For Each n As Integer In {0, 4}
                    If vIDs(n, bv1).Length > 0 Then
                        If vIDs(n, bv1) = DescG.ID Then
                            If bv1 = 1 Then
                                bConcVali = vIDs(2, 1) <> vIDs(2, 0)
                            Else
                                bConcVali = True
                            End If
                            Call DuplConc_Devalide(vIDs(n, bv1), cdID) 'Dévalider le concours d'origine
                        ElseIf bConcVali Then
                            Call DuplConc_Vide(vIDs(n, bv1), cdID)
                        Else
                            Call DuplConc_Exact(vIDs(n, bv1), cdID)
                        End If
                    End If
                Next n
            Next bv1
        End If

        Catch ex As Exception
            ' Etat = False tells the caller the duplication failed; the exception is logged and
            ' not rethrown.
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, String.Format("DupliquerApres({0}/{1})", DescG.ID, sDuplicateID), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Copies one competition row as unvalidated, without its teams, pools or matches. A
    ''' competition other than the current one gets a new row under its ID from cdID; for the
    ''' current one, the existing duplicate row only gets VALI 'N' and its link.
    ''' </summary>
    Private Sub DuplConc_Vide(ByVal sIDConcActuel As String, ByVal cdID As Dictionary(Of String, String))

        Dim sIDConcNew As String
        Dim sSQL As String
        Dim sValue As String
        Dim vFields(,) As String
        Dim vFields2() As String
        Dim l As Integer

        ' cdID must hold sIDConcActuel; this lookup sits outside the Try, so a missing key goes to
        ' the caller's handler.
        sIDConcNew = cdID(sIDConcActuel)

        Try

            If sIDConcActuel = DescG.ID Then
                sSQL = String.Format("select ID_CONCLIEA from \A where ID={0}", sIDConcNew)
                sSQL = db_Select(Branche, sSQL)
                ' An empty link becomes NULL; otherwise the linked competition's new ID is taken
                ' from cdID, which must hold it.
                sSQL = If(sSQL.Length = 0, "NULL", cdID(db_FormatID(sSQL)))
                sSQL = String.Format("update \A set VALI='N',ID_CONCLIEA={0} where ID={1}", sSQL, sIDConcNew)
                db_Exec(Branche, sSQL)
            Else
                sValue = sIDConcNew ' les valeurs des champs : le ID du concours dupliqué
                sSQL = "ID" ' les Nom des champs : le ID et ses champs spécifiques

                ' Column names come back in vFields2 and values in vFields, indexed by column and
                ' then row; the select by ID gives one row, row 0.
                db_Select(Branche, String.Format("select * from \A where ID={0}", sIDConcActuel), vFields, vFields2)
                For l = 0 To vFields2.Length - 1
                    ' ID is written first from sIDConcNew, and the two creation columns are left
                    ' out of the insert.
                    If vFields2(l) <> "ID" AndAlso vFields2(l) <> "ACTRCREA" AndAlso vFields2(l) <> "DATECREA" Then
                        If vFields2(l) = "VALI" Then
                            sSQL &= ",VALI"
                            sValue &= ",'N'"
                        ElseIf vFields2(l) = "ID_CONCLIEA" Then
                            sSQL &= ",ID_CONCLIEA"
                            sValue &= String.Format(",{0}", If(vFields(l, 0).Length = 0, "NULL", cdID(db_FormatID(vFields(l, 0)))))
                        Else
                            sSQL &= String.Format(",{0}", vFields2(l))
                            ' Other values go through db_Format before being concatenated into the
                            ' insert.
                            sValue &= String.Format(",{0}", db_Format(vFields(l, 0)))
                        End If
                    End If
                Next
                sSQL = String.Format("insert into \A({0}) values ({1})", sSQL, sValue)
                db_Exec(Branche, sSQL)
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, String.Format("DuplConc_Vide({0}/{1})", sIDConcActuel, sIDConcNew), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Handles only the current competition: its duplicate row, which already exists, gets VALI 'N'
    ''' and a link to the copy of the original's linked competition. Teams and other rows are not
    ''' copied, and any other ID is left as it is.
    ''' </summary>
    Private Sub DuplConc_Devalide(ByVal sIDConcActuel As String, ByVal cdID As Dictionary(Of String, String))

        Dim sIDConcNew As String
        Dim sSQL As String

        sIDConcNew = cdID(sIDConcActuel)

        Try

            If sIDConcActuel = DescG.ID Then
                ' The link is read from the original, because DupliquerApres has already set the
                ' duplicate's link to NULL.
                sSQL = String.Format("select ID_CONCLIEA from \A where ID={0}", sIDConcActuel)
                sSQL = db_Select(Branche, sSQL)
                sSQL = If(sSQL.Length = 0, "NULL", cdID(db_FormatID(sSQL)))
                sSQL = String.Format("update \A set VALI='N',ID_CONCLIEA={0} where ID={1}", sSQL, sIDConcNew)
                db_Exec(Branche, sSQL)
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, String.Format("DuplConc_Devalide({0}/{1})", sIDConcActuel, sIDConcNew), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Copies a competition as it stands, VALI included, with its rows: teams and their players' entries,
    ''' pools, matches, draws, terrain settings and reports. For the current competition the duplicate
    ''' row already exists and only takes the copy of its link. Every copied row gets a new ID, added to
    ''' cdID first, and an ID column whose value is in cdID takes the copy's ID, so the copies point at
    ''' each other; other IDs (club, player, terrain) are kept. The terrains themselves (TERRAI) and the
    ''' players stay with the original. The values are copied by insert ... select, only IDs are written.
    ''' </summary>
    Private Sub DuplConc_Exact(ByVal sIDConcActuel As String, ByVal cdID As Dictionary(Of String, String))

        Dim sIDConcNew As String
        Dim sSQL As String
        Dim sValue As String
        Dim vFields(,) As String
        Dim vFields2() As String
        Dim l As Integer
        ' Each table with the condition that picks the competition's rows, a table before those pointing at it.
        Dim vTabls(,) As String = {{"\A", "ID={0}"}, {"EQUIPE", "ID_CONCOURS={0}"}, {"JOUEQU", "ID_CONCOURS={0}"}, {"JOUNLI", "ID_CONCOURS={0}"},
                                   {"LETTRE", "ID_JNLI in (select ID from JOUNLI where ID_CONCOURS={0})"}, {"POULES", "ID_CONCOURS={0}"},
                                   {"POUEQU", "ID_CONCOURS={0}"}, {"MATCHS", "ID_CONCOURS={0}"}, {"MATGRO", "ID_CONCOURS={0}"},
                                   {"MATTIR", "ID_CONCOURS={0}"}, {"TIRSOR", "ID_CONCOURS={0}"}, {"CONTER", "ID_CONCOURS={0}"},
                                   {"CONPAP", "ID_CONCOURS={0}"}, {"CONRAP", "ID_CONCOURS={0}"}, {"CONRA2", "ID_CONCOURS={0}"}}

        sIDConcNew = cdID(sIDConcActuel)

        Try
            If sIDConcActuel = DescG.ID Then ' le concours original
                sSQL = db_Select(Branche, String.Format("select ID_CONCLIEA from \A where ID={0}", sIDConcActuel))
                sSQL = If(sSQL.Length = 0, "NULL", cdID(db_FormatID(sSQL)))
                db_Exec(Branche, String.Format("update \A set ID_CONCLIEA={0} where ID={1}", sSQL, sIDConcNew))
            End If

            ' The new IDs first, so that a row copied before the row it points at finds its copy. A row keyed by
            ' its competition's ID (CONRAP) keeps that key: the copy's ID.
            For t As Integer = 1 To vTabls.GetUpperBound(0)
                ' Table 0 is skipped because the competition IDs were already put in cdID by
                ' DupliquerApres.
                l = db_Select(Branche, String.Format("select ID from {0} where {1}", vTabls(t, 0), String.Format(vTabls(t, 1), sIDConcActuel)), vFields)
                For r As Integer = 0 To l - 1
                    ' An ID already in cdID keeps its mapping, so a row read twice gets a single
                    ' new ID.
                    If Not cdID.ContainsKey(db_FormatID(vFields(0, r))) Then cdID.Add(db_FormatID(vFields(0, r)), db_NextID())
                Next
            Next

            ' For the current competition, table 0 is skipped here too, since its duplicate row
            ' already exists.
            For t As Integer = If(sIDConcActuel = DescG.ID, 1, 0) To vTabls.GetUpperBound(0)
                l = db_Select(Branche, String.Format("select * from {0} where {1}", vTabls(t, 0), String.Format(vTabls(t, 1), sIDConcActuel)), vFields, vFields2)
                For r As Integer = 0 To l - 1
                    sSQL = ""
                    sValue = ""
                    For c As Integer = 0 To vFields2.Length - 1
                        If vFields2(c) <> "ACTRCREA" AndAlso vFields2(c) <> "DATECREA" Then
                            sSQL &= "," & vFields2(c)
                            ' An ID column whose value is in cdID is written as the new ID; any
                            ' other column is written as its own name, so the select copies the
                            ' original value. For example, an EQUIPE row with ID 10, ID_CONCOURS 5
                            ' and ID_CLUB 7, where cdID maps 5 to 50 and 10 to 100, gives insert
                            ' into EQUIPE(ID,ID_CONCOURS,ID_CLUB,...) select 100,50,ID_CLUB,...
                            ' from EQUIPE where ID=10.
                            sValue &= "," & If(vFields2(c).StartsWith("ID") AndAlso cdID.ContainsKey(db_FormatID(vFields(c, r))), cdID(db_FormatID(vFields(c, r))), vFields2(c))
                        End If
                    Next
                    ' Substring(1) drops the leading comma, and the source row is picked by its
                    ' original ID, found at the position of the ID column.
                    db_Exec(Branche, String.Format("insert into {0}({1}) select {2} from {0} where ID={3}", vTabls(t, 0), sSQL.Substring(1), sValue.Substring(1), db_FormatID(vFields(Array.IndexOf(vFields2, "ID"), r))))
                Next
            Next

        Catch ex As Exception
            ' Errors are logged without rethrowing, so DupliquerApres carries on with the next
            ' competition.
            ErrEmpile(NOM_MODULE, String.Format("DuplConc_Exact({0}/{1})", sIDConcActuel, sIDConcNew), ex)
        End Try

    End Sub


''' <summary>
''' Validates the current competition: it checks rights, the current VALI, the form and the draw,
''' then hands over to the routine for the competition type. A failure rolls back and resets the
''' form to unvalidated, and W_TerminerAction runs only when the action was started here.
''' </summary>
Private Sub Valider()

    Dim bAction As Boolean = False

    Try

        ' Without the V right, validation is allowed only up to 20 teams; with 21 or more, the
        ' message is shown and nothing happens.
        If Not (cHabili.GetDroit(Branche, DescG.CodeOuti, "V", E_ModeHabil.modCreer) OrElse db_SelectCount(Branche, "EQUIPE where ID_CONCOURS=$") <= 20) Then
            ErrBox("Vous n'avez pas le droit de valider le concours dès qu'il y a plus de 20 équipes (limitation de la version de démonstration).", E_IconErreur.ICON_INFORMATION)
            Return
        End If

        'Format libelle de l'etat
        mbCate = False
        InfoConcours()

        'Test qu'il y a suffisamment de matchs concurents
        Dim n As Integer, s As String

        ' An already validated competition is only redisplayed for consultation, with the add
        ' button turned off, and nothing is written.
        If db_Select(Branche, "select VALI from \A where ID=$") = "O" Then

            Z_InitConsultation()
            DescG.Onglets(2).Refresh = True
            DescG.Onglets(1).Refresh = True
            mdlSpread.W_OngletCharger(Branche, 1)
            ColorSpread()
            GetBtnOnglet(Branche, 1, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = False
            ErrBox(ErrApp(255), E_IconErreur.ICON_EXCLAMATION)
            Exit Sub
        Else
            If Not Z_FenetreControler(True) Then Exit Sub
        End If

        ' TestTirage gives a count that must not be zero; ValiderEliminationDirecte receives it.
        n = TestTirage()

        If n = 0 Then
            ErrBox(ErrApp(205), E_IconErreur.ICON_EXCLAMATION)
            Exit Sub
        End If

        ' The action starts only after the checks above, so their early exits need no
        ' W_TerminerAction; bAction makes the Finally end only an action started here.
        If W_ActionEnCours() Then Exit Sub
        bAction = True

        ' A non-empty text from InfoTiragePoul is shown as a warning. Answering Continuer empties
        ' it so validation proceeds, and any other answer stops it.
        s = InfoTiragePoul()
        If s.Length > 0 Then
            If ErrQuestionBox(ErrApp(466, s), Trad("Continuer"), Trad("Non"), "", 160) = DialogResult.Yes Then s = ""
        End If

        If s.Length = 0 Then
            ' A type not listed here leads to no validation.
            Select Case gtConcours(Branche).eType
                'MP
                Case E_TypeConcours.ePoules
                    ValiderPoules()

                    'ME
                Case E_TypeConcours.eElimDirecte
                    ValiderEliminationDirecte(n)

                Case E_TypeConcours.eCascade
                    ValiderCascade()

                Case E_TypeConcours.eGroupeElargi
                    ValiderGroupeElargi()

                    'MG
                Case E_TypeConcours.eGroupes
                    ValiderGroupes()

                    'MS
                Case E_TypeConcours.eSystemeSuisse
                    ValiderSystemeSuisse()

                    'MR
                Case E_TypeConcours.eTir
                    ValiderTir()

            End Select
        End If

        'Format libelle de l'etat
        mbCate = False
        InfoConcours()

    Catch ex As Exception

        ' The type routines leave the rollback to this handler; ValiderPoules logs and rethrows
        ' into it.
        db_Rollback(Branche)

        lblVali.Text = "N"
        EtatCtlConcours()
        ErrEmpile(NOM_MODULE, "Valider", ex)

    Finally
        If bAction Then W_TerminerAction()
    End Try

End Sub

''' <summary>
''' Builds iNbPoul4 pools of four teams, then iNbPoul3 pools of three, from the non-disqualified
''' teams in TIRAPOUL order. It needs 4*iNbPoul4 + 3*iNbPoul3 to stay within lRecs. For example,
''' with iNbPoul4=2 and iNbPoul3=2, pools 1-2 take teams 1-4 and 5-8, and pools 3-4 take teams
''' 9-11 and 12-14.
''' </summary>
Private Sub ValiderPoules()

    Dim fJauge As FJAUGE01
    Dim iReponse As DialogResult
    Dim bvIDs(,) As String
    Dim sSQL As String
    Dim lRecs As Integer
    Dim bv As Integer
    Dim iNbPoul4 As Integer
    Dim iNbPoul3 As Integer

    Try
        ' Yes creates the pools and the first matches, No creates only the pools, and any other
        ' answer does nothing.
        iReponse = ErrQuestionBox(ErrApp(457, Trad("des poules")), Trad("Créer les matchs"), Trad("Ne pas créer les matchs"), Trad("Non"))
        If iReponse = DialogResult.Yes Or iReponse = DialogResult.No Then
            ' extraire les équipes qualifiées
            sSQL = "select ID" _
                 & vbLf & "from EQUIPE" _
                 & vbLf & "where DISQUALI='N' and ID_CONCOURS=$" _
                 & vbLf & "order by TIRAPOUL"
            ' Disqualified teams are left out, and the TIRAPOUL order decides which pool each team
            ' joins.
            lRecs = db_Select(Branche, sSQL, bvIDs)
            If lRecs > 0 Then
                fJauge = New FJAUGE01(Branche)
                fJauge.NbJauges = 1
                fJauge.Libelle = Trad("Création des poules")
                ' poules43 receives both counts before they size the gauge and the two loops.
                poules43(Branche, iNbPoul4, iNbPoul3, False, False, chkQualBase.Checked, Val(cboBase.Text))
                fJauge(0) = iNbPoul4 + iNbPoul3
                Dim sIDPOUL As String
                For bv = 1 To iNbPoul4
                    fJauge.ActValue(0) = bv
                    sIDPOUL = db_NextID("POULES")
                    sSQL = String.Format("insert into POULES(ID,ID_CONCOURS,NUME) values ({0},$,{1})", sIDPOUL, bv)
                    db_Exec(Branche, sSQL)
                    ' Pool bv takes the teams ranked 4*bv-3 to 4*bv, counted from one and read at
                    ' index lv-1; pool 3, for instance, takes teams 9 to 12.
                    For lv As Integer = bv * 4 - 3 To bv * 4
                        sSQL = String.Format("insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) values ({0},{1},{2},$)", db_NextID("POULES"), sIDPOUL, db_FormatID(bvIDs(0, lv - 1)))
                        db_Exec(Branche, sSQL)
                    Next
                Next
                For bv = 1 To iNbPoul3
                    fJauge.ActValue(0) = iNbPoul4 + bv
                    sIDPOUL = db_NextID("POULES")
                    ' Pool numbers carry on after the four-team pools.
                    sSQL = String.Format("insert into POULES(ID,ID_CONCOURS,NUME) values ({0},$,{1})", sIDPOUL, iNbPoul4 + bv)
                    db_Exec(Branche, sSQL)
                    ' Three-team pools start after the 4*iNbPoul4 teams already placed.
                    For lv As Integer = iNbPoul4 * 4 + bv * 3 - 2 To iNbPoul4 * 4 + bv * 3
                        sSQL = String.Format("insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) values ({0},{1},{2},$)", db_NextID("POULES"), sIDPOUL, db_FormatID(bvIDs(0, lv - 1)))
                        db_Exec(Branche, sSQL)
                    Next
                Next
                RempDonn(Branche, htmDonn, Val(cboBase.Text), True, False, chkQualBase.Checked)

                ' Once the pools exist, every team's QUAL is reset to 'N', and disqualified teams
                ' lose any TIRAPOUL.
                db_Exec(Branche, "update EQUIPE set QUAL='N' where ID_CONCOURS=$")
                db_Exec(Branche, "update EQUIPE set TIRAPOUL=NULL where DISQUALI='O' and ID_CONCOURS=$")

                ValiderCreerRapport()
                If iReponse = DialogResult.Yes Then Creer1erMatch()

                ' All writes of the validation are committed together here, the report and first
                ' matches included.
                db_Commit(Branche)
                ' Setting fJauge to Nothing keeps the Finally from closing the gauge a second
                ' time.
                fJauge.Close() : fJauge = Nothing

                lblVali.Text = "O"
                EtatCtlConcours()
                DescG.Onglets(2).Refresh = True
                ' The time is written as hours, the letter h and minutes, for example 14h05.
                ErrBox(ErrApp(458, Format(Now(), "HH""h""mm"), If(iReponse = DialogResult.Yes, ErrApp(210, Trad("1ers")), ErrApp(459))), E_IconErreur.ICON_VU)
                TimrGestTempInit()

            End If

        End If
    Catch ex As Exception
        ErrEmpile(NOM_MODULE, "ValiderPoules", ex)
        ' Rethrown so that Valider rolls back the partly built pools.
        Throw
    Finally
        If fJauge IsNot Nothing Then
            fJauge.Close() : fJauge = Nothing
        End If
    End Try
End Sub

End Class
