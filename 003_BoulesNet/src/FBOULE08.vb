' Runs one qualifying group of a competition on a four-tab form: the teams with their draw number
' and win/loss mark for each match, the matches still to be played, the matches already scored,
' and the group ranking. Z_InitOnglets builds the SQL for each tab, and the FBASE001 hooks
' (Z_FormLoad, Z_InitConsultation, Z_OngletCharger, Z_SS_Update, Z_SS_Delete, Z_SS_Controle) load
' and save them. The fields hold the team count, the bye draw number and the finished-group flag,
' and they are shared by draw entry, score entry and match creation. After each change these paths
' mark tabs for refresh and call GrouTerm and EtatCtlConcours to work out the button states again.
' QualTourFina turns the ranking order into the list of teams qualified for the final rounds.
Option Compare Text

Imports FarPoint.Win.Spread

Partial Friend Class FBOULE08
    Inherits FBASE001

    ''' <summary>
    ''' Tab indexes. They also index TABLE_ONGLET in the same order, so tab 0 uses POUEQU, tabs 1
    ''' and 2 use MATCHS and tab 3 uses EQUIPE.
    ''' </summary>
    Private Const ID_ONGLEQUI As Integer = 0
    Private Const ID_ONGLMATC As Integer = 1
    Private Const ID_ONGLMATF As Integer = 2
    Private Const ID_ONGLCLAS As Integer = 3

    ''' <summary>
    ''' Starts True in Z_FormLoad. The first load of the ranking tab fills htmDonn and then clears
    ''' it, so that automatic fill happens only once per form.
    ''' </summary>
    Private mbRempDonn As Boolean
    ''' <summary>
    ''' Draw number of the bye. It is 0 when the active team count is even and equals that count
    ''' when it is odd, so with 9 teams draw number 9 is the one that meets Office. It is passed to
    ''' match creation and checked after each draw entry.
    ''' </summary>
    Private miNoOffi As Integer
    ''' <summary>
    ''' Teams with DISQUALI='N' in this competition, counted once at load and passed to
    ''' FBOULE08_GrouTerm.
    ''' </summary>
    Private miNbEqui As Integer 'NbEqui.
    ''' <summary>
    ''' Once True it stays True: GrouTerm stops querying the database, and a finished competition
    ''' forces it True at load.
    ''' </summary>
    Private mbGrouTerm As Boolean 'Grou Term
    ''' <summary>
    ''' Read from CONCOU.NBREPOUL3 and NBREPOUL4. A qualifier count outside these two bounds needs
    ''' the user's confirmation in QualTourFina.
    ''' </summary>
    Private miNbMinEquiQual As Integer
    Private miNbMaxEquiQual As Integer

    ''' <summary>
    ''' Score column indexes used by both match tabs. Tab 2 keeps an empty third column so that its
    ''' scores fall on the same indexes, 5 and 6.
    ''' </summary>
    Private miColScor1 As Integer
    Private miColScor2 As Integer

    '----===---- New / Open ----===----

    Friend Sub New(ByVal DGTree As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'branche
        Branche = DGTree
        'Descripteur du gere
        DescG = fDescG(DGTree)
        'Descripteur de la spread
        DescS = fDescS(DGTree)
        'Nom du module
        NOM_MODULE = "FBOULE08"
        ' The form opens on the teams tab, which Z_InitOnglets makes read-only.
        ONGLET_DEFAUT = ID_ONGLEQUI

        ' One table per tab, comma-separated in tab order. Z_InitOnglets sets each TableZ by
        ' splitting this string and picking the entry at the tab index.
        TABLE_ONGLET = "POUEQU,MATCHS,MATCHS,EQUIPE"
        TYPE_ONGLET = "LSSS"
        CHAMP_DEFAUT = ""

    End Sub

    '----===---- Action ----===----

    Friend Overrides Sub Action(ByVal Action As E_Action)
        'Contrôleur d'action
        Try
            '---> Mise à O.K. de l'indicateur d'erreur dans l'action du module
            glErreurDansAction = -1
            ' Actions not listed here go to FBASE001. An exception does not escape; its number and
            ' text are stored in glErreurDansAction and gsErreurDansAction.
            Select Case Action
                Case E_Action.QUESTIONBOX_BTN_D2
                    TerrainAfficher(Branche, True)
                Case E_Action.QUESTIONBOX_BTN_D2_TEST
                    TerrainValider(Branche)
                ' PopupMenuQualif reads the PopupM entries that btnQualTourFina_Click put in place
                ' before calling MenuPopup.
                Case E_Action.POPUP_MENU
                    PopupMenuQualif()
                ' This case only flags the pending-matches tab, so the tab reloads the next time
                ' it is loaded.
                Case E_Action.CUSTOM_1
                    'Conserver la liste des matches obsolètes et réactiver <ajouter> ou <modifier>
                    DescG.Onglets(ID_ONGLMATC).Refresh = True
                ' The teams tab is reloaded at once and recoloured afterwards, because reloading
                ' rewrites its cells. The ranking tab is only flagged.
                Case E_Action.CUSTOM_2
                    'Raz liste des matches obsolètes
                    DescG.Onglets(ID_ONGLEQUI).Refresh = True
                    DescG.Onglets(ID_ONGLCLAS).Refresh = True
                    W_OngletCharger(Branche, ID_ONGLEQUI)
                    ColorSpreadGP()
                Case Else
                    MyBase.Action(Action)
            End Select
        Catch ex As Exception
            '---> Récupération de l'erreur dans l'action du module
            glErreurDansAction = Err.Number
            gsErreurDansAction = Err.Description
        End Try
    End Sub

    '----===---- K_Form_Load ----===----

    Protected Overrides Sub Z_FormLoad()

        Try
            'Appel les méthodes d'interception
            '---> Remplissage du combo tour
            cboTour.Items.Add(Trad("1er match"))
            ' Items 0 to 3 stand for stages 1 to 4. cboEqui_SelectedIndexChanged and
            ' btnValider_Click both rely on the rule index = stage - 1.
            cboTour.Items.Add(Trad("[X]ème match").Replace("[X]", "2"))
            cboTour.Items.Add(Trad("[X]ème match").Replace("[X]", "3"))
            cboTour.Items.Add(Trad("[X]ème match").Replace("[X]", "4"))
            mbRempDonn = True

            ' If the base load fails, nothing below runs and mbUnloaded keeps its value.
            If K_Form_Load(Branche) = False Then Exit Sub
            If DescG.UnloadMe = False Then

                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)

                '#COULASP#
                cboEqui.BackColor = CHAMP_OBLIGATOIRE
                ' The team, stage and draw number are the three inputs btnValider_Click requires.
                cboTour.BackColor = CHAMP_OBLIGATOIRE
                txtTira.BackColor = CHAMP_OBLIGATOIRE

                '---> Nombre d'équipes
                'Pas compté "Office" en cas de nombre impair d'équipes inscrites...
                miNbEqui = db_SelectCount(Branche, $"EQUIPE where DISQUALI='N' and ID_CONCOURS={gtConcours(Branche).sID}")

                '---> (Mise à 0) = Nº tirage office ou (Nb Equi.) = Nº tirage office
                If miNbEqui Mod 2 = 0 Then
                    ' With an even count there is no bye. The value 0 can never equal an entered
                    ' draw, because btnValider_Click rejects numbers below 1.
                    miNoOffi = 0
                Else
                    ' With an odd count the highest draw number is the bye; for example, with 7
                    ' teams it is number 7.
                    miNoOffi = miNbEqui
                End If

                '---> Groupe Terminé
                'Terminé si CONCOURS ou Groupe terminé
                gtConcours(Branche).bTerm = db_Select(Branche, $"select TERM from CONCOU where ID={gtConcours(Branche).sID}") = "O"
                If gtConcours(Branche).bTerm Then
                    ' A finished competition implies a finished group.
                    mbGrouTerm = True 'Concours terminé = Groupe terminé
                Else
                    ' Otherwise the group's own TERM column decides.
                    mbGrouTerm = db_Select(Branche, "select TERM from \A where ID=$") = "O"
                End If

                EtatCtlConcours()
                ' Since a finished competition forces mbGrouTerm True, the Xor is True only when
                ' the group is finished and the competition is not. This line sets the button from
                ' that test alone, after EtatCtlConcours has also set it.
                btnQualTourFina.Enabled = mbGrouTerm Xor gtConcours(Branche).bTerm
                ' Each load starts in match-creation mode, not list mode.
                chkListeMatchs.Checked = False
            End If

            mbUnloaded = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Declares the screen fields. Each header label is filled by a query on the current
    ''' competition, and the team combo lists that competition's teams.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()

        'Initialise les champs de l'écran

        Try
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            Dim xRecA As New T_ChampsEcran
            '
            'Libellés
            '
            xRecA.CETag = "lblConc"
            ' This is the only label bound to a database column. Both match tabs refer to it as
            ' ¤lblConc¤ when setting up their first column.
            xRecA.ChampBase = "ID_CONCOURS" : xRecA.Requete = ""
            xRecA.ValeurDefaut = gtConcours(Branche).sID
            xRecA.Obligatoire = False
            xRecA.EnSelection = True
            xRecA.EnCreation = True
            xRecA.EnModification = True
            xRecA.Ctl = lblConc
            ChampsEcran.Add(xRecA.CETag, xRecA) : xRecA = Nothing

            xRecA = New T_ChampsEcran
            xRecA.CETag = "lblDate"
            xRecA.ChampBase = "" : xRecA.Requete = $"select format(DATECONC,'{MASQUE_DATE}') from CONCOU where ID={gtConcours(Branche).sID}"
            xRecA.ValeurDefaut = ""
            xRecA.Obligatoire = False
            xRecA.EnSelection = True
            xRecA.EnCreation = False
            xRecA.EnModification = False
            xRecA.Ctl = lblDate
            ChampsEcran.Add(xRecA.CETag, xRecA) : xRecA = Nothing

            xRecA = New T_ChampsEcran
            xRecA.CETag = "lblClub"
            xRecA.ChampBase = "" : xRecA.Requete = $"select B.NOM from CLUBS B,CONCOU C where B.ID=C.ID_CLUB and C.ID={gtConcours(Branche).sID}"
            xRecA.ValeurDefaut = ""
            xRecA.Obligatoire = False
            xRecA.EnSelection = True
            xRecA.EnCreation = False
            xRecA.EnModification = False
            xRecA.Ctl = lblClub
            ChampsEcran.Add(xRecA.CETag, xRecA) : xRecA = Nothing

            xRecA = New T_ChampsEcran
            xRecA.CETag = "lblMiti"
            ' The SQL returns the fixed texts 'Mitigé' or 'Non mitigé' straight into the label.
            xRecA.ChampBase = "" : xRecA.Requete = $"select iif(MITI='O','Mitigé','Non mitigé') from CONCOU where ID={gtConcours(Branche).sID}"
            xRecA.ValeurDefaut = ""
            xRecA.Obligatoire = False
            xRecA.EnSelection = True
            xRecA.EnCreation = False
            xRecA.EnModification = False
            xRecA.Ctl = lblMiti
            ChampsEcran.Add(xRecA.CETag, xRecA) : xRecA = Nothing

            xRecA = New T_ChampsEcran
            xRecA.CETag = "lblCate"
            xRecA.ChampBase = "" : xRecA.Requete = $"select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_CATE and C.ID={gtConcours(Branche).sID}"
            xRecA.ValeurDefaut = ""
            xRecA.Obligatoire = False
            xRecA.EnSelection = True
            xRecA.EnCreation = False
            xRecA.EnModification = False
            xRecA.Ctl = lblCate
            ChampsEcran.Add(xRecA.CETag, xRecA) : xRecA = Nothing

            xRecA = New T_ChampsEcran
            xRecA.CETag = "lblGenr"
            xRecA.ChampBase = "" : xRecA.Requete = $"select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID={gtConcours(Branche).sID}"
            xRecA.ValeurDefaut = ""
            xRecA.Obligatoire = False
            xRecA.EnSelection = True
            xRecA.EnCreation = False
            xRecA.EnModification = False
            xRecA.Ctl = lblGenr
            ChampsEcran.Add(xRecA.CETag, xRecA) : xRecA = Nothing

            xRecA = New T_ChampsEcran
            xRecA.CETag = "lblType"
            xRecA.ChampBase = "" : xRecA.Requete = $"select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_TYPE and C.ID={gtConcours(Branche).sID}"
            xRecA.ValeurDefaut = ""
            xRecA.Obligatoire = False
            xRecA.EnSelection = True
            xRecA.EnCreation = False
            xRecA.EnModification = False
            xRecA.Ctl = lblType
            ChampsEcran.Add(xRecA.CETag, xRecA) : xRecA = Nothing

            xRecA = New T_ChampsEcran
            xRecA.CETag = "lblBase"
            ' A BASE of 0 shows as an empty label. RemplCboNbQual reads that empty text back as 0
            ' by prefixing "0".
            xRecA.ChampBase = "" : xRecA.Requete = $"select iif(BASE=0,'',BASE) from CONCOU where ID={gtConcours(Branche).sID}"
            xRecA.ValeurDefaut = ""
            xRecA.Obligatoire = False
            xRecA.EnSelection = True
            xRecA.EnCreation = False
            xRecA.EnModification = False
            xRecA.Ctl = lblBase
            ChampsEcran.Add(xRecA.CETag, xRecA) : xRecA = Nothing

            '
            'ComboBox
            '
            xRecA = New T_ChampsEcran
            xRecA.CETag = "cboEqui"
            ' The combo lists every team of the competition, including disqualified ones, as ID
            ' plus CHEFEQUI sorted by CHEFEQUI. W_GetIdCombo reads the ID back from the selected
            ' index.
            xRecA.ChampBase = "" : xRecA.Requete = $"select ID,CHEFEQUI from EQUIPE where ID_CONCOURS={gtConcours(Branche).sID} order by 2"
            xRecA.ValeurDefaut = ""
            xRecA.Obligatoire = True
            xRecA.EnSelection = True
            xRecA.EnCreation = False
            xRecA.EnModification = False
            xRecA.Ctl = cboEqui
            ChampsEcran.Add(xRecA.CETag, xRecA) : xRecA = Nothing

            '---> Commun à tous les gérés (A partir de la version *)

            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_InitTradChamps()
        '----------------------------------------------------------------------------------------------
        '   Initialisation des champs à traduire de l'écran
        '----------------------------------------------------------------------------------------------

        Dim xRecA As Dictionary(Of String, T_TradChampsEcran) = New Dictionary(Of String, T_TradChampsEcran)

        Try

            ' Entries are keyed by control name. Dictionary.Add throws on a repeated name, and the
            ' Catch below reports it.
            Dim xRec As New T_TradChampsEcran(btnGestTerrains) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(fraConc) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(lbl_Cate) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(lbl_Type) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(lbl_Base) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(lbl_Genr) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(lbl_Club) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(lbl_Date) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(tabPage0) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(btnCreerMatch) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(chkListeMatchs) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(btnValider) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(btnHist) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(lbl_NumeTire) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(lbl_Tour) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(lbl_Equi) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(tabPage1) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(tabPage2) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(tabPage3) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(fraDonn) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(btnQualTourFina) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(lbl_NbreQual) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing
            xRec = New T_TradChampsEcran(btnTourFina) : xRecA.Add(xRec.Ctl.Name, xRec) : xRec = Nothing

            ' The whole set of controls is handed to ZX_InitTradChamps in one call.
            ZX_InitTradChamps(Me, xRecA)

            '---> Réinitialisation du dictionnaire
            xRecA = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try

    End Sub


    Protected Overrides Sub Z_InitOnglets()
        '----------------------------------------------------------------------------------------------
        '   Initialisation des controles des onglets
        '----------------------------------------------------------------------------------------------
        Try
            'Initialisation des descripteurs des onglets de l'écran
            With DescG
                '---> Onglet 0
                With .Onglets(ID_ONGLEQUI)

                    ' Columns are: 0 team, 1 club or Mitigé with canton, then a draw/result pair
                    ' for each stage at 2 to 9, then hidden ID and DISQUALI. ColorSpreadGP colours
                    ' the result columns 3, 5, 7 and 9.
                    .Libelles = Trad("Equipe,Club / Mitigé,Tir.,1er,Tir.,2ème,Tir.,3ème,Tir.,4ème") & ",ID,DISQUALI"
                    .Tailles = "21,14,3.5,5,3.5,5,3.5,5,3.5,5,12,1"
                    .Visibles = "O,O,O,O,O,O,O,O,O,O,N,N"

                    ' These are pieces of a count subquery. G + D + stage + F counts the scored
                    ' type-E matches that Z.ID_EQUI won at that stage, and the same pieces with P
                    ' count its losses. F also closes the subquery's parenthesis.
                    Dim sRequeteG As String = "select count(1) from V_MATCHS M where M.SCOR_G is not null and M.ID_EQUI_"
                    Dim sRequeteD As String = "=Z.ID_EQUI and M.TYPE='E' and M.STAD="
                    Dim sRequeteF As String = $" and M.ID_CONCOURS={gtConcours(Branche).sID})"

                    ' The choose index is wins - losses + 2. A loss gives 1, shown as 'P'; no
                    ' scored match gives 2, shown as ''; a win gives 3, shown as 'G'. Mitigé teams
                    ' show 'Mitigé' followed by their canton, and other teams show their club
                    ' name.
                    .Champs = $"E.CHEFEQUI,iif(E.MITI='O','Mitigé'&(select ' '&C.CANT from ASSCAN C where C.ID=E.ID_CANT),(select C.NOM from CLUBS C where C.ID=E.ID_CLUB)),T.NUME
                           ,choose(({sRequeteG}G{sRequeteD}1{sRequeteF}-({sRequeteG}P{sRequeteD}1{sRequeteF}+2,'P','','G')"
                    ' Draws for stages 2 to 4 come from subqueries that show a blank when NUME is
                    ' 0. The stage-1 draw comes from the joined T row.
                    .Champs &= $",(select iif(T.NUME=0,'',T.NUME) from TIRSOR T where T.STAD=2 and T.TYPE='E' and T.ID_EQUI=E.ID and T.ID_CONCOURS={gtConcours(Branche).sID})
                            ,choose(({sRequeteG}G{sRequeteD}2{sRequeteF}-({sRequeteG}P{sRequeteD}2{sRequeteF}+2,'P','','G')"
                    .Champs &= $",(select iif(T.NUME=0,'',T.NUME) from TIRSOR T where T.STAD=3 and T.TYPE='E' and T.ID_EQUI=E.ID and T.ID_CONCOURS={gtConcours(Branche).sID})
                            ,choose(({sRequeteG}G{sRequeteD}3{sRequeteF}-({sRequeteG}P{sRequeteD}3{sRequeteF}+2,'P','','G')"
                    .Champs &= $",(select iif(T.NUME=0,'',T.NUME) from TIRSOR T where T.STAD=4 and T.TYPE='E' and T.ID_EQUI=E.ID and T.ID_CONCOURS={gtConcours(Branche).sID})
                            ,choose(({sRequeteG}G{sRequeteD}4{sRequeteF}-({sRequeteG}P{sRequeteD}4{sRequeteF}+2,'P','','G'),E.ID,E.DISQUALI"
                    .FromClause = "TIRSOR T,EQUIPE E"
                    ' Only teams with a type-E stage-1 TIRSOR row appear. They are tied to the
                    ' group through Z (POUEQU) and A.
                    .WhereClause = $"T.STAD=1 and T.TYPE='E' and T.ID_EQUI=E.ID and T.ID_CONCOURS={gtConcours(Branche).sID} and E.ID_CONCOURS={gtConcours(Branche).sID} and E.ID=Z.ID_EQUI and Z.ID_POUL=A.ID"
                    .OrderClause = "E.NOM_JOUE"

                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLEQUI)
                    ' Read-only, which is why the modify and cancel handlers cover only the
                    ' buttons of tabs 1 to 3.
                    .EnConsultationSeule = True

                End With

                '---> Onglet 1
                With .Onglets(ID_ONGLMATC)

                    ' Columns are: hidden ID_CONCOURS, stage label, terrain, team 1, team 2, score
                    ' 1, score 2, time.
                    .Libelles = Trad(",Stade,Ter.,Equipe 1,Equipe 2,Score 1,Score 2,Heure")
                    .Tailles = "22,10,4,30,30,8,8,19"
                    .TaillesVisu = "22,10,4,30,30,8,8,6"

                    .Champs = "Z.ID_CONCOURS,iif(Z.STAD=1,'1er',Z.STAD&'ème')&' match',"

                    .FromClause = "TIRSOR T,POUEQU PE,EQUIPE E1,EQUIPE E2"
                    ' When terrains are managed, the derived table SR gives each unscored type-E
                    ' match its TERRAI number, and "SR.ID=Z.ID and " is put in front of the shared
                    ' where clause. Otherwise the terrain column is null and hidden.
                    If gtConcours(Branche).tTerrains.bTerrains Then
                        .Visibles = "N,O,O,O,O,O,O,O"
                        .Champs &= "SR.NUMETERR"
                        .FromClause &= $",(SELECT (SELECT T2.NUME from TERRAI T2 where T2.ID_MATC=Z2.ID and T2.ID_CONCOURS={gtConcours(Branche).sID}) as NUMETERR,Z2.ID
                                    from MATCHS Z2 where (Z2.SCOR1 is null or Z2.SCOR2 is null) and Z2.TYPE='E' and Z2.ID_CONCOURS={gtConcours(Branche).sID}) as SR"
                        .WhereClause = "SR.ID=Z.ID and "
                    Else
                        .Visibles = "N,O,N,O,O,O,O,O"
                        .Champs &= "null"
                    End If
                    .Champs &= ",E1.CHEFEQUI,E2.CHEFEQUI,Z.SCOR1,Z.SCOR2,format(Z.HEUR,'hh:nn')"
                    ' The first half returns two-team matches of this group that still lack a
                    ' score. The half after union adds bye matches (ID_EQU2 null) shown against
                    ' 'Office' with a null terrain, and it ends with Z.ID.
                    .WhereClause &= $"T.STAD=Z.STAD and T.TYPE=Z.TYPE and T.ID_EQUI=Z.ID_EQU1
                                  and PE.ID_EQUI=E1.ID and (Z.SCOR1 is null or Z.SCOR2 is null)
                                  and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and Z.TYPE='E'
                                  and PE.ID_POUL=A.ID and A.ID=$
                                union
                                 select Z.ID_CONCOURS,iif(Z.STAD=1,'1er',Z.STAD&'ème')&' match',null
                                 ,E1.CHEFEQUI,'Office',Z.SCOR1,Z.SCOR2,format(Z.HEUR,'hh:nn'),Z.ID
                                 from POULES A,MATCHS Z,TIRSOR T,POUEQU PE,EQUIPE E1
                                 where T.STAD=Z.STAD and T.TYPE=Z.TYPE and T.ID_EQUI=Z.ID_EQU1
                                 and PE.ID_EQUI=E1.ID and (Z.SCOR1 is null or Z.SCOR2 is null)
                                 and E1.ID=Z.ID_EQU1 and Z.ID_EQU2 is null and Z.TYPE='E' and PE.ID_POUL=A.ID
                                 and E1.ID_CONCOURS={gtConcours(Branche).sID} and Z.ID_CONCOURS={gtConcours(Branche).sID} and PE.ID_CONCOURS={gtConcours(Branche).sID}"
                    ' Rows are ordered by stage label, terrain and team 1. ColorSpread relies on
                    ' the rows being grouped by the stage label in column 1.
                    .OrderClause = "2,3,4"

                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLMATC)

                    ' There is one ZX_InitFenetreS call per column, in column order. Only the two
                    ' score cells are integers, and their positions give miColScor1 and
                    ' miColScor2.
                    ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", "¤lblConc¤", True, False)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ' These are the sixth and seventh calls, which is why the indexes are 5 and 6.
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR1") : miColScor1 = 5
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR2") : miColScor2 = 6
                    ZX_InitFenetreS(.D)

                End With
                '---> Onglet 2
                With .Onglets(ID_ONGLMATF)

                    ' The layout matches tab 1 with an empty hidden terrain column, so the scores
                    ' stay at indexes 5 and 6 for ControleScores and DeleteScoreMatchsJoues.
                    .Libelles = Trad(",Stade,,Equipe 1,Equipe 2,Score 1,Score 2")
                    .Tailles = "22,10,1,30,30,8,8"
                    .Visibles = "N,O,N,O,O,O,O"

                    ' choose(Z.STAD,...) produces a label only for stages 1 to 4.
                    .Champs = "Z.ID_CONCOURS,choose(Z.STAD,'1er','2ème','3ème','4ème')&' match','',E1.CHEFEQUI,E2.CHEFEQUI,Z.SCOR1,Z.SCOR2"

                    .FromClause = "POUEQU PE,EQUIPE E1,EQUIPE E2"

                    ' Only matches with both scores filled in. The union part adds scored byes
                    ' against 'Office'.
                    .WhereClause = $"PE.ID_EQUI=E1.ID and Z.SCOR1 is not null and Z.SCOR2 is not null
                               and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and Z.TYPE='E'
                               and PE.ID_POUL=A.ID and A.ID=$
                               union
                               select Z.ID_CONCOURS,choose(Z.STAD,'1er','2ème','3ème','4ème')&' match','',E1.CHEFEQUI,'Office',Z.SCOR1,Z.SCOR2,Z.ID
                               from POULES A,MATCHS Z,POUEQU PE,EQUIPE E1
                               where PE.ID_EQUI=E1.ID and Z.SCOR1 is not null and Z.SCOR2 is not null
                               and E1.ID=Z.ID_EQU1 and Z.ID_EQU2 is null and Z.TYPE='E' and PE.ID_POUL=A.ID
                               and E1.ID_CONCOURS={gtConcours(Branche).sID} and Z.ID_CONCOURS={gtConcours(Branche).sID} and PE.ID_CONCOURS={gtConcours(Branche).sID}"
                    ' Rows are ordered by stage label, then team 1.
                    .OrderClause = "2,4"

                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLMATF)

                    ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", "¤lblConc¤", True, False)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "SCOR1", True)
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "SCOR2", True)

                End With

                '---> Onglet 3
                With .Onglets(ID_ONGLCLAS)

                    ' Columns are: team, points, goal average, group draw, hidden DISQUALI.
                    ' QualTourFina compares columns 1 to 3 and reads each team's ID from the last
                    ' column of the sheet.
                    .Libelles = Trad("Equipe,Points,Goal.,Tirage") & ",DISQUALI"
                    .Tailles = "30,6,6,6,1"
                    .Visibles = "O,O,O,O,N"

                    ' Points are the number of scored matches the team won. Goal average adds
                    ' SCOR1 - SCOR2 and flips the sign when the team is EQU2; for example, team 2
                    ' in a 7–13 match gets -7 - (-13) = +6.
                    .Champs = $"distinct Z.CHEFEQUI,(select count(1) from V_MATCHS M2
                          where M2.SCOR_G is not null and M2.SCOR_P is not null and M2.ID_EQUI_G=Z.ID and M2.TYPE='E' and M2.ID_CONCOURS={gtConcours(Branche).sID}),
                          (select sum((M3.SCOR1 * iif(M3.ID_EQU1=Z.ID,1,-1))-(M3.SCOR2 * iif(M3.ID_EQU1=Z.ID,1,-1))) from MATCHS M3
                          where (M3.ID_EQU1=Z.ID or M3.ID_EQU2=Z.ID) and M3.SCOR1 is not null and M3.SCOR2 is not null and M3.TYPE='E' and M3.ID_CONCOURS={gtConcours(Branche).sID}),Z.TIRASORTGROU,Z.DISQUALI"
                    .FromClause = "POUEQU P"

                    .WhereClause = "Z.ID=P.ID_EQUI and P.ID_POUL=A.ID"
                    ' Sorted by points, then goal average, then draw number, all descending.
                    ' ClassSansToursFinaux and QualTourFina treat this row order as the ranking.
                    .OrderClause = "2 desc,3 desc,4 desc"

                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLCLAS)

                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D, E_CellType.CT_INT)
                    ' The last visible column is the group draw TIRASORTGROU, the final tie-break
                    ' in the sort.
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "TIRASORTGROU")
                    ZX_InitFenetreS(.D)
                End With
            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_InitConsultation()

        Dim sNbrePoul() As String

        Try

            ' ZX_InitConsultation runs first so that lblBase is filled before RemplCboNbQual reads
            ' it.
            ZX_InitConsultation(Branche, ChampsEcran)

            '---> Remplissage du combo nombre d'équipes qualifiées
            RemplCboNbQual()

            W_ActiveControl(cboEqui, True)

            '---> Retrouver le nombre min et max d'équipes pouvant être qualifiées
            db_Select(Branche, "select NBREPOUL3,NBREPOUL4 from CONCOU where ID=" & gtConcours(Branche).sID, sNbrePoul)
            miNbMinEquiQual = CInt(sNbrePoul(0))
            miNbMaxEquiQual = CInt(sNbrePoul(1))

            ' The terrain button follows the competition's terrain setting.
            btnGestTerrains.Enabled = gtConcours(Branche).tTerrains.bTerrains

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_SS_Update(ByVal DescOnglet As T_ContexteOnglet)
        Try
            ' The base save runs first. The module step then gets the row ID, the finished-group
            ' flag, and whether the pending-matches tab is the current tab.
            W_SS_Update(Branche, DescOnglet)

            FBOULE08_Z_SS_Update(Branche, DescOnglet.ID, mbGrouTerm, DescG.OngletCourant = ID_ONGLMATC)

            ' After a save on the finished-matches tab, if the saved match now has both scores
            ' null, both teams' draws for later stages are removed. For example, clearing a
            ' stage-2 result deletes their stage-3 and stage-4 draws.
            If DescG.OngletCourant = ID_ONGLMATF Then
                db_Exec(Branche, $"delete from TIRSOR T where T.ID_CONCOURS={gtConcours(Branche).sID}
                     and (T.ID_EQUI = (select M.ID_EQU1 from MATCHS M where M.ID_CONCOURS=T.ID_CONCOURS and M.ID={DescOnglet.ID})
                       or T.ID_EQUI = (select M.ID_EQU2 from MATCHS M where M.ID_CONCOURS=T.ID_CONCOURS and M.ID={DescOnglet.ID}))
                     and     T.STAD > (select M.STAD    from MATCHS M where M.ID_CONCOURS=T.ID_CONCOURS and M.ID={DescOnglet.ID})
                     and exists       (select 1         from MATCHS M where M.ID_CONCOURS=T.ID_CONCOURS and M.ID={DescOnglet.ID} and SCOR1 is null and SCOR2 is null)")
            End If
        Catch ex As Exception
            ' Etat False tells the caller that the save did not complete.
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Update", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_SS_Delete(ByVal DescOnglet As T_ContexteOnglet)

        Try
            ' On the pending tab, DeleteMatchLettreTerrain runs first, and a False Etat from it
            ' stops the row delete.
            If DescG.OngletCourant = ID_ONGLMATC Then
                DeleteMatchLettreTerrain(Branche, DescOnglet.ID, gtConcours(Branche).tTerrains.bTerrains)
                If DescG.Etat = False Then Exit Sub
            End If
            W_SS_Delete(Branche, DescOnglet)
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Delete", ex)
        End Try
    End Sub


    Protected Overrides Sub Z_SS_Controle()
        '----------------------------------------------------------------------------------------------
        '   Opérations de contrôle de la saisie de l'onglet "C'ONGLET"
        '----------------------------------------------------------------------------------------------

        Try
            ' Scores are checked on both match tabs with the same column indexes.
            If DescG.OngletCourant = ID_ONGLMATC Or DescG.OngletCourant = ID_ONGLMATF Then
                ControleScores(Branche, GetSprdOnglet(Branche, DescG.OngletCourant), miColScor1, miColScor2)
            End If
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Controle", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_OngletCharger()
        Dim bRafrEqui As Boolean
        Dim bRefrClass As Boolean
        Try
            ' The flags are read before ZX_OngletCharger, so the steps below act on whether this
            ' load was requested as a refresh.
            bRafrEqui = DescG.Onglets(ID_ONGLEQUI).Refresh
            bRefrClass = DescG.Onglets(ID_ONGLCLAS).Refresh

            If ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) = False Then
                DescG.Etat = False
                Exit Sub
            End If

            ' The teams tab is recoloured only on refresh loads, and its Afficher button is shown
            ' at that point.
            If DescG.OngletCourant = ID_ONGLEQUI And bRafrEqui Then

                ColorSpreadGP()

                GetBtnOnglet(Branche, ID_ONGLEQUI, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = True
            End If

            ' The ranking data panel is filled automatically only on the first visit to the
            ' ranking tab.
            If mbRempDonn Then
                If DescG.OngletCourant = ID_ONGLCLAS Then
                    RempDonn(Branche, htmDonn, 0)
                    mbRempDonn = False 'Désactive le remplissage automatique
                End If
            End If

            ' A refreshed ranking rewrites CLASSANSTOURFINA from the new row order.
            If bRefrClass Then
                If DescG.OngletCourant = ID_ONGLCLAS Then
                    ClassSansToursFinaux()
                End If
            End If

            ' ColorSpread runs after every load, whichever tab is current.
            ColorSpread()

        Catch ex As Exception
            'Réactive le rafraichissement parce qu'il n'a pas été effectué.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try

    End Sub
    ''' <summary>
    ''' If the target tab fails to load, the switch is cancelled and the user stays on the current
    ''' tab.
    ''' </summary>
    Private Sub tabOnglet_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            'L'appel de la fonction gere le numéro de l'onglet couramment affiché.
            If W_OngletCharger(Branche, e.TabPageIndex) = False Then
                e.Cancel = True
            End If

        Catch ex As Exception
            'Réactive le rafraichissement parce qu'il n'a pas été effectué.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub
#Region "btnOnglet"

    ''' <summary>
    ''' Tab 0 is read-only and has no modify button.
    ''' </summary>
    Private Sub btnOngletModifier_Click() Handles _
        btnOngletModifier1.Click,
        btnOngletModifier2.Click,
        btnOngletModifier3.Click
        Try
            btnOngletModifierClick(DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' ZX_FenetreControler runs first, and a False Etat stops here. On the teams tab, FBOULE02
    ''' opens on the team of the current POUEQU row. It receives a navigation query over the group's
    ''' teams ordered by NOM_JOUE.
    ''' </summary>
    Private Sub btnOngletAfficher_Click(sender As Object, e As EventArgs) Handles btnOngletAfficher0.Click
        Try
            ZX_FenetreControler(Branche)
            If DescG.Etat = False Then Exit Sub

            If DescG.OngletCourant = ID_ONGLEQUI Then EmpileFenetre(Branche, "FBOULE02", E_Mode.MODE_CONSULTATION, db_Select(Branche, $"select ID_EQUI from \Z where ID={W_GetCurrentOngletID(Branche)}"), "select E.ID from EQUIPE E,POUEQU PE", $"E.ID=PE.ID_EQUI and PE.ID_POUL=$ and PE.ID_CONCOURS={gtConcours(Branche).sID} order by E.NOM_JOUE", True)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)
        End Try
    End Sub

#End Region

#Region "sprdOnglet"

    ''' <summary>
    ''' The same button starts and ends editing. In consultation mode the tab is loaded first. If
    ''' K_Onglet_Modifier returns True and the mode is consultation again, the post-edit refresh
    ''' runs. Otherwise editing is under way, so the terrain button is disabled, and the
    ''' qualification button too on the ranking tab.
    ''' </summary>
    Protected Overrides Sub btnOngletModifierClick(ByVal Index As Integer)
        'Verifie R/O
        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then K_Onglet_Charger(Branche, Index)

            If K_Onglet_Modifier(Branche, Index, ChampsEcran) Then
                If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                    _btnOngletModifierClick(Index)
                Else
                    ' 3 is ID_ONGLCLAS.
                    If Index = 3 Then btnQualTourFina.Enabled = False
                    btnGestTerrains.Enabled = False
                End If
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick", ex)
        End Try
    End Sub

    Private Sub btnOngletAnnuler_Click() Handles _
        btnOngletAnnuler1.Click,
        btnOngletAnnuler2.Click,
        btnOngletAnnuler3.Click
        Try

            ' After the cancel, the buttons are restored with the same tests used at load, and
            ' focus returns to the qualifier count on the ranking tab.
            K_Onglet_Annuler(Branche, DescG.OngletCourant)

            If DescG.OngletCourant = 3 Then
                btnQualTourFina.Enabled = mbGrouTerm Xor gtConcours(Branche).bTerm
                W_ActiveControl(cboNbQual, True)
            End If

            btnGestTerrains.Enabled = gtConcours(Branche).tTerrains.bTerrains

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a team row prepares the draw-entry area for that team.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet0.CellDoubleClick
        Try
            'Equipe
            '--------------------------
            If DescG.OngletCourant = ID_ONGLEQUI Then
                Dim oSheet As SheetView = GetSprdOnglet(Branche, ID_ONGLEQUI).ActiveSheet
                With oSheet

                    'Sélectionne l'équipe sur lequelle on a double clické
                    cboEqui.SelectedIndex = -1
                    ' The cell three columns from the end is looked up in cboEqui's list to find
                    ' the index to select.
                    cboEqui.SelectedIndex = W_GetListIndexCombo(ChampsEcran("cboEqui"), .GetText(e.Row, .ColumnCount - 3))

                    ' Cancels the spread's default double-click handling.
                    e.Cancel = True

                End With
            End If
        Catch ex As Exception
            'Réactive le rafraichissement parce qu'il n'a pas été effectué.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try
    End Sub

#End Region

#Region "sprdOnglet Keydown/Doubleclick"
    ''' <summary>
    ''' Works only while editing. W_SS_KeyDown handles the key first; then Delete on the
    ''' finished-matches tab clears the scores of the selected rows.
    ''' </summary>
    Private Sub sprdOnglet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet1.KeyDown, sprdOnglet2.KeyDown, sprdOnglet3.KeyDown
        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub

            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)

            If DescG.OngletCourant = ID_ONGLMATF Then
                If e.KeyCode = Keys.Delete Then
                    With GetSprdOnglet(Branche, ID_ONGLMATF)
                        DeleteScoreMatchsJoues(.ActiveSheet, .ActiveSheet.GetSelections(), miColScor1, miColScor2)
                    End With
                End If
            End If
        Catch ex As Exception
            'Réactive le rafraichissement parce qu'il n'a pas été effectué.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

    ''' <summary>
    ''' In consultation mode on the pending tab, scores are entered through SaisieScoreMatch. When
    ''' it reports a change, the same post-edit refresh runs as after the modify button.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick() Handles sprdOnglet1.CellDoubleClick
        Dim bModi As Boolean
        Try
            'Match en cours 
            If DescG.OngletCourant = ID_ONGLMATC Then
                If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                    bModi = SaisieScoreMatch(Branche, DescG.CodeOuti, miColScor1, miColScor2)
                    If bModi Then
                        _btnOngletModifierClick(DescG.OngletCourant)
                    End If
                End If
            End If
        Catch ex As Exception
            'Réactive le rafraichissement parce qu'il n'a pas été effectué.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try
    End Sub
#End Region

#Region "Méthodes Fonctionnelles"

    ''' <summary>
    ''' After an edit on the ranking tab, only the qualification button is recomputed. After any
    ''' other edit, all four tabs are marked for reload and GrouTerm checks whether the group is now
    ''' finished.
    ''' </summary>
    Private Sub _btnOngletModifierClick(ByVal Index As Integer)
        Try

            If Index = ID_ONGLCLAS Then
                btnQualTourFina.Enabled = mbGrouTerm Xor gtConcours(Branche).bTerm
            Else
                DescG.Onglets(ID_ONGLMATC).Refresh = True
                DescG.Onglets(ID_ONGLMATF).Refresh = True
                DescG.Onglets(ID_ONGLEQUI).Refresh = True
                DescG.Onglets(ID_ONGLCLAS).Refresh = True
                GrouTerm()
            End If

            '---> Libérer le combo Joué par
            If Index = ID_ONGLMATC Then
                ' The pending-matches tab gets an extra module step that depends on mbGrouTerm.
                FBOULE08_btnOngletModifierClick(Branche, mbGrouTerm)
            End If

            'Rechargement du combo
            ZX_ChargerCombo(Branche, ChampsEcran)
            btnGestTerrains.Enabled = gtConcours(Branche).tTerrains.bTerrains

            ColorSpread()

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "_btnOngletModifierClick", ex)
        End Try
    End Sub

    Private Sub btnGestTerrains_Click() Handles btnGestTerrains.Click
        Try
            TerrainAfficher(Branche, False)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnGestTerrains_Click", ex)
        End Try
    End Sub

    Private Sub btnHist_Click() Handles btnHist.Click
        Try
            ' DescG.Tag passes stage-number/label pairs, "1,<label>,2,<label>,...", to FBOULE11,
            ' which is opened on the current competition.
            DescG.Tag = $"1,{Trad("1er tour")},2,{Trad("[X]ème tour").Replace("[X]", "2")},3,{Trad("[X]ème tour").Replace("[X]", "3")},4,{Trad("[X]ème tour").Replace("[X]", "4")}"
            EmpileFenetre(Branche, "FBOULE11", E_Mode.MODE_CONSULTATION, gtConcours(Branche).sID, "Select $ from DUAL", "", True)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnHist_Click", ex)
        End Try
    End Sub

    Private Sub btnQualTourFina_Click() Handles btnQualTourFina.Click
        Try
            PopupM = Nothing
            ' The menu holds a single entry keyed "systtenn". PopupMenuQualif, reached through
            ' Action's POPUP_MENU case, reads this key.
            PopupM = New Dictionary(Of Integer, T_PopupMenu) From {{0, New T_PopupMenu(Branche, Trad("Système tennis"), "systtenn")}}
            MenuPopup()

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnQualTourFina_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works from the ranking sheet's current order. It validates the count and the cut, marks the
    ''' top rows as qualified, removes earlier final-round draws, then commits and runs the tennis
    ''' numbering.
    ''' </summary>
    Private Sub QualTourFina(ByVal bSystTenn As Boolean)
        '-----------------------------------------------------------------------
        ' Qualification pour les tours finaux
        '-----------------------------------------------------------------------
        Dim iNbEqui As Integer
        Dim iNbQual As Integer
        With GetSprdOnglet(Branche, ID_ONGLCLAS).ActiveSheet
            Try

                '---> Détermine le nombre d'équipe à qualifier choisi
                iNbQual = CInt(cboNbQual.SelectedItem)
                If iNbQual > 0 Then
                    ' Si le nombre de finalistes est inférieur ou supérieur aux indications de la FFPJP
                    If iNbQual < miNbMinEquiQual Or iNbQual > miNbMaxEquiQual Then
                        ' Answering No aborts; any other answer continues with the count outside
                        ' the bounds.
                        If ErrQuestionBox(ErrApp(54, miNbMinEquiQual.ToString, miNbMaxEquiQual.ToString, iNbQual.ToString, If(iNbQual < miNbMinEquiQual, "#incl=143#", ""))) = DialogResult.No Then Exit Sub
                    End If

                    ' Checks for a tie at the cut. The last qualified row (iNbQual-1) is compared
                    ' with the first row left out (iNbQual) on points, goal average and draw; with
                    ' 8 qualifiers that means rows 7 and 8. If all three match, error 61 names the
                    ' team and nothing is written.
                    If .GetText(iNbQual - 1, 1) = .GetText(iNbQual, 1) _
                        AndAlso .GetText(iNbQual - 1, 2) = .GetText(iNbQual, 2) _
                        AndAlso .GetText(iNbQual - 1, 3) = .GetText(iNbQual, 3) Then

                        ErrBox(ErrApp(61, "", .GetText(iNbQual - 1, 0)), E_IconErreur.ICON_EXCLAMATION)
                        Exit Sub
                    End If

                    ' The IN list starts with a formatted "-1", so each ID can be added with a
                    ' leading comma and the list is never empty.
                    Dim sRequeteIN As String = db_FormatID("-1")
                    For iNbEqui = 0 To iNbQual - 1
                        'Constitue une chaine qui liste les n° pour la clause where
                        sRequeteIN &= $",{db_FormatID(.GetText(iNbEqui, .ColumnCount - 1))}"
                    Next

                    '---> Mettre à jour le champ BASEGROU dans le fichier CONCOU, 
                    '     le même champ est remis à 0 lors de la confection des
                    '     programmes de jeux
                    db_Exec(Branche, $"update CONCOU set BASEGROU={cboNbQual.SelectedItem},CADROFFIMIN=1 where ID={gtConcours(Branche).sID}")


                    '---> Pas de return équipe : 
                    '     Effaçage dans le fichier TIRSOR des tirages de tours finaux
                    db_Exec(Branche, "delete from TIRSOR where TYPE in ('C','F') and ID_CONCOURS=" & gtConcours(Branche).sID)

                    '---> Pas de return équipe : 
                    '        Non qualification dans le fichier EQUIPE des équipes
                    '        qui n'ont pas été qualifiées
                    db_Exec(Branche, $"update EQUIPE set QUAL='N' where ID not in ({sRequeteIN}) and ID_CONCOURS={gtConcours(Branche).sID}")

                    '         Qualification dans le fichier EQUIPE des équipes
                    '         qui ont été qualifiées
                    db_Exec(Branche, $"update EQUIPE set QUAL='O' where DISQUALI='N' and ID in ({sRequeteIN}) and ID_CONCOURS={gtConcours(Branche).sID}")

                    '---> Récupérer les équipes qui ont perdu un match
                    RecupPerdants(Branche, sRequeteIN, "")

                    '---> Remplissage du nombre d'équipes
                    RempDonn(Branche, htmDonn, 0, True)

                    ' All qualification writes above are committed together, before
                    ' TirageNumeTennis runs.
                    db_Commit(Branche)

                    '---> Effectuer le tirage des numéros tennis
                    TirageNumeTennis(Branche, False)

                    ' The tennis-system choice also sets TIRAAUTO to -1 in CONCOU and in
                    ' gtConcours. It is committed separately, and htmDonn is refilled.
                    If bSystTenn Then
                        db_Exec(Branche, $"update CONCOU set TIRAAUTO=-1 where ID={gtConcours(Branche).sID} and TIRAAUTO<>-1")
                        gtConcours(Branche).iTiraAuto = -1
                        db_Commit(Branche)
                        RempDonn(Branche, htmDonn, 0)
                    End If

                    ' The buttons are recomputed. BASEGROU has just been set above 0, so the
                    ' final-rounds button can be enabled for a finished group.
                    EtatCtlConcours()
                End If

            Catch ex As Exception
                ErrEmpile(NOM_MODULE, "QualTourFina(" & bSystTenn.ToString & ")", ex)
            End Try
        End With

    End Sub
    Private Sub cboNbQual_GotFocus() Handles cboNbQual.GotFocus
        ' While the combo has focus, Enter presses the qualification button. LostFocus clears
        ' this.
        AcceptButton = btnQualTourFina
    End Sub

    Private Sub cboNbQual_LostFocus() Handles cboNbQual.LostFocus
        AcceptButton = Nothing
    End Sub

    Private Sub cboEqui_SelectedIndexChanged() Handles cboEqui.SelectedIndexChanged
        Try
            If cboEqui.SelectedIndex > -1 Then
                ' The highest stage with a drawn number for this team gives the next stage's combo
                ' index; Val of an empty result gives 0, which is the first match. For example,
                ' draws for stages 1 and 2 give 2, which is the third match.
                Dim iTira As Integer = CInt(Val(db_Select(Branche, $"select max(STAD) from TIRSOR where NUME>0 and TYPE='E' and ID_CONCOURS={gtConcours(Branche).sID} and ID_EQUI={W_GetIdCombo(ChampsEcran("cboEqui"), cboEqui.SelectedIndex)}")))

                'Rempli le combo avec le suivant du dernier tirage

                If iTira >= 4 Then iTira = -1

                ' Resetting to -1 first forces SelectedIndexChanged even when the index is
                ' unchanged, so txtTira is always cleared. After stage 4, nothing stays selected.
                cboTour.SelectedIndex = -1
                cboTour.SelectedIndex = iTira
            Else
                cboTour.SelectedIndex = -1
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "cboEqui_SelectedIndexChanged", ex)
        End Try
    End Sub

    Private Sub cboTour_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTour.SelectedIndexChanged
        ' Any change of stage clears the draw number so that a new one is typed.
        txtTira.Text = ""
        txtTira.Focus()
    End Sub

    Private Sub btnTourFina_Click() Handles btnTourFina.Click
        Try
            ' Opens FBOULE04 on the ID from fDescG(Branche, 1) and passes the competition ID
            ' through a DUAL query.
            EmpileFenetre(Branche, "FBOULE04", E_Mode.MODE_CONSULTATION, fDescG(Branche, 1).ID, $"select {gtConcours(Branche).sID} from DUAL", "", True)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnTourFina_Click", ex)
        End Try
    End Sub

    Private Sub GrouTerm()
        Try
            ' Once the group is known to be finished it is not checked again. EtatCtlConcours runs
            ' only when it is finished.
            If mbGrouTerm = False Then mbGrouTerm = FBOULE08_GrouTerm(Branche, miNbEqui)

            If mbGrouTerm Then
                EtatCtlConcours()
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "GrouTerm", ex)
        End Try
    End Sub


    Private Sub btnCreerMatch_Click() Handles btnCreerMatch.Click
        Try
            ' In list mode the module call gets True, between ListMatchInit and ListMatchDisplay,
            ' and the box is then unchecked. Otherwise matches are created. Both paths pass the
            ' bye number.
            If chkListeMatchs.Checked Then
                ListMatchInit()
                FBOULE08_btnCreerMatch(Branche, miNoOffi, True)
                ListMatchDisplay()
                chkListeMatchs.Checked = False
            Else
                FBOULE08_btnCreerMatch(Branche, miNoOffi, False)

            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnCreerMatch_Click", ex)
        End Try
    End Sub

    Private Sub txtTira_GotFocus() Handles txtTira.GotFocus
        W_SelAllOnFocus(txtTira)
        ' While typing the draw number, Enter presses Valider.
        AcceptButton = btnValider
    End Sub
    Private Sub txtTira_LostFocus() Handles txtTira.LostFocus
        AcceptButton = Nothing
    End Sub

    Private Sub btnValider_Click() Handles btnValider.Click
        Dim sTire As String
        Dim sRequete As String
        Try
            '---> Contrôle de la saisie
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
            ' Val gives 0 for empty or non-numeric text, so this also rejects those.
            If Val(txtTira.Text) < 1 Then
                ErrBox(ErrApp(6), E_IconErreur.ICON_EXCLAMATION)
                txtTira.Text = ""
                txtTira.Focus()
                Exit Sub
            End If


            Dim sID_EQUI As String = W_GetIdCombo(ChampsEcran("cboEqui"), cboEqui.SelectedIndex)
            ' InvariantCulture keeps a dot in a fractional value, so it stays valid in the SQL.
            Dim sNume As String = Val(txtTira.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
            '---> Contrôle de la cohérence
            'Avant de créer un "Tirage", verifier que 1er match est Créé, pour 2ème Match, 1er match est créé.
            'Message Erreur: "Le 1er tir de cette équipe n'est pas créé, vous ne 
            'pouvez pas créer le 2ème tirage."
            If cboTour.SelectedIndex > 0 Then
                ' GetItemText receives an Integer and returns its text. For index 2 (third match)
                ' it gives "1", so sTire becomes "2" and the check requires a stage-2 draw. The
                ' previous stage is therefore SelectedIndex.
                sTire = cboTour.GetItemText(cboTour.SelectedIndex - 1)
                sTire = (Val(sTire) + 1).ToString
                sRequete = $"TIRSOR where STAD={sTire} and TYPE='E' and NUME>0 and ID_EQUI={sID_EQUI} and ID_CONCOURS={gtConcours(Branche).sID}"
                If db_SelectCount(Branche, sRequete) = 0 Then
                    ' Only stages 1 to 3 can be the previous stage, so only they get a label for
                    ' error 30.
                    Select Case CInt(sTire)
                        Case 1
                            sRequete = Trad("le 1er match")
                        Case 2
                            sRequete = Trad("le 2ème match")
                        Case 3
                            sRequete = Trad("le 3ème match")
                    End Select
                    ErrBox(ErrApp(30, sRequete), E_IconErreur.ICON_EXCLAMATION)
                    cboTour.Focus()
                    Exit Sub
                End If
            End If

            ' The same computation gives SelectedIndex + 1, the stage being drawn.
            sTire = cboTour.GetItemText(cboTour.SelectedIndex)
            sTire = (Val(sTire) + 1).ToString

            '---> Lire la table TIRSOR pour vérifier si ce tirage n'a pas déjà été fait
            'R: Aucun
            'C: 1 Item sélectionné
            '   1 Occurence trouvée -> Msgbox "car numéro déjà utilisé par [xxx]"
            sRequete = $"select ID_EQUI from TIRSOR where NUME={sNume} and TYPE='E' and STAD={sTire} and ID_EQUI<>{sID_EQUI} and ID_CONCOURS={gtConcours(Branche).sID}"
            ' Finds another team holding the same number at this stage. If one exists, error 28
            ' shows the number and that team's CHEFEQUI.
            sRequete = db_Select(Branche, sRequete)
            If Not sRequete.Length = 0 Then
                sRequete = $"select CHEFEQUI from EQUIPE where ID={db_FormatID(sRequete)} and ID_CONCOURS={gtConcours(Branche).sID}"
                sRequete = db_Select(Branche, sRequete)
                ErrBox(ErrApp(28, txtTira.Text, sRequete), E_IconErreur.ICON_EXCLAMATION)
                txtTira.Focus()
                Exit Sub
            End If

            '---> Créer un enreg.
            sRequete = $"delete from TIRSOR where TYPE='E' and STAD={sTire} and ID_EQUI={sID_EQUI} and ID_CONCOURS={gtConcours(Branche).sID}"
            ' Any earlier draw for this team and stage is deleted first, so saving again replaces
            ' the number.
            db_Exec(Branche, sRequete)
            sRequete = db_NextID("TIRSOR")
            sRequete = $"insert into TIRSOR (ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) values({sRequete},{gtConcours(Branche).sID},{sID_EQUI},'E',{sTire},{sNume})"
            db_Exec(Branche, sRequete)

            ' The delete and insert are committed together. The Catch rolls back on failure.
            db_Commit(Branche)

            ' The teams tab reloads to show the new draw and is recoloured after the reload.
            DescG.Onglets(ID_ONGLEQUI).Refresh = True
            W_OngletCharger(Branche, 0)
            ColorSpreadGP()

            '---> Si le dernier enregistrement est tiré, assigner l'office au match non raté
            If Val(txtTira.Text) = miNoOffi And Val(sTire) < 3 Then        'en cours de match raté
                ' Entering the bye number at stage 1 or 2 shows message 29 and moves on to the
                ' next stage. That index change clears txtTira through
                ' cboTour_SelectedIndexChanged. With an even team count miNoOffi is 0, so this
                ' never triggers.
                ErrBox(ErrApp(29), E_IconErreur.ICON_INFORMATION)
                cboTour.SelectedIndex += 1
                txtTira.Focus()
            End If

        Catch ex As Exception
            db_Rollback(Branche)
            ErrAffiche(NOM_MODULE, "btnValider_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the result columns 3, 5, 7 and 9 are read. 'P' turns red and 'G' turns dark green;
    ''' other cells keep their colour.
    ''' </summary>
    Private Sub ColorSpreadGP()
        Dim iCol As Integer
        Dim iRow As Integer
        Dim oSheet As SheetView = GetSprdOnglet(Branche, ID_ONGLEQUI).ActiveSheet
        With oSheet

            'Formatage du classement, G en vert et P en rouge
            For iCol = 3 To 9 Step 2
                For iRow = 0 To .RowCount - 1
                    Select Case .GetText(iRow, iCol)
                        Case "P"
                            .Cells(iRow, iCol).ForeColor = Color.Red
                        Case "G"
                            .Cells(iRow, iCol).ForeColor = Color.DarkOliveGreen
                    End Select
                Next
            Next

        End With
    End Sub

    Private Sub EtatCtlConcours()

        ' The qualification button needs a finished group in an unfinished competition and no type
        ' C or F matches yet.
        If mbGrouTerm Xor gtConcours(Branche).bTerm Then
            Dim iNb As Integer = db_SelectCount(Branche, "MATCHS where TYPE in ('C','F') and ID_CONCOURS=" & gtConcours(Branche).sID)
            btnQualTourFina.Enabled = iNb = 0
        Else
            btnQualTourFina.Enabled = False
        End If
        ' The final-rounds button needs a finished group and a BASEGROU above 0, which
        ' QualTourFina writes.
        If mbGrouTerm Then
            btnTourFina.Enabled = Val(db_Select(Branche, $"select BASEGROU from CONCOU where ID={gtConcours(Branche).sID}")) > 0
        Else
            btnTourFina.Enabled = False
        End If
    End Sub

    Private Sub ColorSpread()
        Dim oSheet As SheetView = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
            With oSheet
                Dim iRowCnt As Integer = .RowCount
                If iRowCnt > 0 Then

                    ' On the match tabs, rows are banded by stage. On the other tabs,
                    ' ColorDisquali gets the last row index and ColumnCount - 2, the hidden
                    ' DISQUALI column just before the sheet's final column.
                    If DescG.OngletCourant = ID_ONGLMATC Or DescG.OngletCourant = ID_ONGLMATF Then
                        'Alternance de couleur/groupe
                        Dim iEQU1 As Integer
                        Dim bColorE2 As Boolean = False

                        ' Val reads the leading number of the stage label, so "1er match" gives 1
                        ' and "2ème match" gives 2. Each change flips the band: stage 1 keeps the
                        ' default colour, stage 2 is PapayaWhip, and stage 3 is default again.
                        iEQU1 = CInt(Val(.GetText(0, 1)))
                        For iRow As Integer = 0 To iRowCnt - 1
                            If CInt(Val(.GetText(iRow, 1))) <> iEQU1 Then
                                iEQU1 = CInt(Val(.GetText(iRow, 1)))
                                bColorE2 = Not bColorE2
                            End If
                            If bColorE2 Then .Rows(iRow).BackColor = Color.PapayaWhip
                        Next

                    Else
                        '---> La colonne "QUALIFIE" ou est stocké la disqualification par forfait est masquée
                        Const ID_COL_DISQUALI As Integer = 2

                        '---> Colorier l'équipe disqualifiée par forfait
                        ColorDisquali(iRowCnt - 1, .ColumnCount - ID_COL_DISQUALI)
                    End If

                End If

            End With
    End Sub


    ''' <summary>
    ''' iRowCnt is the last row index, because the loop includes it. A team whose DISQUALI cell is
    ''' "O" gets its name in column 0 shown in red.
    ''' </summary>
    Private Sub ColorDisquali(ByVal iRowCnt As Integer, ByVal iColDisquali As Integer)
        Dim oSheet As SheetView = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
        With oSheet

            For iRow As Integer = 0 To iRowCnt
                If .GetText(iRow, iColDisquali) = "O" Then
                    .Cells(iRow, 0).ForeColor = Color.Red
                End If
            Next
        End With
    End Sub

    Private Sub PopupMenuQualif()
        Try
            ' When the menu comes from btnQualTourFina_Click, the key is "systtenn", so this path
            ' calls QualTourFina(True).
            If PopupM(0).Key = "systtenn" Then
                QualTourFina(True)
            Else
                QualTourFina(False)
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, $"PopupMenuQualif({PopupM(0).Key})", ex)
        End Try
    End Sub

    Private Sub chkListeMatchs_CheckedChanged(sender As Object, e As EventArgs) Handles chkListeMatchs.CheckedChanged
        ' The caption tells which mode btnCreerMatch_Click will run.
        btnCreerMatch.Text = If(chkListeMatchs.Checked, Trad("Lister prochains matchs"), Trad("Créer prochains matchs"))
    End Sub
#End Region

#Region "Procédures traitant de la qualification 14 ou 7 ou 5"

    ''' <summary>
    ''' Offers powers of two from 2 up to the number of active teams; for example, 20 teams give 2,
    ''' 4, 8 and 16.
    ''' </summary>
    Private Sub RemplCboNbQual()
        '-----------------------------------------------------------------------
        '   Remplissage du combo nombre d'équipes qualifiées dans
        '   l'espace de la feuille
        '-----------------------------------------------------------------------
        Dim bDef As Boolean
        Dim iNb As Integer
        Dim iBase As Integer
        bDef = False
        iNb = 2
        ' Prefixing "0" turns an empty label into 0, which matches none of the items.
        iBase = CInt("0" & lblBase.Text)
        Try

            'Nb d'équipes inscrites, participantes
            Dim iNbEquiCc As Integer = db_SelectCount(Branche, "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & gtConcours(Branche).sID)
            cboNbQual.Items.Clear()

            'Remplir le combo cboNbQual à qualifier ])4;32]
            Do
                ' Do...Loop While adds "2" before testing, so it is offered even with fewer than
                ' two teams.
                cboNbQual.Items.Add(iNb.ToString)
                ' The competition base is preselected only when it is one of the listed powers of
                ' two. Otherwise "2" is selected.
                If iBase = iNb Then
                    cboNbQual.SelectedItem = iBase.ToString
                    bDef = True
                End If
                iNb *= 2
            Loop While iNb <= iNbEquiCc

            'S'il n'y a pas de base et que les équipes inscrites sont
            ' impaires et/ou inf. 3 -> Sel. le 1er item(2) du combo
            If Not bDef Then cboNbQual.SelectedItem = "2"

            W_ActiveControl(cboNbQual, True)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "RemplCboNbQual", ex)
        End Try
    End Sub

    Private Sub ClassSansToursFinaux()
        '---> Remplir les champs classement sans tours finaux

        'Contrôler si un tour final a déjà été lancé
        If gtConcours(Branche).bTerm = False Then

            Try
                '---> Sélection des enreg.classement
                Dim iCount As Integer = GetSprdOnglet(Branche, ID_ONGLCLAS).ActiveSheet.RowCount
                ' Reads column 5, the team ID after the declared columns, for every ranking row.
                Dim tXWhere(,) As Object = GetSprdOnglet(Branche, ID_ONGLCLAS).ActiveSheet.GetArray(0, 5, iCount, 1)

                '---> Remise à blanc du champ de classement des équipes
                db_Exec(Branche, $"update EQUIPE set CLASSANSTOURFINA=NULL where ID_CONCOURS={gtConcours(Branche).sID}")

                ' The For bounds are evaluated once, so reusing iCount as the counter still covers
                ' the original row count. Rank is row index + 1; disqualified rows get no rank but
                ' still take up their number.
                For iCount = 0 To iCount - 1
                    db_Exec(Branche, $"update EQUIPE set CLASSANSTOURFINA={iCount + 1} where DISQUALI='N' and ID_CONCOURS={gtConcours(Branche).sID} and ID={db_FormatID(tXWhere(iCount, 0).ToString)}")
                Next

                ' Clearing and renumbering are committed together, and the Catch rolls both back.
                db_Commit(Branche)

            Catch ex As Exception
                db_Rollback(Branche)
                ErrEmpile(NOM_MODULE, "ClassSansToursFinaux", ex)
            End Try
        End If
    End Sub

#End Region

End Class
