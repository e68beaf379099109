Imports System.IO
Imports System.Reflection
Imports BoulesNet

''' <summary>
''' The MiniGene framework's jobs, each reached as the main window reaches it (menus and tool bars of
''' clsMainHeader, FMAIN001.Action, mdlFenetres), on the seed database.
''' </summary>
Public Class FrameworkTests

    ''' <summary>A button's Click as the user raises it, also on a window that is not shown.</summary>
    Private Shared Sub ClickMenu(sKey As String)
        ' Searches the main window's bar (index 0) by key. A key not found makes PerformClick fail
        ' on Nothing.
        cMenuHeader.MnuMG_MnuFindSubMenu(0, sKey).PerformClick()
    End Sub

    Private Shared Function OpenBranch(sCode As String) As Integer
        ' OpenScreen returns Nothing when no window opens. The new window's branch is then the
        ' active one, and its number is returned for later checks.
        Assert.NotNull(TestSession.OpenScreen(sCode))
        Return Main.Branche
    End Function

    ''' <summary>Verrouiller, then the seed's user and password typed into the main window and its unlock button clicked.</summary>
    Private Shared Sub LockThenUnlockAsAdmin()
        ClickMenu("kVerrouiller")
        ' The values are typed in as a user would, rather than set through Text as other checks
        ' do.
        TestSession.TypeInto(Main.txtUser, "ADMIN")
        TestSession.TypeInto(Main.txtPW, "petanque")
        Click(Main.btnUnlock)
    End Sub

    <Fact>
    Public Sub MainMenusAndToolBarAreBuiltFromTheSeed()
        TestSession.Start()
        ' cMenuHeader(0) is the main window's bar; branches have their own bars at their own
        ' indexes.
        Dim oBar As MenuStrip = cMenuHeader(0)
        Assert.True(oBar.Items.ContainsKey("kCommandes"))
        Assert.True(oBar.Items.ContainsKey("kWindows"))
        ' Menus of the seed (MENUMG) stand between Commandes and Fenêtres, with their tools.
        Assert.True(oBar.Items.Count > 2)
        Assert.NotNull(cMenuHeader.MnuMG_MnuFindSubMenu(0, "FBOULE01"))
        Assert.NotNull(cMenuHeader.MnuMG_MnuFindSubMenu(0, "kEditionB"))
        Assert.True(cMenuHeader.GetToolBar(0).Items.ContainsKey("kVerrouiller"))
        ' A branch's bar is a copy whose items still answer their clicks.
        Dim b As Integer = OpenBranch("FGENES06")
        Assert.NotNull(cMenuHeader.MnuMG_MnuFindSubMenu(b, "FBOULE01"))
        ' The branch's copy of Verrouiller sets gbVerr, so the copied item still reaches the lock
        ' handler.
        cMenuHeader.MnuMG_MnuFindSubMenu(b, "kVerrouiller").PerformClick()
        Assert.True(gbVerr)
        ' Locker(False) unlocks without a password, so the session is not left locked.
        Locker(False)
    End Sub

    <Fact>
    Public Sub ChangePasswordStoresTheNewKey()
        TestSession.Start()
        Using f As New FPASSW01(0)
            f.Show()
            ' The same new password is typed twice, into both password boxes.
            f.txtPW0.Text = "NOUVEAU"
            f.txtPW1.Text = "NOUVEAU"
            Click(f.btnPW)
        End Using
        ' The expected key is computed the same way: cd2PW of the user's code with a TextBox
        ' holding the password, then CRC. ACTEUR.CRC stores it as decimal text.
        Dim iExpected As Integer = CRC(cd2PW(User.Code, New TextBox With {.Text = "NOUVEAU"}))
        Assert.Equal(iExpected.ToString(), db_Select(0, "select CRC from ACTEUR where ID=" & User.ID))
    End Sub

    <Fact>
    Public Sub ConnectionConfigurationIsWrittenToTheRegistry()
        TestSession.Start()
        ' FCONNX02's registry text is replaced by one section with one key and then saved. Every
        ' dialog, FCONNX02 included, is closed afterwards.
        TestSession.DialogHandler = Sub(f)
                                        If TypeOf f Is FCONNX02 Then
                                            DirectCast(f, FCONNX02).txtReg.Text = "[Recherche]" & vbCrLf & "NbreOccuRech=2500" & vbCrLf
                                            Click(DirectCast(f, FCONNX02).btnSave)
                                        End If
                                        f.Close()
                                    End Sub
        Using f As New FCONNX01()
            ' PopupM is set with a single entry, key 0 with "config", before PopupMResult runs.
            PopupM = New Dictionary(Of Integer, T_PopupMenu) From {{0, New T_PopupMenu(0, "", "config")}}
            f.PopupMResult()
        End Using
        ' The value is read back from the registry key that InfoMG names.
        Assert.Equal("2500", W_RegGetValue(InfoMG.CleRegistre, "Recherche", "NbreOccuRech"))
    End Sub

    <Fact>
    Public Sub LanguagesMenuRebuildsTheMenusInTheChosenLanguage()
        TestSession.Start()
        ' The current language is kept so the Finally block can restore it for later tests.
        Dim sFirst As String = InfoMG.LangueActu
        ' The first unchecked item of kLangues is a language other than the current one.
        Dim oOther As ToolStripMenuItem = cMenuHeader.MnuMG_MnuFindSubMenu(0, "kLangues").DropDownItems.OfType(Of ToolStripMenuItem).First(Function(m) Not m.Checked)
        Dim oBar As MenuStrip = cMenuHeader(0)
        Try
            oOther.PerformClick()
            Assert.Empty(TestSession.Dialogs)
            ' Item names are "kLang" followed by the code (see the Finally block), so Substring(5)
            ' yields the code: "kLangXX" gives "XX".
            Assert.Equal(oOther.Name.Substring(5), InfoMG.LangueActu)
            ' Changing the language rebuilds the menus, so the main bar is a new object.
            Assert.NotSame(oBar, cMenuHeader(0))
            Assert.True(cMenuHeader.MnuMG_MnuFindSubMenu(0, oOther.Name).Checked)
            ' The chosen language is also stored in the registry under Langues.
            Assert.Equal(InfoMG.LangueActu, W_RegGetValue(InfoMG.CleRegistre, "Langues", "Langue"))
        Finally
            cMenuHeader.MnuMG_MnuFindSubMenu(0, "kLang" & sFirst).PerformClick()
        End Try
        Assert.Equal(sFirst, InfoMG.LangueActu)
    End Sub

    <Fact>
    Public Sub LockHidesTheWindowsUntilTheUserUnlocks()
        TestSession.Start()
        Dim b As Integer = OpenBranch("FGENES06")
        ClickMenu("kVerrouiller")
        Assert.True(gbVerr)
        ' Locking hides the windows of the open branches.
        Assert.False(fDescG(b).Frm.Visible)
        ' Only the in-memory CRC is changed; ACTEUR is not updated. The unlock below is therefore
        ' checked against a known password.
        User.CRC = CRC(cd2PW(User.Code, New TextBox With {.Text = "SECRET"}))
        Main.txtUser.Text = User.Code
        Main.txtPW.Text = "FAUX"
        ' A wrong password leaves the session locked.
        Click(Main.btnUnlock)
        Assert.True(gbVerr)
        Main.txtUser.Text = User.Code
        Main.txtPW.Text = "SECRET"
        ' The right password unlocks and shows the branch's window again.
        Click(Main.btnUnlock)
        Assert.False(gbVerr)
        Assert.True(fDescG(b).Frm.Visible)
    End Sub

    <Fact>
    Public Sub LockAndUnlockAfterAClosedSearch_BringBackTheMenusAndTheOpenWindow()
        TestSession.Start()
        Dim b As Integer = OpenBranch("FGENES06")
        ' Clubs > Gérer un club, its search closed with Fermer: the club screen's branch is closed.
        TestSession.DialogHandler = Sub(d) If TypeOf d Is FSERVIC1 Then Click(DirectCast(d, FSERVIC1).btnFermer) Else TestSession.Dialogs.Add(d.Text) : d.Close()
        ClickMenu("FCLUBS01")
        LockThenUnlockAsAdmin()
        Assert.False(gbVerr)
        ' After unlocking, Verrouiller must be usable again.
        Assert.True(cMenuHeader.MnuMG_MnuFindSubMenu(0, "kVerrouiller").Enabled)
        Assert.True(fDescG(b).Frm.Visible)
        Assert.Empty(TestSession.Dialogs)
    End Sub

    <Fact>
    Public Sub ScreenCloseBoxDoesNothing_FermerClosesIt_ThenLockAndUnlockWork()
        TestSession.Start()
        Dim b As Integer = OpenBranch("FGENES06")
        Dim f As FBASE001 = fDescG(b).Frm
        ' Mono's close box and Alt+F4: WM_SYSCOMMAND SC_CLOSE, then WM_CLOSE.
        TestSession.Send(f, &H112, &HF060, 0)
        TestSession.Send(f, &H10, 0, 0)
        ' Neither message closes the window.
        Assert.False(f.IsDisposed)
        ' Only Fermer closes the window and its branch.
        Click(f.btnGestionFermer)
        Assert.False(fDescGOpenTree(b))
        LockThenUnlockAsAdmin()
        Assert.False(gbVerr)
        ' A screen still opens after the close, lock and unlock sequence.
        OpenBranch("FGENES06")
        Assert.Empty(TestSession.Dialogs)
    End Sub

    <Fact>
    Public Sub CloseAllClosesEveryBranch()
        TestSession.Start()
        Dim b1 As Integer = OpenBranch("FGENES06")
        Dim b2 As Integer = OpenBranch("FGENES06")
        ' The close-all action is sent straight to the main window's Action.
        Main.Action(E_Action.MAIN_FERMERTOUT)
        Assert.False(fDescGOpenTree(b1))
        Assert.False(fDescGOpenTree(b2))
        ' Without an argument, the check covers every branch.
        Assert.False(fDescGOpenTree)
    End Sub

    <Fact>
    Public Sub CloseAllWaitsForAScreenInModification()
        TestSession.Start()
        Dim f = Assert.IsType(Of FASSCA01)(TestSession.OpenScreen("FASSCA01"))
        Dim b As Integer = Main.Branche
        ' A date is typed as day.month.year.
        f.txtCode.Text = "TST" : f.txtCant.Text = "GE" : f.txtLibelle.Text = "Association" : f.datEntr.Text = "01.01.2020" : f.txtNume.Text = "97"
        ' Saving creates the record, which Modifier then puts into modification.
        Click(f.btnGestionEnregistrer)
        Click(f.btnGestionModifier)
        Main.Action(E_Action.MAIN_FERMERTOUT)
        ' Closing all is refused while a record is edited.
        Assert.Equal(E_Mode.MODE_MODIFICATION, fDescG(b).Mode)
        ' The next start cancels the edit and closes the screen with its tree: a screen opens after it.
        TestSession.Start()
        ' Start has disposed the screen left in modification.
        Assert.True(f.IsDisposed)
        OpenBranch("FGENES06")
        Assert.Empty(TestSession.Dialogs)
    End Sub

    <Fact>
    Public Sub CloseAllButThisBranchKeepsTheActiveOne()
        TestSession.Start()
        Dim b1 As Integer = OpenBranch("FGENES06")
        Dim b2 As Integer = OpenBranch("FGENES06")
        ' b2, opened last, is the active branch and the one kept.
        ClickMenu("kFermerToutSauf")
        Assert.False(fDescGOpenTree(b1))
        Assert.True(fDescGOpenTree(b2))
    End Sub

    <Fact>
    Public Sub CloseBranchClosesOnlyTheActiveOne()
        TestSession.Start()
        Dim b1 As Integer = OpenBranch("FGENES06")
        Dim b2 As Integer = OpenBranch("FGENES06")
        ' Only the active branch, b2, is closed.
        ClickMenu("kFermerBranche")
        Assert.True(fDescGOpenTree(b1))
        Assert.False(fDescGOpenTree(b2))
    End Sub

    <Fact>
    Public Sub EditionsKeyDispatchesAnEditionOnItsTemplate()
        TestSession.Start()
        ' An edition of the login's profile: its query's first value fills the joker %12% of its template.
        Dim sCour As String = db_NextID()
        ' The edition's query returns 1 and the logged user's name. FICH names the template file
        ' saved below.
        db_Exec(0, $"insert into COURRI(ID,LIBL,FICH,FORMJOKE,REQU2,CONTEXTU,TYPE,PROD_MG) values ({sCour},'Acteur','TESTEDIT','11',{db_Format("select 1,NOM from ACTEUR where ID=" & User.ID)},'N','E','BOULES')")
        ' One right is inserted for each profile the user holds in ACTPRO.
        db_Exec(0, $"insert into PROCOU(ID,ID_COUR,ID_PROF) select {db_NextID()},{sCour},ID_PROF from ACTPRO where ID_ACTR={User.ID}")
        ' The rows are committed before the editions window reads them.
        db_Commit(0)
        Dim oTemplate As New FarPoint.Win.Spread.SheetView With {.RowCount = 1, .ColumnCount = 1}
        oTemplate.SetText(0, 0, "%12%")
        ' The template holds the joker in its single cell and is saved under FICH's name in the
        ' editions folder.
        oTemplate.Save(Path.Combine(InfoMG.CheminEditions, "TESTEDIT.SP7"), False)
        Dim fEdit As FEDIT005 = Nothing
        Dim oDefault As Action(Of Form) = TestSession.DialogHandler
        ' The search appears after FEDIT005 has become the active branch's window, so the window
        ' is captured there. Every dialog is still handled by the default handler.
        TestSession.DialogHandler = Sub(f)
                                        ' The editions window's search lists the edition; the first row is chosen.
                                        If TypeOf f Is FSERVIC1 Then fEdit = DirectCast(fDescG(Main.Branche).Frm, FEDIT005)
                                        oDefault(f)
                                    End Sub
        ClickMenu("kEditionB")
        ' No message besides the search and the edition's preview (titled by the edition).
        Assert.Empty(TestSession.Dialogs.Where(Function(s) Not s.StartsWith(Trad("Rechercher une édition non contextuelle")) AndAlso s <> "Acteur"))
        ' The joker cell now holds the user's name from the query.
        Assert.Equal(User.Nom, fEdit.sprdOnglet1.ActiveSheet.GetText(0, 0))
    End Sub

    <Fact>
    Public Sub ExcelExportOfTheCurrentSheetAsksForTheFile()
        TestSession.Start()
        OpenBranch("FGENES06")
        ' Exporting asks for a file, and that dialog's title is recorded.
        Main.Action(E_Action.MAIN_EXPORTEXCEL)
        Assert.Contains(Trad("Exporter le Spread sous Excel"), TestSession.Dialogs)
    End Sub

    <Fact>
    Public Sub ScriptsMenuExecutesALegitimateScript()
        TestSession.Start()
        ClickMenu("FGENES04")
        Dim f = Assert.IsType(Of FGENES04)(fDescG(Main.Branche).Frm)
        Dim sScript As String = Path.Combine(Path.GetTempPath(), "BoulesNet.Tests.script.sql")
        ' The script updates the user's row and then commits.
        File.WriteAllText(sScript, $"update ACTEUR set BOUTCOUL='3' where ID={User.ID};" & vbCrLf & "commit;" & vbCrLf)
        ' The .crc file beside the script holds cd of the script's SHA-256 checksum.
        File.WriteAllText(sScript & ".crc", cd(ChecksumSHA256(sScript).ToString()))
        ' ChargFich is private, so it is invoked by reflection with an array of file paths.
        GetType(FGENES04).GetMethod("ChargFich", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {New String() {sScript}})
        Click(f.btnExecScript)
        ' The progress gauge (FJAUGE01) follows the execution and goes with it.
        Assert.Single(Application.OpenForms.OfType(Of FJAUGE01))
        ' The button comes back enabled when execution ends, and the gauge is closed by then.
        WaitFor(Function() f.btnExecScript.Enabled)
        Assert.Empty(Application.OpenForms.OfType(Of FJAUGE01))
        Assert.Equal("3", db_Select(0, "select BOUTCOUL from ACTEUR where ID=" & User.ID))
    End Sub

    <Fact>
    Public Sub CopyScriptWritesTheRecordOfTheScreen()
        TestSession.Start()
        Dim sCant As String = db_NextID(), sCour As String = db_NextID()
        db_Exec(0, $"insert into ASSCAN(ID,NUME,CODE,CANT,NOM,SUIS,DATEENTR) values ({sCant},1,'GE','GE','Genève','O',DateSerial(2000,1,1))")
        ' A copy script of the associations' screen, for the login's profile: the association itself (one table under the start).
        db_Exec(0, $"insert into COURRI(ID,LIBL,TYPE,PROD_MG) values ({sCour},'Copie','C','BOULES')")
        ' COUOUT ties the copy script to the FASSCA01 tool, so it is offered from that screen.
        db_Exec(0, $"insert into COUOUT(ID,ID_COUR,ID_OUTI) select {db_NextID()},{sCour},ID from OUTILS where CODEOUTI='FASSCA01'")
        db_Exec(0, $"insert into PROCOU(ID,ID_COUR,ID_PROF) select {db_NextID()},{sCour},ID_PROF from ACTPRO where ID_ACTR={User.ID}")
        db_Exec(0, $"insert into COUREC(ID,ID_COUR,TABL,TYPETABL,TYPESQL,IDEN,IDENTABLPREC,LIBL,INFOVISI,REQU,COLO,TRI,DATEDEBU,DATEFIN) values ({db_NextID()},{sCour},' ASSCAN','V','I','ID','','Associations','O','ID=%ID%','ID,CODE,NOM',1,DateSerial(2000,1,1),DateSerial(2299,12,31))")
        ' The same table in update mode (TYPESQL U): its statement keeps to the record it was read from.
        db_Exec(0, $"insert into COUREC(ID,ID_COUR,TABL,TYPETABL,TYPESQL,IDEN,IDENTABLPREC,LIBL,INFOVISI,REQU,COLO,TRI,DATEDEBU,DATEFIN) values ({db_NextID()},{sCour},' ASSCAN','V','U','ID','','Associations','O','ID=%ID%','ID,CODE,NOM',2,DateSerial(2000,1,1),DateSerial(2299,12,31))")
        db_Commit(0)
        ' The screen opens on the seeded association.
        Dim b As Integer = OpenBranch("FASSCA01")
        InfoMG.LastDirUsed = Path.Combine(Path.GetTempPath(), "BoulesNet.Tests.copy")
        If Directory.Exists(InfoMG.LastDirUsed) Then Directory.Delete(InfoMG.LastDirUsed, True)
        Directory.CreateDirectory(InfoMG.LastDirUsed)
        ' The copy window opens above the screen on its script; the script's file is saved as proposed.
        Dim oDefault As Action(Of Form) = TestSession.DialogHandler
        ' Dialogs with an AcceptButton are accepted (the save dialog keeps its proposed file). The
        ' search and button-less dialogs go to the default handler.
        TestSession.DialogHandler = Sub(d)
                                        If TypeOf d Is FSERVIC1 OrElse d.AcceptButton Is Nothing Then oDefault(d) Else DirectCast(d.AcceptButton, Button).PerformClick()
                                    End Sub
        ' Ctrl+F5 opens the copy window in the same branch, one level above the screen.
        W_IntercepteTouche(b, New KeyEventArgs(Keys.F5 Or Keys.Control))
        Dim f = Assert.IsType(Of FGENES03)(fDescG(b).Frm)
        Assert.Equal(2, fDescGNiveau(b))
        Click(f.btnStart)
        ' btnStart is disabled while the script is written.
        WaitFor(Function() f.btnStart.Enabled)
        ' The folder was emptied beforehand, so Single requires exactly one written .sql file.
        Dim sScript As String = File.ReadAllText(Directory.GetFiles(InfoMG.LastDirUsed, "*.sql").Single())
        ' The insert keeps %A1% for its columns and lists ID, CODE and NOM as COLO orders them.
        Assert.Contains($"insert into ASSCAN(%A1%) values ({sCant},'GE','Genève');", sScript)
        ' The update sets the COLO columns and keeps to the record by its ID.
        Assert.Contains($"update ASSCAN set ID={sCant},CODE='GE',NOM='Genève' where ID={sCant};", sScript)
    End Sub

    <Fact>
    Public Sub ScreenCreatesModifiesCancelsAndDeletesARecord()
        TestSession.Start()
        ' No association in the seed: the search window asks for a new one.
        Dim f = Assert.IsType(Of FASSCA01)(TestSession.OpenScreen("FASSCA01"))
        Dim b As Integer = Main.Branche
        Assert.Equal(E_Mode.MODE_CREATION, fDescG(b).Mode)
        ' A text with two commas is stored as typed.
        f.txtCode.Text = "TST" : f.txtCant.Text = "GE" : f.txtLibelle.Text = "Association de test" : f.datEntr.Text = "01.01.2020" : f.txtNume.Text = "99" : f.txtUrl.Text = "lac,, rive"
        Click(f.btnGestionEnregistrer)
        ' Saving switches the screen back to consultation.
        Assert.Equal(E_Mode.MODE_CONSULTATION, fDescG(b).Mode)
        Assert.Equal("Association de test|lac,, rive", db_Select(0, "select NOM||'|'||WEB from ASSCAN where CODE='TST'"))
        ' Modifying locks the record until it is saved.
        Click(f.btnGestionModifier)
        Assert.Equal(E_Mode.MODE_MODIFICATION, fDescG(b).Mode)
        ' LOCKED holds one row while the record is in modification.
        Assert.Equal("1", db_Select(0, "select count(*) from LOCKED"))
        f.txtLibelle.Text = "Nouveau nom" : f.txtUrl.Text = "rive,, droite"
        Click(f.btnGestionEnregistrer)
        Assert.Equal("Nouveau nom|rive,, droite", db_Select(0, "select NOM||'|'||WEB from ASSCAN where CODE='TST'"))
        ' Saving releases the lock row.
        Assert.Equal("0", db_Select(0, "select count(*) from LOCKED"))
        ' Cancelling puts the record's values back.
        Click(f.btnGestionModifier)
        f.txtLibelle.Text = "Annulé"
        Click(f.btnGestionAnnuler)
        Assert.Equal("Nouveau nom", f.txtLibelle.Text)
        Assert.Equal("Nouveau nom", db_Select(0, "select NOM from ASSCAN where CODE='TST'"))
        ' A tab loads its rows when chosen (the association's clubs: none).
        f.tabOnglet.SelectedIndex = 1
        Assert.Equal(1, fDescG(b).OngletCourant)
        Assert.Equal(0, f.sprdOnglet1.ActiveSheet.RowCount)
        f.tabOnglet.SelectedIndex = 0
        ' Deleting the only record (question answered yes) closes the screen.
        Click(f.btnGestionSupprimer)
        Assert.Equal("0", db_Select(0, "select count(*) from ASSCAN where CODE='TST'"))
        Assert.False(fDescGOpenTree(b))
    End Sub

    <Fact>
    Public Sub SearchWindowOpensTheScreenOnTheRecordFound()
        TestSession.Start()
        Dim f = Assert.IsType(Of FASSCA01)(TestSession.OpenScreen("FASSCA01"))
        f.txtCode.Text = "TST" : f.txtCant.Text = "GE" : f.txtLibelle.Text = "Association cherchée" : f.datEntr.Text = "01.01.2020" : f.txtNume.Text = "98"
        Click(f.btnGestionEnregistrer)
        ' The saved record's ID is kept to compare with the record the search opens later.
        Dim sID As String = fDescG(Main.Branche).ID
        Click(f.btnGestionFermer)
        ' The search window (FSERVIC1) now lists the association; its first row is selected.
        f = Assert.IsType(Of FASSCA01)(TestSession.OpenScreen("FASSCA01"))
        Assert.Equal(E_Mode.MODE_CONSULTATION, fDescG(Main.Branche).Mode)
        ' The screen opens on the record found, in consultation.
        Assert.Equal(sID, fDescG(Main.Branche).ID)
        Assert.Equal("Association cherchée", f.txtLibelle.Text)
    End Sub

    <Fact>
    Public Sub QuickBoxOfATabRowSavesItsFields()
        TestSession.Start()
        ' A club with one licensed player, shown in the club's tab of players by category.
        Dim sCant As String = db_NextID(), sClub As String = db_NextID(), sJoue As String = db_NextID(), sJouclu As String = db_NextID()
        db_Exec(0, $"insert into ASSCAN(ID,NUME,CODE,CANT,NOM,SUIS,DATEENTR) values ({sCant},1,'GE','GE','Genève','O',DateSerial(2000,1,1))")
        db_Exec(0, $"insert into CLUBS(ID,ID_CANT,NUME,NOM,SUIS,OFFICIEL,CONG,DATEENTR) values ({sClub},{sCant},12,'La Boule','O','O','N',DateSerial(2000,1,1))")
        db_Exec(0, $"insert into JOUEUR(ID,NOM,PREN,SEXE,ANNENAIS) values ({sJoue},'MARTIN','Paul','M',1980)")
        ' The player's link to the club carries DATEENTR 2000-01-01 and no DATESORT yet.
        db_Exec(0, $"insert into JOUCLU(ID,ID_JOUE,ID_CLUB,NUME,LICE,CATE,SUIS,CONG,DATEENTR) values ({sJouclu},{sJoue},{sClub},4,'01.012.0004','S','O','N',DateSerial(2000,1,1))")
        db_Commit(0)
        Dim f = Assert.IsType(Of FCLUBS01)(TestSession.OpenScreen("FCLUBS01"))
        ' Tab index 2 is the one whose grid is sprdOnglet2.
        f.tabOnglet.SelectedIndex = 2
        Assert.Equal(1, f.sprdOnglet2.ActiveSheet.RowCount)
        ' The quick box (FSERVIC2) shows the row's dates; Modifier opens them, Enregistrer saves.
        TestSession.DialogHandler = Sub(d)
                                        Dim q = DirectCast(d, FSERVIC2)
                                        ' The first field shows DATEENTR as day.month.year.
                                        Assert.Equal("01.01.2000", q.sprdChamps.ActiveSheet.GetText(0, 0))
                                        Click(q.btnModifier)
                                        q.sprdChamps.ActiveSheet.SetText(1, 0, "31.12.2026")
                                        ' The second click on btnModifier saves the field changed
                                        ' in the second row.
                                        Click(q.btnModifier)
                                    End Sub
        Click(f.btnOngletPreciser2)
        ' The date typed into the box is now stored as DATESORT.
        Assert.Equal(New Date(2026, 12, 31), CDate(db_Select(0, "select DATESORT from JOUCLU where ID=" & sJouclu)))
    End Sub

    <Fact>
    Public Sub SearchInAGridOnF3GoesToTheRowFound()
        TestSession.Start()
        Dim b As Integer = OpenBranch("FGENES06")
        ' The branch opened for FGENES06 holds an FGENES04 form, so the cast succeeds.
        Dim f = DirectCast(fDescG(b).Frm, FGENES04)
        Dim oSheet = f.sprdOnglet0.ActiveSheet
        ' The grid is filled directly with three rows.
        oSheet.RowCount = 3 : oSheet.ColumnCount = 2
        oSheet.SetText(0, 0, "Alpha") : oSheet.SetText(1, 0, "Beta") : oSheet.SetText(2, 0, "Gamma")
        ' F3 searches the grid only while the grid is the active control.
        f.ActiveControl = f.sprdOnglet0
        TestSession.DialogHandler = Sub(d)
                                        Dim oSearch = DirectCast(d, FSERVIC3)
                                        ' Lowercase "gam" finds "Gamma", so the search ignores
                                        ' case.
                                        oSearch.txtSearch.Text = "gam"
                                        oSearch.btnNext.PerformClick()
                                        d.Close()
                                    End Sub
        W_IntercepteTouche(b, New KeyEventArgs(Keys.F3))
        ' The third row, index 2, becomes the active one.
        Assert.Equal(2, oSheet.ActiveRowIndex)
    End Sub

    <Fact>
    Public Sub ErrorWindowShowsTheMessage()
        TestSession.Start()
        ' ErrBox shows FERROR01, whose message the default handler records.
        ErrBox("Message de test", E_IconErreur.ICON_INFORMATION)
        Assert.Contains(TestSession.Dialogs, Function(s) s.Contains("Message de test"))
    End Sub

    <Fact>
    Public Sub AboutWindowOpensFromTheMenu()
        TestSession.Start()
        Dim bSeen As Boolean
        TestSession.DialogHandler = Sub(f)
                                        ' Only the window's type is recorded, and any dialog is
                                        ' closed.
                                        bSeen = TypeOf f Is FABOUT01
                                        f.Close()
                                    End Sub
        ClickMenu("kAbout")
        Assert.True(bSeen)
    End Sub

    <Fact>
    Public Sub HistoryWindowOpensOnCtrlF12()
        TestSession.Start()
        Dim bSeen As Boolean
        TestSession.DialogHandler = Sub(f)
                                        bSeen = TypeOf f Is FHISTO01
                                        f.Close()
                                    End Sub
        Dim b As Integer = OpenBranch("FGENES06")
        ' Ctrl+F12 in the branch opens FHISTO01.
        W_IntercepteTouche(b, New KeyEventArgs(Keys.F12 Or Keys.Control))
        Assert.True(bSeen)
    End Sub

    <Fact>
    Public Sub ProgressGaugeKeepsOnlyTheBarsAsked()
        TestSession.Start()
        ' Created with three bars and then set to one: only one cMetaM control may remain.
        Using f As New FJAUGE01(0) With {.NbJauges = 3}
            f.NbJauges = 1
            Assert.Single(f.Controls.OfType(Of MetaM.cMetaM))
        End Using
    End Sub

End Class
