' Manages ASSCAN records through a four-tab form built on FBASE001: a main tab, a read-only list
' of other ASSCAN rows, and two tabs whose setup, loading and colouring are handed to shared
' *_ASSCAN_CLUBS helpers. The constructor fixes the per-tab tables and types; the Z_ overrides
' fill DescG and the ChampsEcran dictionary, which the ZX_, W_ and K_ helpers read through the
' Branche key. mbGestSuis, set in Z_FormLoad from NOM_MODULE, switches modes: when true the form
' is pinned to the row with CODE 'FSP', hides create, delete and navigation buttons and lists
' SUIS='O' rows; otherwise it lists SUIS='N' rows and opens on tab 1.
Option Compare Text
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Friend Class FFEDSP01
	Inherits FBASE001

	'Attention ne pas declarer de variable au nom du champ de la table correspondant à cette feuille

	Private Const ID_ONGLPRIN As Integer = 0
	''' <summary>
	''' Tab indices, also used as positions in TABLE_ONGLET and TYPE_ONGLET; for example ID_ONGLCOMI
	''' = 2 selects "COMITE" and the third type letter 'S'.
	''' </summary>
	Private Const ID_ONGLASSO As Integer = 1
	Private Const ID_ONGLCOMI As Integer = 2
	Private Const ID_ONGLHCOM As Integer = 3

	''' <summary>
	''' Set only in Z_FormLoad; read by Z_InitChamps, Z_InitOnglets, Z_InitConsultation,
	''' Z_ObjetMODIFIER and the Afficher handler, so its value at each of those calls decides their
	''' behaviour.
	''' </summary>
	Private mbGestSuis As Boolean

	Friend Sub New(ByVal DGTree As Integer)

		'Cet appel est requis par le Concepteur de Windows Form.
		InitializeComponent()

		' Branche is the key passed to every framework helper, and DescG and DescS are fetched
		' with the same key.
		Branche = DGTree

		'Nommer cette feuille
		DescG = fDescG(DGTree)
		DescS = fDescS(DGTree)

		' NOM_MODULE labels every error report, and Z_FormLoad compares it with "FFEDSP01" to
		' choose the mode.
		NOM_MODULE = DescG.CodeOuti
		ONGLET_DEFAUT = 0

		' One table per tab index in comma order; Z_InitOnglets splits this string and takes entry
		' 1 ("ASSCAN") for the associations tab.
		TABLE_ONGLET = "ASSCAN,ASSCAN,COMITE,COMITE"

		' One letter per tab in index order, converted by W_TypeOnglets in Z_InitForm.
		TYPE_ONGLET = "PFSS"

		' Must match a ChampsEcran key, here the CETag given to txtCode in Z_InitChamps.
		CHAMP_DEFAUT = "txtCode"

	End Sub

	Private Sub tabOnglet_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
		Try
			' Cancelling the Selecting event keeps the current tab shown when the target tab
			' cannot be loaded.
			If W_OngletCharger(Branche, e.TabPageIndex) = False Then
				e.Cancel = True
			End If
		Catch ex As Exception
			' On an exception, the current tab's Refresh flag is set before the error is shown, as
			' in the other spread handlers.
			DescG.Onglets(DescG.OngletCourant).Refresh = True
			ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
		End Try
	End Sub

	''' <summary>
	''' Wired only to sprdOnglet1, the spread of the associations tab.
	''' </summary>
	Private Sub sprdOnglet_CellDoubleClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet1.CellDoubleClick

		Try
			W_S_DoubleClic(Branche, DescG.OngletCourant)
		Catch ex As Exception
			DescG.Onglets(DescG.OngletCourant).Refresh = True
			ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
		End Try
	End Sub

	Private Sub btnOngletAfficher_Click(sender As Object, e As EventArgs) Handles btnOngletAfficher1.Click, btnOngletAfficher2.Click, btnOngletAfficher3.Click
		Try

			' ZX_FenetreControler reports its result through DescG.Etat, which is tested next.
			ZX_FenetreControler(Branche)
			If DescG.Etat = False Then Exit Sub

			Select Case DescG.OngletCourant
				Case ID_ONGLASSO
					' Both branches open a consultation window on the row ID of the current tab.
					' In mbGestSuis mode FASSCA01 gets rows with SUIS='O' other than CODE 'FSP';
					' otherwise FASSCAE1 gets rows with SUIS='N'.
					If mbGestSuis Then
						EmpileFenetre(Branche, "FASSCA01", E_Mode.MODE_CONSULTATION, W_GetCurrentOngletID(Branche), "select ID from ASSCAN", "CODE<>'FSP' and SUIS='O' order by NUME", True)
					Else
						EmpileFenetre(Branche, "FASSCAE1", E_Mode.MODE_CONSULTATION, W_GetCurrentOngletID(Branche), "select ID from ASSCAN", "SUIS='N' order by NUME", True)
					End If
				Case ID_ONGLCOMI, ID_ONGLHCOM
					' Tab 2 passes "COMITE" and tab 3 passes "ROLESOFFICIELS", both linked through
					' the ID_CANT column.
					btnOngletAfficher_Comite(Branche, If(DescG.OngletCourant = ID_ONGLCOMI, "COMITE", "ROLESOFFICIELS"), "ID_CANT")
			End Select
		Catch ex As System.Exception
			ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)
		End Try
	End Sub

	Private Sub btnOngletModifier_Click() Handles btnOngletModifier2.Click, btnOngletModifier3.Click
		Try
			'-------------------------------------------------------------
			btnOngletModifierClick(DescG.OngletCourant)
			' Only the buttons of tabs 2 and 3 are wired here, so the Else branch means tab 3;
			' that tab's Afficher button is disabled while the form is in modification mode.
			If DescG.OngletCourant = ID_ONGLCOMI Then
				btnOngletAfficher2.Enabled = Not (DescG.Mode = E_Mode.MODE_MODIFICATION)
			Else
				btnOngletAfficher3.Enabled = Not (DescG.Mode = E_Mode.MODE_MODIFICATION)
			End If
		Catch ex As System.Exception
			ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
		End Try
	End Sub

	Private Sub btnOngletAnnuler_Click() Handles btnOngletAnnuler2.Click, btnOngletAnnuler3.Click
		Try
			'--------------------------------------------------------------
			K_Onglet_Annuler(Branche, DescG.OngletCourant)
			' Recolours the tab spread after the cancel has restored its rows.
			ColorSpread_OnglComite_ASSCAN_CLUBS(Branche, DescG.OngletCourant, ID_ONGLCOMI, ID_ONGLHCOM)
			' Re-enables the Afficher button disabled by btnOngletModifier_Click for the same tab.
			If DescG.OngletCourant = ID_ONGLCOMI Then
				btnOngletAfficher2.Enabled = True
			Else
				btnOngletAfficher3.Enabled = True
			End If
		Catch ex As System.Exception
			ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
		End Try

	End Sub

	Protected Overrides Sub Z_FormLoad()

		Try

			' The module code picks the mode: "FFEDSP01" opens on tab 0; any other code changes
			' the title and opens on tab 1. This overwrites the ONGLET_DEFAUT set in the
			' constructor, and Z_InitForm copies it into DescG.OngletDefaut.
			If NOM_MODULE = "FFEDSP01" Then
				mbGestSuis = True
				ONGLET_DEFAUT = 0
			Else
				mbGestSuis = False
				Me.Text = Trad("Gérer une Fédération étrangère de Pétanque")
				ONGLET_DEFAUT = 1

			End If
			' If the base load fails, the method returns before mbUnloaded is reset.
			If K_Form_Load(Branche) = False Then Exit Sub

			If DescG.UnloadMe <> True Then
				' Create and delete buttons are visible only when mbGestSuis is false.
				W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, Not mbGestSuis, E_IdxButtonGestion.IDX_CREER)
				W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, Not mbGestSuis, E_IdxButtonGestion.IDX_SUPPRIMER)
				' Codes are typed in upper case, so stored CODE values (compared with 'FSP'
				' elsewhere) stay upper case.
				txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
			End If

			mbUnloaded = False
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
		End Try
	End Sub

	' initialiser la fenêtre
	Protected Overrides Sub Z_InitForm()

		Try

			'Types d'onglets
			DescG.TypeOnglet = W_TypeOnglets(Branche, TYPE_ONGLET)

			'Liste des tables maitresses
			DescG.ListeTableOnglet = TABLE_ONGLET

			'Onglet par défaut
			DescG.OngletDefaut = ONGLET_DEFAUT

			'Charger les combos
			ZX_ChargerCombo(Branche, ChampsEcran)
			' Uses DescG.TypeOnglet and ListeTableOnglet set just above, so those assignments must
			' come first.
			ZX_DesignSpread(Branche)

			ZX_PremierOnglet(Branche)

			' Forces the associations tab's Afficher button visible; its click handler opens the
			' window for the selected row.
			GetBtnOnglet(Branche, ID_ONGLASSO, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = True

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitForm", ex)
		End Try
	End Sub

	'initialiser les fenêtres Requêtes (la première d'accès uniquement à la table maîtresse, les suivantes, facultatives, accès aux tables liées)
	Protected Overrides Sub Z_InitFenetreR()

		Try

			With DescG.R

				.Titre = Trad("Rechercher une fédération étrangère de pétanque")
				.Libelles = Trad("Code,Fédération étrangère")
				' Widths match Libelles and Champs by position: 5 for A.CODE, 30 for A.NOM.
				.Tailles = "5,30"
				.Champs = "A.CODE,A.NOM"

				.FromClause = ""
				' The search always lists SUIS='N' rows, whatever the mode.
				.WhereClause = "A.SUIS='N'"
				.OrderClause = "A.NOM"
				.Creer = True
				.PreRecherche = True

				ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
				ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

			End With

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
		End Try
	End Sub

	'initialiser la table de déclaration des champs
	Protected Overrides Sub Z_InitChamps()
		Try
			' The dictionary is rebuilt on each call and keyed by CETag; a repeated tag makes Add
			' throw, which is caught and stacked by ErrEmpile.
			ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

			Dim Champ As T_ChampsEcran

			'Dans toutes les requêtes ajouter : NomChamp	Code obligatoire de ces champs : NumOnglet

			Champ = New T_ChampsEcran
			With Champ
				.CETag = "txtCode"
				.ChampBase = "CODE"
				.Requete = ""
				.ValeurDefaut = ""
				.Obligatoire = True
				.EnSelection = True
				.EnCreation = True
				.EnModification = True
				.NumOnglet = "E"
				.Ctl = txtCode
			End With
			ChampsEcran.Add(Champ.CETag, Champ)
			Champ = Nothing

			Champ = New T_ChampsEcran
			With Champ
				.CETag = "txtLibelle"
				.ChampBase = "NOM"
				.Requete = ""
				.ValeurDefaut = ""
				.Obligatoire = True
				.EnSelection = True
				.EnCreation = True
				.EnModification = True
				.Ctl = txtLibelle
			End With
			ChampsEcran.Add(Champ.CETag, Champ)
			Champ = Nothing

			Champ = New T_ChampsEcran
			With Champ
				.CETag = "datEntr"
				.ChampBase = "DATEENTR"
				.Requete = ""
				' A new record's entry date defaults to gdDateSyst.
				.ValeurDefaut = gdDateSyst
				.Obligatoire = True
				.EnSelection = True
				.EnCreation = True
				.EnModification = True
				.NumOnglet = "E"
				.Ctl = datEntr
			End With
			ChampsEcran.Add(Champ.CETag, Champ)
			Champ = Nothing

			Champ = New T_ChampsEcran
			With Champ
				.CETag = "datSort"
				.ChampBase = "DATESORT"
				.Requete = ""
				.ValeurDefaut = ""
				.Obligatoire = False
				.EnSelection = True
				.EnCreation = True
				.EnModification = True
				.NumOnglet = "E"
				.Ctl = datSort
			End With
			ChampsEcran.Add(Champ.CETag, Champ)
			Champ = Nothing

			Champ = New T_ChampsEcran
			With Champ
				.CETag = "txtMail"
				.ChampBase = "EMAI"
				.Requete = ""
				.ValeurDefaut = ""
				.Obligatoire = False
				.EnSelection = True
				.EnCreation = True
				.EnModification = True
				.Ctl = txtMail
			End With
			ChampsEcran.Add(Champ.CETag, Champ)
			Champ = Nothing

			Champ = New T_ChampsEcran
			With Champ
				.CETag = "lblSuis"
				.ChampBase = "SUIS"
				.Requete = ""
				' The SUIS default follows mbGestSuis as it stands when this runs: "O" in
				' mbGestSuis mode, "N" otherwise.
				.ValeurDefaut = If(mbGestSuis, "O", "N")
				.Obligatoire = True
				.EnSelection = True
				.EnCreation = True
				.EnModification = True
				.Ctl = lblSuis
			End With
			ChampsEcran.Add(Champ.CETag, Champ)
			Champ = Nothing

			Champ = New T_ChampsEcran
			With Champ
				.CETag = "lblCant"
				' CANT is required but has no input control; Z_ObjetCREER and Z_ObjetMODIFIER fill
				' lblCant from the first four characters of the code.
				.ChampBase = "CANT"
				.Requete = ""
				.ValeurDefaut = ""
				.Obligatoire = True
				.EnSelection = True
				.EnCreation = True
				.EnModification = True
				.Ctl = lblCant
			End With
			ChampsEcran.Add(Champ.CETag, Champ)
			Champ = Nothing

			Champ = New T_ChampsEcran
			With Champ
				.CETag = "d2Joue"
				.ChampBase = ""
				' d2Joue has no ChampBase and takes no part in selection, creation or
				' modification; only d2Joue_Click uses its query, through K_AfficheD2.
				.Requete = "select NOM&' '&PREN from JOUEUR where ID=#"
				.Obligatoire = False
				.EnSelection = False
				.EnCreation = False
				.EnModification = False
				.Ctl = d2Joue
			End With
			ChampsEcran.Add(Champ.CETag, Champ)
			Champ = Nothing

			' Champs ajoutés pour la nouvelle Fédération internationale
			'--------------------------------------------------------------------------
			Champ = New T_ChampsEcran
			With Champ
				.CETag = "txtUrl"
				.ChampBase = "WEB"
				.Requete = ""
				.ValeurDefaut = ""
				.Obligatoire = False
				.EnSelection = True
				.EnCreation = True
				.EnModification = True
				.Ctl = txtUrl
			End With
			ChampsEcran.Add(Champ.CETag, Champ)
			Champ = Nothing

			Champ = New T_ChampsEcran
			With Champ
				.CETag = "txtFacebook"
				.ChampBase = "FACEBOOK"
				.Requete = ""
				.ValeurDefaut = ""
				.Obligatoire = False
				.EnSelection = True
				.EnCreation = True
				.EnModification = True
				.Ctl = txtFacebook
			End With
			ChampsEcran.Add(Champ.CETag, Champ)
			Champ = Nothing

			Champ = New T_ChampsEcran
			With Champ
				.CETag = "txtInstagram"
				.ChampBase = "INSTAGRM"
				.Requete = ""
				.ValeurDefaut = ""
				.Obligatoire = False
				.EnSelection = True
				.EnCreation = True
				.EnModification = True
				.Ctl = txtInstagram
			End With
			ChampsEcran.Add(Champ.CETag, Champ)
			Champ = Nothing

			'--------------------------------------------------------------------------

			Z_InitChamps_ASSCAN_CLUBS(Branche, ChampsEcran)

			ZX_InitChamps(Branche, ChampsEcran)

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
		End Try
	End Sub

	'Traduction controles
	Protected Overrides Sub Z_InitTradChamps()

		' Keyed by control Name, so each control may be registered only once; a second Add with
		' the same name throws.
		Dim ColCtl As Dictionary(Of String, T_TradChampsEcran) = New Dictionary(Of String, T_TradChampsEcran)
		Try

			'1/ REMPLIR LA COLLECTION DES CONTROLES**************************************

			'1.1 / Libellés des controles.
			Dim Ctl As T_TradChampsEcran

			Ctl = New T_TradChampsEcran(lbl_Libl)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_Code)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing


			'1.2 / TabControl
			Ctl = New T_TradChampsEcran(tabPage0)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_Facebook)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_Url)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lblPres)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(Label2)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(Label3)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_Nom)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_Adre)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_NPA)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_TelPriv)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_TelProf)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_Mail)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_Loca)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_Nate)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_Fax)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(TabPage1)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(TabPage2)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(TabPage3)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_DateFin)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_DateDebu)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing

			Ctl = New T_TradChampsEcran(lbl_Instagram)
			ColCtl.Add(Ctl.Ctl.Name, Ctl)
			Ctl = Nothing


			'2/ APPELER LA FONCTION DE TRADUCTION*****************************************
			ZX_InitTradChamps(Me, ColCtl)

			'3/ EFFACER LA COLLECTION
			ColCtl = Nothing
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
		End Try
	End Sub

	Protected Overrides Sub Z_InitTablesSecondaires()

		Try

			' The secondary tables come entirely from the shared ASSCAN_CLUBS routine.
			Call Z_InitTablesSecondaires_ASSCAN_CLUBS(Branche)

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitTablesSecondaires", ex)
		End Try
	End Sub


	Protected Overrides Sub Z_InitFenetreD2()
		Try

			'Remplir D2
			Call Z_InitFenetreD2_OnglComite_ASSCAN_CLUBS(Branche)

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitFenetreD2", ex)
		End Try
	End Sub

	'initialiser les onglets
	Protected Overrides Sub Z_InitOnglets()
		Dim OngletAsso As T_ContexteOnglet
		Try

			'*******************************************************************************************
			'* Onglet Associations
			'*******************************************************************************************
			OngletAsso = DescG.Onglets(ID_ONGLASSO)
			With OngletAsso
				.Libelles = Trad("Code,N°,Associations,Entrée FSP,Sortie FSP")
				.Tailles = "5,3,30,10,10"
				.Champs = "Z.CODE,Z.NUME,Z.NOM,Z.DATEENTR,Z.DATESORT"
				.FromClause = ""
				If mbGestSuis Then
					' Z.ID<>A.ID leaves the current record out of its own list, and SUIS is
					' filtered with the same value as the mode.
					.WhereClause = "Z.ID<>A.ID and Z.SUIS='O'"
				Else
					.WhereClause = "Z.ID<>A.ID and Z.SUIS='N'"
				End If
				' "2" sorts by the second column of Champs, Z.NUME.
				.OrderClause = "2"
				' Index 1 of "ASSCAN,ASSCAN,COMITE,COMITE" gives "ASSCAN".
				.TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLASSO)
				.EnConsultationSeule = True
			End With
			OngletAsso = Nothing
			'*******************************************************************************************

			' A présent les onglets des tables secondaires
			Call Z_InitOnglets_OnglComite_ASSCAN_CLUBS(Branche, ID_ONGLCOMI, ID_ONGLHCOM, TABLE_ONGLET)

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
		End Try
	End Sub

	Protected Overrides Sub Z_OngletCharger()

		Try

			'------------------------------------------------------------------
			If ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) = False Then
				' The failure goes back to the caller through DescG.Etat, and colouring is
				' skipped.
				DescG.Etat = False
				Exit Sub
			End If

			'------------------------------------------------------------------
			Call ColorSpread_OnglComite_ASSCAN_CLUBS(Branche, DescG.OngletCourant, ID_ONGLCOMI, ID_ONGLHCOM)

		Catch ex As Exception
			DescG.Onglets(DescG.OngletCourant).Refresh = True
			ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
		End Try
	End Sub

	Protected Overrides Sub Z_InitConsultation()
		Try
			If mbGestSuis Then
				' In mbGestSuis mode the record is always the ASSCAN row with CODE 'FSP', looked
				' up before consultation starts; navigation is hidden afterwards because no other
				' row is reachable.
				DescG.ID = db_FormatID(db_Select(Branche, "select ID from ASSCAN where CODE='FSP'"))
			End If
			ZX_InitConsultation(Branche, ChampsEcran)
			If mbGestSuis Then
				Call W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
			End If

		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
		End Try
	End Sub

	Protected Overrides Sub Z_ObjetCREER()

		Try
			' Substring(0, 4) throws when the code has fewer than four characters; the Catch then
			' rolls back and stacks the error. Example: code "ABCDE12" gives CANT "ABCD".
			lblCant.Text = txtCode.Text.Substring(0, 4)

			' The screen is read after lblCant is set, so the derived CANT value goes into the
			' record.
			ZX_LireEcran(Branche, ChampsEcran)

			'Verifier les champs saisi
			DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)


			ZX_ObjetCreer(Branche, ChampsEcran)


			If DescG.Etat = False Then
				Return
			End If

		Catch ex As Exception
			db_Rollback(Branche)
			ErrEmpile(NOM_MODULE, "Z_ObjetCreer", ex)
		End Try

	End Sub

	Protected Overrides Sub Z_ObjetMODIFIER()

		Try
			If mbGestSuis = False Then
				' In mbGestSuis mode the loaded CANT value is kept, whatever the code field holds.
				lblCant.Text = txtCode.Text.Substring(0, 4)
			End If

			ZX_LireEcran(Branche, ChampsEcran)

			'Verifier les champs saisi
			DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)

			ZX_ObjetModifier(Branche, ChampsEcran)


			If DescG.Etat = False Then
				Return
			End If

		Catch ex As Exception
			db_Rollback(Branche)
			ErrEmpile(NOM_MODULE, "Z_ObjetModifier", ex)
		End Try

	End Sub

	Private Sub txt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLibelle.GotFocus, txtCode.GotFocus, txtMail.GotFocus
		' The cast fits because only TextBox controls are wired to this handler.
		W_SelAllOnFocus(CType(eventSender, System.Windows.Forms.TextBox))
	End Sub


	Private Sub d2Joue_Click() Handles d2Joue.Click
		'----------------------------------------------------------------------------------------------------------------------

		Try

			' DescS.ID is cleared so that a value left by an earlier call cannot be read after
			' K_AfficheD2 returns.
			DescS.ID = ""

			K_AfficheD2(Branche, ChampsEcran.Item("d2Joue"), d2Joue)

			If DescS.ID.Length > 0 Then
			End If

			' ValeurBase is cleared both after a normal display and in the Catch, so d2Joue never
			' keeps a value between clicks.
			ChampsEcran.Item("d2Joue").ValeurBase = ""

		Catch ex As Exception
			db_Rollback(Branche)
			ChampsEcran.Item("d2Joue").ValeurBase = ""
			ErrEmpile(NOM_MODULE, "d2Joue_Click", ex)
		End Try

	End Sub

	Private Sub sprdOnglet_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet2.KeyDown, sprdOnglet3.KeyDown

		Try
			' Keys go to the spread helper only outside consultation mode, so read-only tabs
			' ignore them.
			If DescG.Mode <> E_Mode.MODE_CONSULTATION Then
				W_SS_KeyDown(Branche, DescG.OngletCourant, eventArgs.KeyCode, eventArgs.Modifiers)
			End If

		Catch ex As Exception
			DescG.Onglets(DescG.OngletCourant).Refresh = True
			ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
		End Try
	End Sub

	Private Sub sprdOnglet_ButtonClicked(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles sprdOnglet2.ButtonClicked, sprdOnglet3.ButtonClicked
		Try
			'-------------------------------------------------------------
			W_SS_ButtonClick(Branche, GetSprdOnglet(Branche, DescG.OngletCourant), DescG.OngletCourant, e.Column, e.Row, ChampsEcran)

		Catch ex As Exception
			ErrAffiche(NOM_MODULE, "sprdOnglet_ButtonClicked", ex)
		End Try
	End Sub

End Class
