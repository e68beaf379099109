' Builds an HTML summary of one competition's structure in French or German, shows it in an
' HtmlPanel and can mark the competition validated in the CONCOU table. RempDonn reads the
' competition type from gtConcours(DGTree) and counts teams in EQUIPE through db_SelectCount. For
' each type it works out pools, groups, rounds and cadrage figures, and it appends each sentence
' it gets from RempDonnTrad by number. RempDonnTrad holds the French and German texts keyed by
' number. Several of those texts end in an open <c=BLUE><b> that the caller must close after it
' appends a Stad2Text label. When bValiderConc is set, each branch ends with an UPDATE of CONCOU
' that writes the computed figures together with VALI='O'.
Option Compare Text
Option Strict On
Option Explicit On

Imports TheArtOfDev.HtmlRenderer.WinForms

Module mdlBoulesRempDonn
''' <summary>
''' Passed to ErrEmpile with the routine name, so a recorded exception is tagged with this module.
''' </summary>
Private Const NOM_MODULE as string = "mdlBoulesRempDonn"

    '========================================================================================================
    ' Procedure      : rempDonn
    ' But            : Remplir la zone donnée avec les informations sur le concours choisi
    '
    ' Paramètres  DGTree    : ref de la feuille de données du concours à traiter
    '            htmDonn   : la zone où va s'inscrire le texte retourné
    '========================================================================================================

    Friend Sub RempDonn(ByVal DGTree As Integer, ByVal htmDonn As HtmlPanel, ByVal iBase As Integer)
        ' Shortest form. It does not validate, and it uses bConcVali True and bQualBase False, the
        ' same defaults the next two overloads fall back to.
        RempDonn (DGTree,htmDonn,iBase,False,True,False)
    End Sub

    Friend Sub RempDonn(ByVal DGTree As Integer, ByVal htmDonn As HtmlPanel, ByVal iBase As Integer, ByVal bValiderConc As Boolean)
        ' Adds the validation switch and keeps bConcVali True and bQualBase False.
        RempDonn (DGTree,htmDonn,iBase,bValiderConc,True,False)
    End Sub

    Friend Sub RempDonn(ByVal DGTree As Integer, ByVal htmDonn As HtmlPanel, ByVal iBase As Integer, ByVal bValiderConc As Boolean, byval bConcVali as boolean)
        ' Adds bConcVali and keeps bQualBase False.
        RempDonn (DGTree,htmDonn,iBase,bValiderConc,bConcVali,False)
    End Sub

    ''' <summary>
    ''' Full form. DGTree indexes gtConcours and is passed to every db_ call. iBase, bConcVali and
    ''' bQualBase are only handed on to poules43, and iBase is also shown directly for shooting
    ''' competitions. bValiderConc is passed negated to poules43 and also decides whether the
    ''' computed figures are written back to CONCOU. The result is written only to htmDonn.Text; the
    ''' method returns nothing.
    ''' </summary>
    Friend Sub RempDonn(ByVal DGTree As Integer, ByVal htmDonn As HtmlPanel, ByVal iBase As Integer, ByVal bValiderConc As Boolean, byval bConcVali as boolean, byval bQualBase as boolean)
        Dim sReponse As String
        ' Holds different counts in different branches: offices in pools, cascade and groups, the
        ' minimum number of qualifiers in the enlarged group, the group count in groups, the round
        ' count in the Swiss system and the disqualified count in shooting.
        Dim iNbrEquiChefDequi As Integer
        ' Pools of four in the pool branch. In direct elimination it holds the office count
        ' instead, and in groups it holds the first group count returned by CalcGroupes. It starts
        ' at 0 so the pool branch and the CONCOU update see a defined value.
        Dim iPoul4 As Integer = 0
        Dim iPoul3 As Integer
        ' Team counts before the first and second extra rounds played ahead of the cadrages. They
        ' stay 0 when no such round exists, and 0 is later written as NULL.
        Dim iTour1 As Integer
        Dim iTour2 As Integer
        ' Round (1 to 3) at which cadrages are played in pools and elimination. In cascade it
        ' keeps the figure computed for competition A so that it can be written after iCadr has
        ' been overwritten.
        Dim iElimTourCadr As Integer
        Dim iTourCadr As Integer
        Dim iNbrPart As Integer
        Dim iNbrEqui As Integer
        Dim iDisquali As Integer
        Dim iFrac As Integer
        ' The bracket size used for the stage label, and afterwards the first "office" draw number
        ' or 1 when no cadrage is needed. The last value it holds is what validation writes to
        ' CADROFFIMIN.
        Dim iCadr As Integer 
        Dim sMaj As String
        ' Filled by db_Select with one string per selected column, in the order of the SELECT
        ' list.
        Dim vInfo() As String = Nothing
        Dim vInfo2() As String = Nothing

        ' Routine name given to ErrEmpile together with NOM_MODULE.
        Const NOM_ROUTINE As String = "rempDonn"

        Dim bFran As Boolean
        Dim E_typeConcou As  mdlBoules.E_TypeConcours
        ' Under Option Compare Text this comparison ignores case. Any other language value selects
        ' the German texts.
        bFran = (mdlStruct.InfoMG.LangueActu="FRAN")
        sReponse = ""
        Try
            ' Récupération des informations déja existantes

            E_typeConcou = gtConcours(DGTree).eType

            ' A type with no Case below leaves sReponse empty, so the panel only receives an empty
            ' span.
            Select Case E_typeConcou
                Case mdlBoules.E_TypeConcours.ePoules, mdlBoules.E_TypeConcours.eElimDirecte
                    ' Pools and direct elimination share this branch: each first sets iNbrPart and
                    ' a description, then both use the same disqualification, draw and cadrage
                    ' logic below. The code reads iPoul4 and iPoul3 after poules43 as the numbers
                    ' of pools of four and of three, since it counts teams as iPoul4*4 + iPoul3*3.
                    If gtConcours(DGTree).eType = mdlBoules.E_TypeConcours.ePoules Then
                        ' Cas Poule uniquement
                        poules43(DGTree, iPoul4, iPoul3, bConcVali, Not bValiderConc, bQualBase, iBase)
                        ' cas très particuliers
                        If iPoul4 + iPoul3 < 3 AndAlso
                           Not (iPoul4 = 0 And iPoul3 = 2) AndAlso
                           Not (iPoul4 = 2 And iPoul3 = 0) AndAlso
                           Not (iPoul4 = 1 And iPoul3 = 1) AndAlso
                           Not (iPoul4 = 1 And iPoul3 = 0) AndAlso
                           Not (iPoul4 = 0 And iPoul3 = 1) Then

                            ' Among non-negative pairs summing below 3, every pair except (0,0) is
                            ' excluded above, so this path is taken when no pool was formed. Exit
                            ' Sub also skips the span wrapper, CouleursHTML and any CONCOU update.
                            htmDonn.Text = RempDonnTrad(bFran, 1)
                            Exit Sub
                        End If

                        ' Two teams qualify from each pool. For example, 3 pools of four and 1 of
                        ' three hold 15 teams and give 8 qualified teams, which become the field
                        ' for the bracket below.
                        iNbrPart = (iPoul4 + iPoul3) * 2
                        ' Nombre d'EquipesOffices
                        iNbrEquiChefDequi =
                            db_SelectCount(DGTree,
                                           "EQUIPE where CHEFEQUI like '%OFFICE%' and DISQUALI='N' and ID_CONCOURS=" &
                                           gtConcours(DGTree).sID)

                        ' Text 6 receives the team total, the number of pools of four and the
                        ' office count. It leaves the sentence open so that texts 7 and 8 can
                        ' continue it.
                        sReponse = RempDonnTrad(bFran, 6, iPoul4 * 4 + iPoul3 * 3, iPoul4, iNbrEquiChefDequi)
                        ' Pools of three are only mentioned when there are any.
                        If iPoul3 > 0 Then sReponse = sReponse & RempDonnTrad(bFran, 7, iPoul3)
                        sReponse = sReponse & RempDonnTrad(bFran, 8, iNbrPart)
                    Else
                        ' Cas ElimDirecte uniquement
                        If CalcNbEquiElimDire(DGTree, iNbrPart) = 1 Then
                            ' A return value of 1 from CalcNbEquiElimDire selects the
                            ' linked-competition text 9. Text 9 shows iNbrPart as returned, before
                            ' the disqualified teams are removed on the next line.
                            sReponse = RempDonnTrad(bFran, 9, iNbrPart)
                            iNbrPart = iNbrPart - db_SelectCount(DGTree, "EQUIPE where DISQUALI='O' and ID_CONCOURS=$")
                        Else
                            ' Disqualified teams are removed here before text 10, so the bracket
                            ' below works on playing teams only.
                            iNbrPart = iNbrPart - db_SelectCount(DGTree, "EQUIPE where DISQUALI='O' and ID_CONCOURS=$")
                            ' iPoul4 is reused for the office count here. Text 10 prints iNbrPart
                            ' + iPoul4 as the total and iPoul4 as the number of offices.
                            iPoul4 = db_SelectCount(DGTree, "EQUIPE where CHEFEQUI like '%OFFICE%' and DISQUALI='N' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                            sReponse = RempDonnTrad(bFran, 10, iNbrPart, iPoul4)
                        End If
                    End If

                    ' Nombre EquipesDisqualifiees
                    iDisquali = db_SelectCount(DGTree, "EQUIPE where DISQUALI='O' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                    ' Text 2 is added only when at least one team is disqualified. It also ends
                    ' with a line break.
                    If iDisquali > 0 Then sReponse = sReponse & RempDonnTrad(bFran, 2, iDisquali)
                    sReponse = sReponse & "<br>"

                    ' When iTourFinaPoul is -2, only text 16 is shown and the bracket calculation
                    ' is skipped. iCadr, iTour1 and iTour2 then stay 0 for validation.
                    If gtConcours(DGTree).iTourFinaPoul = -2 Then
                        sReponse = sReponse & RempDonnTrad(bFran, 16)
                    Else
                        ' Text 15 describes the final-round draw from iTiraAuto: -1, 0, or a stage
                        ' up to which the draw is automatic.
                        sReponse &= RempDonnTrad(bFran, 15, gtConcours(DGTree).iTiraAuto)
                        ' Extra rounds are only considered when Puissance2 rejects the team count.
                        ' ELIMTOURCADR is read through Val, so an empty or non-numeric value gives
                        ' 0.
                        If Not Puissance2(iNbrPart) Then
                            iElimTourCadr = CInt(Val(db_Select(DGTree, "select ELIMTOURCADR from CONCOU where ID=" & gtConcours(DGTree).sID)))
                            ' Clamps the stored round to 1, 2 or 3. For example, 0 or 1 gives 1, 2
                            ' stays 2, and 5 gives 3. CInt rounds a fractional value such as 2.5
                            ' to 2 before this test.
                            If iElimTourCadr <= 1 Then
                                iElimTourCadr = 1
                            Else
                                If iElimTourCadr >= 3 Then
                                    iElimTourCadr = 3
                                Else
                                    iElimTourCadr = 2
                                End If
                            End If

                            ' Each extra round halves the field, rounding up, because an odd team
                            ' goes through as office. For example, 13 teams give iTour1 13 and a
                            ' field of 7.
                            If iElimTourCadr >= 2 Then
                                iTour1 = iNbrPart
                                iNbrPart = CInt(Int((iNbrPart + 1) / 2))
                            End If

                            ' A third round halves again. For example, 7 teams give iTour2 7 and a
                            ' field of 4. Text 13 then names both counts, and text 11 says
                            ' cadrages fall in the third round.
                            If iElimTourCadr = 3 Then
                                iTour2 = iNbrPart
                                iNbrPart = CInt(Int((iNbrPart + 1) / 2))
                                sReponse = sReponse & RempDonnTrad(bFran, 13, iTour1, iTour2)
                                sReponse = sReponse & RempDonnTrad(bFran, 11, 3)
                            End If

                            ' With one extra round, text 12 names the starting count, which flags
                            ' the office team when it is odd.
                            If iElimTourCadr = 2 Then
                                sReponse = sReponse & RempDonnTrad(bFran, 12, iTour1)
                                sReponse = sReponse & RempDonnTrad(bFran, 11, 2)
                            End If

                            If iElimTourCadr = 1 Then
                                sReponse = sReponse & RempDonnTrad(bFran, 11, 1)
                            End If
                        End If

                        ' iNbrPart is now the field entering the final bracket. When Puissance2
                        ' accepts it, there is no cadrage and iCadr is set to 1.
                        If Puissance2(iNbrPart) Then
                            sReponse = sReponse & RempDonnTrad(bFran, 14)
                            ' The "/" operator gives a Double, which String.Format turns into the
                            ' stage label passed to Stad2Text. For example, 16 teams give "F8".
                            ' This closes the <c=BLUE><b> left open by text 14.
                            sReponse = sReponse & Stad2Text(String.Format("F{0}", iNbrPart / 2), False) & "</b></c>."
                            iCadr = 1
                        Else
                            ' A count of zero or below skips Log2, adds no bracket text and leaves
                            ' iCadr at 0.
                            If iNbrPart > 0 Then
                                ' iCadr becomes 2 raised to the integer part of Log2(iNbrPart).
                                ' That value is the bracket size named after text 18.
                                iFrac = CInt(Int(Log2(iNbrPart)))
                                sReponse = sReponse & RempDonnTrad(bFran, 18)
                                iCadr = CInt(2 ^ iFrac)
                                sReponse = sReponse & Stad2Text(String.Format("F{0}", iCadr / 2), False) & "</b></c>."

                                ' The first draw number that goes through as office. For example,
                                ' with 12 teams and iCadr 8 this gives (12-8)*2+1 = 9. Text 19
                                ' then reports 4 cadrages, with numbers 9 to 12 as offices.
                                iCadr = (iNbrPart - iCadr) * 2 + 1
                                sReponse = sReponse & "<br>" & RempDonnTrad(bFran, 19, CInt(iNbrPart - 2 ^ iFrac), iCadr, iNbrPart)
                            End If
                        End If

                        ' From a threshold above 1, text 17 names the stage from which the finals
                        ' are played in pools, with the [X] placeholder replaced by the Stad2Text
                        ' label.
                        If gtConcours(DGTree).iTourFinaPoul > 1 Then
                            sReponse = sReponse & RempDonnTrad(bFran, 17).Replace("[X]", Stad2Text(String.Format("F{0}", gtConcours(DGTree).iTourFinaPoul), False))
                        End If
                    End If

                    If bValiderConc Then
                        ' Even counts are raised to the next odd value before saving. For example,
                        ' 14 becomes 15 and 13 stays 13. The value 0 is left alone and is written
                        ' below as NULL.
                        If iTour1 > 0 And iTour1 Mod 2 = 0 Then iTour1 = iTour1 + 1
                        If iTour2 > 0 And iTour2 Mod 2 = 0 Then iTour2 = iTour2 + 1

                        ' TOU1OFFIMIN and TOU2OFFIMIN take NULL when no extra round was computed.
                        ' CADROFFIMIN takes iCadr, which is 1 without cadrages, the first office
                        ' number with cadrages, or 0 when the bracket was skipped.
                        sMaj = String.Format("update CONCOU set VALI='O'," &
                                             "TOU1OFFIMIN={0}, " &
                                             "TOU2OFFIMIN={1}," &
                                             "CADROFFIMIN={2}", If(iTour1 = 0, "NULL", iTour1.ToString),
                                             If(iTour2 = 0, "NULL", iTour2.ToString), iCadr)

                        ' Pool counts are written only for pool competitions. This keeps the
                        ' office count that iPoul4 holds in direct elimination out of NBREPOUL4.
                        If gtConcours(DGTree).eType = mdlBoules.E_TypeConcours.ePoules Then sMaj = sMaj & String.Format(",NBREPOUL4={0},NBREPOUL3={1}", iPoul4, iPoul3)
                        ' The WHERE clause is appended after the optional pool columns so that it
                        ' applies to the whole SET list.
                        db_Exec(DGTree, String.Format("{0} where ID={1}", sMaj, gtConcours(DGTree).sID))
                    End If

                ' Cascade competitions (A, B, C). The team count is taken from the competition at
                ' the root of the link chain, and the sizes at the third round are then derived
                ' for each of A, B and C.
                Case mdlBoules.E_TypeConcours.eCascade
                    ' Récupération des informations déja existantes
                    sReponse = RempDonnTrad(bFran, 22) & " "

                    ' Nombre Equipes
                    Select Case gtConcours(DGTree).eGenr
                        ' For B, teams are counted in the competition named by this one's
                        ' ID_CONCLIEA.
                        Case E_GenrConcours.eB
                            iNbrPart =
                                db_SelectCount(DGTree,
                                               "EQUIPE E,CONCOU C where E.DISQUALI='N' and E.ID_CONCOURS=C.ID_CONCLIEA and C.ID=" &
                                               gtConcours(DGTree).sID)
                            ' The letter is passed as its character code, and text 23 turns it
                            ' back with Chr.
                            sReponse = sReponse & RempDonnTrad(bFran, 23, Asc("B")) & " "
                        ' For C, the link is followed twice: from C to B through ID_CONCLIEA, then
                        ' from B to A.
                        Case E_GenrConcours.eC
                            iNbrPart =
                                db_SelectCount(DGTree,
                                               "EQUIPE E,CONCOU C2,CONCOU C where E.DISQUALI='N' and E.ID_CONCOURS=C2.ID_CONCLIEA and C2.ID=C.ID_CONCLIEA and C.ID=" &
                                               gtConcours(DGTree).sID)
                            sReponse = sReponse & RempDonnTrad(bFran, 23, Asc("C")) & " "
                        Case Else
                            iNbrPart =
                                db_SelectCount(DGTree,
                                               "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                            sReponse = sReponse & RempDonnTrad(bFran, 23, Asc("A")) & " "
                    End Select


                    ' Nombre EquipesOffices
                    iNbrEquiChefDequi =
                        db_SelectCount(DGTree,
                                       "EQUIPE where CHEFEQUI like '%OFFICE%' and DISQUALI='N' and ID_CONCOURS=" &
                                       gtConcours(DGTree).sID)
                    ' Text 24 adds the office count only when it is above zero.
                    sReponse = sReponse & RempDonnTrad(bFran, 24, iNbrPart, iNbrEquiChefDequi)

                    ' Only competition A lists its own disqualified teams. B and C get a line
                    ' break in its place.
                    If gtConcours(DGTree).eGenr = E_GenrConcours.eA Then
                        ' Nombre EquipesDisqualifiees
                        iDisquali =
                            db_SelectCount(DGTree,
                                           "EQUIPE where DISQUALI='O' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                        If iDisquali > 0 Then sReponse = sReponse & RempDonnTrad(bFran, 2, iDisquali)
                    Else
                        sReponse = sReponse & "<br>"
                    End If
                    sReponse = sReponse & "<br>"

                    ' Teams left in A at the third round is the count halved twice, rounding up.
                    ' For example, 13 gives 7 and then 4, and 10 gives 5 and then 3.
                    iTourCadr = CInt(Int((Int((iNbrPart + 1) / 2) + 1) / 2))

                    sReponse = sReponse & RempDonnTrad(bFran, 25, Asc("A"), iTourCadr) & " "
                    iFrac = CInt(Int(Log2(iTourCadr)))
                    ' Same test as in elimination, but here iCadr keeps the bracket size rather
                    ' than being reset to 1. Text 40 ends the sentence: a full stop in French, the
                    ' closing verb in German.
                    If Puissance2(iTourCadr) Then
                        sReponse = sReponse & RempDonnTrad(bFran, 26)
                        iCadr = CInt(2 ^ iFrac)
                        sReponse = sReponse & Stad2Text(String.Format("F{0}", iCadr / 2), False) & "</b></c>"
                        sReponse = sReponse & RempDonnTrad(bFran, 40)
                    Else
                        sReponse = sReponse & RempDonnTrad(bFran, 18)
                        iCadr = CInt(2 ^ iFrac)
                        sReponse = sReponse & Stad2Text(String.Format("F{0}", iCadr / 2), False) & "</b></c>."

                        ' For example, 5 teams with a bracket of 4 give (5-4)*2+1 = 3. Text 19
                        ' then reports 1 cadrage, with numbers 3 to 5 as offices.
                        iCadr = (iTourCadr - iCadr) * 2 + 1
                        sReponse = sReponse & " " & RempDonnTrad(bFran, 19, CInt(iTourCadr - 2 ^ iFrac), iCadr, iTourCadr)
                    End If
                    sReponse = sReponse & "<br><br>"
                    ' A's figure is saved here because the B and C calculations below overwrite
                    ' iCadr. This saved value is the one validation stores.
                    iElimTourCadr = iCadr

                    ' Field for B at the third round. For example, 13 teams give
                    ' Int(14/4)+Int(15/4) = 3+3 = 6, which is then halved rounding up to 3.
                    iTourCadr = CInt(Int((iNbrPart + 1) / 4) + Int((iNbrPart + 2) / 4))
                    iTourCadr = CInt(Int((iTourCadr + 1) / 2))
                    sReponse = sReponse & RempDonnTrad(bFran, 25, Asc("B"), iTourCadr) & " "
                    iFrac = CInt(Int(Log2(iTourCadr)))
                    If Puissance2(iTourCadr) Then
                        sReponse = sReponse & RempDonnTrad(bFran, 26)
                        iCadr = CInt(2 ^ iFrac)
                        sReponse = sReponse & Stad2Text(String.Format("F{0}", iCadr / 2), False) & "</b></c>"
                        sReponse = sReponse & RempDonnTrad(bFran, 40)
                    Else
                        sReponse = sReponse & RempDonnTrad(bFran, 18)
                        iCadr = CInt(2 ^ iFrac)
                        sReponse = sReponse & Stad2Text(String.Format("F{0}", iCadr / 2), False) & "</b></c>."

                        iCadr = (iTourCadr - iCadr) * 2 + 1
                        sReponse = sReponse & " " & RempDonnTrad(bFran, 19, CInt(iTourCadr - 2 ^ iFrac), iCadr, iTourCadr)
                    End If

                    sReponse = sReponse & "<br><br>"

                    ' Ajoute encore les premiers de C stoppés en tour 4
                    iTourCadr = CInt(Int((iNbrPart + 1) / 4) + Int((iNbrPart + 2) / 4))
                    ' Field for C at the third round. For example, 13 teams give 6, then Int(6/2)
                    ' = 3. Adding Int(17/8) = 2 gives 5, which is halved rounding up to 3.
                    iTourCadr = CInt(Int((iTourCadr) / 2))

                    iTourCadr = CInt(iTourCadr + Int((iNbrPart + 4) / 8))
                    iTourCadr = CInt(Int((iTourCadr + 1) / 2))

                    sReponse = sReponse & RempDonnTrad(bFran, 25, Asc("C"), iTourCadr) & " "
                    iFrac = CInt(Int(Log2(iTourCadr)))
                    If Puissance2(iTourCadr) Then
                        sReponse = sReponse & RempDonnTrad(bFran, 26)
                        iCadr = CInt(2 ^ iFrac)
                        sReponse = sReponse & Stad2Text(String.Format("F{0}", iCadr / 2), False) & "</b></c>"
                        sReponse = sReponse & RempDonnTrad(bFran, 40)
                    Else
                        sReponse = sReponse & RempDonnTrad(bFran, 18)
                        iCadr = CInt(2 ^ iFrac)
                        sReponse = sReponse & Stad2Text(String.Format("F{0}", iCadr / 2), False) & "</b></c>."

                        iCadr = (iTourCadr - iCadr) * 2 + 1
                        sReponse = sReponse & " " & RempDonnTrad(bFran, 19, CInt(iTourCadr - 2 ^ iFrac), iCadr, iTourCadr)
                    End If

                    ' Only A's result, kept in iElimTourCadr, is written as CADROFFIMIN.
                    If bValiderConc = True Then
                        db_Exec(DGTree,
                                String.Format("update CONCOU set CADROFFIMIN={0},VALI='O' where ID={1}", iElimTourCadr,
                                              gtConcours(DGTree).sID))
                    End If

                Case mdlBoules.E_TypeConcours.eGroupeElargi
                    ' Récupération des informations déja existantes
                    ' Nombre Equipes
                    iNbrPart = db_SelectCount(DGTree, "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                    ' Nombre EquipesOffices
                    iNbrEquiChefDequi =
                        db_SelectCount(DGTree,
                                       "EQUIPE where CHEFEQUI like '%OFFICE%' and DISQUALI='N' and ID_CONCOURS=" &
                                       gtConcours(DGTree).sID)
                    ' Text 27 gives the non-disqualified total and adds the office count only when
                    ' it is above zero.
                    sReponse = RempDonnTrad(bFran, 27, iNbrPart, iNbrEquiChefDequi) & " "
                    ' Nombre EquipesDisqualifiees
                    iDisquali = db_SelectCount(DGTree, "EQUIPE where DISQUALI='O' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                    If iDisquali > 0 Then sReponse = sReponse & RempDonnTrad(bFran, 2, iDisquali)
                    sReponse = sReponse & "<br>"

                    ' Lower bound on the number of qualifiers, two fifths of the field rounded by
                    ' CInt. For example, 13 teams give 5.2, so 5.
                    iNbrEquiChefDequi = CInt(iNbrPart / 5 * 2)
                    ' On considère quand même que 4 équipes peuvent qualifier
                    iTourCadr = CInt((Int((iNbrPart + 1.5) / 2)) + 1)
                    If CType(iTourCadr, Integer) < 4 Then iTourCadr = 4
                    sReponse = sReponse & RempDonnTrad(bFran, 28, iNbrEquiChefDequi, iTourCadr)

                    ' Finds the smallest power of two from 2 upward that is not below the lower
                    ' bound. For example, a lower bound of 5 gives 2, 4 and then 8, so iFrac ends
                    ' at 3.
                    iFrac = 1
                    Do While 2 ^ iFrac < iNbrEquiChefDequi
                        iFrac = iFrac + 1
                    Loop

                    iCadr = CInt(2 ^ iFrac)
                    ' After the loop iCadr is never below the lower bound, so the upper bound
                    ' decides. For example, 8 fits within 5 to 8 and is offered through text 29.
                    ' With bounds 9 and 11, 16 does not fit and is halved to 8, which then needs
                    ' cadrages (text 18).
                    If iCadr >= iNbrEquiChefDequi And iCadr <= iTourCadr Then
                        sReponse = sReponse & RempDonnTrad(bFran, 29, iCadr)
                    Else
                        sReponse = sReponse & RempDonnTrad(bFran, 18)
                        iCadr = CInt(iCadr / 2)
                    End If
                    sReponse = sReponse & Stad2Text(String.Format("F{0}", iCadr / 2), False) & "</b></c>"
                    ' Repeats the same test to choose the sentence ending: text 41 after text 29,
                    ' a plain full stop after text 18.
                    If iCadr >= iNbrEquiChefDequi And iCadr <= iTourCadr Then
                        sReponse = sReponse & RempDonnTrad(bFran, 41) & "<br><br>"
                    Else
                        sReponse = sReponse & ".<br><br>"
                    End If

                    ' CADROFFIMIN and BASEGROU come back as vInfo(0) and vInfo(1). A CADROFFIMIN
                    ' above zero is what allows the chosen base to be described.
                    db_Select(DGTree, "select CADROFFIMIN,BASEGROU from CONCOU where ID=" & gtConcours(DGTree).sID, vInfo)
                    ' The leading "0" lets an empty field convert through CInt; otherwise the
                    ' digits are read unchanged.
                    iCadr = CInt("0" & vInfo(0))
                    iNbrPart = CInt("0" & vInfo(1))
                    ' The base read from CONCOU replaces the team count in iNbrPart and is cached
                    ' on gtConcours(DGTree).
                    gtConcours(DGTree).iBaseGroupe = iNbrPart

                    sReponse = sReponse & RempDonnTrad(bFran, 15, gtConcours(DGTree).iTiraAuto)
                    If iCadr > 0 Then
                        sReponse = sReponse & RempDonnTrad(bFran, 30, iNbrPart) & " "
                        ' Taking Int of the negated logarithm and dropping the sign rounds upward.
                        ' So iFrac is the smallest integer that is not below Log2(iNbrPart).
                        iFrac = CInt(Math.Abs(Int(-Log2(iNbrPart))))
                        iCadr = CInt(2 ^ iFrac)
                        ' An exact power of two needs no cadrage (text 31). Otherwise the bracket
                        ' drops to the power below (text 32). For example, a base of 12 gives 16,
                        ' halved to 8.
                        If 2 ^ iFrac = iNbrPart Then
                            sReponse = sReponse & RempDonnTrad(bFran, 31)
                        Else
                            sReponse = sReponse & RempDonnTrad(bFran, 32)
                            iCadr = CInt(iCadr / 2)
                        End If
                        sReponse = sReponse & Stad2Text(String.Format("F{0}", iCadr / 2), False) & "</b></c>."

                        ' Continuing the example of 12: (12-8)*2+1 = 9, and 12-2^3 = 4 cadrages.
                        ' An exact base sets iCadr to 1.
                        If 2 ^ iFrac = iNbrPart Then
                            iCadr = 1
                        Else
                            iCadr = (iNbrPart - iCadr) * 2 + 1
                            sReponse = sReponse & "<br><br>" & RempDonnTrad(bFran, 19, CInt(iNbrPart - 2 ^ (iFrac - 1)), iCadr, iNbrPart)
                        End If
                    End If


                    ' NBREPOUL3 and NBREPOUL4 receive the lower and upper qualifier bounds. When
                    ' no base was stored, iCadr is still 0 from CADROFFIMIN and 0 is written.
                    If bValiderConc Then
                        db_Exec(DGTree,
                                String.Format("update CONCOU set VALI='O',NBREPOUL3={0},NBREPOUL4={1},CADROFFIMIN={2} where ID={3}",
                                              iNbrEquiChefDequi, iTourCadr, iCadr, gtConcours(DGTree).sID))
                    End If

                Case mdlBoules.E_TypeConcours.eGroupes
                    ' Récupération des informations déja existantes
                    ' Nombre Equipes
                    iNbrPart = db_SelectCount(DGTree, "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                    ' Nombre EquipesOffices
                    iNbrEquiChefDequi =
                        db_SelectCount(DGTree,
                                       "EQUIPE where CHEFEQUI like '%OFFICE%' and DISQUALI='N' and ID_CONCOURS=" &
                                       gtConcours(DGTree).sID)
                    sReponse = RempDonnTrad(bFran, 33, iNbrPart, iNbrEquiChefDequi) & " "
                    ' Nombre EquipesDisqualifiees
                    iDisquali =
                        db_SelectCount(DGTree, "EQUIPE where DISQUALI='O' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                    If iDisquali > 0 Then sReponse = sReponse & RempDonnTrad(bFran, 2, iDisquali)
                    sReponse = sReponse & "<br>"

                    ' CalcGroupes receives the total including disqualified teams. The result is
                    ' read as iPoul4 groups of iPoul3 teams plus iNbrEquiChefDequi groups of
                    ' iTourCadr teams.
                    CalcGroupes(DGTree, iNbrPart + iDisquali, iPoul4, iPoul3, iNbrEquiChefDequi, iTourCadr)

                    ' No groups at all means the composition has not been drawn yet, so text 34
                    ' asks for the draw.
                    If iPoul4 = 0 Then
                        sReponse = sReponse & RempDonnTrad(bFran, 34)
                    Else
                        ' The layout is trusted only when it covers every team. For example, 2
                        ' groups of 5 and 1 group of 4 cover 2*5+1*4 = 14 teams. A mismatch falls
                        ' back to text 34.
                        If iPoul4 * iPoul3 + iNbrEquiChefDequi * iTourCadr = iNbrPart + iDisquali Then
                            If iPoul4 = 1 Then
                                sReponse = sReponse & RempDonnTrad(bFran, 35, iPoul3)
                            Else
                                sReponse = sReponse & RempDonnTrad(bFran, 36, iPoul4, iPoul3)
                            End If

                            ' A second group size is mentioned only when such groups exist.
                            ' Otherwise the sentence is closed with a full stop.
                            If iNbrEquiChefDequi > 0 Then
                                If iNbrEquiChefDequi = 1 Then
                                    sReponse = sReponse & " " & RempDonnTrad(bFran, 37, iTourCadr) & "<br><br>"
                                Else
                                    sReponse = sReponse & " " & RempDonnTrad(bFran, 38, iNbrEquiChefDequi, iTourCadr) &
                                               "<br><br>"
                                End If
                            Else
                                sReponse = sReponse & ".<br><br>"
                            End If

                            ' Exactly two groups in total adds text 20 on how the semi-finals pair
                            ' up.
                            If iPoul4 + iNbrEquiChefDequi = 2 Then
                                sReponse = sReponse & " " & RempDonnTrad(bFran, 20) & "<br><br>"
                            End If

                            sReponse = sReponse & RempDonnTrad(bFran, 15, gtConcours(DGTree).iTiraAuto)
                            ' Text 39 states the minimum of two qualifiers per group. For example,
                            ' 3 groups give 6.
                            sReponse = sReponse & RempDonnTrad(bFran, 39, (iPoul4 + iNbrEquiChefDequi) * 2)

                            ' BASEGROU is read through Val, so an empty value counts as 0 and the
                            ' base description is skipped.
                            iNbrPart = CInt(Val(db_Select(DGTree, "select BASEGROU from CONCOU where ID=" & gtConcours(DGTree).sID)))
                            gtConcours(DGTree).iBaseGroupe = iNbrPart

                            ' Same base calculation as in the enlarged group. When it is skipped,
                            ' or when the layout check failed, iCadr stays 0 for validation.
                            If iNbrPart > 0 Then
                                sReponse = sReponse & "<br><br>" & RempDonnTrad(bFran, 30, iNbrPart) & " "
                                iFrac = CInt(Math.Abs(Int(-Log2(iNbrPart))))
                                iCadr = CInt(2 ^ iFrac)
                                If 2 ^ iFrac = iNbrPart Then
                                    sReponse = sReponse & RempDonnTrad(bFran, 31)
                                Else
                                    sReponse = sReponse & RempDonnTrad(bFran, 32)
                                    iCadr = CInt(iCadr / 2)
                                End If
                                sReponse = sReponse & Stad2Text(String.Format("F{0}", iCadr / 2), False) & "</b></c>."

                                If 2 ^ iFrac = iNbrPart Then
                                    iCadr = 1
                                Else
                                    iCadr = (iNbrPart - iCadr) * 2 + 1
                                    sReponse = sReponse & "<br><br>" & RempDonnTrad(bFran, 19, CInt(iNbrPart - 2 ^ (iFrac - 1)), iCadr, iNbrPart)
                                End If
                            End If


                        Else
                            sReponse = sReponse & RempDonnTrad(bFran, 34)
                        End If
                    End If

                    If bValiderConc Then
                        db_Exec(DGTree,
                                String.Format("update CONCOU set VALI='O',CADROFFIMIN={0} where ID={1}", iCadr,
                                              gtConcours(DGTree).sID))
                    End If

                Case mdlBoules.E_TypeConcours.eSystemeSuisse
                    ' Swiss system: teams, disqualified teams, the number of qualifying rounds and
                    ' the optional base for final rounds.
                    iNbrPart = db_SelectCount(DGTree, "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                    sReponse = RempDonnTrad(bFran, 42, iNbrPart) & " "
                    ' Nombre EquipesDisqualifiees
                    iDisquali =
                        db_SelectCount(DGTree, "EQUIPE where DISQUALI='O' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                    If iDisquali > 0 Then sReponse = sReponse & RempDonnTrad(bFran, 2, iDisquali)
                    sReponse = sReponse & "<br>"

                    ' The round count is stored in TOURSYSTSUIS. A zero, negative or non-numeric
                    ' value falls back to 5 rounds.
                    iNbrEquiChefDequi =
                    CInt(Val(db_Select(DGTree, "select TOURSYSTSUIS from CONCOU where ID=" & gtConcours(DGTree).sID)))
                    If iNbrEquiChefDequi <= 0 Then iNbrEquiChefDequi = 5
                    sReponse = sReponse & RempDonnTrad(bFran, 43, iNbrEquiChefDequi) & " "
                    sReponse = sReponse & "<br><br>" & RempDonnTrad(bFran, 44, iNbrEquiChefDequi) & "<br><br>"
                    sReponse = sReponse & RempDonnTrad(bFran, 15, gtConcours(DGTree).iTiraAuto)
                    
                    iNbrPart = CInt(Val(db_Select(DGTree, "select BASEGROU from CONCOU where ID=" & gtConcours(DGTree).sID)))
                    gtConcours(DGTree).iBaseGroupe = iNbrPart
                    ' Same base description as for groups. iCadr stays 0 when no base above zero
                    ' is stored.
                    If iNbrPart > 0 Then
                        sReponse = sReponse & RempDonnTrad(bFran, 30, iNbrPart) & " "
                        iFrac = CInt (Math.Abs(Int(-Log2(iNbrPart))))
                        iCadr = CInt(2 ^ iFrac)
                        If 2 ^ iFrac = iNbrPart Then
                            sReponse = sReponse & RempDonnTrad(bFran, 31)
                        Else
                            sReponse = sReponse & RempDonnTrad(bFran, 32)
                            iCadr = CInt (iCadr / 2)
                        End If
                        sReponse = sReponse & Stad2Text(String.Format("F{0}", iCadr / 2), False) & "</b></c>."

                        If 2 ^ iFrac = iNbrPart Then
                            iCadr = 1
                        Else
                            iCadr = (iNbrPart - iCadr) * 2 + 1
                            sReponse = sReponse & "<br><br>" & RempDonnTrad(bFran, 19, CInt (iNbrPart - 2 ^ (iFrac - 1)), iCadr, iNbrPart)
                        End If
                    End If
                    If bValiderConc Then
                        db_Exec(DGTree,
                                String.Format("update CONCOU set VALI='O',CADROFFIMIN={0} where ID={1}", iCadr,
                                              gtConcours(DGTree).sID))
                    End If

                Case mdlBoules.E_TypeConcours.eTir
                    ' Récupération des informations déja existantes
                    ' Nombre Equipes
                    iNbrPart = db_SelectCount(DGTree, "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                    sReponse = RempDonnTrad(bFran, 45, iNbrPart) & " "
                    iNbrEquiChefDequi =
                        db_SelectCount(DGTree, "EQUIPE where DISQUALI='O' and ID_CONCOURS=" & gtConcours(DGTree).sID)
                    If iNbrEquiChefDequi > 0 Then sReponse = sReponse & RempDonnTrad(bFran, 2, iNbrEquiChefDequi)
                    ' NBREPOUL4 and NBREPOUL3 come back in that order as vInfo2(0) and vInfo2(1).
                    ' Texts 47 and 48 show them after conversion with Val.
                    db_Select(DGTree,
                              "select NBREPOUL4,NBREPOUL3 from CONCOU where ID=" & gtConcours(DGTree).sID, vInfo2)

                    ' iBase is the player count shown as qualifying for the final rounds. Text 46
                    ' also turns it into a stage label.
                    sReponse = sReponse & "<br><br>" & RempDonnTrad(bFran, 46, iBase)
                    sReponse = sReponse & "<br><br>" & RempDonnTrad(bFran, 47, CInt(Val(vInfo2(0))))
                    sReponse = sReponse & "<br><br>" & RempDonnTrad(bFran, 48, CInt(Val(vInfo2(1)))) & "<br><br>"
                    sReponse = sReponse & RempDonnTrad(bFran, 15, gtConcours(DGTree).iTiraAuto)


                    ' Only VALI is updated for shooting. No figures are stored.
                    If bValiderConc Then
                        db_Exec(DGTree, String.Format("update CONCOU set VALI='O' where ID={0}", gtConcours(DGTree).sID))
                    End If
            End Select

            ' The texts use <c=...> colour tags, and the assembled string passes through
            ' CouleursHTML before it is wrapped in a slightly smaller font and assigned to the
            ' panel.
            htmDonn.text= $"<span style=""font-size:0.9em"">{CouleursHTML(sReponse)}</span>"

        Catch ex As Exception
            ' On any exception the panel keeps its previous content and the error is handed to
            ' ErrEmpile with this routine's names.
            ErrEmpile(NOM_MODULE, NOM_ROUTINE, ex)
        End Try

    End Sub

    ''' <summary>
    ''' The shorter overloads pad the missing parameters with 0 so that every lookup ends in the
    ''' five-parameter form.
    ''' </summary>
    Private Function RempDonnTrad(ByVal bFran As Boolean, ByVal No As Integer) As String
        Return RempDonnTrad(bFran, No, 0, 0, 0)
    End Function

    Private Function RempDonnTrad(ByVal bFran As Boolean, ByVal No As Integer, ByVal Para1 As Integer) As String
        Return RempDonnTrad(bFran, No, Para1, 0, 0)
    End Function

    Private Function RempDonnTrad(ByVal bFran As Boolean, ByVal No As Integer, ByVal Para1 As Integer, ByVal Para2 As Integer) As String
        Return RempDonnTrad(bFran, No, Para1, Para2, 0)
    End Function

    ''' <summary>
    ''' Returns the French or German text for message number No, with up to three integers placed
    ''' into it. Numbers that have no Case, and French text 11 outside 1 to 3, return the empty
    ''' string set on entry. Cases that build the text in RempDonnTrad fall through to the end and
    ''' return what they built. The other cases return directly.
    ''' </summary>
    Private Function RempDonnTrad(ByVal bFran As Boolean, ByVal No As Integer, ByVal Para1 As Integer, ByVal Para2 As Integer, ByVal Para3 As Integer) As String
        RempDonnTrad = ""
        Select Case No
            Case 1
                If bFran Then
                    Return "Veuillez saisir au minimum <c=MAROON><b>6</b> équipes</c>."
                Else
                    Return "Bitte mindenstens <c=MAROON><b>6</b> Teams</c> einschreiben."
                End If

            'Y a t'il eu des disqualifications d'équipes ?
            Case 2
                If bFran Then
                    Return $" Il y a aussi <c=Red><b>{Para1}</b> équipes disqualifiées</c>.<br>"
                Else
                    Return $" Es gibt doch <c=Red><b>{Para1}</b> disqualifizierte Teams</c>.<br>"
                End If

            ' The sentence is left unfinished on purpose: the caller appends text 7 when there are
            ' pools of three, then text 8, which starts with the full stop.
            Case 6
                If bFran Then
                    RempDonnTrad = "Le concours en <c=PURPLE>poules</c> comporte <c=MAROON><b>" & Para1.ToString & "</b> équipes"
                    If Para3 > 0 Then RempDonnTrad = RempDonnTrad & " (dont <b>" & Para3.ToString & " Offices</b>)"
                    RempDonnTrad = RempDonnTrad & "</c>, ce qui représente <c=MAROON><b>" & Para2.ToString & "</b> poules à 4</c>"

                Else
                    RempDonnTrad = RempDonnTrad & "Der <c=PURPLE>Gruppen</c>wettkampf enthält <c=MAROON><b>" & Para1.ToString & "</b> Teams"
                    If Para3 > 0 Then RempDonnTrad = RempDonnTrad & " (deren <b>" & Para3.ToString & " Office</b>)"
                    RempDonnTrad = RempDonnTrad & "</c>, d. h. <c=MAROON><b>" & Para2.ToString & "</b> Gruppen von 4</c>"
                End If

            Case 7
                If bFran Then
                    Return " et <c=MAROON><b>" & Para1.ToString & "</b> poule(s) à 3</c>"
                Else
                    Return " und <c=MAROON><b>" & Para1.ToString & "</b> Gruppen von 3</c>"
                End If

            Case 8
                If bFran Then
                    Return ".<br>A l'issue des poules, il y aura donc <c=MAROON><b>" & Para1.ToString & "</b> équipes qualifiées</c>."
                Else
                    Return ".<br>Am Ende der Gruppen, <c=MAROON><b>" & Para1.ToString & "</b> Teams werden qualifiziert</c>."
                End If

            Case 9
                If bFran Then
                    ' Para1 is added only when it is above zero, so a zero count gives only the
                    ' linking sentence.
                    RempDonnTrad = "Le concours en <c=PURPLE>élimination directe</c> est lié à un concours, et les perdants de la phase qualificative sont <c=PURPLE>récupérés automatiquement</c>."
                    If Para1 > 0 Then RempDonnTrad = RempDonnTrad & "<br>Le concours comportera alors <c=MAROON><b>" & Para1.ToString & " équipes</b></c>."
                Else
                    RempDonnTrad = "Der Wettkampf in <c=PURPLE>direkter Ausscheidung</c> ist an einen Wettkampf angehängt, und die Verlierer von Qualifikationrunde sind <c=PURPLE>automatisch zurückgeholt</c>."
                    If Para1 > 0 Then RempDonnTrad = RempDonnTrad & "<br>So wird der Wettkampf <c=MAROON><b>" & Para1.ToString & " Teams</b></c> enthalten."
                End If

            Case 10
                If bFran Then
                    ' The printed total is Para1 + Para2, because the caller passes the non-office
                    ' count and the office count separately.
                    RempDonnTrad = "Le concours en <c=PURPLE>élimination directe</c> comporte <c=MAROON><b>" & (Para1 + Para2).ToString & "</b> équipes"
                    If Para2 > 0 Then RempDonnTrad = RempDonnTrad & " dont <b>" & Para2.ToString & " Offices</b>"
                Else
                    RempDonnTrad = "Der Wettkampf in <c=PURPLE>direkter Ausscheidung</c> enthält <c=MAROON><b>" & (Para1 + Para2).ToString & "</b> Teams"
                    If Para2 > 0 Then RempDonnTrad = RempDonnTrad & " deren <b>" & Para2.ToString & " Office</b>"
                End If
                RempDonnTrad = RempDonnTrad & "</c>."

            ' French uses an ordinal word for each of rounds 1 to 3. German inserts the number
            ' directly.
            Case 11
                If bFran Then
                    Select Case Para1
                        Case 1
                            Return "Les <c=PURPLE>cadrages</c> se jouent au <c=MAROON><b>premier tour</b></c>.<br>"
                        Case 2
                            Return "Les <c=PURPLE>cadrages</c> se jouent au <c=MAROON><b>deuxième tour</b></c>.<br>"
                        Case 3
                            Return "Les <c=PURPLE>cadrages</c> se jouent au <c=MAROON><b>troisième tour</b></c>.<br>"
                    End Select
                Else
                    Return "Die <c=PURPLE>Cadrages</c> werden vor der <c=MAROON><b>" & Para1.ToString & ". Runde</b></c> gespielt.<br>"
                End If

            Case 12
                If bFran Then
                    RempDonnTrad = "Toutes les équipes jouent un <c=MAROON>premier tour</c> avant les cadrages"
                    ' An odd count leaves one team without an opponent in the first round. For
                    ' example, 13 gives "sauf la n° 13".
                    If Para1 Mod 2 = 1 Then RempDonnTrad = RempDonnTrad & ", sauf la <c=PURPLE>n° " & Para1.ToString & "</c> qui est office"
                Else
                    RempDonnTrad = "Alle Teams spielen eine <c=MAROON>erste Runde</c> bevor die Cadrages"
                    If Para1 Mod 2 = 1 Then RempDonnTrad = RempDonnTrad & ", ausser die <c=PURPLE>" & Para1.ToString & "</c>, die office ist"
                End If
                RempDonnTrad = RempDonnTrad & ".<br>"

            Case 13
                If bFran Then
                    RempDonnTrad = "Toutes les équipes jouent <c=MAROON>deux tours</c> avant les cadrages"
                    ' There are four outcomes: both counts odd, only the first, only the second,
                    ' or neither. Each names the matching team numbers and rounds.
                    If Para1 Mod 2 = 1 Then
                        RempDonnTrad = RempDonnTrad & ", sauf la <c=PURPLE>n° " & Para1.ToString & "</c>"
                        If Para2 Mod 2 = 1 Then
                            RempDonnTrad = RempDonnTrad & " et la <c=PURPLE>n° " & Para2.ToString & "</c> qui sont office pour les premier et second tours"
                        Else
                            RempDonnTrad = RempDonnTrad & " qui est office pour le premier tour"
                        End If
                    ElseIf Para2 Mod 2 = 1 Then
                        RempDonnTrad = RempDonnTrad & ", sauf la <c=PURPLE>n° " & Para2.ToString & "</c> qui est office pour le second tour"
                    End If
                Else
                    RempDonnTrad = "Alle Teams spielen <c=MAROON>zwei Runden</c> bevor die Cadrages"
                    If Para1 Mod 2 = 1 Then
                        RempDonnTrad = RempDonnTrad & ", ausser die <c=PURPLE>" & Para1.ToString & ".</c>"
                        If Para2 Mod 2 = 1 Then
                            RempDonnTrad = RempDonnTrad & " und die <c=PURPLE>" & Para2.ToString & "</c>, die für die erste und zweite Runden office sind"
                        Else
                            RempDonnTrad = RempDonnTrad & " die für die erste Runde office ist"
                        End If
                    ElseIf Para2 Mod 2 = 1 Then
                        RempDonnTrad = RempDonnTrad & ", ausser die <c=PURPLE>" & Para2.ToString & "</c>, die für die zweite Runde office ist"
                    End If
                End If
                RempDonnTrad = RempDonnTrad & ".<br><br>"

            ' Ends in an open <c=BLUE><b>. The caller must append the stage label and close it
            ' with "</b></c>".
            Case 14
                If bFran Then
                    Return "Le nombre d'équipes qualifiées permet de commencer les tours finaux <c=PURPLE>sans cadrages</c> en <c=BLUE><b>"
                Else
                    Return "Die Anzahl der qualifizierten Teams erlaubt den Beginn der Endspiele <c=PURPLE>ohne Cadrages</c> als <c=BLUE><b>"
                End If

            Case 15
                ' -1 and 0 select fixed sentences. Any other value is the stage up to which the
                ' draw is automatic: Para1 becomes an "F{n}" label through Stad2Text and replaces
                ' [X].
                Select Case Para1
                    Case -1
                        If bFran Then
                            RempDonnTrad = "Le <c=DodgerBlue>système tennis</c> est activé pour les tours finaux."
                        Else
                            RempDonnTrad = "Das <c=DodgerBlue>Tennissystem</c> ist für die Endrunden aktiviert."
                        End If
                    Case 0
                        If bFran Then
                            RempDonnTrad = "Le tirage au sort pour les tours finaux est <c=DodgerBlue>manuel</c>."
                        Else
                            RempDonnTrad = "Die Auslosung für die Endrunden ist <c=DodgerBlue>manuell</c>."
                        End If
                    Case Else
                        If bFran Then
                            RempDonnTrad = "Le tirage au sort <c=DodgerBlue>automatique</c> est activé pour les tours finaux jusqu'en <c=DARKGREEN>[X]</c>."
                        Else
                            RempDonnTrad = "Die <c=DodgerBlue>automatische</c> Auslosung ist für die Endrunden bis zum <c=DARKGREEN>[X]</c> aktiviert."
                        End If
                        RempDonnTrad = RempDonnTrad.Replace("[X]", Stad2Text(String.Format("F{0}", Para1), False))
                End Select
                RempDonnTrad = RempDonnTrad & "<br><br>"

            Case 16
                If bFran Then
                    Return "<br>Le tour après les poules se joue également en <c=BLUE><b>poules</c></b>."
                Else
                    Return "<br>Runde nach Poules spielt auch in <c=BLUE><b>Poules</c></b>."
                End If

            Case 17
                If bFran Then
                    ' Contains an [X] placeholder that the caller replaces with a stage label.
                    Return "<br><br>Les <c=PURPLE>[X]</c> se jouent en <c=DodgerBlue>poules</c>."
                Else
                    Return "<br><br>Runde von <c=PURPLE>[X]</c> spielen in <c=DodgerBlue>Poules</c>."
                End If

            ' Ends in an open <c=BLUE><b>, like texts 14, 26, 29, 31 and 32.
            Case 18
                If bFran Then
                    Return "Les <c=PURPLE>cadrages</c> permettront de commencer les tours finaux en <c=BLUE><b>"
                Else
                    Return "Nach den <c=PURPLE>Cadrages</c> beginnen die Endspiele als <c=BLUE><b>"
                End If

            Case 19
                If bFran Then
                    ' Para1 is the number of cadrages and chooses singular or plural. When Para2
                    ' equals Para3, a single office number is named instead of a range.
                    If Para1 > 1 Then
                        RempDonnTrad = "<c=BLUE><b>" & Para1.ToString & "</b> cadrages</c> devront se jouer. Lors du tirage au sort pour les <c=PURPLE>cadrages</c>,"
                    Else
                        RempDonnTrad = "<c=BLUE><b>" & Para1.ToString & "</b> cadrage</c> devra se jouer. Lors du tirage au sort pour le <c=PURPLE>cadrage</c>,"
                    End If

                    If Para2 = Para3 Then
                        RempDonnTrad = RempDonnTrad & " le numéro <c=BLUE><b>" & Para2.ToString & "</b></c> sera <c=PURPLE>office</c>."
                    Else
                        RempDonnTrad = RempDonnTrad & String.Format(" les numéros <c=BLUE><b>{0}</b></c> à <c=BLUE><b>{1}</b></c> seront <c=PURPLE>offices</c>.", Para2, Para3)
                    End If

                Else
                    If Para1 > 1 Then
                        RempDonnTrad = "<c=BLUE><b>" & Para1.ToString & "</b> Cadrages</c> müßen gespielt werden. Während der Auslosung für die <c=PURPLE>Cadrages</c>,"
                    Else
                        RempDonnTrad = "<c=BLUE><b>" & Para1.ToString & "</b> Cadrage</c> muß gespielt werden. Während der Auslosung für die <c=PURPLE>Cadrage</c>,"
                    End If

                    If Para2 = Para3 Then
                        RempDonnTrad = RempDonnTrad & " die Nummer <c=BLUE><b>" & Para2.ToString & "</b></c> wird <c=PURPLE><i>Office</i></c>."
                    Else
                        RempDonnTrad = RempDonnTrad & String.Format(" die Nummern <c=BLUE><b>{0}</b></c> bis <c=BLUE><b>{1}</b></c> werden <c=PURPLE><i>Offices</i></c>.", Para2, Para3)
                    End If
                End If

            Case 20
                If bFran Then
                    Return "Il y a <c=BLUE><b>2</b> groupes</c>. Si vous qualifiez les <c=GREEN><b>deux</b> meilleures équipes</c> de chaque groupe, les demi-finales seront ainsi : <b>1ère du groupe A</b> contre <b>2ème du groupe B</b>, et <b>1ère du B</b> contre <b>2ème du A</b>."
                Else
                    Return "Es gibt <c=BLUE><b>2</b> Gruppen</c>. Wenn Sie die <c=GREEN><b>beiden</b> besten Teams</c> aus jeder Gruppe qualifizieren, sehen die Halbfinalspiele wie folgt aus: <b>1. der Gruppe A</b> gegen <b>2. der Gruppe B</b> und <b>1. der Gruppe B</b> gegen <b>2. der Gruppe A</b>."
                End If

            Case 22
                If bFran Then
                    Return "Le concours est en <c=PURPLE>cascade</c> (mode <c=PURPLE>ABC</c>)."
                Else
                    Return "Der Wettkampf ist in <c=PURPLE>ABC</c> modus."
                End If

            Case 23
                If bFran Then
                    ' Para1 is a character code, turned back into the competition letter by Chr.
                    Return "Vous êtes maintenant sur le <c=MAROON>concours <b>" & Chr(Para1) & "</b></c>."
                Else
                    Return "Sie sind jetzt im <c=MAROON>Wettkampf <b>" & Chr(Para1) & "</b></c>."
                End If

            Case 24
                If bFran Then
                    If Para2 > 0 Then
                        Return $"Le <c=PURPLE>concours A</c> comporte <c=MAROON><b>{Para1}</b> équipes (dont <b>{Para2} Offices</b>)</c>."
                    Else
                        Return "Le <c=PURPLE>concours A</c> comporte <c=MAROON><b>" & Para1.ToString & "</b> équipes</c>."
                    End If
                Else
                    If Para2 > 0 Then
                        Return $"Er enthält <c=MAROON><b>{Para1}</b> Teams (deren <b>{Para2} Office</b>)</c>."
                    Else
                        Return "Er enthält <c=MAROON><b>" & Para1.ToString & "</b> Teams</c>."
                    End If
                End If

            Case 25
                If bFran Then
                    ' Para1 is the letter's character code and Para2 the number of teams left at
                    ' the third round.
                    Return String.Format("Dans le <c=MAROON><b>{0}</b></c>, lors du troisième tour, il restera <c=BLUE><b>{1}</b> équipes</c>.", Chr(Para1), Para2)
                Else
                    Return String.Format("Im <c=MAROON><b>{0}</b></c>, während der 3. Runde, <c=BLUE><b>{1}</b> Teams</c> verbleiben.", Chr(Para1), Para2)
                End If

            Case 26
                If bFran Then
                    Return "Le concours pourra continuer directement en <c=BLUE><b>"
                Else
                    Return "Der Wettkampf kann direkt als <c=BLUE><b>"
                End If

            Case 27
                If bFran Then
                    If Para2 > 0 Then
                        Return $"Le concours en <c=PURPLE>groupe élargi</c> comporte <c=MAROON><b>{Para1}</b> équipes (dont <b>{Para2} Offices</b>)</c>."
                    Else
                        Return "Le concours en <c=PURPLE>groupe élargi</c> comporte <c=MAROON><b>" & Para1.ToString & "</b> équipes</c>."
                    End If
                Else
                    If Para2 > 0 Then
                        Return $"Der <c=PURPLE>erweiterte Gruppen</c>wettkampf enthält <c=MAROON><b>{Para1}</b> Teams (deren <b>{Para2} Office</b>)</c>."
                    Else
                        Return "Der <c=PURPLE>erweiterte Gruppen</c>wettkampf enthält <c=MAROON><b>" & Para1.ToString & "</b> Teams</c>."
                    End If
                End If

            Case 28
                If bFran Then
                    Return String.Format("Le nombre d'équipes à qualifier après les <c=PURPLE><b>quatre</b> matchs qualificatifs</c> devra se situer entre <c=MAROON><b>{0}</b></c> et <c=MAROON><b>{1}</b></c>.<br><br>", Para1, Para2)
                Else
                    Return String.Format("Die Anzahl der zu qualifizierenden Teams nach den <c=PURPLE><b>4</b> qualifizierten Spielen</c>, muß zwischen <c=MAROON><b>{0}</b></c> und <c=MAROON><b>{1}</b></c> sein.<br><br>", Para1, Para2)
                End If

            Case 29
                If bFran Then
                    Return "Il est possible de qualifier <c=BLUE><b>" & Para1.ToString & "</b> équipes</c> permettant de commencer en <c=BLUE><b>"
                Else
                    Return "Es ist möglich <c=BLUE><b>" & Para1.ToString & "</b> Teams</c> zu qualifizieren, um die <c=BLUE><b>"
                End If

            Case 30
                If bFran Then
                    Return "Vous avez choisi de qualifier <c=BLUE><b>" & Para1.ToString & "</b> équipes</c>."
                Else
                    Return "Sie haben <c=BLUE><b>" & Para1.ToString & "</b> Teams</c> qualifiziert."
                End If

            Case 31
                If bFran Then
                    Return "Les tours finaux commenceront donc <c=PURPLE>sans cadrages</c> en <c=BLUE><b>"
                Else
                    Return "Die Endspiele beginnen <c=PURPLE>ohne Cadrages</c> <c=BLUE><b>"
                End If

            Case 32
                If bFran Then
                    Return "Les tours finaux commenceront donc <c=PURPLE>par des cadrages</c>, permettant de commencer en <c=BLUE><b>"
                Else
                    Return "Nach den <c=PURPLE>Cadrages</c> beginnen die Endspiele als <c=BLUE><b>"
                End If

            Case 33
                If bFran Then
                    RempDonnTrad = "Le concours en <c=PURPLE>groupes</c> comporte <c=MAROON><b>" & Para1.ToString & "</b> équipes"
                    If Para2 > 0 Then RempDonnTrad = RempDonnTrad & " (dont <b>" & Para2.ToString & " Offices</b>)"
                Else
                    RempDonnTrad = "Der <c=PURPLE>Gruppen</c>wettkampf enthält <c=MAROON><b>" & Para1.ToString & "</b> Teams"
                    If Para2 > 0 Then RempDonnTrad = RempDonnTrad & " (deren <b>" & Para2.ToString & " Office</b>)"
                End If
                RempDonnTrad = RempDonnTrad & "</c>."

            Case 34
                If bFran Then
                    Return "Vous devez choisir la <c=PURPLE>composition des groupes</c> en effectuant un <c=PURPLE>tirage au sort</c>."
                Else
                    Return "Sie müßen die <c=PURPLE>Komposition der Gruppen</c> mittels einer <c=PURPLE>Auslosung</c> wählen."
                End If

            Case 35
                If bFran Then
                    Return "Les équipes sont réparties en <c=MAROON><b>1</b> groupe de <b>" & Para1.ToString & "</b></c>"
                Else
                    Return "Die Teams sind aufgeteilt in <c=MAROON><b>1</b> Gruppe von <b>" & Para1.ToString & "</b></c>"
                End If

            Case 36
                If bFran Then
                    Return String.Format("Les équipes sont réparties en <c=MAROON><b>{0}</b> groupes de <b>{1}</b></c>", Para1, Para2)
                Else
                    Return String.Format("Die Teams sind aufgeteilt in <c=MAROON><b>{0}</b> Gruppen von <b>{1}</b></c>", Para1, Para2)
                End If

            Case 37
                If bFran Then
                    Return "et <c=MAROON><b>1</b> groupe de <b>" & Para1.ToString & "</b></c>."
                Else
                    Return "und <c=MAROON><b>1</b> Gruppe von <b>" & Para1.ToString & "</b></c>."
                End If

            Case 38
                If bFran Then
                    Return String.Format("et <c=MAROON><b>{0}</b> groupes de <b>{1}</b></c>.", Para1, Para2)
                Else
                    Return String.Format("und <c=MAROON><b>{0}</b> Gruppen von <b>{1}</b></c>.", Para1, Para2)
                End If

            Case 39
                If bFran Then
                    Return "Il faudra qualifier au <c=PURPLE>minimum</c> les <c=PURPLE>deux meilleures équipes</c> de chaque groupe, donc au <c=MAROON>minimum <b>" & Para1.ToString & "</b> équipes</c>."
                Else
                    Return "<c=PURPLE>Mindenstens</c> die <c=PURPLE>zwei besten Teams</c> von jeder Gruppe sollten qualifiziert werden, <c=MAROON>mindenstens <b>" & Para1.ToString & "</b> Teams</c>."
                End If

            ' Texts 40 and 41 close sentences that were left open: French needs only a full stop,
            ' while German adds the verb that ends the clause.
            Case 40
                If bFran Then
                    Return "."
                Else
                    Return " weitergeführt werden."
                End If

            Case 41
                If bFran Then
                    Return "."
                Else
                    Return " zu beginnen."
                End If

            Case 42
                If bFran Then
                    RempDonnTrad = "Le concours en <c=PURPLE>système suisse</c> comporte <c=MAROON><b>" & Para1.ToString & "</b> équipes</c>."
                Else
                    RempDonnTrad = "Wettkampf im <c=PURPLE>Swiss System</c> enthält <c=MAROON><b>" & Para1.ToString & "</b> Teams</c>."
                End If
                RempDonnTrad = RempDonnTrad & " "

            Case 43
                If bFran Then
                    RempDonnTrad = "Il y aura <b>" & Para1.ToString & " tours qualificatifs</b>."
                Else
                    RempDonnTrad = "<b>" & Para1.ToString & " Runden</b> werden gespielt."
                End If
                RempDonnTrad = RempDonnTrad & " "

            Case 44
                If bFran Then
                    RempDonnTrad = "Vous pourrez soit établir le classement directement après les " & Para1.ToString & " tours, soit qualifier des équipes pour des tours finaux."
                Else
                    RempDonnTrad = "Sie werden entweder die Rangliste direkt nach den " & Para1.ToString & " Runden erstellen, oder Teams für die Endrunden qualifizieren."
                End If
                RempDonnTrad = RempDonnTrad & " "

            Case 45
                If bFran Then
                    RempDonnTrad = "Le concours de <c=PURPLE>tir</c> comporte <c=MAROON><b>" & Para1.ToString & "</b> joueurs</c>."
                Else
                    RempDonnTrad = "<c=PURPLE>Shiess-Wettkampf</c> enthält <c=MAROON><b>" & Para1.ToString & "</b> Spielern</c>."
                End If
                RempDonnTrad = RempDonnTrad & " "

            Case 46
                If bFran Then
                    ' Para1 \ 2 is integer division. For example, 16 qualified players give the
                    ' label for "F8".
                    RempDonnTrad = String.Format("Après les <c=PURPLE>deux tours </c>de la phase qualificative, <c=BLUE><b>{0} joueurs</b></c> seront qualifiés pour les tours finaux qui vont débuter en <c=BLUE>{1}</c>.", Para1, Stad2Text(String.Format("F{0}", Para1 \ 2), False))
                Else
                    ' German falls back to the French text, marked with a leading "~". The inner
                    ' call already adds a trailing space and the outer one adds another.
                    RempDonnTrad = "~" & RempDonnTrad(True, No, Para1, Para2)
                End If
                RempDonnTrad = RempDonnTrad & " "

            Case 47
                If bFran Then
                    RempDonnTrad = String.Format("Après le 1er tour, il y aura <c=GREEN>{0} joueurs qualifiés</c>.", Para1)
                Else
                    ' Same French fallback with a "~" prefix as text 46.
                    RempDonnTrad = "~" & RempDonnTrad(True, No, Para1)
                End If
                RempDonnTrad = RempDonnTrad & " "

            Case 48
                If bFran Then
                    RempDonnTrad = String.Format("Au deuxième tour, <c=GREEN>{0} joueurs</c> pourront jouer le <c=GREEN>repêchage</c>.", Para1)
                Else
                    ' Same French fallback with a "~" prefix as texts 46 and 47.
                    RempDonnTrad = "~" & RempDonnTrad(True, No, Para1)
                End If
                RempDonnTrad = RempDonnTrad & " "
        End Select
    End Function
End Module
