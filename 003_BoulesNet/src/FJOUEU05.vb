' Computes a points table for one selected season from the competitions linked to this screen,
' then turns it into a ranked presentation sheet that can be saved as Excel or PDF. The season
' combo sets two SQL-ready boundary dates. Every season query and the bulk unlink use them, so a
' season must be selected before calculating. The calculate button runs CalcPointsAP, which fills
' the points tab with header rows, one column per competition and one row per player. When both
' counts are positive it calls DesignPointAP, which rebuilds the presentation tab from that grid.
' The stop button only raises mbStop, which the calculation checks between blocks of players and
' before each later phase. Option Compare Text makes string comparisons case-insensitive, so the
' genre Select Case also matches lower case.
Option Compare Text

Imports FarPoint.Excel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win

''' <summary>
''' Screen form that overrides the base class Z_* hooks for load, fields, captions, tabs,
''' consultation, linking and loading. The handlers reuse the W_/K_/ZX_ helpers, with Branche as the
''' key passed to every one of them.
''' </summary>
Friend Class FJOUEU05
    Inherits FBASE001

    ' Déclarations des variables liées aux propriétés
    Private mbStop As Boolean               ' Stop du calcul
    ' Déclarations des variables de travail
    Private mbZ_FenetreControler As Boolean ' Gestion du contrôle de la fenêtre
    ''' <summary>
    ''' Season start as a date already formatted with MASQUE_DATE and passed through db_Format, so
    ''' it is pasted straight into SQL. Only cboSaison_SelectedIndexChanged sets it, so it stays
    ''' unset until a season is chosen.
    ''' </summary>
    Private msDateDebuSais As String        ' Date du début de la saison
    ''' <summary>
    ''' Season end, formatted the same way. Both bounds are used with BETWEEN, so the first and last
    ''' day of the season are included.
    ''' </summary>
    Private msDateFinSais As String         ' Date de fin de la saison
    ''' <summary>
    ''' Selected season year as text, written in the same handler as the two bounds.
    ''' </summary>
    Private msAnneSais As String
    ''' <summary>
    ''' Year read from the ANNE13MOIS parameter. Seasons up to this year start on 01.12 of the
    ''' previous year, and seasons from this year onward end on 31.12. The season equal to it
    ''' therefore covers thirteen months.
    ''' </summary>
    Private miAnneSais13 As Integer

    ' Constantes propres à la saisie
    Private Const NB_EQUI_JAUG As Integer = 20
    ''' <summary>
    ''' Number of header rows above the players in the points grid. Every row index from this value
    ''' upward is a player, and DesignSprdAP, CalcPointsAP and DesignPointAP all offset player rows
    ''' by it.
    ''' </summary>
    Private Const NB_LIGN_INFO As Integer = 10
    ''' <summary>
    ''' Tab indexes. They must follow the order of the TABLE_ONGLET entries, because Z_InitOnglets
    ''' gives each tab the link table found at the same position in that list.
    ''' </summary>
    Private Const ID_ONGLCONC As Integer = 0
    Private Const ID_ONGLAP As Integer = 1
    Private Const ID_ONGLEXCL As Integer = 2

    ' Constructeur en récupérant l'objet parent
    Friend Sub New(ByVal DGTree As Integer)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoute une initialisation quelconque après l'appel InitializeComponent()
        Me.Branche = DGTree
        ' DescG holds the tab settings filled in Z_InitOnglets. Both descriptors are looked up
        ' with the same tree key that Branche keeps for every later helper call.
        Me.DescG = fDescG(DGTree)
        Me.DescS = fDescS(DGTree)
        ' Initialisations spécifiques à la gestion de l'écran
        NOM_MODULE = "FJOUEU05"
        ONGLET_DEFAUT = 0
        ' One link table per tab, in tab index order. Z_InitOnglets splits this list on commas and
        ' gives elements 0, 1 and 2 to the three tabs, and the last two tabs share the same table.
        TABLE_ONGLET = "CONPAP,MINGEN,MINGEN"
        ' One character per tab, three in all, the same count as the TABLE_ONGLET entries.
        TYPE_ONGLET = "XLL"
        ' The season combo gets focus by default, and the same tag is the key of its entry in
        ' ChampsEcran.
        CHAMP_DEFAUT = "cboSaison"
    End Sub

    ''' <summary>
    ''' Initialisation du formulaire
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Z_FormLoad()
        Try
            ' Set at the very start of loading because Z_InitChamps formats this year into the
            ' season combo query, and the season handler compares every year with it. Val turns a
            ' non-numeric result into 0, and then every positive year takes the January to
            ' December branch.
            miAnneSais13 = Val(db_Select(Branche, "select V.VALE from VALPAR V,PARGEN P where V.ID_PARAGENE=P.ID and P.PARAGENE='ANNE13MOIS'"))
            ' When the base load fails, the handler stops here and mbUnloaded is left unchanged.
            If Not K_Form_Load(Branche) Then Exit Sub
            If Not DescG.UnloadMe Then
                ' PAS DE BOUTON DE GESTION DANS LA TOOLSTRIP
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                ' The presentation grid starts with no columns and no rows, so it only ever shows
                ' what DesignPointAP builds after a calculation.
                GetSprdOnglet(Branche, ID_ONGLEXCL).ActiveSheet.ColumnCount = 0
                GetSprdOnglet(Branche, ID_ONGLEXCL).ActiveSheet.RowCount = 0
            End If
            ' Mettre à False le flag de déchargement du fomulaire
            mbUnloaded = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Initialisation des champs à l'écran
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Z_InitChamps()
        Try
            ' ChampsEcran is rebuilt on each call, and the season combo is the only field
            ' registered on this screen.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            Dim w_ChampEcran As New T_ChampsEcran
            With w_ChampEcran
                .CETag = "cboSaison"
                .ChampBase = ""
                ' Lists each distinct competition year plus the year after the latest one. Labels
                ' follow the same rule as cboSaison_SelectedIndexChanged: with parameter year P,
                ' year Y=P reads "Y (01.12.Y-1-31.12.Y)", Y<P reads "Y (01.12.Y-1-30.11.Y)" and
                ' Y>P reads "Y (01.01.Y-31.12.Y)". The first column holds the plain year.
                .Requete = String.Format("select DATECONC,DATECONC & iif(DATECONC<={0},' (01.12.' & DATECONC-1,' (01.01.' & DATECONC)" _
                      & vbCrLf & "                                                  & iif(DATECONC>={1},'-31.12.' & DATECONC & ')','-30.11.' & DATECONC & ')')" _
                      & vbCrLf & "                           from (select     year(DATECONC)    as DATECONC from CONCOU union" _
                      & vbCrLf & "                                 select max(year(DATECONC))+1             from CONCOU)", miAnneSais13, miAnneSais13)
                ' The default season is the latest competition year. The extra next year in the
                ' list lets a season be chosen before any competition of that year exists.
                .ValeurDefaut = db_Select(Branche, "select max(year(dateconc)) from CONCOU")
                ' With no competition year in the database, the query above is replaced by the
                ' current system year and the next one. Both are labelled as January to December
                ' seasons and listed newest first.
                If .ValeurDefaut.Length = 0 Then
                    ' S'il n'y a aucune année de saison en cours dans la base, on prend le premier de l'année
                    Dim w_DateSyst As String = db_Format(gdDateSyst)
                    .Requete = String.Format("select year({0})  ,year({1})  &' (01.01.'&year({2})  &'-31.12.'&year({3})  &')' from DUAL" _
                         & vbCrLf & "                            union" _
                         & vbCrLf & "                            select year({4})+1,year({5})+1&' (01.01.'&year({6})+1&'-31.12.'&year({7})+1&')' from DUAL" _
                         & vbCrLf & "                            order by 1 desc", w_DateSyst, w_DateSyst, w_DateSyst, w_DateSyst, w_DateSyst, w_DateSyst, w_DateSyst, w_DateSyst)
                    ' The default then becomes the current system year, which is the second entry
                    ' of the descending list.
                    .ValeurDefaut = db_Select(Branche, "select year(" & w_DateSyst & ") from DUAL")
                End If
                ' The season is mandatory and can only be used in selection mode, never while
                ' creating or modifying.
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = cboSaison
            End With
            ChampsEcran.Add(w_ChampEcran.CETag, w_ChampEcran)
            w_ChampEcran = Nothing
            ZX_InitChamps(Branche, ChampsEcran)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Initialisation des libellés à l'écran
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Z_InitTradChamps()
        ' This local dictionary hides the form's ChampsEcran field, so building the caption list
        ' never replaces the screen field list.
        Dim ChampsEcran As New Dictionary(Of String, T_TradChampsEcran)
        Try
            Dim w_ChampTrad As T_TradChampsEcran
            ' Each control is keyed by its Name. Dictionary.Add throws on a repeated key, so each
            ' control may appear only once in this list.
            w_ChampTrad = New T_TradChampsEcran(Me.tabPage0) : ChampsEcran.Add(w_ChampTrad.Ctl.Name, w_ChampTrad) : w_ChampTrad = Nothing
            w_ChampTrad = New T_TradChampsEcran(Me.btnRetirerTout) : ChampsEcran.Add(w_ChampTrad.Ctl.Name, w_ChampTrad) : w_ChampTrad = Nothing
            w_ChampTrad = New T_TradChampsEcran(Me.tabPage1) : ChampsEcran.Add(w_ChampTrad.Ctl.Name, w_ChampTrad) : w_ChampTrad = Nothing
            w_ChampTrad = New T_TradChampsEcran(Me.btnStop) : ChampsEcran.Add(w_ChampTrad.Ctl.Name, w_ChampTrad) : w_ChampTrad = Nothing
            w_ChampTrad = New T_TradChampsEcran(Me.btnCalc) : ChampsEcran.Add(w_ChampTrad.Ctl.Name, w_ChampTrad) : w_ChampTrad = Nothing
            w_ChampTrad = New T_TradChampsEcran(Me.tabPage2) : ChampsEcran.Add(w_ChampTrad.Ctl.Name, w_ChampTrad) : w_ChampTrad = Nothing
            w_ChampTrad = New T_TradChampsEcran(Me.btnPDF) : ChampsEcran.Add(w_ChampTrad.Ctl.Name, w_ChampTrad) : w_ChampTrad = Nothing
            w_ChampTrad = New T_TradChampsEcran(Me.btnExcel) : ChampsEcran.Add(w_ChampTrad.Ctl.Name, w_ChampTrad) : w_ChampTrad = Nothing
            w_ChampTrad = New T_TradChampsEcran(Me.lbl_Saison) : ChampsEcran.Add(w_ChampTrad.Ctl.Name, w_ChampTrad) : w_ChampTrad = Nothing
            ZX_InitTradChamps(Me, ChampsEcran)
            ChampsEcran = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Initialisation de l'organisation des onglets à l'écran
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Z_InitOnglets()
        Try
            With DescG
                ' ONGLET DES CONCOURS A POINTS
                With .Onglets(ID_ONGLCONC)
                    ' Définition des caractéristiques de la table d'onglet en consultation
                    .Libelles = Trad("Date,Cantonale,Club,Classe,Libellé")
                    ' Widths, labels and fields are parallel comma-separated lists, five entries
                    ' each here, matched by position.
                    .Tailles = "14,5,12,17,70"
                    ' The date is shown with the masked format followed by the weekday
                    ' abbreviation in parentheses. Z is not part of FromClause; WhereClause joins
                    ' it through Z.ID_CONCOURS.
                    .Champs = "format(C.DATECONC,'" & MASQUE_DATE & "')&' ('&format(C.DATECONC,'ddd')&')',S.CODE,B.NOM,N.LIBL,C.LIBL"
                    .FromClause = "NOMENC N,ASSCAN S,V_CLUBS B,CONCOU C"
                    .WhereClause = "N.ID=C.ID_CLAS and S.ID=B.ID_CANT and B.ID=C.ID_CLUB and C.ID=Z.ID_CONCOURS"
                    ' A date whose day value mod 7 equals 1 is moved back one day before the
                    ' descending sort, so it groups with the day before it. Inside a group, rows
                    ' follow club name, then calendar date, then full DATECONC descending, then
                    ' label.
                    .OrderClause = "iif(datevalue(format(C.DATECONC,'" & MASQUE_DATE & "')) mod 7=1,datevalue(format(C.DATECONC,'" & MASQUE_DATE & "'))-1,datevalue(format(C.DATECONC,'" & MASQUE_DATE & "'))) desc" _
                                 & vbCrLf & "                                ,B.NOM,datevalue(format(C.DATECONC,'" & MASQUE_DATE & "')),C.DATECONC desc,C.LIBL"
                    ' Element 0 of TABLE_ONGLET, which is the table Z_OngletRattacher inserts into
                    ' for this tab.
                    .TableZ = Split(TABLE_ONGLET, ",")(0)
                    ' Définition des caractéristiques de la fenêtre de rattachement
                    .LibelleBoutonAjouter = Trad("Rattacher")
                    With .D
                        .Titre = Trad("Rattacher un concours")
                        ' Seven columns, each matched in order by one of the seven ZX_InitFenetreD
                        ' calls below.
                        .Libelles = Trad("Date,Date,Cantonale,Club,Club,Libellé,Classe")
                        .Tailles = "14,9,22,22,15,62,22"
                        .Champs = "DateValue(format(C.DATECONC,'" & MASQUE_DATE & "')),format(C.DATECONC,'" & MASQUE_DATE & "'),S.ID,B.ID,B.NOM,C.LIBL,N.ID"
                        .FromClause = "NOMENC N,ASSCAN S,CLUBS B,CONCOU C"
                        ' Competitions already present in the link table are excluded, so this
                        ' window never offers a competition that is already linked.
                        .WhereClause = "N.ID=C.ID_CLAS and S.ID=B.ID_CANT and B.ID=C.ID_CLUB and C.ID not in (select ID_CONCOURS from \Z)"
                        ' Uses the same one-day shift grouping as the tab list, applied here to
                        ' DATECONC directly.
                        .OrderClause = "iif(C.DATECONC mod 7=1,C.DATECONC-1,C.DATECONC) desc,C.ID_CLUB,C.DATECONC desc,C.LIBL"
                        .ColoRame = "C.ID"
                        .QBObli = E_QuickBox.QB_AUCUNE
                        .PreRecherche = True
                        .MultiRatt = True
                    End With
                    ' LES DIFFERENTS CHAMPS POSSIBLES DE LA FENETRE DE RECHERCHE
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_DATE, "", "01.01." & Now.Year.ToString, ">=", False, False)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_DATE)
                    ' The third column, canton ID, gets a search combo limited to cantons with
                    ' SUIS='O' and NUME below 99, excluding the FSP code.
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,NOM from ASSCAN where CODE<>'FSP' and NUME<99 and SUIS='O' order by 2")
                    ' Validity condition on the club entry and exit dates, appended to the club
                    ' combo query so that only clubs passing db_ValiditeDate are offered.
                    Dim w_SQL As String = db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", "", True, True)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select C.ID,C.NOM from ASSCAN A,CLUBS C where A.NUME<>99 and A.SUIS='O' and A.ID=C.ID_CANT and " + w_SQL + "order by 2")
                    ' The fifth and sixth columns, club name and label, are registered with only
                    ' the default settings.
                    ZX_InitFenetreD(.D)
                    ZX_InitFenetreD(.D)
                    ' ID of the PROPAGANDE class. It is used below as the default search value
                    ' with the <> operator, so the search opens with that class excluded.
                    w_SQL = db_Select(Branche, "select ID from NOMENC where TYPO='CLASCONCOU' and NOME='PROPAGANDE'")
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,LIBL from NOMENC where TYPO='CLASCONCOU' order by TRI is not null,TRI,2", w_SQL, "<>", False, False)
                    ' Z_OngletRattacher overwrites value slots 0 and 1 before each insert.
                    .D.ChampsObligatoires = "ID,ID_CONCOURS"
                End With
                ' ONGLET LIE AUX POINTS AP
                With .Onglets(ID_ONGLAP)
                    ' Définition des caractéristiques de la table d'onglet en consultation
                    .Libelles = " , , , , , "
                    ' Placeholder layout for six fixed columns. The 1=2 condition returns no rows,
                    ' so the content comes only from CalcPointsAP, which also resets the widths
                    ' and adds one column per competition.
                    .Tailles = "12,22,15,5,3,3"
                    .Visibles = "N,O,O,O,O,O"
                    .Champs = "'','','','','',''"
                    .FromClause = ""
                    .WhereClause = "1=2 and Z.ID=A.ID"
                    .OrderClause = ""
                    .TableZ = Split(TABLE_ONGLET, ",")(1)
                    .EnCreation = True
                    .EnConsultationSeule = True
                    ' En consultation seule, on interdit les boutons Rattacher et Préciser
                    .DontDoDesignButton = True
                End With
                ' ONGLET DE PRESENTATION
                With .Onglets(ID_ONGLEXCL)
                    ' Définition des caractéristiques de la table d'onglet en consultation
                    .Libelles = " "
                    ' Single hidden placeholder column with a condition that is never true.
                    ' DesignPointAP builds the whole content of this sheet.
                    .Tailles = "1"
                    .Visibles = "N"
                    .Champs = "''"
                    .FromClause = ""
                    .WhereClause = "1=2 and Z.ID=A.ID"
                    .OrderClause = ""
                    .TableZ = Split(TABLE_ONGLET, ",")(2)
                    .EnCreation = True
                    ' En consultation seule, on interdit les boutons Rattacher et Préciser
                    .EnConsultationSeule = True
                    .DontDoDesignButton = True
                End With
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Initialisation à l'écran pour la consultation.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Z_InitConsultation()
        Try
            ' Z_OngletCharger enables the calculation and export buttons from this flag.
            ' btnCalc_Click lowers it while a run is in progress.
            mbZ_FenetreControler = True
            ZX_InitConsultation(Branche, ChampsEcran)
            ' CONTROLER L'ETAT DES BOUTONS DE NAVIGATION QUI NE SE COMPORTENT PAS COMME LES AUTRES
            W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
            btnStop.Enabled = False
            ' The export buttons stay disabled until a tab load in Z_OngletCharger turns them on.
            btnExcel.Enabled = False
            btnPDF.Enabled = False
            W_ActiveControl(cboSaison, True)
            ' Selecting the default year raises SelectedIndexChanged when the index actually
            ' changes, and that handler sets the season bounds. If the index is already the same,
            ' the bounds keep their earlier values.
            cboSaison.SelectedIndex = W_GetListIndexCombo(ChampsEcran.Item("cboSaison"), ChampsEcran.Item("cboSaison").ValeurDefaut)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rattacher ou préciser un onglet donné
    ''' </summary>
    ''' <param name="Index">Index de l'onglet à rattacher ou préciser</param>
    ''' <param name="lbInsert">Rattacher (true) ou préciser (false)</param>
    ''' <remarks></remarks>
    Protected Overrides Sub Z_OngletRattacher(ByVal Index As Integer, ByVal lbInsert As Boolean)
        Try
            Dim w_Values() As String
            Dim w_ChampsBase As String
            ' Fills w_ChampsBase with the column list and w_Values with the matching values. These
            ' are then used unchanged, apart from the overrides below.
            W_LireValeurs(Branche, DescG.Onglets(Index).D, w_ChampsBase, lbInsert, w_Values)
            If lbInsert Then
                ' RATTACHEMENT
                Select Case Index
                    Case ID_ONGLCONC
                        ' ATTENTION IL FAUT EXECUTER LA MEME SQL DANS LA FENETRE D ET RATTACHER SUR TOUTE LA SELECTION
                        w_Values(0) = db_NextID()
                        DescG.Onglets(Index).ID = w_Values(0)
                        w_Values(1) = DescS.ID
                End Select
                ' INSERT dans la table de link de l'onglet
                db_ExecuteInsert(Branche, DescG.Onglets(Index).TableZ, w_ChampsBase, w_Values)
            Else
                ' PRECISER
                ' UPDATE dans la table de link de l'onglet
                db_ExecuteUpdate(Branche, DescG.Onglets(Index).TableZ, w_ChampsBase, W_GetCurrentOngletID(Branche), w_Values)
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_OngletRattacher", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Chargement des données à l'écran
    ''' </summary>
    ''' <remarks>Evènement Initialisation de l'onglet classique</remarks>
    Protected Overrides Sub Z_OngletCharger()
        Try
            ' APPEL AU CHARGEMENT DES DONNEES
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
                Exit Sub
            End If
            ' mbZ_FenetreControler is False during a calculation, so a tab load in that time keeps
            ' calculation and export disabled.
            btnCalc.Enabled = mbZ_FenetreControler
            btnExcel.Enabled = mbZ_FenetreControler
            btnPDF.Enabled = mbZ_FenetreControler
        Catch ex As Exception
            ' Refresh is set on the current tab so its data is marked for reloading after the
            ' failure.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Evènement sélection des onglets
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            ' ORGANISER LE CHARGEMENT DES ONGLETS
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                e.Cancel = True
                Exit Sub
            End If
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Evènement click sur le bouton Ajouter
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnOngletAjouter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOngletAjouter0.Click
        Try
            ' Organiser l'appel à la fenêtre de rattachement classique
            K_Onglet_Ajouter(Branche, DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Evènement click sur le bouton Afficher
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnOngletAfficher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOngletAfficher0.Click
        Try
            ZX_FenetreControler(Branche)
            ' DescG.Etat is checked right after ZX_FenetreControler; when it is false the handler
            ' ends before anything is opened.
            If Not DescG.Etat Then Exit Sub
            ' Cas de la consultation du tournoi (bracket)
            Select Case DescG.OngletCourant
                Case ID_ONGLCONC
                    Dim w_Req As String
                    ' Reads the competition ID from the link-table row identified by §.
                    w_Req = "select ID_CONCOURS from \Z where ID=§"
                    w_Req = db_Select(Branche, w_Req)
                    ' The competition screen opens only for a valid ID. Its navigation query
                    ' repeats the tab's OrderClause, so moving between competitions follows the
                    ' order of the list.
                    If IsID(w_Req) Then
                        ' CONSULTER LE CONCOURS EN TABLEAU
                        EmpileFenetre(Branche, "FBOULE01", E_Mode.MODE_CONSULTATION, w_Req, "select C.ID from \Z Z,V_CLUBS B,CONCOU C", "B.ID=C.ID_CLUB and C.ID=Z.ID_CONCOURS order by " + DescG.Onglets(ID_ONGLCONC).OrderClause, True)
                    End If
            End Select
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Evènement click sur le bouton Retirer
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnOngletRetirer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOngletRetirer0.Click
        Try
            ' Organiser l'appel au retrait classique
            K_Onglet_Retirer(Branche, DescG.OngletCourant, ChampsEcran)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletRetirer_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Click sur la table d'onglet pour préciser
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub sprdOnglet_CellDoubleClick(ByVal sender As Object, ByVal e As CellClickEventArgs) Handles sprdOnglet0.CellDoubleClick
        Try
            ' Mettre sur cet évènement le code pour afficher l'autre fenêtre
            W_S_DoubleClic(Branche, DescG.OngletCourant)
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Retirer tous les concours de la saison en cours
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnRetirerTout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRetirerTout.Click
        Try
            If ErrQuestionBox(ErrApp(407, cboSaison.Text)) = DialogResult.Yes Then
                ' Deletes every link row whose competition date falls inside the selected season,
                ' both bounds included, then commits and reloads tab 0. Only the links are
                ' removed; the competitions stay in CONCOU.
                db_Exec(Branche, String.Format("delete from \Z where ID_CONCOURS in (select ID from CONCOU where DATECONC between {0} and {1})", msDateDebuSais, msDateFinSais))
                db_Commit(Branche)
                DescG.Onglets(0).Refresh = True
                W_OngletCharger(Branche, 0)
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnRetirerTout_Click", ex)
        End Try
    End Sub

    Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        Dim w_Duree As TimeSpan ' Durée de traitement de l'action
        Dim tDebut As DateTime  ' Début de l'action

        Dim sTimer As String    ' Temps écoulé en format libre
        Try
            ' Lowered so that any tab reload during the run keeps calculation and export disabled.
            ' Finally restores it.
            mbZ_FenetreControler = False
            K_LanceActionMain(E_Action.MAIN_ETATBTN, 4)
            tDebut = DateTime.Now
            ' Close stays disabled while CalcPointsAP holds the gauge open and the grid layout
            ' suspended.
            GetBtnGestion(Branche, E_IdxButtonGestion.IDX_FERMER).Enabled = False
            btnCalc.Enabled = False
            btnExcel.Enabled = False
            btnPDF.Enabled = False
            btnStop.Enabled = True

            CalcPointsAP()

            GetBtnGestion(Branche, E_IdxButtonGestion.IDX_FERMER).Enabled = True
            K_LanceActionMain(E_Action.MAIN_ETATBTN, 5)
            ' un dixième de microsec
            w_Duree = New TimeSpan(DateTime.Now.Ticks - tDebut.Ticks)
            ' Temps en heure:min:sec
            If w_Duree.Hours = 0 Then
                sTimer = String.Format("Temps écoulé : {0}m{1}{2}", w_Duree.Minutes, If(w_Duree.Seconds < 10, "0", ""), w_Duree.Seconds)
            Else
                sTimer = String.Format("Temps écoulé : {0}h{1}{2}m{3}{4}", w_Duree.Hours, If(w_Duree.Minutes < 10, "0", ""), w_Duree.Minutes, If(w_Duree.Seconds < 10, "0", ""), w_Duree.Seconds)
            End If
            ErrBox(ErrApp(8999, sTimer), E_IconErreur.ICON_INFORMATION)
        Catch ex As Exception
            ' After a failure, Close is enabled again only when the current tab index is 1, the
            ' points tab.
            GetBtnGestion(Branche, E_IdxButtonGestion.IDX_FERMER).Enabled = DescG.OngletCourant = 1
            K_LanceActionMain(E_Action.MAIN_ETATBTN, 5)
            ErrAffiche(NOM_MODULE, "btnCalc_Click", ex)
        Finally
            ' Runs after success and after failure, so the flag and the buttons are always
            ' restored and the stop button ends up off.
            mbZ_FenetreControler = True
            btnStop.Enabled = False
            btnCalc.Enabled = True
            btnExcel.Enabled = True
            btnPDF.Enabled = True
        End Try
    End Sub

    Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcel.Click
        ' Excel
        dlgSave.Title = Trad("Exporter sous Excel")
        dlgSave.InitialDirectory = InfoMG.LastDirUsed
        ' The default name is "ap" plus characters 3 and 4 of the system year, so a four-digit
        ' year ending in 31 gives ap31.xls.
        dlgSave.FileName = "ap" & CDate(gdDateSyst).Year.ToString.Substring(2, 2) + ".xls"
        dlgSave.Filter = "Excel (*.xls)|*.xls"
        If dlgSave.ShowDialog() = DialogResult.OK Then
            ' LastDirUsed briefly holds the full chosen path for the save call. It is then cut
            ' back to its folder, so the next dialog opens in the same place.
            InfoMG.LastDirUsed = dlgSave.FileName
            ' Exports the presentation grid built by DesignPointAP, not the raw points grid.
            GetSprdOnglet(Branche, ID_ONGLEXCL).SaveExcel(InfoMG.LastDirUsed, ExcelSaveFlags.SaveCustomRowHeaders)
            InfoMG.LastDirUsed = IO.Path.GetDirectoryName(InfoMG.LastDirUsed)
        End If
    End Sub

    Private Sub btnPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDF.Click
        dlgSave.Title = Trad("Exporter en PDF")
        dlgSave.InitialDirectory = InfoMG.LastDirUsed
        dlgSave.FileName = "ap" & CDate(gdDateSyst).Year.ToString.Substring(2, 2) + ".pdf"
        dlgSave.Filter = "Adobe PDF (*.pdf)|*.pdf"
        If dlgSave.ShowDialog() = DialogResult.OK Then
            InfoMG.LastDirUsed = dlgSave.FileName
            ' PDF settings: centred horizontally, colours kept, no border, written as a new file
            ' at the chosen path.
            Dim w_PrintInfo As New PrintInfo
            With w_PrintInfo
                .PrintToPdf = True
                .Centering = Centering.Horizontal
                .ShowColor = True
                .UseMax = False
                .ShowBorder = False
                .PdfWriteMode = PdfWriteMode.[New]
                .PdfFileName = InfoMG.LastDirUsed
            End With
            With GetSprdOnglet(Branche, ID_ONGLEXCL)
                .Sheets(0).PrintInfo = w_PrintInfo
                ' Prints sheet 0 of the presentation grid through the PrintInfo above.
                .PrintSheet(0)
            End With
            InfoMG.LastDirUsed = IO.Path.GetDirectoryName(InfoMG.LastDirUsed)
        End If
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        ' This only sets the flag. CalcPointsAP reads it after every NB_EQUI_JAUG players and
        ' before each of its later phases.
        mbStop = True
    End Sub

    ''' <summary>
    ''' Sélection de la saison
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cboSaison_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSaison.SelectedIndexChanged
        Dim iAnneSais As Integer

        ' The year is read from the combo's ID column for the selected entry.
        iAnneSais = ChampsEcran.Item("cboSaison").IDCombo(cboSaison.SelectedIndex)
        msAnneSais = iAnneSais.ToString
        ' Worked example with parameter year P. Choosing P gives 01.12.(P-1) to 31.12.P, choosing
        ' P-1 gives 01.12.(P-2) to 30.11.(P-1), and choosing P+1 gives 01.01.(P+1) to 31.12.(P+1).
        ' Both bounds go through MASQUE_DATE and db_Format so they can be pasted into SQL.
        msDateDebuSais = If(iAnneSais <= miAnneSais13, db_Format(Format(New Date(iAnneSais - 1, 12, 1), MASQUE_DATE)), db_Format(Format(New Date(iAnneSais, 1, 1), MASQUE_DATE)))
        msDateFinSais = If(iAnneSais >= miAnneSais13, db_Format(Format(New Date(iAnneSais, 12, 31), MASQUE_DATE)), db_Format(Format(New Date(iAnneSais, 11, 30), MASQUE_DATE)))
    End Sub

    ''' <summary>
    ''' Mise en forme de la table des points AP
    ''' </summary>
    ''' <param name="iNbConc">Nombre de concours</param>
    ''' <param name="iNbJoue">Nombre de joueurs</param>
    ''' <remarks></remarks>
    Private Sub DesignSprdAP(ByVal iNbConc As Integer, ByVal iNbJoue As Integer)
        ' Runs after the player rows are loaded. It widens the sheet by one column per competition
        ' after the six fixed columns, inserts the header rows above the players and labels them
        ' in column 1. Header rows 0 to 9 follow the order of the ten columns of the competition
        ' query in CalcPointsAP, which copies them row by row.
        Dim w_Sheet As SheetView = GetSprdOnglet(Branche, ID_ONGLAP).ActiveSheet
            With w_Sheet
                .ColumnCount += iNbConc
                ' Inserting at index 0 pushes the player rows down by NB_LIGN_INFO, so player i
                ' moves to row i+10.
                .Rows.Add(0, NB_LIGN_INFO)
                .SetText(0, 1, Trad("ID du concours"))
                ' Rows 0 to 2 hold competition ID, second-pool competition ID and round count.
                ' Only the calculation reads them, so they are hidden.
                .Rows(0).Visible = False
                .SetText(1, 1, Trad("ID des secondes poules"))
                .Rows(1).Visible = False
                .SetText(2, 1, Trad("Tours des secondes poules"))
                .Rows(2).Visible = False
                .SetText(3, 1, Trad("Date / Club / Nature"))
                ' Row 3 shows date, club and class on three lines of vertical text in a tall row.
                ' Cell (3,1) is set back to horizontal so its own label reads normally.
                .Rows(3).Height = 120
                .Rows(3).CellType = New TextCellType With {.Multiline = True, .TextOrientation = TextOrientation.TextVerticalFlipped}
                .Rows(3).VerticalAlignment = CellVerticalAlignment.Bottom
                .Cells(3, 1).CellType = New TextCellType With {.Multiline = True, .TextOrientation = TextOrientation.TextHorizontal}
                .SetText(4, 1, Trad("Cantonale"))
                .SetText(5, 1, Trad("Catégorie"))
                .SetText(6, 1, Trad("Genre"))
                .SetText(7, 1, Trad("Nombre d'équipes"))
                ' Rows 8 and 9 first receive the linked genre and the linked competition ID from
                ' the query. CalcPointsAP later overwrites them with the genre and size indexes,
                ' and both rows stay hidden.
                .SetText(8, 1, Trad("Genre (index tableau)"))
                .Rows(8).Visible = False
                .SetText(9, 1, Trad("Nombre d'équipes (index tableau)"))
                .Rows(9).Visible = False
                .HorizontalGridLine = New GridLine(GridLineType.None)
                .VerticalGridLine = .HorizontalGridLine
                ' Freezes the six player columns and the header rows so they stay visible while
                ' scrolling.
                .FrozenColumnCount = 6
                .FrozenRowCount = NB_LIGN_INFO
                .Cells(0, 5, 9, 5).Border = New LineBorder(Color.Black, 1, False, False, True, False)
                .Cells(7, 0, 7, 4).Border = New LineBorder(Color.Black, 1, False, False, False, True)
                .Cells(7, 5).Border = New LineBorder(Color.Black, 1, False, False, True, True)
                ' Border on the header block of the competition columns, rows 3 to 7, drawn only
                ' when at least one competition column exists.
                If iNbConc > 0 Then
                    .Cells(3, 6, 7, Math.Max(iNbConc + 5, 6)).Border = New LineBorder(Color.Black, 1)
                End If
                ' Outline of columns 1 to 3 from row 8 down to the last player row.
                .Cells(8, 1, iNbJoue + NB_LIGN_INFO - 1, 3).Border = New LineBorder(Color.Black, 1)
                If iNbJoue > 0 Then
                    ' Player-by-competition cells, drawn only when players exist. The
                    ' ComplexBorder assigned to the same range further down replaces this border.
                    .Cells(NB_LIGN_INFO, 6, iNbJoue + NB_LIGN_INFO - 1, iNbConc + 5).Border = New LineBorder(Color.Black, 1)
                End If
                If iNbJoue > 0 Then
                    .Cells(NB_LIGN_INFO, 5, iNbJoue + NB_LIGN_INFO - 1, 5).Border = New LineBorder(Color.Black, 1)
                End If
                If iNbJoue > 0 Then
                    .Cells(NB_LIGN_INFO, 6, iNbJoue + NB_LIGN_INFO - 1, iNbConc + 5).Border = New ComplexBorder(Nothing, Nothing, New ComplexBorderSide(ComplexBorderSideStyle.MediumLine, Color.Black), Nothing)
                End If
                ' Whole-number cells from row 8, column 4 onward. This covers the hidden index
                ' rows, the totals, the played counts and every competition cell.
                .Cells(8, 4, iNbJoue + NB_LIGN_INFO - 1, iNbConc + 5).CellType = New NumberCellType With {.DecimalPlaces = 0}
                ' Centres everything from row 1, column 3 onward, including canton codes and all
                ' numeric cells.
                .Cells(1, 3, iNbJoue + NB_LIGN_INFO - 1, iNbConc + 5).HorizontalAlignment = CellHorizontalAlignment.Center
            End With
    End Sub

    ''' <summary>
    ''' Calculer les points AP
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CalcPointsAP()
        ' Three-phase calculation that works in memory between one GetArray and one SetArray.
        ' Phase 1 stores an SQL-derived code per player and competition: 0 for the STAD=1 match
        ' with the team as ID_EQUI_G, n>0 for the stage from a match with the team as ID_EQUI_P,
        ' -k for ranking k without a final tournament, empty when nothing matched. Phase 2
        ' replaces each code with points from aTabParam by genre and field size. Phase 3 writes
        ' each player's sum into column 4 and hides players with none.
        Dim sSQL As String
        Dim sJoueDebu As String, sJoueFinA As String, sJoueSecoPoul As String, sJoueSecoTour As String, sValiDate As String
        Dim w_ActSQL As Integer

        ' iJou1C is reused as a counter in several phases. iNbJaug is the number of player rows
        ' loaded and later the number kept.
        Dim iNbConc As Integer, iJou1C As Integer, iJou2C As Integer, iNbJaug As Integer
        ' Indexed as (stage 0..6, genre index 0..2, size index 0..4) by the ReDim below. Any entry
        ' not set in phase 2 stays 0, meaning no points.
        Dim aTabParam(,,) As Integer
        Dim iIdxJou As Integer, iIdxConc As Integer, iIdxJaug As Integer, iLig As Integer, iCol As Integer
        Dim sLenTCol As String, iLenTLig As Integer

        Dim w_TabConc(,) As String, w_TabJou(,) As String, w_Joueur As String
        Dim w_TabData(,) As Object
        Dim w_Jauge As FJAUGE01

        Dim w_CptEquijg As Integer, w_CptJaug As Integer

        ' Maps the player ID text to that player's row index in w_TabData.
        Dim DicoJou As Dictionary(Of String, Integer)

        ' Tableau des points : stade atteint, genre (A, B, autre), taille du tableau (16, 32, 64, 128, plus)
        ReDim aTabParam(6, 2, 4)

        Try
            ' Ne pas relancer si main déjà en balade sur cet écran
            If W_ActionEnCours() Then Exit Sub
            ' Layout stays suspended for the whole calculation and is resumed both on the normal
            ' path and in Catch.
            With GetSprdOnglet(Branche, ID_ONGLAP)
                .SuspendLayout()
                Dim w_Sheet As SheetView = .ActiveSheet
                    With w_Sheet
                        ' -----------------------------------------------------------------------------------------------------
                        ' Initialiser les jauges
                        ' -----------------------------------------------------------------------------------------------------
                        mbStop = False
                        ' Main gauge over six steps. Later phases set its value to 2, 3, 4 and 5
                        ' and add bars for competitions and for blocks of players.
                        w_Jauge = New FJAUGE01(Branche) With {.NbJauges = 1, .Libelle = Trad("Récupération des concours et joueurs")}
                        w_Jauge(0) = 6 : w_Jauge.ActValue(0) = 1
                        ' -----------------------------------------------------------------------------------------------------
                        ' Nettoyage du spread
                        ' -----------------------------------------------------------------------------------------------------
                        .RowCount = 0
                        ' Resets the grid to the six fixed player columns: hidden ID, name, club,
                        ' canton, total and played count. DesignSprdAP adds the competition
                        ' columns later.
                        .ColumnCount = 6
                        .SetColumnVisible(0, False)
                        .SetColumnWidth(0, 96)
                        .SetColumnWidth(1, 176)
                        .SetColumnWidth(2, 120)
                        .SetColumnWidth(3, 40)
                        .SetColumnWidth(4, 24)
                        .SetColumnWidth(5, 24)
                        ' -----------------------------------------------------------------------------------------------------
                        ' Récupération des joueurs présents de la saison en cours
                        ' -----------------------------------------------------------------------------------------------------
                        sValiDate = String.Format(" and {0}" & vbCrLf _
                                                & "                              and {1}" & vbCrLf _
                                                & "                              and {2}", db_ValiditeDate("B.DATEENTR", "B.DATESORT", "", "", "C.DATECONC", True, True),
                                                                                           db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", "C.DATECONC", False, True),
                                                                                           db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", "C.DATECONC", False, False))

                        ' Selects players of official clubs in SUIS='O' cantons, valid at the
                        ' competition date, who played at least one season competition linked in
                        ' CONPAP. The last column counts every season competition with
                        ' STATPART='O' the player took part in, linked or not. Rows are ordered by
                        ' name.
                        sSQL = String.Format("select distinct J.ID,J.NOM & ' ' & J.PREN,B.NOM,S.CODE,''" & vbCrLf _
                                       & "                        ,(select count(1) from CONCOU C2,JOUEQU JE2,EQUIPE E2 where C2.DATECONC between {0} and {1} and C2.STATPART='O' and C2.ID=E2.ID_CONCOURS and E2.ID=JE2.ID_EQUI and JE2.ID_JOUE=J.ID)" & vbCrLf _
                                       & "                         from ASSCAN S,V_CLUBS B,V_JOUEUR J,JOUEQU JE,EQUIPE E,CONCOU C,CONPAP CP " & vbCrLf _
                                       & "                         where S.SUIS='O' and B.OFFICIEL='O' and S.ID=B.ID_CANT and B.ID=J.ID_CLUB" & vbCrLf _
                                       & "                         {2}" & vbCrLf _
                                       & "                         and J.ID=JE.ID_JOUE and JE.ID_EQUI=E.ID" & vbCrLf _
                                       & "                         and E.ID_CONCOURS=C.ID" & vbCrLf _
                                       & "                         and C.DATECONC between {3} and {4}" & vbCrLf _
                                       & "                         and C.ID=CP.ID_CONCOURS" & vbCrLf _
                                       & "                         order by 2", msDateDebuSais, msDateFinSais, sValiDate, msDateDebuSais, msDateFinSais)

                        ' Loads the rows straight into the points grid from row 0. The returned
                        ' count is used from here on as the number of player rows.
                        iNbJaug = db_SelectInSpread(Branche, sSQL, GetSprdOnglet(Branche, ID_ONGLAP))

                        ' Charger les résultats dans les colonnes du spread, une par concours
                        sSQL = String.Format("select C.ID,'',C.TOURFINAPOUL,format(C.DATECONC,'{0}') & chr(13) & chr(10) & B.NOM & chr(13) & chr(10) & CLAS.LIBL as CLAS,A.CODE,left(CATE.NOME,1) as CATE,GENR.NOME as GENR" & vbCrLf _
                                           & "                        ,iif(GENR.NOME<>iif(C.ID_CONCLIEA is null,GENR.NOME,(select N2.NOME from nomenc n2,concou c2 where n2.id=c2.id_genr and c2.id=c.id_concliea)),-1,C_.NBEQUI) as NBEQUILIE" & vbCrLf _
                                           & "                        ,iif(C.ID_CONCLIEA is null,'',(select N2.NOME from NOMENC N2,CONCOU C2 where N2.ID=C2.ID_GENR and C2.ID=C.ID_CONCLIEA)) as GENRLIE" & vbCrLf _
                                           & "                        ,C.ID_CONCLIEA" & vbCrLf _
                                           & "                         from ASSCAN A,V_CLUBS B,NOMENC CLAS,NOMENC CATE,NOMENC GENR,CONCOU C,CONPAP CP" & vbCrLf _
                                           & "                        ,(select COUNT(1) as NBEQUI,E.ID_CONCOURS from EQUIPE E,CONCOU C2" & vbCrLf _
                                           & "                         where iif(E.ID_CLUB is null,'0',E.ID_CLUB) not in (select ID from CLUBS where NOM='Office') and E.ID_CONCOURS=C2.ID" & vbCrLf _
                                           & "                         and C2.DATECONC between {1} and {2} group by E.ID_CONCOURS) as C_" & vbCrLf _
                                           & "                         where A.SUIS='O'" & vbCrLf _
                                           & "                         and CATE.ID=C.ID_CATE" & vbCrLf _
                                           & "                         and CLAS.ID=C.ID_CLAS" & vbCrLf _
                                           & "                         and A.ID=B.ID_CANT" & vbCrLf _
                                           & "                         and B.ID=C.ID_CLUB" & vbCrLf _
                                           & "                         and C_.ID_CONCOURS=C.ID" & vbCrLf _
                                           & "                         and GENR.ID=C.ID_GENR" & vbCrLf _
                                           & "                         and GENR.NOME<>iif(C.ID_CONCLIEA is null,'',(select N2.NOME from NOMENC N2,CONCOU C2 where N2.ID=C2.ID_GENR and C2.ID=C.ID_CONCLIEA))" & vbCrLf _
                                           & "                         and C.DATECONC between {3} and {4}" & vbCrLf _
                                           & "                         and C.ID=CP.ID_CONCOURS" & vbCrLf _
                                           & "                         order by C.DATECONC,C.LIBL", MASQUE_DATE, msDateDebuSais, msDateFinSais, msDateDebuSais, msDateFinSais)

                        ' One row per linked season competition, with ten columns mapped onto
                        ' header rows 0 to 9. Team counts leave out teams of the club named
                        ' Office, and a competition with no counted team drops out through the
                        ' join on C_. A competition with a linked competition is kept only when
                        ' the two genres differ, and exactly those rows carry -1 as team count.
                        iNbConc = db_Select(Branche, sSQL, w_TabConc)

                        ' Pour les conc lié, on corrige la donnée de la deuxième poule
                        sSQL = "select count(1) from EQUIPE where iif(ID_CLUB is null,'0',ID_CLUB) not in (select ID from CLUBS where NOM='Office') and ID_CONCOURS="
                        ' A team count of -1 is replaced by the count, with the same Office
                        ' exclusion, of the linked competition whose ID is in row 9.
                        For iIdxConc = 0 To iNbConc - 1
                            If CInt(w_TabConc(7, iIdxConc)) = -1 Then
                                w_TabConc(7, iIdxConc) = db_Select(Branche, sSQL + db_FormatID(w_TabConc(9, iIdxConc)))
                            End If
                        Next
                        ' For a competition whose round value is -2 or positive, row 1 receives
                        ' the competition of the same genre that points back to it through
                        ' ID_CONCLIEA.
                        sSQL = "select C2.ID from CONCOU C2,CONCOU C where C2.ID_GENR=C.ID_GENR and C2.ID_CONCLIEA=C.ID and C.ID="
                        For iIdxConc = 0 To iNbConc - 1
                            If CStr(w_TabConc(2, iIdxConc)) = "-2" OrElse CInt(w_TabConc(2, iIdxConc)) > 0 Then w_TabConc(1, iIdxConc) = db_Select(Branche, sSQL + db_FormatID(w_TabConc(0, iIdxConc)))
                        Next

                        ' Balancer la saisie des données sur le sprdOnglet
                        Call DesignSprdAP(iNbConc, iNbJaug)
                        ' Copies each competition's ten values down its own column, from column 6
                        ' onward, each column 48 wide.
                        For iIdxConc = 0 To iNbConc - 1
                            .SetColumnWidth(iIdxConc + 6, 48)
                            For iLig = 0 To 9
                                .SetText(iLig, iIdxConc + 6, w_TabConc(iLig, iIdxConc))
                            Next iLig
                        Next iIdxConc
                        ' Jauge 1
                        w_Jauge.Libelle = Trad("Calcul des stades fatidiques") : w_Jauge.ActValue(0) = 2
                        ' The gauge switches to three bars: main step, competitions processed, and
                        ' blocks of NB_EQUI_JAUG players.
                        w_Jauge.NbJauges = 3
                        w_Jauge(1) = iNbConc
                        ' Fin de jauge 1

                        ' -----------------------------------------------------------------------------------------------------
                        ' Récupérer en mémoire ce setup de données
                        ' -----------------------------------------------------------------------------------------------------
                        w_TabData = .GetArray(0, 0, iNbJaug + NB_LIGN_INFO, iNbConc + 6)

                        ' -----------------------------------------------------------------------------------------------------
                        ' Construire un dictionnaire qui associe l'ID du joueur à son index dans l'array
                        ' -----------------------------------------------------------------------------------------------------
                        DicoJou = New Dictionary(Of String, Integer)
                        ' A partir de NB_LIGN_INFO, on récupère l'ID de chaque joueur ligne
                        For iIdxJou = NB_LIGN_INFO To iNbJaug - 1 + NB_LIGN_INFO
                            ' Each player row's ID from column 0 becomes a key. Add throws on a
                            ' repeated ID, so the player query must give one row per player.
                            DicoJou.Add(w_TabData(iIdxJou, 0).ToString, iIdxJou)
                        Next
                        ' -----------------------------------------------------------------------------------------------------
                        ' Traiter concours par concours
                        ' -----------------------------------------------------------------------------------------------------
                        db_ExtraitJokers(Branche) = False ' TIRAGE AU SORT

                        sValiDate = String.Format(" and {0}" & vbCrLf _
                                                & "                              and {1}" & vbCrLf _
                                                & "                              and {2}", db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", "O.DATECONC", True, True),
                                                                                           db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", "O.DATECONC", False, True),
                                                                                           db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", "O.DATECONC", False, False))
                        ' Column index runs from 6 to iNbConc+5, one competition per column. Bar 1
                        ' shows the competition number counted from 1.
                        For iIdxConc = 6 To iNbConc + 5
                            w_Jauge.ActValue(2) = 0
                            w_Jauge.ActValue(1) = iIdxConc - 5
                            w_CptEquijg = 0
                            w_CptJaug = 0
                            ' Second-pool mode needs a positive round count in row 2 and a
                            ' second-pool competition in row 1. Otherwise the competition is
                            ' scored from its own final tournament or its ranking.
                            If CInt(w_TabData(2, iIdxConc)) > 0 AndAlso w_TabData(1, iIdxConc) IsNot Nothing Then
                                'Stade calculé selon les encaissés
                                w_ActSQL = 1
                                w_Joueur = db_FormatID(w_TabData(1, iIdxConc).ToString) ' ID du concours lié
                                ' The stage is log base 2 plus 1: STAD 1, 2, 4, 8, 16, 32 gives 1
                                ' to 6. For a 'P' match the round count from row 2 is used in
                                ' place of STAD, so 4 rounds gives 3.
                                sJoueDebu = String.Format("Select Log(iif(M.TYPE='P',{0},M.STAD)) / Log(2)+1" & vbCrLf _
                                                        & "                                      from V_MATCHS M,JOUEQU JE" & vbCrLf _
                                                        & "                                      where M.ID_EQUI_P=JE.ID_EQUI" & vbCrLf _
                                                        & "                                      and JE.ID_JOUE=", w_TabData(2, iIdxConc))
                                ' Takes 'F' matches up to STAD 32 of this competition or its
                                ' second pool, plus 'P' matches of the second pool only. The union
                                ' adds 0 when the player's team is ID_EQUI_G of the STAD=1 'F'
                                ' match of the second pool.
                                sJoueFinA = String.Format(" and ((M.TYPE='F' and M.STAD<=32) or (M.TYPE='P' and M.ID_CONCOURS={0}))" & vbCrLf _
                                                        & "                                      and M.ID_CONCOURS in ({1},{2})" & vbCrLf _
                                                        & "                                      union" & vbCrLf _
                                                        & "                                      select 0" & vbCrLf _
                                                        & "                                      from V_MATCHS M,JOUEQU JE" & vbCrLf _
                                                        & "                                      where M.ID_EQUI_G=JE.ID_EQUI" & vbCrLf _
                                                        & "                                      and JE.ID_JOUE=", w_Joueur,
                                                                           db_FormatID(w_TabData(0, iIdxConc).ToString), w_Joueur)
                                ' Ascending order on the single column puts a 0 first, then the
                                ' lowest stage.
                                sJoueSecoTour = String.Format(" and M.TYPE='F' and M.STAD=1" & vbCrLf _
                                                            & "                                      and M.ID_CONCOURS={0}" & vbCrLf _
                                                            & "                                      order by 1", w_Joueur)
                                sJoueSecoPoul = ""
                            Else
                                'Stade calculé selon le classement final
                                w_ActSQL = 0
                                w_Joueur = db_FormatID(w_TabData(0, iIdxConc).ToString)
                                ' Ranking mode uses STAD directly and only 'F' matches up to STAD
                                ' 32 of this competition.
                                sJoueDebu = "select Log(M.STAD) / Log(2)+1" & vbCrLf _
                                                        & "                                      from V_MATCHS M,JOUEQU JE" & vbCrLf _
                                                        & "                                      where M.ID_EQUI_P=JE.ID_EQUI" & vbCrLf _
                                                        & "                                      and JE.ID_JOUE="
                                sJoueFinA = String.Format(" and M.TYPE='F' and M.STAD<=32" & vbCrLf _
                                                         & "                                      and M.ID_CONCOURS={0}" & vbCrLf _
                                                         & "                                      union" & vbCrLf _
                                                         & "                                      select 0" & vbCrLf _
                                                         & "                                      from V_MATCHS M,JOUEQU JE" & vbCrLf _
                                                         & "                                      where M.ID_EQUI_G=JE.ID_EQUI" & vbCrLf _
                                                         & "                                      and JE.ID_JOUE=", w_Joueur)
                                ' The extra union part returns minus the team's CLASSANSTOURFINA,
                                ' a negative code for a ranking reached without a final
                                ' tournament.
                                sJoueSecoTour = String.Format(" and M.TYPE='F' and M.STAD=1" & vbCrLf _
                                                         & "                                      and M.ID_CONCOURS={0}" & vbCrLf _
                                                         & "                                      union" & vbCrLf _
                                                         & "                                      select -CLASSANSTOURFINA from EQUIPE E,JOUEQU JE where E.ID=JE.ID_EQUI and JE.ID_JOUE=", w_Joueur)
                                ' The ranking row comes from this competition's team only, and
                                ' only when the competition has no 'F' match at all. A competition
                                ' with a final tournament therefore never yields a negative code.
                                ' Ascending order puts negative values first.
                                sJoueSecoPoul = String.Format(" and E.ID_CONCOURS={0}" & vbCrLf _
                                                            & "                                      and not exists(select 1 from MATCHS M where M.TYPE='F' and M.ID_CONCOURS=E.ID_CONCOURS)" & vbCrLf _
                                                            & "                                      order by 1", w_Joueur)
                            End If
                            w_TabJou = Nothing

                            ' Selects the players of this competition from official clubs of
                            ' SUIS='O' cantons, valid at its date and in a team that is not
                            ' disqualified. A grid player not returned here keeps an empty cell in
                            ' this column.
                            sSQL = String.Format("select J.ID from ASSCAN A,CLUBS C,V_JOUEUR J,JOUEQU JE,EQUIPE E,CONCOU O" & vbCrLf _
                                               & "                            where A.SUIS='O' " & vbCrLf _
                                               & "                            {0}" & vbCrLf _
                                               & "                            and C.OFFICIEL='O' and A.ID=C.ID_CANT and C.ID=J.ID_CLUB" & vbCrLf _
                                               & "                            and J.ID=JE.ID_JOUE and JE.ID_EQUI=E.ID and E.DISQUALI='N' and E.ID_CONCOURS=O.ID and O.ID={1}", sValiDate, db_FormatID(w_TabData(0, iIdxConc).ToString))

                            iJou1C = db_Select(Branche, sSQL, w_TabJou)
                            ' Bar 2 maximum in blocks of NB_EQUI_JAUG players. CInt rounds halves
                            ' to even, so 50 players give 2.5 and then 2, and 70 players give 3.5
                            ' and then 4.
                            w_Jauge(2) = CInt(iJou1C / NB_EQUI_JAUG)
                            For iIdxJou = 0 To iJou1C - 1 ' Boucle jou
                                w_Joueur = db_FormatID(w_TabJou(0, iIdxJou))
                                ' Second-pool mode splices the player ID into two places, ranking
                                ' mode into three, one per union part.
                                If w_ActSQL = 1 Then
                                    w_Joueur = sJoueDebu + w_Joueur + sJoueFinA + w_Joueur + sJoueSecoTour
                                Else
                                    w_Joueur = sJoueDebu + w_Joueur + sJoueFinA + w_Joueur + sJoueSecoTour + w_Joueur + sJoueSecoPoul
                                End If
                                ' The value db_Select returns for the assembled query is stored as
                                ' text in the player's cell for this competition.
                                w_Joueur = db_Select(Branche, w_Joueur)
                                ' Récupérer en mémoire l'index de la ligne du sprdOnglet à affecter
                                iIdxJaug = DicoJou.Item(w_TabJou(0, iIdxJou))
                                w_TabData(iIdxJaug, iIdxConc) = w_Joueur
                                ' -----------------------------------------------------------------------------------------------------
                                ' Incrémenter la sous-jauge
                                ' -----------------------------------------------------------------------------------------------------
                                ' traitement tous les NB_EQUI_JAUG joueurs pour optimisation
                                w_CptEquijg += 1
                                ' Every NB_EQUI_JAUG players the bar advances and the stop flag is
                                ' checked. A stop leaves the remaining players of this competition
                                ' without a code.
                                If w_CptEquijg = NB_EQUI_JAUG Then
                                    w_CptJaug += 1
                                    w_Jauge.ActValue(2) = w_CptJaug
                                    w_CptEquijg = 0
                                    If mbStop Then Exit For
                                End If
                            Next iIdxJou
                            ' Pushes the loop counter past its end so Next leaves the competition
                            ' loop. With 3 competitions the end is 8 and the counter becomes 13.
                            If mbStop Then iIdxConc = iNbConc + NB_LIGN_INFO
                        Next iIdxConc
                        ' Set back once the match queries are done; Catch sets it back too.
                        db_ExtraitJokers(Branche) = True

                        ' ***************************************************************************************************
                        ' PHASE 2 : Calcul des points.
                        ' Charger la table des AP valides sous forme de matrice qui stocke les points pour un stade, donné par la colonne, et par le type de CI (palier, top 16)
                        ' ***************************************************************************************************
                        If Not mbStop Then
                            w_Jauge.NbJauges = 2 : w_Jauge.Libelle = Trad("Calcul des points AP") : w_Jauge.ActValue(0) = 3 : w_Jauge(1) = iNbConc + 1 : w_Jauge.ActValue(1) = 0

                            ' Tableau des points par stade, genre et taille du tableau
                            aTabParam(0, 0, 0) = 4
                            aTabParam(1, 0, 0) = 2
                            aTabParam(2, 0, 0) = 1
                            aTabParam(0, 1, 0) = 2
                            aTabParam(1, 1, 0) = 1
                            aTabParam(0, 2, 0) = 1

                            ' Size index 1 (17 to 32 teams). Each larger size index adds one more
                            ' scoring stage for every genre.
                            aTabParam(0, 0, 1) = 6
                            aTabParam(1, 0, 1) = 4
                            aTabParam(2, 0, 1) = 2
                            aTabParam(3, 0, 1) = 1
                            aTabParam(0, 1, 1) = 4
                            aTabParam(1, 1, 1) = 2
                            aTabParam(2, 1, 1) = 1
                            aTabParam(0, 2, 1) = 2
                            aTabParam(1, 2, 1) = 1

                            aTabParam(0, 0, 2) = 8
                            aTabParam(1, 0, 2) = 6
                            aTabParam(2, 0, 2) = 4
                            aTabParam(3, 0, 2) = 2
                            aTabParam(4, 0, 2) = 1
                            aTabParam(0, 1, 2) = 6
                            aTabParam(1, 1, 2) = 4
                            aTabParam(2, 1, 2) = 2
                            aTabParam(3, 1, 2) = 1
                            aTabParam(0, 2, 2) = 4
                            aTabParam(1, 2, 2) = 2
                            aTabParam(2, 2, 2) = 1

                            aTabParam(0, 0, 3) = 10
                            aTabParam(1, 0, 3) = 8
                            aTabParam(2, 0, 3) = 6
                            aTabParam(3, 0, 3) = 4
                            aTabParam(4, 0, 3) = 2
                            aTabParam(5, 0, 3) = 1
                            aTabParam(0, 1, 3) = 8
                            aTabParam(1, 1, 3) = 6
                            aTabParam(2, 1, 3) = 4
                            aTabParam(3, 1, 3) = 2
                            aTabParam(4, 1, 3) = 1
                            aTabParam(0, 2, 3) = 6
                            aTabParam(1, 2, 3) = 4
                            aTabParam(2, 2, 3) = 2
                            aTabParam(3, 2, 3) = 1

                            ' Size index 4 (more than 128 teams) is the only one where stage 6
                            ' scores, and only for genre A.
                            aTabParam(0, 0, 4) = 16
                            aTabParam(1, 0, 4) = 12
                            aTabParam(2, 0, 4) = 8
                            aTabParam(3, 0, 4) = 6
                            aTabParam(4, 0, 4) = 4
                            aTabParam(5, 0, 4) = 2
                            aTabParam(6, 0, 4) = 1
                            aTabParam(0, 1, 4) = 12
                            aTabParam(1, 1, 4) = 8
                            aTabParam(2, 1, 4) = 6
                            aTabParam(3, 1, 4) = 4
                            aTabParam(4, 1, 4) = 2
                            aTabParam(5, 1, 4) = 1
                            aTabParam(0, 2, 4) = 8
                            aTabParam(1, 2, 4) = 6
                            aTabParam(2, 2, 4) = 4
                            aTabParam(3, 2, 4) = 2
                            aTabParam(4, 2, 4) = 1

                            For iIdxConc = 6 To iNbConc + 5
                                ' The genre letter in row 6 becomes index 0 for A, 1 for B and 2
                                ' for anything else, stored in row 8 in place of the linked genre.
                                sLenTCol = w_TabData(6, iIdxConc).ToString
                                Select Case sLenTCol
                                    Case "A"
                                        w_TabData(8, iIdxConc) = 0
                                    Case "B"
                                        w_TabData(8, iIdxConc) = 1
                                    Case Else
                                        w_TabData(8, iIdxConc) = 2
                                End Select
                            Next
                            For iIdxConc = 6 To iNbConc + 5
                                ' The team count in row 7 becomes the size index in row 9, in
                                ' place of the linked competition ID. For example, 40 teams gives
                                ' 2 and 129 gives 4.
                                iLenTLig = CInt(w_TabData(7, iIdxConc))
                                If iLenTLig <= 16 Then
                                    w_TabData(9, iIdxConc) = 0
                                ElseIf iLenTLig <= 32 Then
                                    w_TabData(9, iIdxConc) = 1
                                ElseIf iLenTLig <= 64 Then
                                    w_TabData(9, iIdxConc) = 2
                                ElseIf iLenTLig <= 128 Then
                                    w_TabData(9, iIdxConc) = 3
                                Else
                                    w_TabData(9, iIdxConc) = 4
                                End If
                            Next
                            For iIdxConc = 6 To iNbConc + 5
                                w_Jauge.ActValue(1) = iIdxConc - 4
                                iCol = w_TabData(8, iIdxConc)
                                iLenTLig = w_TabData(9, iIdxConc)
                                ' Parcourir les lignes de chaque colonne une par une pour calculer les points ap
                                For iIdxJou = NB_LIGN_INFO To iNbJaug - 1 + NB_LIGN_INFO
                                    ' Codes are read through Val and then CInt, so empty text and
                                    ' Nothing both fall into Case 0 and are told apart inside it.
                                    Select Case CInt(Val(w_TabData(iIdxJou, iIdxConc)))
                                        ' Cas ou valeur vide, on récupère les points, une récup à missing signifie AP invalide
                                        Case 0
                                            ' A non-empty zero earns stage-0 points. Nothing
                                            ' becomes an empty string so that phase 3 can call
                                            ' ToString on every cell.
                                            If w_TabData(iIdxJou, iIdxConc) IsNot Nothing Then
                                                If w_TabData(iIdxJou, iIdxConc).ToString.Length > 0 Then
                                                    w_TabData(iIdxJou, iIdxConc) = aTabParam(0, iCol, iLenTLig)
                                                End If
                                            Else
                                                w_TabData(iIdxJou, iIdxConc) = ""
                                            End If
                                            ' Cas où le stade est atteint dans le vrai tournoi (pas du classement initial)
                                        Case Is > 0
                                            ' Worked example: genre B with 40 teams (genre index
                                            ' 1, size index 2). Code 3 gives aTabParam(3,1,2) = 1
                                            ' point, and code 0 would give 6.
                                            w_TabData(iIdxJou, iIdxConc) = aTabParam(CInt(w_TabData(iIdxJou, iIdxConc)), iCol, iLenTLig)
                                            ' Cas où le stade est atteint lors du classement initial : on récupère les points du successeur du stade
                                        Case Is < 0
                                            ' Ranking k maps to a stage: 1 to stage 0, 2 to stage
                                            ' 1, 3-4 to 2, 5-8 to 3, up to 33-64 to stage 6, and
                                            ' worse rankings get 0. For example, ranking 6 in
                                            ' genre A with 20 teams gives aTabParam(3,0,1) = 1.
                                            Select Case -CInt(w_TabData(iIdxJou, iIdxConc))
                                                Case 1
                                                    w_TabData(iIdxJou, iIdxConc) = aTabParam(0, iCol, iLenTLig)
                                                Case 2
                                                    w_TabData(iIdxJou, iIdxConc) = aTabParam(1, iCol, iLenTLig)
                                                Case Is <= 4
                                                    w_TabData(iIdxJou, iIdxConc) = aTabParam(2, iCol, iLenTLig)
                                                Case Is <= 8
                                                    w_TabData(iIdxJou, iIdxConc) = aTabParam(3, iCol, iLenTLig)
                                                Case Is <= 16
                                                    w_TabData(iIdxJou, iIdxConc) = aTabParam(4, iCol, iLenTLig)
                                                Case Is <= 32
                                                    w_TabData(iIdxJou, iIdxConc) = aTabParam(5, iCol, iLenTLig)
                                                Case Is <= 64
                                                    w_TabData(iIdxJou, iIdxConc) = aTabParam(6, iCol, iLenTLig)
                                                Case Else
                                                    w_TabData(iIdxJou, iIdxConc) = 0
                                            End Select
                                    End Select
                                Next iIdxJou
                            Next iIdxConc
                            ' Fills bar 1 to its maximum once every competition is scored.
                            w_Jauge.ActValue(1) = w_Jauge(1)
                        End If
                        ' -----------------------------------------------------------------------------------------------------
                        ' Calcul des totaux par joueur
                        ' -----------------------------------------------------------------------------------------------------
                        If Not mbStop Then
                            w_Jauge.NbJauges = 2 : w_Jauge.Libelle = Trad("Total des points AP par joueur") : w_Jauge.ActValue(0) = 4 : w_Jauge(1) = iNbConc
                            Dim fAP As Double
                            ' For each player, every positive cell adds its points. A player with
                            ' a zero sum gets the row hidden instead of a total, which marks the
                            ' row for removal after SetArray.
                            For iIdxJaug = NB_LIGN_INFO To iNbJaug - 1 + NB_LIGN_INFO
                                iJou1C = 0
                                iJou2C = 0
                                fAP = 0
                                w_Jauge.ActValue(1) = iIdxJaug + 1 - NB_LIGN_INFO
                                For iIdxConc = 6 To iNbConc + 5
                                    ' Calling ToString here relies on phase 2 having turned every
                                    ' Nothing cell into an empty string.
                                    fAP = Val(w_TabData(iIdxJaug, iIdxConc).ToString)
                                    If fAP > 0 Then
                                        iJou2C += 1
                                        iJou1C += CInt(fAP)
                                    End If
                                Next iIdxConc
                                If iJou1C <> 0 Then
                                    w_TabData(iIdxJaug, 4) = iJou1C
                                Else
                                    .Rows(iIdxJaug).Visible = False
                                End If
                            Next iIdxJaug
                        End If

                        ' -----------------------------------------------------------------------------------------------------
                        ' Recharger l'array
                        ' -----------------------------------------------------------------------------------------------------
                        w_Jauge.NbJauges = 1
                        w_Jauge.ActValue(0) = 5
                        ' Writes back header and player rows in one call, including the indexes
                        ' now in rows 8 and 9. This also happens after a stop, so partial codes
                        ' stay visible.
                        .SetArray(0, 0, w_TabData)
                        ' Supprimer du spread les joueurs sur lesquels aucun point n'a été discerné
                        If Not mbStop Then
                            iJou1C = 0
                            ' Removes hidden rows from the last one upward, so a removal never
                            ' shifts rows that are still to be checked.
                            For iIdxJou = iNbJaug - 1 + NB_LIGN_INFO To NB_LIGN_INFO Step -1
                                If Not .Rows(iIdxJou).Visible Then
                                    .Rows.Remove(iIdxJou, 1)
                                    iJou1C += 1
                                End If
                            Next iIdxJou
                            ' iNbJaug becomes the number of players kept. Together with iNbConc it
                            ' decides whether DesignPointAP runs.
                            iNbJaug = iNbJaug - iJou1C
                        End If

                        ' A stop skips scoring, totals and row removal, leaving the stored codes
                        ' in the grid, then shows ErrApp(140).
                        If mbStop Then
                            ErrBox(ErrApp(140), E_IconErreur.ICON_EXCLAMATION)
                        End If
                        w_TabData = Nothing
                    End With
                .ResumeLayout()
            End With
            ' The presentation is rebuilt only when both counts are positive; otherwise the
            ' presentation grid keeps its previous content.
            If iNbConc > 0 And iNbJaug > 0 Then DesignPointAP()
            W_TerminerAction()

        Catch ex As Exception
            ' En cas d'erreur -> FAIL
            w_TabData = Nothing
            ' Catch sets the jokers flag back, resumes layout and ends the action before stacking
            ' the error.
            db_ExtraitJokers(Branche) = True
            GetSprdOnglet(Branche, ID_ONGLAP).ResumeLayout()
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "CalcPointsAP", ex)
        Finally
            ' The Nothing check covers an exit that happens before the gauge was created.
            If w_Jauge IsNot Nothing Then
                w_Jauge.Close()
                w_Jauge = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Affiche la présentation des points AP
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DesignPointAP()
        ' Builds the presentation grid from the points grid. Top to bottom it holds a list ranked
        ' by total with shared ranks, ten blank rows, the same list sorted by name in green, the
        ' competitions list with canton headings, the disclaimer, and four title rows inserted at
        ' the top. The texts come from the POINTSAP parameter values.
        Dim w_TitrePres() As String, w_TabDate(,) As Object, sSQL As String, w_TabConc(,) As String
        Dim w_NbJou As Integer, w_NbConc As Integer, w_IdxConc As Integer
        Dim w_ClosedOk As Integer, w_DebutGroup As Integer
        Dim w_Sheet As SheetView = GetSprdOnglet(Branche, ID_ONGLAP).ActiveSheet
        ' Player count read from the grid after CalcPointsAP removed players without points.
        w_NbJou = w_Sheet.RowCount - NB_LIGN_INFO
        ' Columns 1 to 5 of the player rows: name, club, canton, total and played count.
        w_TabDate = w_Sheet.GetArray(NB_LIGN_INFO, 1, w_Sheet.RowCount - NB_LIGN_INFO, 5)
        W_PositionneFocusTab(Branche, ID_ONGLEXCL.ToString)
        With GetSprdOnglet(Branche, ID_ONGLEXCL)
            .SuspendLayout()
            Dim w_SheetPres As SheetView = .ActiveSheet
                With w_SheetPres
                    ' Créer la table de travail
                    .ColumnCount = 0
                    .RowCount = 0
                    ' Six columns: the rank in column 0, then the five copied columns starting at
                    ' column 1.
                    .Columns.Add(0, 6)
                    .Rows.Add(0, w_NbJou)
                    .ColumnHeaderVisible = False
                    .RowHeaderVisible = False
                    .DefaultStyle.ForeColor = SystemColors.WindowText
                    .DefaultStyle.Font = New Font("Tahoma", 8.25!, FontStyle.Bold)
                    .HorizontalGridLine = New GridLine(GridLineType.None)
                    .VerticalGridLine = New GridLine(GridLineType.None)
                    ' Initialiser la table
                    With .Columns(0, 3)
                        .CellType = New TextCellType() With {.MaxLength = 500, .ReadOnly = False, .Static = False} ' ReadOnly=False nécessaire à l'opération SortRange
                    End With
                    .Columns(4, 5).CellType = New NumberCellType With {.DecimalPlaces = 0}
                    ' Insertion des valeurs 
                    .SetArray(0, 1, w_TabDate)
                    ' Tri des joueurs par total décroissant puis par nom
                    .SortRange(0, 1, w_NbJou, 5, True, {New SortInfo(4, False), New SortInfo(1, True)})
                    ' Numéroter le rang de chaque groupe de joueurs à égalité de points
                    w_ClosedOk = -1
                    ' w_NbConc is reused here to hold the player count.
                    w_NbConc = w_NbJou
                    w_NbJou = 0
                    While w_NbJou <= w_NbConc
                        ' Standard competition ranking: with totals 10, 10, 7, rows 0-1 get rank 1
                        ' and row 2 gets rank 3. A group is written when the total changes or the
                        ' index reaches the count, so the loop runs one step past the last row.
                        ' The "0" prefix keeps an empty cell at 0, and the -1 start value only
                        ' stops a write before the first group.
                        If (w_NbJou = w_NbConc) OrElse (CInt("0" & .GetText(w_NbJou, 4)) <> w_ClosedOk) Then
                            If w_ClosedOk <> -1 Then .Cells(w_DebutGroup, 0, w_NbJou - 1, 0).Text = (w_DebutGroup + 1).ToString
                            w_DebutGroup = w_NbJou
                            If w_NbJou < w_NbConc Then w_ClosedOk = CInt("0" & .GetText(w_NbJou, 4))
                        End If
                        w_NbJou += 1
                    End While
                    ' Snapshot of the ranked block, all six columns, for the copy placed below.
                    w_TabDate = .GetArray(0, 0, .RowCount, 6)
                    .Rows.Add(.RowCount, w_NbConc + NB_LIGN_INFO)
                    ' The copy starts at the player count plus NB_LIGN_INFO, so 30 players put it
                    ' at rows 40 to 69.
                    .SetArray(w_NbConc + NB_LIGN_INFO, 0, w_TabDate)
                    ' Changer les données du total
                    .Cells(w_NbConc + NB_LIGN_INFO, 0, w_NbConc * 2 + NB_LIGN_INFO - 1, 5).ForeColor = Color.ForestGreen
                    ' The copy is sorted again by name and keeps its ranks, giving a lookup list
                    ' in name order.
                    .SortRange(w_NbConc + NB_LIGN_INFO, 0, w_NbConc, 6, True, {New SortInfo(1, True)})
                    .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Right
                    .Columns(4, 5).HorizontalAlignment = CellHorizontalAlignment.Center
                    ' Protection du contenu
                    .DefaultStyle.Locked = True
                    ' Locked cells and single selection keep the sheet read-only on screen.
                    .OperationMode = OperationMode.SingleSelect

                    ' Aller chercher les données supplémentaires à intégrer à la feuille
                    sSQL = "select TITRE.VALE,TITRE2.VALE,CONCOURS.VALE,ETATAU.VALE,NBCONCJOUE.VALE,DISCLAIMER.VALE,DISCLAIME2.VALE,DISCLAIME3.VALE,EMAIL.VALE" & vbCrLf _
                         & "                      from VALPAR TITRE,VALPAR TITRE2,VALPAR CONCOURS,VALPAR ETATAU,VALPAR NBCONCJOUE,VALPAR DISCLAIMER,VALPAR DISCLAIME2,VALPAR DISCLAIME3,VALPAR EMAIL,PARGEN P" & vbCrLf _
                         & "                      where TITRE.CODE='TITRE'" & vbCrLf _
                         & "                      and TITRE2.CODE='TITRE2'" & vbCrLf _
                         & "                      and CONCOURS.CODE='CONCOURS'" & vbCrLf _
                         & "                      and ETATAU.CODE='ETATAU'" & vbCrLf _
                         & "                      and NBCONCJOUE.CODE='NBCONCJOUE'" & vbCrLf _
                         & "                      and DISCLAIMER.CODE='DISCLAIMER'" & vbCrLf _
                         & "                      and DISCLAIME2.CODE='DISCLAIME2'" & vbCrLf _
                         & "                      and DISCLAIME3.CODE='DISCLAIME3'" & vbCrLf _
                         & "                      and EMAIL.CODE='EMAIL'" & vbCrLf _
                         & "                      and TITRE.ID_PARAGENE=P.ID" & vbCrLf _
                         & "                      and TITRE2.ID_PARAGENE=P.ID" & vbCrLf _
                         & "                      and CONCOURS.ID_PARAGENE=P.ID" & vbCrLf _
                         & "                      and ETATAU.ID_PARAGENE=P.ID" & vbCrLf _
                         & "                      and NBCONCJOUE.ID_PARAGENE=P.ID" & vbCrLf _
                         & "                      and DISCLAIMER.ID_PARAGENE=P.ID" & vbCrLf _
                         & "                      and DISCLAIME2.ID_PARAGENE=P.ID" & vbCrLf _
                         & "                      and DISCLAIME3.ID_PARAGENE=P.ID" & vbCrLf _
                         & "                      and EMAIL.ID_PARAGENE=P.ID" & vbCrLf _
                         & "                      and P.PARAGENE='POINTSAP'"
                    ' Nine values in select order. The ones used are 1 TITRE2, 2 CONCOURS, 3
                    ' ETATAU, 4 NBCONCJOUE, 5 DISCLAIMER, 6 DISCLAIME2, 7 DISCLAIME3 and 8 EMAIL.
                    db_Select(Branche, sSQL, w_TitrePres)
                    ' Ajouter une colonne verticale pour le nombre de concours joués
                    .Columns.Add(6, 1)
                    ' Column 6 spans 19 rows and holds the NBCONCJOUE text written vertically
                    ' beside the played-count column.
                    .AddSpanCell(0, 6, 19, 6)
                    .SetColumnWidth(6, 16)
                    .Cells(0, 6).CellType = New TextCellType With {.TextOrientation = TextOrientation.TextVertical}
                    .Cells(0, 6).VerticalAlignment = CellVerticalAlignment.Top
                    .Cells(0, 6).HorizontalAlignment = CellHorizontalAlignment.Center
                    .SetText(0, 6, w_TitrePres(4))
                    .Columns(5).VerticalAlignment = CellVerticalAlignment.Bottom
                    .Columns(5, 6).Font = New Font("Tahoma", 6)
                    ' Competitions list. It holds canton codes that have a linked season
                    ' competition (type 1, shown alone) and genre-A linked season competitions
                    ' without ID_CONCLIEA (type 2, shown as date, club and label). Rows are
                    ' ordered by TRI, then date, then label, where TRI is the canton number times
                    ' 10 for headings and times 11 for competitions.
                    sSQL = String.Format("select iif(TYPE=1, LIBL, format(DATECONC,'{0}')&', '&LIBL) from" & vbCrLf _
                                       & "                     (select 1 as TYPE,now() as DATECONC, A.CODE as LIBL,a.nume*10 as TRI" & vbCrLf _
                                       & "                      from ASSCAN A" & vbCrLf _
                                       & "                      where A.SUIS='O' and A.CODE<>'FSP'" & vbCrLf _
                                       & "                      and exists (select 1 from CLUBS B,CONCOU C,CONPAP P where A.ID=B.ID_CANT and B.ID=C.ID_CLUB and C.DATECONC between {1} and {2} and C.ID=P.ID_CONCOURS)" & vbCrLf _
                                       & "                      union" & vbCrLf _
                                       & "                      select 2 as TYPE,C.DATECONC, B.NOM & ', ' & C.LIBL as LIBL,a.nume*11 as TRI" & vbCrLf _
                                       & "                      from ASSCAN A,V_CLUBS B,NOMENC CLAS,NOMENC CATE,NOMENC GENR,CONCOU C,CONPAP CP" & vbCrLf _
                                       & "                      where A.SUIS='O'" & vbCrLf _
                                       & "                      and CATE.ID=C.ID_CATE" & vbCrLf _
                                       & "                      and CLAS.ID=C.ID_CLAS" & vbCrLf _
                                       & "                      and A.ID=B.ID_CANT" & vbCrLf _
                                       & "                      and B.ID=C.ID_CLUB" & vbCrLf _
                                       & "                      and GENR.NOME='A'" & vbCrLf _
                                       & "                      and GENR.ID=C.ID_GENR" & vbCrLf _
                                       & "                      and C.ID_CONCLIEA is null" & vbCrLf _
                                       & "                      and C.DATECONC between {3} and {4}" & vbCrLf _
                                       & "                      and C.ID=CP.ID_CONCOURS" & vbCrLf _
                                       & "                     ) A order by A.TRI,A.DATECONC,A.LIBL", MASQUE_DATE, msDateDebuSais, msDateFinSais, msDateDebuSais, msDateFinSais)

                    w_NbConc = db_Select(Branche, sSQL, w_TabConc)
                    ' w_NbJou now marks the first row after both player lists.
                    w_NbJou = .RowCount
                    .Rows.Add(.RowCount, w_NbConc + NB_LIGN_INFO)
                    ' The competitions heading goes three rows below the lists and spans all seven
                    ' columns.
                    .AddSpanCell(w_NbJou + 3, 0, 1, 7)
                    With .Cells(w_NbJou + 3, 0)
                        .HorizontalAlignment = CellHorizontalAlignment.Center
                        .VerticalAlignment = CellVerticalAlignment.Center
                        .Font = New Font("Tahoma", 12)
                        .Text = w_TitrePres(2)
                    End With
                    For w_IdxConc = 0 To w_NbConc - 1
                        .AddSpanCell(w_NbJou + 3 + 1 + w_IdxConc, 0, 1, 7)
                        .SetText(w_NbJou + 3 + w_IdxConc + 1, 0, w_TabConc(0, w_IdxConc))
                    Next w_IdxConc
                    ' After the loop w_IdxConc equals w_NbConc, so this range covers exactly the
                    ' listed rows.
                    With .Cells(w_NbJou + 3 + 1, 0, w_NbJou + 3 + w_IdxConc, 6)
                        .Font = New Font("Tahoma", 6)
                        .HorizontalAlignment = CellHorizontalAlignment.Left
                    End With
                    ' The disclaimer starts one blank row after the last competition. The list
                    ' ends at row w_NbJou+3+w_NbConc and the heading lands at w_NbJou+5+w_NbConc.
                    w_NbJou = w_NbJou + (5 + w_IdxConc)
                    .Rows.Add(.RowCount, 5)
                    .AddSpanCell(w_NbJou, 0, 1, 7)
                    With .Cells(w_NbJou, 0)
                        .Font = New Font("Tahoma", 12)
                        .HorizontalAlignment = CellHorizontalAlignment.Center
                        .VerticalAlignment = CellVerticalAlignment.Center
                        .ForeColor = Color.OrangeRed
                        .Text = w_TitrePres(5)
                    End With
                    .AddSpanCell(w_NbJou + 1, 0, 1, 7)
                    .SetRowHeight(w_NbJou + 1, 144)
                    With .Cells(w_NbJou + 1, 0)
                        .CellType = New TextCellType With {.Multiline = True, .WordWrap = True, .MaxLength = 500}
                        .HorizontalAlignment = CellHorizontalAlignment.Left
                        .VerticalAlignment = CellVerticalAlignment.Center
                        .ForeColor = Color.OrangeRed
                        ' Both disclaimer texts share one multi-line cell, with %EMAIL% replaced
                        ' by the EMAIL value.
                        .Text = (w_TitrePres(6) + Environment.NewLine + w_TitrePres(7)).Replace("%EMAIL%", w_TitrePres(8))
                    End With
                    ' INSERTION DES ENTETES DU MEMO PRESENTATION + SIGNATURE E-MAIL DU RESPONSABLE
                    .Rows.Add(0, 4)
                    ' Four rows inserted at the top push everything built so far down by four.
                    ' Rows 0 to 2 become the title block and row 3 stays blank.
                    .AddSpanCell(0, 0, 1, 7)
                    .AddSpanCell(1, 0, 1, 7)
                    .AddSpanCell(2, 0, 1, 7)
                    .SetColumnWidth(0, 32)
                    .SetColumnWidth(1, 160)
                    .SetColumnWidth(2, 160)
                    .SetColumnWidth(3, 40)
                    .SetColumnWidth(4, 32)
                    .SetColumnWidth(5, 32)
                    .SetRowHeight(2, 55)
                    .Cells(0, 0, 2, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(0, 0, 2, 0).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(0, 0).Font = New Font("Tahoma", 36)
                    .SetRowHeight(0, 72)
                    .SetText(0, 0, "POINTS AP")
                    ' Latest linked competition date of the season. This method runs only after
                    ' CalcPointsAP found at least one such competition, so CDate receives a date.
                    sSQL = db_Select(Branche, String.Format("select max(C.DATECONC) from CONCOU C,CONPAP P where C.DATECONC between {0} and {1} and C.ID=P.ID_CONCOURS", msDateDebuSais, msDateFinSais))
                    .Cells(1, 0).Font = New Font("Tahoma", 24)
                    .SetRowHeight(1, 54)
                    ' ETATAU text with %DATE% replaced by that date written as day, full month
                    ' name and year.
                    .SetText(1, 0, w_TitrePres(3).Replace("%DATE%", Format(CDate(sSQL), "dd MMMM yyyy")))
                    .Cells(2, 0).CellType = New TextCellType With {.Multiline = True}
                    .Cells(2, 0).Font = New Font("Tahoma", 10)
                    .SetRowHeight(2, 36)
                    ' TITRE2 with the EMAIL value on the next line.
                    .SetText(2, 0, w_TitrePres(1) + Environment.NewLine + w_TitrePres(8))
                End With
            .ResumeLayout()
        End With
    End Sub

End Class
