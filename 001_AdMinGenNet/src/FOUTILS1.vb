' Maintains a tool record stored as a main row with ONGL 'F' plus companion rows in the same table
' that share its CODEOUTI, with extra settings kept in the secondary table FENETR, which is joined
' on ID_CODEOUTI. The base form drives the life cycle through the Z_ overrides. The field maps,
' search and lookup windows and tab grid are declared once, and the creation, modification and
' deletion hooks keep a cascaded row with ONGL 'T' in step with the main row. Every database call
' goes through Branche, the tree node given to the constructor, and every handler passes its
' exceptions to ErrEmpile or ErrAffiche. Option Compare Text makes the string comparisons here,
' such as the previous-ID check in d2TablA_Click, ignore case.
Option Compare Text

Public Class FOUTILS1
    Inherits FBASE001
    ''' <summary>
    ''' Index of the child-tab grid. It selects both the entry in DescG.Onglets and the table name
    ''' taken from TABLE_ONGLET, and Z_InitSuppression checks this grid's row count.
    ''' </summary>
    Const ID_ONGLONGL = 0
    Const ID_ONGLVB = 1
    Const ID_ONGLREQU = 2

    ''' <summary>
    ''' DGTree is kept as Branche, and every db_, ZX_ and K_ call in the form passes it. DescG holds
    ''' the form's mode, state and window descriptors, while DescS carries the ID chosen in a
    ''' lookup, as d2TablA_Click reads it.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        MyBase.New()
        'Cet appel est requis par le concepteur.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = "FOUTILS1"

        ONGLET_DEFAUT = 0
        ' Comma list indexed by tab number; Z_InitOnglets splits it and takes entry 0 as the
        ' grid's table.
        TABLE_ONGLET = "OUTILS,FENETR,OUTILS"
        TYPE_ONGLET = "SPP"
        ' Control name that W_PositionneFocusChamp receives on entering creation or modification.
        CHAMP_DEFAUT = "txtFene"
    End Sub
    ''' <summary>
    ''' Keeps the cascaded row with ONGL 'T' in line with the main record. The \A and $ markers are
    ''' passed to db_Exec unexpanded, and any action not listed here falls through to the base
    ''' class.
    ''' </summary>
    Friend Overrides Sub Z_Action(ByVal Action As E_Action, ByVal ID As String)
        Try
            Select Case Action
                ' After creation, copies the code, label and rights of the row with ID=$ into a
                ' fresh row with a new ID and ONGL 'T'. PROD_MG is taken from the combo's selected
                ' ID rather than from the copied row.
                Case E_Action.ACTI_CREER_APRES
                    db_Exec(Branche, String.Format("INSERT INTO \A(ID,ONGL,CODEOUTI,LIBL,DROIPROP,DROICOMP,PROD_MG)
                                       select {0},'{1}',CODEOUTI,LIBL,DROIPROP,DROICOMP,
                                       {2}
                                       from \A where ID=$", db_NextID(), "T", W_GetIdCombo(ChampsEcran.Item("cboProdMG"), cboProdMG.SelectedIndex)))
                ' After a modification only the label is propagated to the 'T' row with the same
                ' CODEOUTI; the code itself cannot change, since txtFene has EnModification False.
                Case E_Action.ACTI_MODIFIER_APRES
                    db_Exec(Branche, String.Format("UPDATE \A set LIBL={0}
                                       where ONGL='{1}' and CODEOUTI=(select CODEOUTI from \A where ID=$)", db_Format(txtLibl.Text), "T"))
                ' Before the main row is deleted, removes every other row that shares its
                ' CODEOUTI, including the 'T' row.
                Case E_Action.ACTI_SUPPRIMER_AVANT
                    db_Exec(Branche, "delete from \A where ID<>$ and CODEOUTI=(select CODEOUTI from \A where ID=$)")

                Case Else
                    MyBase.Z_Action(Action, ID)
            End Select
        Catch ex As Exception
            ' Clearing Etat marks the action as failed; this is the same flag Z_ObjetCREER sets
            ' from the mandatory-field check.
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_Action", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_FormLoad()
        Try
            Call W_RTF_Init(txtRequTitrMain)

            ' If the base loading fails, this stops here and leaves mbUnloaded untouched.
            If Not K_Form_Load(Branche) Then Exit Sub

            ' Codes are typed in upper case unless the form is being unloaded.
            If Not DescG.UnloadMe Then txtFene.CharacterCasing = CharacterCasing.Upper

            mbUnloaded = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Each entry maps a control, whose CETag is also the dictionary key, to a database column.
    ''' Entries with TableSecond 'FENETR' belong to the secondary row and the others to the main
    ''' row, and ZX_InitChamps then completes the set for this branch.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        Try
            Dim Champ As T_ChampsEcran
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "txtFene"
                .ChampBase = "CODEOUTI"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                ' The code is fixed once created, and Z_Action relies on it to find the companion
                ' rows.
                .EnModification = False
                .Longueur = 50
                .NumOnglet = "E"
                .Ctl = txtFene
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "txtID"
                .ChampBase = "ID"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Longueur = 22
                .NumOnglet = "E"
                .Ctl = txtID
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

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
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "lblOngl"
                .ChampBase = "ONGL"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = lblOngl
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "txtRequTitrMain"
                .ChampBase = "REQUTITRMAIN"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtRequTitrMain
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "lblIDTableSecond"
                .ChampBase = "ID_CODEOUTI"
                ' The '$' default ties the secondary row's ID_CODEOUTI to the main record's ID,
                ' the same key Z_InitTablesSecondaires joins on.
                .ValeurDefaut = "$"
                .TableSecond = "FENETR"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = lblIDTableSecond
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "d2TablA"
                .ChampBase = "ID_TABL_A"
                .TableSecond = "FENETR"
                ' Turns the stored table ID into its name for display.
                .Requete = "select T.NOM from TABLES T where T.ID=#"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = d2TablA
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "chkRech"
                .ChampBase = "RECHERCH"
                .TableSecond = "FENETR"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkRech
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "chkOngl"
                .ChampBase = "ONGLETS"
                .TableSecond = "FENETR"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkOngl
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "txtVB"
                .ChampBase = "FORM"
                .TableSecond = "FENETR"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtVB
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "cboProdMG"
                .ChampBase = "PROD_MG"
                ' Active products are listed as they are, while inactive ones are prefixed by '*'
                ' and shown only to supervisors. Without AccesSuperV the second branch reads 1=0
                ' and returns nothing; with it, 1=1 lets those rows through.
                .Requete = String.Format("select PROD_MG,PROD_MG from MINGEN where MINGEN.PRODACTF='O'
                        union 
                        select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0}
                        order by 1", If(InfoMG.AccesSuperV, "1", "0"))
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = False
                .Ctl = cboProdMG
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

            Champ = New T_ChampsEcran
            With Champ
                .CETag = "lblPROD_MG"
                .ChampBase = "PROD_MG"
                ' Same column name as cboProdMG but in FENETR. The marker names cboProdMG as its
                ' default, and Z_ObjetCREER later sets its value from the combo's selected ID.
                .ValeurDefaut = String.Format("¤{0}¤", "cboProdMG")
                .TableSecond = "FENETR"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = lblPROD_MG
            End With
            ChampsEcran.Add(Champ.CETag, Champ) : Champ = Nothing

            Call ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Registers the labels and tab pages whose text is translated. Each one is keyed by control
    ''' name, so two controls with the same name would make Add throw.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim TradsChamps As New Dictionary(Of String, T_TradChampsEcran)
        Try
            Dim TradChamp As T_TradChampsEcran

            TradChamp = New T_TradChampsEcran(lbl_Outi)
            TradsChamps.Add(TradChamp.Ctl.Name, TradChamp) : TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(lbl_Code)
            TradsChamps.Add(TradChamp.Ctl.Name, TradChamp) : TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(tabPage0)
            TradsChamps.Add(TradChamp.Ctl.Name, TradChamp) : TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(TabPage1)
            TradsChamps.Add(TradChamp.Ctl.Name, TradChamp) : TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(chkOngl)
            TradsChamps.Add(TradChamp.Ctl.Name, TradChamp) : TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(chkRech)
            TradsChamps.Add(TradChamp.Ctl.Name, TradChamp) : TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(lbl_TableA)
            TradsChamps.Add(TradChamp.Ctl.Name, TradChamp) : TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(lbl_Sequ)
            TradsChamps.Add(TradChamp.Ctl.Name, TradChamp) : TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(lbl_NomPhys)
            TradsChamps.Add(TradChamp.Ctl.Name, TradChamp) : TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(TabPage2)
            TradsChamps.Add(TradChamp.Ctl.Name, TradChamp) : TradChamp = Nothing

            TradChamp = New T_TradChampsEcran(lbl_Requ)
            TradsChamps.Add(TradChamp.Ctl.Name, TradChamp) : TradChamp = Nothing

            Call ZX_InitTradChamps(Me, TradsChamps)
            TradsChamps = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try

    End Sub

    ''' <summary>
    ''' The search lists only main rows (ONGL 'F'), and only for active products unless the user has
    ''' supervisor access, which turns the test into "(M.PRODACTF='O' or 1=1)" and opens every
    ''' product.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreR()
        Try
            With DescG.R
                .Titre = Trad("Rechercher un outil")
                .Libelles = Trad("Code,Libellé,Produit")
                .Tailles = "20,40,12"
                .Champs = "A.CODEOUTI,A.LIBL,A.PROD_MG"
                .FromClause = "MINGEN M"
                .WhereClause = String.Format("(M.PRODACTF='O' or {0}=1) and A.PROD_MG=M.PROD_MG and A.ONGL='{1}'", If(InfoMG.AccesSuperV, "1", "0"), "F")
                .OrderClause = "A.CODEOUTI"
                .Creer = True
            End With

            ' The three calls follow the three columns of Champs in order; the third column gets a
            ' combo with the same product list as cboProdMG.
            Call ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT, "", "", "", False, True)
            Call ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            Call ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO, String.Format("select PROD_MG,    PROD_MG from MINGEN where MINGEN.PRODACTF='O' 
             union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1", If(InfoMG.AccesSuperV, "1", "0")), "")

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_InitTablesSecondaires()
        Try
            ' The secondary FENETR row is the one whose ID_CODEOUTI equals the current main ID.
            Call ZX_InitTableSecondaire(Branche, "FENETR", "ID_CODEOUTI=$", "")
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTablesSecondaires", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Lookup for d2TablA listing tables of type 'T' from active products. Its DirectSearch on
    ''' T.NOM is what lets d2TablA_Validating resolve a typed name.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreD2()
        Try
            With DescG
                .D2 = New Dictionary(Of String, T_ContexteD2)
                Dim CtxD2 As New T_ContexteD2() : With CtxD2
                    .D2Tag = "d2TablA"
                    .Titre = Trad("Définir une table principale")
                    .Libelles = Trad("Table,Description")
                    .Tailles = "20,60"
                    .Champs = "T.NOM,T.DSCR"
                    .FromClause = "MINGEN M,TABLES T"
                    .WhereClause = "M.PRODACTF='O' and T.PROD_MG=M.PROD_MG and T.TYPE='T'"
                    .OrderClause = "T.NOM"
                    .ColoRame = "T.ID"

                    .PreRecherche = True
                    .DirectSearch = "T.NOM"
                End With
                Call ZX_InitFenetreD2(CtxD2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT, "", "", "", False, False)
                Call ZX_InitFenetreD2(CtxD2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                ' Keyed by D2Tag, the same key d2TablA_Validating reads back from DescG.D2.
                .D2.Add(CtxD2.D2Tag, CtxD2) : CtxD2 = Nothing
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreD2", ex)
        End Try

    End Sub

    ''' <summary>
    ''' The child-tab grid shows rows that share the main row's CODEOUTI but whose ONGL is neither
    ''' 'F' nor 'T', so neither the main row nor its cascaded copy appears there.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        Try
            With DescG.Onglets.Item(ID_ONGLONGL)
                .Libelles = Trad("CODEOUTI,N°,Libellé de l'onglet,Lien table A pour duplication,PROD_MG")
                .Tailles = "50,2,50,40,10"
                .TaillesVisu = "10,3,40,40,10"
                .Visibles = "N,O,O,O,N"
                .Champs = "Z.CODEOUTI,Z.ONGL,Z.LIBL,Z.LIENZA,Z.PROD_MG"
                .FromClause = ""
                .WhereClause = String.Format("A.ONGL='F' and Z.ONGL not in ('{0}','{1}') and Z.CODEOUTI=A.CODEOUTI", "F", "T")
                .OrderClause = "Z.ONGL"
                ' For index 0 the split yields 'OUTILS'.
                .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLONGL)
                .EnCreation = True

                ' The five calls follow the columns of Champs. The hidden CODEOUTI and PROD_MG
                ' columns get defaults from markers naming txtFene and cboProdMG.
                Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "CODEOUTI", String.Format("µ{0}µ", "txtFene"), True, False)
                Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ONGL", "", True, False)
                Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "LIBL", "", True, False)
                Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "LIENZA", "", False, False)
                Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "PROD_MG", String.Format("¤{0}¤", "cboProdMG"), True, False)
            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitCreation()
        Try
            Call ZX_InitCreation(Branche, ChampsEcran)
            Call W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitCreation", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_InitModification()
        Try
            Call ZX_InitModification(Branche, ChampsEcran)
            Call W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)


        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitModification", ex)
        End Try

    End Sub

    ''' <summary>
    ''' After clearing, ONGL is reset to 'F' so that a new record is saved as a main row, the only
    ''' kind the search window lists.
    ''' </summary>
    Protected Overrides Sub Z_EffacerEcran()
        Try
            Call ZX_EffacerEcran(ChampsEcran)
            lblOngl.Text = "F"
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_EffacerEcran", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_ChargerEcran()
        Try
            Call ZX_ChargerEcran(Branche, ChampsEcran)
            ' The sequence for the chosen main table is not a mapped field, so it is fetched after
            ' loading, using the value stored for d2TablA.
            lblSequ.Text = db_Select(Branche, "select S.SEQU from SEQUEN S,TABLES T where S.ID=T.ID_SEQU and T.ID=" & ChampsEcran("d2TablA").ValeurBase)

        Catch ex As Exception
            ' On failure the form drops back to consultation and ends the pending action, so it is
            ' not left partly loaded.
            DescG.Mode = E_Mode.MODE_CONSULTATION
            Call W_TerminerAction()
            ErrEmpile(NOM_MODULE, "Z_ChargerEcran", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Etat comes from the mandatory-field check before ZX_ObjetCreer runs. lblPROD_MG's value is
    ''' taken from the combo only when that check passed.
    ''' </summary>
    Protected Overrides Sub Z_ObjetCREER()
        Try

            Call ZX_LireEcran(Branche, ChampsEcran)

            DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)

            Call ZX_ObjetCreer(Branche, ChampsEcran)

            If DescG.Etat Then
                ChampsEcran.Item("lblPROD_MG").ValeurBase = W_GetIdCombo(ChampsEcran.Item("cboProdMG"), cboProdMG.SelectedIndex)

            End If

        Catch ex As Exception
            ' Any exception rolls back pending database work on the branch.
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetCreer", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True unless a creation would duplicate an existing 'T' row for the typed code. For
    ''' example, a code that already has a cascaded row gives a count of 1, which shows error 8048
    ''' and returns focus to txtFene. In modification mode the count is not run.
    ''' </summary>
    Protected Overrides Function Z_ControleSaisie() As Boolean
        Try
            Z_ControleSaisie = False

            If DescG.Mode = E_Mode.MODE_CREATION AndAlso CInt(db_Select(Branche, "select count(ID) from \A where ONGL='T' and CODEOUTI=" & db_Format(txtFene.Text))) > 0 Then
                'Ces outils sont gérés en cascade : éviter d'en charger 2 fois un!
                ErrBox(ErrApp(8048), E_IconErreur.ICON_EXCLAMATION) : txtFene.Focus()
                Exit Function
            End If

            Z_ControleSaisie = True
        Catch ex As Exception
            Z_ControleSaisie = False
            ErrEmpile(NOM_MODULE, "Z_ControleSaisie", ex)
        End Try
    End Function

    ''' <summary>
    ''' Deletion is refused while the child-tab grid still has rows, and the lock for the action is
    ''' released before leaving.
    ''' </summary>
    Protected Overrides Sub Z_InitSuppression()
        Try
            If GetSprdOnglet(Branche, ID_ONGLONGL).ActiveSheet.RowCount > 0 Then
                ErrBox(ErrApp(8014), E_IconErreur.ICON_EXCLAMATION)
                'Il ne faut pas possèder d'autres onglets pour pouvoir la supprimer
                db_AnnuleLock(Branche, True)
                Exit Sub
            End If
            Call ZX_InitSuppression(Branche)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitSuppression", ex)
        End Try

    End Sub

#Region "Evènements"
    Private Sub tabOnglet_Selecting(sender As Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            ' Switching tabs is cancelled when the target tab cannot be loaded.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                e.Cancel = True
            End If
        Catch ex As Exception
            ' Marks the current tab for reload after an error.
            DescG.Onglets.Item(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub
    Private Sub btnOngletModifier_Click(sender As Object, e As EventArgs) Handles btnOngletModifier0.Click 'Note: NE PAS renommer la méthode
        Try
            btnOngletModifierClick(DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' In consultation mode the tab is loaded first, so K_Onglet_Modifier works on its current
    ''' rows.
    ''' </summary>
    Protected Overrides Sub btnOngletModifierClick(ByVal Index As Integer)
        Try
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                K_Onglet_Charger(Branche, Index)
            End If

            Call K_Onglet_Modifier(Branche, Index, ChampsEcran)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick", ex)
        End Try
    End Sub


    Private Sub btnOngletAnnuler_Click(sender As Object, e As EventArgs) Handles btnOngletAnnuler0.Click 'Note: NE PAS renommer la méthode
        Try
            Call K_Onglet_Annuler(Branche, DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    Private Sub sprdOnglet_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles sprdOnglet0.KeyDown 'Note: NE PAS renommer la méthode!
        Try
            ' Keys are ignored in consultation mode, so the grid cannot be edited from the
            ' keyboard then.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub
            Call W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)
        Catch ex As Exception
            DescG.Onglets.Item(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub


    Private Sub d2TablA_Click() Handles d2TablA.Click
        Try
            ' sPrec keeps the stored ID from before the lookup. DescS.ID is cleared so that an
            ' empty value after K_AfficheD2 means nothing was picked.
            Dim sPrec As String = ChampsEcran.Item("d2TablA").ValeurBase
            DescS.ID = "" : Call K_AfficheD2(Branche, ChampsEcran.Item("d2TablA"), d2TablA)
            ' The sequence is reread only when a table was picked and its formatted ID differs
            ' from the previous one; under Option Compare Text the comparison ignores case.
            If DescS.ID.Length > 0 Then If sPrec <> db_FormatID(DescS.ID) Then lblSequ.Text = db_Select(Branche, "select S.SEQU from SEQUEN S,TABLES T where S.ID=T.ID_SEQU and T.ID=" & db_FormatID(DescS.ID))
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2TablA_Click", ex)
        End Try
    End Sub

    Private Sub d2TablA_KeyUp(KeyCode As Keys, Shift As Keys) Handles d2TablA.KeyUp
        Try
            ' When W_EffaceD2 reports that the field was cleared from the keyboard, the sequence
            ' label is blanked too.
            If W_EffaceD2(KeyCode, Shift, ChampsEcran.Item("d2TablA")) Then lblSequ.Text = ""
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2TablA_KeyUp", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selects all text on focus for the four text boxes sharing this handler.
    ''' </summary>
    Private Sub txtFene_GotFocus(sender As Object, e As EventArgs) Handles txtFene.GotFocus, txtLibl.GotFocus, txtID.GotFocus, txtVB.GotFocus
        Call W_SelAllOnFocus(CType(sender, TextBox))
    End Sub
    Private Sub d2TablA_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles d2TablA.Validating
        Try
            ' Runs only while a record is being created or modified and the action is in progress.
            If DescG.Mode <> E_Mode.MODE_CONSULTATION And DescG.ModeBis = E_ModeBis.MODE_ENCOURS Then
                If d2TablA.Text.Length > 0 AndAlso DescG.D2.Item("d2TablA").DirectSearch.Length > 0 Then
                    ' A typed name is resolved through DirectSearch. A failed search sets
                    ' e.Cancel, which keeps focus in d2TablA.
                    If W_DirectSearchD2(Branche, ChampsEcran.Item("d2TablA")) Then
                        If DescS.ID.Length > 0 Then lblSequ.Text = db_Select(Branche, "select S.SEQU from SEQUEN S,TABLES T where S.ID=T.ID_SEQU and T.ID=" & db_FormatID(DescS.ID))
                    Else
                        e.Cancel = True
                    End If
                End If
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2TablA_Validating", ex)
        End Try
    End Sub
#End Region


End Class
