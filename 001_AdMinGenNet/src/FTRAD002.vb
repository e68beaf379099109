' Maintains the French and German labels of a window's controls, stored in the TRAFEN table and
' keyed by window name and control name. The constructor fixes the tree branch, the G and S
' contexts, the default tab and the tab table. Each Z_ override fills one shared descriptor
' (ChampsEcran, DescG.R or DescG.Onglets) and passes it to the matching ZX_ helper. The single
' grid tab lists TRAFEN rows whose NOM_FENE equals the selected record's FORM. Set-up routines
' stack errors with ErrEmpile, while UI event handlers display them with ErrAffiche.
Partial Friend Class FTRAD002
    Inherits FBASE001

    '------------------------------------------------------------------------------------------
    Private Const EXTERNE As String = "(Externe)"
    ''' <summary>
    ''' Index of the controls tab. It serves as the default tab and selects the entry configured in
    ''' Z_InitOnglets.
    ''' </summary>
    Private Const ID_ONGLCONT As Integer = 0

    '------------------------------------------------------------------------------------------
    Private Sub CharListCodeOuti()

        ' db_Select returns rows column-first: TOUTI(0, I) holds the tool code and TOUTI(1, I) its
        ' label.
        Dim TOUTI(,) As String

        Try
            'Codes-outil
            Dim NBRE = db_Select(Branche, "select o.CODEOUTI,o.LIBL " +
                                         "from OUTILS o,\A a,\A a2 " +
                                         "where o.ID=a.ID_CODEOUTI and a.FORM=a2.FORM and a2.ID=$", TOUTI)

            ' The list is cleared before refilling, so repeated calls do not pile up entries. If
            ' NBRE is 0, the loop does not run and the list stays empty.
            lstCodeOuti.Items.Clear()
            ' Each entry reads "code / label". For example, a row with code X1 and label Y gives
            ' "X1 / Y".
            For I As Integer = 0 To NBRE - 1
                lstCodeOuti.Items.Add(TOUTI(0, I) + " / " + TOUTI(1, I))
            Next

        Catch ex As Exception
            ' The error is stacked rather than shown, so a failed query leaves the list cleared or
            ' partly filled and returns to the caller.
            mdlErreur.ErrEmpile(NOM_MODULE, "CharListCodeOuti", ex)
        End Try

    End Sub

    '------------------------------------------------------------------------------------------
    Friend Sub New(ByVal DGTree As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = "FTRAD002"
        ' Tab 0 opens first and is the only tab set up in Z_InitOnglets.
        ONGLET_DEFAUT = ID_ONGLCONT

        'Valeurs pour initialiser le spread
        Me.TABLE_ONGLET = "TRAFEN"
        ' TABLE_ONGLET may hold several comma-separated names, but Z_InitOnglets uses only the
        ' first one as TableZ.
        Me.TYPE_ONGLET = "S"
        Me.CHAMP_DEFAUT = ""

    End Sub

    '------------------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitChamps()
        Try
            'Créer la liste des champs de la fenêtre
            ChampsEcran = New Generic.Dictionary(Of String, T_ChampsEcran)

            Dim CE As T_ChampsEcran = New T_ChampsEcran
            With CE
                .CETag = "lblWinForm"
                .ChampBase = "FORM"
                ' FORM is required, can be searched and entered on creation, but is locked in
                ' modification because it links the header to the TRAFEN rows through Z.NOM_FENE.
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = False
                .Longueur = 10
                .NumOnglet = "E"
                .Ctl = Me.lblWinForm
            End With
            ' Keys come from CETag, so a repeated tag makes Dictionary.Add throw. The exception is
            ' caught below, and the fields after it are not registered.
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing

            '---Produit
            CE = New T_ChampsEcran
            With CE
                .CETag = "cboProdMG" : .ChampBase = "PROD_MG"
                ' The "1=" test becomes 1=1 or 1=0 depending on AccesSuperV. Without supervisor
                ' access, the inactive-product branch returns nothing, so the combo offers only
                ' active products plus the "(X)" row labelled EXTERNE. Inactive products appear
                ' with a leading '*'. Rows are sorted on the code column.
                .Requete = "select PROD_MG,PROD_MG from MINGEN where MINGEN.PRODACTF='O' " +
                           "union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1=" + If(InfoMG.AccesSuperV, "1", "0") +
                           " union  select '(X)','" + EXTERNE + "' from DUAL " +
                           "order by 1"
                .Obligatoire = False : .EnSelection = True : .EnCreation = True : .EnModification = False
                .Ctl = Me.cboProdMG
            End With
            ChampsEcran.Add(CE.CETag, CE)
            CE = Nothing

            ' Called only after both fields are in the dictionary, so the helper sees the full
            ' field set.
            ZX_InitChamps(Me.Branche, Me.ChampsEcran)

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------
    ' Initialiser la liste des champs visuels qu'il faut traduire
    '-----------------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitTradChamps()
        Dim DicoTrad As New Generic.Dictionary(Of String, T_TradChampsEcran)

        Try
            Dim TC As New T_TradChampsEcran(Me.tabPage0)
            ' Entries are keyed by control name, so registering the same control twice would throw
            ' here.
            DicoTrad.Add(TC.Ctl.Name, TC) : TC = Nothing
            TC = New T_TradChampsEcran(Me.lbl_CodeOuti)
            DicoTrad.Add(TC.Ctl.Name, TC) : TC = Nothing

            ZX_InitTradChamps(Me, DicoTrad)
            DicoTrad = Nothing

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    'Initialiser le contexte R
    Protected Overrides Sub Z_InitFenetreR()
        Try
            Dim DG As T_ContexteG = Me.DescG
            With DG.R

                ' Titre and Libelles pass through Trad. Tailles stays untranslated, and its four
                ' widths must line up with the four labels and the four Champs entries.
                .Titre = Trad("Rechercher une fenêtre")
                .Libelles = Trad("Nom VB de la fenêtre,Titre,Contrôle,Produit")
                .Tailles = "20,40,10,30"
                ' The third column is a subquery on TRAFEN correlated to A.FORM. It keeps %OPER%
                ' and %VALE% as literal tokens in the text.
                .Champs = "A.FORM," +
                          "O.LIBL," +
                          "(select 1 from TRAFEN T2 where t2.NOM_CTRL %OPER% %VALE% and t2.NOM_FENE=A.FORM)," +
                          "A.PROD_MG"
                .FromClause = "OUTILS O,MINGEN M"
                ' Only windows of active products with a non-null FORM are listed here, even
                ' though the header combo can also show inactive products to supervisors.
                .WhereClause = "O.ID=A.ID_CODEOUTI and M.PRODACTF='O' and M.PROD_MG=A.PROD_MG and A.FORM is not null"
                .OrderClause =
                    "A.FORM"

                .Creer = False

                'Créer conditions et champs de recherche
                ZX_InitFenetreR(DG.R, E_ServiceVisu.VISU_R,
                        E_CellType.CT_EDIT)
                ZX_InitFenetreR(DG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                ZX_InitFenetreR(DG.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_EDIT)
                ' Called after the three edit set-ups for VISU_R, VISU_LISTE and VISU_RECHERCHE.
                ZX_InitFenetreR_RechExists(DG.R, True)

                'Produit (liste standard)
                Dim Req As String
                ' This is the same product query as the header combo, but without the "(X)"
                ' external row. The {0} slot receives "1" or "0" through String.Format.
                Req = "select PROD_MG,    PROD_MG " +
                      "from MINGEN where MINGEN.PRODACTF='O' " + vbCrLf +
                      "             union select PROD_MG,'*'&PROD_MG " +
                      "from MINGEN where MINGEN.PRODACTF='N' and 1={0} " +
                      "order by 1"
                ZX_InitFenetreR(DG.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO,
                    String.Format(Req, If(InfoMG.AccesSuperV, "1", "0")), "")
            End With

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    'Initialiser l'onglet contrôles
    Protected Overrides Sub Z_InitOnglets()
        Try
            'Contrôles
            With DescG.Onglets(ID_ONGLCONT)
                .Libelles = Trad("WinForm,Nom,Libellé français,Libellé allemand")
                .Tailles = "15,40,255,255"
                ' The four entries in each list map in order to NOM_FENE, NOM_CTRL, LIBLFRAN and
                ' LIBLDEUT. "N" hides the window-name column, which always equals the header's
                ' FORM.
                .TaillesVisu = "15,15,40,40"
                .Visibles = "N,O,O,O"
                .Champs = "Z.NOM_FENE," + _
                          "Z.NOM_CTRL," +
                          "Z.LIBLFRAN," +
                          "Z.LIBLDEUT"
                .FromClause = ""
                .WhereClause =
                        "Z.NOM_FENE=A.FORM"
                .OrderClause =
                        "Z.NOM_CTRL"
                'Sauf . = Travail sur la table TRAFEN
                .TableZ = Split(TABLE_ONGLET, ",", -1, CompareMethod.Text)(0)

                ' NOM_FENE is the only column given a non-empty source ("µtxtWinFormµ"). The last
                ' flag is True only for this column.
                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "NOM_FENE", "µtxtWinFormµ", True, True)

                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "NOM_CTRL", "", True, False)
                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "LIBLFRAN", "", True, False)
                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "LIBLDEUT", "", True, False)
            End With

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

    '-------------------------------------------------------------------------------------------
    ' Charger la feuille en mode consultation
    '-------------------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitConsultation()
        Try
            ZX_InitConsultation(Branche, ChampsEcran)

            ' Disables the management button whenever the form enters consultation.
            W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False)

            ' The tool-code list is reloaded each time consultation is initialised.
            CharListCodeOuti()

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try

            ' A False return cancels the selection, so the current tab stays shown.
            If W_OngletCharger(Branche, e.TabPageIndex) = False Then
                'W_OngletCharger va forcer le rechargement de l'onglet: onglet invalide
                e.Cancel = True
            End If

        Catch ex As Exception
            ' On error, the current tab is flagged for refresh so its contents are reloaded, and
            ' the error is then displayed.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            mdlErreur.ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    Private Sub btnOngletModifier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOngletModifier0.Click
        Try

            btnOngletModifierClick(DescG.OngletCourant)

        Catch ex As Exception
            mdlErreur.ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    Private Sub btnOngletAnnuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOngletAnnuler0.Click
        Try

            K_Onglet_Annuler(Branche,
                             DescG.OngletCourant)

        Catch ex As Exception
            mdlErreur.ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------
    Private Sub sprdOnglet_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet0.KeyDown
        Try
            ' In consultation mode, keys are ignored and not forwarded to the grid helper.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub
            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)

        Catch ex As Exception
            ' As in tab selection, a failure marks the current tab for refresh before showing the
            ' error.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            mdlErreur.ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

End Class
