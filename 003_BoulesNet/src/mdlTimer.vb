' Keeps a registry of System.Timers.Timer objects keyed by an integer event ID, with one lock
' guarding every access. TimerInit creates a timer on first request and returns the same one
' afterwards. TimerMGStart seeds a minutes-before-23:50 countdown from the database, then starts
' timer 1 (every minute) and timer 2 (every 20 minutes). Each handler stops its own timer on entry
' and restarts it in Finally, so a slow tick never overlaps the next. On an exception the handler
' closes the timer and rebuilds it with its handler reattached before Finally restarts the new
' instance.
Imports System.Timers

Module mdlTimer
    Private Const NOM_MODULE As String = "mdlTimer"

    ''' <summary>
    ''' Created lazily by TimerInit and set back to Nothing by TimerClose once empty; TimerStart and
    ''' TimerPause read it without a null check, so TimerInit has to run first.
    ''' </summary>
    Private MG_Timers As Dictionary(Of Integer, System.Timers.Timer)
    Private ReadOnly MG_TimersLock As New Object

    ''' <summary>
    ''' When the ID already exists, uElapse is ignored and the existing timer comes back; a new
    ''' timer is returned stopped, and AutoReset keeps it firing until Stop.
    ''' </summary>
    Public Function TimerInit(ByVal nIDEvent As Integer, ByVal uElapse As Double) As System.Timers.Timer
        SyncLock MG_TimersLock
            If MG_Timers Is Nothing Then
                MG_Timers = New Dictionary(Of Integer, System.Timers.Timer)
            End If
            If Not MG_Timers.ContainsKey(nIDEvent) Then
                MG_Timers.Add(nIDEvent, New System.Timers.Timer() With {.AutoReset = True, .Interval = uElapse})
            End If
            Return MG_Timers(nIDEvent)
        End SyncLock
    End Function
    ''' <summary>
    ''' The removed timer is only stopped and dropped from the registry; a later TimerInit with the
    ''' same ID builds a fresh Timer, so handlers must be attached again.
    ''' </summary>
    Public Sub TimerClose(ByVal nIDEvent As Integer)
        SyncLock MG_TimersLock
            If Not MG_Timers Is Nothing Then
                If MG_Timers.ContainsKey(nIDEvent) Then
                    ' Safe to call while holding the lock because SyncLock is reentrant on the
                    ' same thread.
                    TimerPause(nIDEvent)
                    MG_Timers.Remove(nIDEvent)
                End If
                If MG_Timers.Count = 0 Then
                    MG_Timers = Nothing
                End If
            End If
        End SyncLock
    End Sub
    Public Sub TimerStart(ByVal nIDEvent As Integer)
        SyncLock MG_TimersLock
            If MG_Timers.ContainsKey(nIDEvent) Then
                MG_Timers(nIDEvent).Start()
            End If
        End SyncLock
    End Sub
    Public Sub TimerPause(ByVal nIDEvent As Integer)
        SyncLock MG_TimersLock
            If MG_Timers.ContainsKey(nIDEvent) Then
                MG_Timers(nIDEvent).Stop()
            End If
        End SyncLock
    End Sub

    Public Sub TimerMGStart()
        Try
            ' datediff in minutes from the current hh:nn to 23:50, worked out by the database; at
            ' 23:10 this gives 40. Val turns non-numeric text into 0.
            mdlStruct.InfoMG.MinutesAvantMinuit = CInt(Val(mdlDBTools.db_Select(0, "select datediff('n',format(now,'hh:nn'),format('23:50:00','hh:nn')) from DUAL")))
            'Avant minuit, 1 minute
            AddHandler TimerInit(1, 60000).Elapsed, AddressOf tmrDateSystMinuit
            TimerStart(1)
            'ActLog, 20 minutes
            AddHandler TimerInit(2, 1200000).Elapsed, AddressOf tmrActLog
            TimerStart(2)
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "StartTimerMG", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the minutes down, resyncing from the clock whenever the count reaches a multiple of
    ''' 20. Start at 45: five ticks later it is 40, and 40 Mod 20 = 0 triggers a fresh query. At
    ''' zero or below, each tick checks whether the calendar day has changed.
    ''' </summary>
    Private Sub tmrDateSystMinuit(ByVal source As Object, ByVal e As ElapsedEventArgs)
        Try
            ' Stopping first keeps a slow query from letting another Elapsed run in parallel, and
            ' the next interval counts from the end of this handler.
            TimerPause(1)
            If mdlStruct.InfoMG.MinutesAvantMinuit > 0 Then
                mdlStruct.InfoMG.MinutesAvantMinuit -= 1
                If (mdlStruct.InfoMG.MinutesAvantMinuit Mod 20) = 0 Then
                    'Vérifier le nombre de minute avant minuit, toutes les 20 minutes
                    mdlStruct.InfoMG.MinutesAvantMinuit = CInt(Val(mdlDBTools.db_Select(0, "select datediff('n',format(now,'hh:nn'),format('23:50:00','hh:nn')) from DUAL")))
                End If
            Else
                ' A positive day difference between the stored gdDateSyst and today, built with
                ' the configured separator and mask, means midnight has passed.
                If Val(mdlDBTools.db_Select(0, "select datediff('d',Format('" & mdlMiniGene.gdDateSyst & "','" & mdlConstantes.MASQUE_DATE & "'),Format(Day(Now) & '" & mdlConstantes.SEPARATEUR_DATE & "' & Month(Now) & '" & mdlConstantes.SEPARATEUR_DATE & "' &  Year(Now),'" & mdlConstantes.MASQUE_DATE & "')) from DUAL")) > 0 Then
                    'On vient de basculer sur une nouvelle journée
                    mdlStruct.InfoMG.MinutesAvantMinuit = CInt(Val(mdlDBTools.db_Select(0, "select datediff('n',format(now,'hh:nn'),format('23:50:00','hh:nn')) from DUAL")))

                    ' Day and month are zero-padded before MASQUE_DATE is applied.
                    mdlMiniGene.gdDateSyst = mdlDBTools.db_Select(0, "select Format(Format(Day(Now),'00') & '" & mdlConstantes.SEPARATEUR_DATE & "' & Format(Month(Now),'00') & '" & mdlConstantes.SEPARATEUR_DATE & "' &  Year(Now),'" & mdlConstantes.MASQUE_DATE & "') from DUAL")
                End If
            End If
        Catch ex As Exception
            ' Closing first makes TimerInit build a new timer, which the Finally block then
            ' starts.
            mdlTimer.TimerClose(1)
            mdlErreur.ErrAffiche(NOM_MODULE, "tmrDateSystMinuit", ex)
            AddHandler TimerInit(1, 60000).Elapsed, AddressOf tmrDateSystMinuit
        Finally
            TimerStart(1)
        End Try
    End Sub
    ''' <summary>
    ''' Every 20 minutes, updates the ACTLOG row matching the user's first lock ID and user ID.
    ''' </summary>
    Private Sub tmrActLog(ByVal source As Object, ByVal e As ElapsedEventArgs)
        Try
            TimerPause(2)
            ' Refreshes the session's activity time with seconds fixed at :00. The time part
            ' is written as 24-hour hours and minutes.
            mdlDBTools.db_Exec(0, String.Format("update ACTLOG set DATECONNENCO={0} where ID={1} and ID_ACTR={2}" _
                                    , mdlDBTools.db_Format(String.Format("{0} {1}:00", gdDateSyst, CDate(gdHeurSyst).ToString("HH:mm"))) _
                                    , mdlStruct.User.LockID(0) _
                                    , mdlStruct.User.ID))
        Catch ex As Exception
            mdlTimer.TimerClose(2)
            mdlErreur.ErrAffiche(NOM_MODULE, "tmrActLog", ex)
            AddHandler mdlTimer.TimerInit(2, 1200000).Elapsed, AddressOf tmrActLog

        Finally
            TimerStart(2)
        End Try
    End Sub

    ''' <summary>
    ''' Test handler for ID 999: the timer stays paused while the modal box is open, so messages do
    ''' not stack up.
    ''' </summary>
    Private Sub tmrTest(ByVal source As Object, ByVal e As ElapsedEventArgs)
        Try
            TimerPause(999)
            MessageBox.Show("Timer TMR_TEST fired !", "Test Timer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            mdlTimer.TimerClose(999)
            mdlErreur.ErrAffiche(NOM_MODULE, "tmrTest", ex)
            AddHandler TimerInit(999, 1000).Elapsed, AddressOf tmrTest
        Finally
            TimerStart(999)
        End Try
    End Sub
End Module
