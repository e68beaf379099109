' Registers teams for the current competition. Players join the team being built in four ways: a
' licence number typed into a hidden field, the tab's search for Swiss licensed players, dialogs
' for non-licensed and foreign players, or a list window. Each addition goes through the shared
' inscriptions logic, is committed, and reloads tab 0. Once the grid holds as many players as the
' team size, CreeNlleEqui moves the team into the last-team summary and empties the grid for the
' next team. msIDEqui and txtIDEqui must agree, because the tab query reads the text box. A 500 ms
' timer keeps pulling focus back to the licence field while the form is active.
Option Compare Text

Friend Class FBOULE07
	Inherits FBASE001

	''' <summary>
	''' Index of the only tab. It is the default tab, and every tab-specific branch below tests for
	''' 0.
	''' </summary>
	Private Const ID_ONGLJOUE As Integer = 0 ' Identifant de l'onglet JOUEURS

	''' <summary>
	''' An empty string means no team is under construction. CreeEquipe or AjoutJoueur sets it, and
	''' CreeNlleEqui clears it.
	''' </summary>
	Private msIDEqui As String = "" ' ID de l'équipe en cours
	''' <summary>
	''' Last completed team, shown in sprdLastEqui and opened by the Afficher button.
	''' </summary>
	Private msIDLastEqui As String = "" ' ID de la dernière équipe créée
	''' <summary>
	''' Team size read at load: 3 for TRIPLETTE, 2 for DOUBLETTE, 1 for any other nature.
	''' Z_OngletCharger compares the grid row count against it.
	''' </summary>
	Private miNatuConcours As Integer
	''' <summary>
	''' Read by AjoutJoueur to skip the tab reload; btnAjoutClick resets it to False in its Finally
	''' block.
	''' </summary>
	Private mbCreerDepuisListeJoueur As Boolean = False ' Demande de création à partir d'une liste de joueurs
	''' <summary>
	''' Obtained in Z_FormLoad and released in FormClosing.
	''' </summary>
	Private _sharedInscriptions As SharedLogic_Inscriptions

	Friend Sub New(ByVal DGTree As Integer)
		MyBase.New()

		'This call is required by the code editor.
		InitializeComponent()

		' Branche de la Win32API
		'-----------------------
		Branche = DGTree

		' Raccourcis vers les descripteurs généraux (pour simplifier)
		'------------------------------------------------------------
		DescG = fDescG(DGTree)
		' DescG and DescS are shortcuts into the descriptors for this branch; the rest of the form
		' reads and writes them instead of indexing fDescG/fDescS each time.
		DescS = fDescS(DGTree)

		' Constantes d'initialisation
		'----------------------------
		NOM_MODULE = DescG.CodeOuti
		ONGLET_DEFAUT = ID_ONGLJOUE
		' Its first comma-separated item becomes TableZ for tab 0 in Z_InitOnglets.
		TABLE_ONGLET = "JOUEQU"
		TYPE_ONGLET = "L"
		CHAMP_DEFAUT = ""
	End Sub


	'''' <summary>
	'''' Actions : surcharge de la proc
	'''' </summary>
	'''' <param name="Action">L'action demandée par l'utilisateur</param>
	Friend Overloads Overrides Sub Action(ByVal Action As E_Action)
		' Any exception is caught and reported through glErreurDansAction/gsErreurDansAction
		' rather than rethrown.
		Try

			'Initialisations
			'---------------
			glErreurDansAction = -1

			Select Case Action
				' The two custom actions only click the search buttons and return, so the base
				' class never sees them; the search result ends up in the pass data (see the d2
				' click handlers).
				Case E_Action.CUSTOM_1
					d2CantEtra.PerformClick()
					Return
				Case E_Action.CUSTOM_2
					d2ClubEtra.PerformClick()
					Return
				Case Else
			End Select

			'Traitements par défaut pour les actions non trappées localement
			'-----------------------------------------------------------------
			MyBase.Action(Action)
		Catch ex As Exception

			' Tout ERREUR non traitée remonte jusqu'ici
			'------------------------------------------
			glErreurDansAction = Err.Number
			gsErreurDansAction = Err.Description

		End Try
	End Sub

	Private Sub FBOULE07_Activated() Handles MyBase.Activated
		' The refocusing timer runs only while this form is the active window, so it cannot pull
		' focus away from another form.
		tmrNumeLice.Start()
	End Sub

	Private Sub FBOULE07_Deactivate() Handles MyBase.Deactivate
		tmrNumeLice.Stop()
	End Sub

	' Code de la fenêtre
	'===================

	''' <summary>
	''' Initialise champ ID Equipe pour éviter de rafraichir le spread de l'onglet avant la création de la première équipe
	''' </summary>
	'''
	Protected Overrides Sub Z_FormLoad()

		' Fenêtre héritière
		'------------------

		Try

			' -1 matches no team, so loading tab 0 shows an empty grid until a team ID is placed
			' here.
			txtIDEqui.Text = db_Format(-1)
			If Not K_Form_Load(Branche) Then
				Return
			End If

			' Form setup below is skipped when the load has asked to unload.
			If Not DescG.UnloadMe Then

				_sharedInscriptions = SharedManager_Inscriptions.GetInstance()

				'Supprimer l'accès au modification et suppression
				W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False, E_IdxButtonGestion.IDX_MODIFIER)
				' Teams are only created here; changes go through other windows, so the generic
				' Modify and Delete buttons are hidden.
				W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False, E_IdxButtonGestion.IDX_SUPPRIMER)

				' Cacher les boutons de l'onglet JOUEURS, en les remplaçant par unbouton Afficher
				GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = True
				' Afficher stays disabled until CreeNlleEqui has recorded at least one completed
				' team.
				GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Enabled = False


				' Initialiser le Timer
				'----------------------
				tmrNumeLice.Stop()
				tmrNumeLice.Enabled = False
				' The timer is configured stopped; the Activated handler starts it.
				tmrNumeLice.Interval = 500

				' Format de libellés
				'--------------------
				FormatSprd()

				' Sortie automatique sur la touche ESCAPE
				CancelButton = btnGestionFermer

				If Not InfoMG.InDesign Then
					' The licence field is moved off-screen at run time, but it can still take
					' focus and receive typed input, which TextChanged parses.
					txtNumeLice.Top = -1000
				End If

				' Example: a DOUBLETTE competition gives 2, so the team closes when the second
				' player appears in the grid.
				miNatuConcours = db_Select(Branche, "select iif(N.NOME='TRIPLETTE',3,iif(N.NOME='DOUBLETTE',2,1)) " &
				"from NOMENC N,CONCOU C where N.ID=C.ID_NATU and C.ID=$")

				d2CantEtra.Enabled = True
				d2ClubEtra.Enabled = True

			End If

			' Cleared here; btnGestionFermer_Click checks it after Close to decide whether to
			' unstack the window.
			mbUnloaded = False

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
		End Try

	End Sub


	Private Sub FBOULE07_FormClosing() Handles MyBase.FormClosing
		tmrNumeLice.Stop()
		' Pairs with GetInstance in Z_FormLoad.
		SharedManager_Inscriptions.ReleaseInstance()
	End Sub

	Protected Overrides Sub Z_InitChamps()
		Try

			'Initialisation champs ECRAN
			'---------------------------
			ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

			Dim ChampEcran As New T_ChampsEcran

			With ChampEcran
				.CETag = "d2CantEtra"
				.ChampBase = ""
				' A query that returns no row, with every mode flag False: the field is never
				' loaded from or saved to the database.
				.Requete = "select 'x' from DUAL where 1=2"
				.ValeurDefaut = ""
				.Obligatoire = False
				.EnSelection = False
				.EnCreation = False
				.EnModification = False
				.Ctl = d2CantEtra
				ChampsEcran.Add(.CETag, ChampEcran)
			End With

			ChampEcran = New T_ChampsEcran
			With ChampEcran
				.CETag = "d2ClubEtra"
				.ChampBase = ""
				.Requete = "select 'x' from DUAL where 1=2"
				.ValeurDefaut = ""
				.Obligatoire = False
				.EnSelection = False
				.EnCreation = False
				.EnModification = False
				.Ctl = d2ClubEtra
				ChampsEcran.Add(.CETag, ChampEcran)
			End With
			ZX_InitChamps(Branche, ChampsEcran)

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
		End Try
	End Sub

	Protected Overrides Sub Z_InitFenetreD2()
		Try

			With DescG

				' Two search windows, keyed by the same tags as the screen fields. Each
				' ZX_InitFenetreD2 call pairs with one of the two entries in Champs.
				.D2 = New Dictionary(Of String, T_ContexteD2)

				Dim D2 As New T_ContexteD2
				With D2
					.D2Tag = "d2CantEtra"
					.Titre = Trad("Rechercher une cantonale / département étranger")
					.Libelles = Trad("Cantonale / département,Code")
					.Tailles = "60,8"
					.ColoRame = ""
					.Champs = "NOM,CODE"
					.FromClause = "ASSCAN"
					' Limited to non-Swiss associations, listed by name with their code.
					.WhereClause = "SUIS='N'"
					.OrderClause = "NOM"
					.PreRecherche = True
					ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
					ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
				End With

				' Ajout du contexte de la liste dans le dictionnaire
				'----------------------------------------------------
				.D2.Add(D2.D2Tag, D2)

				D2 = New T_ContexteD2
				With D2
					.D2Tag = "d2ClubEtra"
					.Titre = Trad("Rechercher un club étranger")
					.Tailles = "30,30"
					.Libelles = Trad("Club,Cantonale / département étranger")
					.ColoRame = "C.ID"
					' The second column shows the association as "name (CODE)", built with
					' Access-style & concatenation. Only clubs attached to a non-Swiss association
					' are listed.
					.Champs = "C.NOM,A.NOM&' ('&A.CODE&')'"
					.FromClause = "CLUBS C,ASSCAN A"
					.WhereClause = "A.SUIS='N' and A.ID=C.ID_CANT"
					.OrderClause = "C.NOM"
					.PreRecherche = True
					ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
					ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
				End With

				' Ajout du contexte de la liste dans le dictionnaire
				'----------------------------------------------------
				.D2.Add(D2.D2Tag, D2)

			End With
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitFenetreD2", ex)
		End Try
	End Sub

	Protected Overrides Sub btnGestionClick(ByVal Index As E_IdxButtonGestion)

		' Traiter un click sur les boutons de gestion
		'--------------------------------------------
		Try

			With DescG
				' Il faut qu'il n'y ait aucune fenêtre D2 visible
				'-------------------------------------------------------------------
				If .Mode <> E_Mode.MODE_CONSULTATION Then
					Return
				End If

				Select Case Index

					Case E_IdxButtonGestion.IDX_CREER
						' Creer closes the current team and starts a new one. CreeNlleEqui does
						' nothing if the current team is still empty.
						CreeNlleEqui()

					Case Else
						' ne rien faire

				End Select
			End With
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "btnGestionClick(" & Index.ToString & ")", ex)
		End Try
	End Sub

	Protected Overrides Sub btnGestionFermer_Click()

		' Fermeture de la page de gestion sur sortie
		'-------------------------------------------

		Try

			With DescG
				' Il faut qu'il n'y ait aucune fenêtre D2 visible
				'-------------------------------------------------------------------
				If .Mode <> E_Mode.MODE_CONSULTATION Then
					Return
				End If

				'Si une equipe a été créée et qu'il n'y a aucun joueur licencié, la retirer
				If msIDEqui.Length > 0 AndAlso db_SelectCount(Branche, $"JOUEQU where ID_EQUI={msIDEqui} and ID_CONCOURS=$") = 0 AndAlso
					db_SelectCount(Branche, $"JOUNLI where ID_EQUI={msIDEqui} and ID_CONCOURS=$") = 0 Then
					db_Exec(Branche, $"delete from EQUIPE where ID={msIDEqui} and ID_CONCOURS=$")
					db_Commit(Branche)
				End If

				'Controler qu'il n'y a pas un mode Modification d'onglet en cours et voir si on déclenche un ENREGISTRER ou ANNULER
				'-------------------------------------------------------------------------------------------------------------------
				ZX_FenetreControler(Branche)

				' Etat is False when ZX_FenetreControler refused to leave the pending tab edit;
				' the window then stays open.
				If Not .Etat Then Return

				' Quitter l'application
				'----------------------
				Me.Close()
				If mbUnloaded Then
					DepileFenetre(Branche)
				End If

			End With
		Catch ex As Exception
			ErrAffiche(NOM_MODULE, "btnGestionFermer_Click", ex)
		End Try

	End Sub


	Protected Overrides Sub Z_InitTradChamps()

		Dim dicoTradCtl As New Dictionary(Of String, T_TradChampsEcran)

		Try

			'Initialisation de dictionnaire de traduction
			'--------------------------------------------

			Dim TradChamp As New T_TradChampsEcran(lbl_DernEqui)
			' Entries are keyed by control Name, so a control added twice would make
			' Dictionary.Add throw.
			dicoTradCtl.Add(TradChamp.Ctl.Name, TradChamp)

			TradChamp = New T_TradChampsEcran(btnAjoutNonLic)
			dicoTradCtl.Add(TradChamp.Ctl.Name, TradChamp)

			TradChamp = New T_TradChampsEcran(btnAjoutEtranger)
			dicoTradCtl.Add(TradChamp.Ctl.Name, TradChamp)

			TradChamp = New T_TradChampsEcran(tabPage0)
			dicoTradCtl.Add(TradChamp.Ctl.Name, TradChamp)

			TradChamp = New T_TradChampsEcran(btnAjoutListe)
			dicoTradCtl.Add(TradChamp.Ctl.Name, TradChamp)

			' Initialiser les traductions
			'---------------------------
			ZX_InitTradChamps(Me, dicoTradCtl)

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
		End Try

	End Sub

	Protected Overrides Sub Z_InitOnglets()

		' Initialisation des onglets
		'----------------------------------
		Try
			With DescG
				' Competition date, used in every validity filter below so only players, clubs and
				' memberships valid on that day are listed.
				Dim sDate As String = db_Format(gtConcours(Branche).dDate)

				With .Onglets(0)

					.Libelles = Trad("Nom,Prénom,Club,Ass.,Licence,,Catégorie,,Sexe")
					.Tailles = "60,60,60,4,12,3,7,1,1"
					.TaillesVisu = "19,19,19,6,12,3,12,1,1"
					.Visibles = "O,O,O,O,O,N,O,N,N"
					' Columns 6 to 8 are technical: column 6 (index 5) is the player type JLS/JLE,
					' which btnOngletRetirer_Click reads; column 8 is a sort key, 1 for Swiss and
					' 2 for foreign; column 9 is the sex.
					.Champs = "J.NOM,J.PREN,C.NOM,S.CODE,J.LICE," &
                     "iif(S.SUIS='O','JLS','JLE'),iif(J.CATE='S',iif(J.SEXE='M','Senior','Dame')," &
                     "iif(J.CATE='V','Vétéran'&iif(J.SEXE='M','','-Dame'),iif(J.CATE='J','Junior','Cadet')&iif(J.SEXE='M','','-Fille'))),iif(S.SUIS='O',1,2),J.SEXE"

					.FromClause = "ASSCAN S,CLUBS C,V_JOUEUR J"
					' The µtxtIDEquiµ marker ties the query to the text box, so changing txtIDEqui
					' changes which team is listed. The union branch adds non-licensed players
					' from JOUNLI with type JNL, sort key 3 and sex 'Z'. It returns ten columns:
					' the nine in Champs plus a trailing ID.
					.WhereClause = $"{db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", sDate, False)}
                                and {db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", sDate, False, True)}
                                and S.ID=C.ID_CANT and C.ID=J.ID_CLUB and J.ID=Z.ID_JOUE and J.ID_CLUB=Z.ID_CLUB and Z.ID_EQUI=µ{NameOf(txtIDEqui)}µ and Z.ID_CONCOURS=A.ID and A.ID=$
                                union
                                select Z.NOM,Z.PREN,'Non licencié','','','JNL','',3,'Z',Z.ID
                                from CONCOU A,JOUNLI Z where Z.ID_EQUI=µ{NameOf(txtIDEqui)}µ and Z.ID_CONCOURS=A.ID"

					' Example: a mixed competition orders by "9,8,10" (sex, then
					' Swiss/foreign/non-licensed, then ID); any other category orders by "8,10".
					.OrderClause = String.Format("{0}8,10", If(gtConcours(Branche).eCate = E_CateConcours.eMixte, "9,", ""))
					.TableZ = Split(TABLE_ONGLET, ",")(0)
					.DontDoDesignButton = True
					.LibelleBoutonAjouter = Trad("Ajouter joueur licencié Suisse")
					.LibelleBoutonRetirer = Trad("Retirer le joueur")
					.LibelleMessageRetirer = Trad("Voulez-vous retirer le joueur de l'équipe ?")
					.LibelleBoutonAfficher = Trad("Afficher l'équipe")

                    ' Contexte de la fenêtre sous-jacente
                    '------------------------------------
                    With .D
						.Titre = Trad("Ajouter un joueur licencié Suisse")
						.Libelles = Trad("Association cantonale,N° club,N° joueur,Licence,Nom,Prénom,Club,Club,Club,Association cant.,Catégorie")
						.Tailles = "10,10,10,12,20,20,10,10,20,14,8"
						' Eleven columns. The eleven ZX_InitFenetreD calls after this block
						' configure them in the same order, so adding or removing a column here
						' means adding or removing a call there.
						.Champs = "S.NUME,C.NUME,J.NUME,J.LICE,J.NOM,J.PREN,C.NOM,C.ID,C.NOM,S.CODE," &
                            "iif(J.CATE='S',iif(J.SEXE='M','Senior','Dame')," &
                            "iif(J.CATE='V','Vétéran'&iif(J.SEXE='M','','-Dame'),iif(J.CATE='J','Junior','Cadet')&iif(J.SEXE='M','','-Fille')))"

						.FromClause = "ASSCAN S,CLUBS C,V_JOUEUR J"
						' Lists only Swiss players in clubs and memberships valid at the
						' competition date who are not already in any team of this competition
						' (the not exists subquery).
						.WhereClause = $"{db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", sDate, True, True)}
				                      and {db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", sDate, False, True)}
				                      and {db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", sDate, False)}
				                      and S.SUIS='O' and S.ID=C.ID_CANT and C.CONG='N' and C.ID=J.ID_CLUB and J.CONG='N'
				                      and not exists(select 1 from EQUIPE E2,JOUEQU JE2,JOUCLU J2
					                                  where {db_ValiditeDate("J2.DATEENTR", "J2.DATESORT", "", "", sDate, False, True)}
					                                  and {db_ValiditeDate("J2.DATEVALIDEBU", "J2.DATEVALIFIN", "", "", sDate, False)}
					                                  and JE2.ID_JOUE=J2.ID_JOUE and JE2.ID_EQUI=E2.ID and E2.ID_CONCOURS=$$ and J2.ID_JOUE=J.ID)"

						' Narrows the search to the competition's category: women only, veterans,
						' juniors together with cadets, or cadets only. Seniors and any other
						' category add no filter.
						Select Case gtConcours(Branche).eCate
							Case E_CateConcours.eDames : .WhereClause += " and J.SEXE='F'"
							Case E_CateConcours.eVeterans : .WhereClause += " and J.CATE='V'"
							Case E_CateConcours.eJuniors : .WhereClause += " and J.CATE in ('C','J')"
							Case E_CateConcours.eCadets : .WhereClause += " and J.CATE='C'"
							Case E_CateConcours.eSeniors
						End Select

						.OrderClause = "J.NOM,J.PREN"
						' The value returned for a chosen row is J.ID_JOUCLU;
						' Z_ServiceControlerAvantCreation appends it to its query and
						' Z_OngletRattacher passes it to AjoutJoueur.
						.ColoRame = "J.ID_JOUCLU"
						.QBObli = E_QuickBox.QB_AUCUNE
						.MultiRatt = False
						.PreRecherche = False
						.ChampsObligatoires = "ID,ID_EQUI,ID_JOUE,ID_CLUB,ID_CONCOURS"
					End With

				End With

				ZX_InitFenetreD(.Onglets(0).D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
				ZX_InitFenetreD(.Onglets(0).D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
				ZX_InitFenetreD(.Onglets(0).D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
				ZX_InitFenetreD(.Onglets(0).D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
				ZX_InitFenetreD(.Onglets(0).D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
				ZX_InitFenetreD_RechSimi(.Onglets(0).D, True)
				ZX_InitFenetreD(.Onglets(0).D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
				ZX_InitFenetreD_RechSimi(.Onglets(0).D, True)
				ZX_InitFenetreD(.Onglets(0).D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_EDIT)
				ZX_InitFenetreD_RechSimi(.Onglets(0).D, True)
				' Column 8 (C.ID) is searched through a combo of Swiss clubs valid at the
				' competition date with CONG='N', sorted by name.
				ZX_InitFenetreD(.Onglets(0).D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO,
				                $"select C.ID,C.NOM from ASSCAN A,CLUBS C where {db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", sDate, True, True)}
                                     and A.SUIS='O' and A.ID=C.ID_CANT and C.CONG='N' order by 2")

				ZX_InitFenetreD(.Onglets(0).D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
				ZX_InitFenetreD(.Onglets(0).D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
				ZX_InitFenetreD(.Onglets(0).D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

            End With

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
		End Try

	End Sub

    Protected Overrides Sub Z_OngletCharger()

        Try
            With DescG
                ' If the framework load fails, Etat is set to False and the team-size check is
                ' skipped.
                If Not ZX_OngletCharger(Branche, ChampsEcran, .OngletCourant) Then
                    .Etat = False
                    Return
                End If

                If .OngletCourant = 0 Then
                    ' Completion check after every reload. Example: triplette, the third player
                    ' was just added, the reload returns 3 rows, 3 >= 3, so the team is closed and
                    ' a new one started.
                    If sprdOnglet0.ActiveSheet.RowCount >= miNatuConcours Then
                        CreeNlleEqui()
                    End If
                    If InfoMG.Traduction Then
                        GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Text = Trad("Afficher...")
                    End If
                End If
            End With
        Catch ex As Exception
            ' Forces a full reload on the next attempt, because the grid may be half loaded.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_ServiceControlerAvantCreation()
		Dim sSQL As String
		Dim sNom As String
		Dim sDate As String
		Dim asVal() As String

		Try

			With DescS
				' Stays False unless every selected row passes both checks, which lets the caller
				' abort the creation.
				.TestsOK = False

				If .Mode = E_ModeService.SERVICE_D Then

					sDate = db_Format(gtConcours(Branche).dDate)
					' Finds a withdrawal (RETLIC) record, valid at the competition date, whose
					' name and first name match the selected player. The selected ID is appended
					' after the final "=". The query is built once, so reusing sDate below for
					' display does not change it.
					sSQL = $"select R.NOM&' '&R.PREN, R.DATEFIN from RETLIC R,V_JOUEUR J where
                    {db_ValiditeDate("R.DATEDEBU", "R.DATEFIN", "", "", sDate, True, True)}
                    and R.NOM=J.NOM and R.PREN=J.PREN
                    and {db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", sDate, False, True)}
                    and {db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", sDate, False)}
                    and {DescG.Onglets(DescG.OngletCourant).D.ColoRame}="

					For i As Integer = 0 To DescS.SubSet.Count - 1
						If db_Select(Branche, sSQL & DescS.SubSet.Item(i), asVal) > 0 Then
							sNom = asVal(0)
							sDate = asVal(1)
							' An empty end date is shown as an italic "undetermined date" text
							' inside the message.
							If sDate = "" Then sDate = $"<i>[{Trad("date indéterminée")}]</i>"
							Beep()
							' A withdrawn player is only a warning: answering No aborts the whole
							' selection, and any other answer continues to the next check.
							If ErrQuestionBox(ErrApp(22, sNom, sDate)) = System.Windows.Forms.DialogResult.No Then
								Return
							End If
						End If

						' Il ne doit pas y avoir d'hommes dans l'équipe de dames
						'--------------------------------------------------------
						If gtConcours(Branche).eCate = E_CateConcours.eDames AndAlso db_Select(Branche, "select NOM&' '&PREN,SEXE from JOUEUR where ID=" & DescS.SubSet.Item(i), asVal) > 0 Then
							sNom = asVal(0)
							sDate = asVal(1)
							' asVal(1) holds SEXE here, not a date. Any value other than F blocks
							' the selection in a women's competition, with no option to override.
							If sDate <> "F" Then
								ErrBox(ErrApp(43, sNom), E_IconErreur.ICON_EXCLAMATION)
								Return
							End If
						End If

					Next
				End If

				.TestsOK = True
			End With
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_ServiceControlerAvantCreation", ex)
		End Try

	End Sub

	Protected Overrides Sub Z_OngletRattacher(ByVal Index As Integer, ByVal lbInsert As Boolean)
		Try
			' A search selection arrives as a JOUCLU ID with no licence number; the typed-licence
			' path passes the opposite pair.
			AjoutJoueur("", DescS.ID)

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_OngletRattacher", ex)
		End Try
	End Sub

	Private Sub btnOngletAfficher_Click(sender As Object, e As EventArgs) Handles btnOngletAfficher0.Click
		Try
			ZX_FenetreControler(Branche)
			If Not DescG.Etat Then Return

			' Opens only the last completed team, in consultation mode, filtered to that single
			' EQUIPE row.
			If DescG.OngletCourant = 0 And msIDLastEqui.Length > 4 Then
				EmpileFenetre(Branche, "FBOULE02", E_Mode.MODE_CONSULTATION, msIDLastEqui, "select ID from EQUIPE", $"ID_CONCOURS=$ and ID={msIDLastEqui}", True)
			End If
		Catch ex As Exception
			ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)
		End Try
	End Sub

	Private Sub btnOngletAjouter_Click() Handles btnOngletAjouter0.Click
		Try
			K_Onglet_Ajouter(Branche, DescG.OngletCourant)
		Catch ex As Exception
			ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", ex)
		End Try
	End Sub

	Private Sub btnAjoutNonLic_Click() Handles btnAjoutNonLic.Click
		Try
            btnAjoutClick("FJOUEU03")
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAjoutNonLic_Click", ex)
        End Try
    End Sub

    Private Sub btnAjoutEtranger_Click() Handles btnAjoutEtranger.Click
		Try
			btnAjoutClick("FJOUEU04")
		Catch ex As Exception
			ErrAffiche(NOM_MODULE, "btnAjoutEtranger_Click", ex)
		End Try
	End Sub

	Private Sub btnAjoutListe_Click() Handles btnAjoutListe.Click
		Try
			' Opens the list-based window for the whole competition, filtered to the CONCOU row.
			EmpileFenetre(Branche, "FJOUEU06", E_Mode.MODE_CONSULTATION, gtConcours(Branche).sID, "select ID from CONCOU", "ID=" & gtConcours(Branche).sID, True)
		Catch ex As Exception
			ErrAffiche(NOM_MODULE, "btnAjoutListe_Click", ex)
		End Try
	End Sub

	Private Sub btnAjoutClick(ByVal frm As String)

		Dim frmAjout As Form
		Try

			' Stopped so the timer does not steal focus from the modal dialog.
			tmrNumeLice.Stop()

			' Leaving consultation mode blocks the gestion buttons and closing until the dialog
			' returns; Finally restores it even on error.
			DescG.Mode = E_Mode.MODE_MODIFICATION

			Select Case frm
				Case "FJOUEU03"
					' The team must exist before the dialog opens, because its ID is handed over
					' through W_SetPassData.
					CreeEquipe()
					W_SetPassData(msIDEqui)
					frmAjout = New FJOUEU03(Branche)

				Case "FJOUEU04"
					CreeEquipe()
					W_SetPassData(msIDEqui)
					frmAjout = New FJOUEU04(Branche)

			End Select

			frmAjout.ShowDialog(Me)
			frmAjout.Dispose()
			frmAjout = Nothing
			DescG.Mode = E_Mode.MODE_CONSULTATION


			' The dialog leaves a valid ID in the pass data only when it added someone. The team
			' name is then recomputed, and Etat decides between commit plus tab reload and
			' rollback; Etat is reset to True so later actions are not blocked.
			If IsID(W_GetPassData) Then
				CalcNomEquipe(Branche, msIDEqui)

				If DescG.Etat Then
					db_Commit(Branche)
					DescG.Onglets(0).Refresh = True
					W_OngletCharger(Branche, 0)
				Else
					DescG.Etat = True
					db_Rollback(Branche)
				End If
			End If

			' Restarted only when the dialog path completes without an exception.
			tmrNumeLice.Start()

		Catch ex As Exception
			ErrAffiche(NOM_MODULE, "btnAjoutClick", ex)
		Finally
			DescG.Mode = E_Mode.MODE_CONSULTATION
			mbCreerDepuisListeJoueur = False
		End Try
	End Sub

	Private Sub btnOngletRetirer_Click() Handles btnOngletRetirer0.Click

		Dim sSQL As String
		Dim bOK As Boolean = True

		Try
			If DescG.OngletCourant = 0 Then
				' Tab 0 handles removal itself, so the generic K_Onglet_Retirer runs only on other
				' tabs.
				bOK = False

				If ErrQuestionBox(Trad("Voulez-vous retirer le joueur de l'équipe ?")) = System.Windows.Forms.DialogResult.Yes Then


					' Obtenir le type de joueur
					'---------------------------
					Dim sprd As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, 0).ActiveSheet

						' The last grid column is the row ID: the JOUEQU row for licensed players,
						' the JOUNLI row for non-licensed ones. Column 5 is the type set in the
						' tab query.
						Dim sID As String = db_FormatID(sprd.GetText(sprd.ActiveRowIndex, sprd.ColumnCount - 1))
						Dim sType As String = sprd.GetText(sprd.ActiveRowIndex, 5)
						' Option Compare Text makes these matches case-insensitive.
						Select Case sType
							Case "JLS" 'Joueur licencié suisse
								bOK = False
								'---------------------------------
								sSQL = "delete from JOUEQU where ID=" & sID
								db_Exec(Branche, sSQL)
								CalcNomEquipe(Branche, msIDEqui)
								db_Commit(Branche)
								DescG.Onglets(0).Refresh = True
								W_OngletCharger(Branche, 0)

							Case "JNL" 'Joueur non licencié
								bOK = False
								'----------------------------------
								sSQL = "delete from LETTRE where ID_JNLI=" & sID
								db_Exec(Branche, sSQL)

								sSQL = "delete from JOUNLI where ID=" & sID
								db_Exec(Branche, sSQL)

								CalcNomEquipe(Branche, msIDEqui)
								db_Commit(Branche)
								DescG.Onglets(0).Refresh = True
								W_OngletCharger(Branche, 0)

							Case "JLE" 'Joueur licencié étranger
								bOK = False
								'----------------------------------

								' D'abord supprimer le joueur de l'équipe et recalculer le nom du joueur
								'------------------------------------------------------------------------
								CalcNomEquipe(Branche, msIDEqui, False, sID)
								sSQL = "select ID_JOUE from JOUEQU where ID=" & sID
								Dim sIDJoue As String = db_Select(Branche, sSQL)
								sIDJoue = db_FormatID(sIDJoue)
								db_Exec(Branche, "delete from JOUEQU where ID=" & sID)

								' Eventuellement supprimer le club et l'association étrangers 
								'-------------------------------------------------------------
								Dim sIDClub As String = ""
								Dim sIDCant As String = ""
								sSQL = "JOUEQU where ID_JOUE=" & sIDJoue
								' The foreign player record is removed only if he is in no other
								' team. His club is removed too if he was its only player, and its
								' association only if that club was the association's only club.
								' Example: a lone player in a lone club deletes JOUCLU, JOUEUR,
								' CLUBS and ASSCAN, children first.
								If db_SelectCount(Branche, sSQL) = 0 Then
									sSQL = "V_JOUEUR J2,V_JOUEUR J where J2.ID_CLUB=J.ID_CLUB and J.ID=" & sIDJoue
									If db_SelectCount(Branche, sSQL) = 1 Then
										sSQL = "select J2.ID_CLUB from V_JOUEUR J2,V_JOUEUR J where J2.ID_CLUB=J.ID_CLUB and J.ID=" & sIDJoue
										sIDClub = db_Select(Branche, sSQL)

										sSQL = "CLUBS C2,CLUBS C,V_JOUEUR J where C2.ID_CANT=C.ID_CANT and C.ID=J.ID_CLUB and J.ID=" & sIDJoue
										If db_SelectCount(Branche, sSQL) = 1 Then
											sSQL = "select C2.ID_CANT from CLUBS C2,CLUBS C,V_JOUEUR J where C2.ID_CANT=C.ID_CANT and C.ID=J.ID_CLUB and J.ID=" & sIDJoue
											sIDCant = db_Select(Branche, sSQL)
										End If
									End If

									' The ID_JOUE value taken from JOUEQU is looked up as a JOUCLU
									' ID to get the player ID used by the two deletes below.
									sIDJoue = db_Select(Branche, "select ID_JOUE from JOUCLU where ID=" & sIDJoue)
									sIDJoue = db_FormatID(sIDJoue)
									db_Exec(Branche, "delete from JOUCLU where ID_JOUE=" & sIDJoue)
									db_Exec(Branche, "delete from JOUEUR where ID=" & sIDJoue)
									If IsID(sIDClub) Then
										db_Exec(Branche, "delete from CLUBS where ID=" & db_FormatID(sIDClub))
										If IsID(sIDCant) Then db_Exec(Branche, "delete from ASSCAN where ID=" & db_FormatID(sIDCant))
									End If
								End If

								db_Commit(Branche)

								' Recharger l'onglet
								'-------------------
								DescG.Onglets(0).Refresh = True
								W_OngletCharger(Branche, 0)
						End Select
				End If
			End If

			If bOK Then
				K_Onglet_Retirer(Branche, DescG.OngletCourant, ChampsEcran)
			End If

		Catch ex As Exception
			ErrAffiche(NOM_MODULE, "btnOngletRetirer_Click", ex)
		End Try
	End Sub

	Private Sub CreeNlleEqui()
        Dim sSQL As String


        Try
            If msIDEqui.Length > 0 Then

				' A team that is still empty is kept as the current team and no summary is
				' produced, so repeated Creer clicks do not pile up empty teams.
				If db_SelectCount(Branche, $"JOUEQU where ID_EQUI={msIDEqui} and ID_CONCOURS=$") = 0 AndAlso
					db_SelectCount(Branche, $"JOUNLI where ID_EQUI={msIDEqui} and ID_CONCOURS=$") = 0 Then Return

				' One row goes into sprdLastEqui: the number of teams in the competition, the team
				' name, then either "Mitigé" plus the association or the club with its
				' association, and finally the team ID. The column layout is set in FormatSprd.
				sSQL = $"select NB_EQUI.NB,Z.NOM_JOUE,iif(Z.MITI='O','{ "Mitigé" }'&
                                       (select ' ' & C.CANT from ASSCAN C where C.ID=Z.ID_CANT),(select C.NOM & ' (' & S.CANT & ')' from ASSCAN S,CLUBS C where S.ID=C.ID_CANT and C.ID=Z.ID_CLUB))
                                       ,{msIDEqui}
                                from (select count(1) as NB from EQUIPE where ID_CONCOURS=$) as NB_EQUI,EQUIPE Z 
                                where Z.ID={msIDEqui}"
				db_SelectInSpread(Branche, sSQL, sprdLastEqui)
				Dim sprd As FarPoint.Win.Spread.SheetView = sprdLastEqui.ActiveSheet
					' The team count, held in hidden column 0, becomes the row header.
					sprd.Rows(0).Label = sprd.GetText(0, 0)

				' Equipe créée => il n'y a qu'une seule ligne
				'---------------------------------------------
				' Permettre toujours l'affichage de l'équipe
				'-------------------------------------------
				GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Enabled = True
            End If

			' Resetting txtIDEqui to -1 along with clearing the grid means the next tab reload
			' lists nothing until a player starts a new team.
			msIDLastEqui = msIDEqui
			msIDEqui = ""
			txtIDEqui.Text = db_Format(-1)

			' Vider le spred des joueurs inscrits
			'------------------------------------
			GetSprdOnglet(Branche, 0).ActiveSheet.RowCount = 0
			GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Enabled = False

			' Passer la zone de saisie d'un licence
			'---------------------------------------
			txtNumeLice.Text = ""
			txtNumeLice.Focus()

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "CreeNlleEqui", ex)
		End Try

	End Sub

	Private Sub txtNumeLice_GotFocus() Handles txtNumeLice.GotFocus
		tmrNumeLice.Stop()
	End Sub

	Private Sub txtNumeLice_LostFocus() Handles txtNumeLice.LostFocus
		' ContainsFocus prevents restarting when focus has left the form. When focus has only
		' moved to another control, the next tick brings it back to the licence field.
		If Me.ContainsFocus Then tmrNumeLice.Start()
	End Sub


	Private Sub txtNumeLice_TextChanged() Handles txtNumeLice.TextChanged
		Try
			' Eleven characters is the length of a licence in the form ##.###.####. Any prefix is
			' accepted. Example: "X12.345.6789" matches, and "12.345.6789" is passed on.
			If txtNumeLice.TextLength >= 11 Then
				If txtNumeLice.Text Like "*##.###.####" Then
					tmrNumeLice.Stop()
					AjoutJoueur(Strings.Right(txtNumeLice.Text, 11), "")
					txtNumeLice.Text = ""
				End If
				' Text of eleven or more characters that does not match is kept, and focus stays
				' on the field.
				txtNumeLice.Focus()
			End If
		Catch ex As Exception
			ErrAffiche(NOM_MODULE, "txtNumeLice_Change", ex)
		End Try
	End Sub

	''' <summary>
	''' créer une nouvelle équipe
	''' </summary>
	Private Sub CreeEquipe()

		Try
			'Créer une nouvelle équipe
			'--------------------------
			msIDEqui = _sharedInscriptions.CreeEquipe(Branche, msIDEqui)
			txtIDEqui.Text = msIDEqui
			' Vider le spread des joueurs inscrits
			'------------------------------------
			GetBtnOnglet(Branche, 0, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Enabled = False
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "CreeEquipe", ex)

		End Try

	End Sub

	''' <summary>
	''' Ajout d'un joueur à l'équipe
	''' </summary>
	'''
	Private Sub AjoutJoueur(ByVal sNumeLice As String, ByVal sIDJouclu As String)

		Try
			' The shared logic returns the team ID, which can be a newly created team. An empty
			' result or Etat False rolls back and resets Etat to True.
			txtIDEqui.Text = _sharedInscriptions.AjoutJoueur(Branche, msIDEqui, sNumeLice, sIDJouclu)

			If DescG.Etat And txtIDEqui.Text.Length > 0 Then
				msIDEqui = txtIDEqui.Text
				db_Commit(Branche)
				If Not mbCreerDepuisListeJoueur Then
					' Recharger l'onglet
					'-------------------
					DescG.Onglets(0).Refresh = True
					' This reload runs Z_OngletCharger, which closes the team once it is full.
					W_OngletCharger(Branche, 0)
				End If
			Else
				DescG.Etat = True
				db_Rollback(Branche)
			End If

		Catch ex As Exception
			' Rollback here as well, so a partly written addition is not committed by a later
			' call.
			db_Rollback(Branche)
			ErrEmpile(NOM_MODULE, "AjoutJoueur", ex)
		End Try


	End Sub

	Private Sub tabOnglet_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
		Try
			' Cancelling keeps the user on the current tab when the requested tab fails to load.
			If Not W_OngletCharger(Branche, e.TabPageIndex) Then
				e.Cancel = True
			End If
		Catch ex As Exception
			DescG.Onglets(DescG.OngletCourant).Refresh = True
			ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
		End Try

	End Sub

	Private Sub FormatSprd()

		' Formater l'affichage de la grille LastEqui
		'------------------------------------------------
		Dim sprd As FarPoint.Win.Spread.SheetView = sprdLastEqui.ActiveSheet
			sprd.RowCount = 0
			' Column 0 (team count) and column 3 (team ID) are hidden. The count is shown as the
			' row label and the ID is read by the double-click handler.
			sprd.ColumnCount = 4
			sprd.ColumnHeaderVisible = False
			sprd.SetColumnVisible(0, False)
			sprd.SetColumnWidth(1, 520)
			sprd.SetColumnWidth(2, 216)
			sprd.SetColumnVisible(3, False)
			sprd.DefaultStyle.Locked = True
			sprd.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect

	End Sub

	Private Sub tmrNumeLice_Tick() Handles tmrNumeLice.Tick
		Try
			' Fires once, 500 ms after the start, clears any partial input and returns focus to
			' the licence field. Errors are ignored, and Finally stops the timer.
			txtNumeLice.Text = ""
			txtNumeLice.Focus()
		Catch
		Finally
			tmrNumeLice.Stop()
		End Try
	End Sub


	Private Sub d2ClubEtra_Click() Handles d2ClubEtra.Click

		Try
			' Cleared first so the pass data stays empty if no club is chosen. ValeurBase is reset
			' afterwards, even on error, so the next search starts blank.
			DescS.ID = ""
			K_AfficheD2(Branche, ChampsEcran("d2ClubEtra"), d2ClubEtra)
			W_SetPassData(DescS.ID)
			ChampsEcran("d2ClubEtra").ValeurBase = ""

		Catch ex As Exception
			db_Rollback(Branche)
			ChampsEcran("d2ClubEtra").ValeurBase = ""
			ErrEmpile(NOM_MODULE, "d2ClubEtra_Click", ex)
		End Try

	End Sub

	Private Sub d2CantEtra_Click() Handles d2CantEtra.Click

		Try

			' Same flow as d2ClubEtra_Click, for the foreign association search.
			DescS.ID = ""
			K_AfficheD2(Branche, ChampsEcran("d2CantEtra"), d2CantEtra)
			W_SetPassData(DescS.ID)
			ChampsEcran("d2CantEtra").ValeurBase = ""

		Catch ex As Exception
			db_Rollback(Branche)
			ChampsEcran("d2CantEtra").ValeurBase = ""
			ErrEmpile(NOM_MODULE, "d2CantEtra_Click", ex)
		End Try

	End Sub

	Private Sub sprdLastEqui_CellDoubleClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdLastEqui.CellDoubleClick
		Try
			' Opens the last team only if the summary has data, reading its ID from hidden column
			' 3. Unlike the Afficher button, the filter covers every team of the competition,
			' ordered by TIRAPOUL and team name.
			If sprdLastEqui.ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) >= 0 Then
				EmpileFenetre(Branche, "FBOULE02", E_Mode.MODE_CONSULTATION, sprdLastEqui.ActiveSheet.GetText(0, 3), "Select ID from EQUIPE",
                              "ID_CONCOURS=$ order by TIRAPOUL,NOM_JOUE", True)
			End If
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "sprdLastEqui_CellDoubleClick", ex)
		End Try

	End Sub

End Class
