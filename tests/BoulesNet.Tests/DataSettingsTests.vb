Imports System.Reflection
Imports BoulesNet

''' <summary>
''' The shipped data and settings as the screens use them: the seed's login in the lock panel, flag columns
''' read back as stored, the windows' catalogue and the connection settings kept in the registry.
''' </summary>
Public Class DataSettingsTests

    ''' <summary>An item of the main window's menus or tool bars, found by its key (Tag).</summary>
    Private Shared Function MenuItem(oItems As ToolStripItemCollection, sKey As String) As ToolStripItem
        ' Searches depth first: each item's Tag is tested before its drop-down children, siblings
        ' follow in collection order, and the first match wins, so a key used twice resolves to
        ' the earlier item.
        For Each oItem As ToolStripItem In oItems
            ' The shared Object.Equals compares the Tag, an Object, with the string key; a Tag of
            ' Nothing or of a non-matching value never matches.
            If Equals(oItem.Tag, sKey) Then Return oItem
            If TypeOf oItem Is ToolStripDropDownItem Then
                ' Recursion only returns early on a hit; a miss in a submenu lets the loop go on
                ' with the remaining siblings.
                Dim oFound As ToolStripItem = MenuItem(DirectCast(oItem, ToolStripDropDownItem).DropDownItems, sKey)
                If oFound IsNot Nothing Then Return oFound
            End If
        Next
        ' Nothing tells the caller that neither this level nor any submenu below it holds the key.
        Return Nothing
    End Function

    <Fact>
    Public Sub LockPanel_UnlocksWithTheShippedLoginAsTyped()
        TestSession.Start()
        ' Controls.Find with True searches nested controls for the header panel, but only tool
        ' strips placed directly in it are scanned; First throws if no strip holds the lock item.
        Dim oLock As ToolStripItem = Main.Controls.Find("pnlHeaderMenu", True).SelectMany(Function(p) p.Controls.OfType(Of ToolStrip)).Select(Function(t) MenuItem(t.Items, "kVerrouiller")).First(Function(i) i IsNot Nothing)
        oLock.PerformClick()
        ' Clicking the lock item must set gbVerr first; the unlock below is then checked by gbVerr
        ' turning back to False.
        Assert.True(gbVerr)
        TestSession.TypeInto(Main.txtUser, "ADMIN")
        TestSession.TypeInto(Main.txtPW, "petanque")
        Click(Main.btnUnlock)
        Assert.False(gbVerr)
    End Sub

    <Fact>
    Public Sub FBOULE01_KeepsTheBuchholzTickOfASwissCompetition()
        TestSession.Start()
        Dim sClub As String = NewClub()
        Dim f As FBOULE01 = Assert.IsType(Of FBOULE01)(TestSession.OpenScreen("FBOULE01"))
        f.txtLibl.Text = "Suisse"
        ' The combo's index is the position of the Swiss type's nomenclature ID in the field's
        ' IDCombo list; an ID missing from the list would give -1 and leave no type selected.
        f.cboType.SelectedIndex = Champ(f, "cboType").IDCombo.IndexOf(Nomenc("TYPECONCOU", "SYSTSUIS"))
        ' The club's stored value goes through ValeurBase while the Text only sets what the field
        ' shows.
        Champ(f, "d2Club").ValeurBase = sClub
        f.d2Club.Text = "La Boule"
        f.chkBuchHolz.Checked = True
        Click(DirectCast(f.Controls("pnlPied").Controls("btnGestionEnregistrer"), Button))
        Assert.Equal(E_Mode.MODE_CONSULTATION, fDescG(Main.Branche).Mode)
        ' Closed, then reopened on the competition saved.
        K_LanceActionMain(E_Action.MAIN_FERMERTOUT, 0)
        Assert.False(fDescGOpenTree)
        f = Assert.IsType(Of FBOULE01)(TestSession.OpenScreen("FBOULE01"))
        Assert.Equal("Suisse", f.txtLibl.Text)
        Assert.True(f.chkBuchHolz.Checked)
    End Sub

    <Fact>
    Public Sub FBOULE15_BreaksATieOnWinsOnBuchholz()
        ' Round 1: 1 beats 2 13-12, 3 beats 4 13-0; round 2: 2 beats 3 13-12, 1 beats 4 13-0. Teams 2 and 3 have
        ' one win each; 3 leads on goals (+12 against 0), 2 on Buchholz (its opponents won 3 against 1).
        TestSession.Start()
        Dim sClub As String = NewClub(), sConc As String = db_NextID("CONCOU"), sPoul As String = db_NextID("POULES")
        ' The competition is Swiss system with BUCHHOLZ 'O' and two Swiss rounds, the settings
        ' under which the ranking uses Buchholz.
        db_Exec(0, $"insert into CONCOU(ID,DATECONC,LIBL,ID_CLUB,BASE,MITI,TIRAAUTO,SCOR13,ID_TYPE,ID_GENR,ID_CATE,ID_CLAS,ID_NATU,RECUPERDPOUL,TOURFINAPOUL,ELIMTOURCADR,VALI,TERM,GESTTEMP,TOURSYSTSUIS,BUCHHOLZ)
                     values ({sConc},{db_Format(gdDateSyst)},'Test',{sClub},16,'N',1,'N',{db_FormatID(Nomenc("TYPECONCOU", "SYSTSUIS"))},{db_FormatID(Nomenc("GENRCONCOU", "A"))},
                     {db_FormatID(Nomenc("CATECONCOU", "SENIORS"))},{db_FormatID(Nomenc("CLASCONCOU", "PROPAGANDE"))},{db_FormatID(Nomenc("NATUCONCOU", "TRIPLETTE"))},'N',0,1,'O','N',0,2,'O')")
        db_Exec(0, $"insert into POULES(ID,ID_CONCOURS,NUME,TERM) values ({sPoul},{sConc},1,'N')")
        For i As Integer = 1 To 4
            Dim sEqui As String = db_NextID("EQUIPE")
            ' TIRAPOUL takes the team's number, which gives the draw order within the pool.
            db_Exec(0, $"insert into EQUIPE(ID,ID_CONCOURS,CHEFEQUI,NOM_JOUE,ID_CLUB,MITI,DISQUALI,QUAL,TIRAPOUL) values ({sEqui},{sConc},'EQUIPE {i}','EQUIPE {i}',{sClub},'N','N','N',{i})")
            db_Exec(0, $"insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) values ({sEqui},{sPoul},{sEqui},{sConc})")
        Next
        ' Each tuple is (round, first team, second team, first score, second score); the round
        ' goes into STAD. Goal differences: team 2 gets -1 then +1, so 0; team 3 gets +13 then -1,
        ' so +12.
        For Each m In {(1, 1, 2, 13, 12), (1, 3, 4, 13, 0), (2, 2, 3, 13, 12), (2, 1, 4, 13, 0)}
            db_Exec(0, $"insert into MATCHS(ID,ID_CONCOURS,TYPE,STAD,ID_EQU1,ID_EQU2,SCOR1,SCOR2,GESTTEMPANNO) values ({db_NextID("MATCHS")},{sConc},'S',{m.Item1},
                         (select ID from EQUIPE where CHEFEQUI='EQUIPE {m.Item2}'),(select ID from EQUIPE where CHEFEQUI='EQUIPE {m.Item3}'),{m.Item4},{m.Item5},'N')")
        Next
        db_Commit(0)
        ' The competition screen opens first, so that FBOULE15 can be stacked on its branch for
        ' the pool.
        cMenuHeader.DispatchMenu("FBOULE01", db_FormatID(sConc))
        Dim b As Integer = Main.Branche
        EmpileFenetre(b, "FBOULE15", E_Mode.MODE_CONSULTATION, sPoul, "select ID from POULES", "ID=" & sPoul, True)
        Dim f As FBOULE15 = Assert.IsType(Of FBOULE15)(fDescG(b).Frm)
        ' Tab 3 holds sprdOnglet3. The expected order 1, 2, 3, 4 puts team 2 ahead of team 3
        ' despite team 3's better goal difference.
        f.tabOnglet.SelectedIndex = 3
        With f.sprdOnglet3.ActiveSheet
            Assert.Equal({"EQUIPE 1", "EQUIPE 2", "EQUIPE 3", "EQUIPE 4"}, {.GetText(0, 0), .GetText(1, 0), .GetText(2, 0), .GetText(3, 0)})
        End With
    End Sub

    <Fact>
    Public Sub FBOULE10_GroupMatchQuestionsNameTheTeams()
        ' A group of three whose first round is drawn (MATGRO) and not yet created: 1 meets 2, 3 has no opponent.
        TestSession.Start()
        Dim sClub As String = NewClub(), sConc As String = db_NextID("CONCOU"), sPoul As String = db_NextID("POULES")
        db_Exec(0, $"insert into CONCOU(ID,DATECONC,LIBL,ID_CLUB,BASE,MITI,TIRAAUTO,SCOR13,ID_TYPE,ID_GENR,ID_CATE,ID_CLAS,ID_NATU,RECUPERDPOUL,TOURFINAPOUL,ELIMTOURCADR,VALI,TERM,GESTTEMP,NBREPOUL3,NBREPOUL4)
                     values ({sConc},{db_Format(gdDateSyst)},'Groupes',{sClub},16,'N',1,'N',{db_FormatID(Nomenc("TYPECONCOU", "GROUPES"))},{db_FormatID(Nomenc("GENRCONCOU", "A"))},
                     {db_FormatID(Nomenc("CATECONCOU", "SENIORS"))},{db_FormatID(Nomenc("CLASCONCOU", "PROPAGANDE"))},{db_FormatID(Nomenc("NATUCONCOU", "TRIPLETTE"))},'N',0,1,'O','N',0,3,0)")
        db_Exec(0, $"insert into POULES(ID,ID_CONCOURS,NUME,TERM) values ({sPoul},{sConc},1,'N')")
        For i As Integer = 1 To 3
            Dim sEqui As String = db_NextID("EQUIPE")
            db_Exec(0, $"insert into EQUIPE(ID,ID_CONCOURS,CHEFEQUI,NOM_JOUE,ID_CLUB,MITI,DISQUALI,QUAL,TIRAPOUL) values ({sEqui},{sConc},'EQUIPE {i}','EQUIPE {i}',{sClub},'N','N','N',{i})")
            db_Exec(0, $"insert into POUEQU(ID,ID_POUL,ID_EQUI,ID_CONCOURS) values ({sEqui},{sPoul},{sEqui},{sConc})")
        Next
        ' The cross join, filtered to one team on each side, yields a single drawn pairing of
        ' teams 1 and 2 for round 1.
        db_Exec(0, $"insert into MATGRO(ID,ID_CONCOURS,ID_POUL,STAD,ID_EQU1,ID_EQU2) select {db_NextID("MATCHS")},{sConc},{sPoul},1,E1.ID,E2.ID from EQUIPE E1,EQUIPE E2 where E1.CHEFEQUI='EQUIPE 1' and E2.CHEFEQUI='EQUIPE 2'")
        ' With ID_EQU2 left out, team 3's drawn row has no opponent.
        db_Exec(0, $"insert into MATGRO(ID,ID_CONCOURS,ID_POUL,STAD,ID_EQU1) select {db_NextID("MATCHS")},{sConc},{sPoul},1,ID from EQUIPE where CHEFEQUI='EQUIPE 3'")
        db_Commit(0)
        cMenuHeader.DispatchMenu("FBOULE01", db_FormatID(sConc))
        Dim b As Integer = Main.Branche
        EmpileFenetre(b, "FBOULE10", E_Mode.MODE_CONSULTATION, sPoul, "select ID from POULES", "ID=" & sPoul, True)
        Dim f As FBOULE10 = Assert.IsType(Of FBOULE10)(fDescG(b).Frm)
        ' Each question is answered OK, as the user does (the round offered is the first one).
        TestSession.Dialogs.Clear()
        ' Every FERROR01 question has its main message recorded and is answered with OK; any other
        ' form that opens is closed.
        TestSession.DialogHandler = Sub(oFrm)
                                        If TypeOf oFrm Is FERROR01 Then
                                            TestSession.Dialogs.Add(ErrMsg.MainMsg)
                                            Click(DirectCast(oFrm, FERROR01).btnOkYes)
                                        Else
                                            oFrm.Close()
                                        End If
                                    End Sub
        Click(f.btnCreerMatch)
        ' Two type-G matches are expected for round 1, one for each drawn row, the row without an
        ' opponent included.
        Assert.Equal(2, db_SelectCount(0, $"MATCHS where TYPE='G' and STAD=1 and ID_CONCOURS={sConc}"))
        ' The questions are joined so that the checks below can find a phrase in whichever
        ' question holds it.
        Dim sAsked As String = String.Join(" | ", TestSession.Dialogs)
        ' The choice of the round names the group; the matches name their teams (the group's number is no team).
        Assert.Contains("groupe 1", TestSession.Dialogs(0))
        Assert.Contains("<strong>EQUIPE 1</strong> contre <strong>EQUIPE 2</strong>", sAsked)
        Assert.Contains("<strong>EQUIPE 3</strong> n'a pas d'adversaire", sAsked)
    End Sub

    <Fact>
    Public Sub FFEDSP01_OpensOnTheFederation()
        TestSession.Start()
        Dim f As FFEDSP01 = Assert.IsType(Of FFEDSP01)(TestSession.OpenScreen("FFEDSP01"))
        Assert.Empty(TestSession.Dialogs)
        ' The screen's current record must be the ASSCAN row with code FSP, compared in the
        ' formatted ID form kept by the screen's descriptor.
        Assert.Equal(db_FormatID(db_Select(0, "select ID from ASSCAN where CODE='FSP'")), fDescG(Main.Branche).ID)
        Assert.Equal("FSP", f.txtCode.Text)
    End Sub

    <Fact>
    Public Sub FCONNX02_SavedTwiceKeepsTheSettings()
        TestSession.Start()
        ' Two registry values are seeded so that the checks after the form closes show that saving
        ' left them in place.
        W_RegSetValue(InfoMG.CleRegistre, "POSITION", "L", "12")
        W_RegSetValue(InfoMG.CleRegistre, "Flags", "Config", "1")
        Using f As New FCONNX02()
            f.Show()
            Dim sFirst As String = f.txtReg.Text
            Click(f.btnSave)
            ' Each save must leave the registry text shown by the form as it was before the first
            ' save, a second save included.
            Assert.Equal(sFirst, f.txtReg.Text)
            Click(f.btnSave)
            Assert.Equal(sFirst, f.txtReg.Text)
        End Using
        Assert.Equal("12", W_RegGetValue(InfoMG.CleRegistre, "POSITION", "L"))
        Assert.Equal("1", W_RegGetValue(InfoMG.CleRegistre, "Flags", "Config"))
    End Sub

End Class
