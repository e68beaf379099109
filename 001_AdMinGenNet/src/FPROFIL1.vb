' Edits a profile record (code, label, product) and its links to tools, office editions and
' actors, held in the three tables named in TABLE_ONGLET. The constructor binds the form to its
' tree branch and declares the tabs. The Z_Init* overrides then build field, search and tab
' descriptors as SQL fragments and hand them to the matching ZX_ helpers. Z_OngletRattacher writes
' the link rows, and the event handlers pass each button to K_/W_ helpers before re-evaluating
' btnAffiActr. Option Compare Text makes every VB string comparison here case-insensitive, so
' tsDroits(0) = "O" also accepts "o".
Option Compare Text
Public Class FPROFIL1
    Inherits AdMinGenNet.FBASE001

#Region "Constantes"
    ''' <summary>
    ''' Tab indexes; each one is also the position of that tab's link table in TABLE_ONGLET, so
    ''' ID_ONGLEDIT = 1 selects "PROCOU".
    ''' </summary>
    Const ID_ONGLOUTI As Integer = 0
    Const ID_ONGLEDIT As Integer = 1
    Const ID_ONGLACTR As Integer = 2

#End Region

#Region "Constructeur"
    '******************************************************************************************************
    'TYPE      : Constructeur
    'NOM       : New
    'ROLE      : Charge la fiche
    'CREATION  : 1.0   30/06/2005
    'MODIF     :
    '******************************************************************************************************
    Friend Sub New(ByVal DGTree As Integer)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Branche is the key passed to every K_/W_/ZX_/db_ helper below, and DescG and DescS are
        ' fetched for that same key, so all of them act on one tree node.
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = "FPROFIL1"
        ' The tool tab opens by default, and CHAMP_DEFAUT names txtCode as the starting field.
        ONGLET_DEFAUT = ID_ONGLOUTI
        ' Split on commas and indexed by the ID_ONGL* constants to fill each tab's TableZ in
        ' Z_InitOnglets; the order must match those constants. TYPE_ONGLET carries one letter per
        ' tab, so it must stay three characters long.
        TABLE_ONGLET = "PROOUT,PROCOU,ACTPRO"
        TYPE_ONGLET = "LLL"
        ' The name must match the CETag given to txtCode in Z_InitChamps.
        CHAMP_DEFAUT = "txtCode"
    End Sub
#End Region

#Region "Initialisations de la fiche"
    '********************************************************************************************
    'TYPE      : Fonction redéfinie
    'NOM       : Z_FormLoad
    'ROLE      : Chargements spécifiques
    'CREATION  : 06/01/2006
    'MODIFIE   :
    '********************************************************************************************
    Protected Overrides Sub Z_FormLoad()
        Try
            ' If the base load fails, the method returns before mbUnloaded is cleared, so the form
            ' still counts as unloaded.
            If Not K_Form_Load(Branche) Then Exit Sub
            '-----
            If Not DescG.UnloadMe Then txtCode.CharacterCasing = CharacterCasing.Upper
            ' Reached only after K_Form_Load succeeded and the code field's casing was set.
            mbUnloaded = False
        Catch exp As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", exp)
        End Try
    End Sub

    '********************************************************************************************
    'TYPE      : Sub redéfinie
    'NOM       : Z_InitChamps
    'ROLE      : Initialiser les champs de l'écran
    'DATE      : 02/11/2005
    'MODIF     :
    '********************************************************************************************
    Protected Overrides Sub Z_InitChamps()
        '-----
        Try
            ' The dictionary is rebuilt on each call and keyed by CETag. Add throws on a repeated
            ' tag, and ErrEmpile below reports it, so the tags must stay unique.
            Dim CE As T_ChampsEcran
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            '-----
            CE = New T_ChampsEcran
            CE.CETag = "txtCode"
            CE.ChampBase = "CODE"
            CE.Obligatoire = True
            CE.EnSelection = True
            CE.EnCreation = True
            ' The code can be entered at creation but not changed later. This is why
            ' Z_ControleSaisie checks for duplicates only in creation mode.
            CE.EnModification = False
            ' Input is limited to 15 characters.
            CE.Longueur = 15
            CE.NumOnglet = "E"
            CE.Ctl = txtCode
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing
            '-----
            CE = New T_ChampsEcran
            CE.CETag = "txtLibl"
            CE.ChampBase = "LIBL"
            CE.Obligatoire = True
            CE.EnSelection = True
            CE.EnCreation = True
            CE.EnModification = True
            CE.Longueur = 50
            CE.Ctl = txtLibl
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing
            '-----
            CE = New T_ChampsEcran
            CE.CETag = "cboProdMG"
            CE.ChampBase = "PROD_MG"
            With CE
                ' The second column is the displayed text. Active products appear as-is. Inactive
                ' ones appear with a '*' prefix only for a supervisor, because otherwise the
                ' clause becomes "and 1=0" and that branch returns no rows.
                .Requete = "select PROD_MG,PROD_MG from MINGEN where MINGEN.PRODACTF='O'" &
                       " union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N'" &
                       " and 1=" & If(InfoMG.AccesSuperV, "1", "0") &
                       " order by 1"
                ' New records take their default product from gCLEF_REGISTRE.
                .ValeurDefaut = gCLEF_REGISTRE
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                ' As with the code, the product is fixed once the profile exists.
                .EnModification = False
                .Ctl = cboProdMG
            End With
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing
            '-----
            ZX_InitChamps(Branche, ChampsEcran)
        Catch exp As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", exp)
        End Try
        '-----
    End Sub
    '********************************************************************************************
    'TYPE      : Fonction redéfinie
    'NOM       : Z_InitTradChamps
    'ROLE      : Initialiser les traductions des libellés de l'écran
    'DATE      : 20010908
    'MODIF     :
    '********************************************************************************************
    Protected Overrides Sub Z_InitTradChamps()
        ' Keyed by control Name, so each control can be added only once. A repeated name raises an
        ' exception that is caught and stacked.
        Dim DicoTrad As New Dictionary(Of String, T_TradChampsEcran)
        Dim TrCE As T_TradChampsEcran
        Try
            TrCE = New T_TradChampsEcran(tabPage0)
            DicoTrad.Add(TrCE.Ctl.Name, TrCE)
            TrCE = Nothing
            TrCE = New T_TradChampsEcran(tabPage1)
            DicoTrad.Add(TrCE.Ctl.Name, TrCE)
            TrCE = Nothing
            TrCE = New T_TradChampsEcran(TabPage2)
            DicoTrad.Add(TrCE.Ctl.Name, TrCE)
            TrCE = Nothing
            TrCE = New T_TradChampsEcran(btnAffiActr)
            DicoTrad.Add(TrCE.Ctl.Name, TrCE)
            TrCE = Nothing
            TrCE = New T_TradChampsEcran(lbl_Libl)
            DicoTrad.Add(TrCE.Ctl.Name, TrCE)
            TrCE = Nothing

            TrCE = New T_TradChampsEcran(lbl_Code)
            DicoTrad.Add(TrCE.Ctl.Name, TrCE)
            TrCE = Nothing

            ' All six captions (three tab pages, the actor button and two labels) are handed over
            ' together.
            ZX_InitTradChamps(Me, DicoTrad)
            DicoTrad = Nothing
        Catch exp As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", exp)
        End Try
    End Sub

    '********************************************************************************************
    'TYPE      : Fonction redéfinie
    'NOM       : Z_InitFenetreR
    'ROLE      : Initialiser la fenêtre mode Recherche
    'CREATION  : 12/01/2006
    'MODIFIE   : 07/03/2006  Gestion des combos de la fenêtre
    ' 16/11/2007
    '********************************************************************************************
    Protected Overrides Sub Z_InitFenetreR()
        Try
            With DescG.R
                '-----
                .Titre = Trad("Rechercher un profil")
                '-----
                .Libelles = Trad("Code,Libellé,Code-outil,Produit")
                .Tailles = "20,50,12,12"
                ' The third column is a correlated subquery. It carries %OPER% and %VALE% tokens,
                ' so a search by tool code tests the tools linked to the profile through PROOUT
                ' rather than a column of A.
                .Champs = "A.CODE,A.LIBL,(select 1 from OUTILS O2,PROOUT P2 where " &
                          "o2.CODEOUTI %OPER% %VALE% and " &
                          "o2.ID=p2.ID_OUTI and " &
                          "p2.ID_PROF=a.ID),A.PROD_MG"
                .FromClause = "MINGEN M"
                ' An inactive product's profiles are listed only when InfoMG.AccesSuperV makes the
                ' test read "1=1". Either way, each profile is joined to its MINGEN row by
                ' PROD_MG.
                .WhereClause = "(M.PRODACTF='O' or " & If(InfoMG.AccesSuperV, "1", "0") & "=1) and M.PROD_MG=A.PROD_MG"
                .OrderClause = "A.CODE"
                '-----
                .Creer = True
            End With
            ' The four ZX_InitFenetreR calls follow the four columns in order: code, label,
            ' tool-code subquery and product.
            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            '-----
            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_EDIT)
            ZX_InitFenetreR_RechExists(DescG.R, True)
            '-----
            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO,
                            String.Format("select PROD_MG,    PROD_MG from MINGEN where MINGEN.PRODACTF='O' " & vbCrLf &
                                          "             union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1",
                                          If(InfoMG.AccesSuperV, "1", "0")), "")
        Catch exp As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", exp)
        End Try
    End Sub

    '********************************************************************************************
    'TYPE      : Fonction redéfinie
    'NOM       : Z_InitOnglets
    'ROLE      : Initialiser les onglets, y compris leur fenêtre de rattachement
    'PARAMETRE : RETOUR:  Nouvelles instances des onglets et de leur fenêtre de rattachement
    'CREATION  : 12/01/2006
    'MODIFIE   : 01/08/2006 Ajout champ EDIT pour ztype "PFL"
    'V3.0      : 29/06/2007 Tous les champs modifiables 2 options : A autorisé et I interdit
    ' 20/11/2007
    '********************************************************************************************
    Protected Overrides Sub Z_InitOnglets()
        Try
            With DescG
                '-----
                With .Onglets(ID_ONGLOUTI)

                    ' Eleven labels, eleven sizes and eleven fields. The seven single letters V,
                    ' A, C, M, S, D and E head the right columns VISU to EDIT of the link table.
                    .Libelles = Trad("Fenêtre,Onglet,Libellé,V,A,C,M,S,D,E,Produit")
                    .Tailles = "9,6.5,26,2.2,2.2,2.2,2.2,2.2,2.2,2.2,8"
                    .Champs = "O.CODEOUTI,O.ONGL,O.LIBL,Z.VISU,Z.AFFI,Z.CREE,Z.MODI,Z.SUPP,Z.DUPL,Z.EDIT,O.PROD_MG"
                    .FromClause = "MINGEN M,OUTILS O"
                    ' Z is the tab's link table and A is the profile. Only link rows whose tool
                    ' belongs to an active product are shown, unless the user is a supervisor.
                    .WhereClause = "(M.PRODACTF='O' or " & If(InfoMG.AccesSuperV, "1", "0") & "=1) and" &
                                   " O.PROD_MG=M.PROD_MG and Z.ID_PROF=A.ID and O.ID=Z.ID_OUTI"
                    ' Rows whose ONGL is 'F' sort as a space, which comes before any letter or
                    ' digit. For one tool with ONGL values '1', 'F' and '2', the 'F' row is listed
                    ' first.
                    .OrderClause = "O.CODEOUTI,iif(O.ONGL='F',' ',O.ONGL)"

                    ' Resolves to "PROOUT".
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLOUTI)

                    '-----
                    With .D
                        .Titre = Trad("Rattacher un outil")
                        .Libelles = Trad("Fenêtre,Onglet,Libellé")
                        .Tailles = "20,8,40"
                        .Champs = "O.CODEOUTI,O.ONGL,O.LIBL"
                        .FromClause = "MINGEN M,OUTILS O"
                        ' Offers only tools of active products that are not yet linked to this
                        ' profile. The \Z and $ tokens stand in for the link table and the current
                        ' profile.
                        .WhereClause = "M.PRODACTF='O' and O.PROD_MG=M.PROD_MG and O.ID not in (select ID_OUTI from \Z where ID_PROF=$)"
                        .OrderClause = "O.CODEOUTI,iif(O.ONGL='F',' ',O.ONGL)"
                        .ColoRame = "O.ID"
                        ' This tab alone uses QB_OBLI and single attachment; the edition and actor
                        ' tabs use QB_AUCUNE and MultiRatt True.
                        .QBObli = E_QuickBox.QB_OBLI
                        .MultiRatt = False
                    End With
                    '-----
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    With .D.QB
                        ' The seven rights columns written to PROOUT, in the same order as the
                        ' V..E columns of the tab listing.
                        .Champs = "VISU,AFFI,CREE,MODI,SUPP,DUPL,EDIT"
                        .Libelles = Trad("Visualiser,Afficher,Créer,Modifier,Supprimer,Dupliquer,Editer")
                    End With
                    ' One call per right, in Champs order. Only the sixth (DUPL) defaults to "I";
                    ' the others default to "A". Z_QuickInitialiser applies the same defaults.
                    ZX_InitFenetreQB(.D.QB, E_CellType.CT_COMBO, "", "A", True)
                    ZX_InitFenetreQB(.D.QB, E_CellType.CT_COMBO, "", "A", True)
                    ZX_InitFenetreQB(.D.QB, E_CellType.CT_COMBO, "", "A", True)
                    ZX_InitFenetreQB(.D.QB, E_CellType.CT_COMBO, "", "A", True)
                    ZX_InitFenetreQB(.D.QB, E_CellType.CT_COMBO, "", "A", True)
                    ZX_InitFenetreQB(.D.QB, E_CellType.CT_COMBO, "", "I", True)
                    ZX_InitFenetreQB(.D.QB, E_CellType.CT_COMBO, "", "A", True)
                    ' These are the three columns Z_OngletRattacher fills itself on insert: a new
                    ' ID, DescG.ID and DescS.ID.
                    .D.ChampsObligatoires = "ID,ID_PROF,ID_OUTI"
                End With
                '-----
                With .Onglets(ID_ONGLEDIT)
                    .Libelles = Trad("Libellé,Type,Contextuelle,Produit")
                    .Tailles = "40,8,10,12"
                    ' Turns the raw codes into display text. For example, TYPE 'S' gives Spread,
                    ' 'C' gives Recopie and any other value gives an empty string; CONTEXTU 'O'
                    ' gives Oui and anything else gives Non.
                    .Champs = "C.LIBL,iif(C.TYPE='S','Spread',iif(C.TYPE='C','Recopie','')),iif(C.CONTEXTU='O','Oui','Non'),C.PROD_MG"
                    .FromClause = "MINGEN M,COURRI C"
                    .WhereClause = "(M.PRODACTF='O' or " & If(InfoMG.AccesSuperV, "1", "0") & "=1) and" &
                                   " C.PROD_MG=M.PROD_MG and" &
                                   " Z.ID_PROF=A.ID and C.ID=Z.ID_COUR"
                    .OrderClause = "C.LIBL"
                    ' Resolves to "PROCOU".
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLEDIT)
                    '-----
                    With .D
                        .Titre = Trad("Rattacher une édition bureautique")
                        .Libelles = Trad("Libellé,Type,Contextuelle,Type,Contextuelle")
                        .Tailles = "40,8,7,8,10"
                        ' Five columns: the raw TYPE and CONTEXTU codes first, then the same
                        ' values as display text.
                        .Champs = "C.LIBL,C.TYPE,C.CONTEXTU,iif(C.TYPE='S','Spread',iif(C.TYPE='C','Recopie','')),iif(C.CONTEXTU='O','Oui','Non')"
                        .FromClause = "MINGEN M,COURRI C"
                        .WhereClause = "M.PRODACTF='O' and C.PROD_MG=M.PROD_MG and C.ID not in (select ID_COUR from \Z where ID_PROF=$)"
                        .OrderClause = "C.LIBL"
                        .QBObli = E_QuickBox.QB_AUCUNE
                        .ColoRame = "C.ID"
                        .MultiRatt = True
                    End With
                    '-----
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    ' The two raw-code columns become search combos whose lists are value/label
                    ' pairs. The last two calls keep the default settings for the display columns.
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "S,Spread,C,Recopie")
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, Trad("O,Oui,N,Non", True))
                    ZX_InitFenetreD(.D)
                    ZX_InitFenetreD(.D)
                    .D.ChampsObligatoires = "ID,ID_PROF,ID_COUR"
                End With
                '-----
                With .Onglets(ID_ONGLACTR)
                    ' Six labels, sizes and fields, ending with the product.
                    .Libelles = Trad("Code,Nom,Prénom,Début,Fin,Produit")
                    .Tailles = "15,15,20,10,10,10"
                    .Champs = "C.CODE,C.NOM,C.PREN,C.DATEDEBUEFFE,C.DATEFIN_EFFE,C.PROD_MG"
                    .FromClause = "MINGEN M,ACTEUR C"
                    .WhereClause = "(M.PRODACTF='O' or " & If(InfoMG.AccesSuperV, "1", "0") & "=1) and" &
                                   " C.PROD_MG=M.PROD_MG and C.ID=Z.ID_ACTR and Z.ID_PROF=A.ID"
                    ' Sorts by column position, first the actor code and then the name.
                    .OrderClause = "1,2"
                    ' Resolves to "ACTPRO".
                    .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLACTR)
                    '-----
                    With .D
                        .Titre = Trad("Rattacher un acteur")
                        .Libelles = Trad("Code,Nom,Prénom,Début,Fin,Fin")
                        .Tailles = "15,15,20,10,10,10"
                        ' The sixth column replaces a missing end date with now. This lets the
                        ' date filter set below compare open-ended actors instead of meeting a
                        ' null.
                        .Champs = "A.CODE,A.NOM,A.PREN,A.DATEDEBUEFFE,A.DATEFIN_EFFE,iif(A.DATEFIN_EFFE is null,now,A.DATEFIN_EFFE)"
                        .FromClause = "MINGEN M,ACTEUR A"
                        ' Lists only actors of active products that are not yet linked to this
                        ' profile.
                        .WhereClause = "M.PRODACTF='O' and A.PROD_MG=M.PROD_MG and A.ID not in (select ID_ACTR from \Z where ID_PROF=$)"
                        .OrderClause = "A.NOM,A.PREN"
                        .QBObli = E_QuickBox.QB_AUCUNE
                        .ColoRame = "A.ID"
                        .MultiRatt = True
                    End With
                    '-----
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_DATE, "", gdDateSyst, ">=", False, False)
                    ' The same three key columns that Z_OngletRattacher fills on insert.
                    .D.ChampsObligatoires = "ID,ID_PROF,ID_ACTR"
                End With
                '-----
            End With
        Catch exp As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", exp)
        End Try
    End Sub

    '********************************************************************************************
    'TYPE      : Fonction redéfinie
    'NOM       : Z_InitConsultation
    'ROLE      : Initialiser l'état de la fenêtre et jouer la Quic-Fiche
    'CREATION  : 04/08/2005
    'MODIFIE   :
    '********************************************************************************************
    Protected Overrides Sub Z_InitConsultation()
        Try
            ' When the actor tab is current, btnAffiActr is enabled only if its spread holds data.
            ' A last data row index of 0 or more means at least one row exists; an empty sheet
            ' gives a negative index and disables the button.
            ZX_InitConsultation(Branche, ChampsEcran)
            If DescG.OngletCourant = ID_ONGLACTR Then
                btnAffiActr.Enabled = GetSprdOnglet(Branche, ID_ONGLACTR).ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) >= 0
            End If
        Catch exp As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", exp)
        End Try
    End Sub
#End Region

#Region "Gestion du mode Edition"
#Region "Controle saisie"

    '********************************************************************************************
    'TYPE      : Fonction redéfinie
    'NOM       : Z_ControleSaisie
    'ROLE      : Effectuer le contrôle de cohérence des champs saisis et ramener Vrai si Ok
    'CREATION  : 04/08/2005
    'MODIFIE   :
    'NUM       : V800-Q
    '********************************************************************************************
    Protected Overrides Function Z_ControleSaisie() As Boolean
        Try
            ' Starts as False, so any early exit or exception rejects the entry.
            Z_ControleSaisie = False
            '-----
            If DescG.Mode = E_Mode.MODE_CREATION AndAlso
                Val(db_Select(Branche, "select count(ID) from \A where CODE=" & db_Format(txtCode.Text))) > 0 Then
                ErrBox(ErrApp(8047), E_IconErreur.ICON_EXCLAMATION)
                txtCode.Focus()
                Exit Function
            End If
            '-----
            Z_ControleSaisie = True
        Catch exp As Exception
            Z_ControleSaisie = False
            ErrEmpile(NOM_MODULE, "Z_ControleSaisie", exp)
        End Try
    End Function
#End Region

#Region "Quick-Fiche"
    '******************************************************************************************
    'TYPE      : Fonction redéfinie
    '    NOM       : Z_QuickInitialiser
    '    ROLE      : Initialiser les valeurs de la Quick-Fiche du module en fonction du profil
    '                de l'utilisateur et du type de module
    'CREATION  : 18/10/2005
    'MODIFIE   :
    '******************************************************************************************
    Protected Overrides Sub Z_QuickInitialiser()
        Dim strClef As String, tsDroits() As String
        Try
            ' Works on the rights grid of the tool tab (index 0, ID_ONGLOUTI).
            With DescG.Onglets(0).D.QB
                ' The tool's two rights flags come either from the selected PROOUT row's tool or
                ' from the first entry of DescS.SubSet, which is used here as a tool ID.
                If .DepuisOnglet Then
                    db_Select(Branche, "select O.DROIPROP,O.DROICOMP" &
                        " from PROOUT P,OUTILS O" &
                        " where O.ID=P.ID_OUTI and P.ID=" & W_GetCurrentOngletID(Branche),
                        tsDroits)
                Else
                    db_Select(Branche, "select O.DROIPROP,O.DROICOMP" &
                        " from OUTILS O" &
                        " where O.ID=" & DescS.SubSet(0),
                        tsDroits)
                End If
                '-----
                If tsDroits(0) = "O" Then
                    ' tsDroits(0) is DROIPROP and tsDroits(1) is DROICOMP. Each flag equal to 'O'
                    ' adds one extra value/label pair to the choices.
                    strClef = ",P," & Trad("Propriétaire")
                Else
                    strClef = ""
                End If
                '-----
                If tsDroits(1) = "O" Then
                    strClef = strClef & ",C," & Trad("Compétent")
                End If
                '-----
                For I As Integer = 0 To 6
                    .DescChamps(I).Requete = Trad("I,Interdit,A,Autorisé", True) & strClef
                    If I = 5 Then
                        .DescChamps(I).ValeurDefaut = "I"
                    Else
                        .DescChamps(I).ValeurDefaut = "A"
                    End If
                Next I
            End With
        Catch exp As Exception
            ErrEmpile(NOM_MODULE, "Z_QuickInitialiser", exp)
        End Try
    End Sub

#End Region
#End Region

#Region "Gestion Spread (Rattachement en Editer et Consulter)"
    '********************************************************************************************
    'TYPE      : Sub Virtuelle
    'NOM       : Z_OngletRattacher
    'ROLE      : Effectue le rattachement du sous-ensemble courant
    'PARAMETRE : Index, Indice de l'onglet dans la collection onglets
    '            lbInsert, true si INSERT, False si UPDATE
    'CREATION  : 01/04/2006  1.0
    'MODIFIE   : 15/11/2007
    '********************************************************************************************
    Protected Overrides Sub Z_OngletRattacher(ByVal Index As Integer, ByVal lbInsert As Boolean)
        Dim arSource() As String, strColumns As String
        Try
            ' Fills strColumns and arSource from the current tab's attachment for either an insert
            ' or an update.
            W_LireValeurs(Branche, DescG.Onglets(Index).D, strColumns, lbInsert, arSource)
            ' All three tabs fill the same three leading slots the same way. The new ID is also
            ' stored on the tab so that it can refer to the row just created.
            If lbInsert Then
                Select Case Index
                    Case ID_ONGLOUTI
                        arSource(0) = db_NextID()
                        DescG.Onglets(Index).ID = arSource(0)
                        arSource(1) = DescG.ID
                        arSource(2) = DescS.ID
                    Case ID_ONGLEDIT
                        arSource(0) = db_NextID()
                        DescG.Onglets(Index).ID = arSource(0)
                        arSource(1) = DescG.ID
                        arSource(2) = DescS.ID
                    Case ID_ONGLACTR
                        arSource(0) = db_NextID()
                        DescG.Onglets(Index).ID = arSource(0)
                        arSource(1) = DescG.ID
                        arSource(2) = DescS.ID
                End Select
                '-----
                db_ExecuteInsert(Branche, DescG.Onglets(Index).TableZ, strColumns, arSource)
            Else
                ' Updates the currently selected link row, identified by W_GetCurrentOngletID.
                db_ExecuteUpdate(Branche, DescG.Onglets(Index).TableZ, strColumns,
                                W_GetCurrentOngletID(Branche), arSource)
            End If
        Catch exp As Exception
            ErrEmpile(NOM_MODULE, "Z_OngletRattacher", exp)
        End Try
    End Sub

    '********************************************************************************************
    'TYPE      : Fonction Abstraite
    'NOM       : Z_OngletCharger
    'ROLE      : Chargements spécifiques en entrée d'onglet
    'RETOUR    : Pas de retour
    'CREATION  : 09/01/2006
    'MODIFIE   : 26/10/2007
    '********************************************************************************************
    Protected Overrides Sub Z_OngletCharger()
        Try
            '-----
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
                Exit Sub
            End If
            '-----
            If DescG.OngletCourant = ID_ONGLACTR Then
                btnAffiActr.Enabled = GetSprdOnglet(Branche, ID_ONGLACTR).ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) >= 0
            End If
        Catch exp As Exception
            ' A failed load marks the current tab for refresh so that it reloads on the next
            ' visit.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", exp)
        End Try
    End Sub
#End Region

#Region "Evènements Objets"

    '********************************************************************************************
    'TYPE      : Evènement objet
    '    NOM       : tabOnglet_Selecting
    '    DATE      : 09/01/2006
    '    OBJET     : Sélection d'un autre onglet
    '********************************************************************************************
    Private Sub tabOnglet_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            '-----
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                e.Cancel = True
            End If
        Catch exp As Exception
            ' After an error, the current tab is flagged for refresh and the error is shown
            ' directly, not stacked.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", exp)
        End Try
    End Sub

    '********************************************************************************************
    'TYPE      : Evènement objet
    'NOM       : btnOngletAjouter_Click
    'DATE      : 09/01/2006
    'OBJET     : pour ajouter un élément dans l'onglet
    '********************************************************************************************
    Private Sub btnOngletAjouter_Click(sender As Object, e As EventArgs) Handles btnOngletAjouter0.Click, btnOngletAjouter1.Click, btnOngletAjouter2.Click
        ' One handler serves the add buttons of all three tabs. It acts on DescG.OngletCourant,
        ' not on which button raised the event.
        Try
            '-----
            K_Onglet_Ajouter(Branche, DescG.OngletCourant)
            ' Adding can change the number of actor rows, so the button state is recomputed.
            If DescG.OngletCourant = ID_ONGLACTR Then
                btnAffiActr.Enabled = GetSprdOnglet(Branche, ID_ONGLACTR).ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) >= 0
            End If
        Catch exp As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", exp)
        End Try
    End Sub

    '********************************************************************************************
    'TYPE      : Evènement objet
    'NOM       : btnOngletPreciser_Click
    'SUJET     : pour Préciser le rattachement de l'onglet courant
    'DATE      : 09/01/2006
    '********************************************************************************************
    Private Sub btnOngletPreciser_Click(sender As Object, e As EventArgs) Handles btnOngletPreciser0.Click, btnOngletPreciser1.Click, btnOngletPreciser2.Click
        ' Shared by the three tabs' detail buttons, and it also works on the current tab.
        Try
            '-----
            K_Onglet_Preciser(Branche, DescG.OngletCourant, ChampsEcran)
            If DescG.OngletCourant = ID_ONGLACTR Then
                btnAffiActr.Enabled = GetSprdOnglet(Branche, ID_ONGLACTR).ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) >= 0
            End If
        Catch exp As Exception
            ErrAffiche(NOM_MODULE, "btnOngletPreciser_Click", exp)
        End Try
    End Sub

    '********************************************************************************************
    'TYPE      : Evènement objet
    'NOM       : btnOngletRetirer_Click
    'SUJET     : Retirer le rattachement de l'onglet courant
    'DATE      : 09/01/2006
    '********************************************************************************************
    Private Sub btnOngletRetirer_Click(sender As Object, e As EventArgs) Handles btnOngletRetirer0.Click, btnOngletRetirer1.Click, btnOngletRetirer2.Click
        ' Removing can leave the actor list empty, which then disables btnAffiActr.
        Try
            '-----
            K_Onglet_Retirer(Branche, DescG.OngletCourant, ChampsEcran)
            If DescG.OngletCourant = ID_ONGLACTR Then
                btnAffiActr.Enabled = GetSprdOnglet(Branche, ID_ONGLACTR).ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) >= 0
            End If
        Catch exp As Exception
            ErrAffiche(NOM_MODULE, "btnOngletRetirer_Click", exp)
        End Try
    End Sub

    '********************************************************************************************
    'TYPE      : Evènement objet
    'NOM       : btnAffiActr_Click
    'DATE      : 04/09/2006
    'SUJET     : Afficher l'acteur sélectionné
    ' MODIF    :
    '********************************************************************************************
    Private Sub btnAffiActr_Click(sender As Object, e As EventArgs) Handles btnAffiActr.Click
        Try
            Dim strReq As String
            '-----
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Exit Sub
            ' The § token stands in for the selected link row, so the query returns that row's
            ' actor ID. strReq is then overwritten with that ID.
            strReq = "select ID_ACTR from \Z where ID=§"
            strReq = db_Select(Branche, strReq)
            ' Opens FACTEUR1 in consultation mode on that actor. The companion query lists every
            ' actor linked to this profile ($), sorted by name and first name.
            EmpileFenetre(Branche, "FACTEUR1", E_Mode.MODE_CONSULTATION, strReq, "select A.ID from \Z Z,ACTEUR A",
                          "A.ID=Z.ID_ACTR and Z.ID_PROF=$ order by A.NOM,A.PREN", True)
        Catch exp As Exception
            ErrAffiche(NOM_MODULE, "btnAffiActr_Click", exp)
        End Try
    End Sub

    '********************************************************************************************
    'TYPE      : Evènement objet
    'NOM       : sprdOnglet_CellDoubleClick
    'DATE      : 19/06/2006
    'SUJET     : afficher le rattachement d'un double click
    ' MODIF    :
    '********************************************************************************************
    Private Sub sprdOnglet_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet0.CellDoubleClick, sprdOnglet1.CellDoubleClick, sprdOnglet2.CellDoubleClick
        Try
            '-----
            W_S_DoubleClic(Branche, DescG.OngletCourant)
            ' 2 is ID_ONGLACTR. On the actor tab, after the default double-click handling, the
            ' selected actor is opened, but only if btnAffiActr is both enabled and visible.
            If (DescG.OngletCourant = 2 AndAlso
                btnAffiActr.Enabled AndAlso
                btnAffiActr.Visible) Then
                btnAffiActr.PerformClick()
            End If
        Catch exp As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", exp)
        End Try
    End Sub

    '********************************************************************************************
    'TYPE      : Evènement
    'NOM       : txtCode_GotFocus
    'ROLE      : Sélectionner le contenu de la zone de saisie
    'DATE      : 20/10/2005
    'MODIF     :
    '********************************************************************************************
    Private Sub txtCode_GotFocus(sender As Object, e As System.EventArgs) Handles txtCode.GotFocus, txtLibl.GotFocus
        ' The code and label fields share this handler, so each selects its whole content when it
        ' gains focus.
        Call W_SelAllOnFocus(sender)
    End Sub

#End Region

End Class
