' Watches running competitions that have time management enabled and reports matches still
' unscored one hour plus the competition margin after their start time. InitVar_Timer clears the
' shared flag mbTimrGestTempActf and calls TimrGestTempInit, which creates and starts the timer
' only when such a competition exists and closes it otherwise. ExitVar_Timer closes the timer on
' shutdown. Each tick of the timer runs TimrGestTemp, which queries overdue matches, builds one
' formatted message, marks the listed matches so later ticks skip them, and then shows the
' message.
Option Compare Text

Imports System.Timers

Friend Module mdlBoulesTimer

#Region "Constantes / Variables privées"
    Private Const NOM_MODULE As String = "mdlBoulesTimer"
    ''' <summary>
    ''' Key passed to TimerInit, TimerStart, TimerPause and TimerClose to identify this module's
    ''' timer.
    ''' </summary>
    Private Const TMR_GESTTEMP = 1000
    ''' <summary>
    ''' True while the timer exists, so it is created at most once and closed only when open.
    ''' </summary>
    Private mbTimrGestTempActf As Boolean
#End Region

#Region "Initialisation / Fermeture"
    Friend Sub InitVar_Timer()

        mbTimrGestTempActf = False

        Call TimrGestTempInit()

    End Sub

    ''' <summary>
    ''' Closes the timer only if it is running, then clears the flag so a later TimrGestTempInit can
    ''' recreate it.
    ''' </summary>
    Friend Sub ExitVar_Timer()

        If mbTimrGestTempActf Then
            Call TimerClose(TMR_GESTTEMP)
            mbTimrGestTempActf = False
        End If

    End Sub
#End Region

#Region "TimrGestTempInit"
    ''' <summary>
    ''' Can be called again at any time to match the timer to the current data: it starts the timer
    ''' when a qualifying competition appears and stops it when none remain.
    ''' </summary>
    Friend Sub TimrGestTempInit()

        'INIT DE LA GESTION DU TEMPS
        Try
            ' Counts validated, unfinished competitions with GESTTEMP above zero, excluding the
            ' 'GROUPES' type, using the same filter as the tick query.
            If db_SelectCount(0, "CONCOU C,NOMENC N where N.NOME<>'GROUPES' and N.ID=C.ID_TYPE and C.VALI='O' and C.TERM='N' and C.GESTTEMP>0") > 0 Then
                If mbTimrGestTempActf = False Then
                    ' Creates the timer with 60000 and wires Elapsed to TimrGestTemp; the flag
                    ' check above prevents a second handler being attached.
                    AddHandler TimerInit(TMR_GESTTEMP, 60000).Elapsed, AddressOf TimrGestTemp
                    Call TimerStart(TMR_GESTTEMP)
                    mbTimrGestTempActf = True
                End If
            Else
                If mbTimrGestTempActf = True Then
                    Call TimerClose(TMR_GESTTEMP)
                    mbTimrGestTempActf = False
                End If
            End If
        Catch ex As Exception
            ' On any failure the timer is closed and the flag reset, so timer and flag stay
            ' consistent before the error is recorded.
            If mbTimrGestTempActf Then Call TimerClose(TMR_GESTTEMP)
            mbTimrGestTempActf = False
            Call ErrEmpile(NOM_MODULE, "TimrGestTempInit", ex)
        End Try

    End Sub
#End Region

#Region "TimrGestTemp"
    Private Sub TimrGestTemp(ByVal source As Object, ByVal e As ElapsedEventArgs)

        Dim T(,) As String
        Dim lNbMatc As Integer
        Dim sSql As String

        Try
            ' In design mode the timer is paused so ticks cannot overlap while this one runs;
            ' Finally starts it again.
            If InfoMG.InDesign Then Call TimerPause(TMR_GESTTEMP)

            ' Overdue means at least 60+GESTTEMPMARG minutes since M.HEUR; with a margin of 10, a
            ' 14:00 match qualifies from 15:10. For type F, only stages at or above C.GESTTEMP
            ' qualify, so with GESTTEMP 4 stages 4 and 8 qualify but 2 does not. The union adds
            ' one row per POULES competition for first-round pool matches, carrying the earliest
            ' start time.
            sSql = "select C.ID,C.LIBL,(select min(T2.NUME) from TERRAI T2 where T2.ID_MATC=M.ID) as TERR
                     ,M.TYPE,M.STAD,format(M.HEUR,'hh:nn') as HEURMATC,format(now(),'hh:nn') as HEURSYST
                     ,E.CHEFEQUI,E2.CHEFEQUI,M.ID,N.NOME
                from NOMENC N,EQUIPE E,EQUIPE E2,CONCOU C,MATCHS M
               where E.ID=M.ID_EQU1 and E2.ID=M.ID_EQU2
                 and N.NOME<>'GROUPES' and N.ID=C.ID_TYPE
                 and C.VALI='O' and C.TERM='N' and C.GESTTEMP>0 and C.ID=M.ID_CONCOURS
                 and M.GESTTEMPANNO='N' and M.SCOR1 is null and M.SCOR2 is null
                 and ((M.TYPE='F' and M.STAD>=C.GESTTEMP) or (M.TYPE='P' and M.STAD>=2) or (M.TYPE not in ('F','P')))
                 and datediff('n',M.HEUR,now())>=60+GESTTEMPMARG
               union
               select C.ID,c.LIBL,NULL,'P',1
                     ,min(format(M.HEUR,'hh:nn')) as HEURMATC,format(now(),'hh:nn') as HEURSYST
                     ,NULL,NULL,NULL,NULL
                from NOMENC N,CONCOU C,MATCHS M
               where N.NOME='POULES' and N.ID=C.ID_TYPE
                 and C.VALI='O' and C.TERM='N' and C.GESTTEMP>0 and C.ID=M.ID_CONCOURS
                 and M.GESTTEMPANNO='N' and M.SCOR1 is null and M.SCOR2 is null
                 and M.TYPE='P' and M.STAD=1
                 and datediff('n',m.heur,now())>=60+GESTTEMPMARG
               group by C.ID,c.LIBL
               order by 1,4,5,10"

            ' T is indexed (column, row); the columns follow the select list, so T(9) is the match
            ' ID.
            lNbMatc = db_Select(0, sSql, T)

            If lNbMatc > 0 Then

                Dim tmpCONCOU As String = ""
                ' The check time shown comes from the first row only.
                Dim sMsg As String = String.Format("<c=GREEN><b>{0} <b>{1}</b></c><br><br>", Trad("GESTION DU TEMPS = 1 HEURE + 2 MENES</b><br>Heure de vérification :"), T(6, 0))

                For lI As Integer = 0 To (lNbMatc - 1)

                    ' A competition title is written only when the ID changes, which relies on the
                    ' query ordering rows by competition ID first.
                    If tmpCONCOU <> T(0, lI) Then
                        tmpCONCOU = T(0, lI)
                        sMsg &= String.Format("<b><u>{0}</u></b><br>", T(1, lI))
                    End If

                    ' The pitch line is skipped when column 2 is not a positive number, as in the
                    ' union rows.
                    If Val(T(2, lI)) > 0 Then
                        sMsg &= String.Format("{0} <b>{1}</b><br>", Trad("Terrain n°"), T(2, lI))
                    End If

                    sMsg &= String.Format("{0} <b>{1}</b><br>", Trad("Heure de début du match :"), T(5, lI))

                    sMsg &= "Type : <b>"

                    Dim bMsgPoul As Boolean = False

                    Select Case T(3, lI)

                        Case "D", "E", "S"
                            If T(4, lI) = "1" Then
                                sMsg &= Trad("1er tour")
                            Else
                                sMsg &= Trad("[X]ème tour").Replace("[X]", T(4, lI))
                            End If

                            If T(3, lI) = "E" Then
                                sMsg &= " " & Trad("du groupe élargi")
                            ElseIf T(3, lI) = "S" Then
                                sMsg &= " " & Trad("du système suisse")
                            End If

                        Case "C"
                            sMsg &= Trad("Cadrages")

                        Case "P"
                            Select Case T(4, lI)
                                Case "1"
                                    bMsgPoul = True
                                    sMsg &= Trad("1er tour de poule")
                                Case "2"
                                    sMsg &= Trad("2ème tour de poule")
                                Case "3"
                                    sMsg &= Trad("Barrage")
                            End Select

                        ' Other types use the stage as a round size: 1 final, 2 semi-final, 4
                        ' quarter-final, and 8 or more gives "8ème de finale" for 8. Stage 3 adds
                        ' no text.
                        Case Else
                            Select Case Val(T(4, lI))
                                Case 1
                                    sMsg &= Trad("finale")
                                Case 2
                                    sMsg &= Trad("demi-finale")
                                Case 4
                                    sMsg &= Trad("quart de finale")
                                Case Is >= 8
                                    sMsg &= Trad("[X]ème de finale").Replace("[X]", T(4, lI))
                            End Select

                    End Select

                    sMsg &= "</b>" & vbCrLf

                    ' A first pool round row has no teams, so a general notice replaces the
                    ' team-versus-team line.
                    If bMsgPoul Then
                        sMsg &= String.Format("<c=BLUE>{0}</c><br><br>", Trad("Les 1ers matchs de poules de ce concours ont débuté il y a plus d'1 heure."))
                    Else
                        sMsg &= String.Format("<c=BLUE><b>{0} {1} {2}</b></c><br><br>", T(7, lI), Trad("contre"), T(8, lI))
                    End If

                    ' Matches are flagged GESTTEMPANNO='O' so that later ticks do not report them
                    ' again. For a pool row, every stage-1 pool match of the competition is
                    ' flagged together.
                    If bMsgPoul Then
                        Call db_Exec(0, "update MATCHS set GESTTEMPANNO='O' where STAD=1 and TYPE='P' and ID_CONCOURS=" & db_FormatID(tmpCONCOU))
                    Else
                        Call db_Exec(0, "update MATCHS set GESTTEMPANNO='O' where ID=" & db_FormatID(T(9, lI)))
                    End If

                Next

                ' All overdue matches are shown together in one box.
                Call ErrBox(sMsg, E_IconErreur.ICON_INFORMATION)

            End If

        Catch ex As Exception
            Call ErrAffiche(NOM_MODULE, "TimrGestTemp", ex)
        Finally
            If InfoMG.InDesign Then Call TimerStart(TMR_GESTTEMP)
        End Try

    End Sub
#End Region

End Module
