Option Compare Text
Option Explicit On

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Friend Class FSERVIC1

#Region "VARIABLES"
    '-----------------------------------------------------------------------
    '-- Variables propres au frm/module
    '--
    Const NOM_MODULE As String = "FSERVIC1"

    ''' <summary>
    ''' Stays -1 until the constructor sets it.
    ''' </summary>
    Private Branche As Integer = -1                    ' Branche associée à la fenêtre
    Private DescG As T_ContexteG    ' Descripteur Général associé à la fenêtre
    Private DescS As T_FenetreService    ' Descripteur Service associé à la fenêtre

    ' Constantes des colonnes du spread contenant les critères
    Const ID_COL_OPER As Integer = 0         ' Opérateur
    Const ID_COL_CRIT As Integer = 1         ' Critère
    Const ID_COL_LIENPARAM As Integer = 2    ' Lien avec l'objet Paramètre (INFOS)

    ' Constantes des colonnes du spread contenant les résultats
    Const ID_COL_ID As Integer = 0          ' Identifiant de l'occurrence

    Dim msRECH_SIMILI As String                 ' Critère de recherche de similitude (remplacé par "LIKE")
    Dim msRECH_EXISTS As String                 ' Critère de recherche de correspondance à une sous-requête
    ''' <summary>
    ''' Key is the criterion row and value the field expression; for exists rows the value is the
    ''' %OPER%/%VALE% template.
    ''' </summary>
    Dim mdCritChamp As Dictionary(Of Integer, String)  ' liste de champs associés aux critères de recherche

    ''' <summary>
    ''' Starts with the identifier expression, followed by the result fields in column order.
    ''' </summary>
    Dim msListeChampsRech As String             ' liste des champ à rechercher en base de données

    Dim mbRattacher As Boolean                  ' contexte de préciser ou de rattacher d'un service D
    Dim mbPreciser As Boolean
    ''' <summary>
    ''' Set before a search started by attaching or precising, and reset at the end of every search.
    ''' </summary>
    Dim mbVientDeRattacher As Boolean
    Dim mbMultiRatt As Boolean
    ''' <summary>
    ''' True when closing towards G; FormClosing then skips the per-mode Fermer handling.
    ''' </summary>
    Dim mbGotoG As Boolean = False              ' aller en G ?
#End Region

#Region "Fenêtre"
    '------------------------------------------
    ' INITIALISATION DE LA FENETRE DU SERVICE
    '------------------------------------------
    Public Sub New(ByVal DGTree As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Branche = DGTree
        'Add any initialization after the InitializeComponent() call
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
    End Sub
#End Region

#Region "Evènements des boutons standards"
    '-----------------------------------------
    ' BOUTON CREER
    '-----------------------------------------
    Private Sub btnCreer_Click() Handles btnCreer.Click

        ' Activation du service dans l'autre sens
        fDescS(Branche).Creer = True

        ' Branchement en mode S dans l'autre sens (création -> recherche)
        mbGotoG = True
        ' Closes with mbGotoG set so FormClosing leaves Fermer unchanged.
        Me.Close()

    End Sub

    '------------------------------------------
    ' BOUTON FERMER
    '------------------------------------------
    Private Sub btnFermer_Click() Handles btnFermer.Click
        mbGotoG = False
        Me.Close()
    End Sub
    '------------------------------------------
    ' BOUTON PRECISER
    '------------------------------------------
    Private Sub btnPreciser_Click() Handles btnPreciser.Click
        Dim FServ As Form

        ' Pas d'erreur à l'origine de la sortie
        Try

            ' Création éventuelle du SubSet
            Call CreateSubsetD()

            ' Initialisation de la Query Builder
            DescG.Onglets(DescG.OngletCourant).D.QB.DepuisOnglet = False
            ' CreateSubsetD runs first so the selected IDs are in DescS.SubSet. QB.frm points to
            ' the dialog only while it is shown.
            FServ = New FSERVIC2(Branche)
            DescG.Onglets(DescG.OngletCourant).D.QB.frm = FServ
            Call FServ.ShowDialog(Me)
            DescG.Onglets(DescG.OngletCourant).D.QB.frm = Nothing
            FServ.Dispose()
            ' After the dialog's tests succeed, the search reruns with mbVientDeRattacher set, so
            ' an empty list gives no message.
            If DescS.TestsOK Then
                DescG.Etat = True
                mbVientDeRattacher = True
                btnRechercher.PerformClick()
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnPreciser_Click", ex)
        End Try

    End Sub

#End Region

#Region "Initialisations"

    '------------------------------------------
    ' EVT SHOWN DE LA FENETRE
    '------------------------------------------
    Private Sub FSERVIC1_Shown() Handles Me.Shown

        ' Lancement de la recherche de pre-recherche
        If DescS.PreRecherche Then
            ' Cleared before the search so the pre-search runs only once.
            DescS.PreRecherche = False
            btnRechercher.PerformClick()
        Else
            ' With no pre-search and an empty list, the cursor goes to the value of the first
            ' criterion.
            If sprdListe.ActiveSheet.RowCount = 0 Then
                sprdCriteres.ActiveSheet.ActiveRowIndex = 0
                sprdCriteres.ActiveSheet.ActiveColumnIndex = 1
                sprdCriteres.ActiveSheet.SetActiveCell(0, 1, False)
                sprdCriteres.Focus()
            End If
        End If

    End Sub

    '------------------------------------------
    ' EVT FORMCLOSING DE LA FENETRE
    '------------------------------------------
    Private Sub FSERVIC1_FormClosing() Handles Me.FormClosing

        ' Si on ne va pas en G
        If Not mbGotoG Then

            ' Fermeture de la fenetre
            Select Case DescS.Mode

                ' When not going to G, Fermer is set per mode: True in R, False in D, which also
                ' drops its subset, and False in D2. When going to G, Fermer is left as it is.
                Case E_ModeService.SERVICE_R
                    DescS.Fermer = True

                Case E_ModeService.SERVICE_D
                    DescS.SubSet = Nothing
                    DescS.Fermer = False

                Case E_ModeService.SERVICE_D2
                    DescS.Fermer = False

            End Select

        End If

        ' Initialisations diverses
        mdCritChamp = Nothing
        ' The size is saved before the descriptors are released; Load restores it when Height > 0.
        DescS.Pos.Height = Me.Height
        DescS.Pos.Width = Me.Width

        DescG = Nothing
        DescS = Nothing
    End Sub

    '-------------------------
    ' Evènement LOAD
    '-------------------------
    Private Sub FSERVIC1_Load() Handles MyBase.Load
        ' Order matters. operCrit sets the column's operator list before colSpread overrides cells
        ' row by row. colSpread fills mdCritChamp, which InitBouton counts. The initialise action
        ' runs on grids already built.
        Try
            mbVientDeRattacher = False
            mbGotoG = False

            ' Chaines à utiliser pour les recherches spéciales
            msRECH_SIMILI = "±"
            msRECH_EXISTS = "∋"

            ' Mise en forme du spread des critères
            Call operCrit()

            ' Création de la structure du spread
            Call colSpread()

            ' Vidage du spread de résultats
            sprdListe.ActiveSheet.RowCount = 0

            ' Initialisation du label d'information
            lblMsg.Text = ""

            ' Ajuste la taille des boutons
            Call InitBouton()

            ' Les actions R1 des SS (en général pour traduire les libellés du spread de liste)
            Call K_LanceAction(Branche, E_Action.SERVICE_INITIALISER)

            ' Paramétrage particulier au service D
            If DescS.Mode = E_ModeService.SERVICE_D Then

                ' Initialisation de la Query Builder
                DescG.Onglets(DescG.OngletCourant).D.QB.DepuisOnglet = False
                DescG.Onglets(DescG.OngletCourant).D.QB.Affichee = False

            End If

            ' Réafectation de la dimension de la fenêtre FSERVIC1 (visiblement, l’initialisation des champs la raboterait)
            If DescS.Pos.Height > 0 Then
                ' Restored after InitBouton; sprdListe is anchored on all sides and follows the
                ' new size.
                Me.Height = DescS.Pos.Height
                Me.Width = DescS.Pos.Width
            End If

            ' Pour le bouton RETURN désigne le bouton Rechercher (sauf dans certaines conditions: cf. btnRechercher)
            Me.AcceptButton = btnRechercher

            ' Pour le bouton ESCAPE désigne le bouton Fermer
            Me.CancelButton = btnFermer

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "FSERVIC1_Load", ex)
        End Try
    End Sub
#End Region

#Region "Construction du SpreadSheet"
    '--------------------------------------------
    ' CREATION DES COLONNES DU SPREAD
    '--------------------------------------------
    Private Sub colSpread()
        ' Builds the criteria and result layouts from the comma lists of the current descriptor:
        ' R, the current tab's D, or the current D2. VISU_RECHERCHE fields give a criterion,
        ' VISU_LISTE fields a result column, and VISU_R fields both. The label count sets the loop
        ' bound, so Champs and Tailles need at least as many entries. Any failure leaves the rest
        ' undone and goes to ErrEmpile.
        Try
            Dim dChamp As New Dictionary(Of Integer, String)
            Dim dCrit As New Dictionary(Of Integer, Criteres)
            Dim dRes As New Dictionary(Of Integer, Resultats)
            ' Both indexes start at -1 so the first field gets key 0, leaving key -1 for the
            ' identifier.
            Dim idxCrit As Integer = -1 ' indice des critères
            Dim idxRes As Integer = -1  ' indice des résultats
            Dim iCC As Integer          ' Compteur de colonnes
            Dim oCrit As Criteres
            Dim oRes As Resultats
            Dim sChamp() As String
            Dim sLib() As String
            Dim sTaille() As String

            mdCritChamp = New Dictionary(Of Integer, String)

            Select Case DescS.Mode
                '-------------------------
                ' Mode F
                '-------------------------
                Case E_ModeService.SERVICE_R

                    With DescG.R
                        W_SplitVirg(.Champs, sChamp)
                        sLib = Split(.Libelles, ",")
                        Dim iMaxCol As Integer = sLib.GetUpperBound(0) ' indice la plus haute de la chaîne recue
                        sTaille = Split(.Tailles, ",")

                        ' Ajout de la colonne ID   
                        dChamp.Add(idxRes, "A.ID")

                        For iCC = 0 To iMaxCol

                            Select Case .DescChamps(iCC).ListeCriteres

                                    '.......................................................................
                                Case E_ServiceVisu.VISU_RECHERCHE

                                    ' compléter la liste des champs (avec ceux des critères de recherche
                                    idxCrit += 1
                                    mdCritChamp.Add(idxCrit, sChamp(iCC))

                                    oCrit = New Criteres
                                    oCrit.TypeCellule = .DescChamps(iCC).TypeCellule
                                    oCrit.LibelleColonne = sLib(iCC)
                                    oCrit.RequeteCombo = .DescChamps(iCC).Requete
                                    oCrit.ValeurDefaut = .DescChamps(iCC).ValeurDefaut
                                    oCrit.RechercheSimilitude = .DescChamps(iCC).RechercheSimilitude
                                    oCrit.RechercheExists = .DescChamps(iCC).RechercheExists
                                    ' 25/07/2013 select pour gerer l'exist
                                    Select Case True
                                        ' Exists takes priority over similarity, which is then
                                        ' cleared. The default operator becomes the matching
                                        ' special token.
                                        Case oCrit.RechercheExists
                                            ' Dans ce cas les 2 suivants ne peuvent etre a true
                                            oCrit.RechercheSimilitude = False
                                            oCrit.OperateurDefaut = msRECH_EXISTS
                                        Case oCrit.RechercheSimilitude
                                            oCrit.OperateurDefaut = msRECH_SIMILI
                                        Case Else
                                            oCrit.OperateurDefaut = .DescChamps(iCC).OperateurDefaut
                                    End Select
                                    oCrit.Majuscules = .DescChamps(iCC).Majuscule
                                    oCrit.Obligatoire = .DescChamps(iCC).Obligatoire
                                    oCrit.ValeurPrecedente = .DescChamps(iCC).ValeurSaisie
                                    oCrit.OperateurPrecedent = .DescChamps(iCC).OperateurSaisi
                                    ' Lien keeps the field's index in DescChamps so the hidden
                                    ' column can map a criterion row back to its descriptor. Only
                                    ' mode R sets it.
                                    oCrit.Lien = iCC
                                    dCrit.Add(idxCrit, oCrit)

                                    '.......................................................................
                                Case E_ServiceVisu.VISU_LISTE

                                    idxRes += 1
                                    dChamp.Add(idxRes, sChamp(iCC))
                                    oRes = New Resultats
                                    ' CInt throws on a size that is not numeric, ending the layout
                                    ' in the Catch.
                                    oRes.LargeurColonne = CInt(sTaille(iCC))
                                    oRes.LibelleColonne = sLib(iCC)
                                    dRes.Add(idxRes, oRes)

                                    '.......................................................................
                                Case E_ServiceVisu.VISU_R

                                    ' compléter la liste des champs (avec ceux des critères de recherche
                                    idxCrit += 1
                                    mdCritChamp.Add(idxCrit, sChamp(iCC))

                                    oCrit = New Criteres
                                    oCrit.TypeCellule = .DescChamps(iCC).TypeCellule
                                    oCrit.LibelleColonne = sLib(iCC)
                                    oCrit.RequeteCombo = .DescChamps(iCC).Requete
                                    oCrit.ValeurDefaut = .DescChamps(iCC).ValeurDefaut
                                    oCrit.RechercheSimilitude = .DescChamps(iCC).RechercheSimilitude
                                    oCrit.RechercheExists = .DescChamps(iCC).RechercheExists
                                    ' 25 07 2013 select pour gerer l'exist
                                    Select Case True
                                        Case oCrit.RechercheExists
                                            ' Dans ce cas les 2 suivants ne peuvent etre a true
                                            oCrit.RechercheSimilitude = False
                                            oCrit.OperateurDefaut = msRECH_EXISTS
                                        Case oCrit.RechercheSimilitude
                                            oCrit.OperateurDefaut = msRECH_SIMILI
                                        Case Else
                                            oCrit.OperateurDefaut = .DescChamps(iCC).OperateurDefaut
                                    End Select
                                    oCrit.Majuscules = .DescChamps(iCC).Majuscule
                                    oCrit.Obligatoire = .DescChamps(iCC).Obligatoire
                                    oCrit.ValeurPrecedente = .DescChamps(iCC).ValeurSaisie
                                    oCrit.OperateurPrecedent = .DescChamps(iCC).OperateurSaisi
                                    oCrit.Lien = iCC
                                    dCrit.Add(idxCrit, oCrit)

                                    ' compléter la liste des champs (avec ceux des résultats de recherche)
                                    idxRes += 1
                                    dChamp.Add(idxRes, sChamp(iCC))
                                    oRes = New Resultats
                                    oRes.LargeurColonne = CInt(sTaille(iCC))
                                    oRes.LibelleColonne = sLib(iCC)
                                    dRes.Add(idxRes, oRes)

                            End Select

                        Next iCC

                        ' Titre de la fenêtre
                        Call designTitleBar()
                    End With

                    '-------------------------
                    ' Mode D
                    '-------------------------
                Case E_ModeService.SERVICE_D

                    With DescG.Onglets(DescG.OngletCourant).D

                        W_SplitVirg(.Champs, sChamp)
                        sLib = Split(.Libelles, ",")
                        Dim iMaxCol As Integer = sLib.GetUpperBound(0) ' indice la plus haute de la chaîne recue
                        sTaille = Split(.Tailles, ",")

                        ' Ajout de la colonne ID  
                        If .ColoRame.Length = 0 Then
                            ' In D and D2 a non-empty ColoRame replaces "ID" as the identifier
                            ' expression.
                            dChamp.Add(idxRes, "ID")
                        Else
                            dChamp.Add(idxRes, .ColoRame)
                        End If

                        For iCC = 0 To iMaxCol

                            Select Case .DescChamps(iCC).ListCrit

                                    '.......................................................................
                                Case E_ServiceVisu.VISU_RECHERCHE

                                    ' compléter la liste des champs (avec ceux des critères de recherche
                                    idxCrit += 1
                                    mdCritChamp.Add(idxCrit, sChamp(iCC))

                                    oCrit = New Criteres
                                    oCrit.TypeCellule = .DescChamps(iCC).TypeCellule
                                    oCrit.LibelleColonne = sLib(iCC)
                                    oCrit.RequeteCombo = .DescChamps(iCC).Requete
                                    oCrit.ValeurDefaut = .DescChamps(iCC).ValeurDefaut
                                    oCrit.RechercheSimilitude = .DescChamps(iCC).RechercheSimilitude
                                    oCrit.RechercheExists = .DescChamps(iCC).RechercheExists
                                    ' 25 07 2013 select pour gerer l'exist
                                    Select Case True
                                        Case oCrit.RechercheExists
                                            ' Dans ce cas les 2 suivants ne peuvent etre a true
                                            oCrit.RechercheSimilitude = False
                                            oCrit.OperateurDefaut = msRECH_EXISTS
                                        Case oCrit.RechercheSimilitude
                                            oCrit.OperateurDefaut = msRECH_SIMILI
                                        Case Else
                                            oCrit.OperateurDefaut = .DescChamps(iCC).OperateurDefaut
                                    End Select
                                    oCrit.Majuscules = .DescChamps(iCC).Majuscule
                                    oCrit.Obligatoire = .DescChamps(iCC).Obligatoire
                                    ' In D and D2 no previous value or operator is carried over.
                                    oCrit.ValeurPrecedente = "" ' âéèè à revoir 05/04/2011 .ValeurSaisie
                                    oCrit.OperateurPrecedent = "" ' âéèè à revoir 05/04/2011 .OperateurSaisi
                                    dCrit.Add(idxCrit, oCrit)

                                    '.......................................................................
                                Case E_ServiceVisu.VISU_LISTE

                                    idxRes += 1
                                    dChamp.Add(idxRes, sChamp(iCC))
                                    oRes = New Resultats
                                    oRes.LargeurColonne = CInt(sTaille(iCC))
                                    oRes.LibelleColonne = sLib(iCC)
                                    dRes.Add(idxRes, oRes)

                                    '.......................................................................
                                Case E_ServiceVisu.VISU_R

                                    ' compléter la liste des champs (avec ceux des critères de recherche
                                    idxCrit += 1
                                    mdCritChamp.Add(idxCrit, sChamp(iCC))

                                    oCrit = New Criteres
                                    oCrit.TypeCellule = .DescChamps(iCC).TypeCellule
                                    oCrit.LibelleColonne = sLib(iCC)
                                    oCrit.RequeteCombo = .DescChamps(iCC).Requete
                                    oCrit.ValeurDefaut = .DescChamps(iCC).ValeurDefaut
                                    oCrit.RechercheSimilitude = .DescChamps(iCC).RechercheSimilitude
                                    oCrit.RechercheExists = .DescChamps(iCC).RechercheExists
                                    ' 25 07 2013 select pour gerer l'exist
                                    Select Case True
                                        Case oCrit.RechercheExists
                                            ' Dans ce cas les 2 suivants ne peuvent etre a true
                                            oCrit.RechercheSimilitude = False
                                            oCrit.OperateurDefaut = msRECH_EXISTS
                                        Case oCrit.RechercheSimilitude
                                            oCrit.OperateurDefaut = msRECH_SIMILI
                                        Case Else
                                            oCrit.OperateurDefaut = .DescChamps(iCC).OperateurDefaut
                                    End Select
                                    oCrit.Majuscules = .DescChamps(iCC).Majuscule
                                    oCrit.Obligatoire = .DescChamps(iCC).Obligatoire
                                    oCrit.ValeurPrecedente = "" ' âéèè à revoir 05/04/2011 .ValeurSaisie
                                    oCrit.OperateurPrecedent = "" ' âéèè à revoir 05/04/2011 .OperateurSaisi
                                    dCrit.Add(idxCrit, oCrit)

                                    ' compléter la liste des champs (avec ceux des résultats de recherche
                                    idxRes += 1
                                    dChamp.Add(idxRes, sChamp(iCC))
                                    oRes = New Resultats
                                    oRes.LargeurColonne = CInt(sTaille(iCC))
                                    oRes.LibelleColonne = sLib(iCC)
                                    dRes.Add(idxRes, oRes)

                            End Select

                        Next iCC

                        ' Titre de la fenêtre
                        Call designTitleBar()
                    End With

                    '-------------------------
                    ' Mode D2
                    '-------------------------
                Case E_ModeService.SERVICE_D2

                    With DescG.D2(DescG.D2Courante)

                        W_SplitVirg(.Champs, sChamp)
                        sLib = Split(.Libelles, ",")
                        Dim iMaxCol As Integer = sLib.GetUpperBound(0) ' indice la plus haute de la chaîne recue
                        sTaille = Split(.Tailles, ",")

                        ' Ajout de la colonne ID 
                        If .ColoRame.Length = 0 Then
                            dChamp.Add(idxRes, "ID")
                        Else
                            dChamp.Add(idxRes, .ColoRame)
                        End If

                        For iCC = 0 To iMaxCol

                            Select Case .DescChamps(iCC).ListCrit

                                    '.......................................................................
                                Case E_ServiceVisu.VISU_RECHERCHE

                                    ' compléter la liste des champs (avec ceux des critères de recherche
                                    idxCrit += 1
                                    mdCritChamp.Add(idxCrit, sChamp(iCC))

                                    oCrit = New Criteres
                                    oCrit.TypeCellule = .DescChamps(iCC).TypeCellule
                                    oCrit.LibelleColonne = sLib(iCC)
                                    oCrit.RequeteCombo = .DescChamps(iCC).Requete
                                    oCrit.ValeurDefaut = .DescChamps(iCC).ValeurDefaut
                                    oCrit.RechercheSimilitude = .DescChamps(iCC).RechercheSimilitude
                                    oCrit.RechercheExists = .DescChamps(iCC).RechercheExists
                                    ' 25 07 2013 select pour gerer l'exist
                                    Select Case True
                                        Case oCrit.RechercheExists
                                            ' Dans ce cas les 2 suivants ne peuvent etre a true
                                            oCrit.RechercheSimilitude = False
                                            oCrit.OperateurDefaut = msRECH_EXISTS
                                        Case oCrit.RechercheSimilitude
                                            oCrit.OperateurDefaut = msRECH_SIMILI
                                        Case Else
                                            oCrit.OperateurDefaut = .DescChamps(iCC).OperateurDefaut
                                    End Select
                                    oCrit.Majuscules = .DescChamps(iCC).Majuscule
                                    oCrit.Obligatoire = .DescChamps(iCC).Obligatoire
                                    oCrit.ValeurPrecedente = "" ' âéèè à revoir 05/04/2011 .ValeurSaisie
                                    oCrit.OperateurPrecedent = "" ' âéèè à revoir 05/04/2011 .OperateurSaisi
                                    dCrit.Add(idxCrit, oCrit)

                                    '.......................................................................
                                Case E_ServiceVisu.VISU_LISTE

                                    idxRes += 1
                                    dChamp.Add(idxRes, sChamp(iCC))
                                    oRes = New Resultats
                                    oRes.LargeurColonne = CInt(sTaille(iCC))
                                    oRes.LibelleColonne = sLib(iCC)
                                    dRes.Add(idxRes, oRes)

                                    '.......................................................................
                                Case E_ServiceVisu.VISU_R

                                    ' compléter la liste des champs (avec ceux des critères de recherche
                                    idxCrit += 1
                                    mdCritChamp.Add(idxCrit, sChamp(iCC))

                                    oCrit = New Criteres
                                    oCrit.TypeCellule = .DescChamps(iCC).TypeCellule
                                    oCrit.LibelleColonne = sLib(iCC)
                                    oCrit.RequeteCombo = .DescChamps(iCC).Requete
                                    oCrit.ValeurDefaut = .DescChamps(iCC).ValeurDefaut
                                    oCrit.RechercheSimilitude = .DescChamps(iCC).RechercheSimilitude
                                    oCrit.RechercheExists = .DescChamps(iCC).RechercheExists
                                    ' 25 07 2013 select pour gerer l'exist
                                    Select Case True
                                        Case oCrit.RechercheExists
                                            ' Dans ce cas les 2 suivants ne peuvent etre a true
                                            oCrit.RechercheSimilitude = False
                                            oCrit.OperateurDefaut = msRECH_EXISTS
                                        Case oCrit.RechercheSimilitude
                                            oCrit.OperateurDefaut = msRECH_SIMILI
                                        Case Else
                                            oCrit.OperateurDefaut = .DescChamps(iCC).OperateurDefaut
                                    End Select
                                    oCrit.Majuscules = .DescChamps(iCC).Majuscule
                                    oCrit.Obligatoire = .DescChamps(iCC).Obligatoire
                                    oCrit.ValeurPrecedente = "" ' âéèè à revoir 05/04/2011 .ValeurSaisie
                                    oCrit.OperateurPrecedent = "" ' âéèè à revoir 05/04/2011 .OperateurSaisi
                                    dCrit.Add(idxCrit, oCrit)

                                    ' compléter la liste des champs (avec ceux des résultats de recherche
                                    idxRes += 1
                                    dChamp.Add(idxRes, sChamp(iCC))
                                    oRes = New Resultats
                                    oRes.LargeurColonne = CInt(sTaille(iCC))
                                    oRes.LibelleColonne = sLib(iCC)
                                    dRes.Add(idxRes, oRes)

                            End Select

                        Next iCC

                        ' Titre de la fenêtre
                        Call designTitleBar()
                    End With

            End Select

            ' Mise en place du spread de critères
            Call designCrit(dCrit, idxCrit)

            ' Mise en place du spread de résultats
            Call designList(dRes, idxRes)

            ' création de la liste des champs en base de données
            msListeChampsRech = dChamp(-1)
            ' Example: identifier A.ID, then NOM and VILLE, gives "A.ID,NOM,VILLE", in the same
            ' order as result columns 0, 1 and 2.
            For iCC = 0 To idxRes
                msListeChampsRech += "," + dChamp(iCC)
            Next


            ' libérer la mémoire
            dCrit = Nothing
            dChamp = Nothing
            dRes = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "colSpread", ex)
        End Try
    End Sub
    '--------------------------------------------
    ' DESSIN DU TITRE DE LA FEN2TRE
    '--------------------------------------------
    Private Sub designTitleBar()

        Select Case DescS.Mode
            '-------------------------
            ' Mode F
            '-------------------------
            Case E_ModeService.SERVICE_R
                With DescG

                    ' Fenêtre en mode F
                    If .CodeOuti = fDescG(Branche, 1).FenetreEdition Then
                        ' In mode R the branch number is left out when this window's tool is the
                        ' edition window of level 1.
                        Me.Text = .R.Titre
                    Else
                        Me.Text = String.Format("{0} - {1}", .R.Titre, Branche)
                    End If
                End With

                '-------------------------
                ' Mode D
                '-------------------------
            Case E_ModeService.SERVICE_D
                With DescG
                    If .Onglets(.OngletCourant).LibelleBoutonAjouter.Length = 0 Then
                        ' An empty tab label falls back to the translated default caption.
                        Me.Text = String.Format("{0} - {1}", InfoMG.TradBtnMG.BTN_CAP_AJOUTER_LIEN, Branche)
                    Else
                        Me.Text = String.Format("{0} - {1}", .Onglets(.OngletCourant).LibelleBoutonAjouter, Branche)
                    End If
                End With

            Case E_ModeService.SERVICE_D2
                Me.Text = String.Format("{0} - {1}", DescG.D2(DescG.D2Courante).Titre, Branche)

        End Select

    End Sub

    '--------------------------------------------
    ' DESSIN DE CRITERES
    '--------------------------------------------
    Private Sub designCrit(ByVal dCrit As Dictionary(Of Integer, Criteres), ByVal iMaxIdx As Integer)
        Try
            sprdCriteres.EditModeReplace = True

            Dim oSheet As SheetView = sprdCriteres.ActiveSheet
                With oSheet

                    .Rows.Default.Resizable = False

                    .ColumnHeader.DefaultStyle.HorizontalAlignment = CellHorizontalAlignment.Left
                    .ColumnHeader.Columns(ID_COL_OPER).HorizontalAlignment = CellHorizontalAlignment.Left

                    ' Mode Edition de la page courante
                    .OperationMode = OperationMode.Normal

                    ' Dimensionnement de l'axe vertical
                    .RowCount = iMaxIdx + 1

                    ' Initialisation des colonnes
                    For i As Integer = 0 To iMaxIdx
                        ' Row i of sprdCriteres matches key i in dCrit and in mdCritChamp.
                        ' btnRechercher relies on this to find the field of each row.
                        .Rows(i).Label = dCrit(i).LibelleColonne

                        ' Exists rows get an operator list holding msRECH_EXISTS alone, so the
                        ' operator cannot be changed. Similarity rows put msRECH_SIMILI in front
                        ' of the four usual operators. These per-cell types override the column
                        ' type set by operCrit.
                        If dCrit(i).RechercheExists Then
                            Call operCritExists(i)
                        ElseIf dCrit(i).RechercheSimilitude Then
                            Call operCritSimilitude(i)
                        End If

                        Select Case dCrit(i).TypeCellule
                            Case E_CellType.CT_FLOAT
                                ' Float criteria keep 6 decimals, long and int criteria 0, and
                                ' amounts 2.
                                .Cells(i, ID_COL_CRIT).CellType = New NumberCellType With {
                                .DecimalPlaces = 6
                            }
                            Case E_CellType.CT_LONG, E_CellType.CT_INT
                                .Cells(i, ID_COL_CRIT).CellType = New NumberCellType With {.DecimalPlaces = 0}
                            Case E_CellType.CT_AMOUNT
                                .Cells(i, ID_COL_CRIT).CellType = New NumberCellType With {
                                .DecimalPlaces = 2
                            }

                            Case E_CellType.CT_COMBO
                                Call InitCombo(i, dCrit)

                            Case E_CellType.CT_DATETIME
                                .Cells(i, ID_COL_CRIT).CellType = New DateTimeCellType With {
                                .DateTimeFormat = DateTimeFormat.ShortDateWithTime,
                                .MinimumDate = MIN_DATE,
                                .MaximumDate = MAX_DATE,
                                .DateSeparator = SEPARATEUR_DATE
                            }

                            Case E_CellType.CT_DATE
                                .Cells(i, ID_COL_CRIT).CellType = New DateTimeCellType With {
                                .DateTimeFormat = DateTimeFormat.ShortDate,
                                .MinimumDate = MIN_DATE,
                                .MaximumDate = MAX_DATE,
                                .DateSeparator = SEPARATEUR_DATE
                            }
                            Case Else
                                ' Text criteria are limited to 255 characters, in upper case when
                                ' Majuscules is set.
                                If dCrit(i).Majuscules Then
                                    .Cells(i, ID_COL_CRIT).CellType = New TextCellType With {
                                    .CharacterCasing = CharacterCasing.Upper,
                                    .MaxLength = 255
                                }
                                Else
                                    .Cells(i, ID_COL_CRIT).CellType = New TextCellType With {
                                    .CharacterCasing = CharacterCasing.Normal,
                                    .MaxLength = 255
                                }
                                End If
                        End Select

                        ' Alerter si le champ est marqué obligatoire
                        If dCrit(i).Obligatoire Then .Cells(i, 1).BackColor = CHAMP_OBLIGATOIRE

                        ' initialiser la valeur par défaut
                        ' où récupérer la valeur du champ
                        If dCrit(i).TypeCellule <> E_CellType.CT_COMBO Then
                            ' Non-combo rows take the configured default, unless mode R was opened
                            ' from G with a remembered value; then the remembered value and
                            ' operator are restored. Combo rows are filled by InitCombo.
                            If Not DescS.DepuisG Or DescS.Mode = E_ModeService.SERVICE_D Or DescS.Mode = E_ModeService.SERVICE_D2 Or dCrit(i).ValeurPrecedente.Length = 0 Then

                                ' dans tous les cas, si la préciser de service a déjà été lancée, récupération de la valeur saisie auparavant
                                ' 05/05/2011 - 15h50 (bug soulevé)
                                ' il faut également tenir compte de la valeur par défaut. Soit on cherche d'abord la valeur saisie soit la valeurDefaut
                                ' car les champs de critères gardent en mémoire la dernière valeur saisie
                                ' Il faut le faire que si le contexte du service n'est pas le G  (où la dernière valeur saisie est renseignée)

                                If dCrit(i).ValeurDefaut.Length > 0 Then
                                    ' A default starting with µ goes through W_ExtraitJokers; any
                                    ' other default is shown as it is.
                                    If dCrit(i).ValeurDefaut.Substring(0, 1) = "µ" Then
                                        sprdCriteres.ActiveSheet.SetText(i, ID_COL_CRIT, W_ExtraitJokers(Branche, dCrit(i).ValeurDefaut))
                                    Else
                                        sprdCriteres.ActiveSheet.SetText(i, ID_COL_CRIT, dCrit(i).ValeurDefaut)
                                    End If
                                End If

                                If dCrit(i).OperateurDefaut.Length > 0 Then
                                    .SetText(i, ID_COL_OPER, dCrit(i).OperateurDefaut)
                                Else
                                    ' No default operator means "=".
                                    .SetText(i, ID_COL_OPER, "=")
                                End If

                            Else
                                If dCrit(i).ValeurPrecedente.Length > 0 Then ' informations saisies
                                    .SetText(i, ID_COL_CRIT, dCrit(i).ValeurPrecedente)
                                    .SetText(i, ID_COL_OPER, dCrit(i).OperateurPrecedent)
                                End If
                            End If
                        End If

                        ' Pour le mode F, le spread contient un champ supplémentaire qui nous servira:
                        ' également à contenir le champ de critère (et d'affichage) associé dans
                        ' l'objet Infos (autrement dit celui que nous pourrons récupérer en valeur par
                        ' défaut ou pour alimenter directement le G lorsque l'on créera par ce biais).
                        If DescS.Mode = E_ModeService.SERVICE_R Then
                            ' nous contenons l'objet Paramètre associé au champs de critère:
                            ' -> la chaine de connexion du G (et des services D)
                            ' -> la chaine de déconnexion du G (et des services D)
                            ' -> les infos sur la fenêtre D/D2 avec laquelle on peut jouxter le champ
                            ' TOUT CA DANS LE DESIGN DU LIEN

                            ' Sauvegarde dans G
                            .SetText(i, ID_COL_LIENPARAM, dCrit(i).Lien.ToString)
                        End If

                    Next

                    ' Masquage de la colonne de lien
                    .Columns(ID_COL_LIENPARAM).Visible = False
                End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "designCrit", ex)
        End Try
    End Sub

    '--------------------------------------------
    ' DESSIN D'OPERATEUR
    '--------------------------------------------
    Private Sub operCrit()
        Try
            Dim OperCellType As ComboBoxCellType

            OperCellType = GetCellTypeCombo(4, EditorValue.Index)
            ' Column-wide default; the per-row cell types from operCritExists and
            ' operCritSimilitude take precedence.
            OperCellType.Items = {"=", "<=", ">=", "<>"}

            sprdCriteres.ActiveSheet.Columns(ID_COL_OPER).Font = New Font("Arial", 10)
            sprdCriteres.ActiveSheet.Columns(ID_COL_OPER).CellType = OperCellType
            OperCellType = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "operCrit", ex)
        End Try
    End Sub

    '--------------------------------------------
    ' DESSIN D'OPERATEUR
    '-
    Private Sub operCritSimilitude(ByVal Row As Integer)
        Try
            Dim OperCellType As ComboBoxCellType

            OperCellType = GetCellTypeCombo(5, EditorValue.Index)
            OperCellType.Items = {msRECH_SIMILI, "=", "<=", ">=", "<>"}

            sprdCriteres.ActiveSheet.Cells(Row, ID_COL_OPER).CellType = OperCellType
            OperCellType = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "operCritSimilitude", ex)
        End Try
    End Sub

    Private Sub operCritExists(ByVal Row As Integer)
        Try
            Dim OperCellType As ComboBoxCellType

            OperCellType = GetCellTypeCombo(5, EditorValue.Index)
            ' A single item, so the operator of an exists row cannot be changed.
            OperCellType.Items = {msRECH_EXISTS}

            sprdCriteres.ActiveSheet.Cells(Row, ID_COL_OPER).CellType = OperCellType
            OperCellType = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "operCritExists", ex)
        End Try
    End Sub

    '--------------------------------------------
    ' DESSIN DE LA LISTE DE RESULTATS
    '--------------------------------------------
    Private Sub designList(ByVal dList As Dictionary(Of Integer, Resultats), ByVal iMaxIdx As Integer)
        Dim vLarge As Single
        Try

            Dim oSheet As SheetView = sprdListe.ActiveSheet
                With oSheet

                    ' Réinitialisation éventuelle des lignes
                    .Rows.Default.Resizable = False

                    .RowCount = 0

                    ' Column 0 holds the ID, followed by one column per result field, e.g. idxRes
                    ' = 2 gives 4 columns.
                    .ColumnCount = iMaxIdx + 2

                    ' Initialisation des colonnes
                    For i As Integer = 1 To iMaxIdx + 1

                        ' Libellé de colonnes
                        .Columns(i).Label = dList(i - 1).LibelleColonne

                        ' Largeur de colonnes
                        vLarge = CSng("0" & dList(i - 1).LargeurColonne) * 7
                        ' The width is the configured size times 7. "0" is put in front so an
                        ' empty size gives 0 and hides the column; a size of "12" gives 84.
                        If vLarge = 0 Then
                            .Columns(i).Visible = False
                        Else
                            .Columns(i).Width = vLarge
                        End If

                    Next

                    ' Masquage de la colonne ID
                    .Columns(ID_COL_ID).Visible = False

                    ' Mise en place du mode de manipulation du spread
                    If DescS.Mode = E_ModeService.SERVICE_D Then
                        ' Multi-row selection exists only in mode D with MultiRatt, and
                        ' CreateSubsetD then collects every selected range.
                        mbMultiRatt = DescG.Onglets(DescG.OngletCourant).D.MultiRatt
                        If mbMultiRatt Then
                            .OperationMode = OperationMode.ExtendedSelect
                        Else
                            .OperationMode = OperationMode.SingleSelect
                        End If
                    Else
                        mbMultiRatt = False
                        .OperationMode = OperationMode.SingleSelect
                    End If
                End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "designList", ex)
        End Try
    End Sub
    '-----------------------------------------------
    ' CHARGEMENT DES COMBOS DE SAISIE
    '-----------------------------------------------
    Private Sub InitCombo(ByVal row As Integer, ByVal dCrit As Dictionary(Of Integer, Criteres))
        Try
            Dim OperCellType As ComboBoxCellType
            OperCellType = GetCellTypeCombo(20, EditorValue.ItemData)
            With dCrit(row)

                Dim nbreelement As Integer
                Dim vComTab(,) As String
                ' La chaîne est une requête lancée sur la table correspondante à la colonne
                If .RequeteCombo Like "select ?*,?* from*" Then
                    nbreelement = db_Select(Branche, .RequeteCombo, vComTab)
                    If nbreelement > 0 Then
                        Dim control(nbreelement - 1) As String
                        Dim colData(nbreelement - 1) As String

                        For i As Integer = 0 To nbreelement - 1

                            ' Column 0 is the stored value (ItemData) and column 1 the label shown
                            ' (Items).
                            colData(i) = vComTab(0, i)
                            control(i) = vComTab(1, i)
                        Next i
                        OperCellType.Items = control
                        OperCellType.ItemData = colData

                        ' Cette partie prend le pas sur la valeur par défaut 06 04 2012
                        ' Modif 27 06 2011 text provenait de G, value provenait de la base
                        If DescS.DepuisG And .ValeurPrecedente.Length > 0 Then
                            sprdCriteres.ActiveSheet.SetText(row, ID_COL_CRIT, .ValeurPrecedente)
                            sprdCriteres.ActiveSheet.SetText(row, ID_COL_OPER, .OperateurPrecedent)

                        ElseIf Not DescS.DepuisG And .ValeurDefaut.Length > 0 Or (DescS.Mode = E_ModeService.SERVICE_D Or DescS.Mode = E_ModeService.SERVICE_D2) AndAlso .ValeurDefaut.Length > 0 Then

                            ' A default starting with µ is passed through W_ExtraitJokers before
                            ' being shown.
                            If .ValeurDefaut.Substring(0, 1) = "µ" Then
                                sprdCriteres.ActiveSheet.SetText(row, ID_COL_CRIT, W_ExtraitJokers(Branche, .ValeurDefaut))
                            Else
                                sprdCriteres.ActiveSheet.SetText(row, ID_COL_CRIT, .ValeurDefaut)
                            End If

                        End If
                    End If
                    ' Initialisation de l'opérateur par défaut
                    If Not (DescS.DepuisG And .ValeurPrecedente.Length > 0) Then

                        ' The default operator applies unless a remembered operator was restored
                        ' above; with no default it is "=".
                        If .OperateurDefaut.Length > 0 Then
                            sprdCriteres.ActiveSheet.SetText(row, ID_COL_OPER, .OperateurDefaut)
                        Else
                            sprdCriteres.ActiveSheet.SetText(row, ID_COL_OPER, "=")
                        End If

                    End If

                Else
                    ' Traitement de la liste de valeurs
                    Dim nv As Integer
                    Dim vt() As String
                    ' The literal list holds code,label pairs, and nv + 1 is used as the element
                    ' count. Example: "1,Yes,2,No" gives nv = 4, codes 1 and 2, labels Yes and No.
                    nv = W_SplitVirg(.RequeteCombo, vt)
                    nv = nv + 1
                    Dim control(nv \ 2 - 1) As String
                    Dim colData(nv \ 2 - 1) As String
                    For i As Integer = 0 To nv - 1 Step 2
                        colData(i \ 2) = vt(i)
                        control(i \ 2) = vt(i + 1)


                    Next i
                    OperCellType.Items = control
                    OperCellType.ItemData = colData


                    If DescS.DepuisG And .ValeurPrecedente.Length > 0 Then

                        sprdCriteres.ActiveSheet.SetText(row, ID_COL_CRIT, .ValeurPrecedente)
                        sprdCriteres.ActiveSheet.SetText(row, ID_COL_OPER, .OperateurPrecedent)


                    ElseIf Not DescS.DepuisG And .ValeurDefaut.Length > 0 Or (DescS.Mode = E_ModeService.SERVICE_D Or DescS.Mode = E_ModeService.SERVICE_D2) Then
                        sprdCriteres.ActiveSheet.SetText(row, ID_COL_CRIT, .ValeurDefaut)

                        ' Initialisation de l'opérateur par défaut
                        If .OperateurDefaut.Length > 0 Then
                            sprdCriteres.ActiveSheet.SetText(row, ID_COL_OPER, .OperateurDefaut)
                        Else
                            sprdCriteres.ActiveSheet.SetText(row, ID_COL_OPER, "=")
                        End If

                    Else
                        ' Initialisation de l'opérateur par défaut
                        If .OperateurDefaut.Length > 0 Then
                            sprdCriteres.ActiveSheet.SetText(row, ID_COL_OPER, .OperateurDefaut)
                        Else
                            sprdCriteres.ActiveSheet.SetText(row, ID_COL_OPER, "=")
                        End If

                    End If

                End If

            End With

            ' Affectation de la cellule type combo
            sprdCriteres.ActiveSheet.Cells(row, ID_COL_CRIT).CellType = OperCellType
            OperCellType = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "InitCombo", ex)
        End Try
    End Sub

    '--------------------------------------------
    ' AJUSTEMENT CORRECT DES DIFFERENTS BOUTONS
    '--------------------------------------------
    Private Sub InitBouton()
        Try
            '----------------------------------------
            ' Calcul de la hauteur du sprdCriteres
            If mdCritChamp.Count <= 1 Then
                ' Grid height: one row for zero or one criterion, one row per criterion up to 6,
                ' then fixed at 8 rows with scrolling. Example: with a row height of 20, 3
                ' criteria give 3 × 21 = 63 pixels.
                sprdCriteres.Height = (sprdCriteres.ActiveSheet.Rows.Default.Height) + 1
            ElseIf mdCritChamp.Count < 7 Then
                sprdCriteres.Height = mdCritChamp.Count * CInt(sprdCriteres.ActiveSheet.Rows.Default.Height + 1)
            Else
                sprdCriteres.Height = 8 * CInt(sprdCriteres.ActiveSheet.Rows.Default.Height + 1)
            End If

            '----------------------------------------
            ' Réalignement des autres boutons
            btnRechercher.Top = (sprdCriteres.Height - btnRechercher.Height) \ 2
            ' The label and the list are stacked under the criteria grid, and the list fills down
            ' to the footer with 8 pixels to spare.
            lblMsg.Top = sprdCriteres.Height
            sprdListe.Top = sprdCriteres.Height + lblMsg.Height
            sprdListe.Height = Me.ClientRectangle.Height - sprdListe.Top - btnSelectionner.Height - 8

            '----------------------------------------
            ' Affichage des infos dans les boutons
            btnRechercher.Text = InfoMG.TradBtnMG.BTN_CAP_RECHERCHER
            btnFermer.Text = InfoMG.TradBtnMG.BTN_CAP_FERMER
            ' Each mode sets its captions, hides the buttons that do not apply, and copies its
            ' PreRecherche flag, which Shown reads after Load. Préciser and Créer share one
            ' position in the footer; no mode shows both.
            Select Case DescS.Mode
                Case E_ModeService.SERVICE_R
                    btnSelectionner.Text = InfoMG.TradBtnMG.BTN_CAP_SELECTIONNER
                    btnCreer.Text = InfoMG.TradBtnMG.BTN_CAP_CREER

                    ' Suppression du bouton Préciser
                    btnPreciser.Visible = False

                    ' Désactivation du bouton Créer si activation d'un service DS
                    If DescS.DepuisG Then
                        ' Créer is disabled when the window was opened from G. Otherwise it needs
                        ' R.Creer and the create right.
                        btnCreer.Enabled = False

                        ' Sinon on vérifie que l'on peut également créer dans la branche
                        ' par rapport à la valeur de la propriété R.Créer de la fenêtre F
                    Else
                        With DescG.R
                            If Not .Creer Then
                                btnCreer.Enabled = False
                            Else
                                btnCreer.Enabled = cHabili.GetDroit(Branche, DescG.CodeOuti, "F", E_ModeHabil.modCreer)
                            End If
                        End With
                    End If

                    ' Le contexte de PRE-RECHERCHE est positionné à partir de la fenêtre F
                    DescS.PreRecherche = DescG.R.PreRecherche

                Case E_ModeService.SERVICE_D
                    btnSelectionner.Text = InfoMG.TradBtnMG.BTN_CAP_RATTACHER
                    btnPreciser.Text = InfoMG.TradBtnMG.BTN_CAP_PRECISER

                    ' Suppression du bouton Créer
                    btnCreer.Visible = False

                    ' Désactivation obligatoire du bouton Préciser
                    btnPreciser.Enabled = False

                    ' RAPPEL: Ces booléens sont respectivement à vrai si on peut rattacher ou préciser
                    ' et à NON si rattachement/précision obligatoire
                    With DescG.Onglets(DescG.OngletCourant).D
                        ' Both flags come from comparing QBObli with the prohibition values.
                        ' designBouton, the double-click and GotFocus read them.
                        mbRattacher = (.QBObli < E_QuickBox.QB_OBLI)
                        mbPreciser = (.QBObli > E_QuickBox.QB_AUCUNE)


                    End With

                    ' Le contexte de PRE-RECHERCHE est positionné à partir de l'onglet courant
                    DescS.PreRecherche = DescG.Onglets(DescG.OngletCourant).D.PreRecherche

                Case E_ModeService.SERVICE_D2
                    btnSelectionner.Text = InfoMG.TradBtnMG.BTN_CAP_SELECTIONNER

                    ' Suppression des boutons Créer et Préciser
                    btnCreer.Visible = False
                    btnPreciser.Visible = False

                    ' Le contexte de PRE-RECHERCHE est positionné à partir de la fenêtre D2
                    DescS.PreRecherche = DescG.D2(DescG.D2Courante).PreRecherche

            End Select

            ' Application du minigène
            Call InitCtl(Me, True)

            ' Sélectionner stays disabled until a search fills the list; designBouton enables it
            ' again.
            btnSelectionner.Enabled = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "InitBouton", ex)
        End Try
    End Sub

#End Region

#Region "Bouton rechercher"
    '--------------------------------------------
    ' BOUTON RECHERCHER
    '--------------------------------------------
    Private Sub btnRechercher_Click() Handles btnRechercher.Click

        Dim sWHERE As String, sFROM As String, sSQL As String, sORDER As String
        Dim matbase(,) As String
        Dim strOper As String
        Dim sBkLg As String
        Dim iNbOcc As Integer


        ' Once past the W_ActionEnCours guard, every exit path calls W_TerminerAction, including
        ' the Catch. Any new exit must keep that pairing.
        Try
            ' Gestion des timeout lors d'un dclik par exemple
            If W_ActionEnCours() Then Exit Sub
            ' RAZ
            lblMsg.Text = ""
            ' TestsOK is reset before the control action so the action can veto the search by
            ' clearing it.
            DescS.TestsOK = True

            ' Emission de l'action R1 permettant aux fenêtres d'éventuellement contrôler des champs de critères
            Call K_LanceAction(Branche, E_Action.SERVICE_CONTROLER)

            ' When a required criterion is empty, TestSaisieObligatoire has already warned the
            ' user and nothing is searched. The buttons are still refreshed further down.
            If TestSaisieObligatoire() Then ' Sinon il manque une information à renseigner
                If Not DescS.TestsOK Then   ' Contrôle échoué
                    sprdCriteres.ActiveSheet.ActiveRowIndex = 0
                    sprdCriteres.ActiveSheet.ActiveColumnIndex = 1
                    sprdCriteres.ActiveSheet.SetActiveCell(0, 1, False)
                    sprdCriteres.Focus()
                    W_TerminerAction()
                    Exit Sub
                End If
                ' Contrôle OK

                '------------------------------------------------
                ' Construction du WHERE en fonction des critères
                Dim inumcol As Integer
                Dim imax As Integer
                ' True only in mode R, the only mode that writes entered values back to
                ' descriptors.
                Dim bModeR As Boolean = DescS.Mode = E_ModeService.SERVICE_R
                ' True means the result is capped at InfoMG.NbOccuRech rows.
                Dim bLimite As Boolean = True

                sWHERE = ""
                Dim v_ope_encours As String
                For inumcol = 0 To sprdCriteres.ActiveSheet.RowCount - 1

                    ' Critère de recherche saisi

                    If TypeOf sprdCriteres.ActiveSheet.GetCellType(inumcol, 1) Is ComboBoxCellType Then
                        ' For combo cells the stored value is read rather than the shown text, so
                        ' the code set as ItemData in InitCombo goes into the query. An empty
                        ' combo gives an empty criterion.
                        If sprdCriteres.ActiveSheet.GetValue(inumcol, 1) Is Nothing Then
                            v_ope_encours = ""
                        Else
                            v_ope_encours = sprdCriteres.ActiveSheet.GetValue(inumcol, 1).ToString
                        End If
                    Else
                        v_ope_encours = sprdCriteres.ActiveSheet.GetText(inumcol, ID_COL_CRIT).Trim
                    End If
                    If bModeR Then
                        ' Mode R writes the entered value back into its field descriptor even when
                        ' it is empty, so a cleared criterion is remembered as cleared. The
                        ' descriptor index comes from the hidden link column; that cell must hold
                        ' an integer, or CInt throws and the search ends in the Catch.
                        DescG.R.DescChamps(CInt(sprdCriteres.ActiveSheet.Cells(inumcol, ID_COL_LIENPARAM).Text)).ValeurSaisie = v_ope_encours
                    End If

                    If v_ope_encours.Length > 0 Then

                        ' On sauvegarde la valeur saisie en mode F
                        strOper = sprdCriteres.ActiveSheet.GetText(inumcol, ID_COL_OPER)
                        If bModeR Then
                            ' The operator is remembered only for rows that have a value.
                            DescG.R.DescChamps(CInt(sprdCriteres.ActiveSheet.Cells(inumcol, ID_COL_LIENPARAM).Text)).OperateurSaisi = strOper
                        End If

                        ' TEST DE PRESENCE DE CARACTERES * OU ?
                        ' Si recherche par similitude
                        If strOper = msRECH_SIMILI Then
                            ' When the user typed * or ?, the similarity operator falls back to
                            ' "=", and the wildcard branch below turns it into like.
                            If v_ope_encours.IndexOf("*") >= 0 Or v_ope_encours.IndexOf("?") >= 0 Then
                                strOper = "="
                            End If
                        End If


                        ' Construction de la requête SQL du WHERE en fonction du type de cellule
                        Select Case strOper
                            ' An empty operator is treated as "=".
                            Case "=", "<>", ""
                                If strOper.Length = 0 Then strOper = "="
                                ' * and ? become the SQL wildcards % and _, and the operator
                                ' becomes like or not like. Example: "DUP*" with "<>" gives the
                                ' field, " not like ", then DUP% after db_Format.
                                If v_ope_encours.IndexOf("*") >= 0 Or v_ope_encours.IndexOf("?") >= 0 Then
                                    v_ope_encours = v_ope_encours.Replace("*", "%").Replace("?", "_")
                                    If strOper = "<>" Then
                                        strOper = " not like "
                                    Else
                                        strOper = " like "
                                    End If
                                End If
                                v_ope_encours = db_Format(v_ope_encours)

                            ' Similarity values are left untouched here; CreateCritSimi does its
                            ' own quote doubling.
                            Case msRECH_SIMILI
                            Case msRECH_EXISTS
                                If v_ope_encours.IndexOf("*") >= 0 Or v_ope_encours.IndexOf("?") >= 0 Then
                                    v_ope_encours = v_ope_encours.Replace("*", "%").Replace("?", "_")
                                End If
                                v_ope_encours = db_Format(v_ope_encours)
                            ' The "><" operator is turned into a between clause. A value that is
                            ' not numeric once its spaces are removed stops the search with
                            ' message 8007, after W_TerminerAction.
                            Case "><"

                                If IsNumeric(v_ope_encours.Replace(" ", "")) Then
                                    imax = v_ope_encours.IndexOf(" ") + 1
                                    v_ope_encours = String.Format("{0} and {1}", v_ope_encours.Substring(0, Math.Abs(imax - 1)), v_ope_encours.Substring(imax).Trim)
                                Else
                                    ErrBox(ErrApp(8007), E_IconErreur.ICON_EXCLAMATION)
                                    W_TerminerAction()
                                    Exit Sub
                                End If
                                strOper = " between "
                            Case Else
                                v_ope_encours = db_Format(v_ope_encours)
                        End Select

                        Select Case strOper
                            Case msRECH_SIMILI
                                v_ope_encours = CreateCritSimi(mdCritChamp(inumcol), v_ope_encours)
                            Case msRECH_EXISTS
                                v_ope_encours = CreateCritExists(mdCritChamp(inumcol), v_ope_encours)
                            Case Else
                                ' Plain criteria are written as field, operator and value with no
                                ' spaces added. Symbolic operators sit directly against the field,
                                ' and like, not like and between carry their own spaces.
                                v_ope_encours = String.Format("{0}{1}{2}", mdCritChamp(inumcol), strOper, v_ope_encours)
                        End Select

                        ' The first criterion opens the clause with where and later ones are
                        ' joined with and. Rows left empty add nothing.
                        If sWHERE.Length = 0 Then
                            sWHERE = String.Format("where {0}", v_ope_encours)
                        Else
                            sWHERE &= String.Format(" and {0}", v_ope_encours)
                        End If

                    End If
                Next

                ' Fin de la recherche par tuple
                '-------------------------------------------------------

                ' Ajout d'une clause éventuellement BookLog
                Select Case DescS.Mode
                    Case E_ModeService.SERVICE_R
                        sBkLg = DescG.R.WhereClause
                        ' A WhereClause containing %C% gets the criteria WHERE in place of the
                        ' token, or " where 1=1 " when there are no criteria, so the substituted
                        ' text is always complete. Such a search then runs without the top limit.
                        If sBkLg.IndexOf("%C%") >= 0 Then
                            If sWHERE.Length = 0 Then
                                sBkLg = sBkLg.Replace("%C%", " where 1=1 ")
                            Else
                                sBkLg = sBkLg.Replace("%C%", sWHERE)
                            End If
                            bLimite = False
                        End If
                    Case E_ModeService.SERVICE_D
                        ' Where clause
                        sBkLg = DescG.Onglets(DescG.OngletCourant).D.WhereClause
                        If sBkLg.IndexOf("%C%") >= 0 Then
                            If sWHERE.Length = 0 Then
                                sBkLg = sBkLg.Replace("%C%", " where 1=1 ")
                            Else
                                sBkLg = sBkLg.Replace("%C%", sWHERE)
                            End If
                            bLimite = False
                        End If
                    Case E_ModeService.SERVICE_D2
                        sBkLg = DescG.D2(DescG.D2Courante).WhereClause
                        If sBkLg.IndexOf("%C%") >= 0 Then
                            If sWHERE.Length = 0 Then
                                sBkLg = sBkLg.Replace("%C%", " where 1=1 ")
                            Else
                                sBkLg = sBkLg.Replace("%C%", sWHERE)
                            End If
                            bLimite = False
                        End If
                End Select

                ' Requête sur les tables
                Select Case DescS.Mode
                    Case E_ModeService.SERVICE_R
                        ' Type F

                        With DescG.R

                            ' Partie FROM de la requête
                            sFROM = " from \A A"
                            ' sSQL is an ID-only version of the query, built only in mode R. It
                            ' gets the same FROM, WHERE and ORDER and is stored in DescG.SQLSubSet
                            ' after a search that returns rows.
                            sSQL = "select A.ID from \A A"
                            If .FromClause.Length > 0 Then
                                sFROM &= String.Format(",{0}", .FromClause)
                                sSQL &= String.Format(",{0}", .FromClause)
                            End If

                            ' Ajout du Where passé en paramètre
                            If sBkLg.Length > 0 Then
                                If sWHERE.Length = 0 Then
                                    sWHERE = String.Format(" where {0}", sBkLg)
                                Else
                                    sWHERE &= String.Format(" and {0}", sBkLg)
                                End If
                            End If

                            ' Concaténation de la chaine
                            sFROM &= String.Format(" {0}", sWHERE)
                            sSQL &= String.Format(" {0}", sWHERE)

                        End With

                    Case E_ModeService.SERVICE_D
                        ' Type D
                        ' Partie FROM de la requête
                        sFROM = String.Format(" from {0}", DescG.Onglets(DescG.OngletCourant).D.FromClause)

                        ' Ajout du Where passé en paramètre
                        If sBkLg.Length > 0 Then
                            If sWHERE.Length = 0 Then
                                sWHERE = String.Format("where {0}", sBkLg)
                            Else
                                sWHERE &= String.Format(" and {0}", sBkLg)
                            End If
                        End If

                        ' Concaténation de la chaine
                        sFROM &= String.Format(" {0}", sWHERE)


                    Case E_ModeService.SERVICE_D2
                        ' Type D
                        ' Partie FROM de la requête
                        sFROM = String.Format(" from {0}", DescG.D2(DescG.D2Courante).FromClause)

                        ' Ajout du Where passé en paramètre
                        If sBkLg.Length > 0 Then
                            If sWHERE.Length = 0 Then
                                sWHERE = String.Format("where {0}", sBkLg)
                            Else
                                sWHERE &= String.Format(" and {0}", sBkLg)
                            End If
                        End If

                        ' Concaténation de la chaine
                        sFROM &= String.Format(" {0}", sWHERE)

                End Select

                ' Effacement de la liste
                'Modif 27 03 2011     La requete n’est pas évaluée si le SS n’est pas initialisé (G to SERVICE_C ex DdSSRecherche_SCUO)
                sprdListe.ActiveSheet.RowCount = 0

                ' Aqdd Order by
                sORDER = ""
                Select Case DescS.Mode
                    Case E_ModeService.SERVICE_R
                        ' Type F
                        If DescG.R.OrderClause.Length > 0 Then
                            sORDER = String.Format(" order by {0}", DescG.R.OrderClause)
                            sSQL &= sORDER                           ' constitution de la requete servant de FROM
                        End If

                    Case E_ModeService.SERVICE_D
                        ' Type D
                        If DescG.Onglets(DescG.OngletCourant).D.OrderClause.Length > 0 Then
                            sORDER = String.Format(" order by {0}", DescG.Onglets(DescG.OngletCourant).D.OrderClause)
                        End If

                    Case E_ModeService.SERVICE_D2
                        ' Type D2
                        If DescG.D2(DescG.D2Courante).OrderClause.Length > 0 Then
                            sORDER = String.Format(" order by {0}", DescG.D2(DescG.D2Courante).OrderClause)
                        End If
                End Select

                ' Requête + remplissage du SpreadSheet
                If bLimite Then
                    ' The list has already been emptied, so a failed or empty search shows no
                    ' stale rows. The field list begins with the identifier, so result column 0
                    ' lands in the hidden ID column.
                    iNbOcc = db_Select(Branche, String.Format("select top {0} {1}{2}{3}", InfoMG.NbOccuRech, msListeChampsRech, sFROM, sORDER), matbase)
                Else
                    iNbOcc = db_Select(Branche, String.Format("select {0}{1}{2}", msListeChampsRech, sFROM, sORDER), matbase)
                End If

                ' Exploitation du retour base de données
                If iNbOcc > 0 Then
                    Dim iNbTotal As Integer
                    ' Affichage du nombre d'occurrences trouvées
                    If iNbOcc < InfoMG.NbOccuRech Or Not bLimite Then
                        If iNbOcc = 1 Then
                            lblMsg.Text = String.Format("1 {0}", Trad("occurrence trouvée"))
                        Else
                            lblMsg.Text = String.Format("{0} {1}", iNbOcc, Trad("occurrences trouvées"))
                        End If
                    Else
                        ' Calcul total des occurences
                        iNbTotal = db_Select(Branche, String.Format("select count(1) {0}", sFROM))
                        lblMsg.Text = String.Format("{0} {1} {2}", iNbOcc, Trad("premières occurrences affichées sur un total de"), iNbTotal)
                    End If

                    ' Remplissage du spread sheet de résultats par tableau
                    Dim rowMatBase As Integer = matbase.GetUpperBound(1)

                    sprdListe.SuspendLayout()
                    sprdListe.ActiveSheet.RowCount = iNbOcc
                    ' db_Select returns the matrix as (field, row), the way InitCombo also reads
                    ' it, so it is transposed to rows before being copied from cell 0,0.
                    sprdListe.ActiveSheet.SetArray(0, 0, TransposeArray(matbase))
                    sprdListe.ActiveSheet.AddSelection(0, -1, 1, -1)


                    ' 23/11/2009 - Ajout d'une sélection par défaut sur la ligne 1 (-> 0)
                    sprdListe.ActiveSheet.SetActiveCell(0, 0, False)

                    ' Alimenter le contexte à partir des éléments retrouvés 
                    If fDescGNiveau(Branche) > 1 Then
                        ' Only mode R, opened below level 1 from the edition window of level 1,
                        ' filters the loaded rows further through EditContRest. That call may
                        ' remove rows after they are shown.
                        If DescS.Mode = E_ModeService.SERVICE_R Then ' fenêtre F
                            If DescG.CodeOuti = fDescG(Branche, 1).FenetreEdition Then
                                ' on est en F branché à partir d'un D ou D2
                                Call EditContRest(matbase)
                            End If
                        End If
                    End If

                    sprdListe.ResumeLayout()

                    ' on affiche le resultset dans le spread
                    sprdListe.Focus()


                    ' S21 - le sous-ensemble ne sera eventuellement constitué que si on passe au G

                    ' 26 09 2013 Sauver la requete de validation du service R
                    If DescS.Mode = E_ModeService.SERVICE_R Then DescG.SQLSubSet = sSQL


                Else
                    ' An empty result right after attaching or precising shows no message; the
                    ' focus goes back to the first criterion instead.
                    If Not mbVientDeRattacher Then
                        W_TerminerAction()
                        lblMsg.Text = ErrApp(8008, " ")
                    Else
                        If sprdListe.ActiveSheet.RowCount = 0 Then
                            sprdCriteres.ActiveSheet.ActiveRowIndex = 0
                            sprdCriteres.ActiveSheet.ActiveColumnIndex = 1
                            sprdCriteres.ActiveSheet.SetActiveCell(0, 1, False)
                            sprdCriteres.Focus()

                        End If
                    End If

                End If
            End If

            ' Reset here so only the one search started right after attaching or precising is
            ' affected.
            mbVientDeRattacher = False

            ' Initialisation des boutons
            Call designBouton()

            ' Ajout de la recherche qui vient de faire un qb
            If DescS.Mode = E_ModeService.SERVICE_D Then
                DescG.Onglets(DescG.OngletCourant).D.QB.Affichee = False
            End If

            ' Fin de tâche 
            W_TerminerAction()

        Catch ex As Exception
            W_TerminerAction()
            ErrAffiche(NOM_MODULE, "btnRechercher_Click", ex)
        End Try
    End Sub
    '__________________________________________________________________________
    '
    ' Critère de recherche par similitude
    '
    Private Function CreateCritSimi(ByVal sCritChamp As String, ByVal sCrit As String) As String

        ' Similarity search. A value under four characters is matched anywhere in the field. From
        ' four characters up, the value is cut into overlapping three-character blocks that wrap
        ' round to its first two characters. The condition holds when more than one block is found
        ' in the field.
        If sCrit.Length < 4 Then
            ' Quotes are doubled here because similarity values skip db_Format in btnRechercher.
            Return String.Format("{0} like '%{1}%'", sCritChamp, sCrit.Replace("'", "''"))
        Else
            ' recherche par bloc de 3 caractères avec premier bloc entouré du dernier caractère
            sCritChamp = String.Format("{0}&left({1},2)", sCritChamp, sCritChamp)
            ' Example: "abcd" becomes "abcdab", giving the blocks abc, bcd, cda and dab. The field
            ' gets its own first two characters appended, so a wrapped block such as dab can match
            ' across the end of the field.
            sCrit = sCrit & sCrit.Substring(0, 2)
            Dim ss As String = "("
            ' The loop stops two characters before the end so every Substring(i, 3) is a full
            ' block. A value of n characters gives n blocks, e.g. 4 blocks for "abcd", and a
            ' clause of the form (iif(..,1,0)+...+0)>1.
            For i As Integer = 0 To sCrit.Length - 1 - 2
                ss &= String.Format("iif({0} like '%{1}%',1,0)+", sCritChamp, sCrit.Substring(i, 3).Replace("'", "''"))
            Next
            Return ss & "0)>1"
        End If

    End Function
    '__________________________________________________________________________
    '
    ' Critère de recherche par correspondance à une sous-requête
    '
    Private Function CreateCritExists(ByVal sCritChamp As String, ByVal sCrit As String) As String

        ' sCritChamp is a template holding %OPER% and %VALE%. The value arrives with wildcards
        ' already converted and already passed through db_Format, so a % or _ left in it selects
        ' like instead of "=". The template text is appended directly after "exists".
        Return "exists" & If(sCrit.Contains("%") Or sCrit.Contains("_"), sCritChamp.Replace("%OPER%", " like ").Replace("%VALE%", sCrit), sCritChamp.Replace("%OPER%", "=").Replace("%VALE%", sCrit))

    End Function
    '---------------------------------------
    ' TESTE SI IL FAUT SAISIR UN CHAMP
    '---------------------------------------
    Private Function TestSaisieObligatoire() As Boolean
        ' Returns False at the first required criterion left blank, after warning the user and
        ' focusing the grid. It returns True otherwise, including when there are no criteria.
        Dim bWork As Boolean

        For i As Integer = 0 To sprdCriteres.ActiveSheet.RowCount - 1

            ' Lecture de l'attribut obligatoire du champ (et donc de la colonne correspondante)
            bWork = False
            Dim iChamp As Integer = ChampDuCritere(i)
            Select Case DescS.Mode
                Case E_ModeService.SERVICE_R
                    If DescG.R.DescChamps(iChamp).Obligatoire Then
                        bWork = True
                    End If

                Case E_ModeService.SERVICE_D
                    If DescG.Onglets(DescG.OngletCourant).D.DescChamps(iChamp).Obligatoire Then
                        bWork = True
                    End If

                Case E_ModeService.SERVICE_D2
                    If DescG.D2(DescG.D2Courante).DescChamps(iChamp).Obligatoire Then
                        bWork = True
                    End If

            End Select

            If bWork = True Then
                If sprdCriteres.ActiveSheet.GetText(i, 1).Trim.Length = 0 Then
                    ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
                    sprdCriteres.Focus()
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    '---------------------------------------
    ' INDICE DU CHAMP ASSOCIE A UNE LIGNE DE CRITERE
    '---------------------------------------
    Private Function ChampDuCritere(ByVal iRow As Integer) As Integer
        Dim iCrit As Integer = -1
        Select Case DescS.Mode
            Case E_ModeService.SERVICE_R
                Return CInt(sprdCriteres.ActiveSheet.Cells(iRow, ID_COL_LIENPARAM).Text)
            Case E_ModeService.SERVICE_D
                With DescG.Onglets(DescG.OngletCourant).D
                    For iCC As Integer = 0 To Split(.Libelles, ",").GetUpperBound(0)
                        Select Case .DescChamps(iCC).ListCrit
                            Case E_ServiceVisu.VISU_RECHERCHE, E_ServiceVisu.VISU_R
                                iCrit += 1
                                If iCrit = iRow Then Return iCC
                        End Select
                    Next
                End With
            Case E_ModeService.SERVICE_D2
                With DescG.D2(DescG.D2Courante)
                    For iCC As Integer = 0 To Split(.Libelles, ",").GetUpperBound(0)
                        Select Case .DescChamps(iCC).ListCrit
                            Case E_ServiceVisu.VISU_RECHERCHE, E_ServiceVisu.VISU_R
                                iCrit += 1
                                If iCrit = iRow Then Return iCC
                        End Select
                    Next
                End With
        End Select
        Return iRow
    End Function


    '---------------------------------------
    ' INITIALISATION DES BOUTONS
    '---------------------------------------
    Private Sub designBouton()

        Select Case DescS.Mode

            '---------------------------
            ' Mode F seul
            '---------------------------

            Case E_ModeService.SERVICE_R
                ' In mode R, Sélectionner needs rows in the list and the view right, and then
                ' becomes the Enter target.
                btnSelectionner.Enabled = (sprdListe.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data) >= 0) AndAlso cHabili.GetDroit(Branche, DescG.CodeOuti, "F", E_ModeHabil.modVoir)

                ' La précision de rattachement est-elle obligatoire ?
                If btnSelectionner.Enabled And btnSelectionner.Visible Then Me.AcceptButton = btnSelectionner

                '---------------------------
                ' Mode D2
                '---------------------------
            Case E_ModeService.SERVICE_D2

                btnSelectionner.Enabled = sprdListe.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data) >= 0

                '---------------------------
                ' Mode D
                '---------------------------
            Case E_ModeService.SERVICE_D
                With sprdListe.ActiveSheet
                    ' In mode D each button also needs its attach or precise flag.
                    If (.GetLastNonEmptyRow(NonEmptyItemFlag.Data) >= 0) Then
                        btnSelectionner.Enabled = mbRattacher
                        btnPreciser.Enabled = mbPreciser
                    Else
                        btnSelectionner.Enabled = False
                        btnPreciser.Enabled = False
                    End If
                End With

        End Select

    End Sub

#End Region

#Region "Divers"

    '---------------------------------------
    ' EDITION DES CONTEXTES RESTRICTIFS (en F depuis un D ou D2)
    '---------------------------------------
    Private Sub EditContRest(ByVal vVale(,) As String)
        ' Removes result rows that fail a restrictive context. vVale is the (field, row) matrix
        ' from the search, so vVale(0, row) is that row's ID.
        Try

            Dim vContR(,) As String ' Contexte restrictif de la fenêtre courante
            Dim sContR As String ' Déf. d'un contexte restictif
            Dim val_G As String ' Valeur du champ à filtrer (dans le G)
            Dim val_R As String ' Valeur du champ à filtrer (renseignée au séjour)
            Dim val_D As String ' Valeur de la troisième colonne du contexte restrictif
            Dim vOKD As Integer ' Valeurs reprises d'un R dans le G
            Dim bRetenu As Boolean

            ' Boucle de filtre sur les colonnes successives
            For vI2 As Integer = vVale.GetUpperBound(1) To 0 Step -1

                ' Récupération du contexte restrictif demandé pour la fenêtre courante de mémoire signif.
                sContR = String.Format("Select REQUTEST,OPER,REQURESU from COUREQ where ID_COUR={0}", db_FormatID(vVale(0, vI2)))
                ' Rows are walked from last to first, so removing one never shifts a row still to
                ' be checked.
                vOKD = db_Select(Branche, sContR, vContR)

                ' L'utilisateur a t'il choisi un contexte restricitf pour la fenêtre courante de mémoire signif.
                sContR = String.Format("Select C.REQUID from COUOUT C,OUTILS O where C.ID_OUTI=O.ID And O.CODEOUTI='{0}' and C.ID_COUR={1}", fDescG(Branche, 1).CodeOuti.Replace("'", "''"), db_FormatID(vVale(0, vI2)))
                ' Looks up the search chosen by the user for this window. An empty answer keeps
                ' val_R as the level-1 ID.
                sContR = db_Select(Branche, sContR)

                ' Valeur de recherche associée à l'identifiant renseignée au moment de l'alimentation du G
                val_R = fDescG(Branche, 1).ID

                ' Si oui -> champ de recherche de l'utilisateur
                If sContR.Length > 0 Then

                    ' Formatage de l'identifiant renseigné au moment de l'appel de la fenêtre E/R
                    ' au format de la source (recherche de l'ID associé au champ alternatif saisi par l'utilisateur)
                    sContR = sContR.Replace("%ID%", val_R)
                    ' The chosen query gets %ID% replaced by the level-1 ID, and its single value
                    ' replaces val_R.
                    val_R = db_Select(Branche, sContR)
                    val_R = db_Format(val_R)

                End If

                ' Boucle de filtre sur les contextes restrictifs de la FMS courante

                For vI1 As Integer = 0 To vOKD - 1

                    ' Formatage du première colonne du contexte restrictif (valeur(s) renseignée(s) dans G)
                    val_G = vContR(0, vI1)

                    ' Formatage de la troisième colonne du contexte restrictif
                    ' (valeur(s) renseignée(s) par l'utilisateur puis récupérées par son ID Alternatif)
                    ' Si la colonne correspond à un ordre SQL de sélection 
                    ' (donner explicitement le(s) ID(s) associé(s) au(x) champ(s)) 
                    If val_G Like "select ????* from ???*" Then

                        ' Formater la requête avec l'ID alternatif
                        sContR = val_G.Replace("%ID%", val_R)

                        ' On récupère le champ source associé à l'ID alternatif
                        val_G = db_Select(Branche, sContR)

                    End If

                    ' Si la colonne correspond à un ordre SQL de sélection 
                    ' (donner explicitement le(s) ID(s) associé(s) au(x) champ(s)) 
                    val_D = vContR(2, vI1)
                    ' A third column that is a select is run with %ID% replaced. For IN, all
                    ' returned values are joined by EditContRestIN.
                    If val_D Like "select ??* from ???*" Then

                        ' Formater la requête avec l'ID alternatif
                        sContR = val_D.Replace("%ID%", val_R)

                        ' On récupère le/les champ(s) source
                        If vContR(1, vI1) = "IN" Then
                            val_D = EditContRestIN(sContR)
                        Else
                            val_D = db_Select(Branche, sContR)
                        End If

                    End If

                    ' teste variable suivant l'opérateur
                    Select Case vContR(1, vI1)
                        ' Option Compare Text makes =, <> and Like case-insensitive here. The <,
                        ' >, <= and >= operators compare Val of both sides, so text that does not
                        ' start with a number counts as 0.
                        Case "=" : bRetenu = (val_G = val_D)
                        Case "<" : bRetenu = (Val(val_G) < Val(val_D))
                        Case ">" : bRetenu = (Val(val_G) > Val(val_D))
                        Case "<=" : bRetenu = (Val(val_G) <= Val(val_D))
                        Case ">=" : bRetenu = (Val(val_G) >= Val(val_D))
                        Case "<>" : bRetenu = (val_G <> val_D)
                        Case "IN" ' Format 1,2,3,5,
                            ' val_D is a comma list. Wrapping both sides in commas matches whole
                            ' items only: ",1,2,3," Like "*,2,*" is true, while "12" would not
                            ' match 2.
                            bRetenu = String.Format(",{0},", val_D) Like String.Format("*,{0},*", val_G)
                        Case "LIKE" ' Format 1,2,3,5,
                            ' SQL wildcards are mapped to Like wildcards before the test.
                            val_D = val_D.Replace("_", "?").Replace("%", "*")
                            bRetenu = val_G Like val_D
                    End Select

                    ' Traitement de la dernière instruction du FOR 

                    If Not bRetenu Then
                        ' On retire définitivement la ligne
                        With sprdListe.ActiveSheet
                            ' The first failing context removes the row and skips the remaining
                            ' contexts for that row.
                            .Rows(vI2).Remove()
                        End With
                        Exit For
                    End If

                Next
            Next

            With sprdListe.ActiveSheet
                If .RowCount > 0 Then
                    .SetActiveCell(0, 0)
                Else
                    ' When every row was filtered out, the action is ended and message 8008 is
                    ' shown.
                    W_TerminerAction()
                    ErrBox(ErrApp(8008), E_IconErreur.ICON_INFORMATION)
                End If
            End With


        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "EditContRest", ex)
        End Try
    End Sub

    '---------------------------------------
    ' TQSF
    '---------------------------------------
    Private Function EditContRestIN(ByVal sSql As String) As String
        ' Joins the first value of every row returned by sSql with commas, for the IN test of
        ' EditContRest.
        Try
            Dim sWork As String = ""
            Dim aSubSet() As String
            Dim iw As Integer = db_Select(Branche, sSql, aSubSet)

            For i As Integer = 0 To iw - 1
                sWork &= aSubSet(i) & ","
            Next

            ' Example: rows 1 and 2 give "1,2,", then "1,2,,", and removing ",," leaves "1,2".
            ' With no rows the result is ",".
            Return (sWork & ",").Replace(",,", "")

        Catch ex As Exception
            EditContRestIN = ""
            ErrEmpile(NOM_MODULE, "EditContRestIN", ex)
        End Try
    End Function

    '---------------------------------------
    ' GOT FOCUS DANS LE TABLEAU DES CRITERES
    '---------------------------------------
    Private Sub sprdCriteres_GotFocus() Handles sprdCriteres.GotFocus
        ' Rebranchement sur le bouton Rechercher en cas de retour RETURN
        Me.AcceptButton = btnRechercher
    End Sub

    '---------------------------------------
    ' KEY DOWN DANS LE TABLEAU DES CRITERES
    '---------------------------------------
    Private Sub sprdCriteres_KeyDown(ByVal sender As Object, ByVal e As Windows.Forms.KeyEventArgs) Handles sprdCriteres.KeyDown

        ' Enter in the criteria grid always runs the search, even while a cell is being edited;
        ' suppressing the key press avoids the beep. Delete clears the value cell only outside
        ' edit mode.
        Select Case e.KeyCode
            ' ENTREE
            Case Keys.Enter
                ' Annule le beep système
                e.SuppressKeyPress = True
                ' Lance la recherche
                btnRechercher.PerformClick()

                ' SUPPRESSION SI CELL. = SAISIE (PAS DEFAUT ?)
            Case Keys.Delete
                With sprdCriteres.ActiveSheet
                    If .ActiveColumnIndex = ID_COL_CRIT Then
                        ' Supprime la valeur
                        If Not sprdCriteres.EditMode Then
                            ' Empeche le décalage du curseur vers le bas après effacement
                            e.SuppressKeyPress = True
                            .SetText(.ActiveRowIndex, ID_COL_CRIT, "")
                        End If
                    End If
                End With
        End Select
    End Sub
#End Region

#Region "Action des boutons spécifiques"
    '--------------------------------------------
    ' BOUTON SELECTIONNER
    '--------------------------------------------
    Private Sub btnSelectionner_Click() Handles btnSelectionner.Click


        Try
            ' Sauvegarde dans G de l'occurrence sélectionnée
            Select Case DescS.Mode
                Case E_ModeService.SERVICE_R
                    ' Alimentation du sous-ensemble commun à tous les contextes de la branche
                    DescG.PosSubSet = sprdListe.ActiveSheet.ActiveRow.Index   ' la partie 0 du tableau doit contenir la première valeur
                    DescS.ID = db_FormatID(sprdListe.ActiveSheet.GetText(DescG.PosSubSet, ID_COL_ID))
                    DescG.ID = DescS.ID

                    ' 06 02 2013 Delta avec i3 pour la val defaut en F
                    Call CreateSubsetD()        ' Création éventuelle du SousEnsemble de rattachement
                    ' Retour vers le G
                    mbGotoG = True
                    Me.Close()

                ' The selected rows go to DescS.SubSet and the create action attaches them; it may
                ' clear TestsOK. W_OngletRattacher runs only while TestsOK is still True and is
                ' checked again afterwards before the list is refreshed.
                Case E_ModeService.SERVICE_D

                    ' Création éventuelle du SousEnsemble de rattachement
                    Call CreateSubsetD()

                    ' Activation du test de saisie
                    DescS.TestsOK = True

                    ' Déclenchement de l'action R1 de l'onglet pour rattacher les occurrences sélectionnées
                    Call K_LanceAction(Branche, E_Action.SERVICE_CREER)

                    ' Vérification si le rattachement est fait
                    If DescS.TestsOK Then
                        ' Mise à jour d'éventuelles informations avec ce rattachement
                        ' Voir au tabSPREAD40
                        Call W_OngletRattacher(Branche)
                        If DescS.TestsOK Then
                            ' Rattachement OK
                            DescG.Etat = True
                            ' Rafraîchissement de la liste
                            ' Modif 29 03 2010
                            ' Chaque tuple en plus de son «a.id» possède car les valeurs de ses optionnelles
                            ' Si un même enregistrement est rattaché au tuple sous plusieurs id 
                            ' Le ou les enregistrements resteraient toujours affichés dans F
                            ' => S10 Si n+1 rattachement alors tous au tuple a.id posssédent la même valeur id optionnelle

                            mbVientDeRattacher = True
                            btnRechercher.PerformClick()
                        End If
                    End If

                Case E_ModeService.SERVICE_D2

                    ' L'action R1 sur la sélection de l'occurrence du D2 alimente chp R branchées sur D2 elle vaut donc void
                    DescS.ID = sprdListe.ActiveSheet.GetText(sprdListe.ActiveSheet.ActiveRow.Index, ID_COL_ID)
                    DescS.TestsOK = True
                    Call K_LanceAction(Branche, E_Action.SERVICE_CREER)

                    ' On considère qu'il n'y a jamais rattachement car pas de lien dans les deux sens (difficile à expliquer... pourquoi ? R pas aiguillage )
                    DescG.Etat = DescS.TestsOK

                    ' Retour vers le G
                    mbGotoG = True
                    Me.Close()
            End Select

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnSelectionner_Click", ex)
        End Try

    End Sub

    '--------------------------------------------
    ' EVENEMENT LIEE A UN DOUBLE-CLICK SUR UNE CELLULE DU SPREAD DE LISTE
    '--------------------------------------------
    Private Sub sprdListe_CellDoubleClick() Handles sprdListe.CellDoubleClick
        Try

            ' Vérification s'il y a des données dans le spread
            With sprdListe.ActiveSheet
                ' Acts only when the list has data. In mode D, when attaching is not allowed, a
                ' double-click precises instead.
                If .GetLastNonEmptyRow(NonEmptyItemFlag.Data) >= 0 Then

                    ' Lancement des fonctionnalités selon le mode de service
                    Select Case DescS.Mode

                        Case E_ModeService.SERVICE_R
                            ' Mode F
                            If cHabili.GetDroit(Branche, DescG.CodeOuti, "F", E_ModeHabil.modVoir) Then
                                btnSelectionner.PerformClick()
                            End If

                        Case E_ModeService.SERVICE_D
                            ' Mode D
                            If Not mbRattacher Then
                                btnPreciser.PerformClick()
                            Else
                                btnSelectionner.PerformClick()
                            End If

                        Case E_ModeService.SERVICE_D2
                            ' Mode D2
                            btnSelectionner.PerformClick()
                    End Select

                End If

            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "sprdListe_CellDoubleClick", ex)
        End Try

    End Sub
    Private Sub sprdListe_GotFocus() Handles sprdListe.GotFocus
        With sprdListe.ActiveSheet
            If .GetLastNonEmptyRow(NonEmptyItemFlag.Data) >= 0 Then
                If DescS.Mode = E_ModeService.SERVICE_D Then
                    If Not mbRattacher Then
                        Me.AcceptButton = btnPreciser
                    Else
                        Me.AcceptButton = btnSelectionner
                    End If
                Else
                    Me.AcceptButton = btnSelectionner
                End If
            Else
                Me.AcceptButton = btnRechercher
            End If
            ' An enabled, visible Sélectionner always becomes the Enter target, whatever was
            ' chosen above.
            If btnSelectionner.Enabled And btnSelectionner.Visible Then
                Me.AcceptButton = btnSelectionner
            End If
        End With
    End Sub
#End Region

#Region "Gestion du SubSet"
    '-------------------------------------------------
    ' CREATION EVENTUELLE DU SOUS-ENSEMBLE DE RATTACHEMENT
    '-------------------------------------------------
    Private Sub CreateSubsetD()

        ' In R, every row's ID goes to DescG.SubSet in grid order. In D, only the IDs of selected
        ' rows go to DescS.SubSet. D2 builds nothing. Each call replaces the previous list.
        Select Case DescS.Mode

            '------------------------------------
            ' Mode F
            '------------------------------------
            Case E_ModeService.SERVICE_R

                DescG.SubSet = Nothing
                DescG.SubSet = New List(Of String)
                With sprdListe.ActiveSheet
                    For i As Integer = 0 To .RowCount - 1
                        DescG.SubSet.Add(db_FormatID(.GetText(i, ID_COL_ID)))
                    Next
                End With

                '------------------------------------
                ' Mode D
                '------------------------------------
            Case E_ModeService.SERVICE_D

                ' Récupération du SubSet
                DescS.SubSet = Nothing
                DescS.SubSet = New List(Of String)

                With sprdListe.ActiveSheet
                    ' Each selection is a block of rows; ExtendedSelect can give several blocks.
                    Dim selections As CellRange() = .GetSelections()

                    For Each selection As CellRange In selections
                        For i2 As Integer = selection.Row To selection.Row + selection.RowCount - 1
                            DescS.SubSet.Add(db_FormatID(.GetText(i2, ID_COL_ID)))
                        Next
                    Next
                End With

        End Select

    End Sub
#End Region

#Region "Structures"
    '-------------------------------
    ' STRUCTURE DES CRITERES
    '-------------------------------
    Private Structure Criteres

        ''' <summary>
        ''' One per criterion row, keyed by the same index as the criteria grid.
        ''' </summary>
        Dim TypeCellule As E_CellType                         ' Type de la cellule de saisie des critères
        Dim LibelleColonne As String                          ' Libelle même si on n'a pas besoin (mémorisation de la requête)
        Dim RequeteCombo As String                            ' Requête pour charger de la combo ou la liste de valeurs
        Dim ValeurDefaut As String                            ' Valeur par défaut
        Dim OperateurDefaut As String                         ' Opérateur par défaut
        Dim Majuscules As Boolean                             ' Majuscules (T) ou pas (F)
        Dim Obligatoire As Boolean                            ' Champ obligatoire (T) ou non (F)
        Dim RechercheSimilitude As Boolean                    ' Recherche par similitude
        Dim RechercheExists As Boolean                        ' Recherche par exists
        Dim ValeurPrecedente As String                        ' critère de recherche précedent
        Dim OperateurPrecedent As String                      ' operateur de recherche précédent
        ''' <summary>
        ''' Index into DescG.R.DescChamps; meaningful only in mode R.
        ''' </summary>
        Dim Lien As Integer                                   ' Lien avec l'objet Paramètre (INFOS)

    End Structure

    '-------------------------------
    ' STRUCTURE DES RESULTATS
    '-------------------------------
    Private Structure Resultats
        ''' <summary>
        ''' Size in configured units, shown at 7 pixels per unit; 0 hides the column.
        ''' </summary>
        Dim LargeurColonne As Integer
        Dim LibelleColonne As String
    End Structure

#End Region

End Class
