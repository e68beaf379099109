' Runs a four-tab screen for a competition played in numbered rounds. The tabs show the teams with
' a draw number and a G/P result for each round, the matches still waiting for scores, the matches
' already scored, and a ranking that FBOULE15_Classement writes into the sheet instead of a query.
' The Z_ overrides build the field list, the translations and each tab's SQL pieces, which the
' inherited W_/ZX_/K_ routines then run. Saving a tab flags every tab for reload and recolours the
' current one. The ranking sheet is the only input to qualification for the final rounds: a popup
' built by btnQualTourFina comes back through Action and PopupMenuQualif to QualTourFina. State
' shared across methods includes the score column indexes, the Buchholz flag, the per-tab Refresh
' flags and the round list in cboClasPrec, whose item 0 is always the latest round.
Option Compare Text
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports MetaM

Partial Friend Class FBOULE15
    '--------------------------------------------------------------------------------------------------
    '
    '                                   VARIABLES ET CONSTANTES PV
    '
    '--------------------------------------------------------------------------------------------------
    Inherits FBASE001

    ''' <summary>
    ''' One ranking row read back from the ranking sheet by QualTourFina. The fields come from sheet
    ''' columns 0 to 5 and 7, and the five integer fields are the criteria compared to detect a tie
    ''' at the qualification cut.
    ''' </summary>
    Private Structure T_CLASSEMENT
        Dim sEqui As String
        Dim sID As String
        Dim iMG As Integer
        Dim iBH As Integer
        Dim iBHr As Integer
        Dim iGA As Integer
        Dim iTira As Integer
    End Structure

    ''' <summary>
    ''' True from form load until the ranking tab is first loaded, so RempDonn runs only once per
    ''' load from Z_OngletCharger.
    ''' </summary>
    Dim mbRempDonn As Boolean
    ''' <summary>
    ''' True when CONCOU.BUCHHOLZ is "O"; Z_InitOnglets then shows the BH and BHr ranking columns
    ''' and narrows the team column.
    ''' </summary>
    Dim mbBuchholz As Boolean
    ''' <summary>
    ''' Index of the first score column, set to 5 in Z_InitOnglets. The played-matches tab keeps its
    ''' scores at the same positions, so the same two indexes serve both match tabs in score control
    ''' and Delete-key clearing.
    ''' </summary>
    Dim miColScor1 As Integer
    Dim miColScor2 As Integer

    ''' <summary>
    ''' Tab indexes, in the same order as the entries of TABLE_ONGLET and the letters of
    ''' TYPE_ONGLET, so Split(TABLE_ONGLET, ",")(ID) yields the tab's base table.
    ''' </summary>
    Private Const ID_ONGLEQUI As Integer = 0
    Private Const ID_ONGLMATC As Integer = 1
    Private Const ID_ONGLMATF As Integer = 2
    Private Const ID_ONGLCLAS As Integer = 3

    '--------------------------------------------------------------------------------------------------
    '
    '                                   PROCEDURES GENERIQUES
    '
    '--------------------------------------------------------------------------------------------------
    Friend Sub New(ByVal DGTree As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        '       renseigner les variables
        Me.Branche = DGTree
        ' Both descriptors are fetched for this branch before any other setup, because every later
        ' call reaches the tabs through DescG.
        DescG = mdlFenetres.fDescG(DGTree)
        DescS = mdlFenetres.fDescS(DGTree)
        NOM_MODULE = "FBOULE15"
        ONGLET_DEFAUT = 0
        ' One base table per tab, comma separated. Tab 0 uses POUEQU, tabs 1 and 2 both use
        ' MATCHS, and tab 3 uses EQUIPE; each tab reads its entry into TableZ.
        TABLE_ONGLET = "POUEQU,MATCHS,MATCHS,EQUIPE"
        ' One letter per tab, in the same order as TABLE_ONGLET.
        TYPE_ONGLET = "LSSS"
        CHAMP_DEFAUT = ""

        'Add any init after the InitializeComponent() call.
    End Sub
    '-------------------------------------------------------------------- P V ----------
    ' Procedure      : Action .. , externe à la classe
    '-----------------------------------------------------------------------------------
    ' Description    : Intercepte les actions générales de l'utilisateur..
    '                  sur cet objet.
    '
    '-----------------------------------------------------------------------------------
    Friend Overrides Sub Action(ByVal Action As E_Action) ' ACTION GENERALE
        ' Sets -1 before the dispatch. The catch replaces it with the error number and
        ' description, so the value read after the call tells whether this action failed.
        Try
            glErreurDansAction = -1
            Select Case Action
                ' The question-box answer opens the terrain screen with True, while the terrain
                ' button opens it with False.
                Case E_Action.QUESTIONBOX_BTN_D2 : TerrainAfficher(Me.Branche, True)
                Case E_Action.QUESTIONBOX_BTN_D2_TEST : TerrainValider(Me.Branche)
                Case E_Action.POPUP_MENU : PopupMenuQualif()
                ' The custom actions only raise Refresh flags, apart from CUSTOM_2, which also
                ' reloads the teams tab at once and CUSTOM_3, which adds a round.
                Case E_Action.CUSTOM_1 : Me.DescG.Onglets(1).Refresh = True
                ' Flags tabs 0, 2 and 3 and then reloads tab 0 straight away, so the team results
                ' are current without waiting for a tab switch.
                Case E_Action.CUSTOM_2 : Me.DescG.Onglets(0).Refresh = True : Me.DescG.Onglets(3).Refresh = True : Me.DescG.Onglets(2).Refresh = True
                    W_OngletCharger(Me.Branche, 0)
                    'Attention : Il faut re-colorer le spread car l'affichage est partiel
                    ColorSpreadGP()
                ' CUSTOM_3 adds a round and rebuilds the teams tab columns, keeping the ranking
                ' sheet's contents.
                Case E_Action.CUSTOM_3 : AddTour()
                Case E_Action.CUSTOM_4 : Me.DescG.Onglets(0).Refresh = True
                ' Any action not handled here falls back to the inherited handler.
                Case Else : MyBase.Action(Action)
            End Select
        Catch erreur As System.Exception ' Error Trap : Action
            ' Errors are stored rather than shown, so the caller decides how to report them.
            glErreurDansAction = Err.Number : gsErreurDansAction = Err.Description
        End Try
    End Sub
    '-------------------------------------------------------------------- PV -----------
    ' Procedure      : Z_FormLoad .. , externe à la classe
    '-----------------------------------------------------------------------------------
    ' Description    :
    '
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub Z_FormLoad()
        ' recherche des info de la source
        Try
            '       remplir la variable private
            mbRempDonn = True
            ' Read before K_Form_Load, because Z_InitOnglets uses this flag to choose the ranking
            ' tab's column widths and visibility.
            mbBuchholz = (db_Select(Me.Branche, "select BUCHHOLZ from CONCOU where ID=" & gtConcours(Me.Branche).sID) = "O")
            '       initialiser le formulaire
            If Not K_Form_Load(Me.Branche) Then Exit Sub
            ' The remaining setup is skipped when the descriptor asks for the form to be unloaded.
            If Not DescG.UnloadMe Then
                ' The generic management and navigation buttons are hidden, so this screen is
                ' driven by its own buttons.
                W_EtatBtn(Me.Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                W_EtatBtn(Me.Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
                ' The finished flag is reloaded from CONCOU.TERM on every load, so gtConcours
                ' matches the database before EtatCtlConcours runs.
                gtConcours(Me.Branche).bTerm = db_Select(Me.Branche, "select TERM from CONCOU where ID=" & gtConcours(Me.Branche).sID) = "O"
                EtatCtlConcours()
                ' The screen starts in match-creation mode rather than list mode; see
                ' chkListeMatchs_CheckedChanged for the button caption.
                chkListeMatchs.Checked = False
            End If

            'indiquer dans la classe de base que le formulaire est chargé
            mbUnloaded = False
        Catch erreur As System.Exception ' Error Trap : Z_FormLoad
            ErrEmpile(NOM_MODULE, "Z_FormLoad", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV -----------
    ' Procedure      : Z_InitChamps .. , externe à la classe
    '-----------------------------------------------------------------------------------
    ' Description    :
    '                  les champs principaux de l'ecran
    '                  les champs annexes (non contigus spécifiques à une mini-gene)
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitChamps()
        Try
            ' A new dictionary drops the fields of any previous screen. Entries are keyed by
            ' CETag, so each tag may be added only once.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran) 'effacer les infos de la mini-gene précédente
            Dim oChamp As T_ChampsEcran
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblConc"
                ' The only field bound to a database column. It takes "$$" as its default, the
                ' token the other queries in this class use where the competition ID goes.
                .ChampBase = "ID_CONCOURS"
                .Requete = "" : .ValeurDefaut = "$$"
                .Obligatoire = False
                .EnSelection = True : .EnCreation = True : .EnModification = True 'le traitement est automatique
                .Ctl = lblConc
                ChampsEcran.Add(.CETag, oChamp)
            End With
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblDate" : .ChampBase = ""
                ' The date is formatted in SQL with MASQUE_DATE, so the label receives text ready
                ' to display.
                .Requete = String.Format("select format(DATECONC,'{0}') from CONCOU where ID=$$", MASQUE_DATE) : .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True : .EnCreation = False : .EnModification = False 'le traitement est automatique
                .Ctl = lblDate
                ChampsEcran.Add(.CETag, oChamp)
            End With
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblClub" : .ChampBase = ""
                .Requete = "select B.NOM from CLUBS B,CONCOU C where B.ID=C.ID_CLUB and C.ID=$$" : .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True : .EnCreation = False : .EnModification = False 'le traitement est automatique
                .Ctl = lblClub
                ChampsEcran.Add(.CETag, oChamp)
            End With
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblMiti" : .ChampBase = ""
                ' The query turns MITI into a display word ("Mitigé" or "Non mitigé") instead of
                ' returning the stored O/N value.
                .Requete = String.Format("select iif(MITI='O','{0}','{1}') from CONCOU where ID=$$", "Mitigé", "Non mitigé") : .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True : .EnCreation = False : .EnModification = False 'le traitement est automatique
                .Ctl = lblMiti
                ChampsEcran.Add(.CETag, oChamp)
            End With
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblCate" : .ChampBase = ""
                .Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_CATE and C.ID=$$" : .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True : .EnCreation = False : .EnModification = False 'le traitement est automatique
                .Ctl = lblCate
                ChampsEcran.Add(.CETag, oChamp)
            End With
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblGenr" : .ChampBase = ""
                .Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID=$$" : .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True : .EnCreation = False : .EnModification = False 'le traitement est automatique
                .Ctl = lblGenr
                ChampsEcran.Add(.CETag, oChamp)
            End With
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblType" : .ChampBase = ""
                .Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_TYPE and C.ID=$$" : .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True : .EnCreation = False : .EnModification = False 'le traitement est automatique
                .Ctl = lblType
                ChampsEcran.Add(.CETag, oChamp)
            End With
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblBase" : .ChampBase = ""
                ' A BASE of 0 comes back as an empty label. RemplCboNbQual prefixes lblBase.Text
                ' with "0", so an empty label reads as 0 there and no stored base is preselected.
                .Requete = "select iif(BASE=0,'',BASE) from CONCOU where ID=$$" : .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True : .EnCreation = False : .EnModification = False 'le traitement est automatique
                .Ctl = lblBase
                ChampsEcran.Add(.CETag, oChamp)
            End With
            oChamp = Nothing
            ' The field list is handed to the shared routine only after every entry has been
            ' added.
            ZX_InitChamps(Me.Branche, ChampsEcran)

        Catch erreur As System.Exception ' Error Trap : Z_InitChamps
            ErrEmpile(NOM_MODULE, "Z_InitChamps", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV -----------
    ' Procedure      : Z_InitTradChamps .. , externe à la classe
    '-----------------------------------------------------------------------------------
    ' Description    : Traduction des champs de classe dérivée
    '
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitTradChamps()
        ' Keyed by control Name, so each control may appear only once or Add throws.
        Dim TradChampsEcran As New Dictionary(Of String, T_TradChampsEcran)

        Try
            Dim oTrad As T_TradChampsEcran
            oTrad = New T_TradChampsEcran(btnTourFina) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(btnGestTerrains) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(fraConc) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(lbl_Cate) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(lbl_Type) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(lbl_Base) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(lbl_Genr) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(lbl_Club) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(lbl_Date) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(tabPage0) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(btnHist) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(btnCreerMatch) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(tabPage1) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(tabPage2) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(tabPage3) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(frmCallPrec) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(lblTour) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(btnClasPrec) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(fraTourFina) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(lbl_NbreQual) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(btnQualTourFina) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(btnProcTour) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(btnEquiDisq) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(fraDonn) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(btnInfoSystSuis) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            oTrad = New T_TradChampsEcran(chkListeMatchs) : TradChampsEcran.Add(oTrad.Ctl.Name, oTrad)
            ' The whole list is passed at once; the dictionary is dropped afterwards because only
            ' ZX_InitTradChamps uses it.
            ZX_InitTradChamps(Me, TradChampsEcran)
            TradChampsEcran = Nothing
        Catch erreur As System.Exception ' Error Trap : Z_InitTradChamps
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV -----------
    ' Procedure      : Z_InitOnglets .. , externe à la classe
    '-----------------------------------------------------------------------------------
    ' Description    : La collection est pré-initialisée, mais il manque les infos du fiche
    '                  =>
    '                    .Refresh = False
    '                    .Visible = True
    '                  =>
    '                    .NbLignes (indépendant, c'est le nombre courant de lignes visibles => pas d'init)
    '
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitOnglets()
        Try
            'ONGLET 0 ---------------------------------------------------------------
            Z_InitOnglets_Equipes()
            With DescG
                'ONGLET 1 ---------------------------------------------------------------
                With .Onglets(ID_ONGLMATC)
                    ' Eight labels, eight widths and eight Champs expressions line up one to one:
                    ' ID, round, terrain, two teams, two scores and time.
                    .Libelles = Trad(",Tour,Ter.,Equipe 1,Equipe 2,Score 1,Score 2,Heure")
                    .Tailles = "22,10,4,30,30,8,8,19"
                    'champs bd
                    .Champs = "Z.ID_CONCOURS,iif(Z.STAD=1,'1er',Z.STAD & 'ème'),"
                    .FromClause = "TIRSOR T,POUEQU PE,EQUIPE E1,EQUIPE E2"
                    ' When terrains are managed, the terrain number comes from a derived table SR
                    ' joined on the match ID and the terrain column is visible. Otherwise it is a
                    ' null column, hidden, and the team columns get the freed width.
                    If gtConcours(Branche).tTerrains.bTerrains Then
                        .TaillesVisu = "22,10,4,28,28,8,8,6" : .Visibles = "N,O,O,O,O,O,O,O"
                        .Champs = .Champs & "SR.NUMETERR"
                        ' SR lists every unscored 'S' match of the competition with the number of
                        ' the terrain row pointing at it, or null when no terrain is assigned.
                        .FromClause = .FromClause & ",(SELECT (SELECT T2.NUME from TERRAI T2 where T2.ID_MATC=Z2.ID and T2.ID_CONCOURS=$$) as NUMETERR,Z2.ID" & vbCrLf & _
                                "                                    from MATCHS Z2 where (Z2.SCOR1 is null or Z2.SCOR2 is null) and Z2.TYPE='S' and Z2.ID_CONCOURS=$$) as SR"
                        ' This prefix is only set in the terrain case; the generic condition below
                        ' is appended to it in both cases.
                        .WhereClause = "SR.ID=Z.ID and "
                    Else
                        .TaillesVisu = "22,10,4,30,30,8,8,6" : .Visibles = "N,O,N,O,O,O,O,O"
                        .Champs = .Champs & "null"
                    End If
                    .Champs = .Champs & ",E1.CHEFEQUI,E2.CHEFEQUI,Z.SCOR1,Z.SCOR2,format(Z.HEUR,'hh:nn')"
                    ' The WhereClause carries a whole UNION. The first select joins both teams, so
                    ' it only returns matches with two teams. The second select returns matches
                    ' whose ID_EQU2 is null, showing 'Office' as the opponent and null as the
                    ' terrain, and ends with Z.ID after the eight display columns.
                    .WhereClause = .WhereClause & "T.STAD=Z.STAD and T.TYPE=Z.TYPE and T.ID_EQUI=Z.ID_EQU1" & vbCrLf & _
                        "                                  and PE.ID_EQUI=E1.ID and (Z.SCOR1 is null or Z.SCOR2 is null)" & vbCrLf & _
                        "                                  and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and Z.TYPE='S'" & vbCrLf & _
                        "                                  and PE.ID_POUL=A.ID and A.ID=$" & vbCrLf & _
                        "                                  and E1.ID_CONCOURS=$$ and E2.ID_CONCOURS=$$ and Z.ID_CONCOURS=$$ and PE.ID_CONCOURS=$$" & vbCrLf & _
                        "                                 union" & vbCrLf & _
                        "                                  select Z.ID_CONCOURS,iif(Z.STAD=1,'1er',Z.STAD & 'ème'),null" & vbCrLf & _
                        "                                 ,E1.CHEFEQUI,'Office',Z.SCOR1,Z.SCOR2,format(Z.HEUR,'hh:nn'),Z.ID" & vbCrLf & _
                        "                                  from POULES A,MATCHS Z,TIRSOR T,POUEQU PE,EQUIPE E1" & vbCrLf & _
                        "                                  where T.STAD=Z.STAD and T.TYPE=Z.TYPE and T.ID_EQUI=Z.ID_EQU1" & vbCrLf & _
                        "                                  and PE.ID_EQUI=E1.ID and (Z.SCOR1 is null or Z.SCOR2 is null)" & vbCrLf & _
                        "                                  and E1.ID=Z.ID_EQU1 and Z.ID_EQU2 is null and Z.TYPE='S' and PE.ID_POUL=A.ID" & vbCrLf & _
                        "                                  and E1.ID_CONCOURS=$$ and Z.ID_CONCOURS=$$ and PE.ID_CONCOURS=$$"
                    'Regroupement
                    .OrderClause = "2,3,4"
                    ' Resolves to MATCHS, the second entry of TABLE_ONGLET.
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLMATC)
                    'designer
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", "¤lblConc¤", True, False)
                    Call ZX_InitFenetreS(.D) 'id_tour
                    Call ZX_InitFenetreS(.D) 'stad
                    Call ZX_InitFenetreS(.D) '´id_equi1
                    Call ZX_InitFenetreS(.D) 'id_equi2
                    ' Stored just before defining the column it names: scores are the sixth and
                    ' seventh columns, indexes 5 and 6.
                    Me.miColScor1 = 5
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR1") 'score1
                    Me.miColScor2 = 6
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR2") 'score2
                    Call ZX_InitFenetreS(.D) 'heur
                End With
                'ONGLET 2 ---------------------------------------------------------------
                With .Onglets(ID_ONGLMATF)
                    'attributs des champs
                    .Libelles = Trad(",Tour,,Equipe 1,Equipe 2,Score 1,Score 2") : .Tailles = "22,10,1,30,30,8,8" : .Visibles = "N,O,N,O,O,O,O"
                    'Données
                    .Champs = "Z.ID_CONCOURS,iif(Z.STAD=1,'1er',Z.STAD & 'ème'),'',E1.CHEFEQUI,E2.CHEFEQUI,Z.SCOR1,Z.SCOR2"
                    .FromClause = "POUEQU PE,EQUIPE E1,EQUIPE E2"
                    ' The union follows the same pattern as the pending tab, with 'Office' in
                    ' place of the missing second team, but it has no terrain or time column.
                    .WhereClause = "PE.ID_EQUI=E1.ID and Z.SCOR1 is not null and Z.SCOR2 is not null" & vbCrLf & _
                        "                               and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and Z.TYPE='S'" & vbCrLf & _
                        "                               and PE.ID_POUL=A.ID and A.ID=$" & vbCrLf & _
                        "                               union" & vbCrLf & _
                        "                               select Z.ID_CONCOURS,iif(Z.STAD=1,'1er',Z.STAD & 'ème'),'',E1.CHEFEQUI,'Office',Z.SCOR1,Z.SCOR2,Z.ID" & vbCrLf & _
                        "                               from POULES A,MATCHS Z,POUEQU PE,EQUIPE E1" & vbCrLf & _
                        "                               where PE.ID_EQUI=E1.ID and Z.SCOR1 is not null and Z.SCOR2 is not null" & vbCrLf & _
                        "                               and E1.ID=Z.ID_EQU1 and Z.ID_EQU2 is null and Z.TYPE='S' and PE.ID_POUL=A.ID" & vbCrLf & _
                        "                               and E1.ID_CONCOURS=$$ and Z.ID_CONCOURS=$$ and PE.ID_CONCOURS=$$"
                    'Regroupement
                    .OrderClause = "2,4"
                    ' Also MATCHS; the two match tabs differ only in their filters and columns.
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLMATF)
                    'designer
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", "¤lblConc¤", True, False) 'id_concours
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "", False, True) ' id_tour
                    Call ZX_InitFenetreS(.D) 'stad
                    Call ZX_InitFenetreS(.D) 'id_equi1
                    Call ZX_InitFenetreS(.D) 'id_equi2
                    ' The score columns sit at indexes 5 and 6 here too, matching miColScor1 and
                    ' miColScor2.
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT, "SCOR1", True) 'd-score1
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT, "SCOR2", True) 'd-score2
                End With
                'ONGLET 3 ---------------------------------------------------------------
                With .Onglets(ID_ONGLCLAS)
                    'attributs des champs
                    .Libelles = Trad("Equipe,Matchs,BH,BHr,Goal.,Tirage,DISQUALI")
                    ' With Buchholz the BH and BHr columns are shown and the team column is 27
                    ' wide; without it they are hidden and the team column widens to 32.
                    If Me.mbBuchholz Then
                        .Tailles = "27,5.5,3.5,3.5,4.5,5,1"
                        .Visibles = "O,O,O,O,O,O,N"
                    Else
                        .Tailles = "32,5.5,3.5,3.5,4.5,5,1"
                        .Visibles = "O,O,N,N,O,O,N"
                    End If
                    'valeurs des champs DANS L'AFFICHAGE
                    .Champs = "'','','','','','',''"
                    .FromClause = ""
                    .WhereClause = "1=2 and Z.ID=A.ID"
                    'Regroupement
                    .GroupByClause = "" : .OrderClause = ""
                    ' Resolves to EQUIPE.
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLCLAS)
                    'designer
                    Call ZX_InitFenetreS(.D) 'equipe
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT) 'matchs
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT) 'bh
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT) 'bhr
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT) 'GA
                    ' Only the draw column is tied to a database field, TIRASORTGROU.
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "TIRASORTGROU") 'Tirage
                    Call ZX_InitFenetreS(.D) 'DISQUALI
                End With
            End With
        Catch erreur As System.Exception ' Error Trap : Z_InitOnglets
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV -----------
    ' Procedure      : Z_InitOnglets_Equipes
    '-----------------------------------------------------------------------------------
    ' Description    : Onglet des équipes, avec une paire de colonnes par tour
    '
    '-----------------------------------------------------------------------------------
    Protected Sub Z_InitOnglets_Equipes()
        Try
            ' Prefixing "0" makes an empty result parse as 0; for example "" becomes "0" and "4"
            ' becomes "04", which is 4.
            Dim iNbTours As Integer = CInt("0" & db_Select(Branche, "select TOURSYSTSUIS from CONCOU where ID=" & gtConcours(Branche).sID))
            ' A missing or zero round count falls back to 5 rounds of columns.
            If iNbTours <= 0 Then iNbTours = 5
            With DescG.Onglets(ID_ONGLEQUI)
                .Libelles = Trad("Equipe,Club / Mitigé")
                .Tailles = "18,18"
                .Visibles = "O,O"
                ' A mixed team shows "Mitigé" followed by its canton from ASSCAN; any other team
                ' shows its club name.
                .Champs = String.Format("E.CHEFEQUI,iif(E.MITI='O','{0}'&(select ' '&C.CANT from ASSCAN C where C.ID=E.ID_CANT),(select C.NOM from CLUBS C where C.ID=E.ID_CLUB))", "Mitigé")
                ' These three fragments are glued around "G" or "P" and the round number to form
                ' count subqueries on V_MATCHS for one team and one round.
                Dim sSelCount As String = "select count(1) from V_MATCHS M where M.SCOR_G is not null and M.ID_EQUI_"
                Dim sWhere As String = "=Z.ID_EQUI and M.TYPE='S' and M.STAD="
                Dim sFin As String = " and M.ID_CONCOURS=$$)"
                ' Each round adds two columns: the draw number (blank when NUME is 0) and a result
                ' letter. With 5 rounds that gives 10 columns after team and club.
                For iTour As Integer = 1 To iNbTours
                    .Libelles = .Libelles & String.Format(",{0},{1}", Trad("Tir."), iTour)
                    .Tailles = .Tailles & ",4,4"
                    .Visibles = .Visibles & ",O,O"
                    ' The choose index is wins minus losses plus 2 for that round. One win and no
                    ' loss gives 3, which is 'G'. One loss gives 1, which is 'P'. No scored match
                    ' gives 2, which is blank. ColorSpreadGP then paints the 'P' cells red.
                    .Champs = .Champs & String.Format(",(select iif(T.NUME=0,'',T.NUME) from TIRSOR T where T.STAD={0} and T.TYPE='S' and T.ID_EQUI=E.ID and T.ID_CONCOURS=$$)" & vbCrLf & _
                        "                               ,choose(({1}G{2}{3}{4}-({5}P{6}{7}{8}+2,'P','','G')", iTour, sSelCount, sWhere, iTour, sFin, sSelCount, sWhere, iTour, sFin)
                Next
                ' ID and DISQUALI are added after the round columns and hidden. The
                ' disqualification flag is what ColorDisquali reads for this tab.
                .Libelles = .Libelles & ",ID,DISQUALI"
                .Tailles = .Tailles & ",12,1"
                .TaillesVisu = ""
                .Visibles = .Visibles & ",N,N"
                .Champs = .Champs & ",E.ID,E.DISQUALI"
                .FromClause = "EQUIPE E"
                ' The competition ID is put into the text directly here, whereas the other tabs
                ' use the $$ token.
                .WhereClause = String.Format("E.ID=Z.ID_EQUI and E.ID_CONCOURS={0} and Z.ID_POUL=A.ID", gtConcours(Branche).sID)
                ' Teams are listed by player name, the same order used for navigation in
                ' btnOngletAfficher_Click.
                .OrderClause = "E.NOM_JOUE"
                .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLEQUI)
                ' The teams tab is consultation only and gets no design button; teams are opened
                ' in their own window instead.
                .EnConsultationSeule = True
                .DontDoDesignButton = True
            End With
        Catch erreur As System.Exception ' Error Trap : Z_InitOnglets_Equipes
            ErrEmpile(NOM_MODULE, "Z_InitOnglets_Equipes", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV -----------
    ' Procedure      : Z_InitConsultation .. , externe à la classe
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitConsultation()
        Try
            ' The qualification combo is filled here, and btnGestTerrains is only usable when the
            ' competition manages terrains.
            ZX_InitConsultation(Branche, ChampsEcran)
            RemplCboNbQual()
            btnGestTerrains.Enabled = gtConcours(Branche).tTerrains.bTerrains
        Catch erreur As System.Exception ' Error Trap : Z_InitConsultation
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV -----------
    ' Procedure      : Z_ChargerEcran .. , externe à la classe
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub Z_ChargerEcran()
        Try
            ' The round combo is refilled on every screen load so it matches TOURSYSTSUIS.
            ZX_ChargerEcran(Branche, ChampsEcran)
            NbreTours()
        Catch erreur As System.Exception ' Error Trap : Z_ChargerEcran
            ' On failure the form is forced back to consultation mode and the running action is
            ' ended before the error is stacked, so the screen is not left busy.
            DescG.Mode = E_Mode.MODE_CONSULTATION
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "Z_ChargerEcran", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV -----------
    ' Procedure      : Z_SS_Update .. , externe à la classe
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub Z_SS_Update(ByVal DescOnglet As T_ContexteOnglet)
        Try
            ' The generic update runs first. Only on the pending-matches tab does the extra update
            ' run, with the edited row's ID.
            W_SS_Update(Branche, DescOnglet)
            If DescG.OngletCourant = ID_ONGLMATC Then FBOULE15_Z_SS_Update(Branche, DescOnglet.ID)
        Catch erreur As System.Exception ' Error Trap : Z_SS_Update
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Update", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV -----------
    ' Procedure      : Z_SS_Delete .. , externe à la classe
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub Z_SS_Delete(ByVal DescOnglet As T_ContexteOnglet)
        Try
            ' On the pending tab, DeleteMatchLettreTerrain runs first. If it leaves DescG.Etat
            ' false, the generic delete is skipped.
            If DescG.OngletCourant = ID_ONGLMATC Then
                DeleteMatchLettreTerrain(Branche, DescOnglet.ID, gtConcours(Branche).tTerrains.bTerrains)
                If Not DescG.Etat Then Exit Sub
            End If
            W_SS_Delete(Branche, DescOnglet)
        Catch erreur As System.Exception ' Error Trap : Z_SS_Delete
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Delete", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV -----------
    ' Procedure      : Z_SS_Controle .. , externe à la classe
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub Z_SS_Controle()
        Try
            ' Scores are checked only on the two match tabs, using the shared column indexes 5 and
            ' 6.
            If DescG.OngletCourant = ID_ONGLMATC Or DescG.OngletCourant = ID_ONGLMATF Then
                ControleScores(Branche, GetSprdOnglet(Branche, DescG.OngletCourant), miColScor1, miColScor2)
            End If
        Catch erreur As System.Exception ' Error Trap : Z_SS_Controle
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Controle", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV -----------
    ' Procedure      : Z_OngletCharger .. , externe à la classe
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub Z_OngletCharger()
        Try
            ' Both Refresh flags are read before ZX_OngletCharger, so the steps below follow the
            ' flags as they stood when the load began.
            W_ActionEnCours()
            Dim bRefreshEqui As Boolean = DescG.Onglets(ID_ONGLEQUI).Refresh
            Dim bRefreshClas As Boolean = DescG.Onglets(ID_ONGLCLAS).Refresh
            ' A failed load marks the state as failed and leaves before any colouring or the
            ' closing W_TerminerAction.
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
                Exit Sub
            End If
            ' After a real reload of the teams tab, the G/P colours are reapplied and its display
            ' button is shown, with a translated caption when translation is on.
            If DescG.OngletCourant = ID_ONGLEQUI And bRefreshEqui Then
                ColorSpreadGP()
                GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = True
                If InfoMG.Traduction Then
                    GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Text = Trad("Afficher...")
                End If
            End If
            ' Selecting index 0 means the latest round, because NbreTours lists rounds from
            ' highest to lowest. The ranking is then rebuilt into the sheet for that round.
            If DescG.OngletCourant = ID_ONGLCLAS And bRefreshClas Then
                cboClasPrec.SelectedIndex = 0
                FBOULE15_Classement(Branche, True, cboClasPrec.Items.Item(cboClasPrec.SelectedIndex).ToString(), GetSprdOnglet(Branche, ID_ONGLCLAS))
            End If
            ' Runs once per form load, the first time the ranking tab is shown, then clears the
            ' flag.
            If mbRempDonn AndAlso DescG.OngletCourant = ID_ONGLCLAS Then
                RempDonn(Branche, htmDonn, 0)
                mbRempDonn = False
            End If
            ' The match and ranking tabs get alternating row colours; the teams tab uses
            ' ColorSpreadGP instead.
            If DescG.OngletCourant = ID_ONGLMATC Or DescG.OngletCourant = ID_ONGLMATF Or DescG.OngletCourant = ID_ONGLCLAS Then
                ColorSpread()
            End If
            W_TerminerAction()
        Catch erreur As System.Exception ' Error Trap : Z_OngletCharger
            ' Any failure marks the current tab for reload so the next visit retries the load.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "Z_OngletCharger", erreur)
        End Try
    End Sub

    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            ' Cancelling the Selecting event keeps the user on the current tab when the target tab
            ' cannot be loaded.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then e.Cancel = True
        Catch erreur As System.Exception ' Error Trap
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", erreur)
        End Try
    End Sub

    Private Sub btnOngletAfficher_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOngletAfficher0.Click
        Try
            ' Stops before opening anything when the form check fails.
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Exit Sub
            If DescG.OngletCourant = ID_ONGLEQUI Then
                ' Opens the team window for the team of the current row, read from the tab's base
                ' table, with navigation over the teams of the same group ordered by player name.
                EmpileFenetre(Branche, "FBOULE02", E_Mode.MODE_CONSULTATION, _
                    db_Select(Branche, String.Format("select ID_EQUI from \Z where ID={0}", W_GetCurrentOngletID(Branche))), _
                    "select E.ID from EQUIPE E,POUEQU PE", _
                    String.Format("E.ID=PE.ID_EQUI and PE.ID_POUL=$ and PE.ID_CONCOURS={0} order by E.NOM_JOUE", gtConcours(Branche).sID), True)
            End If
        Catch erreur As System.Exception ' Error Trap
            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", erreur)
        End Try
    End Sub

    ''' <summary>
    ''' The three modify buttons share one handler, which passes the current tab index.
    ''' </summary>
    Private Sub btnOngletModifier1_Click() Handles btnOngletModifier1.Click, btnOngletModifier2.Click, btnOngletModifier3.Click
        Try
            btnOngletModifierClick(DescG.OngletCourant)
        Catch erreur As System.Exception ' Error Trap
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV --------------
    ' Procedure      : btnOngletModifierClick .. , externe à la classe
    '---------------------------------------------------------------------------------------
    ' Description    : Démarrer ou terminer la modification du spread
    '
    '---------------------------------------------------------------------------------------
    Protected Overrides Sub btnOngletModifierClick(ByVal Index As Integer)
        ' Stays 0 unless edit mode is being ended on the pending-matches tab. A value of 0 or more
        ' later asks _btnOngletModifierClick to check whether the pending list became empty.
        Dim iNbLign As Integer = 0
        Try
            ' In consultation mode the click starts editing, so the tab is reloaded first. The
            ' ranking tab then records its sheet row count in NbLignes, because its query returns
            ' no rows.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                K_Onglet_Charger(Branche, Index)
                If Index = ID_ONGLCLAS Then
                    DescG.Onglets(ID_ONGLCLAS).NbLignes = GetSprdOnglet(Branche, ID_ONGLCLAS).ActiveSheet.RowCount
                End If
            ElseIf Index = ID_ONGLMATC Then
                ' When editing ends on the pending tab, the last data row is noted before the
                ' save. It is -1 when the sheet was already empty.
                iNbLign = GetSprdOnglet(Branche, ID_ONGLMATC).ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            End If
            ' After a successful K_Onglet_Modifier, being back in consultation means the edit was
            ' saved. Otherwise editing has just started and the other action buttons are disabled
            ' for its duration.
            If K_Onglet_Modifier(Branche, Index, ChampsEcran) Then
                If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                    _btnOngletModifierClick(Index, iNbLign)
                Else
                    btnGestTerrains.Enabled = False
                    btnQualTourFina.Enabled = False : btnClasPrec.Enabled = False : btnTourFina.Enabled = False : btnEquiDisq.Enabled = False : btnProcTour.Enabled = False
                End If
            End If
        Catch erreur As System.Exception ' Error Trap
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick", erreur)
        End Try
    End Sub
    '-------------------------------------------------------------------- PV --------------
    ' Procedure      : _btnOngletModifierClick .. à la classe
    '---------------------------------------------------------------------------------------
    ' Description    : Fin de l'action de modification du spread
    '
    '---------------------------------------------------------------------------------------
    Private Overloads Sub _btnOngletModifierClick(ByVal Index As Integer, ByVal iNbLign As Integer)
        ' Only on the pending tab and only if it had data before the save. For example, 3 before
        ' and -1 after means every pending match got its scores, so FBOULE15_GrouTerm is called.
        If Index = 1 AndAlso iNbLign >= 0 Then
            iNbLign = GetSprdOnglet(Branche, Index).ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            If iNbLign = -1 Then FBOULE15_GrouTerm(Branche)
        End If
        '       Refresh
        Me.DescG.Onglets(1).Refresh = True
        Me.DescG.Onglets(2).Refresh = True
        Me.DescG.Onglets(0).Refresh = True
        Me.DescG.Onglets(3).Refresh = True
        ZX_ChargerCombo(Branche, Me.ChampsEcran)
        'Contrôle des autres onglets
        btnGestTerrains.Enabled = gtConcours(Me.Branche).tTerrains.bTerrains
        btnQualTourFina.Enabled = True : btnClasPrec.Enabled = True : btnTourFina.Enabled = True : btnEquiDisq.Enabled = True : btnProcTour.Enabled = True
        EtatCtlConcours()

        ' Recolours whichever tab is current, since its rows may have changed.
        ColorSpread() 'coloration des cases du spread des scores du classement ou des matchs

    End Sub

    Private Sub btnOngletAnnuler_Click() Handles btnOngletAnnuler1.Click, btnOngletAnnuler2.Click, btnOngletAnnuler3.Click
        Try
            ' After cancelling, focus goes back to the qualification combo when the ranking tab is
            ' current, and the buttons disabled during editing are restored as after a save.
            K_Onglet_Annuler(Branche, DescG.OngletCourant)
            If DescG.OngletCourant = ID_ONGLCLAS Then W_ActiveControl(cboNbQual, True)
            btnGestTerrains.Enabled = gtConcours(Branche).tTerrains.bTerrains
            btnQualTourFina.Enabled = True : btnClasPrec.Enabled = True : btnTourFina.Enabled = True : btnEquiDisq.Enabled = True : btnProcTour.Enabled = True
            EtatCtlConcours()
            ColorSpread()
        Catch erreur As System.Exception ' Error Trap
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", erreur)
        End Try
    End Sub

    Private Sub sprdOnglet_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles sprdOnglet1.KeyDown, sprdOnglet2.KeyDown, sprdOnglet3.KeyDown
        Try
            ' Keys are handled only while a tab is being edited.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub
            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)
            ' On the played-matches tab, Delete also clears the scores in the selected cells,
            ' using the shared score column indexes.
            If DescG.OngletCourant = ID_ONGLMATF AndAlso e.KeyCode = Keys.Delete Then
                Dim oSheet As SheetView = GetSprdOnglet(Branche, ID_ONGLMATF).ActiveSheet
                DeleteScoreMatchsJoues(oSheet, oSheet.GetSelections(), miColScor1, miColScor2)
            End If
        Catch erreur As System.Exception ' Error Trap
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", erreur)
        End Try
    End Sub

    Private Sub sprdOnglet_CellDoubleClick() Handles sprdOnglet1.CellDoubleClick
        Try
            ' A double click in consultation on the pending tab opens score entry. The value 1
            ' passed afterwards makes _btnOngletModifierClick check whether the pending list
            ' emptied.
            If DescG.OngletCourant = ID_ONGLMATC AndAlso DescG.Mode = E_Mode.MODE_CONSULTATION AndAlso SaisieScoreMatch(Branche, DescG.CodeOuti, miColScor1, miColScor2) Then
                _btnOngletModifierClick(DescG.OngletCourant, 1)
            End If
        Catch erreur As System.Exception ' Error Trap
            ' A failure marks the tab for reload.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", erreur)
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------------
    '
    '                                   PROCEDURES PERSONNALISEES
    '
    '--------------------------------------------------------------------------------------------------
    Private Sub btnClasPrec_Click() Handles btnClasPrec.Click
        Try
            ' 06/09/2006
            Call W_ActionEnCours()
            ' The ranking is rebuilt for the round chosen in the combo, with False where
            ' Z_OngletCharger passes True.
            Call FBOULE15_Classement(Me.Branche, False, cboClasPrec.Items.Item(cboClasPrec.SelectedIndex).ToString(), GetSprdOnglet(Me.Branche, ID_ONGLCLAS)) '27/09/2006
            ColorSpread()
            ' 06/09/2006
            cboClasPrec.Focus()
            ' 20061016
            Me.btnQualTourFina.Enabled = (cboClasPrec.SelectedIndex = 0)
            Me.btnOngletModifier3.Enabled = (cboClasPrec.SelectedIndex = 0)
            Call W_TerminerAction()
        Catch erreur As System.Exception ' Error Trap
            ' The action is ended in the error path as well, so the screen does not stay busy.
            Call W_TerminerAction()
            ErrAffiche(NOM_MODULE, "btnClasPrec_Click", erreur)
        End Try
    End Sub

    Private Sub btnEquiDisq_Click(sender As Object, e As EventArgs) Handles btnEquiDisq.Click
        ' Opens the disqualification window for this competition only when the form check
        ' succeeds.
        If Not Z_FenetreControler() Then Return
        EmpileFenetre(Me.Branche, "FBOULE16", E_Mode.MODE_CONSULTATION, gtConcours(Me.Branche).sID, "select ID from CONCOU", "ID=" & gtConcours(Me.Branche).sID, True)
    End Sub

    Private Sub btnGestTerrains_Click() Handles btnGestTerrains.Click
        ' The button passes False, the question-box action True.
        TerrainAfficher(Me.Branche, False)
    End Sub

    Private Sub btnHist_Click() Handles btnHist.Click
        Try
            'DescG.Tag : "1,1er tour,2,2ème tour,3,3ème tour..."
            With cboClasPrec.Items
                For i As Integer = 1 To .Count
                    If i = 1 Then
                        ' The first pass overwrites the tag, so nothing from an earlier click
                        ' remains. For 3 rounds the result is "1,1er tour,2,2ème tour,3,3ème tour"
                        ' after translation.
                        DescG.Tag = "1," & Trad("1er tour")
                    Else
                        ' The round number replaces the [X] marker in the translated label.
                        DescG.Tag &= "," & i & "," & Trad("[X]ème tour").Replace("[X]", i.ToString)
                    End If
                Next
                ' The history window is opened after the tag is set, so the tag is ready when the
                ' window opens.
                EmpileFenetre(Me.Branche, "FBOULE11", E_Mode.MODE_CONSULTATION, gtConcours(Me.Branche).sID, "Select $ from DUAL", "", True)
            End With
        Catch erreur As System.Exception ' Error Trap
            ErrAffiche(NOM_MODULE, "btnHist_Click", erreur)
        End Try
    End Sub

    Private Sub btnInfoSystSuis_Click() Handles btnInfoSystSuis.Click
        ' Shows application message 176 as information.
        ErrBox(ErrApp(176), E_IconErreur.ICON_INFORMATION, 160)
    End Sub

    Private Sub btnQualTourFina_Click() Handles btnQualTourFina.Click
        'ajoute en tours finaux les équipes non disqualifiées n'ayant pas perdu de match
        Try
            'lancer le menu popup contextuel
            PopupM = Nothing
            ' The popup has one entry, keyed "systtenn". Choosing it comes back through Action's
            ' POPUP_MENU case to PopupMenuQualif, which reads that key.
            PopupM = New Dictionary(Of Integer, T_PopupMenu) From {{0, New T_PopupMenu(Me.Branche, Trad("Système tennis"), "systtenn")}}
            MenuPopup()
        Catch erreur As System.Exception ' Error Trap
            ErrAffiche(NOM_MODULE, "btnQualTourFina_Click", erreur)
        End Try
    End Sub

    ''' <summary>
    ''' Qualifies the top non-disqualified teams of the displayed ranking. The function checks for a
    ''' tie at the cut, rewrites the qualified flags and final-round draws in the database, commits,
    ''' draws numbers, and optionally switches on automatic draws.
    ''' </summary>
    Private Sub QualTourFina(bSystTenn As Boolean)
        'qualifier les premières équipes non disqualifiées du classement
        Dim tClass As New Dictionary(Of Integer, T_CLASSEMENT)
        Try
            Dim iPosit As Integer = 0
            Dim iCurRow As Integer = 0
            ' The chosen number of qualifiers comes from the combo filled by RemplCboNbQual,
            ' always a power of two.
            Dim iNbMaxQual As Integer = CInt(cboNbQual.SelectedItem)
            Dim sID_equiQual As String
            Dim sID_equiPerd As String
            Dim iNombEqui As Integer
            Dim oSheet As SheetView = GetSprdOnglet(Me.Branche, ID_ONGLCLAS).ActiveSheet
                With oSheet
                    iNombEqui = .RowCount
                    ' Up to twice the number of qualifiers is gathered, so the teams just below
                    ' the cut can go to the losers list. Rows are read in sheet order, which is
                    ' ranking order.
                    While iPosit < (iNbMaxQual * 2) And iCurRow < iNombEqui
                        ' Only rows whose DISQUALI column is "N" are kept. For example, with 4
                        ' qualifiers and row 2 disqualified, rows 0, 1, 3, 4, 5, 6, 7 and 8 become
                        ' positions 0 to 7.
                        If .GetText(iCurRow, 6) = "N" Then
                            tClass.Add(iPosit, New T_CLASSEMENT With {
                                       .sEqui = oSheet.GetText(iCurRow, 0),
                                       .iMG = CInt(oSheet.GetText(iCurRow, 1)),
                                       .iBH = CInt(Val(oSheet.GetText(iCurRow, 2))),
                                       .iBHr = CInt(Val(oSheet.GetText(iCurRow, 3))),
                                       .iGA = CInt(Val(oSheet.GetText(iCurRow, 4))),
                                       .iTira = CInt(Val(oSheet.GetText(iCurRow, 5))),
                                       .sID = db_FormatID(oSheet.GetText(iCurRow, 7))
                                       })
                            iPosit += 1
                        End If
                        iCurRow += 1
                    End While
                    ' A tie means the first team below the cut equals the last qualified team on
                    ' matches, BH, BHr, goal average and draw. For 4 qualifiers, positions 3 and 4
                    ' are compared. On a tie a message names the last qualified team and nothing
                    ' is written to the database.
                    If iNbMaxQual < tClass.Count AndAlso _
                          tClass(iNbMaxQual - 1).iMG = tClass(iNbMaxQual).iMG AndAlso _
                          tClass(iNbMaxQual - 1).iBH = tClass(iNbMaxQual).iBH AndAlso _
                          tClass(iNbMaxQual - 1).iBHr = tClass(iNbMaxQual).iBHr AndAlso _
                          tClass(iNbMaxQual - 1).iGA = tClass(iNbMaxQual).iGA AndAlso _
                          tClass(iNbMaxQual - 1).iTira = tClass(iNbMaxQual).iTira Then
                        ErrBox(ErrApp(261, "", tClass(iNbMaxQual - 1).sEqui), E_IconErreur.ICON_EXCLAMATION)
                        Exit Sub
                    End If
                End With
            ' Both ID lists start with a formatted -1, so the IN lists below are never empty.
            sID_equiQual = db_FormatID("-1")
            ' Positions below the smaller of the cut and the count are qualified. The loop leaves
            ' iPosit at that bound, so the losers loop starts where it stopped. With 8 teams and 4
            ' qualifiers, positions 0–3 qualify and 4–7 lose.
            For iPosit = 0 To Math.Min(iNbMaxQual, tClass.Count) - 1
                sID_equiQual &= ("," & tClass.Item(iPosit).sID)
            Next iPosit
            sID_equiPerd = db_FormatID("-1")
            While iPosit < tClass.Count
                sID_equiPerd &= ("," & tClass.Item(iPosit).sID)
                iPosit += 1
            End While

            ' The cut is stored as BASEGROU, and the final-round draws of types C and F are
            ' cleared before the new flags are written.
            db_Exec(Me.Branche, "update CONCOU set BASEGROU=" & iNbMaxQual & ",CADROFFIMIN=1 where ID=" & gtConcours(Me.Branche).sID)
            db_Exec(Me.Branche, "delete from TIRSOR where TYPE in ('C','F') and ID_CONCOURS=" & gtConcours(Me.Branche).sID)
            ' Every team outside the qualified list is set to N first, then the qualified list to
            ' O, so earlier qualifications do not linger.
            db_Exec(Me.Branche, "update EQUIPE set QUAL='N' where ID not in (" & sID_equiQual & ") and ID_CONCOURS=" & gtConcours(Me.Branche).sID)
            db_Exec(Me.Branche, "update EQUIPE set QUAL='O' where ID in (" & sID_equiQual & ") and ID_CONCOURS=" & gtConcours(Me.Branche).sID)
            RecupPerdants(Me.Branche, sID_equiQual, sID_equiPerd)
            RempDonn(Me.Branche, Me.htmDonn, 0, True)
            ' The commit comes after the losers are recovered and the data panel is refreshed, and
            ' before numbers are drawn for the final rounds.
            db_Commit(Me.Branche)
            TirageNumeTennis(Me.Branche, False) 'false : n'efface pas
            '------------- Update ----
            If bSystTenn Then
                db_Exec(Me.Branche, "update CONCOU set TIRAAUTO=-1 where ID=" & gtConcours(Me.Branche).sID & " and TIRAAUTO<>-1")
                gtConcours(Me.Branche).iTiraAuto = -1
                db_Commit(Me.Branche)
                RempDonn(Me.Branche, Me.htmDonn, 0)
            End If
            '
            EtatCtlConcours()

        Catch erreur As System.Exception ' Error Trap
            ' The error entry includes the bSystTenn argument.
            ErrEmpile(NOM_MODULE, $"QualTourFina({bSystTenn})", erreur)
        Finally
            ' The list is cleared on every exit path, including the tie exit.
            tClass.Clear() : tClass = Nothing
        End Try
    End Sub

    Private Sub cboClasPrec_GotFocus() Handles cboClasPrec.GotFocus
        ' While the round combo has focus, Enter triggers btnClasPrec; the default button is
        ' removed again when focus leaves.
        AcceptButton = btnClasPrec
    End Sub

    Private Sub cboClasPrec_LostFocus() Handles cboClasPrec.LostFocus
        AcceptButton = Nothing
    End Sub

    Private Sub btnTourFina_Click() Handles btnTourFina.Click
        Try
            ' Opens the final-rounds window with the ID taken from the branch's descriptor at
            ' index 1.
            EmpileFenetre(Me.Branche, "FBOULE04", E_Mode.MODE_CONSULTATION, fDescG(Me.Branche, 1).ID, "select $$ from DUAL", "", True)
        Catch erreur As System.Exception ' Error Trap
            ErrAffiche(NOM_MODULE, "btnTourFina_Click", erreur)
        End Try
    End Sub

    Private Sub btnCreerMatch_Click() Handles btnCreerMatch.Click
        ' A True result from W_ActionEnCours stops the handler before any work.
        If W_ActionEnCours() Then Exit Sub
        Try
            ' In list mode the next matches are listed rather than created, and the box is then
            ' unchecked, which restores the creation caption.
            If chkListeMatchs.Checked Then
                ListMatchInit()
                FBOULE15_btnCreerMatch(Me.Branche, True)
                ListMatchDisplay()
                chkListeMatchs.Checked = False
            Else
                FBOULE15_btnCreerMatch(Me.Branche, False)
            End If
            ' W_TerminerAction runs in both the normal and the error path.
            Call W_TerminerAction()
        Catch erreur As System.Exception
            W_TerminerAction()
            ErrAffiche(NOM_MODULE, "btnCreerMatch_Click", erreur)
        End Try
    End Sub

    Private Sub cboNbQual_GotFocus() Handles cboNbQual.GotFocus
        ' While the qualifier combo has focus, Enter triggers the qualify button.
        AcceptButton = btnQualTourFina
    End Sub

    Private Sub cboNbQual_LostFocus() Handles cboNbQual.LostFocus
        AcceptButton = Nothing
    End Sub

    ''' <summary>
    ''' Qualification stays enabled only while the competition has no final-round match of type C or
    ''' F.
    ''' </summary>
    Private Sub EtatCtlConcours()
        'enable btn choisir nbre qual : si pas de tour fina
        Dim iNbreMatchTF As Integer = db_SelectCount(Branche, "MATCHS where TYPE in ('C','F') and ID_CONCOURS=" & gtConcours(Branche).sID)

        btnQualTourFina.Enabled = (iNbreMatchTF = 0)
    End Sub

    ''' <summary>
    ''' Colours the teams tab: result columns in olive green, 'P' cells in red, and disqualified
    ''' teams' names in red.
    ''' </summary>
    Private Sub ColorSpreadGP()
        Dim pSprd As FpSpread = GetSprdOnglet(Branche, ID_ONGLEQUI) : pSprd.SuspendLayout()
        Dim oSheet As SheetView = pSprd.ActiveSheet
            With oSheet
                Dim iRow As Integer, iRowSiz As Integer = .RowCount - 1, iColSiz As Integer = .ColumnCount, iCol As Integer
                ' Result columns are at 3, 5, 7, … up to ColumnCount-3, stepping over the draw
                ' columns between them.
                For iCol = 3 To iColSiz - 3 Step 2
                    .Columns(iCol).ForeColor = System.Drawing.Color.DarkOliveGreen
                    For iRow = 0 To iRowSiz
                        If .GetText(iRow, iCol) = "P" Then .Cells(iRow, iCol).ForeColor = System.Drawing.Color.Red
                    Next iRow
                Next iCol
                ' ColumnCount-2 is passed as the column holding the disqualification flag.
                ColorDisquali(iRowSiz, iColSiz - 2)
            End With
        ' Layout is suspended for the whole recolouring and resumed once, so the grid repaints
        ' only once.
        pSprd.ResumeLayout()
        pSprd = Nothing
    End Sub

    ''' <summary>
    ''' Alternates row background each time the value in column 1 changes. On the match tabs that
    ''' value is the round label, read with Val, so '2ème' gives 2. On the ranking tab it is the
    ''' match count.
    ''' </summary>
    Private Sub ColorSpread()
        ' alterner la couleur des lignes à chaque changement de tour
        Dim bCouleurPap As Boolean = False
        Dim pSprd As FpSpread = GetSprdOnglet(Branche, DescG.OngletCourant) : pSprd.SuspendLayout()
        Dim oSheet As SheetView = pSprd.ActiveSheet
            With oSheet
                Dim iNbLign As Integer = .RowCount
                If iNbLign > 0 Then
                    ' Tab 0 keeps its own colours from ColorSpreadGP and gets no alternation.
                    If DescG.OngletCourant <> 0 Then
                        ' Grouping starts from the first row's value, so the first group keeps the
                        ' window colour. For example, rounds 1, 1, 2, 2, 3 give white, white,
                        ' papaya, papaya, white.
                        Dim iGrouOld As Integer = CInt(Val(.GetText(0, 1))), iGrouN As Integer
                        For i As Integer = 0 To iNbLign - 1
                            iGrouN = CInt(Val(.GetText(i, 1)))
                            If iGrouN <> iGrouOld Then
                                iGrouOld = iGrouN
                                bCouleurPap = Not (bCouleurPap)
                            End If
                            If bCouleurPap Then
                                .Rows(i).BackColor = System.Drawing.Color.PapayaWhip
                            Else
                                .Rows(i).BackColor = System.Drawing.SystemColors.Window
                            End If
                        Next i
                    End If
                    ' The teams and ranking tabs also mark disqualified teams, using the
                    ' second-to-last sheet column as the flag.
                    If DescG.OngletCourant = 0 Or DescG.OngletCourant = 3 Then
                        ColorDisquali(iNbLign - 1, .ColumnCount - 2)
                    End If
                End If
            End With
        pSprd.ResumeLayout()
        pSprd = Nothing
    End Sub

    ''' <summary>
    ''' Paints column 0 red on every row whose flag column holds "O". iRowCnt is the last row index,
    ''' inclusive, not a count.
    ''' </summary>
    Private Sub ColorDisquali(ByVal iRowCnt As Integer, ByVal iColDisquali As Integer)
        ' Works on the current tab's sheet, so callers must have the tab they colour selected.
        Dim oSheet As SheetView = GetSprdOnglet(Me.Branche, DescG.OngletCourant).ActiveSheet
            With oSheet
                For iRow As Integer = 0 To iRowCnt
                    If .GetText(iRow, iColDisquali) = "O" Then .Cells(iRow, 0).ForeColor = System.Drawing.Color.Red
                Next iRow
            End With
    End Sub

    Private Sub btnProcTour_Click() Handles btnProcTour.Click
        Try
            ' The action is ended in both paths so the screen does not stay busy.
            Call W_ActionEnCours()
            Call FBOULE15_ProcTour(Me.Branche) '10/11
            Call W_TerminerAction()
        Catch erreur As System.Exception
            W_TerminerAction()

            ErrAffiche(NOM_MODULE, "btnProcTour_Click", erreur)
        End Try
    End Sub

    'ajoute un tour au système suisse et reconstruit l'onglet des équipes
    Private Sub AddTour()
        ' Adds a round by storing max(STAD)+1 of the 'S' matches as TOURSYSTSUIS. It then rebuilds
        ' the teams tab columns for the new count while keeping the ranking shown.
        Try
            Dim sID_tourSuiv As String = ""
            'calculer le STAD du prochain tour (+1)

            sID_tourSuiv = db_Select(Me.Branche, "select max(STAD)+1 from MATCHS where TYPE='S' and ID_CONCOURS=" & gtConcours(Me.Branche).sID)
            db_Exec(Me.Branche, "update CONCOU set TOURSYSTSUIS=" & sID_tourSuiv & " where ID=" & gtConcours(Me.Branche).sID)

            ' Refills the round combo from the new count before the tabs are rebuilt.
            Call NbreTours() 'pour mettre à jour la L-STAD
            With GetSprdOnglet(Me.Branche, ID_ONGLCLAS) : .SuspendLayout()
                Dim oSheet As SheetView = .ActiveSheet
                    With oSheet
                        Dim iNbLign As Integer = .RowCount, iNbCol As Integer = .ColumnCount
                        ' The ranking sheet's contents are copied out before the spreads are
                        ' redesigned and written back afterwards, with their row count and cell
                        ' type, so the ranking shown is kept.
                        Dim oItems(,) As Object = .GetArray(0, 0, iNbLign, iNbCol)
                        ' Clearing the column descriptions lets Z_InitOnglets_Equipes and
                        ' ZX_DesignSpread rebuild the teams tab with one more pair of round
                        ' columns.
                        DescG.Onglets(ID_ONGLEQUI).D.DescChamps = Nothing
                        Call Z_InitOnglets_Equipes()
                        Call ZX_DesignSpread(Branche)
                        ' Both match tabs are flagged so they reload with the new round.
                        Me.DescG.Onglets(1).Refresh = True
                        Me.DescG.Onglets(2).Refresh = True
                        .RowCount = iNbLign
                        ' Columns 1 to 4 (matches, BH, BHr, goal average) get a general cell type
                        ' with negatives in red, centred, before the values are restored.
                        .Columns(1, 4).CellType = New GeneralCellType With {.IsDateFormat = False, .NegativeRed = True}
                        .Columns(1, 4).HorizontalAlignment = CellHorizontalAlignment.Center
                        .SetArray(0, 0, oItems)
                        'Coloration
                        ColorSpread()
                    End With
                .ResumeLayout()
            End With
            'Afficher
            ErrBox(ErrApp(163, sID_tourSuiv), E_IconErreur.ICON_INFORMATION)

        Catch erreur As System.Exception ' Error Trap
            ErrEmpile(NOM_MODULE, "AddTour", erreur)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the round combo from TOURSYSTSUIS, highest first, so index 0 is always the latest
    ''' round. For example, 3 gives "3", "2", "1".
    ''' </summary>
    Private Sub NbreTours()
        Try
            Dim sNombreTours As String = "select TOURSYSTSUIS from CONCOU where ID=" & gtConcours(Me.Branche).sID
            sNombreTours = db_Select(Me.Branche, sNombreTours)
            With cboClasPrec.Items
                .Clear()
                For i As Integer = CInt(sNombreTours) To 1 Step -1
                    .Add(i.ToString)
                Next
            End With
            ' Selects the latest round, which btnClasPrec_Click and Z_OngletCharger treat as the
            ' current ranking.
            cboClasPrec.SelectedIndex = 0
        Catch erreur As System.Exception ' Error Trap
            ErrEmpile(NOM_MODULE, "NbreTours", erreur)
        End Try
    End Sub

    Private Sub PopupMenuQualif()
        Try
            ' The key of popup entry 0 decides whether qualification also switches on the tennis
            ' system.
            If PopupM(0).Key = "systtenn" Then
                QualTourFina(True)
            Else
                QualTourFina(False)
            End If
        Catch erreur As System.Exception ' Error Trap
            ' The error entry includes the key that was read.
            ErrEmpile(NOM_MODULE, $"PopupMenuQualif({PopupM(0).Key})", erreur)
        End Try
    End Sub

    Private Sub chkListeMatchs_CheckedChanged(sender As Object, e As EventArgs) Handles chkListeMatchs.CheckedChanged
        ' The caption follows the check box, and btnCreerMatch_Click reads the same box to choose
        ' between listing and creating.
        btnCreerMatch.Text = If(chkListeMatchs.Checked, Trad("Lister prochains matchs"), Trad("Créer prochains matchs"))
    End Sub

    ''' <summary>
    ''' Offers the powers of two from 2 up to the number of non-disqualified teams as qualifier
    ''' counts, and preselects the stored base when it is among them. For example, 11 teams give 2,
    ''' 4 and 8; a base of 8 selects "8", while a base of 0 or 6 falls back to "2".
    ''' </summary>
    Private Sub RemplCboNbQual()
        Dim b2 As Boolean = False
        Dim iPosit As Integer = 2
        ' An empty base label parses as 0 and never matches, so the default applies.
        Dim iNbeTF As Integer = CInt("0" & lblBase.Text)
        Try
            Dim iNombEqui As Integer = db_SelectCount(Me.Branche, "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & gtConcours(Me.Branche).sID)
            cboNbQual.Items.Clear()
            ' The loop tests its condition after the body, so "2" is always offered, even with
            ' fewer than two teams.
            Do
                cboNbQual.Items.Add(iPosit.ToString)
                If iNbeTF = iPosit Then
                    cboNbQual.SelectedItem = iNbeTF.ToString : b2 = True
                End If
                iPosit *= 2
            Loop While iPosit <= iNombEqui 'iNbeTF in tab ? 2, 4, 8,16,32
            If Not b2 Then cboNbQual.SelectedItem = "2" 'par défaut
            ' Focus goes to the combo, where its GotFocus handler makes Enter trigger
            ' qualification.
            Call W_ActiveControl(cboNbQual, True)
        Catch erreur As System.Exception ' Error Trap
            ErrAffiche(NOM_MODULE, "RemplCboNbQual", erreur)
        End Try
    End Sub

End Class
