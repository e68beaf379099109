Option Compare Text

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Friend Class FJOUEU06

    ''' <summary>
    ''' Column indices of the grid. They follow the order of the eleven columns declared in
    ''' Z_InitOnglets, where the labels, sizes and visibility lists each have eleven entries, so
    ''' changing an index here means changing those lists too.
    ''' </summary>
    Private Const COL_D2_LIBL As Integer = 0
    Private Const COL_D2_BTN As Integer = 1

    ''' <summary>
    ''' The user types Nom, Prénom, Licence and Club. Sexe through Remarque are written by
    ''' CheckList, which is why DesignSpread locks Sexe to ID équipe.
    ''' </summary>
    Private Const COL_NOM As Integer = 2
    Private Const COL_PREN As Integer = 3
    Private Const COL_LICE As Integer = 4
    Private Const COL_CLUB As Integer = 5
    Private Const COL_SEXE As Integer = 6
    Private Const COL_ID_JOUE As Integer = 7
    Private Const COL_ID_EQUI As Integer = 8
    Private Const COL_OK As Integer = 9
    Private Const COL_REMA As Integer = 10

    ''' <summary>
    ''' Status strings written to COL_OK by CheckList_OK. Later passes of CheckList skip any row
    ''' whose status equals CHECK_NOK, and CreerEquipes registers only teams whose rows all read
    ''' CHECK_NEW.
    ''' </summary>
    Private Const CHECK_OK As String = "OK"
    Private Const CHECK_NOK As String = "NOK"
    Private Const CHECK_NEW As String = "NEW"

    ''' <summary>
    ''' A licence typed as "0" marks a non-licensed player. CheckList copies it into COL_ID_JOUE, so
    ''' the team lookup reads JOUNLI by name instead of JOUEQU by player ID.
    ''' </summary>
    Private Const NON_LICENCIE As String = "0"

    ''' <summary>
    ''' Team ID passed into and returned from successive AjoutJoueur and CreeEquipe calls, so all
    ''' players of one block join the same team. CreeNlleEqui clears it once that team has members.
    ''' </summary>
    Private msIDEqui As String = ""
    ''' <summary>
    ''' Players per team, 3, 2 or 1, read in DesignSpread. Every per-team loop steps by it and the
    ''' row count is a multiple of it, so team N occupies rows N*size to N*size+size-1.
    ''' </summary>
    Private miNatuConcours As Integer
    ''' <summary>
    ''' Background of every other team block, painted by ColorSpread.
    ''' </summary>
    Private ReadOnly cColorSprd As Color = Color.PapayaWhip

    ''' <summary>
    ''' Translated messages, loaded by TradTextControl. The emptiness of this first one is what
    ''' tells TradTextControl whether loading is still needed.
    ''' </summary>
    Private sTradNonLicencie As String = ""
    Private sTradLicenceErronee As String
    Private sTradLiceNonKO As String
    Private sTradClubKO As String
    Private sTrad0Joue As String
    Private sTrad2Joue As String
    Private sTradTrouveLicenceKO As String
    Private sTradTrouveLicenceKO2 As String
    Private sTradRetrait As String
    Private sTradEquiDejaInscrite As String
    Private sTradJouePasInscrit As String
    Private sTradJoueDejaInscrit As String
    Private sTradEquiPasMixte As String

    ''' <summary>
    ''' Obtained from SharedManager_Inscriptions in Z_FormLoad and released in the Closing handler.
    ''' CreerEquipes and AddNonLicencie use it to create teams and add licensed players.
    ''' </summary>
    Private _sharedInscriptions As SharedLogic_Inscriptions

    Private Const ID_ONGLEXCL As Integer = 0

#Region "************************** DESIGN **************************"

    Private Sub DesignSpread()
        Dim sprd As FpSpread
        Dim cArb As FarPoint.Win.Spread.CellType.TextCellType
        Dim btn As FarPoint.Win.Spread.CellType.ButtonCellType

        ' The iif maps the competition type to a team size: TRIPLETTE gives 3, DOUBLETTE 2 and
        ' anything else 1. This must run before RowCount is set below and before ColorSpread,
        ' since both depend on miNatuConcours.
        miNatuConcours = CType(db_Select(Branche, "select iif(N.NOME='TRIPLETTE',3,iif(N.NOME='DOUBLETTE',2,1))" _
                    & " from NOMENC N,CONCOU C" _
                    & " where N.TYPO='NATUCONCOU' and N.ID=C.ID_NATU and C.ID=" & gtConcours.Item(Branche).sID), _
            Integer)

        sprd = sprdOnglet0
        With sprd
            .SuspendLayout()
            .AutoClipboard = True
            .SelectionBlockOptions = SelectionBlockOptions.Cells
            ' -------------
            ' LE SPREADSHEET
            ' -------------
            Dim sprdOnglet As SheetView = .ActiveSheet
                With sprdOnglet
                    cArb = New FarPoint.Win.Spread.CellType.TextCellType()
                    ' Default cell type for the typed columns, capped at 255 characters.
                    cArb.MaxLength = 255
                    .DefaultStyle.CellType = cArb

                    txtNbLigneSpread.Maximum = 12 * 8 * 16
                    txtNbLigneSpread.Minimum = 12

                    txtNbLigneSpread.Increment = 1
                    txtNbLigneSpread.Value = 128
                    ' Row count is the requested number of teams times the team size. For example,
                    ' 128 with a doublette gives 256 rows, so the grid always ends on a team
                    ' boundary.
                    .RowCount = Convert.ToInt32(txtNbLigneSpread.Value) * miNatuConcours

                    .SelectionUnit = SelectionUnit.Cell
                    .OperationMode = OperationMode.Normal
                    .SelectionPolicy = SelectionPolicy.MultiRange
                    .DefaultStyle.Locked = False
                    ' Nom to Club stay editable. Sexe to ID équipe are locked because CheckList
                    ' fills them.
                    .Columns(COL_NOM, COL_CLUB).Locked = False
                    .Columns(COL_SEXE, COL_ID_EQUI).Locked = True
                    .Cells(0, COL_D2_LIBL).Locked = False
                    ' This button column opens the player search, and its click is handled in
                    ' sprdOnglet0_ButtonClicked.
                    With .Columns(COL_D2_BTN)
                        btn = New FarPoint.Win.Spread.CellType.ButtonCellType
                        btn.Text = "···"
                        .CellType = btn
                    End With
                    With .Columns(COL_D2_BTN)
                        .Width = 16
                        .Visible = True
                        .Label = " "
                        .Locked = False
                    End With
                End With

            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Paints teams in alternating bands so the row grouping is visible. All rows are reset to
    ''' white, then every other block of miNatuConcours rows gets cColorSprd. With size 2 and 8
    ''' rows, rows 0-1 are coloured, 2-3 white, 4-5 coloured and 6-7 white.
    ''' </summary>
    Private Sub ColorSpread()
        Dim sprd As FpSpread
        Dim i As Integer

        sprd = sprdOnglet0
        With sprd
            .SuspendLayout()

            Dim sprdOnglet As SheetView = .ActiveSheet
                With sprdOnglet
                    Dim iCountLine As Integer = .RowCount

                    i = 0
                    .Rows(0, iCountLine - 1).BackColor = Color.White

                    ' The loop runs only while the whole block fits, meaning i + size - 1 must
                    ' still be a row index. A trailing partial block stays white.
                    Do While i + miNatuConcours - 1 < iCountLine
                        .Rows(i, i + miNatuConcours - 1).BackColor = cColorSprd
                        i += 2 * miNatuConcours
                    Loop
                End With

            .ResumeLayout()
        End With
    End Sub

    Private Sub btnNbLignSprd_Click(sender As Object, e As EventArgs) Handles btnNbLignSprd.Click
        ' Resizing keeps the row count a multiple of the team size. The bands are then repainted
        ' over the new row range.
        sprdOnglet0.ActiveSheet.RowCount = Convert.ToInt32(txtNbLigneSpread.Value) * miNatuConcours
        ColorSpread()
    End Sub

    ''' <summary>
    ''' The Delete key clears typed input only, never the results columns.
    ''' </summary>
    Private Sub sprdOnglet0_KeyDown(sender As Object, e As KeyEventArgs) Handles sprdOnglet0.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Delete
                    ' While a cell is being edited the key belongs to the editor, so nothing is
                    ' cleared.
                    If sprdOnglet0.EditMode Then Exit Sub
                    Dim sprdOnglet As SheetView = sprdOnglet0.ActiveSheet
                        With sprdOnglet
                            For Each sel As CellRange In .GetSelections()
                                ' A Column of -1 marks a selection of whole rows. Only the input
                                ' columns from COL_D2_LIBL to COL_CLUB are blanked, so sex, IDs
                                ' and status survive.
                                If sel.Column = -1 Then
                                    .Cells(sel.Row, COL_D2_LIBL, sel.Row + sel.RowCount - 1, COL_CLUB).Text = ""
                                ElseIf sel.Column + sel.ColumnCount - 1 <= COL_CLUB Then
                                    .Cells(sel.Row, Math.Min(sel.Column, COL_CLUB), sel.Row + sel.RowCount - 1, Math.Min(sel.Column + sel.ColumnCount - 1, COL_CLUB)).Text = ""
                                End If
                            Next
                        End With
            End Select
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "sprdOnglet0_KeyDown", ex)
        End Try
    End Sub


    Private Sub btnInfo_Click(sender As Object, e As EventArgs) Handles btnInfo.Click
        ErrBox(ErrApp(472), E_IconErreur.ICON_INFORMATION, 150)
    End Sub

#End Region

#Region "************************** TRAITEMENT **************************"

    ''' <summary>
    ''' Loads every message through Trad on the first call only, so CheckList can call this on each
    ''' run at no cost.
    ''' </summary>
    Private Sub TradTextControl()
        If sTradNonLicencie.Length = 0 Then
            sTradNonLicencie = Trad("Non licencié")
            sTradLicenceErronee = Trad("Erreur: n° licence erroné:")
            sTradLiceNonKO = Trad("Erreur: licence et nom/prénom ne correspondent pas:")
            sTradClubKO = Trad("Erreur: le club ne correspond pas:")
            sTrad0Joue = Trad("Erreur: aucun joueur pour ce n° de licence")
            sTrad2Joue = Trad("Erreur: plusieurs joueurs pour ce n° de licence")
            sTradTrouveLicenceKO = Trad("Erreur: Pas possible de retrouver le numéro de licence selon le nom et prénom")
            sTradTrouveLicenceKO2 = Trad("Erreur: Impossible de retrouver le numéro de licence")
            sTradRetrait = Trad("Erreur: Joueur sous retrait de licence")
            sTradEquiDejaInscrite = Trad("Equipe déjà inscrite")
            sTradJouePasInscrit = Trad("Joueur pas encore inscrit")
            sTradJoueDejaInscrit = Trad("Erreur: Joueur déjà inscrit dans une équipe")
            sTradEquiPasMixte = Trad("Erreur: l'équipe n'est pas mixte")
        End If
    End Sub

    Private Sub btnCheck_Click(sender As Object, e As EventArgs) Handles btnCheck.Click
        Try
            CheckList()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnCheck_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' CheckList returns True whenever it completes without an exception, even when rows are NOK.
    ''' After confirmation, CreerEquipes registers only fully NEW blocks. Running CheckList again
    ''' reloads team IDs from the database, so the grid shows the new registrations.
    ''' </summary>
    Private Sub btnCreeEquipes_Click(sender As Object, e As EventArgs) Handles btnCreeEquipes.Click
        Try
            If CheckList() Then
                If ErrQuestionBox(ErrApp(467)) = DialogResult.Yes Then
                    CreerEquipes()
                    CheckList()
                End If
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnCreeEquipes_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row's status and remark and colours the status: green for OK, red for NOK, blue
    ''' for NEW and BurlyWood for any other text. The remark is always overwritten, so an empty
    ''' sRema erases a previous message. Under Option Compare Text the Select Case matches
    ''' case-insensitively.
    ''' </summary>
    Private Sub CheckList_OK(sprd As SheetView, iRow As Integer, sOK As String, sRema As String)
        Select Case sOK
            Case CHECK_OK
                sprd.SetText(iRow, COL_OK, CHECK_OK)
                sprd.Cells(iRow, COL_OK).ForeColor = Color.Green
            Case CHECK_NOK
                sprd.SetText(iRow, COL_OK, CHECK_NOK)
                sprd.Cells(iRow, COL_OK).ForeColor = Color.Red
            Case CHECK_NEW
                sprd.SetText(iRow, COL_OK, CHECK_NEW)
                sprd.Cells(iRow, COL_OK).ForeColor = Color.Blue
            Case Else
                sprd.SetText(iRow, COL_OK, sOK)
                sprd.Cells(iRow, COL_OK).ForeColor = Color.BurlyWood
        End Select
        sprd.SetText(iRow, COL_REMA, sRema)
    End Sub

    ''' <summary>
    ''' Validates the grid in successive passes over rows 0 to the last row holding data. Each pass
    ''' reads the columns the earlier ones wrote, and a row marked NOK is skipped by all later
    ''' passes. Returns True when the run completed and False after an exception.
    ''' </summary>
    Private Function CheckList() As Boolean
        Dim sLice, sNom, sPren, sNom1, sPren1 As String
        Dim sClub As String
        Dim sj As String
        Dim sIDJoue As String
        Dim aLig(,) As String
        Dim i As Integer
        Dim sprd As SheetView
        Dim lLastRow As Integer
        Dim bOk As Boolean
        Dim ligne As Integer

        ' Paired with W_TerminerAction in Finally, so the busy state ends even when a pass throws.
        W_ActionEnCours()

        Try
            TradTextControl()

            sprd = sprdOnglet0.ActiveSheet

                ' When no row holds data the index is negative and every pass is skipped, so an
                ' empty grid still returns True.
                lLastRow = sprd.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If lLastRow >= 0 Then
                    ' Clears ID joueur, ID équipe, Check and Remarque from the previous run, so
                    ' stale statuses cannot steer the skip tests below. Sexe lies outside this
                    ' range and keeps its old value until a pass overwrites it.
                    sprd.Cells(0, COL_ID_JOUE, lLastRow, COL_REMA).Text = ""

                    ' Pass 1 runs when Prénom is empty and Nom contains a space. It splits Nom at
                    ' the first space, so "Dupont Jean Marc" becomes Nom "Dupont" and Prénom "Jean
                    ' Marc".
                    For ligne = 0 To lLastRow
                        sNom = sprd.GetText(ligne, COL_PREN).Trim
                        If sNom.Length = 0 Then
                            sNom = sprd.GetText(ligne, COL_NOM).Trim
                            If sNom.Contains(" ") Then
                                sNom1 = sNom.Split(" ")(0)
                                sprd.SetText(ligne, COL_NOM, sNom1)
                                sPren1 = sNom.Substring(sNom.IndexOf(" "c) + 1).Trim
                                sprd.SetText(ligne, COL_PREN, sPren1)
                            End If
                        End If
                    Next

                    ' Pass 2 checks the licence format. With Like, "0#.###.0###" requires two
                    ' digits starting with 0, three digits, then four digits starting with 0, with
                    ' the dots taken literally.
                    For ligne = 0 To lLastRow
                        bOk = False
                        sLice = sprd.GetText(ligne, COL_LICE)
                        If sLice Like "0#.###.0###" Then
                            bOk = True
                        ElseIf sLice Like "#*.#*.#*" Then
                            Dim iAsso As Integer
                            Dim iClub As Integer
                            Dim iJoue As Integer
                            Dim iPos1 As Integer
                            Dim iPos2 As Integer
                            iPos1 = sLice.IndexOf(".")
                            iPos2 = sLice.IndexOf(".", iPos1 + 1)
                            iAsso = Val(sLice.Substring(0, iPos1))
                            iClub = Val(sLice.Substring(iPos1 + 1, iPos2 - iPos1 - 1))
                            iJoue = Val(sLice.Substring(iPos2 + 1))
                            sLice = String.Format("{0:00}.{1:000}.{2:0000}", iAsso, iClub, iJoue)
                            bOk = sLice Like "0#.###.0###"
                            If bOk Then
                                ' The padded licence is written back so pass 3 queries the
                                ' database with the normalised form.
                                sprd.SetText(ligne, COL_LICE, sLice)
                            End If
                        ElseIf sLice = NON_LICENCIE Then
                            sprd.SetText(ligne, COL_ID_JOUE, NON_LICENCIE)
                            If gtConcours.Item(Branche).eCate = mdlBoules.E_CateConcours.eDames Then
                                sprd.SetText(ligne, COL_SEXE, "F")
                            Else
                                sprd.SetText(ligne, COL_SEXE, "M")
                            End If
                            bOk = True
                        End If
                        ' A row with an empty licence gets no status here. Pass 4 handles it by
                        ' name.
                        If sLice.Length > 0 Then
                            If bOk Then
                                CheckList_OK(sprd, ligne, CHECK_OK, If(sLice = NON_LICENCIE, sTradNonLicencie, ""))
                            Else
                                CheckList_OK(sprd, ligne, CHECK_NOK, sTradLicenceErronee & " " & sLice)
                            End If
                        End If
                    Next

                    ' Pass 3 handles rows that are not NOK and carry a real licence. It looks the
                    ' licence up among the player records the query selects and compares name and
                    ' club with what was typed.
                    For ligne = 0 To lLastRow
                        If sprd.GetText(ligne, COL_OK) <> CHECK_NOK Then

                            sLice = sprd.GetText(ligne, COL_LICE)
                            If sLice.Length > 0 And sLice <> NON_LICENCIE Then
                                sj = String.Format("Select j.ID,j.NOM 
                                            ,j.PREN
                                            ,c.NOM,vc.NOM,J.SEXE from V_CLUBS VC, CLUBS C, V_JOUEUR J
                              where vc.ID=j.ID_CLUB and c.ID=j.ID_CLUB and j.DATEVALIFIN=DateSerial(2299,12,31) and J.DATESORT is null and j.CONG='N' and j.NUME<9000
                              and j.LICE='{0}'", sLice)
                                ' The return value is treated as a row count: 1 is accepted, 0
                                ' reports no player and anything else reports several. aLig is
                                ' indexed by select column first, then row, so aLig(1,0) is the
                                ' first row's NOM.
                                i = db_Select(Branche, sj, aLig)
                                If i = 1 Then
                                    'licence OK avec resultat sql
                                    sNom = sprd.GetText(ligne, COL_NOM)
                                    sPren = sprd.GetText(ligne, COL_PREN)
                                    ' Accents and hyphens are folded on both sides before
                                    ' comparing: É becomes E, é/è/ë become e and a hyphen becomes
                                    ' a space. An empty grid cell is filled from the database
                                    ' instead.
                                    sNom1 = aLig(1, 0).Replace("É", "E").Replace("-", " ")
                                    sPren1 = aLig(2, 0).Replace("é", "e").Replace("è", "e").Replace("ë", "e").Replace("-", " ")
                                    If sNom.Length = 0 Then sNom = sNom1 : sprd.SetText(ligne, COL_NOM, sNom) Else sNom = sNom.Trim.Replace("É", "E").Replace("é", "E").Replace("-", " ")
                                    If sPren.Length = 0 Then sPren = sPren1 : sprd.SetText(ligne, COL_PREN, sPren) Else sPren = sPren.Trim.Replace("é", "e").Replace("è", "e").Replace("ë", "e").Replace("-", " ")
                                    ' The name matches in either order, and Option Compare Text
                                    ' makes the comparison case-insensitive. For example, typed
                                    ' Nom "Jean" and Prénom "Dupont" against DUPONT/JEAN gives
                                    ' "DupontJean" = "DUPONTJEAN" through the second test.
                                    If sNom1 & sPren1 <> sNom & sPren And sNom1 & sPren1 <> sPren & sNom Then
                                        CheckList_OK(sprd, ligne, CHECK_NOK, sTradLiceNonKO & " " & aLig(1, 0) & " " & aLig(2, 0))
                                    Else
                                        ' An empty club is filled with c.NOM, which then matches.
                                        ' A typed club is accepted if it equals either c.NOM or
                                        ' vc.NOM.
                                        If sprd.GetText(ligne, COL_CLUB).Length = 0 Then sprd.SetText(ligne, COL_CLUB, aLig(3, 0))
                                        If aLig(3, 0) <> sprd.GetText(ligne, COL_CLUB) And aLig(4, 0) <> sprd.GetText(ligne, COL_CLUB) Then
                                            CheckList_OK(sprd, ligne, CHECK_NOK, sTradClubKO & " " & aLig(3, 0))
                                        Else
                                            ' Only a full match records the player ID and sex that
                                            ' passes 5 to 7 rely on.
                                            sprd.SetText(ligne, COL_ID_JOUE, aLig(0, 0))
                                            sprd.SetText(ligne, COL_SEXE, aLig(5, 0))
                                            CheckList_OK(sprd, ligne, CHECK_OK, "")
                                        End If
                                    End If
                                Else
                                    CheckList_OK(sprd, ligne, CHECK_NOK, If(i = 0, sTrad0Joue, sTrad2Joue))
                                End If
                            End If
                        End If
                    Next

                    ' Pass 4 searches rows without a licence, or with "0", by name and first name
                    ' in either order. With exactly one match the club is checked as in pass 3.
                    ' The found licence, ID and sex then replace the row's values, so a "0" row
                    ' becomes a licensed one.
                    For ligne = 0 To lLastRow
                        If sprd.GetText(ligne, COL_OK) <> CHECK_NOK Then

                            sLice = sprd.GetText(ligne, COL_LICE)
                            If sLice.Length = 0 Or sLice = NON_LICENCIE Then
                                sNom = sprd.GetText(ligne, COL_NOM)
                                If sNom.Length > 0 And sprd.GetText(ligne, COL_PREN).Length > 0 Then
                                    sj = String.Format("select j.ID,j.LICE,c.NOM,vc.NOM,J.SEXE from V_CLUBS VC,CLUBS C,V_JOUEUR J
                                 where vc.ID=j.ID_CLUB and c.ID=j.ID_CLUB and j.DATEVALIFIN=DateSerial(2299,12,31) and J.DATESORT is null and j.CONG='N' and j.NUME<9000
                                 and ((j.NOM={0} and j.PREN={1}) or (j.PREN={2} and j.NOM={3}))",
                                             db_Format(sNom.Trim), db_Format(sprd.GetText(ligne, COL_PREN).Trim), db_Format(sNom.Trim), db_Format(sprd.GetText(ligne, COL_PREN).Trim))
                                    i = db_Select(Branche, sj, aLig)
                                    If i = 1 Then
                                        sClub = sprd.GetText(ligne, COL_CLUB)
                                        bOk = True
                                        If sClub.Length > 0 Then
                                            If aLig(2, 0) <> sprd.GetText(ligne, COL_CLUB) And aLig(3, 0) <> sprd.GetText(ligne, COL_CLUB) Then
                                                CheckList_OK(sprd, ligne, CHECK_NOK, sTradClubKO & " " & aLig(2, 0))
                                                bOk = False
                                            End If
                                        Else
                                            sprd.SetText(ligne, COL_CLUB, aLig(2, 0))
                                        End If
                                        If bOk Then
                                            sprd.SetText(ligne, COL_LICE, aLig(1, 0))
                                            sprd.SetText(ligne, COL_ID_JOUE, aLig(0, 0))
                                            sprd.SetText(ligne, COL_SEXE, aLig(4, 0))
                                            CheckList_OK(sprd, ligne, CHECK_OK, "")
                                        End If
                                    Else
                                        ' Finding no unique match is an error only when the
                                        ' licence was empty. A "0" row stays a non-licensed player
                                        ' with its pass-2 status.
                                        If sprd.GetText(ligne, COL_LICE) <> NON_LICENCIE Then
                                            CheckList_OK(sprd, ligne, CHECK_NOK, sTradTrouveLicenceKO)
                                        End If
                                    End If
                                Else
                                    ' Without both Nom and Prénom no search is possible. Entirely
                                    ' blank rows lying above the last data row land here too and
                                    ' are marked NOK.
                                    CheckList_OK(sprd, ligne, CHECK_NOK, sTradTrouveLicenceKO2)
                                End If
                            End If
                        End If
                    Next

                    ' Pass 5 reads the team each identified player already has in this
                    ' competition: from JOUNLI by name for non-licensed players, from JOUEQU by
                    ' player ID otherwise. An empty result leaves ID équipe blank, meaning not yet
                    ' registered. RETLIC is then checked under the date condition built by
                    ' db_ValiditeDate.
                    For ligne = 0 To lLastRow
                        If sprd.GetText(ligne, COL_OK) <> CHECK_NOK Then

                            sIDJoue = sprd.GetText(ligne, COL_ID_JOUE)
                            If sIDJoue.Length > 0 Then
                                If sIDJoue = NON_LICENCIE Then
                                    'Joueur non licencié
                                    sPren = db_Format(sprd.GetText(ligne, COL_PREN))
                                    sNom = db_Format(sprd.GetText(ligne, COL_NOM))
                                    sj = String.Format("select J.ID_EQUI from JOUNLI J where J.NOM={0} and J.PREN={1} and J.ID_CONCOURS={2}", sNom, sPren, gtConcours.Item(Branche).sID)
                                    sj = db_Select(Branche, sj)
                                    sprd.SetText(ligne, COL_ID_EQUI, sj)
                                    ' A non-licensed player has no ID, so a withdrawal is matched
                                    ' on name and first name alone.
                                    sj = String.Format("select 1 from RETLIC R where {0} and R.NOM={1} and R.PREN={2}", db_ValiditeDate("R.DATEDEBU", "R.DATEFIN", "", "", "", True, True), sNom, sPren)
                                    sj = db_Select(Branche, sj)
                                    If sj = "1" Then
                                        CheckList_OK(sprd, ligne, CHECK_NOK, sTradRetrait)
                                    End If
                                Else
                                    'Joueur licencié
                                    sj = String.Format("select ID_EQUI from JOUEQU where ID_JOUE='{0}' and ID_CONCOURS={1}", sIDJoue, gtConcours.Item(Branche).sID)
                                    sj = db_Select(Branche, sj)
                                    sprd.SetText(ligne, COL_ID_EQUI, sj)
                                    ' A licensed player's withdrawal is matched through the name
                                    ' that JOUEUR holds for that ID.
                                    sj = String.Format("select 1 from RETLIC R,JOUEUR J where {0} and R.NOM=J.NOM and R.PREN=J.PREN and J.ID='{1}'", db_ValiditeDate("R.DATEDEBU", "R.DATEFIN", "", "", "", True, True), sIDJoue)
                                    sj = db_Select(Branche, sj)
                                    If sj = "1" Then
                                        CheckList_OK(sprd, ligne, CHECK_NOK, sTradRetrait)
                                    End If
                                End If
                            End If

                        End If
                    Next

                    ' Pass 6 runs once per team block, starting at rows 0, size, 2*size and so on.
                    ' A team is judged only when none of its rows is NOK; otherwise its rows keep
                    ' their individual statuses. Teams must be typed on consecutive rows, because
                    ' one missing row shifts every later team.
                    For ligne = 0 To lLastRow Step miNatuConcours
                        ' s'il n'y a jamais eu de signalement d'erreur -> equipe OK
                        If TestNOKDansEquipe(sprd, ligne) Then
                            ' When all rows share the same ID équipe, possibly all empty, the
                            ' block is either fully unregistered (NEW) or already one existing
                            ' team (OK with "Equipe déjà inscrite").
                            If TestID_EQUIJoueur(sprd, ligne) Then
                                If sprd.GetText(ligne, COL_ID_EQUI).Length = 0 Then
                                    'joueur(s) sont pas encore inscrits dans une equipe
                                    CheckList_OK(sprd, ligne, CHECK_NEW, If(sprd.GetText(ligne, COL_LICE) = NON_LICENCIE, sTradNonLicencie, ""))
                                    If miNatuConcours > 1 Then
                                        CheckList_OK(sprd, ligne + 1, CHECK_NEW, If(sprd.GetText(ligne + 1, COL_LICE) = NON_LICENCIE, sTradNonLicencie, ""))
                                    End If
                                    If miNatuConcours = 3 Then
                                        CheckList_OK(sprd, ligne + 2, CHECK_NEW, If(sprd.GetText(ligne + 2, COL_LICE) = NON_LICENCIE, sTradNonLicencie, ""))
                                    End If
                                Else
                                    'joueur(s) sont déjà dans la même equipe
                                    sNom = sTradEquiDejaInscrite
                                    CheckList_OK(sprd, ligne, CHECK_OK, sNom)
                                    If miNatuConcours > 1 Then
                                        CheckList_OK(sprd, ligne + 1, CHECK_OK, sNom)
                                    End If
                                    If miNatuConcours = 3 Then
                                        CheckList_OK(sprd, ligne + 2, CHECK_OK, sNom)
                                    End If
                                End If
                            Else
                                'joueur(s) sont déjà dans des equipes diff
                                sNom = sTradJouePasInscrit
                                sj = sTradJoueDejaInscrit
                                CheckList_OK(sprd, ligne, CHECK_NOK, If(sprd.GetText(ligne, COL_ID_EQUI).Length = 0, sNom, sj))
                                If miNatuConcours > 1 Then
                                    CheckList_OK(sprd, ligne + 1, CHECK_NOK, If(sprd.GetText(ligne + 1, COL_ID_EQUI).Length = 0, sNom, sj))
                                End If
                                If miNatuConcours = 3 Then
                                    CheckList_OK(sprd, ligne + 2, CHECK_NOK, If(sprd.GetText(ligne + 2, COL_ID_EQUI).Length = 0, sNom, sj))
                                End If
                            End If
                        End If
                    Next

                    ' Pass 7 applies only to mixed-category competitions with teams of 2 or 3.
                    ' Only NEW blocks are tested, since pass 6 gives a whole block the same
                    ' status. A block whose players all share one sex is marked NOK on every row.
                    If gtConcours.Item(Branche).eCate = mdlBoules.E_CateConcours.eMixte And miNatuConcours > 1 Then
                        ' Un concours mixte doit contenir des équipes mixtes!
                        For ligne = 0 To lLastRow Step miNatuConcours
                            If sprd.GetText(ligne, COL_OK) = CHECK_NEW Then
                                If TestMixteNOK(sprd, ligne) Then
                                    TestMixteNOK(sprd, ligne, sTradEquiPasMixte)
                                End If
                            End If
                        Next
                    End If

                End If
            ' True means the check ran, not that every row passed. Callers read the outcome from
            ' COL_OK.
            Return True
        Catch ex As Exception
            ' After an exception the result is False and the error is stacked, so btnCreeEquipes
            ' creates nothing.
            CheckList = False
            ErrEmpile(NOM_MODULE, "CheckList", ex)
        Finally
            W_TerminerAction()
        End Try

    End Function

    ''' <summary>
    ''' True when no row of the block starting at iRow is NOK. A size of 1 checks iRow alone.
    ''' </summary>
    Private Function TestNOKDansEquipe(ByVal sprd As SheetView, ByVal iRow As Integer) As Boolean
        Select Case miNatuConcours
            Case 2
                TestNOKDansEquipe = sprd.GetText(iRow, COL_OK) <> CHECK_NOK And sprd.GetText(iRow + 1, COL_OK) <> CHECK_NOK
            Case 3
                TestNOKDansEquipe = sprd.GetText(iRow, COL_OK) <> CHECK_NOK And sprd.GetText(iRow + 1, COL_OK) <> CHECK_NOK And sprd.GetText(iRow + 2, COL_OK) <> CHECK_NOK
            Case Else
                TestNOKDansEquipe = sprd.GetText(iRow, COL_OK) <> CHECK_NOK
        End Select
    End Function

    ''' <summary>
    ''' True when every row of the block has the same ID équipe text; two empty cells count as
    ''' equal. Single-player teams always pass.
    ''' </summary>
    Private Function TestID_EQUIJoueur(ByVal sprd As SheetView, ByVal iRow As Integer) As Boolean
        Select Case miNatuConcours
            Case 2
                TestID_EQUIJoueur = sprd.GetText(iRow, COL_ID_EQUI) = sprd.GetText(iRow + 1, COL_ID_EQUI)
            Case 3
                TestID_EQUIJoueur = sprd.GetText(iRow, COL_ID_EQUI) = sprd.GetText(iRow + 1, COL_ID_EQUI) And sprd.GetText(iRow + 1, COL_ID_EQUI) = sprd.GetText(iRow + 2, COL_ID_EQUI)
            Case Else
                TestID_EQUIJoueur = True
        End Select
    End Function

    ''' <summary>
    ''' True when the block is not mixed, meaning both players, or all three of a triplette, share
    ''' one sex. A triplette with two of one sex and one of the other returns False. Single-player
    ''' blocks never return True.
    ''' </summary>
    Private Function TestMixteNOK(ByVal sprd As SheetView, ByVal iRow As Integer) As Boolean
        Select Case miNatuConcours
            Case 2
                TestMixteNOK = sprd.GetText(iRow, COL_SEXE) = sprd.GetText(iRow + 1, COL_SEXE)
            Case 3
                TestMixteNOK = sprd.GetText(iRow, COL_SEXE) = sprd.GetText(iRow + 1, COL_SEXE) AndAlso sprd.GetText(iRow, COL_SEXE) = sprd.GetText(iRow + 2, COL_SEXE)
            Case Else
                TestMixteNOK = False
        End Select
    End Function

    ''' <summary>
    ''' This overload marks every row of the block NOK with the given remark. A team size of 1
    ''' changes nothing.
    ''' </summary>
    Private Sub TestMixteNOK(ByVal sprd As SheetView, ByVal iRow As Integer, sRema As String)
        If miNatuConcours > 1 Then
            CheckList_OK(sprd, iRow, CHECK_NOK, sRema)
            CheckList_OK(sprd, iRow + 1, CHECK_NOK, sRema)
            If miNatuConcours = 3 Then
                CheckList_OK(sprd, iRow + 2, CHECK_NOK, sRema)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the next team needs a fresh ID. If msIDEqui is set but neither JOUEQU nor
    ''' JOUNLI has a row for it in this competition, the ID is kept so the next block reuses that
    ''' empty team. Otherwise it is cleared, and the next AjoutJoueur or CreeEquipe call receives an
    ''' empty ID.
    ''' </summary>
    Private Sub CreeNlleEqui()
        Try
            If msIDEqui.Length > 0 Then
                If db_SelectCount(Branche, String.Format("JOUEQU where ID_EQUI={0} and ID_CONCOURS=$", msIDEqui)) = 0 AndAlso db_SelectCount(Branche,
                                       String.Format("JOUNLI where ID_EQUI={0} and ID_CONCOURS=$", msIDEqui)) = 0 Then
                    Exit Sub
                End If
            End If
            msIDEqui = ""
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "CreeNlleEqui", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Registers every block whose rows are all NEW. Each player of a block is added with the same
    ''' msIDEqui, so they end up in one team. CreeNlleEqui then decides whether the next block
    ''' starts a new one.
    ''' </summary>
    Private Sub CreerEquipes()
        Dim i As Integer
        Dim sID As String
        Dim lLastRow As Integer
        Dim ligne As Integer

        Try
            W_ActionEnCours()

            Dim sprd As SheetView = sprdOnglet0.ActiveSheet

                lLastRow = sprd.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                For ligne = 0 To lLastRow Step miNatuConcours
                    If TestCreerEquipes(sprd, ligne) Then
                        For i = 0 To miNatuConcours - 1
                            ' After CheckList, COL_LICE holds either "0" or a normalised licence.
                            ' The licence text is what AjoutJoueur receives.
                            sID = sprd.GetText(ligne + i, COL_LICE)
                            If sID = NON_LICENCIE Then
                                AddNonLicencie(db_Format(sprd.GetText(ligne + i, COL_NOM)), db_Format(sprd.GetText(ligne + i, COL_PREN)))
                            Else
                                msIDEqui = _sharedInscriptions.AjoutJoueur(Branche, msIDEqui, sID, "")
                            End If
                        Next
                        CreeNlleEqui()
                    End If
                Next

                ' Licensed additions are committed once at the end. On an exception db_Rollback
                ' reaches back only to the last commit, and AddNonLicencie commits on its own, so
                ' its inserts are outside that rollback.
                db_Commit(Branche)
        Catch ex As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "CreerEquipes", ex)
        Finally
            W_SetPassData("")
            W_TerminerAction()
        End Try
    End Sub

    ''' <summary>
    ''' Gets a team ID from CreeEquipe, passing the current one. It then inserts the player into
    ''' JOUNLI with an ID from db_NextID, runs CalcNomEquipe for the team and commits immediately.
    ''' The name arguments arrive already passed through db_Format by CreerEquipes.
    ''' </summary>
    Private Sub AddNonLicencie(sNom As String, sPren As String)
        msIDEqui = _sharedInscriptions.CreeEquipe(Branche, msIDEqui)
        db_Exec(Branche, String.Format("insert into JOUNLI(ID,ID_EQUI,NOM,PREN,ID_CONCOURS) values ({0},{1},{2},{3},{4})", db_NextID("EQUIPE"), msIDEqui, sNom, sPren, gtConcours.Item(Branche).sID))
        CalcNomEquipe(Branche, msIDEqui)
        db_Commit(Branche)
    End Sub


    ''' <summary>
    ''' True when every row of the block is NEW. Any size other than 1 or 2 is treated as three
    ''' rows.
    ''' </summary>
    Private Function TestCreerEquipes(ByVal sprd As SheetView, ByVal iRow As Integer) As Boolean
        Select Case miNatuConcours
            Case 1
                TestCreerEquipes = sprd.GetText(iRow, COL_OK) = CHECK_NEW
            Case 2
                TestCreerEquipes = sprd.GetText(iRow, COL_OK) = CHECK_NEW And sprd.GetText(iRow + 1, COL_OK) = CHECK_NEW
            Case Else
                TestCreerEquipes = sprd.GetText(iRow, COL_OK) = CHECK_NEW And sprd.GetText(iRow + 1, COL_OK) = CHECK_NEW And sprd.GetText(iRow + 2, COL_OK) = CHECK_NEW
        End Select
    End Function


#End Region

#Region "************************** Interface Graphique **************************"


    ''' <summary>
    ''' Stores the tree index in Branche and derives DescG and DescS from it. Every database call
    ''' and screen helper in this class reads Branche, and NOM_MODULE labels the errors reported by
    ''' each method.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = DescG.CodeOuti
        ONGLET_DEFAUT = 0
        TABLE_ONGLET = "MINGEN"
        TYPE_ONGLET = "S"
        CHAMP_DEFAUT = ""

    End Sub


    ''' <summary>
    ''' Releases the instance obtained in Z_FormLoad.
    ''' </summary>
    Private Sub FJOUEU06_Closing() Handles Me.Closing
        SharedManager_Inscriptions.ReleaseInstance()
    End Sub

    ''' <summary>
    ''' DesignSpread must run before ColorSpread because it sets miNatuConcours and RowCount. When
    ''' K_Form_Load fails the method returns at once. When DescG.UnloadMe is set, only mbUnloaded is
    ''' reset.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()
        Try
            If Not K_Form_Load(Branche) Then Exit Sub
            If Not DescG.UnloadMe Then

                _sharedInscriptions = SharedManager_Inscriptions.GetInstance()

                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False, E_IdxButtonGestion.IDX_ALL_GESTION)
                DesignSpread()
                ColorSpread()
            End If
            mbUnloaded = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

#End Region

#Region "************************** V_ Généralité **************************"

    ''' <summary>
    ''' Registers the single screen field d2Joue. It is optional and inactive in selection, creation
    ''' and modification modes.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()

        Try
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            Dim c As New T_ChampsEcran
            c.CETag = "d2Joue"
            c.ChampBase = ""
            c.Requete = "select PREN from V_JOUEUR where ID_JOUCLU=#"
            c.Obligatoire = False
            c.EnSelection = False
            c.EnCreation = False
            c.EnModification = False
            c.Ctl = d2Joue
            ChampsEcran.Add(c.CETag, c)
            c = Nothing

            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Defines the player search tied to d2Joue. Libelles, Tailles and the ten ZX_InitFenetreD2
    ''' calls list ten columns in the same order, so adding a column means updating all three. The
    ''' licence is shown in the 00.000.0000 form CheckList expects. ColoRame names J.ID_JOUCLU, the
    ''' column sprdOnglet0_ButtonClicked filters on with DescS.ID.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreD2()
        Try
            With DescG
                'fenetres D2
                .D2 = New Dictionary(Of String, T_ContexteD2)
                Dim t As New T_ContexteD2
                With t
                    .D2Tag = "d2Joue"
                    .Titre = Trad("Ajouter un joueur licencié Suisse")
                    .Libelles = Trad("Association cantonale,N° club,N° joueur,Licence,Nom,Prénom,Club,Club,Association cant.,Catégorie")
                    .Tailles = "10,10,10,12,20,20,10,20,14,8"
                    ' Catégorie maps J.CATE: S gives Senior or Dame according to sex, V gives
                    ' Vétéran, J gives Junior and anything else gives Cadet.
                    .Champs = "S.NUME,C.NUME,J.NUME,format(S.NUME,'00')&'.'&format(C.NUME,'000')&'.'&format(J.NUME,'0000'),J.NOM,J.PREN,C.ID,C.NOM,S.CODE,iif(J.CATE='S',iif(J.SEXE='M','Senior','Dame'),iif(J.CATE='V','Vétéran',iif(J.CATE='J','Junior','Cadet')))"
                    .FromClause = "ASSCAN S,CLUBS C,V_JOUEUR_LAST J"
                    .WhereClause = "S.SUIS='O' and S.ID=C.ID_CANT and C.OFFICIEL='O' and J.SUIS='O' and C.CONG='N' and C.ID=J.ID_CLUB"
                    .OrderClause = "J.NOM,J.PREN"
                    .ColoRame = "J.ID_JOUCLU"
                    ' colonne D2 -> bouton recherche joueur dans SPREAD
                    ZX_InitFenetreD2(t, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT) 'ID
                    ZX_InitFenetreD2(t, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT) ' ID CA
                    ZX_InitFenetreD2(t, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT) ' ID club
                    ZX_InitFenetreD2(t, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT) ' LICENCE
                    ' The name and first-name columns refer to lblNom and lblPren, which
                    ' sprdOnglet0_ButtonClicked fills before the search opens.
                    ZX_InitFenetreD2(t, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT, "", "µlblNomµ", "", False, False) 'NOM
                    ZX_InitFenetreD2_RechSimi(t, True)
                    ZX_InitFenetreD2(t, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT, "", "µlblPrenµ", "", False, False) 'PREN
                    ZX_InitFenetreD2_RechSimi(t, True)
                    ZX_InitFenetreD2(t, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select C.ID,C.NOM from ASSCAN A,CLUBS C where A.SUIS='O' and C.OFFICIEL='O' and A.ID=C.ID_CANT order by 2") 'CANTON
                    ZX_InitFenetreD2(t, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ZX_InitFenetreD2(t, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ZX_InitFenetreD2(t, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                End With
                .D2.Add(t.D2Tag, t)
                t = Nothing
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreD2", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Registers the four buttons, keyed by control name, for translation.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim D2Tag As Dictionary(Of String, T_TradChampsEcran)

        D2Tag = New Dictionary(Of String, T_TradChampsEcran)

        Try

            Dim t As New T_TradChampsEcran(btnCheck)
            D2Tag.Add(t.Ctl.Name, t)
            t = Nothing

            t = New T_TradChampsEcran(btnCreeEquipes)
            D2Tag.Add(t.Ctl.Name, t)
            t = Nothing

            t = New T_TradChampsEcran(btnNbLignSprd)
            D2Tag.Add(t.Ctl.Name, t)
            t = Nothing

            t = New T_TradChampsEcran(btnInfo)
            D2Tag.Add(t.Ctl.Name, t)
            t = Nothing

            ZX_InitTradChamps(Me, D2Tag)

            D2Tag = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Tab 0 has no data source: WhereClause "1=2" is always false, so no rows load and the grid is
    ''' filled by typing or through the search button. The eleven labels, sizes and visibility flags
    ''' line up with the COL_ constants. Column 0, Sexe and both ID columns are hidden.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        Try
            Dim sSousReq As String = db_Format(gtConcours.Item(Branche).dDate)

            With DescG.Onglets(0)
                .Libelles = "D2,D2," & Trad("Nom,Prénom,Licence,Club,Sexe,ID joueur,ID équipe,Check,Remarque")
                .Tailles = "0,22,20,20,11,20,1,22,22,5,50"
                .TaillesVisu = "0,2,20,20,11,20,1,22,22,5,50"
                .Visibles = "N,O,O,O,O,O,N,N,N,O,O"
                .Champs = "NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL"
                .FromClause = ""
                .WhereClause = "1=2"
                .OrderClause = ""
                .TableZ = Split(TABLE_ONGLET, ",")(0)
                .DontDoDesignButton = True
                .EnConsultationSeule = True

                ' Fenetres D
                ZX_InitFenetreD(.D, E_CellType.CT_BUTTON) 'modif / Valider
                ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_BUTTON, "d2Joue")
            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try

    End Sub

    ''' <summary>
    ''' DescS.ID is cleared first so a value left by an earlier search is not read as this one's
    ''' result. ValeurBase is reset in Finally whatever happens.
    ''' </summary>
    Private Sub d2Joue_Click() Handles d2Joue.Click
        Try
            DescS.ID = ""
            K_AfficheD2(Branche, ChampsEcran("d2Joue"), d2Joue)
            If DescS.ID.Length > 0 Then
            End If
        Catch ex As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "d2Joue_Click", ex)
        Finally
            ChampsEcran("d2Joue").ValeurBase = ""
        End Try

    End Sub


    ''' <summary>
    ''' Both labels receive Nom and Prénom joined together before the search opens. If
    ''' W_SS_ButtonClick leaves a player ID in DescS.ID, that player's name, first name, club and
    ''' licence are written into the clicked row. CheckList must still run to validate them and fill
    ''' the IDs.
    ''' </summary>
    Private Sub sprdOnglet0_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles sprdOnglet0.ButtonClicked
        Dim aLig() As String
        Try
            Dim sprdOnglet As SheetView = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
                With sprdOnglet
                    lblNom.Text = .GetText(e.Row, COL_NOM) & .GetText(e.Row, COL_PREN)
                    lblPren.Text = lblNom.Text
                End With

            W_SS_ButtonClick(Branche, GetSprdOnglet(Branche, DescG.OngletCourant), DescG.OngletCourant, e.Column, e.Row, ChampsEcran)
            If DescS.ID.Length > 0 Then
                ' Here aLig is one-dimensional, with one entry per selected column in select
                ' order.
                If db_Select(Branche, "select J.NOM,J.PREN,C.NOM,J.LICE from V_CLUBS C,V_JOUEUR J where C.ID=J.ID_CLUB and J.ID_JOUCLU=" & db_FormatID(DescS.ID), aLig) > 0 Then
                    sprdOnglet = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
                        With sprdOnglet
                            .SetText(e.Row, COL_NOM, aLig(0))
                            .SetText(e.Row, COL_PREN, aLig(1))
                            .SetText(e.Row, COL_CLUB, aLig(2))
                            .SetText(e.Row, COL_LICE, aLig(3))
                        End With
                End If
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "sprdOnglet_ButtonClicked", ex)
        End Try
    End Sub

#End Region

End Class
