' Generates test competitions (CONCOU rows) and their random teams from two tabs of a form. The
' first tab creates one head-to-head competition on the system date and fills it with the chosen
' number of one-player teams, each drawn from random clubs and players. The second tab builds a
' linked set: competition A, optionally A's second-pool stage on the next day, a competition B
' linked to A, and B's own second pools. Both paths reserve IDs with db_NextID, insert through
' CreeConc, optionally call CreaEquipeAlea, then commit once or roll everything back. The new ID
' is kept in msIDConc so btnAfficher can open it, and Option Compare Text makes every = and Select
' Case string test here case-insensitive.
Option Compare Text

Friend Class FBOULE12

    '*** GLOBALES à cette feuille
    Private Const ID_ONGLCONC As Integer = 0
    Private Const ID_ONGLHIER As Integer = 1

    ''' <summary>
    ''' ID of the last competition created, as returned by db_NextID; emptied when a creation fails
    ''' so the IsID test in btnAfficher_Click blocks opening it.
    ''' </summary>
    Private msIDConc As String

    '*** Routines propres à cette feuille

    Friend Sub New(ByVal DGTree As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

        Branche = DGTree

        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = "FBOULE12"
        ' The form opens on the random-teams tab, with txtNbEqui as the initial field.
        ONGLET_DEFAUT = ID_ONGLCONC

        ' One table name per tab, both CONCOU, and TYPE_ONGLET holds one letter per tab.
        TABLE_ONGLET = "CONCOU,CONCOU"
        TYPE_ONGLET = "PP"
        CHAMP_DEFAUT = "txtNbEqui"
    End Sub

    Protected Overrides Sub Z_FormLoad()

        Try

            '*** Initialisations diverses
            If Not K_Form_Load(Branche) Then Exit Sub


            '*** Si l'utilisateur n'a pas clické sur Fermer
            If Not DescG.UnloadMe Then
                ' All management and navigation buttons are hidden, so records are created here
                ' only through the form's own creation buttons.
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False, E_IdxButtonGestion.IDX_ALL_GESTION)
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)

                ' Stays disabled until a creation succeeds and msIDConc holds a new ID.
                btnAfficher.Enabled = False
                lblInfo0.Visible = False
                lblInfo1.Visible = False

                '*** Dernier tour de poules possible
                txtNbEqui.Minimum = 6
                ' Team counts are limited to 6 through 4096; the random tab starts at 256 and the
                ' hierarchy tab at 6, the value that chkEquiAleaHier_CheckedChanged and
                ' Z_InitConsultation also restore.
                txtNbEqui.Maximum = 4096
                txtNbEqui.Value = 256

                '*** Dernier tour de poules possible
                txtNbEquiHier.Minimum = 6
                txtNbEquiHier.Maximum = 4096
                txtNbEquiHier.Value = 6

                K_LanceActionMain(E_Action.MAIN_ETATBTN, 0)

                '*** Gestin des permissions
                btnCreerConcHier.Enabled = cHabili.GetDroit(Branche, "FBOULE12", "F", E_ModeHabil.modCreer)

            End If
            ' Cleared even when DescG.UnloadMe was set and the setup above was skipped.
            mbUnloaded = False


        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_InitChamps()

        Try

            ' Each entry ties a control to its list query and its default; the CETag keys must
            ' match the names later passed to ChampsEcran.Item. A duplicate key makes Add throw,
            ' which falls into the Catch before ZX_InitChamps is reached.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            Dim vChpTmp As New T_ChampsEcran

            vChpTmp.CETag = "cboNatu"
            vChpTmp.ChampBase = "ID_NATU"
            ' The random tab offers only the head-to-head nature and defaults to it. Ordering by
            ' "TRI is not null,TRI,2" groups rows by whether TRI is set, then sorts by TRI, then
            ' by label (column 2).
            vChpTmp.Requete = "select ID,LIBL from NOMENC where TYPO='NATUCONCOU' and NOME='TETEATETE' order by TRI is not null,TRI,2"
            vChpTmp.ValeurDefaut = "select ID from NOMENC where NOME='TETEATETE' and TYPO='NATUCONCOU'"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboNatu
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboNatuHier"
            vChpTmp.ChampBase = "ID_NATU"
            vChpTmp.Requete = "select ID,LIBL from NOMENC where TYPO='NATUCONCOU' order by TRI is not null,TRI,2"
            ' No default nature here; btnCreerConcHier_Click refuses to run while this combo has
            ' no selection.
            vChpTmp.ValeurDefaut = ""
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboNatuHier
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboClas"
            vChpTmp.ChampBase = "ID_CLAS"
            vChpTmp.Requete = "select ID,LIBL from NOMENC where TYPO='CLASCONCOU' order by TRI is not null,TRI,2"
            ' The default classification differs per tab: INTERNAT for random teams and NATIONAL
            ' for the hierarchy.
            vChpTmp.ValeurDefaut = "select ID from NOMENC where NOME='INTERNAT' and TYPO='CLASCONCOU'"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboClas
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboClasHier"
            vChpTmp.ChampBase = "ID_CLAS"
            vChpTmp.Requete = "select ID,LIBL from NOMENC where TYPO='CLASCONCOU' order by TRI is not null,TRI,2"
            vChpTmp.ValeurDefaut = "select ID from NOMENC where NOME='NATIONAL' and TYPO='CLASCONCOU'"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboClasHier
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboCate"
            vChpTmp.ChampBase = "ID_CATE"
            ' MIXTE is left out on the random tab. CreaEquipeAlea has player filters for SENIORS,
            ' FEMININ, CADETS, JUNIORS and VETERANS, and applies none for any other category.
            vChpTmp.Requete = "select ID,LIBL from NOMENC where TYPO='CATECONCOU' and NOME<>'MIXTE' order by TRI is not null,TRI,2"
            vChpTmp.ValeurDefaut = "select ID from NOMENC where NOME='SENIORS' and TYPO='CATECONCOU'"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboCate
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboCateHier"
            vChpTmp.ChampBase = "ID_CATE"
            vChpTmp.Requete = "select ID,LIBL from NOMENC where TYPO='CATECONCOU' order by TRI is not null,TRI,2"
            vChpTmp.ValeurDefaut = "select ID from NOMENC where NOME='SENIORS' and TYPO='CATECONCOU'"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboCateHier
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboType"
            vChpTmp.ChampBase = "ID_TYPE"
            vChpTmp.Requete = "select ID,LIBL from NOMENC where TYPO='TYPECONCOU' order by TRI is not null,TRI,2"
            vChpTmp.ValeurDefaut = "select ID from NOMENC where NOME='SYSTSUIS' and TYPO='TYPECONCOU'"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboType
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboTypeHier"
            vChpTmp.ChampBase = "ID_TYPE"
            ' Competition A may only be Swiss system, pools or TIR; the B list below replaces
            ' Swiss system with elimination.
            vChpTmp.Requete = "select ID,LIBL from NOMENC where TYPO='TYPECONCOU' and NOME in ('SYSTSUIS','POULES','TIR') order by TRI is not null,TRI,2"
            vChpTmp.ValeurDefaut = "select ID from NOMENC where NOME='POULES' and TYPO='TYPECONCOU'"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboTypeHier
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboTypeHierB"
            vChpTmp.ChampBase = "ID_TYPE"
            vChpTmp.Requete = "select ID,LIBL from NOMENC where TYPO='TYPECONCOU' and NOME in ('ELIMINATIO','POULES','TIR') order by TRI is not null,TRI,2"
            vChpTmp.ValeurDefaut = "select ID from NOMENC where NOME='ELIMINATIO' and TYPO='TYPECONCOU'"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboTypeHierB
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboGenr"
            vChpTmp.ChampBase = "ID_GENR"
            vChpTmp.Requete = "select ID,LIBL from NOMENC where TYPO='GENRCONCOU' order by TRI is not null,TRI,2"
            vChpTmp.ValeurDefaut = "select ID from NOMENC where NOME='A' and TYPO='GENRCONCOU'"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboGenr
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboClubHier"
            vChpTmp.ChampBase = "ID_CLUB"
            ' Lists clubs of Swiss associations other than number 99, filtered by db_ValiditeDate
            ' on the club entry and exit dates and sorted by name; there is no default, and this
            ' combo is mandatory before creation.
            vChpTmp.Requete = "select C.ID,C.NOM from ASSCAN A,CLUBS C where A.NUME<>99 " &
                    "and A.SUIS='O' and A.ID=C.ID_CANT and " & db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", "", False, True) & " order by 2"
            vChpTmp.ValeurDefaut = ""
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboClubHier
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing
            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboStadPrin"
            ' No ChampBase, and the first column of the list query is NOME rather than ID, so the
            ' value read from this combo is the stage number itself.
            vChpTmp.ChampBase = ""
            vChpTmp.ValeurDefaut = "0"
            ' Keeps NOME values -2, 0 and 2 upward. In the last sort key -2 counts as 1, so rows
            ' without TRI with NOME 0, -2, 2 and 4 appear in that order.
            vChpTmp.Requete = "select NOME,LIBL from NOMENC where (CInt(NOME)=-2 or CInt(NOME)=0 or CInt(NOME)>=2) and TYPO='TOURFINAUX' order by TRI is not null,TRI,iif(CInt(NOME)=-2,1,CInt(NOME))"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboStadPrin
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboStadSeco"
            vChpTmp.ChampBase = ""
            vChpTmp.ValeurDefaut = "0"
            vChpTmp.Requete = "select NOME,LIBL from NOMENC where (CInt(NOME)=-2 or CInt(NOME)=0 or CInt(NOME)>=2) and TYPO='TOURFINAUX' order by TRI is not null,TRI,iif(CInt(NOME)=-2,1,CInt(NOME))"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboStadSeco
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            vChpTmp = New T_ChampsEcran

            vChpTmp.CETag = "cboTiraAuto"
            vChpTmp.ChampBase = ""
            ' Same list without -2, sorted by numeric NOME, with 16 as the default.
            vChpTmp.Requete = "select NOME,LIBL from NOMENC where CInt(NOME)<>-2 and TYPO='TOURFINAUX' order by TRI is not null,TRI,CInt(NOME)"
            vChpTmp.ValeurDefaut = "16"
            vChpTmp.Obligatoire = True
            vChpTmp.EnSelection = True
            vChpTmp.EnCreation = True
            vChpTmp.EnModification = True
            vChpTmp.Ctl = Me.cboTiraAuto
            ChampsEcran.Add(vChpTmp.CETag, vChpTmp)
            vChpTmp = Nothing

            '*** Initialisation de la collection des champs gérés
            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_InitTradChamps()

        ' Gathers the captioned controls keyed by control name and hands them to ZX_InitTradChamps
        ' in one call; a name added twice makes Add throw, and the whole translation step is
        ' skipped.
        Dim TradCtl As Dictionary(Of String, T_TradChampsEcran) = New Dictionary(Of String, T_TradChampsEcran)
        Dim T As T_TradChampsEcran

        Try

            T = New T_TradChampsEcran(Me.tabPage0)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.btnCreerConcEqui)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.lblNatu)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.lbl_NbEqui)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.tabPage1)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.chkSPT)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.lbl_TiraAuto)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.chkEquiAleaHier)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.btnCreerConcHier)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.chkRecupPerdantPoules)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.chkCreeSeco)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.lbl_StadSeco)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.chkMiti)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.lbl_StadPrin)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.lbl_HeurConc)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.lbl_DateConc)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            T = New T_TradChampsEcran(Me.btnAfficher)
            TradCtl.Add(T.Ctl.Name, T)
            T = Nothing

            ZX_InitTradChamps(Me, TradCtl)
            TradCtl = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_ChargerEcran()

        Try

            '*** Modifie l'état du descripteur
            DescG.Mode = E_Mode.MODE_CREATION

            ' ZX_ChargerEcran runs while DescG.Mode is set to creation. The mode goes back to
            ' consultation both afterwards and in the Catch, so an error never leaves the
            ' descriptor in creation mode.
            ZX_ChargerEcran(Branche, ChampsEcran)

            '*** Modifie l'état du descripteur
            DescG.Mode = E_Mode.MODE_CONSULTATION

        Catch ex As Exception
            DescG.Mode = E_Mode.MODE_CONSULTATION

            ' The action is closed on the error path only.
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "Z_ChargerEcran", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_InitConsultation()

        Try

            '*** Initialisations diverses de l'écran
            ZX_InitConsultation(Branche, ChampsEcran)

            ' Every combo on both tabs is enabled explicitly after ZX_InitConsultation, so the
            ' selections stay available for input in consultation mode.
            W_ActiveControl(cboCate, True)
            W_ActiveControl(cboClas, True)
            W_ActiveControl(cboGenr, True)
            W_ActiveControl(cboType, True)

            W_ActiveControl(cboCateHier, True)
            W_ActiveControl(cboTypeHier, True)
            W_ActiveControl(cboTypeHierB, True)
            W_ActiveControl(cboClasHier, True)
            W_ActiveControl(cboNatuHier, True)
            W_ActiveControl(cboClubHier, True)

            W_ActiveControl(cboStadPrin, True)
            W_ActiveControl(cboStadSeco, True)
            W_ActiveControl(cboTiraAuto, True)

            ' Assigning True raises chkCreeSeco_CheckedChanged only when the box was unchecked,
            ' which re-enables the B controls. The False assignment likewise raises its handler
            ' only on a change, so the next two lines apply the same reset directly.
            chkCreeSeco.Checked = True
            chkEquiAleaHier.Checked = False
            txtNbEquiHier.Enabled = False
            txtNbEquiHier.Value = 6

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try

    End Sub

    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting

        Try

            ' Cancelling the event keeps the current tab when W_OngletCharger cannot prepare the
            ' target page.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then e.Cancel = True

        Catch ex As Exception
            ' On an exception the current tab is marked with Refresh before the error is shown.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try

    End Sub

    Private Sub btnAfficher_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAfficher.Click

        Try

            ' Skips opening when msIDConc is empty, either before any creation or after a failed
            ' one.
            If IsID(msIDConc) Then
                ' Opens FBOULE01 in consultation mode on the new competition; the query selects
                ' the ID itself from DUAL, which gives a one-row result holding only that ID.
                EmpileFenetre(Branche, "FBOULE01", E_Mode.MODE_CONSULTATION, msIDConc, "select " & msIDConc & " from DUAL", "", True)
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAfficher_Click", ex)
        End Try

    End Sub

    Private Sub chkCreeSeco_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCreeSeco.CheckedChanged
        If chkCreeSeco.Checked Then
            W_ActiveControl(cboStadSeco, True)
            W_ActiveControl(chkRecupPerdantPoules, True)
            W_ActiveControl(cboTypeHierB, True)
        Else
            ' Unchecking puts the B stage back on its "0" entry, then clears and disables loser
            ' recovery and the B type, so no leftover B choices stay on screen.
            cboStadSeco.SelectedIndex = W_GetListIndexCombo(ChampsEcran.Item("cboStadSeco"), "0")
            W_ActiveControl(cboStadSeco, False)
            chkRecupPerdantPoules.Checked = False
            W_ActiveControl(chkRecupPerdantPoules, False)
            W_ActiveControl(cboTypeHierB, False)
        End If
    End Sub

    Private Sub chkEquiAleaHier_CheckedChanged(sender As Object, e As EventArgs) Handles chkEquiAleaHier.CheckedChanged
        ' The team count for the hierarchy can be edited only while random teams are requested;
        ' turning this off restores 6.
        If chkEquiAleaHier.Checked Then
            txtNbEquiHier.Enabled = True
        Else
            txtNbEquiHier.Enabled = False
            txtNbEquiHier.Value = 6
        End If
    End Sub

    ''' <summary>
    ''' Inserts one CONCOU row. Text values go through db_Format here, while IDs, "NULL" and the
    ''' date must arrive already in SQL form: DateHeurConcSQL quotes its own result, and other
    ''' callers pass db_Format or db_FormatID output. BASE 16, SCOR13 'N' and ELIMTOURCADR 1 are
    ''' fixed, and some callers update them afterwards. db_Exec runs without a commit, so the caller
    ''' commits or rolls back the whole batch.
    ''' </summary>
    Private Sub CreeConc(sID As String, sDATECONC As String, sLibl As String, sID_CLUB As String, sMITI As String, sTIRAAUTO As String,
                sID_TYPE As String, sID_GENR As String, sID_CATE As String, sID_CLAS As String, sID_NATU As String, sRECUPERDPOUL As String,
                sID_CONCLIEA As String, sTOURFINAPOUL As String, sSWSSPTNQTOUR As String, sSTATPART As String)

        Dim sSQL As String

        ' Placeholder order: {4} MITI, {5} TIRAAUTO, {12} ID_CONCLIEA (the linked parent
        ' competition, or NULL), {13} TOURFINAPOUL, {14} SWSSPTNQTOUR, {15} STATPART.
        sSQL = "insert into CONCOU(ID,DATECONC,LIBL,ID_CLUB,BASE,MITI,TIRAAUTO,SCOR13
                                      ,ID_TYPE,ID_GENR,ID_CATE,ID_CLAS,ID_NATU
                                      ,RECUPERDPOUL,ID_CONCLIEA,TOURFINAPOUL,SWSSPTNQTOUR,STATPART,ELIMTOURCADR)
                    values ({0},{1},{2},{3},16,{4},{5},'N'
                           ,{6},{7},{8},{9},{10}
                           ,{11},{12},{13},{14},{15},1)"
        sSQL = String.Format(sSQL, sID, sDATECONC, db_Format(sLibl), sID_CLUB, db_Format(sMITI), sTIRAAUTO,
                sID_TYPE, sID_GENR, sID_CATE, sID_CLAS, sID_NATU, db_Format(sRECUPERDPOUL),
                sID_CONCLIEA, sTOURFINAPOUL, db_Format(sSWSSPTNQTOUR), db_Format(sSTATPART))
        db_Exec(Branche, sSQL)
    End Sub

    ''' <summary>
    ''' Checks mskHeur and resets it to the blank mask "__:__" when the hours fall outside 0–23 or
    ''' the minutes outside 0–59; the callers treat that mask like empty text. Val reads the leading
    ''' digits, so "14:30" gives 14 hours, and Substring(3, 2) gives "30". "25:10" is reset, and
    ''' empty text is left as it is.
    ''' </summary>
    Private Sub DateHeurConc()
        Dim sDATECONC As String
        Dim iHours As Integer
        Dim iMinutes As Integer

        '*** Est-ce la bonne heure
        sDATECONC = mskHeur.Text
        If sDATECONC.Length > 0 Then
            iHours = CInt(Val(sDATECONC))
            If iHours < 0 Or iHours > 23 Then
                mskHeur.Text = "__:__"
                Exit Sub
            End If
            iMinutes = CInt(Val(sDATECONC.Substring(3, 2)))
            If iMinutes < 0 Or iMinutes > 59 Then
                mskHeur.Text = "__:__"
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the quoted date-time literal for competition A: datConc.Text, then the time padded
    ''' to two digits and 00 seconds. "09:05" yields '&lt;date&gt; 09:05:00'. A "__:__" mask reads
    ''' as 0 and 0 through Val, giving the same 00:00:00 as empty text.
    ''' </summary>
    Private Function DateHeurConcSQL() As String
        Dim sDATECONC As String
        Dim iHours As Integer
        Dim iMinutes As Integer

        '*** Est-ce la bonne heure
        sDATECONC = mskHeur.Text
        If sDATECONC.Length > 0 Then
            iHours = CInt(Val(sDATECONC))
            iMinutes = CInt(Val(sDATECONC.Substring(3, 2)))
            DateHeurConcSQL = $"'{datConc.Text} {Format(iHours, "00")}:{Format(iMinutes, "00")}:00'"
        Else
            DateHeurConcSQL = $"'{datConc.Text} 00:00:00'"
        End If

    End Function

    Private Sub btnCreerConcHier_Click(sender As Object, e As EventArgs) Handles btnCreerConcHier.Click
        Dim sSQL As String
        Dim sLibl As String
        Dim bCantonalA As Boolean
        Dim sID_GENR_A As String
        Dim sID_GENR_B As String
        Dim sID_TYPE_SECOND As String
        Dim sCLAS As String
        Dim dDateSeco As Date

        Try

            ' Club, nature and date are required; focus goes to the first missing field in that
            ' order.
            If cboClubHier.SelectedIndex = -1 Or cboNatuHier.SelectedIndex = -1 Or datConc.Text = "" Then
                ErrBox(ErrApp(139), E_IconErreur.ICON_INFORMATION)
                If cboClubHier.SelectedIndex = -1 Then
                    cboClubHier.Focus()
                ElseIf cboNatuHier.SelectedIndex = -1 Then
                    cboNatuHier.Focus()
                Else
                    datConc.Focus()
                End If
                Exit Sub
            End If

            ' Normalizes an out-of-range time to the blank mask before the prompts below read
            ' mskHeur.
            DateHeurConc()

            '*** Cantonal et souvent Mitigé sans heure (sauf si coupe Suisse)
            sCLAS = W_GetIdCombo(ChampsEcran.Item("cboClasHier"), Me.cboClasHier.SelectedIndex)
            ' Reads the NOME code of the chosen classification; bCantonalA later decides whether
            ' all random teams come from one canton.
            sSQL = "select NOME from NOMENC where TYPO='CLASCONCOU' and ID=" & sCLAS
            sSQL = db_Select(Branche, sSQL)
            bCantonalA = sSQL = "CANTONAL"
            Select Case sSQL
                ' These classifications expect a start time, so a blank time triggers a prompt,
                ' and Yes aborts to let the user type it. For any other classification a given
                ' time triggers a prompt, and No blanks the mask, which DateHeurConcSQL then turns
                ' into 00:00:00.
                Case "NATIONAL", "CANTONAL", "GRANDPRIX", "COUPESUISSE", "FRANCOSUIS", "MASTERS"
                    If Me.mskHeur.Text = "__:__" Or Me.mskHeur.Text.Length = 0 Then
                        If ErrQuestionBox(ErrApp(153, cboClasHier.Text),
                                    Trad("Saisir l'heure"), Trad("Laisser vide"), "") = DialogResult.Yes Then
                            mskHeur.Focus()
                            Exit Sub
                        End If
                    End If
                Case Else
                    If Me.mskHeur.Text <> "__:__" And Me.mskHeur.Text.Length > 0 Then
                        If ErrQuestionBox(ErrApp(154, cboClasHier.Text, Me.mskHeur.Text),
                                    Trad("Laisser") & " " & Me.mskHeur.Text, Trad("Vider"), "") = DialogResult.No Then
                            mskHeur.Text = "__:__"
                        End If
                    End If
            End Select

            ' Tested only after the prompts. Both the success path and the Catch below end with
            ' W_TerminerAction.
            If W_ActionEnCours() Then Exit Sub

            lblInfo0.Visible = False
            lblInfo1.Visible = False

            '*** Initialisations
            msIDConc = db_NextID("CONCOU")

            ' IDs of genre A and of the pools type, reused for competition A and for every
            ' second-pool stage.
            sSQL = "select ID from NOMENC where NOME='A' and TYPO='GENRCONCOU'"
            sID_GENR_A = db_Select(Branche, sSQL)

            sSQL = "select ID from NOMENC where NOME='POULES' and TYPO='TYPECONCOU'"
            sID_TYPE_SECOND = db_Select(Branche, sSQL)

            ' Label pattern: classification - category - nature - Concours A - type.
            sLibl = $"{cboClasHier.Text} - {cboCateHier.Text} - {cboNatuHier.Text} - Concours A - {cboTypeHier.Text}"


            '*** Concours principal
            sSQL = DateHeurConcSQL()
            ' Competition A carries the time from DateHeurConcSQL, TIRAAUTO from cboTiraAuto, no
            ' parent (NULL), TOURFINAPOUL from cboStadPrin and STATPART 'O'; every later
            ' competition here passes 'N' for STATPART.
            CreeConc(msIDConc, sSQL, sLibl, W_GetIdCombo(ChampsEcran.Item("cboClubHier"), Me.cboClubHier.SelectedIndex),
                    IIf(chkMiti.Checked, "O", "N"), W_GetIdCombo(ChampsEcran.Item("cboTiraAuto"), Me.cboTiraAuto.SelectedIndex),
                    W_GetIdCombo(ChampsEcran.Item("cboTypeHier"), Me.cboTypeHier.SelectedIndex), db_FormatID(sID_GENR_A),
                    W_GetIdCombo(ChampsEcran.Item("cboCateHier"), Me.cboCateHier.SelectedIndex),
                    W_GetIdCombo(ChampsEcran.Item("cboClasHier"), Me.cboClasHier.SelectedIndex),
                    W_GetIdCombo(ChampsEcran.Item("cboNatuHier"), Me.cboNatuHier.SelectedIndex),
                    IIf(chkRecupPerdantPoules.Checked, "O", "N"), "NULL", W_GetIdCombo(ChampsEcran.Item("cboStadPrin"), Me.cboStadPrin.SelectedIndex),
                    IIf(chkSPT.Checked, "O", "N"), "O")

            If chkEquiAleaHier.Checked Then
                Dim iCANT_NUME As Integer

                iCANT_NUME = 0
                ' For a cantonal classification the loop draws a canton number and keeps it only
                ' when an active Swiss association with that NUME exists; an empty result resets
                ' it to 0 and draws again.
                If bCantonalA Then
                    '*** S'il n'y a pas un canton libre, on en sélectionne un au hasard
                    Do While iCANT_NUME = 0

                        '*** Un canton au hasard
                        iCANT_NUME = gnRandom.Next(1, 8)
                        sSQL = $"select 1 from ASSCAN A where A.NUME={iCANT_NUME} and A.DATESORT is null and A.SUIS='O'"
                        sSQL = db_Select(Branche, sSQL)
                        If sSQL.Length = 0 Then
                            '*** Le canton est déjà représenté on en essaye un autre
                            iCANT_NUME = 0
                        End If

                    Loop
                End If

                '*** Création des équipes du concours principal
                CreaEquipeAlea(True, CInt(txtNbEquiHier.Value), iCANT_NUME)

            End If


            '*** Y aura-t-il la saisie d'une seule feuille ou plusieurs
            sSQL = "select NOME from NOMENC where TYPO='TYPECONCOU' and ID=" & W_GetIdCombo(ChampsEcran.Item("cboTypeHier"), Me.cboTypeHier.SelectedIndex)
            ' The type code decides settings that override CreeConc's fixed values: SYSTSUIS sets
            ' GESTTEMP 8 and 4 Swiss-system rounds; TIR sets TIRAAUTO -1 and BASE 4 instead of 16.
            ' Other types keep the inserted values.
            sSQL = db_Select(Branche, sSQL)
            Select Case sSQL
                Case "SYSTSUIS"
                    sSQL = "update CONCOU set SCOR13='N',GESTTEMP=8,TOURSYSTSUIS=4 where ID=" & msIDConc
                    db_Exec(Branche, sSQL)
                Case "TIR"
                    sSQL = "update CONCOU set SCOR13='N',TIRAAUTO=-1,BASE=4 where ID=" & msIDConc
                    db_Exec(Branche, sSQL)
            End Select

            '*** Secondes poules si Tour Final
            If cboStadPrin.SelectedIndex > 0 Then
                ' Runs only when cboStadPrin is past its first list entry. This stage uses the
                ' pools type and genre A, is dated the day after datConc without a time, and
                ' points back to competition A through ID_CONCLIEA, with TOURFINAPOUL 0.
                sLibl = $"{cboClasHier.Text} - {cboCateHier.Text} - {cboNatuHier.Text} - Concours A - {Trad("Secondes poules")}"
                Dim sIdSecond As String
                sIdSecond = db_NextID("CONCOU")
                ' CDate parses the date text, and adding one day moves the 14th to the 15th,
                ' rolling over month and year ends.
                dDateSeco = CDate(datConc.Text)
                dDateSeco = dDateSeco.Add(New TimeSpan(1, 0, 0, 0))
                CreeConc(sIdSecond, db_Format(dDateSeco.ToString()), sLibl, W_GetIdCombo(ChampsEcran.Item("cboClubHier"), Me.cboClubHier.SelectedIndex),
                    IIf(chkMiti.Checked, "O", "N"), W_GetIdCombo(ChampsEcran.Item("cboTiraAuto"), Me.cboTiraAuto.SelectedIndex),
                    db_FormatID(sID_TYPE_SECOND), db_FormatID(sID_GENR_A),
                    W_GetIdCombo(ChampsEcran.Item("cboCateHier"), Me.cboCateHier.SelectedIndex),
                    W_GetIdCombo(ChampsEcran.Item("cboClasHier"), Me.cboClasHier.SelectedIndex),
                    W_GetIdCombo(ChampsEcran.Item("cboNatuHier"), Me.cboNatuHier.SelectedIndex),
                    "N", msIDConc, "0",
                    IIf(chkSPT.Checked, "O", "N"), "N")

            End If

            ' Competition B shares club, category, classification and nature with A. It takes
            ' genre B, the type from cboTypeHierB, TIRAAUTO 1, the date without a time and a link
            ' to A, and its TOURFINAPOUL comes from cboStadSeco.
            If chkCreeSeco.Checked Then

                '*** Récupérer l'ID du Concours B
                sSQL = "select ID from NOMENC where NOME='B' and TYPO='GENRCONCOU'"
                sID_GENR_B = db_Select(Branche, sSQL)

                sLibl = $"{cboClasHier.Text} - {cboCateHier.Text} - {cboNatuHier.Text} - Concours B - {cboTypeHierB.Text}"

                '*** le concours secondaire
                Dim sID_CONCOU_B As String
                sID_CONCOU_B = db_NextID("CONCOU")
                CreeConc(sID_CONCOU_B, db_Format(datConc.Text), sLibl, W_GetIdCombo(ChampsEcran.Item("cboClubHier"), Me.cboClubHier.SelectedIndex),
                    IIf(chkMiti.Checked, "O", "N"), db_FormatID(1),
                    W_GetIdCombo(ChampsEcran.Item("cboTypeHierB"), Me.cboTypeHierB.SelectedIndex), db_FormatID(sID_GENR_B),
                    W_GetIdCombo(ChampsEcran.Item("cboCateHier"), Me.cboCateHier.SelectedIndex),
                    W_GetIdCombo(ChampsEcran.Item("cboClasHier"), Me.cboClasHier.SelectedIndex),
                    W_GetIdCombo(ChampsEcran.Item("cboNatuHier"), Me.cboNatuHier.SelectedIndex),
                    "N", msIDConc, W_GetIdCombo(ChampsEcran.Item("cboStadSeco"), Me.cboStadSeco.SelectedIndex),
                    IIf(chkSPT.Checked, "O", "N"), "N")

                ' B's second pools follow the same rule as A's, but they link to B instead of A.
                If cboStadSeco.SelectedIndex > 0 Then
                    '*** Tour final en poules
                    sLibl = $"{cboClasHier.Text} - {cboCateHier.Text} - {cboNatuHier.Text} - Concours B - {Trad("Secondes poules")}"
                    ' sSQL is reused here to hold the new competition ID.
                    sSQL = db_NextID("CONCOU")
                    dDateSeco = CDate(datConc.Text)
                    dDateSeco = dDateSeco.Add(New TimeSpan(1, 0, 0, 0))
                    CreeConc(sSQL, db_Format(dDateSeco.ToString()), sLibl, W_GetIdCombo(ChampsEcran.Item("cboClubHier"), Me.cboClubHier.SelectedIndex),
                        IIf(chkMiti.Checked, "O", "N"), db_FormatID(1),
                        db_FormatID(sID_TYPE_SECOND), db_FormatID(sID_GENR_B),
                        W_GetIdCombo(ChampsEcran.Item("cboCateHier"), Me.cboCateHier.SelectedIndex),
                        W_GetIdCombo(ChampsEcran.Item("cboClasHier"), Me.cboClasHier.SelectedIndex),
                        W_GetIdCombo(ChampsEcran.Item("cboNatuHier"), Me.cboNatuHier.SelectedIndex),
                        "N", sID_CONCOU_B, "0",
                        IIf(chkSPT.Checked, "O", "N"), "N")
                End If
            End If

            ' One commit covers every insert and update made since the first db_NextID, including
            ' the teams; an exception before this point reaches the rollback in the Catch.
            db_Commit(Branche)

            '*** Message de confirmation ainsi que lien vers le concours créé
            sLibl = $"{cboClasHier.Text} - {cboCateHier.Text} - {cboNatuHier.Text} - Concours A - {cboTypeHier.Text}"
            sSQL = Trad("Le concours est créé avec comme libellé [LIBL]. Vous pouvez l'afficher.")
            lblInfo1.Text = sSQL.Replace("[LIBL]", sLibl)
            lblInfo1.Visible = True
            btnAfficher.Enabled = True
            W_TerminerAction()

        Catch ex As Exception
            ' Undoes all inserts, empties msIDConc, disables btnAfficher and reports the failure
            ' on lblInfo1, the label of the hierarchy tab.
            db_Rollback(Branche)
            msIDConc = ""
            lblInfo1.Text = Trad("Erreur lors de la génération du concours.")
            lblInfo1.Visible = True
            btnAfficher.Enabled = False
            W_TerminerAction()

            ErrAffiche(NOM_MODULE, "btnCreerConcHier_Click", ex)
        End Try

    End Sub


    Private Sub btnCreerConcEqui_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreerConcEqui.Click
        Dim iNbEqui As Integer
        Dim sSQL As String
        Dim bCantonal As Boolean
        Dim iCANT_NUME As Integer
        Dim sLIBL As String
        Dim iTmp As Integer

        Try

            ' Rejects counts outside the Minimum–Maximum range set in Z_FormLoad, that is 6
            ' through 4096.
            iNbEqui = CInt(Me.txtNbEqui.Value)

            '*** Dernier tour de poules possible
            If iNbEqui < txtNbEqui.Minimum Or iNbEqui > txtNbEqui.Maximum Then
                ErrBox(ErrApp(78, txtNbEqui.Minimum.ToString(), txtNbEqui.Maximum.ToString()), E_IconErreur.ICON_INFORMATION)
                txtNbEqui.Focus()
                Exit Sub
            End If

            If W_ActionEnCours() Then Exit Sub

            bCantonal = False
            iCANT_NUME = 0

            lblInfo0.Visible = False
            lblInfo1.Visible = False

            '*** Initialisations
            msIDConc = db_NextID("CONCOU")
            ' A cantonal classification makes the whole competition single-canton: one canton
            ' number is drawn as in btnCreerConcHier_Click and restricts both the host club and
            ' all the teams.
            sSQL = "select NOME from NOMENC where ID=" & W_GetIdCombo(ChampsEcran.Item("cboClas"), Me.cboClas.SelectedIndex)
            sSQL = db_Select(Branche, sSQL)
            bCantonal = sSQL = "CANTONAL"

            If bCantonal Then
                '*** S'il n'y a pas un canton libre, on en sélectionne un au hasard
                Do While iCANT_NUME = 0

                    '*** Un canton au hasard
                    iCANT_NUME = gnRandom.Next(1, 8)
                    sSQL = $"select 1 from ASSCAN A where A.NUME={iCANT_NUME} and A.DATESORT is null and A.SUIS='O'"
                    sSQL = db_Select(Branche, sSQL)
                    If sSQL.Length = 0 Then
                        '*** Le canton est déjà représenté on en essaye un autre
                        iCANT_NUME = 0
                    End If

                Loop
            End If

            ' Removing User.IDPrfx and the quotes from the formatted ID leaves the number shown in
            ' the label; an ID that reduces to 123 gives "Concours généré 123 - category - genre -
            ' type".
            iTmp = CInt(msIDConc.Replace(User.IDPrfx, "").Replace("'", ""))
            sLIBL = iTmp.ToString
            sLIBL = Trad("Concours généré ") & sLIBL & " - " & Me.cboCate.Text & " - " & Me.cboGenr.Text & " - " & Me.cboType.Text

            '*** Créer le concours
            sSQL = $"select top 1 C.ID from ASSCAN A,CLUBS C 
                  where {If(bCantonal, $"A.NUME={iCANT_NUME}", "1=1")} and A.SUIS='O' and A.DATESORT is null and A.ID=C.ID_CANT
                  and C.DATESORT is null and C.CONG='N' and C.SUIS='O'
                  order by rnd(len(C.NOM))"
            ' Picks one host club at random (ordering by rnd) among active Swiss clubs of active
            ' associations, limited to the drawn canton when cantonal; "1=1" keeps the where
            ' clause valid otherwise.
            sSQL = db_Select(Branche, sSQL)
            ' Dated gdDateSyst, MITI 'N', TIRAAUTO 1, head-to-head nature, no parent, TOURFINAPOUL
            ' 0, SWSSPTNQTOUR and STATPART 'N'.
            CreeConc(msIDConc, db_Format(gdDateSyst), sLIBL, db_FormatID(sSQL), "N", db_FormatID(1),
                    W_GetIdCombo(ChampsEcran.Item("cboType"), Me.cboType.SelectedIndex),
                    W_GetIdCombo(ChampsEcran.Item("cboGenr"), Me.cboGenr.SelectedIndex),
                    W_GetIdCombo(ChampsEcran.Item("cboCate"), Me.cboCate.SelectedIndex),
                    W_GetIdCombo(ChampsEcran.Item("cboClas"), Me.cboClas.SelectedIndex),
                    db_FormatID(db_Select(Branche, "select ID from NOMENC where NOME='TETEATETE' and TYPO='NATUCONCOU'")),
                    "N", "NULL", "0",
                    "N", "N")

            '*** Création des équipes
            CreaEquipeAlea(False, iNbEqui, iCANT_NUME)

            '*** Y aura-t-il la saisie d'une seule feuille ou plusieurs
            sSQL = "select NOME from NOMENC where TYPO='TYPECONCOU' and ID=" & W_GetIdCombo(ChampsEcran.Item("cboType"), Me.cboType.SelectedIndex)
            ' Type settings are applied after the teams are inserted. SYSTSUIS gets GESTTEMP 4,
            ' TIRAAUTO -1 and a round count from NbTourSystSuis, which runs inside the same
            ' uncommitted transaction. TIR gets BASE 8 with NBREPOUL4 4 and NBREPOUL3 8, and the
            ' group types get only TIRAAUTO -1.
            sSQL = db_Select(Branche, sSQL)
            Select Case sSQL
                Case "SYSTSUIS"
                    sSQL = $"update CONCOU set SCOR13='N',GESTTEMP=4,TIRAAUTO=-1,TOURSYSTSUIS={NbTourSystSuis(Branche, msIDConc)} where ID={msIDConc}"
                    db_Exec(Branche, sSQL)
                Case "TIR"
                    sSQL = "update CONCOU set SCOR13='N',TIRAAUTO=-1,BASE=8,NBREPOUL4=4,NBREPOUL3=8 where ID=" & msIDConc
                    db_Exec(Branche, sSQL)
                Case "GROUPEELAR", "GROUPES"
                    sSQL = "update CONCOU set TIRAAUTO=-1 where ID=" & msIDConc
                    db_Exec(Branche, sSQL)
            End Select


            ' Competition and teams are committed together.
            db_Commit(Branche)

            '*** Message de confirmation ainsi que lien vers le concours créé
            sSQL = Trad("Le concours est créé avec comme libellé [LIBL]. Vous pouvez l'afficher.")
            lblInfo0.Text = sSQL.Replace("[LIBL]", sLIBL)
            lblInfo0.Visible = True
            btnAfficher.Enabled = True
            W_TerminerAction()


        Catch ex As Exception
            db_Rollback(Branche)
            msIDConc = ""
            lblInfo0.Text = Trad("Erreur lors de la génération du concours.")
            lblInfo0.Visible = True
            btnAfficher.Enabled = False
            W_TerminerAction()

            ErrAffiche(NOM_MODULE, "btnCreerConcEqui_Click", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts iNbEqui one-player teams into competition msIDConc. Each team first gets a canton
    ''' number (iCantNume for all, or a random draw per team), then a random club of that canton
    ''' with eligible players, then a random eligible player of that club, whose name becomes the
    ''' team name. bHierarchie selects which tab's category combo drives the filters. It only
    ''' inserts, and the caller commits.
    ''' </summary>
    Private Sub CreaEquipeAlea(ByVal bHierarchie As Boolean, ByVal iNbEqui As Integer, iCantNume As Integer)
        Dim TabEqui() As String
        Dim sCateJoue As String
        Dim sCateJoueur As String
        Dim TabEqui2(,) As String
        Dim fJauge As FJAUGE01
        Dim sID_EQUI As String
        Dim sSQL As String
        Dim iNbClub As Integer
        Dim iLast As Integer
        Dim idx As Integer
        Dim iLastClub As Integer

        Try
            ' Turned into the last index: for 6 teams TabEqui holds entries 0 to 5, and every loop
            ' below runs 0 To 5.
            iNbEqui -= 1
            ReDim TabEqui(iNbEqui)

            '*** Par défaut choix d'un des cantons par tirage au hasard
            If iCantNume > 0 Then
                For i As Integer = 0 To iNbEqui
                    TabEqui(i) = iCantNume.ToString
                Next i
            Else
                For i As Integer = 0 To iNbEqui
                    TabEqui(i) = gnRandom.Next(1, 8).ToString
                Next i
            End If

            '*** Jauge à l'écran
            fJauge = New FJAUGE01(Branche)
            fJauge.NbJauges = 1
            fJauge.Libelle = Trad("Création des équipes")
            ' The gauge range is the last index, which is also the last value ActValue receives.
            fJauge(0) = iNbEqui

            '*** Séléctionner les clubs aléatoirement
            If bHierarchie Then
                sSQL = "select NOME from NOMENC where ID=" & W_GetIdCombo(ChampsEcran.Item("cboCateHier"), Me.cboCateHier.SelectedIndex)
            Else
                sSQL = "select NOME from NOMENC where ID=" & W_GetIdCombo(ChampsEcran.Item("cboCate"), Me.cboCate.SelectedIndex)
            End If
            sSQL = db_Select(Branche, sSQL)
            ' Two filter strings are needed because the first query filters categories on J of
            ' V_JOUEUR_LAST, while the second filters them on JC of JOUCLU, with sex still tested
            ' on J. An unmatched category leaves both strings Nothing, and VB concatenation and
            ' interpolation treat Nothing as empty, so no filter applies, as with SENIORS.
            Select Case sSQL
                Case "SENIORS"
                    sCateJoue = ""
                    sCateJoueur = ""
                Case "FEMININ"
                    sCateJoue = " and J.SEXE='F'"
                    sCateJoueur = " and J.SEXE='F'"
                Case "CADETS"
                    sCateJoue = " and J.CATE='C'"
                    sCateJoueur = " and JC.CATE='C'"
                Case "JUNIORS"
                    sCateJoue = " and J.CATE='J'"
                    sCateJoueur = " and JC.CATE='J'"
                Case "VETERANS"
                    sCateJoue = " and J.CATE='V'"
                    sCateJoueur = " and JC.CATE='V'"
            End Select
            ' One row per canton number and club among active Swiss clubs, outside the FSP
            ' association, that have at least one eligible player. db_Select fills TabEqui2 as
            ' (column, row), with column 0 NUME and column 1 club ID, and returns the row count.
            sSQL = $"select A.NUME,C.ID from ASSCAN A,V_CLUBS C,V_JOUEUR_LAST J
                                 where A.CODE<>'FSP' and A.SUIS='O' and A.ID=C.ID_CANT and C.ID=J.ID_CLUB and C.CONG='N'
                                 and {If(iCantNume > 0, $"A.NUME={iCantNume}", "1=1")} and A.DATESORT is null and C.DATESORT is null
                                 and J.DATESORT is null" & sCateJoue & " and J.ANNEDECE is null and J.CONG='N' group by A.NUME,C.ID"
            iNbClub = db_Select(Branche, sSQL, TabEqui2)

            '*** Va-t-on avoir plusieurs équipes d'un même club
            iLast = 0
            ' A random club row is drawn repeatedly until its canton matches the team's. iLast
            ' counts draws across all teams; after 250 the team's canton moves to (c Mod 7) + 1,
            ' so 7 becomes 1 and 3 becomes 4, and the search leaves a canton that has no matching
            ' club.
            For i As Integer = 0 To iNbEqui
                Do
                    '*** Un club au hasard dans ma liste de clubs
                    idx = gnRandom.Next(iNbClub)

                    '*** Est-ce que je joue en paires je ne veux pas deux paires du même club
                    iLast += 1
                    If iLast > 250 Then
                        iLastClub = CInt(TabEqui(i))
                        TabEqui(i) = ((iLastClub Mod 7) + 1).ToString
                        iLast = 0
                    End If

                Loop Until TabEqui2(0, idx) = TabEqui(i)

                '*** Club retenu
                TabEqui(i) = TabEqui2(1, idx)

            Next i

            '*** Construire les équipes
            For i As Integer = 0 To iNbEqui
                ' Progress is advanced once per team.
                fJauge.ActValue(0) = i

                '*** Créer l'équipe
                sID_EQUI = db_NextID("EQUIPE")

                '*** Prendre un joueur aléatoire dans le club
                sSQL = $"select top 1 J.ID,C.ID_CANT,J.NOM&' '&J.PREN,{sID_EQUI}
                     from JOUEUR J, JOUCLU JC,CLUBS C where JC.DATESORT is null and J.ANNEDECE is null 
                     and C.DATESORT is null {sCateJoueur} and JC.ID_CLUB=C.ID and C.ID={db_FormatID(TabEqui(i))}
                     and JC.CONG='N' and C.CONG='N' and C.SUIS='O' and JC.DATEVALIFIN=dateserial(2299,12,31) And JC.ID_JOUE=J.ID
                     order by rnd(len(J.NOM&' '&J.PREN))"
                ' The select returns one random eligible player, with the new team ID embedded as
                ' a constant fourth column. TabEqui2 is released before db_Select refills it:
                ' column 0 player ID, 1 canton ID, 2 "NOM PREN", 3 team ID.
                TabEqui2 = Nothing
                db_Select(Branche, sSQL, TabEqui2)

                '*** Créer l'équipe
                sSQL = $"insert into EQUIPE(ID,ID_CONCOURS,CHEFEQUI,NOM_JOUE,ID_CLUB,ID_CANT,MITI) values ({db_FormatID(TabEqui2(3, 0))},{msIDConc},{db_Format(TabEqui2(2, 0))},{db_Format(TabEqui2(2, 0))},{db_FormatID(TabEqui(i))},{db_FormatID(TabEqui2(1, 0))},'N')"
                ' In the team row both captain and team name are the player's name; the club is
                ' the chosen club and the canton comes from that club.
                db_Exec(Branche, sSQL)


                ' The link row reuses the team ID as its own ID, with exactly one player per team.
                sSQL = $"insert into JOUEQU(ID,ID_EQUI,ID_JOUE,ID_CLUB,ID_CONCOURS) values ({db_FormatID(TabEqui2(3, 0))},{db_FormatID(TabEqui2(3, 0))},{db_FormatID(TabEqui2(0, 0))},{db_FormatID(TabEqui(i))},{msIDConc})"
                db_Exec(Branche, sSQL)
            Next i

            TabEqui2 = Nothing
            fJauge.Close()
            fJauge = Nothing

        Catch ex As Exception
            ' The gauge is closed on the error path as well, before the error is stacked with
            ' ErrEmpile.
            If fJauge IsNot Nothing Then fJauge.Close()
            fJauge = Nothing
            ErrEmpile(NOM_MODULE, "CreaEquipeAlea", ex)
        End Try
    End Sub

End Class
