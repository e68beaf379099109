' Manages scoring over four tabs: a player summary, the first round, a repechage round ranked on
' combined totals, and the final bracket, with each round scored over five ateliers of four
' distances. Z_InitOnglets fixes each grid's columns and SQL once. Loading a tab reruns its query,
' then ColorSpread and RowHeader_Add shade and label rows using the base, qualifier and repechage
' counts that Z_ChargerEcran reads from three screen labels. PointsTir opens FBOULE18, writes the
' 24 values it returns into MATCHS and MATTIR, commits, and flags the affected tabs for reload.
' Z_SS_Delete refuses a deletion while a later stage already has matches.
Option Compare Text

Partial Friend Class FBOULE17

    ''' <summary>
    ''' Tab indices. The values 1 and 2 are also written into SQL as the STAD of the first round and
    ''' the repechage, so the tab order and the stage numbers must stay the same.
    ''' </summary>
    Const ID_ONGLJOUE As Integer = 0
    Const ID_ONGLTOURT1 As Integer = 1
    Const ID_ONGLTOURT2 As Integer = 2
    Const ID_ONGLTOURF As Integer = 3

    ''' <summary>
    ''' miBase, miQualT1 and miRepech come from the screen labels in Z_ChargerEcran. miNbColSprd is
    ''' the grid column holding Z.TOTA on the two round tabs. mbRempDonn makes the first player-tab
    ''' load fill htmDonn only once. bCreerMatchs gates the create-final-matches button.
    ''' </summary>
    Dim mbRempDonn As Boolean, miBase As Integer, miQualT1 As Integer, miRepech As Integer, miNbColSprd As Integer, bCreerMatchs As Boolean
    ''' <summary>
    ''' Set once the extra row-header column has been added to each round grid, so later reloads
    ''' reuse it instead of adding another.
    ''' </summary>
    Dim bRowH_ONGLTOURT1 As Boolean = False, bRowH_ONGLTOURT2 As Boolean = False

    ''' <summary>
    ''' All three points buttons share PointsTir. The stage written depends on the current tab, not
    ''' on which button was pressed.
    ''' </summary>
    Private Sub btnPointsTir_Click(sender As Object, e As EventArgs) Handles btnPointsTirT2.Click, btnPointsTirT1.Click, btnPointsTirF.Click
        Try
            PointsTir()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnPointsTir_Click(" & DescG.OngletCourant & ")", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only reloads and recolours the current tab when FBOULE17_CreerMATCHSFinaux reports success.
    ''' </summary>
    Private Sub btnCreeMatchsFina_Click(sender As Object, e As EventArgs) Handles btnCreeMatcFina.Click
        Try
            If FBOULE17_CreerMATCHSFinaux(Branche, miBase) Then
                DescG.Onglets(DescG.OngletCourant).Refresh = True
                W_OngletCharger(Branche, DescG.OngletCourant)
                Me.ColorSpread()
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnCreeMatchsFina_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Records one team's atelier points for the stage that matches the current tab: the player tab
    ''' writes stage 1, the first-round tab writes repechage stage 2, and the final tab writes the
    ''' stage read from column 2. On any error the transaction is rolled back and the form returns
    ''' to consultation mode.
    ''' </summary>
    Private Sub PointsTir()
        Dim sCleParent As String, sType As String, iStad As Integer
        Dim sCleMatc As String, sCleMatch As String, sSQL As String

        Try
            Dim oSheet As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
                With oSheet
                    ' On the first-round tab, qualified rows (index below miQualT1) already went
                    ' through and get no repechage entry. Rows past the repechage block are
                    ' accepted only if their TOTA in column miNbColSprd ties with the last
                    ' repechage row. Example: qual 8, repech 4. Row 13 is allowed only when its
                    ' total equals row 11's total.
                    If .ActiveRowIndex < If(DescG.OngletCourant = ID_ONGLTOURT1, miQualT1, 0) Then
                        Exit Sub
                    ElseIf DescG.OngletCourant = ID_ONGLTOURT1 AndAlso .ActiveRowIndex >= miQualT1 + miRepech Then
                        If CInt(.GetText(miQualT1 + miRepech - 1, miNbColSprd)) <> CInt(.GetText(.ActiveRowIndex, miNbColSprd)) Then
                            Exit Sub
                        End If
                    End If

                    Select Case DescG.OngletCourant
                        Case ID_ONGLJOUE
                            ' On the player tab the parent key is the current row's ID; on the
                            ' other tabs it is read from the grid, column 0 for the first round
                            ' and column 4 for the final tab.
                            sCleParent = W_GetCurrentOngletID(Branche)
                            sType = "T"
                            iStad = 1
                        Case ID_ONGLTOURT1
                            sCleParent = db_FormatID(.GetText(.ActiveRowIndex, 0))
                            sType = "T"
                            iStad = 2
                        Case ID_ONGLTOURF
                            sCleParent = db_FormatID(.GetText(.ActiveRowIndex, 4))
                            sType = "F"
                            iStad = CInt(.GetText(.ActiveRowIndex, 2))
                    End Select
                End With
            ' The stage type, stage number and team key are passed to FBOULE18 as one
            ' comma-separated string, for example "T,2,<team>" from the first-round tab.
            W_SetPassData(sType & "," & CStr(iStad) & "," & sCleParent)

            With New FBOULE18(Branche)
                Call .ShowDialog(Me)
                .Dispose()
                ' The dialog's answer is read after Dispose. An empty string means nothing was
                ' entered, and the whole write is skipped.
                sSQL = W_GetPassData()

                If sSQL.Length > 0 Then
                    ' The answer holds space-separated values. Indexes 0 to 23 fill AT16..AT59,
                    ' TOTA, NB5, NB3 and NB5_BUTS in that order, so t(20) is the TOTA used as the
                    ' match score.
                    Dim t() As String = Split(sSQL, " "), sChampSCOR As String, sChampID As String
                    sChampID = "ID_EQU1" : sChampSCOR = "SCOR1"
                    ' Looks for an existing match where this team is the first side. If that fails
                    ' it tries the second side. If both fail it takes a new MATCHS ID and places
                    ' the team as side 1.
                    sSQL = "select ID from MATCHS where TYPE='" & sType & "' and STAD=" & iStad & " and " & sChampID & "=" & sCleParent _
                            & " and ID_CONCOURS=" & gtConcours(Branche).sID
                    sCleMatc = db_Select(Branche, sSQL)
                    ' When the team is side 1 or the match is new, the MATTIR row reuses the match
                    ' ID as its own ID. Only the side-2 case looks up the team's own MATTIR ID.
                    sCleMatch = sCleMatc
                    If sCleMatc.Length = 0 Then
                        sChampID = "ID_EQU2" : sChampSCOR = "SCOR2"
                        sSQL = "select ID from MATCHS where TYPE='" & sType & "' and STAD=" & iStad & " and " & sChampID & "=" & sCleParent _
                                & " and ID_CONCOURS=" & gtConcours(Branche).sID
                        sCleMatc = db_Select(Branche, sSQL)
                        If sCleMatc.Length = 0 Then
                            sChampID = "ID_EQU1" : sChampSCOR = "SCOR1"
                            sCleMatc = db_NextID("MATCHS")
                            sCleMatch = sCleMatc
                        Else
                            ' Match existe ...
                            sSQL = "select ID from MATTIR where ID_MATC='" & sCleMatc & "' and ID_EQUI=" & sCleParent _
                                    & " and ID_CONCOURS=" & gtConcours(Branche).sID
                            sCleMatch = db_Select(Branche, sSQL)
                        End If
                    End If
                    sCleMatc = db_FormatID(sCleMatc)
                    sCleMatch = db_FormatID(sCleMatch)
                    ' Entering a repechage result from the first-round tab copies the team's
                    ' stage-1 draw number (NUME) into a stage-2 TIRSOR row. The not exists clause
                    ' stops a second copy when a stage-2 draw is already there.
                    If DescG.OngletCourant = ID_ONGLTOURT1 Then
                        sSQL = "select NUME from TIRSOR T" _
                                    & " where T.ID_EQUI=" & sCleParent & " and T.ID_CONCOURS=" & gtConcours(Branche).sID _
                                    & " and T.TYPE='T' and T.STAD=" & ID_ONGLTOURT1 _
                                    & " and not exists(select 1 from TIRSOR T1" _
                                                & " where T1.ID_EQUI=T.ID_EQUI and T1.ID_CONCOURS=T.ID_CONCOURS and T1.TYPE=T.TYPE" _
                                                & " and T1.STAD=" & ID_ONGLTOURT2 & ")"
                        sSQL = db_Select(Branche, sSQL)
                        If sSQL.Length > 0 Then
                            ' Enregistrer le résultat dans le tirage du repêchage ...
                            sSQL = "insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) values" _
                                    & " (" & db_NextID("TIRSOR") _
                                    & "," & gtConcours(Branche).sID _
                                    & "," & sCleParent _
                                    & ",'" & "T" & "'," & ID_ONGLTOURT2 & "," & sSQL & ")"
                            db_Exec(Branche, sSQL)
                        End If
                    End If

                    ' Alimenter le MATCHS/MATTIR
                    sSQL = "merge into MATCHS(ID={0} and ID_CONCOURS={1})" _
                                & vbCrLf & "set (ID,ID_CONCOURS,{2},{3},TYPE,STAD,HEUR,GESTTEMPANNO)" _
                                & vbCrLf & "values ({4},{5},{6},{7},'{8}',{9},{10},'O')"
                    ' Writes the match row keyed on ID and ID_CONCOURS. The team goes into ID_EQU1
                    ' or ID_EQU2 and TOTA into the matching SCOR column, with the current short
                    ' time as HEUR.
                    sSQL = String.Format(sSQL, sCleMatc, gtConcours(Branche).sID, sChampID, sChampSCOR _
                                , sCleMatc, gtConcours(Branche).sID, sCleParent, t(20), sType, iStad, db_Format(Now.ToShortTimeString))
                    db_Exec(Branche, sSQL)

                    ' The values list is left open here. The loop below appends the 24 dialog
                    ' values and the closing parenthesis is added in the db_Exec call.
                    sSQL = "merge into MATTIR(ID={0} and ID_MATC={1} and ID_CONCOURS={2} and ID_EQUI={3})" _
                                & vbCrLf & "set (ID,ID_CONCOURS,ID_MATC,ID_EQUI,AT16,AT17,AT18,AT19,AT26,AT27,AT28,AT29,AT36,AT37,AT38,AT39,AT46,AT47,AT48,AT49,AT56,AT57,AT58,AT59,TOTA,NB5,NB3,NB5_BUTS)" _
                                & vbCrLf & "values ({4},{5},{6},{7}"
                    sSQL = String.Format(sSQL, sCleMatch, sCleMatc, gtConcours(Branche).sID, sCleParent _
                                , sCleMatch, gtConcours(Branche).sID, sCleMatc, sCleParent)
                    Dim iC As Integer
                    For iC = 0 To 23
                        sSQL = sSQL & "," & t(iC)
                    Next
                    db_Exec(Branche, sSQL & ")")

                    ' Both writes are committed together. A failure before this point reaches the
                    ' Catch, which rolls them back.
                    db_Commit(Branche)
                    ' A first-round result changes the repechage and first-round grids, and a
                    ' repechage result changes the repechage grid. A final result can end the
                    ' competition.
                    Select Case DescG.OngletCourant
                        Case ID_ONGLJOUE
                            DescG.Onglets(ID_ONGLTOURT1).Refresh = True
                            DescG.Onglets(ID_ONGLTOURT2).Refresh = True
                        Case ID_ONGLTOURT1
                            DescG.Onglets(ID_ONGLTOURT2).Refresh = True
                        Case ID_ONGLTOURF
                            ' After a final stage-1 result, bTerm is set once exactly one stage-1
                            ' final match has both scores filled, and FBOULE17_FinaleTerminee
                            ' runs. A competition already marked as ended is not checked again.
                            If iStad = 1 AndAlso Not gtConcours(Branche).bTerm Then
                                sSQL = "MATCHS where ID_CONCOURS=" & gtConcours(Branche).sID _
                                        & " and TYPE='" & "F" & "'" _
                                        & " and STAD=" & 1 _
                                        & " and SCOR1 is not NULL" _
                                        & " and SCOR2 is not NULL"
                                If db_SelectCount(Branche, sSQL) = 1 Then
                                    gtConcours(Branche).bTerm = True
                                    FBOULE17_FinaleTerminee(Branche)
                                End If
                            End If
                    End Select
                    ' The player tab shows every stage's scores, so it is always flagged. The
                    ' current tab is reloaded and recoloured at once.
                    DescG.Onglets(ID_ONGLJOUE).Refresh = True
                    DescG.Onglets(DescG.OngletCourant).Refresh = True
                    W_OngletCharger(Branche, DescG.OngletCourant)
                    Me.ColorSpread()
                End If
            End With

        Catch ex As Exception
            db_Rollback(Branche)
            DescG.Mode = E_Mode.MODE_CONSULTATION
            ErrEmpile(NOM_MODULE, "PointsTir", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the points and refresh buttons as a group. The create-final button also
    ''' needs bCreerMatchs, so it stays off once a stage-1 final match exists.
    ''' </summary>
    Private Sub EtatCtlMode(ByVal bEtat As Boolean)
        btnPointsTirT1.Enabled = bEtat
        btnPointsTirT2.Enabled = bEtat
        btnPointsTirF.Enabled = bEtat
        btnRefresh1.Enabled = bEtat
        btnRefresh2.Enabled = bEtat
        btnRefresh3.Enabled = bEtat
        btnCreeMatcFina.Enabled = bEtat And bCreerMatchs
    End Sub

    ''' <summary>
    ''' Reuses the cell's existing text type when it has one, otherwise builds a new one. Both paths
    ''' set the same orientation, and the result is reassigned so a new type takes effect. A cell
    ''' with no type gives Nothing from CType, which leads to the first path.
    ''' </summary>
    Private Sub RowHeader_SetOrientation(ByVal cell As FarPoint.Win.Spread.Cell)
        Dim t As FarPoint.Win.Spread.CellType.TextCellType = CType(cell.CellType, FarPoint.Win.Spread.CellType.TextCellType)
        If t Is Nothing Then
            t = New FarPoint.Win.Spread.CellType.TextCellType
            t.TextOrientation = CType(3, FarPoint.Win.TextOrientation)
        Else
            t.TextOrientation = CType(3, FarPoint.Win.TextOrientation)
        End If
        cell.CellType = t
    End Sub

    ''' <summary>
    ''' Adds a vertical band in the row header that labels row blocks, and colours the text of rows
    ''' by outcome. This relies on the grid already being sorted by the tab's ranking order.
    ''' </summary>
    Private Sub RowHeader_Add()
        Select Case DescG.OngletCourant
            Case ID_ONGLTOURT1 'tab "1er tour"
                Dim oSheet As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, ID_ONGLTOURT1).ActiveSheet
                    With oSheet
                        Dim iRowCount As Integer = .RowCount
                        If iRowCount > 0 Then
                            ' Adding the header column is guarded by the flag, because the method
                            ' runs on every reload of the tab.
                            If bRowH_ONGLTOURT1 = False Then
                                .RowHeader.Columns.Add(0, 1)
                                .RowHeader.Columns(0).Width = 18
                                bRowH_ONGLTOURT1 = True
                            End If
                            ' Qualifiés
                            Dim iDePlus As Integer = Math.Min(miQualT1, iRowCount)
                            Dim sRH As String = Trad("Qualifiés")
                            .AddRowHeaderSpanCell(0, 0, iDePlus, 1)
                            .SetRowLabel(0, 0, sRH)
                            .RowHeader.Cells(0, 0).BackColor = .GrayAreaBackColor
                            Call RowHeader_SetOrientation(.RowHeader.Cells(0, 0))
                            ' Example: qual 8, repech 4, 15 rows. Rows 0-7 are labelled qualified,
                            ' rows 8-11 are labelled repechage in blue, and rows 12-14 start in
                            ' red.
                            If miRepech > 0 And iRowCount > miQualT1 Then
                                ' Repêchage
                                iDePlus = Math.Min(miRepech, iRowCount - miQualT1)
                                sRH = Trad("Repêchage")
                                .AddRowHeaderSpanCell(miQualT1, 0, iDePlus, 1)
                                .SetRowLabel(miQualT1, 0, sRH)
                                .RowHeader.Cells(miQualT1, 0).BackColor = System.Drawing.Color.PowderBlue
                                Call RowHeader_SetOrientation(.RowHeader.Cells(miQualT1, 0))
                                .Rows(miQualT1, miQualT1 + iDePlus - 1).ForeColor = Color.Blue
                            End If
                            If iRowCount > miQualT1 + miRepech Then
                                .Rows(miQualT1 + miRepech, iRowCount - 1).ForeColor = Color.Red
                                ' Rows after the repechage block that tie on TOTA with the last
                                ' repechage row are turned back to blue. The loop stops at the
                                ' first row with a different total, which the descending sort
                                ' makes final.
                                Dim iTotAtel As Integer = CInt(.GetText(miQualT1 + miRepech - 1, miNbColSprd))
                                iDePlus = 0
                                Do While miQualT1 + miRepech + iDePlus < iRowCount _
                                    AndAlso iTotAtel = CInt(.GetText(miQualT1 + miRepech + iDePlus, miNbColSprd))
                                    .Rows(miQualT1 + miRepech + iDePlus, miQualT1 + miRepech + iDePlus).ForeColor = Color.Blue
                                    iDePlus += 1
                                Loop
                            End If
                        End If
                    End With

            Case ID_ONGLTOURT2 'tab "Repechage"
                Dim oSheet As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, ID_ONGLTOURT2).ActiveSheet
                    With oSheet
                        Dim iRowCount As Integer = .RowCount
                        If iRowCount > 0 Then
                            If bRowH_ONGLTOURT2 = False Then
                                .RowHeader.Columns.Add(0, 1)
                                .RowHeader.Columns(0).Width = 18
                                bRowH_ONGLTOURT2 = True
                            End If
                            ' Tour1: Qualifiés
                            Dim iDePlus As Integer = Math.Min(miQualT1, iRowCount)
                            Dim sRH As String = Trad("1er tour")
                            .AddRowHeaderSpanCell(0, 0, iDePlus, 1)
                            .SetRowLabel(0, 0, sRH)
                            .RowHeader.Cells(0, 0).BackColor = .GrayAreaBackColor
                            Call RowHeader_SetOrientation(.RowHeader.Cells(0, 0))
                            ' The rest of the base is filled from the repechage. Example: base 16,
                            ' qual 8. Rows 8-15 are labelled qualified and rows from 16 on are
                            ' red. If the base does not exceed the qualifier count, no repechage
                            ' block is labelled.
                            iDePlus = miBase - miQualT1 'si miQualT1>0, miBase-miQualT1<miBase
                            If iDePlus > 0 And iRowCount > miQualT1 Then
                                ' Repêchage: Qualifiés
                                iDePlus = Math.Min(iDePlus, iRowCount - miQualT1)
                                sRH = Trad("Qualifiés")
                                .AddRowHeaderSpanCell(miQualT1, 0, iDePlus, 1)
                                .SetRowLabel(miQualT1, 0, sRH)
                                .RowHeader.Cells(miQualT1, 0).BackColor = System.Drawing.Color.PowderBlue
                                Call RowHeader_SetOrientation(.RowHeader.Cells(miQualT1, 0))
                                .Rows(miQualT1, miQualT1 + iDePlus - 1).ForeColor = Color.Blue
                            End If
                            If iRowCount > miBase Then
                                .Rows(miBase, iRowCount - 1).ForeColor = Color.Red
                            End If
                        End If
                    End With

        End Select
    End Sub

    ''' <summary>
    ''' Colours the 20 atelier cells of each row by their value and skips each atelier's total
    ''' column. With iColTotalAteler1 = 7 it scans columns 3 to 26 and leaves out 7, 12, 17 and 22.
    ''' A value of 3 gets color1, 5 gets color2 and 1 gets color3; any other text is left alone.
    ''' </summary>
    Private Sub ColorSpread53(ByVal sprd As FarPoint.Win.Spread.SheetView, ByVal iRowFrom As Integer, ByVal iRowTo As Integer, ByVal iColTotalAteler1 As Integer _
            , ByVal color1 As Color, ByVal color2 As Color, ByVal color3 As Color)
        Dim sC As String

        For i As Integer = iRowFrom To iRowTo
            For j As Integer = iColTotalAteler1 - 4 To iColTotalAteler1 + 19
                If (Not (j = iColTotalAteler1 _
                                Or j = iColTotalAteler1 + 5 Or j = iColTotalAteler1 + 10 Or j = iColTotalAteler1 + 15)) Then
                    sC = sprd.GetText(i, j)
                    If sC = "1" Then
                        sprd.Cells(i, j).ForeColor = Color.Green
                        sprd.Cells(i, j).BackColor = color3
                    ElseIf sC = "3" Then
                        sprd.Cells(i, j).ForeColor = Color.Blue
                        sprd.Cells(i, j).BackColor = color1
                    ElseIf sC = "5" Then
                        sprd.Cells(i, j).ForeColor = Color.Green
                        sprd.Cells(i, j).BackColor = color2
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shades the five atelier total columns. With 7 as the first total these are 7, 12, 17, 22 and
    ''' 27. The guard skips an empty range, such as a qualifier count of 0 on the repechage pass.
    ''' </summary>
    Private Sub ColorSpreadTotauxAtelier(ByVal sprd As FarPoint.Win.Spread.SheetView, ByVal iRowFrom As Integer, ByVal iRowTo As Integer, ByVal iColTotalAteler1 As Integer _
            , ByVal color1 As Color)

        If iRowFrom <= iRowTo Then
            sprd.Cells(iRowFrom, iColTotalAteler1, iRowTo, iColTotalAteler1).BackColor = color1
            sprd.Cells(iRowFrom, iColTotalAteler1 + 5, iRowTo, iColTotalAteler1 + 5).BackColor = color1
            sprd.Cells(iRowFrom, iColTotalAteler1 + 10, iRowTo, iColTotalAteler1 + 10).BackColor = color1
            sprd.Cells(iRowFrom, iColTotalAteler1 + 15, iRowTo, iColTotalAteler1 + 15).BackColor = color1
            sprd.Cells(iRowFrom, iColTotalAteler1 + 20, iRowTo, iColTotalAteler1 + 20).BackColor = color1
        End If

    End Sub

    ''' <summary>
    ''' Recolours the grid of the current tab. It runs after every load and after points are
    ''' entered, so the colours follow the current data and row order.
    ''' </summary>
    Private Sub ColorSpread()
        Select Case DescG.OngletCourant
            Case ID_ONGLJOUE
                'Joueur: Fond de zébrure suivant le début de club
                Dim oSheet As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
                    With oSheet
                        Dim iRowMax As Integer = .RowCount
                        ' Zebra striping follows changes in the club column. Example: clubs A, A,
                        ' B, B, C. The A rows stay plain, the B rows are shaded and C goes back to
                        ' plain.
                        Dim sC As String = .GetText(0, 1)
                        Dim bZebrer As Boolean = False
                        Dim iRow As Integer
                        For iRow = 0 To iRowMax - 1
                            If .GetText(iRow, 1) <> sC Then
                                sC = .GetText(iRow, 1)
                                bZebrer = Not bZebrer
                            End If
                            If bZebrer Then
                                .Rows(iRow).BackColor = System.Drawing.Color.PapayaWhip
                            End If
                        Next
                    End With

            Case ID_ONGLTOURT1, ID_ONGLTOURT2
                Dim oSheet As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
                    With oSheet
                        Dim iRowToAtelier1 As Integer = .RowCount - 1
                        ' Needs at least two rows. A single-row grid is left uncoloured.
                        If iRowToAtelier1 > 0 Then
                            ' Qualifiés
                            Dim iQualT1 As Integer = Math.Min(miQualT1, iRowToAtelier1 + 1)
                            ' Repêchage
                            Dim iBaseRepech As Integer = If(DescG.OngletCourant = ID_ONGLTOURT1, 0, iQualT1)

                            ' Brightness factors for the cell colours: 3 uses PowderBlue, 5 uses
                            ' PaleGreen and 1 uses LightYellow.
                            Const iCouleur5CATE As Single = 0.1F, iCouleur7CATE As Single = 0.4F
                            Dim cT31 As System.Drawing.Color = ChangeColorBrightness(Color.PowderBlue, iCouleur7CATE)
                            Dim cT33 As System.Drawing.Color = ChangeColorBrightness(Color.PaleGreen, 0.7F)
                            Dim cT35 As System.Drawing.Color = ChangeColorBrightness(Color.LightYellow, iCouleur5CATE)
                            ColorSpread53(oSheet, iBaseRepech, iRowToAtelier1, 7, cT31, cT33, cT35)
                            Dim ct5 As Color = ChangeColorBrightness(Color.Moccasin, 0.2F)
                            ColorSpreadTotauxAtelier(oSheet, iBaseRepech, iRowToAtelier1, 7, ct5)
                            ' Couleur des colonnes DetailQual et DetailGeneral
                            .Cells(0, 31, iRowToAtelier1, 34).ForeColor = Color.DarkGray

                            If DescG.OngletCourant = ID_ONGLTOURT1 Then
                                ' Greys the name columns 0-2 of the first-round qualifiers. The
                                ' range ends at iQualT1 - 1, so a qualifier count of 0 gives an
                                ' inverted range.
                                .Cells(0, 0, iQualT1 - 1, 2).BackColor = .GrayAreaBackColor
                                Call SpreadBorderAtelier(oSheet, DescG.OngletCourant)
                            End If

                            If DescG.OngletCourant = ID_ONGLTOURT2 Then
                                ' Qualifiés: Tour1
                                .Rows(0, iQualT1 - 1).BackColor = .GrayAreaBackColor
                                ' Qualifiés: Repêchage
                                iBaseRepech = Math.Min(iQualT1 * 2 - 1, iRowToAtelier1)
                                If iQualT1 <= iBaseRepech Then
                                    .Cells(iQualT1, 0, iBaseRepech, 2).BackColor = .GrayAreaBackColor
                                End If

                                'Seulement les joueurs, qualifiés pour Tir1
                                cT31 = ChangeColorBrightness(Color.PowderBlue, 0.6F)
                                cT33 = ChangeColorBrightness(Color.PaleGreen, 0.8F)
                                cT35 = ChangeColorBrightness(Color.LightYellow, iCouleur5CATE)
                                ColorSpread53(oSheet, 0, iQualT1 - 1, 7, cT31, cT33, cT35)

                                ct5 = ChangeColorBrightness(Color.Moccasin, 0.6F)
                                ColorSpreadTotauxAtelier(oSheet, 0, iQualT1 - 1, 7, ct5)

                                ' Couleur des colonnes DetailQual et DetailGeneral
                                Call SpreadBorderAtelier(oSheet, DescG.OngletCourant)
                                ' Sets the text colour to the grey-area background over columns
                                ' 29-34 of the carried-over rows.
                                .Cells(0, 29, iQualT1 - 1, 34).ForeColor = .GrayAreaBackColor
                            End If

                        End If    'iRowToAtelier1>0
                    End With

            ' The final tab puts four columns (number, match ID, stage, stage label) before the
            ' atelier block, so every atelier column is shifted by 4: the first total is 11
            ' instead of 7.
            Case ID_ONGLTOURF
                'Joueur: Fond de zébrure suivant le début de club
                Dim oSheet As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, DescG.OngletCourant).ActiveSheet
                    With oSheet
                        Dim iRowMax As Integer = .RowCount - 1
                        If iRowMax > 0 Then
                            Dim sC As String = .GetText(0, 1)
                            Dim bZebrer As Boolean = False
                            For iRow As Integer = 0 To iRowMax
                                ' Stripes change when the match ID in column 1 changes, so both
                                ' teams of one match share a band. Only the leading columns 0-6
                                ' are shaded.
                                If .GetText(iRow, 1) <> sC Then
                                    sC = .GetText(iRow, 1)
                                    bZebrer = Not bZebrer
                                End If
                                If bZebrer Then
                                    .Cells(iRow, 0, iRow, 6).BackColor = System.Drawing.Color.PapayaWhip
                                End If
                            Next

                            Const iCouleur5CATE As Single = 0.1F, iCouleur7CATE As Single = 0.4F
                            Dim cT31 As System.Drawing.Color = ChangeColorBrightness(Color.PowderBlue, iCouleur7CATE)
                            Dim cT33 As System.Drawing.Color = ChangeColorBrightness(Color.PaleGreen, 0.7F)
                            Dim cT35 As System.Drawing.Color = ChangeColorBrightness(Color.LightYellow, iCouleur5CATE)
                            ColorSpread53(oSheet, 0, iRowMax, 11, cT31, cT33, cT35)

                            Dim ct5 As Color = ChangeColorBrightness(Color.Moccasin, 0.6F)
                            ColorSpreadTotauxAtelier(oSheet, 0, iRowMax, 11, ct5)

                            ' Couleur des colonnes DetailQual et DetailGeneral
                            .Cells(0, 35, iRowMax, 39).ForeColor = Color.DarkGray

                            Call SpreadBorderAtelier(oSheet, DescG.OngletCourant)
                        End If
                    End With

        End Select
    End Sub

    ''' <summary>
    ''' Draws a border on the first column of each atelier block and on the column after the last
    ''' one: columns 3 to 28 in steps of 5 on the round tabs, and 7 to 32 on the final tab. The
    ''' branch follows the current tab.
    ''' </summary>
    Private Sub SpreadBorderAtelier(ByVal sprd As FarPoint.Win.Spread.SheetView, ByVal iOngl As Integer)
        Dim isBorderComplex As New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle), Color.Black)

        Select Case DescG.OngletCourant
            Case ID_ONGLTOURT1, ID_ONGLTOURT2
                sprd.Columns(3).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
                sprd.Columns(8).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
                sprd.Columns(13).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
                sprd.Columns(18).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
                sprd.Columns(23).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
                sprd.Columns(28).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
            Case ID_ONGLTOURF
                sprd.Columns(7).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
                sprd.Columns(12).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
                sprd.Columns(17).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
                sprd.Columns(22).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
                sprd.Columns(27).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
                sprd.Columns(32).Border = New FarPoint.Win.ComplexBorder(isBorderComplex, Nothing, Nothing, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Builds one new font from the player grid's family and size, bold or regular, and applies it
    ''' to all four grids, so they always match.
    ''' </summary>
    Private Sub chkSprdBold_CheckedChanged(sender As Object, e As EventArgs) Handles chkSprdBold.CheckedChanged
        Dim f As System.Drawing.Font = GetSprdOnglet(Branche, ID_ONGLJOUE).Font, font As System.Drawing.Font, style As System.Drawing.FontStyle

        style = System.Drawing.FontStyle.Regular
        If chkSprdBold.Checked Then
            style = System.Drawing.FontStyle.Bold
        End If

        font = New System.Drawing.Font(f.FontFamily.Name, f.Size, style)
        f = Nothing
        GetSprdOnglet(Branche, ID_ONGLJOUE).Font = font
        GetSprdOnglet(Branche, ID_ONGLTOURF).Font = font
        GetSprdOnglet(Branche, ID_ONGLTOURT1).Font = font
        GetSprdOnglet(Branche, ID_ONGLTOURT2).Font = font
    End Sub

    ''' <summary>
    ''' Flags the three result tabs for refresh but only reloads the current one now. The others are
    ''' reloaded from their flags when they are shown.
    ''' </summary>
    Private Sub btnRefresh(sender As Object, e As EventArgs) Handles btnRefresh1.Click, btnRefresh2.Click, btnRefresh3.Click
        Try
            DescG.Onglets(ID_ONGLTOURT1).Refresh = True
            DescG.Onglets(ID_ONGLTOURT2).Refresh = True
            DescG.Onglets(ID_ONGLTOURF).Refresh = True

            W_OngletCharger(Branche, DescG.OngletCourant)
            Me.ColorSpread()

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnRefresh", ex)
        End Try
    End Sub

#Region "Evts Form"
    ''' <summary>
    ''' Sets the per-form context read by the shared W_, K_ and ZX_ routines. TABLE_ONGLET gives
    ''' each tab's table in tab-index order and is split by that index in Z_InitOnglets. TYPE_ONGLET
    ''' gives one letter per tab.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = "FBOULE17"
        ONGLET_DEFAUT = ID_ONGLJOUE
        TABLE_ONGLET = "POUEQU,MATTIR,MATTIR,MATTIR"
        TYPE_ONGLET = "LSSS"
        CHAMP_DEFAUT = ""
    End Sub

    ''' <summary>
    ''' No action is handled locally, so every action goes to the base class. glErreurDansAction
    ''' starts at -1 and is replaced by the error number if the call throws. The error is recorded,
    ''' not rethrown.
    ''' </summary>
    Friend Overrides Sub Action(Action As E_Action)
        Try
            glErreurDansAction = -1
            Select Case Action
                Case Else
            End Select        'ACTION
            MyBase.Action(Action)
        Catch ex As Exception
            glErreurDansAction = Err.Number
            gsErreurDansAction = Err.Description
        End Try
    End Sub

    Protected Overrides Sub Z_FormLoad()
        Try
            ' Set before loading, so the first player-tab load in Z_OngletCharger fills htmDonn.
            mbRempDonn = True
            If K_Form_Load(Branche) = False Then Exit Sub

            If Not DescG.UnloadMe Then
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)

                ' The ended flag is true only when CONCOU.TERM is exactly "O".
                gtConcours(Branche).bTerm = (db_Select(Branche, "select TERM from CONCOU where ID=" & gtConcours(Branche).sID) = "O")

                GetBtnOnglet(Branche, ID_ONGLJOUE, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Visible = False
                GetBtnOnglet(Branche, ID_ONGLJOUE, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = False
                GetBtnOnglet(Branche, ID_ONGLJOUE, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Visible = False
                GetBtnOnglet(Branche, ID_ONGLJOUE, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Visible = False

                bCreerMatchs = True

                ' The box is cleared first so that setting it to True outside design mode raises
                ' CheckedChanged and applies the bold font even if it started checked.
                If chkSprdBold.Checked Then chkSprdBold.Checked = False
                chkSprdBold.Checked = Not InfoMG.InDesign
            End If

            mbUnloaded = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub
#End Region

#Region "Gestion Données"
    ''' <summary>
    ''' Defines three read-only screen values loaded from CONCOU: the base, the first-round
    ''' qualifier count and the repechage count. Z_ChargerEcran turns them into miBase, miQualT1 and
    ''' miRepech, which the ranking, colouring and points checks depend on.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        Dim ChpEcr As T_ChampsEcran

        Try
            ChampsEcran = New System.Collections.Generic.Dictionary(Of String, T_ChampsEcran)

            ChpEcr = New T_ChampsEcran
            With ChpEcr
                .CETag = "lblBase"
                .ChampBase = ""
                ' A BASE of 0 is shown as blank. Val then turns the blank label back into 0 in
                ' Z_ChargerEcran.
                .Requete = "select iif(BASE=0,'',BASE) from CONCOU where ID=" & gtConcours(Branche).sID
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblBase
                ChampsEcran.Add(.CETag, ChpEcr)
            End With
            ChpEcr = Nothing
            ChpEcr = New T_ChampsEcran
            With ChpEcr
                .CETag = "lblQualT1"
                .ChampBase = ""
                .Requete = "select NBREPOUL4 from CONCOU where ID=" & gtConcours(Branche).sID
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblQualT1
                ChampsEcran.Add(.CETag, ChpEcr)
            End With
            ChpEcr = Nothing
            ChpEcr = New T_ChampsEcran
            With ChpEcr
                .CETag = "lblRepechage"
                .ChampBase = ""
                .Requete = "select NBREPOUL3 from CONCOU where ID=" & gtConcours(Branche).sID
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblRepechage
                ChampsEcran.Add(.CETag, ChpEcr)
            End With
            ChpEcr = Nothing
            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Registers each translatable control under its Name. The dictionary rejects a duplicate name,
    ''' which sends control to the Catch and skips ZX_InitTradChamps.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim TradChpEcr As T_TradChampsEcran, TradsChpEcr As Dictionary(Of String, T_TradChampsEcran)

        TradsChpEcr = New Dictionary(Of String, T_TradChampsEcran)

        Try
            '-----------------
            TradChpEcr = New T_TradChampsEcran(tabPage2)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing

            TradChpEcr = New T_TradChampsEcran(tabPage1)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing

            TradChpEcr = New T_TradChampsEcran(btnPointsTirT2)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing

            TradChpEcr = New T_TradChampsEcran(tabPage0)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing
            TradChpEcr = New T_TradChampsEcran(btnPointsTirT1)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing
            TradChpEcr = New T_TradChampsEcran(fraDonn)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing

            TradChpEcr = New T_TradChampsEcran(tabPage3)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing
            TradChpEcr = New T_TradChampsEcran(btnPointsTirF)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing
            TradChpEcr = New T_TradChampsEcran(btnCreeMatcFina)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing

            TradChpEcr = New T_TradChampsEcran(chkSprdBold)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing

            TradChpEcr = New T_TradChampsEcran(btnRefresh3)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing
            TradChpEcr = New T_TradChampsEcran(btnRefresh2)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing
            TradChpEcr = New T_TradChampsEcran(btnRefresh1)
            TradsChpEcr.Add(TradChpEcr.Ctl.Name, TradChpEcr)
            TradChpEcr = Nothing

            ZX_InitTradChamps(Me, TradsChpEcr)
            TradsChpEcr = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Builds each tab's captions, widths, visibility flags, select columns and clauses. Column
    ''' positions set here are the fixed indexes that ColorSpread, RowHeader_Add,
    ''' SpreadBorderAtelier and PointsTir rely on.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        Dim Onglet As T_ContexteOnglet, OngletCate As T_ContexteOnglet, OngletCatf As T_ContexteOnglet,
            sLibelF As String, sLibel As String, sLibel0 As String,
            sTailF As String, sTailV As String,
            sVisiF As String,
            sChamF As String, sFromF As String

        Try
            Dim cc As T_ContexteG = DescG

            'ONGLET0:

            Onglet = cc.Onglets(ID_ONGLJOUE)
            With Onglet
                .Libelles = Trad("Joueur,Club,1er tour,Repêchage")
                .Tailles = "25,18,7,9"
                .Visibles = "O,O,O,O"
                ' Each round score is the SCOR1 of the team's single-team T match at that stage
                ' (ID_EQU2 null).
                .Champs = "E.CHEFEQUI" _
                        & ",(select C.NOM from CLUBS C where C.ID=E.ID_CLUB)" _
                        & ",(select M.SCOR1 from MATCHS M where M.ID_CONCOURS=" & gtConcours(Branche).sID & " and M.TYPE='" & "T" & "'" _
                              & " and M.STAD=" & ID_ONGLTOURT1 _
                              & " and M.ID_EQU1=E.ID and M.ID_EQU2 is null)" _
                        & ",(select M.SCOR1 from MATCHS M where M.ID_CONCOURS=" & gtConcours(Branche).sID & " and M.TYPE='" & "T" & "'" _
                              & " and M.STAD=" & ID_ONGLTOURT2 _
                              & " and M.ID_EQU1=E.ID and M.ID_EQU2 is null)"

                ' Adds one column per final stage by halving the base until it reaches 2. Example:
                ' base 16 gives stages 8, 4 and 2, captioned 1/8, 1/4 and 1/2, and the Finale
                ' column below is stage 1. For each stage the team's score is read from whichever
                ' side it played.
                Dim iBase As Integer = CInt(db_Select(Branche, "select BASE from CONCOU where ID=" & gtConcours(Branche).sID))
                Do While iBase > 2
                    iBase = iBase \ 2
                    .Libelles = .Libelles & ",1/" & iBase
                    .Tailles = .Tailles & ",4"
                    .Visibles = .Visibles & ",O"
                    .Champs = .Champs _
                            & ",(select iif(M.ID_EQU1=E.ID,M.SCOR" & 1 _
                                & ",M.SCOR" & 2 & ") from MATCHS M" _
                            & " where M.ID_CONCOURS=A.ID_CONCOURS and M.TYPE='" & "F" & "'" _
                              & " and M.STAD=" & iBase _
                              & " and (M.ID_EQU1=E.ID or M.ID_EQU2=E.ID))"
                Loop
                .Libelles = Trad(.Libelles & ",Finale")
                .Tailles = .Tailles & ",5"
                .Visibles = .Visibles & ",O"
                .Champs = .Champs _
                        & ",(select iif(M.ID_EQU1=E.ID,M.SCOR" & 1 _
                            & ",M.SCOR" & 2 & ") from MATCHS M" _
                        & " where M.ID_CONCOURS=A.ID_CONCOURS and M.TYPE='" & "F" & "'" _
                          & " and M.STAD=" & 1 _
                          & " and (M.ID_EQU1=E.ID or M.ID_EQU2=E.ID))"

                .FromClause = "EQUIPE E"
                .WhereClause = "E.ID=Z.ID_EQUI" _
                                & " and E.ID_CONCOURS=" & gtConcours(Branche).sID _
                                & " and Z.ID_POUL=A.ID"
                .OrderClause = "E.CHEFEQUI"
                .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLJOUE)
                .EnConsultationSeule = True
            End With
            Onglet = Nothing

            ' The four distance captions of each atelier depend on the category: cadets get 5m-8m,
            ' everyone else 6m-9m.
            If gtConcours(Branche).eCate = E_CateConcours.eCadets Then
                sLibelF = "5m,6m,7m,8m"
            Else
                sLibelF = "6m,7m,8m,9m"
            End If
            OngletCate = cc.Onglets(ID_ONGLTOURT1)
            OngletCatf = cc.Onglets(ID_ONGLTOURT2)

            sLibel = Trad("Atelier")
            ' Top header pairs of column count and caption. The counts 1+1+1+5x5 cover the 28
            ' columns of sChamF, and the tabs then add counts such as 7 and 1 for their 8 trailing
            ' columns.
            sLibel0 = "1,,1,,1,,5," & sLibel & " 1" & ",5," & sLibel & " 2" & ",5," & sLibel & " 3" & ",5," & sLibel & " 4" & ",5," & sLibel & " 5" & ",7"

            'DetailAteliers 
            sLibelF = "ID_EQUI,Joueur,Club," & sLibelF & ",Tot," & sLibelF & ",Tot" _
                    & "," & sLibelF & ",Tot," & sLibelF & ",Tot," & sLibelF & ",Tot"
            ' Index of Z.TOTA: ID_EQUI, player and club take 0-2, the five ateliers of four
            ' distances plus a total take 3-27, so TOTA is column 28.
            miNbColSprd = 28

            sTailF = "22,25,18,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,4,4,4,4,3,3,4,3"
            sTailV = "22,17,13,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,3,4,4,4,4,2.5,2.5,4,5.5"
            ' Hides ID_EQUI and each atelier total (columns 7, 12, 17, 22 and 27) but shows TOTA
            ' at 28. Each tab appends flags for its own trailing columns.
            sVisiF = "N,O,O,O,O,O,O,N,O,O,O,O,N,O,O,O,O,N,O,O,O,O,N,O,O,O,O,N,O"
            sChamF = "Z.ID_EQUI" _
                    & ",(select E.CHEFEQUI from EQUIPE E where E.ID_CONCOURS=" & gtConcours(Branche).sID _
                                & " and E.ID=PE.ID_EQUI)" _
                    & ",(select C.NOM from CLUBS C,EQUIPE E where C.ID=E.ID_CLUB and  E.ID_CONCOURS=" & gtConcours(Branche).sID _
                                & " and E.ID=PE.ID_EQUI)" _
                    & ",Z.AT16,Z.AT17,Z.AT18,Z.AT19,(Z.AT16+Z.AT17+Z.AT18+Z.AT19)" _
                    & ",Z.AT26,Z.AT27,Z.AT28,Z.AT29,(Z.AT26+Z.AT27+Z.AT28+Z.AT29)" _
                    & ",Z.AT36,Z.AT37,Z.AT38,Z.AT39,(Z.AT36+Z.AT37+Z.AT38+Z.AT39)" _
                    & ",Z.AT46,Z.AT47,Z.AT48,Z.AT49,(Z.AT46+Z.AT47+Z.AT48+Z.AT49)" _
                    & ",Z.AT56,Z.AT57,Z.AT58,Z.AT59,(Z.AT56+Z.AT57+Z.AT58+Z.AT59)"
            sFromF = "MATCHS M,POUEQU PE"

            'ONGLET1:
            With OngletCate
                .Libelles0 = sLibel0 & "," & Trad("Totaux") & ",1,"
                .Libelles = Trad(sLibelF _
                    & ",Tot.,,,,5,3,Buts,Tirage")
                .Tailles = sTailF
                .TaillesVisu = sTailV
                .Visibles = sVisiF & ",N,N,N,O,O,N,O"
                .Champs = sChamF _
                            & ",Z.TOTA,NULL,NULL,NULL,Z.NB5,Z.NB3,Z.NB5_BUTS,Z.TIRASORT"
                .FromClause = sFromF
                .WhereClause = "Z.ID_CONCOURS=" & gtConcours(Branche).sID _
                                & " and Z.ID_EQUI=M.ID_EQU1 and Z.ID_MATC=M.ID and M.ID_EQU2 is null" _
                                & " and M.TYPE='" & "T" & "' and M.STAD=" & 1 _
                                & " and M.ID_CONCOURS=" & gtConcours(Branche).sID _
                                & " and M.ID_EQU1=PE.ID_EQUI" _
                                & " and PE.ID_POUL=A.ID" _
                                & " and A.ID_CONCOURS=" & gtConcours(Branche).sID
                ' Ranks on total, then counts of 5s and of 3s, then the draw value. RowHeader_Add
                ' and the tie check in PointsTir assume this order.
                .OrderClause = "Z.TOTA desc,Z.NB5 desc,Z.NB3 desc,Z.TIRASORT desc"
                .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLTOURT1)
                Call Z_InitOngletsAteliers(.D)
            End With

            'ONGLET2:
            With OngletCatf
                .Libelles0 = sLibel0 & "," & Trad("Totaux") & " 1er+Rep.,1,"
                .Libelles = Trad(sLibelF _
                    & ",To.1,To.R,1+R,1+R,5,3,Buts,Tirage")
                .Tailles = sTailF
                .TaillesVisu = sTailV
                .Visibles = sVisiF & ",O,O,N,O,O,N,O"
                .Champs = sChamF _
                            & ",T2.TOTA,Z.TOTA,T2.TOTA+Z.TOTA,T2.TOTA+Z.TOTA as sommeT1T2,Z.NB5+T2.NB5 as NB5,Z.NB3+T2.NB3 as NB3,Z.NB5_BUTS+T2.NB5_BUTS as NB5_BUTS,Z.TIRASORT"
                .FromClause = "MATTIR T2,MATCHS M2," & sFromF
                ' The union adds the top first-round rows, limited by the lblQualT1 marker between
                ' µ signs, with sommeT1T2 set to TOTA plus 100 so they rank ahead of the repechage
                ' rows. The $ sign holds the place of the poule ID in both branches.
                .WhereClause = "T2.ID_CONCOURS=" & gtConcours(Branche).sID & " and M2.ID_CONCOURS=" & gtConcours(Branche).sID _
                                    & " and T2.ID_MATC=M2.ID and M2.TYPE='" & "T" & "' and M2.STAD=" & 1 _
                                    & " and Z.ID_CONCOURS=" & gtConcours(Branche).sID _
                                    & " and M2.ID_EQU1=PE.ID_EQUI and Z.ID_EQUI=M.ID_EQU1 and Z.ID_MATC=M.ID and M.ID_EQU2 is null " _
                                    & " and M.TYPE='" & "T" & "' and M.STAD=" & 2 _
                                    & " and M.ID_CONCOURS=" & gtConcours(Branche).sID _
                                    & " and M.ID_EQU1=PE.ID_EQUI " _
                                    & " and PE.ID_POUL=A.ID" _
                                    & " and A.ID_CONCOURS=" & gtConcours(Branche).sID _
                                    & " and A.ID=$" _
                                    & vbCrLf & "union" _
                                    & vbCrLf & "select TOP µ" & "lblQualT1" & "µ * from (" _
                                    & vbCrLf & "    select " & sChamF _
                                    & ",Z.TOTA,null,null,Z.TOTA+100 as sommeT1T2,Z.NB5,Z.NB3,Z.NB5_BUTS,Z.TIRASORT,A.ID" _
                                    & vbCrLf & "    from MATTIR Z," & sFromF & ",POULES A " _
                                    & " where Z.ID_CONCOURS=" & gtConcours(Branche).sID & " and Z.ID_EQUI=M.ID_EQU1 and Z.ID_MATC=M.ID and M.ID_EQU2 is null " _
                                    & " and M.TYPE='" & "T" & "' and M.STAD=" & 1 _
                                    & " and M.ID_CONCOURS=" & gtConcours(Branche).sID _
                                    & " and M.ID_EQU1=PE.ID_EQUI " _
                                    & " and PE.ID_POUL=A.ID" _
                                    & " and A.ID_CONCOURS=" & gtConcours(Branche).sID _
                                    & " and A.ID=$" _
                                    & vbCrLf & "    order by Z.TOTA+200 desc,Z.NB5 desc,Z.NB3 desc,Z.TIRASORT desc" _
                                    & vbCrLf & ") as A where 1=1"

                ' Sorts on the aliased combined columns, so the carried-over qualifiers with their
                ' +100 offset come first. RowHeader_Add and the row locking in
                ' btnOngletModifierClick count on that.
                .OrderClause = "sommeT1T2 desc,NB5 desc,NB3 desc,Z.TIRASORT desc"
                .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLTOURT2)
                Call Z_InitOngletsAteliers(.D)
            End With

            'ONGLET3:
            With cc.Onglets(ID_ONGLTOURF)
                .Libelles0 = "1,,1,,1,,1,," & sLibel0 & ",Tot,1,"
                .Libelles = Trad("Numéro,Match,Tour,Tour," _
                    & sLibelF _
                    & ", ,,,,5,3,Buts,Tirage")
                .Tailles = "8,22,4,30," & sTailF
                .TaillesVisu = "8,22,4,11," & sTailV
                .Visibles = "N,N,N,O," & sVisiF & ",N,N,N,N,N,N,O"
                ' Stage 1 is labelled Finale, 2 Demi-finale and 4 Quart de finale. Any other stage
                ' is the number followed by the translated text from its fourth character on, so
                ' with the untranslated text stage 8 reads "8ème de finale".
                .Champs = "T.NUME,M.ID,T.STAD" _
                            & ",iif(T.STAD=" & 1 & ",'" & Trad("Finale") _
                             & "',iif(T.STAD=" & 2 & ",'" & Trad("Demi-finale") _
                             & "',iif(T.STAD=" & 4 & ",'" & Trad("Quart de finale") _
                             & "',cstr(T.STAD)&mid('" & Trad("[X]ème de finale") & "',4))))" _
                            & "," & sChamF _
                            & ",Z.TOTA,NULL,NULL,NULL,Z.NB5,Z.NB3,Z.NB5_BUTS,Z.TIRASORT"
                .FromClause = "TIRSOR T," & sFromF
                .WhereClause = "Z.ID_CONCOURS=" & gtConcours(Branche).sID & " and Z.ID_EQUI=PE.ID_EQUI and Z.ID_MATC=M.ID" _
                               & vbCrLf & " and  M.ID_CONCOURS=" & gtConcours(Branche).sID & " and M.TYPE='" & "F" & "' and PE.ID_EQUI in (M.ID_EQU1,M.ID_EQU2)" _
                               & vbCrLf & " and  T.ID_CONCOURS=" & gtConcours(Branche).sID & " and T.ID_EQUI=PE.ID_EQUI and T.TYPE='" & "F" & "' and T.STAD=M.STAD " _
                               & vbCrLf & " and PE.ID_CONCOURS=" & gtConcours(Branche).sID _
                               & " and PE.ID_POUL=A.ID" _
                               & vbCrLf & " and  A.ID_CONCOURS=" & gtConcours(Branche).sID
                ' Stages sort from the earliest round, the highest STAD, down to the final, and by
                ' draw number within a stage.
                .OrderClause = "M.STAD desc,T.NUME"
                .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLTOURF)

                ' One ZX_InitFenetreS call for each of the four leading columns, before the 36
                ' atelier-layout columns.
                ZX_InitFenetreS(.D)
                ZX_InitFenetreS(.D)
                ZX_InitFenetreS(.D)
                ZX_InitFenetreS(.D)
                Call Z_InitOngletsAteliers(.D)
            End With
            cc = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Declares the 36 shared columns of a round grid: three plain (ID, player, club), then 32
    ''' integer columns for the atelier cells, totals and counts, with the last integer column bound
    ''' to TIRASORT. The call order must follow the select list.
    ''' </summary>
    Protected Sub Z_InitOngletsAteliers(ByVal D As T_ContexteD)
        ZX_InitFenetreS(D)
        ZX_InitFenetreS(D)
        ZX_InitFenetreS(D)

        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT)
        ZX_InitFenetreS(D, E_CellType.CT_INT, "", "TIRASORT")
    End Sub

    Protected Overrides Sub Z_SS_Delete(ByVal DescOnglet As T_ContexteOnglet)
        Dim sSQL As String, t() As String, sCle As String, sType As String

        Try
            ' Reads the match, stage type, stage number and team of the row being deleted. The \Z
            ' marker stands where the tab's table name goes.
            sSQL = "select M.ID,M.TYPE,M.STAD,T.ID_EQUI from MATCHS M,\Z T" _
                        & " where M.ID_CONCOURS=T.ID_CONCOURS and M.ID=T.ID_MATC" _
                        & " and T.ID=" & DescOnglet.ID _
                        & " and T.ID_CONCOURS=" & gtConcours(Branche).sID
            db_Select(Branche, sSQL, t)
            sCle = db_FormatID(t(0)) : sType = t(1)
            ' A final result can only be removed while no later final stage exists, meaning no F
            ' match with a lower STAD. A round result is blocked by any final match or by a round
            ' match at a higher stage. Example: deleting a first-round result is refused once any
            ' repechage or final match exists.
            If sType = "F" Then
                sSQL = "MATCHS where ID_CONCOURS=" & gtConcours(Branche).sID _
                        & " and TYPE='" & "F" & "'" _
                        & " and STAD<" & t(2)
            ElseIf sType = "T" Then
                sSQL = "MATCHS where ID_CONCOURS=" & gtConcours(Branche).sID _
                        & " and (TYPE='" & "F" & "' or (TYPE='T' and STAD>" & t(2) & "))"
            End If
            ' The count must be zero for DescG.Etat to become true. Otherwise an error box names
            ' the blocking stage and nothing is deleted.
            DescG.Etat = (db_SelectCount(Branche, sSQL) = 0)
            If Not DescG.Etat Then
                ErrBox(ErrApp(446, gtConcours(Branche).sLIBL, Stad2Text(t(1) & t(2), False)), E_IconErreur.ICON_EXCLAMATION, 130)
                Exit Sub
            End If

            W_SS_Delete(Branche, DescOnglet)

            If DescG.Etat Then
                Select Case DescG.OngletCourant
                    ' Removing a repechage result also drops that team's stage-2 draw row, which
                    ' PointsTir copied from the first round.
                    Case ID_ONGLTOURT2
                        sSQL = "delete from TIRSOR where TYPE='" & "T" & "'" _
                                & " and STAD=" & ID_ONGLTOURT2 _
                                & " and ID_EQUI=" & db_FormatID(t(3)) _
                                & " and ID_CONCOURS=" & gtConcours(Branche).sID
                        db_Exec(Branche, sSQL)
                    Case ID_ONGLTOURF
                        ' On the final tab every MATTIR-side row of the match is removed, both
                        ' teams, before the match itself.
                        sSQL = "delete from \Z where ID_MATC=" & sCle _
                                & " and ID_CONCOURS=" & gtConcours(Branche).sID
                        db_Exec(Branche, sSQL)
                End Select
                sSQL = "delete from MATCHS where ID=" & sCle _
                        & " and ID_CONCOURS=" & gtConcours(Branche).sID
                db_Exec(Branche, sSQL)
            End If

        Catch ex As Exception
            DescG.Etat = False : ErrEmpile(NOM_MODULE, "Z_SS_Delete", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_ChargerEcran()
        Try
            ZX_ChargerEcran(Branche, ChampsEcran)
            ' Val tolerates blank labels, so an unset base or count gives 0 instead of an
            ' exception.
            miBase = CInt(Val(lblBase.Text))
            miQualT1 = CInt(Val(lblQualT1.Text))
            miRepech = CInt(Val(lblRepechage.Text))

        Catch ex As Exception
            DescG.Mode = E_Mode.MODE_CONSULTATION : Call W_TerminerAction()
            ErrEmpile(NOM_MODULE, "Z_ChargerEcran", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_OngletCharger()
        Try
            ' If the shared load fails, the tab is marked as failed and no colouring or headers
            ' are applied.
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then DescG.Etat = False : Exit Sub
            Call ColorSpread()

            If mbRempDonn AndAlso DescG.OngletCourant = ID_ONGLJOUE Then
                RempDonn(Branche, htmDonn, miBase)
                mbRempDonn = False
            End If

            Call RowHeader_Add()

            ' The create-final button is enabled only while no stage-1 final match exists yet for
            ' this competition.
            If DescG.OngletCourant = ID_ONGLTOURF Then
                bCreerMatchs = (db_SelectCount(Branche, "MATCHS where TYPE='" & "F" & "'" _
                                                & " and STAD=" & 1 _
                                                & " and ID_CONCOURS=" & gtConcours(Branche).sID) = 0)
                btnCreeMatcFina.Enabled = bCreerMatchs
            End If

        Catch ex As Exception
            ' A failed load leaves the tab flagged so that the next selection tries again.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub
#End Region

#Region "Spread"
    Private Sub tabOnglet_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            ' The tab is loaded before it becomes visible. A failed load cancels the switch and
            ' keeps the previous tab.
            Dim bIsOk As Boolean = W_OngletCharger(Branche, e.TabPageIndex)

            If Not bIsOk Then e.Cancel = True
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

    Private Sub sprdOnglet_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet1.KeyDown, sprdOnglet2.KeyDown, sprdOnglet3.KeyDown
        Try
            ' Key presses are passed to the shared grid handler only when the mode is not 0.
            If DescG.Mode = 0 Then Exit Sub
            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

    Private Sub btnOngletModifier_Click(sender As Object, e As EventArgs) Handles btnOngletModifier1.Click, btnOngletModifier2.Click, btnOngletModifier3.Click
        Try
            Me.btnOngletModifierClick(DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A tab not yet in edit mode is loaded before editing starts. After K_Onglet_Modifier, a mode
    ''' of 0 re-enables the buttons; any other mode disables them for the edit.
    ''' </summary>
    Protected Overrides Sub btnOngletModifierClick(ByVal Index As Integer)
        Try
            If DescG.Mode = 0 Then K_Onglet_Charger(Branche, Index)

            If K_Onglet_Modifier(Branche, Index, ChampsEcran) Then
                If DescG.Mode = 0 Then
                    Call Me.EtatCtlMode(True)
                Else
                    If DescG.OngletCourant = ID_ONGLTOURT2 Then
                        Dim oSheet As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, ID_ONGLTOURT2).ActiveSheet
                            With oSheet
                                If .RowCount > 0 Then
                                    ' While editing the repechage tab, the carried-over
                                    ' first-round rows are locked, because they belong to the
                                    ' earlier stage.
                                    .Rows(0, Math.Min(miQualT1, .RowCount) - 1).Locked = True
                                End If
                            End With
                    End If
                    Call Me.EtatCtlMode(False)
                End If
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick", ex)
        End Try
    End Sub

    Private Sub btnOngletAnnuler_Click(sender As Object, e As EventArgs) Handles btnOngletAnnuler1.Click, btnOngletAnnuler2.Click, btnOngletAnnuler3.Click
        Try
            ' After cancelling, the buttons turned off for editing are turned back on.
            K_Onglet_Annuler(Branche, DescG.OngletCourant)
            Me.EtatCtlMode(True)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    Private Sub sprdOnglet_CellDoubleClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet0.CellDoubleClick, sprdOnglet1.CellDoubleClick, sprdOnglet2.CellDoubleClick, sprdOnglet3.CellDoubleClick
        Try
            W_S_DoubleClic(Branche, DescG.OngletCourant)

            ' A double-click opens the points dialog for the stage that follows the tab: the
            ' player tab starts the first round and the first-round tab starts the repechage.
            ' Because every points button runs PointsTir, the stage still follows the current tab.
            ' The repechage tab opens no dialog.
            Select Case DescG.OngletCourant
                Case ID_ONGLJOUE
                    btnPointsTirT1.PerformClick()
                Case ID_ONGLTOURT1
                    btnPointsTirT2.PerformClick()
                Case ID_ONGLTOURF
                    btnPointsTirF.PerformClick()
            End Select
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try
    End Sub
#End Region

End Class
