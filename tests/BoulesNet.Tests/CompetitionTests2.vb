Imports System.Reflection
Imports BoulesNet

''' <summary>
''' The competition screens FBOULE07 to FBOULE18 with FJOUEU03/04, each opened on a competition as
''' FBOULE01 opens it (EmpileFenetre on the branch of FBOULE01), on the seed database plus the rows
''' each test adds.
''' </summary>
Public Class CompetitionTests2

    ''' <summary>A Swiss association with one official club; returns the club's ID.</summary>
    ''' <summary>A licensed player of the club, valid from 2000 on.</summary>
    Private Shared Sub NewPlayer(sClub As String, sNom As String, sLice As String)
        ' The player's ID is kept so that the membership row inserted next can point at it. Both
        ' rows go through connection 0, and this method issues no commit.
        Dim sJoue As String = db_NextID("JOUEUR")
        db_Exec(0, $"insert into JOUEUR(ID,NOM,PREN,SEXE,ANNENAIS) values ({sJoue},{db_Format(sNom)},'Jean','M',1980)")
        ' The membership row gives the player the licence passed in, and validity from 2000 to
        ' 2299. Any date the session runs with therefore falls between DATEVALIDEBU and
        ' DATEVALIFIN.
        db_Exec(0, $"insert into JOUCLU(ID,ID_JOUE,ID_CLUB,NUME,LICE,CATE,SUIS,CONG,DATEENTR,DATEVALIDEBU,DATEVALIFIN) values ({db_NextID("JOUEUR")},{sJoue},{sClub},1,{db_Format(sLice)},'S','O','N',DateSerial(2000,1,1),DateSerial(2000,1,1),DateSerial(2299,12,31))")
    End Sub

    ''' <summary>A seniors competition of today held by the club, with iNbEqui teams drawn 1 to n.</summary>
    Private Shared Function NewConcours(sClub As String, sType As String, sNatu As String, iNbEqui As Integer) As String
        ' The competition is created on connection 0 with BASE 16, TIRAAUTO 1 and VALI 'N'. Nomenc
        ' looks up every nomenclature ID by code, so sType and sNatu must be codes that exist in
        ' the seed database.
        Dim sConc As String = db_NextID("CONCOU")
        db_Exec(0, $"insert into CONCOU(ID,DATECONC,LIBL,ID_CLUB,BASE,MITI,TIRAAUTO,SCOR13,ID_TYPE,ID_GENR,ID_CATE,ID_CLAS,ID_NATU,RECUPERDPOUL,TOURFINAPOUL,ELIMTOURCADR,VALI,TERM,GESTTEMP)
                     values ({sConc},{db_Format(gdDateSyst)},'Test',{sClub},16,'N',1,'N',{db_FormatID(Nomenc("TYPECONCOU", sType))},{db_FormatID(Nomenc("GENRCONCOU", "A"))},
                     {db_FormatID(Nomenc("CATECONCOU", "SENIORS"))},{db_FormatID(Nomenc("CLASCONCOU", "PROPAGANDE"))},{db_FormatID(Nomenc("NATUCONCOU", sNatu))},'N',0,1,'N','N',0)")
        ' Team i gets TIRAPOUL i, so the draw already numbers the teams 1 to n. With iNbEqui = 0
        ' the loop adds nothing, and the licence and player tests build their teams through the
        ' screens.
        For i As Integer = 1 To iNbEqui
            db_Exec(0, $"insert into EQUIPE(ID,ID_CONCOURS,CHEFEQUI,NOM_JOUE,ID_CLUB,MITI,DISQUALI,QUAL,TIRAPOUL) values ({db_NextID("EQUIPE")},{sConc},'EQUIPE {i}','EQUIPE {i}',{sClub},'N','N','N',{i})")
        Next
        ' Callers put the returned ID straight into their SQL and pass it to Open as the
        ' competition FBOULE01 must select.
        Return sConc
    End Function

    ''' <summary>
    ''' Handles the modal windows: any FERROR01 is answered Yes and kept in Dialogs; the search window
    ''' (FSERVIC1) searches and selects its first row; a window with an action in mActions gets it once
    ''' (after the handler returns, so that its own messages are handled in turn); others are closed.
    ''' </summary>
    Private Shared ReadOnly mActions As New Dictionary(Of Type, Action(Of Form))
    ''' <summary>
    ''' TestSession calls this for each modal window. An FERROR01 still open anywhere is handled
    ''' before the window passed in, so a message raised while another dialog's action runs is
    ''' answered first.
    ''' </summary>
    Private Shared Sub HandleDialog(oFrm As Form)
        ' Takes the last FERROR01 listed in Application.OpenForms. The oFrm argument is not used
        ' for it.
        Dim oErr As FERROR01 = Application.OpenForms.OfType(Of FERROR01)().LastOrDefault()
        If oErr IsNot Nothing Then
            ' The text is recorded before closing so that assertions can compare it with ErrApp
            ' results. Here every message is answered Yes; CompetitionTests.Answer can also answer
            ' No.
            TestSession.Dialogs.Add(ErrMsg.MainMsg)
            ErrMsg.ErrReponse = DialogResult.Yes
            oErr.Close()
        ElseIf Not Equals(oFrm.Tag, "done") Then
            Dim a As Action(Of Form) = Nothing
            ' The search window always gets the same action: search, then select. No row is
            ' chosen, so the selection falls on the grid's current row after the search.
            If TypeOf oFrm Is FSERVIC1 Then
                Dim r As FSERVIC1 = DirectCast(oFrm, FSERVIC1)
                a = Sub(f)
                        Click(r.btnRechercher)
                        Click(r.btnSelectionner)
                    End Sub
            ElseIf Not mActions.TryGetValue(oFrm.GetType(), a) Then
                TestSession.Dialogs.Add(oFrm.Text)
                oFrm.Close()
                Return
            End If
            ' The Tag is set before BeginInvoke so that calls re-entering while the action runs
            ' already see the window as handled.
            oFrm.Tag = "done"
            ' A window still open once its action is over is closed, so that a failed step ends the test.
            oFrm.BeginInvoke(Sub()
                                 ' The action runs later on the message loop, after this handler
                                 ' has returned and the modal window is showing. Clicks inside it
                                 ' can raise messages, and those come back through HandleDialog.
                                 a(oFrm)
                                 If Not oFrm.IsDisposed AndAlso oFrm.Visible Then oFrm.Close()
                             End Sub)
        End If
    End Sub

    ''' <summary>FBOULE01 on the competition (chosen in its search window), then the screen as FBOULE01 stacks it.</summary>
    Private Shared Function Open(sCode As String, sConc As String, Optional sID As String = Nothing, Optional sSelect As String = "select ID from CONCOU") As FBASE001
        ' mActions is shared and static, so actions left by an earlier test would otherwise fire
        ' on this test's windows.
        mActions.Clear()
        TestSession.DialogHandler = AddressOf HandleDialog
        ' FBOULE01 opens through the menu as the program opens it. Its search window is answered
        ' by HandleDialog, which searches and selects the competition.
        cMenuHeader.DispatchMenu("FBOULE01", sConc)
        Dim b As Integer = Main.Branche
        ' The branch must be open. On failure, the recorded dialog texts become the assertion
        ' message, showing which message stopped the opening.
        Assert.True(fDescGOpenTree(b), String.Join(" | ", TestSession.Dialogs))
        Assert.IsType(Of FBOULE01)(fDescG(b).Frm)
        ' gtConcours(b) holds the competition FBOULE01 loaded. The screens stacked afterwards on
        ' the same branch read it.
        Assert.Equal(sConc, gtConcours(b).sID)
        ' The screen is stacked on FBOULE01's branch in consultation mode, on record sID or on the
        ' competition itself when sID is omitted. sSelect and the ID filter name the row to load;
        ' for example, Open("FBOULE08", sConc, sPoul, "select ID from POULES") loads pool sPoul.
        EmpileFenetre(b, sCode, E_Mode.MODE_CONSULTATION, If(sID, sConc), sSelect, "ID=" & If(sID, sConc), True)
        ' After EmpileFenetre, the stacked screen is the branch's current form.
        Return fDescG(b).Frm
    End Function

    <Fact>
    Public Sub FBOULE07_ScannedLicencesFillTheTeamsInTurn()
        TestSession.Start()
        Dim sClub As String = NewClub()
        NewPlayer(sClub, "ALPHA", "01.001.0001")
        NewPlayer(sClub, "BRAVO", "01.001.0002")
        NewPlayer(sClub, "CHARLIE", "01.001.0003")
        ' The competition starts with zero teams; the scanned licences create them.
        Dim sConc As String = NewConcours(sClub, "POULES", "DOUBLETTE", 0)
        Dim f As FBOULE07 = Assert.IsType(Of FBOULE07)(Open("FBOULE07", sConc))
        ' The reader types the licence, with any prefix of its own.
        f.txtNumeLice.Text = "X01.001.0001"
        ' Each Text assignment is handled as one scan, with no button click. ALPHA and BRAVO fill
        ' the first doublette and CHARLIE starts the second.
        f.txtNumeLice.Text = "01.001.0002"
        f.txtNumeLice.Text = "01.001.0003"
        ' A doublette is full with two players: the third one opens a second team.
        Assert.Equal("2", db_Select(0, $"select count(1) from EQUIPE where ID_CONCOURS={sConc}"))
        ' The first team's player names include ALPHA, and two JOUEQU rows link players to that
        ' team.
        Assert.Equal("2", db_Select(0, $"select count(1) from JOUEQU Q,EQUIPE E where Q.ID_EQUI=E.ID and E.NOM_JOUE like '%ALPHA%' and E.ID_CONCOURS={sConc}"))
        ' The same licence twice, then one no club holds: both refused, nothing added.
        f.txtNumeLice.Text = "01.001.0003"
        f.txtNumeLice.Text = "09.999.9999"
        ' The count stays at three links: the repeated licence and the unknown one added nothing.
        Assert.Equal("3", db_Select(0, $"select count(1) from JOUEQU where ID_CONCOURS={sConc}"))
        Assert.Contains(ErrApp(24, "CHARLIE Jean"), TestSession.Dialogs)
        Assert.Contains(ErrApp(23, "09.999.9999"), TestSession.Dialogs)
    End Sub

    <Fact>
    Public Sub FJOUEU03_AddsANonLicensedPlayerToANewTeam()
        TestSession.Start()
        ' The club ID is only needed by the competition row, so NewClub is called inline.
        Dim sConc As String = NewConcours(NewClub(), "POULES", "DOUBLETTE", 0)
        Dim f As FBOULE07 = Assert.IsType(Of FBOULE07)(Open("FBOULE07", sConc))
        ' The action is registered before the click, because the dialog opens modally inside Click
        ' and HandleDialog looks the action up by window type.
        mActions(GetType(FJOUEU03)) = Sub(d)
                                          Dim j As FJOUEU03 = DirectCast(d, FJOUEU03)
                                          ' No surname: refused, the dialog stays open.
                                          Click(j.btnValidation0)
                                          ' The names are typed in lower case; the saved surname
                                          ' is checked in upper case.
                                          j.txtNom.Text = "sans licence"
                                          j.txtPren.Text = "paul"
                                          Click(j.btnValidation0)
                                      End Sub
        ' Message 8003 comes from the first validation, which had no surname. The second
        ' validation creates a team for the player.
        Click(f.btnAjoutNonLic)
        Assert.Contains(ErrApp(8003), TestSession.Dialogs)
        Assert.Equal("SANS LICENCE", db_Select(0, $"select N.NOM from JOUNLI N,EQUIPE E where E.ID=N.ID_EQUI and E.ID_CONCOURS={sConc}"))
        ' Exactly one team exists, since the competition had none before the player was added.
        Assert.Equal(1, db_SelectCount(0, $"EQUIPE where ID_CONCOURS={sConc}"))
    End Sub

    <Fact>
    Public Sub FJOUEU04_AddsAForeignPlayerInAKnownAssociation()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "POULES", "DOUBLETTE", 0)
        ' An association with code F13 already exists under the name Marseille. The dialog is then
        ' given that code with the name Lyon.
        db_Exec(0, $"insert into ASSCAN(ID,NUME,CODE,CANT,NOM,SUIS) values ({db_NextID("CONCOU")},9,'F13','F13','Marseille','N')")
        Dim f As FBOULE07 = Assert.IsType(Of FBOULE07)(Open("FBOULE07", sConc))
        mActions(GetType(FJOUEU04)) = Sub(d)
                                          Dim j As FJOUEU04 = DirectCast(d, FJOUEU04)
                                          j.txtLiceEtra.Text = "FR-123"
                                          j.txtNom.Text = "ETRANGER"
                                          j.txtCodeCant.Text = "F13"
                                          j.txtCant.Text = "Lyon"
                                          j.txtClub.Text = "Boule Phocéenne"
                                          ' The code is known under another name: refused.
                                          Click(j.btnValidation0)
                                          ' With the name cleared, the existing F13 association is
                                          ' used rather than a second one created, as the count of
                                          ' F13 rows below shows.
                                          j.txtCant.Text = ""
                                          Click(j.btnValidation0)
                                      End Sub
        Click(f.btnAjoutEtranger)
        Assert.Contains(ErrApp(82, "F13", "Marseille", "Lyon"), TestSession.Dialogs)
        Assert.Equal(1, db_SelectCount(0, "ASSCAN where CODE='F13'"))
        ' The club is found through the player's JOUEQU link and matched by the club name typed in
        ' the dialog.
        Assert.Equal("ETRANGER", db_Select(0, $"select J.NOM from JOUEQU Q,JOUEUR J,CLUBS C where J.ID=Q.ID_JOUE and C.ID=Q.ID_CLUB and C.NOM='Boule Phocéenne' and Q.ID_CONCOURS={sConc}"))
        ' The foreign licence is read back through the V_JOUEUR view.
        Assert.Equal("FR-123", db_Select(0, "select LICE from V_JOUEUR where NOM='ETRANGER'"))
    End Sub

    <Fact>
    Public Sub FBOULE14_ManualDrawIsSavedUntilTheCompetitionIsValidated()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "POULES", "TRIPLETTE", 3)
        ' FBOULE14 lists the three teams, with their drawn numbers in column 0.
        Dim f As FBOULE14 = Assert.IsType(Of FBOULE14)(Open("FBOULE14", sConc))
        Assert.Equal(3, f.sprdOnglet0.ActiveSheet.RowCount)
        ' The first click puts tab 0 into modification mode and the second saves. The same toggle
        ' on btnOngletModifier is used by the tests below.
        Click(f.btnOngletModifier0)
        f.sprdOnglet0.ActiveSheet.SetText(0, 0, "7")
        Click(f.btnOngletModifier0)
        Assert.Equal("7", db_Select(0, $"select TIRAPOUL from EQUIPE where CHEFEQUI='EQUIPE 1' and ID_CONCOURS={sConc}"))
        ' A validated competition keeps its draw: message 55, nothing saved.
        db_Exec(0, $"update CONCOU set VALI='O' where ID={sConc}")
        Click(f.btnOngletModifier0)
        f.sprdOnglet0.ActiveSheet.SetText(0, 0, "8")
        Click(f.btnOngletModifier0)
        Assert.Contains(ErrApp(55), TestSession.Dialogs)
        Assert.Equal(0, db_SelectCount(0, $"EQUIPE where TIRAPOUL=8 and ID_CONCOURS={sConc}"))
        ' Cancel leaves modification mode after the refused save, and the screen returns to
        ' consultation.
        Click(f.btnOngletAnnuler0)
        Assert.Equal(E_Mode.MODE_CONSULTATION, fDescG(Main.Branche).Mode)
    End Sub

    <Fact>
    Public Sub FBOULE16_DisqualifiesATeam()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "POULES", "TRIPLETTE", 3)
        ' The code FBOULE16 opens a form of class FBOULE14, as the type check shows. Here column 0
        ' holds the disqualification flag.
        Dim f As FBOULE14 = Assert.IsType(Of FBOULE14)(Open("FBOULE16", sConc))
        Dim oSheet = f.sprdOnglet0.ActiveSheet
        Click(f.btnOngletModifier0)
        ' The flag is set as the value 'O'. The sheet then shows it as Trad("Oui") or Trad("Non").
        oSheet.SetValue(0, 0, "O")
        Click(f.btnOngletModifier0)
        Assert.Equal(1, db_SelectCount(0, $"EQUIPE where DISQUALI='O' and ID_CONCOURS={sConc}"))
        ' Disqualified teams come last.
        Assert.Equal(Trad("Oui"), oSheet.GetText(2, 0))
        Assert.Equal(Trad("Non"), oSheet.GetText(0, 0))
    End Sub

    ''' <summary>The pool of a validated extended group, as FBOULE01.ValiderGroupeElargi makes it; returns its ID.</summary>
    Private Shared Function NewGroupeElargi(sConc As String) As String
        ' The pool, link and draw rows reuse IDs: POUEQU and TIRSOR rows take each team's ID as
        ' their own.
        Dim sPoul As String = db_NextID("POULES")
        ' RempDonn's validation figures for 4 teams: at least 2 and at most 4 qualified.
        db_Exec(0, $"update CONCOU set VALI='O',NBREPOUL3=2,NBREPOUL4=4 where ID={sConc}")
        db_Exec(0, $"insert into POULES(ID,ID_CONCOURS,NUME,TERM) values ({sPoul},{sConc},1,'N')")
        db_Exec(0, $"insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) select ID,{sPoul},ID,ID_CONCOURS from EQUIPE where ID_CONCOURS={sConc}")
        ' Each team's number for match 1 (type E, stage 1) is its TIRAPOUL, so EQUIPE 1 holds
        ' number 1.
        db_Exec(0, $"insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) select ID,ID_CONCOURS,ID,'E',1,TIRAPOUL from EQUIPE where ID_CONCOURS={sConc}")
        Return sPoul
    End Function

    <Fact>
    Public Sub FBOULE08_DrawNumbersOfTheNextMatches()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "GROUPEELAR", "TRIPLETTE", 4)
        ' The pool is created before Open and passed as the record FBOULE08 loads.
        Dim f As FBOULE08 = Assert.IsType(Of FBOULE08)(Open("FBOULE08", sConc, NewGroupeElargi(sConc), "select ID from POULES"))
        Assert.Equal(4, f.sprdOnglet0.ActiveSheet.RowCount)
        ' EQUIPE 1 was drawn for its first match: the second one is proposed.
        f.cboEqui.SelectedIndex = 0
        ' Index 1 is the second match, proposed because every team already has a stage-1 number.
        Assert.Equal(1, f.cboTour.SelectedIndex)
        ' The third match cannot be drawn before the second.
        f.cboTour.SelectedIndex = 2
        f.txtTira.Text = "3"
        ' This is refused with message 30, because stage 2 has not been drawn for the team.
        Click(f.btnValider)
        Assert.Contains(ErrApp(30, Trad("le 2ème match")), TestSession.Dialogs)
        f.cboTour.SelectedIndex = 1
        f.txtTira.Text = "3"
        ' Saves EQUIPE 1 with number 3 for stage 2.
        Click(f.btnValider)
        Assert.Equal("3", db_Select(0, $"select T.NUME from TIRSOR T,EQUIPE E where E.ID=T.ID_EQUI and E.CHEFEQUI='EQUIPE 1' and T.TYPE='E' and T.STAD=2"))
        ' A number already drawn in that match is refused.
        f.cboEqui.SelectedIndex = 1
        f.txtTira.Text = "3"
        ' Refused: EQUIPE 1 already holds 3 in stage 2, so the stage-2 count stays at 1.
        Click(f.btnValider)
        Assert.Contains(ErrApp(28, "3", "EQUIPE 1"), TestSession.Dialogs)
        Assert.Equal(1, db_SelectCount(0, $"TIRSOR where STAD=2 and ID_CONCOURS={sConc}"))
        ' A double click on a team's row selects that team.
        CompetitionTests.DoubleClick(f.sprdOnglet0, 2)
        Assert.Equal(f.sprdOnglet0.ActiveSheet.GetText(2, 0), f.cboEqui.Text)
    End Sub

    <Fact>
    Public Sub FBOULE11_RefusesANumberDrawnTwiceInARound()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "GROUPEELAR", "TRIPLETTE", 4)
        ' The history screen FBOULE11 is opened from FBOULE08 and becomes the branch's current
        ' form.
        Dim f8 As FBOULE08 = Assert.IsType(Of FBOULE08)(Open("FBOULE08", sConc, NewGroupeElargi(sConc), "select ID from POULES"))
        Click(f8.btnHist)
        Dim f As FBOULE11 = Assert.IsType(Of FBOULE11)(fDescG(Main.Branche).Frm)
        Dim oSheet = f.sprdOnglet0.ActiveSheet
        ' There is one row per TIRSOR draw: four teams, each drawn for match 1.
        Assert.Equal(4, oSheet.RowCount)
        Click(f.btnOngletModifier0)
        ' Row 1 belongs to EQUIPE 2 (number 2) and is given 1, which EQUIPE 1 already holds.
        ' Column 3 shows the match and is read to build the expected message.
        oSheet.SetText(1, 2, "1")
        Dim sTour As String = oSheet.GetText(1, 3)
        Click(f.btnOngletModifier0)
        Assert.Contains(ErrApp(267, "1 / " & sTour, ""), TestSession.Dialogs)
        ' Only the number 1 of EQUIPE 1 remains.
        Assert.Equal(1, db_SelectCount(0, $"TIRSOR where NUME=1 and ID_CONCOURS={sConc}"))
        ' A free number is saved.
        oSheet.SetText(1, 2, "9")
        ' One click is enough to save, because the refused save left the grid in modification
        ' mode.
        Click(f.btnOngletModifier0)
        Assert.Equal("9", db_Select(0, $"select T.NUME from TIRSOR T,EQUIPE E where E.ID=T.ID_EQUI and E.CHEFEQUI='EQUIPE 2'"))
    End Sub

    ''' <summary>A played group match of the competition.</summary>
    Private Shared Sub NewMatch(sConc As String, sType As String, iStad As Integer, sEqu1 As String, sEqu2 As String, iScor1 As Integer, iScor2 As Integer)
        ' Team IDs are looked up by name within the competition. GESTTEMPANNO starts at 'N', and
        ' the time check in the last test sets it to 'O' once it has reported the match.
        db_Exec(0, $"insert into MATCHS(ID,ID_CONCOURS,TYPE,STAD,ID_EQU1,ID_EQU2,SCOR1,SCOR2,GESTTEMPANNO) values ({db_NextID("MATCHS")},{sConc},'{sType}',{iStad},
                     (select ID from EQUIPE where CHEFEQUI='{sEqu1}' and ID_CONCOURS={sConc}),(select ID from EQUIPE where CHEFEQUI='{sEqu2}' and ID_CONCOURS={sConc}),{iScor1},{iScor2},'N')")
    End Sub

    <Fact>
    Public Sub FBOULE10_RanksAGroupOnWinsThenGoalAverage()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "GROUPES", "TRIPLETTE", 6)
        db_Exec(0, $"update CONCOU set VALI='O',NBREPOUL4=2,NBREPOUL3=3 where ID={sConc}")
        Dim sPoul(1) As String
        For i As Integer = 0 To 1
            sPoul(i) = db_NextID("POULES")
            db_Exec(0, $"insert into POULES(ID,ID_CONCOURS,NUME,TERM) values ({sPoul(i)},{sConc},{i + 1},'N')")
            ' The TIRAPOUL ranges split the teams: for i = 0 numbers 1 to 3, for i = 1 numbers 4
            ' to 6.
            db_Exec(0, $"insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) select ID,{sPoul(i)},ID,ID_CONCOURS from EQUIPE where TIRAPOUL between {3 * i + 1} and {3 * i + 3} and ID_CONCOURS={sConc}")
        Next
        ' Group 1 results: EQUIPE 3 wins twice, with +3 and +2, giving 5. EQUIPE 1 wins once, with
        ' +8 and -3, giving 5. EQUIPE 2 has -8 and -2, giving -10. Wins decide first, then goal
        ' average.
        NewMatch(sConc, "G", 1, "EQUIPE 1", "EQUIPE 2", 13, 5)
        NewMatch(sConc, "G", 2, "EQUIPE 3", "EQUIPE 1", 13, 10)
        NewMatch(sConc, "G", 3, "EQUIPE 2", "EQUIPE 3", 11, 13)
        Dim f As FBOULE10 = Assert.IsType(Of FBOULE10)(Open("FBOULE10", sConc, sPoul(0), "select ID from POULES"))
        ' Tab 4 holds the group ranking: name, wins and goal average.
        f.tabOnglet.SelectedIndex = 4
        With f.sprdOnglet4.ActiveSheet
            Assert.Equal({"EQUIPE 3", "EQUIPE 1", "EQUIPE 2"}, {.GetText(0, 0), .GetText(1, 0), .GetText(2, 0)})
            Assert.Equal({"2", "1", "0"}, {.GetText(0, 1), .GetText(1, 1), .GetText(2, 1)})
            Assert.Equal({"5", "5", "-10"}, {.GetText(0, 2), .GetText(1, 2), .GetText(2, 2)})
        End With
        ' The summary (RempDonn) gives the teams and their split: 2 groups of 3.
        Assert.Matches("<strong>6</strong> .*<strong>2</strong> .*<strong>3</strong>.*<strong>4</strong> ", f.htmDonn4.Text)
        ' Direct display: a group that does not exist is refused, a team's name shows its group.
        f.txtAffiDire0.Text = "7"
        Click(f.btnAffiDire)
        Assert.Contains(ErrApp(73, "7"), TestSession.Dialogs)
        f.txtAffiDire0.Text = ""
        f.txtAffiDire2.Text = "EQUIPE 5"
        Click(f.btnAffiDire)
        ' The lookup by name moves the branch to EQUIPE 5's pool, which is the second group.
        Assert.Equal(sPoul(1), fDescG(Main.Branche).ID)
    End Sub

    <Fact>
    Public Sub FBOULE15_ScoresASwissRoundAndRanksTheTeams()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "SYSTSUIS", "TRIPLETTE", 4)
        Dim sPoul As String = db_NextID("POULES")
        db_Exec(0, $"update CONCOU set VALI='O',TOURSYSTSUIS=2 where ID={sConc}")
        db_Exec(0, $"insert into POULES(ID,ID_CONCOURS,NUME,TERM) values ({sPoul},{sConc},1,'N')")
        db_Exec(0, $"insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) select ID,{sPoul},ID,ID_CONCOURS from EQUIPE where ID_CONCOURS={sConc}")
        ' The round-1 draw gives each team its TIRAPOUL as its type-S number, with the team ID
        ' reused as the row ID.
        db_Exec(0, $"insert into TIRSOR(ID,ID_CONCOURS,ID_EQUI,TYPE,STAD,NUME) select ID,ID_CONCOURS,ID,'S',1,TIRAPOUL from EQUIPE where ID_CONCOURS={sConc}")
        NewMatch(sConc, "S", 1, "EQUIPE 1", "EQUIPE 2", 13, 7)
        ' The match of EQUIPE 3 against EQUIPE 4 has no scores, so it is the only row the scores
        ' tab lists.
        db_Exec(0, $"insert into MATCHS(ID,ID_CONCOURS,TYPE,STAD,ID_EQU1,ID_EQU2,GESTTEMPANNO) select {db_NextID("MATCHS")},ID_CONCOURS,'S',1,ID,
                     (select ID from EQUIPE where CHEFEQUI='EQUIPE 4' and ID_CONCOURS={sConc}),'N' from EQUIPE where CHEFEQUI='EQUIPE 3' and ID_CONCOURS={sConc}")
        Dim f As FBOULE15 = Assert.IsType(Of FBOULE15)(Open("FBOULE15", sConc, sPoul, "select ID from POULES"))
        f.tabOnglet.SelectedIndex = 1
        Dim oSheet = f.sprdOnglet1.ActiveSheet
        Assert.Equal(1, oSheet.RowCount)
        ' A drawn game is refused.
        Click(f.btnOngletModifier1)
        oSheet.SetText(0, 5, "13")
        oSheet.SetText(0, 6, "13")
        Click(f.btnOngletModifier1)
        Assert.Contains(ErrApp(463, "13", "13"), TestSession.Dialogs)
        ' Only SCOR2 changes, to 4, and one click saves 13-4, because the grid stayed in
        ' modification mode.
        oSheet.SetText(0, 6, "4")
        Click(f.btnOngletModifier1)
        Assert.Equal(2, db_SelectCount(0, $"MATCHS where SCOR1=13 and ID_CONCOURS={sConc}"))
        ' Both winners have one win; EQUIPE 3 leads on goal average (+9 against +6).
        f.tabOnglet.SelectedIndex = 3
        With f.sprdOnglet3.ActiveSheet
            Assert.Equal({"EQUIPE 3", "EQUIPE 1"}, {.GetText(0, 0), .GetText(1, 0)})
            ' Column 4 holds the goal average: 13-4 gives 9 and 13-7 gives 6.
            Assert.Equal({"9", "6"}, {.GetText(0, 4), .GetText(1, 4)})
        End With
    End Sub

    <Fact>
    Public Sub FBOULE18_WorkshopPointsMakeTheFirstRoundScore()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "TIR", "TETEATETE", 3)
        Dim sPoul As String = db_NextID("POULES")
        ' As FBOULE01.ValiderTir leaves it: one group whose links reuse the team IDs.
        db_Exec(0, $"update CONCOU set VALI='O',BASE=8,NBREPOUL4=4,NBREPOUL3=8 where ID={sConc}")
        db_Exec(0, $"insert into POULES(ID,ID_CONCOURS,NUME,TERM) values ({sPoul},{sConc},1,'N')")
        db_Exec(0, $"insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) select ID,{sPoul},ID,ID_CONCOURS from EQUIPE where ID_CONCOURS={sConc}")
        Dim f As FBOULE17 = Assert.IsType(Of FBOULE17)(Open("FBOULE17", sConc, sPoul, "select ID from POULES"))
        Assert.Equal(3, f.sprdOnglet0.ActiveSheet.RowCount)
        ' Row 0 is made active so that the points dialog opens on EQUIPE 1.
        f.sprdOnglet0.ActiveSheet.SetActiveCell(0, 0)
        mActions(GetType(FBOULE18)) = Sub(d)
                                          Dim p As FBOULE18 = DirectCast(d, FBOULE18)
                                          With p.sprTir.ActiveSheet
                                              ' A 2 is no workshop score: refused.
                                              .SetText(0, 0, "2")
                                              Click(p.btnOK)
                                              .SetText(0, 0, "5")
                                              .SetText(0, 1, "3")
                                              ' After the refused 2, the valid entries are 5 and 3
                                              ' in row 0 and 5 in row 4, column 3. They are saved
                                              ' as AT16 5, AT17 3, AT59 5, NB5 2 and NB5_BUTS 1,
                                              ' with a total of 13.
                                              .SetText(4, 3, "5")
                                          End With
                                          Click(p.btnOK)
                                      End Sub
        Click(f.btnPointsTirT1)
        ' Message 448 comes from the first OK; the second OK saves the points.
        Assert.Contains(ErrApp(448), TestSession.Dialogs)
        Dim sJoue As String = db_FormatID(db_Select(0, $"select ID from EQUIPE where CHEFEQUI='EQUIPE 1' and ID_CONCOURS={sConc}"))
        ' The total becomes SCOR1 of the team's first-round type-T match.
        Assert.Equal("13", db_Select(0, $"select SCOR1 from MATCHS where TYPE='T' and STAD=1 and ID_EQU1={sJoue}"))
        Assert.Equal("5|3|5|2|1", db_Select(0, $"select AT16&'|'&AT17&'|'&AT59&'|'&NB5&'|'&NB5_BUTS from MATTIR where ID_EQUI={sJoue}"))
        ' Opened again, the dialog shows the player and his points, and a change replaces them.
        Dim sShown As String = ""
        mActions(GetType(FBOULE18)) = Sub(d)
                                          Dim p As FBOULE18 = DirectCast(d, FBOULE18)
                                          ' This is read before any change, so it shows what the
                                          ' dialog reloaded from the saved points.
                                          sShown = p.lblJoueur.Text & "|" & p.sprTir.ActiveSheet.GetText(0, 0)
                                          p.sprTir.ActiveSheet.SetText(0, 0, "3")
                                          Click(p.btnOK)
                                      End Sub
        Click(f.btnPointsTirT1)
        Assert.Equal("EQUIPE 1, La Boule|5", sShown)
        ' The first cell changes from 5 to 3, so the total drops by 2, from 13 to 11.
        Assert.Equal("11", db_Select(0, $"select SCOR1 from MATCHS where TYPE='T' and STAD=1 and ID_EQU1={sJoue}"))
        ' There is still one MATTIR row: the new points replace the old ones rather than adding to
        ' them.
        Assert.Equal(1, db_SelectCount(0, $"MATTIR where ID_EQUI={sJoue}"))
    End Sub

    <Fact>
    Public Sub FBOULE17_RepechageRanksTheQualifiedThenTheSumOfBothRounds()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "TIR", "TETEATETE", 3)
        Dim sPoul As String = db_NextID("POULES")
        db_Exec(0, $"update CONCOU set VALI='O',BASE=8,NBREPOUL4=1,NBREPOUL3=2 where ID={sConc}")
        db_Exec(0, $"insert into POULES(ID,ID_CONCOURS,NUME,TERM) values ({sPoul},{sConc},1,'N')")
        db_Exec(0, $"insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) select ID,{sPoul},ID,ID_CONCOURS from EQUIPE where ID_CONCOURS={sConc}")
        ' EQUIPE 3 qualifies in the first round; EQUIPE 1 and 2 shoot the repechage, EQUIPE 1 for the better sum.
        For Each r In {(1, 1, 10), (2, 1, 20), (3, 1, 30), (1, 2, 25), (2, 2, 5)}
            Dim sMatc As String = db_NextID("MATCHS"), sEqui As String = db_FormatID(db_Select(0, $"select ID from EQUIPE where CHEFEQUI='EQUIPE {r.Item1}' and ID_CONCOURS={sConc}"))
            ' Each shot is a type-T match with its score in SCOR1. A MATTIR row shares the match's
            ' ID and has TOTA equal to that score.
            db_Exec(0, $"insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,TYPE,STAD,SCOR1) values ({sMatc},{sConc},{sEqui},'T',{r.Item2},{r.Item3})")
            db_Exec(0, $"insert into MATTIR(ID,ID_CONCOURS,ID_MATC,ID_EQUI,TOTA,NB5,NB3,NB5_BUTS,TIRASORT) values ({sMatc},{sConc},{sMatc},{sEqui},{r.Item3},0,0,0,{r.Item1})")
        Next
        Dim f As FBOULE17 = Assert.IsType(Of FBOULE17)(Open("FBOULE17", sConc, sPoul, "select ID from POULES"))
        f.tabOnglet.SelectedIndex = 2
        With f.sprdOnglet2.ActiveSheet
            ' Column 1 lists the names. EQUIPE 3 comes first, then EQUIPE 1 with 10 + 25 = 35,
            ' ahead of EQUIPE 2 with 20 + 5 = 25.
            Assert.Equal({"EQUIPE 3", "EQUIPE 1", "EQUIPE 2"}, Enumerable.Range(0, .RowCount).Select(Function(i) .GetText(i, 1)))
        End With
    End Sub

    <Fact>
    Public Sub FBOULE12_GeneratesACompetitionWithRandomTeams()
        TestSession.Start()
        Dim sClub As String = NewClub()
        NewPlayer(sClub, "ALPHA", "01.001.0001")
        NewPlayer(sClub, "BRAVO", "01.001.0002")
        ' Open is not used here, so the handler is installed directly.
        TestSession.DialogHandler = AddressOf HandleDialog
        Dim f As FBOULE12 = Assert.IsType(Of FBOULE12)(TestSession.OpenScreen("FBOULE12"))
        ' A hierarchy needs a club, a nature and a date.
        Click(f.btnCreerConcHier)
        Assert.Contains(ErrApp(139), TestSession.Dialogs)
        f.txtNbEqui.Value = 6
        Click(f.btnCreerConcEqui)
        ' The competition the button created is the only CONCOU row read here.
        Dim sConc As String = db_FormatID(db_Select(0, "select ID from CONCOU"))
        ' Each of the six generated teams has a player link for the new club.
        Assert.Equal(6, db_SelectCount(0, $"EQUIPE E,JOUEQU Q where Q.ID_EQUI=E.ID and E.ID_CLUB={sClub} and E.ID_CONCOURS={sConc}"))
        Assert.Equal("TETEATETE", db_Select(0, $"select N.NOME from NOMENC N,CONCOU C where N.ID=C.ID_NATU and C.ID={sConc}"))
        ' The default type is the Swiss system, whose number of rounds follows the teams.
        Assert.True(CInt(db_Select(0, $"select TOURSYSTSUIS from CONCOU where ID={sConc}")) > 0)
    End Sub

    <Fact>
    Public Sub FBOULE13_RefereeAnnexShowsTheReportAndKeepsItsPerson()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "POULES", "TRIPLETTE", 0)
        Dim sAnnexe As String = db_NextID("CONRA2")
        db_Exec(0, $"insert into CONRAP(ID,ID_CONCOURS,ARBI,LIEU,JURY,RESPHORA,ETATTERRECLA,TENUTABL,PLANPRIX,AUTRREMA) values ({db_NextID("CONRAP")},{sConc},'ARBITRE','Genève','JURY','O','N','O','O','N')")
        db_Exec(0, $"insert into CONRA2(ID,ID_CONCOURS,NOM_PREN,CAS_16) values ({sAnnexe},{sConc},'DUPONT Paul','O')")
        Dim f As FBOULE13 = Assert.IsType(Of FBOULE13)(Open("FBOULE13", sConc, sAnnexe, "select ID from CONRA2"))
        ' The labels come from the report row: the referee's name, then marks derived from
        ' ETATTERRECLA and AUTRREMA, both 'N'.
        Assert.Equal({"ARBITRE", "", "X", "X"}, {f.lblArbi.Text, f.lblEtatTerr.Text, f.lblEtatTerr2.Text, f.lblAutr.Text})
        Assert.Equal("DUPONT Paul", f.txtPers.Text)
        Assert.True(f.chk16.Checked)
        ' The person concerned is required.
        Click(f.btnGestionModifier)
        f.txtPers.Text = ""
        f.chk20.Checked = True
        Click(f.btnGestionEnregistrer)
        ' iif turns a null CAS_20 into N, so the check holds whether the refused save left it null
        ' or 'N'.
        Assert.Equal("N", db_Select(0, $"select iif(CAS_20='O','O','N') from CONRA2 where ID={sAnnexe}"))
        f.txtPers.Text = "MARTIN Jean"
        ' The refused save kept the screen in modification mode, so one click saves.
        Click(f.btnGestionEnregistrer)
        Assert.Equal("MARTIN Jean|O", db_Select(0, $"select NOM_PREN&'|'&CAS_20 from CONRA2 where ID={sAnnexe}"))
    End Sub

    <Fact>
    Public Sub FBOULE09_GeneratesTheResultsFile()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "POULES", "TRIPLETTE", 4)
        Dim f As FBOULE09 = Assert.IsType(Of FBOULE09)(Open("FBOULE09", sConc))
        ' Without the report's place the run fails, and is not offered for sending.
        Click(f.btnFTPGenerer)
        ' WaitFor polls until the button is enabled again at the end of the run.
        WaitFor(Function() f.btnFTPGenerer.Enabled)
        Assert.Equal(Trad("Traitement stoppé !"), f.lblGenererFichier.Text)
        ' The report row with a place is added directly, and the next run reads it.
        db_Exec(0, $"insert into CONRAP(ID,ID_CONCOURS,LIEU) values ({db_NextID("CONRAP")},{sConc},'Genève')")
        Click(f.btnFTPGenerer)
        WaitFor(Function() f.btnFTPGenerer.Enabled)
        ' Propaganda, seniors, triplette, pools, not mitigated; the four teams of the club.
        Assert.Contains("Data=CP¤S¤T¤P4¤NM", f.txtFichResu.Text)
        Assert.Contains("Equi=4", f.txtFichResu.Text)
        Assert.Contains("Lieu=""Genève""", f.txtFichResu.Text)
    End Sub

    <Fact>
    Public Sub TimeManagementReportsAMatchOverAnHourOnce()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "GROUPEELAR", "TRIPLETTE", 2)
        db_Exec(0, $"update CONCOU set VALI='O',GESTTEMP=1,GESTTEMPMARG=10 where ID={sConc}")
        ' NewMatch needs scores. They are set to null on the next line, so the match counts as
        ' unplayed.
        NewMatch(sConc, "E", 2, "EQUIPE 1", "EQUIPE 2", 0, 0)
        ' HEUR is set 75 minutes before Now, past the hour in the test's name.
        db_Exec(0, $"update MATCHS set SCOR1=NULL,SCOR2=NULL,HEUR=DateAdd('n',-75,Now()) where ID_CONCOURS={sConc}")
        ' TimrGestTemp is a non-public shared method of mdlBoulesTimer. It is reached by
        ' reflection and called with a null sender and null arguments.
        Dim oTick As MethodInfo = GetType(FBASE001).Assembly.GetType("BoulesNet.mdlBoulesTimer").GetMethod("TimrGestTemp", BindingFlags.Static Or BindingFlags.NonPublic)
        oTick.Invoke(Nothing, {Nothing, Nothing})
        Assert.Single(TestSession.Dialogs, Function(s) s.Contains("EQUIPE 1") AndAlso s.Contains("EQUIPE 2"))
        ' GESTTEMPANNO becomes 'O' once the match is reported, so the second tick adds no message.
        Assert.Equal("O", db_Select(0, $"select GESTTEMPANNO from MATCHS where ID_CONCOURS={sConc}"))
        ' Reported once: the next tick finds nothing.
        oTick.Invoke(Nothing, {Nothing, Nothing})
        Assert.Single(TestSession.Dialogs)
    End Sub

End Class
