Imports System.Reflection
Imports BoulesNet

''' <summary>
''' The competition screens FBOULE01 to FBOULE06, each reached as the program reaches it (main menu dispatch, then
''' FBOULE01's buttons), and the draw, scoring and ranking rules of mdlBoulesTirages, mdlBoulesScores and
''' mdlBoules, on the seed database plus the rows each test adds.
''' </summary>
Public Class CompetitionTests

    ''' <summary>Messages containing this text are answered No, the others Yes.</summary>
    Private Shared msNo As String = ""

    ''' <summary>A double click on a row of a grid, as its CellDoubleClick handlers receive it.</summary>
    Friend Shared Sub DoubleClick(oSpread As FarPoint.Win.Spread.FpSpread, iRow As Integer)
        oSpread.ActiveSheet.SetActiveCell(iRow, 0)
        Dim d As [Delegate] = DirectCast(GetType(FarPoint.Win.Spread.FpSpread).GetField("CellDoubleClickEvent", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oSpread), [Delegate])
        d.DynamicInvoke(oSpread, New FarPoint.Win.Spread.CellClickEventArgs(iRow, 0, 0, 0, MouseButtons.Left, False, False))
    End Sub

    ''' <summary>A Swiss association with one official club; returns the club's ID.</summary>
    ''' <summary>FBOULE01 opened on a new seniors competition of today of type sType with iNbEqui teams not drawn.</summary>
    Private Shared Function OpenConcours(sType As String, iNbEqui As Integer) As FBOULE01
        Dim sClub As String = NewClub(), sConc As String = db_NextID()
        db_Exec(0, $"insert into CONCOU(ID,DATECONC,LIBL,ID_CLUB,BASE,MITI,TIRAAUTO,SCOR13,QUALBASE,ID_TYPE,ID_GENR,ID_CATE,ID_CLAS,ID_NATU,RECUPERDPOUL,TOURFINAPOUL,ELIMTOURCADR,VALI,TERM,GESTTEMP)
                     values ({sConc},{db_Format(gdDateSyst)},'Test',{sClub},4,'O',0,'N','N',{db_FormatID(Nomenc("TYPECONCOU", sType))},{db_FormatID(Nomenc("GENRCONCOU", "A"))},
                     {db_FormatID(Nomenc("CATECONCOU", "SENIORS"))},{db_FormatID(Nomenc("CLASCONCOU", "PROPAGANDE"))},{db_FormatID(Nomenc("NATUCONCOU", "DOUBLETTE"))},'N',0,1,'N','N',0)")
        For i As Integer = 1 To iNbEqui
            db_Exec(0, $"insert into EQUIPE(ID,ID_CONCOURS,CHEFEQUI,NOM_JOUE,ID_CLUB,ID_CANT,MITI,DISQUALI,QUAL) select {db_NextID()},{sConc},'EQUIPE {i}','EQUIPE {i}',ID,ID_CANT,'N','N','N' from CLUBS where ID={sClub}")
        Next
        db_Commit(0)
        cMenuHeader.DispatchMenu("FBOULE01", sConc)
        Return Assert.IsType(Of FBOULE01)(fDescG(Main.Branche).Frm)
    End Function

    ''' <summary>FBOULE01 on a pool competition of iNbEqui teams drawn 1 to n, validated with its first matches.</summary>
    Private Shared Function ValidatedPools(iNbEqui As Integer) As FBOULE01
        Dim f As FBOULE01 = OpenConcours("POULES", iNbEqui)
        db_Exec(Main.Branche, "update EQUIPE set TIRAPOUL=cint(mid(CHEFEQUI,8))") : db_Commit(Main.Branche)
        Click(f.btnValider)
        Return f
    End Function

    ''' <summary>
    ''' Answers the modal windows: the search window (FSERVIC1) searches and takes the row asked for, or creates when
    ''' it finds none; the draw (FBOULE05) runs to its end; messages are kept and answered Yes (No for msNo).
    ''' </summary>
    Private Shared Sub Answer(oFrm As Form)
        If TypeOf oFrm Is FBOULE05 Then Exit Sub
        TestSession.Dialogs.Add(If(TypeOf oFrm Is FERROR01, ErrMsg.MainMsg, oFrm.Text))
        If TypeOf oFrm Is FSERVIC1 Then
            Dim r As FSERVIC1 = DirectCast(oFrm, FSERVIC1)
            Click(r.btnRechercher)
            If r.sprdListe.ActiveSheet.RowCount > 0 Then
                ' The row of the record asked for (column 0 holds the IDs), else the first one.
                Dim iRow As Integer = 0
                For i As Integer = 0 To r.sprdListe.ActiveSheet.RowCount - 1
                    If db_FormatID(r.sprdListe.ActiveSheet.GetText(i, 0)) = fDescG(Main.Branche).ID Then iRow = i
                Next
                r.sprdListe.ActiveSheet.SetActiveCell(iRow, 0)
                r.sprdListe.ActiveSheet.AddSelection(iRow, -1, 1, -1)
                Click(r.btnSelectionner)
                ' A search that attaches rows (service D) stays open after its selection.
                If Not r.IsDisposed AndAlso r.Visible Then Click(r.btnFermer)
            Else
                Click(r.btnCreer)
            End If
            Exit Sub
        End If
        ErrMsg.ErrReponse = If(msNo.Length > 0 AndAlso ErrMsg.MainMsg.Contains(msNo), DialogResult.No, DialogResult.Yes)
        oFrm.Close()
    End Sub

    Private Shared Sub Start()
        TestSession.Start()
        msNo = ""
        TestSession.DialogHandler = AddressOf Answer
    End Sub

    <Fact>
    Public Sub FBOULE01_CreatesACompetitionAndRefusesOneWithoutClub()
        Start()
        Dim sClub As String = NewClub()
        Dim f As FBOULE01 = Assert.IsType(Of FBOULE01)(TestSession.OpenScreen("FBOULE01"))
        Dim b As Integer = Main.Branche
        ' The search finds no competition: its Créer button opens the screen in creation mode.
        Assert.Equal(E_Mode.MODE_CREATION, fDescG(b).Mode)
        f.txtLibl.Text = "Concours test"
        f.cboType.SelectedIndex = Champ(f, "cboType").IDCombo.IndexOf(Nomenc("TYPECONCOU", "POULES"))
        ClickPied(f, "btnGestionEnregistrer")
        Assert.Equal(E_Mode.MODE_CREATION, fDescG(b).Mode)
        Assert.Equal("0", db_Select(b, "select count(1) from CONCOU"))
        Champ(f, "d2Club").ValeurBase = sClub
        f.d2Club.Text = "La Boule"
        ClickPied(f, "btnGestionEnregistrer")
        Assert.Equal(E_Mode.MODE_CONSULTATION, fDescG(b).Mode)
        Assert.Equal("Concours test|POULES|La Boule", db_Select(b, "select C.LIBL||'|'||N.NOME||'|'||B.NOM from CONCOU C,NOMENC N,CLUBS B where N.ID=C.ID_TYPE and B.ID=C.ID_CLUB"))
    End Sub

    <Fact>
    Public Sub FBOULE02_AddsATeamWithItsPlayer()
        Start()
        Dim f1 As FBOULE01 = OpenConcours("POULES", 1)
        Dim b As Integer = Main.Branche
        db_Exec(b, $"insert into JOUEUR(ID,NOM,PREN,SEXE,ANNENAIS) values ({db_NextID()},'ALPHA','Jean','M',1980)")
        db_Exec(b, $"insert into JOUCLU(ID,ID_JOUE,ID_CLUB,NUME,LICE,CATE,SUIS,CONG,DATEENTR,DATEVALIDEBU,DATEVALIFIN)
                     select {db_NextID()},J.ID,C.ID,1,'01.001.0001','S','O','N',DateSerial(2000,1,1),DateSerial(2000,1,1),DateSerial(2299,12,31) from JOUEUR J,CLUBS C")
        db_Commit(b)
        f1.tabOnglet.SelectedIndex = 1
        Click(f1.btnOngletAjouter1)
        Dim f As FBOULE02 = Assert.IsType(Of FBOULE02)(fDescG(b).Frm)
        Assert.Equal("2", db_Select(b, "select count(1) from EQUIPE"))
        ' A team without player cannot be left.
        Dim iDialogs As Integer = TestSession.Dialogs.Count
        ClickPied(f, "btnGestionFermer")
        Assert.Equal(iDialogs + 1, TestSession.Dialogs.Count)
        Assert.Same(f, fDescG(b).Frm)
        ' The licensed player found by the search joins the team, which takes his name.
        Click(f.btnOngletAjouter0)
        Assert.Equal("ALPHA Jean", db_Select(b, "select E.CHEFEQUI from EQUIPE E,JOUEQU Q where Q.ID_EQUI=E.ID"))
        ' A doublette holds two players: a non-licensed one fills it, a third one is refused (message 87) and not kept.
        Dim n As Integer = 0
        TestSession.DialogHandler = Sub(d)
                                        If TypeOf d Is FJOUEU03 Then
                                            n += 1
                                            DirectCast(d, FJOUEU03).txtNom.Text = "SANSLICENCE" & n
                                            Click(DirectCast(d, FJOUEU03).btnValidation0)
                                        Else
                                            Answer(d)
                                        End If
                                    End Sub
        Click(f.btnAjoutNonLic)
        Click(f.btnAjoutNonLic)
        Assert.Equal(2, n)
        Assert.Contains(ErrApp(87, Trad("doublette"), Trad("de deux (2) joueurs")), TestSession.Dialogs)
        Assert.Equal("SANSLICENCE1", db_Select(b, "select group_concat(NOM) from JOUNLI"))
    End Sub

    <Fact>
    Public Sub FBOULE05_DrawsThePoolsThatFBOULE01Validates()
        Start()
        Dim f As FBOULE01 = OpenConcours("POULES", 8)
        Dim b As Integer = Main.Branche
        ' Validation needs a draw numbered 1 to n first.
        Click(f.btnValider)
        Assert.Equal("N", db_Select(b, "select VALI from CONCOU"))
        Click(f.btnTirage)
        Assert.Equal("1,2,3,4,5,6,7,8", db_Select(b, "select group_concat(TIRAPOUL) from (select TIRAPOUL from EQUIPE order by TIRAPOUL)"))
        Click(f.btnValider)
        Assert.Equal("O|2|4", db_Select(b, "select VALI||'|'||(select count(1) from POULES)||'|'||(select count(1) from MATCHS where TYPE='P' and STAD=1) from CONCOU"))
    End Sub

    <Fact>
    Public Sub FTERRA03_APoolOnASinglePitchGetsItsFirstMatchOnThatPitch()
        Start()
        Dim f1 As FBOULE01 = ValidatedPools(4)
        Dim b As Integer = Main.Branche
        ' A lane of two pitches linked to the competition: pitch management is on.
        Dim sPist As String = db_NextID()
        db_Exec(b, $"insert into PISTES(ID,DATECONC,NBRE) values ({sPist},{db_Format(gdDateSyst)},2)")
        For i As Integer = 1 To 2
            db_Exec(b, $"insert into TERRAI(ID,ID_PIST,NUME,RSRV) values ({db_NextID()},{sPist},{i},'N')")
        Next
        db_Exec(b, $"insert into CONTER(ID,ID_CONCOURS,ID_PIST,RAPPROCH,NBFINA,NBDEMI,ESPAQUAR,ESPAHUIT,ESPAQUAL) values ({db_NextID()},{gtConcours(b).sID},{sPist},0,0,0,0,0,0)")
        db_Commit(b)
        LoadTerrains(b)
        f1.tabOnglet.SelectedIndex = 2
        GetSprdOnglet(b, 2).ActiveSheet.SetActiveCell(0, 0)
        Click(f1.btnOngletAfficher2)
        Dim f As FBOULE03 = Assert.IsType(Of FBOULE03)(fDescG(b).Frm)
        ' One pitch for the pool (optSepa3): pitch 1, saved with OK.
        TestSession.DialogHandler = Sub(d)
                                        Dim t As FTERRA03 = TryCast(d, FTERRA03)
                                        If t Is Nothing Then Answer(d) : Exit Sub
                                        t.optSepa3.Checked = True
                                        t.sprTerrains.ActiveSheet.SetText(0, 2, "1")
                                        Click(t.btnOK)
                                        If t.Visible Then t.Close()
                                    End Sub
        Click(f.btnAttrTerrains)
        Assert.Equal("1", db_Select(b, "select TERR1 from POULES"))
        ' The pool's first unplayed match is put on its pitch.
        Assert.Equal("1", db_Select(b, $"select count(1) from TERRAI T,MATCHS M where M.ID=T.ID_MATC and M.SCOR1 is null and T.NUME=1 and T.ID_PIST={sPist}"))
    End Sub

    <Fact>
    Public Sub FBOULE03_ScoresAPoolToItsQualifiers()
        Start()
        msNo = "tours finaux"
        Dim f1 As FBOULE01 = ValidatedPools(8)
        Dim b As Integer = Main.Branche
        f1.tabOnglet.SelectedIndex = 2
        GetSprdOnglet(b, 2).ActiveSheet.SetActiveCell(0, 0)
        Click(f1.btnOngletAfficher2)
        Dim f As FBOULE03 = Assert.IsType(Of FBOULE03)(fDescG(b).Frm)
        ' Team 1 of each match wins: first round, winners' and losers' matches, then the play-off.
        For i As Integer = 1 To 3
            While f.sprdOnglet1.ActiveSheet.RowCount > 0
                DoubleClick(f.sprdOnglet1, 0)
            End While
            Click(f.btnCreerMatch)
        Next
        Assert.Equal("P1,P1,P2,P2,P3", db_Select(b, "select group_concat(TYPE||STAD) from (select * from MATCHS where SCOR1=13 and SCOR2=7 order by STAD)"))
        Assert.Equal("EQUIPE 1,EQUIPE 2", db_Select(b, "select group_concat(CHEFEQUI) from (select * from EQUIPE where QUAL='O' order by CHEFEQUI)"))
        Assert.Equal("O", db_Select(b, "select TERM from POULES where NUME=1"))
        ' A played score changed to a draw is refused and not saved.
        f.tabOnglet.SelectedIndex = 2
        Click(f.btnOngletModifier2)
        f.sprdOnglet2.ActiveSheet.SetText(0, 5, "13")
        Click(f.btnOngletModifier2)
        Assert.Equal(ErrApp(463, "13", "13"), TestSession.Dialogs.Last())
        Assert.Equal("0", db_Select(b, "select count(1) from MATCHS where SCOR1=SCOR2"))
    End Sub

    ''' <summary>FBOULE04's draw of a team for a round (team, round and number as typed), then btnValider.</summary>
    Private Shared Sub Draw(f As FBOULE04, iEqui As Integer, sTour As String, iNume As Integer)
        f.cboEqui.SelectedIndex = Champ(f, "cboEqui").IDCombo.IndexOf(db_Select(Main.Branche, $"select ID from EQUIPE where CHEFEQUI='EQUIPE {iEqui}' and ID_CONCOURS=$"))
        f.cboTour.SelectedIndex = f.cboTour.Items.IndexOf(sTour)
        f.txtTira.Text = iNume.ToString
        Click(f.btnValider)
    End Sub

    Private Shared Sub PlayAll(f As FBOULE04)
        Click(f.btnCreerMatch)
        f.tabOnglet.SelectedIndex = 1
        While f.sprdOnglet1.ActiveSheet.RowCount > 0
            DoubleClick(f.sprdOnglet1, 0)
        End While
        f.tabOnglet.SelectedIndex = 0
    End Sub

    <Fact>
    Public Sub FBOULE04_DrawsAndPlaysTheFinalRounds()
        Start()
        Dim f1 As FBOULE01 = ValidatedPools(8)
        Dim b As Integer = Main.Branche
        db_Exec(b, "update EQUIPE set QUAL='O' where CHEFEQUI in ('EQUIPE 1','EQUIPE 2','EQUIPE 5','EQUIPE 6')")
        db_Exec(b, "update POULES set TERM='O'") : db_Commit(b)
        Click(f1.btnTourFina)
        Dim f As FBOULE04 = Assert.IsType(Of FBOULE04)(fDescG(b).Frm)
        Assert.Equal({"Demi-finale", "Finale"}, f.cboTour.Items.Cast(Of String))
        Draw(f, 1, "Demi-finale", 1)
        ' A number already drawn in the round is refused.
        Draw(f, 5, "Demi-finale", 1)
        Assert.Equal(ErrApp(28, "1", "EQUIPE 1"), TestSession.Dialogs.Last())
        Draw(f, 5, "Demi-finale", 2)
        Draw(f, 2, "Demi-finale", 3)
        Draw(f, 6, "Demi-finale", 4)
        PlayAll(f)
        Assert.Equal("EQUIPE 1,EQUIPE 2", db_Select(b, "select group_concat(CHEFEQUI) from (select * from EQUIPE where QUAL='O' order by CHEFEQUI)"))
        Draw(f, 1, "Finale", 1)
        Draw(f, 2, "Finale", 2)
        PlayAll(f)
        Assert.Equal("F2,F2,F1", db_Select(b, "select group_concat(TYPE||STAD) from (select * from MATCHS where TYPE='F' and SCOR1 is not null order by STAD desc)"))
        Assert.Equal("O", db_Select(b, "select TERM from CONCOU"))
    End Sub

    <Fact>
    Public Sub FBOULE06_ShowsAndSavesTheReport()
        Start()
        Dim f1 As FBOULE01 = ValidatedPools(6)
        Dim b As Integer = Main.Branche
        Click(f1.btnRapp)
        Dim f As FBOULE06 = Assert.IsType(Of FBOULE06)(fDescG(b).Frm)
        Assert.Equal(gdDateSyst, f.datDateDebu.Text)
        ClickPied(f, "btnGestionModifier")
        f.txtArbi.Text = "M. Arbitre"
        ' The place is mandatory.
        ClickPied(f, "btnGestionEnregistrer")
        Assert.Equal(E_Mode.MODE_MODIFICATION, fDescG(b).Mode)
        f.txtLieu.Text = "Genève"
        ClickPied(f, "btnGestionEnregistrer")
        Assert.Equal(E_Mode.MODE_CONSULTATION, fDescG(b).Mode)
        Assert.Equal("M. Arbitre|Genève", db_Select(b, "select ARBI||'|'||LIEU from CONRAP"))
    End Sub

    <Fact>
    Public Sub FBOULE15_PlaysASwissSystemIntoItsSecondRound()
        Start()
        Dim f1 As FBOULE01 = OpenConcours("SYSTSUIS", 4)
        Dim b As Integer = Main.Branche
        db_Exec(b, "update EQUIPE set TIRAPOUL=cint(mid(CHEFEQUI,8))") : db_Commit(b)
        Click(f1.btnValider)
        f1.tabOnglet.SelectedIndex = 2
        GetSprdOnglet(b, 2).ActiveSheet.SetActiveCell(0, 0)
        Click(f1.btnOngletAfficher2)
        Dim f As FBOULE15 = Assert.IsType(Of FBOULE15)(fDescG(b).Frm)
        Click(f.btnCreerMatch)
        ' Both first-round matches are scored 13-7; the next round is drawn, then its matches are created.
        f.tabOnglet.SelectedIndex = 1
        Click(f.btnOngletModifier1)
        For i As Integer = 0 To 1
            f.sprdOnglet1.ActiveSheet.SetText(i, 5, "13")
            f.sprdOnglet1.ActiveSheet.SetText(i, 6, "7")
        Next
        Click(f.btnOngletModifier1)
        ' The ranking tab, which holds the draw button, saves the ranking the draw pairs by.
        f.tabOnglet.SelectedIndex = 3
        Click(f.btnProcTour)
        f.tabOnglet.SelectedIndex = 0
        Click(f.btnCreerMatch)
        Assert.Equal("S1:2,S2:2", db_Select(b, "select group_concat(TYPE||STAD||':'||N) from (select TYPE,STAD,count(1) N from MATCHS group by TYPE,STAD order by STAD)"))
    End Sub

    <Fact>
    Public Sub Draw_SeedsMeetInTennisOrderAndARedrawReplacesTheNumber()
        Dim iNume(7) As Integer
        iNume(0) = 1
        _TirageNumeTennis(iNume, 4, 1, 1, 1)
        Assert.Equal({1, 8, 4, 5, 2, 7, 3, 6}, iNume)
        Start()
        OpenConcours("POULES", 3)
        Dim b As Integer = Main.Branche
        Dim sEqui(,) As String = Nothing
        db_Select(b, "select ID from EQUIPE order by CHEFEQUI", sEqui)
        TiraUpdate(b, sEqui(0, 0), 1, "F", 2)
        TiraUpdate(b, sEqui(0, 1), 1, "F", 2)
        TiraUpdate(b, sEqui(0, 0), 3, "F", 2)
        TiraUpdate(b, sEqui(0, 1), 2, "F", 2)
        Assert.Equal("EQUIPE 1:3,EQUIPE 2:2", db_Select(b, "select group_concat(E.CHEFEQUI||':'||T.NUME) from (select * from TIRSOR order by NUME desc) T,EQUIPE E where E.ID=T.ID_EQUI and T.TYPE='F' and T.STAD=2"))
        Assert.Equal("F4", TirageAutoTourSuivant(b, "F8"))
        ' The automatic draw puts the pools' qualifiers on the free numbers of the next round (F2 for two pools).
        ValidatedPools(4 + 4)
        b = Main.Branche
        gtConcours(b).iTiraAuto = 1
        For Each sID As String In {"EQUIPE 1", "EQUIPE 2", "EQUIPE 5", "EQUIPE 6"}
            TirageAutoAddArray(db_Select(b, $"select ID from EQUIPE where CHEFEQUI='{sID}' and ID_CONCOURS=$"), "P", 3)
        Next
        Assert.Equal("OOOO", TirageAutoArray(b, False))
        Assert.Equal("1,2,3,4", db_Select(b, "select group_concat(NUME) from (select NUME from TIRSOR where TYPE='F' and STAD=2 and ID_CONCOURS=$ order by NUME)"))
    End Sub

    <Fact>
    Public Sub Scores_To13AreCheckedAndTheFirstBadRowStopsTheSave()
        Start()
        OpenConcours("POULES", 4)
        Dim b As Integer = Main.Branche
        gtConcours(b).bScor13 = True
        Using s As New FarPoint.Win.Spread.FpSpread
            s.Sheets.Add(New FarPoint.Win.Spread.SheetView)
            s.ActiveSheet.RowCount = 4 : s.ActiveSheet.ColumnCount = 2
            For Each r As Integer() In {({0, 13, 7}), ({1, 0, 0}), ({2, 12, 14}), ({3, 13, 13})}
                s.ActiveSheet.SetText(r(0), 0, r(1).ToString) : s.ActiveSheet.SetText(r(0), 1, r(2).ToString)
            Next
            fDescG(b).Etat = True
            ControleScores(b, s, 0, 1)
            Assert.False(fDescG(b).Etat)
            ' 0-0 means no result: the row is blanked, not refused.
            Assert.Equal("", s.ActiveSheet.GetText(1, 0))
            Assert.Equal(2, s.ActiveSheet.ActiveRowIndex)
            Assert.Equal(ErrApp(219, "12", "14"), TestSession.Dialogs.Last())
            ' Without the 13-point rule only equal or out-of-range scores are refused.
            gtConcours(b).bScor13 = False
            fDescG(b).Etat = True
            ControleScores(b, s, 0, 1)
            Assert.False(fDescG(b).Etat)
            Assert.Equal(3, s.ActiveSheet.ActiveRowIndex)
        End Using
    End Sub

    <Fact>
    Public Sub Ranking_AFinalRoundResultQualifiesTheWinnerAndTheFinalClosesTheCompetition()
        Start()
        OpenConcours("POULES", 3)
        Dim b As Integer = Main.Branche
        Dim sEqui(,) As String = Nothing
        db_Select(b, "select ID from EQUIPE order by CHEFEQUI", sEqui)
        Dim sMatc As String = db_NextID()
        db_Exec(b, $"insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD,SCOR1,SCOR2) values ({sMatc},$,{db_FormatID(sEqui(0, 0))},{db_FormatID(sEqui(0, 1))},'F',2,7,13)")
        db_Exec(b, "update EQUIPE set QUAL='O'")
        db_Exec(b, $"insert into CONRAP(ID,ID_CONCOURS) values ($,$)")
        TiraUpdate(b, sEqui(0, 0), 1, "F", 2)
        TiraUpdate(b, sEqui(0, 1), 2, "F", 2)
        ' The loser of the semi-final had already been drawn for the final: that draw goes.
        TiraUpdate(b, sEqui(0, 0), 1, "F", 1)
        FBOULE04_Z_SS_Update(b, sMatc, "", False)
        Assert.Equal("EQUIPE 1N,EQUIPE 2O,EQUIPE 3O", db_Select(b, "select group_concat(CHEFEQUI||QUAL) from (select * from EQUIPE order by CHEFEQUI)"))
        Assert.Equal("0", db_Select(b, "select count(1) from TIRSOR where STAD=1"))
        ' A score in the final (F1) ends the competition.
        db_Exec(b, $"insert into MATCHS(ID,ID_CONCOURS,ID_EQU1,ID_EQU2,TYPE,STAD,SCOR1,SCOR2) values ({db_NextID()},$,{db_FormatID(sEqui(0, 1))},{db_FormatID(sEqui(0, 2))},'F',1,13,5)")
        FBOULE04_btnOngletModifierClick(b, 1)
        Assert.Equal("O", db_Select(b, "select TERM from CONCOU"))
        Assert.NotEqual("", db_Select(b, "select DATEFIN from CONRAP"))
    End Sub

End Class
