' Maintains club records in three screen variants chosen by the tool code. FCLUBS01 and FCLUBS02
' work on SUIS='O' clubs: FCLUBS01 on official ones plus the one named 'Office', FCLUBS02 on the
' rest. FCLUBSE1 works on SUIS='N' clubs. The constructor sets mbGestSuis and the default tab, and
' the overridden hooks then use them to build the search list, the field map in ChampsEcran and
' the tab definitions. Tab buttons go to the shared K_Onglet_*, ZX_* and *_ASSCAN_CLUBS helpers,
' and ColorSpread re-bands the members tab after changes. Option Compare Text makes every string =
' and Like here case-insensitive.
Option Compare Text

Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread
Imports MetaM

''' <summary>
''' Each Z_* override is a hook of FBASE001 that wraps its work in Try and reports failures through
''' ErrEmpile. The button, grid and tab handlers other than d2Joue_Click report through ErrAffiche
''' instead.
''' </summary>
Friend Class FCLUBS01
    Inherits FBASE001

    ''' <summary>
    ''' True for FCLUBS01 and FCLUBS02, and False for FCLUBSE1 or any other tool code. It switches
    ''' the SUIS='O' or SUIS='N' filters, the column sets, the club number length and which screens
    ''' are opened.
    ''' </summary>
    Private mbGestSuis As Boolean
    ''' <summary>
    ''' Holds the ANNECOUR parameter read in Z_FormLoad. Z_InitOnglets splices it as text into the
    ''' age expression, so it must be loaded before that runs.
    ''' </summary>
    Private msAnneCour As String

    ''' <summary>
    ''' These are tab indices into DescG.Onglets and into the comma list TABLE_ONGLET (0 CLUBS, 1
    ''' V_JOUEUR_LAST, 2 JOUCLU, 3 COMITE). Reordering one requires reordering the other.
    ''' </summary>
    Private Const ID_ONGLPRIN As Integer = 0
    Private Const ID_ONGLJOUE As Integer = 1
    Private Const ID_ONGLJOUC As Integer = 2
    Private Const ID_ONGLCOMI As Integer = 3

    ''' <summary>
    ''' Opens the association selected in cboCant in consultation mode, once ZX_FenetreControler has
    ''' left DescG.Etat True. On the SUIS='O' side it opens FASSCA01, but only from FCLUBS01;
    ''' FCLUBS02 also hides the button in Form_Load. FCLUBSE1 opens FASSCAE1. The ID is passed both
    ''' as the record to show and as the filter of the browse query.
    ''' </summary>
    Private Sub btnAfficherCant_Click() Handles btnAfficherCant.Click
        Dim lsCant As String

        Try

            ZX_FenetreControler(Branche)

            If Not DescG.Etat Then Exit Sub

            ' W_GetIdCombo turns the selected index into the stored ID. An empty result leaves the
            ' handler without opening anything.
            lsCant = W_GetIdCombo(ChampsEcran("cboCant"), CType(ChampsEcran("cboCant").Ctl, ComboBox).SelectedIndex)
            If lsCant <> "" Then
                If mbGestSuis Then
                    If NOM_MODULE = "FCLUBS01" Then
                        EmpileFenetre(Branche, "FASSCA01", E_Mode.MODE_CONSULTATION, lsCant, "select ID from ASSCAN", "ID=" & lsCant, True)
                    End If
                Else
                    EmpileFenetre(Branche, "FASSCAE1", E_Mode.MODE_CONSULTATION, lsCant, "select ID from ASSCAN", "ID=" & lsCant, True)
                End If
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAfficherCant", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only FCLUBS02 hides the association button. For that variant the click handler would not
    ''' open a screen anyway.
    ''' </summary>
    Protected Overrides Sub Form_Load()
        Try
            If DescG.CodeOuti = "FCLUBS02" Then
                btnAfficherCant.Visible = False
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Form_Load", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the whole content when any of these boxes gains focus, so typing replaces it rather
    ''' than appending.
    ''' </summary>
    Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles txtAdreCorr.GotFocus,
                                                                       txtFaxCorr.GotFocus,
                                                                       txtLibelle.GotFocus,
                                                                       txtLocaCorr.GotFocus,
                                                                       txtMail.GotFocus,
                                                                       txtMailCorr.GotFocus,
                                                                       txtNateCorr.GotFocus,
                                                                       txtNom2Corr.GotFocus,
                                                                       txtNomCorr.GotFocus,
                                                                       txtRema.GotFocus,
                                                                       txtTelPrivCorr.GotFocus,
                                                                       txtTelProfCorr.GotFocus
        W_SelAllOnFocus(sender)
    End Sub

    ''' <summary>
    ''' Name and address fields are recased with InitCap when the user leaves them. DescG.Mode is
    ''' passed through to InitCap together with the text.
    ''' </summary>
    Private Sub txt_LostFocus(sender As Object, e As EventArgs) Handles txtAdreCorr.LostFocus,
                                                                        txtNom2Corr.LostFocus,
                                                                        txtNomCorr.LostFocus

        CType(sender, TextBox).Text = InitCap(DescG.Mode, CType(sender, TextBox).Text, False)

    End Sub

    ''' <summary>
    ''' Selects the NPA text and hands its value on entry to SetNPAForLoca. txtNPACorr_LostFocus
    ''' later gives the edited value and txtLocaCorr to GetLocaFromNPA.
    ''' </summary>
    Private Sub txtNPA_GotFocus(sender As Object, e As EventArgs) Handles txtNPACorr.GotFocus
        W_SelAllOnFocus(sender)
        SetNPAForLoca(CType(sender, TextBox).Text)
    End Sub

    ''' <summary>
    ''' Runs after the NPA has been edited, passing the locality box so GetLocaFromNPA can act on it
    ''' from the new value.
    ''' </summary>
    Private Sub txtNPACorr_LostFocus(sender As Object, e As EventArgs) Handles txtNPACorr.LostFocus
        GetLocaFromNPA(txtNPACorr.Text, txtLocaCorr)
    End Sub

    ''' <summary>
    ''' Bands the rows of tab 2 (ID_ONGLJOUC) by runs of equal text in column 6, flipping the band
    ''' each time that text differs from the previous row. Example with column 6 values A, A, B, C,
    ''' C: rows 0-1 keep CHAMP_MODE_CONSULTATION, row 2 turns PapayaWhip, and rows 3-4 go back to
    ''' the consultation color. It is called after consultation setup and after Preciser or Retirer.
    ''' </summary>
    Private Sub ColorSpread()
        Dim lCount As Integer, lRow As Integer
        Dim lsCategorie As String

        ' Any other tab returns at once, so callers can invoke it whichever tab is shown.
        If DescG.OngletCourant <> 2 Then Exit Sub

        Dim lSheet As SheetView = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
            With lSheet
                lCount = .RowCount

                ' An empty sheet has no row 0 to read, so the method stops here.
                If lCount <= 0 Then Exit Sub

                ' Starting from row 0's own value with the flag off means the first run always
                ' keeps the consultation color.
                lsCategorie = .Cells(0, 6).Text
                Dim lbColor As Boolean = False
                For lRow = 0 To lCount - 1
                    If .Cells(lRow, 6).Text <> lsCategorie Then
                        lsCategorie = .Cells(lRow, 6).Text
                        lbColor = Not lbColor
                    End If
                    If lbColor Then
                        .Rows(lRow).BackColor = Color.PapayaWhip
                    Else
                        .Rows(lRow).BackColor = CHAMP_MODE_CONSULTATION
                    End If
                Next
            End With
    End Sub

    ''' <summary>
    ''' Reports which player numbers in the club are free. It reads the licence duration parameter,
    ''' lists the distinct NUME values still held, and turns the gaps between them into the text of
    ''' message 49.
    ''' </summary>
    Private Sub btnListNume_Click(sender As Object, e As EventArgs) Handles btnListNume.Click
        Dim avMat As String(,)
        Dim i, result As Integer
        Dim ls, str As String

        Try

            ' Val yields 0 for a non-numeric parameter, and negatives are clamped to 0, so the
            ' years added to exit dates are never negative.
            ls = "select V.VALE from VALPAR V,PARGEN P where V.ID_PARAGENE=P.ID and P.PARAGENE='DUREELICEN'"
            result = Val(db_Select(Branche, ls))
            If result < 0 Then result = 0

            ' A number counts as held while ANNEDECE is null and today is on or before a reference
            ' date. That date is the exit date plus the duration in years, or MAX_DATE when there
            ' is no exit. Example with duration 2: a player who left on day D keeps the number
            ' until D plus 2 years. Distinct and order by NUME give the ascending, duplicate-free
            ' list the gap scan relies on.
            ls = String.Format("select distinct NUME from \Z where
               datediff('d',iif(DATESORT is null,DateValue({0}),dateadd('YYYY',{1},DATESORT)),DateValue({2}))<=0
               and ANNEDECE is null and ID_CLUB=$ order by NUME",
               db_Format(MAX_DATE),
               result,
               db_Format(gdDateSyst))
            ' result is reused for the row count. avMat is indexed column first, so avMat(0, i) is
            ' the i-th number.
            result = db_Select(Branche, ls, avMat)

            ' Zero rows give message 47, and one row gives message 48 with that number. The gap
            ' scan below needs at least two numbers.
            Select Case result
                Case 0
                    ErrBox(ErrApp(47), E_IconErreur.ICON_INFORMATION)
                Case 1
                    ErrBox(ErrApp(48, avMat(0, 0)), E_IconErreur.ICON_INFORMATION)
                Case Else
                    ' Gaps below the first number are listed from 2 upward, so 1 is never
                    ' reported, and a first number of 1 or 2 adds nothing. Example: a first number
                    ' of 6 gives '2 à 5, '. A non-numeric NUME makes CInt throw, which ends in
                    ' ErrAffiche.
                    Select Case CInt(avMat(0, 0))
                        Case 1, 2
                            str = ""
                        Case 3
                            str = "2, "
                        Case 4
                            str = "2, 3, "
                        Case Else
                            str = "2 à " & (CInt(avMat(0, 0)) - 1).ToString & ", "
                    End Select


                    ' Each number is compared with its predecessor. A difference of 2 adds the
                    ' single missing value, 3 adds both missing values, and anything larger adds a
                    ' range 'a à b'. Example for 1, 2, 5, 6, 10: the step 2 to 5 adds '3, 4, ',
                    ' and 6 to 10 adds '7 à 9, '.
                    For i = 1 To result - 1
                        If CInt(avMat(0, i)) <> CInt(avMat(0, i - 1)) + 1 Then
                            If CInt(avMat(0, i)) = CInt(avMat(0, i - 1)) + 2 Then
                                str += (CInt(avMat(0, i - 1)) + 1).ToString & ", "
                            ElseIf CInt(avMat(0, i)) = CInt(avMat(0, i - 1)) + 3 Then
                                str += (CInt(avMat(0, i - 1)) + 1).ToString & ", " & (CInt(avMat(0, i - 1)) + 2).ToString & ", "
                            Else
                                str += (CInt(avMat(0, i - 1)) + 1).ToString & " à " & (CInt(avMat(0, i)) - 1).ToString & ", "
                            End If
                        End If
                    Next
                    ' After the loop i equals result, so avMat(0, i - 1) is the last number, and
                    ' the value just above it is appended as the next free number. The example
                    ' therefore ends as '3, 4, 7 à 9, 11'.
                    str += (CInt(avMat(0, i - 1)) + 1).ToString

                    ErrBox(ErrApp(49, txtLibelle.Text, str), E_IconErreur.ICON_INFORMATION)
            End Select

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnListNume_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Outside consultation, a name starting with La, Le, Les, L' or 'P.C. ' has its article moved
    ''' to the end by DeterminantClub. The Like test is broad ('Lac' matches too), and
    ''' DeterminantClub itself checks for the following space. In every mode the text is then run
    ''' through InitCap and trimmed.
    ''' </summary>
    Private Sub txtLibelle_LostFocus(sender As Object, e As EventArgs) Handles txtLibelle.LostFocus
        If DescG.Mode <> E_Mode.MODE_CONSULTATION Then
            If txtLibelle.Text.TrimStart.ToLower Like "l[ae']*" Then
                DeterminantClub()
            ElseIf txtLibelle.Text.TrimStart.ToUpper Like "P.C. *" Then
                DeterminantClub()
            End If
        End If
        txtLibelle.Text = Trim(InitCap(DescG.Mode, txtLibelle.Text, False))
    End Sub

    ''' <summary>
    ''' Works on the trimmed, lowercased name and writes it back whether or not an article was
    ''' moved. Examples: 'La Pétanque' becomes 'pétanque, La', 'les amis' becomes 'amis, Les',
    ''' 'L'avenir' becomes 'avenir, L'', and 'P.C. Centre' becomes 'centre, P.C.'. 'Lac bleu' stays
    ''' 'lac bleu' because no space follows 'la'.
    ''' </summary>
    Private Sub DeterminantClub()
        Dim ls As String

        ls = txtLibelle.Text.Trim.ToLower

        'Traitement des determinants
        If ls Like "l[ae']*" Then
            ' Mid is 1-based, so Mid(ls, 3, 1) is the character right after the two-letter prefix.
            ' The 'le' case also covers 'les ' through Mid(ls, 3, 2).
            Select Case ls.Substring(0, 2)
                Case "la"
                    If Mid(ls, 3, 1) = " " Then ls = ls.Substring(3) & ", La"
                Case "le"
                    If Mid(ls, 3, 1) = " " Then
                        ls = ls.Substring(3) & ", Le"
                    ElseIf Mid(ls, 3, 2) = "s " Then
                        ls = ls.Substring(4) & ", Les"
                    End If
                Case "l'"
                    ls = ls.Substring(2) & ", L'"
            End Select
        ElseIf ls.ToUpper.StartsWith("P.C. ") Then
            ls = ls.Substring(5) & ", P.C."
        End If

        txtLibelle.Text = ls
    End Sub

    ''' <summary>
    ''' Clears DescS.ID, lets K_AfficheD2 run the d2Joue picker, and resets ValeurBase of the d2Joue
    ''' field afterwards. The reset also happens in the error path, after db_Rollback.
    ''' </summary>
    Private Sub d2Joue_Click() Handles d2Joue.Click
        Try

            DescS.ID = ""

            K_AfficheD2(Branche, ChampsEcran("d2Joue"), d2Joue)

            If DescS.ID.Length Then

            End If
            ChampsEcran("d2Joue").ValeurBase = ""

        Catch ex As Exception
            db_Rollback(Branche)
            ChampsEcran("d2Joue").ValeurBase = ""
            ErrEmpile(NOM_MODULE, "d2Joue_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the form to its menu branch and descriptors, then configures the variant from
    ''' DescG.CodeOuti. An unlisted code leaves mbGestSuis False and ONGLET_DEFAUT at its inherited
    ''' value.
    ''' </summary>
    Friend Sub New(DGTree As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

        ' Branche Menu dans la fenêtre courante
        Branche = DGTree

        ' Descripteur de généralisation
        DescG = fDescG(DGTree)

        ' Descripteur de spécialisation
        DescS = fDescS(DGTree)

        NOM_MODULE = DescG.CodeOuti

        ' FCLUBS01 and FCLUBS02 share the SUIS='O' settings and differ only in their default tab
        ' (0 versus 2). FCLUBSE1 retitles the form, hides the free-number button and opens on tab
        ' 1.
        Select Case NOM_MODULE
            Case "FCLUBS01"
                mbGestSuis = True
                btnListNume.Visible = True
                ONGLET_DEFAUT = 0
            Case "FCLUBSE1"
                mbGestSuis = False
                Text = Trad("Gérer un club étranger")
                btnListNume.Visible = False
                ONGLET_DEFAUT = 1
            Case "FCLUBS02"
                mbGestSuis = True
                btnListNume.Visible = True
                ONGLET_DEFAUT = 2
        End Select

        ' Onglets à remplir
        TABLE_ONGLET = "CLUBS,V_JOUEUR_LAST,JOUCLU,COMITE"
        TYPE_ONGLET = "PFLS"

        ' Champ grenade
        CHAMP_DEFAUT = "txtLibelle"

    End Sub

    ''' <summary>
    ''' Reads ANNECOUR before K_Form_Load. If K_Form_Load fails, the rest is skipped and mbUnloaded
    ''' is left unchanged. Locality entry is forced to upper case unless DescG.UnloadMe is set.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()
        Try

            msAnneCour = db_Select(Branche, "select V.VALE from VALPAR V,PARGEN P where V.ID_PARAGENE=P.ID and P.PARAGENE='ANNECOUR'")

            If Not K_Form_Load(Branche) Then Exit Sub

            If Not DescG.UnloadMe Then
                txtLocaCorr.CharacterCasing = CharacterCasing.Upper
            End If

            mbUnloaded = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Defines the search window in DescG.R, where Libelles and Champs have eight entries on the
    ''' SUIS='O' side and five on the other. The ZX_InitFenetreR calls below follow .Champs in
    ''' order, one per column, with RechSimi attached to the column before it. A column added to
    ''' Champs therefore needs a matching call at the same position.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreR()
        Try

            With DescG

                With .R

                    ' Tableau de recherche
                    .Titre = Trad("Rechercher un Club")
                    If mbGestSuis Then

                        .Libelles = Trad("Numéro,Club,Cantonale,Cantonale,En congé,En congé,Date sortie") & ",ID"
                        .Tailles = "11,32,17,25,2,8,10,2,22"
                        ' The displayed number joins the padded association and club numbers with
                        ' a fixed suffix: C.NUME 5 and A.NUME 42 give '05.042.0001'. The second
                        ' CONG column shows the translated 'En congé' only when CONG='O'.
                        .Champs = "format(C.NUME,'00')&'.'&format(A.NUME,'000')&'.0001',A.NOM,C.ID,C.NOM,A.CONG,iif(A.CONG='O','" & Trad("En congé") & "',null),A.DATESORT,A.ID"

                        ' FCLUBS01 shows official clubs plus the one named 'Office', and FCLUBS02
                        ' shows exactly the remaining SUIS='O' clubs.
                        If NOM_MODULE = "FCLUBS01" Then
                            .WhereClause = "A.SUIS='O' and (A.OFFICIEL='O' or A.NOM='Office') and C.ID=A.ID_CANT"
                        Else
                            .WhereClause = "A.SUIS='O' and A.OFFICIEL='N' and A.NOM<>'Office' and C.ID=A.ID_CANT"
                        End If

                    Else

                        .Libelles = Trad("Numéro,Club,Département,Département") & ",ID"
                        .Tailles = "11,32,17,25,22"
                        .Champs = "A.NUME,A.NOM,C.ID,C.NOM,A.ID"
                        .WhereClause = "A.SUIS='N' and C.ID=A.ID_CANT"

                    End If

                    .Creer = True
                    .FromClause = "ASSCAN C"
                    .OrderClause = "A.NOM"
                    .PreRecherche = False

                End With

                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                ZX_InitFenetreR_RechSimi(.R, True)

                If mbGestSuis Then

                    If NOM_MODULE = "FCLUBS01" Then
                        ' The association filter uses the same association sets as cboCant in
                        ' Z_InitChamps, with FCLUBS01 leaving out CODE 'FSP'.
                        ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,NOM from ASSCAN where CODE<>'FSP' and SUIS='O' order by 2", "")
                    Else
                        ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,NOM from ASSCAN where SUIS='O' order by 2", "")
                    End If

                Else

                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,NOM from ASSCAN where SUIS='N' order by 2", "")

                End If
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                If mbGestSuis Then

                    ' Translated O/N pairs feed the combo for the A.CONG column; this block runs
                    ' only on the SUIS='O' side, matching its longer column list.
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, Trad("O,Oui,N,Non", True), "")
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                End If

                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_EDIT)

            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ChampsEcran, keyed by CETag. Each entry maps a control to its column (ChampBase),
    ''' default value, required flag and the modes in which it is used. Dictionary.Add throws on a
    ''' repeated CETag, which would skip the remaining entries through the Catch.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        Dim lTCE As T_ChampsEcran

        Try

            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            '-----------------------
            ' Initialisation des champs de la grenade
            '-----------------------
            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtLibelle"
                .ChampBase = "NOM"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .NumOnglet = "E"
                .Ctl = txtLibelle
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "lblID"
                .ChampBase = "ID"
                .Obligatoire = False
                .EnSelection = True
                ' lblID is selected for display but never written on creation or modification.
                .EnCreation = False
                .EnModification = False
                .Longueur = 22
                .NumOnglet = "E"
                .Ctl = lblID
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "cboCant"
                .ChampBase = "ID_CANT"
                ' SUIS='O' entries show 'NN - name', with the association number padded to two
                ' digits. The SUIS and FSP filters match the search combo.
                If mbGestSuis Then
                    If NOM_MODULE = "FCLUBS01" Then
                        .Requete = "select ID,format(NUME,'00')&' - '&NOM from ASSCAN where CODE<>'FSP' and SUIS='O' order by 2"
                    Else
                        .Requete = "select ID,format(NUME,'00')&' - '&NOM from ASSCAN where SUIS='O' order by 2"
                    End If
                Else
                    .Requete = "select ID,NOM from ASSCAN where SUIS='N' order by 2"
                End If
                .ValeurDefaut = ""
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .NumOnglet = "E"
                .Ctl = cboCant
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "datEntr"
                .ChampBase = "DATEENTR"
                .Requete = ""
                ' New clubs default to the system date, and the entry date is required.
                .ValeurDefaut = gdDateSyst
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .NumOnglet = "E"
                .Ctl = datEntr
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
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
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "chkCong"
                .ChampBase = "CONG"
                .Requete = ""
                ' The leave flag defaults to N, the same value the quick box requires of clubs
                ' (C.CONG='N').
                .ValeurDefaut = "N"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkCong
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "lblOfficiel"
                .ChampBase = "OFFICIEL"
                .Requete = ""
                ' These defaults keep new records inside the variant's search filter: OFFICIEL is
                ' O only for FCLUBS01, and SUIS follows mbGestSuis, mirroring the WhereClause in
                ' Z_InitFenetreR.
                .ValeurDefaut = If(NOM_MODULE = "FCLUBS01", "O", "N")
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = lblOfficiel
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtNume"
                .ChampBase = "NUME"
                If mbGestSuis Then
                    ' The club number has length 3 on the SUIS='O' side, matching the '000' format
                    ' of the displayed number, and 4 otherwise.
                    .Longueur = 3
                Else
                    .Longueur = 4
                End If
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .NumOnglet = "E"
                .Ctl = txtNume
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtMail"
                .ChampBase = "MAIL"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtMail
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtNomCorr"
                .ChampBase = "NOM_CORR"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .NumOnglet = "E"
                .Ctl = txtNomCorr
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtNom2Corr"
                .ChampBase = "PERSCORR"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtNom2Corr
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtAdreCorr"
                .ChampBase = "ADRECORR"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtAdreCorr
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtNPACorr"
                .ChampBase = "NPA_CORR"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtNPACorr
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtLocaCorr"
                .ChampBase = "LOCACORR"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtLocaCorr
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtTelPrivCorr"
                .ChampBase = "TELEPRIVCORR"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtTelPrivCorr
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtTelProfCorr"
                .ChampBase = "TELEPROFCORR"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtTelProfCorr
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtMailCorr"
                .ChampBase = "MAILCORR"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtMailCorr
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtNateCorr"
                .ChampBase = "NATECORR"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtNateCorr
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtFaxCorr"
                .ChampBase = "FAX_CORR"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtFaxCorr
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "lblSuis"
                .ChampBase = "SUIS"
                .Requete = ""
                .ValeurDefaut = If(mbGestSuis, "O", "N")
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = lblSuis
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                .CETag = "txtRema"
                .ChampBase = "REMA"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtRema
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
                ' d2Joue has no column of its own and is excluded from every mode. Its query
                ' returns NOM and PREN joined by a space for the player ID given by #.
                .CETag = "d2Joue"
                .ChampBase = ""
                .Requete = "select NOM&' '&PREN from JOUEUR where ID=#"
                .Obligatoire = False
                .EnSelection = False
                .EnCreation = False
                .EnModification = False
                .Ctl = d2Joue
            End With
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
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
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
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
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            lTCE = New T_ChampsEcran
            With lTCE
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
            ChampsEcran.Add(lTCE.CETag, lTCE)
            lTCE = Nothing

            ' Shared ASSCAN/CLUBS fields are added before ZX_InitChamps, so that call processes
            ' the complete map.
            Z_InitChamps_ASSCAN_CLUBS(Branche, ChampsEcran)

            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Registers each control whose caption is translated, keyed by control name, and hands the set
    ''' to ZX_InitTradChamps. A control listed twice would make Add throw.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim lTabCtl As Dictionary(Of String, T_TradChampsEcran)
        Dim lControle As T_TradChampsEcran

        lTabCtl = New Dictionary(Of String, T_TradChampsEcran)
        Try

            lControle = New T_TradChampsEcran(lbl_Cant)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_Libl)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(tabPage0)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(fraCorr)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_Instagram)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_Facebook)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_Url)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_FaxCorr)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_NateCorr)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_LocaCorr)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_MailCorr)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_TelProfCorr)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_TelPrivCorr)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_NPACorr)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_AdreCorr)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_NomCorr)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(fraPres)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_FaxPres)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_NatePres)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_LocaPres)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_MailPres)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_TelProfPres)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_TelPrivPres)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_NPAPres)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_AdrePres)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_NomPres)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_Rema)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(TabPage1)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(btnListNume)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(TabPage2)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(TabPage3)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_Nume)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_DateDebu)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(chkCong)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(lbl_DateFin)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            lControle = New T_TradChampsEcran(btnAfficherCant)
            lTabCtl.Add(lControle.Ctl.Name, lControle)
            lControle = Nothing

            ZX_InitTradChamps(Me, lTabCtl)
            lTabCtl = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Delegates entirely to the helper shared with the other ASSCAN/CLUBS screens.
    ''' </summary>
    Protected Overrides Sub Z_InitTablesSecondaires()
        Try
            Z_InitTablesSecondaires_ASSCAN_CLUBS(Branche)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTablesSecondaires", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the committee tab's D2 window is set up, through the shared helper.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreD2()
        Try
            Z_InitFenetreD2_OnglComite_ASSCAN_CLUBS(Branche)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreD2", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills DescG.Onglets for tabs 1 and 2 here, while tab 3 comes from the shared committee
    ''' helper. Each tab's TableZ is taken from TABLE_ONGLET using its constant.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        Dim lTabOnglet As T_ContexteOnglet
        Dim TabZ() As String

        Try

            With DescG

                ' Onglet des joueurs du club
                lTabOnglet = .Onglets(ID_ONGLJOUE)
                With lTabOnglet
                    If mbGestSuis Then
                        .Libelles = Trad("Joueurs,Licence,En congé,Date sortie, ")
                        .Tailles = "25,11,8,9,4"
                        .Champs = "Z.NOM&' '&Z.PREN,Z.LICE,iif(Z.CONG='O','" & Trad("En congé") & "',null),Z.DATESORT,iif(Z.NOUVLICE='O','N',iif(Z.TRAN='O','T',iif(Z.IMPR='O','I','')))&iif(Z.DUPL>0,'D','')&iif(Z.PRES='O','P','')"
                    Else
                        .Libelles = Trad("Joueurs,Licence")
                        .Tailles = "30,13"
                        .Champs = "Z.NOM&' '&Z.PREN,Z.LICE"
                    End If

                    .FromClause = "ASSCAN S"
                    ' Z is the tab table, A the club on screen and S its association. Ordering by
                    ' 1 sorts on the name column.
                    .WhereClause = "S.ID=A.ID_CANT and Z.ID_CLUB=A.ID"
                    .OrderClause = "1"
                    '----------------------
                    ' Onglet de la table Z
                    '----------------------
                    TabZ = Split(TABLE_ONGLET, ",")
                    .TableZ = TabZ(ID_ONGLJOUE)
                End With

                ' Onglet des joueurs du club par catégorie S, D, V, J, C et F
                lTabOnglet = .Onglets(ID_ONGLJOUC)
                With lTabOnglet
                    .Libelles = Trad("Joueurs,Club,Licence,Âge,Catégorie,Entrée,Sortie")
                    .Tailles = "18,16,10,4,10,10,10"
                    ' Age is msAnneCour minus the birth year, computed in the SQL text. Category
                    ' maps S to Senior or Dame by SEXE and V to Vétéran, adding '-Dame' when SEXE
                    ' is not M. J maps to Junior and anything else to Cadet, both adding '-Fille'
                    ' when SEXE is not M. Example: CATE 'C' and SEXE 'F' give 'Cadet-Fille'.
                    .Champs = "L.NOM&' '&L.PREN,C.NOM,L.LICE," &
                                msAnneCour & "-L.ANNENAIS," &
                                "iif(L.CATE='S',iif(L.SEXE='M','Senior','Dame'),iif(L.CATE='V','Vétéran'&iif(L.SEXE='M','','-Dame'),iif(L.CATE='J','Junior','Cadet')&iif(L.SEXE='M','','-Fille')))," &
                                "Z.DATEENTR,Z.DATESORT"
                    .FromClause = "ASSCAN S,V_CLUBS C,V_JOUEUR_LAST L"
                    ' Only JOUCLU rows whose DATEVALIFIN equals the fixed DateSerial value are
                    ' listed, and only for official clubs. The Club column comes from the player's
                    ' ID_CLUB in V_JOUEUR_LAST, not from A.
                    .WhereClause = "S.ID=A.ID_CANT and C.OFFICIEL='O' and C.ID=L.ID_CLUB and L.ID=Z.ID_JOUE and Z.DATEVALIFIN=DateSerial(2299,12,31) and Z.ID_CLUB=A.ID"
                    ' A missing exit date sorts as the system date, so in descending order those
                    ' rows come after future exits and before past ones. The name breaks ties.
                    .OrderClause = String.Format("iif(Z.DATESORT is null,{0},Z.DATESORT) desc,1", db_Format(gdDateSyst))
                    '----------------------
                    ' Onglet de la table Z
                    '----------------------
                    TabZ = Split(TABLE_ONGLET, ",")
                    .TableZ = TabZ(ID_ONGLJOUC)

                    '----------------------
                    ' Zone D Quickbox
                    '----------------------
                    With .D
                        .Titre = Trad("Rattacher un joueur")
                        .Libelles = Trad("Association cantonale,N° club,N° joueur,Licence,Nom,Prénom,Club,Club,Association cant.,Catégorie")
                        .Tailles = "10,10,10,10,20,20,10,20,14,8"
                        ' The licence column joins three padded numbers: S.NUME 5, C.NUME 42 and
                        ' J.NUME 7 give '05.042.0007'. The category text here has no -Dame or
                        ' -Fille suffix, unlike the tab itself.
                        .Champs = "S.NUME,C.NUME,J.NUME,format(S.NUME,'00')&'.'&format(C.NUME,'000')&'.'&format(J.NUME,'0000'),J.NOM,J.PREN,C.ID,C.NOM,S.CODE,iif(J.CATE='S',iif(J.SEXE='M','Senior','Dame'),iif(J.CATE='V','Vétéran',iif(J.CATE='J','Junior','Cadet')))"
                        .FromClause = "ASSCAN S,CLUBS C,V_JOUEUR_LAST J"

                        ' Candidates must be date-valid and not on leave, and must belong to a
                        ' date-valid, official, non-FSP, SUIS='O' club that is not on leave. They
                        ' must also have no JOUCLU row for this club ($) yet, so nobody is
                        ' attached twice.
                        .WhereClause = db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", "", True, True) & " and " &
                                        db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", "", False, True) & " and S.CODE<>'FSP' and S.SUIS='O' and C.OFFICIEL='O' and S.ID=C.ID_CANT and C.CONG='N' and C.ID=J.ID_CLUB and not exists(select 1 from JOUCLU J2 where J2.ID_CLUB=$ and J2.ID_JOUE=J.ID) and J.CONG='N'"

                        .OrderClause = "J.NOM,J.PREN"
                        .ColoRame = "J.ID_JOUCLU"
                        .QBObli = E_QuickBox.QB_OBLI
                        .PreRecherche = False
                        .MultiRatt = True
                    End With

                    ' One ZX_InitFenetreD call per .Champs column, in order, with RechSimi after
                    ' the name and first-name columns. That gives three integer search fields for
                    ' the numbers, then licence, name, first name, a combo for C.ID, and finally
                    ' club name, association code and category.
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    ZX_InitFenetreD_RechSimi(.D, True)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    ZX_InitFenetreD_RechSimi(.D, True)

                    ' The club combo repeats the club conditions of the WhereClause, so only
                    ' eligible clubs can be picked.
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select C.ID,C.NOM from ASSCAN A,CLUBS C where " & db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", "", True, True) & " and C.OFFICIEL='O' and A.CODE<>'FSP' and A.SUIS='O' and A.ID=C.ID_CANT and C.CONG='N' order by 2", "", "", False, False)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                    With .D.QB
                        .Champs = "DATEENTR,DATESORT"
                        .Libelles = Trad("Date entrée,Date sortie")
                    End With
                    ' Sets up the quick-box inputs for the JOUCLU dates. The entry date is
                    ' prefilled with the system date and the exit date starts blank; the two calls
                    ' also differ in their last flag.
                    ZX_InitFenetreQB(.D.QB, E_CellType.CT_DATE, "", gdDateSyst, True)
                    ZX_InitFenetreQB(.D.QB, E_CellType.CT_DATE, "", "", False)

                    ' Lists the columns written for each attached player. Z_OngletRattacher fills
                    ' TabChamp positions 0 to 4 in this order.
                    .D.ChampsObligatoires = "ID,ID_JOUE,ID_CLUB,CATE,LICE"

                End With

                ' The committee tab is built by the shared helper at index ID_ONGLCOMI, which
                ' receives TABLE_ONGLET to pick its table.
                Z_InitOnglets_OnglComite_ASSCAN_CLUBS(Branche, ID_ONGLCOMI, -1, TABLE_ONGLET)

            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A failed load clears DescG.Etat and skips the coloring. An exception marks the current tab
    ''' for Refresh so it is reloaded later.
    ''' </summary>
    Protected Overrides Sub Z_OngletCharger()
        Try

            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
                Exit Sub
            End If

            ' Called for every tab with ID_ONGLCOMI, so the helper can tell whether the committee
            ' tab is the one loaded.
            ColorSpread_OnglComite_ASSCAN_CLUBS(Branche, DescG.OngletCourant, ID_ONGLCOMI, -1)

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Consultation is the only mode in which the association button is enabled. ColorSpread then
    ''' bands tab 2 if that tab is shown.
    ''' </summary>
    Protected Overrides Sub Z_InitConsultation()
        Try

            ZX_InitConsultation(Branche, ChampsEcran)

            btnAfficherCant.Enabled = True

            ColorSpread()

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub

    ''' <summary>
    ''' After the shared setup, focus goes to CHAMP_DEFAUT (txtLibelle) and the association button
    ''' is disabled while editing.
    ''' </summary>
    Protected Overrides Sub Z_InitModification()
        Try

            ZX_InitModification(Branche, ChampsEcran)

            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

            btnAfficherCant.Enabled = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitModification", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creation mirrors modification: shared setup, focus on txtLibelle, association button
    ''' disabled.
    ''' </summary>
    Protected Overrides Sub Z_InitCreation()
        Try

            ZX_InitCreation(Branche, ChampsEcran)

            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

            btnAfficherCant.Enabled = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitCreation", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves a quick-box row of tab Index. W_LireValeurs returns the column list in lsChamp and the
    ''' values in TabChamp, then the row is inserted into or updated in that tab's TableZ. On insert
    ''' into the members tab, the five required columns are overwritten with values taken from the
    ''' JOUCLU row whose ID is DescS.ID and from the club on screen.
    ''' </summary>
    Protected Overrides Sub Z_OngletRattacher(Index As Integer, lbInsert As Boolean)
        Dim TabChamp() As String
        Dim lsChamp As String
        Dim lsRequete() As String

        Try

            W_LireValeurs(Branche, DescG.Onglets(Index).D, lsChamp, lbInsert, TabChamp)

            If lbInsert Then
                Select Case Index
                    Case ID_ONGLJOUC
                        'Onglet "Joueur" du club
                        db_Select(Branche, "select ID_JOUE,CATE,LICE from JOUCLU where ID=" & DescS.ID, lsRequete)
                        TabChamp(0) = db_NextID("JOUEUR")
                        ' The new row's ID becomes the tab's current ID, as in the other screens.
                        DescG.Onglets(Index).ID = TabChamp(0)
                        ' lsRequete holds the three selected columns in order: 0 ID_JOUE, 1 CATE,
                        ' 2 LICE. ID_CLUB becomes DescG.ID, the club being edited.
                        TabChamp(1) = db_FormatID(lsRequete(0))
                        TabChamp(2) = DescG.ID
                        TabChamp(3) = db_Format(lsRequete(1))
                        TabChamp(4) = db_Format(lsRequete(2))
                End Select
                '---------------------------
                ' Sauvegarder dans la table
                '---------------------------
                db_ExecuteInsert(Branche, DescG.Onglets(Index).TableZ, lsChamp, TabChamp)
            Else
                ' An update targets the row currently selected in the tab.
                db_ExecuteUpdate(Branche, DescG.Onglets(Index).TableZ, lsChamp, W_GetCurrentOngletID(Branche), TabChamp)
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_OngletRattacher", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the selected tab row in its own screen once ZX_FenetreControler has validated the
    ''' form. Player tabs open FJOUEU01 from FCLUBS01 or FJOUEUE1 from FCLUBSE1, with a browse list
    ''' of the club's ($) rows ordered by name; FCLUBS02 opens nothing. The committee tab goes to
    ''' btnOngletAfficher_Comite.
    ''' </summary>
    Private Sub btnOngletAfficher_Click() Handles btnOngletAfficher1.Click,
                                                  btnOngletAfficher2.Click,
                                                  btnOngletAfficher3.Click
        Try

            ZX_FenetreControler(Branche)

            If Not DescG.Etat Then Exit Sub

            Select Case DescG.OngletCourant
                Case ID_ONGLJOUE, ID_ONGLJOUC ' Onglets des joueurs du club
                    If mbGestSuis Then
                        If NOM_MODULE = "FCLUBS01" Then
                            EmpileFenetre(Branche, "FJOUEU01", E_Mode.MODE_CONSULTATION,
                            W_GetCurrentOngletID(Branche),
                            "select ID from \Z",
                            "ID_CLUB=$ order by NOM&' '&PREN", True)
                        End If
                    Else
                        EmpileFenetre(Branche, "FJOUEUE1", E_Mode.MODE_CONSULTATION,
                        W_GetCurrentOngletID(Branche),
                        "select ID from \Z",
                        "ID_CLUB=$ order by NOM&' '&PREN", True)
                    End If
                Case ID_ONGLCOMI
                    btnOngletAfficher_Comite(Branche, "COMITE", "ID_CLUB")
            End Select

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' On tab 1, opens FJOUEU01 in creation with a browse list of the club's players joined through
    ''' JOUCLU. Other tabs go to K_Onglet_Ajouter. Only buttons 1 and 2 are wired.
    ''' </summary>
    Private Sub btnOngletAjouter_Click() Handles btnOngletAjouter1.Click,
                                                 btnOngletAjouter2.Click
        Try

            ZX_FenetreControler(Branche)

            If Not DescG.Etat Then Exit Sub

            Select Case DescG.OngletCourant
                Case ID_ONGLJOUE ' Onglet des joueurs du club
                    EmpileFenetre(Branche, "FJOUEU01", E_Mode.MODE_CREATION,
                        W_GetCurrentOngletID(Branche),
                        "select J.ID from \Z J,JOUCLU JC",
                        "J.ID=JC.ID_JOUE and JC.ID_CLUB=$ order by J.NOM&' '&J.PREN", True)
                Case Else
                    K_Onglet_Ajouter(Branche, DescG.OngletCourant)
            End Select

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' After the shared edit, ColorSpread re-bands tab 2, since its rows may have changed.
    ''' </summary>
    Private Sub btnOngletPreciser_Click() Handles btnOngletPreciser1.Click,
                                                  btnOngletPreciser2.Click
        Try

            K_Onglet_Preciser(Branche, DescG.OngletCourant, ChampsEcran)

            ColorSpread()

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletPreciser_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removal can merge or split runs in column 6, so the banding is recomputed afterwards.
    ''' </summary>
    Private Sub btnOngletRetirer_Click() Handles btnOngletRetirer1.Click,
                                                 btnOngletRetirer2.Click
        Try

            K_Onglet_Retirer(Branche, DescG.OngletCourant, ChampsEcran)

            ColorSpread()

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletRetirer_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The display button of tab 3 stays disabled while the form is in modification;
    ''' btnOngletAnnuler_Click enables it again.
    ''' </summary>
    Private Sub btnOngletModifier_Click() Handles btnOngletModifier3.Click
        Try

            btnOngletModifierClick(DescG.OngletCourant)

            btnOngletAfficher3.Enabled = (DescG.Mode <> E_Mode.MODE_MODIFICATION)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the tab edits, reapplies the committee coloring and re-enables the display button
    ''' disabled during modification.
    ''' </summary>
    Private Sub btnOngletAnnuler_Click() Handles btnOngletAnnuler3.Click
        Try

            K_Onglet_Annuler(Branche, DescG.OngletCourant)

            ColorSpread_OnglComite_ASSCAN_CLUBS(Branche, DescG.OngletCourant, ID_ONGLCOMI, -1)

            btnOngletAfficher3.Enabled = True

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only double-clicks on sprdOnglet1 are routed. An exception flags the current tab for
    ''' Refresh.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick() Handles sprdOnglet1.CellDoubleClick
        Try

            W_S_DoubleClic(Branche, DescG.OngletCourant)

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keys on sprdOnglet3 are ignored in consultation; otherwise the key code and modifiers go to
    ''' W_SS_KeyDown.
    ''' </summary>
    Private Sub sprdOnglet_KeyDown(sender As Object, e As KeyEventArgs) Handles sprdOnglet3.KeyDown
        Try

            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub

            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cell button clicks on sprdOnglet3 go to W_SS_ButtonClick with the column, the row and the
    ''' field map.
    ''' </summary>
    Private Sub sprdOnglet_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles sprdOnglet3.ButtonClicked
        Try

            W_SS_ButtonClick(Branche, GetSprdOnglet(Branche, DescG.OngletCourant), DescG.OngletCourant, e.Column, e.Row, ChampsEcran)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "sprdOnglet_ButtonClicked", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the tab change when W_OngletCharger reports a failed load, so the previous tab stays
    ''' shown. An exception marks the current tab for reload.
    ''' </summary>
    Private Sub tabOnglet_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try

            If Not W_OngletCharger(Branche, e.TabPage.Name) Then
                e.Cancel = True
            End If

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

End Class
