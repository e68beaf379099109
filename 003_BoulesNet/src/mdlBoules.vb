Option Compare Text

''' <summary>
''' Option Compare Text makes string comparisons in this module case-insensitive, including every
''' Select Case on database codes.
''' </summary>
Module mdlBoules

  Private Const NOM_MODULE As String = "mdlBoules"
  ' Enumeration des categories de concours
  Friend Enum E_CateConcours
    eSeniors
    eDames
    eVeterans
    eJuniors
    eCadets
    eMixte
  End Enum
  ' Enumeration des classifications de concours
  Friend Enum E_ClasConcours
    ePropagande
    eChampNational
    eChampCantonal
    eLicencies
    eGrandPrix
    eFrancoSuisse
    eCoupe
    eCoupeSuisse
    eMasters
  End Enum
  ' Enumeration des genres de concours
  Friend Enum E_GenrConcours
    eA
    eB
    eC
  End Enum
  ' Enumeration des types de concours
  Friend Enum E_TypeConcours
    ePoules
    eElimDirecte
    eGroupes
    eGroupeElargi
    eCascade
    eSystemeSuisse
    eTir
  End Enum
  ' Constantes mitigé
  Friend Const gsMITIGE As String = "Mitigé"
  Friend Const gsNON_MITIGE As String = "Non mitigé"

  ' Rend vrai (true) si le joueur peut etre ajoute dans l'equipe courante pour les jeux de boules concernes
  Friend Function AjouNbreJoue(  ByVal DGTree As Integer  _
                              , ByVal sIDEqui As String   _
                              , ByVal sNatu As String     _
                             ) As Boolean
    Try
      '+-------------------------------------------------------+
      '| Determination du nombre de joueurs maximum de l'equipe|
      '+-------------------------------------------------------+
      ' Verification du nombre de joueurs total deja ajoute a l'equipe courante
      ' JOUEQU du concours et JOUNLI pour rappeler la composition initiale de l'equipe (lorsque toutes les lettres ont ete completees avec la recup des perdants)
      Dim sRequ As String = String.Format("select ID from JOUEQU where ID_EQUI={0}
                   union
                   select ID from JOUNLI where ID_EQUI={1}", sIDEqui, sIDEqui)
      'recherche le nombre de joueurs de cette equipe
      If db_SelectCount(DGTree, "(" & sRequ & ")") <= CInt(Val(sNatu)) Then Return True
      Select Case sNatu
        Case "3" : ErrBox(ErrApp(87, Trad("triplette"), Trad("de trois (3) joueurs")), E_IconErreur.ICON_EXCLAMATION)
        Case "2" : ErrBox(ErrApp(87, Trad("doublette"), Trad("de deux (2) joueurs")), E_IconErreur.ICON_EXCLAMATION)
        Case "1" : ErrBox(ErrApp(87, Trad("tête-à-tête"), Trad("d'un (1) joueur")), E_IconErreur.ICON_EXCLAMATION)
      End Select
      Return False
    Catch Ex As Exception
      AjouNbreJoue = False ' False = ERREUR
      ErrEmpile(NOM_MODULE, "AjouNbreJoue", Ex)
    End Try
  End Function

  ' Requete pour la recuperation des (perdant) equipe
  Friend Function CalcNbRecupEquiRequ(ByVal DGTree As Integer, ByVal iOrig As Integer) As String
    Return CalcNbRecupEquiRequ(DGTree, iOrig, "A", "B")
  End Function
  ''' <summary>
  ''' Builds a query on event C and linked event CL, where CL.ID_CONCLIEA points to C. sGenr1 is C's
  ''' genre and sGenr2 is CL's. Origins 1, 5 and 6 match CL to the current event; the others match
  ''' C. An unknown origin yields a query that returns no rows.
  ''' </summary>
  Friend Function CalcNbRecupEquiRequ(ByVal DGTree As Integer, ByVal iOrig As Integer, ByVal sGenr1 As String, ByVal sGenr2 As String) As String
    ' iOrig  = origine de l'appel 1 = fott20 02
    '                             2 = flist020 01
    '                             3 = flist020 02
    '                             4 = fott20 01
    '                             5 = pru_fot05
    '                             6 = m_tirfin01
    '                             7 = f_tirelim02
    ' Compose le debut de la requete
    Dim sRequ As String = String.Format("NOMENC GenrCL,NOMENC TypeCL,NOMENC GenrC,NOMENC TypeC,CONCOU CL,CONCOU C
           where TypeC.NOME in ('POULES','GROUPEELAR','GROUPES','SYSTSUIS','ELIMINATIO') and TypeC.TYPO='TYPECONCOU'
           and GenrC.NOME in ('{0}') and GenrC.TYPO='GENRCONCOU'
           and TypeCL.NOME in ('ELIMINATIO','POULES','SYSTSUIS') and TypeCL.TYPO='TYPECONCOU'
           and GenrCL.NOME='{1}' and GenrCL.TYPO='GENRCONCOU'
           and GenrCL.ID=CL.ID_GENR and TypeCL.ID=CL.ID_TYPE and GenrC.ID=C.ID_GENR and TypeC.ID=C.ID_TYPE
           and CL.ID_CONCLIEA=C.ID", sGenr1, sGenr2)
    ' Genere la requete causale
    Select Case iOrig
      Case 1 : sRequ = String.Format("select C.ID,C.VALI,C.QUALBASE,C.BASE,TypeC.NOME,C.BASEGROU from {0} and C.RECUPERDPOUL='O' and CL.ID={1}", sRequ, gtConcours(DGTree).sID)
      Case 2 : sRequ = String.Format("select count(CL.ID) from {0} and C.ID={1}", sRequ, gtConcours(DGTree).sID)
      Case 3 : sRequ = String.Format("select CL.ID from {0} and C.ID={1}", sRequ, gtConcours(DGTree).sID)
      Case 4 : sRequ = String.Format("select count(E.ID) from EQUIPE E,{0} and C.RECUPERDPOUL='O' and E.ID_CONCOURS=CL.ID and C.ID={1}", sRequ, gtConcours(DGTree).sID)
      Case 5 : sRequ = String.Format("select count(E.ID) from EQUIPE E,{0} and C.RECUPERDPOUL='O' and E.ID_CONCOURS=CL.ID and CL.ID={1}", sRequ, gtConcours(DGTree).sID)
      Case 6 : sRequ = String.Format("select C.ID,C.TOURFINAPOUL,GenrC.NOME from {0} and CL.ID={1}", sRequ, gtConcours(DGTree).sID)
      Case 7 : sRequ = String.Format("select CL.ID from {0} and C.RECUPERDPOUL='O' and C.ID={1}", sRequ, gtConcours(DGTree).sID)
      Case Else : sRequ = "select 1 from dual where 1=2"
    End Select
    Return sRequ
  End Function

  ''' <summary>
  ''' Returns 1 when the current event is the linked event of a main event that recovers its losers,
  ''' and 0 otherwise. With NbEqui = -1 only that flag is copied into NbEqui; otherwise NbEqui
  ''' receives the team count worked out below. Any error gives 0 for both.
  ''' </summary>
  Friend Function CalcNbEquiElimDire(ByVal DGTree As Integer, ByRef NbEqui As Integer) As Integer
    ' NbEqui     = -1 -> renvoi simplement l'information d'elimination directe
    ' NbEqui init= nbre total d'equipes engagees
    '      renvoi= nbre d'equipe retenues pour le 1er tour
    ' Dans tous les cas:
    ' CalcNbEquiElimDire= 1 -> elimination directe
    '                     0 -> PAS d'elimination directe
    ' if i = 1
    ' estimation du nombre d'equipes 2eme tour
    '  NbEqui = iNbreParc * (iNbreAbsenPoul + iNbrePresePoul * 2)
    Dim i As Integer
    Dim iP4 As Integer
    Dim iP3 As Integer
    Dim Table() As String
    Try
      Dim sConcPoul As String = "" ' ID du concours des poules en cours
      Dim sRequ As String = CalcNbRecupEquiRequ(DGTree, 1)
      If db_Select(DGTree, sRequ, Table) > 0 Then
        ' Columns: 0 main event ID, 1 VALI, 2 QUALBASE, 3 BASE, 4 main event type, 5 BASEGROU.
        Dim sRecu As String = Table(1)
        Dim sUniq As String = Table(2)
        Dim iBase As Integer = CInt(Table(3))
        sConcPoul = Table(4)
        sRequ = db_FormatID(Table(0))
        i = 1
        If NbEqui <> -1 Then
          Select Case sConcPoul
            Case "POULES" : poules43(DGTree, iP4, iP3, sRecu = "O", False, sUniq = "O", iBase, sRequ)
            Case "SYSTSUIS" : iP4 = db_SelectCount(DGTree, "EQUIPE where ID_CONCOURS=" & gtConcours(DGTree).sID)
            ' The leading "0" makes an empty BASEGROU read as 0.
            Case Else : iP4 = CInt("0" & Table(5))
          End Select
        End If
      Else
        i = 0
        sRequ = gtConcours(DGTree).sID
      End If
      If NbEqui <> -1 Then
        ' Counts the main event's teams when a link exists, and the current event's teams
        ' otherwise.
        NbEqui = db_SelectCount(DGTree, "EQUIPE where ID_CONCOURS=" & sRequ)
        If i = 1 Then
          Select Case sConcPoul
            ' Two teams per pool are removed. For example, 22 teams in 4 pools of 4 and 2 of 3
            ' leave 22 - 6 * 2 = 10.
            Case "POULES" : NbEqui -= ((iP4 + iP3) * 2)
            Case "SYSTSUIS" : NbEqui = iP4
            Case Else
              ' For the other types, a zero BASEGROU gives 0 teams rather than the full count.
              If iP4 = 0 Then
                NbEqui = 0
              Else
                NbEqui -= iP4
              End If
          End Select
        End If
      Else
        NbEqui = i
      End If
    Catch Ex As Exception
      i = 0
      NbEqui = 0
      ErrEmpile(NOM_MODULE, "CalcNbEquiElimDire", Ex)
    End Try
    Return i
  End Function

  Friend Sub poules43(ByVal DGTree As Integer, ByRef iP4 As Integer, ByRef iP3 As Integer)
    poules43(DGTree, iP4, iP3, True, False, False, 0, "$")
  End Sub
  Friend Sub poules43(ByVal DGTree As Integer, ByRef iP4 As Integer, ByRef iP3 As Integer _
                    , ByVal bVali As Boolean, ByVal bAffiMess As Boolean, ByVal bBase As Boolean, ByVal iBase As Integer)
    poules43(DGTree, iP4, iP3, bVali, bAffiMess, bBase, iBase, "$")
  End Sub
  ''' <summary>
  ''' Sets iP4 and iP3, the numbers of pools of 4 and of 3 for event IDConc. With bVali the stored
  ''' NBREPOUL4/NBREPOUL3 are read; otherwise they are computed from the non-disqualified teams. On
  ''' error the outputs keep their previous values.
  ''' </summary>
  Friend Sub poules43(  ByVal DGTree As Integer, ByRef iP4 As Integer, ByRef iP3 As Integer _
                      , ByVal bVali As Boolean, ByVal bAffiMess As Boolean, ByVal bBase As Boolean, ByVal iBase As Integer _
                      , ByVal IDConc As String       _
                     )
    ' apres le passage, les inf sont lis au concours
    ' iP4 = nbre de poules a 4
    ' iP3 = nbre de poules a 3
    Try
      Dim Table() As String
      If bVali Then
        db_Select(DGTree, "select NBREPOUL4,NBREPOUL3 from CONCOU where ID=" & IDConc, Table)
        iP4 = CInt(Val(Table(0)))
        iP3 = CInt(Val(Table(1)))
      Else
        ' Recherche le nombre actuel d'equipes
        Dim iNbEqui As Integer = db_SelectCount(DGTree, "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & IDConc)
        Dim bCalc As Boolean = True
        Dim iReste As Integer
        If bBase Then
          '   3 poules de 5
          '   soit 12 classes de 3/4/4/4/4/4/4/4/4/4/4/4
          '+------------------+
          '|   Calcul des P3  |
          '+------------------+
          ' soit sans base 4/8/12/16/24/32/48/64 equipes
          '  0   1/1 2/2 3/3 4/4 5/6 7/8 11/12 15/16  Equipes
          ' iBase  s.o. 1   2   3   4   6   8   12   16 nbre de tetes de serie
          '   P3  s.o. 1   2   3   4   4   4   4    4  nbre de poules a 3
          '   P4  s.o. -   -   -   -   1   2   3    4  nbre de poules a 4
          ' bases 4/8/12/16/24/32/48/64 equipes
          '   P3  s.o. 1   2   3   4   0   0   0    0  nbre de poules a 3
          '   P4  s.o. -   -   -   -   2   4   6    8  nbre de poules a 4
          '
          'Modification 20.08.2014 12.2.1
          iBase = CInt(iBase / 2)
          ' Every pool needs 3 or 4 teams. For example, BASE 8 gives 4 pools, and 14 teams then
          ' give iP4 = 14 - 12 = 2 and iP3 = 2.
          If iNbEqui >= iBase * 3 And iNbEqui <= iBase * 4 Then
            ' Nombre d'equipe OK
            bCalc = False
            iP4 = iNbEqui - iBase * 3
            iP3 = iBase - iP4
          Else
            bCalc = True
            ' When the count does not fit the base and bAffiMess is set, QUALBASE is switched off
            ' and committed. Later calls then use the general split.
            If bAffiMess Then
              ErrBox(ErrApp(14).ToString, E_IconErreur.ICON_EXCLAMATION)
              db_Exec(DGTree, "update CONCOU set QUALBASE='N' where ID=" + gtConcours(DGTree).sID)
              db_Commit(DGTree)
              If fDescG(DGTree).CodeOuti = "FBOULE01" Then K_LanceAction(DGTree, E_Action.CUSTOM_4)
            End If
          End If
        Else
          '+------------------+
          '|   Calcul des P3  |
          '+------------------+
          ' soit sans base 1/2/3/4/5/6/7/8/9/10 equipes
          '  3   -/- -/1 1/2 2/3 2/2 1/4 2/5 3/3 4/3  Equipes
          '+------------------+
          '|   Calcul des P4  |
          '+------------------+
          ' soit sans base 1/2/3/4/5/6/7/8/9/10 equipes
          '  0   -/- -/- -/- -/1 -/- 2/- -/1 -/2 1/1  Equipes
          bCalc = True
        End If
        ' ajout 26.10.2016
        If bCalc Then
          If iNbEqui >= 3 Then
            ' The general split makes as many pools of 4 as possible, with up to three pools of 3
            ' absorbing the remainder. For example, 10 teams give iP3 = 2 and iP4 = 1. Fewer than
            ' 3 teams give 0 for both.
            iReste = iNbEqui Mod 4
            If iReste = 0 Then
              iP3 = 0
            Else
              iP3 = 4 - iReste
            End If
            iP4 = CInt((iNbEqui - iP3 * 3) / 4)
          Else
            iP4 = 0
            iP3 = 0
          End If
        End If
      End If
    Catch Ex As Exception
      ErrEmpile(NOM_MODULE, "Poules43", Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Group counts reuse the pool columns: iGr11 comes from NBREPOUL4 and iGr12 from NBREPOUL3.
  ''' </summary>
  Friend Sub CalcGroupes(  ByVal DGTree As Integer, ByVal iNbEqui As Integer _
                         , ByRef iGr11 As Integer, ByRef iGr12 As Integer _
                         , ByRef iGr21 As Integer, ByRef iGr22 As Integer _
                        )
    ' iGr11 nbre de groupes A 1er tour
    ' iGr12 nbre de groupes B 1er tour
    ' iGr21 nbre de groupes A 2eme tour
    ' iGr22 nbre de groupes B 2eme tour
    Try
      Dim Table() As String
      db_Select(DGTree, "select NBREPOUL4,NBREPOUL3 from CONCOU where ID=" & gtConcours(DGTree).sID, Table)
      iGr11 = CInt(Val(Table(0)))
      iGr12 = CInt(Val(Table(1)))
      If iNbEqui = -1 Then iNbEqui = db_SelectCount(DGTree, "EQUIPE where DISQUALI='N' and ID_CONCOURS=" + gtConcours(DGTree).sID)
      ' A first round of exactly iGr11 * iGr12 teams needs no second round.
      If iGr11 * iGr12 = iNbEqui Then
        iGr22 = 0
        iGr21 = 0
      Else
        ' The extra teams are spread over iGr12 - 1 groups, rounded. For example, 4 and 4 with 20
        ' teams give iGr22 = 3 and iGr21 = CInt(4 / 3) = 1. With iGr12 at 1 or less both stay 0,
        ' which also avoids dividing by zero.
        iGr22 = iGr12 - 1
        If iGr22 > 0 Then
          iGr21 = CInt((iNbEqui - iGr11 * iGr12) / iGr22)
        Else
          iGr22 = 0
          iGr21 = 0
        End If
      End If
    Catch Ex As Exception
      ErrEmpile(NOM_MODULE, "CalcGroupes", Ex)
    End Try
  End Sub

  Friend Sub CalcNomEquipe(ByVal DGTree As Integer)
    CalcNomEquipe(DGTree, "$", True, Nothing)
  End Sub
  Friend Sub CalcNomEquipe(ByVal DGTree As Integer, ByVal sIDEqu As String)
    CalcNomEquipe(DGTree, sIDEqu, True, Nothing)
  End Sub

  ''' <summary>
  ''' Rebuilds NOM_JOUE, CHEFEQUI, ID_CLUB, ID_CANT and MITI of a team from its players. With bAjou
  ''' False the JOUEQU row sID is left out, so the result describes the team without that player.
  ''' </summary>
  Friend Sub CalcNomEquipe(ByVal DGTree As Integer, ByVal sIDEqu As String, ByVal bAjou As Boolean, ByVal sID As String)
    ' Calcul du nom de l'equipe pour un ID donne ou pour l'ID de la quatrieme (el = en cours)
    ' sIDEqu= ID de l'equipe
    ' bAjou = True : on ajoute (S/Table d'equipe, Selection du verrouillage d'equipe)
    '       = False: on fait une ed tion (S/Table d'equipe, Selection du verrouillage d'equipe)
    ' sID = ID de la ligne dans la table de saisie (Validation des suisses et BU/FI)
    Try
      ' Constitue la chaine
      Dim sSQLCond As String = If(bAjou, "", " and Q.ID<>" + sID)
      If sIDEqu <> "$" Then
        sIDEqu = db_FormatID(sIDEqu)
      End If
      ' Registered players valid on the event date get key 1 (club with SUIS='O') or key 2.
      ' Unlicensed players not tied to a letter get club -1 and key 3, and letter players get club
      ' -2 and key 4. A mixed event sorts by sex first, and 'Z' puts the unlicensed and letter
      ' rows last.
      sSQLCond = String.Format("select J.NOM&' '&J.PREN,J.ID_CLUB,Q.ID,iif(B.SUIS='O',1,2),B.ID_CANT,J.SEXE
                       from CONCOU C,CLUBS B,V_JOUEUR J,JOUEQU Q
                      where {0}
                        and B.ID=J.ID_CLUB and J.ID=Q.ID_JOUE and J.ID_CLUB=Q.ID_CLUB{1}
                        and C.ID=Q.ID_CONCOURS and Q.ID_EQUI={2}
                      union
                      select N.NOM&' '&N.PREN,-1,N.ID,3,-1,'Z'
                       from JOUNLI N
                      where not exists(select 'x' from LETTRE L where L.ID_JNLI=N.ID)
                        and N.ID_EQUI={3}
                      union
                      select N.NOM&' '&N.PREN,-2,N.ID,4,-1,'Z'
                       from LETTRE L,JOUNLI N
                      where L.ID_JNLI=N.ID and N.ID_EQUI={4}
                      order by {5}4,3", db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", "C.DATECONC", True, True),
                          sSQLCond, sIDEqu, sIDEqu, sIDEqu, If(gtConcours(DGTree).eCate = E_CateConcours.eMixte, "6,", ""))
      ' Met a jour les donnees
      Dim TbJoueur(,) As String
      Dim NBjoueur As Integer
      NBjoueur = db_Select(DGTree, sSQLCond, TbJoueur)
      Dim sCh As String
      Dim sFemm As String
      Dim sClub As String
      Dim sCant As String
      Dim bMiti, bCanM As Boolean
      Dim k As Integer
      If NBjoueur > 0 Then
        ' au moins un joueur de la triplette ou de la doublette
        sCh = TbJoueur(0, 0)
        ' The first player in sort order becomes CHEFEQUI, cut to 60 characters.
        sFemm = sCh
        sClub = TbJoueur(1, 0)
        sCant = TbJoueur(4, 0)
        ' If the first player has a negative club (unlicensed or letter), the team is mixed for
        ' both club and canton, and no further checks run.
        bMiti = (Val(sClub) <= -1)
        bCanM = bMiti
        For k = 1 To NBjoueur - 1
          ' The name is capped at 100 characters. A name that would overflow is skipped, but a
          ' later, shorter one can still fit. Once the team is mixed on both counts, nothing left
          ' can change the result, so the loop stops.
          If sCh.Length + 3 + TbJoueur(0, k).Length <= 100 Then
            sCh = sCh + " / " + TbJoueur(0, k)
          Else
            If bMiti And bCanM Then Exit For
          End If
          If Not bCanM Then
            If Val(TbJoueur(1, k)) <= -1 Then
              bMiti = True
              bCanM = True
            Else
              ' A different club makes the team mixed. A different canton as well leaves ID_CANT
              ' empty.
              If sClub <> TbJoueur(1, k) Then
                ' If the first club is not an ID, the team takes this player's club.
                If Not IsID(sClub) Then sClub = TbJoueur(1, k)
                bMiti = True
                If sCant <> TbJoueur(4, k) Then
                  bCanM = True
                End If
              End If
            End If
          End If
        Next
      Else
        ' Pas d'equipier
        sCh = ""
        sFemm = ""
        sClub = ""
        sCant = ""
      End If
      ' On the FBOULE01 and FBOULE02 screens, a custom action looks for a non-mixed team. If it
      ' passes back "N" the user must confirm. Refusing sets Etat False and leaves EQUIPE
      ' unchanged.
      If bMiti Then
        Select Case fDescG(DGTree).CodeOuti
          Case "FBOULE02"
            ' Recherche une equipe non mitigee
            K_LanceAction(DGTree, E_Action.CUSTOM_3)
            If W_GetPassData() = "N" Then
              If ErrQuestionBox(ErrApp(3)) = DialogResult.No Then
                ' Arrete le traitement
                fDescG(DGTree).Etat = False
                Exit Sub
              End If
            End If
          Case "FBOULE01"
            ' Recherche une equipe non mitigee
            K_LanceAction(DGTree, E_Action.CUSTOM_7)
            If W_GetPassData() = "N" Then
              If ErrQuestionBox(ErrApp(3)) = DialogResult.No Then
                ' Arrete le traitement
                fDescG(DGTree).Etat = False
                Exit Sub
              End If
            End If
        End Select
      End If
      ' A negative club or canton is stored as NULL.
      If Val(sClub) <= -1 Then
        sClub = "NULL"
      Else
        sClub = db_FormatID(sClub)
      End If
      If Val(sCant) <= -1 Then bCanM = True
      db_Exec(DGTree, String.Format("update EQUIPE set
                                NOM_JOUE={0}
                               ,CHEFEQUI={1}
                               ,ID_CLUB={2}
                               ,ID_CANT={3}
                               ,MITI={4}
                                where ID={5}", db_Format(Left(sCh, 100)), db_Format(Left(sFemm, 60)), sClub, If(bCanM, "NULL", db_FormatID(sCant)), If(bMiti, "'O'", "'N'"), sIDEqu))
    Catch Ex As Exception
      ErrEmpile(NOM_MODULE, "CalcNomEquipe", Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Copies registered and unlicensed players from sIDFrom to sIDTo. A registered player already in
  ''' any team of the target's event is reported and not copied.
  ''' </summary>
  Friend Sub CopieEquipe(ByVal DGTree As Integer, ByVal sIDFrom As String, ByVal sIDTo As String)
    ' Recopie les infos d'une equipe dans une autre
    Try
      Dim sRequ As String
      Dim TbJoueur(,) As String
      Dim sConc, sConc_Format As String
      Dim i As Integer
      sIDFrom = db_FormatID(sIDFrom)
      sIDTo = db_FormatID(sIDTo)
      i = db_Select(DGTree, String.Format("select ID_JOUE,ID_CLUB from JOUEQU where ID_EQUI={0} order by ID", sIDFrom), TbJoueur)
      sConc = db_Select(DGTree, String.Format("select ID_CONCOURS from EQUIPE where ID={0}", sIDTo))
      sConc_Format = db_FormatID(sConc)
      ' The upper bound is evaluated once on entry, so i can hold the row count and still serve as
      ' the index.
      For i = 0 To i - 1
        ' Verifie si le joueur est deja dans la table
        sConc = String.Format("select J.NOM&' '&J.PREN from JOUEUR J
                     where exists (select 1 from EQUIPE E2,JOUEQU JE2,JOUEUR J2,EQUIPE E3
                                   where JE2.ID_EQUI=E2.ID and E2.ID_CONCOURS=E3.ID_CONCOURS and E3.ID={0}
                                   and JE2.ID_JOUE=J2.ID and J2.ID=J.ID)
                     and J.ID={1}", sIDTo, db_FormatID(TbJoueur(0, i)))
        sConc = db_Select(DGTree, sConc)
        If sConc.Length > 0 Then
          ErrBox(ErrApp(24, sConc), E_IconErreur.ICON_EXCLAMATION)
        Else
          ' Calcule le prochain ID
          sConc = db_NextID("EQUIPE")
          ' Calcule le triplet
          sConc = String.Format("({0},{1},{2},{3},{4})", sConc, sIDTo, db_FormatID(TbJoueur(0, i)), db_FormatID(TbJoueur(1, i)), sConc_Format)
          ' Insert le joueur
          sRequ = String.Format("insert into JOUEQU(ID,ID_EQUI,ID_JOUE,ID_CLUB,ID_CONCOURS) values {0}", sConc)
          db_Exec(DGTree, sRequ)
        End If
      Next i
      'rechercher les lettres dans la dequi si on a deja fait le tirage du consalante du 2 e tour
      i = db_Select(DGTree, String.Format("select NOM,PREN from JOUNLI where ID_EQUI={0} order by ID", sIDFrom), TbJoueur)
      For i = 0 To i - 1
        sConc = String.Format("insert into JOUNLI(ID,ID_EQUI,NOM,PREN,ID_CONCOURS) values
                     ({0},{1},{2},{3},{4})", db_NextID("EQUIPE"), sIDTo, db_Format(TbJoueur(0, i)), db_Format(TbJoueur(1, i)), sConc_Format)
        db_Exec(DGTree, sConc)
      Next i
      CalcNomEquipe(DGTree, sIDTo)
      ' Maj de la donnee complementaire
      sConc = String.Format("update EQUIPE F,EQUIPE T set T.CHEFEQUI=F.CHEFEQUI where F.ID={0} and T.ID={1}", sIDFrom, sIDTo)
      db_Exec(DGTree, sConc)
    Catch Ex As Exception
      ErrEmpile(NOM_MODULE, "CopieEquipe", Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Resets both score cells to the non-mandatory colour on rows where both scores are empty.
  ''' </summary>
  Friend Sub DeleteScoreMatchsJoues(ByVal sprd As FarPoint.Win.Spread.SheetView, _
                                    ByVal SelBlockRow As Integer, ByVal SelBlockRow2 As Integer, _
                                    ByVal ColScore1 As Integer, ByVal ColScore2 As Integer)
    Dim vcsprd As FarPoint.Win.Spread.SheetView = sprd
    Dim i As Integer

    ' corrige les lignes 0
    If SelBlockRow < 1 Then SelBlockRow = 1
    If SelBlockRow2 < 1 Then SelBlockRow2 = vcsprd.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

    ' enleve le statut fixe des scores
    For i = SelBlockRow To SelBlockRow2
      If vcsprd.GetText(i, ColScore1) = "" And vcsprd.GetText(i, ColScore2) = "" Then
        vcsprd.Cells(i, ColScore1).BackColor = CHAMP_NON_OBLIGATOIRE
        vcsprd.Cells(i, ColScore2).BackColor = CHAMP_NON_OBLIGATOIRE
      End If
    Next i
    vcsprd = Nothing
  End Sub

  ''' <summary>
  ''' A selected cell in either score column resets both colours when the other score is empty.
  ''' </summary>
  Friend Sub DeleteScoreMatchsJoues(ByVal sprd As FarPoint.Win.Spread.SheetView, _
                                    ByVal selections() As FarPoint.Win.Spread.Model.CellRange, _
                                    ByVal ColScore1 As Integer, ByVal ColScore2 As Integer)
    ' enleve le statut fixe des scores
    Dim selection As FarPoint.Win.Spread.Model.CellRange
    Dim iLigne, iCol As Integer
    Dim vcsprd As FarPoint.Win.Spread.SheetView = sprd
    For Each selection In selections
      For iLigne = selection.Row To selection.Row + selection.RowCount - 1
        For iCol = selection.Column To selection.Column + selection.ColumnCount - 1
          If iCol = ColScore1 Then
            If vcsprd.GetText(iLigne, ColScore2) = "" Then
              vcsprd.Cells(iLigne, ColScore1).BackColor = CHAMP_NON_OBLIGATOIRE
              vcsprd.Cells(iLigne, ColScore2).BackColor = CHAMP_NON_OBLIGATOIRE
            End If
          ElseIf iCol = ColScore2 Then
            If vcsprd.GetText(iLigne, ColScore1) = "" Then
              vcsprd.Cells(iLigne, ColScore1).BackColor = CHAMP_NON_OBLIGATOIRE
              vcsprd.Cells(iLigne, ColScore2).BackColor = CHAMP_NON_OBLIGATOIRE
            End If
          End If
        Next iCol
      Next iLigne
    Next selection
    vcsprd = Nothing
  End Sub

  Friend Function Log2(ByVal Nombre As Integer) As Double
    Try
      ' Returns 0 for zero or negative input.
      Log2 = 0
      If Nombre > 0 Then Log2 = Math.Log(Nombre, 2)
    Catch Ex As Exception
      Log2 = 0
      ErrEmpile(NOM_MODULE, "Log2", Ex)
    End Try
  End Function

  ''' <summary>
  ''' True for 2, 4, 8 and so on. Because i starts at 1, a value of 1 or less gives False.
  ''' </summary>
  Friend Function Puissance2(ByVal Nombre As Integer) As Boolean
    Try
      Dim i As Integer = 1
      While (2 ^ i) < Nombre
        i += 1
      End While
      If (2 ^ i) = Nombre Then Return True
      Return False
    Catch Ex As Exception
      Puissance2 = False
      ErrEmpile(NOM_MODULE, "Puissance2", Ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns the label that follows sLett in the sequence A..Z, AA, AB and so on. Only the last two
  ''' characters count, and an empty input gives "A". For example "C" gives "D", "Z" gives "AA",
  ''' "AY" gives "AZ" and "AZ" gives "BA".
  ''' </summary>
  Friend Function ProchLettre(ByVal sLett As String) As String
    Dim sCar As String
    sLett = Right(sLett, 2).Trim.ToUpper
    Dim j As Integer = 0
    Dim NbCar As Integer = sLett.Length
    Dim i, ii As Integer
    For i = 1 To NbCar
      ii = Asc(sLett.Substring(i - 1, 1)) - 64
      ' Reads the label as a base-26 value with A = 1. One letter gives its rank, and two letters
      ' give 26 * first + second, so "AZ" = 26 + 26 = 52.
      j = j + (ii + (NbCar - i) * (25 * ii))
    Next
    j += 1
    sLett = Chr(j Mod 26 + 64)
    ' A remainder of 0 comes out as "@", which stands for Z here. A lone Z rolls over to "AA".
    Select Case sLett
      Case "@" : sLett = "Z"
      Case "A" : If NbCar = 1 Then sLett = "AA"
    End Select

    sCar = ""
    If NbCar = 2 Then
      ' \ binds tighter than Mod, so this is (j \ 26) Mod 26. When the last letter is Z the
      ' quotient is one too high, hence the step back: "AY" gives 52 \ 26 = 2, which becomes "A".
      sCar = Chr(j \ 26 Mod 26 + 64)
      If sLett = "Z" Then sCar = Chr(Asc(sCar) - 1)
    End If
    Return sCar + sLett
  End Function

  ''' <summary>
  ''' Handles each letter on the match whose score is filled in, asking whether to replace it with
  ''' the real team on that side (G = winner, P = loser). Returns False as soon as one replacement
  ''' is refused, and True otherwise.
  ''' </summary>
  Friend Function RemplaceLettre(ByVal DGTree As Integer, ByVal sIDMatc As String) As Boolean
    ' Supprime la lettre du match selectionne
    ' Rend False si c'est un match des deux etablissements a 0:0 dans le concours couple d'elimination directe
    Try
      Dim bRetoColl As Boolean = True
      Dim Table(,) As String
      Dim i, NbLign As Integer
      NbLign = db_Select(DGTree, "select J.ID_EQUI,L.RECU,M.TYPE&M.STAD from JOUNLI J,LETTRE L,MATCHS M where J.ID=L.ID_JNLI and L.ID_MATC=M.ID and M.ID=" & sIDMatc, Table)
      If NbLign > 0 Then
        Dim Lig As String
        Dim Sup, Col As String
        Dim Tb() As String
        For i = 0 To NbLign - 1
          ' RECU selects either the ID_EQUI_G or the ID_EQUI_P column. A row comes back only once
          ' both scores are set.
          db_Select(DGTree, String.Format("select E.CHEFEQUI,E.ID from EQUIPE E,V_MATCHS M where E.ID=M.ID_EQUI_{0} and M.SCOR_G is not null and M.SCOR_P is not null and M.ID={1}", Table(1, i), sIDMatc), Tb)
          Sup = Tb(0)
          Col = db_FormatID(Tb(1))
          If Sup <> "" Then
            Lig = db_Select(DGTree, "select PREN from JOUNLI where ID_EQUI=" & db_FormatID(Table(0, i)))
            If ErrQuestionBox(ErrApp(27, Lig, If(Table(1, i) = "G", Trad("gagnante"), Trad("perdante")), Sup)) = DialogResult.Yes Then
              Sup = db_Select(DGTree, "select ID_JNLI from LETTRE where ID_MATC=" + sIDMatc + " and RECU=" + db_Format(Table(1, i)))
              Sup = db_FormatID(Sup)
              ' supprimer la lettres dans la table LETTRE
              db_Exec(DGTree, "delete from LETTRE where ID_JNLI=" & Sup)
              ' supprimer la lettres dans la table JOUNLI
              db_Exec(DGTree, "delete from JOUNLI where ID=" & Sup)
              ' transfert de l'equipe
              CopieEquipe(DGTree, Col, db_FormatID(Table(0, i)))
              ' Only a winner letter is added to the automatic draw.
              If gtConcours(DGTree).iTiraAuto <> 0 Then
                If Table(1, i) = "G" Then
                  ' TIRAGE AUTOMATIQUE Ajoute dans le tableau
                  TirageAutoAddArrayLettre(sIDMatc, Table(2, i), Col, db_FormatID(Table(0, i)))
                End If
              End If
            Else
              bRetoColl = False
              Exit For
            End If
          End If
        Next i
      End If
      Return bRetoColl
    Catch Ex As Exception
      RemplaceLettre = False
      ErrEmpile(NOM_MODULE, "RemplaceLettre", Ex)
    End Try
  End Function

  Friend Sub CreerLettreMatch(ByVal DGTree As Integer, ByVal sIDMatch As String, ByVal sGP As String)
    Try
      Dim sConclieAUtil As String
      Dim sConc As String
      Dim sID As String

      ' retrouve l'ID du concours lie
      Select Case fDescG(DGTree).CodeOuti
        ' Here the match type decides: type P is handled like FBOULE03, and any other type like
        ' FBOULE04.
        Case "FTERRA04"
          '+---------------------------------+
          '|   Fiche de genere tous les tours|
          '+---------------------------------+
          sConclieAUtil = String.Format("select TYPE from MATCHS where ID={0}", sIDMatch)
          sConclieAUtil = If(db_Select(DGTree, sConclieAUtil) = "P", "FBOULE03", "FBOULE04")
        Case Else
          sConclieAUtil = fDescG(DGTree).CodeOuti
      End Select
      Select Case sConclieAUtil
        Case "FBOULE03"
          '+-------------------------------------------------------------------+
          '| Gestionnaire d'etats: Consolante (1er et 2eme tour)               |
          '+-------------------------------------------------------------------+
          If sGP = "P" Then      ' les perdants
            sConc = CalcNbRecupEquiRequ(DGTree, 3)
          Else                  ' les gagnants
            sConc = CalcNbRecupEquiRequ(DGTree, 3, "A", "A")
          End If
        Case "FBOULE04"
          '+-------------------------------------------------------------------+
          '| Gestionnaire d'etats: Classes et Feuille de match elimination d. |
          '+-------------------------------------------------------------------+
          Select Case gtConcours(DGTree).eGenr
            Case E_GenrConcours.eA : sConc = CalcNbRecupEquiRequ(DGTree, 3, "A", "A")
            Case E_GenrConcours.eB : sConc = CalcNbRecupEquiRequ(DGTree, 3, "B", "B")
            Case Else : sConc = CalcNbRecupEquiRequ(DGTree, 3, "C", "C")
          End Select
        Case Else
          ' Ne rest rien aucune autre option
      End Select
      sConclieAUtil = db_Select(DGTree, sConc)
      If sConclieAUtil.Length > 0 Then
        sConclieAUtil = db_FormatID(sConclieAUtil)
        ' Calcule la prochaine equipe
        sConc = "select trim(max(iif(len(L.LETT)=1,' '&L.LETT,L.LETT))) from LETTRE L,JOUNLI J,EQUIPE E where L.ID_JNLI=J.ID and J.ID_EQUI=E.ID and E.ID_CONCOURS=" + sConclieAUtil
        Dim Lett As String
        Lett = db_Select(DGTree, sConc)
        Lett = ProchLettre(Lett)
        'calculer le prochain ID de l'equipe
        sID = db_NextID("EQUIPE")
        ' Constitue la chaine
        sConc = String.Format("insert into EQUIPE(ID,ID_CONCOURS,MITI,QUAL,CHEFEQUI,NOM_JOUE)
                      select {0},{1},'O','O',left(E1.CHEFEQUI&' contre '&E2.CHEFEQUI,60),left('Lettre {2} ({3}) '&E1.CHEFEQUI&' contre '&E2.CHEFEQUI,100)
                      from EQUIPE E1,EQUIPE E2,MATCHS M
                      where E1.ID=M.ID_EQU1 and E2.ID=M.ID_EQU2 and M.ID={4}", sID, sConclieAUtil, Lett, sGP, sIDMatch)
        db_Exec(DGTree, sConc)
        ' cree du meme coup le joueurs de l'equipe
        sConc = String.Format("insert into JOUNLI(ID,ID_EQUI,NOM,PREN,ID_CONCOURS)
                     select {0},{1},'Lettre {2} ({3})',CHEFEQUI,{4}
                     from EQUIPE where ID={5}", sID, sID, Lett, sGP, sConclieAUtil, sID)
        db_Exec(DGTree, sConc)
        ' creer la lettre
        sConc = String.Format("insert into LETTRE(ID,ID_JNLI,ID_MATC,LETT,RECU) values ({0},{1},{2},'{3}','{4}')", sID, sID, sIDMatch, Lett, sGP)
        db_Exec(DGTree, sConc)
      End If
    Catch Ex As Exception
      ' Errors are shown here at once rather than only stacked.
      ErrAffiche(NOM_MODULE, "CreerLettreMatch", Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Fills the linked losers' event with copies of the current event's teams that did not qualify.
  ''' It acts only while that event is not validated or has no teams, and it asks before wiping
  ''' existing teams.
  ''' </summary>
  Friend Sub RecupPerdants(ByVal DGTree As Integer, ByVal sEquiQual As String, ByVal sEquiRecup As String)
    ' Recupere les perdants au tour couple
    ' sEquiQual = ID des equipes qualifiees si c'est une poule avec base
    '            mettre "-1" s'il n'y a pas de base
    '            mettre "0" s'il n'y a pas d'equipe a recuperer (concours a 1 et 2 tours)
    ' sEquiRecup = ID des equipes a recuperer si c'est une poule avec base
    '            mettre "-1" s'il n'y a pas de base
    '            mettre "0" s'il n'y a pas d'equipe a recuperer (concours a 1 et 2 tours)
    Dim bSupp As Boolean
    Try
      Dim sRequ As String
      Dim i As Integer
      Dim Table(,) As String
      Dim CLassement As Boolean
      Dim NbEquip As Integer

      ' Retrouve l'ID du concours perdant
      sRequ = CalcNbRecupEquiRequ(DGTree, 7)
      Dim sIDConcPerd As String = db_Select(DGTree, sRequ)
      If sIDConcPerd.Length > 0 Then
        sIDConcPerd = db_Format(sIDConcPerd)
        db_Select(DGTree, String.Format("select c.VALI,(select count(*) from EQUIPE E where e.ID_CONCOURS=c.ID) from CONCOU C where c.ID={0}", sIDConcPerd), Table)
        CLassement = Table(0, 0) = "O"
        NbEquip = CInt(Table(1, 0))

        ' RECUPERE LES PERDANTS UNIQUEMENT UNE FOIS
        If CLassement = False Or NbEquip = 0 Then
          bSupp = True
          If NbEquip > 0 Then
            If ErrQuestionBox(ErrApp(409)) = DialogResult.No Then
              bSupp = False
            Else
              NbEquip = 0
            End If
          End If
          If bSupp Then
            ' Supprime toutes les donnees: Joueurs et equipe du conc
            db_Exec(DGTree, "delete from JOUEQU where ID_CONCOURS=" + sIDConcPerd)
            db_Exec(DGTree, "delete from EQUIPE where ID_CONCOURS=" + sIDConcPerd)
            Dim sNewIDEqui As String
            Dim iMaxEqui As Integer
            Dim bPuis2 As Boolean
            Dim Table1(,) As String
            Dim iNbLet As Integer

            ' AJOUT DU 15.11.2016
            If sEquiRecup.Length() > 0 Then
              ' Counts the listed IDs as commas plus one, minus the "-1" markers. A No answer
              ' clears the list, so every non-qualified team is taken.
              iNbLet = CInt(W_CharCount(sEquiRecup, ",") - W_CharCount(sEquiRecup, "-1") + 1)
              If ErrQuestionBox(ErrApp(455, iNbLet.ToString), iNbLet.ToString, Trad("Toutes"), "") = DialogResult.No Then
                sEquiRecup = ""
              End If
            End If
            ' FIN AJOUT DU 15.11.2016

            iNbLet = CInt(W_CharCount(sEquiQual, ",") - W_CharCount(sEquiQual, "-1") + 1)
            ' The rank is shifted down by the number of qualified teams; with 4 qualified, the
            ' fifth-ranked team becomes 1. A list of just "-1" excludes nothing and gives an
            ' offset of 0 - 1 + 1 = 0.
            sRequ = String.Format("select ID,CLASSANSTOURFINA-{0} from EQUIPE where DISQUALI='N' and ID_CONCOURS={1} and ID not in ({2}) {3}", iNbLet, gtConcours(DGTree).sID, sEquiQual, If(sEquiRecup.Length = 0, "", (String.Format("and ID in ({0})", sEquiRecup))))
            iMaxEqui = db_Select(DGTree, sRequ, Table1)
            bPuis2 = Puissance2(iMaxEqui)
            ' Recupere les perdants (non liste dans la mise en qualification)
            For i = 0 To iMaxEqui - 1
              ' calcule le prochain ID de l'equipe
              sNewIDEqui = db_NextID("EQUIPE")
              ' Creer la nouvelle equipe
              sRequ = String.Format("insert into EQUIPE(ID,ID_CONCOURS,QUAL,DISQUALI) values ({0},{1},'O','N')", sNewIDEqui, sIDConcPerd)
              db_Exec(DGTree, sRequ)
              ' Recupere les joueurs
              CopieEquipe(DGTree, Table1(0, i), sNewIDEqui)
              ' The shifted rank is kept only when the count is a power of two, because only then
              ' is a bracket drawn.
              If bPuis2 Then
                ' AJOUT 26.10.2016 : Reprise du champ ClassAnsTourFina
                sRequ = String.Format("update EQUIPE set CLASSANSTOURFINA={0} where ID={1} and ID_CONCOURS={2}", db_Format(Table1(1, i)), db_FormatID(sNewIDEqui), sIDConcPerd)
                db_Exec(DGTree, sRequ)
                ' FIN AJOUT 26.10.2016
              End If
            Next
            If bPuis2 Then
              Dim TbTire() As Integer
              ReDim TbTire(0 To iMaxEqui - 1)
              TbTire(0) = 1
              ' TbTire receives the rank for each bracket position. Each rank from 1 to iMaxEqui
              ' must match exactly one copied team.
              _TirageNumeTennis(TbTire, iMaxEqui \ 2, 1, 1, TbTire(0))
              ' Mets a jour le tirage au sort
              Dim sIDEqui As String
              For i = 0 To iMaxEqui - 1
                ' Recupere l'ID de l'equipe
                sRequ = String.Format("select ID from EQUIPE where ID_CONCOURS={0} and CLASSANSTOURFINA={1}", sIDConcPerd, TbTire(i))
                sIDEqui = db_Select(DGTree, sRequ)
                sIDEqui = db_FormatID(sIDEqui)
                ' Efface
                sRequ = String.Format("update EQUIPE set TIRAPOUL={0},CLASSANSTOURFINA=NULL where ID_CONCOURS={1} and ID={2}", (i + 1), sIDConcPerd, sIDEqui)
                db_Exec(DGTree, sRequ)
                ' A validated losers' event also gets a TIRSOR row of type F whose stage is half
                ' the team count; 8 teams give stage 4.
                If CLassement Then
                  ' Ajoute le tirage au sort
                  sRequ = String.Format("insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) values ({0},{1},{2},'F',{3},{4})", db_NextID("TIRSOR"), sIDConcPerd, sIDEqui, iMaxEqui \ 2, i + 1)
                  db_Exec(DGTree, sRequ)
                End If
              Next i
            ElseIf CLassement And NbEquip = 0 Then
              ErrBox(ErrApp(478, iMaxEqui.ToString()), E_IconErreur.ICON_EXCLAMATION)
            End If
          End If
        End If
      End If
    Catch Ex As Exception
      ' Any failure rolls back the current transaction, including the deletions above.
      db_Rollback(DGTree)
      ErrEmpile(NOM_MODULE, "RecupPerdants", Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Loads the event's settings into gtConcours(DGTree). A row comes back only if the event has a
  ''' club, a canton association and all four NOMENC entries. An unknown type leaves eType as it
  ''' was; unknown genre, category and class fall back to A, Seniors and Propagande.
  ''' </summary>
  Friend Sub InfoConcours(ByVal DGTree As Integer, ByVal sIDConc As String)
    ' Met a jour les valeurs du concours courant
    Try
      ' Recupere les infos
      Dim sRequ As String
      Dim TbConc() As String
      sRequ = "select T.NOME,G.NOME,CA.NOME,CL.NOME,C.TIRAAUTO,C.RECUPERDPOUL,C.TOURFINAPOUL"
      sRequ = sRequ & ",C.DATECONC,C.SCOR13,C.LIBL,C.TERM,C.CADROFFIMIN,C.TOU1OFFIMIN,C.TOU2OFFIMIN,C.ELIMTOURCADR,C.BASEGROU,A.CODE"
      sRequ = sRequ & " from ASSCAN A,CLUBS B,NOMENC CL,NOMENC CA,NOMENC T,NOMENC G,CONCOU C"
      sRequ = sRequ & " where A.ID=B.ID_CANT and B.ID=C.ID_CLUB and T.ID=C.ID_TYPE and G.ID=C.ID_GENR and CA.ID=C.ID_CATE and CL.ID=C.ID_CLAS and C.ID=" & sIDConc
      db_Select(DGTree, sRequ, TbConc)
      With gtConcours(DGTree)
        .sID = sIDConc
        Select Case TbConc(0)
          Case "POULES" : .eType = E_TypeConcours.ePoules
          Case "ELIMINATIO" : .eType = E_TypeConcours.eElimDirecte
          Case "CASCADE" : .eType = E_TypeConcours.eCascade
          Case "GROUPEELAR" : .eType = E_TypeConcours.eGroupeElargi
          Case "GROUPES" : .eType = E_TypeConcours.eGroupes
          Case "SYSTSUIS" : .eType = E_TypeConcours.eSystemeSuisse
          Case "TIR" : .eType = E_TypeConcours.eTir
        End Select
        Select Case TbConc(1)
          Case "B" : .eGenr = E_GenrConcours.eB
          Case "C" : .eGenr = E_GenrConcours.eC
          Case Else : .eGenr = E_GenrConcours.eA
        End Select
        Select Case TbConc(2)
          Case "SENIORS" : .eCate = E_CateConcours.eSeniors
          Case "FEMININ" : .eCate = E_CateConcours.eDames
          Case "VETERANS" : .eCate = E_CateConcours.eVeterans
          Case "JUNIORS" : .eCate = E_CateConcours.eJuniors
          Case "CADETS" : .eCate = E_CateConcours.eCadets
          Case "MIXTE" : .eCate = E_CateConcours.eMixte
          Case Else : .eCate = E_CateConcours.eSeniors
        End Select
        Select Case TbConc(3)
          Case "INTERNAT", "CONCNATION" : .eClas = E_ClasConcours.eLicencies
          Case "NATIONAL" : .eClas = E_ClasConcours.eChampNational
          Case "CANTONAL" : .eClas = E_ClasConcours.eChampCantonal
          Case "GRANDPRIX" : .eClas = E_ClasConcours.eGrandPrix
          Case "FRANCOSUIS" : .eClas = E_ClasConcours.eFrancoSuisse
          Case "COUPE" : .eClas = E_ClasConcours.eCoupe
          Case "COUPESUISSE" : .eClas = E_ClasConcours.eCoupeSuisse
          Case "MASTERS" : .eClas = E_ClasConcours.eMasters
          Case Else : .eClas = E_ClasConcours.ePropagande
        End Select
        .iTiraAuto = CInt(Val(TbConc(4)))
        ' A genre B direct elimination takes its recovery flag from the event it points to through
        ' ID_CONCLIEA.
        If .eGenr = E_GenrConcours.eB And .eType = E_TypeConcours.eElimDirecte Then
          ' Recupere l'info du concours lie
          sRequ = "select CL.RECUPERDPOUL from CONCOU CL,CONCOU C where CL.ID=C.ID_CONCLIEA and C.ID=" & sIDConc
          sRequ = db_Select(DGTree, sRequ)
        Else
          sRequ = TbConc(5)
        End If
        .bRecupEquipe = db_FmtCheck(sRequ)
        .iTourFinaPoul = CInt(Val(TbConc(6)))
        If Not TbConc(7) Is Nothing AndAlso TbConc(7).Length > 0 Then
          .dDate = Format(CDate(TbConc(7)), MASQUE_DATE)
        Else
          .dDate = Nothing
        End If
        .bScor13 = db_FmtCheck(TbConc(8))
        ' Retrouve le parametre specifique pour la validation sur 13 ou diff
        .bScorToursFinaux = W_GetParGen(DGTree, "SCORTOURFI", TbConc(16)) = "13"
        .sLIBL = TbConc(9)
        .bTerm = db_FmtCheck(TbConc(10))
        .iNumeOffiCadr = CInt(Val(TbConc(11)))
        .iNumeOffi1erTour = CInt(Val(TbConc(12)))
        .iNumeOffi2emeTour = CInt(Val(TbConc(13)))
        .iElimTourCadr = CInt(Val(TbConc(14)))
        .iBaseGroupe = CInt(Val(TbConc(15)))
      End With
    Catch Ex As Exception
      ErrEmpile(NOM_MODULE, "InfoConcours", Ex)
    End Try
  End Sub

End Module
