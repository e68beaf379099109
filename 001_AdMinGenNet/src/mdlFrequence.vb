' Computes the next occurrence date, as a string, of a recurring frequency that is identified by a
' number and read from the FREQNC table. The public W_GetNextDate overloads go from a reference
' string, or from gdDateSyst, to a Date, and then to one query whose CODEPERI column picks a
' private calculator for daily, weekly, monthly, every-X-months or yearly periods. CODEJOUR and
' CODEMOIS are passed to that calculator as day and month parameters. W_GetEndOfMonth and
' W_IsEndOfMonth are shared by the calculators to clamp days to the month's length and to detect a
' reference date that already sits on a month end. Frequency 99, an unknown period and any
' exception all return MAX_DATE; errors are logged through XDA_Log when InfoMG.XDA.Mode is set and
' pushed with mdlErreur.ErrEmpile otherwise.
Option Compare Text
Option Explicit On
Option Strict On

Module mdlFrequence

    ''' <summary>
    ''' Source name recorded in every ErrEmpile entry from this module.
    ''' </summary>
    Private Const NOM_MODULE As String = "mdlFrequence"


    '****************************************************************************************************
    '  Nom de la Fonction : W_GetEndOfMonth  
    '****************************************************************************************************
    '  Description        : Obternt le jour de fin de mois (28,29,30 ou 31)
    '  Paramètres         : iJour  : Jour Entier (1 à 31)
    '                     : iMois  : Mois Entier (1 à 12)
    '                     : iAnne  : Année Entier (4 Chiffres)
    '                     : Retour : Entier (Jour de fin du mois)
    '****************************************************************************************************
    Private Function W_GetEndOfMonth(ByVal iJour As Integer, ByVal iMois As Integer, ByVal iAnne As Integer) As Integer
        ' Clamps a wanted day to the month's length, for example (31, 4, y) gives 30 and (30, 2,
        ' 2023) gives 28; any day valid for its month comes back unchanged.
        If iMois = 2 Then
            If iJour <= 28 Then
                W_GetEndOfMonth = iJour
                Exit Function
            End If
            ' Days 29 to 31 in February collapse to the last day, so (29, 2, 2024) stays 29 but
            ' (29, 2, 2023) becomes 28.
            W_GetEndOfMonth = If(Date.IsLeapYear(iAnne), 29, 28)
            Exit Function
        ElseIf iJour = 31 Then
            Select Case iMois
                Case 4, 6, 9, 11
                    W_GetEndOfMonth = 30
                    Exit Function
            End Select
        End If
        W_GetEndOfMonth = iJour
    End Function


    '****************************************************************************************************
    '  Nom de la Fonction : W_IsEndOfMonth  
    '****************************************************************************************************
    '  Description        : Test si le jour est le dernier du mois (28,29,30 ou 31)
    '  Paramètres         : iJour  : Jour Entier (1 à 31)
    '                     : iMois  : Mois Entier (1 à 12)
    '                     : iAnne  : Année Entier (4 Chiffres)
    '                     : Retour : VRAI si fin de mois
    '****************************************************************************************************
    Private Function W_IsEndOfMonth(ByVal iJour As Integer, ByVal iMois As Integer, ByVal iAnne As Integer) As Boolean
        ' Days below 28 can never be a month end, so the month test is skipped.
        If iJour >= 28 Then
            Select Case iMois
                Case 2
                    ' February's last day depends on the year: 28 in 2023, 29 in 2024.
                    W_IsEndOfMonth = If(Date.IsLeapYear(iAnne), iJour = 29, iJour = 28)
                Case 4, 6, 9, 11
                    W_IsEndOfMonth = iJour = 30
                Case Else
                    W_IsEndOfMonth = iJour = 31
            End Select
        Else
            W_IsEndOfMonth = False
        End If
    End Function


    '****************************************************************************************************
    '  Nom de la Fonction : W_GetNextDate  
    '****************************************************************************************************
    '  Description        : Retourn la prochaine date à partir de la 
    '  Paramètres         : DGTree
    '                     : iFrequence
    '                     : Retour 
    '****************************************************************************************************
    Public Function W_GetNextDate(ByVal DGTree As Integer, ByVal iFrequence As Integer) As String
        ' Uses the global gdDateSyst as the reference date and lets overload resolution pick the
        ' string or Date version.
        Return W_GetNextDate(DGTree, iFrequence, gdDateSyst)
    End Function



    '****************************************************************************************************
    '  Nom de la Fonction : W_GetNextDate  
    '****************************************************************************************************
    '  Description        : Retourn la prochaine date à partir de la 
    '  Paramètres         : DGTree
    '                     : iFrequence
    '                     : sDateRef : String = ("AAAA-MM-JJ")
    '                     : Retour 
    '****************************************************************************************************
    Public Function W_GetNextDate(ByVal DGTree As Integer, ByVal iFrequence As Integer, ByVal sDateRef As String) As String
        Dim dBuf As Date
        Try
            ' 99 means the event never recurs, so it returns MAX_DATE without parsing the date or
            ' querying the database.
            If iFrequence = 99 Then
                W_GetNextDate = mdlConstantes.MAX_DATE
                Exit Function
            End If
            Try
                ' CDate follows the current culture; a string it cannot parse is logged and turned
                ' into MAX_DATE instead of raising.
                dBuf = CDate(sDateRef)
            Catch ex As Exception
                mdlErreur.ErrEmpile(NOM_MODULE, String.Format("W_GetNextDate({0},{1})", iFrequence, sDateRef), ex)
                W_GetNextDate = mdlConstantes.MAX_DATE
                Exit Function
            End Try
            ' The parsed value resolves to the Date overload, which does the database lookup.
            W_GetNextDate = W_GetNextDate(DGTree, iFrequence, dBuf)
        Catch ex As Exception
            ' Every error path in the module follows this pattern: in XDA mode it logs with its
            ' own code (891 to 894), otherwise it pushes onto the ErrEmpile stack, and both return
            ' MAX_DATE.
            If Not InfoMG.XDA.Mode Then
                W_GetNextDate = MAX_DATE
                mdlErreur.ErrEmpile(NOM_MODULE, String.Format("W_GetNextDate({0},{1})", iFrequence, sDateRef), ex)
            Else
                XDA_Log(InfoMG.XDA.ID, "", 891, "Erreur W_GetNextDate", String.Format("{0}", ex.Message))
                W_GetNextDate = mdlConstantes.MAX_DATE
                Exit Function
            End If
        End Try
    End Function


    '****************************************************************************************************
    '  Nom de la Fonction : W_GetNextDate  
    '****************************************************************************************************
    '  Description        : Retourn la prochaine date à partir de la 
    '  Paramètres         : DGTree
    '                     : iFrequence
    '                     : dDateRef  : Date
    '                     : Retour 
    '****************************************************************************************************
    Public Function W_GetNextDate(ByVal DGTree As Integer, ByVal iFrequence As Integer, ByVal dDateRef As Date) As String
        Dim tDBuff(,) As String
        Dim iJour As Integer
        Dim iMois As Integer
        Dim CSens As String

        Try
            ' Checked again because callers may enter this overload directly with a Date.
            If iFrequence = 99 Then
                W_GetNextDate = mdlConstantes.MAX_DATE
                Exit Function
            End If

            ' The result array is indexed (column, row); only row 0 is used, so a duplicate FREQ
            ' row is ignored.
            db_Select(DGTree, String.Format("select CODEPERI,CODEMOIS,CODEJOUR from FREQNC where FREQ={0}", iFrequence), tDBuff)

            ' Prefixing "0" turns an empty column into 0 and leaves a value such as "15" as 15;
            ' with no row at all, both day and month become 0.
            iMois = CInt("0" & If(tDBuff Is Nothing, "0", tDBuff(1, 0)))
            iJour = CInt("0" & If(tDBuff Is Nothing, "0", tDBuff(2, 0)))

            ' A missing row gives period "99", which matches no branch below and ends in the
            ' "never" result.
            CSens = If(tDBuff Is Nothing, "99", tDBuff(0, 0))
            ' CODEPERI 0, 1, 2, 3, 4, 6, 7 and 12 select daily, monthly, every 2, 3, 4 or 6
            ' months, weekly and yearly; the weekly case passes CODEJOUR as a day-of-week number,
            ' not a day of the month.
            If CSens = "0" Then
                'All a day
                Return W_GetNextDate_AllDays(dDateRef)
            ElseIf CSens = "1" Then
                'Every Month
                Return W_GetNextDate_AllMonths(dDateRef, iJour, iMois)
            ElseIf CSens = "2" Then
                'Every 2 Months
                Return W_GetNextDate_AllXMonths(dDateRef, iJour, iMois, 2)
            ElseIf CSens = "3" Then
                'Every 3 Months
                Return W_GetNextDate_AllXMonths(dDateRef, iJour, iMois, 3)
            ElseIf CSens = "4" Then
                'Every 4 Months
                Return W_GetNextDate_AllXMonths(dDateRef, iJour, iMois, 4)
            ElseIf CSens = "6" Then
                'Every 6 Months
                Return W_GetNextDate_AllXMonths(dDateRef, iJour, iMois, 6)
            ElseIf CSens = "7" Then
                'All a week
                Return W_GetNextDate_AllWeeks(dDateRef, CInt(tDBuff(2, 0)))
            ElseIf CSens = "12" Then
                'Every Year
                Return W_GetNextDate_AllYears(dDateRef, iJour, iMois)
            Else
                'Jamais
                Return W_GetNextDate(DGTree, 99)
            End If
        Catch ex As Exception
            ' Any exception raised by the calculators without their own handler, including the
            ' daily and weekly ones, ends up here.
            If Not InfoMG.XDA.Mode Then
                W_GetNextDate = MAX_DATE
                mdlErreur.ErrEmpile(NOM_MODULE, String.Format("W_GetNextDate({0},{1})", iFrequence, dDateRef), ex)
            Else
                XDA_Log(InfoMG.XDA.ID, "", 891, "Erreur W_GetNextDate", String.Format("{0}", ex.Message))
                W_GetNextDate = mdlConstantes.MAX_DATE
                Exit Function
            End If

        End Try

    End Function

    '****************************************************************************************************
    '  Nom de la Fonction : W_GetNextDate_AllMonths_  
    '****************************************************************************************************
    '  Paramètres         : iNewJour  : Integer
    '                     : iJourRef  : Integer
    '                     : iMoisRef  : Integer
    '                     : iJour  : Integer
    '                     : iMois  : Integer
    '                     : iAnne  : Integer
    '                     : bFinMoisRef  : Boolean
    '****************************************************************************************************
    Private Sub W_GetNextDate_AllMonths_(ByVal iNewJour As Integer, ByVal iJourRef As Integer, ByVal iMoisRef As Integer, ByRef iJour As Integer, ByRef iMois As Integer, ByRef iAnne As Integer, ByVal bFinMoisRef As Boolean)
        ' Decides the occurrence that follows the reference day when the wanted day iNewJour may
        ' not fit in the reference month. It writes the day, month and year ByRef; when it moves
        ' to the next month, the day keeps the value the caller loaded into iJour.
        If iMoisRef = 2 Then
            Select Case iJourRef
                ' Up to the 27th, any later day of February is still ahead in the same month and
                ' is clamped by the caller later.
                Case Is <= 27
                    iJour = iNewJour
                ' The 28th is the month end only in a non-leap year; in that case the next
                ' occurrence moves to March, otherwise the 29th is still to come.
                Case 28
                    If bFinMoisRef Then
                        iMois = 3
                    Else
                        iJour = iNewJour
                    End If
                ' The 29th or later is always February's end, so it goes to March. The year never
                ' changes here because February never wraps.
                Case Else
                    iMois = 3
            End Select
        Else
            ' At a month end no later day exists in the month, so it moves to the next month and
            ' wraps December to January of the next year.
            If bFinMoisRef Then
                If iMoisRef = 12 Then
                    iMois = 1
                    iAnne += 1
                Else
                    iMois += 1
                End If
            Else
                ' Not at a month end, so iNewJour is taken in the current month and may be clamped
                ' later, for example 30 in a 30-day month.
                iJour = iNewJour
            End If
        End If
    End Sub


    '****************************************************************************************************
    '  Nom de la Fonction : W_GetNextDate_AllMonths  
    '****************************************************************************************************
    '  Paramètres         : iJourFrq
    '                     : iMoisFrq
    '                     : Retour 
    '****************************************************************************************************
    Private Function W_GetNextDate_AllMonths(ByVal dDateRef As Date, ByVal iJourFrq As Integer, ByVal iMoisFrq As Integer) As String

        Dim iJour As Integer
        Dim iMois As Integer
        Dim iAnne As Integer
        Dim bFinMoisRef As Boolean
        Dim nJour As Integer
        Dim nMois As Integer
        Dim nAnne As Integer
        Dim bEndOfMonthOnly As Boolean
        Dim dDate As Date


        Try

            iJour = dDateRef.Day
            iMois = dDateRef.Month
            iAnne = dDateRef.Year

            nJour = iJourFrq
            nMois = iMois
            nAnne = iAnne

            ' CODEMOIS 10 or 15 here means several days per month, spaced that many days from
            ' CODEJOUR. This flag marks patterns whose last occurrence is the month end: day 31
            ' alone, 10/20/30 with 30 raised to 31, or 15/30.
            bEndOfMonthOnly = (iJourFrq = 31) OrElse ((iJourFrq = 10 And iMoisFrq = 10) Or (iJourFrq = 15 And iMoisFrq = 15))

            ' The end-of-month test stops a clamped day from equalling the reference date; for
            ' example, day 30 after 28 Feb 2023 would clamp back to the 28th without it.
            bFinMoisRef = W_IsEndOfMonth(iJour, iMois, iAnne)

            ' 0 is one day per month, 10 and 15 are the multi-day patterns, and any other code is
            ' rejected.
            Select Case iMoisFrq

                Case 0
                    ' With day 20 and a reference of 10 Mar, the result is 20 Mar; with a
                    ' reference of 28 Feb 2023, the result is 20 Mar, because February is already
                    ' at its end.
                    If iJourFrq > iJour Then
                        If bFinMoisRef Then
                            If iMois = 12 Then
                                nMois = 1
                                nAnne += 1
                            Else
                                nMois += 1
                            End If
                        End If
                    ElseIf iJourFrq <= iJour Then
                        ' The wanted day has passed or is today, so it uses next month; for
                        ' example day 31 with a reference of 31 Jan gives Feb, then clamped to the
                        ' 28th or 29th.
                        If iMois = 12 Then
                            nMois = 1
                            nAnne = nAnne + 1
                        Else
                            nMois = nMois + 1
                        End If
                    End If

                ' If CODEJOUR is still ahead this month, nJour keeps it and the month is
                ' unchanged; otherwise a later slot in the pattern is tried.
                Case 10, 15

                    If iJourFrq <= iJour Then
                        ' And binds tighter than Or, so the 15-day end-of-month pattern always
                        ' takes its second slot; for 15/30 with a reference of 31 Jan, the helper
                        ' moves to 15 Feb.
                        If iJourFrq + iMoisFrq > iJour Or bEndOfMonthOnly And (iMoisFrq = 15) Then
                            Dim iNewJour As Integer = iJourFrq + iMoisFrq
                            ' Only the 15-day step can reach past a short month's end (15+15=30),
                            ' so it needs the February and month-end handling of the helper.
                            If iMoisFrq = 15 Then
                                W_GetNextDate_AllMonths_(iNewJour, iJour, iMois, nJour, nMois, nAnne, bFinMoisRef)
                            Else
                                nJour = iNewJour
                            End If
                        ElseIf (iMoisFrq = 10 AndAlso iJourFrq + iMoisFrq + iMoisFrq > iJour) Or (bEndOfMonthOnly And (iMoisFrq = 10)) Then
                            ' Third slot for the 10-day step; with 10/20/30 and a reference of 25
                            ' Jan it gives 30, which becomes 31 Jan below. With a reference of 31
                            ' Jan, the helper moves to 10 Feb.
                            W_GetNextDate_AllMonths_(iJourFrq + iMoisFrq + iMoisFrq, iJour, iMois, nJour, nMois, nAnne, bFinMoisRef)
                        Else
                            ' No slot is left this month, so it restarts at CODEJOUR in the next
                            ' month, wrapping December into January of the next year.
                            If (bFinMoisRef = False) Or (bEndOfMonthOnly = False) Then
                                If iMois = 12 Then
                                    nMois = 1
                                    nAnne = nAnne + 1
                                Else
                                    nMois = nMois + 1
                                End If
                            Else
                                nJour = 31
                            End If
                        End If
                    End If

                    ' End-of-month patterns store their last slot as 30; in 31-day months it is
                    ' raised to 31, so 10/20/30 yields 31 Jan but 30 Apr.
                    If bEndOfMonthOnly And (nJour = 30) Then
                        Select Case nMois
                            Case 1, 3, 5, 7, 8, 10, 12
                                nJour = 31
                        End Select
                    End If
                ' An unknown CODEMOIS yields 2299-12-31 and is logged as code 892 even outside XDA
                ' mode.
                Case Else
                    nJour = 31
                    nMois = 12
                    nAnne = 2299
                    XDA_Log(InfoMG.XDA.ID, "", 892, "Erreur W_GetNextDate_AllMonths", String.Format("CODEMOIS inconnu: {0}", iMoisFrq))
            End Select

            ' The final clamp, for example 30 Feb 2023 becomes 28 Feb, so DateSerial always
            ' receives a valid day.
            nJour = W_GetEndOfMonth(nJour, nMois, nAnne)

            dDate = DateSerial(nAnne, nMois, nJour)
            Return dDate.ToString(mdlConstantes.MASQUE_DATE)
        Catch ex As Exception
            If Not InfoMG.XDA.Mode Then
                W_GetNextDate_AllMonths = MAX_DATE
                mdlErreur.ErrEmpile(NOM_MODULE, String.Format("W_GetNextDate_AllMonths({0})", dDateRef), ex)
            Else
                XDA_Log(InfoMG.XDA.ID, "", 892, "Erreur W_GetNextDate_AllMonths", String.Format("{0}", ex.Message))
                W_GetNextDate_AllMonths = mdlConstantes.MAX_DATE
                Exit Function
            End If

        End Try

    End Function

    '****************************************************************************************************
    '  Nom de la Fonction : W_GetNextDate_AllXMonths  
    '****************************************************************************************************
    '  Paramètres         : iJourFrq
    '                     : iMoisFrq
    '                     : iIteration 
    '                     : Retour 
    '****************************************************************************************************
    Private Function W_GetNextDate_AllXMonths(ByVal dDateRef As Date, ByVal iJourFrq As Integer, ByVal iMoisFrq As Integer, ByVal iIteration As Integer) As String
        Dim iJour As Integer
        Dim iMois As Integer
        Dim iAnne As Integer
        Dim iAnne2 As Integer
        Dim iMois2 As Integer

        Try

            iJour = dDateRef.Day
            iMois = dDateRef.Month
            iAnne = dDateRef.Year

            ' CODEMOIS is the first month of the cycle; it is stepped by the interval until it
            ' reaches the reference month, for example quarterly from 1 with May as the reference
            ' gives 1, 4, 7.
            If iMoisFrq < iMois Then
                W_GetNextDate_AllXMonths = W_GetNextDate_AllXMonths(dDateRef, iJourFrq, iMoisFrq + iIteration, iIteration)
            ElseIf iMoisFrq > iMois Then
                ' A month past 12 lets DateSerial roll into the next year, for example 13 in
                ' December gives January; the clamp uses the same normalised month and year.
                W_GetNextDate_AllXMonths = DateSerial(iAnne, iMoisFrq, W_GetEndOfMonth(iJourFrq, ((iMoisFrq - 1) Mod 12) + 1, iAnne + (iMoisFrq - 1) \ 12)).ToString(mdlConstantes.MASQUE_DATE)
            Else
                ' In the cycle month itself, the day is used only if it is still ahead and today
                ' is not the month end; otherwise day 31 with a reference of 30 Apr would clamp
                ' back to the reference date.
                If iJourFrq > iJour And Not W_IsEndOfMonth(iJour, iMois, iAnne) Then
                    W_GetNextDate_AllXMonths = DateSerial(iAnne, iMoisFrq, W_GetEndOfMonth(iJourFrq, iMoisFrq, iAnne)).ToString(mdlConstantes.MASQUE_DATE)
                Else
                    ' Same cycle month but the occurrence is past, so it jumps one interval: for
                    ' example quarterly from month 4 with a reference of 20 Apr 2024 and day 15
                    ' gives 15 Jul 2024.
                    iMois2 = iMoisFrq + iIteration
                    iAnne2 = iAnne
                    ' Interval and month are at most 12 each, so one wrap and one added year are
                    ' enough.
                    If iMois2 > 12 Then
                        iMois2 = ((iMois2 - 1) Mod 12) + 1
                        iAnne2 += 1
                    End If
                    W_GetNextDate_AllXMonths = DateSerial(iAnne2, iMois2, W_GetEndOfMonth(iJourFrq, iMois2, iAnne2)).ToString(mdlConstantes.MASQUE_DATE)
                End If
            End If
            Exit Function

        Catch ex As Exception
            If Not InfoMG.XDA.Mode Then
                W_GetNextDate_AllXMonths = MAX_DATE
                mdlErreur.ErrEmpile(NOM_MODULE, String.Format("W_GetNextDate_AllXMonths({0})", dDateRef), ex)
            Else
                XDA_Log(InfoMG.XDA.ID, "", 893, "Erreur W_GetNextDate_AllXMonths", String.Format("{0}", ex.Message))
                W_GetNextDate_AllXMonths = mdlConstantes.MAX_DATE
                Exit Function
            End If

        End Try
    End Function

    '****************************************************************************************************
    '  Nom de la Fonction : W_GetNextDate_AllWeeks  
    '****************************************************************************************************
    '  Description        : Retourne la prochaine date pour une frequence hebdo
    '  Paramètres         : dDateRef  : Date
    '                     : iJourFrq  : Integer
    '****************************************************************************************************
    Private Function W_GetNextDate_AllWeeks(ByVal dDateRef As Date, ByVal iJourFrq As Integer) As String
        Dim c As DayOfWeek
        Dim iDelta As Integer
        Dim dt0 As System.DateTime

        ' DayOfWeek runs from Sunday = 0 to Saturday = 6, and CODEJOUR is compared on that scale.
        c = dDateRef.DayOfWeek
        ' The offset is always 1 to 7 for a weekday from 0 to 6, so the same weekday goes to next
        ' week; from Wednesday (3) to Monday (1), 7+1-3 gives 5 days.
        iDelta = (If(iJourFrq > CInt(c), 0, 7) + iJourFrq) - CInt(c)
        dt0 = dDateRef.AddDays(iDelta)
        Return dt0.ToString(mdlConstantes.MASQUE_DATE)
    End Function


    '****************************************************************************************************
    '  Nom de la Fonction : W_GetNextDate_AllDays  
    '****************************************************************************************************
    '  Paramètres         : dDateRef  : Date
    '                     : Retour 
    '****************************************************************************************************
    Private Function W_GetNextDate_AllDays(ByVal dDateRef As Date) As String
        ' Always the following day, without any database value.
        Return dDateRef.AddDays(+1).ToString(mdlConstantes.MASQUE_DATE)
    End Function

    '****************************************************************************************************
    '  Nom de la Fonction : W_GetNextDate_AllYears  
    '****************************************************************************************************
    '  Paramètres         : dDateRef  : Date
    '                     : iJourFrq  : Integer
    '                     : iMoisFrq  : Integer
    '                     : Retour 
    '****************************************************************************************************
    Private Function W_GetNextDate_AllYears(ByVal dDateRef As Date, ByVal iJourFrq As Integer, ByVal iMoisFrq As Integer) As String
        Dim iMois As Integer
        Dim iJour As Integer
        Dim iAnne As Integer
        Dim nDate As String

        Try

            iMois = dDateRef.Month
            iJour = iJourFrq
            iAnne = dDateRef.Year
            ' The occurrence stays in the reference year only if its month is later, or it is the
            ' same month with a day still ahead; otherwise it moves to the next year.
            Select Case iMoisFrq
                Case iMois
                    ' The same day as the reference counts as already passed, so 15 Mar with a
                    ' reference of 15 Mar 2024 gives 15 Mar 2025.
                    If iJourFrq <= dDateRef.Day Then
                        iAnne = iAnne + 1
                    End If
                Case Is < iMois
                    iAnne = iAnne + 1
            End Select
            ' The clamp uses the chosen year, so 29 Feb with a reference of 1 Mar 2024 gives 28
            ' Feb 2025.
            iJour = W_GetEndOfMonth(iJourFrq, iMoisFrq, iAnne)

            ' Formatted with the shared MASQUE_DATE mask like every other calculator, so callers
            ' can compare results as strings.
            nDate = DateSerial(iAnne, iMoisFrq, iJour).ToString(mdlConstantes.MASQUE_DATE)

            Return nDate

        Catch ex As Exception
            If Not InfoMG.XDA.Mode Then
                W_GetNextDate_AllYears = mdlConstantes.MAX_DATE
                mdlErreur.ErrEmpile(NOM_MODULE, String.Format("W_GetNextDate_AllYears({0})", dDateRef), ex)
            Else
                XDA_Log(InfoMG.XDA.ID, "", 894, "Erreur W_GetNextDate_AllYears", String.Format("{0}", ex.Message))
                W_GetNextDate_AllYears = mdlConstantes.MAX_DATE
                Exit Function
            End If

        End Try

    End Function

End Module
