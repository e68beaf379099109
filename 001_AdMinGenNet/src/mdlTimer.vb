''' <summary>
''' Un module regroupant les fonctions d'initialisation et de gestion des timers du MG
''' </summary>
Module mdlTimer

    Private Const NOM_MODULE As String = "mdlTimer"

    Private MG_Timers As Dictionary(Of Integer, Timers.Timer)
    Private ReadOnly MG_TimersLock As New Object()

    ''' <summary>
    ''' An existing id is returned as is and uElapse is then ignored. The timer is returned stopped,
    ''' and callers add the handler.
    ''' </summary>
    Public Function TimerInit(ByVal nIDEvent As Integer, ByVal uElapse As Double) As Timers.Timer
        SyncLock MG_TimersLock

        '' Initialiser le dictionnaire Timers
        If MG_Timers Is Nothing Then
            MG_Timers = New Dictionary(Of Integer, Timers.Timer)
        End If

        '' Construction et ajout dans Timers du nouveau Timer
        If Not MG_Timers.ContainsKey(nIDEvent) Then
            MG_Timers.Add(nIDEvent, New Timers.Timer() With {
                .AutoReset = True,
                .Interval = uElapse})
        End If

        Return MG_Timers(nIDEvent)
        End SyncLock

    End Function

    Public Sub TimerClose(nIDEvent As Integer)
        SyncLock MG_TimersLock

        If Not MG_Timers Is Nothing Then

            '' Supprimer le timer demandé
            If MG_Timers.ContainsKey(nIDEvent) Then
                TimerPause(nIDEvent)
                MG_Timers.Remove(nIDEvent)
            End If

            If MG_Timers.Count = 0 Then
                MG_Timers = Nothing
            End If

        End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' TimerInit must have run first: with no timer created, or all closed, MG_Timers is Nothing.
    ''' </summary>
    Public Sub TimerStart(nIDEvent As Integer)

        '' Démarrer un timer
        SyncLock MG_TimersLock
        If MG_Timers.ContainsKey(nIDEvent) Then
            MG_Timers(nIDEvent).Start()
        End If
        End SyncLock

    End Sub
    Public Sub TimerPause(nIDEvent As Integer)

        '' Suspendre un timer (pause)
        SyncLock MG_TimersLock
        If MG_Timers.ContainsKey(nIDEvent) Then
            MG_Timers(nIDEvent).Stop()
        End If
        End SyncLock

    End Sub

    Public Sub TimerMGStart()

        Try

            ' Minutes from the server's current time to 23:50. For example, 22:30 gives 80, and
            ' after 23:50 the value is negative.
            mdlStruct.InfoMG.MinutesAvantMinuit = CInt(Val(db_Select(0, "select datediff('n',format(now,'hh:nn'),format('23:50:00','hh:nn')) from DUAL")))

            '' Timer qui va faire avancer la date système à Minuit
            '60000 = 1 minute
            AddHandler TimerInit(1, 60000).Elapsed, AddressOf tmrDateSystMinuit
            TimerStart(1)

            '' Timer qui maintient le log
            '1200000 = 20 minutes
            AddHandler TimerInit(2, 1200000).Elapsed, AddressOf tmrActLog
            TimerStart(2)

        Catch e As Exception
            ErrEmpile(NOM_MODULE, "StartTimerMG", e)
        End Try
    End Sub

    ''' <summary>
    ''' Gestion du timer TMR_DATESYST_MINUIT
    ''' Récupération de la date système au foyer du serveur à minuit et mise à jour "en temps réel" de la variable DATESYST
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrDateSystMinuit(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)

        Try
            ' Elapsed is raised on pool threads. Pausing first stops a slow database call from
            ' overlapping the next tick, and Finally restarts the timer on every path.
            TimerPause(1)

            '' Minutes restantes à attendre = (dateadd('h',23,dateadd('n',50,now())))-now() où 23h50 >> = heure actuelle
            '' 12.04.2019 Traitement direct sur le serveur car Now() renvoie l'heure du serveur dans DBAdMin et l'heure du poste dans le MG
            '                          car il s'agit de deux instances JET

            If InfoMG.MinutesAvantMinuit > 0 Then
                InfoMG.MinutesAvantMinuit -= 1 ' On attend avec tempo d'une minute entre chaque relance ==> 23H50
                ' Every 20 ticks the count is re-read from the server, for example at 60, 40 and
                ' 20.
                If InfoMG.MinutesAvantMinuit Mod 20 = 0 Then
                    InfoMG.MinutesAvantMinuit = CInt(Val(db_Select(0, "select datediff('n',format(now,'hh:nn'),format('23:50:00','hh:nn')) from DUAL")))
                End If

            ElseIf Val(db_Select(0, "select datediff('d',Format('" & gdDateSyst & "','" & MASQUE_DATE & "'),Format(Day(Now) & '" & SEPARATEUR_DATE & "' & Month(Now) & '" & SEPARATEUR_DATE & "' &  Year(Now),'" & MASQUE_DATE & "')) from DUAL")) > 0 Then
                ' On attend avec tempo d'une minute entre chaque relance à mesure que  Minutes restantes à attendre (<1=Now() est toujours GT à Now()...
                ' On s'assure ici que l'on est bien sorti du traitement de la veille

                ' On a changé de jour, on Gère la bascule d'une journée
                ' La condition ne peut se produire qu'une seule fois à Minuit: Now()-DateSyst est supérieur à 0 (Jour d'écart entre les deux dates)

                InfoMG.MinutesAvantMinuit = CInt(Val(db_Select(0, "select datediff('n',format(now,'hh:nn'),format('23:50:00','hh:nn')) from DUAL"))) 'On réactualise le nb de minutes avant le lendemain Minuit
                ' The count was reset on the line above, for example 00:01 gives 1429. Once
                ' gdDateSyst holds today the day difference is 0, so the switch happens once per
                ' day.
                gdDateSyst = db_Select(0, "select Format(Format(Day(Now),'00') & '" & SEPARATEUR_DATE & "' & Format(Month(Now),'00') & '" & SEPARATEUR_DATE & "' &  Year(Now),'" & MASQUE_DATE & "') from DUAL")

            End If
        Catch e1 As Exception

            ' The timer must be removed before TimerInit, because TimerInit returns an existing id
            ' unchanged and a second handler would be added. Finally then starts the new timer.
            TimerClose(1)
            ErrAffiche(NOM_MODULE, "tmrDateSystMinuit", e1)
            '' relancement 
            AddHandler TimerInit(1, 60000).Elapsed, AddressOf tmrDateSystMinuit

        Finally
            TimerStart(1)
        End Try
    End Sub

    ''' <summary>
    ''' Mise à jour ACTLOG : Timer Connexion (Toutes les 20 minutes)
    ''' </summary>
    Private Sub tmrActLog(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)

        Try
            TimerPause(2)

            db_Exec(0, String.Format("update ACTLOG set DATECONNENCO={0} where ID={1} and ID_ACTR={2}",
                                db_Format(String.Format("{0} {1}:00", gdDateSyst, CDate(gdHeurSyst).ToShortTimeString)), User.LockID(0), User.ID))

        Catch ex As Exception

            TimerClose(2)
            '' Pas de message d'erreur pour la maintenance du log

            '' relancement 
            AddHandler TimerInit(2, 1200000).Elapsed, AddressOf tmrActLog

        Finally
            TimerStart(2)
        End Try

    End Sub

    ''' <summary>
    ''' Timer Test (paramétrage 999)
    ''' </summary>
    Private Sub tmrTest(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)

        Try
            ' MessageBox.Show blocks until closed, so pausing first keeps the one-second timer
            ' from opening more boxes meanwhile.
            TimerPause(999)
            MessageBox.Show(
                "Timer TMR_TEST fired !",
                "Test Timer",
                MessageBoxButtons.OK,
                MessageBoxIcon.Error)

        Catch e1 As Exception
            TimerClose(999)
            ErrAffiche(NOM_MODULE, "tmrTest", e1)
            ' Relancement
            AddHandler TimerInit(999, 1000).Elapsed, AddressOf tmrTest
        Finally
            TimerStart(999)
        End Try

    End Sub

End Module
