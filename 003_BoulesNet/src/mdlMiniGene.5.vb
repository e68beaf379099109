' Runs the mode changes of a record-editing window: it enters creation, modification, deletion and
' duplication modes, moves through a list of record IDs, handles the management buttons, and saves
' or cancels edits. All shared state sits in the fDescG(DGTree) and fDescS(DGTree) entries for one
' window. Mode and ModeBis are set before each screen action is fired through K_LanceAction, and
' fDescG.Etat is read after each action as its success flag. Database steps follow the pattern
' db_TestLock, then the action, then db_Commit or db_Rollback with db_AnnuleLock. ZX_Navigation
' with IDX_SET_POS is the common way back to a valid record after a create, delete or duplicate.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread
Partial Module mdlMiniGene

#Region "Gestion des Modes de gestion"
    Friend Sub ZX_InitCreation(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, mdlStruct.T_ChampsEcran))
        ' The previous Mode and ModeBis are kept here so the Catch can put them back if any step
        ' fails.
        Dim bSavModeG As mdlConstantes.E_Mode

        Dim bSavModeG_Mode As mdlConstantes.E_ModeBis
        Try

            bSavModeG = fDescG(DGTree).Mode
            ' Mode and ModeBis change before any screen action fires, so anything that reads
            ' fDescG during clearing and loading sees creation mode and MODE_PREPARATION. ModeBis
            ' stays in preparation until the last step succeeds.
            fDescG(DGTree).Mode = E_Mode.MODE_CREATION
            bSavModeG_Mode = fDescG(DGTree).ModeBis
            fDescG(DGTree).ModeBis = E_ModeBis.MODE_PREPARATION
            K_LanceAction(DGTree, E_Action.EFFACER_ECRAN)
            ' The record on display is kept in OldID. If creation is cancelled, ZX_Validation
            ' copies it back into ID.
            fDescG(DGTree).OldID = fDescG(DGTree).ID
            ' The new ID is taken before CHARGER_ECRAN, so the screen loads against the record
            ' being created.
            fDescG(DGTree).ID = db_NextID()
            K_LanceAction(DGTree, E_Action.CHARGER_ECRAN)
            W_EtatDesControles(E_Mode.MODE_CREATION, ChampsEcran)

            'Traitement particulier selon les onglets

            W_EtatOnglets(DGTree, False, -1, E_EtatCtl.ETAT_VISIBLE)

            ' Only creation runs this per-tab setup; modification skips it.
            W_InitOngletsSSCreation(DGTree, ChampsEcran)

            'pour tous les modes
            W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
            ' Navigation and Close are hidden, the validation buttons are shown and the management
            ' buttons are disabled. This leaves save or cancel as the only way out of the mode.
            W_EtatBtn(DGTree, E_Button.BTN_FERMER, E_EtatCtl.ETAT_VISIBLE, False)
            W_EtatBtn(DGTree, E_Button.BTN_VALIDATION, E_EtatCtl.ETAT_VISIBLE, True)
            W_EtatBtn(DGTree, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False)
            GetLabelGestionMode(DGTree).Text = InfoMG.TradBtnMG.MODE_S_CREATION
            W_EtatBtn(DGTree, E_Button.BTN_LBLMODE, E_EtatCtl.ETAT_VISIBLE, True)
            K_LanceActionMain(E_Action.MAIN_ETATBTN, 0)

            FMAIN001.Text = InfoMG.CaptionMain
            ' This is reached only if every step above succeeded; the Catch puts back the saved
            ' Mode and ModeBis instead.
            fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS

        Catch Ex As Exception
            fDescG(DGTree).Mode = bSavModeG
            fDescG(DGTree).ModeBis = bSavModeG_Mode
            ErrEmpile(NOM_MODULE, "ZX_InitCreation", Ex)
        End Try

    End Sub

    Friend Sub ZX_InitModification(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, mdlStruct.T_ChampsEcran))
        Dim bSavModeG As mdlConstantes.E_Mode

        Dim bSavModeG_Mode As mdlConstantes.E_ModeBis
        Try

            ' This follows the same order as creation, but ID and OldID stay unchanged, so the
            ' current record is loaded for editing.
            bSavModeG = fDescG(DGTree).Mode
            fDescG(DGTree).Mode = E_Mode.MODE_MODIFICATION
            bSavModeG_Mode = fDescG(DGTree).ModeBis
            fDescG(DGTree).ModeBis = E_ModeBis.MODE_PREPARATION

            ' The screen is cleared and then reloaded, so the fields show the stored values under
            ' modification mode.
            K_LanceAction(DGTree, E_Action.EFFACER_ECRAN)


            K_LanceAction(DGTree, E_Action.CHARGER_ECRAN)
            W_EtatDesControles(E_Mode.MODE_MODIFICATION, ChampsEcran)

            'Traitement particulier selon les onglets

            W_EtatOnglets(DGTree, False, -1, E_EtatCtl.ETAT_VISIBLE)

            'pour tous les modes
            W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
            W_EtatBtn(DGTree, E_Button.BTN_FERMER, E_EtatCtl.ETAT_VISIBLE, False)
            W_EtatBtn(DGTree, E_Button.BTN_VALIDATION, E_EtatCtl.ETAT_VISIBLE, True)
            W_EtatBtn(DGTree, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False)
            GetLabelGestionMode(DGTree).Text = InfoMG.TradBtnMG.MODE_S_MODIFICATION

            W_EtatBtn(DGTree, E_Button.BTN_LBLMODE, E_EtatCtl.ETAT_VISIBLE, True)

            K_LanceActionMain(E_Action.MAIN_ETATBTN, 0)

            FMAIN001.Text = InfoMG.CaptionMain
            fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS

        Catch Ex As Exception
            fDescG(DGTree).Mode = bSavModeG
            fDescG(DGTree).ModeBis = bSavModeG_Mode
            ErrEmpile(NOM_MODULE, "ZX_InitModification", Ex)
        End Try

    End Sub

    Friend Sub ZX_InitSuppression(ByVal DGTree As Integer)
        Dim bRep As System.Windows.Forms.DialogResult

        Try

            ' Mode is set before the confirmation, so the label and hidden navigation show that a
            ' deletion is pending while the question is open.
            fDescG(DGTree).Mode = E_Mode.MODE_SUPPRESSION

            W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)

            GetLabelGestionMode(DGTree).Text = InfoMG.TradBtnMG.MODE_S_SUPPRESSION

            W_EtatBtn(DGTree, E_Button.BTN_LBLMODE, E_EtatCtl.ETAT_VISIBLE, True)

            ' A window-specific confirmation text is used when one is set; otherwise the generic
            ' application message is shown.
            If fDescG(DGTree).LibelleSuppression.Length > 0 Then
                bRep = ErrQuestionBox(fDescG(DGTree).LibelleSuppression)
            Else
                bRep = ErrQuestionBox(ErrApp(8002))
            End If

            If bRep = Windows.Forms.DialogResult.Yes Then

                'Suppression de la maille père
                'On supprime toutes les mailles xxxx_POS
                K_LanceAction(DGTree, E_Action.OBJET_SUPPRIMER)

                ' Etat is the success flag of OBJET_SUPPRIMER. The lock is released without the
                ' flag that the failure paths pass, and the delete is committed.
                If fDescG(DGTree).Etat Then
                    db_AnnuleLock(DGTree, False)
                    db_Commit(DGTree)

                    ' The value at PosSubSet is removed from SubSet, so the list shrinks by one
                    ' and PosSubSet now points to the next ID or past the end.
                    fDescG(DGTree).SubSet.Remove(fDescG(DGTree).SubSet(fDescG(DGTree).PosSubSet))
                    'Position en 1er enreg
                    If fDescG(DGTree).SubSet.Count = 0 Then
                        ' With no IDs left, the screen is cleared, a message is shown, and the
                        ' window is closed and popped from the window stack.
                        K_LanceAction(DGTree, E_Action.EFFACER_ECRAN)


                        If Len(fDescG(DGTree).LibelleSubsetVide) > 0 Then
                            ErrBox(fDescG(DGTree).LibelleSubsetVide, E_IconErreur.ICON_INFORMATION)
                        Else
                            ErrBox(ErrApp(8001), E_IconErreur.ICON_INFORMATION)
                        End If

                        fDescG(DGTree).Frm.Close()
                        DepileFenetre(DGTree)
                    Else
                        ' IDX_SET_POS clamps PosSubSet when it is past the end. For example,
                        ' deleting C from {A,B,C} at position 2 leaves {A,B}, and the position is
                        ' clamped to 1, so B is shown. Deleting B at position 1 shows C.
                        ZX_Navigation(DGTree, E_IdxButtonGestion.IDX_SET_POS)
                    End If
                Else
                    ' If the delete action fails, the transaction is rolled back, the lock is
                    ' released and the window returns to consultation. Navigation is shown
                    ' whatever the list size.
                    db_Rollback(DGTree)
                    db_AnnuleLock(DGTree, True)
                    fDescG(DGTree).Mode = E_Mode.MODE_CONSULTATION
                    fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS
                    W_EtatBtn(DGTree, E_Button.BTN_LBLMODE, E_EtatCtl.ETAT_VISIBLE, False)
                    W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, True)
                    GetLabelGestionMode(DGTree).Text = InfoMG.TradBtnMG.MODE_S_CONSULTATION
                End If
            Else
                ' The user declined, so the lock that ZX_Gestion took through db_TestLock is
                ' undone and consultation resumes.
                db_Rollback(DGTree)
                db_AnnuleLock(DGTree, True)
                fDescG(DGTree).Mode = E_Mode.MODE_CONSULTATION
                fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS

                W_EtatBtn(DGTree, E_Button.BTN_LBLMODE, E_EtatCtl.ETAT_VISIBLE, False)
                ' Navigation is shown only when there is more than one ID. Otherwise only the list
                ' button is offered, and only at level 1.
                If fDescG(DGTree).SubSet.Count > 1 Then
                    W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, True)

                Else
                    W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
                    GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_LISTE).Visible = fDescGNiveau(DGTree) = 1
                End If
                GetLabelGestionMode(DGTree).Text = InfoMG.TradBtnMG.MODE_S_CONSULTATION
            End If

        Catch Ex As Exception
            ' Any exception takes the same recovery path as a refusal, then the error is stacked.
            db_Rollback(DGTree)
            db_AnnuleLock(DGTree, True)

            If fDescG(DGTree).SubSet.Count > 1 Then
                W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, True)

            Else
                W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_LISTE).Visible = fDescGNiveau(DGTree) = 1

            End If
            GetLabelGestionMode(DGTree).Text = InfoMG.TradBtnMG.MODE_S_CONSULTATION
            W_EtatBtn(DGTree, E_Button.BTN_LBLMODE, E_EtatCtl.ETAT_VISIBLE, False)

            fDescG(DGTree).Mode = E_Mode.MODE_CONSULTATION
            fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS
            ErrEmpile(NOM_MODULE, "ZX_InitSuppression", Ex)

        End Try

    End Sub


    Friend Sub ZX_InitDuplication(ByVal DGTree As Integer)
        Dim bRep As System.Windows.Forms.DialogResult
        Dim lErrno As Integer

        Try

            ' Unlike creation, the current record stays loaded; only Mode changes until the user
            ' confirms.
            fDescG(DGTree).Mode = E_Mode.MODE_DUPLICATION

            W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)

            GetLabelGestionMode(DGTree).Text = InfoMG.TradBtnMG.MODE_S_DUPLICATION

            W_EtatBtn(DGTree, E_Button.BTN_LBLMODE, E_EtatCtl.ETAT_VISIBLE, True)

            ' A duplication message specific to this table's CodeOuti is looked up. Putting "0" in
            ' front lets CInt turn an empty result into 0, while a value such as 6123 stays 6123.
            lErrno = CInt("0" & db_Select(DGTree, String.Format("select MESS from MESERR where TYPE='DUP' and MESS between 6000 and 6999 and TABL_A={0}", db_Format(fDescG(DGTree).CodeOuti))))
            ' A value of 0 or less means no table-specific message was found, so the generic
            ' message 6500 is used.
            If lErrno > 0 Then
                bRep = ErrQuestionBox(ErrApp(lErrno))
            Else
                bRep = ErrQuestionBox(ErrApp(6500))
            End If

            If bRep = Windows.Forms.DialogResult.Yes Then

                K_LanceAction(DGTree, E_Action.OBJET_DUPLIQUER)

                ' On success, the ID that OLDID holds after OBJET_DUPLIQUER is appended to SubSet
                ' and made current, and OldID is then cleared.
                If fDescG(DGTree).Etat Then
                    db_Commit(DGTree)
                    With fDescG(DGTree)
                        'Ajouter la maille au subset
                        .SubSet.Add(.OldID)
                        .PosSubSet = .SubSet.Count - 1
                        .OldID = ""
                    End With

                    ' IDX_SET_POS checks that the appended ID exists in TableA before loading it
                    ' in consultation.
                    ZX_Navigation(DGTree, E_IdxButtonGestion.IDX_SET_POS)

                Else
                    ' On failure the transaction is rolled back and consultation resumes. Unlike
                    ' the deletion failure path, no lock is released here.
                    db_Rollback(DGTree)
                    fDescG(DGTree).Mode = E_Mode.MODE_CONSULTATION
                    fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS

                    W_EtatBtn(DGTree, E_Button.BTN_LBLMODE, E_EtatCtl.ETAT_VISIBLE, False)

                    W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, True)
                    GetLabelGestionMode(DGTree).Text = InfoMG.TradBtnMG.MODE_S_CONSULTATION
                End If
            Else
                ' The user declined: nothing was written, so no rollback is done and only the mode
                ' and buttons are reset.
                fDescG(DGTree).Mode = E_Mode.MODE_CONSULTATION
                fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS

                W_EtatBtn(DGTree, E_Button.BTN_LBLMODE, E_EtatCtl.ETAT_VISIBLE, False)

                If fDescG(DGTree).SubSet.Count > 1 Then
                    W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, True)
                Else
                    W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
                    GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_LISTE).Visible = fDescGNiveau(DGTree) = 1
                End If
                GetLabelGestionMode(DGTree).Text = InfoMG.TradBtnMG.MODE_S_CONSULTATION
            End If

        Catch Ex As Exception

            ' The exception path also releases the lock and applies the same navigation and
            ' list-button rule as a refusal.
            db_Rollback(DGTree)
            db_AnnuleLock(DGTree, True)

            If fDescG(DGTree).SubSet.Count > 1 Then
                W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, True)
            Else
                W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_LISTE).Visible = fDescGNiveau(DGTree) = 1
            End If
            GetLabelGestionMode(DGTree).Text = InfoMG.TradBtnMG.MODE_S_CONSULTATION
            W_EtatBtn(DGTree, E_Button.BTN_LBLMODE, E_EtatCtl.ETAT_VISIBLE, False)
            fDescG(DGTree).Mode = E_Mode.MODE_CONSULTATION
            fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS
            ErrEmpile(NOM_MODULE, "ZX_InitDuplication", Ex)

        End Try
    End Sub
#End Region

#Region "Gestion des Boutons GESTION"
    Friend Sub ZX_Navigation(ByVal DGTree As Integer, ByVal Index As E_IdxButtonGestion)
        ' Every move first fires ACTI_QUITTER_OCCU and changes record only if Etat stays True, so
        ' a refusal from the screen keeps the current record.
        With fDescG(DGTree)
            Try
                ' The position is copied before any action runs. Bounds checks therefore use the
                ' position from the moment of the click, even if an action changes PosSubSet.
                Dim iPosSubSet As Integer = .PosSubSet

                Select Case Index
                    Case E_IdxButtonGestion.IDX_PREMIER

                        If iPosSubSet > 0 Then
                            W_ActionEvenement(DGTree, E_Action.ACTI_QUITTER_OCCU)
                            If .Etat Then
                                .PosSubSet = 0
                                .ID = .SubSet(0)

                                K_LanceAction(DGTree, E_Action.INIT_CONSULTATION)
                            End If
                        End If

                    ' At the first record, Previous wraps to the last one. For example, with 3 IDs
                    ' at position 0 it goes to position 2. With one ID, IDX_DERNIER does nothing,
                    ' and the recursion stops because IDX_DERNIER and IDX_PREMIER never recurse.
                    Case E_IdxButtonGestion.IDX_PRECEDENT

                        If iPosSubSet > 0 Then
                            W_ActionEvenement(DGTree, E_Action.ACTI_QUITTER_OCCU)
                            If .Etat Then
                                .PosSubSet = iPosSubSet - 1

                                .ID = .SubSet(.PosSubSet)

                                K_LanceAction(DGTree, E_Action.INIT_CONSULTATION)
                            End If
                        Else
                            'Cycle
                            ZX_Navigation(DGTree, E_IdxButtonGestion.IDX_DERNIER)
                        End If

                    ' At the last record, Next wraps to the first one through IDX_PREMIER, which
                    ' does nothing when the position is already 0.
                    Case E_IdxButtonGestion.IDX_SUIVANT

                        If iPosSubSet < .SubSet.Count - 1 Then
                            W_ActionEvenement(DGTree, E_Action.ACTI_QUITTER_OCCU)
                            If .Etat Then
                                .PosSubSet = iPosSubSet + 1

                                .ID = .SubSet(.PosSubSet)

                                K_LanceAction(DGTree, E_Action.INIT_CONSULTATION)
                            End If
                        Else
                            'Cycle
                            ZX_Navigation(DGTree, E_IdxButtonGestion.IDX_PREMIER)
                        End If

                    Case E_IdxButtonGestion.IDX_DERNIER

                        If iPosSubSet < .SubSet.Count - 1 Then
                            W_ActionEvenement(DGTree, E_Action.ACTI_QUITTER_OCCU)
                            If .Etat Then
                                .PosSubSet = .SubSet.Count - 1

                                .ID = .SubSet(.PosSubSet)

                                K_LanceAction(DGTree, E_Action.INIT_CONSULTATION)
                            End If
                        End If

                    Case E_IdxButtonGestion.IDX_LISTE
                        W_ActionEvenement(DGTree, E_Action.ACTI_QUITTER_OCCU)
                        If .Etat Then

                            ' fDescS is filled in as input for the service window, which is opened
                            ' in read mode from the management window. Fermer and Creer start as
                            ' False, so only that window can set them.
                            With fDescS(DGTree)

                                'Initialisation des paramètres d'appel dans le fDescS
                                .Mode = E_ModeService.SERVICE_R
                                .Fermer = False
                                .Creer = False
                                .DepuisG = True

                            End With

                            Dim frmService As New FSERVIC1(DGTree)
                            ' The dialog is modal and owned by the window's form, or by the main
                            ' form when the window has no form.
                            If .Frm Is Nothing Then
                                frmService.ShowDialog(FMAIN001)
                            Else
                                frmService.ShowDialog(.Frm)
                            End If


                            frmService.Dispose()
                            frmService = Nothing
                            ' After the dialog closes: if Fermer is False and fDescS.ID is set,
                            ' that record is loaded in consultation. If no ID was chosen but Creer
                            ' was set, creation mode starts instead.
                            If fDescS(DGTree).Fermer = False Then
                                'Cela correspond au OLD_PRGxxxx.
                                If fDescS(DGTree).ID.Length > 0 Then
                                    K_LanceAction(DGTree, E_Action.INIT_CONSULTATION)
                                Else
                                    If fDescS(DGTree).Creer Then
                                        K_LanceAction(DGTree, E_Action.INIT_CREATION)
                                    End If
                                End If
                            End If

                        End If

                    Case E_IdxButtonGestion.IDX_SET_POS
                        Dim bOK As Boolean
                        Dim Sql As String
                        ' Every caller in this module reaches this point with at least one ID in
                        ' SubSet. Each pass clamps PosSubSet to the last index and loads the ID at
                        ' that position.
                        Do
                            'Positionner sur un enregistrement existant.
                            bOK = True
                            If .PosSubSet >= .SubSet.Count Then .PosSubSet = .SubSet.Count - 1
                            .ID = .SubSet(.PosSubSet)
                            ' The value of TableA is placed in front of the where clause exactly
                            ' as given, and the row count decides whether the ID still exists.
                            Sql = String.Format("{0} where ID={1}", .TableA, .ID)
                            If db_SelectCount(DGTree, Sql) = 0 Then
                                bOK = False
                                ' An ID with no row is removed and the loop retries at the same
                                ' position. For example, from {A,B,C} at position 1 with B
                                ' missing, the list becomes {A,C} and C is tried next.
                                .SubSet.Remove(.SubSet(.PosSubSet))
                            End If
                        Loop Until bOK Or .SubSet.Count = 0


                        ' If every ID was stale, the window is closed and popped from the stack
                        ' instead of being loaded.
                        If .SubSet.Count > 0 Then
                            K_LanceAction(DGTree, E_Action.INIT_CONSULTATION)
                        Else
                            .Frm.Close()
                            DepileFenetre(DGTree)
                        End If

                End Select
            Catch Ex As Exception
                ErrEmpile(NOM_MODULE, "ZX_Navigation(" & Index.ToString & ")", Ex)

            End Try
        End With

    End Sub

    Friend Sub ZX_Gestion(ByVal DGTree As Integer, ByVal Index As E_IdxButtonGestion)

        Try


            ' Any pending transaction is rolled back before a management button acts, so a new
            ' mode never starts on top of earlier uncommitted work.
            db_Rollback(DGTree)



            Select Case Index
                Case E_IdxButtonGestion.IDX_CREER

                    ' Creation and duplication first run the window check and then the
                    ' leave-record action, and each must leave Etat True before the mode starts.
                    ZX_FenetreControler(DGTree)
                    If fDescG(DGTree).Etat Then
                        W_ActionEvenement(DGTree, E_Action.ACTI_QUITTER_OCCU)
                        If fDescG(DGTree).Etat Then
                            K_LanceAction(DGTree, E_Action.INIT_CREATION)


                            ' Creer is cleared after creation was entered from this button, so a
                            ' later cancel in ZX_Validation does not take the close-window path
                            ' meant for a record created from the service window.
                            fDescS(DGTree).Creer = False
                        End If

                    End If

                Case E_IdxButtonGestion.IDX_MODIFIER
                    ' Modification and deletion start only if db_TestLock succeeds for the target
                    ' mode. The failure and cancel paths later release this lock with
                    ' db_AnnuleLock.
                    If db_TestLock(DGTree, E_Mode.MODE_MODIFICATION) Then
                        K_LanceAction(DGTree, E_Action.INIT_MODIFICATION)
                        fDescS(DGTree).Creer = False

                    End If

                Case E_IdxButtonGestion.IDX_SUPPRIMER
                    If db_TestLock(DGTree, E_Mode.MODE_SUPPRESSION) Then
                        ' Etat is forced to True before the deletion starts, so a False left by an
                        ' earlier action cannot block it.
                        fDescG(DGTree).Etat = True
                        K_LanceAction(DGTree, E_Action.INIT_SUPPRESSION)

                    End If

                Case E_IdxButtonGestion.IDX_DUPLIQUER
                    ZX_FenetreControler(DGTree)

                    If fDescG(DGTree).Etat Then
                        W_ActionEvenement(DGTree, E_Action.ACTI_QUITTER_OCCU)
                        If fDescG(DGTree).Etat Then
                            K_LanceAction(DGTree, E_Action.INIT_DUPLICATION)

                            fDescS(DGTree).Creer = False
                        End If

                    End If

            End Select

        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, "ZX_Gestion(" & Index.ToString & ")", Ex)

        End Try

    End Sub

#End Region

#Region "Gestion des Boutons Validation"
    Friend Function ZX_Validation(ByVal DGTree As Integer, ByVal Index As E_IdxButtonGestion, ByRef bUnloaded As Boolean) As Boolean

        Try
            ZX_Validation = False

            ' Etat is reset so that only the checks run during this call decide the outcome. The
            ' function returns True whenever no exception occurs and the early cancel exit is not
            ' taken, even when a check fails and leaves Etat False.
            fDescG(DGTree).Etat = True


            Select Case Index
                Case E_IdxButtonGestion.IDX_ENREGISTRER

                    ' ModeBis marks the save while CONTROLE_SAISIE and the object action run. Each
                    ' failure branch resets it to MODE_ENCOURS and leaves the user in the same
                    ' edit mode to correct the entry.
                    fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENREGISTREMENT

                    K_LanceAction(DGTree, E_Action.CONTROLE_SAISIE)


                    If fDescG(DGTree).Etat Then

                        If fDescG(DGTree).Mode = E_Mode.MODE_CREATION Then

                            K_LanceAction(DGTree, E_Action.OBJET_CREER)
                            If fDescG(DGTree).Etat Then
                                fDescS(DGTree).Creer = False
                                fDescS(DGTree).DepuisG = True

                                ' The new record is committed, then its ID is appended to SubSet
                                ' and made current. IDX_SET_POS checks that the ID exists and
                                ' reloads it in consultation.
                                db_Commit(DGTree)
                                With fDescG(DGTree)
                                    'Ajouter la maille au subset
                                    .SubSet.Add(.ID)
                                    .PosSubSet = .SubSet.Count - 1
                                End With

                                ZX_Navigation(DGTree, E_IdxButtonGestion.IDX_SET_POS)
                            Else
                                db_Rollback(DGTree)
                                fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS
                            End If

                        ElseIf fDescG(DGTree).Mode = E_Mode.MODE_MODIFICATION Then
                            K_LanceAction(DGTree, E_Action.OBJET_MODIFIER)

                            If fDescG(DGTree).Etat Then

                                fDescS(DGTree).Creer = False
                                fDescS(DGTree).DepuisG = True

                                ' The edit lock is released before the commit, then the saved
                                ' record is reloaded in consultation.
                                db_AnnuleLock(DGTree, False)

                                db_Commit(DGTree)
                                K_LanceAction(DGTree, E_Action.INIT_CONSULTATION)

                            Else
                                db_Rollback(DGTree)
                                fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS
                            End If
                        End If

                    End If

                Case E_IdxButtonGestion.IDX_ANNULER

                    'Annulation lors d'une CREATION.
                    '   - pas grave de faire un ROLLBACK
                    '   => Supprimer l'occu (FSERVICE + BorneInf et borneSup + OLD_PRG
                    '                  + FGESTION + FAdVancees + DSetIndet


                    fDescG(DGTree).ModeBis = E_ModeBis.MODE_ANNULATION

                    ' This branch applies when the record was just created from the service window
                    ' (DepuisG False, Creer True). Cancelling closes the whole window instead of
                    ' returning to consultation.
                    If fDescS(DGTree).DepuisG = False And fDescS(DGTree).Creer = True Then
                        'Ca veut dire que l'on vient juste de créer l'enreg avec le nom
                        fDescG(DGTree).Frm.Close()
                        ' The window is popped from the stack only when the caller reports it
                        ' unloaded. The function returns False either way.
                        If bUnloaded Then

                            DepileFenetre(DGTree)

                        End If

                        ZX_Validation = False
                        Exit Function

                    End If

                    ' Creation had swapped ID for a new one, so the ID shown before creation is
                    ' restored from OldID before consultation reloads it.
                    If fDescG(DGTree).Mode = E_Mode.MODE_CREATION Then

                        'Remettre l'ID de DEPART
                        fDescG(DGTree).ID = fDescG(DGTree).OldID
                    End If

                    ' A cancelled creation has its tab-level creation work undone. A cancelled
                    ' modification instead releases the lock taken through db_TestLock.
                    If fDescG(DGTree).Mode = E_Mode.MODE_CREATION Then

                        W_SS_AnnuOngletsCreation(DGTree)

                    Else

                        db_AnnuleLock(DGTree, True)
                    End If

                    K_LanceAction(DGTree, E_Action.INIT_CONSULTATION)

            End Select

            ZX_Validation = True

        Catch Ex As Exception
            ' On an exception, ModeBis returns to MODE_ENCOURS, the transaction is rolled back and
            ' False is returned, leaving Mode as it was.
            fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS

            ZX_Validation = False
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, "ZX_Validation(" & Index.ToString & ")", Ex)

        End Try
    End Function

#End Region

End Module
