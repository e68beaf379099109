' Maintains one team of the current competition (gtConcours(Branche)) on a form built on
' FBOULE02's base framework, with the competition's header data shown as read-only labels and the
' team's players listed on tab 0. Players come either from JOUEQU rows (licensed players) or from
' JOUNLI rows (unlicensed players and "letter" entries). A letter entry is created from an
' unplayed match of a related competition. Players can also be added by copying a whole team from
' a related competition. Every change path runs its database work, then commits or rolls back
' according to DescG.Etat, then reloads tab 0 and calls EtatBtnAjoutJoueur to re-derive which add
' buttons are usable. Z_FenetreControler checks the team's composition against the competition
' category before closing, navigating or opening the manual draw. The four module flags carry the
' validated state, the one-time warning, the add right and whether only the current team is
' checked.
Option Compare Text
Option Explicit On

Imports MetaM
''' <summary>
''' Team form. The overridden Z_ methods fill the field, tab and picker descriptors that the
''' inherited framework uses, and the private handlers add to or remove from the team inside a
''' database transaction.
''' </summary>
Friend Class FBOULE02
    Inherits FBASE001

#Region "Constante globale"
    ''' <summary>
    ''' Index of the players tab. EtatBtnAjoutJoueur has its own IDX_ONGLJOUE, and several handlers
    ''' use a literal 0 in DescG.Onglets(0) and W_OngletCharger(Branche, 0), so all of these must
    ''' stay in step if the tab order changes.
    ''' </summary>
    Const ID_ONGLJOUE As Integer = 0
#End Region

#Region "Variables globales"
    ''' <summary>
    ''' Set in Z_InitConsultation only when lblConcVali shows "O"; every add or remove handler reads
    ''' it together with mbAffiWarn.
    ''' </summary>
    Private mbConcVali As Boolean 'Valeur booléenne mémorisant si le concours est déjà validé
    ''' <summary>
    ''' Reset to True by each Z_InitConsultation, then cleared by the first add or remove handler
    ''' that shows the warning, so the warning appears once per loaded team rather than on every
    ''' click.
    ''' </summary>
    Private mbAffiWarn As Boolean 'Valeur booléenne passée à True tant que l'avertissement "concours clos" doit encore être affiché
    ''' <summary>
    ''' Read only by Z_FenetreControler, where True skips the competition-wide category checks.
    ''' Close and navigation set it just around ZX_FenetreControler; btnAffiDire_Click sets it
    ''' before opening another team; Z_FormLoad clears it unless DescG.UnloadMe is set.
    ''' </summary>
    Private mbRetoConc As Boolean 'Valeur booléenne passée à True pour ne pas contrôler l'ensemble des équipes du concours
    ''' <summary>
    ''' Read from cHabili.GetDroit in Z_FormLoad for the creation right on tab 0; EtatBtnAjoutJoueur
    ''' copies it onto the add buttons whenever adding is otherwise allowed.
    ''' </summary>
    Private mbHabiAjou As Boolean 'Valeur booléenne passée à True si l'utilisateur a le droit de créer de nouvelles équipes
#End Region

#Region "Actions existantes"
    ''' <summary>
    ''' Forwards to the d2AjoutEquipe picker so that the copy logic lives in a single handler,
    ''' d2AjoutEquipe_Click.
    ''' </summary>
    Private Sub btnAjoutEquipe_Click(sender As Object, e As EventArgs) Handles btnAjoutEquipe.Click
        Try
            d2AjoutEquipe.PerformClick()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAjoutEquipe_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Adds an unlicensed player through the FJOUEU03 dialog, then updates the team's player count
    ''' and name in one transaction.
    ''' </summary>
    Private Sub btnAjoutNonLic_Click(sender As Object, e As EventArgs) Handles btnAjoutNonLic.Click
        Try
            ' On a validated competition the warning is shown once but the action still goes
            ' ahead; the check does not block the addition.
            If mbConcVali And mbAffiWarn Then
                ErrBox(ErrApp(65), E_IconErreur.ICON_EXCLAMATION)
                mbAffiWarn = False
            End If
            ' The pass-data slot is preset to "$" so that the IsID test after the dialog can tell
            ' whether the dialog left a new record ID there; a cancelled dialog leaves the marker
            ' and nothing is committed.
            W_SetPassData("$")
            ' The form stays in modification mode only while the modal dialog is open. The Catch
            ' branch restores consultation mode as well, so an exception cannot leave the form
            ' stuck in modification.
            DescG.Mode = E_Mode.MODE_MODIFICATION
            Dim frmJoue As New FJOUEU03(Branche)
            frmJoue.ShowDialog(Me)
            frmJoue.Dispose()
            DescG.Mode = E_Mode.MODE_CONSULTATION
            If IsID(W_GetPassData) Then
                ' lblNatu holds the team size derived in Z_InitChamps ("3" for TRIPLETTE, "2" for
                ' DOUBLETTE, "1" otherwise). AjouNbreJoue receives it with the "$" token and
                ' reports success through DescG.Etat.
                DescG.Etat = AjouNbreJoue(Branche, "$", lblNatu.Text)
                ' The team name is recomputed only after a successful count update; a failure in
                ' either step leaves Etat False and leads to the rollback below.
                If DescG.Etat Then CalcNomEquipe(Branche)
                If DescG.Etat Then
                    db_Commit(Branche)
                    ' Tab 0 is flagged for refresh before it is reloaded, so the new player
                    ' appears, and the button states are then re-derived from the reloaded grid.
                    DescG.Onglets(0).Refresh = True
                    W_OngletCharger(Branche, 0)
                    EtatBtnAjoutJoueur()
                Else
                    db_Rollback(Branche)
                End If
            End If
        Catch ex As Exception
            DescG.Mode = E_Mode.MODE_CONSULTATION
            ErrAffiche(NOM_MODULE, "btnAjoutNonLic_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as btnAjoutNonLic_Click, but through the FJOUEU04 dialog for foreign players.
    ''' The foreign association and club pickers that such a dialog needs are reachable from outside
    ''' through the CUSTOM_1 and CUSTOM_2 branches of Action.
    ''' </summary>
    Private Sub btnAjoutEtranger_Click(sender As Object, e As EventArgs) Handles btnAjoutEtranger.Click
        Try
            If mbConcVali And mbAffiWarn Then
                ErrBox(ErrApp(65), E_IconErreur.ICON_EXCLAMATION)
                mbAffiWarn = False
            End If
            W_SetPassData("$")
            DescG.Mode = E_Mode.MODE_MODIFICATION
            Dim frmJoue As New FJOUEU04(Branche)
            frmJoue.ShowDialog(Me)
            frmJoue.Dispose()
            DescG.Mode = E_Mode.MODE_CONSULTATION
            If IsID(W_GetPassData) Then
                DescG.Etat = AjouNbreJoue(Branche, "$", lblNatu.Text)
                If DescG.Etat Then CalcNomEquipe(Branche)
                If DescG.Etat Then
                    db_Commit(Branche)
                    DescG.Onglets(0).Refresh = True
                    W_OngletCharger(Branche, 0)
                    EtatBtnAjoutJoueur()
                Else
                    db_Rollback(Branche)
                End If
            End If
        Catch ex As Exception
            DescG.Mode = E_Mode.MODE_CONSULTATION
            ErrAffiche(NOM_MODULE, "btnAjoutEtranger_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Forwards to the d2AjoutLettre picker, whose click handler creates the letter entry.
    ''' </summary>
    Private Sub btnAjoutLettre_Click(sender As Object, e As EventArgs) Handles btnAjoutLettre.Click
        Try
            d2AjoutLettre.PerformClick()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAjoutLettre_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' The manual draw window opens only if the current team passes Z_FenetreControler. FBOULE14 is
    ''' pushed in consultation mode on the current competition, with a subset limited to that single
    ''' CONCOU row.
    ''' </summary>
    Private Sub btnTiraManu_Click(sender As Object, e As EventArgs) Handles btnTiraManu.Click
        Try
            If Z_FenetreControler() Then
                EmpileFenetre(Branche, "FBOULE14", E_Mode.MODE_CONSULTATION, gtConcours(Branche).sID, "select ID from CONCOU", "ID=" & gtConcours(Branche).sID, True)
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnTiraManu_Click", ex)
        End Try
    End Sub
#End Region

#Region "Actions spécifiques"
    ''' <summary>
    ''' Copies a team chosen from a related competition into the current team. The value the picker
    ''' held before opening is kept so that re-selecting the same team does nothing.
    ''' </summary>
    Private Sub d2AjoutEquipe_Click() Handles d2AjoutEquipe.Click
        Try
            Dim vsIDEquiIni As String = ChampsEcran("d2AjoutEquipe").ValeurBase  'ID de l'équipe proposée dans la liste
            ' DescS.ID is cleared so that an empty value after K_AfficheD2 reliably means the
            ' picker was closed without a choice.
            DescS.ID = ""
            K_AfficheD2(Branche, ChampsEcran("d2AjoutEquipe"), d2AjoutEquipe)
            If DescS.ID.Length > 0 AndAlso vsIDEquiIni <> db_FormatID(DescS.ID) Then
                ' Etat is set True before the copy because CopieEquipe reports failure only by
                ' clearing it, and the commit-or-rollback decision reads it right after.
                DescG.Etat = True
                CopieEquipe(Branche, DescS.ID, DescG.ID)
                If DescG.Etat Then
                    db_Commit(Branche)
                    DescG.Onglets(0).Refresh = True
                    W_OngletCharger(Branche, 0)
                    EtatBtnAjoutJoueur()
                Else
                    db_Rollback(Branche)
                End If
            End If
        Catch ex As Exception
            ' Any exception rolls back the partial copy and empties the picker's stored value, so
            ' the next opening does not compare against a stale team ID.
            db_Rollback(Branche)
            ChampsEcran("d2AjoutEquipe").ValeurBase = ""
            ErrEmpile(NOM_MODULE, "d2AjoutEquipe_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the foreign association picker and returns the chosen ID, or an empty string if
    ''' nothing is chosen, through the pass-data slot for whichever form requested it through Action
    ''' CUSTOM_1.
    ''' </summary>
    Private Sub d2CantEtra_Click() Handles d2CantEtra.Click
        Try
            DescS.ID = ""
            K_AfficheD2(Branche, ChampsEcran("d2CantEtra"), d2CantEtra)
            W_SetPassData(DescS.ID)
        Catch ex As Exception
            db_Rollback(Branche)
            ChampsEcran("d2CantEtra").ValeurBase = ""
            ErrEmpile(NOM_MODULE, "d2CantEtra_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Counterpart of d2CantEtra_Click for foreign clubs, requested through Action CUSTOM_2; the
    ''' ChampsEcran entry and the error message use the d2ClubEtra tag.
    ''' </summary>
    Private Sub d2ClubEtra_Click() Handles d2ClubEtra.Click
        Try
            DescS.ID = ""
            K_AfficheD2(Branche, ChampsEcran("d2ClubEtra"), d2CantEtra)
            W_SetPassData(DescS.ID)
        Catch ex As Exception
            db_Rollback(Branche)
            ChampsEcran("d2ClubEtra").ValeurBase = ""
            ErrEmpile(NOM_MODULE, "d2ClubEtra_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Derives the enabled state of every add button from the player grid and the add right. With
    ''' an empty grid, all five follow mbHabiAjou. Once the team has any player, copying a team and
    ''' creating a letter are switched off. If the team already holds a letter entry, individual
    ''' additions are switched off too. Example: a team with two licensed players and no letter
    ''' keeps the licensed, unlicensed and foreign add buttons at mbHabiAjou, while the letter and
    ''' team-copy buttons are disabled.
    ''' </summary>
    Private Sub EtatBtnAjoutJoueur()
        Const IDX_ONGLJOUE As Integer = 0
        With GetSprdOnglet(Branche, IDX_ONGLJOUE).ActiveSheet
            If .RowCount = 0 Then
                GetBtnOnglet(Branche, IDX_ONGLJOUE, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = mbHabiAjou
                btnAjoutNonLic.Enabled = mbHabiAjou
                btnAjoutEtranger.Enabled = mbHabiAjou
                btnAjoutLettre.Enabled = mbHabiAjou
                btnAjoutEquipe.Enabled = mbHabiAjou
            Else
                btnAjoutLettre.Enabled = False
                btnAjoutEquipe.Enabled = False
                ' Counts LETTRE rows reached through the team's JOUNLI rows; one or more means the
                ' team was formed from a letter and takes no further players.
                If db_SelectCount(Branche, "LETTRE L,JOUNLI J where L.ID_JNLI=J.ID and J.ID_EQUI=$") > 0 Then
                    GetBtnOnglet(Branche, IDX_ONGLJOUE, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = False
                    btnAjoutNonLic.Enabled = False
                    btnAjoutEtranger.Enabled = False
                Else
                    GetBtnOnglet(Branche, IDX_ONGLJOUE, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = mbHabiAjou
                    btnAjoutNonLic.Enabled = mbHabiAjou
                    btnAjoutEtranger.Enabled = mbHabiAjou
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Creates a letter entry for the current team from an unplayed match chosen in the picker. One
    ''' JOUNLI row is inserted as the pseudo-player, and one LETTRE row ties it to the match with
    ''' the loser or winner mark. Both inserts and the name recomputation share one transaction.
    ''' </summary>
    Private Sub d2AjoutLettre_Click() Handles d2AjoutLettre.Click
        Try
            Dim vsIDJNLIIni As String = ChampsEcran("d2AjoutLettre").ValeurBase  'ID du match proposé dans la liste
            Dim viRepLett As Integer
            DescS.ID = ""
            ' Etat starts True because only CalcNomEquipe can clear it before the
            ' commit-or-rollback test.
            DescG.Etat = True
            K_AfficheD2(Branche, ChampsEcran("d2AjoutLettre"), d2AjoutLettre)
            If DescS.ID.Length > 0 AndAlso vsIDJNLIIni <> db_FormatID(DescS.ID) Then
                ' Three-way question: the first button (Yes) marks the loser, giving viRepLett 1;
                ' the second (No) marks the winner, giving 0; Annuler gives -1 and skips all
                ' inserts.
                Select Case ErrQuestionBox(ErrApp(57).ToString, "Perdant", "Gagnant", "Annuler")
                    Case Windows.Forms.DialogResult.Yes : viRepLett = 1
                    Case Windows.Forms.DialogResult.No : viRepLett = 0
                    Case Windows.Forms.DialogResult.Cancel : viRepLett = -1
                End Select
                If viRepLett >= 0 Then
                    ' Fetches the highest letter already used by any team of this competition;
                    ' ProchLettre turns it into the next letter, so letters run in sequence across
                    ' the whole competition, not per team.
                    Dim vsReq As String = String.Format("select max(L.LETT) from LETTRE L,JOUNLI J,EQUIPE E " &
                                                        "where L.ID_JNLI=J.ID and J.ID_EQUI=E.ID and E.ID_CONCOURS={0}", gtConcours(Branche).sID)
                    vsReq = db_Select(Branche, vsReq)
                    Dim vsProcLet As String = ProchLettre(vsReq)
                    Dim vsIDJNLI As String = db_NextID()
                    ' The JOUNLI name becomes "Lettre " plus the letter plus " (P)" or " (G)", and
                    ' the first name becomes both captains joined with " contre ", cut to 60
                    ' characters. Example: next letter C, loser chosen, captains A and B give NOM
                    ' "Lettre C (P)" and PREN "A contre B".
                    vsReq = String.Format("insert into JOUNLI(ID,ID_EQUI,NOM,PREN,ID_CONCOURS) " &
                                          "select {0},$,'Lettre {1}', " &
                                          "left(E1.CHEFEQUI&' contre '&E2.CHEFEQUI,60),{2} " &
                                          "from EQUIPE E1,EQUIPE E2,MATCHS M " &
                                          "where E1.ID=M.ID_EQU1 and E2.ID=M.ID_EQU2 " &
                                          "and M.ID={3}", vsIDJNLI, vsProcLet & If(viRepLett = 1, " (P)", " (G)"), gtConcours(Branche).sID, db_FormatID(DescS.ID))
                    db_Exec(Branche, vsReq)
                    ' RECU stores the same choice as a single character, "P" for loser and "G" for
                    ' winner, alongside the match ID and the bare letter.
                    vsReq = String.Format("insert into LETTRE(ID,ID_JNLI,ID_MATC,LETT,RECU) " &
                                          "values ({0},{1},{2},'{3}','{4}')", db_NextID(), vsIDJNLI, db_FormatID(DescS.ID), vsProcLet, If(viRepLett = 1, "P", "G"))
                    db_Exec(Branche, vsReq)
                    CalcNomEquipe(Branche)
                    If DescG.Etat Then
                        db_Commit(Branche)
                        DescG.Onglets(0).Refresh = True
                        W_OngletCharger(Branche, 0)
                        EtatBtnAjoutJoueur()
                    Else
                        db_Rollback(Branche)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Rolls back both inserts if any step fails, and clears the picker's stored match ID
            ' so it is not mistaken for the initial value next time.
            db_Rollback(Branche)
            ChampsEcran("d2AjoutLettre").ValeurBase = ""
            ErrEmpile(NOM_MODULE, "d2AjoutLettre_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' While either search box has focus, Enter triggers btnAffiDire, so typing a number or name
    ''' and pressing Enter runs the search.
    ''' </summary>
    Private Sub txtAffiDire0_GotFocus() Handles txtAffiDire0.GotFocus, txtAffiDire1.GotFocus
        Me.AcceptButton = btnAffiDire
    End Sub
    ''' <summary>
    ''' Clears the default button on leaving either search box so that Enter elsewhere on the form
    ''' does not start a search.
    ''' </summary>
    Private Sub txtAffiDire0_LostFocus() Handles txtAffiDire0.LostFocus, txtAffiDire1.LostFocus
        Me.AcceptButton = Nothing
    End Sub
    ''' <summary>
    ''' Selects the captain text on focus so that typing replaces the whole name.
    ''' </summary>
    Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles txtChefEqui.GotFocus
        W_SelAllOnFocus(CType(sender, TextBox))
    End Sub
    ''' <summary>
    ''' Finds another team of the same competition by draw number or by name and opens it in a new
    ''' FBOULE02 window. A positive number in the first box takes precedence over any text in the
    ''' second.
    ''' </summary>
    Private Sub btnAffiDire_Click(sender As Object, e As EventArgs) Handles btnAffiDire.Click
        Try
            Dim vsID As String
            If Val(txtAffiDire0.Text) > 0 Then
                ' Val then Fix then CLng reduce the input to a whole number, for example "12.7"
                ' becomes 12, which is matched against TIRAPOUL within the current competition
                ' only.
                vsID = db_Select(Branche, String.Format("select ID from EQUIPE where TIRAPOUL={0} and ID_CONCOURS={1}", CLng(Fix(Val(txtAffiDire0.Text))), gtConcours(Branche).sID))
                If vsID = "" Then
                    ErrBox(ErrApp(86, txtAffiDire0.Text), E_IconErreur.ICON_EXCLAMATION)
                    txtAffiDire0.Focus()
                End If
            ElseIf txtAffiDire1.Text.Trim.Length > 0 Then
                'En premier, on cherche s'il existe une seule équipe répondant à la question
                vsID = db_Format("%" & txtAffiDire1.Text.Trim & "%")
                Dim vasLigne(,) As String = Nothing
                Dim viRows As Integer = db_Select(Branche, String.Format("select ID from EQUIPE where (NOM_JOUE like {0} or CHEFEQUI like {1}) and ID_CONCOURS={2}", vsID, vsID, gtConcours(Branche).sID), vasLigne)
                ' No match shows a message and refocuses the box. Exactly one match is used
                ' directly. Several matches lead to a choice list, because a partial name often
                ' matches more than one team.
                Select Case viRows
                    Case 0
                        'Aucune équipe correspondante
                        ErrBox(ErrApp(71, txtAffiDire1.Text), E_IconErreur.ICON_EXCLAMATION)
                        txtAffiDire1.Focus()
                        vsID = ""
                    Case 1
                        vsID = vasLigne(0, 0)
                    Case Else
                        'Si plusieurs équipes répondant à la question alors affichage dans une Msgbox, sous forme d'une ComboBox, afin de choisir l'équipe adéquate
                        vasLigne = Nothing
                        ' Each choice reads "Equipe n - name", or "Sans numéro - name" when no
                        ' draw number exists, and shows whichever of the two names matched. The
                        ' list is ordered by draw number, then captain.
                        viRows = db_Select(Branche, String.Format("select ID,iif(TIRAPOUL is null,'Sans numéro','Equipe ' & TIRAPOUL) & ' - ' & iif(NOM_JOUE like {0}, NOM_JOUE, CHEFEQUI)
                                           from EQUIPE where (NOM_JOUE like {1} or CHEFEQUI like {2}) and ID_CONCOURS={3} order by TIRAPOUL,CHEFEQUI", vsID, vsID, vsID, gtConcours(Branche).sID), vasLigne)
                        ' The message box is switched into a combo-box mode filled with the query
                        ' rows, and the chosen ID is read back from ErrMsg.ValueBox only if the
                        ' user confirms with OK.
                        ErrMsg.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmComboBox
                        ErrMsg.Combo = vasLigne
                        ErrMsg.BoxVisi = True
                        vsID = ""
                        If ErrQuestionBox(ErrApp(72, "<b>" & txtAffiDire1.Text.Trim & "</b>", ""), "OK", "Annuler", "") = Windows.Forms.DialogResult.Yes Then
                            vsID = ErrMsg.ValueBox
                        End If
                End Select
                vasLigne = Nothing
            Else
                vsID = ""
            End If
            If IsID(vsID) Then
                ' mbRetoConc is set before Z_FenetreControler so that leaving this team only
                ' checks the team itself, not every team of the competition. If the check fails,
                ' the flag is cleared again and no window is opened.
                mbRetoConc = True
                If Z_FenetreControler() Then
                    ' The new window receives the found team and a subset of all teams of the
                    ' competition in draw order, so its navigation buttons step through the
                    ' competition.
                    EmpileFenetre(Branche, "FBOULE02", E_Mode.MODE_CONSULTATION, db_FormatID(vsID), "select ID from EQUIPE", String.Format("ID_CONCOURS={0} " &
                               "order by TIRAPOUL,CHEFEQUI", gtConcours(Branche).sID), False)
                Else
                    mbRetoConc = False
                End If
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAffiDire_Click", ex)
        End Try
    End Sub
#End Region

#Region "Méthodes redéfinis"
    ''' <summary>
    ''' A team opened in creation mode is saved at once through the Save management button, without
    ''' waiting for user input.
    ''' </summary>
    Private Sub FBOULE02_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DescG.Mode = E_Mode.MODE_CREATION Then
            GetBtnGestion(Branche, E_IdxButtonGestion.IDX_ENREGISTRER).PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Branche indexes the per-window descriptors returned by fDescG and fDescS. The constants set
    ''' here are copied into DescG by Z_InitForm, and TABLE_ONGLET also supplies tab 0's table.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        InitializeComponent()
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = "FBOULE02" '            Nom du module
        ONGLET_DEFAUT = 0 '                  Numéro de l'onglet sur lequel le focus doit se positionner par défaut
        TABLE_ONGLET = "JOUEQU" '            Nom de la table rattachée aux onglets
        TYPE_ONGLET = "L" '                  Type de mise en page des onglets (Liste, Recherche, Fiche, ...
        CHAMP_DEFAUT = "" '                  Nom du champ qui doit obtenir le focus
    End Sub
    ''' <summary>
    ''' Entry point for actions requested from outside the form. Errors are not raised;
    ''' glErreurDansAction is preset to -1 and replaced by the error number and description only in
    ''' the Catch, for the caller to inspect.
    ''' </summary>
    Friend Overrides Sub Action(Action As E_Action)
        Try
            glErreurDansAction = -1

            Select Case Action

                Case E_Action.SERVICE_CREER '                Service "créer"
                    Z_ServiceControlerAvantCreation()

                Case E_Action.CUSTOM_1 '                     d2CantEtra
                    d2CantEtra.PerformClick()

                Case E_Action.CUSTOM_2 '                     d2ClubEtra
                    d2ClubEtra.PerformClick()

                Case E_Action.CUSTOM_3 '                     lblConcMiti
                    ' Returns the competition's MITI value, read into lblConcMiti by Z_InitChamps,
                    ' through the pass-data slot.
                    W_SetPassData(lblConcMiti.Text)

                Case Else
                    MyBase.Action(Action)

            End Select

        Catch
            glErreurDansAction = Err.Number
            gsErreurDansAction = Err.Description
        End Try
    End Sub
    ''' <summary>
    ''' Hooks run around linking and detaching rows on a tab. After a link, the player count and
    ''' team name are recomputed. Before a detach, the name is recomputed with the departing row ID
    ''' passed in. A failure clears DescG.Etat so the surrounding flow sees it.
    ''' </summary>
    Friend Overrides Sub Z_Action(Action As E_Action, ByVal ID As String)
        Try
            Select Case Action
                Case E_Action.ACTI_FLX_LIER_APRES
                    DescG.Etat = AjouNbreJoue(Branche, "$", lblNatu.Text)
                    If DescG.Etat Then CalcNomEquipe(Branche)

                Case E_Action.ACTI_FLX_DETACHER_AVANT
                    CalcNomEquipe(Branche, "$", False, ID)

                Case Else
                    MyBase.Z_Action(Action, ID)
            End Select
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_Action", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the current tab through the generic loader and adds the team-specific follow-up for
    ''' the players tab.
    ''' </summary>
    Protected Overrides Sub Z_OngletCharger()
        Try
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                ' A failed generic load only clears Etat and stops; the button states and captain
                ' field are left as they were.
                DescG.Etat = False
                Exit Sub
            End If

            If DescG.OngletCourant = ID_ONGLJOUE Then
                EtatBtnAjoutJoueur()
                ' While a record is in progress, the captain field is re-read from the current
                ' row, because name recomputations such as CalcNomEquipe change CHEFEQUI in the
                ' database behind the form.
                If DescG.ModeBis = E_ModeBis.MODE_ENCOURS Then
                    txtChefEqui.Text = db_Select(Branche, "select CHEFEQUI from \A where ID=$")
                End If
            End If
        Catch ex As Exception
            ' After an error, the current tab is flagged for refresh so that its next display
            ' reloads instead of showing a half-loaded grid.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub
    ''' <summary>
    ''' The add right is read before K_Form_Load so that any EtatBtnAjoutJoueur call during loading
    ''' already sees it. mbUnloaded is cleared so that btnGestionFermer_Click only pops the window
    ''' stack after a later unload has set it again.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()
        Try
            mbHabiAjou = cHabili.GetDroit(Branche, "FBOULE02", ID_ONGLJOUE.ToString, E_ModeHabil.modCreer)
            If Not K_Form_Load(Branche) Then Exit Sub
            If Not DescG.UnloadMe Then mbRetoConc = False
            mbUnloaded = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the form constants into DescG, sets the translated deletion messages, then prepares
    ''' combos, grid design and the first tab in that order.
    ''' </summary>
    Protected Overrides Sub Z_InitForm()
        Try
            DescG.TypeOnglet = W_TypeOnglets(Branche, TYPE_ONGLET)
            DescG.ListeTableOnglet = TABLE_ONGLET
            DescG.OngletDefaut = ONGLET_DEFAUT
            DescG.LibelleSuppression = Trad("Voulez-vous supprimer l'équipe ?")
            ' Message shown when deleting the last team empties the navigation subset, after which
            ' the window closes and returns to competition management.
            DescG.LibelleSubsetVide = Trad("La dernière équipe a été supprimée. La fenêtre va se fermer et revenir sur Gérer un concours.")

            ZX_ChargerCombo(Branche, ChampsEcran)
            ZX_DesignSpread(Branche)
            ZX_PremierOnglet(Branche)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitForm", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the ChampsEcran table, keyed by CETag, that ZX_InitChamps and the framework use to
    ''' fill and save controls. ChampBase links a control to a column of the team row. Requete gives
    ''' a read-only value queried from CONCOU for the current competition. The EnSelection,
    ''' EnCreation and EnModification flags say in which modes the field takes part.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        Try
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            Dim vtCE As New T_ChampsEcran

            'N° du concours
            vtCE.CETag = "lblConc"
            ' The only competition field bound to a team column: ID_CONCOURS, with the current
            ' competition ID as default, so a team created here belongs to that competition.
            vtCE.ChampBase = "ID_CONCOURS"
            vtCE.Requete = ""
            vtCE.ValeurDefaut = gtConcours(Branche).sID
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = True
            vtCE.EnModification = True
            vtCE.Ctl = lblConc
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'MITI du concours
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblConcMiti"
            vtCE.ChampBase = ""
            ' The raw MITI value is kept on a hidden label so that Action CUSTOM_3 can pass it to
            ' other forms; lblMiti further down shows the translated wording.
            vtCE.Requete = String.Format("select MITI from CONCOU where ID={0}", gtConcours(Branche).sID)
            vtCE.ValeurDefaut = ""
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = False
            vtCE.EnModification = False
            vtCE.Ctl = lblConcMiti
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'VALI du concours
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblConcVali"
            vtCE.ChampBase = ""
            ' The VALI value lands on lblConcVali, which Z_InitConsultation compares with "O" to
            ' lock the form for a validated competition.
            vtCE.Requete = String.Format("select VALI from CONCOU where ID={0}", gtConcours(Branche).sID)
            vtCE.ValeurDefaut = ""
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = False
            vtCE.EnModification = False
            vtCE.Ctl = lblConcVali
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'Date du concours
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblDate"
            vtCE.ChampBase = ""
            vtCE.Requete = String.Format("select format(DATECONC,'{0}') from CONCOU where ID={1}", MASQUE_DATE, gtConcours(Branche).sID)
            vtCE.ValeurDefaut = String.Format("select format(DATECONC,'{0}') from CONCOU where ID={1}", MASQUE_DATE, gtConcours(Branche).sID)
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = True
            vtCE.EnModification = False
            vtCE.Ctl = lblDate
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'Club du concours
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblClub"
            vtCE.ChampBase = ""
            vtCE.Requete = String.Format("select B.NOM from CLUBS B,CONCOU C " &
                                         "where B.ID=C.ID_CLUB and C.ID={0}", gtConcours(Branche).sID)
            vtCE.ValeurDefaut = String.Format("select B.NOM from CLUBS B,CONCOU C " &
                                         "where B.ID=C.ID_CLUB and C.ID={0}", gtConcours(Branche).sID)
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = True
            vtCE.EnModification = False
            vtCE.Ctl = lblClub
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'MITI du concours
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblMiti"
            vtCE.ChampBase = ""
            ' Turns the MITI flag into display text: "O" shows "Mitigé", anything else shows "Non
            ' mitigé".
            vtCE.Requete = String.Format("select iif(MITI='O','{0}','{1}') from CONCOU where ID={2}", "Mitigé", "Non mitigé", gtConcours(Branche).sID)
            vtCE.ValeurDefaut = String.Format("select iif(MITI='O','{0}','{1}') from CONCOU where ID={2}", "Mitigé", "Non mitigé", gtConcours(Branche).sID)
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = True
            vtCE.EnModification = False
            vtCE.Ctl = lblMiti
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'Catégorie du concours
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblCate"
            vtCE.ChampBase = ""
            vtCE.Requete = String.Format("select N.LIBL from NOMENC N,CONCOU C " &
                                         "where N.ID=C.ID_CATE and C.ID={0}", gtConcours(Branche).sID)
            vtCE.ValeurDefaut = String.Format("select N.LIBL from NOMENC N,CONCOU C " &
                                         "where N.ID=C.ID_CATE and C.ID={0}", gtConcours(Branche).sID)
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = True
            vtCE.EnModification = False
            vtCE.Ctl = lblCate
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'Genre du concours
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblGenr"
            vtCE.ChampBase = ""
            vtCE.Requete = String.Format("select N.LIBL from NOMENC N,CONCOU C " &
                                         "where N.ID=C.ID_GENR and C.ID={0}", gtConcours(Branche).sID)
            vtCE.ValeurDefaut = String.Format("select N.LIBL from NOMENC N,CONCOU C " &
                                         "where N.ID=C.ID_GENR and C.ID={0}", gtConcours(Branche).sID)
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = True
            vtCE.EnModification = False
            vtCE.Ctl = lblGenr
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'Nom Catégorie du concours (sert uniquement à l'initialisation des écrans)
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblCateNome"
            vtCE.ChampBase = ""
            ' Loads the category code NOME, not its label. Z_FenetreControler compares this text
            ' with FEMININ, VETERANS, JUNIORS, CADETS and MIXTE to choose the per-team check.
            vtCE.Requete = String.Format("select N.NOME from NOMENC N,CONCOU C " &
                                         "where N.ID=C.ID_CATE and C.ID={0}", gtConcours(Branche).sID)
            vtCE.ValeurDefaut = ""
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = False
            vtCE.EnModification = False
            vtCE.Ctl = lblCateNome
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'Nature du concours (sert uniquement à déterminer le nombre de joueurs par équipe)
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblNatu"
            vtCE.ChampBase = ""
            ' Turns the competition nature into the team size handed to AjouNbreJoue: TRIPLETTE
            ' gives "3", DOUBLETTE gives "2", any other nature gives "1".
            vtCE.Requete = String.Format("select iif(N.NOME='TRIPLETTE','3',iif(N.NOME='DOUBLETTE','2','1')) " &
                                         "from NOMENC N,CONCOU C " &
                                         "where N.ID=C.ID_NATU and C.ID={0}", gtConcours(Branche).sID)
            vtCE.ValeurDefaut = ""
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = False
            vtCE.EnModification = False
            vtCE.Ctl = lblNatu
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'Type du concours
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblType"
            vtCE.ChampBase = ""
            vtCE.Requete = String.Format("select N.LIBL from NOMENC N,CONCOU C " &
                                         "where N.ID=C.ID_TYPE and C.ID={0}", gtConcours(Branche).sID)
            vtCE.ValeurDefaut = String.Format("select N.LIBL from NOMENC N,CONCOU C " &
                                         "where N.ID=C.ID_TYPE and C.ID={0}", gtConcours(Branche).sID)
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = True
            vtCE.EnModification = False
            vtCE.Ctl = lblType
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'Base du concours
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblBase"
            vtCE.ChampBase = ""
            vtCE.Requete = String.Format("select BASE from CONCOU where ID={0}", gtConcours(Branche).sID)
            vtCE.ValeurDefaut = String.Format("select BASE from CONCOU where ID={0}", gtConcours(Branche).sID)
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = True
            vtCE.EnModification = False
            vtCE.Ctl = lblBase
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'N° de l'équipe
            vtCE = New T_ChampsEcran
            vtCE.CETag = "lblNume"
            ' NumOnglet "E" marks the fields that belong to the team record itself rather than to
            ' the competition header.
            vtCE.ChampBase = "TIRAPOUL"
            vtCE.Requete = ""
            vtCE.ValeurDefaut = ""
            vtCE.Obligatoire = False
            vtCE.EnSelection = True
            vtCE.EnCreation = True
            vtCE.EnModification = True
            vtCE.NumOnglet = "E"
            vtCE.Ctl = lblNume
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'Nom de l'équipe
            vtCE = New T_ChampsEcran
            vtCE.CETag = "txtChefEqui"
            vtCE.ChampBase = "CHEFEQUI"
            vtCE.Requete = ""
            ' Required captain field with "_" as default, so a new team row has a non-empty name
            ' before the players are added.
            vtCE.ValeurDefaut = "_"
            vtCE.Obligatoire = True
            vtCE.EnSelection = True
            vtCE.EnCreation = True
            vtCE.EnModification = True
            vtCE.NumOnglet = "E"
            vtCE.Ctl = txtChefEqui
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'Disquali
            vtCE = New T_ChampsEcran
            vtCE.CETag = "chkDisquali"
            vtCE.ChampBase = "DISQUALI"
            vtCE.Requete = ""
            ' Disqualification defaults to "N" and is excluded from creation, so it can only be
            ' changed on an existing team.
            vtCE.ValeurDefaut = "N"
            vtCE.Obligatoire = True
            vtCE.EnSelection = True
            vtCE.EnCreation = False
            vtCE.EnModification = True
            vtCE.NumOnglet = "E"
            vtCE.Ctl = chkDisquali
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'd2 pour ajouter une lettre à une équipe
            vtCE = New T_ChampsEcran
            vtCE.CETag = "d2AjoutLettre"
            vtCE.ChampBase = ""
            ' The picker entries are bound to no column, and their query condition 1=2 yields no
            ' rows. They exist so that K_AfficheD2 and the click handlers can store and reset the
            ' picked ID through ValeurBase.
            vtCE.Requete = "select 'x' from DUAL where 1=2"
            vtCE.ValeurDefaut = ""
            vtCE.Obligatoire = False
            vtCE.EnSelection = False
            vtCE.EnCreation = False
            vtCE.EnModification = False
            vtCE.Ctl = d2AjoutLettre
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'd2 pour ajouter une équipe d'un autre concours
            vtCE = New T_ChampsEcran
            vtCE.CETag = "d2AjoutEquipe"
            vtCE.ChampBase = ""
            vtCE.Requete = "select 'x' from DUAL where 1=2"
            vtCE.ValeurDefaut = ""
            vtCE.Obligatoire = False
            vtCE.EnSelection = False
            vtCE.EnCreation = False
            vtCE.EnModification = False
            vtCE.Ctl = d2AjoutEquipe
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'd2 pour étrangers: rechercher une cantonale
            vtCE = New T_ChampsEcran
            vtCE.CETag = "d2CantEtra"
            vtCE.ChampBase = ""
            vtCE.Requete = "select 'x' from DUAL where 1=2"
            vtCE.ValeurDefaut = ""
            vtCE.Obligatoire = False
            vtCE.EnSelection = False
            vtCE.EnCreation = False
            vtCE.EnModification = False
            vtCE.Ctl = d2CantEtra
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            'd2 pour étrangers: rechercher un club
            vtCE = New T_ChampsEcran
            vtCE.CETag = "d2ClubEtra"
            vtCE.ChampBase = ""
            vtCE.Requete = "select 'x' from DUAL where 1=2"
            vtCE.ValeurDefaut = ""
            vtCE.Obligatoire = False
            vtCE.EnSelection = False
            vtCE.EnCreation = False
            vtCE.EnModification = False
            vtCE.Ctl = d2ClubEtra
            ChampsEcran.Add(vtCE.CETag, vtCE)
            vtCE = Nothing

            ' Hands the completed table to the framework, which reads the definitions for this
            ' form.
            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Registers the controls whose captions are translated, keyed by control name. A duplicate
    ''' name would make Dictionary.Add throw, and the error would be stacked by the Catch.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim vChampsTraduction As New Dictionary(Of String, T_TradChampsEcran)
        Try

            Dim vtTCE As New T_TradChampsEcran(TabPage0)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing

            vtTCE = New T_TradChampsEcran(btnAjoutEquipe)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(btnAjoutLettre)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(btnAjoutEtranger)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(btnAjoutNonLic)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing

            vtTCE = New T_TradChampsEcran(fraConc)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(lbl_Cate)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(lbl_Type)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(lbl_Base)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(lbl_Genr)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(lbl_Club)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(lbl_Date)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing

            vtTCE = New T_TradChampsEcran(fraEqui)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(btnTiraManu)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(lbl_Nume)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing

            vtTCE = New T_TradChampsEcran(fraAffiDire)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(btnAffiDire)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(lbl_Joue)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(lbl_NumeEqui)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing
            vtTCE = New T_TradChampsEcran(lbl_NomEqui)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing

            vtTCE = New T_TradChampsEcran(chkDisquali)
            vChampsTraduction.Add(vtTCE.Ctl.Name, vtTCE)
            vtTCE = Nothing

            ZX_InitTradChamps(Me, vChampsTraduction)

            vChampsTraduction = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Defines tab 0, the team's players, and its "add licensed Swiss player" picker D. Each LST,
    ''' LRG, LRV and VIS constant is a comma list with one item per column (nine for the tab, eleven
    ''' for the picker), and each item lines up with the same position in the matching select list.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        Try
            ' The two unnamed columns are hidden by VIS_JOUEURS: the sixth holds the player kind
            ' read back by btnOngletRetirer_Click, the eighth the sort group.
            Const LST_JOUEURS As String = "Nom,Prénom,Club,Ass.,Licence,,Catégorie,,Sexe"
            Const LRG_JOUEURS As String = "60,60,60,4,12,3,7,1,1"
            Const LRV_JOUEURS As String = "15,15,18,6,10,3,12,1,1"
            Const VIS_JOUEURS As String = "O,O,O,O,O,N,O,N,N"
            ' Sixth column: JLS for a Swiss association, JLE for a foreign one, and JNL from the
            ' union part. Category text: S gives Senior or Dame, V gives Vétéran or Vétéran-Dame,
            ' J gives Junior or Junior-Fille, anything else Cadet or Cadet-Fille. The eighth
            ' column sorts Swiss 1, foreign 2, unlicensed 3.
            Const RQ_F_JOUEURS As String = "J.NOM,J.PREN,C.NOM,S.CODE,J.LICE,iif(S.SUIS='O','JLS','JLE')," &
                                           "iif(J.CATE='S',iif(J.SEXE='M','Senior','Dame'),iif(J.CATE='V','Vétéran'&iif(J.SEXE='M','','-Dame')," &
                                           "iif(J.CATE='J','Junior','Cadet')&iif(J.SEXE='M','','-Fille'))),iif(S.SUIS='O',1,2),J.SEXE"
            ' Licensed players must be valid on the competition date on both date ranges. The
            ' union adds the JOUNLI rows, with fixed texts and kind JNL, so unlicensed players and
            ' letter entries share the grid.
            Const RQ_W_JOUEURS As String = "{0} " &
                                           "and {1} " &
                                           "and S.ID=C.ID_CANT and C.ID=J.ID_CLUB and J.ID=Z.ID_JOUE and J.ID_CLUB=Z.ID_CLUB and Z.ID_EQUI=A.ID and A.ID=$ " &
                                           "union " &
                                           "select Z.NOM,Z.PREN,'Non licencié','','','JNL','',3,'Z',Z.ID " &
                                           "from EQUIPE A,JOUNLI Z where Z.ID_EQUI=A.ID"
            ' Ordering by sort group then by the last column; for a mixed competition "9," is put
            ' first, giving "9,8,10", so players are grouped by sex before kind.
            Const RQ_O_JOUEURS As String = "{0}8,10"
            Const LST_JOUEVALI As String = "Association cantonale,N° club,N° joueur,Licence,Nom,Prénom,Club,Club,Club,Association cant.,Catégorie"
            Const LRG_JOUEVALI As String = "10,10,10,12,20,20,10,10,20,14,8"
            Const RQ_F_JOUEVALI As String = "S.NUME,C.NUME,J.NUME,J.LICE,J.NOM,J.PREN,C.NOM,C.ID,C.NOM,S.CODE,iif(J.CATE='S',iif(J.SEXE='M','Senior','Dame'),iif(J.CATE='V','Vétéran'&iif(J.SEXE='M','','-Dame'),iif(J.CATE='J','Junior','Cadet')&iif(J.SEXE='M','','-Fille')))"
            ' The picker offers only players of Swiss associations whose club and player
            ' membership are not marked CONG, who are valid on the competition date, and who are
            ' not already in any team of this competition.
            Const RQ_W_JOUEVALI As String = "{0} " &
                                            "and {1} " &
                                            "and {2} " &
                                            "and S.SUIS='O' and S.ID=C.ID_CANT and C.CONG='N' and C.ID=J.ID_CLUB and J.CONG='N' " &
                                            "and not exists(select 1 from EQUIPE E2,JOUEQU JE2,JOUCLU J2 " &
                                            "               where {3} " &
                                            "               and {4} " &
                                            "               and JE2.ID_JOUE=J2.ID_JOUE and JE2.ID_EQUI=E2.ID and E2.ID_CONCOURS={5} and J2.ID_JOUE=J.ID)"

            ' Competition date formatted once and reused in every validity condition below.
            Dim vsDATECONC As String = db_Format(gtConcours(Branche).dDate)


            Dim Onglet As T_ContexteOnglet
            Dim D As T_ContexteD

            Onglet = DescG.Onglets(ID_ONGLJOUE)
            Onglet.Libelles = Trad(LST_JOUEURS)
            Onglet.Tailles = LRG_JOUEURS
            Onglet.TaillesVisu = LRV_JOUEURS
            Onglet.Visibles = VIS_JOUEURS
            Onglet.Champs = RQ_F_JOUEURS
            Onglet.FromClause = "ASSCAN S,CLUBS C,V_JOUEUR J"
            Onglet.WhereClause = String.Format(RQ_W_JOUEURS, db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", vsDATECONC, False, False), db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", vsDATECONC, False, True))
            Onglet.OrderClause = String.Format(RQ_O_JOUEURS, If(gtConcours(Branche).eCate = E_CateConcours.eMixte, "9,", ""))
            Onglet.TableZ = Split(TABLE_ONGLET, ",")(0)
            Onglet.DontDoDesignButton = True
            Onglet.LibelleBoutonAjouter = Trad("Ajouter joueur licencié Suisse")
            Onglet.LibelleBoutonRetirer = Trad("Retirer le joueur")
            Onglet.LibelleMessageRetirer = Trad("Voulez-vous retirer le joueur de l'équipe ?")
            D = Onglet.D
            D.Titre = Trad("Ajouter un joueur licencié Suisse")
            D.Libelles = Trad(LST_JOUEVALI)
            D.Tailles = LRG_JOUEVALI
            D.Champs = RQ_F_JOUEVALI
            D.FromClause = "ASSCAN S,CLUBS C,V_JOUEUR J"
            D.WhereClause = String.Format(RQ_W_JOUEVALI, db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", vsDATECONC, True, True),
                                          db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", vsDATECONC, False, True),
                                          db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", vsDATECONC, False, False),
                                          db_ValiditeDate("J2.DATEENTR", "J2.DATESORT", "", "", vsDATECONC, False, True),
                                          db_ValiditeDate("J2.DATEVALIDEBU", "J2.DATEVALIFIN", "", "", vsDATECONC, False, False),
                                          gtConcours(Branche).sID)

            ' Narrows the picker to the competition category: Dames keeps women, Veterans keeps V,
            ' Juniors keeps C and J, Cadets keeps C. Seniors and Mixte add no filter.
            Select Case gtConcours(Branche).eCate
                Case E_CateConcours.eDames
                    D.WhereClause &= " and J.SEXE='F'"
                Case E_CateConcours.eVeterans
                    D.WhereClause &= " and J.CATE='V'"
                Case E_CateConcours.eJuniors
                    D.WhereClause &= " and J.CATE in ('C','J')"
                Case E_CateConcours.eCadets
                    D.WhereClause &= " and J.CATE='C'"
                Case E_CateConcours.eSeniors
                Case E_CateConcours.eMixte
            End Select
            D.OrderClause = "J.NOM,J.PREN"
            ' Picked rows are identified by J.ID_JOUCLU; that is the value Z_OngletRattacher later
            ' looks up in JOUCLU.
            D.ColoRame = "J.ID_JOUCLU"
            D.QBObli = E_QuickBox.QB_AUCUNE
            D.MultiRatt = True
            D.PreRecherche = False
            ' These five names match vaValeurs positions 0 to 4 filled in Z_OngletRattacher on
            ' insert: new ID, team, player, club, competition.
            D.ChampsObligatoires = "ID,ID_EQUI,ID_JOUE,ID_CLUB,ID_CONCOURS"

            D = Nothing

            ' The eleven ZX_InitFenetreD calls match the eleven picker columns in order. The first
            ' three are numeric searches. Name, first name and club name also get similarity
            ' search. The eighth, the club ID, becomes a combo of Swiss clubs valid on the
            ' competition date.
            ZX_InitFenetreD(Onglet.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
            ZX_InitFenetreD(Onglet.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
            ZX_InitFenetreD(Onglet.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
            ZX_InitFenetreD(Onglet.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
            ZX_InitFenetreD(Onglet.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            ZX_InitFenetreD_RechSimi(Onglet.D, True)
            ZX_InitFenetreD(Onglet.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            ZX_InitFenetreD_RechSimi(Onglet.D, True)
            ZX_InitFenetreD(Onglet.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_EDIT)
            ZX_InitFenetreD_RechSimi(Onglet.D, True)
            ZX_InitFenetreD(Onglet.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, String.Format("select C.ID,C.NOM from ASSCAN A,CLUBS C where {0}
                                     and A.SUIS='O' and A.ID=C.ID_CANT and C.CONG='N' order by 2", db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", vsDATECONC, True, True)))
            ZX_InitFenetreD(Onglet.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
            ZX_InitFenetreD(Onglet.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
            ZX_InitFenetreD(Onglet.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

            Onglet = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Defines the four pickers opened through K_AfficheD2: matches for a letter, teams to copy,
    ''' foreign associations and foreign clubs. Each is stored in DescG.D2 under the tag that the
    ''' click handlers and ChampsEcran use.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreD2()
        Try
            Dim D2 As T_ContexteD2

            With DescG
                .D2 = New Dictionary(Of String, T_ContexteD2)

                ' *****
                ' On définit le fenêtre de choix
                D2 = New T_ContexteD2
                With D2
                    .D2Tag = "d2AjoutLettre"
                    .Titre = Trad("Créer une lettre")
                    .Tailles = "50,40,12,11"
                    .Libelles = Trad("Concours,Match,Tour,Stade")
                    .Champs = "V.LIBL,V.CLUB,V.TOUR,V.NIEME"
                    ' Builds the match display columns. CLUB joins both captains with the
                    ' translated "contre". TOUR comes from M.TYPE. NIEME is the stage: in a final
                    ' round, STAD 8 or more gives the number followed by the text after its first
                    ' three characters, for example 8 gives "8ème de finale"; 4, 2 and others give
                    ' quarter-final, semi-final and final.
                    Dim vsCOMMCLUB As String = String.Format("E1.CHEFEQUI&' {0} '&E2.CHEFEQUI as CLUB,switch(M.TYPE='F','{1}'
                                 ,M.TYPE='C','{2}',M.TYPE='D','{3}'
                                 ,M.TYPE='P','{4}'  ,M.TYPE='E','{5}'
                                 ,M.TYPE='G','{6}' ,M.TYPE='S','{7}') as TOUR
                              ,iif(M.TYPE='F',iif(M.STAD>=8,cstr(M.STAD)&mid('{8}',4),iif(M.STAD=4,'{9}',iif(M.STAD=2,'{10}','{11}')))
                              ,iif(M.TYPE='P',iif(M.STAD=1,'{12}',iif(M.STAD=2,'{13}','{14}'))
                              ,iif(M.TYPE in ('S','G','D'),iif(M.STAD=1,'{15}',cstr(M.STAD&mid('{16}',4)))
                              ,iif(M.TYPE='E',iif(M.STAD=1,'{17}',cstr(M.STAD&mid('{18}',4))))))) as NIEME,M.TYPE,M.STAD",
                                                             Trad("contre"), Trad("Tour final"), Trad("Cadrage"), Trad("Tour préliminaire"),
                                                             Trad("Poule"), Trad("Groupe élargi"), Trad("Groupe"), Trad("Système suisse"),
                                                             Trad("[X]ème de finale"), Trad("Quart de finale"), Trad("Demi-finale"), Trad("Finale"),
                                                             Trad("1er match"), Trad("2ème match"), Trad("Barrage"),
                                                             Trad("1er tour"), Trad("[X]ème tour"),
                                                             Trad("1er match"), Trad("[X]ème match"))
                    ' Unscored matches come from three sources. The first is another competition
                    ' with the same nature, within a day before to two days after, when the
                    ' current competition has no ID_CONCLIEA; it must share the category unless
                    ' the current one is SENIORS. The second and third are the linked competition
                    ' and the competition linked to that one.
                    .FromClause = String.Format("(select M.ID,C2.LIBL,{0} " &
                                                "from EQUIPE E1,EQUIPE E2,MATCHS M,NOMENC CATE,NOMENC CATE2,CONCOU C2,CONCOU C " &
                                                "where E1.ID=M.ID_EQU1 and E2.ID=M.ID_EQU2 and M.SCOR1 is null and M.ID_CONCOURS=C2.ID " &
                                                "and (cate.NOME='SENIORS' or cate2.NOME=cate.NOME) and cate2.TYPO='CATECONCOU' and cate.TYPO='CATECONCOU' " &
                                                "and cate2.ID=C2.ID_CATE and cate.ID=C.ID_CATE and C2.ID_NATU=C.ID_NATU " &
                                                "and C2.ID<>C.ID and iif(C.MITI='O',2,1)>iif(C2.MITI='O',1,0) " &
                                                "and C2.DATECONC between format(C.DATECONC-1,'dd.mm.yyyy') and format(C.DATECONC+2,'dd.mm.yyyy') " &
                                                "and C.ID_CONCLIEA is null and C.ID={1}" &
                                               " union " &
                                                "select M.ID,C2.LIBL,{2} " &
                                                "from EQUIPE E1,EQUIPE E2,MATCHS M,CONCOU C,CONCOU C2 " &
                                                "where E1.ID=M.ID_EQU1 and E2.ID=M.ID_EQU2 " &
                                                "and iif(C.MITI='O',2,1)>iif(C2.MITI='O',1,0) " &
                                                "and M.SCOR1 is null and M.ID_CONCOURS=C2.ID and C2.ID=C.ID_CONCLIEA and C.ID={3}" &
                                               " union " &
                                                "select M.ID,C3.LIBL,{4} " &
                                                "from EQUIPE E1,EQUIPE E2,MATCHS M,CONCOU C,CONCOU C2,CONCOU C3 " &
                                                "where E1.ID=M.ID_EQU1 and E2.ID=M.ID_EQU2 " &
                                                "and iif(C.MITI='O',2,1)>iif(C3.MITI='O',1,0) " &
                                                "and M.SCOR1 is null and M.ID_CONCOURS=C3.ID and C3.ID=C2.ID_CONCLIEA and C2.ID=C.ID_CONCLIEA and C.ID={5}" &
                                               " ) V",
                                               vsCOMMCLUB, gtConcours(Branche).sID, vsCOMMCLUB, gtConcours(Branche).sID, vsCOMMCLUB, gtConcours(Branche).sID)
                    ' Hides matches already used for a letter in this competition, and matches in
                    ' which any player already entered in this competition took part.
                    .WhereClause = String.Format("not exists (select 1 from JOUNLI J2,LETTRE L2,CONCOU C where J2.ID_CONCOURS=C.ID and C.ID={0} and J2.ID=L2.ID_JNLI and L2.ID_MATC=V.ID)" &
                                                 " and not exists (select 1 from JOUEQU J2,JOUEQU J,MATCHS M2 where J2.ID_CONCOURS={1} and J2.ID_JOUE=J.ID_JOUE and J.ID_EQUI in (M2.ID_EQU1,M2.ID_EQU2) and M2.ID=V.ID)", gtConcours(Branche).sID, gtConcours(Branche).sID)
                    ' Sorted by competition label, then group, pool and Swiss-system rounds before
                    ' preliminary rounds, then cadrage, then finals. Final stages are negated so
                    ' that larger stages come first: 16, 8, 4, 2, then the final.
                    .OrderClause = "V.LIBL,iif(V.TYPE in ('P','G','E','S'),1,iif(V.TYPE='D',2,iif(V.TYPE='C',3,4))),V.STAD*iif(V.TYPE='F',-1,1)"
                    .ColoRame = "V.ID"
                    .PreRecherche = True
                End With
                ' One ZX_InitFenetreD2 call for each of the four displayed columns.
                ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                .D2.Add(D2.D2Tag, D2)
                D2 = Nothing

                'd2AjoutEquipe : Ajouter une équipe d'un autre concours
                D2 = New T_ContexteD2
                With D2
                    .D2Tag = "d2AjoutEquipe"
                    .Titre = Trad("Ajouter une équipe d'un autre concours")
                    .Tailles = "50,17"
                    .Libelles = Trad("Joueurs,Club")
                    .Champs = "V.NOM_JOUE,V.CLUB"
                    ' Same three competition sources as the letter picker, listing teams instead
                    ' of matches and skipping teams built from a letter. A mixed team shows
                    ' "Mitigé" plus its association, any other team shows its club name.
                    .FromClause = String.Format("(select E2.ID,E2.NOM_JOUE,iif(E2.MITI='O','Mitigé'&(select ' '&C.CANT from ASSCAN C where C.ID=E2.ID_CANT),(select C.NOM from CLUBS C where C.ID=E2.ID_CLUB)) as CLUB,E2.QUAL " &
                                                "from NOMENC CATE,NOMENC CATE2,EQUIPE E2,CONCOU C2,CONCOU C " &
                                                "where not exists(select 1 from LETTRE L,JOUNLI J where L.ID_JNLI=J.ID and J.ID_EQUI=E2.ID) " &
                                                "and (cate.NOME='SENIORS' or cate2.NOME=cate.NOME) and cate2.TYPO='CATECONCOU' and cate.TYPO='CATECONCOU' " &
                                                "and cate2.ID=C2.ID_CATE and cate.ID=C.ID_CATE and C2.ID_NATU=C.ID_NATU " &
                                                "and C2.ID<>C.ID and iif(C.MITI='O',2,1)>iif(C2.MITI='O',1,0) and E2.ID_CONCOURS=C2.ID " &
                                                "and C2.DATECONC between format(C.DATECONC-1,'dd.mm.yyyy') and format(C.DATECONC+2,'dd.mm.yyyy') " &
                                                "and C.ID_CONCLIEA is null and C.ID={0}" &
                                               " union all" &
                                                " select E2.ID,E2.NOM_JOUE,iif(E2.MITI='O','Mitigé'&(select ' '&C.CANT from ASSCAN C where C.ID=E2.ID_CANT),(select C.NOM from CLUBS C where C.ID=E2.ID_CLUB)) as CLUB,E2.QUAL " &
                                                "from EQUIPE E2,CONCOU C2,CONCOU C " &
                                                "where iif(C.MITI='O',2,1)>iif(C2.MITI='O',1,0) and E2.ID_CONCOURS=C2.ID and C2.ID=C.ID_CONCLIEA and C.ID={1}" &
                                               " union all" &
                                                " select E3.ID,E3.NOM_JOUE,iif(E3.MITI='O','Mitigé'&(select ' '&C.CANT from ASSCAN C where C.ID=E3.ID_CANT),(select C.NOM from CLUBS C where C.ID=E3.ID_CLUB)) as CLUB,E3.QUAL " &
                                                "from EQUIPE E3,CONCOU C3,CONCOU C2,CONCOU C " &
                                                "where iif(C.MITI='O',2,1)>iif(C3.MITI='O',1,0) and E3.ID_CONCOURS=C3.ID and C3.ID=C2.ID_CONCLIEA and C2.ID=C.ID_CONCLIEA and C.ID={2}" &
                                               " ) V", gtConcours(Branche).sID, gtConcours(Branche).sID, gtConcours(Branche).sID)
                    ' Hides teams that contain a player already entered in this competition, so a
                    ' copied team cannot duplicate a player.
                    .WhereClause = String.Format("not exists (select 1 from JOUEQU J2,JOUEQU J where J2.ID_CONCOURS={0} and J2.ID_JOUE=J.ID_JOUE and J.ID_EQUI=V.ID)", gtConcours(Branche).sID)
                    .OrderClause = "2"
                    .ColoRame = "V.ID"
                    .PreRecherche = True
                End With
                ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                ZX_InitFenetreD2_RechSimi(D2, True)
                ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                .D2.Add(D2.D2Tag, D2)
                D2 = Nothing

                'd2 pour étrangers: rechercher une cantonale
                D2 = New T_ContexteD2
                With D2
                    .D2Tag = "d2CantEtra"
                    .Titre = Trad("Rechercher une cantonale / département étranger")
                    .Libelles = Trad("Cantonale / département,Code")
                    .Tailles = "60,8"
                    .Champs = "NOM,CODE"
                    .FromClause = "ASSCAN"
                    ' Only associations flagged as non-Swiss are offered for foreign players.
                    .WhereClause = "SUIS='N'"
                    .OrderClause = "NOM"
                    .PreRecherche = True
                End With
                ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                .D2.Add(D2.D2Tag, D2)
                D2 = Nothing

                'd2 pour étrangers : rechercher un club
                D2 = New T_ContexteD2
                With D2
                    .D2Tag = "d2ClubEtra"
                    .Titre = Trad("Rechercher un club étranger")
                    .Tailles = "30,30"
                    .Libelles = Trad("Club,Cantonale / département étranger")
                    .ColoRame = "C.ID"
                    .Champs = "C.NOM,A.NOM&' ('&A.CODE&')'"
                    .FromClause = "CLUBS C,ASSCAN A"
                    ' Only clubs attached to a non-Swiss association, shown as club name and
                    ' "association (code)".
                    .WhereClause = "A.SUIS='N' and A.ID=C.ID_CANT"
                    .OrderClause = "C.NOM"
                    .PreRecherche = True
                End With
                ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                ZX_InitFenetreD2_RechSimi(D2, True)
                ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                .D2.Add(D2.D2Tag, D2)
                D2 = Nothing
            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreD2", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs after the generic consultation fill and applies the competition's locks. A validated
    ''' competition disables manual draw, create and delete. In a direct-elimination competition of
    ''' genre B with only one team left, create and delete are disabled.
    ''' </summary>
    Protected Overrides Sub Z_InitConsultation()
        Try
            ZX_InitConsultation(Branche, ChampsEcran)

            ' The warning flag is re-armed here, so each consultation shows the
            ' validated-competition warning again on the first add or remove.
            mbAffiWarn = True
            mbConcVali = False
            If lblConcVali.Text = "O" Then
                'On est sur un concours validé, donc on interdit la suppression ou la création de lettre ou d'équipe.
                mbConcVali = True
                btnTiraManu.Enabled = False
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False, E_IdxButtonGestion.IDX_CREER)
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False, E_IdxButtonGestion.IDX_SUPPRIMER)
            ElseIf gtConcours(Branche).eType = E_TypeConcours.eElimDirecte And gtConcours(Branche).eGenr = E_GenrConcours.eB Then
                If CalcNbEquiElimDire(Branche, -1) = 1 Then
                    'C'est la dernière équipe du concours, donc on interdit la suppression
                    W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False, E_IdxButtonGestion.IDX_CREER)
                    W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False, E_IdxButtonGestion.IDX_SUPPRIMER)
                End If
            End If
            ' The pickers and the search button are enabled on every consultation, whatever the
            ' lock state; the add buttons are then settled by EtatBtnAjoutJoueur.
            d2AjoutLettre.Enabled = True
            d2AjoutEquipe.Enabled = True
            d2CantEtra.Enabled = True
            d2ClubEtra.Enabled = True
            btnAffiDire.Enabled = True
            EtatBtnAjoutJoueur()
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only if every check passes; any failed check shows its message and exits with
    ''' the preset False, and an exception also gives False. Team checks always run, while
    ''' competition-wide checks run only when mbRetoConc is False.
    ''' </summary>
    Protected Overrides Function Z_FenetreControler() As Boolean
        Z_FenetreControler = False
        Dim vsFrom As String
        Dim vsMinMax As String
        Try
            'Si l'équipe a été créée seulement (=aucun joueur associé) depuis le début de l'année 2011, alors lance un message d'alerte
            vsFrom = "JOUEQU where ID_EQUI=$"
            ' A team row with neither licensed nor unlicensed players is refused when the
            ' competition date is on or after the fixed cutoff day; older competitions accept
            ' empty teams.
            If db_SelectCount(Branche, vsFrom) = 0 Then
                vsFrom = "JOUNLI where ID_EQUI=$"
                If db_SelectCount(Branche, vsFrom) = 0 Then
                    If DateDiff(DateInterval.Day, DateSerial(2011, 1, 1), DateValue(gtConcours(Branche).dDate)) >= 0 Then
                        vsFrom = "EQUIPE where ID=$"
                        If db_SelectCount(Branche, vsFrom) = 1 Then
                            ErrBox(ErrApp(1), E_IconErreur.ICON_EXCLAMATION)
                            Exit Function
                        End If
                    End If
                End If
            End If

            ' Per-team category check keyed on the NOME code loaded into lblCateNome. It counts
            ' the team's players valid on the competition date who break the category; any such
            ' player fails the check and moves focus to the players tab.
            Select Case lblCateNome.Text
                Case "FEMININ"
                    vsFrom = db_Format(gtConcours(Branche).dDate)
                    vsFrom = "V_JOUEUR J,JOUEQU JE where J.SEXE<>'F' and " & db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", vsFrom, False, True) &
                             " and " & db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", vsFrom, False, False) &
                             " and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=$"
                    If db_SelectCount(Branche, vsFrom) > 0 Then
                        ErrBox(ErrApp(37), E_IconErreur.ICON_EXCLAMATION)
                        W_PositionneFocusTab(Branche, ID_ONGLJOUE.ToString)
                        Exit Function
                    End If
                Case "VETERANS"
                    vsFrom = db_Format(gtConcours(Branche).dDate)
                    vsFrom = "V_JOUEUR J,JOUEQU JE where J.CATE<>'V' and " & db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", vsFrom, False, True) &
                             " and " & db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", vsFrom, False, False) &
                             " and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=$"
                    If db_SelectCount(Branche, vsFrom) > 0 Then
                        ErrBox(ErrApp(38), E_IconErreur.ICON_EXCLAMATION)
                        W_PositionneFocusTab(Branche, ID_ONGLJOUE.ToString)
                        Exit Function
                    End If
                Case "JUNIORS"
                    vsFrom = db_Format(gtConcours(Branche).dDate)
                    vsFrom = "V_JOUEUR J,JOUEQU JE where J.CATE not in ('J','C') and " & db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", vsFrom, False, True) &
                             " and " & db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", vsFrom, False, False) &
                             " and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=$"
                    If db_SelectCount(Branche, vsFrom) > 0 Then
                        ErrBox(ErrApp(39), E_IconErreur.ICON_EXCLAMATION)
                        W_PositionneFocusTab(Branche, ID_ONGLJOUE.ToString)
                        Exit Function
                    End If

                Case "CADETS"
                    vsFrom = db_Format(gtConcours(Branche).dDate)
                    vsFrom = "V_JOUEUR J,JOUEQU JE where J.CATE<>'C' and " & db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", vsFrom, False, True) &
                             " and " & db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", vsFrom, False, False) &
                             " and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=$"
                    If db_SelectCount(Branche, vsFrom) > 0 Then
                        ErrBox(ErrApp(40), E_IconErreur.ICON_EXCLAMATION)
                        W_PositionneFocusTab(Branche, ID_ONGLJOUE.ToString)
                        Exit Function
                    End If

                Case "MIXTE"
                    vsFrom = db_Format(gtConcours(Branche).dDate)
                    ' For a mixed team, the men and women are counted separately, the smaller
                    ' count is taken, and the team's unlicensed entries are added. Example: 2 men,
                    ' 0 women and no JOUNLI rows give min(2,0)+0 = 0, which fails. One man and one
                    ' woman give min(1)+0 = 1, which passes, since the union merges equal counts.
                    vsMinMax = "select min(cnt)+(select count(1) from JOUNLI JN where JN.ID_EQUI=$) from ( " &
                               "select count(1) as cnt from V_JOUEUR J,JOUEQU JE  where " & db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", vsFrom, False, True) &
                               " and " & db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", vsFrom, False, False) &
                               " and J.SEXE='M' and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=$ union " &
                               "select count(1) from V_JOUEUR J,JOUEQU JE  where " & db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", vsFrom, False, True) &
                               " and " & db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", vsFrom, False, False) &
                               " and J.SEXE='F' and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=$)"
                    vsFrom = db_Select(Branche, vsMinMax)
                    If Val(vsFrom) = 0 Then
                        ErrBox(ErrApp(177), E_IconErreur.ICON_EXCLAMATION)
                        W_PositionneFocusTab(Branche, ID_ONGLJOUE.ToString)
                        Exit Function
                    End If
            End Select
            ' Competition-wide checks run across every team of the competition. Dames, Veterans,
            ' Juniors and Cadets fail as soon as any entered player breaks the category.
            If Not mbRetoConc Then
                Select Case gtConcours(Branche).eCate
                    Case E_CateConcours.eSeniors
                    Case E_CateConcours.eDames
                        vsFrom = "V_JOUEUR J,JOUEQU JE,EQUIPE E where J.SEXE<>'F' and " & db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", db_Format(gtConcours(Branche).dDate), False, True) &
                                 " and " & db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", db_Format(gtConcours(Branche).dDate), False, False) &
                                 String.Format(" and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=E.ID and E.ID_CONCOURS={0}", gtConcours(Branche).sID)
                        If db_SelectCount(Branche, vsFrom) > 0 Then
                            ErrBox(ErrApp(32), E_IconErreur.ICON_EXCLAMATION)
                            Exit Function
                        End If

                    Case E_CateConcours.eVeterans
                        vsFrom = "V_JOUEUR J,JOUEQU JE,EQUIPE E where J.CATE<>'V' and " & db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", db_Format(gtConcours(Branche).dDate), False, True) &
                                 " and " & db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", db_Format(gtConcours(Branche).dDate), False, False) &
                                 String.Format(" and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=E.ID and E.ID_CONCOURS={0}", gtConcours(Branche).sID)
                        If db_SelectCount(Branche, vsFrom) > 0 Then
                            ErrBox(ErrApp(33), E_IconErreur.ICON_EXCLAMATION)
                            Exit Function
                        End If

                    Case E_CateConcours.eJuniors
                        vsFrom = "V_JOUEUR J,JOUEQU JE,EQUIPE E where J.CATE not in ('J','C') and " & db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", db_Format(gtConcours(Branche).dDate), False, True) &
                                 " and " & db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", db_Format(gtConcours(Branche).dDate), False, False) &
                                 String.Format(" and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=E.ID and E.ID_CONCOURS={0}", gtConcours(Branche).sID)
                        If db_SelectCount(Branche, vsFrom) > 0 Then
                            ErrBox(ErrApp(34), E_IconErreur.ICON_EXCLAMATION)
                            Exit Function
                        End If

                    Case E_CateConcours.eCadets
                        vsFrom = "V_JOUEUR J,JOUEQU JE,EQUIPE E where J.CATE<>'C' and " & db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", db_Format(gtConcours(Branche).dDate), False, True) &
                                 " and " & db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", db_Format(gtConcours(Branche).dDate), False, False) &
                                 String.Format(" and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=E.ID and E.ID_CONCOURS={0}", gtConcours(Branche).sID)
                        If db_SelectCount(Branche, vsFrom) > 0 Then
                            ErrBox(ErrApp(35), E_IconErreur.ICON_EXCLAMATION)
                            Exit Function
                        End If

                    Case E_CateConcours.eMixte
                        vsFrom = db_Format(gtConcours(Branche).dDate)
                        ' The inner query counts, for each sex, the teams having at least one
                        ' valid player of that sex; the smaller count plus the number of teams
                        ' with unlicensed entries must reach the team count. Example: 10 teams, 10
                        ' with a man, 9 with a woman and 1 with JOUNLI rows give min(10,9)+1 = 10,
                        ' which passes.
                        vsMinMax = String.Format("select min(cnt) + (select count(1) from (select distinct JN.ID_EQUI from JOUNLI JN where ID_CONCOURS={0})) from (
                           select count(1) as cnt,sexe from (
                              select count(1) as cnt,JE.ID_EQUI,J.SEXE from V_JOUEUR J,JOUEQU JE
                              where {1}
                              and {2}
                              and J.SEXE='M' and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_CONCOURS={3}
                              group by JE.ID_EQUI,J.SEXE
                             union
                               select count(1) as cnt,JE.ID_EQUI,J.SEXE from V_JOUEUR J,JOUEQU JE
                               where {4}
                               and {5}
                               and J.SEXE='F' and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_CONCOURS={6}
                               group by JE.ID_EQUI,J.SEXE
                              )
                              group by SEXE
                             )",
                                gtConcours(Branche).sID,
                                db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", vsFrom, False, True),
                                db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", vsFrom, False, False),
                                gtConcours(Branche).sID,
                                db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", vsFrom, False, True),
                                db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", vsFrom, False, False),
                                gtConcours(Branche).sID)
                        If Val(db_Select(Branche, vsMinMax)) < db_SelectCount(Branche, String.Format("EQUIPE where ID_CONCOURS={0}", gtConcours(Branche).sID)) Then
                            ErrBox(ErrApp(178), E_IconErreur.ICON_EXCLAMATION)
                            Exit Function
                        End If
                End Select
            End If
            Z_FenetreControler = True

        Catch ex As Exception
            Z_FenetreControler = False
            ErrEmpile(NOM_MODULE, "Z_FenetreControler", ex)
        End Try
    End Function
    ''' <summary>
    ''' Writes a tab row through the generic insert or update. On tab 0 insert, positions 0 to 4 of
    ''' vaValeurs are forced in the order of D.ChampsObligatoires, whatever W_LireValeurs read.
    ''' </summary>
    Protected Overrides Sub Z_OngletRattacher(Index As Integer, ByVal lbInsert As Boolean)
        Dim vaValeurs As String()
        Dim vsReqWhere As String
        Try
            W_LireValeurs(Branche, DescG.Onglets(Index).D, vsReqWhere, lbInsert, vaValeurs)

            If lbInsert Then
                Select Case Index
                    Case ID_ONGLJOUE
                        ' A new ID is taken for the JOUEQU row and also stored as the tab's
                        ' current ID, so later code can address the row just inserted.
                        vaValeurs(0) = db_NextID()
                        DescG.Onglets(Index).ID = vaValeurs(0)
                        vaValeurs(1) = DescG.ID
                        Dim vaTab() As String = Nothing
                        ' DescS.ID is the picked row's J.ID_JOUCLU; that JOUCLU row supplies both
                        ' the player and the club, so the team entry records the club the player
                        ' played for.
                        db_Select(Branche, "select ID_JOUE, ID_CLUB from JOUCLU where ID=" & DescS.ID, vaTab)
                        vaValeurs(2) = db_FormatID(vaTab(0))
                        vaValeurs(3) = db_FormatID(vaTab(1))
                        vaValeurs(4) = gtConcours(Branche).sID
                End Select
                db_ExecuteInsert(Branche, DescG.Onglets(Index).TableZ, vsReqWhere, vaValeurs)
            Else
                db_ExecuteUpdate(Branche, DescG.Onglets(Index).TableZ, vsReqWhere, W_GetCurrentOngletID(Branche), vaValeurs)
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_OngletRattacher", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Validates the players picked on tab 0 before they are linked. TestsOK is cleared first and
    ''' set only after the last check, so any early Exit Sub blocks the creation; the checks apply
    ''' only in service mode SERVICE_D.
    ''' </summary>
    Protected Overrides Sub Z_ServiceControlerAvantCreation()
        Try
            Dim vsName, vsDateFin As String
            Dim vaTab(1) As String  'Contient le nom et la sexe du joueur

            DescS.TestsOK = False

            If DescS.Mode = E_ModeService.SERVICE_D Then

                Dim vsDateConc As String = db_Format(gtConcours(Branche).dDate)
                ' The query ends with the picker's identifying column followed by "=", so
                ' appending each SubSet item makes it a complete equality test. A match against
                ' RETLIC by name and first name, with both date ranges valid on the competition
                ' date, flags the player.
                Dim vsReq As String = String.Format("select R.NOM&' '&R.PREN, R.DATEFIN from RETLIC R,V_JOUEUR J where
                    {0}
                    and R.NOM=J.NOM and R.PREN=J.PREN
                    and {1}
                    and {2}
                    and {3}=", db_ValiditeDate("R.DATEDEBU", "R.DATEFIN", "", "", vsDateConc, True, True),
                                              db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", vsDateConc, False, True),
                                              db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", vsDateConc, False, False),
                                              DescG.Onglets(DescG.OngletCourant).D.ColoRame)

                For viI = 0 To DescS.SubSet.Count - 1
                    If db_Select(Branche, vsReq & DescS.SubSet.Item(viI), vaTab) > 0 Then
                        vsName = vaTab(0)
                        vsDateFin = vaTab(1)
                        If vsDateFin = "" Then vsDateFin = String.Format("<i>[{0}]</i>", Trad("date indéterminée"))
                        Beep()
                        ' A flagged player gets a beep and a question showing the name and end
                        ' date; answering No stops the whole selection, while Yes moves on to the
                        ' next player.
                        If ErrQuestionBox(ErrApp(22, vsName, vsDateFin)) = Windows.Forms.DialogResult.No Then Exit Sub
                    End If
                    If gtConcours(Branche).eCate = E_CateConcours.eDames Then
                        ' In a Dames competition, each picked player's sex is read; vsDateFin here
                        ' holds the sex, and anything other than "F" stops with a message.
                        If db_Select(Branche, "select NOM&' '&PREN,SEXE from JOUEUR where ID=" & DescS.SubSet.Item(viI), vaTab) > 0 Then
                            vsName = vaTab(0)
                            vsDateFin = vaTab(1)
                            If vsDateFin <> "F" Then
                                ErrBox(ErrApp(43, vsName), E_IconErreur.ICON_EXCLAMATION)
                                Exit Sub
                            End If
                        End If
                    End If
                Next viI
            End If

            DescS.TestsOK = True

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_ServiceControlerAvantCreation", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Adds through the generic tab action and then re-derives the add buttons, since the grid may
    ''' have gone from empty to filled.
    ''' </summary>
    Private Sub btnOngletAjouter_Click(sender As Object, e As EventArgs) Handles btnOngletAjouter0.Click 'Action sur le bouton "Ajouter" de l'onglet
        Try
            If mbConcVali And mbAffiWarn Then
                ErrBox(ErrApp(65), E_IconErreur.ICON_EXCLAMATION)
                mbAffiWarn = False
            End If
            K_Onglet_Ajouter(Branche, DescG.OngletCourant)
            EtatBtnAjoutJoueur()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the selected player row, choosing the path from the hidden kind column. JNL and JLE
    ''' rows are deleted here directly and committed; any other kind, such as JLS, goes through the
    ''' generic K_Onglet_Retirer.
    ''' </summary>
    Private Sub btnOngletRetirer_Click(sender As Object, e As EventArgs) Handles btnOngletRetirer0.Click 'Action sur le bouton "Retirer" de l'onglet
        Try
            Dim vbDeLaBase As Boolean = True
            If mbConcVali And mbAffiWarn Then
                ErrBox(ErrApp(65), E_IconErreur.ICON_EXCLAMATION)
                mbAffiWarn = False
            End If
            If DescG.OngletCourant = ID_ONGLJOUE Then
                Dim vSheet As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, ID_ONGLJOUE).ActiveSheet
                    Dim vsCate As String = vSheet.GetText(vSheet.ActiveRowIndex, 5)
                    Select Case vsCate
                        Case "JNL"
                            vbDeLaBase = False
                            If ErrQuestionBox(DescG.Onglets(ID_ONGLJOUE).LibelleMessageRetirer) = Windows.Forms.DialogResult.Yes Then
                                vsCate = W_GetCurrentOngletID(Branche)
                                ' Letters are deleted before their JOUNLI row because LETTRE
                                ' references it through ID_JNLI; the team name is then recomputed
                                ' from the remaining players.
                                db_Exec(Branche, "delete from LETTRE where ID_JNLI=" & vsCate)
                                db_Exec(Branche, "delete from JOUNLI where ID=" & vsCate)
                                CalcNomEquipe(Branche, "$")
                                db_Commit(Branche)
                                DescG.Onglets(ID_ONGLJOUE).Refresh = True
                                W_OngletCharger(Branche, ID_ONGLJOUE)
                            End If
                        Case "JLE"
                            vbDeLaBase = False
                            If ErrQuestionBox(DescG.Onglets(ID_ONGLJOUE).LibelleMessageRetirer) = Windows.Forms.DialogResult.Yes Then
                                vsCate = W_GetCurrentOngletID(Branche)
                                ' The team name is recomputed with the departing row excluded
                                ' before that row is deleted, since the delete removes the link
                                ' the recomputation would need.
                                CalcNomEquipe(Branche, "$", False, vsCate)
                                vsCate = db_Select(Branche, "select ID_JOUE from JOUEQU where ID=" & vsCate)
                                vsCate = db_FormatID(vsCate)
                                db_Exec(Branche, "delete from \Z where ID=" & W_GetCurrentOngletID(Branche))
                                Dim vsIDEtab As String = ""
                                Dim vsIDCant As String = ""
                                ' A foreign player no longer in any team is removed entirely. If
                                ' the player was the only one in their club, the club is removed
                                ' too, and if that club was the only one in its association, the
                                ' association is removed as well.
                                If db_SelectCount(Branche, "JOUEQU where ID_JOUE=" & vsCate) = 0 Then
                                    'On supprime le joueur, s'il ne participe plus à aucune autre équipe
                                    If db_SelectCount(Branche, "V_JOUEUR J2,V_JOUEUR J where J2.ID_CLUB=J.ID_CLUB and J.ID=" & vsCate) = 1 Then
                                        'Avant de supprimer le club, on regarde si c'est le club lui-même, qui a été créé spécialement pour la cause, dans étrangers
                                        'Ou s'il est déjà présent dans la cantonale. Pour cela, on vérifie s'il y a un autre club de la même cantonale
                                        'Si s'il y a qu'un seul club, alors la cantonale ne sert a rien non plus et on supprime la cantonale du bas étrangers.
                                        vsIDEtab = db_Select(Branche, "select J2.ID_CLUB from V_JOUEUR J2,V_JOUEUR J " &
                                                                      "where J2.ID_CLUB=J.ID_CLUB and J.ID=" & vsCate)
                                        ' A count of 1 means the player's club is the only club of
                                        ' its association, so the association ID is recorded for
                                        ' deletion after the club.
                                        If db_SelectCount(Branche, "CLUBS C2,CLUBS C,V_JOUEUR J " &
                                                          "where C2.ID_CANT=C.ID_CANT and C.ID=J.ID_CLUB and J.ID=" & vsCate) = 1 Then
                                            vsIDCant = db_Select(Branche, "select C2.ID_CANT from CLUBS C2,CLUBS C,V_JOUEUR J " &
                                                                     "where C2.ID_CANT=C.ID_CANT and C.ID=J.ID_CLUB and J.ID=" & vsCate)
                                        End If
                                    End If
                                    ' Translates the ID through JOUCLU to the value used to delete
                                    ' the JOUCLU memberships and then the JOUEUR row; memberships
                                    ' go first since they reference the player.
                                    vsCate = db_Select(Branche, "select ID_JOUE from JOUCLU where ID=" & vsCate)
                                    vsCate = db_FormatID(vsCate)
                                    db_Exec(Branche, "delete from JOUCLU where ID_JOUE=" & vsCate)
                                    db_Exec(Branche, "delete from JOUEUR where ID=" & vsCate)
                                    If IsID(vsIDEtab) Then
                                        db_Exec(Branche, "delete from CLUBS where ID=" & db_FormatID(vsIDEtab))
                                        If IsID(vsIDCant) Then db_Exec(Branche, "delete from ASSCAN where ID=" & db_FormatID(vsIDCant))
                                    End If
                                End If
                                db_Commit(Branche)
                                DescG.Onglets(ID_ONGLJOUE).Refresh = True
                                W_OngletCharger(Branche, ID_ONGLJOUE)
                            End If
                    End Select


            End If
            If vbDeLaBase Then
                K_Onglet_Retirer(Branche, DescG.OngletCourant, ChampsEcran)
            End If
            EtatBtnAjoutJoueur()
            ' Etat is set True at the end of a completed removal; the Catch rolls back any partial
            ' deletion before reporting the error.
            DescG.Etat = True
        Catch ex As Exception
            db_Rollback(Branche)
            ErrAffiche(NOM_MODULE, "btnOngletRetirer_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Cancels the tab switch when the target tab fails to load, so the user stays on a consistent
    ''' tab.
    ''' </summary>
    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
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
    ''' Closes only when DescG.Mode is 0. mbRetoConc is set just for the check, so leaving the form
    ''' validates this team alone; the window stack is popped only if mbUnloaded became True during
    ''' Close.
    ''' </summary>
    Protected Overrides Sub btnGestionFermer_Click()
        Try
            If DescG.Mode <> 0 Then Exit Sub
            mbRetoConc = True
            ZX_FenetreControler(Branche)
            mbRetoConc = False
            If DescG.Etat Then
                Close()
                If mbUnloaded Then DepileFenetre(Branche)
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnGestionFermer_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the management action in mode 0; if it switched the form into creation mode, the record
    ''' is saved at once, as FBOULE02_Load does.
    ''' </summary>
    Protected Overrides Sub btnGestionClick(ByVal Index As E_IdxButtonGestion)
        Try
            If DescG.Mode <> 0 Then Exit Sub
            ZX_Gestion(Branche, Index)
            If DescG.Mode = E_Mode.MODE_CREATION Then 'Cas où il faut charger un objet existant (équipe)
                btnGestionEnregistrer.PerformClick()
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnGestionClick", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same team-only check as closing, held by mbRetoConc around ZX_FenetreControler; the move to
    ''' another record happens only if the check left Etat True.
    ''' </summary>
    Protected Overrides Sub btnNavigationClick(ByVal Index As E_IdxButtonGestion)
        Try
            If DescG.Mode <> 0 Then Exit Sub
            mbRetoConc = True
            ZX_FenetreControler(Branche)
            mbRetoConc = False
            If DescG.Etat Then ZX_Navigation(Branche, Index)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnNavigationClick", ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' A disqualified team has its captain name drawn in red, and the name returns to the default
    ''' color when the box is cleared.
    ''' </summary>
    Private Sub chkDisquali_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisquali.CheckedChanged
        txtChefEqui.ForeColor = If(chkDisquali.Checked, Color.Red, Control.DefaultForeColor)
    End Sub
End Class
