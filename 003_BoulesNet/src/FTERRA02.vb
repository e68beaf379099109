' Shows every court of the current pistes in a spreadsheet, with its status, the match and stage
' using it and its competition, and in selection mode lets the user pick one court or a block of
' courts. Loading reads the calling screen's code and tag from DescG, lays out the columns, fills
' rows with queries, colours rows by competition and sizes the window. It then sets the
' reservation code a chosen court must carry and preselects rows from ErrMsg.ValueBox. Every key
' or mouse release re-runs ChoixTerrains, which sets mbSelOK and the court label. OK copies that
' label back into ErrMsg.ValueBox only when mbSelOK is true. With Option Compare Text, the string
' equality tests and Like patterns below ignore case.
Option Compare Text
Option Explicit On
Option Infer Off

Friend Class FTERRA02
    Inherits System.Windows.Forms.Form

    '________________________________________________________________
    Private mlColIDMatch As Integer
    ''' <summary>
    ''' Column indexes are assigned in DesignSpread and must match the column order of the query in
    ''' ChargeSpread: ID, 0, status text, RSRV, ID_MATC, match, stage, ID_CONCOURS, competition.
    ''' </summary>
    Private mlColCheck As Integer
    Private mlColRsrv As Integer
    Private mlColIDConc As Integer

    ''' <summary>
    ''' True only while every selected row passes the checks in ChoixTerrains; TestTerrains refuses
    ''' to close the form when it is false.
    ''' </summary>
    Private mbSelOK As Boolean
    ''' <summary>
    ''' Value the RSRV column of a selectable court must equal: "P" for the pool screen FBOULE03 and
    ''' "N" for every other caller, set in Form_Load before the first ChoixTerrains call.
    ''' </summary>
    Private msRsrv As String
    ''' <summary>
    ''' Holds DescG.Tag only for FTERRA04; "P" there lets the pool's own courts be chosen even when
    ''' their RSRV differs from msRsrv.
    ''' </summary>
    Private msRsrv2 As String = ""
    ''' <summary>
    ''' Court numbers of a pool; comma-wrapped as ",3,4," for FTERRA04, but left as "3,4" for
    ''' FBOULE03 so it can go inside an SQL IN list.
    ''' </summary>
    Private msTerrPoul As String = ""
    ''' <summary>
    ''' Code of the calling screen; it decides the spreadsheet's selection mode, the info text and
    ''' the rules ChoixTerrains applies.
    ''' </summary>
    Private msCodeOuti As String

    Const NOM_MODULE As String = "FTERRA02"

    ''' <summary>
    ''' Branch index given to the constructor; it selects the context in fDescG, fDescS and
    ''' gtConcours and is passed to every db_ call.
    ''' </summary>
    Dim Branche As Integer = -1
    ' Déclaration des structures de l'instance du formulaire (MDI Like only)
    '________________________________________________________________
    Protected DescG As mdlStruct.T_ContexteG
    Protected DescS As mdlStruct.T_FenetreService

    ' Evènements
    '___________________________________________________________

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Nothing counts as selected until ChoixTerrains has checked the rows.
        Try
            mbSelOK = False

            '------------------------------------------- Init des traductions
            Me.Text = Trad("Utilisation des terrains")

            msCodeOuti = DescG.CodeOuti
            ' "CREER_MATCHS_F" puts the F at index 13, so a tag "CREER_MATCHS_FBOULE04" gives
            ' msCodeOuti = "FBOULE04" and the form behaves as if that screen had called it.
            If msCodeOuti = "FTERRA04" AndAlso DescG.Tag Like "CREER_MATCHS_F*" Then msCodeOuti = DescG.Tag.Substring(13)

            '------------------------------------------------------------------------------ Design du spreadsheet
            DesignSpread()

            'I_/ Init des autres ext classes liées au formulaire 
            '________________________________________________________________________________
            If InfoMG.Traduction Then Call Z_InitTradChamps()

            '--------------------------------------------------------------------------------- Remplissage du spread
            ChargeSpread()

            '----------------------------------------------------------------------------------- Dimension de l'écran
            SizeMe()

            ' Mode de fonctionnement
            '___________________________________________________________________
            If ErrMsg.BoxVisi Then
                ' ErrMsg.BoxVisi true means the caller expects a court back, so the OK button, the
                ' chosen-court label and the info text are shown.
                Me.btnOK.Visible = True
                Me.lbl_Terr.Visible = True
                Me.lblTerr.Visible = True
                Me.htmInfo.Visible = True
            Else
                Me.btnOK.Visible = False
                Me.lbl_Terr.Visible = False
                Me.lblTerr.Visible = False
                Me.htmInfo.Visible = False

                ' En fin de compte, toujours bouton d'annulation
                Me.btnAnnuler.Text = Trad("Quitter")
                ' In view-only mode both Enter and Escape close the form through the cancel
                ' button.
                Me.AcceptButton = btnAnnuler
                Me.CancelButton = btnAnnuler
            End If
            ' Must run before SeleTerrains, since ChoixTerrains compares rows against msRsrv,
            ' msRsrv2 and msTerrPoul.
            Select Case msCodeOuti
                Case "FBOULE03"
                    msRsrv = "P"
                Case "FTERRA04"
                    msRsrv = "N"
                    msRsrv2 = DescG.Tag
                    If msRsrv2 = "P" Then
                        ' Returns "TERR1,TERR2" for the pool of the first team of match
                        ' ErrMsg.Tag, or "TERR1,TERR1" when the pool has a single court, so the
                        ' value always has a comma.
                        Dim Req As String = "select P.TERR1&','&iif(P.TERR2 is null,P.TERR1,P.TERR2) 
                              from POULES P,POUEQU PE,MATCHS M 
                              where P.ID=PE.ID_POUL
                              and PE.ID_EQUI=M.ID_EQU1
                              and M.ID=" & ErrMsg.Tag
                        msTerrPoul = db_Select(Branche, Req)
                        ' Wrapping "3,4" into ",3,4," lets the Like "*,4,*" test in ChoixTerrains
                        ' match whole numbers only, so court 4 does not match 14.
                        msTerrPoul = String.Format(",{0},", msTerrPoul)
                    End If
                Case Else
                    msRsrv = "N"
            End Select
            ' Sélection des terrains
            SeleTerrains()

            ' Affichage des boutons
            InitCtl(Me, True)

        Catch ex As Exception
            ' Event handlers report errors with ErrAffiche, while the inner procedures pass theirs
            ' to ErrEmpile.
            ErrAffiche(NOM_MODULE, "Form_Load", ex)
        End Try

    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' If SeleTerrains left no selection, the first court row is selected; a column of -1 with
        ' a count of -1 covers the whole row.
        If SprTerrains.ActiveSheet.GetSelections.Count = 0 Then
            SprTerrains.ActiveSheet.AddSelection(0, -1, 1, -1)
            SprTerrains.ActiveSheet.SetActiveCell(0, 0, False)
        End If
        SprTerrains.Focus()
    End Sub

    ''' <summary>
    ''' A double-click confirms the row exactly as the OK button does.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick() Handles SprTerrains.CellDoubleClick

        ' Sélection du terrain
        '________________________________________________________________
        btnOK.PerformClick()

    End Sub

    ''' <summary>
    ''' Each key release re-checks the selection, so the label colour follows arrow-key moves.
    ''' </summary>
    Private Sub SprTerrains_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles SprTerrains.KeyUp

        Call ChoixTerrains()

    End Sub

    Private Sub SprTerrains_MouseUp() Handles SprTerrains.MouseUp

        Call ChoixTerrains()

    End Sub

    Private Sub btnOK_Click() Handles btnOK.Click

        ' TestTerrains returns mbSelOK, so with an invalid selection (red label) the form stays
        ' open.
        Try
            ' S'il y a erreur on ne quitte pas
            If TestTerrains() Then Close()

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOK_Click", ex)
        End Try

    End Sub

    Private Sub btnAnnuler_Click() Handles btnAnnuler.Click

        ' Fermeture de la fenêtre de sélection des sélections
        '__________________________________________________________________________________________________________
        Me.Close()

    End Sub

    Private Sub btnRefresh_Click() Handles btnRefresh.Click

        Try
            ' Reloading replaces the user's current selection with the one from ErrMsg.ValueBox,
            ' because SeleTerrains rebuilds it.
            ChargeSpread()
            SeleTerrains()

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnRefresh_Click", ex)
        End Try

    End Sub

    ' Procédures
    '___________________________________________________
    Private Sub SeleTerrains()

        Try

            '--------------------------------- Sélection des terrains ou pas
            Dim Tbl() As String
            ' Besides setting the info text, the FBOULE03 branch reloads msTerrPoul without commas
            ' for the IN list check in ChoixTerrains.
            Select Case msCodeOuti
                Case "FBOULE03"
                    ' ROBIN POULES : Ne pas prendre les terrains des poules
                    db_Select(Branche, "select TERR1 & iif(TERR2 is null,'',','&TERR2),NUME from POULES where ID=" & ErrMsg.Tag, Tbl)
                    ' Tbl(0) is the court list such as "3,4" and Tbl(1) the pool number; message
                    ' 118 names two courts and message 119 names one, and the result replaces the
                    ' pool number in Tbl(1).
                    msTerrPoul = Tbl(0)
                    If msTerrPoul.IndexOf(",") >= 0 Then
                        Dim ind As Integer = msTerrPoul.IndexOf(",")
                        Tbl(1) = ErrApp(118, Tbl(1), msTerrPoul.Substring(0, ind), msTerrPoul.Substring(ind + 1, msTerrPoul.Length - ind - 1))
                    Else
                        Tbl(1) = ErrApp(119, Tbl(1), msTerrPoul)
                    End If
                    htmInfo.Text = Tbl(1)
                Case "FBOULE04"
                    htmInfo.Text = ErrApp(420, Trad("Tours finaux"))
                Case "FBOULE15"
                    htmInfo.Text = ErrApp(420, Trad("Système suisse"))
                Case "FBOULE08"
                    htmInfo.Text = ErrApp(420, Trad("Groupe élargi"))
                Case "FBOULE10"
                    htmInfo.Text = ErrApp(420, Trad("Groupes"))
                Case "FTERRA01"
                    htmInfo.Text = ErrApp(420, Trad("Gestion des terrains"))
                Case "FTERRA04"
                    htmInfo.Text = ErrApp(420, Trad("Utilisation des terrains"))
                Case Else
                    htmInfo.Text = ""
            End Select
            ' Rows are addressed as court number minus one, which assumes the NUME values, ordered
            ' in ChargeSpread, run from 1 without gaps.
            Dim Feuille As FarPoint.Win.Spread.SheetView = SprTerrains.ActiveSheet
                With Feuille
                    .ClearSelection()
                    If ErrMsg.BoxVisi = False Then
                        .AddSelection(0, -1, 1, -1)
                        .SetActiveCell(0, 0, False)
                    Else
                        Dim txt As String = ErrMsg.ValueBox
                        ' The pattern needs a leading digit, a dash and a trailing digit, so "3-5"
                        ' gives lo = 2 and hi = 4 and selects 3 rows from row 2; the label text "3
                        ' - 5" written back by TestTerrains matches too.
                        If txt Like "#*-*#" Then
                            Dim lo As Integer = CInt(txt.Substring(0, txt.IndexOf("-"))) - 1
                            Dim hi As Integer = CInt(txt.Substring(txt.IndexOf("-") + 1)) - 1
                            .AddSelection(lo, -1, hi - lo + 1, -1)
                            .SetActiveCell(lo, 0, False)
                        Else
                            ' An empty value falls back to the first court, and any other text is
                            ' read as one court number, "7" selecting row 6.
                            If txt.Length = 0 Then
                                .AddSelection(0, -1, 1, -1)
                                .SetActiveCell(0, 0, False)
                            Else
                                .AddSelection(CInt(txt) - 1, -1, 1, -1)
                                .SetActiveCell(CInt(txt) - 1, 0, False)
                            End If
                        End If
                    End If
                End With

            ' Affichage du choix de terrain
            '_______________________________________________________________________________________________
            Call ChoixTerrains()

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "SeleTerrains", ex)

        End Try

    End Sub

    Private Sub SizeMe()

        Dim iScrn As Integer = GetMonitorFromMouse()
        ' Height allows nine extra rows for borders and buttons, so 20 rows of 16 give 464 pixels,
        ' capped at the screen under the mouse; it relies on ChargeSpread having set row 0's
        ' height.
        Me.Height = Math.Min((SprTerrains.ActiveSheet.RowCount + 9) * SprTerrains.ActiveSheet.GetRowHeight(0), InfoMG.ScrnSize(iScrn).Height)
        Me.Width = 1000
        Call PositionFene(Me, Me.Location, iScrn)

    End Sub

    Private Sub DesignSpread()

        Dim Feuille As FarPoint.Win.Spread.SheetView = SprTerrains.ActiveSheet
            With Feuille
                .DefaultStyle.Locked = True
                ' Single selection applies in view-only mode, for the pool, group and Swiss
                ' screens, and for pool-court use (tag "P"); all other callers may select several
                ' blocks of rows.
                If ErrMsg.BoxVisi = False Then
                    .OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
                ElseIf msCodeOuti = "FBOULE03" Or msCodeOuti = "FBOULE08" Or msCodeOuti = "FBOULE10" Or msCodeOuti = "FBOULE15" Then
                    .OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
                ElseIf DescG.Tag = "P" Then
                    .OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
                Else
                    .OperationMode = FarPoint.Win.Spread.OperationMode.ExtendedSelect
                    SprTerrains.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells Or FarPoint.Win.Spread.SelectionBlockOptions.Rows
                End If
                ' The hidden columns keep ID, the constant 0, RSRV, the match ID and the
                ' competition ID, which ChargeSpread and ChoixTerrains read back by index.
                .ColumnCount = 9
                .SheetCorner.Cells(0, 0).Text = Trad("Terrain")
                .SheetCorner.Columns(0).Width = 44.0F
                .SetColumnVisible(0, False)              'ID
                .SetColumnVisible(1, False)              'NUME
                mlColCheck = 1
                .Columns(2).Label = Trad("Utilisation")  '_ Check
                .SetColumnWidth(2, 64)
                mlColRsrv = 3
                .SetColumnVisible(3, False)              '_ Réservation
                mlColIDMatch = 4
                .SetColumnVisible(4, False)              '_ ID du match qui l'utilise
                .Columns(5).Label = Trad("Match en cours")   '_ Match qui l'utilise
                .SetColumnWidth(5, 320)
                .Columns(6).Label = Trad("Stade")            '_ Stade de ce match
                .SetColumnWidth(6, 96)
                mlColIDConc = 7
                .SetColumnVisible(7, False)              '_ ID du concours qui l'utilise
                .Columns(8).Label = Trad("Concours")         '_ Concours qui l'utilise
                .SetColumnWidth(8, 440)
            End With

    End Sub

    Private Sub ChargeSpread()

        Dim Req As String
        Dim Tbl(,) As String

        Try

            ' Sélection des terrains
            '_______________________________________________________________________________
            Req = String.Format("select T.ID,0,iif(T.RSRV='P','{0}',iif(ID_MATC is null,iif(T.RSRV='X','{1}','{2}'),'{3}'))
                ,T.RSRV,T.ID_MATC,(select E1.CHEFEQUI&' contre '&E2.CHEFEQUI
                  from EQUIPE E1,EQUIPE E2,MATCHS M
                  where E1.ID=M.ID_EQU1 and E2.ID=M.ID_EQU2 and m.ID=T.ID_MATC) as MATC
                ,(select iif(M.STAD is null,
                             '',
                             iif(M.TYPE='P',
                                 iif(M.STAD=1,
                                     '{4}',
                                     iif(M.STAD=2,
                                         '{5}',
                                         '{6}'
                                     )),
                                 iif(M.TYPE in ('D','E','S','G'),
                                     iif(M.STAD=1,
                                         '{7}',
                                         cstr(M.STAD)&mid('{8}',4)),
                                     iif(M.STAD=0,
                                         '{9}',
                                         iif(M.STAD=1,
                                             '{10}',
                                             iif(M.STAD=2,
                                                 '{11}',
                                                 iif(M.STAD=4,
                                                     '{12}',
                                                     cstr(M.STAD)&mid('{13}',4)
                 ))))))) from MATCHS M where M.ID=T.ID_MATC) as STAD
                ,T.ID_CONCOURS,(select C.LIBL from CONCOU C where C.ID=T.ID_CONCOURS) as CONC
                 from TERRAI T
                 where T.ID_PIST={14}
                 order by T.NUME", Trad("Poules"), Trad("Non dispo."), Trad("Libre"), Trad("Pris"), Trad("1er de poule"), Trad("2ème de poule"), Trad("Barrage"),
                 Trad("1er tour"), Trad("[X]ème tour"), Trad("Cadrages"),
                 Trad("Finale"), Trad("Demi-finale"), Trad("Quart de finale"), Trad("[X]ème de finale"),
                 gtConcours(Branche).tTerrains.sIDPistes)

            ' The row count returned here sizes the height loop; the variable is then reused for
            ' the later queries.
            Dim iNbTr As Integer = db_SelectInSpread(Branche, Req, SprTerrains)
            With SprTerrains
                .SuspendLayout()
                Dim Feuille As FarPoint.Win.Spread.SheetView = .ActiveSheet
                    With Feuille

                        .Rows(0, iNbTr - 1).Height = 16.0F

                        ' Terrains réservés en cadrage ?
                        Req = "select NUME-1 from TERRAI where RSRV='X' and ID_PIST=" & gtConcours(Branche).tTerrains.sIDPistes
                        ' Courts reserved with RSRV 'X' get 1 in the check column and a grey
                        ' background, placed by NUME-1.
                        iNbTr = db_Select(Branche, Req, Tbl)
                        For i As Integer = 0 To iNbTr - 1
                            .SetValue(CInt(Tbl(0, i)), mlColCheck, 1)
                            .Rows(CInt(Tbl(0, i))).BackColor = Color.LightGray
                        Next

                        ' Terrains réservés en rapproche ?
                        Req = "select distinct RAPPROCH-1 from CONTER where ID_PIST=" & gtConcours(Branche).tTerrains.sIDPistes
                        iNbTr = db_Select(Branche, Req, Tbl)
                        For i As Integer = 0 To iNbTr - 1
                            .Rows(CInt(Tbl(0, i))).ForeColor = Color.Blue
                            .RowHeader.Cells(CInt(Tbl(0, i)), 0).BackColor = Color.LightBlue
                        Next
                        ' Runs last, so competition colours override the grey of any reserved row
                        ' that also has a competition.
                        Call ColorSpread()
                    End With
                .ResumeLayout()
            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ChargeSpread", ex)

        End Try

    End Sub

    Private Sub ColorSpread()

        ' Ordering by ID_CONCOURS keeps each competition's courts together, so a change of ID
        ' between neighbours marks a new competition.
        Dim Req As String = String.Format("select NUME-1,ID_CONCOURS from TERRAI where ID_CONCOURS is not null and ID_PIST={0} order by ID_CONCOURS", gtConcours(Branche).tTerrains.sIDPistes)
        Dim Tbl(,) As String, iNbTr As Integer
        iNbTr = db_Select(Branche, Req, Tbl)

        If iNbTr > 0 Then
            ' RGB returns an integer whose top byte is zero, so the alpha is forced to 255 to keep
            ' the colour opaque.
            Dim cc As Color = Color.FromArgb(255, Color.FromArgb(RGB(200, 250, 200)))
            Dim u As Integer = 0
            With SprTerrains
                .SuspendLayout()
                Dim Feuille As FarPoint.Win.Spread.SheetView = .ActiveSheet
                    With Feuille
                        .Rows(CInt(Tbl(0, 0))).BackColor = cc
                        ' u counts competition changes and cycles through 14 colours; competitions
                        ' A, A, B, C colour their rows green, green, pink, blue, and a fifteenth
                        ' competition reuses the first colour.
                        For i As Integer = 1 To iNbTr - 1
                            If Tbl(1, i) <> Tbl(1, i - 1) Then
                                u += 1
                                Select Case u Mod 14
                                    Case 0 : cc = Color.FromArgb(255, Color.FromArgb(RGB(200, 250, 200)))
                                    Case 1 : cc = Color.FromArgb(255, Color.FromArgb(RGB(250, 200, 200)))
                                    Case 2 : cc = Color.FromArgb(255, Color.FromArgb(RGB(200, 200, 250)))
                                    Case 3 : cc = Color.FromArgb(255, Color.FromArgb(RGB(250, 250, 200)))
                                    Case 4 : cc = Color.FromArgb(255, Color.FromArgb(RGB(250, 200, 250)))
                                    Case 5 : cc = Color.FromArgb(255, Color.FromArgb(RGB(200, 250, 250)))
                                    Case 6 : cc = Color.FromArgb(255, Color.FromArgb(RGB(200, 200, 200)))
                                    Case 7 : cc = Color.FromArgb(255, Color.FromArgb(RGB(100, 150, 100)))
                                    Case 8 : cc = Color.FromArgb(255, Color.FromArgb(RGB(150, 100, 100)))
                                    Case 9 : cc = Color.FromArgb(255, Color.FromArgb(RGB(100, 100, 150)))
                                    Case 10 : cc = Color.FromArgb(255, Color.FromArgb(RGB(150, 150, 100)))
                                    Case 11 : cc = Color.FromArgb(255, Color.FromArgb(RGB(150, 100, 150)))
                                    Case 12 : cc = Color.FromArgb(255, Color.FromArgb(RGB(100, 150, 150)))
                                    Case 13 : cc = Color.FromArgb(255, Color.FromArgb(RGB(100, 100, 100)))
                                End Select

                            End If

                            .Rows(CInt(Tbl(0, i))).BackColor = cc
                        Next
                    End With
                .ResumeLayout()
            End With
        End If

    End Sub

    Private Sub ChoixTerrains()

        Dim i As Integer

        Try
            ' Checks run only in selection mode; in view-only mode mbSelOK stays false and the
            ' hidden label is left alone.
            If ErrMsg.BoxVisi Then
                Dim Feuille As FarPoint.Win.Spread.SheetView = SprTerrains.ActiveSheet
                    With Feuille
                        mbSelOK = True
                        ' Once a row fails, mbSelOK stays false for the remaining ranges, since it
                        ' is set true only before the loop.
                        For Each cr As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                            '_ Pas de sélection de terrain déjà utilisé
                            For i = cr.Row To cr.Row + cr.RowCount - 1
                                If .GetText(i, mlColIDMatch).Length > 0 Then
                                    mbSelOK = False
                                    ' Jumping to NextSel skips the rest of this range, but the
                                    ' label is still updated for it.
                                    GoTo NextSel
                                End If

                                '_ Pas sélection de terrain réservé automatiquement lorsque sélection tempo utilisateur
                                If .GetText(i, mlColRsrv) = "X" Then
                                    mbSelOK = False
                                    GoTo NextSel
                                End If

                                '_ Sélection des terrains pour pouvoir accepter une action
                                Select Case msCodeOuti
                                    ' A pool court must carry RSRV "P" and belong to the current
                                    ' competition, compared after db_FormatID on the hidden
                                    ' competition ID.
                                    Case "FBOULE03"
                                        '- ROBIN POULES : on doit avoir des terrains sélectionnés (pouvoir repousser la ronde)

                                        '-------------------------------- Avant toute chose, le choix doit répondre à la règle établie
                                        '                                 1/ Les terrains choisis de sont utilisés dans ce concours
                                        If .GetText(i, mlColRsrv) <> msRsrv Then
                                            mbSelOK = False
                                            GoTo NextSel
                                        End If
                                        If db_FormatID(.GetText(i, mlColIDConc)) <> gtConcours(Branche).sID Then
                                            mbSelOK = False
                                            GoTo NextSel
                                        End If
                                    ' Any court that passed the two common checks above is
                                    ' accepted.
                                    Case "FTERRA01"
                                        '- ROBIN : tout terrain de la piste
                                    Case "FBOULE04", "FBOULE08", "FBOULE10", "FBOULE15"
                                        '- ROBIN TOURS FINAUX / SYSTEME SUISSE 

                                        '-------------------------------- Avant toute chose, il faut que le terrain soit libre
                                        If .GetText(i, mlColRsrv) <> msRsrv Then
                                            mbSelOK = False
                                            GoTo NextSel
                                        End If
                                    Case "FTERRA04"
                                        Dim RsrvNext As String = .GetText(i, mlColRsrv)
                                        ' With msRsrv2 "P", a court with a different RSRV is still
                                        ' accepted if its number is one of the pool's courts; with
                                        ' msTerrPoul ",3,4," row 3 gives "4", which matches
                                        ' "*,4,*".
                                        If RsrvNext <> msRsrv Then
                                            If msRsrv2 = "P" Then
                                                RsrvNext = (i + 1).ToString
                                                If msTerrPoul Like String.Format("*,{0},*", RsrvNext) Then
                                                    Continue For
                                                Else
                                                    mbSelOK = False
                                                    GoTo NextSel
                                                End If
                                            Else
                                                mbSelOK = False
                                                GoTo NextSel
                                            End If
                                        End If
                                End Select

                            Next
NextSel:
                            '_ affichage du numéro du terrain utilisable
                            If cr.RowCount = 1 Then
                                Me.lblTerr.Text = (cr.Row + 1).ToString
                            Else
                                Me.lblTerr.Text = (cr.Row + 1).ToString & " - " & (cr.Row + cr.RowCount).ToString
                            End If
                            If mbSelOK AndAlso msCodeOuti = "FBOULE03" Then
                                ' For FBOULE03 the first court of the range must also be in the
                                ' pool list, for example "DUAL where 3 in (3,4)"; a count of zero
                                ' rejects it.
                                If db_SelectCount(Branche, $"DUAL where {cr.Row + 1} in ({msTerrPoul})") = 0 Then mbSelOK = False
                            End If
                        Next
                        ' A valid choice restores normal label colours, while an invalid one shows
                        ' white text on red.
                        If mbSelOK Then
                            Me.lblTerr.ForeColor = SystemColors.ControlText
                            Me.lblTerr.BackColor = SystemColors.ButtonFace
                        Else
                            Me.lblTerr.ForeColor = SystemColors.Window
                            Me.lblTerr.BackColor = Color.Red
                        End If
                    End With
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ChoixTerrains", ex)

        End Try

    End Sub

    Private Function TestTerrains() As Boolean

        ' The label text written to ErrMsg.ValueBox uses the same format SeleTerrains parses, so
        ' reopening the form with it preselects the same courts.
        TestTerrains = mbSelOK
        If mbSelOK AndAlso ErrMsg.BoxVisi Then ErrMsg.ValueBox = Me.lblTerr.Text

    End Function
    ''' <summary>
    ''' Must run before Load, because Form_Load reads DescG and every query uses Branche.
    ''' </summary>
    Public Sub New(ByVal DGTree As Integer)
        MyBase.New()

        'Cet appel est requis par le concepteur.
        InitializeComponent()

        'Stocker l'indice
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

    End Sub

    ' Traductions des champs
    '_______________________________________________
    Protected Sub Z_InitTradChamps()

        ' Controls are keyed by their Name, so adding the same control twice would throw, and
        ' ErrEmpile would receive the error; it is called only when InfoMG.Traduction is set.
        Dim tCtrlTrad As New Dictionary(Of String, T_TradChampsEcran)
        Dim Chps As T_TradChampsEcran

        Try
            Chps = New T_TradChampsEcran(btnAnnuler)
            tCtrlTrad.Add(Chps.Ctl.Name, Chps) : Chps = Nothing
            Chps = New T_TradChampsEcran(btnRefresh)
            tCtrlTrad.Add(Chps.Ctl.Name, Chps) : Chps = Nothing
            Chps = New T_TradChampsEcran(lbl_Terr)
            tCtrlTrad.Add(Chps.Ctl.Name, Chps) : Chps = Nothing

            ZX_InitTradChamps(Me, tCtrlTrad)
            tCtrlTrad = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try

    End Sub

End Class
