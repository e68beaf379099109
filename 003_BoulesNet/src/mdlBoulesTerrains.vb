' Picks, checks and records terrain numbers (TERRAI.NUME) for the matches of a concours, using
' per-concours settings read from CONTER into gtConcours, which is keyed by the DGTree handle.
' GestionTerrain drives the exchange through the shared ErrMsg box. In mode 1 it stores the
' caller's ID in ErrMsg.Tag and lets TerrainProposer put a suggestion in ErrMsg.ValueBox.
' TerrainValider then checks the user's entry against TERRAI and proposes again on failure, and a
' later GestionTerrain call in another mode writes the concours and match IDs onto the chosen
' rows. How a suggestion is made depends on the calling window's CodeOuti and on the stage tag,
' while DeleteMatchLettreTerrain removes LETTRE, JOUNLI and EQUIPE rows and frees terrains unless
' the teams are tied to another validated concours.
Option Compare Text
Option Strict Off
Option Explicit On

Imports MetaM

Friend Module mdlBoulesTerrains
    ''' <summary>
    ''' Module name passed to ErrEmpile and ErrAffiche so that logged errors name their source.
    ''' </summary>
    Private Const NOM_MODULE As String = "mdlBoulesTerrains"

    '+ Déclaration des Variables
    Friend gtConcours As Dictionary(Of Integer, T_Concours)

    ''' <summary>
    ''' Refreshes tTerrains of the concours from CONTER. bTerrains becomes True only when exactly
    ''' one CONTER row matches the concours; with zero or several rows it is False and the other
    ''' fields keep their previous values. Callers test bTerrains before using any other field. The
    ''' gtConcours entry for DGTree and its tTerrains object must already exist, since every routine
    ''' here indexes them directly; otherwise the exception is caught and logged by ErrEmpile.
    ''' </summary>
    Friend Sub LoadTerrains(ByVal DGTree As Integer)

        Try
            With gtConcours(DGTree).tTerrains
                .bTerrains = (db_SelectCount(DGTree, "CONTER where ID_CONCOURS=" & gtConcours(DGTree).sID) = 1)

                If .bTerrains Then
                    Dim sSQL As String
                    Dim bvaResults() As String

                    sSQL = "select ID_PIST,RAPPROCH," _
                          & "NBFINA,NBDEMI,ESPAQUAR,ESPAHUIT,ESPAQUAL from CONTER where ID_CONCOURS=" & gtConcours(DGTree).sID

                    ' The indexes read below follow the order of the select list, from ID_PIST at
                    ' 0 to ESPAQUAL at 6.
                    db_Select(DGTree, sSQL, bvaResults)

                    .sIDPistes = bvaResults(0)
                    ' CInt throws on a null or non-numeric column; the Catch logs it, bTerrains
                    ' already reads True, and the fields not yet assigned keep their old values.
                    .iSeRapprocherDu = CInt(bvaResults(1))
                    .iNbreTerrFinale = CInt(bvaResults(2))
                    .iNbreTerrDemis = CInt(bvaResults(3))
                    .iEspacerQuart = CInt(bvaResults(4))
                    .iEspacerHuit = CInt(bvaResults(5))
                    .iEspacerQualif = CInt(bvaResults(6))
                    ' sIDPistes is stored after passing through db_FormatID, so later queries
                    ' splice it straight into ID_PIST={...}.
                    .sIDPistes = db_FormatID(.sIDPistes)
                End If
            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "LoadTerrains", ex)
        End Try

    End Sub

    ''' <summary>
    ''' With bChoixTerrain set, the FTERRA02 dialog is shown modally, owned by the window of DGTree,
    ''' and is disposed in Finally whether ShowDialog succeeds or throws; otherwise FTERRA04 is
    ''' pushed through EmpileFenetre in consultation mode.
    ''' </summary>
    Friend Sub TerrainAfficher(ByVal DGTree As Integer, ByVal bChoixTerrain As Boolean)
        If bChoixTerrain Then
            Dim fFenete As FTERRA02 = New FTERRA02(DGTree)

            Try
                fFenete.ShowDialog(fDescG(DGTree).Frm)
            Catch ex As Exception
                ErrEmpile(NOM_MODULE, "TerrainAfficher(" & bChoixTerrain.ToString & ")", ex)
            Finally
                fFenete.Dispose()
                fFenete = Nothing
            End Try
        Else
            EmpileFenetre(DGTree, "FTERRA04", E_Mode.MODE_CONSULTATION, 1.ToString, "select '1' from MINGEN", "ID='1'", True)
        End If
    End Sub

    ''' <summary>
    ''' Puts a suggested terrain number, or a range such as "12-14", into ErrMsg.ValueBox; for
    ''' FBOULE01 the value goes to W_SetPassData instead. A free terrain is a TERRAI row with
    ''' RSRV='N' and both ID_MATC and ID_CONCOURS null. When nothing fits, or the concours has no
    ''' terrain settings, the box is hidden and the value cleared, so TerrainValider then sees Val
    ''' &lt;= 0 and accepts without checking. TerrainValider also calls this after rejecting an
    ''' entry.
    ''' </summary>
    Friend Sub TerrainProposer(ByVal DGTree As Integer)

        Dim sCodeOuti As String
        Try
            ' The box is shown up front; each branch that finds nothing turns it off again, and so
            ' does the Catch.
            ErrMsg.BoxVisi = True

            sCodeOuti = fDescG(DGTree).CodeOuti

            ' A window opened from FTERRA04 with a Tag such as "CREER_MATCHS_FBOULE04" is handled
            ' as the window it names: Substring(13) drops the 13-character prefix "CREER_MATCHS_"
            ' and leaves "FBOULE04". Option Compare Text makes both = and Like ignore case here.
            If sCodeOuti = "FTERRA04" AndAlso (fDescG(DGTree).Tag Like "CREER_MATCHS_F*") Then
                sCodeOuti = (fDescG(DGTree).Tag).Substring(13)
            End If

            Select Case sCodeOuti
                Case "FBOULE01"
                    W_SetPassData(TerrainProposerSimple(DGTree))

                Case "FBOULE04"
                    Dim sSQL As String

                    ' Settings are reloaded from CONTER on each call, so a proposal follows the
                    ' current configuration.
                    LoadTerrains(DGTree)

                    If Not (gtConcours(DGTree).tTerrains.bTerrains) Then
                        ErrMsg.BoxVisi = False
                        ErrMsg.ValueBox = ""
                    Else
                        Dim bProposer As Boolean

                        ' ErrMsg.Tag holds the stage tag set by GestionTerrain. F1 and F2 use the
                        ' simple search when iNbreTerrFinale or iNbreTerrDemis is 1, F4 and F8
                        ' when iEspacerQuart or iEspacerHuit is 0, and any other tag always uses
                        ' it.
                        Select Case ErrMsg.Tag
                            Case "F1"
                                bProposer = (gtConcours(DGTree).tTerrains.iNbreTerrFinale = 1)
                            Case "F2"
                                bProposer = (gtConcours(DGTree).tTerrains.iNbreTerrDemis = 1)
                            Case "F4"
                                bProposer = (gtConcours(DGTree).tTerrains.iEspacerQuart = 0)
                            Case "F8"
                                bProposer = (gtConcours(DGTree).tTerrains.iEspacerHuit = 0)
                            Case Else
                                bProposer = True
                        End Select
                        If bProposer Then
                            sSQL = TerrainProposerSimple(DGTree)
                        End If

                        ' The four blocks below run only when the simple search was skipped, each
                        ' for its own tag, so at most one applies. For F1 with iNbreTerrFinale =
                        ' 3, TerrainProposer12 returns a block such as "12-14".
                        If Not bProposer AndAlso ErrMsg.Tag = "F1" Then
                            bProposer = True
                            sSQL = TerrainProposer12(DGTree, gtConcours(DGTree).tTerrains.iNbreTerrFinale)
                        End If

                        If Not bProposer AndAlso ErrMsg.Tag = "F2" Then
                            bProposer = True
                            sSQL = TerrainProposer12(DGTree, gtConcours(DGTree).tTerrains.iNbreTerrDemis)
                        End If

                        If Not bProposer AndAlso ErrMsg.Tag = "F4" Then
                            bProposer = True
                            sSQL = TerrainProposer48(DGTree, "4", gtConcours(DGTree).tTerrains.iEspacerQuart.ToString)
                        End If

                        If Not bProposer AndAlso ErrMsg.Tag = "F8" Then
                            bProposer = True
                            sSQL = TerrainProposer48(DGTree, "8", gtConcours(DGTree).tTerrains.iEspacerHuit.ToString)
                        End If

                        ' Val reads only the leading number, so the range "12-14" counts as 12 and
                        ' passes; an empty result gives 0 and leads to message 131.
                        If Val(sSQL) > 0 Then
                            ErrMsg.ValueBox = sSQL
                        Else
                            ErrBox(ErrApp(131), E_IconErreur.ICON_EXCLAMATION)
                            ErrMsg.BoxVisi = False
                            ErrMsg.ValueBox = ""
                        End If
                    End If
                Case "FBOULE03"
                    Dim sSQL As String
                    ' Here ErrMsg.Tag is a POULES ID. TERR1 and TERR2 are joined into a list such
                    ' as "7,9", or just "7" when TERR2 is null.
                    sSQL = "select TERR1 & iif(TERR2 is null,'',',' & TERR2) from POULES where ID=" & ErrMsg.Tag
                    sSQL = db_Select(DGTree, sSQL)

                    ' The 0 written before {0} keeps the IN list valid when the lookup came back
                    ' empty ("in (0)"), and with "7,9" it gives "in (07,9)", which still reads as
                    ' 7 and 9. Only RSRV='P' terrains of the pool's concours and piste with no
                    ' match yet are offered, lowest NUME first.
                    sSQL = String.Format("select T.NUME from TERRAI T,CONTER C,POULES P" _
                            & vbCrLf & "                        where T.RSRV='P' and T.ID_MATC is null and T.ID_CONCOURS=P.ID_CONCOURS" _
                            & vbCrLf & "                        and T.NUME in (0{0}) and T.ID_PIST=C.ID_PIST and C.ID_CONCOURS=P.ID_CONCOURS" _
                            & vbCrLf & "                        and P.ID={1} order by T.NUME", sSQL, db_FormatID(ErrMsg.Tag))
                    sSQL = db_Select(DGTree, sSQL)
                    If Val(sSQL) > 0 Then
                        ErrMsg.ValueBox = sSQL
                    Else
                        ' On failure the pool's own NUME is fetched only to fill message 132.
                        sSQL = db_Select(DGTree, "select NUME from POULES where ID=" & ErrMsg.Tag)
                        ErrBox(ErrApp(132, sSQL), E_IconErreur.ICON_EXCLAMATION)
                        ErrMsg.BoxVisi = False
                        ErrMsg.ValueBox = ""
                    End If
                Case "FBOULE08", "FBOULE15", "FBOULE10"
                    Dim sSQL As String

                    LoadTerrains(DGTree)

                    If Not (gtConcours(DGTree).tTerrains.bTerrains) Then
                        ErrMsg.BoxVisi = False
                        ErrMsg.ValueBox = ""
                    Else

                        ' First step: the highest terrain this concours already holds on its piste
                        ' with RSRV='N'.
                        sSQL = "select max(NUME) from TERRAI" _
                                & vbCrLf & "                        where ID_PIST={0}" _
                                & vbCrLf & "                        and ID_CONCOURS={1}" _
                                & vbCrLf & "                        and RSRV='N'"
                        sSQL = String.Format(sSQL, gtConcours(DGTree).tTerrains.sIDPistes, gtConcours(DGTree).sID)
                        sSQL = db_Select(DGTree, sSQL)

                        ' Under Option Strict Off the Double from Val converts to Boolean, so any
                        ' non-zero number is True. Example: highest held terrain 12 with
                        ' iEspacerQualif 2 asks for the first free NUME above 14.
                        If Val(sSQL) Then
                            sSQL = String.Format("select min(NUME) from TERRAI" _
                                 & vbCrLf & "                           where RSRV='N' and ID_MATC is null and ID_CONCOURS is null" _
                                 & vbCrLf & "                           and NUME>{0}+{1}" _
                                 & vbCrLf & "                           and ID_PIST={2}", sSQL, gtConcours(DGTree).tTerrains.iEspacerQualif, gtConcours(DGTree).tTerrains.sIDPistes)
                            sSQL = db_Select(DGTree, sSQL)
                        End If

                        ' No room above the held terrains: take the lowest held one and look for
                        ' the highest free NUME below it by the same margin, e.g. lowest 20 with
                        ' margin 2 looks under 18.
                        If Val(sSQL) = 0 Then
                            sSQL = "select min(NUME) from TERRAI" _
                                 & vbCrLf & "                           where ID_PIST={0}" _
                                 & vbCrLf & "                           and ID_CONCOURS={1}" _
                                 & vbCrLf & "                           and RSRV='N'"
                            sSQL = String.Format(sSQL, gtConcours(DGTree).tTerrains.sIDPistes, gtConcours(DGTree).sID)
                            sSQL = db_Select(DGTree, sSQL)

                            If Val(sSQL) Then
                                sSQL = String.Format("select max(NUME) from TERRAI" _
                                     & vbCrLf & "                              where RSRV='N' and ID_MATC is null and ID_CONCOURS is null" _
                                     & vbCrLf & "                              and NUME<{0}-{1}" _
                                     & vbCrLf & "                              and ID_PIST={2}", sSQL, gtConcours(DGTree).tTerrains.iEspacerQualif, gtConcours(DGTree).tTerrains.sIDPistes)
                                sSQL = db_Select(DGTree, sSQL)
                            End If
                        End If

                        ' The concours holds nothing yet, or there was no room on either side:
                        ' fall back to the nearest free terrain from iSeRapprocherDu upward, then
                        ' to the highest free one below it.
                        If Val(sSQL) = 0 Then
                            sSQL = "select min(NUME) from TERRAI" _
                                 & vbCrLf & "                           where RSRV='N' and ID_MATC is null and ID_CONCOURS is null" _
                                 & vbCrLf & "                           and NUME>={0}" _
                                 & vbCrLf & "                           and ID_PIST={1}"
                            sSQL = String.Format(sSQL, gtConcours(DGTree).tTerrains.iSeRapprocherDu, gtConcours(DGTree).tTerrains.sIDPistes)
                            sSQL = db_Select(DGTree, sSQL)

                            If Val(sSQL) <= 0 Then
                                sSQL = "select max(NUME) from TERRAI" _
                                     & vbCrLf & "                              where RSRV='N' and ID_MATC is null and ID_CONCOURS is null" _
                                     & vbCrLf & "                              and NUME<{0}" _
                                     & vbCrLf & "                              and ID_PIST={1}"
                                sSQL = String.Format(sSQL, gtConcours(DGTree).tTerrains.iSeRapprocherDu, gtConcours(DGTree).tTerrains.sIDPistes)
                                sSQL = db_Select(DGTree, sSQL)
                            End If
                        End If

                        ' Same outcome test as in the FBOULE04 branch.
                        If Val(sSQL) > 0 Then
                            ErrMsg.ValueBox = sSQL
                        Else
                            ErrBox(ErrApp(131), E_IconErreur.ICON_EXCLAMATION)
                            ErrMsg.BoxVisi = False
                            ErrMsg.ValueBox = ""
                        End If
                    End If
            End Select

        Catch ex As Exception
            ' Hiding the box on any exception keeps a half-computed suggestion from being shown.
            ErrMsg.BoxVisi = False
            ErrEmpile(NOM_MODULE, "TerrainProposer", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Finds a free terrain near the concours' start point iSeRapprocherDu without entering the
    ''' zone of the next concours on the same piste. The bound is the smallest RAPPROCH in CONTER
    ''' above ours, or 5000 when there is none. Example: our RAPPROCH 10 and the next one 30 search
    ''' 10..29 first, then the highest free NUME at or below 10, and last the lowest free NUME from
    ''' 10 up, which can only lie past 29. The result may be empty.
    ''' </summary>
    Private Function TerrainProposerSimple(ByVal DGTree As Integer) As String
        Dim sSQL As String

        sSQL = "select min(RAPPROCH) from CONTER where ID_PIST={0} and RAPPROCH>{1}"
        sSQL = String.Format(sSQL, gtConcours(DGTree).tTerrains.sIDPistes, gtConcours(DGTree).tTerrains.iSeRapprocherDu)
        sSQL = db_Select(DGTree, sSQL)

        ' An empty or null result gives Val 0; 5000 then serves as the upper bound of the first
        ' search.
        If Val(sSQL) = 0 Then sSQL = 5000.ToString

        sSQL = String.Format("select min(NUME) from TERRAI" _
            & vbCrLf & "               where RSRV='N' and ID_MATC is null and ID_CONCOURS is null" _
            & vbCrLf & "               and NUME between {0} and {1}-1 " _
            & vbCrLf & "               and ID_PIST={2}", gtConcours(DGTree).tTerrains.iSeRapprocherDu, sSQL, gtConcours(DGTree).tTerrains.sIDPistes)
        sSQL = db_Select(DGTree, sSQL)

        If Val(sSQL) = 0 Then
            sSQL = "select max(NUME) from TERRAI" _
                & vbCrLf & "                  where RSRV='N' and ID_MATC is null and ID_CONCOURS is null" _
                & vbCrLf & "                  and NUME<={0}" _
                & vbCrLf & "                  and ID_PIST={1}"
            sSQL = String.Format(sSQL, gtConcours(DGTree).tTerrains.iSeRapprocherDu, gtConcours(DGTree).tTerrains.sIDPistes)
            sSQL = db_Select(DGTree, sSQL)
        End If

        If Val(sSQL) = 0 Then
            sSQL = "select min(NUME) from TERRAI" _
                & vbCrLf & "                  where RSRV='N' and ID_MATC is null and ID_CONCOURS is null" _
                & vbCrLf & "                  and NUME>={0}" _
                & vbCrLf & "                  and ID_PIST={1}"
            sSQL = String.Format(sSQL, gtConcours(DGTree).tTerrains.iSeRapprocherDu, gtConcours(DGTree).tTerrains.sIDPistes)
            sSQL = db_Select(DGTree, sSQL)
        End If

        TerrainProposerSimple = sSQL

    End Function

    ''' <summary>
    ''' Looks for iNbTerr consecutive free terrain numbers and returns them as "first-last". For a
    ''' candidate T, the correlated count of rows with no concours and RSRV='N' on T's piste over
    ''' NUME T..T+iNbTerr-1 must equal iNbTerr, which relies on one row per NUME on a piste.
    ''' Example: iNbTerr 3 and iSeRapprocherDu 10 take the smallest T &gt;= 10 whose block T..T+2 is
    ''' all free; with T = 15 the result is "15-17".
    ''' </summary>
    Private Function TerrainProposer12(ByVal DGTree As Integer, ByVal iNbTerr As Integer) As String
        Dim sSQL As String

        sSQL = "select min(T.NUME) from TERRAI T where {0}" _
            & vbCrLf & "               = (select count(1) from TERRAI T2 where T2.NUME between T.NUME and T.NUME+{1}" _
            & vbCrLf & "                  and T2.ID_CONCOURS is null and T2.RSRV='N' and T2.ID_PIST=T.ID_PIST)" _
            & vbCrLf & "               and T.NUME>={2}" _
            & vbCrLf & "               and T.ID_PIST={3}"
        sSQL = String.Format(sSQL, iNbTerr, iNbTerr - 1, gtConcours(DGTree).tTerrains.iSeRapprocherDu, gtConcours(DGTree).tTerrains.sIDPistes)
        sSQL = db_Select(DGTree, sSQL)

        ' min or max over no rows is expected back as an empty string; the second query drops the
        ' lower bound and takes the highest qualifying block anywhere on the piste.
        If sSQL.Length = 0 Then
            sSQL = "select max(T.NUME) from TERRAI T where {0}" _
                & vbCrLf & "                 =(select count(1) from TERRAI T2 where T2.NUME between T.NUME and T.NUME+{1}" _
                & vbCrLf & "                   and T2.ID_CONCOURS is null and T2.RSRV='N' and T2.ID_PIST=T.ID_PIST)" _
                & vbCrLf & "                  and T.ID_PIST={2}"
            sSQL = String.Format(sSQL, iNbTerr, iNbTerr - 1, gtConcours(DGTree).tTerrains.sIDPistes)
            sSQL = db_Select(DGTree, sSQL)
        End If

        ' With no block at all it falls back to a single terrain from TerrainProposerSimple, so
        ' the result may be a plain number or empty.
        If sSQL.Length = 0 Then
            sSQL = TerrainProposerSimple(DGTree)
        Else
            ' The last number of the block is CInt(sSQL) + iNbTerr - 1, e.g. 15 + 3 - 1 = 17.
            sSQL = sSQL & "-" & (CInt(sSQL) + iNbTerr - 1).ToString
        End If

        TerrainProposer12 = sSQL

    End Function

    ''' <summary>
    ''' Places a terrain for stage sStad ("4" or "8") away from the terrains this concours' TYPE 'F'
    ''' matches of that stage already use, leaving sSpace numbers between. It tries above the
    ''' highest such terrain, then below the lowest, and falls back to TerrainProposerSimple.
    ''' Example: stage terrains 20..23 with sSpace 2 look for the first free NUME above 25, then the
    ''' highest free one under 18.
    ''' </summary>
    Private Function TerrainProposer48(ByVal DGTree As Integer, ByVal sStad As String, ByVal sSpace As String) As String
        Dim sSQL As String

        sSQL = "select max(T.NUME) from TERRAI T,MATCHS M" _
            & vbCrLf & "                   where M.ID=T.ID_MATC and T.ID_PIST={0}" _
            & vbCrLf & "                   and T.ID_CONCOURS=$ and M.ID_CONCOURS=$" _
            & vbCrLf & "                   and T.RSRV='N'" _
            & vbCrLf & "                   and M.TYPE='F' and M.STAD={1}"
        sSQL = String.Format(sSQL, gtConcours(DGTree).tTerrains.sIDPistes, sStad)
        sSQL = db_Select(DGTree, sSQL)

        ' No terrain in use yet at this stage skips straight to the next step.
        If Val(sSQL) Then
            sSQL = String.Format("select min(NUME) from TERRAI" _
                & vbCrLf & "                  where RSRV='N' and ID_MATC is null and ID_CONCOURS is null" _
                & vbCrLf & "                  and NUME>{0}+{1}" _
                & vbCrLf & "                  and ID_PIST={2}", sSQL, sSpace, gtConcours(DGTree).tTerrains.sIDPistes)
            sSQL = db_Select(DGTree, sSQL)
        End If

        If Val(sSQL) = 0 Then
            sSQL = "select min(T.NUME) from TERRAI T,MATCHS M" _
                & vbCrLf & "                  where M.ID=T.ID_MATC and T.ID_PIST={0}" _
                & vbCrLf & "                  and T.ID_CONCOURS=$ and M.ID_CONCOURS=$" _
                & vbCrLf & "                  and T.RSRV='N'" _
                & vbCrLf & "                  and M.TYPE='F' and M.STAD={1}"
            sSQL = String.Format(sSQL, gtConcours(DGTree).tTerrains.sIDPistes, sStad)
            sSQL = db_Select(DGTree, sSQL)

            If Val(sSQL) Then
                sSQL = String.Format("select max(NUME) from TERRAI" _
                    & vbCrLf & "                     where RSRV='N' and ID_MATC is null and ID_CONCOURS is null" _
                    & vbCrLf & "                     and NUME<{0}-{1}" _
                    & vbCrLf & "                     and ID_PIST={2}", sSQL, sSpace, gtConcours(DGTree).tTerrains.sIDPistes)
                sSQL = db_Select(DGTree, sSQL)
            End If
        End If

        TerrainProposer48 = sSQL

        ' The fallback is decided on the value being returned, so it runs only when both the
        ' upward and downward searches found nothing.
        If Val(TerrainProposer48) = 0 Then TerrainProposer48 = TerrainProposerSimple(DGTree)

    End Function

    ''' <summary>
    ''' Parses an entry "n" or "a-b" into iDebut and iFin; a single number sets both to it, and each
    ''' part is trimmed, so " 12 - 14 " gives 12 and 14. It returns False for non-integer text, for
    ''' more than one dash, and for a leading minus such as "-5", which splits into an empty part.
    ''' It does not check that a &lt;= b.
    ''' </summary>
    Private Function TerrainLireSaisie(ByVal sSaisie As String, ByRef iDebut As Integer, ByRef iFin As Integer) As Boolean
        Dim tParts() As String = sSaisie.Split("-"c)

        If tParts.Length = 1 Then
            If Not Integer.TryParse(tParts(0).Trim, iDebut) Then Return False
            iFin = iDebut
            Return True
        ElseIf tParts.Length = 2 Then
            Return Integer.TryParse(tParts(0).Trim, iDebut) AndAlso Integer.TryParse(tParts(1).Trim, iFin)
        End If

        Return False
    End Function

    ''' <summary>
    ''' Checks the entry in ErrMsg.ValueBox against TERRAI and reports the outcome in ErrMsg.Etat.
    ''' Without terrain settings, or with an entry whose Val is zero or negative, Etat is True and
    ''' nothing is checked. A rejected entry shows message 133 and calls TerrainProposer, which
    ''' replaces the value with a new suggestion while Etat stays False.
    ''' </summary>
    Friend Sub TerrainValider(ByVal DGTree As Integer)
        Dim sCodeOuti As String
        Dim sSQL As String
        Dim iDebut As Integer
        Dim iFin As Integer

        Try
            If Not (gtConcours(DGTree).tTerrains.bTerrains) Or Val(ErrMsg.ValueBox) <= 0 Then
                ErrMsg.Etat = True
                Exit Sub
            Else
                ErrMsg.Etat = False
            End If
            sCodeOuti = fDescG(DGTree).CodeOuti

            If sCodeOuti = "FTERRA04" AndAlso (fDescG(DGTree).Tag Like "CREER_MATCHS_F*") Then
                sCodeOuti = (fDescG(DGTree).Tag).Substring(13)
            End If

            Select Case sCodeOuti
                Case "FBOULE04", "FBOULE08", "FBOULE15", "FBOULE10", "FTERRA04"

                    If TerrainLireSaisie(ErrMsg.ValueBox, iDebut, iFin) Then
                        ' Like "#*-*#" (a digit first and last, a dash between) marks a range. The
                        ' count of free rows between the bounds must equal the range size:
                        ' -(iDebut-iFin)+1 for 12-14 is 3, and iif turns the comparison into 1 or
                        ' 0. A reversed range such as 14-12 counts no rows against an expected -1
                        ' and fails.
                        If (ErrMsg.ValueBox Like "#*-*#") Then
                            sSQL = "select iif(count(1)=(-({0}-{1}) + 1),1,0) from TERRAI" _
                                & vbCrLf & "                           where ID_CONCOURS is null and RSRV='N'" _
                                & vbCrLf & "                           and NUME between {0} and {1}"
                            sSQL = String.Format(sSQL, iDebut, iFin)
                        Else
                            ' For FTERRA04 a single number may also be a terrain already reserved
                            ' ('P') for a concours, which matches GestionTerrain not testing
                            ' ID_CONCOURS for that window.
                            If sCodeOuti = "FTERRA04" Then
                                sSQL = "select count(1) from TERRAI where ((ID_CONCOURS is null and RSRV='N') or (ID_CONCOURS is not null and RSRV='P'))"
                            Else
                                sSQL = "select count(1) from TERRAI where ID_CONCOURS is null and RSRV='N'"
                            End If
                            sSQL = sSQL & String.Format(" and NUME={0}", iDebut)
                        End If
                        ' Every variant is limited to the concours' piste.
                        sSQL = sSQL & String.Format(" and ID_PIST={0}", gtConcours(DGTree).tTerrains.sIDPistes)
                        sSQL = db_Select(DGTree, sSQL)
                    Else
                        sSQL = ""
                    End If

                    If Val(sSQL) > 0 Then
                        ErrMsg.Etat = True
                    Else
                        ErrBox(ErrApp(133, ErrMsg.ValueBox), E_IconErreur.ICON_EXCLAMATION)
                        TerrainProposer(DGTree)
                    End If
                ' Pool branch: only a single number is accepted, and it must be an unused RSRV='P'
                ' terrain of the pool's concours and piste, the same set TerrainProposer offers
                ' for FBOULE03.
                Case "FBOULE03"
                    sSQL = "select T.NUME from TERRAI T,CONTER C,POULES P" _
                            & vbCrLf & "                        where T.RSRV='P' and T.ID_MATC is null and T.ID_CONCOURS=P.ID_CONCOURS" _
                            & vbCrLf & "                        and T.NUME={0} and T.ID_PIST=C.ID_PIST and C.ID_CONCOURS=P.ID_CONCOURS" _
                            & vbCrLf & "                        and P.ID={1}"
                    If Not (ErrMsg.ValueBox Like "#*-*#") AndAlso TerrainLireSaisie(ErrMsg.ValueBox, iDebut, iFin) Then
                        sSQL = String.Format(sSQL, iDebut, db_FormatID(ErrMsg.Tag))
                        sSQL = db_Select(DGTree, sSQL)
                    Else
                        sSQL = ""
                    End If
                    If Val(sSQL) > 0 Then
                        ErrMsg.Etat = True
                    Else
                        ErrBox(ErrApp(133, ErrMsg.ValueBox), E_IconErreur.ICON_EXCLAMATION)
                        TerrainProposer(DGTree)
                    End If
            End Select

        Catch ex As Exception
            ErrMsg.BoxVisi = False
            ErrEmpile(NOM_MODULE, "TerrainValider", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the LETTRE rows of one match (sIDMatc), or of every match of the concours when the
    ''' window is FBOULE01, with their JOUNLI and EQUIPE rows, then frees terrains if bGestTerr is
    ''' set. If any of those rows leads through JOUNLI and EQUIPE to another validated concours
    ''' (VALI='O') that has RECUPERDPOUL='N', or where the team played a match, message 75 names
    ''' that concours, fDescG.Etat is set False and nothing is deleted.
    ''' </summary>
    Friend Sub DeleteMatchLettreTerrain(ByVal DGTree As Integer, ByVal sIDMatc As String, ByVal bGestTerr As Boolean)
        Dim sSQL As String
        Dim sIDLittr As String
        Dim sMessage As String

        Try
            If fDescG(DGTree).CodeOuti = "FBOULE01" Then
                ' sSQL is kept as subquery text and reused inside the IN lists below.
                sSQL = "select L.ID from LETTRE L,MATCHS M where L.ID_MATC=M.ID and M.ID_CONCOURS=" & gtConcours(DGTree).sID
            Else
                sSQL = "select ID from LETTRE where ID_MATC=" & sIDMatc
            End If

            sMessage = "select format(C.DATECONC,'{0}')&'<br>'&C.LIBL" _
                & vbCrLf & "                   from CONCOU C,EQUIPE E,JOUNLI J,LETTRE L where (" _
                & vbCrLf & "                     C.RECUPERDPOUL='N' or " _
                & vbCrLf & "                    (C.RECUPERDPOUL='O' and exists(select 1 from MATCHS M2 where (M2.ID_EQU1=E.ID or M2.ID_EQU2=E.ID) and M2.ID_CONCOURS=C.ID))" _
                & vbCrLf & "                   ) and C.ID<>{1} and C.VALI='O' and C.ID=E.ID_CONCOURS" _
                & vbCrLf & "                   and E.ID=J.ID_EQUI and J.ID=L.ID_JNLI and L.ID in ({2})"
            ' MASQUE_DATE is the format() pattern for the date shown, and C.ID<>{1} excludes the
            ' current concours.
            sMessage = String.Format(sMessage, MASQUE_DATE, gtConcours(DGTree).sID, sSQL)
            sMessage = db_Select(DGTree, sMessage)

            If sMessage.Length > 0 Then
                ErrBox(ErrApp(75, sMessage), E_IconErreur.ICON_EXCLAMATION)
                fDescG(DGTree).Etat = False
            Else
                Dim bvaResuLINC(,) As String

                ' JOUNLI and EQUIPE IDs are read before LETTRE is deleted, because this lookup
                ' goes through LETTRE.
                sMessage = "select ID,ID_EQUI from JOUNLI where ID in (select L.ID_JNLI from LETTRE L where L.ID in (" & sSQL & "))"
                If db_Select(DGTree, sMessage, bvaResuLINC) > 0 Then
                    sMessage = String.Format("delete from LETTRE where ID in ({0})", sSQL)
                    db_Exec(DGTree, sMessage)

                    ' bvaResuLINC is indexed (column, row): column 0 holds JOUNLI.ID, column 1
                    ' holds ID_EQUI, and GetUpperBound(1) is the last row. The loops build the
                    ' comma lists for the IN clauses.
                    sSQL = db_FormatID(bvaResuLINC(0, 0))
                    For iInd1 As Integer = 1 To bvaResuLINC.GetUpperBound(1)
                        sSQL = sSQL & "," & db_FormatID(bvaResuLINC(0, iInd1))
                    Next
                    ' Deletes run LETTRE, then JOUNLI, then EQUIPE, each after the rows that point
                    ' to it through ID_JNLI or ID_EQUI are gone.
                    sMessage = String.Format("delete from JOUNLI where ID in ({0})", sSQL)
                    db_Exec(DGTree, sMessage)

                    sSQL = db_FormatID(bvaResuLINC(1, 0))
                    For iInd1 As Integer = 1 To bvaResuLINC.GetUpperBound(1)
                        sSQL = sSQL & "," & db_FormatID(bvaResuLINC(1, iInd1))
                    Next
                    sMessage = String.Format("delete from EQUIPE where ID in ({0})", sSQL)
                    db_Exec(DGTree, sMessage)
                End If

                ' Terrain release depends on the window: FBOULE03 frees the match but keeps
                ' ID_CONCOURS on RSRV='P' rows so they stay reserved; FBOULE01 frees every terrain
                ' of the concours and resets RSRV to 'N'; other windows free only the match's
                ' RSRV='N' rows.
                If bGestTerr Then
                    Select Case fDescG(DGTree).CodeOuti
                        Case "FBOULE03"
                            sSQL = "update TERRAI set ID_MATC=null,ID_CONCOURS=iif(RSRV='P',ID_CONCOURS,null) where ID_MATC={0} and ID_CONCOURS={1}"
                            sSQL = String.Format(sSQL, sIDMatc, gtConcours(DGTree).sID)
                        Case "FBOULE01"
                            sSQL = "update TERRAI set ID_CONCOURS=null,ID_MATC=null,RSRV='N' where ID_CONCOURS=" & gtConcours(DGTree).sID
                        Case Else
                            sSQL = "update TERRAI set ID_CONCOURS=null,ID_MATC=null where RSRV='N' and ID_MATC={0} and ID_CONCOURS={1}"
                            sSQL = String.Format(sSQL, sIDMatc, gtConcours(DGTree).sID)
                    End Select

                    db_Exec(DGTree, sSQL)
                End If
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "DeleteMatchLettreTerrain", ex)
        End Try

    End Sub
    ''' <summary>
    ''' In mode 1 it opens the proposal: the box becomes a label, sID goes into ErrMsg.Tag, where
    ''' TerrainProposer reads it as a stage tag or a POULES ID, and a suggestion is made. In any
    ''' other mode it writes the chosen entry, giving the TERRAI rows this concours' ID and sID as
    ''' ID_MATC. Failures are shown with ErrAffiche rather than stacked.
    ''' </summary>
    Friend Sub GestionTerrain(ByVal DGTree As Integer, ByVal iMode As Integer, ByVal sID As String)
        Dim sSQL As String
        Dim iDebut As Integer
        Dim iFin As Integer

        Try
            If iMode = 1 Then
                If gtConcours(DGTree).tTerrains.bTerrains Then
                    ErrMsg.BoxVisi = True
                    ErrMsg.TypeCtl = cMetaM.TypeOfControl.cpmLabel
                    ErrMsg.Tag = sID
                    TerrainProposer(DGTree)
                Else
                    ErrMsg.BoxVisi = False
                End If
            Else
                ' The write happens only for a configured concours and an entry that parses;
                ' otherwise nothing changes and no message is given.
                If gtConcours(DGTree).tTerrains.bTerrains AndAlso Val(ErrMsg.ValueBox) > 0 AndAlso TerrainLireSaisie(ErrMsg.ValueBox, iDebut, iFin) Then

                    sSQL = String.Format("update TERRAI set ID_CONCOURS={0},ID_MATC={1}", gtConcours(DGTree).sID, sID)
                    ' A range takes only rows with no concours between the bounds, in line with
                    ' the range check in TerrainValider.
                    If ErrMsg.ValueBox Like "#*-*#" Then
                        sSQL = sSQL & String.Format(" where ID_CONCOURS is null and NUME between {0} and {1}", iDebut, iFin)
                    Else
                        Dim sCodeOuti As String
                        sCodeOuti = fDescG(DGTree).CodeOuti

                        If sCodeOuti = "FTERRA04" AndAlso (fDescG(DGTree).Tag Like "CREER_MATCHS_F*") Then
                            sCodeOuti = (fDescG(DGTree).Tag).Substring(13)
                        End If

                        ' FTERRA04 may assign a single terrain already held by a concours, such as
                        ' a 'P' reservation; other windows need ID_CONCOURS null.
                        If sCodeOuti = "FTERRA04" Then
                            sSQL = sSQL & String.Format(" where NUME={0}", iDebut)
                        Else
                            sSQL = sSQL & String.Format(" where ID_CONCOURS is null and NUME={0}", iDebut)
                        End If
                    End If
                    sSQL = sSQL & String.Format(" and ID_PIST={0}", gtConcours(DGTree).tTerrains.sIDPistes)

                    db_Exec(DGTree, sSQL)
                End If
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "GestionTerrain(" & iMode.ToString & ")", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Terrain settings of one concours, filled by LoadTerrains from one CONTER row; the other
    ''' fields are meaningful only while bTerrains is True.
    ''' </summary>
    Friend Class T_GestionTerrains
        Friend bTerrains As Boolean
        Friend sIDPistes As String
        Friend iSeRapprocherDu As Integer
        Friend iNbreTerrFinale As Integer
        Friend iNbreTerrDemis As Integer
        Friend iEspacerQuart As Integer
        Friend iEspacerHuit As Integer
        Friend iEspacerQualif As Integer
    End Class

    ''' <summary>
    ''' Per-concours data, stored in gtConcours under the DGTree key.
    ''' </summary>
    Friend Class T_Concours
        Friend sID As String
        Friend sLIBL As String
        Friend dDate As String
        Friend eType As E_TypeConcours
        Friend eGenr As E_GenrConcours
        Friend eCate As E_CateConcours
        Friend eClas As E_ClasConcours
        Friend bTerm As Boolean
        Friend bScor13 As Boolean
        Friend bScorToursFinaux As Boolean
        Friend iTiraAuto As Integer
        Friend bRecupEquipe As Boolean
        Friend iTourFinaPoul As Integer
        Friend iNumeOffiCadr As Integer
        Friend iNumeOffi1erTour As Integer
        Friend iNumeOffi2emeTour As Integer
        Friend iElimTourCadr As Integer
        Friend iBaseGroupe As Integer
        Friend tTerrains As T_GestionTerrains

        ''' <summary>
        ''' MemberwiseClone is shallow, so a clone shares the same tTerrains object and a
        ''' LoadTerrains on either one changes both.
        ''' </summary>
        Friend Function Clone() As T_Concours
            Return CType(Me.MemberwiseClone, T_Concours)
        End Function
    End Class

End Module
