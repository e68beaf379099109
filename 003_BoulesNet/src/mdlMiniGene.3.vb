' Helpers for the data-entry screens, each screen identified by the DGTree index into fDescG.
' Every field is a T_ChampsEcran entry: W_AffecteTypeControl stores a type code from
' W_RetourneTypeControle, and W_EtatDesControles and W_PositionneCouleurChamp later use that code
' to lock and colour the field, so type assignment must come first. Combos are filled with an
' IDCombo list kept at the same indexes as their items, which is what lets W_GetListIndexCombo map
' an ID to a list index. Toolbar buttons are shown or enabled through GetBtnGestion and filtered
' by cHabili rights. Each action bracketed by W_ActionEnCours must end with W_TerminerAction.
Option Compare Text
Option Strict Off
Option Explicit On

Imports MetaM

Partial Module mdlMiniGene
	
	
	'--> Pour la gestion de droits (habilitation) pour accès à la saisie
	
	
	'---> Retourne le type de contrôle du controle donné en param
	Friend Function W_RetourneTypeControle(ByVal Ctl As Windows.Forms.Control) As E_TypeControle
		
		Try
			
			' Default result, kept for any type name not listed below.
			W_RetourneTypeControle = E_TypeControle.TC_TEXT
			
			' TypeName gives the runtime class name without namespace, and Option Compare Text
			' makes these string cases case-insensitive.
			Select Case TypeName(Ctl)
				
				Case "TextBox", "RichTextBox"
					W_RetourneTypeControle = E_TypeControle.TC_TEXT
					
				Case "Label", "FormattedLabel", "Line", "Image"
					W_RetourneTypeControle = E_TypeControle.TC_LABEL
					
				Case "ComboBox"
					W_RetourneTypeControle = E_TypeControle.TC_COMBO
					
				Case "cMetaM"
					' MetaM controls share one class, so the kind is read from its TypeCtl
					' property instead of the class name.
					Select Case CType(Ctl, cMetaM).TypeCtl
						Case cMetaM.TypeOfControl.cpmD2
							W_RetourneTypeControle = E_TypeControle.TC_D2
						Case cMetaM.TypeOfControl.cpmDate
							W_RetourneTypeControle = E_TypeControle.TC_DATE
						Case cMetaM.TypeOfControl.cpmTime
							W_RetourneTypeControle = E_TypeControle.TC_TIME
						Case cMetaM.TypeOfControl.cpmComboBox
							W_RetourneTypeControle = E_TypeControle.TC_COMBO
						Case cMetaM.TypeOfControl.cpmLabel
							W_RetourneTypeControle = E_TypeControle.TC_LABEL
						Case cMetaM.TypeOfControl.cpmJauge
							W_RetourneTypeControle = E_TypeControle.TC_JAUGE
						Case cMetaM.TypeOfControl.cpmCheckBox
							W_RetourneTypeControle = E_TypeControle.TC_CHECK
						Case Else
							W_RetourneTypeControle = E_TypeControle.TC_TEXT
					End Select
					
				Case "CheckBox"
					W_RetourneTypeControle = E_TypeControle.TC_CHECK
					
				Case "GroupBox"
					W_RetourneTypeControle = E_TypeControle.TC_GROUPBOX
					
				Case "RadioButton"
					W_RetourneTypeControle = E_TypeControle.TC_RADIOBUTTON
					
				Case "Button"
					W_RetourneTypeControle = E_TypeControle.TC_BUTTON
					
				Case "NumericUpDown"
					W_RetourneTypeControle = E_TypeControle.TC_NUMERIC
					
				Case "CodeSense", "Scintilla"
					W_RetourneTypeControle = E_TypeControle.TC_CODEMAX
					
				Case "Panel"
					W_RetourneTypeControle = E_TypeControle.TC_FRAME
					
				Case "TabControl", "TabPage"
					W_RetourneTypeControle = E_TypeControle.TC_TABONGLET
					
				Case "FPSpreadADO.fpSpread", "fpSpread"
					W_RetourneTypeControle = E_TypeControle.TC_SPREAD
					
				Case Else
					W_RetourneTypeControle = E_TypeControle.TC_TEXT
			End Select
		Catch ex As Exception
			
			' On any failure the field is treated as plain text, so callers still get a usable
			' code.
			W_RetourneTypeControle = E_TypeControle.TC_TEXT
			
			ErrEmpile(NOM_MODULE, "W_RetourneTypeControle(" & Ctl.Name & ")", ex)
		End Try
		
	End Function

    Private Sub W_SelectInCombo(ByVal cbo As System.Windows.Forms.ComboBox, ByVal champsEcran As T_ChampsEcran)
		
		Dim C As Integer
		Dim I As Integer
		Dim sValeur() As String
		
		Try
			
			' Both lists are reset together so they stay the same length; IDCombo stays Nothing
			' when no values are found.
			cbo.Items.Clear()
			champsEcran.IDCombo = Nothing
			
			C = W_SplitVirg(champsEcran.ListeValeurs, sValeur)
			If C > 0 Then
				champsEcran.IDCombo = New List(Of String)
				With champsEcran.IDCombo
					
					Dim bID As Boolean = True
					' Upper bound is the value returned by W_SplitVirg, used as the last index
					' read.
					For I = 0 To C
						If bID Then
							.Add(sValeur(I))
						Else
							cbo.Items.Add(sValeur(I))
						End If
						' Toggling after every element sends even positions to IDCombo and odd
						' positions to the visible items.
						bID = Not bID
					Next 
					
				End With
			End If
			
		Catch ex As Exception
			
			ErrEmpile(NOM_MODULE, "W_SelectInCombo(" & cbo.Name & ")", ex)
		End Try
		
	End Sub
	
	''' <summary>
	''' Same combo layout as W_SelectInCombo, but read from the query lsRequ through db_Select:
	''' column 0 of each row is the ID and column 1 the displayed label.
	''' </summary>
	Friend Sub db_SelectInCombo(ByVal DGTree As Integer, ByVal cbo As System.Windows.Forms.ComboBox, ByVal champsEcran As T_ChampsEcran, ByVal lsRequ As String)
		
		Dim I As Integer
		Dim N As Integer
		Dim sValeur(,) As String
		
		Try
			
			With champsEcran
				cbo.Items.Clear()
				.IDCombo = Nothing
				
				N = db_Select(DGTree, lsRequ, sValeur)
				' Zero rows still gives an empty IDCombo list; only a negative result from
				' db_Select leaves it Nothing.
				If N >= 0 Then
					
					.IDCombo = New List(Of String)
					With .IDCombo
						
						For I = 0 To N - 1
							.Add(sValeur(0, I))
							cbo.Items.Add(sValeur(1, I))
						Next 
						
					End With
				End If
			End With
		Catch ex As Exception
			
			ErrEmpile(NOM_MODULE, "db_SelectInCombo(" & cbo.Name & ")", ex)
		End Try
		
	End Sub
	
	''' <summary>
	''' Returns the ID of the record shown on the current tab. A tab of type "P" uses the screen's
	''' own fDescG ID; any other tab reads its spread. No exception handling here, so errors go to
	''' the caller.
	''' </summary>
	Friend Function W_GetCurrentOngletID(ByVal DGTree As Integer) As String
		
		Dim Sp As FarPoint.Win.Spread.FpSpread
		
		If TypeOnglet(DGTree, fDescG(DGTree).OngletCourant) <> "P" Then
			
			Sp = GetSprdOnglet(DGTree, fDescG(DGTree).OngletCourant)
			
			' An empty sheet returns the literal text "NULL" rather than an empty string.
			If Sp.ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) < 0 Then
				W_GetCurrentOngletID = "NULL"
			Else
				' The record ID is taken from the last column of the active row, then passed
				' through db_FormatID.
				W_GetCurrentOngletID = db_FormatID(Sp.ActiveSheet.GetText(Sp.ActiveSheet.ActiveRowIndex, Sp.ActiveSheet.ColumnCount - 1))
			End If
		Else
			W_GetCurrentOngletID = fDescG(DGTree).ID
		End If
		
	End Function
	
	''' <summary>
	''' Sets TypeControl on every field. Later calls such as W_ActiveControl and
	''' W_PositionneCouleurChamp depend on it.
	''' </summary>
	Private Sub W_AffecteTypeControl(ByVal ChampsEcran As Dictionary(Of String, mdlStruct.T_ChampsEcran))
		
		Dim aChampsEcran As KeyValuePair(Of String, mdlStruct.T_ChampsEcran)
		Dim bDateSyst As Boolean
		
		Try
			
			bDateSyst = False
			
			For Each aChampsEcran In ChampsEcran
				
				With aChampsEcran.Value
					'---> Contrôle associé au champs
					.TypeControl = W_RetourneTypeControle(.Ctl)
					' Only the first date field met in dictionary order receives gdDateSyst;
					' bDateSyst stops the rest.
					If Not bDateSyst Then
						If .TypeControl = E_TypeControle.TC_DATE Then
							CType(.Ctl, MetaM.cMetaM).DateSyst = gdDateSyst
							bDateSyst = True
						End If
					End If
				End With
				
			Next 
			
		Catch ex As Exception
			
			ErrEmpile(NOM_MODULE, "W_AffecteTypeControl", ex)
		End Try
		
	End Sub
	
	''' <summary>
	''' Maps a record ID back to a combo index by searching IDCombo, which shares indexes with the
	''' combo items. Returns -1 for an empty ID, a combo never filled or an ID not found. A Nothing
	''' ID fails on Length and also ends at -1 through the catch.
	''' </summary>
	Friend Function W_GetListIndexCombo(ByVal champsEcran As T_ChampsEcran, ByVal ID As String) As Integer
		
		Dim I As Integer
		
		Try
			
			If ID.Length = 0 Then
				W_GetListIndexCombo = -1
				Exit Function
			End If
			
			If champsEcran.IDCombo Is Nothing Then
				
				W_GetListIndexCombo = -1
				
			Else
				' Single quotes are removed first, so a quoted ID such as '12' matches the stored
				' 12.
				ID = ID.Replace("'", "")
				
				' Searching from the end means the last position wins when an ID appears twice.
				For I = champsEcran.IDCombo.Count - 1 To 0 Step -1
					If champsEcran.IDCombo(I) = ID Then
						W_GetListIndexCombo = I
						Exit Function
					End If
				Next 
				
				W_GetListIndexCombo = -1
			End If
			
		Catch ex As Exception
			
			W_GetListIndexCombo = -1
			
			ErrEmpile(NOM_MODULE, "W_GetListIndexCbo", ex)
		End Try
		
	End Function
	
	''' <summary>
	''' Radio buttons are found by name: group name plus value. Example: group "grpSexe" with value
	''' "M" selects "grpSexeM". An empty value leaves every button unchecked.
	''' </summary>
	Friend Sub W_SetValeurRadio(ByVal GrpBox As Windows.Forms.GroupBox, ByVal sVale As String)
		
		Dim rad As Windows.Forms.RadioButton
		
		Try
			
			' All buttons are cleared first so no earlier choice stays checked alongside the new
			' one.
			For Each rad In GrpBox.Controls.OfType(Of Windows.Forms.RadioButton)
				rad.Checked = False
			Next 
			
			If sVale.Length > 0 Then
				
				' A value with no matching button yields Nothing here; the next line then raises
				' an exception, which the catch logs.
				rad = GrpBox.Controls(GrpBox.Name & sVale)
				rad.Checked = True
				' PerformClick also runs the button's Click handlers, so code hooked to the choice
				' reacts as if the user had clicked.
				rad.PerformClick()
				
			End If
			
		Catch ex As Exception
			
			ErrEmpile(NOM_MODULE, "W_SetValeurRadio(" & GrpBox.Name & ")", ex)
		End Try
		
	End Sub
	
	''' <summary>
	''' Reverse of W_SetValeurRadio: the value is the checked button's name with the group name
	''' removed, e.g. "grpSexeM" gives "M". Returns "" when nothing is checked.
	''' </summary>
	Friend Function W_GetValeurRadio(ByVal GrpBox As Windows.Forms.GroupBox) As String
		
		Dim rad As Windows.Forms.RadioButton
		
		Try
			
			For Each rad In GrpBox.Controls.OfType(Of Windows.Forms.RadioButton)
				If rad.Checked Then
					W_GetValeurRadio = rad.Name.Replace(GrpBox.Name, "")
					Exit Function
				End If
			Next 
			
			W_GetValeurRadio = ""
			
		Catch ex As Exception
			
			W_GetValeurRadio = ""
			
			ErrEmpile(NOM_MODULE, "W_GetValeurRadio(" & GrpBox.Name & ")", ex)
		End Try
		
	End Function
	
	'---> Impacte visibilité/état du bouton
	Friend Sub W_EtatBtn(ByVal DGTree As Integer, ByVal btn As E_Button, ByVal prop As E_EtatCtl, ByVal bEtat As Boolean)
		
		' Without an index, the request applies to every management button.
		Call W_EtatBtn(DGTree, btn, prop, bEtat, E_IdxButtonGestion.IDX_ALL_GESTION)
		
	End Sub
	
	''' <summary>
	''' Sets Visible or Enabled, chosen by prop, on one group of toolbar buttons. IdxBtnGestion is
	''' read only for BTN_GESTION.
	''' </summary>
	Friend Sub W_EtatBtn(ByVal DGTree As Integer, ByVal btn As E_Button, ByVal prop As E_EtatCtl, ByVal bEtat As Boolean, ByVal IdxBtnGestion As E_IdxButtonGestion)
		
		Select Case btn
			Case E_Button.BTN_NAVIGATION
				
				If prop = E_EtatCtl.ETAT_VISIBLE Then
					
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_PREMIER).Visible = bEtat
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_PRECEDENT).Visible = bEtat
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_SUIVANT).Visible = bEtat
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_DERNIER).Visible = bEtat
					' The list button is shown only on a level 1 screen, though enabling it has no
					' such limit.
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_LISTE).Visible = bEtat And fDescGNiveau(DGTree) = 1
					
				Else
					
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_PREMIER).Enabled = bEtat
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_PRECEDENT).Enabled = bEtat
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_SUIVANT).Enabled = bEtat
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_DERNIER).Enabled = bEtat
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_LISTE).Enabled = bEtat
					
				End If
				
			Case E_Button.BTN_GESTION
				
				If prop = E_EtatCtl.ETAT_VISIBLE Then
					
					If (IdxBtnGestion = E_IdxButtonGestion.IDX_ALL_GESTION) Or (IdxBtnGestion = E_IdxButtonGestion.IDX_CREER) Then
						' A management button is shown or enabled only if bEtat is True and
						' cHabili grants the matching right for the screen's CodeOuti with "F".
						' AndAlso skips the rights lookup when bEtat is False.
						GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_CREER).Visible = bEtat AndAlso cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, "F", E_ModeHabil.modCreer)
					End If
					If (IdxBtnGestion = E_IdxButtonGestion.IDX_ALL_GESTION) Or (IdxBtnGestion = E_IdxButtonGestion.IDX_MODIFIER) Then
						GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_MODIFIER).Visible = bEtat AndAlso cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, "F", E_ModeHabil.modModifier)
					End If
					If (IdxBtnGestion = E_IdxButtonGestion.IDX_ALL_GESTION) Or (IdxBtnGestion = E_IdxButtonGestion.IDX_SUPPRIMER) Then
						GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_SUPPRIMER).Visible = bEtat AndAlso cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, "F", E_ModeHabil.modSupprimer)
					End If
					If (IdxBtnGestion = E_IdxButtonGestion.IDX_ALL_GESTION) Or (IdxBtnGestion = E_IdxButtonGestion.IDX_DUPLIQUER) Then
						GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_DUPLIQUER).Visible = bEtat AndAlso cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, "F", E_ModeHabil.modDupliquer)
					End If
					
				Else
					If (IdxBtnGestion = E_IdxButtonGestion.IDX_ALL_GESTION) Or (IdxBtnGestion = E_IdxButtonGestion.IDX_CREER) Then
						GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_CREER).Enabled = bEtat AndAlso cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, "F", E_ModeHabil.modCreer)
					End If
					If (IdxBtnGestion = E_IdxButtonGestion.IDX_ALL_GESTION) Or (IdxBtnGestion = E_IdxButtonGestion.IDX_MODIFIER) Then
						GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_MODIFIER).Enabled = bEtat AndAlso cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, "F", E_ModeHabil.modModifier)
					End If
					If (IdxBtnGestion = E_IdxButtonGestion.IDX_ALL_GESTION) Or (IdxBtnGestion = E_IdxButtonGestion.IDX_SUPPRIMER) Then
						GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_SUPPRIMER).Enabled = bEtat AndAlso cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, "F", E_ModeHabil.modSupprimer)
					End If
					If (IdxBtnGestion = E_IdxButtonGestion.IDX_ALL_GESTION) Or (IdxBtnGestion = E_IdxButtonGestion.IDX_DUPLIQUER) Then
						GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_DUPLIQUER).Enabled = bEtat AndAlso cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, "F", E_ModeHabil.modDupliquer)
					End If
					
				End If
				
			Case E_Button.BTN_VALIDATION
				
				If prop = E_EtatCtl.ETAT_VISIBLE Then
					
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ENREGISTRER).Visible = bEtat
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ANNULER).Visible = bEtat
					
				Else
					
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ENREGISTRER).Enabled = bEtat
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ANNULER).Enabled = bEtat
					
				End If
				
			Case E_Button.BTN_FERMER
				
				If prop = E_EtatCtl.ETAT_VISIBLE Then
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_FERMER).Visible = bEtat
				Else
					GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_FERMER).Enabled = bEtat
				End If
				
			Case E_Button.BTN_LBLMODE
				
				' The mode label always changes Visible, whatever prop says.
				GetLabelGestionMode(DGTree).Visible = bEtat
				
		End Select
		
	End Sub
	
	'---> Pour forcer le rafraichissement de chaque spread non chargé
	'		->	Affichage en mode arbo
	Private Sub W_OngletReInit(ByVal DGTree As Integer)
		
		Dim I As Integer
		
		' Marks every tab as needing a refresh, so each spread reloads when next displayed instead
		' of keeping old data.
		With fDescG(DGTree)
			If .NombreOnglets > 0 Then
				For I = 0 To .Onglets.Count - 1
					.Onglets.Item(I).Refresh = True
				Next 
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' Locks or unlocks every field for the mode: all are locked when viewing, and when editing or
	''' creating each field follows its EnModification or EnCreation flag. Colours are updated in
	''' every mode, even one not listed.
	''' </summary>
	Private Sub W_EtatDesControles(ByVal Mode As E_Mode, ByVal ChampsEcran As Dictionary(Of String, mdlStruct.T_ChampsEcran))
		
		Dim aChampsEcran As KeyValuePair(Of String, mdlStruct.T_ChampsEcran)
		
		Try
			
			For Each aChampsEcran In ChampsEcran
				
				Select Case Mode
					
					Case E_Mode.MODE_CONSULTATION
						
						Call W_ActiveControl(aChampsEcran.Value.Ctl, False)
						
					Case E_Mode.MODE_MODIFICATION
						
						Call W_ActiveControl(aChampsEcran.Value.Ctl, aChampsEcran.Value.EnModification)
						
					Case E_Mode.MODE_CREATION
						
						Call W_ActiveControl(aChampsEcran.Value.Ctl, aChampsEcran.Value.EnCreation)
						
				End Select
				
				Call W_PositionneCouleurChamp(Mode, aChampsEcran.Value)
				
			Next 
			
		Catch ex As Exception
			
			ErrEmpile(NOM_MODULE, "W_EtatDesControles", ex)
		End Try
		
	End Sub
	
	'--> Bloque chaque controle suivant son type
	Friend Sub W_ActiveControl(ByVal Ctl As Windows.Forms.Control, ByVal Etat As Boolean)
		
		Try
			
			' Types with no case here, such as labels, spreads, panels and tabs, are left
			' unchanged.
			Select Case W_RetourneTypeControle(Ctl)
				
				Case E_TypeControle.TC_TEXT
					' Text boxes become ReadOnly rather than disabled, so their text can still be
					' selected and scrolled; unrecognised controls are simply disabled.
					If TypeOf Ctl Is Windows.Forms.TextBoxBase Then
						CType(Ctl, Windows.Forms.TextBoxBase).ReadOnly = Not Etat
					ElseIf TypeOf Ctl Is MetaM.cMetaM Then
						CType(Ctl, MetaM.cMetaM).Enabled = Etat
					Else
						Ctl.Enabled = Etat
					End If
					
				Case E_TypeControle.TC_GROUPBOX
					Ctl.Enabled = Etat
					' TabStop follows the state so Tab skips locked fields.
					Ctl.TabStop = Etat
					
				Case E_TypeControle.TC_CHECK
					Ctl.Enabled = Etat
					Ctl.TabStop = Etat
					
				Case E_TypeControle.TC_COMBO
					Ctl.Enabled = Etat
					Ctl.TabStop = Etat
					
				Case E_TypeControle.TC_DATE, E_TypeControle.TC_D2, E_TypeControle.TC_TIME
					CType(Ctl, MetaM.cMetaM).Enabled = Etat
					Ctl.TabStop = Etat
					
				Case E_TypeControle.TC_BUTTON, E_TypeControle.TC_NUMERIC
					Ctl.Enabled = Etat
					Ctl.TabStop = Etat
					
			End Select
			
		Catch ex As Exception
			
			ErrEmpile(NOM_MODULE, "W_ActiveControl(" & Ctl.Name & ")", ex)
		End Try
		
	End Sub
	
	''' <summary>
	''' Changes whether a field is required, then repaints it. Unknown names are ignored.
	''' </summary>
	Friend Sub W_RendreObligatoire(ByVal ctlName As String, ByVal Etat As Boolean, ByVal ChampsEcran As Dictionary(Of String, mdlStruct.T_ChampsEcran))
		
		Try
			
			If ChampsEcran.ContainsKey(ctlName) Then
				
				ChampsEcran.Item(ctlName).Obligatoire = Etat
				
				'---> Défini la bonne couleur en fonction du type d'objet
				Call W_PositionneCouleurChamp(E_Mode.MODE_MODIFICATION, ChampsEcran.Item(ctlName))
				
			End If
			
		Catch ex As Exception
			
			ErrEmpile(NOM_MODULE, "W_RendreObligatoire", ex)
		End Try
		
	End Sub
	
	'---> Positionne la bonne couleur en fonction du type de contrôle
	Private Sub W_PositionneCouleurChamp(ByVal Mode As E_Mode, ByVal ChampsEcran As mdlStruct.T_ChampsEcran)
		
		' In view mode group boxes, check boxes and code editors keep their colour; every other
		' type gets the view colour.
		If Mode = E_Mode.MODE_CONSULTATION Then
			
			Select Case ChampsEcran.TypeControl
				Case E_TypeControle.TC_CODEMAX, E_TypeControle.TC_GROUPBOX, E_TypeControle.TC_CHECK
					
				Case E_TypeControle.TC_DATE, E_TypeControle.TC_TIME
					' Date and time controls are cast to cMetaM so the MetaM BackColor member is
					' used.
					CType(ChampsEcran.Ctl, cMetaM).BackColor = CHAMP_MODE_CONSULTATION
					
				Case Else
					ChampsEcran.Ctl.BackColor = CHAMP_MODE_CONSULTATION
					
			End Select
			
		Else
			
			Select Case ChampsEcran.TypeControl
				
				Case E_TypeControle.TC_DATE, E_TypeControle.TC_TIME
					'Condition  1 : Mode Modification car ce qui intéresse c'est que si en modif le champs est modifiable
					'Condition  2 : Mode Création car un champs modifiable en modif ne l'est pas forcément en création et vice versa
					If ((Mode = E_Mode.MODE_MODIFICATION) And ChampsEcran.EnModification) OrElse ((Mode = E_Mode.MODE_CREATION) And ChampsEcran.EnCreation) Then
						
						If ChampsEcran.Obligatoire Then
							CType(ChampsEcran.Ctl, cMetaM).BackColor = CHAMP_OBLIGATOIRE
						Else
							CType(ChampsEcran.Ctl, cMetaM).BackColor = CHAMP_NON_OBLIGATOIRE
						End If
					Else
						CType(ChampsEcran.Ctl, cMetaM).BackColor = CHAMP_NON_MODIFIABLE
					End If
					
				' These types keep their own colour in every mode.
				Case E_TypeControle.TC_GROUPBOX, E_TypeControle.TC_CHECK, E_TypeControle.TC_CODEMAX
				Case Else
					
					'Condition  1 : Mode Modification car ce qui intéresse c'est que si en modif le champs est modifiable
					'Condition  2 : Mode Création car un champs modifiable en modif ne l'est pas forcément en création et vice versa
					If ((Mode = E_Mode.MODE_MODIFICATION) And ChampsEcran.EnModification) OrElse ((Mode = E_Mode.MODE_CREATION) And ChampsEcran.EnCreation) Then
						
						If ChampsEcran.Obligatoire Then
							ChampsEcran.Ctl.BackColor = CHAMP_OBLIGATOIRE
						Else
							ChampsEcran.Ctl.BackColor = CHAMP_NON_OBLIGATOIRE
						End If
					Else
						ChampsEcran.Ctl.BackColor = CHAMP_NON_MODIFIABLE
					End If
					
			End Select
			
		End If
		
	End Sub
	
	'---> Pour positionner le focus sur le Tab souhaité
	Friend Function W_PositionneFocusTab(ByVal DGTree As Integer, ByVal Index As Integer) As Boolean
		
		If fDescG(DGTree).NombreOnglets > 0 Then
			
			If Index <> -1 Then
				
				W_PositionneFocusTab = False
				
				If GetTabOnglet(DGTree).TabPages.Item(String.Format("tabPage{0}", Index)).Enabled Then
					
					Call GetTabOnglet(DGTree).SelectTab(String.Format("tabPage{0}", Index))
					
					fDescG(DGTree).OngletCourant = Index
					
					W_PositionneFocusTab = True
					
				End If
				
			Else
				W_PositionneFocusTab = False
			End If
			
		Else
			W_PositionneFocusTab = True
		End If
		
	End Function
	
	''' <summary>
	''' Text form of the tab index. Numeric text is converted by CInt and sent to the integer
	''' overload; any other text returns True with no tab change.
	''' </summary>
	Friend Function W_PositionneFocusTab(ByVal DGTree As Integer, ByVal Index As String) As Boolean
		
		If fDescG(DGTree).NombreOnglets > 0 Then
			
			If IsNumeric(Index) Then
				W_PositionneFocusTab = W_PositionneFocusTab(DGTree, CInt(Index))
			Else
				W_PositionneFocusTab = True
			End If
			
		Else
			W_PositionneFocusTab = True
		End If
		
	End Function
	
	'---> Gestion etat de la saisie (empecher double clique sur valider par exemple)
	Friend Function W_ActionEnCours() As Boolean
		
		W_ActionEnCours = W_ActionEnCours(False)
		
	End Function
	
	''' <summary>
	''' Returns the previous busy flag and sets it if it was clear, so the first caller gets False
	''' and continues while later callers get True until W_TerminerAction. AppStarting is used for
	''' background work, the wait cursor otherwise.
	''' </summary>
	Friend Function W_ActionEnCours(ByVal bAsync As Boolean) As Boolean
		
		W_ActionEnCours = gbEnCours
		
		If Not gbEnCours Then
			gbEnCours = True
			If bAsync Then
				System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.AppStarting
			Else
				System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
			End If
		End If
		
	End Function
	
	''' <summary>
	''' Ends the action opened by W_ActionEnCours; without this call every later action would see
	''' itself as already running.
	''' </summary>
	Friend Sub W_TerminerAction()
		
		gbEnCours = False
		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
		
	End Sub
	
	Private Sub W_SS_AnnuOngletsCreation(ByVal DGTree As Integer)
		
		Dim I As Integer
		Dim C As Integer
		
		Try
			
			' IndexOf gives the 0-based position of the first "C", and adding 1 makes 0 mean none.
			' Example: "PLCC" gives 3, so the loop covers indexes 2 and 3.
			C = fDescG(DGTree).TypeOnglet.IndexOf("C") + 1
			
			If C > 0 Then
				
				For I = C - 1 To fDescG(DGTree).TypeOnglet.Length - 1
					
					' Each tab of type C from that point on is cancelled through K_Onglet_Annuler.
					If TypeOnglet(DGTree, I) = "C" Then
						Call K_Onglet_Annuler(DGTree, I)
					End If
					
				Next 
				
			End If
			
		Catch ex As Exception
			
			ErrEmpile(NOM_MODULE, "W_SS_AnnuOngletsCreation", ex)
		End Try
		
	End Sub
	
End Module
