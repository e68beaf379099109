' Automatic draw of the numbers (TIRSOR rows) that teams receive in each tour of a competition. A
' tour is coded as one letter plus a stage number, such as D1, C0 or F4. Callers queue requests
' with the two Add methods and drain them with TirageAutoArray. Each request works out the next
' tour, builds a comma-separated list of free numbers, picks one at random and stores it through
' TiraUpdate, and can carry on into later tours. The competition settings read through
' gtConcours(DGTree) set the number ranges and the official thresholds; further routines seed the
' final tableau in tennis order, label tours and count Swiss-system tours.
Option Compare Text
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win

Module mdlBoulesTirages

    ''' <summary>
    ''' Module name passed to ErrEmpile so that stacked errors show where they came from.
    ''' </summary>
    Private Const NOM_MODULE As String = "mdlBoulesTirages"

    ''' <summary>
    ''' Width passed to ErrBox for the message boxes shown by this module.
    ''' </summary>
    Private Const iWIDTH_MSG As Integer = 130

    ''' <summary>
    ''' One pending automatic draw: the team, the letter of its current tour and its stage.
    ''' TirageAutoArray joins Tour and Stad into the tour code, so "D" and 1 give "D1".
    ''' </summary>
    Private Structure t_TirageAuto
        Friend IDEqui As String
        Friend Tour As String
        Friend Stad As Integer
        Friend Sub New(sIDEqui As String, sTour As String, iStad As Integer)
            IDEqui = sIDEqui
            Tour = sTour
            Stad = iStad
        End Sub
    End Structure
    ''' <summary>
    ''' One pending copy of a drawn number: the number that IDEquiFrom holds in the tour after Tour
    ''' is written into TIRAPOUL of IDEquiTo.
    ''' </summary>
    Private Structure t_TirageAutoLettre
        Friend IDMatc As String
        Friend IDEquiFrom As String
        Friend IDEquiTo As String
        Friend Tour As String
        Friend Sub New(sIDMatc As String, sTour As String, sIDEquiFrom As String, sIDEquiTo As String)
            IDMatc = sIDMatc
            IDEquiFrom = sIDEquiFrom
            IDEquiTo = sIDEquiTo
            Tour = sTour
        End Sub
    End Structure
    ''' <summary>
    ''' FIFO queues filled by the two Add methods and emptied only by TirageAutoArray. Because they
    ''' are module-level, requests build up across calls until the next drain.
    ''' </summary>
    Private t_TiraAuto As New Queue(Of t_TirageAuto)
    Private t_TiraAutoLettre As New Queue(Of t_TirageAutoLettre)

    Friend Sub TirageAutoAddArray(sIDEqui As String, sTourActu As String, iStadActu As Integer)
        t_TiraAuto.Enqueue(New t_TirageAuto(sIDEqui, sTourActu, iStadActu))
    End Sub

    Friend Sub TirageAutoAddArrayLettre(sIDMatc As String, sTour As String, sIDEquiFrom As String, sIDEquiTo As String)
        t_TiraAutoLettre.Enqueue(New t_TirageAutoLettre(sIDMatc, sTour, sIDEquiFrom, sIDEquiTo))
    End Sub
    Friend Function TirageAutoArray(DGTree As Integer) As String
        Return TirageAutoArray(DGTree, True)
    End Function
    ''' <summary>
    ''' Drains the team queue before the letter queue, so the letter copies run after every team
    ''' draw of the batch has been written. The result has one character per team request, in queue
    ''' order: O when TirageAuto succeeded, N otherwise. Letter requests add nothing. For example,
    ''' three team requests where only the second fails return "ONO". Both queues are empty on
    ''' return.
    ''' </summary>
    Friend Function TirageAutoArray(DGTree As Integer, bMess As Boolean) As String

        Dim tTiraAuto As t_TirageAuto
        Dim localt_TiraAutoLettre As t_TirageAutoLettre
        Dim sRet As String = ""

        With t_TiraAuto
            While .Count > 0
                tTiraAuto = .Dequeue
                If TirageAuto(DGTree, tTiraAuto.Tour & tTiraAuto.Stad.ToString, tTiraAuto.IDEqui, bMess) Then
                    sRet &= "O"
                Else
                    sRet &= "N"
                End If
                tTiraAuto = Nothing
            End While
        End With
        With t_TiraAutoLettre
            While .Count > 0
                localt_TiraAutoLettre = .Dequeue
                TirageAutoLettre(DGTree, localt_TiraAutoLettre.IDMatc, localt_TiraAutoLettre.Tour, localt_TiraAutoLettre.IDEquiFrom, localt_TiraAutoLettre.IDEquiTo)
                localt_TiraAutoLettre = Nothing
            End While
        End With

        Return sRet

    End Function
    ''' <summary>
    ''' Copies a team's number for the tour after sTour into TIRAPOUL of another team. sTour must be
    ''' the current tour code, since the next one is computed here. The join with CONCOU limits the
    ''' update to competitions whose VALI is 'N'. Any failure shows message 461 with the competition
    ''' label, the number, the receiving team's CHEFEQUI and the tour label.
    ''' </summary>
    Private Sub TirageAutoLettre(DGTree As Integer, sIDMatc As String, sTour As String, sIDEquiFrom As String, sIDEquiTo As String)

        Dim sVali As String

        Try
            sTour = TirageAutoTourSuivant(DGTree, sTour)
            ' TIRSOR stores the tour as TYPE (the letter) and STAD (the stage), so the code is
            ' split: "F4" gives TYPE='F' and STAD=4.
            Dim sSql As String = String.Format("select NUME from TIRSOR where TYPE='{0}' and STAD={1} and ID_EQUI={2}", sTour.Substring(0, 1), sTour.Substring(1), sIDEquiFrom)
            sVali = mdlDBTools.db_Select(DGTree, sSql)

            sSql = String.Format("update EQUIPE E,CONCOU C set E.TIRAPOUL={0} where C.VALI='N' and C.ID=E.ID_CONCOURS and E.ID={1}", sVali, sIDEquiTo)
            mdlDBTools.db_Exec(DGTree, sSql)
            mdlDBTools.db_Commit(DGTree)

        Catch ex As Exception
            Dim sChefEqui As String = mdlDBTools.db_Select(DGTree, String.Format("select CHEFEQUI from EQUIPE where ID={0}", sIDEquiTo))
            mdlErreur.ErrBox(mdlErreur.ErrApp(461, mdlBoulesTerrains.gtConcours(DGTree).sLIBL, sVali, sChefEqui, Stad2Text(sTour)), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
        End Try

    End Sub
    ''' <summary>
    ''' Runs one team's automatic draw, including any chained draws. The result message appears only
    ''' when the draw succeeded, messages are wanted and a positive number was drawn. Exceptions
    ''' return False after showing message 408.
    ''' </summary>
    Private Function TirageAuto(DGTree As Integer, sTourActu As String, sIDEqui As String, bMess As Boolean) As Boolean

        Dim bRet As Boolean
        Dim sTourSuiv As String

        Dim iNume As Integer = 0
        Dim iNumeOffi As Integer = 0
        Dim iNbPass As Integer = 0

        Try

            ' The ID is normalised once here, so every query built further down the chain uses the
            ' same form.
            sIDEqui = mdlDBTools.db_FormatID(sIDEqui)

            ' Counters start at zero. After the call, sTourSuiv names the last tour actually
            ' drawn, which can be several tours past sTourActu. iNbPass says how many passes ran,
            ' and it selects the message text.
            bRet = _TirageAuto(DGTree, sTourActu, sTourSuiv, sIDEqui, iNume, iNumeOffi, iNbPass)

            If bRet And bMess And iNume > 0 Then
                TirageAutoAffiMess(DGTree, sTourActu, sTourSuiv, sIDEqui, iNume, iNbPass)
            End If

            bRet = bRet

        Catch ex As Exception
            bRet = False
            mdlErreur.ErrBox(mdlErreur.ErrApp(408, mdlBoulesTerrains.gtConcours(DGTree).sLIBL), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
        End Try

        Return bRet

    End Function
    ''' <summary>
    ''' Draws one number for team sIDEqui in the tour after sTourActu, stores it, and may recurse
    ''' into the following tour. The ByRef parameters carry state through the recursion: sTourSuiv
    ''' ends as the deepest tour drawn, iNume as the last number, iNumeOffi as the last threshold
    ''' and iNbPass as the pass count. Returns False on an exception or when a final stage below
    ''' iTiraAuto stops the draw.
    ''' </summary>
    Private Function _TirageAuto(DGTree As Integer, sTourActu As String, ByRef sTourSuiv As String, sIDEqui As String, ByRef iNume As Integer, ByRef iNumeOffi As Integer, ByRef iNbPass As Integer) As Boolean

        Dim bRet As Boolean
        Dim bSuiv As Boolean = True

        Try

            ' Counted first, so a single draw reports 1 and each chained pass adds one.
            iNbPass += 1

            sTourSuiv = TirageAutoTourSuivant(DGTree, sTourActu)

            ' Final stages halve toward F1. A stage lower than iTiraAuto is not drawn, nothing is
            ' written and False is returned. For example, with iTiraAuto=4, F8 and F4 are drawn
            ' but F2 is not.
            If sTourSuiv.Substring(0, 1) = "F" Then
                bSuiv = CInt(sTourSuiv.Substring(1)) >= mdlBoulesTerrains.gtConcours(DGTree).iTiraAuto 'Nécessaire sinon bug dans CascTest
            End If

            If bSuiv Then

                ' This also sets iNumeOffi to the threshold TirageAutoNumeros used for that tour.
                ' It is 0, or one past the range, when no number is weighted.
                Dim sNumeVali As String = TirageAutoNumeros(DGTree, sTourSuiv, iNumeOffi, sIDEqui)

                ' In enlarged groups, an E tour with an odd team count has a positive iNumeOffi;
                ' that case redraws through _TirageAutoGroupeElargi and never chains. The
                ' recovered-team elimination case and the default each draw one number from the
                ' list.
                If gtConcours(DGTree).eType = E_TypeConcours.eGroupeElargi AndAlso sTourSuiv.Substring(0, 1) = "E" AndAlso iNumeOffi > 0 Then
                    iNume = _TirageAutoGroupeElargi(DGTree, sIDEqui, iNumeOffi, sNumeVali)
                    bSuiv = False
                ElseIf gtConcours(DGTree).bRecupEquipe AndAlso gtConcours(DGTree).eType = E_TypeConcours.eElimDirecte AndAlso gtConcours(DGTree).eGenr >= 1 Then
                    iNume = _TirageAutoElimDirecte(sNumeVali)
                    bSuiv = True
                Else
                    iNume = TirageAutoTiraNume(sNumeVali)
                    bSuiv = True
                End If

                ' The number is written before any chaining, so the next tour's free list is built
                ' with this tour's row already in place.
                TiraUpdate(DGTree, sIDEqui, iNume, sTourSuiv.Substring(0, 1), CInt(sTourSuiv.Substring(1)))

                If bSuiv Then
                    ' A number at or above the threshold in D2 leads straight into drawing the
                    ' next tour for the same team. The recursive call receives sTourSuiv both as
                    ' the current tour (by value) and as the ByRef output, so afterwards sTourSuiv
                    ' names the deeper tour.
                    If sTourSuiv = "D2" And iNume >= iNumeOffi Then
                        iNumeOffi = iNume
                        bSuiv = _TirageAuto(DGTree, sTourSuiv, sTourSuiv, sIDEqui, iNume, iNumeOffi, iNbPass)
                    End If
                    ' The same chaining applies from C0. The test reads sTourSuiv after any D2
                    ' recursion, so it sees the tour that recursion ended on.
                    If bSuiv AndAlso sTourSuiv = "C0" And iNume >= iNumeOffi Then
                        iNumeOffi = iNume
                        bSuiv = _TirageAuto(DGTree, sTourSuiv, sTourSuiv, sIDEqui, iNume, iNumeOffi, iNbPass)
                        '##################################################################################
                        ' Au premier tirage automatique de la finale, on copie l'équipe
                        If gtConcours(DGTree).iTourFinaPoul > 0 AndAlso String.Format("F{0}", gtConcours(DGTree).iTourFinaPoul) = sTourSuiv Then
                            ' Rule "A" is used when eGenr is 0 and "B" otherwise. The same letter
                            ' fills both rule arguments of CalcNbRecupEquiRequ.
                            Dim sRegl As String = If(gtConcours(DGTree).eGenr = 0, "A", "B")
                            sRegl = mdlBoules.CalcNbRecupEquiRequ(DGTree, 3, sRegl, sRegl)
                            sRegl = mdlDBTools.db_Select(DGTree, sRegl)
                            ' The insert happens only when the lookup returned an ID; otherwise no
                            ' copy is made.
                            If mdlDBTools.IsID(sRegl) Then
                                ' The new row takes the next EQUIPE ID and is marked qualified and
                                ' not disqualified. CopieEquipe is then called from the original
                                ' team to that ID, and a single commit covers both.
                                Dim sIDEquiFinaPoul As String = mdlDBTools.db_NextID("EQUIPE")
                                sRegl = String.Format("insert into EQUIPE(ID,ID_CONCOURS,QUAL,DISQUALI,TIRAPOUL) values ({0},{1},'O','N',{2})", sIDEquiFinaPoul, mdlDBTools.db_FormatID(sRegl), iNume)
                                mdlDBTools.db_Exec(DGTree, sRegl)
                                mdlBoules.CopieEquipe(DGTree, sIDEqui, sIDEquiFinaPoul)
                                mdlDBTools.db_Commit(DGTree)
                            End If
                        End If
                        '##################################################################################
                    End If
                Else
                    bSuiv = True
                End If

            End If

            bRet = bSuiv

        Catch ex As Exception
            bRet = False
            mdlErreur.ErrEmpile(NOM_MODULE, "_TirageAuto", ex)
        End Try

        Return bRet

    End Function
    ''' <summary>
    ''' Draws from sNumeVali until the result is acceptable. A number below iNumeOffi is taken at
    ''' once. A number at or above it is taken only if this team has no TIRSOR row with that number
    ''' anywhere in the competition. After more than ten rejected draws, the number is taken anyway
    ''' and message 418 names the team and the number. Returns 0 on an exception.
    ''' </summary>
    Private Function _TirageAutoGroupeElargi(DGTree As Integer, sIDEqui As String, iNumeOffi As Integer, sNumeVali As String) As Integer

        Dim iNume As Integer
        Dim bConti As Boolean
        Dim iNbPass As Integer

        Try
            bConti = False
            iNbPass = 0

            Do
                iNbPass += 1
                iNume = TirageAutoTiraNume(sNumeVali)

                If iNume >= iNumeOffi Then
                    bConti = (mdlDBTools.db_SelectCount(DGTree, String.Format("TIRSOR where ID_EQUI={0} and ID_CONCOURS={1} and NUME={2}", sIDEqui, gtConcours(DGTree).sID, iNume)) = 0)
                    If bConti = False And iNbPass > 10 Then
                        ' sNumeVali is reused to hold NOM_EQUI; the list is no longer needed
                        ' because bConti ends the loop right after.
                        sNumeVali = mdlDBTools.db_Select(DGTree, String.Format("select NOM_EQUI from EQUIPE where ID={0}", sIDEqui))
                        mdlErreur.ErrBox(mdlErreur.ErrApp(418, mdlBoulesTerrains.gtConcours(DGTree).sLIBL, sNumeVali, iNume.ToString()), mdlConstantes.E_IconErreur.ICON_INFORMATION, iWIDTH_MSG)
                        bConti = True
                    End If
                Else
                    bConti = True
                End If

            Loop Until bConti

            Return iNume

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "_TirageAutoGroupeElargi", ex)
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' bConti is set true on the first pass, so the loop runs exactly once. The result is a single
    ''' draw from sNumeVali, or 0 on an exception.
    ''' </summary>
    Private Function _TirageAutoElimDirecte(sNumeVali As String) As Integer

        Dim iNume As Integer
        Dim bConti As Boolean
        Dim iNbPass As Integer

        Try
            bConti = False
            iNbPass = 0

            Do
                iNbPass += 1
                iNume = TirageAutoTiraNume(sNumeVali)
                bConti = True

            Loop Until bConti

            Return iNume
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "_TirageAutoElimDirecte", ex)
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Builds and shows the result message of an automatic draw. The message number depends on the
    ''' letter of the last tour drawn and on the pass count. In the final phase, 1 pass gives 358, 2
    ''' passes give 357 and more give 460. For cadrages, 1 pass gives 359 and more give 357. D and E
    ''' always give 358, and any other letter shows nothing.
    ''' </summary>
    Private Sub TirageAutoAffiMess(DGTree As Integer, sTourActu As String, sTourSuivAJouer As String, sIDEqui As String, iNume As Integer, iNbPass As Integer)

        Dim iMess As Integer = 0

        Try

            Select Case sTourSuivAJouer.Substring(0, 1)
                Case "F"
                    ' Nested If is evaluated in order: iNbPass=2 is tested before iNbPass=1, and
                    ' anything else falls to 460.
                    iMess = If(iNbPass = 2, 357, If(iNbPass = 1, 358, 460))
                Case "C"
                    iMess = If(iNbPass = 1, 359, 357)
                Case "D", "E"
                    iMess = 358
            End Select

            If iMess > 0 Then
                Dim sChefEqui As String = mdlDBTools.db_Select(DGTree, "select CHEFEQUI from EQUIPE where ID=" & sIDEqui)
                ' Only message 357 takes the extra label: the tour right after sTourActu, found by
                ' calling TirageAutoTourSuivant again.
                If iMess = 357 Then
                    sChefEqui = mdlErreur.ErrApp(iMess, mdlBoulesTerrains.gtConcours(DGTree).sLIBL, sChefEqui, Stad2Text(sTourActu), Stad2Text(sTourSuivAJouer), iNume.ToString, Stad2Text(TirageAutoTourSuivant(DGTree, sTourActu)))
                Else
                    sChefEqui = mdlErreur.ErrApp(iMess, mdlBoulesTerrains.gtConcours(DGTree).sLIBL, sChefEqui, Stad2Text(sTourActu), Stad2Text(sTourSuivAJouer), iNume.ToString)
                End If

                Dim lBonTirage As Boolean

                'Vérifie que le numéros de la court est un numéro officiel ...
                Select Case sTourSuivAJouer
                    ' These use the same settings that TirageAutoNumeros uses as thresholds for
                    ' these tours. Any other tour, including the final phase, counts as below the
                    ' threshold.
                    Case "C0" : lBonTirage = iNume >= mdlBoulesTerrains.gtConcours(DGTree).iNumeOffiCadr
                    Case "D1" : lBonTirage = iNume >= mdlBoulesTerrains.gtConcours(DGTree).iNumeOffi1erTour
                    Case "D2" : lBonTirage = iNume >= mdlBoulesTerrains.gtConcours(DGTree).iNumeOffi2emeTour
                    Case Else : lBonTirage = False
                End Select

                ' Below the threshold, the message is extended with the partner team. Numbers pair
                ' as 1-2, 3-4 and so on, so an even number looks up iNume-1 and an odd one iNume+1
                ' in the same tour; 6 looks for 5 and 7 for 8. Message 479 is used when no partner
                ' has been drawn yet, and 480 names the partner's CHEFEQUI.
                If Not lBonTirage Then
                    Dim Sql As String = String.Format("select e.CHEFEQUI from EQUIPE E,TIRSOR T where t.NUME = {0} + IIf({1} Mod 2 = 0, -1, +1)
                            And e.ID=t.ID_EQUI And e.ID_CONCOURS=t.ID_CONCOURS And T.TYPE&T.STAD='{2}' and t.ID_CONCOURS={3}", iNume, iNume, sTourSuivAJouer, mdlBoulesTerrains.gtConcours(DGTree).sID)
                    Sql = mdlDBTools.db_Select(DGTree, Sql)
                    If Sql.Length = 0 Then
                        sChefEqui = mdlErreur.ErrApp(479, sChefEqui)
                    Else
                        sChefEqui = mdlErreur.ErrApp(480, sChefEqui, Sql)
                    End If

                End If

                mdlErreur.ErrBox(sChefEqui, mdlConstantes.E_IconErreur.ICON_VU, iWIDTH_MSG)
            End If

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "TirageAutoAffiMess", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the code of the tour after sTourActu. Final stages halve with CInt, so F8 gives F4,
    ''' and F1 gives F0 because 0.5 rounds to even. C-1 leads to C0, and other C and D tours are
    ''' resolved by TirageAutoTourSuivant2. For other letters, pools go from stage 1 to 2 and then
    ''' ask TirageAutoTourSuivant2, and enlarged groups advance one stage up to stage 4. Cascade,
    ''' Swiss and unmatched cases leave the letter unset, so the result is just "0". Returns "" on
    ''' an exception.
    ''' </summary>
    Public Function TirageAutoTourSuivant(DGTree As Integer, sTourActu As String) As String

        Dim sGenrSuiv As String
        Dim iStadSuiv As Integer

        Try

            Dim sGenrActu As String = sTourActu.Substring(0, 1)
            Dim iStadActu As Integer = CInt(sTourActu.Substring(1))

            Select Case sGenrActu
                Case "F"
                    iStadSuiv = CInt(iStadActu / 2)
                    sGenrSuiv = sGenrActu
                Case "C"
                    If iStadActu = -1 Then
                        iStadSuiv = 0
                        sGenrSuiv = "C"
                    Else
                        ' Only the letter is passed as the tour, and the ByRef outputs receive the
                        ' next letter and stage.
                        TirageAutoTourSuivant2(DGTree, sGenrActu, iStadActu, sGenrSuiv, iStadSuiv)
                    End If
                Case "D"
                    TirageAutoTourSuivant2(DGTree, sGenrActu, iStadActu, sGenrSuiv, iStadSuiv)
                Case Else

                    Select Case gtConcours(DGTree).eType
                        Case E_TypeConcours.eCascade, E_TypeConcours.eSystemeSuisse

                        Case E_TypeConcours.ePoules
                            If iStadActu >= 2 Then
                                TirageAutoTourSuivant2(DGTree, sGenrActu, iStadActu, sGenrSuiv, iStadSuiv)
                            Else
                                iStadSuiv = iStadActu + 1
                                sGenrSuiv = sGenrActu
                            End If
                        Case E_TypeConcours.eGroupeElargi
                            If iStadActu <= 3 Then
                                iStadSuiv = iStadActu + 1
                                sGenrSuiv = sGenrActu
                            End If
                    End Select

            End Select

            Return (sGenrSuiv & iStadSuiv.ToString)

        Catch exc As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "TirageAutoTourSuivant", exc)
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Returns the comma-separated list of free numbers for sTour, as built by TirageAutoNumeVali,
    ''' and sets iNumeOffi to the threshold used. The range depends on the competition type. Pools
    ''' use twice the pool count. Direct elimination uses the elimination count minus disqualified
    ''' teams. Enlarged groups use the non-disqualified count, and groups and Swiss use iBaseGroupe.
    ''' Cascade keeps a range of 0. Returns "" when no case builds a list, or on an exception.
    ''' </summary>
    Private Function TirageAutoNumeros(DGTree As Integer, sTour As String, ByRef iNumeOffi As Integer, ByVal sIDEqui As String) As String

        Dim iNumeMaxVali As Integer
        Dim iNumeMax As Integer = 0
        Dim bNumeVali As Boolean = False
        Dim sTiraBD As String = ""

        Try

            ' sTour is the tour being drawn, already advanced by the caller, so these are the next
            ' letter and stage.
            Dim sGenrSuiv As String = sTour.Substring(0, 1)
            Dim iStadSuiv As Integer = CInt(sTour.Substring(1))

            If gtConcours(DGTree).eType <> E_TypeConcours.eCascade Then
                Select Case gtConcours(DGTree).eType
                    Case E_TypeConcours.ePoules, E_TypeConcours.eElimDirecte
                        If gtConcours(DGTree).eType = E_TypeConcours.ePoules Then
                            iNumeMax = mdlDBTools.db_SelectCount(DGTree, "POULES where ID_CONCOURS=" & gtConcours(DGTree).sID) * 2
                        Else
                            mdlBoules.CalcNbEquiElimDire(DGTree, iNumeMax)
                            iNumeMax -= mdlDBTools.db_SelectCount(DGTree, "EQUIPE where DISQUALI='O' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                        End If

                        'Elim direct ou poules avec une cadrage parce que nb equi pas puissance de 2
                        Dim iElimTourCadr As Integer = gtConcours(DGTree).iElimTourCadr

                        ' A power-of-two count needs no cadrage, so any mode above 1 drops to 1.
                        ' In mode 2, D tours draw over the full range with the first-tour
                        ' threshold. The cadrage draws over the range halved and rounded up; 22
                        ' teams give 11 numbers for C0.
                        If iElimTourCadr > 1 AndAlso mdlBoules.Puissance2(iNumeMax) Then
                            iElimTourCadr = 1
                        End If

                        Select Case iElimTourCadr

                            Case 2
                                If sGenrSuiv = "D" Then
                                    iNumeMaxVali = iNumeMax
                                    iNumeOffi = gtConcours(DGTree).iNumeOffi1erTour
                                    sTiraBD = TirageAutoNumeVali(DGTree, sTour, iNumeMaxVali, iNumeOffi)
                                    bNumeVali = True
                                End If
                                ' VB.Int((n+1)/2) rounds the half up, so 21 gives 11 and 22 gives
                                ' 11.
                                iNumeMax = CInt(VB.Int((iNumeMax + 1) / 2))

                                If sGenrSuiv = "C" And Not bNumeVali Then
                                    iNumeMaxVali = iNumeMax
                                    iNumeOffi = gtConcours(DGTree).iNumeOffiCadr
                                    sTiraBD = TirageAutoNumeVali(DGTree, sTour, iNumeMaxVali, iNumeOffi)
                                    bNumeVali = True
                                End If

                            ' Mode 3 allows a second D tour. D1 draws over the full range. If the
                            ' halved range is not a power of two, D2 draws over it with the
                            ' second-tour threshold, and C draws over the range halved twice. For
                            ' 44 teams that gives D1 over 44, D2 over 22 and C over 11. When the
                            ' first halving is a power of two, only D1 is covered here.
                            Case 3  '1er Tour Opens
                                If sGenrSuiv = "D" And iStadSuiv = 1 Then
                                    iNumeMaxVali = iNumeMax
                                    iNumeOffi = gtConcours(DGTree).iNumeOffi1erTour
                                    sTiraBD = TirageAutoNumeVali(DGTree, sTour, iNumeMaxVali, iNumeOffi)
                                    bNumeVali = True
                                End If
                                iNumeMax = CInt(VB.Int((iNumeMax + 1) / 2))

                                'OPEN : Tour de barrage (Objectif faire exactement 5 tours)
                                If mdlBoules.Puissance2(iNumeMax) Then
                                    iElimTourCadr = 2
                                Else
                                    If sGenrSuiv = "D" And iStadSuiv = 2 And Not bNumeVali Then
                                        iNumeMaxVali = iNumeMax
                                        iNumeOffi = gtConcours(DGTree).iNumeOffi2emeTour
                                        sTiraBD = TirageAutoNumeVali(DGTree, sTour, iNumeMaxVali, iNumeOffi)
                                        bNumeVali = True
                                    End If
                                    iNumeMax = CInt(VB.Int((iNumeMax + 1) / 2))

                                    If sGenrSuiv = "C" And Not bNumeVali Then
                                        iNumeMaxVali = iNumeMax
                                        iNumeOffi = gtConcours(DGTree).iNumeOffiCadr
                                        sTiraBD = TirageAutoNumeVali(DGTree, sTour, iNumeMaxVali, iNumeOffi)
                                        bNumeVali = True
                                    End If
                                End If 'Barrage ?

                            ' The remaining modes only handle the cadrage, over the whole range
                            ' with the cadrage threshold.
                            Case Else
                                If sGenrSuiv = "C" And Not bNumeVali Then
                                    iNumeMaxVali = iNumeMax
                                    iNumeOffi = gtConcours(DGTree).iNumeOffiCadr
                                    sTiraBD = TirageAutoNumeVali(DGTree, sTour, iNumeMaxVali, iNumeOffi)
                                    bNumeVali = True
                                End If

                        End Select

                    Case E_TypeConcours.eGroupeElargi
                        'Tournoi d'accessibilité -> tirage au sort ds le groupe non décidé avant
                        iNumeMax = mdlDBTools.db_SelectCount(DGTree, "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                        ' For E tours, an even team count gives iNumeOffi 0, which also keeps
                        ' _TirageAuto on the plain draw. An odd count makes the last number, equal
                        ' to the count, the threshold; with 9 teams the list is 1 to 9 and 9 is
                        ' the checked number.
                        If sGenrSuiv = "E" Then
                            If iNumeMax Mod 2 = 0 Then
                                iNumeOffi = 0
                            Else
                                iNumeOffi = iNumeMax
                            End If
                            sTiraBD = TirageAutoNumeVali(DGTree, sTour, iNumeMax, iNumeOffi)
                            bNumeVali = True
                        End If

                    Case E_TypeConcours.eGroupes, E_TypeConcours.eSystemeSuisse
                        iNumeMax = gtConcours(DGTree).iBaseGroupe

                    Case Else
                        iNumeMax = 0
                End Select
            End If

            ' This handles final-phase tours not yet covered. With iTiraAuto = -1, a team follows
            ' the bracket from its previous stage through TirageAutoNumeValiSystTenn. Otherwise,
            ' or when that finds nothing, the range is the power of two whose half equals the
            ' stage. iNumeOffi is set one past the range, so no number is listed twice.
            If Not bNumeVali And sGenrSuiv = "F" Then
                If gtConcours(DGTree).iTiraAuto = -1 Then
                    iNumeOffi = 0 : sTiraBD = TirageAutoNumeValiSystTenn(DGTree, iStadSuiv, sIDEqui)
                End If

                If gtConcours(DGTree).iTiraAuto <> -1 Or sTiraBD.Length = 0 Then

                    Dim Puis As Integer = 1
                    ' Puis reaches the smallest power of two not below iNumeMax and then drops one
                    ' unless it is exact. The next loop steps down until 2^Puis/2 equals the
                    ' stage. With range 12 and F4, 16 exceeds 12 so Puis becomes 3, and 8/2 = 4
                    ' gives numbers 1 to 8. With range 0 no power matches and the list stays "".
                    While (2 ^ Puis) < iNumeMax
                        Puis += 1
                    End While
                    If (2 ^ Puis) <> iNumeMax Then
                        Puis -= 1
                    End If

                    While (2 ^ Puis) > 1 And Not bNumeVali
                        If ((2 ^ Puis) / 2) = iStadSuiv Then
                            iNumeMaxVali = CInt((2 ^ Puis))
                            iNumeOffi = iNumeMaxVali + 1
                            sTiraBD = TirageAutoNumeVali(DGTree, sTour, iNumeMaxVali, iNumeOffi)
                            bNumeVali = True
                        End If
                        Puis -= 1
                    End While

                End If
            End If

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "TirageAutoNumeros", ex)
        End Try

        Return sTiraBD

    End Function

    Private Sub TirageAutoTourSuivant2(DGTree As Integer, sTourActu As String, iStadActu As Integer, ByRef sTourSuiv As String, ByRef iStadSuiv As Integer)
        'BUT DE CETTE FONCTION : appelée uniquement si c'est la fin de 1 tour, elle renvoie
        '                        le prochain tour à jouer. 

        Dim iNumeMax As Integer = 0
        Dim blnOK As Boolean = False

        Try

            ' The team range is computed as in TirageAutoNumeros and reduced by the cadrage mode;
            ' sTourActu holds only the letter. From P, the next tour is D1 when the mode is above
            ' 1. From D, the stage advances by one, except at stage mode-1, where the general rule
            ' below decides.
            If gtConcours(DGTree).eType <> E_TypeConcours.eCascade Then

                Select Case gtConcours(DGTree).eType
                    Case E_TypeConcours.ePoules, E_TypeConcours.eElimDirecte
                        If gtConcours(DGTree).eType = E_TypeConcours.ePoules Then
                            iNumeMax = mdlDBTools.db_SelectCount(DGTree, "POULES where ID_CONCOURS=" & gtConcours(DGTree).sID) * 2
                        Else
                            mdlBoules.CalcNbEquiElimDire(DGTree, iNumeMax)
                            iNumeMax -= mdlDBTools.db_SelectCount(DGTree, "EQUIPE where DISQUALI='O' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                        End If

                        'Elim direct ou poules avec une cadrage parce que nb equi pas puissance de 2
                        Dim iElimTourCadr As Integer = gtConcours(DGTree).iElimTourCadr

                        ' Unlike TirageAutoNumeros, the mode is set to 1 here for any power-of-two
                        ' count, whatever its configured value.
                        If mdlBoules.Puissance2(iNumeMax) Then iElimTourCadr = 1

                        Select Case iElimTourCadr

                            Case 2
                                iNumeMax = CInt(VB.Int((iNumeMax + 1) / 2))

                            Case 3
                                iNumeMax = CInt(VB.Int((iNumeMax + 1) / 2))
                                If mdlBoules.Puissance2(iNumeMax) Then
                                    iElimTourCadr = 2
                                Else
                                    iNumeMax = CInt(VB.Int((iNumeMax + 1) / 2))
                                End If

                        End Select

                        Select Case sTourActu
                            Case "P"
                                If iElimTourCadr > 1 Then
                                    iStadSuiv = 1
                                    sTourSuiv = "D"
                                    blnOK = True
                                End If
                            Case "D"
                                If iStadActu = iElimTourCadr - 1 Then
                                    ' The C0 chosen here is not marked final (blnOK stays False),
                                    ' so the general rule below can still replace it with a final
                                    ' stage when the range is a power of two.
                                    iStadSuiv = 0
                                    sTourSuiv = "C"
                                Else
                                    iStadSuiv = iStadActu + 1
                                    sTourSuiv = "D"
                                    blnOK = True
                                End If
                        End Select

                    Case E_TypeConcours.eGroupes, E_TypeConcours.eGroupeElargi, E_TypeConcours.eSystemeSuisse
                        iNumeMax = gtConcours(DGTree).iBaseGroupe

                End Select

            End If

            ' General rule: the next tour is C0 when the range is not a power of two and the
            ' current letter is not C. Otherwise it is the final stage equal to half the largest
            ' power of two not above the range. For 22 teams in mode 2 the range becomes 11, so
            ' after D1 the next tour is C0, and after C0 it is F4.
            If Not blnOK Then
                Dim Puis As Integer = 1
                While (2 ^ Puis) < iNumeMax
                    Puis += 1
                End While
                If (2 ^ Puis) <> iNumeMax Then
                    Puis -= 1
                    If sTourActu <> "C" Then
                        'Force l'impression d'au moins 1 cadrage quand c'est impair.
                        iStadSuiv = 0
                        sTourSuiv = "C"
                        blnOK = True
                    End If
                End If
                If Not blnOK Then
                    ' A range of 16 with no cadrage gives F8, the stage being half the bracket
                    ' size.
                    iStadSuiv = CInt((2 ^ Puis) / 2)
                    sTourSuiv = "F"
                End If
            End If

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "TirageAutoTourSuivant2", ex)
        End Try


    End Sub

    ''' <summary>
    ''' Lists the numbers from 1 to iNumeMax not yet taken in tour sTour of this competition,
    ''' comma-separated and ascending. The query returns the taken numbers in order plus the value
    ''' iNumeMax+1, so the comparison index never runs past the data once every taken number has
    ''' been passed. With no free number the list is empty and "" is returned.
    ''' </summary>
    Private Function TirageAutoNumeVali(DGTree As Integer, sTour As String, iNumeMax As Integer, iNumeOffi As Integer) As String

        Dim TB_Data(,) As String = Nothing

        Try

            Dim sGenrVali As String = sTour.Substring(0, 1)
            Dim iStadVali As Integer = CInt(sTour.Substring(1))
            Dim bNumOffi As Boolean

            ' In D and C tours whose threshold lies between 2 and iNumeMax, free numbers below the
            ' threshold are listed twice, which doubles their chance in TirageAutoTiraNume.
            bNumOffi = sGenrVali = "D" Or sGenrVali = "C"
            If bNumOffi AndAlso (iNumeOffi <= 1 Or iNumeOffi > iNumeMax) Then bNumOffi = False

            mdlDBTools.db_Select(DGTree, String.Format("select {0}+1 as NUME from DUAL 
                                  union 
                                  select NUME from TIRSOR where NUME>0 and TYPE='{1}' and STAD={2} and ID_CONCOURS={3} order by 1", iNumeMax, sGenrVali, iStadVali, gtConcours(DGTree).sID), TB_Data)

            Dim i0 As Integer = 0
            'Compte le nombre de lignes dans le tableau qui ne sont pas déjà tirées et ramasse les numéros de lignes.
            Dim sAccDisp As String = ""
            ' Worked example: range 6, numbers 2 and 5 taken, threshold 4 in D1. TB_Data holds 2,
            ' 5, 7, and the result is "1,1,3,3,4,6".
            For iNume As Integer = 1 To iNumeMax
                If iNume = CInt(TB_Data(0, i0)) Then
                    i0 += 1
                Else
                    sAccDisp &= String.Format(",{0}", iNume)
                    If bNumOffi AndAlso iNume < iNumeOffi Then
                        sAccDisp &= String.Format(",{0}", iNume)
                    End If
                End If
            Next iNume

            Return sAccDisp.Substring(1)

        Catch exc As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "TirageAutoNumeVali", exc)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' In the tennis-style system, a team's number in stage F(n) comes from its number in F(2n):
    ''' numbers 2k-1 and 2k both give k. A team numbered 5 or 6 in F8 becomes 3 in F4. The single
    ''' number is returned as the list, or "" when the team has no row in the previous stage or on
    ''' an exception.
    ''' </summary>
    Public Function TirageAutoNumeValiSystTenn(DGTree As Integer, iStad As Integer, sIDEqui As String) As String

        Try

            Dim sNumeVali As String = String.Format("select (NUME+1)\2 from TIRSOR where ID_EQUI={0} and TYPE='F' and STAD={1} and ID_CONCOURS={2}", sIDEqui, iStad * 2, gtConcours(DGTree).sID)
            Return mdlDBTools.db_Select(DGTree, sNumeVali)

        Catch exc As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "TirageAutoNumeValiSystTenn", exc)
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Picks one entry of the list at random; entries that appear twice are twice as likely. The
    ''' W_CommaCount result plus one bounds the random index into the split list. An empty list ends
    ''' in a conversion error, so 0 is returned.
    ''' </summary>
    Private Function TirageAutoTiraNume(sNumeVali As String) As Integer

        Try
            Dim iNume As Integer = mdlStrings.W_CommaCount(sNumeVali)
            iNume = mdlMiniGene.gnRandom.Next(iNume + 1)
            Return CInt(Split(sNumeVali, ",")(iNume))

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "TirageAutoTiraNume", ex)
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Calcule récurssiv et retourne les numéros de tirages
    ''' </summary>
    Public Sub _TirageNumeTennis(ByRef iNume() As Integer, iStadOut As Integer, idx As Integer, iStad As Integer, iEqui As Integer)

        ' Fills iNume with the seeding order for a bracket of 2*iStadOut places, so the array must
        ' hold that many entries. Each call splits a seed at stage iStad into itself and its
        ' complement iStad*2+1-seed, and doubling idx places the children in adjacent slots. At
        ' iStadOut, the pair is written to slots idx*2-2 and idx*2-1. For 8 places, starting from
        ' seed 1, the order is 1,8,4,5,2,7,3,6, with every pair summing to 9.
        Dim iTotaNume As Integer = iStad * 2 + 1
        idx *= 2
        If iStad = iStadOut Then
            iNume(idx - 1 - 1) = iEqui
            iNume(idx - 1) = iTotaNume - iEqui
        Else
            Dim iEqui2() As Integer = {iEqui, iTotaNume - iEqui}
            For j As Integer = idx To idx + 1
                _TirageNumeTennis(iNume, iStadOut, j - 1, iStad * 2, iEqui2(j - idx))
            Next
        End If

    End Sub
    ''' <summary>
    ''' Places the teams of the final tableau at stage iBase\2. With b1A2B1B2A, only the top two of
    ''' groups 1 and 2 are placed. Otherwise, place i+1 goes to the team whose CLASSANSTOURFINA
    ''' equals the i-th value of the tennis order.
    ''' </summary>
    Friend Sub TirageNumeTennis(DGTree As Integer, b1A2B1B2A As Boolean)

        Dim iUI As Integer
        Dim iBase As Integer
        Dim iTiraNume() As Integer
        Dim sSql As String

        Try

            'Initialise TiraNume au nombre de têtes de série
            sSql = String.Format("select BASE from CONCOU where ID={0}", gtConcours(DGTree).sID)
            ' For eTir competitions, the tableau size comes from CONCOU.BASE; for all others it
            ' comes from iBaseGroupe.
            iBase = If(gtConcours(DGTree).eType = E_TypeConcours.eTir, CInt(mdlDBTools.db_Select(DGTree, sSql)), gtConcours(DGTree).iBaseGroupe)
            ReDim iTiraNume(iBase - 1)
            iTiraNume(0) = 1
            ' Seed 1 goes first and _TirageNumeTennis fills every slot; iBase 4 gives the order
            ' 1,4,2,3.
            _TirageNumeTennis(iTiraNume, iBase \ 2, 1, 1, iTiraNume(0))

            'Lance tirage
            If b1A2B1B2A Then
                ' Each group's teams are ranked by matches won, then goal difference, then
                ' TIRASORTGROU, all descending. The fifth column holds the team ID, and rows 0 and
                ' 1 are the two best. %GR% is replaced by 1 and then 2 for the two queries.
                Dim tTiraG1, tTiraG2 As String(,)
                'Cherche le tirage du sort des têtes de séries afin de les remettre dans le bon ordre dans le tableau
                sSql = String.Format("select distinct Z.CHEFEQUI
                    ,(select count(1) from V_MATCHS M2 where M2.SCOR_G is not null and M2.SCOR_P is not null and M2.ID_EQUI_G=Z.ID and M2.ID_EQUI_G=Z.ID and M2.SCOR_G is not null and M2.TYPE='G' and M2.ID_CONCOURS={0}) as MG
                    ,(select sum((M3.SCOR1 * iif(M3.ID_EQU1=Z.ID,1,-1))-(M3.SCOR2 * iif(M3.ID_EQU1=Z.ID,1,-1))) from MATCHS M3 where (M3.ID_EQU1=Z.ID or M3.ID_EQU2=Z.ID) and M3.SCOR1 is not null and M3.SCOR2 is not null and (M3.ID_EQU1=Z.ID or M3.ID_EQU2=Z.ID) and M3.SCOR1 is not null and M3.TYPE='G' and M3.ID_CONCOURS={1}) as GOAL
                    ,Z.TIRASORTGROU,Z.ID
                    from POULES A,POUEQU P,EQUIPE Z where Z.ID=P.ID_EQUI and P.ID_POUL=A.ID and Z.DISQUALI='N'
                    and a.NUME=%GR% and A.ID_CONCOURS={2}
                    order by 2 desc,3 desc,4 desc", gtConcours(DGTree).sID, gtConcours(DGTree).sID, gtConcours(DGTree).sID)
                mdlDBTools.db_Select(DGTree, sSql.Replace("%GR%", "1"), tTiraG1)
                mdlDBTools.db_Select(DGTree, sSql.Replace("%GR%", "2"), tTiraG2)
                '##################################################################################################################################################
                ' Lance le tirage pour que les équipes championnes terminent à la 1ère place du carré final.
                '##################################################################################################################################################
                TiraUpdate(DGTree, mdlDBTools.db_FormatID(tTiraG1(4, 0)), 1, "F", iBase \ 2)
                TiraUpdate(DGTree, mdlDBTools.db_FormatID(tTiraG2(4, 1)), 2, "F", iBase \ 2)

                TiraUpdate(DGTree, mdlDBTools.db_FormatID(tTiraG1(4, 1)), 3, "F", iBase \ 2)
                TiraUpdate(DGTree, mdlDBTools.db_FormatID(tTiraG2(4, 0)), 4, "F", iBase \ 2)
                '##################################################################################################################################################
            Else
                For i = 0 To iBase - 1
                    ' Each seed value is matched against CLASSANSTOURFINA to find the team for
                    ' place i+1.
                    sSql = String.Format("select ID from EQUIPE where ID_CONCOURS={0} and CLASSANSTOURFINA={1}", gtConcours(DGTree).sID, iTiraNume(i))
                    sSql = mdlDBTools.db_Select(DGTree, sSql)
                    sSql = mdlDBTools.db_FormatID(sSql)
                    TiraUpdate(DGTree, sSql, i + 1, "F", iBase \ 2)
                Next
            End If

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "TirageNumeTennis", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Stores team sIDEqui at number iNume in tour sType/iStad. Existing rows of that tour with the
    ''' same number or the same team are deleted first, so the tour keeps one team per number and
    ''' one number per team. The delete and the insert are committed together.
    ''' </summary>
    Friend Sub TiraUpdate(DGTree As Integer, sIDEqui As String, iNume As Integer, sType As String, iStad As Integer)
        Try

            sType = db_FormatID(sType)
            sIDEqui = db_FormatID(sIDEqui)

            Dim sSql As String
            sSql = String.Format("delete from TIRSOR where TYPE={0} and STAD={1} and (NUME={2} or ID_EQUI={3}) and ID_CONCOURS={4}", sType, iStad, iNume, sIDEqui, gtConcours(DGTree).sID)
            db_Exec(DGTree, sSql)
            sSql = String.Format("insert into TIRSOR (ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) values ({0},{1},{2},{3},{4},{5})", db_NextID("TIRSOR"), gtConcours(DGTree).sID, sIDEqui, sType, iStad, iNume)
            db_Exec(DGTree, sSql)
            db_Commit(DGTree)

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "TiraUpdate", ex)
        End Try

    End Sub
    Public Function Stad2Text(sTour As String) As String
        Return Stad2Text(sTour, True)
    End Function
    ''' <summary>
    ''' Turns a tour code into a translated label, with or without the article. F1 is the final, F2
    ''' the semi-final and F4 the quarter-finals; other F stages use the "Xth of final" text. D, E,
    ''' S and G give the 1st or Xth tour, and T gives the 1st tour or the repechage tour. C gives
    ''' cadrages, P the pool, and unknown letters "". For example, "F8" gives the 8èmes de finale
    ''' label.
    ''' </summary>
    Public Function Stad2Text(sTour As String, bDeterminant As Boolean) As String

        Dim sTourLibe As String

        Dim sGenrOrig As String = sTour.Substring(0, 1)
        Dim iStadOrig As Integer = CInt(sTour.Substring(1))

        Select Case sGenrOrig
            Case "F"
                Select Case iStadOrig
                    Case 1 : sTourLibe = If(bDeterminant, Trad("la finale"), Trad("finale"))
                    Case 2 : sTourLibe = If(bDeterminant, Trad("la demi-finale"), Trad("demi-finale"))
                    Case 4 : sTourLibe = If(bDeterminant, Trad("les quarts de finale"), Trad("quarts de finale"))
                    Case Else : sTourLibe = If(bDeterminant, Trad("les [X]èmes de finale"), Trad("[X]èmes de finale")).Replace("[X]", iStadOrig.ToString)
                End Select
            Case "D", "E", "S", "G"
                sTourLibe = If(iStadOrig = 1,
                    If(bDeterminant, Trad("le 1er tour"), Trad("1er tour")),
                    If(bDeterminant, Trad("le [X]ème tour"), Trad("[X]ème tour")).Replace("[X]", iStadOrig.ToString))
            Case "T"
                sTourLibe = If(iStadOrig = 1,
                    If(bDeterminant, Trad("le 1er tour"), Trad("1er tour")),
                    If(bDeterminant, Trad("le tour de repêchage"), Trad("tour de repêchage")))
            Case "C"
                sTourLibe = If(bDeterminant, Trad("les cadrages"), Trad("cadrages"))
            Case "P"
                sTourLibe = If(bDeterminant, Trad("la poule"), Trad("poule"))
            Case Else
                sTourLibe = ""
        End Select

        Return sTourLibe

    End Function
    ''' <summary>Retourne le numéro du dernier tour du tournoi système</summary>
    Friend Function NbTourSystSuis(DGTree As Integer, sIDConc As String) As Integer
        ' Returns the smallest n, at least 1, with 2^n not below the competition's team count;
        ' disqualified teams are included in that count. 20 teams give 5, 16 give 4, and 0 or 1
        ' give 1. Returns 0 on an exception.
        Try
            Dim iEqui As Integer = db_SelectCount(DGTree, String.Format("EQUIPE where ID_CONCOURS={0}", sIDConc))
            Dim iNbTour As Integer = 1
            While 2 ^ iNbTour < iEqui
                iNbTour += 1
            End While
            Return iNbTour
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "NbTourSystSuis", ex)
            Return 0
        End Try
    End Function

End Module
