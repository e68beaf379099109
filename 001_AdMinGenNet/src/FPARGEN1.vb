' Maintains general parameter records (code, label, description, product, internal flag, format)
' and a tab listing their values, by overriding the Z_ hooks of FBASE001 and delegating to the
' ZX_, W_ and K_ helpers. Each helper call is keyed by Branche, and most also take the ChampsEcran
' dictionary that Z_InitChamps builds, so the consultation, creation, loading and save hooks
' depend on that dictionary being filled first. InfoMG.AccesSuperV decides which products are
' offered and which edit buttons are enabled. A pseudo-product "(X)", displayed as "(Externe)",
' marks parameters tied to no product; it is stored as NULL and turns off the
' internal/semi-internal choice. Option Compare Text makes every string comparison here
' case-insensitive, including the checks against EXTERNE and "'(X)'".
Option Compare Text
''' <summary>
''' Screen form for one general parameter; the single value tab has index ID_ONGLVALE, so
''' TABLE_ONGLET's first comma-separated entry names its table.
''' </summary>
Public Class FPARGEN1
    Inherits FBASE001

    '» Onglets
    Const ID_ONGLVALE As Integer = 0

    ' Constante spécifique.
    Const EXTERNE As String = "(Externe)"
    Private mbIntr As Boolean

    ''' <summary>
    ''' DGTree is the tree branch this form belongs to; it becomes Branche, the key passed to every
    ''' helper, and selects the general and screen descriptors used below.
    ''' </summary>
    Friend Sub New(DGTree As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = "FPARGEN1"
        ONGLET_DEFAUT = ID_ONGLVALE
        TABLE_ONGLET = "VALPAR"
        TYPE_ONGLET = "S"
        CHAMP_DEFAUT = "txtCode"
    End Sub

    Protected Overrides Sub Z_FormLoad()
        Try
            ' Stops before any other setup when the base load step reports failure.
            If K_Form_Load(Branche) = False Then
                Exit Sub
            End If

            If Not DescG.UnloadMe Then
                ' The code is typed in upper case unless the descriptor says the form is being
                ' unloaded.
                txtCode.CharacterCasing = CharacterCasing.Upper
            End If
            mbUnloaded = False
        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitChamps()
        Try
            Dim Champ As T_ChampsEcran

            ' The dictionary is rebuilt on every call and keyed by CETag; adding the same tag
            ' twice would throw and end in the Catch, leaving a partial dictionary.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            Champ = New T_ChampsEcran
            With Champ
                .CETag = "txtCode"
                .ChampBase = "PARAGENE"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = False
                ' Codes are limited to 10 characters, and the code is set at creation only
                ' (EnModification False), so an existing code cannot be renamed.
                .Longueur = 10
                .NumOnglet = "E"
                .Ctl = txtCode
                ChampsEcran.Add(.CETag, Champ)
            End With
            Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "txtLibl"
                .ChampBase = "LIBL"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Longueur = 50
                .Ctl = txtLibl
                ChampsEcran.Add(.CETag, Champ)
            End With
            Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "txtDesc"
                .ChampBase = "DSCR"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Longueur = 0
                .Ctl = txtDesc
                ChampsEcran.Add(.CETag, Champ)
            End With
            Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "cboProdMG"
                .ChampBase = "PROD_MG"
                ' Active products appear as themselves; inactive ones appear with a '*' prefix
                ' only when the user has supervisor access, since {0} yields 1=1 then and 1=0
                ' otherwise; a last row pairs '(X)' with EXTERNE. Example: without supervisor
                ' access, an inactive product is filtered out by 1=0.
                .Requete = String.Format("select PROD_MG,PROD_MG     from MINGEN where MINGEN.PRODACTF='O' union " & vbCrLf &
                             "                         select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} union" & vbCrLf &
                             "                         select '(X)','{1}'   from DUAL   order by 1",
                             If(InfoMG.AccesSuperV, "1", "0"), EXTERNE)
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = False
                .Ctl = cboProdMG
                ChampsEcran.Add(.CETag, Champ)
            End With
            Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "optIntr"
                .ChampBase = "INTR"
                .ListeValeurs = "IS"
                .ValeurDefaut = "I"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = False
                .Ctl = optIntr
                ChampsEcran.Add(.CETag, Champ)
            End With
            Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "cboFormat"
                .ChampBase = "ID_FORM"
                .Requete = "select ID,LIBL from NOMENC where TYPO='FORMAT' order by 2"
                ' Unlike the other fields, the default here is a query selecting the format whose
                ' NOME is FTEXT rather than a literal value.
                .ValeurDefaut = "select ID,LIBL from NOMENC where TYPO='FORMAT' and NOME='FTEXT'"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = cboFormat
                ChampsEcran.Add(.CETag, Champ)
            End With
            Champ = Nothing

            '-> Initialisation ZleControleChamp
            Call ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitTradChamps()
        ' Entries are keyed by control name, so each control can appear only once.
        Dim TradChamps As New Dictionary(Of String, T_TradChampsEcran)
        Try
            Dim TradChamp As T_TradChampsEcran

            TradChamp = New T_TradChampsEcran(lbl_Desc)
            TradChamps.Add(TradChamp.Ctl.Name, TradChamp)
            TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(lbl_Code)
            TradChamps.Add(TradChamp.Ctl.Name, TradChamp)
            TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(tabPage0)
            TradChamps.Add(TradChamp.Ctl.Name, TradChamp)
            TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(lbl_Libl)
            TradChamps.Add(TradChamp.Ctl.Name, TradChamp)
            TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(lbl_Form)
            TradChamps.Add(TradChamp.Ctl.Name, TradChamp)
            TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(optIntrS)
            TradChamps.Add(TradChamp.Ctl.Name, TradChamp)
            TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(optIntrI)
            TradChamps.Add(TradChamp.Ctl.Name, TradChamp)
            TradChamp = Nothing

            Call ZX_InitTradChamps(Me, TradChamps)
            TradChamps = Nothing

        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitFenetreR()
        Try
            With DescG
                With .R
                    .Titre = Trad("Rechercher un paramètre général")
                    ' Five columns: the raw INTR code is kept at width 1 next to its translated
                    ' label at width 10.
                    .Libelles = Trad("Code,Libellé,Produit,Interne,Interne")
                    .Tailles = "13,40,10,1,10"
                    .Champs = String.Format("A.PARAGENE,A.LIBL,A.PROD_MG,A.INTR,iif(A.INTR='I','{0}',iif(A.INTR='S','{1}','{2}'))",
                                            Trad("Interne"), Trad("Semi-interne"), Trad("Externe"))
                    .FromClause = "MINGEN M"
                    ' Joins each parameter to its product; without supervisor access "0=1" is
                    ' false, so only parameters of active products (PRODACTF='O') are found.
                    .WhereClause = "(M.PRODACTF='O' or " & If(InfoMG.AccesSuperV, "1", "0") & "=1) and M.PROD_MG=A.PROD_MG"
                    .OrderClause = "A.LIBL"
                    .Creer = True
                End With

                'Liaison Recherche / Modèle
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT, "", "", "", False, True)
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                ' The product combo uses the same active/inactive query as cboProdMG but without
                ' the '(X)' row.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO,
                    String.Format("select PROD_MG,PROD_MG from MINGEN where MINGEN.PRODACTF='O' union " & vbCrLf &
                                  "                                   select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1",
                                  If(InfoMG.AccesSuperV, "1", "0")), "")
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO,
                                String.Format("I,{0},S,{1}", Trad("Interne"), Trad("Semi-interne")), "I")
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
            End With

        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitOnglets()
        Try
            With DescG.Onglets(ID_ONGLVALE)
                ' Four value columns; ID_PARAGENE is hidden (width 0, visible N) and serves only
                ' as the link to the parent row A.ID.
                .Libelles = Trad("ID_PARAGENE,Valeur,Code,Description")
                .Tailles = "22,255,20,255"
                .TaillesVisu = "0,25,20,50"
                .Visibles = "N,O,O,O"
                .Champs = "Z.ID_PARAGENE,Z.VALE,Z.CODE,Z.DSCR"
                .FromClause = ""
                .WhereClause = "Z.ID_PARAGENE=A.ID"
                .OrderClause = "Z.CODE,Z.VALE"
                ' With TABLE_ONGLET "VALPAR" and index 0, Split returns "VALPAR".
                .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLVALE)
                .EnCreation = False

                'Liaison Onglet / Modèle
                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_PARAGENE", "$", True, False)
                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "VALE", "", True, False)
                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "CODE")
                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "DSCR")
            End With

        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitConsultation()
        Try
            ' Du type interne ? (interne ou semi-interne)
            mbIntr = (db_Select(Branche, "select 'x' from TYPOLO T,MINGEN M where M.PRODACTF='O' and M.PROD_MG=T.PROD_MG and T.ID=$") = "x")

            Call ZX_InitConsultation(Branche, ChampsEcran)
            ' External parameters can always be modified and deleted; for others these buttons
            ' follow supervisor access, and the tab's modify button is also enabled when the
            ' parameter is semi-internal.
            If cboProdMG.Text = EXTERNE Then
                Call W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, True, E_IdxButtonGestion.IDX_MODIFIER)
                Call W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, True, E_IdxButtonGestion.IDX_SUPPRIMER)
                GetBtnOnglet(Branche, ID_ONGLVALE, E_IdxButtonOnglet.IDX_ONGLETMODIFIER).Enabled = True
            Else
                Call W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, InfoMG.AccesSuperV, E_IdxButtonGestion.IDX_MODIFIER)
                Call W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, InfoMG.AccesSuperV, E_IdxButtonGestion.IDX_SUPPRIMER)
                GetBtnOnglet(Branche, ID_ONGLVALE, E_IdxButtonOnglet.IDX_ONGLETMODIFIER).Enabled = InfoMG.AccesSuperV Or optIntrS.Checked
            End If

        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitCreation()
        Try
            Call ZX_InitCreation(Branche, ChampsEcran)
            Call W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

            ' Développeur ou Super-Utilisateur ?
            If Not InfoMG.AccesSuperV Then
                Call W_ActiveControl(cboProdMG, False)
                Call W_ActiveControl(optIntrI, False)
                Call W_ActiveControl(optIntrS, False)
            End If

            optIntrI.Checked = True

        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitCreation", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitModification()
        Try
            ' Lancer l'init modif standard
            Call ZX_InitModification(Branche, ChampsEcran)
            Call W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

            ' Tester s'il y a des valeurs paramètres dans l'onglet 1
            '  Si oui alors ne pas modifier le format
            With GetSprdOnglet(Branche, ID_ONGLVALE)
                ' Any loaded value row locks cboFormat; an empty grid leaves it editable.
                If .ActiveSheet.RowCount > 0 Then
                    Call W_ActiveControl(cboFormat, False)
                End If
            End With

        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitModification", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_ChargerEcran()
        Try
            Call ZX_ChargerEcran(Branche, ChampsEcran)

        Catch ex As Exception
            ' A failed load drops back to consultation and closes the pending action before the
            ' error is logged.
            DescG.Mode = E_Mode.MODE_CONSULTATION
            Call W_TerminerAction()

            Call ErrEmpile(NOM_MODULE, "Z_ChargerEcran", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_ObjetCREER()
        Try
            Call ZX_LireEcran(Branche, ChampsEcran)

            ' Vérification de la saisie des champs obligatoires
            DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)

            If DescG.Etat Then
                ' ValeurBase holds a quoted SQL literal, so the external choice reads "'(X)'"; it
                ' is replaced by an unquoted NULL, and only after the mandatory-field check
                ' passed.
                If ChampsEcran("cboProdMG").ValeurBase = "'(X)'" Then
                    ChampsEcran("cboProdMG").ValeurBase = "NULL"
                End If
            End If

            Call ZX_ObjetCreer(Branche, ChampsEcran)

        Catch ex As Exception
            ' Any failure during creation rolls back the branch's transaction before logging.
            Call db_Rollback(Branche)
            Call ErrEmpile(NOM_MODULE, "Z_ObjetCreer", ex)
        End Try
    End Sub

    Protected Overrides Function Z_ControleSaisie() As Boolean
        Dim bRes As Boolean

        Try
            ' The result stays False on a duplicate code or an exception; modification mode skips
            ' the check and returns True.
            bRes = False

            If (DescG.Mode = E_Mode.MODE_CREATION) Then
                ' On creation the trimmed code must not already exist as a PARAGENE in PARGEN. Focus
                ' then returns to the code so it can be corrected.
                If CInt(db_Select(Branche, "select count(1) from PARGEN where PARAGENE=" & db_Format(txtCode.Text.Trim))) > 0 Then
                    ' Example: typing "  ABC " checks "ABC"; if one PARGEN row already has that
                    ' code, the message is shown and False is returned.
                    Call ErrBox(ErrApp(8012, "paramètre", txtCode.Text), E_IconErreur.ICON_EXCLAMATION)

                    txtCode.Focus()

                    Exit Function
                End If
            End If

            bRes = True

        Catch ex As Exception
            bRes = False
            Call ErrEmpile(NOM_MODULE, "Z_ControleSaisie", ex)
        End Try

        Return bRes
    End Function

    Protected Overrides Sub Z_OngletCharger()
        Try
            ' Remplacer le txt par le bon champ
            ChampsEcran("txtCode").ValeurBase = db_Format(txtCode.Text)

            If ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) = False Then
                ' A failed tab load is reported through DescG.Etat and leaves the hook at once.
                DescG.Etat = False

                Exit Sub
            End If
        Catch ex As Exception
            ' On error the current tab is flagged for refresh before the error is stacked.
            DescG.Onglets(DescG.OngletCourant).Refresh = True

            Call ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub

    '======================================================================================
    '.. Évenements

    Private Sub tabOnglet_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            ' Cancelling keeps the user on the current tab when its load fails.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then e.Cancel = True

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True

            Call ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

    Private Sub btnOngletModifier_Click(sender As Object, e As EventArgs) Handles btnOngletModifier0.Click
        Try
            Call btnOngletModifierClick(DescG.OngletCourant)

        Catch ex As Exception
            Call ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub

    Protected Overrides Sub btnOngletModifierClick(Index As Integer)
        Try
            ' Activation automatique
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Call K_Onglet_Charger(Branche, Index)

            Call K_Onglet_Modifier(Branche, Index, ChampsEcran)

        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "btnOngletModifierClick", ex)
        End Try
    End Sub

    Private Sub btnOngletAnnuler_Click(sender As Object, e As EventArgs) Handles btnOngletAnnuler0.Click
        Try
            Call K_Onglet_Annuler(Branche, DescG.OngletCourant)

        Catch ex As Exception
            Call ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    Private Sub sprdOnglet_KeyDown(sender As Object, e As KeyEventArgs) Handles sprdOnglet0.KeyDown
        Try
            ' Grid keystrokes are passed on only while editing.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub

            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True

            Call ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

    Private Sub cboProdMG_Click(sender As Object, e As EventArgs) Handles cboProdMG.Click
        ' Force le paramètre interne lorsque produit ménage choisi
        If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub

        ' The external product clears and disables both flags; any real product re-enables them
        ' and defaults to internal unless semi-internal was already chosen.
        If cboProdMG.Text = EXTERNE Then
            Call W_ActiveControl(optIntrI, False)
            Call W_ActiveControl(optIntrS, False)

            optIntrI.Checked = False
            optIntrS.Checked = False
        Else
            Call W_ActiveControl(optIntrI, True)
            Call W_ActiveControl(optIntrS, True)

            If Not optIntrS.Checked Then
                optIntrI.Checked = True
            End If
        End If
    End Sub

    Private Sub txtCode_GotFocus(sender As Object, e As EventArgs) Handles txtCode.GotFocus, txtLibl.GotFocus, txtDesc.GotFocus
        ' Shared by the code, label and description boxes; the cast holds because all three
        ' senders are TextBoxes.
        Call W_SelAllOnFocus(CType(sender, TextBox))
    End Sub
End Class
