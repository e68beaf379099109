' Drives the window that shows one group of a contest, spread over six tabs: the group's teams,
' the group matches still to play, those in progress (where scores are entered), those played, the
' group standing and a global standing across all groups. The framework overrides (Z_FormLoad,
' Z_InitChamps, Z_InitOnglets, Z_InitConsultation, Z_OngletCharger and the Z_SS_ spread hooks)
' describe each tab as SQL fragments and react to edits. The Refresh flags in DescG.Onglets are
' the shared state that decides which tabs reload after a change. Qualification for the final
' rounds is a separate path: btnQualTourFina_Click fills PopupM, the POPUP_MENU action reaches
' PopupMenuQualif, and QualTourFina reads the global standing sheet and then writes the qualified
' teams to the database.
Option Compare Text
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports BoulesNet.mdlStruct

Friend Class FBOULE10
    Inherits FBASE001

#Region "Variables de la classe"

    ''' <summary>
    ''' True until the HTML panel of the standing tabs has been filled once; Z_FormLoad sets it and
    ''' Z_OngletCharger clears it after the first fill.
    ''' </summary>
    Private mbRempDonn As Boolean
    ''' <summary>
    ''' Cached "current group is finished" flag. GrouTerm only asks FBOULE10_GrouTerm again while it
    ''' is False, so once True it stays True until Z_InitConsultation or Z_FormLoad re-reads
    ''' POULES.TERM.
    ''' </summary>
    Private mbGrouTerm As Boolean
    Private mbTousGrouTerm As Boolean   ' vrai si tous les groupes du concours sont terminés
    ''' <summary>
    ''' Column indices of Score 1 and Score 2, set in Z_InitOnglets from the in-progress matches
    ''' layout. The played matches tab uses the same column order, so both score tabs share these
    ''' two values in ControleScores, DeleteScoreMatchsJoues and SaisieScoreMatch.
    ''' </summary>
    Private miColScor1 As Integer
    Private miColScor2 As Integer
#End Region

#Region "Constructeur de la classe"
    Friend Sub New(ByVal DGTree As Integer)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Initialisations des infos classe
        Branche = DGTree
        ' DescG and DescS are looked up by the branch number, so several instances of this form
        ' can coexist, each with its own context.
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        ' Init des contextes de la classe
        NOM_MODULE = "FBOULE10"
        ' Opens on index 2, the in-progress matches tab, where scores are entered.
        ONGLET_DEFAUT = 2
        ' One table per tab, in the order of the ID_ONGL constants; each tab takes its entry as
        ' TableZ, the table aliased Z in its queries. The two match tabs both read MATCHS and
        ' differ only by their score filters, while the to-play tab reads MATGRO.
        TABLE_ONGLET = "POUEQU,MATGRO,MATCHS,MATCHS,EQUIPE,EQUIPE"
        ' One character per tab, aligned with TABLE_ONGLET.
        TYPE_ONGLET = "LSSSSS"
        CHAMP_DEFAUT = "txtTerrain1"
    End Sub
#End Region

#Region "Routines standards de la classe"
    ''' <summary>
    ''' Tab indices. They match the tab page index that tabOnglet_Selecting passes to
    ''' W_OngletCharger, the positions in TABLE_ONGLET, and the numeric suffixes of the sprdOnglet
    ''' and btnOngletModifier controls.
    ''' </summary>
    Private Const ID_ONGLEQUI As Integer = 0
    Private Const ID_ONGLMATJ As Integer = 1
    Private Const ID_ONGLMATC As Integer = 2
    Private Const ID_ONGLMATF As Integer = 3
    Private Const ID_ONGLCLAS As Integer = 4
    Private Const ID_ONGLCLASGLOB As Integer = 5

    ''' <summary>
    ''' Handles the actions specific to this window and passes all others to FBASE001.
    ''' glErreurDansAction is reset to -1 first and holds Err.Number and the description if the
    ''' action throws, so the caller can tell success from failure without an exception.
    ''' </summary>
    Friend Overrides Sub Action(Action As E_Action)

        Try
            glErreurDansAction = -1

            Select Case Action
                Case E_Action.QUESTIONBOX_BTN_D2
                    TerrainAfficher(Branche, True)

                Case E_Action.QUESTIONBOX_BTN_D2_TEST
                    TerrainValider(Branche)

                Case E_Action.POPUP_MENU
                    PopupMenuQualif()

                ' CUSTOM_1 only marks the played matches tab for reload. CUSTOM_2 marks both the
                ' to-play and the in-progress tabs and reloads the current tab at once.
                Case E_Action.CUSTOM_1
                    DescG.Onglets(ID_ONGLMATF).Refresh = True

                Case E_Action.CUSTOM_2
                    DescG.Onglets(ID_ONGLMATJ).Refresh = True
                    DescG.Onglets(ID_ONGLMATC).Refresh = True
                    Z_OngletCharger()

                Case Else
                    MyBase.Action(Action)
            End Select

        Catch ex As Exception
            glErreurDansAction = Err.Number
            gsErreurDansAction = Err.Description
        End Try
    End Sub

    ''' <summary>
    ''' Resets the per-instance flags, then works out whether the contest, all groups, or just this
    ''' group is finished before the controls are enabled. mbUnloaded is cleared even when
    ''' K_Form_Load succeeded but DescG.UnloadMe is set.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()

        Try
            mbRempDonn = True
            mbTousGrouTerm = False
            mbGrouTerm = False

            ' Affiche les infos d'entrete de la fenetre Mini
            If Not K_Form_Load(Branche) Then Exit Sub

            ' Sinon, on continue ...
            If Not DescG.UnloadMe Then
                ' Rend invisible le bouton non utile dans cette fenetre
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)

                ' Mise a jour de la variable terminé du concours
                gtConcours(Branche).bTerm = (db_Select(Branche, $"select TERM from CONCOU where ID={gtConcours(Branche).sID}") = "O")

                ' si le concours est terminé ou si tous les groupes du concours sont terminés
                If gtConcours(Branche).bTerm Then
                    ' ce test permet ensuite de reinitaliser les ctl
                    mbTousGrouTerm = True
                    ' le test GrouTerm n'est plus à faire
                    mbGrouTerm = True
                Else
                    ' No group of the contest left with TERM='N' means every group is finished, so
                    ' the current one is too and no per-group query is needed.
                    mbTousGrouTerm = db_SelectCount(Branche, $"\A where TERM='N' and ID_CONCOURS={gtConcours(Branche).sID}") = 0
                    If mbTousGrouTerm Then
                        mbGrouTerm = True
                    Else
                        ' Only when some groups are still open is this group's own TERM read; "O"
                        ' marks it finished.
                        mbGrouTerm = (db_Select(Branche, "select TERM from \A where ID=$") = "O")
                    End If
                End If

                ' on ajuste l'etat de certains ctls
                EtatCtlConcours()
            End If

            mbUnloaded = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds ChampsEcran, keyed by control tag, for the header labels of the window. Only lblConc
    ''' and lblNume are bound to base columns. The others are filled by their own query, where $$ is
    ''' compared with CONCOU.ID, so each label shows one attribute of the current contest.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()

        Try
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            Dim d As T_ChampsEcran

            ' Ici, les champs généraux de l'écran, sans liaison avec un onglet
            d = New T_ChampsEcran() With {.CETag = "lblConc", .ChampBase = "ID_CONCOURS", .Requete = "", .ValeurDefaut = "$$", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = lblConc}
            ' Dictionary.Add throws on a duplicate CETag, so each tag may be registered only once.
            ChampsEcran.Add(d.CETag, d)
            ' MASQUE_DATE is inserted into the SQL text itself, so the date reaches the label
            ' already formatted by the database.
            d = New T_ChampsEcran() With {.CETag = "lblDate", .ChampBase = "", .Requete = $"select format(DATECONC,'{MASQUE_DATE}') from CONCOU where ID=$$", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = False, .EnModification = False, .Ctl = lblDate}
            ChampsEcran.Add(d.CETag, d)
            d = New T_ChampsEcran() With {.CETag = "lblClub", .ChampBase = "", .Requete = "select B.NOM from CLUBS B,CONCOU C where B.ID=C.ID_CLUB and C.ID=$$", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = False, .EnModification = False, .Ctl = lblClub}
            ChampsEcran.Add(d.CETag, d)
            d = New T_ChampsEcran() With {.CETag = "lblMiti", .ChampBase = "", .Requete = $"select iif(MITI='O','{"Mitigé"}','{"Non mitigé"}') from CONCOU where ID=$$", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = False, .EnModification = False, .Ctl = lblMiti}
            ChampsEcran.Add(d.CETag, d)
            d = New T_ChampsEcran() With {.CETag = "lblCate", .ChampBase = "", .Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_CATE and C.ID=$$", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = False, .EnModification = False, .Ctl = lblCate}
            ChampsEcran.Add(d.CETag, d)
            d = New T_ChampsEcran() With {.CETag = "lblGenr", .ChampBase = "", .Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID=$$", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = False, .EnModification = False, .Ctl = lblGenr}
            ChampsEcran.Add(d.CETag, d)
            d = New T_ChampsEcran() With {.CETag = "lblType", .ChampBase = "", .Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_TYPE and C.ID=$$", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = False, .EnModification = False, .Ctl = lblType}
            ChampsEcran.Add(d.CETag, d)
            d = New T_ChampsEcran() With {.CETag = "lblBase", .ChampBase = "", .Requete = "select BASE from CONCOU where ID=$$", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = False, .EnModification = False, .Ctl = lblBase}
            ChampsEcran.Add(d.CETag, d)
            d = New T_ChampsEcran() With {.CETag = "lblNume", .ChampBase = "NUME", .Requete = "", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = lblNume}
            ChampsEcran.Add(d.CETag, d)

            ' Hands the finished map to the shared routine that binds it to the window.
            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Registers for translation every control of this screen whose caption is not handled by the
    ''' base form, keyed by control name. Adding the same control twice would make Dictionary.Add
    ''' throw, which ErrEmpile would then report.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim d As Dictionary(Of String, T_TradChampsEcran) = New Dictionary(Of String, T_TradChampsEcran)

        Try
            ' pour les contrôles propres à l'écran
            Dim tt As T_TradChampsEcran = New T_TradChampsEcran(btnTourFina)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(tabPage0)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(tabPage1)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(btnCreerMatch)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(tabPage2)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(tabPage3)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(tabPage4)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(fraDonn)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(tabPage5)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(fraDonn2)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(btnQualTourFina)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(lbl_NbreQual)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(fraConc)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(lbl_Cate)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(lbl_Type)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(lbl_Base)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(lbl_Genr)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(lbl_Club)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(lbl_Date)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(fraAffiDire)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(btnAffiDire)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(lbl_NomJoue)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(lbl_NumeGrou)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(lbl_GrouNume)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(btnGestTerrains)
            d.Add(tt.Ctl.Name, tt)
            tt = New T_TradChampsEcran(lbl_NumeTerr)
            d.Add(tt.Ctl.Name, tt)

            ' The local dictionary is passed over to ZX_InitTradChamps, and only the local
            ' reference is dropped afterwards.
            ZX_InitTradChamps(Me, d)
            d = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Describes each tab as SQL fragments (fields, from, where, order) plus comma lists of
    ''' captions, widths and visibility, with one entry per field. Each ZX_InitFenetreS call after a
    ''' tab's settings configures the next column in order, so the number of calls must follow the
    ''' field list.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        Dim Onglet As T_ContexteOnglet

        Try
            ' les spread  /  onglets
            With DescG
                ' ongle Equipes (rien)
                Onglet = .Onglets(ID_ONGLEQUI)
                ' Read-only list of the group's teams: captain, then either the mixed-team canton
                ' or the club name, with DISQUALI hidden at the end for ColorDisquali.
                With Onglet
                    .Libelles = Trad("Equipe,Club / Mitigé") & ",DISQUALI"
                    .Tailles = "30,20,1"
                    .Visibles = "O,O,N"
                    ' A mixed team (MITI='O') shows "Mitigé" followed by its canton; any other
                    ' team shows its club name.
                    .Champs = $"E.CHEFEQUI,iif(E.MITI='O','{"Mitigé"}'&(select ' '&C.CANT from ASSCAN C where C.ID=E.ID_CANT),(select C.NOM from CLUBS C where C.ID=E.ID_CLUB)),E.DISQUALI"
                    .FromClause = "EQUIPE E"
                    ' Z (POUEQU) links teams to groups and A is the group, so only the teams of
                    ' the current group are listed.
                    .WhereClause = "E.ID=Z.ID_EQUI and Z.ID_POUL=A.ID"
                    .OrderClause = "E.CHEFEQUI"
                    ' Split picks the table of this tab from TABLE_ONGLET by its index.
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLEQUI)
                    .EnConsultationSeule = True
                End With

                ' ongle Matchs à jouer
                Onglet = .Onglets(ID_ONGLMATJ)
                ' Matches planned in MATGRO that have no MATCHS row of type 'G' with the same ID
                ' and stage yet, meaning they have not started.
                With Onglet
                    .Libelles = Trad(",Stade,Equipe 1,Equipe 2,")
                    .Tailles = "22,10,30,30,2"
                    .Visibles = "N,O,O,O,N"
                    ' The stage number is turned into text, e.g. STAD=1 gives "1er match" and
                    ' STAD=3 gives "3ème match". The raw STAD stays in the hidden last column.
                    .Champs = "Z.ID_CONCOURS,iif(Z.STAD=1,'1er match',Z.STAD&'ème match'),E1.CHEFEQUI,E2.CHEFEQUI,Z.STAD"
                    .FromClause = "POUEQU PE,EQUIPE E1,EQUIPE E2"
                    ' The where text carries a second SELECT through a UNION for planned matches
                    ' with no second team (ID_EQU2 null), which list "Office" as the opponent.
                    ' That branch selects the same displayed fields followed by Z.ID.
                    .WhereClause = "PE.ID_EQUI=E1.ID
                                and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and E1.ID_CONCOURS=$$ and E2.ID_CONCOURS=$$
                                and PE.ID_POUL=A.ID
                                and not exists(select 1 from MATCHS M2 where M2.TYPE='G' and M2.ID_CONCOURS=$$ and M2.ID=Z.ID and M2.STAD=Z.STAD)
                                and A.ID=$
                                union
                                select Z.ID_CONCOURS,iif(Z.STAD=1,'1er match',Z.STAD&'ème match'),E1.CHEFEQUI,'Office',Z.STAD,Z.ID
                                from POULES A,MATGRO Z,POUEQU PE,EQUIPE E1
                                where PE.ID_EQUI=E1.ID
                                and E1.ID=Z.ID_EQU1 and Z.ID_EQU2 is null 
                                and not exists(select 1 from MATCHS M2 where M2.TYPE='G' and M2.ID_CONCOURS=$$ and M2.ID=Z.ID and M2.STAD=Z.STAD)
                                and PE.ID_POUL=A.ID
                                and E1.ID_CONCOURS=$$ and Z.ID_CONCOURS=$$ and PE.ID_CONCOURS=$$"
                    ' Sorting by stage first groups the rows so that ColorSpread can band them by
                    ' the stage text in column 1.
                    .OrderClause = "Z.STAD,E1.CHEFEQUI"
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLMATJ)
                    ' Column 0 is filled from the lblConc tag. The two team columns are combos
                    ' over the contest's teams sorted by name, and the last call keeps a column so
                    ' that a planned match can be deleted.
                    ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", "¤lblConc¤", True, False)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "ID_EQU1", "select ID,CHEFEQUI from EQUIPE where ID_CONCOURS=$$ order by 2", "", True)
                    ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "ID_EQU2", "select ID,CHEFEQUI from EQUIPE where ID_CONCOURS=$$ order by 2", "", True)
                    ' Pour pouvoir supprimer un match à jouer
                    ZX_InitFenetreS(.D)
                End With

                ' ongle Matchs en cours
                Onglet = .Onglets(ID_ONGLMATC)
                ' Unscored group matches (either score null). When pitch management is on, column
                ' 2 shows the pitch number; otherwise that column is null and hidden.
                With Onglet
                    .Libelles = Trad(",Stade,Ter.,Equipe 1,Equipe 2,Score 1,Score 2,")
                    .Tailles = "22,10,4,30,30,8,8,12"
                    .Champs = "Z.ID_CONCOURS,iif(Z.STAD=1,'1er match',Z.STAD&'ème match'),"
                    .FromClause = "POUEQU PE,EQUIPE E1,EQUIPE E2"
                    ' In the pitch branch, SR is a derived table that finds, for each unscored
                    ' group match, the TERRAI number bound to it. The where clause is started with
                    ' the SR join so that the common conditions appended below follow it.
                    If gtConcours(Branche).tTerrains.bTerrains Then
                        .Visibles = "N,O,O,O,O,O,O,N"
                        .Champs &= "SR.NUMETERR"
                        .FromClause &= ",(SELECT (SELECT T2.NUME from TERRAI T2 where T2.ID_MATC=Z2.ID and T2.ID_CONCOURS=$$) as NUMETERR,Z2.ID
                                    from MATCHS Z2 where (Z2.SCOR1 is null or Z2.SCOR2 is null) and Z2.TYPE='G' and Z2.ID_CONCOURS=$$) as SR"
                        .WhereClause = "SR.ID=Z.ID and "
                    Else
                        .Visibles = "N,O,N,O,O,O,O,N"
                        .Champs &= "null"
                    End If
                    ' The remaining columns are shared by both branches, giving 8 columns:
                    ' ID_CONCOURS, stage, pitch, team 1, team 2, score 1, score 2, STAD.
                    .Champs &= ",E1.CHEFEQUI,E2.CHEFEQUI,Z.SCOR1,Z.SCOR2,Z.STAD"
                    ' As in the to-play tab, a UNION adds the unscored matches with no second
                    ' team, shown against "Office", with null in the pitch column.
                    .WhereClause &= "PE.ID_EQUI=E1.ID and (Z.SCOR1 is null or Z.SCOR2 is null)
                                 and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and Z.TYPE='G'
                                 and E1.ID_CONCOURS=$$ and E2.ID_CONCOURS=$$
                                 and PE.ID_POUL=A.ID and A.ID=$
                                union
                                 select Z.ID_CONCOURS,iif(Z.STAD=1,'1er match',Z.STAD&'ème match'),null,E1.CHEFEQUI,'Office',Z.SCOR1,Z.SCOR2,Z.STAD,Z.ID
                                 from POULES A,MATCHS Z,POUEQU PE,EQUIPE E1
                                 where PE.ID_EQUI=E1.ID and (Z.SCOR1 is null or Z.SCOR2 is null)
                                 and E1.ID=Z.ID_EQU1 and Z.ID_EQU2 is null and Z.TYPE='G' and PE.ID_POUL=A.ID
                                 and E1.ID_CONCOURS=$$ and Z.ID_CONCOURS=$$ and PE.ID_CONCOURS=$$"
                    .OrderClause = "Z.STAD,E1.CHEFEQUI"
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLMATC)
                    .EnConsultationSeule = True
                    ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", "¤lblConc¤", True, False)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ' Zero-based positions: 0 ID_CONCOURS, 1 stage, 2 pitch, 3 team 1, 4 team 2, 5
                    ' Score 1, 6 Score 2, 7 STAD. Score 1 is therefore 5 and Score 2 is 6.
                    miColScor1 = 5
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR1")
                    miColScor2 = 6
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR2")
                    ZX_InitFenetreS(.D)
                End With

                ' ongle Matchs joués
                Onglet = .Onglets(ID_ONGLMATF)
                ' Same 8-column layout as the in-progress tab, but only matches where both scores
                ' are set. The pitch column is an empty string of width 0, so miColScor1 and
                ' miColScor2 still point at the score columns here.
                With Onglet
                    .Libelles = Trad(",Stade,,Equipe 1,Equipe 2,Score 1,Score 2,")
                    .Tailles = "22,10,0,30,30,8,8,12"
                    .Visibles = "N,O,N,O,O,O,O,N"
                    ' An empty literal keeps column 2 present, so the column positions line up
                    ' with the in-progress tab.
                    .Champs = "Z.ID_CONCOURS,iif(Z.STAD=1,'1er match',Z.STAD&'ème match'),'',E1.CHEFEQUI,E2.CHEFEQUI,Z.SCOR1,Z.SCOR2,Z.STAD"
                    .FromClause = "POUEQU PE,EQUIPE E1,EQUIPE E2"
                    .WhereClause = "PE.ID_EQUI=E1.ID and Z.SCOR1 is not null and Z.SCOR2 is not null
                                and E1.ID=Z.ID_EQU1 and E2.ID=Z.ID_EQU2 and Z.TYPE='G'
                                and PE.ID_POUL=A.ID and A.ID=$
                                union
                                select Z.ID_CONCOURS,iif(Z.STAD=1,'1er match',Z.STAD&'ème match'),'',E1.CHEFEQUI,'Office',Z.SCOR1,Z.SCOR2,Z.STAD,Z.ID
                                from POULES A,MATCHS Z,POUEQU PE,EQUIPE E1
                                where PE.ID_EQUI=E1.ID and Z.SCOR1 is not null and Z.SCOR2 is not null
                                and E1.ID=Z.ID_EQU1 and Z.ID_EQU2 is null and Z.TYPE='G' and PE.ID_POUL=A.ID
                                and E1.ID_CONCOURS=$$ and Z.ID_CONCOURS=$$ and PE.ID_CONCOURS=$$"
                    .OrderClause = "Z.STAD,E1.CHEFEQUI"
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLMATF)
                    .EnConsultationSeule = True
                    ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", "¤lblConc¤", True, False)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR1")
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "SCOR2")
                    ZX_InitFenetreS(.D)
                End With

                ' ongle Classement du groupe
                Onglet = .Onglets(ID_ONGLCLAS)
                ' Group standing. Points are the number of won matches in V_MATCHS; the goal
                ' average adds, for each scored group match, the team's score minus the
                ' opponent's. Example: a 13-7 match counts +6 for ID_EQU1; for ID_EQU2 the factor
                ' -1 gives (13*-1)-(7*-1) = -6.
                With Onglet
                    .Libelles = Trad("Equipe,Points,Goal.,Tirage") & ",DISQUALI"
                    .Tailles = "30,6,6,6,1"
                    .Visibles = "O,O,O,O,N"
                    .Champs = "distinct Z.CHEFEQUI,(select count(1) from V_MATCHS M2
                          where M2.SCOR_G is not null and M2.SCOR_P is not null and M2.ID_EQUI_G=Z.ID and M2.ID_EQUI_G=Z.ID and M2.SCOR_G is not null and M2.TYPE='G' and M2.ID_CONCOURS=$$),
                          (select sum((M3.SCOR1 * iif(M3.ID_EQU1=Z.ID,1,-1))-(M3.SCOR2 * iif(M3.ID_EQU1=Z.ID,1,-1))) from MATCHS M3
                          where (M3.ID_EQU1=Z.ID or M3.ID_EQU2=Z.ID) and M3.SCOR1 is not null and M3.SCOR2 is not null and (M3.ID_EQU1=Z.ID or M3.ID_EQU2=Z.ID) and M3.SCOR1 is not null and M3.TYPE='G' and M3.ID_CONCOURS=$$),Z.TIRASORTGROU,Z.DISQUALI"
                    .FromClause = "POUEQU P"
                    .WhereClause = "Z.ID=P.ID_EQUI and P.ID_POUL=A.ID"
                    ' Ordinal sort: points, then goal average, then the group draw TIRASORTGROU,
                    ' all descending.
                    .OrderClause = "2 desc,3 desc,4 desc"
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLCLAS)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ' Only the draw column is editable, as an integer bound to TIRASORTGROU.
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "TIRASORTGROU")
                    ZX_InitFenetreS(.D)
                End With

                ' ongle Classement global
                Onglet = .Onglets(ID_ONGLCLASGLOB)
                ' The global standing has no query of its own. The fields are empty literals and
                ' "1=0" makes the standard load return no rows; CalcClasGlob fills the sheet
                ' instead.
                With Onglet
                    .Libelles = Trad("Equipe,Groupe,Points,Goal.,Tirage,Tirage 2") & ",DISQUALI"
                    .Tailles = "30,6,6,6,6,7,1"
                    .Visibles = "O,O,O,O,N,O,N"
                    ' Seven placeholders match the seven captions: team, group, points, goal
                    ' average, draw, draw 2, DISQUALI.
                    .Champs = "'','','','','','',''"
                    .FromClause = ""
                    .WhereClause = "Z.ID=A.ID and 1=0"
                    .OrderClause = ""
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLCLASGLOB)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ZX_InitFenetreS(.D)
                    ' Only TIRASORTGROU2 can be edited; it is the second draw used to separate
                    ' teams across groups.
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "TIRASORTGROU2")
                    ZX_InitFenetreS(.D)
                End With
            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the standard consultation set-up, then refreshes the qualification combo and re-reads
    ''' whether this group is finished, because the group shown can change.
    ''' </summary>
    Protected Overrides Sub Z_InitConsultation()

        Try
            ' Done first so that lblBase holds the contest base before RemplCboNbQual reads it.
            ZX_InitConsultation(Branche, ChampsEcran)
            ' remplissage du combo nombre d'equipe a qualifier
            RemplCboNbQual()
            ' Searching for another group stays possible in consultation.
            btnAffiDire.Enabled = True

            ' Re-reads TERM for the group now shown, so the cached flag matches it before
            ' EtatCtlConcours runs.
            mbGrouTerm = (db_Select(Branche, "select TERM from \A where ID=$") = "O")
            EtatCtlConcours()

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub
#End Region

#Region "Routines standards spread de la classe"
    ''' <summary>
    ''' The standard update runs first; on the in-progress tab, FBOULE10_Z_SS_Update then handles
    ''' the scores of the updated row. Any failure sets DescG.Etat to False so the caller can stop
    ''' the save.
    ''' </summary>
    Protected Overrides Sub Z_SS_Update(DescOnglet As T_ContexteOnglet)

        Try
            'maj standard du contexte SPREAD
            W_SS_Update(Branche, DescOnglet)
            ' maj spéciale pour les scores 
            If DescG.OngletCourant = ID_ONGLMATC Then FBOULE10_Z_SS_Update(Branche, DescOnglet.ID)

        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Update", ex)
        End Try
    End Sub

    ''' <summary>
    ''' On the in-progress tab, the match, its letter and its pitch booking are removed first. If
    ''' that step sets DescG.Etat to False, the standard delete is skipped so no half-deleted match
    ''' is left.
    ''' </summary>
    Protected Overrides Sub Z_SS_Delete(DescOnglet As T_ContexteOnglet)

        Try
            ' Suppression spéciale pour les matchs en cours
            If DescG.OngletCourant = ID_ONGLMATC Then
                DeleteMatchLettreTerrain(Branche, DescOnglet.ID, gtConcours(Branche).tTerrains.bTerrains)
                If Not DescG.Etat Then Exit Sub
            End If

            ' Suppression standard
            W_SS_Delete(Branche, DescOnglet)

        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Delete", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Scores are checked only on the two tabs that show them, using the column indices set in
    ''' Z_InitOnglets.
    ''' </summary>
    Protected Overrides Sub Z_SS_Controle()

        Try
            If DescG.OngletCourant = ID_ONGLMATC Or DescG.OngletCourant = ID_ONGLMATF Then
                ControleScores(Branche, GetSprdOnglet(Branche, DescG.OngletCourant), miColScor1, miColScor2)
            End If

        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Controle", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the current tab with the standard routine, then fills the shared HTML panel once,
    ''' recomputes the global standing when needed and colors the rows.
    ''' </summary>
    Protected Overrides Sub Z_OngletCharger()
        Dim bClassGlobRaffraichir As Boolean
        Try
            ' Pour calculer le classement global en cas de besoin
            bClassGlobRaffraichir = DescG.Onglets(ID_ONGLCLASGLOB).Refresh
            ' A failed standard load marks the window state as failed and skips the extra steps.
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
                Exit Sub
            End If
            ' rempl spe pour htm panel des classts
            If mbRempDonn Then
                ' Both standing tabs show the same panel, so it is built once into htmDonn4 and
                ' copied to htmDonn5.
                If DescG.OngletCourant = ID_ONGLCLAS Or DescG.OngletCourant = ID_ONGLCLASGLOB Then
                    RempDonn(Branche, htmDonn4, 0)
                    htmDonn5.Text = htmDonn4.Text
                    mbRempDonn = False
                End If
            End If
            ' Actions spécifiques (mais non supprimables) suivant l'onglet
            If DescG.OngletCourant = ID_ONGLEQUI Then GetBtnOnglet(Branche, ID_ONGLEQUI, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = True
            ' The refresh flag was read before ZX_OngletCharger ran, so the decision rests on its
            ' value on entry. The global standing is recomputed only when that tab is the one
            ' being shown.
            If bClassGlobRaffraichir Then
                If DescG.OngletCourant = ID_ONGLCLASGLOB Then CalcClasGlob()
            End If
            ColorSpread()

        Catch ex As Exception
            ' On failure, the tab is marked for reload so the next selection tries again.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub

#End Region

#Region "CES et fonctions Onglets"
    '------------------------------------------------------------------
    ' Changement d'onglets
    Private Sub tabOnglet_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabOnglet.Selecting

        Try
            ' Cancelling the Selecting event keeps the user on the current tab when the new one
            ' cannot be loaded.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                e.Cancel = True
            End If

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

    ' Bouton Onglet afficher
    Private Sub btnOngletAfficher_Click(sender As Object, e As EventArgs) Handles btnOngletAfficher0.Click

        ' Validates the window first and stops if that marks it failed.
        Try
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Exit Sub

            If DescG.OngletCourant = ID_ONGLEQUI Then
                ' Opens the team window for the current row's team. The navigation query lists the
                ' teams of this group by captain name, so the user can step through them from
                ' there.
                EmpileFenetre(Branche, "FBOULE02", E_Mode.MODE_CONSULTATION, db_Select(Branche, $"select ID_EQUI from \Z where ID={W_GetCurrentOngletID(Branche)}"), "select E.ID from EQUIPE E,POUEQU PE", $"E.ID=PE.ID_EQUI and PE.ID_POUL=$ and PE.ID_CONCOURS={gtConcours(Branche).sID} order by E.CHEFEQUI", True)
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves the Modifier buttons of tabs 1 to 5; the current tab index decides what
    ''' happens.
    ''' </summary>
    Private Sub btnOngletModifier_Click(sender As Object, e As EventArgs) Handles btnOngletModifier1.Click, btnOngletModifier2.Click, btnOngletModifier3.Click, btnOngletModifier4.Click, btnOngletModifier5.Click

        Try
            btnOngletModifierClick(DescG.OngletCourant)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' In consultation mode the tab is loaded before K_Onglet_Modifier, and the to-play tab also
    ''' shows message 471. After K_Onglet_Modifier, consultation mode runs the follow-up refresh in
    ''' _btnOngletModifierClick, while any other mode disables the buttons that must not be used
    ''' during the edit.
    ''' </summary>
    Protected Overrides Sub btnOngletModifierClick(ByVal Index As Integer)

        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                K_Onglet_Charger(Branche, Index)
                If Index = ID_ONGLMATJ Then ErrBox(ErrApp(471), E_IconErreur.ICON_EXCLAMATION, 200)
            ElseIf DescG.OngletCourant = ID_ONGLMATJ Then
                btnCreerMatch.Enabled = True
            End If

            ' Nothing further is done when K_Onglet_Modifier returns False.
            If K_Onglet_Modifier(Branche, Index, ChampsEcran) Then
                If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                    _btnOngletModifierClick(Index)

                Else
                    ' Pendant la modification (mode != consultation)...

                    btnAffiDire.Enabled = False
                    btnTourFina.Enabled = False
                    If Index = ID_ONGLCLASGLOB Then btnQualTourFina.Enabled = False
                    If Index = ID_ONGLMATJ Then btnCreerMatch.Enabled = False
                    btnGestTerrains.Enabled = False
                End If
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the edit of the current tab and gives back the controls that btnOngletModifierClick
    ''' disabled. EtatCtlConcours recomputes the three buttons whose state depends on the database.
    ''' </summary>
    Private Sub btnOngletAnnuler_Click(sender As Object, e As EventArgs) Handles btnOngletAnnuler1.Click, btnOngletAnnuler2.Click, btnOngletAnnuler3.Click, btnOngletAnnuler4.Click, btnOngletAnnuler5.Click

        Try
            K_Onglet_Annuler(Branche, DescG.OngletCourant)
            ' On the global tab, focus returns to the qualification count combo.
            If DescG.OngletCourant = ID_ONGLCLASGLOB Then W_ActiveControl(cboNbQual, True)
            btnAffiDire.Enabled = True
            If DescG.OngletCourant = ID_ONGLMATJ Then btnCreerMatch.Enabled = True
            EtatCtlConcours()

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Key handling applies only while editing. On the played tab, Delete also clears the scores of
    ''' the selected cells through DeleteScoreMatchsJoues, so deleting there removes a result rather
    ''' than the match.
    ''' </summary>
    Private Sub sprdOnglet_KeyDown(sender As Object, e As KeyEventArgs) Handles sprdOnglet2.KeyDown, sprdOnglet3.KeyDown, sprdOnglet4.KeyDown, sprdOnglet5.KeyDown, sprdOnglet1.KeyDown

        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub

            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)
            ' si délétion, extension pour les scores
            If DescG.OngletCourant = ID_ONGLMATF AndAlso e.KeyCode = Keys.Delete Then
                ' The selections of the active sheet are passed as they are, together with the
                ' score column indices.
                Dim sht As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, ID_ONGLMATF).ActiveSheet
                DeleteScoreMatchsJoues(sht, sht.GetSelections, miColScor1, miColScor2)
            End If

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only sprdOnglet2, the in-progress matches sheet, handles double-click. In consultation mode
    ''' it opens score entry for the clicked match and, when that succeeds, runs the same follow-up
    ''' as a finished edit.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick() Handles sprdOnglet2.CellDoubleClick

        Try
            ' onglet de saisie de scores
            If DescG.OngletCourant = ID_ONGLMATC AndAlso DescG.Mode = E_Mode.MODE_CONSULTATION Then
                If SaisieScoreMatch(Branche, DescG.CodeOuti, miColScor1, miColScor2) Then
                    ' pas d'erreur --> OK
                    _btnOngletModifierClick(DescG.OngletCourant)
                End If
            End If

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Decides which tabs must reload after a change on tab Index. A score change touches every
    ''' tab: team list, both standings and all three match lists. GrouTerm then checks whether the
    ''' group has just finished. Any tab other than the global one and the to-play tab only makes
    ''' the global standing stale.
    ''' </summary>
    Private Sub _btnOngletModifierClick(ByVal Index As Integer)

        Select Case Index
            Case ID_ONGLCLASGLOB
                ' The global standing has just been edited, so it must not be rebuilt over the
                ' user's input.
                DescG.Onglets(Index).Refresh = False

            Case ID_ONGLMATC, ID_ONGLMATF   ' Matchs en cours et Matchs Joues
                DescG.Onglets(ID_ONGLMATJ).Refresh = True
                DescG.Onglets(ID_ONGLMATC).Refresh = True
                DescG.Onglets(ID_ONGLMATF).Refresh = True
                DescG.Onglets(ID_ONGLEQUI).Refresh = True
                DescG.Onglets(ID_ONGLCLAS).Refresh = True
                DescG.Onglets(ID_ONGLCLASGLOB).Refresh = True
                GrouTerm()

            ' Editing planned matches changes no standing, so no flag is set.
            Case ID_ONGLMATJ
            Case Else
                DescG.Onglets(ID_ONGLCLASGLOB).Refresh = True
        End Select
        btnAffiDire.Enabled = True
        EtatCtlConcours()
        ColorSpread()
    End Sub

    ''' <summary>
    ''' Looks for a group by group number, else by pitch number, else by part of a player or captain
    ''' name, and opens it in a new instance of this window. The first filled field wins: a group
    ''' number above zero hides the other two. With all three empty, nothing happens.
    ''' </summary>
    Private Sub btnAffiDire_Click(sender As Object, e As EventArgs) Handles btnAffiDire.Click
        Dim sID As String
        Dim T(,) As String
        Dim iNbLig As Integer, i As Integer

        ' The number is formatted with the invariant culture so the SQL literal never takes a
        ' comma decimal separator.
        Try
            ' contrôle de la saisie des 3 champs (numero de groupe, numero de terrain, nom de joueur)
            If Val(txtAffiDire0.Text) > 0 Then
                ' Avec le numéro du groupe
                sID = db_Select(Branche, $"select ID from POULES where NUME={Val(txtAffiDire0.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)} and ID_CONCOURS={gtConcours(Branche).sID}")
                ' si le numero de poule est juste --> OK
                If sID.Length = 0 Then
                    ' Focus goes back to the field at fault so the user can correct it.
                    ErrBox(ErrApp(73, txtAffiDire0.Text), E_IconErreur.ICON_EXCLAMATION) ' Le groupe $ n'existe pas
                    txtAffiDire0.Focus()
                    Exit Sub
                End If

            ElseIf Val(txtAffiDire1.Text) > 0 Then
                ' avec le numéro du terrain
                sID = db_Select(Branche, $"select P.ID_POUL from POUEQU P,MATCHS M,TERRAI T where P.ID_EQUI in (M.ID_EQU1,M.ID_EQU2) and T.NUME={Val(txtAffiDire1.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)} and T.ID_MATC=M.ID and T.ID_CONCOURS=M.ID_CONCOURS and M.ID_CONCOURS=$$")
                ' A pitch number leads to the group of a team playing the match booked on that
                ' pitch.
                If sID.Length = 0 Then
                    ErrBox(ErrApp(69, txtAffiDire1.Text), E_IconErreur.ICON_EXCLAMATION)
                    Exit Sub
                End If

            ElseIf txtAffiDire2.Text.Trim.Length > 0 Then
                ' avec le nom du joueur
                sID = db_Format("%" & Trim(txtAffiDire2.Text) & "%")
                ' db_Select returns the number of rows in T, and T is indexed (column, row). The
                ' count is of distinct groups, so several matching players in a single group still
                ' lead to Case 1.
                Select Case db_Select(Branche, $"select distinct P.ID_POUL from POUEQU P,EQUIPE E where E.DISQUALI='N' and P.ID_EQUI=E.ID and (E.NOM_JOUE like {sID} or E.CHEFEQUI like {sID}) and E.ID_CONCOURS={gtConcours(Branche).sID}", T)
                    Case 0
                        ErrBox(ErrApp(71, txtAffiDire2.Text), E_IconErreur.ICON_EXCLAMATION) ' Le nom n'existe pas
                        txtAffiDire2.Focus()
                        Exit Sub

                    ' A single group: its ID is taken from the first cell.
                    Case 1
                        sID = T(0, 0)

                    ' Several groups match, so no window is opened; a message lists each match
                    ' with its group number and name instead.
                    Case Else
                        ' si le nom de son equipe est unique --> affichage
                        ' sinon message d'erreur
                        T = Nothing
                        ' Each row gives the group number and whichever of player name or captain
                        ' matched.
                        iNbLig = db_Select(Branche, $"select P.NUME,iif(E.NOM_JOUE like {sID}, E.NOM_JOUE, E.CHEFEQUI) from POULES P,POUEQU PE,EQUIPE E 
                                           where P.ID=PE.ID_POUL and PE.ID_EQUI=E.ID and (E.NOM_JOUE like {sID} or E.CHEFEQUI like {sID}) and E.ID_CONCOURS={gtConcours(Branche).sID} 
                                           order by E.TIRAPOUL,E.CHEFEQUI", T)
                        ' Lines are joined with "$" and the separators are turned into <br>
                        ' afterwards. The typed text is put in bold wherever it occurs, so the
                        ' user can see why each line matched.
                        sID = $"Groupe {T(0, 0)}{vbTab}{T(1, 0)}"
                        For i = 1 To iNbLig - 1
                            sID &= $"${"Groupe"} {T(0, i)}{vbTab}{T(1, i)}"
                        Next i
                        T = Nothing
                        sID = Replace(sID, txtAffiDire2.Text, $"<b>{txtAffiDire2.Text}</b>")
                        sID = sID.Replace("$", "<br>")
                        ErrBox(ErrApp(72, $"<b>{txtAffiDire2.Text.Trim}</b>", sID), E_IconErreur.ICON_EXCLAMATION) ' Le nom existe dans plusieurs groupes
                        txtAffiDire2.Focus()
                        Exit Sub
                End Select
                T = Nothing

            Else
                ' No criterion filled: nothing to search for.
                Exit Sub
            End If

            ' Affichage du groupe
            EmpileFenetre(Branche, "FBOULE10", E_Mode.MODE_CONSULTATION, sID, "select ID from POULES", $"ID_CONCOURS={gtConcours(Branche).sID} order by NUME", False)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAffiDire_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a one-entry popup for qualification. The crossed option "1st A vs 2nd B and 1st B vs
    ''' 2nd A" is offered only when 4 teams are chosen and CalcGroupes reports two groups in total;
    ''' otherwise the only option is the tennis system. MenuPopup shows it, and the chosen entry
    ''' comes back through Action POPUP_MENU.
    ''' </summary>
    Private Sub btnQualTourFina_Click() Handles btnQualTourFina.Click
        Dim bOK As Boolean
        Dim iNbPoul1 As Integer, iNbEqui1 As Integer, iNbPoul2 As Integer, iNbEqui2 As Integer

        Try
            ' remise à zero du popup
            PopupM = Nothing

            ' bOK stays False for any count other than "4", which leads to the tennis system
            ' entry.
            bOK = False
            ' matchs 2 équipes par poule croisés
            Select Case cboNbQual.Text
                ' The combo text is compared as a string, so only the item "4" can take this
                ' branch.
                Case "4"
                    'si 2 équipes par poule
                    CalcGroupes(Branche, -1, iNbPoul1, iNbEqui1, iNbPoul2, iNbEqui2)
                    ' si on a 2 groupes de 2 --> option "croisé"
                    If iNbPoul1 + iNbPoul2 = 2 Then
                        bOK = True
                        PopupM = New Dictionary(Of Integer, T_PopupMenu)
                        PopupM.Add(0, New T_PopupMenu(Branche, Trad("1er A contre 2ème B et 1er B contre 2ème A"), "1A2B1B2A"))
                    End If
            End Select

            ' sinon juste l'option "Systeme tennis"
            If Not bOK Then
                PopupM = New Dictionary(Of Integer, T_PopupMenu)
                PopupM.Add(0, New T_PopupMenu(Branche, Trad("Système tennis"), "systtenn"))
            End If
            ' creation popup menu
            MenuPopup()

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnQualTourFina_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Qualifies the iRangMax best teams of the global standing for the final rounds. It reads the
    ''' sheet into dicTourFina, asks for confirmation when matches remain, stops on a tie at the
    ''' qualifying boundary inside any group or in the global standing, then marks teams as
    ''' qualified or not, resets final-round pitches and draws, commits, and runs the draw of the
    ''' chosen system.
    ''' </summary>
    Private Sub QualTourFina(ByVal iSystTenn As Integer)
        ' iSystTenn: 1=systeme tennis, 2=croisee matchs 2 equipes par poule, 3=choix utilisateur
        Dim dicTourFina As New Dictionary(Of Integer, T_CLASSEMENT)
        ' iNbAjou is first the row count of the global sheet and is later reused as the loop index
        ' for the qualified IDs.
        Dim iNbLigClas As Integer, iNbLigTour As Integer
        Dim iNbPoules As Integer, iNbAjou As Integer, b As Integer
        Dim iRangMax As Integer, iModu As Integer, iDiviGrou As Integer
        Dim sqlWhere As String, sDepasRang As String
        Dim T1(,) As String, T2(,) As String

        Try
            ' remplissage rapide du dictionnaire des classements
            iNbLigClas = 0
            iNbLigTour = 0
            ' The number of teams chosen in the qualification combo.
            iRangMax = CInt(cboNbQual.SelectedItem)
            ' Reads the global standing as it is displayed, so the qualification follows the order
            ' CalcClasGlob produced.
            Dim sht As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, ID_ONGLCLASGLOB).ActiveSheet
                iNbAjou = sht.RowCount
                ' Takes up to iRangMax+1 teams that are not disqualified. The extra entry, key
                ' iRangMax, is the first team left out, used for the global tie check. Example:
                ' iRangMax=8 keeps keys 0 to 8 and skips every row with DISQUALI "O".
                While iNbLigClas < iRangMax + 1 And iNbLigTour < iNbAjou
                    If sht.GetText(iNbLigTour, 6) = "N" Then
                        ' Columns 0, 2, 3, 5 and 7 of the global sheet: team, points, goal
                        ' average, second draw and ID. Val accepts an empty goal average cell as
                        ' 0.
                        dicTourFina.Add(iNbLigClas, New T_CLASSEMENT With {.sEqui = sht.GetText(iNbLigTour, 0), .iMG = CInt(sht.GetText(iNbLigTour, 2)), .iGA = CInt(Val(sht.GetText(iNbLigTour, 3))), .iTira2 = CInt(Val(sht.GetText(iNbLigTour, 5))), .sID = db_FormatID(sht.GetText(iNbLigTour, 7))})
                        iNbLigClas += 1
                    End If
                    iNbLigTour += 1
                End While

            ' With a count of 0 nothing is written.
            If iRangMax > 0 Then
                ' Recherche si des matchs sont en cours
                sqlWhere = $"MATCHS where SCOR1 is null and TYPE='G' and ID_CONCOURS={gtConcours(Branche).sID}"
                ' Unscored group matches exist: the user must confirm before qualifying.
                If db_SelectCount(Branche, sqlWhere) > 0 AndAlso ErrQuestionBox(ErrApp(64).ToString) = DialogResult.No Then Exit Sub

                ' matchs de groupe restant à jouer
                sqlWhere = $"select count(1) from MATGRO M,POUEQU PE
                     where M.ID_EQU1=PE.ID_EQUI and M.ID_CONCOURS=PE.ID_CONCOURS and PE.ID_POUL=$ and PE.ID_CONCOURS={gtConcours(Branche).sID}
                     and not exists (select 1 from MATCHS M2 where M2.ID_EQU1=M.ID_EQU1 and M2.TYPE='G' and M2.STAD=M.STAD and M2.ID_CONCOURS=M.ID_CONCOURS)"
                ' Planned group matches without a MATCHS row also lead to the same confirmation.
                If db_SelectCount(Branche, sqlWhere) > 0 AndAlso ErrQuestionBox(ErrApp(64).ToString) = DialogResult.No Then Exit Sub

                ' Lecture des groupes
                sqlWhere = $"select ID from POULES where ID_CONCOURS={gtConcours(Branche).sID} order by NUME"
                iNbPoules = db_Select(Branche, sqlWhere, T1)

                ' Fewer than two teams per group asks the user to confirm before going on.
                If iRangMax < 2 * iNbPoules Then
                    ' on redemande confirmation à l'utilisateur, si moins de 2 * nb groupes
                    '       Le nombre de $ équipes que vous souhaitez qualifier
                    '                  n'est pas adéquat.
                    '       Il faudrait qu'il soit au moins de $
                    '     Souhaitez-vous malgré tout continuer ?
                    If ErrQuestionBox(ErrApp(113, CStr(2 * iNbPoules), CStr(iNbAjou), CStr(iRangMax))) = DialogResult.No Then Exit Sub
                End If

                ' The count is capped at the number of rows in the standing.
                If iRangMax > iNbAjou Then iRangMax = iNbAjou
                ' The per-group tie check is needed only when some teams are left out and at least
                ' two per group qualify. Example: iRangMax=8 with 3 groups gives iModu=2 and
                ' iDiviGrou=2, so in each group the 2nd and 3rd teams (rows 1 and 2) are compared.
                ' Because iModu>0, the 3rd and 4th (rows 2 and 3) are compared as well.
                If iRangMax <> iNbAjou AndAlso iRangMax >= 2 * iNbPoules Then
                    ' pour CHAQUE groupe, test si le joueur de rang iRangMax est ex-aequo
                    iModu = iRangMax Mod iNbPoules   ' pour déterminer à partir de quelle groupe 
                    iDiviGrou = CInt((iRangMax - iModu) / iNbPoules) ' pour determiner le rang du tirage
                    ' Same ranking as the group standing tab, without disqualified teams; the
                    ' group ID is appended for each group in the loop.
                    sqlWhere = $"select distinct Z.CHEFEQUI,
                       (select count(1) from V_MATCHS M2 where M2.ID_EQUI_G=Z.ID and M2.SCOR_G is not null and M2.TYPE='G' and M2.ID_CONCOURS={gtConcours(Branche).sID}),
                       (select sum((M3.SCOR1 * iif(M3.ID_EQU1=Z.ID,1,-1))-(M3.SCOR2 * iif(M3.ID_EQU1=Z.ID,1,-1))) from MATCHS M3
                        where (M3.ID_EQU1=Z.ID or M3.ID_EQU2=Z.ID) and M3.SCOR1 is not null and M3.TYPE='G' and M3.ID_CONCOURS={gtConcours(Branche).sID}),
                       Z.TIRASORTGROU from \A A,POUEQU P,\Z Z where Z.DISQUALI='N' and Z.ID=P.ID_EQUI and P.ID_POUL=A.ID and A.ID="
                    ' The jokers are expanded once on the fixed part of the query, and
                    ' db_ExtraitJokers is switched off for the per-group queries built from
                    ' it. The Finally block switches it back on, including after an early Exit Sub
                    ' on a tie.
                    sqlWhere = W_ExtraitJokers(Branche, sqlWhere)
                    db_ExtraitJokers(Branche) = False
                    For b = 0 To iNbPoules - 1
                        ' Each group's ranked rows land in T2 as (column, row); the count returned
                        ' bounds the row indices used below.
                        iNbPoules = db_Select(Branche, $"{sqlWhere}{db_FormatID(T1(0, b))} order by 2 desc,3 desc,4 desc", T2)
                        If iDiviGrou < iNbPoules Then
                            ' A tie means equal points, equal goal average and equal draw. "0" &
                            ' text turns an empty draw into 0 before CInt.
                            If CInt(T2(1, iDiviGrou - 1)) = CInt(T2(1, iDiviGrou)) AndAlso Val(T2(2, iDiviGrou - 1)) = Val(T2(2, iDiviGrou)) AndAlso CInt("0" & T2(3, iDiviGrou - 1)) = CInt("0" & T2(3, iDiviGrou)) Then
                                ' Si équipes ex-aequo
                                ErrBox(ErrApp(61, Trad("dans le groupe n°") & CStr(b + 1), T2(0, iDiviGrou - 1)), E_IconErreur.ICON_EXCLAMATION)
                                ' --> c'est dommage mais il n'y a pas de solution : il faut arrêter !
                                T1 = Nothing
                                T2 = Nothing
                                Exit Sub
                            ElseIf iModu > 0 AndAlso iDiviGrou + 1 < iNbPoules Then
                                If CInt(T2(1, iDiviGrou)) = CInt(T2(1, iDiviGrou + 1)) AndAlso Val(T2(2, iDiviGrou)) = Val(T2(2, iDiviGrou + 1)) AndAlso CInt("0" & T2(3, iDiviGrou)) = CInt("0" & T2(3, iDiviGrou + 1)) Then
                                    ' Si équipes ex-aequo
                                    ErrBox(ErrApp(61, Trad("dans le groupe n°") & CStr(b + 1), T2(0, iDiviGrou)), E_IconErreur.ICON_EXCLAMATION)
                                    ' --> c'est dommage mais il n'y a pas de solution : il faut arrêter !
                                    T1 = Nothing
                                    T2 = Nothing
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next b
                    db_ExtraitJokers(Branche) = True
                    T1 = Nothing
                    T2 = Nothing
                    ' Last qualified (key iRangMax-1) against first left out (key iRangMax): equal
                    ' points, goal average and second draw leave no way to decide, so
                    ' qualification stops.
                    If iRangMax < iNbAjou AndAlso dicTourFina.ContainsKey(iRangMax) AndAlso dicTourFina(iRangMax - 1).iMG = dicTourFina(iRangMax).iMG AndAlso
                        dicTourFina(iRangMax - 1).iGA = dicTourFina(iRangMax).iGA AndAlso
                        dicTourFina(iRangMax - 1).iTira2 = dicTourFina(iRangMax).iTira2 Then
                        ' si égalité parfaite au classement global --> c'est dommage mais il faut arrêter !
                        ErrBox(ErrApp(61, Trad("au classement global"), dicTourFina(iRangMax - 1).sEqui), E_IconErreur.ICON_EXCLAMATION)
                        Exit Sub
                    End If
                End If

                ' Constitution de la sql indiquant les joueurs qualifiés
                sDepasRang = db_FormatID("-1")
                ' The list starts with a formatted "-1" so the IN clause is never empty. Example:
                ' 4 qualified teams give "-1" followed by their 4 IDs.
                For iNbAjou = 0 To Math.Min(iRangMax, dicTourFina.Count) - 1
                    sDepasRang &= $",{dicTourFina(iNbAjou).sID}"
                Next iNbAjou

                ' Mise à jour de la table CONCOU maj équipe qualifi, supprime les tirages au sort classement
                db_Exec(Branche, $"update CONCOU set BASEGROU={cboNbQual.SelectedItem} where ID={gtConcours(Branche).sID}")
                ' Suppression des données des tirages au sort 
                db_Exec(Branche, $"delete from TIRSOR where TYPE in ('C','F') and ID_CONCOURS={gtConcours(Branche).sID}")

                ' Every team outside the list loses its qualified mark; then teams in the list
                ' that are not disqualified gain it.
                db_Exec(Branche, $"update EQUIPE set QUAL='N' where ID not in ({sDepasRang}) and ID_CONCOURS={gtConcours(Branche).sID}")

                ' l'equipe devient qualifée
                db_Exec(Branche, $"update EQUIPE set QUAL='O' where DISQUALI='N' and ID in ({sDepasRang}) and ID_CONCOURS={gtConcours(Branche).sID}")

                ' remise à zero des terrains réservés aux tours finaux
                If gtConcours(Branche).tTerrains.bTerrains Then
                    ' Only pitches reserved for groups (RSRV='G') of this contest are released,
                    ' and only when pitch management is on.
                    db_Exec(Branche, $"update TERRAI set ID_CONCOURS=null,ID_MATC=null,RSRV='N' where RSRV='G' and ID_CONCOURS={gtConcours(Branche).sID}")
                End If

                ' Ecrasement des matchs par poule pour remplacer les équipes disqualifiées par leur(s) équipe(s) adverse(s)
                RecupPerdants(Branche, sDepasRang, "")

                ' Maj onglet classement global
                RempDonn(Branche, htmDonn4, 0, True)
                htmDonn5.Text = htmDonn4.Text

                ' The qualification is committed before the draw, so the draw works on the
                ' committed data.
                db_Commit(Branche)
                ' True selects the crossed pairing; the tennis system and the user choice pass
                ' False.
                TirageNumeTennis(Branche, iSystTenn = 2)
                ' For the two automatic systems, TIRAAUTO is set to -1 in CONCOU and in
                ' gtConcours, and the panel is rebuilt after a second commit.
                If iSystTenn = 1 Or iSystTenn = 2 Then
                    ' si une version précédente avait été faite (differente de la courante)
                    db_Exec(Branche, $"update CONCOU set TIRAAUTO=-1 where ID={gtConcours(Branche).sID} and TIRAAUTO<>-1")
                    gtConcours(Branche).iTiraAuto = -1
                    db_Commit(Branche)

                    ' Maj onglet classement global
                    RempDonn(Branche, htmDonn4, 0)
                    htmDonn5.Text = htmDonn4.Text
                End If
                EtatCtlConcours()
            End If
            Exit Sub

        Catch ex As Exception
            ' Any failure rolls back whatever has not been committed yet.
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, $"QualTourFina({iSystTenn})", ex)

        Finally
            ' Jokers are switched back on whichever path ends the routine.
            db_ExtraitJokers(Branche) = True
        End Try
    End Sub

    ''' <summary>
    ''' While the combo has focus, Enter triggers the qualification button; on focus loss no default
    ''' button remains.
    ''' </summary>
    Private Sub cboNbQual_GotFocus() Handles cboNbQual.GotFocus

        ' positionnement du bouton par defaut
        Me.AcceptButton = btnQualTourFina
    End Sub

    Private Sub cboNbQual_LostFocus() Handles cboNbQual.LostFocus

        ' ajustement du bouton par defaut
        Me.AcceptButton = Nothing
    End Sub

    Private Sub btnTourFina_Click(sender As Object, e As EventArgs) Handles btnTourFina.Click

        Try
            ' Opens FBOULE04 in consultation with the ID given by fDescG(Branche, 1).
            EmpileFenetre(Branche, "FBOULE04", E_Mode.MODE_CONSULTATION, fDescG(Branche, 1).ID, "select $$ from DUAL", "", True)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnTourFina_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same default-button handling for the three search fields, with the search button.
    ''' </summary>
    Private Sub txtAffiDire_GotFocus(sender As Object, e As EventArgs) Handles txtAffiDire0.GotFocus, txtAffiDire2.GotFocus, txtAffiDire1.GotFocus
        ' positionnement du bouton par defaut
        Me.AcceptButton = btnAffiDire
    End Sub

    Private Sub txtAffiDire_LostFocus(sender As Object, e As EventArgs) Handles txtAffiDire0.LostFocus, txtAffiDire2.LostFocus, txtAffiDire1.LostFocus
        ' ajustement du bouton par defaut
        Me.AcceptButton = Nothing
    End Sub

#End Region

#Region "Routines de la classe"

    ''' <summary>
    ''' Asks FBOULE10_GrouTerm only while the cached flag is False. Once this group is finished, it
    ''' recounts the open groups and updates the buttons.
    ''' </summary>
    Private Sub GrouTerm()

        Try
            ' si testé ou si le groupe est terminé
            If Not mbGrouTerm Then mbGrouTerm = FBOULE10_GrouTerm(Branche)

            ' Si le groupe est terminé, on recalcule !
            If mbGrouTerm Then
                mbTousGrouTerm = db_SelectCount(Branche, $"\A where TERM='N' and ID_CONCOURS={gtConcours(Branche).sID}") = 0
                EtatCtlConcours()
            End If

        Catch ex As Exception
            ' A failure rolls back open database work before it is reported.
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "GrouTerm", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the three buttons that depend on database state; several routines call it after any
    ''' change that may alter that state.
    ''' </summary>
    Private Sub EtatCtlConcours()
        Dim iNbMatcQual As Integer

        ' On autorise la (dé)qualifiaction qu'à la condition qu'il n'y ait pas de tours finaux
        iNbMatcQual = db_SelectCount(Branche, $"MATCHS where TYPE in ('C','F') and ID_CONCOURS={gtConcours(Branche).sID}")

        ' Qualification can be redone only while no final-round match (type 'C' or 'F') exists.
        btnQualTourFina.Enabled = (iNbMatcQual = 0)
        ' The final rounds window needs a qualified count stored in CONCOU.BASEGROU, which
        ' QualTourFina writes.
        btnTourFina.Enabled = Val(db_Select(Branche, $"select BASEGROU from CONCOU where ID={gtConcours(Branche).sID}")) > 0
        btnGestTerrains.Enabled = gtConcours(Branche).tTerrains.bTerrains
    End Sub

    ''' <summary>
    ''' Rebuilds the global standing by rank. With one group, the group standing is the global
    ''' standing. With several, the team at rank 1 of each group is fetched into Cl, then every team
    ''' of that rank across groups is sorted by points, goal average, draw and second draw and
    ''' appended, then rank 2, and so on. Example: 3 groups of 4 give 4 queries of up to 3 teams
    ''' each, 12 rows in all.
    ''' </summary>
    Private Sub CalcClasGlob()
        Dim Jauge1 As FJAUGE01
        Dim Po(,) As String, sql As String, iNbPoule As Integer
        Dim iNbEqui As Integer, Cl(,) As String, J(,) As String, iNbGrou As Integer, i As Integer, a As Integer
        Dim iNbRet As Integer

        Try
            ' Returns at once if another action is under way.
            If W_ActionEnCours() Then Exit Sub

            ' 1) Recuperation des groupes triés par nombre
            sql = $"select ID from POULES where ID_CONCOURS={gtConcours(Branche).sID} order by NUME"
            ' Group IDs in group number order; Po is indexed (column, row).
            iNbPoule = db_Select(Branche, sql, Po)

            ' 2) récupérations des matchs des équipes non disqualifiées
            sql = $"select distinct Z.CHEFEQUI,A.NUME,
                 (select count(1) from V_MATCHS M2
                  where M2.ID_EQUI_G=Z.ID and M2.SCOR_G is not null and M2.TYPE='G' and M2.ID_CONCOURS={gtConcours(Branche).sID}),
                 (select sum((M3.SCOR1 * iif(M3.ID_EQU1=Z.ID,1,-1))-(M3.SCOR2 * iif(M3.ID_EQU1=Z.ID,1,-1))) from MATCHS M3
                  where (M3.ID_EQU1=Z.ID or M3.ID_EQU2=Z.ID) and M3.SCOR1 is not null and M3.TYPE='G' and M3.ID_CONCOURS={gtConcours(Branche).sID}),
                 Z.TIRASORTGROU,Z.TIRASORTGROU2,Z.DISQUALI,Z.ID
                  from \A A,POUEQU P,\Z Z
                  where Z.ID=P.ID_EQUI and P.ID_POUL=A.ID and A.ID="
            ' Jokers are expanded once on the fixed part, then switched off so the group IDs
            ' appended later are taken as they are.
            sql = W_ExtraitJokers(Branche, sql)
            db_ExtraitJokers(Branche) = False

            ' The sort ordinals 3 to 6 are points, goal average, draw and second draw, because
            ' group number is field 2 here.
            If iNbPoule = 1 Then
                ' Dans ce cas, peu de travail pour récupérer les données.
                iNbGrou = db_SelectInSpread(Branche, $"{sql}{db_FormatID(Po(0, 0))} order by 3 desc,4 desc,5 desc,6 desc", GetSprdOnglet(Branche, ID_ONGLCLASGLOB))
                DescG.Onglets(ID_ONGLCLASGLOB).NbLignes = iNbGrou
            Else
                ' Récupération du nombre de joueurs par groupe. C'est le nombre max dans la requete "Cl"
                iNbEqui = CInt(db_Select(Branche, $"select max(NbEqui) from (
                                                   select count(PE.ID_POUL) as NbEqui
                                                   from POUEQU PE,POULES P
                                                   where PE.ID_POUL=P.ID and P.ID_CONCOURS={gtConcours(Branche).sID}
                                                   group by PE.ID_POUL)"))

                ' On remplit le tableau des classements
                ReDim Cl(iNbPoule, iNbEqui)
                ' A progress bar with one gauge, of maximum iNbPoule+iNbEqui: the first phase
                ' moves it over groups, the second over ranks.
                Jauge1 = New FJAUGE01(Branche)
                With Jauge1
                    .NbJauges = 1
                    .Libelle = Trad("Récupération du classement de chaque groupe")
                    Jauge1(0) = iNbPoule + iNbEqui
                    For i = 0 To iNbPoule - 1
                        ' J holds the group's ranked rows; field 7 is the team ID, stored as
                        ' Cl(group, rank).
                        iNbGrou = db_Select(Branche, $"{sql}{db_FormatID(Po(0, i))} order by 3 desc,4 desc,5 desc,6 desc", J)
                        .ActValue(0) = i
                        For a = 0 To iNbGrou - 1
                            Cl(i, a) = J(7, a)
                        Next a
                        ' Continues from the first rank this group lacks and fills the rest with
                        ' "-1", which matches no team, so smaller groups simply add nothing at
                        ' those ranks.
                        For a = a To iNbEqui - 1
                            Cl(i, a) = "-1"
                        Next a
                    Next i
                End With

                ' 3) Récupération de toutes les équipes non disqualifiées dans le spread
                sql = $"select distinct Z.CHEFEQUI,A.NUME,
                    (select count(1) from V_MATCHS M2 where M2.ID_EQUI_G=Z.ID and M2.SCOR_G is not null and M2.TYPE='G' and M2.ID_CONCOURS={gtConcours(Branche).sID}),
                    (select sum((M3.SCOR1 * iif(M3.ID_EQU1=Z.ID,1,-1))-(M3.SCOR2 * iif(M3.ID_EQU1=Z.ID,1,-1))) from MATCHS M3 where (M3.ID_EQU1=Z.ID or M3.ID_EQU2=Z.ID) and M3.SCOR1 is not null and M3.TYPE='G' and M3.ID_CONCOURS={gtConcours(Branche).sID}),
                    Z.TIRASORTGROU,Z.TIRASORTGROU2,Z.DISQUALI,Z.ID
                     from \A A,POUEQU P,\Z Z where Z.ID=P.ID_EQUI and P.ID_POUL=A.ID and Z.ID in ("
                ' This query ends with an open IN list that is completed per rank below.
                sql = W_ExtraitJokers(Branche, sql)

                With GetSprdOnglet(Branche, ID_ONGLCLASGLOB)
                    .SuspendLayout()
                    Dim sht As FarPoint.Win.Spread.SheetView = .ActiveSheet
                        With sht
                            ' The sheet is cleared and rows are added one at a time as results
                            ' come in.
                            .RowCount = 0
                            iNbGrou = 0
                            Jauge1.Libelle = Trad("Calcul du classement global")
                            For a = 0 To iNbEqui - 1
                                ' The "-1" first item keeps the IN list valid and the missing
                                ' ranks harmless.
                                Dim sWhere As String = db_FormatID("-1")
                                For i = 0 To iNbPoule - 1
                                    sWhere &= $",{db_FormatID(Cl(i, a))}"
                                Next i
                                ' All teams at rank a across groups, sorted together.
                                iNbRet = db_Select(Branche, $"{sql}{sWhere}) order by 3 desc,4 desc,5 desc,6 desc", J)
                                Jauge1.ActValue(0) = iNbPoule + a
                                For i = 0 To iNbRet - 1
                                    iNbGrou += 1
                                    .RowCount = iNbGrou
                                    ' The 8 fields map directly onto sheet columns 0 to 7, with
                                    ' DISQUALI at 6 and ID at 7, as QualTourFina and
                                    ' ClassSansToursFinaux expect.
                                    For iNbEqui = 0 To 7
                                        .SetText(iNbGrou - 1, iNbEqui, J(iNbEqui, i))
                                    Next iNbEqui
                                Next i
                            Next a
                            ' The row count is reported to the tab context so the framework knows
                            ' how many lines are filled.
                            DescG.Onglets(ID_ONGLCLASGLOB).NbLignes = iNbGrou
                        End With
                    .ResumeLayout()
                End With
                J = Nothing
                Jauge1.Close()
                Jauge1 = Nothing
            End If

            ' 4) Ajoute les équipes sans tours finaux
            ClassSansToursFinaux()

            W_TerminerAction()

        Catch ex As Exception
            ' On error the progress window is closed and the action ended, so the interface is not
            ' left blocked.
            If Jauge1 IsNot Nothing Then
                Jauge1.Close()
                Jauge1 = Nothing
            End If
            W_TerminerAction()
            ErrAffiche(NOM_MODULE, "CalcClasGlob", ex)

        Finally
            db_ExtraitJokers(Branche) = True
        End Try
    End Sub

    ''' <summary>
    ''' Colors rows by tab. The team and group standing tabs mark only disqualified teams. The
    ''' global standing is striped in bands whose size CalcGroupes derives from the row count. The
    ''' match tabs alternate the background each time the stage in column 1 changes.
    ''' </summary>
    Private Sub ColorSpread()
        Dim iNbLig As Integer, n As Integer, iGrouNume As Integer, iNbPoul2 As Integer, iNbGrou As Integer, bColo As Boolean = False

        Select Case DescG.OngletCourant
            Case ID_ONGLEQUI, ID_ONGLCLAS
                With GetSprdOnglet(Branche, DescG.OngletCourant)
                    .SuspendLayout()
                    Dim sht As FarPoint.Win.Spread.SheetView = .ActiveSheet
                        ' ColumnCount - 2 is taken as the DISQUALI column and the last row index
                        ' as the upper bound.
                        ColorDisquali(sht.RowCount - 1, sht.ColumnCount - 2)
                    .ResumeLayout()
                End With

            Case ID_ONGLCLASGLOB
                With GetSprdOnglet(Branche, ID_ONGLCLASGLOB)
                    .SuspendLayout()
                    Dim sht As FarPoint.Win.Spread.SheetView = .ActiveSheet
                        With sht
                            ' Coloration
                            Call CalcGroupes(Branche, .RowCount, n, iGrouNume, iNbPoul2, iNbGrou)
                            ' When CalcGroupes returns no group count, the value returned in
                            ' iGrouNume is used.
                            If iNbGrou = 0 Then iNbGrou = iGrouNume
                            If n > 0 Then
                                ' Bands of n+iNbPoul2 rows alternate. Example: n=2, iNbPoul2=0,
                                ' iNbGrou=4 striped rows 0-7 as white 0-1, colored 2-3, white 4-5,
                                ' colored 6-7, since a row is colored when its index mod 4 is at
                                ' least 2.
                                For iNbLig = 0 To (iNbGrou * (n + iNbPoul2)) - 1
                                    If iNbLig Mod ((n + iNbPoul2) * 2) >= n + iNbPoul2 Then
                                        .Rows(iNbLig).BackColor = Color.PapayaWhip
                                        bColo = True
                                    Else
                                        .Rows(iNbLig).BackColor = SystemColors.Window
                                        bColo = False
                                    End If
                                Next
                            End If

                            ' The rows after the banded part get one color, chosen from the last
                            ' band's color and the position where banding stopped. Example: with 3
                            ' bands of 2, row 6 gives 6 mod 4 = 2, so the last white band flips to
                            ' colored.
                            If iNbLig Mod ((n + iNbPoul2) * 2) >= n + iNbPoul2 Then bColo = Not bColo
                            For iNbLig = iNbLig To .RowCount - 1
                                If bColo Then
                                    .Rows(iNbLig).BackColor = Color.PapayaWhip
                                Else
                                    .Rows(iNbLig).BackColor = SystemColors.Window
                                End If
                            Next

                            ' On the global sheet the result is column 6, the DISQUALI field.
                            ColorDisquali(.RowCount - 1, .ColumnCount - 2)
                        End With
                    .ResumeLayout()
                End With

            Case Else
                With GetSprdOnglet(Branche, DescG.OngletCourant)
                    .SuspendLayout()
                    Dim sht As FarPoint.Win.Spread.SheetView = .ActiveSheet
                        With sht
                            iNbLig = .RowCount
                            If iNbLig > 0 Then
                                ' Val reads the leading digits of the stage text, e.g. "2ème
                                ' match" gives 2, so a band changes color exactly when the stage
                                ' changes.
                                n = CInt(Val(.GetText(0, 1)))
                                For iNbLig = 0 To iNbLig - 1
                                    If CInt(Val(.GetText(iNbLig, 1))) <> n Then
                                        n = CInt(Val(.GetText(iNbLig, 1)))
                                        bColo = Not bColo
                                    End If
                                    If bColo Then
                                        .Rows(iNbLig).BackColor = Color.PapayaWhip
                                    Else
                                        .Rows(iNbLig).BackColor = SystemColors.Window
                                    End If
                                Next
                            End If
                        End With
                    .ResumeLayout()
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Paints the first cell red in each row, from 0 to iRowCnt, whose iColDisquali cell is "O".
    ''' </summary>
    Private Sub ColorDisquali(ByVal iRowCnt As Integer, ByVal iColDisquali As Integer)

        Dim sht As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
            For iRowCnt = 0 To iRowCnt
                If sht.GetText(iRowCnt, iColDisquali) = "O" Then sht.Cells(iRowCnt, 0).ForeColor = Color.Red
            Next
    End Sub

    ' Ajoute les équipes sans tours finaux en avant-dernier
    Private Sub ClassSansToursFinaux()

        ' Only while the contest is not finished: columns 6 and 7 of every row (DISQUALI and ID)
        ' are handed to FBOULE10_ClassSansToursFinaux.
        If Not gtConcours(Branche).bTerm Then
            Try
                Dim sht As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, ID_ONGLCLASGLOB).ActiveSheet
                    Dim iNbLig As Integer = sht.RowCount
                    Dim T(,) As Object = sht.GetArray(0, 6, iNbLig, 2)
                    FBOULE10_ClassSansToursFinaux(Branche, T)

            Catch ex As Exception
                ErrEmpile(NOM_MODULE, "ClassSansToursFinaux", ex)
            End Try
        End If
    End Sub

    Private Sub btnCreerMatch_Click() Handles btnCreerMatch.Click

        Try
            ' The creation of a match is fully handled by FBOULE10_btnCreerMatch.
            FBOULE10_btnCreerMatch(Branche)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnCreerMatch_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reached through Action POPUP_MENU. It reads the key of entry 0 that btnQualTourFina_Click
    ''' stored and maps it to the QualTourFina argument: "systtenn" gives 1, "1A2B1B2A" gives 2 and
    ''' any other key gives 3.
    ''' </summary>
    Private Sub PopupMenuQualif()

        Try
            Select Case PopupM(0).Key
                Case "systtenn"     ' Optionnel
                    QualTourFina(1)

                Case "1A2B1B2A"
                    QualTourFina(2)

                Case Else
                    QualTourFina(3)
            End Select

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, $"PopupMenuQualif({PopupM(0).Key})", ex)
        End Try
    End Sub

    Private Sub btnGestTerrains_Click() Handles btnGestTerrains.Click

        Try
            ' False opens pitch management directly, while the QUESTIONBOX_BTN_D2 action passes
            ' True.
            TerrainAfficher(Branche, False)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnGestTerrains_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Offers powers of two from 2 up to the number of teams that are not disqualified,
    ''' preselecting the contest base shown in lblBase when it is one of them, else "2". Example: 20
    ''' teams and base 8 give 2, 4, 8 and 16, with 8 selected. The post-test loop always adds "2",
    ''' even with fewer than two teams.
    ''' </summary>
    Private Sub RemplCboNbQual()
        Dim bEgal As Boolean = False
        Dim i As Integer = 2
        ' Val turns an empty or non-numeric label into 0, which matches no item, so "2" is
        ' selected.
        Dim iVal As Integer = CInt(Val(lblBase.Text))

        Try
            ' remplissage du combo nombre d'equipe a qualifier
            Dim NbEqui As Integer = db_SelectCount(Branche, $"EQUIPE where DISQUALI='N' and ID_CONCOURS={gtConcours(Branche).sID}")
            cboNbQual.Items.Clear()
            Do
                cboNbQual.Items.Add(i.ToString)
                If iVal = i Then
                    cboNbQual.SelectedItem = iVal.ToString
                    bEgal = True
                End If
                i *= 2
            Loop While (i <= NbEqui)
            If Not bEgal Then cboNbQual.SelectedItem = "2"
            ' donne le focus dans la zone
            W_ActiveControl(cboNbQual, True)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "RemplCboNbQual", ex)
        End Try
    End Sub

    ''' <summary>
    ''' One team of the global standing as QualTourFina reads it: name, formatted ID, points, goal
    ''' average and second draw, the last three being what its global tie check compares.
    ''' </summary>
    Private Structure T_CLASSEMENT
        Public sEqui As String
        Public sID As String
        Public iMG As Integer
        Public iGA As Integer
        Public iTira2 As Integer
    End Structure

#End Region

End Class
