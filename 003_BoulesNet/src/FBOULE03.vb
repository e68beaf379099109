' Shows one pool of a competition: a header of competition details, the pool number and its two
' terrains, plus three tabs for the pool's teams with their results, its unplayed matches and its
' played matches. From here the user can jump to another pool (by number, terrain or player name),
' open the final-round window, assign terrains, and create or list the next matches. Option
' Compare Text makes VB string comparisons in the file case-insensitive. mbTerrains is computed
' when the record loads or terrains are reassigned, then passed to the match helpers and used to
' enable btnGestTerrains. The score column indices are set while the tabs are built and then read
' by the spread handlers.
Option Compare Text

Imports MetaM
Imports FarPoint.Win.Spread
Imports System.Globalization

''' <summary>
''' Only the overridable Z_* hooks and the event handlers are defined here; screen state lives in
''' DescG, Branche and ChampsEcran, which the base form supplies.
''' </summary>
Friend Class FBOULE03
    Inherits FBASE001

    ''' <summary>
    ''' True only when the competition uses terrains and at least one of lblTerrain0 and lblTerrain1
    ''' is filled. It is set in Z_ChargerEcran and btnAttrTerrains_Click, and gates btnGestTerrains.
    ''' </summary>
    Private mbTerrains As Boolean

    '-Déclaration des variables liées aux spreads
    Private miColScor1MC As Integer        'Col du sprdMatchEnCours
    ''' <summary>
    ''' Set to 5 and 6 in Z_InitOnglets. On the unplayed-matches tab these are the two check-box
    ''' columns, and the matching score cells are two columns further right (7 and 8).
    ''' </summary>
    Private miColScor2MC As Integer        'Col du sprdMatchEnCours
    ''' <summary>
    ''' Set to 4 and 5 in Z_InitOnglets. On the played-matches tab these are the SCOR1 and SCOR2
    ''' integer columns themselves.
    ''' </summary>
    Private miColScor1MF As Integer        'Col du sprdMatchJoues
    Private miColScor2MF As Integer        'Col du sprdMatchJoues

    '-Déclaration des constantes
    Private Const ID_ONGLEQUI As Integer = 0
    ''' <summary>
    ''' Tab indices; they also index the comma list TABLE_ONGLET, so tab 0 maps to POUEQU and tabs 1
    ''' and 2 map to MATCHS.
    ''' </summary>
    Private Const ID_ONGLMATC As Integer = 1
    Private Const ID_ONGLMATF As Integer = 2

    ''' <summary>
    ''' Runs once a tab edit has ended in consultation mode, and after a score is entered by
    ''' double-click. All three tabs are flagged for reload because changing matches or scores also
    ''' changes the results on the teams tab.
    ''' </summary>
    Private Sub _btnOngletModifierClick(ByVal Index As Integer)
        DescG.Onglets(1).Refresh = True
        DescG.Onglets(2).Refresh = True
        DescG.Onglets(0).Refresh = True
        FBOULE03_PoulTerm(Branche, mbTerrains)
        btnAffiDire.Enabled = True
        btnAttrTerrains.Enabled = True
        ' btnGestTerrains follows mbTerrains instead of being re-enabled unconditionally like the
        ' others.
        btnGestTerrains.Enabled = mbTerrains
        btnTourFina.Enabled = True
        btnCreerMatch.Enabled = True
        '-Lorsque l'on a créé une poule, on passe directement à l'écran de saisie des équipes
        If Index = 1 AndAlso IsID(DescG.Tag) Then
            btnTourFina.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Finds the pool to show using the first filled criterion: pool number, then terrain number,
    ''' then part of a player or captain name. Val returns 0 for empty or non-numeric text, so that
    ''' criterion is skipped. For example, "abc" in the number box falls through to the terrain box.
    ''' </summary>
    Private Sub btnAffiDire_Click() Handles btnAffiDire.Click
        Dim sIDPoul As String
        Dim saNume_Pare(,) As String
        Dim iReponse As DialogResult

        Try
            '-Recherche de l'id de la poule en fonction de ses critères
            If Val(txtAffiDire0.Text) > 0 Then
                'Si numéro de poule saisi
                sIDPoul = db_Select(Branche, String.Format("select ID from POULES where NUME={0} and ID_CONCOURS={1}", Val(txtAffiDire0.Text).ToString(CultureInfo.InvariantCulture), gtConcours(Branche).sID))
                ' An empty result means no pool with that number exists in this competition. The
                ' error is shown, focus returns to the box, and IsID later rejects the empty id.
                If sIDPoul.Length = 0 Then
                    ErrBox(ErrApp(68, txtAffiDire0.Text), E_IconErreur.ICON_EXCLAMATION)
                    txtAffiDire0.Focus()
                End If
            Else
                If Val(txtAffiDire1.Text) > 0 Then
                    'Si numéro du terrain saisi
                    Select Case db_SelectCount(Branche, String.Format("POULES where (TERR1={0} or TERR2={1}) and ID_CONCOURS={2}", Val(txtAffiDire1.Text).ToString(CultureInfo.InvariantCulture), Val(txtAffiDire1.Text).ToString(CultureInfo.InvariantCulture), gtConcours(Branche).sID))
                        Case 0
                            ErrBox(ErrApp(69, txtAffiDire1.Text), E_IconErreur.ICON_EXCLAMATION)
                            txtAffiDire1.Focus()
                            sIDPoul = ""
                        Case 1
                            sIDPoul = db_Select(Branche, String.Format("select ID from POULES where (TERR1={0} or TERR2={1}) and ID_CONCOURS={2}", Val(txtAffiDire1.Text).ToString(CultureInfo.InvariantCulture), Val(txtAffiDire1.Text).ToString(CultureInfo.InvariantCulture), gtConcours(Branche).sID))
                        Case Else
                            ErrBox(ErrApp(70, txtAffiDire1.Text), E_IconErreur.ICON_EXCLAMATION)
                            txtAffiDire1.Focus()
                            sIDPoul = ""
                    End Select
                Else
                    If txtAffiDire2.Text.Trim.Length > 0 Then
                        'Si nom de joueur saisi
                        sIDPoul = db_Format("%" & txtAffiDire2.Text.Trim() & "%")
                        ' This overload fills saNume_Pare and its return value (the row count)
                        ' drives the Select. A pool appears once even if several of its teams
                        ' match.
                        Select Case db_Select(Branche, String.Format("select distinct P.ID_POUL from POUEQU P,EQUIPE E where P.ID_EQUI=E.ID and (E.NOM_JOUE like {0} or E.CHEFEQUI like {1}) and E.ID_CONCOURS={2}", sIDPoul, sIDPoul, gtConcours(Branche).sID), saNume_Pare)
                            Case 0
                                ErrBox(ErrApp(71, txtAffiDire2.Text), E_IconErreur.ICON_EXCLAMATION)
                                txtAffiDire2.Focus()
                                sIDPoul = ""
                            Case 1
                                ' With exactly one pool, its id is the first cell of the first
                                ' row.
                                sIDPoul = saNume_Pare(0, 0)
                            ' When several pools match, the list is rebuilt as 'Poule N - matched
                            ' name' and offered in a combo. sIDPoul is set only if the user confirms
                            ' with OK.
                            Case Else
                                ' The array is released and refilled with rows of (pool ID,
                                ' label). The label joins 'Poule ', the number and whichever of
                                ' NOM_JOUE or CHEFEQUI matched, using Access '&' and iif, ordered
                                ' by pool number. For example: 'Poule 4 - Dupont'.
                                Erase saNume_Pare
                                db_Select(Branche, String.Format("select P.ID,'Poule '&P.NUME&' - '&iif(E.NOM_JOUE like {0}, E.NOM_JOUE, E.CHEFEQUI) from POULES P,POUEQU PE,EQUIPE E 
                                           where P.ID=PE.ID_POUL and PE.ID_EQUI=E.ID and (E.NOM_JOUE like {1} or E.CHEFEQUI like {2}) 
                                           and E.ID_CONCOURS={3} order by P.NUME", sIDPoul, sIDPoul, sIDPoul, gtConcours(Branche).sID), saNume_Pare)
                                ' ErrMsg is configured to show a combo filled from saNume_Pare
                                ' before the question box opens; the chosen value is read back
                                ' from ErrMsg.ValueBox.
                                ErrMsg.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmComboBox
                                ErrMsg.Combo = saNume_Pare
                                ErrMsg.BoxVisi = True
                                sIDPoul = ""
                                iReponse = ErrQuestionBox(ErrApp(72, "<b>" & Trim(txtAffiDire2.Text) & "</b>", ""), "OK", Trad("Annuler"), "")
                                If iReponse = DialogResult.Yes Then
                                    sIDPoul = ErrMsg.ValueBox
                                End If
                        End Select
                        ' Runs after every name-search branch, so the array is released whatever
                        ' the outcome.
                        Erase saNume_Pare
                    Else
                        sIDPoul = ""
                    End If
                End If
            End If
            ' Every error path leaves sIDPoul empty, so only a resolved pool opens the new window.
            If IsID(sIDPoul) Then
                'S'il n'y a pas eu d'erreur lors de la récupération de l'id de la poule à afficher
                EmpileFenetre(Branche, "FBOULE03", E_Mode.MODE_CONSULTATION, db_FormatID(sIDPoul), "select ID from POULES", String.Format("ID_CONCOURS={0} order by NUME", gtConcours(Branche).sID), False)
            End If
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "btnAffiDire_Click", ex)
        End Try
    End Sub

    Private Sub btnGestTerrains_Click() Handles btnGestTerrains.Click
        ' Passes False, unlike Action(QUESTIONBOX_BTN_D2), which calls the same routine with True.
        TerrainAfficher(Branche, False)
    End Sub

    ''' <summary>
    ''' The check box switches between two modes. In list mode, ListMatchInit runs before
    ''' FBOULE03_btnCreerMatch (with True) and ListMatchDisplay runs after it. The box is then
    ''' unchecked, so the next click creates matches and CheckedChanged restores the button label.
    ''' </summary>
    Private Sub btnCreerMatch_Click() Handles btnCreerMatch.Click
        Try
            If chkListeMatchs.Checked = True Then
                ListMatchInit()
                FBOULE03_btnCreerMatch(Branche, mbTerrains, True)

                ListMatchDisplay()
                chkListeMatchs.Checked = False
            Else
                FBOULE03_btnCreerMatch(Branche, mbTerrains, False)
            End If
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "btnCreerMatch_Click", ex)
        End Try
    End Sub

    Private Sub btnTourFina_Click() Handles btnTourFina.Click
        Try
            ' Opens the final-round window for the current record id. Its browse query is a
            ' one-row select that returns the competition id.
            EmpileFenetre(Branche, "FBOULE04", E_Mode.MODE_CONSULTATION, fDescG(Branche, 1).ID, String.Format("select {0} from DUAL", gtConcours(Branche).sID), "", True)
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "btnTourFina_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens FTERRA03 modally, then reads the shared pass data as "first-second" and splits it at
    ''' the first '-'. For example, "4-7" gives terrain 0 = "4" and terrain 1 = "7", and "-7" leaves
    ''' terrain 0 empty and hidden. With no '-' or empty data, the labels keep their current text.
    ''' </summary>
    Private Sub btnAttrTerrains_Click() Handles btnAttrTerrains.Click
        Try
            Dim oFTerr As New FTERRA03(Branche)
            Dim saTerrains As String

            oFTerr.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
            ' explicitly here.
            oFTerr.Dispose()

            saTerrains = W_GetPassData()
            If saTerrains.Length > 0 AndAlso saTerrains.IndexOf("-") > -1 Then
                lblTerrain0.Text = saTerrains.Substring(0, saTerrains.IndexOf("-"))
                lblTerrain1.Text = saTerrains.Substring(saTerrains.IndexOf("-") + 1)
            End If

            ' Each terrain label and its caption are hidden when no terrain number is set.
            ' Z_InitConsultation applies the same rule.
            If lblTerrain0.Text.Length = 0 Then
                lblTerrain0.Visible = False
                lbl_Terrain0.Visible = False
            Else
                lblTerrain0.Visible = True
                lbl_Terrain0.Visible = True
            End If

            If lblTerrain1.Text.Length = 0 Then
                lblTerrain1.Visible = False
                lbl_Terrain1.Visible = False
            Else
                lblTerrain1.Visible = True
                lbl_Terrain1.Visible = True
            End If
            '-Recherche à nouveau s'il y a des terrains (pour l'utilisation des terrains)
            mbTerrains = False
            ' Uses the same rule as Z_ChargerEcran: terrain use must be on for the competition and
            ' at least one terrain label must be non-empty.
            If gtConcours(Branche).tTerrains.bTerrains AndAlso (lblTerrain0.Text & lblTerrain1.Text).Length > 0 Then
                mbTerrains = True
            End If
            btnGestTerrains.Enabled = mbTerrains

        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "btnAttrTerrains_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the three search boxes. While any of them has focus, Enter triggers btnAffiDire,
    ''' and the existing text is selected so typing replaces it.
    ''' </summary>
    Private Sub txtAffiDire0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAffiDire0.GotFocus, txtAffiDire1.GotFocus, txtAffiDire2.GotFocus
        AcceptButton = btnAffiDire
        W_SelAllOnFocus(DirectCast(sender, TextBox))
    End Sub
    Private Sub txtAffiDire0_LostFocus() Handles txtAffiDire0.LostFocus, txtAffiDire1.LostFocus, txtAffiDire2.LostFocus
        ' Clears AcceptButton so that Enter elsewhere on the form does not start a search.
        AcceptButton = Nothing
    End Sub

    Private Sub chkListeMatchs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkListeMatchs.CheckedChanged
        ' The button caption tracks the mode that btnCreerMatch_Click will use.
        btnCreerMatch.Text = If(chkListeMatchs.Checked, Trad("Lister prochains matchs"), Trad("Créer prochains matchs"))
    End Sub

    '-Méthodes déclenchées par l'utilisation standard de l'outil
    Friend Sub New(ByVal DGTree As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        '-Initialisation du contexte de l'outil
        Branche = DGTree
        ' Binds the form to its tree branch. The base methods used throughout read DescG, DescS
        ' and Branche, so these must be set before any of them run.
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = "FBOULE03"
        ONGLET_DEFAUT = 1
        ' One table per tab, in tab order. Z_InitOnglets splits this string with the ID_ONGL*
        ' constants, so the order must stay 0, 1, 2.
        TABLE_ONGLET = "POUEQU,MATCHS,MATCHS"
        TYPE_ONGLET = "LSS"
        CHAMP_DEFAUT = ""
    End Sub

    ''' <summary>
    ''' Handles requests sent to this window. Errors are not rethrown: glErreurDansAction stays -1
    ''' on success and is replaced by the VB error number and description on failure.
    ''' </summary>
    Friend Overrides Sub Action(ByVal Action As E_Action)
        Try
            glErreurDansAction = -1
            Select Case Action
                ' Both question-box actions go to the terrain helpers: the D2 button shows
                ' terrains with True, and its _TEST variant validates them.
                Case E_Action.QUESTIONBOX_BTN_D2
                    TerrainAfficher(Branche, True)
                Case E_Action.QUESTIONBOX_BTN_D2_TEST
                    TerrainValider(Branche)
                Case E_Action.CUSTOM_1
                    ' The sender's pool number is compared numerically with this pool's number.
                    ' Only the matching pool flags its unplayed-matches tab for reload and replies
                    ' "True" through the pass data; any other pool replies "False".
                    If Val(W_GetPassData()) = Val(lblNume.Text) Then
                        DescG.Onglets(1).Refresh = True
                        W_SetPassData(True.ToString)    '-Message envoyé par l'outil fils FBOULE02, après avoir créé une poule pour mettre la valeur True lorsque l'équipe a été créée
                    Else
                        W_SetPassData(False.ToString)
                    End If
                Case E_Action.CUSTOM_2
                    If Val(W_GetPassData()) = Val(lblNume.Text) Then
                        ' Reloads all three tabs because a final round can change matches and
                        ' results on every tab.
                        DescG.Onglets(0).Refresh = True
                        DescG.Onglets(1).Refresh = True
                        DescG.Onglets(2).Refresh = True
                        W_SetPassData(True.ToString)    '-Message envoyé par l'outil fils FBOULE04, après avoir créé un tour final pour mettre la valeur True lorsque le tour final a été créée
                    Else
                        W_SetPassData(False.ToString)
                    End If
                ' Reloads whichever tab is currently shown.
                Case E_Action.CUSTOM_3
                    Select Case DescG.OngletCourant
                        Case 0
                            W_OngletCharger(Branche, ID_ONGLEQUI)
                        Case 1
                            W_OngletCharger(Branche, ID_ONGLMATC)
                        Case 2
                            W_OngletCharger(Branche, ID_ONGLMATF)
                    End Select

                Case Else
                    ' Any action not handled above goes to the base form.
                    MyBase.Action(Action)
            End Select
        Catch
            ' A bare Catch with the VB Err object captures the number and description of any
            ' exception raised in the block.
            glErreurDansAction = Err().Number
            gsErreurDansAction = Err().Description
        End Try
    End Sub

    '-Méthodes surchargées par FBASE000
    Protected Overrides Sub Z_FormLoad()
        Try
            ' Stops here when K_Form_Load fails. Otherwise, unless the form is being unloaded, the
            ' management button is hidden and create mode is the default.
            If K_Form_Load(Branche) = False Then Exit Sub
            If DescG.UnloadMe = False Then
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                chkListeMatchs.Checked = False
            End If
            mbUnloaded = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the field map, keyed by CETag. Each entry ties a control either to a column of the
    ''' pool record (ChampBase) or to a lookup query (Requete) that reads competition details. $$ is
    ''' the placeholder that the tab queries also compare with ID_CONCOURS. Tags must be unique
    ''' because Dictionary.Add throws on a duplicate key, and ErrEmpile then reports it.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        Dim stChampsEcran As T_ChampsEcran
        Try
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            stChampsEcran = New T_ChampsEcran()
            ' The only entry that also stores ID_CONCOURS. Its default $$ fills the competition on
            ' creation, and other controls refer to it as ¤lblConc¤.
            stChampsEcran.CETag = "lblConc"
            stChampsEcran.ChampBase = "ID_CONCOURS"
            stChampsEcran.Requete = ""
            stChampsEcran.ValeurDefaut = "$$"
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = True
            stChampsEcran.EnModification = True
            stChampsEcran.Ctl = lblConc
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            stChampsEcran = New T_ChampsEcran()
            stChampsEcran.CETag = "lblDate"
            stChampsEcran.ChampBase = ""
            ' The date is formatted in SQL with MASQUE_DATE, so the label receives ready-to-show
            ' text.
            stChampsEcran.Requete = String.Format("select format(DATECONC,'{0}') from CONCOU where ID=$$", MASQUE_DATE)
            stChampsEcran.ValeurDefaut = ""
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = False
            stChampsEcran.EnModification = False
            stChampsEcran.Ctl = lblDate
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            stChampsEcran = New T_ChampsEcran()
            stChampsEcran.CETag = "lblClub"
            stChampsEcran.ChampBase = ""
            stChampsEcran.Requete = "select B.NOM from CLUBS B,CONCOU C where B.ID=C.ID_CLUB and C.ID=$$"
            stChampsEcran.ValeurDefaut = ""
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = False
            stChampsEcran.EnModification = False
            stChampsEcran.Ctl = lblClub
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            stChampsEcran = New T_ChampsEcran()
            stChampsEcran.CETag = "lblMiti"
            stChampsEcran.ChampBase = ""
            ' Shows one of two fixed labels depending on whether MITI is 'O'; both labels are
            ' embedded in the SQL as literals.
            stChampsEcran.Requete = String.Format("select iif(MITI='O','{0}','{1}') from CONCOU where ID=$$", "Mitigé", "Non mitigé")
            stChampsEcran.ValeurDefaut = ""
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = False
            stChampsEcran.EnModification = False
            stChampsEcran.Ctl = lblMiti
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            stChampsEcran = New T_ChampsEcran()
            stChampsEcran.CETag = "lblCate"
            stChampsEcran.ChampBase = ""
            stChampsEcran.Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_CATE and C.ID=$$"
            stChampsEcran.ValeurDefaut = ""
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = False
            stChampsEcran.EnModification = False
            stChampsEcran.Ctl = lblCate
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            stChampsEcran = New T_ChampsEcran()
            stChampsEcran.CETag = "lblLiblConc"
            stChampsEcran.ChampBase = ""
            stChampsEcran.Requete = "select LIBL from CONCOU C where ID=$$"
            stChampsEcran.ValeurDefaut = ""
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = False
            stChampsEcran.EnModification = False
            stChampsEcran.Ctl = lblLiblConc
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            stChampsEcran = New T_ChampsEcran()
            stChampsEcran.CETag = "lblGenr"
            stChampsEcran.ChampBase = ""
            stChampsEcran.Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID=$$"
            stChampsEcran.ValeurDefaut = ""
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = False
            stChampsEcran.EnModification = False
            stChampsEcran.Ctl = lblGenr
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            stChampsEcran = New T_ChampsEcran()
            stChampsEcran.CETag = "lblType"
            stChampsEcran.ChampBase = ""
            stChampsEcran.Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_TYPE and C.ID=$$"
            stChampsEcran.ValeurDefaut = ""
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = False
            stChampsEcran.EnModification = False
            stChampsEcran.Ctl = lblType
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            stChampsEcran = New T_ChampsEcran()
            stChampsEcran.CETag = "lblBase"
            stChampsEcran.ChampBase = ""
            stChampsEcran.Requete = "select BASE from CONCOU where ID=$$"
            stChampsEcran.ValeurDefaut = ""
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = False
            stChampsEcran.EnModification = False
            stChampsEcran.Ctl = lblBase
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            '-Champs de l'écran
            stChampsEcran = New T_ChampsEcran()
            ' lblNume and the two terrain labels are the only fields editable in creation and
            ' modification, bound to NUME, TERR1 and TERR2.
            stChampsEcran.CETag = "lblNume"
            stChampsEcran.ChampBase = "NUME"
            stChampsEcran.Requete = ""
            stChampsEcran.ValeurDefaut = ""
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = True
            stChampsEcran.EnModification = True
            stChampsEcran.Ctl = lblNume
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            stChampsEcran = New T_ChampsEcran()
            stChampsEcran.CETag = "lblTerrain0"
            stChampsEcran.ChampBase = "TERR1"
            stChampsEcran.Requete = ""
            stChampsEcran.ValeurDefaut = ""
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = True
            stChampsEcran.EnModification = True
            stChampsEcran.Ctl = lblTerrain0
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            stChampsEcran = New T_ChampsEcran()
            stChampsEcran.CETag = "lblTerrain1"
            stChampsEcran.ChampBase = "TERR2"
            stChampsEcran.Requete = ""
            stChampsEcran.ValeurDefaut = ""
            stChampsEcran.Obligatoire = False
            stChampsEcran.EnSelection = True
            stChampsEcran.EnCreation = True
            stChampsEcran.EnModification = True
            stChampsEcran.Ctl = lblTerrain1
            ChampsEcran.Add(stChampsEcran.CETag, stChampsEcran)
            stChampsEcran = Nothing

            ' The map is handed to the base form only after all entries exist.
            ZX_InitChamps(Branche, ChampsEcran)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the controls whose captions are translated, keyed by control name, and passes them
    ''' to ZX_InitTradChamps. Adding the same control twice would throw on Add.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim oTrad As Dictionary(Of String, T_TradChampsEcran) = New Dictionary(Of String, T_TradChampsEcran)
        Try
            '--Composants n'appartenant pas à un ONGLET
            Dim oTradCE As T_TradChampsEcran
            oTradCE = New T_TradChampsEcran(btnTourFina) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(btnCreerMatch) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(fraConc) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_Cate) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_Type) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_Base) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_Genr) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_Club) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_Date) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(tabPage0) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(tabPage1) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(tabPage2) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing

            oTradCE = New T_TradChampsEcran(fraAffiDire) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_NumePoul) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(btnAffiDire) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_NomJoue) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_NumeTerr) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(btnGestTerrains) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(btnAttrTerrains) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_Terrain1) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_Terrain0) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing
            oTradCE = New T_TradChampsEcran(lbl_PoulNume) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing

            oTradCE = New T_TradChampsEcran(chkListeMatchs) : oTrad.Add(oTradCE.Ctl.Name, oTradCE) : oTradCE = Nothing

            ZX_InitTradChamps(Me, oTrad)
            oTrad = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Defines the three tabs' columns and SQL. In the where clauses, Z is the tab table from
    ''' TableZ and A is the pool record, with $ for the current pool id and $$ for the competition.
    ''' Libelles, Tailles, Visibles and Champs must have the same number of comma-separated items.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        Dim sNomsMatch As String, sScor1 As String, sScor2 As String
        Try
            With DescG
                '-Onglet0
                With .Onglets(0)
                    ' Columns: team, club (or 'Mitigé' plus canton for mixed teams), result of
                    ' stage 1, stage 2, barrage, and qualification.
                    .Libelles = Trad("Equipe,Club / Mitigé,1er,2ème,Barr.,Qualifiée")
                    .Tailles = "30,20,5,5,5,10"
                    ' These three pieces join as sScor1 + 'G' or 'P' + sScor2 + stage number +
                    ' sNomsMatch. That builds a count of stage-N pool matches that this team
                    ' (Z.ID_EQUI) won or lost.
                    sScor1 = "select count(1) from V_MATCHS M where M.SCOR_G is not null and M.ID_EQUI_"
                    sScor2 = "=Z.ID_EQUI and M.TYPE='P' and M.STAD="
                    sNomsMatch = " and M.ID_CONCOURS=$$"

                    ' choose(wins - losses + 2, 'P', '', 'G'...) gives the stage result: 0 wins
                    ' and 1 loss gives 1 ('P'), no match gives 2 (''), and 1 win gives 3 ('G'). A
                    ' win gets '-Off' when the stage has exactly one win against no opponent or a
                    ' team whose captain name contains OFFICE.
                    .Champs = String.Format("E.CHEFEQUI,iif(E.MITI='O','{0}'&(select ' '&C.CANT from ASSCAN C where C.ID=E.ID_CANT),(select C.NOM from CLUBS C where C.ID=E.ID_CLUB)),choose((
                                {1}G{2}1{3})
                              -({4}P{5}1{6})+2,'P','','G'&
                           iif(({7}G{8}1{9} and (M.ID_EQUI_P is null or (select E2.CHEFEQUI from EQUIPE E2 where E2.ID=M.ID_EQUI_P) like '%OFFICE%'))=1,'-Off','')) as M_1", "Mitigé", sScor1, sScor2, sNomsMatch, sScor1, sScor2, sNomsMatch, sScor1, sScor2, sNomsMatch)
                    ' Stage 2 uses the same rule as stage 1, including the '-Off' suffix.
                    .Champs &= String.Format(",choose(({0}G{1}2{2})
                                   -({3}P{4}2{5})+2,'P','','G'&
                                iif(({6}G{7}2{8} and (M.ID_EQUI_P is null or (select E2.CHEFEQUI from EQUIPE E2 where E2.ID=M.ID_EQUI_P) like '%OFFICE%'))=1,'-Off','')) as M_2", sScor1, sScor2, sNomsMatch, sScor1, sScor2, sNomsMatch, sScor1, sScor2, sNomsMatch)
                    ' The barrage (stage 3) uses the win/loss choice but never adds '-Off'.
                    .Champs &= String.Format(",choose(({0}G{1}3{2})
                                   -({3}P{4}3{5})+2,'P','','G') as M_3", sScor1, sScor2, sNomsMatch, sScor1, sScor2, sNomsMatch)
                    ' Two G's anywhere in M_1&M_2&M_3 give the translated 'Qualifiée', so 'G-Off'
                    ' counts as a win. Two losses give 'Non'; for example M_1='P', M_2='', M_3='P'
                    ' makes M_1&M_3 = 'PP'. Anything else stays blank.
                    .Champs &= String.Format(",IIf(M_1 & M_2 & M_3 like '%G%G%','{0}',IIf('PP' in (M_1 & M_2,M_1 & M_3,M_2 & M_3),'Non',''))", Trad("Qualifiée"))

                    .FromClause = "EQUIPE E"
                    ' Z is POUEQU here, so each row is a team linked to this pool, ordered by its
                    ' draw position TIRAPOUL.
                    .WhereClause = "E.ID=Z.ID_EQUI and Z.ID_POUL=A.ID"
                    .OrderClause = "E.TIRAPOUL"
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLEQUI)
                    ' Read-only tab; it has no modify or cancel button handler in this form.
                    .EnConsultationSeule = True
                End With

                '-Onglet1
                sScor1 = String.Format("'{0}','{1}','{2}'", Trad("1er match"), Trad("2ème match"), Trad("Barrage"))
                ' sScor1 is reused as the three translated stage labels for choose(Z.STAD, ...): 1
                ' gives the first match, 2 the second, 3 the barrage.
                With .Onglets(1)
                    ' Eleven columns: competition, terrain, stage, team 1, team 2, two check
                    ' boxes, two scores, time, and a marker. Sizes and visibility use the same
                    ' order.
                    .Libelles = Trad(",Ter.,Stade,Equipe 1,Equipe 2,Score 1,Score 2,,,Heure,")
                    .Tailles = "22,4,10,30,30,8,8,2,2,19,1"
                    ' The terrain column is shown only when the competition uses terrains. It then
                    ' pulls the terrain number from TERRAI by match id; otherwise it is the
                    ' constant ''.
                    If gtConcours(Branche).tTerrains.bTerrains Then
                        .TaillesVisu = "22,4,10,28,28,8,8,2,2,6,1"
                        .Visibles = "N,O,O,O,O,O,O,N,N,O,N"
                        sNomsMatch = "(select T.NUME from TERRAI T where T.ID_MATC=Z.ID and T.ID_CONCOURS=A.ID_CONCOURS)"
                    Else
                        .TaillesVisu = "22,4,10,30,30,8,8,2,2,6,1"
                        .Visibles = "N,N,O,O,O,O,O,N,N,O,N"
                        sNomsMatch = "''"
                    End If
                    ' Columns 5 and 6 are empty strings in SQL and become the check-box cells. The
                    ' trailing 1 marks regular matches.
                    .Champs = String.Format("Z.ID_CONCOURS,{0},choose(Z.STAD,{1}),E1.CHEFEQUI,E2.CHEFEQUI,'','',Z.SCOR1,Z.SCOR2,format(Z.HEUR,'hh:nn'),1", sNomsMatch, sScor1)
                    .FromClause = "POUEQU PE,EQUIPE E1,EQUIPE E2"
                    ' Lists matches of this pool with at least one score missing. The union adds
                    ' matches with no second team, shown as 'Office', marked 2, with Z.ID appended
                    ' as a twelfth column.
                    .WhereClause = String.Format("PE.ID_EQUI=E1.ID and (Z.SCOR1 is null or Z.SCOR2 is null)
                                and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and Z.TYPE='P'
                                and PE.ID_POUL=A.ID and A.ID=$
                                union
                                select Z.ID_CONCOURS,{0}
                               ,choose(Z.STAD,{1}),E1.CHEFEQUI,'Office','','',Z.SCOR1,Z.SCOR2,format(Z.HEUR,'hh:nn'),2,Z.ID
                                from POULES A,MATCHS Z,POUEQU PE,EQUIPE E1
                                where PE.ID_EQUI=E1.ID and (Z.SCOR1 is null or Z.SCOR2 is null)
                                and E1.ID=Z.ID_EQU1 and Z.ID_EQU2 is null and Z.TYPE='P' and PE.ID_POUL=A.ID
                                and E1.ID_CONCOURS=$$ and Z.ID_CONCOURS=$$ and PE.ID_CONCOURS=$$", sNomsMatch, sScor1)
                    ' Sorts by stage, then by the 1/2 marker so regular matches come before
                    ' 'Office' ones within a stage, then by column 12.
                    .OrderClause = "3,11,12"
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLMATC)

                    ' Each ZX_InitFenetreS call defines the next column, in order. Column 0 is
                    ' bound to ID_CONCOURS with lblConc's value; the next four calls add columns 1
                    ' to 4.
                    ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", "¤lblConc¤", True, False)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ' These indices must match the two CT_CHECK calls that follow, which define
                    ' columns 5 and 6.
                    miColScor1MC = 5
                    miColScor2MC = 6
                    ZX_InitFenetreS(.D, E_CellType.CT_CHECK, "", "")
                    ZX_InitFenetreS(.D, E_CellType.CT_CHECK, "", "")
                    ' Columns 7 and 8 are the integer score cells that Z_SS_Update fills from the
                    ' check boxes.
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR1")
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR2")
                    ' Columns 9 (time) and 10 (marker) use the default definition.
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                End With

                '-Onglet2
                With .Onglets(2)
                    ' Seven columns: competition, stage, team 1, team 2, score 1, score 2, marker.
                    ' No terrain column here.
                    .Libelles = Trad(",Stade,Equipe 1,Equipe 2,Score 1,Score 2,")
                    .Tailles = "22,10,30,30,8,8,1"
                    .Visibles = "N,O,O,O,O,O,N"
                    .Champs = String.Format("Z.ID_CONCOURS,choose(Z.STAD,{0}),E1.CHEFEQUI,E2.CHEFEQUI,Z.SCOR1,Z.SCOR2,1", sScor1)
                    .FromClause = "POUEQU PE,EQUIPE E1,EQUIPE E2"
                    ' Mirrors the unplayed-matches query but keeps only rows where both scores are
                    ' set, including the 'Office' union.
                    .WhereClause = String.Format("PE.ID_EQUI=E1.ID and Z.SCOR1 is not null and Z.SCOR2 is not null
                                and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and Z.TYPE='P'
                                and PE.ID_POUL=A.ID and A.ID=$
                                union
                                select Z.ID_CONCOURS,choose(Z.STAD,{0}),E1.CHEFEQUI,'Office',Z.SCOR1,Z.SCOR2,2,Z.ID
                                from POULES A,MATCHS Z,POUEQU PE,EQUIPE E1
                                where PE.ID_EQUI=E1.ID and Z.SCOR1 is not null and Z.SCOR2 is not null
                                and E1.ID=Z.ID_EQU1 and Z.ID_EQU2 is null and Z.TYPE='P' and PE.ID_POUL=A.ID
                                and E1.ID_CONCOURS=$$ and Z.ID_CONCOURS=$$ and PE.ID_CONCOURS=$$", sScor1)
                    ' Sorts by stage, then the 1/2 marker, then column 8.
                    .OrderClause = "2,7,8"
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLMATF)

                    ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", "¤lblConc¤", True, False)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ' Columns 1 to 3 are defined just above, so the score columns are 4 and 5.
                    ' These indices must stay in step with that count.
                    miColScor1MF = 4
                    miColScor2MF = 5
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "SCOR1", True)
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "SCOR2", True)
                    ZX_InitFenetreS(.D)
                End With

            End With
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

    ''' <summary>
    ''' After switching to consultation, re-enables the action buttons and shows each terrain label
    ''' only when it has a value. btnGestTerrains still depends on mbTerrains.
    ''' </summary>
    Protected Overrides Sub Z_InitConsultation()
        Try
            ZX_InitConsultation(Branche, ChampsEcran)
            btnGestTerrains.Enabled = mbTerrains
            btnAffiDire.Enabled = True
            btnTourFina.Enabled = True
            btnCreerMatch.Enabled = True
            If lblTerrain0.Text.Length = 0 Then
                lblTerrain0.Visible = False
                lbl_Terrain0.Visible = False
            Else
                lblTerrain0.Visible = True
                lbl_Terrain0.Visible = True
            End If
            If lblTerrain1.Text.Length = 0 Then
                lblTerrain1.Visible = False
                lbl_Terrain1.Visible = False
            Else
                lblTerrain1.Visible = True
                lbl_Terrain1.Visible = True
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the header fields, then recomputes mbTerrains from the loaded terrain labels. On
    ''' failure, the form is forced back into consultation mode before the error is stacked.
    ''' </summary>
    Protected Overrides Sub Z_ChargerEcran()
        Try
            ZX_ChargerEcran(Branche, ChampsEcran)
            If gtConcours(Branche).tTerrains.bTerrains Then
                mbTerrains = (lblTerrain0.Text & lblTerrain1.Text).Length > 0
            Else
                mbTerrains = False
            End If
        Catch ex As Exception
            DescG.Mode = E_Mode.MODE_CONSULTATION
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "Z_ChargerEcran", ex)
        End Try
    End Sub

    ''' <summary>
    ''' DescG.Etat = False reports a failed load to the caller. On the teams tab, the display button
    ''' (which opens the team window) is made visible and given its translated caption when
    ''' translation is on.
    ''' </summary>
    Protected Overrides Sub Z_OngletCharger()
        Try
            If ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) = False Then
                DescG.Etat = False
                Exit Sub
            End If
            If DescG.OngletCourant = 0 Then
                'si on est sur 1er les équipes on contraint l'onglet à être en consultation seulement
                GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = True
                If InfoMG.Traduction Then
                    GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Text = Trad("Afficher...")
                End If
            End If
        Catch ex As Exception
            ' Flagging the current tab for refresh makes the next visit reload it after a partial
            ' load.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_SS_Controle()
        Try
            ' Only the played-matches tab has its score columns checked before saving.
            If DescG.OngletCourant = ID_ONGLMATF Then ControleScores(Branche, GetSprdOnglet(Branche, DescG.OngletCourant), miColScor1MF, miColScor2MF)
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Controle", ex)
        End Try
    End Sub

    ''' <summary>
    ''' On the unplayed-matches tab, the row's check boxes are turned into a score before saving.
    ''' Column 5 checked writes 13 and 7 into columns 7 and 8, column 6 checked writes 7 and 13, and
    ''' neither clears both. Column 5 is tested first. An empty cell converts to False.
    ''' </summary>
    Protected Overrides Sub Z_SS_Update(ByVal DescOnglet As T_ContexteOnglet)
        Try
            If DescG.OngletCourant = ID_ONGLMATC Then
                Dim oSheet As SheetView = GetSprdOnglet(Branche, ID_ONGLMATC).ActiveSheet
                    If oSheet.GetValue(oSheet.ActiveRowIndex, miColScor1MC) Then
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor1MC + 2, "13")
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor2MC + 2, "7")
                    ElseIf oSheet.GetValue(oSheet.ActiveRowIndex, miColScor2MC) Then
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor1MC + 2, "7")
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor2MC + 2, "13")
                    Else
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor1MC + 2, "")
                        oSheet.SetText(oSheet.ActiveRowIndex, miColScor2MC + 2, "")
                    End If
            End If
            ' The generic save runs after the scores are written so that they are included. The
            ' pool-specific update then runs for the saved match only on tab 1.
            W_SS_Update(Branche, DescOnglet)
            If DescG.OngletCourant = ID_ONGLMATC Then FBOULE03_Z_SS_Update(Branche, DescOnglet.ID, mbTerrains)
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Update", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_SS_Delete(ByVal DescOnglet As T_ContexteOnglet)
        Try
            ' On the unplayed-matches tab, the match-specific cleanup runs first. If it clears
            ' DescG.Etat, the generic row delete is skipped.
            If DescG.OngletCourant = ID_ONGLMATC Then
                DeleteMatchLettreTerrain(Branche, DescOnglet.ID, mbTerrains)
                If DescG.Etat = False Then Exit Sub
            End If
            W_SS_Delete(Branche, DescOnglet)
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Delete", ex)
        End Try
    End Sub

    '-Méthodes ajoutées pour le traitement de l'outil
    '===============================================

    '-Méthodes des évènements déclenchés par l'utilisateur (onglets)

    Private Sub tabOnglet_Selecting(ByVal sender As System.Object, ByVal e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
        ' Cancelling the event keeps the current tab when the target tab fails to load.
        Try
            If W_OngletCharger(Branche, e.TabPageIndex) = False Then e.Cancel = True
        Catch ex As System.Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Tabs 1 and 2 share one handler and pass the current tab index to the overridden method.
    ''' </summary>
    Private Sub btnOngletModifier_Click() Handles btnOngletModifier1.Click, btnOngletModifier2.Click
        Try
            btnOngletModifierClick(DescG.OngletCourant)
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub

    Private Sub btnOngletAfficher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOngletAfficher0.Click
        Try
            ' Nothing opens when the controls fail. On the teams tab, the team id is read from the
            ' selected POUEQU row, and the team window can page through this pool's teams in draw
            ' order.
            ZX_FenetreControler(Branche)
            If DescG.Etat = False Then Exit Sub
            If DescG.OngletCourant = ID_ONGLEQUI Then
                EmpileFenetre(Branche, "FBOULE02", E_Mode.MODE_CONSULTATION,
                          db_Select(Branche, String.Format("select ID_EQUI from \Z where ID={0}", W_GetCurrentOngletID(Branche))),
                          "select E.ID from EQUIPE E,POUEQU PE", String.Format("E.ID=PE.ID_EQUI and PE.ID_POUL=$ and PE.ID_CONCOURS={0} order by E.TIRAPOUL", gtConcours(Branche).sID), True)
            End If
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' One button both starts and ends an edit. In consultation mode, the tab is loaded before
    ''' K_Onglet_Modifier. If the mode is consultation again after that call, the edit has ended and
    ''' everything is refreshed. Otherwise the navigation and action buttons stay disabled while the
    ''' tab is being edited.
    ''' </summary>
    Protected Overrides Sub btnOngletModifierClick(ByVal Index As Integer)
        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                K_Onglet_Charger(Branche, Index)
            Else
                If Index = 1 Then
                    DescG.Tag = ""      'Utilisé pour mémoriser l'évènement de création de poule (pour passer directement à l'écran de saisie des équipes )
                End If
            End If
            If K_Onglet_Modifier(Branche, Index, ChampsEcran) Then  'On modifie les données poules
                If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                    _btnOngletModifierClick(Index)
                Else
                    btnAffiDire.Enabled = False
                    btnAttrTerrains.Enabled = False
                    btnGestTerrains.Enabled = False
                    btnTourFina.Enabled = False
                    btnCreerMatch.Enabled = False
                End If
            End If
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick", ex)
        End Try
    End Sub

    Private Sub btnOngletAnnuler_Click() Handles btnOngletAnnuler1.Click, btnOngletAnnuler2.Click
        Try
            ' After the edit is cancelled, buttons are re-enabled as in _btnOngletModifierClick,
            ' with btnGestTerrains still tied to mbTerrains.
            K_Onglet_Annuler(Branche, DescG.OngletCourant)
            btnAffiDire.Enabled = True
            btnAttrTerrains.Enabled = True
            btnGestTerrains.Enabled = mbTerrains
            btnTourFina.Enabled = True
            btnCreerMatch.Enabled = True
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    '-Méthodes des évènements déclenchés par l'utilisateur (spreads des onglets)
    Private Sub sprdOnglet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet1.KeyDown, sprdOnglet2.KeyDown
        ' Keys are ignored in consultation. On the played-matches tab, Delete also clears the
        ' scores in the selected cells after the generic key handling.
        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub
            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)
            If DescG.OngletCourant = ID_ONGLMATF AndAlso e.KeyCode = Keys.Delete Then
                Dim oSheet As SheetView = GetSprdOnglet(Branche, ID_ONGLMATF).ActiveSheet
                DeleteScoreMatchsJoues(oSheet, oSheet.GetSelections, miColScor1MF, miColScor2MF)
            End If
        Catch ex As System.Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

    Private Sub sprdOnglet_CellDoubleClick() Handles sprdOnglet1.CellDoubleClick
        Try
            ' Scores can be typed by double-click only on the unplayed-matches tab in consultation
            ' mode. A successful entry triggers the same full refresh as a finished edit.
            If DescG.OngletCourant = ID_ONGLMATC AndAlso DescG.Mode = E_Mode.MODE_CONSULTATION Then
                If SaisieScoreMatch(Branche, DescG.CodeOuti, miColScor1MC, miColScor2MC) Then
                    _btnOngletModifierClick(DescG.OngletCourant)
                End If
            End If
        Catch ex As System.Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try
    End Sub

    Private Sub sprdOnglet_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles sprdOnglet1.ButtonClicked
        Try
            ' Uses the non-short-circuit And, so both conditions are always evaluated.
            If DescG.Mode = E_Mode.MODE_MODIFICATION And DescG.OngletCourant = ID_ONGLMATC Then   'Un des checkbox N/A ou ABS cliqué...On gère l'exclusivité des deux checbox
                If e.Column = miColScor1MC Or e.Column = miColScor2MC Then
                    Dim ValeurCoche As Boolean = False
                    Dim oSheet As SheetView = DirectCast(sender, FarPoint.Win.Spread.FpSpread).Sheets(0)
                        ' A Nothing cell counts as unchecked. When the clicked cell reads False,
                        ' the other check column of the same row (5 and 6 are adjacent) is set to
                        ' False.
                        If oSheet.GetValue(e.Row, e.Column) IsNot Nothing Then
                            ValeurCoche = CType(oSheet.GetValue(e.Row, e.Column), Boolean)
                        End If
                        If ValeurCoche = False Then
                            If e.Column = miColScor1MC Then
                                oSheet.SetValue(e.Row, e.Column + 1, False)
                            Else
                                oSheet.SetValue(e.Row, e.Column - 1, False)
                            End If
                        End If
                End If
            End If
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "sprdOnglet_ButtonClicked", ex)
        End Try
    End Sub

End Class
