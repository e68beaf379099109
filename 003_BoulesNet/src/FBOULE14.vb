' Shows the teams of one competition in a single grid tab and has two modes, chosen by NOM_MODULE
' (taken from DescG.CodeOuti): "FBOULE14" lists each team's draw number for a manual draw, and any
' other code lists teams with a Yes/No disqualified column. The constructor binds the form to its
' branch, Z_InitOnglets builds the columns and SQL for the mode, and Z_OngletCharger loads the
' grid and then calls ColorSpread to shade blocks of rows. The edit button checks the
' competition's VALI flag before K_Onglet_Modifier runs. Option Compare Text makes the string
' tests below, such as "Non", "Oui", "O" and the column 2 labels, case-insensitive.
Option Compare Text

Friend Class FBOULE14
	Inherits FBASE001
	
    ''' <summary>
    ''' Index of the only tab (teams). It is the default tab, and ColorSpread16 always reads this
    ''' tab, whichever tab is current.
    ''' </summary>
    Private Const ID_ONGLEQUI As Integer = 0

    ''' <summary>
    ''' Called after each tab load, because loading refills the rows and clears the shading.
    ''' </summary>
    Private Sub ColorSpread()
        Select Case NOM_MODULE
            Case "FBOULE14" : ColorSpread14()
            Case Else : ColorSpread16()
        End Select
    End Sub

    ''' <summary>
    ''' Shades alternate blocks of rows with PapayaWhip so that each pool, group or pair stands out.
    ''' The block sizes depend on the competition type.
    ''' </summary>
    Private Sub ColorSpread14()
        With gtConcours(Branche)
            Dim f As mdlBoules.E_TypeConcours = .eType
            Select Case f
                Case mdlBoules.E_TypeConcours.ePoules
                    Dim [lib] As String() = Nothing
                    ' [lib](0) is 1 when QUALBASE is 'O' and 0 otherwise, and [lib](1) is BASE.
                    ' Both go to poules43, which supplies the pool counts used below.
                    db_Select(Branche, "select iif(QUALBASE='O',1,0),BASE from \A where ID=$", [lib])
                    Dim nbreQuali As Integer = CInt([lib](0))
                    Dim intBase As Integer = CInt([lib](1))
                    Dim iMaxPoule4 As Integer
                    Dim iMaxPoule3 As Integer
                    poules43(Branche, iMaxPoule4, iMaxPoule3, False, False, (nbreQuali = 1), intBase)
                    Dim fpSpread As FarPoint.Win.Spread.FpSpread = GetSprdOnglet(Branche, DescG.OngletCourant)
                    fpSpread.SuspendLayout()
                    Dim sheetView As FarPoint.Win.Spread.SheetView = fpSpread.ActiveSheet
                        Dim i As Integer
                        Dim fd As Boolean = True
                        ' Pools of four come first. Rows 4-7, 12-15 and so on are shaded. fd
                        ' records whether the last four-row pool was shaded. With iMaxPoule4 = 3,
                        ' rows 4-7 are shaded and row 11 leaves fd False.
                        For i = 0 To iMaxPoule4 * 4 - 1
                            If (i Mod 8) >= 4 Then
                                sheetView.Rows(i).BackColor = Color.PapayaWhip
                                fd = True
                            Else
                                fd = False
                            End If
                        Next
                        ' Goes on from the row after the last pool of four, in blocks of three. fd
                        ' sets the phase so the pattern keeps alternating: with fd True the first
                        ' three-row pool is plain, and with fd False it is shaded. When there are
                        ' no pools of four, the first loop never runs and fd keeps its start value
                        ' True.
                        For i = i To sheetView.RowCount - 1
                            If ((i - iMaxPoule4 * 4) Mod 6) >= 3 Then
                                If fd Then sheetView.Rows(i).BackColor = Color.PapayaWhip
                            Else
                                If Not fd Then sheetView.Rows(i).BackColor = Color.PapayaWhip
                            End If
                        Next
                    fpSpread.ResumeLayout()
                ' These types are shown in pairs of rows, so rows 2-3 of every four are shaded.
                ' For example, rows 0-1 are plain, rows 2-3 shaded and rows 4-5 plain.
                Case mdlBoules.E_TypeConcours.eElimDirecte, mdlBoules.E_TypeConcours.eGroupeElargi, mdlBoules.E_TypeConcours.eCascade, mdlBoules.E_TypeConcours.eSystemeSuisse
                    Dim fpSpread As FarPoint.Win.Spread.FpSpread = GetSprdOnglet(Branche, DescG.OngletCourant)
                    fpSpread.SuspendLayout()
                    Dim sheetView As FarPoint.Win.Spread.SheetView = fpSpread.ActiveSheet
                    Dim i As Integer
                    For i = 0 To sheetView.RowCount - 1
                        If ((i Mod 4) >= 2) Then
                            sheetView.Rows(i).BackColor = Color.PapayaWhip
                        End If
                    Next
                    fpSpread.ResumeLayout()
                Case mdlBoules.E_TypeConcours.eGroupes
                    Dim fpSpread As FarPoint.Win.Spread.FpSpread = GetSprdOnglet(Branche, DescG.OngletCourant)
                    fpSpread.SuspendLayout()
                    Dim sheetView As FarPoint.Win.Spread.SheetView = fpSpread.ActiveSheet
                    Using sheetView
                        Dim nbreGroupe4 As Integer
                        Dim nbreGroupe3 As Integer
                        Dim nbreEquipe4 As Integer
                        Dim nbreEquipe3 As Integer
                        Dim fd As Boolean = False
                        ' The row count passed in is the last row holding data plus one.
                        ' CalcGroupes returns the number of groups and teams per group for the
                        ' larger and smaller group sizes.
                        CalcGroupes(Branche, sheetView.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) + 1, nbreGroupe4, nbreEquipe4, nbreGroupe3, nbreEquipe3)
                        Dim i As Integer
                        ' Same scheme as pools, with nbreEquipe4 rows per block. Here fd starts
                        ' False, so with no large groups the first small group is shaded.
                        If nbreGroupe4 > 0 Then
                            For i = 0 To nbreGroupe4 * nbreEquipe4 - 1
                                If (i Mod (nbreEquipe4 * 2)) >= nbreEquipe4 Then
                                    sheetView.Rows(i).BackColor = Color.PapayaWhip
                                    fd = True
                                Else
                                    fd = False
                                End If
                            Next
                        End If
                        If nbreGroupe3 > 0 Then
                            ' i is still 0 if there were no large groups, otherwise nbreGroupe4 *
                            ' nbreEquipe4, so small groups start right after the large ones.
                            For i = i To sheetView.RowCount - 1
                                If (((i - nbreGroupe4 * nbreEquipe4) Mod (nbreEquipe3 * 2)) >= nbreEquipe3) Then
                                    If fd Then sheetView.Rows(i).BackColor = Color.PapayaWhip
                                Else
                                    If Not fd Then sheetView.Rows(i).BackColor = Color.PapayaWhip
                                End If
                            Next
                        End If
                    End Using
                    fpSpread.ResumeLayout()
                Case mdlBoules.E_TypeConcours.eTir
                    Dim fpSpread As FarPoint.Win.Spread.FpSpread = GetSprdOnglet(Branche, DescG.OngletCourant)
                    fpSpread.SuspendLayout()
                    Dim sheetView As FarPoint.Win.Spread.SheetView = fpSpread.ActiveSheet
                    Using sheetView
                        Dim maxRows As Integer = sheetView.RowCount
                        If maxRows > 0 Then
                            ' Starts a new band each time the text in column 2 changes, and the
                            ' first band is plain. For example, values A, A, B, C, C give plain,
                            ' plain, shaded, plain, plain.
                            Dim libPoule As String = sheetView.GetText(0, 2)
                            Dim fd As Boolean = False
                            Dim i As Integer
                            For i = 0 To maxRows - 1
                                If sheetView.GetText(i, 2) <> libPoule Then
                                    libPoule = sheetView.GetText(i, 2)
                                    fd = Not fd
                                End If
                                If fd Then sheetView.Rows(i).BackColor = Color.PapayaWhip
                            Next
                        End If
                    End Using
                    fpSpread.ResumeLayout()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Resets the background and then shades every row from the first "Oui" in column 0 to the end.
    ''' This depends on the rows being sorted by DISQUALI, so 'N' rows come before 'O' rows, and
    ''' leading "Non" rows are skipped.
    ''' </summary>
    Private Sub ColorSpread16()
        Dim i As Integer = 0
        Dim fpSpread As FarPoint.Win.Spread.FpSpread = GetSprdOnglet(Branche, ID_ONGLEQUI)
        fpSpread.SuspendLayout()
        Dim sheetView As FarPoint.Win.Spread.SheetView = fpSpread.ActiveSheet
        sheetView.DefaultStyle.BackColor = SystemColors.Window
        Do While i < sheetView.RowCount AndAlso sheetView.GetText(i, 0) = "Non"
            i = i + 1
        Loop
        ' Nothing is shaded when the grid is empty or when every row reads "Non".
        If i < sheetView.RowCount AndAlso sheetView.GetText(i, 0) = "Oui" Then
            sheetView.Rows(i, sheetView.RowCount - 1).BackColor = Color.PapayaWhip
        End If
        fpSpread.ResumeLayout()
    End Sub

    ''' <summary>
    ''' DGTree identifies the branch, and the branch's descriptors decide the mode. NOM_MODULE comes
    ''' from CodeOuti, and every later mode test depends on it.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        MyBase.New()

        'Cet appel est requis par le concepteur de formulaire Windows.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = DescG.CodeOuti
        ONGLET_DEFAUT = ID_ONGLEQUI 'onglet Equipe
        TABLE_ONGLET = "EQUIPE"
        TYPE_ONGLET = "S"
        CHAMP_DEFAUT = ""
    End Sub

    Protected Overrides Sub Z_InitOnglets()
        Try
            With DescG.Onglets(ID_ONGLEQUI)
                ' The draw mode shows the draw number, the team leader and the club. For mixed
                ' teams the club column shows "Mitigé" followed by the canton. Otherwise it shows
                ' the club name with its canton in parentheses.
                If NOM_MODULE = "FBOULE14" Then
                    .Libelles = Trad("Tirage,Nom de l'équipe,Club / Mitigé")
                    .Tailles = "6,40,22.5"
                    .TaillesVisu = "6,43,22.5"
                    .Visibles = "O,O,O,O"
                    .Champs = String.Format("Z.TIRAPOUL,Z.CHEFEQUI," & _
                              "iif(Z.MITI='O','{0}'&(select ' '&C.CANT from ASSCAN C where C.ID=Z.ID_CANT),(select C.NOM&' ('&S.CANT&')' from ASSCAN S,CLUBS C where S.ID=C.ID_CANT and C.ID=Z.ID_CLUB))", "Mitigé")
                    ' In a shooting-type competition, teams with the same draw number are also
                    ' ordered by club. ColorSpread14 bands these rows by changes in column 2.
                    If gtConcours(Branche).eType = mdlBoules.E_TypeConcours.eTir Then
                        .OrderClause = "Z.TIRAPOUL,Z.ID_CLUB,Z.CHEFEQUI"
                    Else
                        .OrderClause = "Z.TIRAPOUL,Z.CHEFEQUI"
                    End If
                Else
                    .Libelles = Trad("Disqualifiée,Noms des joueurs de l'équipe,Club / Mitigé")
                    .Tailles = "9,100,22.5"
                    .TaillesVisu = "9,40,22.5"
                    .Visibles = "O,O,O,O"
                    ' The first column shows the translated Oui or Non from DISQUALI. Sorting on
                    ' DISQUALI puts disqualified teams last, which ColorSpread16 relies on.
                    .Champs = String.Format("iif(Z.DISQUALI='O','{0}','{1}'),Z.NOM_JOUE," & _
                              "iif(Z.MITI='O','{2}'&(select ' '&C.CANT from ASSCAN C where C.ID=Z.ID_CANT),(select C.NOM&' ('&S.CANT&')' from ASSCAN S,CLUBS C where S.ID=C.ID_CANT and C.ID=Z.ID_CLUB))", Trad("Oui"), Trad("Non"), "Mitigé")
                    .OrderClause = "Z.DISQUALI,Z.NOM_JOUE"
                End If
                .FromClause = ""
                ' Limits the rows to the teams of the current competition (A).
                .WhereClause = "Z.ID_CONCOURS=A.ID"
                .TableZ = Split(TABLE_ONGLET, ",")(0)
                If NOM_MODULE = "FBOULE14" Then
                    ' One ZX_InitFenetreS call per displayed column. The first call makes column
                    ' one editable, as an integer draw number or as an O/N combo. The two calls
                    ' after it cover the other two columns.
                    ZX_InitFenetreS(.D, E_CellType.CT_INT, "", "TIRAPOUL")
                Else
                    ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "DISQUALI", Trad("O,Oui,N,Non", True), "", True)
                End If
                ZX_InitFenetreS(.D)
                ZX_InitFenetreS(.D)
            End With
        Catch e As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", e)
        End Try
    End Sub

    Protected Overrides Sub Z_InitTradChamps()
        Dim ChampsEcran As New Dictionary(Of String, T_TradChampsEcran)
        Try
            ' Registers the tab page so its field names are translated for the ZoomView.
            Dim TradChamp As New T_TradChampsEcran(tabPage0)
            ChampsEcran.Add(TradChamp.Ctl.Name, TradChamp)
            'Traduction des noms de champs pour le ZoomView
            ZX_InitTradChamps(Me, ChampsEcran)
            Exit Sub
        Catch e As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", e)
        End Try
    End Sub

    Protected Overrides Sub Z_FormLoad()
        Try
            ' Stops at once if the common load fails.
            If Not K_Form_Load(Branche) Then Exit Sub
            If Not DescG.UnloadMe Then
                ' Hides the management and navigation buttons, so the only actions left are the
                ' tab's edit and cancel buttons.
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False, E_IdxButtonGestion.IDX_ALL_GESTION)
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
                If gtConcours(Branche).eType = mdlBoules.E_TypeConcours.eGroupes Then
                    ' For group competitions, shows message 470 when this competition does not
                    ' have both NBREPOUL4 and NBREPOUL3 greater than zero.
                    If db_SelectCount(Branche, "\A where NBREPOUL4>0 and NBREPOUL3>0 and ID=$") = 0 Then
                        ErrBox(ErrApp(470), E_IconErreur.ICON_INFORMATION)
                    End If
                End If
            End If
            ' Runs even when DescG.UnloadMe is set.
            mbUnloaded = False
        Catch e As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", e)
        End Try
    End Sub

    Protected Overrides Sub Z_InitConsultation()
		Try
            ' The window title follows the mode.
            If DescG.CodeOuti = "FBOULE14" Then
                Text = Trad("Tirage manuel des équipes")
            Else
                Text = Trad("Equipes à disqualifier")
            End If
            ZX_InitConsultation(Branche, ChampsEcran)
        Catch e As Exception
			ErrEmpile(NOM_MODULE, "Z_InitConsultation", e)
		End Try
	End Sub
	
	Protected Overrides Sub Z_OngletCharger()

        Try
            ' DescG.Etat = False tells the caller that loading failed. The shading is then
            ' skipped.
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
                Exit Sub
            End If
            ColorSpread()
            ' At 1000 rows or more, the row numbers reach four digits, so the row header is
            ' widened.
            If GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet.RowCount >= 1000 Then
                GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet.RowHeader.Columns(0).Width = 40
            End If
        Catch e As Exception
            ' Marks the tab so that it reloads next time, because the grid may be half filled.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", e)
        End Try
    End Sub

    Private Sub tabOnglet_Selecting(sender As Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            ' Cancels the tab switch when the target tab cannot be loaded.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                e.Cancel = True
            End If
        Catch exp As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", exp)
        End Try

    End Sub

    Private Sub btnOngletModifier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletModifier0.Click
        Try
            btnOngletModifierClick(DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub

    Protected Overrides Sub btnOngletModifierClick(Index As Integer)
        Try
            ' From consultation mode, the tab is reloaded before editing. Otherwise, in draw mode,
            ' editing is refused with message 55 when the competition's VALI is "O", and Etat is
            ' set False.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                K_Onglet_Charger(Branche, Index)
            Else
                If DescG.CodeOuti = "FBOULE14" Then
                    If db_Select(Branche, "select VALI from \A where ID=$") = "O" Then
                        ErrBox(ErrApp(55), E_IconErreur.ICON_EXCLAMATION)
                        DescG.Etat = False
                        Exit Sub
                    End If
                End If
            End If
            ' After K_Onglet_Modifier succeeds and the form is back in consultation mode, message
            ' 175 appears for a validated Swiss-system competition. This happens only in the
            ' "FBOULE16" mode, not in every non-draw mode.
            If K_Onglet_Modifier(Branche, Index, ChampsEcran) Then
                If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                    If DescG.CodeOuti = "FBOULE16" Then
                        If gtConcours(Branche).eType = mdlBoules.E_TypeConcours.eSystemeSuisse Then
                            If db_Select(Branche, "select VALI from \A where ID=$") = "O" Then
                                ErrBox(ErrApp(175), E_IconErreur.ICON_INFORMATION)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick", ex)
        End Try
    End Sub

    Private Sub btnOngletAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletAnnuler0.Click
        Try
            ' Hands the cancel to K_Onglet_Annuler for the current tab.
            K_Onglet_Annuler(Branche, DescG.OngletCourant)
		Catch ex As Exception
			ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
		End Try
	End Sub

    Private Sub sprdOnglet_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet0.KeyDown
        Try
            ' Keys are ignored while only viewing. In edit mode they go to the grid handler.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                Exit Sub
            End If
            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

End Class
