' A Windows form derived from FBASE001 that maintains NOMENC rows for the TYPOLO entry identified
' by the tree branch passed to the constructor. The Z_ overrides supply the form-specific parts.
' Z_InitChamps binds controls to NOMENC columns and seeds defaults from TYPOLO. Z_InitTradChamps
' registers labels for translation. Z_ControleSaisie validates input before it is saved.
' Z_FormLoad sets the mbIntr and mbSemiIntr flags, and Z_InitConsultation reads mbSemiIntr to
' enable buttons, so the load must have run before consultation for the button rights to be
' correct.
Option Compare Text
Option Strict Off
Option Explicit On
Public Class FNOMENC1
    Inherits FBASE001

    '**************************************************************************************************************
    '*  Gérer les nomenclatures
    '* ============================================================================================================
    '*
    '* Si spécifique est à "intrant,
    '* Si semi-spécifique est à "semi-intrant ,
    '**************************************************************************************************************

    '**************************************************************************************************
    '*  Gérer le descriptif des nomenclatures suivant le type sélectionné:
    '*      - Nomenclatures gérées dans la table: NOMENC
    '* ============================================================================================================


    'Variables propres à la fenêtre ...........................................
    'intrant 
    Private mbIntr As Boolean
    'semi intrant 
    Private mbSemiIntr As Boolean
    '------------------------------------------------------------------------------


    'Fin de la déclaration des variables spécifique à la gestion de la "WinForm" ......

    '--------------------------------------------------------------------------------
    ' Initialisation des variables MG de la form
    '--------------------------------------------------------------------------------
    Friend Sub New(ByVal DGTree As Integer)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()
            ' The branch id keys every db_Select call and every fDescG lookup in the form,
            ' including the TYPOLO ID used in the queries.
            Branche = DGTree
            DescG = fDescG(DGTree)
            DescS = fDescS(DGTree)

            ' Passed to ErrEmpile by every Catch block, so reported errors name this form.
            NOM_MODULE = "FNOMENC1"

            ONGLET_DEFAUT = -1
            TABLE_ONGLET = ""
            TYPE_ONGLET = ""
            ' The value matches the CETag of the first ChampsEcran entry built in Z_InitChamps.
            CHAMP_DEFAUT = "txtCode"

    End Sub

    '--------------------------------------------------------------------------------
    ' Mise à jour des variables MG de la form
    '--------------------------------------------------------------------------------
    Protected Overrides Sub Z_FormLoad()
        ' Read by position in the order of the select list: index 0 holds PROD_MG and index 1
        ' holds INTR.
        Dim TabInstr() As String
 
        Try
            'Récupération des PRODMG des produits actifs qui sont bel et bien intr ou semi-intr
            Call db_Select(Branche, "select T.PROD_MG,T.INTR " & _
                "from MINGEN M,TYPOLO T " & _
                "where M.PRODACTF='O' and M.PROD_MG=T.PROD_MG " & _
                "and T.ID=" & fDescG(Branche, 1).ID, TabInstr)
            Dim sProdMG As String = TabInstr(0)
            Dim sIntr As String = TabInstr(1)
            ' An empty PROD_MG means no active product matched the current typology, so all
            ' buttons end up disabled for non-supervisors.
            If sProdMG = vbNullString Then
                mbIntr = False
                mbSemiIntr = False
            Else
                mbIntr = True
                ' Option Compare Text makes this test case-insensitive. With INTR "I", mbIntr is
                ' True and mbSemiIntr is False. With any other value, such as "S", both flags are
                ' True.
                If sIntr = "I" Then
                    mbSemiIntr = False
                Else
                    mbSemiIntr = True
                End If
            End If

            ' If the base load fails, the form stops here, so code casing is left unchanged and
            ' mbUnloaded is not cleared.
            If K_Form_Load(Branche) = False Then Exit Sub

            'Spécifique
            If DescG.UnloadMe = False Then
                txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
            End If

            ' Cleared only after a complete load with no exception.
            mbUnloaded = False

        Catch ex As System.Exception

            Call ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)

        End Try

    End Sub

    Protected Overrides Sub Z_InitChamps()
        Try
            'Initialisation des champs
            ChampsEcran = New System.Collections.Generic.Dictionary(Of String, T_ChampsEcran)
            Dim Champ As T_ChampsEcran
            Champ = New T_ChampsEcran
            Champ.CETag = "txtCode"
            Champ.ChampBase = "NOME"
            Champ.Obligatoire = True
            Champ.EnSelection = True
            Champ.EnCreation = True
            ' The code can be entered at creation but not changed afterwards, and its length is
            ' capped at 15.
            Champ.EnModification = False
            Champ.Longueur = 15
            'Spécifique
            Champ.NumOnglet = "E"
            Champ.Ctl = txtCode
            ChampsEcran.Add(Champ.CETag, Champ)
            Champ = Nothing
            'Spécifique
            Champ = New T_ChampsEcran
            Champ.CETag = "txtLibl"
            Champ.ChampBase = "LIBL"
            Champ.Obligatoire = True
            Champ.EnSelection = True
            Champ.EnCreation = True
            Champ.EnModification = True
            Champ.Longueur = 0
            'Spécifique
            Champ.Ctl = txtLibl
            ChampsEcran.Add(Champ.CETag, Champ)
            Champ = Nothing
            'Spécifique
            Champ = New T_ChampsEcran
            Champ.CETag = "txtLiblDEUT"
            Champ.ChampBase = "LIBLDEUT"
            Champ.Obligatoire = True
            Champ.EnSelection = True
            Champ.EnCreation = True
            Champ.EnModification = True
            Champ.Longueur = 0
            'Spécifique
            Champ.Ctl = txtLiblDEUT
            ChampsEcran.Add(Champ.CETag, Champ)
            Champ = Nothing
            'Spécifique
            Champ = New T_ChampsEcran
            Champ.CETag = "txtTri"
            Champ.ChampBase = "TRI"
            Champ.Obligatoire = False
            Champ.EnSelection = True
            Champ.EnCreation = True
            Champ.EnModification = True
            ' Three characters are enough for the upper bound of 255 that Z_ControleSaisie
            ' enforces.
            Champ.Longueur = 3
            'Spécifique
            Champ.Ctl = txtTri
            ChampsEcran.Add(Champ.CETag, Champ)
            Champ = Nothing
            'Spécifique
            Champ = New T_ChampsEcran
            Champ.CETag = "lblProdMG"
            Champ.ChampBase = "PROD_MG"
            ' The default comes from the TYPOLO row of the current branch, so new nomenclatures
            ' inherit its PROD_MG. This field and the TYPO field are never editable in
            ' modification.
            Champ.ValeurDefaut = db_Select(Branche, _
                                           "select PROD_MG " & _
                                           "from TYPOLO " & _
                                           "where ID=" & fDescG(Branche, 1).ID)
            Champ.Obligatoire = False
            Champ.EnSelection = True
            Champ.EnCreation = True
            Champ.EnModification = False
            Champ.Ctl = lblProdMG
            ChampsEcran.Add(Champ.CETag, Champ)
            Champ = Nothing
            'Spécifique
            Champ = New T_ChampsEcran
            Champ.CETag = "lblCodeCate"
            Champ.ChampBase = "TYPO"
            Champ.ValeurDefaut = db_Select(Branche, _
                                           "select TYPO " & _
                                           "from TYPOLO " & _
                                           "where ID=" & fDescG(Branche, 1).ID)
            Champ.Obligatoire = False
            Champ.EnSelection = True
            Champ.EnCreation = True
            Champ.EnModification = False
            Champ.Ctl = lblCodeCate
            ChampsEcran.Add(Champ.CETag, Champ)
            Champ = Nothing
            'Spécifique
            Champ = New T_ChampsEcran
            Champ.CETag = "lblCate"
            'Spécifique
            Champ.ChampBase = ""
            Champ.ValeurDefaut = db_Select(Branche, _
                                           "select LIBL " & _
                                           "from TYPOLO " & _
                                           "where ID=" & fDescG(Branche, 1).ID)
            Champ.Obligatoire = False
            Champ.EnSelection = True
            Champ.EnCreation = True
            Champ.EnModification = False
            Champ.Ctl = lblCate
            ChampsEcran.Add(Champ.CETag, Champ)
            Champ = Nothing

            ' The completed dictionary is handed to the shared setup, which owns its use from here
            ' on.
            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As System.Exception

            Call ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)

        End Try
    End Sub

    Protected Overrides Sub Z_InitTradChamps()
        Dim Champ As T_TradChampsEcran
        ' A local dictionary keyed by control name. It is released once ZX_InitTradChamps has
        ' translated the labels.
        Dim TradChampsEcran As System.Collections.Generic.Dictionary(Of String, T_TradChampsEcran) = New System.Collections.Generic.Dictionary(Of String, T_TradChampsEcran)
        Try
            Champ = New T_TradChampsEcran(lbl_Libl)
            'Spécifique
            TradChampsEcran.Add(Champ.Ctl.Name, Champ)
            Champ = Nothing
            Champ = New T_TradChampsEcran(lbl_Code)
            TradChampsEcran.Add(Champ.Ctl.Name, Champ)
            Champ = Nothing
            Champ = New T_TradChampsEcran(lbl_Typo)
            'Spécifique
            TradChampsEcran.Add(Champ.Ctl.Name, Champ)
            Champ = Nothing
            Champ = New T_TradChampsEcran(lbl_LiblDeut)
            TradChampsEcran.Add(Champ.Ctl.Name, Champ)
            Champ = Nothing

            'Traduction des libellés
            ZX_InitTradChamps(Me, TradChampsEcran)
            TradChampsEcran = Nothing

        Catch ex As System.Exception

            Call ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)

        End Try
    End Sub

    Protected Overrides Sub Z_InitConsultation()
        Try

            'Initialise les champs pour le mode CONSULTATION
            Call ZX_InitConsultation(Branche, ChampsEcran)
            'Spécifique
            lblCate.Text = db_Select(Branche, _
                                     "select LIBL " & _
                                     "from TYPOLO " & _
                                     "where ID=" & fDescG(Branche, 1).ID)
            'Spécifique
            'Affichage des boutons selon le niveau 
            If InfoMG.AccesSuperV Then
                ' Supervisors get every management button whatever the flags are.
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, True)
            Else
                'Cas semi-intrant
                If mbSemiIntr Then
                    ' Semi-intrant products allow creation only. Intrant products (mbIntr True,
                    ' mbSemiIntr False) and typologies with no active product fall to the Else
                    ' branch, where every button is disabled.
                    W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, True, E_IdxButtonGestion.IDX_CREER)
                    W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False, E_IdxButtonGestion.IDX_MODIFIER)
                    W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False, E_IdxButtonGestion.IDX_SUPPRIMER)
                Else
                    'Sinon aucun droit de traitement
                    W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False)
                End If
            End If

        Catch ex As System.Exception

            Call ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)

        End Try
    End Sub

    '--------------------------------------------------------------------------------
    ' Contrôles de saisie
    '--------------------------------------------------------------------------------
    ' Retour: True si OK
    '--------------------------------------------------------------------------------
    Protected Overrides Function Z_ControleSaisie() As Boolean
        Try
            Z_ControleSaisie = False

            'Interdire de créer une nomenclature existante
            If (DescG.Mode = E_Mode.MODE_CREATION) Then
                ' Counts NOMENC rows with the same trimmed code under the same TYPO. For example,
                ' code "ABC" with one existing row gives a count of 1: error 8012 is shown, focus
                ' returns to the code, and the function returns False.
                If (CInt(db_Select(Branche, _
                                    "select count(ID) from NOMENC " & _
                                    "where " & _
                                        "NOME=" & db_Format(Trim(txtCode.Text)) & " and " & _
                                        "TYPO='" & Replace(lblCodeCate.Text, "'", "''") & "'")) > 0) Then
                    Call ErrBox(ErrApp(8012, _
                                       "nomenclature", _
                                       txtCode.Text), _
                                E_IconErreur.ICON_EXCLAMATION)
                    txtCode.Focus()
                    Exit Function
                End If
            End If

            'Contrôler le tri si renseigné: entre 1 et 255
            If txtTri.Text.Length > 0 Then
                If IsNumeric(txtTri.Text) Then
                    Dim m_Val As Decimal
                    m_Val = CType(txtTri.Text, Decimal)
                    If (m_Val < 1) Then
                        txtTri.Text = "" 'Trop petit
                    ElseIf m_Val > 255 Then
                        txtTri.Text = "255" 'Trop grand
                    End If
                Else
                    txtTri.Text = ""
                End If
            End If

            ' Reached only when no duplicate was found in creation mode.
            Z_ControleSaisie = True

        Catch ex As System.Exception
            ' Any exception counts as a failed check, so the save does not proceed on this path.
            Z_ControleSaisie = False

            Call ErrEmpile(NOM_MODULE, "Z_ControleSaisie", ex)

        End Try
    End Function

    '--------------------------------------------------------------------------------
    ' Spécifique: si modification de la table NOMENC, on remet à jour la catégorie
    '--------------------------------------------------------------------------------
    Protected Overrides Sub btnGestionClick(ByVal Index As E_IdxButtonGestion)
        Try
            ' Clicks are handled only from consultation mode. In other modes nothing is done.
            If DescG.Mode <> E_Mode.MODE_CONSULTATION Then Exit Sub
            Dim m_Tmp As String = ""
            ' The typology label is saved before ZX_Gestion and restored after it for Modifier.
            ' Whatever ZX_Gestion does to this unbound label, the text shown before the click is
            ' what remains.
            If (Index = E_IdxButtonGestion.IDX_MODIFIER) Then
                m_Tmp = lblCate.Text
            End If
            ZX_Gestion(Branche, Index)
            If (Index = E_IdxButtonGestion.IDX_MODIFIER) Then
                lblCate.Text = m_Tmp
            End If

        Catch ex As System.Exception
            Call ErrEmpile(NOM_MODULE, "btnGestionClick(" & Index.ToString & ")", ex)
        End Try
    End Sub


    ''' <summary>
    ''' One handler serves all four text boxes and selects their whole content on focus.
    ''' </summary>
    Private Sub txtCode_GotFocus(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) _
                            Handles txtCode.GotFocus, _
                                    txtLibl.GotFocus, _
                                    txtLiblDEUT.GotFocus, _
                                    txtTri.GotFocus

        'Tout sélectionner
        Call W_SelAllOnFocus(sender)

    End Sub

    Private Sub txtLibl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLibl.LostFocus
        'Libellés
        If (txtLiblDEUT.Text.Length = 0) AndAlso (txtLibl.Text.Length > 0) Then
            txtLiblDEUT.Text = "~" & txtLibl.Text
        End If
    End Sub

End Class
