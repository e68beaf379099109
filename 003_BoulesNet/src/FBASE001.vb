''' <summary>
''' Base window for record-management screens: its buttons, form events and lifecycle steps all lead
''' into Overridable Z_ hooks, and most of those hand on to ZX_, K_ and W_ routines keyed by
''' Branche. Action is the dispatcher: it maps an E_Action code to one hook and records the outcome
''' in glErreurDansAction. DescG holds the state every step shares, such as mode, the Etat verdict,
''' the tabs and the current tab. ChampsEcran, built by Z_InitChamps, describes the screen fields
''' that the reading, loading and saving routines receive. Management and navigation buttons act
''' only in consultation mode and validation buttons only outside it, while the close box is
''' suppressed so that closing goes through Close().
''' </summary>
Public Class FBASE001
    Inherits MGZ_Functions

#Region " Declarations "

    ''' <summary>
    ''' Passed to every ZX_, K_ and W_ call and used as the key into cMenuHeader, so each window's
    ''' menu, toolbar and state stay apart; it keeps -1 until something assigns it.
    ''' </summary>
    Protected Friend Branche As Integer = -1

    'Descripteur prepresentant l'etat de la fenetre MiniGene
    Protected DescG As T_ContexteG

    'Descripteur prepresentant l'etat de la fenetre MiniGene Service
    Protected DescS As T_FenetreService

    ''' <summary>
    ''' Module name that every ErrEmpile and ErrAffiche call passes, so reported errors name this
    ''' window.
    ''' </summary>
    Protected NOM_MODULE As String = "FBASE001"

    'Zones Constantes à définir en début de module
    Protected ONGLET_DEFAUT As Integer = 0
    ''' <summary>
    ''' Copied into DescG.ListeTableOnglet by Z_InitForm; ONGLET_DEFAUT goes to DescG.OngletDefaut
    ''' at the same point.
    ''' </summary>
    Protected TABLE_ONGLET As String = ""
    ''' <summary>
    ''' Turned into DescG.TypeOnglet through W_TypeOnglets during Z_InitForm.
    ''' </summary>
    Protected TYPE_ONGLET As String = ""
    ''' <summary>
    ''' Field key that receives focus after the consultation, modification and creation setups.
    ''' </summary>
    Protected CHAMP_DEFAUT As String = ""

    'Zone de Dimensionnement de la description physique de l'ecran
    Protected ChampsEcran As Generic.Dictionary(Of String, T_ChampsEcran)

    ''' <summary>
    ''' Set to True by Form_FormClosing only when the close is accepted, and cleared again by a
    ''' successful Z_FormLoad; btnGestionFermer_Click checks it to know whether Close() really
    ''' unloaded the window before popping it from the window stack.
    ''' </summary>
    Protected mbUnloaded As Boolean = False

#End Region

    ''' <summary>
    ''' _New_Form runs after InitializeComponent, so the designer controls already exist when it
    ''' receives this form.
    ''' </summary>
    Friend Sub New()

        ' Cet appel est requis par le Concepteur Windows Form
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        _New_Form(Me)

    End Sub

    ''' <summary>
    ''' Adds class style bit &amp;H200, CS_NOCLOSE, to the base parameters, which disables the close
    ''' command of the window class on Windows.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            ' Starting from MyBase.CreateParams keeps the styles the base form already set; the
            ' bit is OR-ed in rather than assigned so none of them are lost.
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H200
            Return cp
        End Get
    End Property

    ' Mono ignores CS_NOCLOSE: its close box and Alt+F4 send WM_SYSCOMMAND SC_CLOSE, then WM_CLOSE. Both
    ' are dropped, so they do nothing, as on Windows; Close() sends WM_CLOSE alone and still closes.
    Private mbCloseBox As Boolean
    ''' <summary>
    ''' Each user close becomes a pair of dropped messages: the SC_CLOSE system command sets
    ''' mbCloseBox, and the WM_CLOSE that follows is swallowed only while the flag is set, which
    ''' clears it again. A WM_CLOSE that arrives alone, as Close() sends it, finds the flag False
    ''' and reaches the base handler.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The mask &HFFF0 clears the low four bits of wParam, which the system uses internally, so
        ' the compare with SC_CLOSE holds whatever those bits contain.
        If m.Msg = &H112 AndAlso (m.WParam.ToInt64() And &HFFF0) = &HF060 Then mbCloseBox = True : Exit Sub
        If m.Msg = &H10 AndAlso mbCloseBox Then mbCloseBox = False : Exit Sub
        MyBase.WndProc(m)
    End Sub

#Region " Actions "

    ''' <summary>
    ''' Central dispatcher: the caller passes one E_Action code and exactly one hook runs, or none
    ''' for an unknown code. glErreurDansAction is set before the hook and set to -1 after it
    ''' returns normally. When an exception escapes, it instead holds Err.Number, and
    ''' gsErreurDansAction holds Err.Description, so callers should read both after Action returns.
    ''' </summary>
    Friend Overridable Sub Action(ByVal Action As E_Action)

        Try
            glErreurDansAction = True

            ' The ACTI_ codes are before and after notifications that all go to Z_Action; the rest
            ' map one-to-one to lifecycle, mode, data, service and spreadsheet hooks.
            Select Case Action
                Case E_Action.ACTI_CREER_AVANT, _
                     E_Action.ACTI_CREER_APRES, _
                     E_Action.ACTI_MODIFIER_AVANT, _
                     E_Action.ACTI_MODIFIER_APRES, _
                     E_Action.ACTI_SUPPRIMER_AVANT, _
                     E_Action.ACTI_SUPPRIMER_APRES, _
                     E_Action.ACTI_DUPLIQUER_AVANT, _
                     E_Action.ACTI_DUPLIQUER_APRES, _
                     E_Action.ACTI_SS_INSERT_APRES, _
                     E_Action.ACTI_SS_UPDATE_AVANT, _
                     E_Action.ACTI_SS_UPDATE_APRES, _
                     E_Action.ACTI_SS_DELETE_AVANT, _
                     E_Action.ACTI_FLX_LIER_APRES, _
                     E_Action.ACTI_FLX_PRECISER_AVANT, _
                     E_Action.ACTI_FLX_PRECISER_APRES, _
                     E_Action.ACTI_FLX_DETACHER_AVANT, _
                     E_Action.ACTI_QUITTER_OCCU
                    Select Case Action
                        Case E_Action.ACTI_DUPLIQUER_APRES
                            ' After a duplication the hook receives the ID of the new copy (OldID,
                            ' set by ZX_ObjetDupliquer), not that of the source record.
                            Z_Action(Action, DescG.OldID)
                        Case E_Action.ACTI_SS_INSERT_APRES, _
                             E_Action.ACTI_SS_UPDATE_AVANT, _
                             E_Action.ACTI_SS_UPDATE_APRES, _
                             E_Action.ACTI_SS_DELETE_AVANT, _
                             E_Action.ACTI_FLX_LIER_APRES, _
                             E_Action.ACTI_FLX_PRECISER_AVANT, _
                             E_Action.ACTI_FLX_PRECISER_APRES, _
                             E_Action.ACTI_FLX_DETACHER_AVANT
                            ' These codes concern the current tab, so Z_Action receives that tab's
                            ' ID; when the window has no tabs the hook is skipped altogether
                            ' rather than called with an empty ID.
                            If DescG.NombreOnglets > 0 Then Z_Action(Action, DescG.Onglets(DescG.OngletCourant).ID)
                        Case Else
                            ' Every other ACTI_ code, such as the create, modify, delete and
                            ' duplicate-before ones, passes an empty ID.
                            Z_Action(Action, "")
                    End Select

                    'Principaux Cycles de vie
                Case E_Action.FORM_LOAD
                    Z_FormLoad()
                Case E_Action.FORM_ACTIVATE
                    Z_FormActivate(Branche)
                Case E_Action.INIT_FORM
                    Z_InitForm()
                Case E_Action.INIT_FENETRE_R
                    Z_InitFenetreR()
                Case E_Action.LOAD_MENU
                    Z_LoadMenu()
                Case E_Action.UNLOAD_MENU
                    Z_UnloadMenu()
                Case E_Action.INIT_CHAMPS
                    ' Secondary tables get their defaults first, then ChampsEcran is rebuilt, and
                    ' translation of field labels runs last and only when InfoMG.Traduction is
                    ' set, because it works on fields that already exist.
                    Z_InitTablesSecondaires()

                    Z_InitChamps()
                    If InfoMG.Traduction Then
                        Z_InitTradChamps()
                    End If
                Case E_Action.INIT_ONGLETS
                    Z_InitOnglets()
                Case E_Action.INIT_FENETRE_D2
                    Z_InitFenetreD2()
                Case E_Action.EFFACER_ECRAN
                    Z_EffacerEcran()
                Case E_Action.CHARGER_ECRAN
                    Z_ChargerEcran()

                    'Gestions Onglets
                Case E_Action.ONGLET_CHARGER
                    Z_OngletCharger()

                    'Gestion du mode d'affichage
                Case E_Action.INIT_CONSULTATION
                    Z_InitConsultation()
                Case E_Action.INIT_MODIFICATION
                    Z_InitModification()
                Case E_Action.INIT_CREATION
                    Z_InitCreation()
                Case E_Action.INIT_SUPPRESSION
                    Z_InitSuppression()
                Case E_Action.INIT_DUPLICATION
                    Z_InitDuplication()
                    'Gestion des données
                Case E_Action.CONTROLE_SAISIE
                    ' The control verdict is stored in DescG.Etat, which is where later steps read
                    ' whether saving may go on.
                    DescG.Etat = Z_ControleSaisie()
                Case E_Action.FENETRE_CONTROLER
                    DescG.Etat = Z_FenetreControler()
                Case E_Action.OBJET_CREER
                    Z_ObjetCREER()
                Case E_Action.OBJET_MODIFIER
                    Z_ObjetMODIFIER()
                Case E_Action.OBJET_SUPPRIMER
                    Z_ObjetSUPPRIMER()
                Case E_Action.OBJET_DUPLIQUER
                    Z_ObjetDUPLIQUER()

                    'Gestion des Services
                    'Service Menu
                Case E_Action.SERVICE_INITIALISER
                    Z_ServiceInitialier()

                Case E_Action.SERVICE_CONTROLER
                    Z_ServiceControler()

                Case E_Action.QUICK_INITIALISER
                    Z_QuickInitialiser()
                Case E_Action.QUICK_INITIALISER_2
                    Z_QuickInitialiser_2()

                Case E_Action.SERVICE_CREER
                    Z_ServiceControlerAvantCreation()

                Case E_Action.QUICK_CREER
                    Z_QuickControlerAvantCreation()

                Case E_Action.SERVICE_RATTACHER
                    ' Attach and update both act on the current tab; the Boolean tells
                    ' Z_OngletRattacher whether it is an insert (True) or an update (False).
                    Z_OngletRattacher(DescG.OngletCourant, True)

                Case E_Action.SERVICE_MSAJ
                    Z_OngletRattacher(DescG.OngletCourant, False)

                    'Service Action Spread
                    'SS = SpreadSheet
                Case E_Action.SS_INSERT
                    ' All three spreadsheet actions receive the context object of the current tab,
                    ' DescG.Onglets(DescG.OngletCourant), so OngletCourant must point to an
                    ' existing tab when they are dispatched.
                    Z_SS_Insert(DescG.Onglets(DescG.OngletCourant))
                Case E_Action.SS_UPDATE
                    Z_SS_Update(DescG.Onglets(DescG.OngletCourant))
                Case E_Action.SS_DELETE
                    Z_SS_Delete(DescG.Onglets(DescG.OngletCourant))
                Case E_Action.SS_CONTROLE
                    Z_SS_Controle()
                Case E_Action.EDITION
                    Z_Edition()
            End Select

            glErreurDansAction = -1

        Catch ex As Exception
            glErreurDansAction = Err.Number : gsErreurDansAction = Err.Description
        End Try

    End Sub

    ''' <summary>
    ''' Hook that Action calls for every ACTI_ notification, with either a record ID or an empty
    ''' string; in this base class every case is empty, so an override must supply the behaviour. If
    ''' an override throws, DescG.Etat becomes False and the error is stacked rather than shown.
    ''' </summary>
    Friend Overridable Sub Z_Action(ByVal Action As E_Action, ByVal ID As String)

        Try
            Select Case Action
                Case E_Action.ACTI_CREER_AVANT
                Case E_Action.ACTI_CREER_APRES
                Case E_Action.ACTI_MODIFIER_AVANT
                Case E_Action.ACTI_MODIFIER_APRES
                Case E_Action.ACTI_SUPPRIMER_AVANT
                Case E_Action.ACTI_SUPPRIMER_APRES
                Case E_Action.ACTI_DUPLIQUER_AVANT
                Case E_Action.ACTI_DUPLIQUER_APRES

                Case E_Action.ACTI_SS_INSERT_APRES
                Case E_Action.ACTI_SS_UPDATE_AVANT
                Case E_Action.ACTI_SS_UPDATE_APRES
                Case E_Action.ACTI_SS_DELETE_AVANT

                Case E_Action.ACTI_FLX_LIER_APRES
                Case E_Action.ACTI_FLX_PRECISER_AVANT
                Case E_Action.ACTI_FLX_PRECISER_APRES
                Case E_Action.ACTI_FLX_DETACHER_AVANT
                Case E_Action.ACTI_QUITTER_OCCU
            End Select

        Catch Excep As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_Action", Excep)
        End Try

    End Sub

#End Region

#Region " Boutons Menu / Tools "

    ''' <summary>
    ''' The navigation handlers differ only in the index they pass; any exception from the shared
    ''' routine is shown to the user with ErrAffiche here.
    ''' </summary>
    Private Sub btnGestionPremier_Click() Handles btnGestionPremier.Click

        Try
            btnNavigationClick(E_IdxButtonGestion.IDX_PREMIER)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionPremier_Click", Excep)
        End Try

    End Sub

    Private Sub btnGestionPrecedent_Click() Handles btnGestionPrecedent.Click

        Try
            btnNavigationClick(E_IdxButtonGestion.IDX_PRECEDENT)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionPrecedent_Click", Excep)
        End Try

    End Sub

    Private Sub btnGestionSuivant_Click() Handles btnGestionSuivant.Click

        Try
            btnNavigationClick(E_IdxButtonGestion.IDX_SUIVANT)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionSuivant_Click", Excep)
        End Try

    End Sub

    Private Sub btnGestionDernier_Click() Handles btnGestionDernier.Click

        Try
            btnNavigationClick(E_IdxButtonGestion.IDX_DERNIER)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionDernier_Click", Excep)
        End Try

    End Sub

    Private Sub btnGestionListe_Click() Handles btnGestionListe.Click

        Try
            btnNavigationClick(E_IdxButtonGestion.IDX_LISTE)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionListe_Click", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Navigation is ignored outside consultation mode so an edit in progress can't be left.
    ''' ZX_FenetreControler runs first, and ZX_Navigation goes ahead only if DescG.Etat is still
    ''' True after it.
    ''' </summary>
    Protected Overridable Sub btnNavigationClick(ByVal Index As E_IdxButtonGestion)

        Try

            If DescG.Mode <> E_Mode.MODE_CONSULTATION Then Exit Sub

            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Exit Sub

            ZX_Navigation(Branche, Index)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "btnNavigationClick(" & Index.ToString & ")", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Create, modify, delete and duplicate all go through btnGestionClick with their own index.
    ''' </summary>
    Private Sub btnGestionCreer_Click() Handles btnGestionCreer.Click

        Try
            btnGestionClick(E_IdxButtonGestion.IDX_CREER)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionCreer_Click", Excep)
        End Try

    End Sub

    Private Sub btnGestionModifier_Click() Handles btnGestionModifier.Click

        Try
            btnGestionClick(E_IdxButtonGestion.IDX_MODIFIER)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionModifier_Click", Excep)
        End Try

    End Sub

    Private Sub btnGestionSupprimer_Click() Handles btnGestionSupprimer.Click

        Try
            btnGestionClick(E_IdxButtonGestion.IDX_SUPPRIMER)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionSupprimer_Click", Excep)
        End Try

    End Sub

    Private Sub btnGestionDupliquer_Click() Handles btnGestionDupliquer.Click

        Try
            btnGestionClick(E_IdxButtonGestion.IDX_DUPLIQUER)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionDupliquer_Click", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' These management buttons start only from consultation mode; a click in any other mode does
    ''' nothing.
    ''' </summary>
    Protected Overridable Sub btnGestionClick(ByVal Index As E_IdxButtonGestion)

        Try
            If DescG.Mode <> E_Mode.MODE_CONSULTATION Then Exit Sub

            ZX_Gestion(Branche, Index)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "btnGestionClick(" & Index.ToString & ")", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Closing needs consultation mode and a passing window check. Close() raises FormClosing
    ''' synchronously, so mbUnloaded already shows whether the unload was accepted when the window
    ''' stack is popped on the next line.
    ''' </summary>
    Protected Overridable Sub btnGestionFermer_Click() Handles btnGestionFermer.Click

        Try
            If DescG.Mode <> E_Mode.MODE_CONSULTATION Then Exit Sub

            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Exit Sub

            Close()

            'nettoie la pile des fenetres
            If mbUnloaded Then DepileFenetre(Branche)

        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionFermer_Click", Excep)
        End Try

    End Sub

    Private Sub btnGestionEnregistrer_Click() Handles btnGestionEnregistrer.Click

        Try
            btnValidationClick(E_IdxButtonGestion.IDX_ENREGISTRER)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionEnregistrer_Click", Excep)
        End Try

    End Sub

    Private Sub btnGestionAnnuler_Click() Handles btnGestionAnnuler.Click

        Try
            btnValidationClick(E_IdxButtonGestion.IDX_ANNULER)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "btnGestionAnnuler_Click", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Save and cancel act only outside consultation mode. DescS.DepuisG is saved first and
    ''' restored when validation reports True but leaves DescG.Etat False, or when it throws, so a
    ''' refused or failed validation keeps the original origin flag.
    ''' </summary>
    Protected Overridable Sub btnValidationClick(ByVal Index As E_IdxButtonGestion)

        Dim vbDepuisG As Boolean

        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub

            vbDepuisG = DescS.DepuisG
            ' deplacé de form creer_click
            If ZX_Validation(Branche, Index, mbUnloaded) Then
                If Not DescG.Etat Then DescS.DepuisG = vbDepuisG
            End If

        Catch Excep As Exception
            DescS.DepuisG = vbDepuisG
            ErrEmpile(NOM_MODULE, "btnValidationClick(" & Index.ToString & ")", Excep)
        End Try

    End Sub

#End Region

#Region " Boutons Onglets "

    ''' <summary>
    ''' K_Onglet_Charger runs first only when Mode is 0; in every other mode the tab goes straight
    ''' to K_Onglet_Modifier with the screen field map.
    ''' </summary>
    Protected Overridable Sub btnOngletModifierClick(ByVal Index As Integer)

        Try

            If DescG.Mode = 0 Then        ' Bascule en Modification en douceur
                K_Onglet_Charger(Branche, Index)
            End If

            If K_Onglet_Modifier(Branche, Index, ChampsEcran) Then

                If DescG.Mode = E_Mode.MODE_MODIFICATION Then
                End If

            End If

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick(" & Index.ToString & ")", Excep)
        End Try

    End Sub

#End Region

#Region " Gestion des évènements "

    ''' <summary>
    ''' On failure the window is forced back to consultation mode and W_TerminerAction is called
    ''' before the error is stacked, so the buttons that need consultation mode work again.
    ''' </summary>
    Protected Overridable Sub Z_ChargerEcran()


        Try
            ZX_ChargerEcran(Branche, ChampsEcran)

        Catch Excep As Exception
            '== On force à repasser à l'etat initial en cas d'erreur pour ne pas être bloqué ==
            DescG.Mode = E_Mode.MODE_CONSULTATION
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "Z_ChargerEcran", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Forwards the print or edition request for this window to ZX_Edition; a failure is stacked
    ''' under Z_Edition.
    ''' </summary>
    Protected Overridable Sub Z_Edition()

        Try
            ZX_Edition(Branche)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_Edition", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the screen through the same ChampsEcran field map that loading and reading use.
    ''' </summary>
    Protected Overridable Sub Z_EffacerEcran()

        Try
            ZX_EffacerEcran(ChampsEcran)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_EffacerEcran", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Skipped once DescG.UnloadMe is set, so a window being unloaded is not reactivated. After
    ''' activation the picture is pinned to the right edge: with a client width of 800 and a picture
    ''' 120 wide, Left becomes 680.
    ''' </summary>
    Protected Overridable Sub Z_FormActivate(ByVal DGTree As Integer)

        Try
            If DescG.UnloadMe Then Exit Sub

            K_Form_Activate(DGTree)
            pic20ans.Left = ClientRectangle.Width - pic20ans.Width

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_FormActivate", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' mbUnloaded is reset only when K_Form_Load returns True; a refused load leaves it unchanged.
    ''' </summary>
    Protected Overridable Sub Z_FormLoad()

        Try
            If Not K_Form_Load(Branche) Then Exit Sub

            If DescG.UnloadMe Then
            End If

            mbUnloaded = False

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Places this Branche's menu strip and toolbar, both taken from cMenuHeader, into the header
    ''' panels; Z_UnloadMenu removes the same two controls. Form_Activated counts controls in
    ''' pnlHeaderMenu to tell whether this has run.
    ''' </summary>
    Protected Overridable Sub Z_LoadMenu()

        Try
            pnlHeaderMenu.Controls.Add(cMenuHeader.Item(Branche))
            pnlHeaderTool.Controls.Add(cMenuHeader.GetToolBar(Branche))

            GetImgToolbar(pic20ans)
        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_LoadMenu", Excep)
        End Try

    End Sub

    Protected Overridable Sub Z_UnloadMenu()

        Try
            pnlHeaderMenu.Controls.Remove(cMenuHeader.Item(Branche))
            pnlHeaderTool.Controls.Remove(cMenuHeader.GetToolBar(Branche))

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_UnloadMenu", Excep)
        End Try

    End Sub

#End Region

#Region " Initialisations "

    ''' <summary>
    ''' Each call discards the previous field map and builds a new one through ZX_InitChamps. Until
    ''' this runs ChampsEcran is Nothing, so any hook that passes it earlier hands Nothing to the
    ''' ZX_ routines.
    ''' </summary>
    Protected Overridable Sub Z_InitChamps()

        Try
            ChampsEcran = New Generic.Dictionary(Of String, T_ChampsEcran)

            ZX_InitChamps(Branche, ChampsEcran)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Each mode setup lets its ZX_ routine adjust the fields and then puts focus on CHAMP_DEFAUT.
    ''' </summary>
    Protected Overridable Sub Z_InitConsultation()

        Try
            ZX_InitConsultation(Branche, ChampsEcran)

            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", Excep)
        End Try
    End Sub

    Protected Overridable Sub Z_InitModification()

        Try
            ZX_InitModification(Branche, ChampsEcran)

            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitModification", Excep)
        End Try
    End Sub

    Protected Overridable Sub Z_InitCreation()

        Try
            ZX_InitCreation(Branche, ChampsEcran)

            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitCreation", Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the three mode setups above, duplication and deletion pass no field map and set no
    ''' focus.
    ''' </summary>
    Protected Overridable Sub Z_InitDuplication()

        Try
            ZX_InitDuplication(Branche)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitDuplication", Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Empty hook, kept for windows that need to override it.
    ''' </summary>
    Protected Overridable Sub Z_InitFenetreD2()

        '-- Lance les initialisations des Battitures ou des vadrouilles 

    End Sub

    Protected Overridable Sub Z_InitFenetreR()

        '-- Lance les initialisations des Roulants ou des Retourneurs

    End Sub

    ''' <summary>
    ''' The tab settings must reach DescG before the combos, spreadsheet headers and first tab are
    ''' set up, since those steps run after them in this order.
    ''' </summary>
    Protected Overridable Sub Z_InitForm()

        Try

            DescG.TypeOnglet = W_TypeOnglets(Branche, TYPE_ONGLET)

            DescG.ListeTableOnglet = TABLE_ONGLET

            DescG.OngletDefaut = ONGLET_DEFAUT

            'Alimente les dbcombo des fenetres par ADO
            ZX_ChargerCombo(Branche, ChampsEcran)

            ZX_DesignSpread(Branche)         'Charger les headers pour l'onglet

            'Place le premier onglet
            ZX_PremierOnglet(Branche)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitForm", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Empty hook in the base class; Action calls it for INIT_ONGLETS.
    ''' </summary>
    Protected Overridable Sub Z_InitOnglets()

        '-- Passage sur tous les onglets déclarés (DBGTree ou Flx) pour définir l'état initial (visible etc....)
        '-- N'est pas appelée dés le démarrage de la fenêtre
        '-- L'utilité principale de cette procedure est de ne pas charger les onglets en mode invisibles

        '-- Version MODELE

    End Sub

    Protected Overridable Sub Z_InitSuppression()

        Try
            ZX_InitSuppression(Branche)

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitSuppression", Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Empty hook; Action calls it at the start of INIT_CHAMPS, before the field map is built.
    ''' </summary>
    Protected Overridable Sub Z_InitTablesSecondaires()
        '-- Perrmet de positionner la valeur par défaut des tables secondaires
    End Sub

#End Region

#Region " Creer Modifier Supprimer Dupliquer "

#Region " Avant Apres chaque action "

    ''' <summary>
    ''' The screen is read into ChampsEcran, and DescG.Etat takes the result of the mandatory-field
    ''' check before ZX_ObjetCreer runs. Any exception rolls back the database work for this Branche
    ''' before the error is stacked.
    ''' </summary>
    Protected Overridable Sub Z_ObjetCREER()

        Try
            ZX_LireEcran(Branche, ChampsEcran)

            DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)

            ZX_ObjetCreer(Branche, ChampsEcran)

            '-- Commit / Rollback via DBTools
            If Not DescG.Etat Then
            End If

        Catch Excep As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetCREER", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as creation (read screen, check mandatory fields into DescG.Etat, write), with
    ''' rollback on exception.
    ''' </summary>
    Protected Overridable Sub Z_ObjetMODIFIER()

        Try
            ZX_LireEcran(Branche, ChampsEcran)

            DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)

            ZX_ObjetModifier(Branche, ChampsEcran)

            '-- Commit / Rollback via DBTools
            If Not DescG.Etat Then
            End If

        Catch Excep As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetMODIFIER", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Deletion reads no screen values and runs no mandatory check; only the write and the rollback
    ''' on exception remain.
    ''' </summary>
    Protected Overridable Sub Z_ObjetSUPPRIMER()


        Try
            ZX_ObjetSupprimer(Branche, ChampsEcran)

            '-- Commit / Rollback via DBTools
            If Not DescG.Etat Then
            End If

        Catch Excep As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetSUPPRIMER", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Duplication works on this Branche alone, without the field map; DescG.OldID, which
    ''' ACTI_DUPLIQUER_APRES passes on, is filled by ZX_ObjetDupliquer.
    ''' </summary>
    Protected Overridable Sub Z_ObjetDUPLIQUER()

        Try

            ZX_ObjetDupliquer(Branche)

            '-- Commit / Rollback via DBTools
            If Not DescG.Etat Then
            End If

        Catch Excep As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetDUPLIQUER", Excep)
        End Try

    End Sub

#End Region

#Region " ActionSpread "

    ''' <summary>
    ''' A False result from ZX_OngletCharger marks the action as failed in DescG.Etat. An exception
    ''' instead flags the current tab for refresh, so it is loaded again on its next use.
    ''' </summary>
    Protected Overridable Sub Z_OngletCharger()

        Try
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then DescG.Etat = False

        Catch Excep As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", Excep)
        End Try

    End Sub

#End Region

#Region " Flexibilité "

    ''' <summary>
    ''' Empty hook, kept for windows that need to override it; Index is the current tab and lbInsert
    ''' tells insert from update.
    ''' </summary>
    Protected Overridable Sub Z_OngletRattacher(ByVal Index As Integer, ByVal lbInsert As Boolean)

        '== Modèle pour rattachement Flexibilité de PageD2 par défaut 

    End Sub


#End Region

#End Region

#Region " Quick Initialiser "

    ''' <summary>
    ''' TestsOK is lowered first and raised only at the end, so an exception in an override's checks
    ''' leaves the service refused; this base version always accepts.
    ''' </summary>
    Protected Overridable Sub Z_QuickControlerAvantCreation()

        Try
            'Par defaut le service est accepté 
            DescS.TestsOK = False

            'Execute la requete client si nécessaire pour effectuer les controles

            'Controle des données

            'Dans cas où paramètre à la volée
            DescS.TestsOK = True

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_QuickControlerAvantCreation", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Empty hook, reached through QUICK_INITIALISER.
    ''' </summary>
    Protected Overridable Sub Z_QuickInitialiser()


    End Sub

    Protected Overridable Sub Z_QuickInitialiser_2()

    End Sub

#End Region

#Region " Services "

    ''' <summary>
    ''' Same False-then-True pattern as the quick check: the base version accepts the service, and
    ''' anything that throws before the last line leaves TestsOK False.
    ''' </summary>
    Protected Overridable Sub Z_ServiceControler()

        Try
            'Par defaut le service est accepté 
            DescS.TestsOK = False

            'Execute la requete client si nécessaire pour effectuer les controles

            'Controle des données

            'Dans cas où paramètre à la volée
            DescS.TestsOK = True

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_ServiceControler", Excep)
        End Try

    End Sub

    Protected Overridable Sub Z_ServiceControlerAvantCreation()

        Try
            'Par defaut le service est accepté 
            DescS.TestsOK = False

            'Execute la requete client si nécessaire pour effectuer les controles

            'Controle des données

            'Dans cas où paramètre à la volée
            DescS.TestsOK = True

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_ServiceControlerAvantCreation", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Empty hook, reached through SERVICE_INITIALISER.
    ''' </summary>
    Protected Overridable Sub Z_ServiceInitialier()

        '== Traitement defini à la volée ==

    End Sub

#End Region

#Region " Actions Spread "

    ''' <summary>
    ''' A failed spreadsheet insert, update or delete sets DescG.Etat False, so the caller sees the
    ''' row action as refused.
    ''' </summary>
    Protected Overridable Sub Z_SS_Insert(ByVal DescOnglet As T_ContexteOnglet)

        Try
            W_SS_Insert(Branche, DescOnglet)

        Catch Excep As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Insert", Excep)
        End Try

    End Sub

    Protected Overridable Sub Z_SS_Update(ByVal DescOnglet As T_ContexteOnglet)

        Try

            W_SS_Update(Branche, DescOnglet)

        Catch Excep As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Update", Excep)
        End Try

    End Sub

    Protected Overridable Sub Z_SS_Delete(ByVal DescOnglet As T_ContexteOnglet)

        Try

            W_SS_Delete(Branche, DescOnglet)

        Catch Excep As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_SS_Delete", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Empty hook for extra checks, reached through SS_CONTROLE.
    ''' </summary>
    Protected Overridable Sub Z_SS_Controle()

        '== Controles métiers supplémentaires ==

    End Sub

#End Region

#Region " Traduction "

    ''' <summary>
    ''' The dictionary exists only for the ZX_InitTradChamps call, which receives the form itself as
    ''' well; it is released right afterwards and nothing keeps it.
    ''' </summary>
    Protected Overridable Sub Z_InitTradChamps()

        'Dimensionnement et alimentation du titre des labels du dictionnaire vidé en sortie de procedure
        Dim mDicoTradChamp As New Generic.Dictionary(Of String, T_TradChampsEcran)

        Try
            ZX_InitTradChamps(Me, mDicoTradChamp)
            mDicoTradChamp = Nothing

        Catch Excep As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", Excep)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Both the field check and the window check below set vbRet False and then True, so the base
    ''' versions return True; Action stores the result in DescG.Etat.
    ''' </summary>
    Protected Overridable Function Z_ControleSaisie() As Boolean

        Dim vbRet As Boolean

        Try
            '== Par defaut , le controle est simuler comme correct , donc entrainera une Creation ou une Modif ==
            'On doit initialiser vbret à False dans tous les cas , plus efficace pour les renvois

            'Controle des données

            'Dans cas où controle par défaut
            vbRet = False

            'Dans cas où controle effectué à la volée
            vbRet = True

        Catch Excep As Exception
            vbRet = False
            ErrEmpile(NOM_MODULE, "Z_ControleSaisie", Excep)
        End Try

        Return vbRet

    End Function

    Protected Overridable Function Z_FenetreControler() As Boolean

        Dim vbRet As Boolean

        Try
            '== Par defaut , le controle est simuler comme correct , donc entrainera une Creation ou une Modif ==
            'On doit initialiser vbret à False dans tous les cas , plus efficace pour les renvois

            'Controle des données

            'Dans cas où controle par défaut
            vbRet = False

            'Dans cas où controle effectué à la volée
            vbRet = True

        Catch Excep As Exception
            vbRet = False
            ErrEmpile(NOM_MODULE, "Z_FenetreControler", Excep)
        End Try

        Return vbRet

    End Function

#Region " Evènements "

#Region " Form "

    ''' <summary>
    ''' The hot-track renderers are set only when the header panel already holds the menu, that is
    ''' after Z_LoadMenu; MAIN_ACTIVE_G is then sent for this Branche in every case.
    ''' </summary>
    Protected Overridable Sub Form_Activated() Handles MyBase.Activated

        If cMenuHeader IsNot Nothing Then
            If pnlHeaderMenu.Controls.Count > 0 Then
                cMenuHeader.Item(Branche).Renderer = New NoHotTrackRenderer(True)
                cMenuHeader.GetToolBar(Branche).Renderer = New NoHotTrackRenderer(True)
            End If
        End If

        '-- Activation de details
        K_LanceActionMain(E_Action.MAIN_ACTIVE_G, Branche)

    End Sub

    ''' <summary>
    ''' On deactivation the renderers are rebuilt with False, which is the opposite of the True used
    ''' on activation.
    ''' </summary>
    Private Sub FBASE001_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

        If cMenuHeader IsNot Nothing Then
            cMenuHeader.Item(Branche).Renderer = New NoHotTrackRenderer(False)
            cMenuHeader.GetToolBar(Branche).Renderer = New NoHotTrackRenderer(False)
        End If

    End Sub

    ''' <summary>
    ''' The stack level is saved before the attempt. When DescG.UnloadMe is already set,
    ''' K_Form_Unload is skipped and the close goes through. On an exception the close is cancelled
    ''' and the saved level is put back.
    ''' </summary>
    Protected Overridable Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim mFormDescGNiveau As Integer

        mFormDescGNiveau = fDescGNiveau(Branche)

        Try
            If Not DescG.UnloadMe Then
                e.Cancel = Not K_Form_Unload(Branche)
            End If

            ' This is the only place that sets mbUnloaded, which the Fermer handler and Z_FormLoad
            ' rely on.
            If Not e.Cancel Then mbUnloaded = True

        Catch Excep As Exception
            e.Cancel = True
            fDescGNiveau(Branche) = mFormDescGNiveau
            ErrEmpile(NOM_MODULE, "Form_FormClosing", Excep)
        End Try

    End Sub

    ''' <summary>
    ''' Every key pressed on the form is passed to W_IntercepteTouche with this Branche; errors are
    ''' shown at once with ErrAffiche rather than stacked.
    ''' </summary>
    Protected Overridable Sub Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown

        Try
            W_IntercepteTouche(Branche, e)
        Catch Excep As Exception
            ErrAffiche(NOM_MODULE, "Form_KeyDown", Excep)
        End Try

    End Sub

    Protected Overridable Sub Form_Load() Handles MyBase.Load

    End Sub

#End Region


#End Region

End Class
