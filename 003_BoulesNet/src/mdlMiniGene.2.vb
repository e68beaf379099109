' Drives the life cycle of a generic window identified by DGTree, whose state lives in the shared
' tables fDescG (window context) and fDescS (service-dialog exchange). K_Form_Load may show a
' search (R) dialog first and checks that the selection still returns rows. It then runs a fixed
' series of actions through K_LanceAction and places the footer buttons. K_Form_Unload reverses
' this: it runs a quit action, may roll back, and releases the per-window tab map gbEtatOngl.
' W_IntercepteTouche maps function keys to Excel export, search, printing, history and closing.
' Option Compare Text makes the = and <> string tests below case-insensitive.
Option Compare Text

Imports System.Drawing

Imports FarPoint.Win.Spread
Imports FarPoint.Excel

Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data

Imports MetaM

Partial Module mdlMiniGene
	
	
	''' <summary>
	''' Exports the current tab's spread to an .xls file; "P" tabs are delegated to
	''' mdlMG.SpreadExcel, and others need the view right and an enabled tab.
	''' </summary>
	Private Sub SpreadExcel(ByVal DGTree As Integer)
		
		' Read before Try so the Catch can name CodeOuti in the error context.
		Dim DG As T_ContexteG = fDescG(DGTree)
		Try
			With DG
				
				If TypeOnglet(DGTree, .OngletCourant) = "P" Then 
					mdlMG.SpreadExcel(DGTree, DG)
				Else
					' And does not short-circuit, so the gbEtatOngl entry for this window and tab
					' is read even without the right and must exist.
					If cHabili.GetDroit(DGTree, .CodeOuti, .OngletCourant.ToString, E_ModeHabil.modVoir) And gbEtatOngl(DGTree)(.OngletCourant) Then
                        Dim dlgF As New SaveFileDialog
                        With dlgF
                            .Title = Trad("Exporter le Spread sous Excel")
                            .InitialDirectory = InfoMG.LastDirUsed
                            .FileName = $"{DG.CodeOuti}_{GetTabOnglet(DGTree).TabPages(DG.OngletCourant).Text}.xls"
                            .Filter = "Excel (*.xls)|*.xls"
                            If .ShowDialog() = DialogResult.OK Then
                                Dim fpS As FpSpread
                                fpS = GetSprdOnglet(DGTree, DG.OngletCourant)
                                ' LastDirUsed briefly holds the full file name and is cut back to
                                ' its folder after saving, so the next dialog opens in that
                                ' folder.
                                InfoMG.LastDirUsed = .FileName
                                ' In design or SQL-debug mode the file is saved without the custom
                                ' column header flag.
                                If InfoMG.InDesign Or InfoMG.DebugSQL Then
                                    fpS.SaveExcel(InfoMG.LastDirUsed)
                                Else
                                    fpS.SaveExcel(InfoMG.LastDirUsed, FarPoint.Excel.ExcelSaveFlags.SaveCustomColumnHeaders)
                                End If
                                InfoMG.LastDirUsed = IO.Path.GetDirectoryName(InfoMG.LastDirUsed)
                                fpS = Nothing
                            End If
                        End With
                    End If
				End If
			End With
		Catch ex As System.Exception
			W_TerminerAction()
			ErrEmpile(NOM_MODULE, $"SpreadExcel({DG.CodeOuti})", ex)
		End Try
	End Sub
	
	''' <summary>
	''' Opens the FSERVIC3 search dialog over the window, only when the focused control is a spread
	''' with at least one row.
	''' </summary>
	Private Sub SpreadSearch(ByVal DGTree As Integer)
		
		Dim fpS As FpSpread
		
		Try
			With fDescG(DGTree)
				If TypeOf .Frm.ActiveControl Is FpSpread Then
					fpS = CType(.Frm.ActiveControl, FpSpread)
					If fpS.ActiveSheet.RowCount > 0 Then
						Dim fR As FSERVIC3
                        fR = New FSERVIC3(DGTree, fpS)
						fR.ShowDialog(.Frm)
						fR.Dispose()
					End If
					fpS = Nothing
				End If
			End With
		Catch ex As System.Exception
			W_TerminerAction()
			ErrEmpile(NOM_MODULE, "SpreadSearch", ex)
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Runs an action on the main form; glErreurDansAction stays -1 when no error was recorded,
	''' otherwise gsErreurDansAction is passed to ErrGenereText.
	''' </summary>
	Friend Sub K_LanceActionMain(ByVal Action As E_Action, Optional ByVal Etat As Integer = 0)
		
		FMAIN001.Action(Action, Etat)
		If glErreurDansAction <> -1 Then ErrGenereText(gsErreurDansAction)
		
	End Sub
	
	''' <summary>
	''' Same as K_LanceActionMain, but routed to this window's own form.
	''' </summary>
	Friend Sub K_LanceAction(ByVal DGTree As Integer, ByVal Action As E_Action)
		
		fDescG(DGTree).Frm.Action(Action)
		If glErreurDansAction <> -1 Then ErrGenereText(gsErreurDansAction)
		
	End Sub
	
	''' <summary>
	''' On activation selects a tab via W_PositionnePremierTab; errors are only logged.
	''' </summary>
	Friend Sub K_Form_Activate(ByVal DGTree As Integer)
		
		Try
			W_PositionnePremierTab(DGTree)
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "K_Form_Activate", ex)
		End Try
		
	End Sub
	
	''' <summary>
	''' Returns False and sets UnloadMe when the window must not stay open. InfoLoad records the
	''' last step attempted so the error log names where loading failed; it is empty if the failure
	''' comes before the first step.
	''' </summary>
	Friend Function K_Form_Load(ByVal DGTree As Integer) As Boolean

        Dim InfoLoad As String

        With fDescG(DGTree)

            Try
                K_Form_Load = True
                fDescS(DGTree).Fermer = False
                ' The R step runs for level-1 windows, or once for a deeper window when
                ' W_AfficheRNiveau2 set the flag; clearing it makes the flag apply to a single
                ' load.
                If fDescGNiveau(DGTree) = 1 Or mbAfficheRNiveau2 Then
                    mbAfficheRNiveau2 = False
                    ' Chargement possible avec controle sur R

                    Select Case If(InfoMG.XDA.Mode, 0, AfficheR(.CodeOuti))
                        Case 2
                            ' Mode R
                            ' ------
                            ' Pas besoin de verifier l'affichage D2 car il sera verifie dans la fenetre D2
                            InfoLoad = "K_Form_Load_Init_R(2)"
                            K_Form_Load_Init_R(DGTree)
                            With fDescS(DGTree)
                                .Mode = E_ModeService.SERVICE_R
                                .Fermer = False
                                .Creer = False
                                .DepuisG = False
                                .ID = ""
                            End With
                            Dim R As FSERVIC1 = New FSERVIC1(DGTree)
                            ' Before the form exists, the main form owns the dialog.
                            If .Frm Is Nothing Then
                                R.ShowDialog(FMAIN001)
                            Else
                                R.ShowDialog(.Frm)
                            End If

                            R.Dispose()
                            R = Nothing
                            ' Takes the ID chosen in the R dialog; the dialog may also have set
                            ' Fermer or Creer, which are tested below.
                            .ID = fDescS(DGTree).ID

                        Case 1
                            ' Mode R inhibé on se positionne sur une nouvelle fiche en creation
                            ' -----------------------------------------------------------------
                            InfoLoad = "K_Form_Load_Init_R(1)"
                            K_Form_Load_Init_R(DGTree)
                            ' Creer is cleared after the init action, so the load below goes to
                            ' consultation when an ID is set.
                            fDescS(DGTree).Creer = False

                        Case 0
                            ' Pas d'affichage demandé
                            ' -----------------------
                            InfoLoad = "K_Form_Load_Init_R(0)"
                            fDescS(DGTree).Fermer = False
                            fDescS(DGTree).Creer = False
                            ' Opens the window on a one-element subset holding just this ID; the
                            ' text "NULL" is replaced by db_FormatID("1").
                            .PosSubSet = 1
                            If .ID = "NULL" Then
                                fDescS(DGTree).ID = db_FormatID("1")
                                .ID = fDescS(DGTree).ID
                            Else
                                fDescS(DGTree).ID = .ID
                            End If
                            .SubSet = New List(Of String) From {
                                .ID
                            }
                    End Select
                End If

                If Not fDescS(DGTree).Fermer Then
                    ' Pas de demande de fermeture
                    ' Cas du jeu de donnee vide car on aurait pu obtenir une creation par l'utilisateur
                    ' ------------------------------------------------------------------------------
                    If Not .Empile AndAlso .ID.Length <> 0 AndAlso .ID <> "''" AndAlso .ID <> "NULL" Then
                        InfoLoad = "TestNotExist=True"
                        Dim RSub As String = ""
                        ' A union subset has more than one FROM, so a single cut cannot describe
                        ' it and no count is run; nor is one for a window opened without a subset.
                        If .SQLSubSet.Length = 0 OrElse InStr(1, .SQLSubSet, "union", CompareMethod.Text) > 0 Then
                            ' Cas des Clauses Union pour le subset
                            ' On fait pas de test
                        Else
                            ' Keeps the text after the first "from " and stops before "order by".
                            ' E.g. "select id from T where x=1 order by id" gives "T where x=1":
                            ' the -1 drops the space before "order by". That text is passed to
                            ' db_SelectCount; zero rows asks for closing.
                            RSub = .SQLSubSet.Substring(.SQLSubSet.IndexOf("from ", StringComparison.InvariantCultureIgnoreCase) + 5)
                            If RSub.Contains("order by") Then
                                RSub = RSub.Substring(0, RSub.IndexOf("order by", StringComparison.InvariantCultureIgnoreCase) - 1)
                            End If
                            If db_SelectCount(DGTree, RSub) = 0 Then fDescS(DGTree).Fermer = True
                        End If
                    End If

                    ' An empty selection ends loading here, before any menu or field is set up.
                    If fDescS(DGTree).Fermer Then
                        K_Form_Load = False
                        .UnloadMe = True
                        Exit Function
                    End If
                    InfoLoad = "LOAD_MENU"
                    K_LanceAction(DGTree, E_Action.LOAD_MENU)
                    InfoLoad = "INIT_CHAMPS"
                    K_LanceAction(DGTree, E_Action.INIT_CHAMPS)
                    
                    ' K_Form_Load_Init_Onglets resets NombreOnglets from the tab control's real
                    ' page count.
                    If .NombreOnglets <> 0 Then
                        InfoLoad = "K_Form_Load_Init_Onglets"
                        K_Form_Load_Init_Onglets(DGTree)
                    End If
                    
                    ' The tab-enable map is rebuilt on each load, with one True entry per tab
                    ' keyed by tab index.
                    If gbEtatOngl.ContainsKey(DGTree) Then gbEtatOngl.Remove(DGTree)
                    If .NombreOnglets > 0
                        InfoLoad = "Redim_nbre_onglets_fenêtre"
                        gbEtatOngl.Add(DGTree, New Dictionary(Of Integer, Boolean))
                        For Onglet As Integer = 0 To .Onglets.Count - 1
                            gbEtatOngl(DGTree).Add(Onglet, True)
                        Next
                    End If

                    InfoLoad = "INIT_FENETRE_D2"
                    K_LanceAction(DGTree, E_Action.INIT_FENETRE_D2)
                    InfoLoad = "INIT_FORM"
                    K_LanceAction(DGTree, E_Action.INIT_FORM)

                    InfoLoad = "InitCtl"
                    InitCtl(.Frm, True)
                    ' A tab without its own TableZ takes the entry at its index in the comma list
                    ' ListeTableOnglet, so that list needs at least one entry per tab.
                    If .NombreOnglets > 0 Then
                        InfoLoad = "onglet_P_table_Z"
                        For i As Integer = 0 To .Onglets.Count - 1
                            'Affectation de la table Z par défaut
                            If .Onglets(i).TableZ.Length = 0 Then .Onglets(i).TableZ = Split(.ListeTableOnglet, ",")(i)
                        Next
                    End If
                    ' Appends the window number to the title, e.g. "Clients - 3".
                    .Frm.Text = .Frm.Text & " - " & DGTree.ToString

                    InfoLoad = "MAIN_WINDOWS_ADD"
                    ' Registers the window with the main form, passing DGTree as the action's Etat
                    ' argument.
                    K_LanceActionMain(E_Action.MAIN_WINDOWS_ADD, DGTree)

                    If fDescS(DGTree).Creer Then
                        ' Alimentation container avec les tags
                        InfoLoad = "INIT_CREATION"
                        K_LanceAction(DGTree, E_Action.INIT_CREATION)
                    Else
                        If .ID <> "NULL" AndAlso .ID.Length > 0 AndAlso .ID <> "''" Then
                            ' Cas de la consultation unitaire
                            ' else, cas de la liste ---> le load de la liste s'effectue sur le DblClk
                            InfoLoad = "INIT_CONSULTATION"
                            K_LanceAction(DGTree, E_Action.INIT_CONSULTATION)
                        End If
                    End If
                    InfoLoad = "K_Form_Load_Pos_Btn"
                    K_Form_Load_Pos_Btn(DGTree)
                Else
                    ' Fermer was already set, e.g. by the R dialog. It is reset so the request
                    ' does not carry over to the next load.
                    K_Form_Load = False
                    .UnloadMe = True
                    fDescS(DGTree).Fermer = False
                End If
            Catch ex As System.Exception
                K_Form_Load = False
                ErrEmpile(NOM_MODULE, $"K_Form_Load({InfoLoad})", ex)
            Finally

            End Try

        End With

    End Function
	
	''' <summary>
	''' Places the footer buttons from the panel width. With width 800: Fermer at 654, Enregistrer
	''' at 602, Annuler at 703. CInt(800*0.481)-46 = 339, so the mode label goes at 385. Premier,
	''' Precedent, Suivant, Dernier and Liste start at 339 and are one button width apart.
	''' </summary>
	Private Sub K_Form_Load_Pos_Btn(ByVal DGTree As Integer)
		
		Dim PosX As Integer
		Dim BtnWidth As Integer
		
		PosX = fDescG(DGTree).Frm.pnlPied.Width
		
		With GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_FERMER)
			.Location = new Point(PosX - 146, 3)
			.Font = New Font(.Font.Name, .Font.Size, FontStyle.Italic)
		End With
		
		GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ENREGISTRER).Location = new Point(PosX - 198, 3)
		GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ANNULER).Location = new Point(PosX - 97, 3)
		
		
		PosX = CInt(PosX  * 0.481) - 46
		GetLabelGestionMode(DGTree).Location = new Point(PosX + 46, 3)
		
		BtnWidth = GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_PREMIER).Width
		GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_PREMIER).Location = new Point(PosX, 3)
		GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_PRECEDENT).Location = new Point(PosX + BtnWidth, 3)
		GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_SUIVANT).Location = new Point(PosX + BtnWidth * 2, 3)
		GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_DERNIER).Location = new Point(PosX + BtnWidth * 3, 3)
		
		GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_LISTE).Location = new Point(PosX + BtnWidth * 4, 3)
		
	End Sub
	
	Private Sub K_Form_Load_Init_R(ByVal DGTree As Integer)
		
		K_LanceAction(DGTree, E_Action.INIT_FENETRE_R)
		
	End Sub
	
	''' <summary>
	''' Creates one blank T_ContexteOnglet per tab page, keyed by its page index, then runs
	''' INIT_ONGLETS so the form can fill them in.
	''' </summary>
	Private Sub K_Form_Load_Init_Onglets(ByVal DGTree As Integer)
		
		Dim i As Integer
		Dim ContexteO As T_ContexteOnglet
		
		' Redimensionnement de la collection des onglets et on s'attache à l'onglet
		' ------------------------------------------------------------------------
		fDescG(DGTree).NombreOnglets = GetTabOnglet(DGTree).TabCount
		For i = 0 To fDescG(DGTree).NombreOnglets - 1
			ContexteO = New T_ContexteOnglet
			With ContexteO
				.Libelles = ""
				.Champs = ""
				.Tailles = ""
				.TaillesVisu = ""
				.Visibles = ""
				.FromClause = ""
				.WhereClause = ""
				.GroupByClause = ""
				.OrderClause = ""
				.EnCreation = False
				.EnConsultationSeule = False
				.TabToNextCtl = False
				.DontDoDesignButton = False
				.LibelleBoutonAjouter = ""
				.LibelleBoutonAfficher = ""
				.LibelleBoutonPreciser = ""
				.LibelleBoutonRetirer = ""
				.LibelleBoutonModifierListe = ""
				.LibelleMessageRetirer = ""
				.Resize = False
				' TableZ must be "" and not unset: K_Form_Load tests its Length to assign the
				' default table.
				.TableZ = ""
				.ID = ""
				.Refresh = False
				
				.TabPage = GetTabOnglet(DGTree).TabPages(i)
				
				.NbLignes = 0
				.EtatBoutOnglAjou = False
				.EtatBoutOnglSupp = False
				.EtatBoutOnglModi = False
				.EtatBoutOnglAffi = False
				
				' Zones de DESIGN MODE
                With .D

                    .Titre = ""
                    .Libelles = ""
                    .Tailles = ""
                    .Champs = ""
                    .FromClause = ""
                    .WhereClause = ""
                    .OrderClause = ""
                    .ColoRame = ""
                    .QBObli = E_QuickBox.QB_AUCUNE
                    .MultiRatt = False
                    .ChampsObligatoires = ""
                    .PreRecherche = False

                    With .QB

                        .Champs = ""
                        .Libelles = ""
                        .Affichee = False

                        .DepuisOnglet = False

                    End With


                End With

            End With

            fDescG(DGTree).Onglets.Add(i, ContexteO)
            ContexteO = Nothing

        Next i

        K_LanceAction(DGTree, E_Action.INIT_ONGLETS)
		
	End Sub
	
	
	''' <summary>
	''' Returns Etat, which says whether the window may close. A failed quit action clears Etat
	''' through W_ActionEvenement, which refuses the unload and skips the rollback.
	''' </summary>
	Friend Function K_Form_Unload(ByVal DGTree As Integer) As Boolean
        Dim i As Integer
		
	    With fDescG(DGTree)

        Try
            If .Mode <> E_Mode.MODE_CONSULTATION Then
                W_ActionEvenement(DGTree, E_Action.ACTI_QUITTER_OCCU)
            End If

            ' db_Rollback is called only while Etat is still true after the quit action.
            If .Etat Then db_Rollback(DGTree)

            ' A child window hands its ID to the level-1 context as CurrOngletID.
            If fDescGNiveau(DGTree) > 1 Then
                With fDescG(DGTree, 1)
                    .CurrOngletID = fDescG(DGTree).ID
                End With
            End If

            K_Form_Unload = .Etat

            If K_Form_Unload Then
                InitCtl(.Frm, False)
                
                ' Per-tab entries are removed first, then the window's whole entry, and tab page
                ' references are dropped.
                For i = 0 To .NombreOnglets - 1
                    gbEtatOngl(DGTree).Remove(i)
                    .Onglets(i).TabPage = Nothing
                Next i
                If gbEtatOngl.ContainsKey(DGTree) Then gbEtatOngl.Remove(DGTree)
                
                K_LanceAction(DGTree, E_Action.UNLOAD_MENU)

            End If

        Catch ex As System.Exception
                K_Form_Unload = False
            ErrEmpile(NOM_MODULE, "K_Form_Unload", ex)
        Finally
        End Try

        End With
    End Function
	
	''' <summary>
	''' Opens FSERVIC1 in D2 mode for the field tagged CETag. If the dialog leaves an ID, it is
	''' formatted into ValeurBase and replaces "#" in the field's query. The db_Select result
	''' becomes the control's text; on error the field keeps its old value.
	''' </summary>
	Friend Sub K_AfficheD2(ByVal DGTree as Integer, ByVal ceD2 As T_ChampsEcran, ByVal D2 As cmetaM)
		
		Try
			
			fDescS(DGTree).Mode = E_ModeService.SERVICE_D2
			fDescS(DGTree).Fermer = False
			With fDescG(DGTree)
				.D2Courante = ceD2.CETag
                Dim frmService2 As New FSERVIC1(DGTree)
                frmService2.ShowDialog(.Frm)
                frmService2.Dispose()
                If fDescS(DGTree).ID.Length > 0 Then
                    ' True si le fils de D2 fait un creer !!!!
                    ceD2.ValeurBase = db_FormatID(fDescS(DGTree).ID)
                    D2.Text = db_Select(DGTree, ceD2.Requete.Replace("#", ceD2.ValeurBase))
                End If
            End With
		Catch ex As Exception
			'Case neutre,   Affichage sans conséquence
			ErrEmpile(NOM_MODULE, "K_AfficheD2(" & ceD2.CETag & ")", ex)
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Sets the one-time flag that K_Form_Load reads and clears on the next load.
	''' </summary>
	Friend Sub W_AfficheRNiveau2(bVale as Boolean)
		
		mbAfficheRNiveau2 = bVale
		
	End Sub
	
	''' <summary>
	''' Chooses the right from the mode: consultation needs view, creation needs create, any other
	''' mode needs modify. If the default tab is enabled and allowed, selects the current tab when
	''' visible, else the first visible tab; if none is visible, nothing is selected.
	''' </summary>
	Private Sub W_PositionnePremierTab(ByVal DGTree As Integer)
		
		Dim indOnglet As Integer, Mode As E_ModeHabil
		
		With fDescG(DGTree)
			If .NombreOnglets > 0 Then
				Select Case .Mode
					Case E_Mode.MODE_CONSULTATION
						Mode = E_ModeHabil.modVoir
					Case E_Mode.MODE_CREATION
						Mode = E_ModeHabil.modCreer
					Case Else
						Mode = E_ModeHabil.modModifier
				End Select
				If gbEtatOngl(DGTree)(.OngletDefaut) AndAlso cHabili.GetDroit(DGTree, .CodeOuti, .OngletDefaut.ToString, Mode) Then
					If .Onglets(.OngletCourant).TabPage.Visible Then
						.Onglets(.OngletCourant).TabPage.Select()
					Else
						For indOnglet = 0 To .Onglets.Count - 1
							If .Onglets(indOnglet).TabPage.Visible Then
								.Onglets(indOnglet).TabPage.Select()
								Exit For
							End If
						Next
					End If
				Else
                    For indOnglet = 0 To .Onglets.Count - 1
                        If .Onglets(indOnglet).TabPage.Visible Then
                            .Onglets(indOnglet).TabPage.Select()
                            Exit For
                        End If
                    Next
                End If
            End If
		End With

    End Sub
	
	''' <summary>
	''' Takes one letter per tab and turns each "S" whose tab is in creation into "C". E.g. "PSS"
	''' with tab 2 in creation gives "PSC". Mid is 1-based, hence k+1; the caller's string is ByVal
	''' and stays unchanged.
	''' </summary>
	Friend Function W_TypeOnglets(ByVal DGTree As Integer, ByVal TypeOnglet As String) As String
		
		Dim i As Integer
		
		i = TypeOnglet.IndexOf("S")
		If i >= 0 Then
			
			For k As Integer = i To TypeOnglet.Length-1
				If TypeOnglet.Substring(k, 1)= "S" Then
					If fDescG(DGTree).Onglets(k).EnCreation Then Mid(TypeOnglet, k+1, 1) = "C"
				End If
			Next
		End If
		W_TypeOnglets = TypeOnglet
		
	End Function
	
	Friend Sub W_IntercepteTouche(ByVal DGTree As Integer, ByVal e As KeyEventArgs)
		
		Try
			
			' Ctrl is tested before Alt and Shift, so Ctrl+Shift+F5 takes the Ctrl branch.
			If e.Control Then
				Select Case e.KeyCode
					Case Keys.F5
						If fDescGOpenTree Then
							If (fDescGNiveau(DGTree) > 0) Then
								With fDescG(DGTree)
									If .Mode = E_Mode.MODE_CONSULTATION Then
										e.SuppressKeyPress = True
										' Etat is set true before ZX_FenetreControler, which can
										' clear it to stop printing; FenetreEdition is only set
										' for the EDITION action.
										.Etat = True
										ZX_FenetreControler(DGTree)
                                        If .Etat Then
                                            .FenetreEdition = "FGENES03"
                                            K_LanceAction(DGTree, E_Action.EDITION)
                                            .FenetreEdition = ""
                                        End If
                                    End If
								End With
							End If
						End If
					Case Keys.F12
						e.SuppressKeyPress = True
                        Dim h As New FHISTO01(DGTree)
                        h.ShowDialog(fDescG(DGTree).Frm)
                        h.Dispose()
                End Select
				
			ElseIf e.Alt
				Select Case e.KeyCode
					Case Keys.F4
						' Alt+F4 is always suppressed, so it closes the window only in
						' consultation mode and does nothing otherwise.
						e.SuppressKeyPress = True
						If fDescG(DGTree).Mode = E_Mode.MODE_CONSULTATION Then
							e.SuppressKeyPress = True
							GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_FERMER).PerformClick()
						End If
				End Select
				
			ElseIf e.Shift
				Select Case e.KeyCode
					Case Keys.F5
						If fDescGOpenTree AndAlso (fDescGNiveau(DGTree) > 0) Then
							e.SuppressKeyPress = True
							SpreadExcel(DGTree)
						End If
				End Select
				
			Else
				Select Case e.KeyCode
					Case Keys.F4
						' In edit modes F4 opens the focused date control, if it is enabled.
						If fDescG(DGTree).Mode <> E_Mode.MODE_CONSULTATION AndAlso TypeOf fDescG(DGTree).Frm.ActiveControl Is cMetaM Then
							With CType(fDescG(DGTree).Frm.ActiveControl, cMetaM)
								If .Enabled Then
                                    Select Case .TypeCtl
                                        Case MetaM.cMetaM.TypeOfControl.cpmDate
                                            e.SuppressKeyPress = True
                                            .PerformClick()
                                    End Select
                                End If
                            End With
                        End If
					Case Keys.F3
						If fDescGOpenTree AndAlso (fDescGNiveau(DGTree) > 0) AndAlso fDescG(DGTree).Mode = E_Mode.MODE_CONSULTATION Then
							e.SuppressKeyPress = True
							SpreadSearch(DGTree)
						End If
                    
					Case Keys.F5
						' Without an open window, F5 runs the no-context EDITION_NC print on the
						' main form instead.
						If (DGTree > 0) AndAlso fDescGOpenTree Then
							If fDescG(DGTree).Mode = E_Mode.MODE_CONSULTATION Then
								e.SuppressKeyPress = True
								fDescG(DGTree).Etat = True
								ZX_FenetreControler(DGTree)
                                If fDescG(DGTree).Etat Then
                                    fDescG(DGTree).FenetreEdition = "FEDIT005"
                                    K_LanceAction(DGTree, E_Action.EDITION)
                                    fDescG(DGTree).FenetreEdition = ""
                                End If
							End If
						Else
							e.SuppressKeyPress = True
							K_LanceActionMain(E_Action.EDITION_NC)
						End If
						
					Case Keys.Delete
						' Delete clears an optional combo box, identified by its
						' CHAMP_NON_OBLIGATOIRE background color; required combos keep their
						' value.
						If (fDescG(DGTree).Mode <> E_Mode.MODE_CONSULTATION) AndAlso TypeOf fDescG(DGTree).Frm.ActiveControl Is ComboBox
							If fDescG(DGTree).Frm.ActiveControl.BackColor = CHAMP_NON_OBLIGATOIRE Then
								e.SuppressKeyPress = True
								CType(fDescG(DGTree).Frm.ActiveControl, ComboBox).SelectedIndex = -1
							End If
						End If
				End Select
			End If
			
		Catch ex As Exception
			ErrEmpile(NOM_MODULE, "W_IntercepteTouche", ex)
		End Try
		
	End Sub
	
	''' <summary>
	''' Runs the action only while Etat is true. An exception sets Etat false, so callers such as
	''' K_Form_Unload see the failure.
	''' </summary>
	Friend Sub W_ActionEvenement(ByVal DGTree As Integer, ByVal Action As E_Action)
		
		Try
			If fDescG(DGTree).Etat Then K_LanceAction(DGTree, Action)
		Catch ex As Exception
			fDescG(DGTree).Etat = False
			ErrEmpile(NOM_MODULE, $"W_ActionEvenement({Action})", ex)
		End Try
		
	End Sub
End Module
