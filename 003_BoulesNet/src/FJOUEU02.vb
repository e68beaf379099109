Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports MetaM
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Friend Class FJOUEU02
    Inherits FBASE001

    '----- description des structures utilisees 

    Private Const ID_ONGLJOUEVALI As Integer = 0
    ''' <summary>
    ''' These indices select both DescG.Onglets and the TABLE_ONGLET entry, so they must match the
    ''' tab order in tabOnglet.
    ''' </summary>
    Private Const ID_ONGLJOUEINVA As Integer = 1


    '===============================================
    'Lancement de fenêtre d'aide
    '===============================================
    Private Sub d2Joue_Click() Handles d2Joue.Click
        Try

            ' DescS.ID is cleared before the help window opens, so an ID left from an earlier pick
            ' is not read as a new selection.
            DescS.ID = ""

            K_AfficheD2(Branche, ChampsEcran("d2Joue"), d2Joue)

            If DescS.ID.Length Then
            End If

            ' ValeurBase is cleared on both the normal and the error path, so no value carries
            ' over to the next opening.
            ChampsEcran("d2Joue").ValeurBase = ""

        Catch ex As Exception
            ' The transaction is rolled back before the error is pushed with ErrEmpile.
            db_Rollback(Branche)
            ChampsEcran("d2Joue").ValeurBase = ""
            ErrEmpile(NOM_MODULE, "d2Joue_Click", ex)
        End Try
    End Sub

#Region "Initialisation"

    '===============================================
    'Constructeur
    '===============================================
    Friend Sub New(ByVal DGTree As Integer)
        MyBase.New()
        InitializeComponent()
        ' Branche is set before fDescG and fDescS are called with the same DGTree, and every later
        ' K_ and W_ call is passed Branche.
        Branche = DGTree

        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        '----- Initialisations après InitializeComponent()   

        NOM_MODULE = "FJOUEU02"
        ONGLET_DEFAUT = 0
        ' There is one table name per tab. Tab 0 takes entry 0 and tab 1 takes entry 1 through
        ' Split, so the list must keep one entry per tab.
        TABLE_ONGLET = "RETLIC" & "," & "RETLIC"
        TYPE_ONGLET = "SS"
        CHAMP_DEFAUT = ""

    End Sub

    Protected Overrides Sub Z_FormLoad()
        Try

            ' When K_Form_Load fails the method leaves early and mbUnloaded is not reset.
            If Not K_Form_Load(Branche) Then Exit Sub

            '----- Chargement de la fenetre 

            If Not DescG.UnloadMe Then
                '----- Positionnement des boutons fermeture et gestion
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
            End If

            '----- Flag pour charger les données 
            mbUnloaded = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    '===============================================
    'Initialisation des champs controles de l'ecran
    '===============================================
    Protected Overrides Sub Z_InitChamps()
        Try

            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            'Controle fenetre d2
            Dim NewControle As New T_ChampsEcran

            With NewControle
                .CETag = "d2Joue"
                .ChampBase = ""
                .Requete = "select PREN from V_JOUEUR where ID_JOUCLU=#"
                .Obligatoire = False
                .EnSelection = False
                .EnCreation = False
                .EnModification = False
                .Ctl = d2Joue
            End With

            ' The key must be "d2Joue", the same string used as D2Tag, in ChampsEcran("d2Joue")
            ' and in ZX_InitFenetreD. A second Add with the same key throws and ends up in
            ' ErrEmpile.
            ChampsEcran.Add(NewControle.CETag, NewControle)
            NewControle = Nothing

            'Initialisation du ChampsEcran en base commune
            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    '==============================================================================
    ' Initialise la traduction des libellés textes
    '==============================================================================
    Protected Overrides Sub Z_InitTradChamps()
        Dim TradControles As New Dictionary(Of String, T_TradChampsEcran)
        Try

            '----- Onglets 
            Dim NewTradControle As New T_TradChampsEcran(TabPage0)
            ' Entries are keyed by control name, so TabPage0 and TabPage1 must keep different
            ' names.
            TradControles.Add(NewTradControle.Ctl.Name, NewTradControle)
            NewTradControle = Nothing
            NewTradControle = New T_TradChampsEcran(TabPage1)
            TradControles.Add(NewTradControle.Ctl.Name, NewTradControle)
            NewTradControle = Nothing

            ZX_InitTradChamps(Me, TradControles)
            'Libérer la mémoire
            TradControles = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    '===============================================
    'Initialisation du contexte des fenêtres D2
    '===============================================
    Protected Overrides Sub Z_InitFenetreD2()
        Try
            'Creation et initatilisation du contexte controle
            With DescG
                .D2 = New Dictionary(Of String, T_ContexteD2)

                'Recherche joueur
                Dim NewContexteD2 As New T_ContexteD2
                With NewContexteD2

                    .D2Tag = "d2Joue"
                    .Titre = Trad("Ajouter un joueur licencié Suisse")
                    .Libelles = Trad("Association cantonale,N° club,N° joueur,Licence,Nom,Prénom,Club,Club,Association cant.,Catégorie")
                    .Tailles = "10,10,10,12,20,20,10,20,14,8"
                    ' The licence column is built as association.club.player. For example,
                    ' association 3, club 12 and player 45 give "03.012.0045".
                    .Champs = "S.NUME,C.NUME,J.NUME,format(S.NUME,'00')&'.'&format(C.NUME,'000')&'.'&format(J.NUME,'0000'),J.NOM,J.PREN,C.ID,C.NOM,S.CODE,iif(J.CATE='S',iif(J.SEXE='M','Senior','Dame'),iif(J.CATE='V','Vétéran',iif(J.CATE='J','Junior','Cadet')))"

                    .FromClause = "ASSCAN S,CLUBS C,V_JOUEUR_LAST J"
                    .WhereClause = "S.SUIS='O' and S.ID=C.ID_CANT and C.OFFICIEL='O' and J.SUIS='O' and C.CONG='N' and C.ID=J.ID_CLUB"
                    .OrderClause = "J.NOM,J.PREN"
                    ' The button handler looks up DescS.ID against J.ID_JOUCLU, so this key and
                    ' that query must stay on the same column.
                    .ColoRame = "J.ID_JOUCLU"

                    ' There is one ZX_InitFenetreD2 call per entry of Libelles, in the same order:
                    ' ten columns, ten calls. The combo call is the seventh, matching C.ID in
                    ' Champs, and its query returns ID then name.
                    Call ZX_InitFenetreD2(NewContexteD2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
                    Call ZX_InitFenetreD2(NewContexteD2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
                    Call ZX_InitFenetreD2(NewContexteD2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
                    Call ZX_InitFenetreD2(NewContexteD2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    Call ZX_InitFenetreD2(NewContexteD2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    Call ZX_InitFenetreD2_RechSimi(NewContexteD2, True)
                    Call ZX_InitFenetreD2(NewContexteD2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    Call ZX_InitFenetreD2_RechSimi(NewContexteD2, True)
                    'Comboclub
                    Call ZX_InitFenetreD2(NewContexteD2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select C.ID,C.NOM from ASSCAN A,CLUBS C where A.SUIS='O' and C.OFFICIEL='O' and A.ID=C.ID_CANT order by 2")
                    Call ZX_InitFenetreD2(NewContexteD2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    Call ZX_InitFenetreD2(NewContexteD2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    Call ZX_InitFenetreD2(NewContexteD2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                End With

                ' This key must match the CETag registered in Z_InitChamps.
                .D2.Add(NewContexteD2.D2Tag, NewContexteD2)

                NewContexteD2 = Nothing
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreD2", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitOnglets()
        Try

            'Creation et initatilisation du contexte 
            With DescG

                'Fenêtre du bas joueurs validés
                Dim NewOnglet As T_ContexteOnglet = .Onglets(ID_ONGLJOUEVALI)
                With NewOnglet

                    '----- Description des colonnes (La colonne ID est masquée pour ne pas perturber la recherche par 1er caractère)
                    'VISU_L: APPELE DANS ZX_CHARGEDONNEES
                    'VISU_S: APPELE DANS W_SPREAD_INIT
                    'VISU_ACTIF: SERT AU CHARGEMENT DES DONNEES
                    .Libelles = Trad("Nom,Prénom,ID_JOUE,Club,Licence,Début,Fin,Commentaire")
                    ' Tailles, TaillesVisu, Visibles and Champs each hold eight entries aligned
                    ' with Libelles. The third column, ID_JOUE, is hidden and selected as null.
                    .Tailles = "60,60,12,60,12,10,10,255"
                    .TaillesVisu = "12,12,12,14,10,9,9,50.5"
                    'VISU_L: APPELE DANS K_CONTEXTE_CREE
                    'VISU_A: PREFIXE DES COLONNES DANS ZX_CHARGEDONNEES
                    'VISU_S: APPELE DANS W_SPREAD_INIT
                    'VISU_ACTIF: SERT AU CHARGEMENT DES DONNEES
                    'VISU_MAJ: SERT A MISE A JOUR DE LA TABLE
                    .Visibles = "O,O,N,O,O,O,O,O"
                    ' The union branch in WhereClause selects these eight fields plus Z.ID, so the
                    ' generated first select must produce the same nine columns. Change Champs and
                    ' both branches together.
                    .Champs = "Z.NOM,Z.PREN,null,C.NOM,J.LICE,Z.DATEDEBU,Z.DATEFIN,Z.COMM"
                    'RAJOUTER TOUTES LES TABLES UTILISEES
                    .FromClause = "V_CLUBS C,V_JOUEUR_LAST J"
                    'SPECIFIER LE TYPE DE JOINTURE INNER JOIN / RIGHT JOIN / LEFT JOIN
                    'For Example "V_POULES R INNER JOIN POULES P ON INNER JOIN CHAMPIONNATS C "
                    'RAJOUTER UN BLANC EN DEBUT POUR FORMATER LE FICHIER
                    'RAJOUTER LES JOINTURES ENTRE TABLES ET LES CRITERES liés au JOUEUR
                    .WhereClause = String.Format("C.OFFICIEL='O' and J.SUIS='O' and C.ID=J.ID_CLUB and J.NOM=Z.NOM and J.PREN=Z.PREN and A.ID={0}
                                and iif(Z.DATEFIN is null,dateserial(2299,31,12),Z.DATEFIN)>now()
                                union
                                select Z.NOM,Z.PREN,null,null,null,Z.DATEDEBU,Z.DATEFIN,Z.COMM,Z.ID
                                From MINGEN A, RETLIC Z
                                where not exists (select 1 from JOUEUR J where J.NOM=Z.NOM and J.PREN=Z.PREN)
                                and iif(Z.DATEFIN is null,dateserial(2299,31,12),Z.DATEFIN)>now()", db_FormatID("1"))
                    'NE PAS SPECIFIER WHERE DANS LA DECLARATION QUI SUIT
                    'VISU_ORDERBY DOIT CONTENIR GROUP BY ET ORDER BY (For Example "GROUP BY CJ.STAGE ORDER BY CJ.STAGE")
                    'RAJOUTER LES ALIAS DES COLONNES
                    .OrderClause = "1,2"
                    ' Both entries of TABLE_ONGLET are RETLIC, so both tabs update the same table.
                    .TableZ = Split(TABLE_ONGLET, ",")(0)

                    '----- Description des colonnes

                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "NOM", True)
                    ' There is one call per grid column, eight in all. Columns 3 and 4 have no
                    ' field name; they are filled by the player lookup in
                    ' sprdOnglet_ButtonClicked.
                    Call ZX_InitFenetreS(.D, E_CellType.CT_BUTTON, "PREN", True)
                    Call ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_BUTTON, "d2Joue")
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "", False, True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "", False, True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_DATE, "DATEDEBU", True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_DATE, "", "DATEFIN") 'Uniquement pour creation et modif 
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "COMM") 'Uniquement pour creation et modif 

                End With

                'Fenêtre du bas joueurs invalidés
                NewOnglet = .Onglets(ID_ONGLJOUEINVA)
                With NewOnglet

                    '----- Description des colonnes (La colonne ID est masquée pour ne pas perturber la recherche par 1er caractère)
                    'VISU_L: APPELE DANS ZX_CHARGEDONNEES
                    'VISU_S: APPELE DANS W_SPREAD_INIT
                    'VISU_ACTIF: SERT AU CHARGEMENT DES DONNEES
                    .Libelles = Trad("Nom,Prénom,ID_JOUE,Club,Licence,Début,Fin,Commentaire")
                    .Tailles = "60,60,12,60,12,10,10,255"
                    .TaillesVisu = "12,12,12,14,10,9,9,50.5"
                    'VISU_L: APPELE DANS K_CONTEXTE_CREE
                    'VISU_A: PREFIXE DES COLONNES DANS ZX_CHARGEDONNEES
                    'VISU_S: APPELE DANS W_SPREAD_INIT
                    'VISU_ACTIF: SERT AU CHARGEMENT DES DONNEES
                    'VISU_MAJ: SERT A MISE A JOUR DE LA TABLE
                    .Visibles = "O,O,N,O,O,O,O,O"
                    .Champs = "Z.NOM,Z.PREN,null,C.NOM,J.LICE,Z.DATEDEBU,Z.DATEFIN,Z.COMM"
                    'RAJOUTER TOUTES LES TABLES UTILISEES
                    .FromClause = "V_CLUBS C,V_JOUEUR_LAST J"
                    'SPECIFIER LE TYPE DE JOINTURE INNER JOIN / RIGHT JOIN / LEFT JOIN
                    'For Example "V_POULES R INNER JOIN POULES P ON INNER JOIN CHAMPIONNATS C "
                    'RAJOUTER UN BLANC EN DEBUT POUR FORMATER LE FICHIER
                    'RAJOUTER LES JOINTURES ENTRE TABLES ET LES CRITERES liés au JOUEUR LE CLUB ET LA CATEGORIE si RECHERCHE
                    .WhereClause = String.Format("C.OFFICIEL='O' and J.SUIS='O' and C.ID=J.ID_CLUB and J.NOM=Z.NOM and J.PREN=Z.PREN and A.ID={0}
                                and iif(Z.DATEFIN is null,dateserial(2299,31,12),Z.DATEFIN)<now()+1
                                union
                                select Z.NOM,Z.PREN,null,null,null,Z.DATEDEBU,Z.DATEFIN,Z.COMM,Z.ID
                                From MINGEN A, RETLIC Z
                                where not exists (select 1 from JOUEUR J where J.NOM=Z.NOM and J.PREN=Z.PREN)
                                and iif(Z.DATEFIN is null,dateserial(2299,31,12),Z.DATEFIN)<now()+1", db_FormatID("1"))
                    'NE PAS SPECIFIER WHERE DANS LA DECLARATION QUI SUIT
                    'VISU_ORDERBY DOIT CONTENIR GROUP BY ET ORDER BY (For Example "GROUP BY CJ.STAGE ORDER BY CJ.STAGE")
                    'RAJOUTER LES ALIAS DES COLONNES
                    .OrderClause = "1,2"
                    .TableZ = Split(TABLE_ONGLET, ",")(1)

                    '----- Description des colonnes

                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "NOM", True)
                    ' Unlike the first tab, Nom and Prénom here also get ZX_InitFenetreD_RechSimi.
                    Call ZX_InitFenetreD_RechSimi(.D, True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_BUTTON, "PREN", True)
                    Call ZX_InitFenetreD_RechSimi(.D, True)
                    Call ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_BUTTON, "d2Joue")
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "", False, True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "", False, True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_DATE, "DATEDEBU", True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_DATE, "", "DATEFIN") 'Uniquement pour creation et modif 
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "COMM") 'Uniquement pour creation et modif 
                End With

            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

#End Region

#Region "Ecran"

    '------------------------
    '--- Gestion des onglets
    '------------------------

    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            ' Cancelling keeps the current tab selected when W_OngletCharger refuses the switch.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then e.Cancel = True

        Catch ex As Exception
            ' On error the current tab is marked for reload, so its grid is reloaded instead of
            ' kept as is.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

    Private Sub btnOngletModifier_Click() Handles btnOngletModifier0.Click, btnOngletModifier1.Click
        Try
            ' Both buttons share this handler, so it acts on the current tab, not on the button's
            ' own tab.
            btnOngletModifierClick(DescG.OngletCourant)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub

    Protected Overrides Sub btnOngletModifierClick(ByVal Index As Integer)
        Try

            '----- Passage en mode modif/enreg 
            If DescG.Mode = 0 Then
                ' Mode 0 is consultation. The tab is reloaded and d2Joue enabled before
                ' K_Onglet_Modifier switches to edit mode.
                K_Onglet_Charger(Branche, Index)
                W_ActiveControl(d2Joue, True)
            End If

            ' DescG.Mode is read again after the call because K_Onglet_Modifier toggles it. Mode 0
            ' here means the changes were saved.
            If K_Onglet_Modifier(Branche, Index, ChampsEcran) Then
                If DescG.Mode = 0 Then
                    'Passsage en consultation
                    DescG.Onglets(If(Index = 0, 1, 0)).Refresh = True
                Else
                    Dim Sheet As SheetView = GetSprdOnglet(Branche, Index).ActiveSheet
                    Dim COL1 As Column = Sheet.Columns(1)
                    Dim ct As TextCellType = New TextCellType

                    ' The designer's default cell type is static and read-only, so column 1
                    ' gets its own non-static text type.
                    ct.Static = False
                    COL1.CellType = ct
                    ' The hidden ID column stays locked from row 0 to the last data row while
                    ' editing.
                    Sheet.Cells(0, 2, Sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data), 2).Locked = True

                End If
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick", ex)
        End Try
    End Sub

    Private Sub btnOngletAnnuler_Click() Handles btnOngletAnnuler0.Click, btnOngletAnnuler1.Click
        Try

            K_Onglet_Annuler(Branche, DescG.OngletCourant)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    Private Sub sprdOnglet_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles sprdOnglet0.KeyDown, sprdOnglet1.KeyDown
        Try
            ' Key handling is skipped in consultation mode.
            If DescG.Mode = 0 Then Exit Sub

            If DescG.Onglets(DescG.OngletCourant).EtatBoutOnglModi Then
                ' The common key handling runs before the Delete handling below.
                W_SS_KeyDown(Branche, DescG.OngletCourant, eventArgs.KeyCode, eventArgs.Modifiers)

                ' Delete in column 1 clears columns 0 to 4 of every selected row, leaving the
                ' dates and comment. A selection starting at row 3 with RowCount 3 clears rows 3
                ' to 5.
                If eventArgs.KeyCode = System.Windows.Forms.Keys.Delete Then
                    Dim Sheet As SheetView = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
                    If Sheet.ActiveColumnIndex = 1 Then
                        Dim TabSelect() As FarPoint.Win.Spread.Model.CellRange
                        TabSelect = Sheet.GetSelections()
                        For Each rg As FarPoint.Win.Spread.Model.CellRange In TabSelect
                            Sheet.Cells(rg.Row, 0, (rg.Row + rg.RowCount - 1), 4).Text = ""
                        Next
                    End If
                End If
            End If

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

    Private Sub sprdOnglet_ButtonClicked(ByVal sender As Object, ByVal e As EditorNotifyEventArgs) Handles sprdOnglet0.ButtonClicked, sprdOnglet1.ButtonClicked
        Dim TabInfo() As String = Nothing
        Try

            ' W_SS_ButtonClick is given ChampsEcran, so the grid button uses the same d2Joue
            ' context as the form control.
            W_SS_ButtonClick(Branche, GetSprdOnglet(Branche, DescG.OngletCourant), DescG.OngletCourant, e.Column, e.Row, ChampsEcran)

            'récuperation du joueur sélectionné 
            If DescS.ID.Length > 0 Then
                ' TabInfo is positional: name, club, licence, written to columns 0, 3 and 4.
                ' Nothing is written when no row matches.
                If db_Select(Branche, "select J.NOM,C.NOM,J.LICE from V_CLUBS C,V_JOUEUR J where C.ID=J.ID_CLUB and J.ID_JOUCLU=" & db_FormatID(DescS.ID), TabInfo) > 0 Then
                    Dim Sheet As SheetView = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
                    Sheet.SetText(e.Row, 0, TabInfo(0))
                    Sheet.SetText(e.Row, 3, TabInfo(1))
                    Sheet.SetText(e.Row, 4, TabInfo(2))
                End If
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "sprdOnglet_ButtonClicked", ex)
        End Try
    End Sub

#End Region

End Class
