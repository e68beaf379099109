Imports System.Reflection
Imports BoulesNet

''' <summary>
''' The register screens (players, clubs, associations, federations, terrains), each opened from the
''' main window through mdlMG.Forms_Add, on the seed database plus the rows each test adds.
''' </summary>
Public Class RegisterTests

    ''' <summary>A key pressed on a control, as the user raises it.</summary>
    Private Shared Sub Press(oCtl As Control, eKey As Keys)
        ' OnKeyDown is protected, so it is invoked through reflection on the control itself.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oCtl, {New KeyEventArgs(eKey)})
    End Sub

    ''' <summary>A left click in the middle of a grid cell, as the user makes it.</summary>
    Private Shared Sub ClickCell(oSprd As FarPoint.Win.Spread.FpSpread, iRow As Integer, iCol As Integer)
        ' CellBounds is not public; its rectangle is in the grid's own coordinates, the same ones
        ' OnMouseDown expects.
        Dim rc As Drawing.Rectangle = CType(GetType(FarPoint.Win.Spread.FpSpread).GetMethod("CellBounds", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oSprd, {iRow, iCol}), Drawing.Rectangle)
        ' Integer division puts the click at the cell's centre: a cell at x 100 and width 50 is
        ' clicked at x 125.
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oSprd, {New MouseEventArgs(MouseButtons.Left, 1, rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2, 0)})
    End Sub

    ''' <summary>
    ''' Answers the modal windows: a search window (R or D2) with Créer when sID is Nothing, else by
    ''' searching sCritere in its first criterion and selecting the row of sID; a message with Yes.
    ''' </summary>
    Private Shared Sub Answer(Optional sID As String = Nothing, Optional sCritere As String = Nothing)
        ' The handler replaces any earlier one, so each call of Answer holds for every modal
        ' window shown until the next call.
        TestSession.DialogHandler = Sub(d)
                                        Dim s As FSERVIC1 = TryCast(d, FSERVIC1)
                                        If s Is Nothing Then
                                            ' For FERROR01 the message text is taken from
                                            ' ErrMsg.MainMsg, for any other window from its title,
                                            ' and recorded so tests can count messages.
                                            TestSession.Dialogs.Add(If(TypeOf d Is FERROR01, ErrMsg.MainMsg, d.Text))
                                            ' The answer is set through ErrMsg.ErrReponse, which
                                            ' is where the screen reads it back once the window
                                            ' closes.
                                            ErrMsg.ErrReponse = DialogResult.Yes
                                        ElseIf sID Is Nothing Then
                                            Click(s.btnCreer)
                                        Else
                                            ' The criterion is typed only when given; an empty
                                            ' string still clears the first criterion's value.
                                            If sCritere IsNot Nothing Then s.sprdCriteres.ActiveSheet.SetText(0, 1, sCritere)
                                            Click(s.btnRechercher)
                                            With s.sprdListe.ActiveSheet
                                                For r As Integer = 0 To .RowCount - 1
                                                    ' Column 0 holds the row's ID; it is formatted like
                                                    ' sID so both compare as strings. With several
                                                    ' matches the last wins; with none, Selectionner
                                                    ' acts on whatever row is already current.
                                                    If db_FormatID(.GetText(r, 0)) = sID Then
                                                        .SetActiveCell(r, 0)
                                                        ' The earlier selection is cleared so only the row
                                                        ' of sID is selected when Selectionner is clicked.
                                                        .ClearSelection()
                                                        .AddSelection(r, -1, 1, -1)
                                                    End If
                                                Next
                                            End With
                                            Click(s.btnSelectionner)
                                        End If
                                        ' Windows that close themselves on their answer are not
                                        ' closed a second time.
                                        If d.Visible Then d.Close()
                                    End Sub
    End Sub

    ''' <summary>Opens the screen from the main window; its search window is answered as Answer says.</summary>
    Private Shared Function Open(Of T As FBASE001)(sCode As String, Optional sID As String = Nothing, Optional sCritere As String = Nothing) As T
        ' The handler is set before the screen opens, because its search window is modal and opens
        ' during OpenScreen.
        Answer(sID, sCritere)
        Return Assert.IsType(Of T)(TestSession.OpenScreen(sCode))
    End Function

    ''' <summary>
    ''' The screen must go from consultation to modification on Modifier and back to consultation on
    ''' Enregistrer; a failed save leaves it in modification and the second assert fails.
    ''' </summary>
    Private Shared Sub Modify(f As FBASE001, oChange As Action)
        Click(f.btnGestionModifier)
        Assert.Equal(E_Mode.MODE_MODIFICATION, fDescG(Main.Branche).Mode)
        oChange()
        Click(f.btnGestionEnregistrer)
        Assert.Equal(E_Mode.MODE_CONSULTATION, fDescG(Main.Branche).Mode)
    End Sub

    ''' <summary>Saves a new row left without a mandatory field: the screen refuses it and stays in creation.</summary>
    Private Shared Sub AssertRefused(f As FBASE001, sCount As String)
        ' The row count is read before saving, so the refused save must leave it equal.
        Dim n As String = db_Select(0, sCount)
        ' Earlier messages are cleared so the single message counted comes from this save.
        TestSession.Dialogs.Clear()
        Click(f.btnGestionEnregistrer)
        Assert.Equal(E_Mode.MODE_CREATION, fDescG(Main.Branche).Mode)
        Assert.Equal(n, db_Select(0, sCount))
        Assert.Single(TestSession.Dialogs)
        ' Annuler leaves creation mode, so the test ends with the screen unchanged.
        Click(f.btnGestionAnnuler)
    End Sub

    Private Shared Function NewCant(sCode As String, iNume As Integer, Optional sSuis As String = "O") As String
        Dim sID As String = db_NextID()
        ' ASSCAN rows get code, CANT and name from one value; sSuis "N" makes a non-Swiss
        ' association.
        db_Exec(0, $"insert into ASSCAN(ID,NUME,CODE,CANT,NOM,SUIS,DATEENTR) values ({sID},{iNume},'{sCode}','{sCode}','Canton {sCode}','{sSuis}',DateSerial(2000,1,1))")
        ' Each helper commits, so the screens read its rows on their own connection.
        db_Commit(0)
        Return sID
    End Function

    ''' <summary>An official club of a new Swiss association.</summary>
    Private Shared Function NewClub() As String
        ' The club is numbered 12 in an association numbered 1.
        Dim sClub As String = db_NextID()
        db_Exec(0, $"insert into CLUBS(ID,ID_CANT,NUME,NOM,SUIS,OFFICIEL,CONG,DATEENTR) values ({sClub},{NewCant("GE", 1)},12,'La Boule','O','O','N',DateSerial(2000,1,1))")
        db_Commit(0)
        Return sClub
    End Function

    ''' <summary>A player licensed by the club under number 01.012.iNume; returns the player's JOUCLU ID.</summary>
    Private Shared Function NewPlayer(sClub As String, sNom As String, sPren As String, iNume As Integer) As String
        Dim sJoue As String = db_NextID(), sJouclu As String = db_NextID()
        db_Exec(0, $"insert into JOUEUR(ID,NOM,PREN,SEXE,ANNENAIS) values ({sJoue},'{sNom}','{sPren}','M',1980)")
        ' The licence ends with iNume on four digits: iNume 5 gives "01.012.0005".
        db_Exec(0, $"insert into JOUCLU(ID,ID_JOUE,ID_CLUB,NUME,LICE,CATE,SUIS,CONG,DATEENTR,DATEVALIDEBU,DATEVALIFIN) values ({sJouclu},{sJoue},{sClub},{iNume},'01.012.{iNume:0000}','S','O','N',DateSerial(2000,1,1),DateSerial(2000,1,1),DateSerial(2299,12,31))")
        db_Commit(0)
        Return sJouclu
    End Function

    ''' <summary>A competition of the club on the given date.</summary>
    Private Shared Function NewConcours(sClub As String, sLibl As String, dDate As Date, Optional sNatu As String = "TRIPLETTE") As String
        Dim sConc As String = db_NextID()
        ' Date formatted by MASQUE_DATE; type, gender, category, class and nature are nomenclature
        ' IDs found by their codes; the nature defaults to TRIPLETTE.
        db_Exec(0, $"insert into CONCOU(ID,DATECONC,LIBL,ID_CLUB,ID_TYPE,ID_GENR,ID_CATE,ID_CLAS,ID_NATU,STATPART,TOURFINAPOUL) values ({sConc},{db_Format(dDate.ToString(MASQUE_DATE))},'{sLibl}',{sClub},{db_FormatID(Nomenc("TYPECONCOU", "POULES"))},{db_FormatID(Nomenc("GENRCONCOU", "A"))},{db_FormatID(Nomenc("CATECONCOU", "SENIORS"))},{db_FormatID(Nomenc("CLASCONCOU", "CANTONAL"))},{db_FormatID(Nomenc("NATUCONCOU", sNatu))},'O',0)")
        db_Commit(0)
        Return sConc
    End Function

    <Fact>
    Public Sub FCLUBS01_ClubIsAddedChangedFoundAndDeleted()
        TestSession.Start()
        ' An association exists, so cboCant has an entry at index 0.
        NewClub()
        Dim f As FCLUBS01 = Open(Of FCLUBS01)("FCLUBS01")
        f.txtLibelle.Text = "La Boule Test"
        f.cboCant.SelectedIndex = 0
        f.txtNume.Value = 7
        Click(f.btnGestionEnregistrer)
        Dim sID As String = fDescG(Main.Branche).ID
        ' The club is found by its name and the ID the screen keeps in fDescG, checking the saved
        ' number 7.
        Assert.Equal("7", db_Select(0, "select NUME from CLUBS where NOM='La Boule Test' and ID=" & sID))
        Modify(f, Sub() f.txtLibelle.Text = "La Boule Changée")
        Assert.Equal("La Boule Changée", db_Select(0, "select NOM from CLUBS where ID=" & sID))
        Click(f.btnGestionFermer)

        ' "La Boule*" matches both clubs; Answer picks the row of sID among them.
        f = Open(Of FCLUBS01)("FCLUBS01", sID, "La Boule*")
        Assert.Equal(sID, fDescG(Main.Branche).ID)
        Assert.Equal("La Boule Changée", f.txtLibelle.Text)
        Click(f.btnGestionSupprimer)
        Assert.Equal("0", db_Select(0, "select count(1) from CLUBS where ID=" & sID))

        ' Left without a name, this club must be refused.
        f = Open(Of FCLUBS01)("FCLUBS01")
        f.cboCant.SelectedIndex = 0
        f.txtNume.Value = 8
        AssertRefused(f, "select count(1) from CLUBS")
    End Sub

    <Fact>
    Public Sub FASSCA01_AssociationIsAddedChangedFoundAndDeleted()
        TestSession.Start()
        NewCant("VD", 2)
        Dim f As FASSCA01 = Open(Of FASSCA01)("FASSCA01")
        f.txtCode.Text = "NE"
        f.txtCant.Text = "NE"
        f.txtLibelle.Text = "Neuchâtel"
        f.txtNume.Value = 5
        Click(f.btnGestionEnregistrer)
        Dim sID As String = fDescG(Main.Branche).ID
        Assert.Equal("Neuchâtel", db_Select(0, "select NOM from ASSCAN where CODE='NE' and ID=" & sID))
        Modify(f, Sub() f.txtLibelle.Text = "Neuchâtel-Ville")
        Assert.Equal("Neuchâtel-Ville", db_Select(0, "select NOM from ASSCAN where ID=" & sID))
        Click(f.btnGestionFermer)

        f = Open(Of FASSCA01)("FASSCA01", sID)
        Assert.Equal("Neuchâtel-Ville", f.txtLibelle.Text)
        Click(f.btnGestionSupprimer)
        Assert.Equal("0", db_Select(0, "select count(1) from ASSCAN where ID=" & sID))

        f = Open(Of FASSCA01)("FASSCA01")
        f.txtCode.Text = "JU"
        f.txtCant.Text = "JU"
        f.txtNume.Value = 6
        AssertRefused(f, "select count(1) from ASSCAN")
    End Sub

    <Fact>
    Public Sub FFEDSPE1_ForeignFederationIsAddedChangedFoundAndDeleted()
        TestSession.Start()
        ' The foreign federation screen works on ASSCAN rows with SUIS 'N'; one exists before the
        ' new one.
        NewCant("FFPJP", 0, "N")
        Dim f As FFEDSP01 = Open(Of FFEDSP01)("FFEDSPE1")
        f.txtCode.Text = "FIPJP"
        f.txtLibelle.Text = "Fédération internationale"
        Click(f.btnGestionEnregistrer)
        Dim sID As String = fDescG(Main.Branche).ID
        ' The five-letter code is stored in CANT as its first four letters: "FIPJP" gives "FIPJ".
        Assert.Equal("FIPJ", db_Select(0, "select CANT from ASSCAN where SUIS='N' and ID=" & sID))
        Modify(f, Sub() f.txtLibelle.Text = "FIPJP")
        Assert.Equal("FIPJP", db_Select(0, "select NOM from ASSCAN where ID=" & sID))
        Click(f.btnGestionFermer)

        f = Open(Of FFEDSP01)("FFEDSPE1", sID)
        Assert.Equal("FIPJP", f.txtLibelle.Text)
        Click(f.btnGestionSupprimer)
        Assert.Equal("0", db_Select(0, "select count(1) from ASSCAN where ID=" & sID))

        f = Open(Of FFEDSP01)("FFEDSPE1")
        f.txtCode.Text = "FEBP"
        ' Left without a name, the federation must be refused.
        AssertRefused(f, "select count(1) from ASSCAN")
    End Sub

    <Fact>
    Public Sub FTERRA01_TerrainsAreAddedChangedFoundAndDeleted()
        TestSession.Start()
        ' A day of terrains exists before the new one, so the screen is not empty.
        db_Exec(0, $"insert into PISTES(ID,DATECONC,NBRE) values ({db_NextID()},DateSerial(2026,5,1),2)")
        Dim f As FTERRA01 = Open(Of FTERRA01)("FTERRA01")
        f.datConc.Text = "01.06.2026"
        f.txtNbre.Value = 4
        Click(f.btnGestionEnregistrer)
        Dim sID As String = fDescG(Main.Branche).ID
        ' Saving with 4 terrains creates 4 TERRAI rows linked by ID_PIST; the change to 6 must end
        ' with 6.
        Assert.Equal("4", db_Select(0, "select count(1) from TERRAI where ID_PIST=" & sID))
        Modify(f, Sub() f.txtNbre.Value = 6)
        Assert.Equal("6", db_Select(0, "select count(1) from TERRAI where ID_PIST=" & sID))
        Click(f.btnGestionFermer)

        ' An empty criterion lists every day of terrains, among them the row of sID.
        f = Open(Of FTERRA01)("FTERRA01", sID, "")
        Assert.Equal("6", f.txtNbre.Text)
        Click(f.btnGestionSupprimer)
        Assert.Equal("0", db_Select(0, "select count(1) from PISTES where ID=" & sID))
        ' Deleting the day also removes its terrains.
        Assert.Equal("0", db_Select(0, "select count(1) from TERRAI where ID_PIST=" & sID))

        f = Open(Of FTERRA01)("FTERRA01")
        ' The date is cleared, so the new day must be refused.
        f.datConc.Text = ""
        AssertRefused(f, "select count(1) from PISTES")
    End Sub

    <Fact>
    Public Sub FJOUEU01_PlayerIsAddedChangedFoundAndDeleted()
        TestSession.Start()
        Dim sClub As String = NewClub()
        NewPlayer(sClub, "MARTIN", "Paul", 4)
        Dim f As FJOUEU01 = Open(Of FJOUEU01)("FJOUEU01")
        f.txtNom.Text = "DUPONT"
        f.txtPrenom.Text = "Jean"
        ' Answer set again just before the button: the club search opened by d2Club selects the
        ' club after searching "La Boule".
        Answer(sClub, "La Boule")
        ' The player's club is shown in d2Club's text once chosen.
        f.d2Club.PerformClick()
        Assert.Equal("La Boule", f.d2Club.Text)
        f.txtNumeLice.Value = 5
        Click(f.btnGestionEnregistrer)
        Dim sID As String = fDescG(Main.Branche).ID
        ' V_JOUEUR gives the licence built from number 5 in the chosen club.
        Assert.Equal("01.012.0005", db_Select(0, "select LICE from V_JOUEUR where NOM='DUPONT' and ID=" & sID))
        Modify(f, Sub() f.txtPrenom.Text = "Jacques")
        Assert.Equal("Jacques", db_Select(0, "select PREN from JOUEUR where ID=" & sID))
        Click(f.btnGestionFermer)

        f = Open(Of FJOUEU01)("FJOUEU01", sID)
        Assert.Equal("Jacques", f.txtPrenom.Text)
        Click(f.btnGestionSupprimer)
        Assert.Equal("0", db_Select(0, "select count(1) from JOUEUR where ID=" & sID))

        f = Open(Of FJOUEU01)("FJOUEU01")
        f.txtNom.Text = "DURAND"
        ' Left with only a name, this player must be refused.
        AssertRefused(f, "select count(1) from JOUEUR")
    End Sub

    <Fact>
    Public Sub FJOUEU02_WithdrawalIsAddedChangedFoundAndDeleted()
        TestSession.Start()
        db_Exec(0, $"insert into RETLIC(ID,NOM,PREN,DATEDEBU) values ({db_NextID()},'BERNARD','Luc',DateSerial(2020,1,1))")
        Dim sJouclu As String = NewPlayer(NewClub(), "MARTIN", "Paul", 5)
        Dim f As FJOUEU02 = Assert.IsType(Of FJOUEU02)(TestSession.OpenScreen("FJOUEU02"))
        Dim sh As FarPoint.Win.Spread.SheetView = f.sprdOnglet0.ActiveSheet
        ' Only BERNARD's withdrawal is listed on opening.
        Assert.Equal(1, sh.RowCount)
        ' The licensee is chosen through the grid's button, which opens the player search.
        Click(f.btnOngletModifier0)
        Answer(sJouclu)
        ' Column 2's button of the new row 1 opens the player search, answered with the licence
        ' row of MARTIN.
        ClickCell(f.sprdOnglet0, 1, 2)
        ' Choosing the licensee fills his first name in column 1.
        Assert.Equal("Paul", sh.GetText(1, 1))
        ' Column 5 takes the start date, column 7 the comment.
        sh.SetValue(1, 5, New Date(2026, 1, 1))
        sh.SetText(1, 7, "Suspendu")
        Click(f.btnOngletModifier0)
        Assert.Equal("Suspendu", db_Select(0, "select COMM from RETLIC where NOM='MARTIN' and PREN='Paul'"))

        ' Found in the list of the withdrawals in force, with the player's club and licence.
        Assert.Equal(2, sh.RowCount)
        ' Column 4 of the list shows the licence of the player's club.
        Assert.Equal("01.012.0005", sh.GetText(1, 4))
        Click(f.btnOngletModifier0)
        sh.SetText(1, 7, "Suspendu un an")
        Click(f.btnOngletModifier0)
        Assert.Equal("Suspendu un an", db_Select(0, "select COMM from RETLIC where NOM='MARTIN'"))

        Click(f.btnOngletModifier0)
        sh.ClearSelection()
        ' A whole row is selected (column -1), so Delete acts on MARTIN's withdrawal.
        sh.AddSelection(1, -1, 1, -1)
        Press(f.sprdOnglet0, Keys.Delete)
        ' The deletion reaches the database only when the editing is saved.
        Click(f.btnOngletModifier0)
        Assert.Equal("0", db_Select(0, "select count(1) from RETLIC where NOM='MARTIN'"))

        ' A withdrawal without its start date is refused.
        Click(f.btnOngletModifier0)
        ' A new row with its licensee chosen but no start date in column 5.
        ClickCell(f.sprdOnglet0, 1, 2)
        TestSession.Dialogs.Clear()
        Click(f.btnOngletModifier0)
        Assert.Single(TestSession.Dialogs)
        ' Only BERNARD's row remains: nothing was written.
        Assert.Equal("1", db_Select(0, "select count(1) from RETLIC"))
        ' Annuler drops the refused row so the screen leaves editing.
        Click(f.btnOngletAnnuler0)
    End Sub

    <Fact>
    Public Sub FJOUEU05_CompetitionsAreAttachedAndTheirPointsCalculated()
        TestSession.Start()
        Dim sClub As String = NewClub()
        Dim sConc1 As String = NewConcours(sClub, "Coupe A", New Date(2026, 3, 7))
        Dim sConc2 As String = NewConcours(sClub, "Coupe B", New Date(2026, 4, 4))
        ' Two teams of Coupe A, ranked 1 and 2, one player each.
        For i As Integer = 1 To 2
            Dim sEqui As String = db_NextID(), sJouclu As String = NewPlayer(sClub, If(i = 1, "ALPHA", "BRAVO"), "Jean", i)
            ' CLASSANSTOURFINA takes i, so ALPHA's team ranks 1 and BRAVO's 2.
            db_Exec(0, $"insert into EQUIPE(ID,ID_CONCOURS,CHEFEQUI,ID_CLUB,DISQUALI,CLASSANSTOURFINA) values ({sEqui},{sConc1},'EQ{i}',{sClub},'N',{i})")
            db_Exec(0, $"insert into JOUEQU(ID,ID_EQUI,ID_JOUE,ID_CONCOURS) values ({db_NextID()},{sEqui},(select ID_JOUE from JOUCLU where ID={sJouclu}),{sConc1})")
        Next
        db_Commit(0)
        Dim f As FJOUEU05 = Assert.IsType(Of FJOUEU05)(TestSession.OpenScreen("FJOUEU05"))
        Dim sh As FarPoint.Win.Spread.SheetView = f.sprdOnglet0.ActiveSheet
        ' Each Ajouter opens the competition search, answered by selecting the competition given
        ' to Answer.
        Answer(sConc1)
        Click(f.btnOngletAjouter0)
        Answer(sConc2)
        Click(f.btnOngletAjouter0)
        Assert.Equal("2", db_Select(0, "select count(1) from CONPAP"))
        ' An attached competition is no longer offered, so it cannot be attached twice.
        Answer(sConc1)
        Click(f.btnOngletAjouter0)
        Assert.Equal("2", db_Select(0, "select count(1) from CONPAP"))

        ' Found in the season's list, latest first.
        Assert.Equal(2, sh.RowCount)
        ' Coupe B, 4 April, comes before Coupe A, 7 March; column 4 shows the name.
        Assert.Equal("Coupe B", sh.GetText(0, 4))
        ' The AP points of the season: the winner's team gets more than the second.
        f.tabOnglet.SelectedIndex = 1
        ' Tab 1 shows the season's points once Calculer has run.
        Click(f.btnCalc)
        ' Rows 10 and 11 hold the two players; ALPHA's team, ranked first, has 4 points and
        ' BRAVO's 2.
        Assert.Equal("ALPHA Jean", f.sprdOnglet1.ActiveSheet.GetText(10, 1))
        Assert.Equal("4", f.sprdOnglet1.ActiveSheet.GetText(10, 4))
        Assert.Equal("2", f.sprdOnglet1.ActiveSheet.GetText(11, 4))
        f.tabOnglet.SelectedIndex = 0
        sh.SetActiveCell(0, 0)
        sh.ClearSelection()
        sh.AddSelection(0, -1, 1, -1)
        ' Row 0, Coupe B, is the selected one removed, leaving only Coupe A attached.
        Click(f.btnOngletRetirer0)
        Assert.Equal("0", db_Select(0, "select count(1) from CONPAP where ID_CONCOURS=" & sConc2))
        Click(f.btnRetirerTout)
        Assert.Equal("0", db_Select(0, "select count(1) from CONPAP"))
    End Sub

    <Fact>
    Public Sub FTERRA04_ImpracticableTerrainsAreMarkedAndFreed()
        TestSession.Start()
        Dim sPist As String = db_NextID()
        db_Exec(0, $"insert into PISTES(ID,DATECONC,NBRE) values ({sPist},DateSerial(2026,6,1),4)")
        For i As Integer = 1 To 4
            db_Exec(0, $"insert into TERRAI(ID,ID_PIST,NUME,RSRV) values ({db_NextID()},{sPist},{i},'N')")
        Next
        ' Terrain 4 is held by a competition: it cannot be marked.
        db_Exec(0, $"update TERRAI set ID_CONCOURS={sPist} where NUME=4")
        db_Commit(0)
        Dim f1 As FTERRA01 = Open(Of FTERRA01)("FTERRA01", sPist)
        ' The terrains button opens FTERRA04 on the same branch, which becomes the screen in
        ' fDescG.
        Click(f1.btnGestTerr1)
        Dim f As FTERRA04 = Assert.IsType(Of FTERRA04)(fDescG(Main.Branche).Frm)
        Assert.Equal(4, f.SprTerrains.ActiveSheet.RowCount)
        ' Rows 1 and 3 are terrains 2 and 4; column 2 is the mark cell clicked on each.
        ClickCell(f.SprTerrains, 1, 2)
        ClickCell(f.SprTerrains, 3, 2)
        Click(f.btnGestionFermer)
        ' Only terrain 2 is marked: the sum of marked numbers is 2, not 2 + 4 = 6, since terrain 4
        ' is held.
        Assert.Equal("2", db_Select(0, $"select sum(NUME) from TERRAI where RSRV='X' and ID_PIST={sPist}"))

        Click(f1.btnGestTerr1)
        f = Assert.IsType(Of FTERRA04)(fDescG(Main.Branche).Frm)
        ' A second click on terrain 2's cell frees it again, leaving no terrain marked 'X'.
        ClickCell(f.SprTerrains, 1, 2)
        Click(f.btnGestionFermer)
        Assert.Equal("0", db_Select(0, $"select count(1) from TERRAI where RSRV='X' and ID_PIST={sPist}"))
    End Sub

    <Fact>
    Public Sub FJOUEU06_ListOfPlayersIsCheckedAndRegistered()
        TestSession.Start()
        Dim sClub As String = NewClub()
        NewPlayer(sClub, "MARTIN", "Paul", 5)
        NewPlayer(sClub, "DURAND", "Marc", 6)
        Dim sConc As String = NewConcours(sClub, "Doublettes", Today, "DOUBLETTE")
        Open(Of FBOULE01)("FBOULE01", sConc)
        ' FJOUEU06 is stacked on the branch for the competition, in consultation.
        EmpileFenetre(Main.Branche, "FJOUEU06", E_Mode.MODE_CONSULTATION, sConc, "select ID from CONCOU", "ID=" & sConc, True)
        Dim f As FJOUEU06 = Assert.IsType(Of FJOUEU06)(fDescG(Main.Branche).Frm)
        Dim sh As FarPoint.Win.Spread.SheetView = f.sprdOnglet0.ActiveSheet
        ' A licence typed short is completed, a player without one is found by his name.
        sh.SetText(0, 4, "1.12.5")
        sh.SetText(1, 2, "DURAND Marc")
        ' A wrong licence is refused with its team.
        sh.SetText(2, 4, "01.012.0099")
        sh.SetText(3, 4, "01.012.0006")
        ' In a doublette rows pair up: rows 0 and 1 form one team, rows 2 and 3 another.
        Click(f.btnCreeEquipes)
        ' "1.12.5" is completed to "01.012.0005", and DURAND's licence is found from his name.
        Assert.Equal("01.012.0005", sh.GetText(0, 4))
        Assert.Equal("01.012.0006", sh.GetText(1, 4))
        ' Column 9 shows the row's state; row 2's licence is unknown, so its team is refused.
        Assert.Equal("NOK", sh.GetText(2, 9))
        ' Only the team of rows 0 and 1 is created, with its two players.
        Assert.Equal("1", db_Select(0, "select count(1) from EQUIPE where ID_CONCOURS=" & sConc))
        Assert.Equal("2", db_Select(0, "select count(1) from JOUEQU Q,EQUIPE E where Q.ID_EQUI=E.ID and E.ID_CONCOURS=" & sConc))
        ' Checked again, the team is known as registered.
        Click(f.btnCheck)
        Assert.Equal("OK", sh.GetText(0, 9))
        Assert.Equal("OK", sh.GetText(1, 9))
    End Sub

    <Fact>
    Public Sub FTERRA02_FreeTerrainsAreChosenAndAReservedOneRefused()
        TestSession.Start()
        Dim sPist As String = db_NextID()
        db_Exec(0, $"insert into PISTES(ID,DATECONC,NBRE) values ({sPist},DateSerial(2026,6,1),4)")
        For i As Integer = 1 To 4
            ' Terrain 2 is marked 'X', impracticable; the others are free.
            db_Exec(0, $"insert into TERRAI(ID,ID_PIST,NUME,RSRV) values ({db_NextID()},{sPist},{i},'{If(i = 2, "X", "N")}')")
        Next
        db_Commit(0)
        Open(Of FTERRA01)("FTERRA01", sPist)
        Dim bRefused As Boolean
        TestSession.DialogHandler = Sub(d)
                                        ' Every window shown here is FTERRA02; OK is tried first,
                                        ' and the window still shown afterwards means the choice
                                        ' was refused.
                                        Dim t As FTERRA02 = DirectCast(d, FTERRA02)
                                        Click(t.btnOK)
                                        bRefused = t.Visible
                                        If bRefused Then Click(t.btnAnnuler)
                                    End Sub
        ' The terrains asked for are shown chosen; OK hands them back.
        ErrMsg.BoxVisi = True
        ' The terrains asked for are passed in ErrMsg.ValueBox and the result handed back in the
        ' same field.
        ErrMsg.ValueBox = "3-4"
        TerrainAfficher(Main.Branche, True)
        Assert.False(bRefused)
        ' "3-4" comes back written as "3 - 4".
        Assert.Equal("3 - 4", ErrMsg.ValueBox)
        ' An impracticable terrain cannot be chosen.
        ErrMsg.ValueBox = "2"
        TerrainAfficher(Main.Branche, True)
        Assert.True(bRefused)
        ' After the refusal and Annuler, the value is left as it was.
        Assert.Equal("2", ErrMsg.ValueBox)
        ErrMsg.BoxVisi = False
    End Sub

    <Fact>
    Public Sub FTERRA03_PoolsGetTheirTerrainsAndATerrainUsedTwiceIsRefused()
        TestSession.Start()
        Dim sConc As String = NewConcours(NewClub(), "Poules", Today)
        Dim sPoul1 As String = db_NextID(), sPist As String = db_NextID()
        db_Exec(0, $"insert into POULES(ID,ID_CONCOURS,NUME,TERM) values ({sPoul1},{sConc},1,'N')")
        db_Exec(0, $"insert into POULES(ID,ID_CONCOURS,NUME,TERM) values ({db_NextID()},{sConc},2,'N')")
        db_Exec(0, $"insert into PISTES(ID,DATECONC,NBRE) values ({sPist},{db_Format(gdDateSyst)},6)")
        For i As Integer = 1 To 6
            db_Exec(0, $"insert into TERRAI(ID,ID_PIST,NUME,RSRV) values ({db_NextID()},{sPist},{i},'N')")
        Next
        ' CONTER links the six terrains to the competition.
        db_Exec(0, $"insert into CONTER(ID,ID_PIST,ID_CONCOURS,RAPPROCH,NBFINA,NBDEMI,ESPAQUAR,ESPAHUIT,ESPAQUAL) values ({db_NextID()},{sPist},{sConc},1,4,2,0,0,0)")
        db_Commit(0)
        Open(Of FBOULE01)("FBOULE01", sConc)
        EmpileFenetre(Main.Branche, "FBOULE03", E_Mode.MODE_CONSULTATION, sPoul1, "select ID from POULES", "ID_CONCOURS=" & sConc & " order by NUME", True)
        Dim f As FBOULE03 = Assert.IsType(Of FBOULE03)(fDescG(Main.Branche).Frm)
        ' Each step posts its OK click, so that the messages it raises are answered as they come.
        Dim iStep As Integer, bRefused As Boolean
        TestSession.DialogHandler = Sub(d)
                                        Dim t As FTERRA03 = TryCast(d, FTERRA03)
                                        If t Is Nothing Then
                                            TestSession.Dialogs.Add(ErrMsg.MainMsg)
                                            ErrMsg.ErrReponse = DialogResult.Yes
                                            d.Close()
                                            Return
                                        End If
                                        iStep += 1
                                        Select Case iStep
                                            Case 1
                                                ' Pool 1 takes terrains 3 and 4, pool 2 terrains 3
                                                ' and 5: terrain 3 is used twice.
                                                t.sprTerrains.ActiveSheet.SetText(0, 2, "3")
                                                t.sprTerrains.ActiveSheet.SetText(0, 3, "4")
                                                t.sprTerrains.ActiveSheet.SetText(1, 2, "3")
                                                t.sprTerrains.ActiveSheet.SetText(1, 3, "5")
                                            Case 2
                                                ' Still open: the terrain used twice was refused. The + button then
                                                ' numbers the pools' terrains from the first free one.
                                                bRefused = True
                                                ' btnVider empties the choices before the + button
                                                ' fills them again.
                                                Click(t.btnVider)
                                                ' The grid is wider than its frame: the user scrolls to the button.
                                                t.sprTerrains.Width = 400
                                                ClickCell(t.sprTerrains, 0, 4)
                                            Case Else
                                                ' A third pass is not expected; the window is closed
                                                ' without OK.
                                                t.Close()
                                                Return
                                        End Select
                                        ' The OK click is posted, not made here, so the handler
                                        ' returns before the messages it raises are shown and
                                        ' answered.
                                        t.BeginInvoke(Sub() Click(t.btnOK))
                                    End Sub
        Click(f.btnAttrTerrains)
        Assert.True(bRefused)
        ' The + button gives pool 1 terrains 1 and 2 and pool 2 terrains 3 and 4.
        Assert.Equal("1-2", db_Select(0, $"select TERR1&'-'&TERR2 from POULES where ID={sPoul1}"))
        Assert.Equal("3-4", db_Select(0, $"select TERR1&'-'&TERR2 from POULES where NUME=2 and ID_CONCOURS={sConc}"))
        ' The four terrains given to the pools are reserved with 'P' for the competition.
        Assert.Equal("4", db_Select(0, $"select count(1) from TERRAI where RSRV='P' and ID_CONCOURS={sConc}"))
        Assert.Equal("1", f.lblTerrain0.Text)
    End Sub

End Class
