Option Compare Text

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports BoulesNet.mdlConstantes
Imports BoulesNet.mdlStruct

''' <summary>
''' Depends on the base form for Branche, DescG, PopupM, pass data and button state, and limits
''' every query to gtConcours(Branche).tTerrains.sIDPistes.
''' </summary>
Friend Class FTERRA04
    Inherits FBASE001


#Region "Déclaration des constantes de la fenêtre"
#End Region

#Region "Déclaration des variables de la fenêtre"

    ''' <summary>
    ''' Column indexes are set in DesignSpread and must match the column order of the select in
    ''' ChargeSpread: 0 court ID, 1 check, 2 use label, 3 RSRV, 4 match ID, 5 teams, 6 stage, 7
    ''' contest ID, 8 contest label, 9 time.
    ''' </summary>
    Private mlColIDMatch As Integer
    Private mlColLiblMatc As Integer
    Private mlColCheck As Integer
    Private mlColRsrv As Integer
    Private mlColIDConc As Integer

    ''' <summary>
    ''' Holds the pass data read at start to choose the mode, then is overwritten with "P" or "N"
    ''' depending on the calling tool's code.
    ''' </summary>
    Private msRsrv As String
    ''' <summary>
    ''' True only when the window was opened with pass data "TERRAINS_IMPRATICABLES"; it switches
    ''' the column layout, the click handling and the check made on close.
    ''' </summary>
    Private mbTerrImpr As Boolean
    ''' <summary>
    ''' True when the active row has a match ID; the "Changer terrain" popup entry takes its state
    ''' from it.
    ''' </summary>
    Private mbMoveTerr As Boolean
    ''' <summary>
    ''' Name of the window whose completion routine runs after score entry, chosen by the match TYPE
    ''' in PrepDataConc.
    ''' </summary>
    Private msFene As String
    ''' <summary>
    ''' Contests linked to this piste group through CONTER: (0,i) is the ID and (1,i) the label;
    ''' stays Nothing when the select returns no rows, which hides the per-contest menu entries.
    ''' </summary>
    Private mvConc(,) As String

#End Region

#Region "Evènements de la fenêtre"

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Selects the whole first row (column -1) and puts the active cell on it only when nothing
        ' is selected yet, so a selection made during loading is kept.
        If SprTerrains.ActiveSheet.GetSelections.Count = 0 Then
            SprTerrains.ActiveSheet.AddSelection(0, -1, 1, -1)
            SprTerrains.ActiveSheet.SetActiveCell(0, 0, False)
        End If
        SprTerrains.Focus()
    End Sub

#End Region

#Region "Evènements du spread"

    Private Sub SprTerrains_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles SprTerrains.CellClick
        ' In unusable mode a click toggles the court's mark; otherwise it only updates mbMoveTerr
        ' for the clicked row.
        If mbTerrImpr Then
            SeleTerrImpr(e.Row)
        Else
            SeleTerrMove(e.Row)
        End If
    End Sub

    Private Sub SprTerrains_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles SprTerrains.KeyUp
        If mbTerrImpr Then
            ' Only Space toggles a mark, so arrow keys can move through the rows without changing
            ' them.
            If e.KeyCode = Keys.Space Then
                SeleTerrImpr(SprTerrains.ActiveSheet.ActiveRowIndex)
            End If
        Else
            ' Any key release, such as an arrow, recomputes mbMoveTerr for the new active row.
            SeleTerrMove(SprTerrains.ActiveSheet.ActiveRowIndex)
        End If
    End Sub

    Private Sub SprTerrains_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles SprTerrains.CellDoubleClick
        If e.Button = MouseButtons.Left Then
            Try
                Dim bEmpile As Boolean = False

                ' Must run first: it sets the pass data to the match ID or "NULL", loads the
                ' contest and chooses msFene, which the Select below reads.
                PrepDataConc()

                If SaisieScoreMatch(Branche, msFene, -1, -1) Then
                    Select Case msFene
                        Case "FBOULE03"
                            FBOULE03_PoulTerm(Branche, True)
                            ' A non-empty ID left in DescG.Tag means a window is to be stacked; in
                            ' that case the grid refresh below is skipped.
                            bEmpile = IsID(DescG.Tag)
                            If bEmpile Then
                                EmpileFenetre(Branche, "FBOULE04", E_Mode.MODE_CONSULTATION, gtConcours(Branche).sID, String.Format("select {0} from DUAL", gtConcours(Branche).sID), "", True)
                            End If
                        Case "FBOULE15"
                            FBOULE15_GrouTerm(Branche)
                        Case "FBOULE10"
                            FBOULE10_GrouTerm(Branche)
                        Case "FBOULE08"
                            ' The result of the group completion is passed to the tab-modify
                            ' routine, then bEmpile is recomputed from DescG.Tag, so only the tag
                            ' decides whether the window is stacked.
                            bEmpile = FBOULE08_GrouTerm(Branche, 0)
                            FBOULE08_btnOngletModifierClick(Branche, bEmpile)
                            bEmpile = IsID(DescG.Tag)
                            If bEmpile Then
                                EmpileFenetre(Branche, "FBOULE08", E_Mode.MODE_CONSULTATION, DescG.Tag, String.Format("select {0} from DUAL", db_FormatID(DescG.Tag)), "", True)
                            End If
                        Case Else
                            ' Contest types without a pool window run the tab-modify routine for
                            ' tabs 1 and 2 in turn.
                            FBOULE04_btnOngletModifierClick(Branche, 1)
                            FBOULE04_btnOngletModifierClick(Branche, 2)
                            bEmpile = IsID(DescG.Tag)
                            If bEmpile Then
                                EmpileFenetre(Branche, "FBOULE04", E_Mode.MODE_CONSULTATION, gtConcours(Branche).sID, String.Format("select {0} from DUAL", gtConcours(Branche).sID), "", True)
                            End If
                    End Select
                End If

                ' When a window was stacked it takes over, so only the non-stacked path reloads
                ' the courts.
                If Not bEmpile Then
                    RefreshTerrains()
                End If
            Catch ex As Exception
                ' Flags the current tab for reloading so data changed before the error is read
                ' again.
                DescG.Onglets.Item(DescG.OngletCourant).Refresh = True
                ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
            End Try
        End If
    End Sub
#End Region

#Region "Evènements des boutons"

    Private Sub btnRefresh_Click() Handles btnRefresh.Click
        Try
            RefreshTerrains()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnRefresh_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid and then selects row 0 again; errors are passed to ErrEmpile instead of
    ''' being displayed here.
    ''' </summary>
    Private Sub RefreshTerrains()
        Try
            ChargeSpread()
            SeleTerrains()
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "RefreshTerrains", ex)
        End Try
    End Sub

#End Region

#Region "Initialisations des données de la fenêtre"

    Private Sub SeleTerrains()
        If mbTerrImpr Then
            ' In unusable mode the info area shows application message 123 as a hint.
            htmInfo.Text = ErrApp(123, " ")
        End If
        SprTerrains.ActiveSheet.AddSelection(0, -1, 1, -1)
        SprTerrains.ActiveSheet.SetActiveCell(0, 0, False)
    End Sub

    Private Sub SizeMe()
        ' Sizes the window on the monitor under the mouse pointer.
        Dim iScreen As Integer = GetMonitorFromMouse()

        ' Height is the row count plus 10 rows of margin, capped at the screen height; for example
        ' 20 courts at 16 px give 30 × 16 = 480. Row 0 is already 16 px because ChargeSpread runs
        ' before SizeMe.
        Me.Height = Math.Min((SprTerrains.ActiveSheet.RowCount + 10) * SprTerrains.ActiveSheet.GetRowHeight(0), InfoMG.ScrnSize(iScreen).Height)
        Me.Width = 1000
        PositionFene(Me, Location, iScreen)
    End Sub

    Private Sub ChargeConcours()
        Dim sSQL As String

        ' Contests attached to this piste group, sorted by label; they fill the extra entries of
        ' the options menu.
        sSQL = String.Format("select C.ID,C.LIBL from CONTER T,CONCOU C where C.ID=T.ID_CONCOURS and T.ID_PIST={0} order by C.LIBL", gtConcours(Branche).tTerrains.sIDPistes)
        db_Select(Branche, sSQL, mvConc)
    End Sub

    Private Sub DesignSpread()
        ' All cells are locked; the only input is the check column, toggled in code by
        ' SeleTerrImpr.
        Dim spTerr As SheetView = SprTerrains.ActiveSheet
            spTerr.DefaultStyle.Locked = True
            spTerr.OperationMode = CType(3, OperationMode)
            spTerr.ColumnCount = 10
            spTerr.SheetCorner.Cells(0, 0).Text = Trad("Terrain")
            spTerr.SheetCorner.Columns(0).Width = 44
            ' Column 0 holds the court ID and is never shown.
            spTerr.SetColumnVisible(0, False)

            ' The check column is shown only in unusable mode and frozen with column 0 so it stays
            ' visible when scrolling.
            If mbTerrImpr Then
                spTerr.Columns(1).Label = " "
                spTerr.SetColumnWidth(1, 24)
                spTerr.Columns(1).CellType = New CheckBoxCellType
                spTerr.FrozenColumnCount = 2
            Else
                spTerr.SetColumnVisible(1, False)
            End If
            ' Set in both modes because ChargeSpread writes 1 into this column for 'X' courts even
            ' when it is hidden.
            mlColCheck = 1

            spTerr.Columns(2).Label = Trad("Utilisation")
            spTerr.SetColumnWidth(2, 64)
            mlColRsrv = 3
            spTerr.SetColumnVisible(3, False)

            mlColIDMatch = 4
            spTerr.SetColumnVisible(4, False)
            mlColLiblMatc = 5
            spTerr.Columns(5).Label = Trad("Match en cours")
            spTerr.SetColumnWidth(5, 320)

            spTerr.Columns(6).Label = Trad("Stade")
            spTerr.SetColumnWidth(6, 96)

            mlColIDConc = 7
            spTerr.SetColumnVisible(7, False)
            spTerr.Columns(8).Label = Trad("Concours")
            ' 376 + 24 for the check column gives the same total as 400 in usage mode.
            If mbTerrImpr Then
                spTerr.SetColumnWidth(8, 376)
            Else
                spTerr.SetColumnWidth(8, 400)
            End If

            spTerr.Columns(9).Label = Trad("Heure")
            spTerr.SetColumnWidth(9, 40)
    End Sub

    ''' <summary>
    ''' Courts whose match has both scores are freed first; ID_CONCOURS is kept for pool courts
    ''' (RSRV='P') so they stay assigned to their contest.
    ''' </summary>
    Private Sub ChargeSpread()
        Dim sSQL As String = String.Format("update TERRAI T 
                      set T.ID_MATC=null,T.ID_CONCOURS=iif(T.RSRV='P',T.ID_CONCOURS,null)
                    where T.ID_PIST={0}
                      and T.ID_MATC in (select M.ID from MATCHS M where M.ID=T.ID_MATC and M.SCOR1 is not null and M.SCOR2 is not null and M.ID_CONCOURS=T.ID_CONCOURS)", gtConcours(Branche).tTerrains.sIDPistes)
        Dim rowFin As Integer
        Dim vDon(,) As String
        Dim iNumb As Integer

        'Mise à jour des matchs terminés
        db_Exec(Branche, sSQL)
        ' Committed before the select so the grid shows the freed courts.
        db_Commit(Branche)

        'mise à jour spread

        sSQL = String.Format("select T.ID,0,iif(T.RSRV='P','{0}',iif(ID_MATC is null,iif(T.RSRV='X','{1}','{2}'),'{3}'))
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
                ,(select format(M.HEUR,'hh:nn') from MATCHS M where M.ID=T.ID_MATC) as HEUR
                 from TERRAI T
                 where T.ID_PIST={14}
                 order by T.NUME", Trad("Poules"), Trad("Non dispo."), Trad("Libre"), Trad("Pris"),
        Trad("1er de poule"), Trad("2ème de poule"), Trad("Barrage"),
        Trad("1er tour"), Trad("[X]ème tour"), Trad("Cadrages"), Trad("Finale"), Trad("Demi-finale"), Trad("Quart de finale"), Trad("[X]ème de finale"),
        gtConcours(Branche).tTerrains.sIDPistes)

        ' Column 2 reads "Poules" for RSRV='P', "Non dispo." for 'X' with no match, "Libre" with
        ' no match, and "Pris" otherwise. For stage, "[X]ème…" labels lose their first three
        ' characters and are prefixed by the number: STAD 3 on a 'D' match gives "3ème tour", and
        ' STAD 8 on another type gives "8ème de finale". The returned value is used as the number
        ' of loaded rows.
        rowFin = db_SelectInSpread(Branche, sSQL, SprTerrains)

        With SprTerrains
            .SuspendLayout()
            Dim sheet As SheetView = .ActiveSheet

                ' Fixed height of 16 px for every loaded row; SizeMe reads it from row 0.
                sheet.Rows(0, rowFin - 1).Height = 16

                'Terrains réservés spéciaux
                sSQL = "select NUME-1 from TERRAI where RSRV='X' and ID_PIST=" & gtConcours(Branche).tTerrains.sIDPistes
                ' NUME-1 turns the 1-based court number into a 0-based row, which requires the
                ' rows to be in NUME order from 1 with no gaps.
                rowFin = db_Select(Branche, sSQL, vDon)
                For iNumb = 0 To rowFin - 1
                    ' Same marking as SeleTerrImpr: check value 1 and a gray background.
                    sheet.SetValue(CInt(vDon(0, iNumb)), mlColCheck, 1)
                    sheet.Rows(CInt(vDon(0, iNumb))).BackColor = Color.LightGray
                Next iNumb
                'dessin matchs de poules
                If mbTerrImpr = False Then
                    ' In usage mode, rows named by CONTER.RAPPROCH are drawn in blue text with a
                    ' light blue header.
                    sSQL = "select distinct RAPPROCH-1 from CONTER where ID_PIST=" & gtConcours(Branche).tTerrains.sIDPistes
                    rowFin = db_Select(Branche, sSQL, vDon)
                    For iNumb = 0 To rowFin - 1
                        sheet.Rows(CInt(vDon(0, iNumb))).ForeColor = Color.Blue
                        sheet.RowHeader.Cells(CInt(vDon(0, iNumb)), 0).BackColor = Color.LightBlue
                    Next iNumb
                End If

                ' ColorSpread runs after the gray shading, so a court with a contest ends up with
                ' its contest colour.
                ColorSpread()
                ' Resets mbMoveTerr to match row 0, which is where the selection is placed.
                SeleTerrMove(0)
            .ResumeLayout()
        End With
    End Sub

    Private Sub ColorSpread()
        Dim sSql As String
        Dim fin As Integer
        Dim vdon(,) As String
        Dim col As Color

        ' Ordering by ID_CONCOURS puts each contest's courts next to each other, so a colour
        ' change only happens when the ID changes.
        sSql = String.Format("select NUME-1,ID_CONCOURS from TERRAI
                             where ID_CONCOURS is not null and ID_PIST={0}
                             order by ID_CONCOURS", gtConcours(Branche).tTerrains.sIDPistes)
        fin = db_Select(Branche, sSql, vdon)
        If fin > 0 Then
            Dim numCta As Integer = 0

            ' RGB returns an Integer with a zero top byte, so the outer FromArgb(255, …) sets full
            ' opacity.
            col = Color.FromArgb(255, Color.FromArgb(RGB(200, 250, 200)))
            With SprTerrains
                .SuspendLayout()
                Dim sheet As SheetView = .ActiveSheet
                    ' The first contest always takes colour index 0.
                    sheet.Rows(CInt(vdon(0, 0))).BackColor = col
                    For iNumb As Integer = 1 To fin - 1
                        ' Each change of contest ID from the previous row moves to the next
                        ' palette entry. For contests A, A, B the rows get entries 0, 0 and 1.
                        If vdon(1, iNumb) <> vdon(1, iNumb - 1) Then
                            numCta += 1
                            ' The palette has 14 entries, so the 15th contest (numCta 14) reuses
                            ' entry 0.
                            Select Case numCta Mod 14
                                Case 0
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(200, 250, 200)))
                                Case 1
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(250, 200, 200)))
                                Case 2
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(200, 250, 250)))
                                Case 3
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(250, 200, 250)))
                                Case 4
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(200, 200, 250)))
                                Case 5
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(250, 250, 200)))
                                Case 6
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(200, 200, 200)))
                                Case 7
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(100, 150, 100)))
                                Case 8
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(150, 100, 100)))
                                Case 9
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(100, 150, 150)))
                                Case 10
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(150, 100, 150)))
                                Case 11
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(100, 100, 150)))
                                Case 12
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(150, 150, 100)))
                                Case 13
                                    col = Color.FromArgb(255, Color.FromArgb(RGB(100, 100, 100)))
                            End Select

                        End If
                        sheet.Rows(CInt(vdon(0, iNumb))).BackColor = col
                    Next iNumb
                .ResumeLayout()
            End With
        End If
    End Sub

    Private Sub SeleTerrImpr(ByVal Row As Integer)
        If mbTerrImpr Then
            ' Guards against negative row indexes such as those sent for header clicks.
            If Row >= 0 Then
                Dim spTerr As SheetView = SprTerrains.ActiveSheet
                ' Courts assigned to a contest can never be marked unusable.
                If spTerr.GetText(Row, mlColIDConc).Length = 0 Then
                    ' Toggles between 1 (gray) and 0 (default window colour); this state is what
                    ' TerrImprMsaj saves.
                    If CInt(spTerr.GetValue(Row, mlColCheck)) = 0 Then
                        spTerr.SetValue(Row, mlColCheck, 1)
                        spTerr.Rows(Row).BackColor = Color.LightGray
                    Else
                        spTerr.SetValue(Row, mlColCheck, 0)
                        spTerr.Rows(Row).BackColor = SystemColors.Window
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub SeleTerrMove(ByVal Row As Integer)
        If Row >= 0 Then
            ' mbMoveTerr follows whether the hidden match-ID column of the row is filled.
            If SprTerrains.ActiveSheet.GetText(Row, mlColIDMatch).Length = 0 Then
                mbMoveTerr = False
            Else
                mbMoveTerr = True
            End If
        End If
    End Sub

#End Region

#Region "Tests et validations"

    Private Function TestTerrains() As Boolean
        ' Only unusable mode asks for confirmation on close; usage mode always lets the window
        ' close.
        If mbTerrImpr Then
            TestTerrains = TerrImprMsaj()
        Else
            TestTerrains = True
        End If
    End Function

    Private Function TerrImprMsaj() As Boolean
        Dim bRet As Boolean
        ' Three choices: Yes saves and closes, No closes without saving, and the third choice
        ' returns False so the window stays open.
        Dim iRep As Windows.Forms.DialogResult = ErrQuestionBox(ErrApp(124), Trad("Valider"), Trad("Annuler et fermer"), Trad("Retour"))

        Select Case iRep
            Case Windows.Forms.DialogResult.Yes
                'validation de la saisie
                Dim Sheet As SheetView = SprTerrains.ActiveSheet
                    ' Starting with "-1" keeps the IN list from being empty; with rows 2 and 5
                    ' checked the list becomes "-1,3,6", because court number = row + 1.
                    Dim sListTerr As String = "-1"

                    For Row As Integer = 0 To Sheet.RowCount - 1
                        If CInt(Sheet.GetValue(Row, mlColCheck)) = 1 Then
                            sListTerr &= String.Format(",{0}", Row + 1)
                        End If
                    Next Row

                    ' Only courts without a contest become 'X', the same rule the click toggle
                    ' applies.
                    db_Exec(Branche, String.Format("update TERRAI set RSRV='X' where NUME in ({0}) and ID_CONCOURS is null and ID_PIST={1}", sListTerr, gtConcours(Branche).tTerrains.sIDPistes))
                    ' Former 'X' courts that are no longer checked go back to 'N'; both updates
                    ' are committed together.
                    db_Exec(Branche, String.Format("update TERRAI set RSRV='N' where NUME not in ({0}) and RSRV='X' and ID_PIST={1}", sListTerr, gtConcours(Branche).tTerrains.sIDPistes))
                    db_Commit(Branche)
                bRet = True
            Case Windows.Forms.DialogResult.No
                bRet = True
            Case Else
                bRet = False
        End Select
        TerrImprMsaj = bRet
    End Function

    ''' <summary>
    ''' Works only on a match that still lacks a score. It frees the match's current courts inside
    ''' an open transaction, and commits only if the user confirms and GestionTerrain has reassigned
    ''' them; any other outcome rolls back.
    ''' </summary>
    Private Sub MoveTerr()
        Try
            Dim Sheet As SheetView = SprTerrains.ActiveSheet
                Dim sIDMatch, sLIBL, sSQL, sRsrvn, sIDConc, sQuery As String

                sIDMatch = Sheet.GetText(Sheet.ActiveRowIndex, mlColIDMatch)
                If sIDMatch.Length > 0 Then
                    sIDMatch = db_Format(sIDMatch)
                    sQuery = "MATCHS where (SCOR1 is null or SCOR2 is null) and ID=" & sIDMatch
                    If db_SelectCount(Branche, sQuery) > 0 Then
                        sLIBL = Sheet.GetText(Sheet.ActiveRowIndex, mlColLiblMatc)

                        ' Prepares an input-box question with a text box, tagged with the match ID
                        ' and pre-filled with its current courts.
                        ErrMsg.BoxVisi = True
                        ErrMsg.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTextBox
                        ErrMsg.Tag = sIDMatch
                        sSQL = String.Format("select iif(tmin.NUME=tmax.NUME,tmin.NUME,tmin.NUME&'-'&tmax.NUME) from 
                           (select min(NUME) as NUME from TERRAI where ID_MATC={0}) tmin
                          ,(select max(NUME) as NUME from TERRAI where ID_MATC={1}) tmax", sIDMatch, sIDMatch)
                        ' Gives the court range of the match: "5" for a single court, "3-4" when
                        ' it uses courts 3 to 4.
                        ErrMsg.ValueBox = db_Select(Branche, sSQL)

                        sIDConc = Sheet.GetText(Sheet.ActiveRowIndex, mlColIDConc)

                        sIDConc = db_Format(sIDConc)

                        sQuery = String.Format("select iif(N.NOME='POULES','P','') from NOMENC N,CONCOU C,MATCHS M 
                           where N.TYPO='TYPECONCOU' and N.ID=C.ID_TYPE
                           and C.ID=M.ID_CONCOURS
                           and M.ID={0}", sIDMatch)

                        sQuery = db_Select(Branche, sQuery)

                        ' For a pool-type contest, pool courts keep their contest and DescG.Tag is
                        ' set to "P"; other contests free only RSRV='N' courts and clear the tag.
                        If sQuery = "P" Then
                            'match de poules, peu importe si le terrain est réservé, ce qui est important c'est la poule.
                            sRsrvn = Sheet.GetText(Sheet.ActiveRowIndex, mlColRsrv)
                            If sRsrvn = "P" Then
                                sSQL = "update TERRAI set ID_MATC=null where"
                            Else
                                sSQL = "update TERRAI set ID_MATC=null,ID_CONCOURS=null where"
                            End If
                            DescG.Tag = "P"
                        Else
                            sSQL = "update TERRAI set ID_MATC=null,ID_CONCOURS=null where RSRV='N' and"
                            DescG.Tag = ""
                        End If
                        ' Limited to the selected match, its contest and this piste group, so
                        ' other contests' courts are untouched.
                        sSQL &= String.Format(" ID_MATC={0} and ID_CONCOURS={1} and ID_PIST={2}", sIDMatch, sIDConc, gtConcours(Branche).tTerrains.sIDPistes)
                        db_Exec(Branche, sSQL)

                        If ErrQuestionBox(ErrApp(425, sLIBL)) = Windows.Forms.DialogResult.Yes Then
                            ' The contest ID is set before GestionTerrain so the reassignment runs
                            ' on the selected contest.
                            gtConcours(Branche).sID = sIDConc
                            GestionTerrain(Branche, 2, sIDMatch)
                            db_Commit(Branche)
                            RefreshTerrains()
                        Else
                            db_Rollback(Branche)
                        End If
                    End If
                End If
        Catch ex As Exception
            ' Rolls back the freeing of courts if anything fails before the commit.
            db_Rollback(Branche)
            ErrAffiche(NOM_MODULE, "btnMoveTerr_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets pass data to "NULL" when the sheet is empty or the active row has no contest or no
    ''' match; msFene and DescG then keep their previous values. Otherwise it passes the match ID,
    ''' loads the contest, chooses the window by match TYPE and prepares tab 0 of DescG.
    ''' </summary>
    Private Sub PrepDataConc()
        Try
            Dim sSqlP, sConcours, sMatch As String

            Dim sheet As SheetView = SprTerrains.ActiveSheet
                If sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data) < 0 Then
                    W_SetPassData("NULL")
                Else
                    sConcours = db_FormatID(sheet.GetText(sheet.ActiveRowIndex, mlColIDConc))
                    If sConcours = "NULL" Then
                        W_SetPassData("NULL")
                    Else
                        sMatch = db_FormatID(sheet.GetText(sheet.ActiveRowIndex, mlColIDMatch))
                        If sMatch = "NULL" Then
                            W_SetPassData("NULL")
                        Else
                            W_SetPassData(sMatch)
                            InfoConcours(Branche, sConcours)
                            sSqlP = String.Format("select TYPE from MATCHS where ID_CONCOURS={0} and ID={1}", sConcours, sMatch)
                            sSqlP = db_Select(Branche, sSqlP)
                            ' Case-insensitive through Option Compare Text: 'P' gives the pool
                            ' window, 'S', 'G' and 'E' their group windows, and any other type the
                            ' contest window FBOULE04.
                            Select Case sSqlP
                                Case "P"
                                    msFene = "FBOULE03"
                                Case "S"
                                    msFene = "FBOULE15"
                                Case "G"
                                    msFene = "FBOULE10"
                                Case "E"
                                    msFene = "FBOULE08"
                                Case Else
                                    msFene = "FBOULE04"
                            End Select
                            With DescG
                                .OngletCourant = 0
                                If .Onglets.Count = 0 Then
                                    .Onglets.Add(0, New T_ContexteOnglet)
                                End If
                                .Onglets.Item(0).TableZ = "MATCHS"

                                Select Case msFene
                                    Case "FBOULE03", "FBOULE08", "FBOULE10", "FBOULE15"
                                        .TableA = "POULES"
                                        ' The pool is found through team 1's POUEQU row in the
                                        ' same contest; the result is formatted as an ID for
                                        ' DescG.
                                        sSqlP = String.Format("select P.ID_POUL from POUEQU P,MATCHS M 
                                       where P.ID_EQUI=M.ID_EQU1 and P.ID_CONCOURS=M.ID_CONCOURS
                                       and M.ID_CONCOURS={0} and M.ID={1}", sConcours, sMatch)
                                        .ID = db_Select(Branche, sSqlP)
                                        .ID = db_FormatID(.ID)
                                    Case Else
                                        .TableA = "CONCOU"
                                        .ID = sConcours
                                End Select
                            End With
                        End If
                    End If

                End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "PrepDataConc", ex)
        End Try
    End Sub
#End Region

#Region "Popup Menu"

    Private Sub btnOpti_Click() Handles btnOpti.Click
        Try
            ' Contest entries exist only when ChargeConcours returned rows.
            Dim bConc As Boolean = (Not mvConc Is Nothing)

            PopupM = Nothing
            ' Entry 0 receives Not mbMoveTerr and entry 2 receives Not bConc, so their state
            ' follows whether a match is selected and whether contests exist.
            PopupM = New Dictionary(Of Integer, T_PopupMenu) From {
                            {0, New T_PopupMenu(Branche, Trad("Changer terrain"), "chanpist", Not mbMoveTerr, False)},
                            {1, New T_PopupMenu(Branche, True)},
                            {2, New T_PopupMenu(Branche, Trad("Afficher concours"), "concours", Not bConc, False)},
                            {3, New T_PopupMenu(Branche, Trad("Afficher gestion des pistes"), "gestpist")}
                            }
            If bConc Then
                For Numelig As Integer = 0 To mvConc.GetUpperBound(1)
                    ' One entry per contest from key 4 on, with key "conc·" plus the contest ID,
                    ' which AffiFene parses.
                    PopupM.Add(Numelig + 4, New T_PopupMenu(Branche, mvConc(1, Numelig), "conc·" & mvConc(0, Numelig), "concours"))
                Next Numelig
            End If
            MenuPopup()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOpti_Click", ex)
        End Try
    End Sub

    Private Sub PopupMenu()
        Try
            ' Dispatches on the key read from PopupM(0): "chanpist" moves the match, any other key
            ' goes to AffiFene.
            If PopupM(0).Key = "chanpist" Then
                MoveTerr()
            Else
                AffiFene(PopupM(0).Key)
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, String.Format("PopupMenu({0})", PopupM(0).Key), ex)
        End Try
    End Sub

    Private Sub AffiFene(ByVal sKey As String)
        Try
            ' A "conc·ID" key opens the contest window, browsing the contests of this piste group;
            ' "gestpist" opens piste management; any other key, such as "concours", does nothing.
            If sKey.StartsWith("conc·") Then
                ' Takes everything after the separator, so "conc·42" gives "42".
                Dim sIDConc As String = sKey.Substring(sKey.IndexOf("·"c) + 1)
                EmpileFenetre(Branche, "FBOULE01", E_Mode.MODE_CONSULTATION, sIDConc, "select C.ID from CONTER T,CONCOU C", String.Format("C.ID=T.ID_CONCOURS and T.ID_PIST={0} order by C.LIBL", gtConcours(Branche).tTerrains.sIDPistes), True)
            ElseIf sKey = "gestpist" Then
                EmpileFenetre(Branche, "FTERRA01", E_Mode.MODE_CONSULTATION, gtConcours(Branche).tTerrains.sIDPistes, String.Format("select {0} from DUAL", gtConcours(Branche).tTerrains.sIDPistes), "", True)
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, String.Format("AffiFene({0})", sKey), ex)
        End Try
    End Sub

#End Region

#Region "Initialisations de la fenêtre"

    Friend Sub New(ByVal DGTree As Integer)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Branche = DGTree
        ' Binds the form to the descriptors of branch DGTree, used by every query and window call.
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = "FTERRA04"
        ONGLET_DEFAUT = 0
        TABLE_ONGLET = ""
        TYPE_ONGLET = ""
        CHAMP_DEFAUT = ""
    End Sub

#End Region

#Region "Adaptations des méthodes dans AFENE"

    Friend Overrides Sub Action(ByVal Action As E_Action)
        Try
            ' The -1 reset marks success; an exception stores Err's number and description instead
            ' of propagating.
            glErreurDansAction = -1
            Select Case Action
                Case E_Action.QUESTIONBOX_BTN_D2
                    ' The question-box D2 button shows the court choice, and its test variant
                    ' validates it.
                    TerrainAfficher(Branche, True)
                Case E_Action.QUESTIONBOX_BTN_D2_TEST
                    TerrainValider(Branche)
                Case E_Action.POPUP_MENU
                    PopupMenu()
                Case Else
                    MyBase.Action(Action)
            End Select
        Catch ex As Exception
            glErreurDansAction = Err.Number
            gsErreurDansAction = Err.Description
        End Try
    End Sub
#End Region

#Region "Implementation des méthodes dans AFENE"

    Protected Overrides Sub Z_InitConsultation()
        Try
            ' Read before anything else, because the unusable branch below clears the pass data so
            ' the next window does not inherit it.
            msRsrv = W_GetPassData()
            ZX_InitConsultation(Branche, ChampsEcran)
            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)
            W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
            W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)

            If msRsrv = "TERRAINS_IMPRATICABLES" Then
                W_SetPassData("")
                mbTerrImpr = True
                Me.Text = Trad("Gestion des terrains impraticables ou non utilisables")
            Else
                mbTerrImpr = False
                Me.Text = Trad("Utilisation des terrains")
            End If

            ' Escape is mapped to the close button.
            CancelButton = GetBtnGestion(Branche, E_IdxButtonGestion.IDX_FERMER)

            ' Order matters: contests and columns are set up before ChargeSpread, and SizeMe comes
            ' after it because it reads the row count and height.
            ChargeConcours()
            DesignSpread()
            If InfoMG.Traduction Then
                Z_InitTradChamps()
                If mbTerrImpr Then
                    ' These captions are set after Z_InitTradChamps so they override the
                    ' translated text in unusable mode.
                    btnRefresh.Text = "Auswahl löschen"
                    GetBtnGestion(Branche, E_IdxButtonGestion.IDX_FERMER).Text = "Speichern"
                End If
            End If
            ChargeSpread()
            SizeMe()
            mbMoveTerr = False
            htmInfo.Visible = mbTerrImpr
            btnOpti.Visible = Not mbTerrImpr
            btnCreeMatc.Visible = Not mbTerrImpr
            chkListeMatchs.Visible = Not mbTerrImpr
            chkListeMatchs.Checked = False
            ' Overwrites the mode string with "P" when the caller is the pool window, otherwise
            ' "N".
            If fDescG(Branche).CodeOuti = "FBOULE03" Then
                msRsrv = "P"
            Else
                msRsrv = "N"
            End If

            SeleTerrains()
            InitCtl(Me, True)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub
    Protected Overrides Function Z_FenetreControler() As Boolean
        Try
            Z_FenetreControler = False

            ' Returning False keeps the window open, for example when the user picks the third
            ' choice in TerrImprMsaj.
            If Not TestTerrains() Then
                Z_FenetreControler = False
                Exit Function
            End If

            Z_FenetreControler = True
        Catch ex As Exception
            Z_FenetreControler = False
            ErrEmpile(NOM_MODULE, "Z_FenetreControler", ex)
        End Try
    End Function

    Protected Overrides Sub Z_InitTradChamps()
        ' Registers the three controls to translate, keyed by control name, and hands them to
        ' ZX_InitTradChamps.
        Dim mvChamps As New Dictionary(Of String, T_TradChampsEcran)

        Try
            Dim ChampEcran As New T_TradChampsEcran(btnRefresh)

            mvChamps.Add(ChampEcran.Ctl.Name, ChampEcran)

            ChampEcran = New T_TradChampsEcran(btnCreeMatc)
            mvChamps.Add(ChampEcran.Ctl.Name, ChampEcran)

            ChampEcran = New T_TradChampsEcran(chkListeMatchs)
            mvChamps.Add(ChampEcran.Ctl.Name, ChampEcran)

            ZX_InitTradChamps(Me, mvChamps)

            mvChamps = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub
#End Region

    Private Sub btnCreeMatc_Click(sender As Object, e As EventArgs) Handles btnCreeMatc.Click
        ' DescG.Tag is saved here and restored in Finally, so it is the same after the click even
        ' if the called routines change it or throw.
        Dim sDesG As String = DescG.Tag

        Try
            ' In list mode the list is prepared, filled by the creation routine with True, then
            ' shown; otherwise the grid is reloaded only when the creation routine returns True.
            If chkListeMatchs.Checked Then
                ListMatchInit()
                FTERRA04_btnCreerMatch(Branche, True)
                ListMatchDisplay()
            Else
                If FTERRA04_btnCreerMatch(Branche, False) Then
                    RefreshTerrains()
                End If
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnCreeMatc_Click", ex)
        Finally
            DescG.Tag = sDesG
        End Try
    End Sub

    Private Sub chkListeMatchs_CheckedChanged(sender As Object, e As EventArgs) Handles chkListeMatchs.CheckedChanged
        ' The button caption follows the checkbox: listing upcoming matches when checked, creating
        ' them otherwise.
        btnCreeMatc.Text = If(chkListeMatchs.Checked,
                Trad("Lister prochains matchs"),
                Trad("Créer prochains matchs"))
    End Sub
End Class
