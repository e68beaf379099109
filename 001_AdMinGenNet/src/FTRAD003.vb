' Manages translated labels in a single grid tab backed by the TRALBL table, with French label,
' German label and window columns. The constructor stores the tree index and its general and
' specific descriptors, then sets the module name, default tab, table and tab type. The Z_
' overrides read DescG and Branche, so they depend on the constructor having set these first. The
' event handlers pass tab selection, edit, cancel and key actions to shared routines, using the
' current tab from DescG.
Option Compare Text

Partial Friend Class FTRAD003

    Private Const ID_ONGLLIBL As Integer = 0
    'Init contexte pour cet écran de gestion des libellés
    '------------------------------------------------------------------------------------
    Friend Sub New(ByVal DGTree As Integer)
        MyBase.New()

        InitializeComponent()

        ' Both descriptors are looked up by the same tree index, so the screen's state stays tied
        ' to the branch it was opened from.
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = "FTRAD003"
        ONGLET_DEFAUT = ID_ONGLLIBL
        ' TABLE_ONGLET is treated as a comma list; Z_InitOnglets takes its first entry, which here
        ' is TRALBL.
        TABLE_ONGLET = "TRALBL"
        TYPE_ONGLET = "S"
        CHAMP_DEFAUT = ""
    End Sub

    'Chargement de la forme : initialiser prop forme
    '------------------------------------------------------------------------------------
    Protected Overrides Sub Z_FormLoad()

        Try

            ' When K_Form_Load returns False, the method exits before mbUnloaded is reset to
            ' False.
            If Not K_Form_Load(Branche) Then Exit Sub

            ' The management and navigation buttons are hidden only when the descriptor is not
            ' flagged for unloading.
            If Not DescG.UnloadMe Then

                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False, E_IdxButtonGestion.IDX_ALL_GESTION)
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)

            End If

            mbUnloaded = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try

    End Sub

    'Initialiser les champs traductibles
    '------------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitTradChamps()

        Dim V_TradChamps As New Dictionary(Of String, T_TradChampsEcran)

        Try

            Dim T_Trad As New T_TradChampsEcran(tabPage0)
            ' The dictionary is keyed by control name, so a second entry for the same control
            ' would make Add throw.
            V_TradChamps.Add(T_Trad.Ctl.Name, T_Trad)
            T_Trad = Nothing

            ZX_InitTradChamps(Me, V_TradChamps)

            V_TradChamps = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try

    End Sub


    'Initialiser la collection des onglets
    '------------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitOnglets()

        Try
            With DescG.Onglets.Item(ID_ONGLLIBL)

                .Libelles = Trad("Libellé français,Libellé allemand,Fenêtres")
                ' Libelles, Tailles, TaillesVisu, Visibles and Champs are parallel comma lists, so
                ' the Nth item of each describes the same column and all five must keep three
                ' entries in the same order.
                .Tailles = "255,255,500" 'dans TRALBL Length(LIBLFRAN) = 255
                .TaillesVisu = "40,40,40"
                .Visibles = "O,O,O"
                .Champs = "Z.LIBLFRAN,Z.LIBLDEUT,Z.NOM_FENE"
                .FromClause = ""
                ' The condition 1=1 is always true, so it selects every row without filtering.
                .WhereClause = "1=1"
                .OrderClause = "Z.LIBLFRAN"

                .TableZ = Split(TABLE_ONGLET, ",")(0)

                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "LIBLFRAN", "", False, True)          'Libellé français
                ' The German column is the only one whose two boolean flags are True, False rather
                ' than False, True.
                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "LIBLDEUT", "", True, False)    'Libellé allemand
                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "NOM_FENE", "", False, True)          'Fenêtres

            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try

    End Sub

    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try

            ' Cancelling the event keeps the current tab selected when W_OngletCharger cannot load
            ' the requested tab.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then e.Cancel = True

        Catch ex As Exception
            ' On error, the current tab is flagged for refresh before the error is displayed.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

    Private Sub btnOngletModifier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletModifier0.Click
        Try
            btnOngletModifierClick(DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub


    Private Sub btnOngletAnnuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOngletAnnuler0.Click
        Try
            K_Onglet_Annuler(Branche, DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    Private Sub sprdOnglet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet0.KeyDown
        Try

            ' Keys are ignored in consultation mode, so the grid is not edited unless the screen
            ' is in another mode.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub

            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

End Class
