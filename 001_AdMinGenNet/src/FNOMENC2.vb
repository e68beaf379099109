' Maintains a typology record (TYPO in TYPOLO) with its label, description, product PROD_MG and
' INTR value, and lists in tab 0 the NOMENC rows that share its TYPO. The FBASE001 overrides split
' the work: Z_InitChamps maps controls to columns, Z_InitFenetreR and Z_InitOnglets build the
' search and tab queries, and Z_InitConsultation or Z_InitCreation set up the screen for each
' mode. Z_ControleSaisie then validates the record. InfoMG.AccesSuperV recurs throughout, deciding
' whether inactive products appear and who may edit, delete or choose product and INTR. The tab
' buttons open FNOMENC1 on an existing or new NOMENC row of this typology.
Option Compare Text

Public Class FNOMENC2
    Inherits FBASE001

#Region "Déclarations"
    ''' <summary>
    ''' Index of the NOMENC list tab in DescG.Onglets; it is compared with DescG.OngletCourant to
    ''' route the tab buttons.
    ''' </summary>
    Private Const ID_ONGLNOME As Integer = 0
    ''' <summary>
    ''' Set in Z_InitConsultation, True only when the db_Select query there returns 'x'.
    ''' </summary>
    Private mbIntr As Boolean
#End Region

#Region "Evènements"
    ''' <summary>
    ''' DGTree is kept in Branche and yields the DescG and DescS descriptors. The constants below
    ''' give the tab table (NOMENC), the default tab and txtCode as the field Z_InitCreation
    ''' focuses.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()
        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        'Initialisation des variables propres à chaque onglet:
        '---------------------------------------------------------------------
        'Variables propres à la fiche
        'Type de la fiche pour la gestion des erreurs
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        '---------------------------------------------------------------------
        'Variables propres à chaque onglet
        '---------------------------------------------------------------------
        NOM_MODULE = "FNOMENC2"
        ONGLET_DEFAUT = 0   '"ONGLET NOMENC"
        TABLE_ONGLET = "NOMENC"
        TYPE_ONGLET = "F"
        CHAMP_DEFAUT = "txtCode"
    End Sub
    Protected Overrides Sub Z_FormLoad()
        Try
            ' If the base load reports failure, the method leaves before mbUnloaded is reset.
            If Not (K_Form_Load(Branche)) Then Exit Sub
            If Not DescG.UnloadMe Then
                ' Codes are forced to upper case as typed. The Préciser and Retirer buttons of tab
                ' 0 are hidden, and only its Ajouter and Afficher buttons are handled below.
                txtCode.CharacterCasing = CharacterCasing.Upper
                GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Visible = False
                GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Visible = False
            End If
            mbUnloaded = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_InitChamps()
        Try
            ' The dictionary is rebuilt on each call and keyed by CETag; a repeated tag would make
            ' Add throw, which ends in the Catch.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            Dim w_ChampEcran As New T_ChampsEcran
            With w_ChampEcran    'Controle 1 => TYPO
                .CETag = "txtCode"
                .ChampBase = "TYPO"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = False
                .Longueur = 15
                ' Only txtCode gets NumOnglet "E". With EnModification False the code is set at
                ' creation and not changed afterwards, which is why Z_ControleSaisie checks
                ' uniqueness only in creation mode.
                .NumOnglet = "E"
                .Ctl = txtCode
            End With
            ChampsEcran.Add(w_ChampEcran.CETag, w_ChampEcran)
            w_ChampEcran = Nothing

            w_ChampEcran = New T_ChampsEcran
            With w_ChampEcran    'Controle 2 => LIBL
                .CETag = "txtLibl"
                .ChampBase = "LIBL"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Longueur = 50
                .Ctl = txtLibl
            End With
            ChampsEcran.Add(w_ChampEcran.CETag, w_ChampEcran)
            w_ChampEcran = Nothing

            w_ChampEcran = New T_ChampsEcran
            With w_ChampEcran    'Controle 3 => DSCR
                .CETag = "txtDesc"
                .ChampBase = "DSCR"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Longueur = 0
                .Ctl = txtDesc
            End With
            ChampsEcran.Add(w_ChampEcran.CETag, w_ChampEcran)
            w_ChampEcran = Nothing

            w_ChampEcran = New T_ChampsEcran
            With w_ChampEcran    'Controle 5 => PROD_MG
                .CETag = "cboProdMG"
                .ChampBase = "PROD_MG"
                ' Active products are listed as themselves, while inactive ones join with a '*'
                ' prefix only when the {0} test reads 1=1. Example: with AccesSuperV, a product X
                ' with PRODACTF 'N' shows as *X; without it, 1=0 drops it.
                .Requete = String.Format("select PROD_MG,    PROD_MG from MINGEN where MINGEN.PRODACTF='O' 
                   union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1", If(InfoMG.AccesSuperV, "1", "0"))
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = False
                .Ctl = cboProdMG
            End With
            ChampsEcran.Add(w_ChampEcran.CETag, w_ChampEcran)
            w_ChampEcran = Nothing

            w_ChampEcran = New T_ChampsEcran
            With w_ChampEcran    'Contrôle 6 => INTR
                .CETag = "optIntr"
                .ChampBase = "INTR"
                .ListeValeurs = "IS"
                .ValeurDefaut = "I"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = False
                .Ctl = optIntr
            End With
            ChampsEcran.Add(w_ChampEcran.CETag, w_ChampEcran)
            w_ChampEcran = Nothing

            ' ZX_InitChamps receives the finished dictionary once all five entries are added.
            ZX_InitChamps(Branche, ChampsEcran)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_InitTradChamps()
        ' Translatable controls are keyed by control Name: the tab page, three labels and the two
        ' INTR option buttons, then handed with the form to ZX_InitTradChamps.
        Dim w_TradChampsEcran As Dictionary(Of String, T_TradChampsEcran) = New Dictionary(Of String, T_TradChampsEcran)
        Try
            'Onglet 0
            Dim wTradChampEcran As New T_TradChampsEcran(Me.tabPage0)
            w_TradChampsEcran.Add(wTradChampEcran.Ctl.Name, wTradChampEcran)
            wTradChampEcran = Nothing

            wTradChampEcran = New T_TradChampsEcran(lbl_Libl)
            w_TradChampsEcran.Add(wTradChampEcran.Ctl.Name, wTradChampEcran)
            wTradChampEcran = Nothing

            wTradChampEcran = New T_TradChampsEcran(lbl_Code)
            w_TradChampsEcran.Add(wTradChampEcran.Ctl.Name, wTradChampEcran)
            wTradChampEcran = Nothing

            wTradChampEcran = New T_TradChampsEcran(lbl_Desc)
            w_TradChampsEcran.Add(wTradChampEcran.Ctl.Name, wTradChampEcran)
            wTradChampEcran = Nothing

            wTradChampEcran = New T_TradChampsEcran(optIntrI)
            w_TradChampsEcran.Add(wTradChampEcran.Ctl.Name, wTradChampEcran)
            wTradChampEcran = Nothing

            wTradChampEcran = New T_TradChampsEcran(optIntrS)
            w_TradChampsEcran.Add(wTradChampEcran.Ctl.Name, wTradChampEcran)
            wTradChampEcran = Nothing

            ZX_InitTradChamps(Me, w_TradChampsEcran)
            w_TradChampsEcran = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_InitFenetreR()
        Try
            With DescG.R
                .Titre = Trad("Rechercher une typologie")
                .Libelles = Trad("Code TYPO,Libellé,Produit,Interne,Interne")
                .Tailles = "13,40,10,1,10"
                .Champs = String.Format("A.TYPO,A.LIBL,A.PROD_MG,A.INTR,iif(A.INTR='I','{0}',iif(A.INTR='S','{1}','{2}'))", Trad("Interne"), Trad("Semi-interne"), Trad("Externe"))
                .FromClause = "MINGEN M"
                ' A is joined to MINGEN M on PROD_MG. For supervisors the test reads
                ' (M.PRODACTF='O' or 1=1), so typologies of inactive products also appear.
                .WhereClause = String.Format("(M.PRODACTF='O' or {0}=1) and M.PROD_MG=A.PROD_MG", If(InfoMG.AccesSuperV, "1", "0"))
                .OrderClause = "A.LIBL"
                .Creer = True
            End With
            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT, "", "", "", False, True)
            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO, String.Format("select PROD_MG,    PROD_MG from MINGEN where MINGEN.PRODACTF='O' 
             union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1", If(InfoMG.AccesSuperV, "1", "0")), "")
            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, String.Format("I,{0},S,{1}", Trad("Interne"), Trad("Semi-interne")), "I")
            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)


        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_InitOnglets()
        Try
            With DescG.Onglets(ID_ONGLNOME)
                .Libelles = Trad("Code NOME,Libellé,Tri,Produit")
                .Tailles = "12,35,6,12"
                .Champs = "Z.NOME,Z.LIBL,Z.TRI,A.PROD_MG"
                .FromClause = "MINGEN M"
                ' ¤txtCode¤ is filled from the txtCode field, whose ValeurBase Z_OngletCharger
                ' sets before loading. The MINGEN join applies the same active-product rule as the
                ' search window.
                .WhereClause = String.Format("(M.PRODACTF='O' or {0}=1) and M.PROD_MG=A.PROD_MG and Z.TYPO=A.TYPO and Z.TYPO=¤txtCode¤", If(InfoMG.AccesSuperV, "1", "0"))
                ' Rows are grouped on whether TRI is set, then ordered by TRI, then by label; the
                ' tab buttons pass the same order to FNOMENC1.
                .OrderClause = "Z.TRI is not null,Z.TRI,Z.LIBL"
                ' TableZ takes the first comma-separated name of TABLE_ONGLET; with "NOMENC" that
                ' is simply NOMENC.
                .TableZ = Split(TABLE_ONGLET, ",", -1, CompareMethod.Text)(0)
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_InitConsultation()
        Try
            ' Only a returned 'x' sets mbIntr, meaning the TYPOLO row with that ID has a product
            ' whose PRODACTF is 'O'; any other result leaves it False.
            mbIntr = db_Select(Branche, "select 'x' from TYPOLO T,MINGEN M where M.PRODACTF='O' and M.PROD_MG=T.PROD_MG and T.ID=$") = "x"
            ZX_InitConsultation(Branche, ChampsEcran)
            ' Modify and delete are enabled only with AccesSuperV. Adding NOMENC rows is also
            ' allowed when optIntrS is checked. Example: a non-supervisor viewing an S typology
            ' can add rows but cannot edit or delete it.
            W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, InfoMG.AccesSuperV, E_IdxButtonGestion.IDX_MODIFIER)
            W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, InfoMG.AccesSuperV, E_IdxButtonGestion.IDX_SUPPRIMER)

            GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = InfoMG.AccesSuperV Or optIntrS.Checked

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_InitCreation()
        Try
            ZX_InitCreation(Branche, ChampsEcran)
            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

            If (Not InfoMG.AccesSuperV) Then
                W_ActiveControl(cboProdMG, False)
                W_ActiveControl(optIntrI, False)
                W_ActiveControl(optIntrS, False)
            End If
            optIntrI.Checked = True
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitCreation", ex)
        End Try
    End Sub
    Protected Overrides Function Z_ControleSaisie() As Boolean
        Try
            ' Starts False, so any early Exit Function reports a failed check.
            Z_ControleSaisie = False

            'Le TYPO existe déjà ?-------------------------------------------
            If DescG.Mode = E_Mode.MODE_CREATION Then
                'typologie
                If CInt(db_Select(Me.Branche, "select count(1) from TYPOLO where TYPO=" & db_Format(txtCode.Text.Trim))) > 0 Then
                    ' A trimmed code already counted in TYPOLO fails the check with message 8012
                    ' and puts focus back on the code.
                    ErrBox(ErrApp(8012, "typologie", txtCode.Text), E_IconErreur.ICON_EXCLAMATION)
                    txtCode.Focus()
                    Exit Function
                End If
            End If

            Z_ControleSaisie = True
        Catch ex As Exception
            Z_ControleSaisie = False
            ErrEmpile(NOM_MODULE, "Z_ControleSaisie", ex)
        End Try
    End Function
    Protected Overrides Sub Z_OngletCharger()
        Try
            'Préparer la clause Where
            ChampsEcran("txtCode").ValeurBase = db_Format(txtCode.Text)
            ' A failed load sets DescG.Etat to False, while an exception instead flags the current
            ' tab for Refresh.
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
            End If
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub
#End Region

#Region "Gestion des onglets" 'sert aussi pour les ajouter: basé sur la clause Where
    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            ' Setting Cancel keeps the previous tab selected when W_OngletCharger fails.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                e.Cancel = True
            End If
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub
#End Region

#Region "Boutons"
    Private Sub btnOngletAjouter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletAjouter0.Click
        Try
            Select Case DescG.OngletCourant
                Case ID_ONGLNOME
                    ZX_FenetreControler(Branche)
                    ' FNOMENC1 opens only when DescG.Etat is True after ZX_FenetreControler. It
                    ' opens in creation mode with the current tab row ID and a row list limited to
                    ' this TYPO, sorted as in the tab.
                    If DescG.Etat Then
                        'Empilement de la fiche NOME (fenêtre)
                        EmpileFenetre(Branche, "FNOMENC1", E_Mode.MODE_CREATION, W_GetCurrentOngletID(Branche), "select ID from \Z", String.Format("TYPO={0} order by TRI is not null,TRI,LIBL", db_Format(txtCode.Text)), True)
                    End If
                Case Else
                    ' Any other tab index falls back to K_Onglet_Ajouter.
                    K_Onglet_Ajouter(Branche, DescG.OngletCourant)
            End Select
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", ex)
        End Try
    End Sub
    Private Sub btnOngletAfficher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletAfficher0.Click
        Try
            ZX_FenetreControler(Branche)
            If DescG.Etat Then
                ' There is no Case Else here, so tabs other than NOMENC do nothing on Afficher.
                Select Case DescG.OngletCourant
                    Case ID_ONGLNOME
                        'Empilement de la fiche NOME (fenêtre)
                        EmpileFenetre(Branche, "FNOMENC1", E_Mode.MODE_CONSULTATION, W_GetCurrentOngletID(Branche), "select ID from \Z", String.Format("TYPO={0} order by TRI is not null,TRI,LIBL", db_Format(txtCode.Text)), True)
                End Select
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)
        End Try
    End Sub
#End Region

#Region "Spreads"
    Private Sub sprdOnglet_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet0.CellDoubleClick
        Try
            ' A grid double-click is handed to W_S_DoubleClic for the current tab; on error that
            ' tab is flagged for Refresh.
            W_S_DoubleClic(Branche, DescG.OngletCourant)
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try
    End Sub
#End Region

#Region "Gestion des champs Texte"
    Private Sub cboProdMG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProdMG.Click
        ' Outside consultation, picking a product re-enables the INTR options that Z_InitCreation
        ' disabled, keeping S if checked and otherwise forcing I.
        If DescG.Mode <> E_Mode.MODE_CONSULTATION Then
            W_ActiveControl(optIntrI, True)
            W_ActiveControl(optIntrS, True)
            If Not optIntrS.Checked Then optIntrI.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' One handler serves the three text boxes, selecting their whole content on focus.
    ''' </summary>
    Private Sub txtCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.GotFocus, txtLibl.GotFocus, txtCode.GotFocus
        W_SelAllOnFocus(sender)
    End Sub

#End Region

End Class
