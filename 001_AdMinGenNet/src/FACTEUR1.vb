Option Compare Text
''' <summary>
''' Maintains one actor record and the profiles attached to it, on two tabs: the actor's own
''' characteristics and a list of profile links taken from the second table in TABLE_ONGLET. The
''' base form drives the lifecycle through the overrides. Z_InitChamps maps controls to columns,
''' Z_InitFenetreR and Z_InitOnglets set up the search window, the profile list and its attach
''' dialog, and the Z_Init* mode methods then switch the password fields and buttons. On creation,
''' Z_ControleSaisie validates the input before Z_ObjetCREER stores it; the typed password is never
''' mapped to a column, and only the CRC of a value built from it, the code and the product is
''' written to the CRC column. ChangePassword, reached through the CUSTOM_1 action, recomputes that
''' value for an existing actor, and every handler reaches the shared DescG/DescS contexts through
''' Branche.
''' </summary>
Public Class FACTEUR1

#Region " LOCALES "
    ''' <summary>
    ''' Tab indexes: ID_ONGLCARA (0) is the default tab and the tab number of the date fields, and
    ''' ID_ONGLPROF (1) indexes DescG.Onglets and the comma list in TABLE_ONGLET.
    ''' </summary>
    Private Const ID_ONGLCARA As Integer = 0
    Private Const ID_ONGLPROF As Integer = 1
#End Region

#Region " Creation Class - Initialisations "
    ''' <summary>
    ''' DGTree identifies this window's context in the framework; it is kept in Branche and passed
    ''' back on nearly every framework call below.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Branche = DGTree

        ' Contexte général
        DescG = fDescG(DGTree)
        ' DescG and DescS are fetched once here and then read and written by every handler, so
        ' they must be set before any handler can run.
        DescS = fDescS(DGTree)

        ' Initialisation des champs de l'écran
        ' NB: Doit être fait avant ZMI et ZI

        ' Initialisation des variables particulières de la définition de la fenêtre
        NOM_MODULE = "FACTEUR1"
        ' TABLE_ONGLET is split on commas and indexed by tab ID in Z_InitOnglets, so its order
        ' must follow the constants: "ACTEUR" at 0 and "ACTPRO" at 1. CHAMP_DEFAUT is the
        ' ChampsEcran key that gets the focus in creation and modification.
        ONGLET_DEFAUT = ID_ONGLCARA
        TABLE_ONGLET = "ACTEUR,ACTPRO"
        TYPE_ONGLET = "PL"
        CHAMP_DEFAUT = "txtNom"


    End Sub

#End Region

#Region " Actions "
    ''' <summary>
    ''' Errors are not rethrown: the global is set to -1 before dispatch and is replaced by
    ''' Err.Number and Err.Description when an exception is caught, so callers read these globals to
    ''' know the outcome.
    ''' </summary>
    Friend Overrides Sub Action(ByVal Action As E_Action)
        Try
            glErreurDansAction = -1
            Select Case Action
                ' CUSTOM_1 is the only action handled here; every other action goes to the base
                ' form.
                Case E_Action.CUSTOM_1
                    ChangePassword()
                Case Else
                    MyBase.Action(Action)
            End Select
        Catch Excep As Exception
            glErreurDansAction = Err.Number
            gsErreurDansAction = Err.Description
        End Try
    End Sub

#End Region

#Region " Services "
    '------------------------------------------------------------------------------------
    ' On affiche sous forme arborescente
    '------------------------------------------------------------------------------------
    Private Sub btnAffiProf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAffiProf.Click
        ' Opens the profile window in consultation for the profiles linked to the current actor,
        ' ordered by profile label.
        Dim lsFiltre As String

        Try
            ' ZX_FenetreControler can clear DescG.Etat; when it does, the window is not opened.
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Exit Try

            lsFiltre = "select ID_PROF from \Z where ID=§"
            ' The select on the link table yields the ID_PROF values of the current row; that
            ' result becomes the filter handed to EmpileFenetre together with the join on PROFIL.
            lsFiltre = db_Select(Branche, lsFiltre)
            Call EmpileFenetre(Branche, "FPROFIL1", E_Mode.MODE_CONSULTATION, lsFiltre, _
                               "select P.ID from \Z Z,PROFIL P", _
                               "P.ID=Z.ID_PROF and Z.ID_ACTR=$ order by P.LIBL", True)

        Catch Excep As Exception
            Call ErrAffiche(NOM_MODULE, "btnAffiProf_Click", Excep)
        End Try
    End Sub

    '------------------------------------------------------------------------------------
    ' Manipulation des onglets
    '------------------------------------------------------------------------------------
    Private Sub btnOngletAjouter1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletAjouter1.Click

        Try
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Exit Try

            ' Adding only acts on the profile tab; once the rows are added, the profile button is
            ' enabled as soon as the sheet has at least one row.
            If DescG.OngletCourant = ID_ONGLPROF Then
                K_Onglet_Ajouter(Branche, DescG.OngletCourant)
                btnAffiProf.Enabled = (sprdOnglet1.ActiveSheet.RowCount > 0)
            End If

        Catch Excep As Exception
            Call ErrAffiche(NOM_MODULE, "btnOngletAjouter1_Click", Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Refining the current tab's entry is left entirely to the framework, with the field map
    ''' passed along.
    ''' </summary>
    Private Sub btnOngletPreciser1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletPreciser1.Click
        Try
            K_Onglet_Preciser(Branche, DescG.OngletCourant, ChampsEcran)
        Catch Excep As Exception
            Call ErrAffiche(NOM_MODULE, "btnOngletPreciser1_Click", Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Removing a link can empty the profile list, so the button state is computed again from the
    ''' row count after K_Onglet_Retirer.
    ''' </summary>
    Private Sub btnOngletRetirer1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletRetirer1.Click
        Try
            K_Onglet_Retirer(Branche, DescG.OngletCourant, ChampsEcran)
            If DescG.OngletCourant = ID_ONGLPROF Then
                btnAffiProf.Enabled = (sprdOnglet1.ActiveSheet.RowCount > 0)
            End If
        Catch Excep As Exception
            Call ErrAffiche(NOM_MODULE, "btnOngletRetirer1_Click", Excep)
        End Try
    End Sub


    '------------------------------------------------------------------------------------
    ' Saisie des profils
    '------------------------------------------------------------------------------------
    Private Sub btnPW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPW.Click
        ' The Using block disposes the password dialog once its modal display, owned by FMAIN001,
        ' is closed.
        Using FPASSW01 As FPASSW01 = New FPASSW01(Branche)
            FPASSW01.ShowDialog(FMAIN001)
        End Using
    End Sub

    ''' <summary>
    ''' Reloads the current tab. A failed load clears DescG.Etat so that callers of the base form
    ''' stop there.
    ''' </summary>
    Protected Overrides Sub Z_OngletCharger()
        Try
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
                Exit Sub
            End If
            '' Si onglet liste, grille d'affichage et configure selon modele
            If DescG.OngletCourant = ID_ONGLPROF Then
                ' Enables the profile button only when GetLastNonEmptyRow on the profile sheet
                ' returns a value above 0; for example a return of 3 enables it and 0 leaves it
                ' disabled.
                btnAffiProf.Enabled = (GetSprdOnglet(Branche, ID_ONGLPROF).ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) > 0)
            End If

        Catch Excep As Exception
            ' Marking the tab for refresh makes the framework reload it on the next visit instead
            ' of showing a half-loaded list.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            Call ErrEmpile(NOM_MODULE, "Z_OngletCharger", Excep)
        End Try
    End Sub

    Private Sub tabOnglet_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            ' When loading the requested tab fails, the selection is cancelled and the user stays
            ' on the current tab.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                e.Cancel = True
            End If
        Catch Excep As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            Call ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", Excep)
        End Try
    End Sub

    Private Sub txtCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.GotFocus
        Dim lsCode As String

        ' Proposes a code only in creation mode and only while the code is still empty: the first
        ' letter of the first name followed by the last name. For example, first name "Abc" and
        ' name "DEF" give "ADEF", and an empty first name gives just the name.
        If DescG.Mode = E_Mode.MODE_CREATION AndAlso txtCode.Text = "" Then
            lsCode = If(txtPren.Text.Length > 0, txtPren.Text.Substring(0, 1), "")
            lsCode += txtNom.Text
            txtCode.Text = lsCode
        End If
        ' The text is selected in every mode, so typing replaces the proposal or the existing
        ' code.
        txtCode.SelectAll()
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPren.GotFocus, txtNom.GotFocus
        W_SelAllOnFocus(sender)
    End Sub
    ''' <summary>
    ''' Only txtPren is bound here, so the first name alone is passed through InitCap with the
    ''' current mode when the field loses focus.
    ''' </summary>
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPren.LostFocus
        CType(sender, TextBox).Text = InitCap(DescG.Mode, CType(sender, TextBox).Text, False)
    End Sub

    '------------------------------------------------------------------------------------
    ' Gestion des boutons
    '------------------------------------------------------------------------------------
    Protected Overrides Sub btnValidationClick(ByVal Index As E_IdxButtonGestion)
        ' The mode and DepuisG are captured before ZX_Validation, because validation can change
        ' them; the copies are used afterwards.
        Dim Mode As E_Mode
        Dim lbDepuisG As Boolean

        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Try

            Mode = DescG.Mode
            lbDepuisG = DescS.DepuisG
            ' ZX_Validation returning False ends the handler with nothing else changed.
            If Not ZX_Validation(Branche, Index, mbUnloaded) Then Exit Try

            If DescG.Etat Then
                '' En sortie de création, on ne fixe plus les champs de mots de passe
                If Mode = E_Mode.MODE_CREATION Then
                    W_RendreObligatoire("txtPW0", False, ChampsEcran)
                    W_RendreObligatoire("txtPW1", False, ChampsEcran)
                End If
            Else
                ' When validation leaves DescG.Etat false, DepuisG is put back to its value before
                ' the attempt; the exception path does the same.
                DescS.DepuisG = lbDepuisG
            End If

        Catch Excep As Exception
            DescS.DepuisG = lbDepuisG
            ErrEmpile(NOM_MODULE, "btnValidationClick", Excep)
        End Try
    End Sub

    '------------------------------------------------------------------------------------
    ' Initialisations avant affichage en écran
    '------------------------------------------------------------------------------------

    Protected Overrides Sub Z_InitFenetreR()
        ' Configures the actor search window: seven labels, seven sizes and seven fields, matched
        ' by position to the ZX_InitFenetreR calls below, one per column in the same order.
        Dim DescR As T_ContexteG

        Try
            DescR = DescG
            With DescR.R
                '' Personnalisation de la fenêtre de recherche (pour l'instant)
                .Titre = Trad("Rechercher un acteur")
                .Libelles = Trad("Code,Nom,Prénom,Début,Fin,Profil,Produit")
                ' Les blacks (par défaut) permettent d'avoir le coefficient par défaut modifié pour l'adapter à la fenêtre
                .Tailles = "15,22,22,10,10,10,10"
                ' The sixth field is a correlated subquery on PROFIL and ACTPRO tied to the actor
                ' row; its %OPER% and %VALE% markers are written as they stand here, and this
                ' column is the one flagged by ZX_InitFenetreR_RechExists.
                .Champs = "A.CODE,A.NOM,A.PREN,A.DATEDEBUEFFE,A.DATEFIN_EFFE,(select 1 from PROFIL P2,ACTPRO A2 where p2.CODE %OPER% %VALE% and p2.ID=a2.ID_PROF and a2.ID_ACTR=a.ID),A.PROD_MG"
                .FromClause = "MINGEN M"
                ' With InfoMG.AccesSuperV the text becomes "(M.PRODACTF='O' or 1=1)", so every
                ' product is searched; without it, it becomes "or 0=1", so only actors of products
                ' with PRODACTF='O' are searched.
                .WhereClause = "(M.PRODACTF='O' or " & If(InfoMG.AccesSuperV, "1", "0") & "=1) and M.PROD_MG=A.PROD_MG"
                .OrderClause = "A.NOM,A.PREN"
                .Creer = True

                '' Comportement par défaut des colonnes
                Call ZX_InitFenetreR(DescR.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                ' The calls follow column order: Code, Nom and Prénom as edit cells, Début and Fin
                ' as dates shown in the list, Profil as a search combo on PROFIL codes, and
                ' Produit as a product combo.
                Call ZX_InitFenetreR(DescR.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                Call ZX_InitFenetreR(DescR.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                Call ZX_InitFenetreR(DescR.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_DATE)
                Call ZX_InitFenetreR(DescR.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_DATE)
                Call ZX_InitFenetreR(DescR.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select CODE,LIBL from PROFIL P order by CODE", "")
                Call ZX_InitFenetreR_RechExists(DescR.R, True)
                ' The product combo always lists products with PRODACTF='O' by name. Products with
                ' PRODACTF='N' are added, prefixed with '*', only when AccesSuperV turns the
                ' condition into 1=1.
                Call ZX_InitFenetreR(DescR.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO, "select PROD_MG, " & _
                            "   PROD_MG from MINGEN where MINGEN.PRODACTF='O' " & vbCrLf & _
                            "             union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1=" & If(InfoMG.AccesSuperV, "1", "0") & _
                            " order by 1", "")
            End With

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", Excep)
        End Try

    End Sub

#Region " Mon trad "
    ''' <summary>
    ''' Builds the field map keyed by CETag. A duplicate tag would make Add throw, which is caught
    ''' and logged, and ZX_InitChamps then applies the standard setup to every entry.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()

        Try
            '' Pour chaque champs de l'écran
            ChampsEcran = New Generic.Dictionary(Of String, T_ChampsEcran)
            Dim CE As T_ChampsEcran
            CE = New T_ChampsEcran
            CE.CETag = "txtCode"
            CE.ChampBase = "CODE"
            ' The code is required, can be typed only in creation (EnModification is False, so it
            ' is fixed afterwards), is limited to 12 characters and is uppercased.
            CE.Obligatoire = True
            CE.EnSelection = True
            CE.EnCreation = True
            CE.EnModification = False
            CE.Longueur = 12
            CE.Majuscule = True
            CE.Ctl = txtCode
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing
            CE = New T_ChampsEcran
            CE.CETag = "txtNom"
            CE.ChampBase = "NOM"
            CE.Obligatoire = True
            CE.EnSelection = True
            CE.EnCreation = True
            CE.EnModification = True
            CE.Longueur = 50
            CE.Majuscule = True
            CE.NumOnglet = "E"
            CE.Ctl = txtNom
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing
            CE = New T_ChampsEcran
            CE.CETag = "txtPren"
            CE.ChampBase = "PREN"
            CE.Obligatoire = True
            CE.EnSelection = True
            CE.EnCreation = True
            CE.EnModification = True
            CE.Longueur = 50
            CE.Ctl = txtPren
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing
            CE = New T_ChampsEcran
            CE.CETag = "txtPW0"
            ' Both password fields have an empty ChampBase, so they are never read into a column.
            ' They are optional here, and Z_InitCreation and Z_InitConsultation switch whether
            ' they are required.
            CE.ChampBase = ""
            CE.Obligatoire = False
            CE.EnSelection = False
            CE.EnCreation = True
            CE.EnModification = False
            CE.Longueur = 50
            CE.Majuscule = True
            CE.Ctl = txtPW0
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing
            CE = New T_ChampsEcran
            CE.CETag = "txtPW1"
            CE.ChampBase = ""
            CE.Obligatoire = False
            CE.EnSelection = False
            CE.EnCreation = True
            CE.EnModification = False
            CE.Longueur = 50
            CE.Majuscule = True
            CE.Ctl = txtPW1
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing
            CE = New T_ChampsEcran
            CE.CETag = "lblCRC"
            ' lblCRC is the only path from the password to the record: Z_ObjetCREER writes the
            ' computed value into this label before the screen is read into the CRC column.
            CE.ChampBase = "CRC"
            CE.Obligatoire = False
            CE.EnSelection = False
            CE.EnCreation = True
            CE.EnModification = False
            CE.Longueur = 0
            CE.Ctl = lblCRC
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing
            CE = New T_ChampsEcran
            CE.CETag = "datDebu"
            CE.ChampBase = "DATEDEBUEFFE"
            CE.Requete = ""
            CE.ValeurDefaut = ""
            CE.Obligatoire = False
            CE.EnSelection = True
            CE.EnCreation = True
            CE.EnModification = True
            CE.NumOnglet = ID_ONGLCARA
            CE.Ctl = datDebu
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing
            CE = New T_ChampsEcran
            CE.CETag = "datFin"
            CE.ChampBase = "DATEFIN_EFFE"
            CE.Requete = ""
            CE.ValeurDefaut = ""
            CE.Obligatoire = False
            CE.EnSelection = True
            CE.EnCreation = True
            CE.EnModification = True
            CE.NumOnglet = ID_ONGLCARA
            CE.Ctl = datFin
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing
            CE = New T_ChampsEcran
            CE.CETag = "cboProdMG"
            CE.ChampBase = "PROD_MG"
            With CE
                .Requete = "select PROD_MG,PROD_MG from MINGEN where MINGEN.PRODACTF='O' " & _
                               "union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1=" & If(InfoMG.AccesSuperV, "1", "0") & _
                               " order by 1"
                ' The product defaults to gCLEF_REGISTRE and can be chosen only in creation; its
                ' list follows the same AccesSuperV rule as the search combo.
                .ValeurDefaut = gCLEF_REGISTRE
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = False
                .Ctl = cboProdMG
            End With
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing

            '' Initialisations standard des champs
            Call ZX_InitChamps(Branche, ChampsEcran)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", Excep)
        End Try

    End Sub
#End Region

    Protected Overrides Sub Z_InitTradChamps()
        Dim List As Generic.Dictionary(Of String, T_TradChampsEcran)
        Dim TCE As T_TradChampsEcran

        ' Collects the labels, tab pages and buttons whose text ZX_InitTradChamps handles for this
        ' form, keyed by control name, so each control can appear only once.
        List = New Generic.Dictionary(Of String, T_TradChampsEcran)

        Try
            TCE = New T_TradChampsEcran(lbl_Nom)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            TCE = New T_TradChampsEcran(lbl_Code)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            TCE = New T_TradChampsEcran(lbl_Pren)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            TCE = New T_TradChampsEcran(tabPage0)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            TCE = New T_TradChampsEcran(btnPW)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            TCE = New T_TradChampsEcran(lbl_DateFin)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            TCE = New T_TradChampsEcran(lbl_DateDebu)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            TCE = New T_TradChampsEcran(lbl_NouvPW)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            TCE = New T_TradChampsEcran(lbl_PW)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            TCE = New T_TradChampsEcran(lbl_ConfPW)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            TCE = New T_TradChampsEcran(tabPage1)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            TCE = New T_TradChampsEcran(btnAffiProf)
            List.Add(TCE.Ctl.Name, TCE)
            TCE = Nothing

            Call ZX_InitTradChamps(Me, List)

            List = Nothing
        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", Excep)
        End Try

    End Sub

    Protected Overrides Sub Z_InitOnglets()
        Dim DescO As T_ContexteOnglet

        Try
            ' Configures the profile tab: a three-column list of linked profiles, joined to MINGEN
            ' under the same AccesSuperV rule as the search, and to the link table and the actor.
            DescO = DescG.Onglets(ID_ONGLPROF)
            DescO.Libelles = Trad("Code,Libellé,Produit")
            DescO.Tailles = "18,32,10"
            DescO.Champs = "P.CODE,P.LIBL,P.PROD_MG"
            DescO.FromClause = "PROFIL P,MINGEN M"
            DescO.WhereClause = "(M.PRODACTF='O' or " & If(InfoMG.AccesSuperV, "1", "0") & "=1) and M.PROD_MG=P.PROD_MG and Z.ID_ACTR=A.ID and P.ID=Z.ID_PROF"
            DescO.OrderClause = "P.LIBL"
            ' With TABLE_ONGLET "ACTEUR,ACTPRO", index 1 gives "ACTPRO", which becomes the table
            ' used by the inserts and updates in Z_OngletRattacher.
            DescO.TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLPROF)

            With DescO.D
                .Titre = Trad("Rattacher un profil")
                .Libelles = Trad("Code,Libellé")
                .Tailles = "17,50"
                .Champs = "P.CODE,P.LIBL"
                .FromClause = "PROFIL P,MINGEN M"
                ' The attach dialog, unlike the list, ignores AccesSuperV: it offers only profiles
                ' of products with PRODACTF='O' that are not yet linked to this actor, so a
                ' profile cannot be attached twice through it.
                .WhereClause = "M.PRODACTF='O' and M.PROD_MG=P.PROD_MG and P.ID not in (select ID_PROF from \Z where ID_ACTR=$)"
                .OrderClause = "P.CODE"
                .QBObli = E_QuickBox.QB_AUCUNE
                .ColoRame = "P.ID"
                ' MultiRatt allows several profiles to be picked at once. The mandatory fields ID,
                ' ID_ACTR and ID_PROF are, in order, the three values Z_OngletRattacher fills on
                ' insert.
                .MultiRatt = True
                .ChampsObligatoires = "ID,ID_ACTR,ID_PROF"
                ' One call per dialog column: Code and then Libellé.
                Call ZX_InitFenetreD(DescO.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                Call ZX_InitFenetreD(DescO.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            End With

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", Excep)
        End Try

    End Sub

#End Region

#Region " Procedures internes "
    '------------------------------------------------------------------------------------
    ' Initialisation des écrans silon leur mode
    '------------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitConsultation()
        ' In consultation the password fields are inactive and optional, and the password button
        ' is the route for changing a password.
        Try
            Call ZX_InitConsultation(Branche, ChampsEcran)
            btnPW.Visible = True
            btnPW.Enabled = True
            W_ActiveControl(txtPW0, False)
            W_ActiveControl(txtPW1, False)
            '' Pas de mots de passe en mode consultation
            W_RendreObligatoire("txtPW0", False, ChampsEcran)
            W_RendreObligatoire("txtPW1", False, ChampsEcran)
            ' Same rule as Z_OngletCharger: the profile button is enabled when the last non-empty
            ' row index is above 0.
            If DescG.OngletCourant = ID_ONGLPROF Then btnAffiProf.Enabled = (GetSprdOnglet(Branche, ID_ONGLPROF).ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) > 0)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", Excep)
        End Try
    End Sub

    Protected Overrides Sub Z_InitModification()
        Try
            Call ZX_InitModification(Branche, ChampsEcran)
            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)
            ' The password button stays visible in modification but cannot be used there.
            btnPW.Enabled = False
        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitModification", Excep)
        End Try
    End Sub

    Protected Overrides Sub Z_InitCreation()
        Try
            Call ZX_InitCreation(Branche, ChampsEcran)
            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)
            ' In creation the button is hidden; the password must be typed in the two fields,
            ' which are made required here.
            btnPW.Visible = False
            W_ActiveControl(txtPW0, True)
            W_ActiveControl(txtPW1, True)
            '' On oblige à saisir les mots de passe
            W_RendreObligatoire("txtPW0", True, ChampsEcran)
            W_RendreObligatoire("txtPW1", True, ChampsEcran)
        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitCreation", Excep)
        End Try
    End Sub

    '------------------------------------------------------------------------------------
    ' Les objets propres
    '------------------------------------------------------------------------------------
    Protected Overrides Sub Z_ObjetCREER()
        Dim lsPROD_MG As String
        Dim lsPW As String
        Try
            ' The product text goes through InitCap with False, while ChangePassword passes True.
            lsPROD_MG = InitCap(DescG.Mode, cboProdMG.Text, False)
            lsPW = txtPW0.Text

            ' The text built from the password combines a fixed prefix, the password length padded
            ' to three digits (for example a 7-character password gives "007"), the password
            ' itself, and the code followed by the product, all through cd and cd2.
            lsPW = cd(cd2(cd("³º") & Format(Len(lsPW), "000"), lsPW) _
                    & cd2((txtCode.Text & lsPROD_MG), cd(lsPW)))

            '' Affichage temporaire
            lblCRC.Text = CRC(lsPW).ToString

            Call ZX_LireEcran(Branche, ChampsEcran)
            ' DescG.Etat takes the result of the mandatory-field check; ZX_ObjetCreer is called
            ' next, and the method then ends on that state.
            DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)

            Call ZX_ObjetCreer(Branche, ChampsEcran)
            If Not DescG.Etat Then Exit Sub

        Catch Excep As Exception
            ' Any exception while creating rolls back the branch's transaction before the error is
            ' logged.
            Call db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetCreer", Excep)
        End Try
    End Sub


    '-----------------------------------------------------------------------------------
    ' Gestion des onglets en dépendant
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub Z_OngletRattacher(ByVal Index As Integer, ByVal lbInsert As Boolean)
        Dim lsPT() As String
        Dim lsChampsDQ As String

        Try
            ' W_LireValeurs fills the dialog's field list and the array of values; for an insert,
            ' the first three slots are then set here.
            W_LireValeurs(Branche, DescG.Onglets(Index).D, lsChampsDQ, lbInsert, lsPT)
            If lbInsert Then
                Select Case Index
                    Case ID_ONGLPROF
                        ' Slot 0 takes a new ID from db_NextID, which is also kept as the tab's
                        ' current ID; slot 1 is the edited actor (DescG.ID) and slot 2 is
                        ' DescS.ID, in the order ID, ID_ACTR, ID_PROF.
                        lsPT(0) = db_NextID
                        DescG.Onglets(Index).ID = lsPT(0)
                        lsPT(1) = DescG.ID
                        lsPT(2) = DescS.ID
                End Select
                db_ExecuteInsert(Branche, DescG.Onglets(Index).TableZ, lsChampsDQ, lsPT)
            Else
                ' Without an insert, the current link row, found by W_GetCurrentOngletID, is
                ' updated with the values read.
                db_ExecuteUpdate(Branche, DescG.Onglets(Index).TableZ, lsChampsDQ, W_GetCurrentOngletID(Branche), lsPT)
            End If

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_OngletRattacher", Excep)
        End Try

    End Sub

    Protected Overrides Function Z_ControleSaisie() As Boolean

        Try
            ' The result stays False unless every check below passes. Each failing check shows its
            ' message, moves the focus to the field concerned and exits.
            Z_ControleSaisie = False
            '' On contrôle les mots de passe (lecture automatique en config A spéciale)
            If DescG.Mode = E_Mode.MODE_CREATION Then
                ' Only in creation: a password made only of spaces counts as empty because it is
                ' trimmed first.
                If txtPW0.Text.Trim.Length = 0 Then
                    Call ErrBox(ErrApp(8011), E_IconErreur.ICON_EXCLAMATION)
                    txtPW0.Focus()
                    Exit Try
                ElseIf txtPW0.Text <> txtPW1.Text Then
                    Call ErrBox(ErrApp(8010), E_IconErreur.ICON_EXCLAMATION)
                    txtPW0.Focus()
                    Exit Try
                ElseIf Val(db_SelectCount(Branche, "ACTEUR where CODE=" & db_Format(txtCode.Text))) > 0 Then
                    Call ErrBox(ErrApp(8039), E_IconErreur.ICON_EXCLAMATION)
                    txtCode.Focus()
                    Exit Try
                End If
            End If
            '' On vérifie la cohérence de la période de validité :
            If datDebu.Text <> "" And datFin.Text <> "" Then
                If (DateDiff("D", datDebu.Text, datFin.Text) < 0) Then
                    Call ErrBox(ErrApp(8023), E_IconErreur.ICON_EXCLAMATION)
                    W_PositionneFocusChamp(Branche, "datDebu", ChampsEcran)
                    Exit Try
                End If
            End If
            Z_ControleSaisie = True

        Catch Excep As Exception
            Z_ControleSaisie = False
            ErrEmpile(NOM_MODULE, "Z_ControleSaisie", Excep)

        End Try

    End Function

#End Region

#Region " Version 2 "

    '------------------------------------------------------------------------------------
    ' Pour modifier un mot de passe :
    '------------------------------------------------------------------------------------
    Private Sub ChangePassword()
        ' Reached through the CUSTOM_1 action. The password comes from W_GetPassData and goes
        ' through the same composition as in Z_ObjetCREER before its CRC is written to the actor
        ' row.
        Dim lsPROD_MG As String
        Dim lsPW As String
        Dim lsRequete As String

        Try
            lsPROD_MG = InitCap(DescG.Mode, cboProdMG.Text, True)
            lsPW = W_GetPassData()

            '' Formatage "général"
            lsPW = cd(cd2(cd("³º") & Format(lsPW.Length, "000"), lsPW) _
                     & cd2((txtCode.Text & lsPROD_MG), cd(lsPW)))

            ' When the edited actor is the logged-in user, User.CRC is updated as well, so the
            ' session keeps the same value as the database.
            If txtCode.Text = User.Code Then User.CRC = CRC(lsPW)
            ' Writes directly to the actor's CRC column for DescG.ID and commits at once, outside
            ' the form's validation cycle.
            lsRequete = "update \A set CRC=" & CRC(lsPW) & " where ID=" & DescG.ID
            db_Exec(Branche, lsRequete)
            db_Commit(Branche)

            ' The pass data is cleared on success and in the error path, so the typed password is
            ' not kept in either case.
            W_SetPassData("")

        Catch Excep As Exception
            W_SetPassData("")
            ErrEmpile(NOM_MODULE, "ChangePassword", Excep)
        End Try
    End Sub


    '------------------------------------------------------------------------------------
    ' Double clic sur les lignes du profil
    '------------------------------------------------------------------------------------
    Private Sub sprdOnglet_CellDoubleClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet1.CellDoubleClick
        Try
            ' The framework's double-click handling runs first. On the profile tab the double
            ' click then also opens the profile view, but only while that button is enabled and
            ' visible.
            W_S_DoubleClic(Branche, DescG.OngletCourant)
            '' On peut ajouter un service "par défaut"
            If DescG.OngletCourant = ID_ONGLPROF Then
                If btnAffiProf.Enabled AndAlso btnAffiProf.Visible Then
                    btnAffiProf.PerformClick()
                End If
            End If
        Catch Excep As Exception
            ' On error the tab is marked for refresh, as in the other tab handlers, so the list is
            ' reloaded on the next visit.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", Excep)
        End Try
    End Sub

#End Region

End Class
