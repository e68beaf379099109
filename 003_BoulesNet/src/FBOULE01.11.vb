' Checks the draw of the current competition branch and gathers warning texts for it, inside the
' partial form class FBOULE01. InfoTiragePoul reads the competition type from gtConcours(Branche),
' queries EQUIPE and its linked tables through db_Select and db_SelectCount, and appends each
' finding built by ErrApp to one message string that it returns. Draw numbers (TIRAPOUL) are read
' as consecutive blocks: four-team pools first, then three-team pools, so the pool counts must be
' known before any block arithmetic. Option Compare Text makes every string equality in the file
' case-insensitive.
Option Compare Text
Imports System.Drawing.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TaskbandClock
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Partial Friend Class FBOULE01
    Inherits FBASE001

    ''' <summary>
    ''' Groups identifier strings into three families by field prefix: GENR, TYPE and CLAS.
    ''' </summary>
    Private Structure NOMENC_ID
        Friend ID_GENR_A As String
        Friend ID_GENR_B As String
        Friend ID_GENR_C As String
        Friend ID_TYPE_POULES As String
        Friend ID_TYPE_ELIMDIRECTE As String
        Friend ID_TYPE_CASCADE As String
        Friend ID_TYPE_GROUPEELARGI As String
        Friend ID_TYPE_GROUPES As String
        Friend ID_TYPE_SYSTSUIS As String
        Friend ID_TYPE_TIR As String
        Friend ID_CLAS_CANTONAL As String
        Friend ID_CLAS_CONCNATION As String
        Friend ID_CLAS_COUPECANT As String
        Friend ID_CLAS_COUPESUIS As String
        Friend ID_CLAS_FRANCOSUIS As String
        Friend ID_CLAS_GRANDPRIX As String
        Friend ID_CLAS_INTERNAT As String
        Friend ID_CLAS_MASTERS As String
        Friend ID_CLAS_NATIONAL As String
        Friend ID_CLAS_PROPAGANDE As String
    End Structure

    '------------------------------------------------------------------------------
    ' Contrôle des poules, tirage au sort, équipes classées aux poules et éliminatoires
    '
    ' Retour
    '       = message d'erreur
    '------------------------------------------------------------------------------
    Private Function InfoTiragePoul() As String
        Const Sub_Nom As String = "InfoTiragePoul"

        ' Stays empty for eTir and eGroupes competitions, and also when an exception is caught,
        ' because MsgInfo is copied into it only at the end of the Try block.
        Dim ValRet As String = ""
        If gtConcours(Branche).eType = E_TypeConcours.eTir Or
           gtConcours(Branche).eType = E_TypeConcours.eGroupes Then
        Else
            Dim sSql As String


            Dim MsgInfo As String = ""

            Dim iNbPoulesReg As Integer
            Dim iNbPoulesInc As Integer
            Try
                If gtConcours(Branche).eType = E_TypeConcours.ePoules Then
                    ' poules43 fills iNbPoulesReg and iNbPoulesInc, which the rest of the method
                    ' uses as the counts of four-team pools (draw numbers 1 to iNbPoulesReg*4) and
                    ' of the three-team pools that follow them.
                    poules43(Branche, iNbPoulesReg, iNbPoulesInc, False, False, chkQualBase.Checked, CInt(cboBase.Text))
                    If iNbPoulesReg > 0 Then
                        ' Maps each draw number to its four-team pool index (TIRAPOUL-1)\4 and
                        ' keeps pools holding more than one team that matches the fixed club ID or
                        ' whose player or captain text contains OFFICE; a result of 1 is reported
                        ' as draws 5 to 8.
                        sSql = String.Format("select (TIRAPOUL-1)\4 from EQUIPE where TIRAPOUL<={0} and (''&ID_CLUB='9145V36133MEGSC0000077' or NOM_JOUE&CHEFEQUI like '%OFFICE%') and ID_CONCOURS=$ group by (TIRAPOUL-1)\4 having count(1)>1", iNbPoulesReg * 4)
                        sSql = db_Select(Branche, sSql)
                        If sSql.Length > 0 Then
                            Dim iTirag As Integer = CInt(sSql)
                            MsgInfo += ErrApp(464, "RED", "4", (iTirag * 4 + 1).ToString, (iTirag * 4 + 4).ToString)
                        End If
                    End If
                    If iNbPoulesInc > 0 Then
                        ' Same idea for the three-team pools, offset past the four-team block, but
                        ' with no count filter, so one matching team is enough; with 2 four-team
                        ' pools, draw 12 gives (12-8-1)\3 = 1, reported as draws 12 to 14.
                        sSql = String.Format("select (TIRAPOUL-{0}-1)\3 from EQUIPE where (''&ID_CLUB='9145V36133MEGSC0000077' or NOM_JOUE&CHEFEQUI like '%OFFICE%') and TIRAPOUL>{1} and ID_CONCOURS=$", iNbPoulesReg * 4, iNbPoulesReg * 4)
                        sSql = db_Select(Branche, sSql)
                        If sSql.Length > 0 Then
                            Dim iTirag As Integer = iNbPoulesReg * 4 + CInt(sSql) * 3
                            MsgInfo += ErrApp(465, "RED", "3", (iTirag + 1).ToString, (iTirag + 3).ToString)
                        End If
                    End If
                End If
                ' The pair clash checks below run only when every non-disqualified team already
                ' has a draw number.
                Dim NbEqui As Integer = db_SelectCount(Branche, "EQUIPE where DISQUALI='N' and TIRAPOUL is null and ID_CONCOURS=$")
                If NbEqui = 0 Then
                    ' Returns one 'L' row per letter linking a drawn team to a match, carrying the
                    ' club ID (or the captain when MITI is not 'N') of both match teams, plus one
                    ' 'E' row for each team with no letter; the columns are kind, draw number,
                    ' captain, then the two club-or-captain values, ordered by draw number.
                    sSql = "select 'L',e.TIRAPOUL,e.CHEFEQUI,iif(e1.MITI='N',e1.ID_CLUB,e1.CHEFEQUI),iif(e2.MITI='N',e2.ID_CLUB,e2.CHEFEQUI)
	                  from EQUIPE E1,EQUIPE E2,MATCHS M,LETTRE L,JOUNLI J,EQUIPE E 
	                  where e1.ID=m.ID_EQU1 and e2.ID=m.ID_EQU2
	                  and m.ID=l.ID_MATC and l.ID_jnli=j.ID and j.ID_equi=e.ID
	                  and e.DISQUALI='N' and e.TIRAPOUL is not null and e.ID_CONCOURS=$
	                 union
	                  select 'E',e.TIRAPOUL,e.CHEFEQUI,iif(e.MITI='N',e.ID_CLUB,e.CHEFEQUI),e.CHEFEQUI
	                  from EQUIPE E 
	                  where not exists(select 1 from LETTRE L where l.ID_JNLI in (select j.ID from JOUNLI J where j.ID_EQUI=e.ID))
	                  and e.DISQUALI='N' and e.TIRAPOUL is not null and e.ID_CONCOURS=$
	                 order by e.TIRAPOUL"
                    Dim vEquiTira(,) As String
                    ' NbTirag is the number of rows loaded into vEquiTira, which is indexed as
                    ' (column, row).
                    Dim NbTirag As Integer = db_Select(Branche, sSql, vEquiTira)
                    If gtConcours(Branche).eType = E_TypeConcours.eElimDirecte AndAlso
                       gtConcours(Branche).iElimTourCadr = 1 AndAlso
                       Not Puissance2(NbTirag) Then
                        ' For a count that is not a power of two, in direct elimination with a
                        ' first qualifying round, only the first (N - 2^floor(log2 N))*2 rows are
                        ' checked; with 11 rows, 2^3 = 8, so 6 rows remain.
                        Dim iExpo As Integer = CInt(Int(Log2(NbTirag)))
                        Dim iPuiss As Integer = CInt(2 ^ iExpo)
                        iPuiss = (NbTirag - iPuiss) * 2 + 1
                        NbTirag = iPuiss - 1
                    End If
                    ' Stops one row early so that row w+1 always exists.
                    NbTirag -= 1
                    If gtConcours(Branche).eType <> E_TypeConcours.ePoules Then
                        ' Outside pool competitions this makes iNbPoulesReg*4 at least NbTirag+1,
                        ' so the extra row skip after a pair never fires there.
                        iNbPoulesReg = NbTirag
                    End If
                    Dim w As Integer = 0
                    Do While w < NbTirag
                        Dim Tirag As Integer = CInt(vEquiTira(1, w))
                        ' Only pairs with consecutive draw numbers starting on an odd one are
                        ' compared (1-2, 3-4, ...), so draws 2 and 3 are never tested against each
                        ' other.
                        If CInt(vEquiTira(1, w + 1)) = Tirag + 1 AndAlso
                           Tirag Mod 2 = 1 Then
                            ' A clash is any shared club or captain between the two rows.
                            If vEquiTira(3, w) = vEquiTira(3, w + 1) OrElse
                               vEquiTira(3, w) = vEquiTira(4, w + 1) Then
                                ' The shared column-3 value is used as a clubs ID to fetch the
                                ' name shown in message 468.
                                Dim nomClb = db_Select(Branche, String.Format("select NOM from clubs where ID={0}", db_Format(vEquiTira(3, w))))
                                MsgInfo += ErrApp(468, vEquiTira(1, w), vEquiTira(1, w + 1), nomClb)
                            ElseIf vEquiTira(4, w) = vEquiTira(3, w + 1) OrElse
                                   vEquiTira(4, w) = vEquiTira(4, w + 1) Then
                                Dim nomClb = db_Select(Branche, String.Format("select NOM from clubs where ID={0}", db_Format(vEquiTira(4, w))))
                                MsgInfo += ErrApp(468, vEquiTira(1, w), vEquiTira(1, w + 1), nomClb)
                            End If
                            ' Moves past the compared pair; once beyond the four-team block, one
                            ' more row is skipped.
                            w += 2
                            If w > iNbPoulesReg * 4 Then
                                w += 1
                            End If
                        Else
                            w += 1
                        End If
                    Loop
                    If gtConcours(Branche).eType = E_TypeConcours.eElimDirecte Then
                        If gtConcours(Branche).iElimTourCadr = 1 Then
                            ' Val turns an empty result (no matching team) into 0, which skips the
                            ' check.
                            Dim NbTirag2 As Integer = CInt(Val(db_Select(Branche, "select max(TIRAPOUL) from EQUIPE where (''&ID_CLUB='9145V36133MEGSC0000077' or NOM_JOUE&CHEFEQUI like '%OFFICE%') and DISQUALI='N' and ID_CONCOURS=$")))
                            If NbTirag2 > 0 Then
                                Dim NbEquP As Integer = db_SelectCount(Branche, "EQUIPE where DISQUALI='N' and ID_CONCOURS=$")
                                ' KbTot is the qualifying-round row count plus one: with 11 teams
                                ' it is (11-8)*2+1 = 7, so message 473 is added when a matching
                                ' team has draw number 7 or higher.
                                Dim KbTot As Integer = CInt(Int(Log2(NbEquP)))
                                KbTot = (NbEquP - CInt(2 ^ KbTot)) * 2 + 1
                                If Not Puissance2(NbEquP) AndAlso NbTirag2 >= KbTot Then
                                    MsgInfo += ErrApp(473)
                                End If
                            End If
                        Else
                            ' In later first rounds, an odd count of teams that neither match the
                            ' fixed club ID nor contain the OFFICE text raises message 474 with
                            ' the round and that count.
                            Dim NbTirag2 As Integer = db_SelectCount(Branche, "EQUIPE where not (''&ID_CLUB='9145V36133MEGSC0000077' or NOM_JOUE&CHEFEQUI like '%OFFICE%') and DISQUALI='N' and ID_CONCOURS=$")
                            If NbTirag2 Mod 2 = 1 Then
                                MsgInfo += ErrApp(474, gtConcours(Branche).iElimTourCadr.ToString, NbTirag2.ToString)
                            End If
                        End If
                    End If
                End If
                Dim i As Integer
                If gtConcours(Branche).eType = E_TypeConcours.ePoules Then
                    i = 1
                    ' Compares each four-team pool with the next one: the query counts teams with
                    ' MITI='N' in draws i+4 to i+7 whose club also appears in draws i to i+3, so
                    ' with i = 1 it checks pool 5-8 against pool 1-4. Counts of 0 and 1 are
                    ' accepted, and higher counts get a stronger colour.
                    Do While i <= (iNbPoulesReg - 1) * 4
                        sSql = String.Format("{0}{1} and {2} and ID_CLUB in (select ID_CLUB from {3}{4} and {5})", "EQUIPE Where MITI='N' and ID_CONCOURS=$ and TIRAPOUL between ", i + 4, i + 7, "EQUIPE Where MITI='N' and ID_CONCOURS=$ and TIRAPOUL between ", i, i + 3)
                        NbEqui = db_SelectCount(Branche, sSql)
                        Select Case NbEqui
                            Case 0
                            Case 1
                            Case 2
                                MsgInfo += ErrApp(380, "BLUE", "4", (i + 4).ToString, (i + 7).ToString, Trad("deux"))
                            Case 3
                                MsgInfo += ErrApp(380, "PURPLE", "4", (i + 4).ToString, (i + 7).ToString, Trad("trois"))
                            Case 4
                                MsgInfo += ErrApp(380, "RED", "4", (i + 4).ToString, (i + 7).ToString, Trad("quatre"))
                        End Select
                        i += 4
                    Loop
                    ' On exit i is the first draw of the last four-team pool, for example 9 with
                    ' three such pools.
                    If iNbPoulesInc > 0 Then
                        If iNbPoulesReg > 0 Then
                            ' Compares the first three-team pool (i+4 to i+6, for example 13-15)
                            ' with the last four-team pool.
                            sSql = String.Format("{0}{1} and {2} and ID_CLUB in (select ID_CLUB from {3}{4} and {5})", "EQUIPE Where MITI='N' and ID_CONCOURS=$ and TIRAPOUL between ", i + 4, i + 6, "EQUIPE Where MITI='N' and ID_CONCOURS=$ and TIRAPOUL between ", i, i + 3)
                            NbEqui = db_SelectCount(Branche, sSql)
                            Select Case NbEqui
                                Case 0
                                Case 1
                                Case 2
                                    MsgInfo += ErrApp(380, "PURPLE", "3", (i + 4).ToString, (i + 6).ToString, Trad("deux"))
                                Case 3
                                    MsgInfo += ErrApp(380, "RED", "3", (i + 4).ToString, (i + 6).ToString, Trad("trois"))
                            End Select
                        End If
                        ' Then each three-team pool is compared with the next one; with three
                        ' four-team pools and two three-team pools, k takes only the value 13,
                        ' checking 16-18 against 13-15.
                        For k As Integer = iNbPoulesReg * 4 + 1 To i + 1 + (iNbPoulesInc - 1) * 3 Step 3
                            sSql = String.Format("{0}{1} and {2} and ID_CLUB in (select ID_CLUB from {3}{4} and {5})", "EQUIPE Where MITI='N' and ID_CONCOURS=$ and TIRAPOUL between ", k + 3, k + 5, "EQUIPE Where MITI='N' and ID_CONCOURS=$ and TIRAPOUL between ", k, k + 2)
                            NbEqui = db_SelectCount(Branche, sSql)
                            Select Case NbEqui
                                Case 0
                                Case 1
                                Case 2
                                    MsgInfo += ErrApp(380, "PURPLE", "3", (k + 3).ToString, (k + 5).ToString, Trad("deux"))
                                Case 3
                                    MsgInfo += ErrApp(380, "RED", "3", (k + 3).ToString, (k + 5).ToString, Trad(Trad("trois")))
                            End Select
                        Next
                    End If
                End If
                ValRet = MsgInfo

            Catch ex As Exception
                ' ErrEmpile is passed the exception with the module and method names; the messages
                ' gathered so far are dropped.
                ErrEmpile(NOM_MODULE, Sub_Nom, ex)
            End Try
        End If

        Return ValRet

    End Function

End Class
