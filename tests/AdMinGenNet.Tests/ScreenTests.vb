Imports System.Reflection
Imports AdMinGenNet

''' <summary>
''' The administration screens, each opened from the main window through mdlMG.Forms_Add, on the seed
''' database plus the rows each test adds: each does its job on more than one row and refuses one mistake.
''' </summary>
Public Class ScreenTests

    ''' <summary>Opens a screen with a new record (its search window answered with Créer).</summary>
    Private Shared Function OpenNew(Of T As FBASE001)(sCode As String) As T
        ' The handler acts for the user at each modal window the screen shows. The search window
        ' FSERVIC1 is answered with its Créer button. Any other window has its text recorded in
        ' TestSession.Dialogs, or ErrMsg.MainMsg for an FERROR01, and gets DialogResult.Yes in
        ' ErrMsg.ErrReponse.
        TestSession.DialogHandler = Sub(d)
                                        If TypeOf d Is FSERVIC1 Then
                                            Click(DirectCast(d, FSERVIC1).btnCreer)
                                        Else
                                            TestSession.Dialogs.Add(If(TypeOf d Is FERROR01, ErrMsg.MainMsg, d.Text))
                                            ErrMsg.ErrReponse = DialogResult.Yes
                                        End If
                                        ' A window is closed here only if it is still visible,
                                        ' whichever branch ran above.
                                        If d.Visible Then d.Close()
                                    End Sub
        ' The handler has to be assigned before OpenScreen, because the search window it answers
        ' is shown while the screen opens.
        Dim f As T = Assert.IsType(Of T)(TestSession.OpenScreen(sCode))
        ' If the screen opened in another mode, Créer switches it to a new record. The assert then
        ' checks that both paths end in creation mode.
        If fDescG(Main.Branche).Mode <> E_Mode.MODE_CREATION Then Click(f.btnGestionCreer)
        Assert.Equal(E_Mode.MODE_CREATION, fDescG(Main.Branche).Mode)
        Return f
    End Function

    ''' <summary>Saves the record on screen: True when it was saved (back in consultation).</summary>
    Private Shared Function Save(f As FBASE001) As Boolean
        ' Dialogs is emptied first, so afterwards it holds only the messages of this save. Callers
        ' join it into their assert message or look for one refusal in it.
        TestSession.Dialogs.Clear()
        Click(f.btnGestionEnregistrer)
        ' The result comes from the mode alone: any mode other than consultation after the click
        ' counts as a refused save.
        Return fDescG(Main.Branche).Mode = E_Mode.MODE_CONSULTATION
    End Function

    ''' <summary>
    ''' Creates two records through the screen (fill sets its fields for a key), then one with the key sTaken: the
    ''' screen refuses it with message iMess (its first parameter sKind, its second the key) and the table is unchanged;
    ''' iRowsEach rows are made for each record.
    ''' </summary>
    Private Shared Sub CreatesTwoThenRefusesOne(Of T As FBASE001)(sScreen As String, fill As Action(Of T, String), sTable As String, sKey As String,
                                                                  iMess As Integer, Optional sKind As String = Nothing, Optional sTaken As String = "ZA",
                                                                  Optional iRowsEach As Integer = 1)
        TestSession.Start()
        ' One screen instance serves every record of the test. The first record starts in creation
        ' from OpenNew, and each later one needs Créer because a good save leaves consultation
        ' mode.
        Dim f = OpenNew(Of T)(sScreen)
        For Each sCode As String In {"ZA", "ZB"}
            If fDescG(Main.Branche).Mode <> E_Mode.MODE_CREATION Then Click(f.btnGestionCreer)
            fill(f, sCode)
            Assert.True(Save(f), String.Join("|", TestSession.Dialogs))
        Next
        ' Example: with iRowsEach 2, as for FOUTILS1, the two saved codes must give 4 rows whose
        ' key is ZA or ZB.
        Assert.Equal(2 * iRowsEach, db_SelectCount(0, $"{sTable} where {sKey} in ('ZA','ZB')"))
        ' The whole table is counted before the refused attempt. The check after Annuler then
        ' proves the refusal wrote no row anywhere, not just none under the taken key.
        Dim iCount As Integer = db_SelectCount(0, sTable)
        Click(f.btnGestionCreer)
        ' By default sTaken is ZA, the first code saved above, so this fill repeats a key already
        ' in the table.
        fill(f, sTaken)
        Assert.False(Save(f))
        ' With sKind the expected text is ErrApp(iMess, sKind, sTaken), for instance ErrApp(8012,
        ' "typologie", "ZA") for FNOMENC2. Without sKind it is ErrApp(iMess) alone.
        Assert.Contains(If(sKind Is Nothing, ErrApp(iMess), ErrApp(iMess, sKind, sTaken)), TestSession.Dialogs)
        ' Annuler drops the refused record from the screen, and the table count must then match
        ' the one taken before the attempt.
        Click(f.btnGestionAnnuler)
        Assert.Equal(iCount, db_SelectCount(0, sTable))
    End Sub

    <Fact>
    Public Sub LoginWithTheShippedDataEndsInTheExpiryMessage()
        TestSession.Start()
        ' The DSN is emptied, and the combo is filled by hand below, so the login window offers
        ' only the test database.
        InfoMG.DSN = ""
        Using f As New FCONNX01()
            f.Show()
            ' The single item carries the test database path as its value (ID) and a label as its
            ' shown text (LIBL), matching the DisplayMember and ValueMember set next.
            f.cboDSNList.DataSource = New ArrayList From {New clsComboValue(TestSession.DatabasePath, "AdMinGenNet")}
            f.cboDSNList.DisplayMember = "LIBL"
            f.cboDSNList.ValueMember = "ID"
            TestSession.TypeInto(f.txtUser, "admin")
            TestSession.TypeInto(f.txtPW, "petanque")
            ' The login with the shipped admin account must end on resource message ID554, with
            ' connection 0 left closed.
            Click(f.btnOK)
            Assert.Contains(AdMinGenNet.My.Resources.ID554, TestSession.Dialogs)
            Assert.False(db_Connected(0))
        End Using
    End Sub

    <Fact>
    Public Sub FACTEUR1_CreatesActorsAndRefusesATakenCode()
        ' The fill gives each actor a code, a name built from it, a first name and the same
        ' password in both boxes. A repeated code must bring message 8039.
        CreatesTwoThenRefusesOne(Of FACTEUR1)("FACTEUR1", Sub(f, c)
                                                                 f.txtCode.Text = c : f.txtNom.Text = "Nom " & c : f.txtPren.Text = "Jean"
                                                                 f.txtPW0.Text = "secret" : f.txtPW1.Text = "secret"
                                                             End Sub, "ACTEUR", "CODE", 8039)
    End Sub

    <Fact>
    Public Sub FPROFIL1_CreatesProfilesAndRefusesATakenCode()
        ' Profiles need a code, a label and a product. A taken code must bring message 8047.
        CreatesTwoThenRefusesOne(Of FPROFIL1)("FPROFIL1", Sub(f, c)
                                                                 f.txtCode.Text = c : f.txtLibl.Text = "Profil " & c : f.cboProdMG.SelectedIndex = 0
                                                             End Sub, "PROFIL", "CODE", 8047)
    End Sub

    <Fact>
    Public Sub FNOMENC2_CreatesTypologiesAndRefusesATakenCode()
        ' Typologies are keyed by TYPO. A taken one must bring ErrApp(8012, "typologie", "ZA").
        CreatesTwoThenRefusesOne(Of FNOMENC2)("FNOMENC2", Sub(f, c)
                                                                 f.txtCode.Text = c : f.txtLibl.Text = "Typologie " & c : f.cboProdMG.SelectedIndex = 0
                                                             End Sub, "TYPOLO", "TYPO", 8012, "typologie")
    End Sub

    <Fact>
    Public Sub FPARGEN1_CreatesParametersAndRefusesATakenCode()
        ' Parameters are keyed by PARAGENE and share message 8012 with typologies, with
        ' "paramètre" as their kind.
        CreatesTwoThenRefusesOne(Of FPARGEN1)("FPARGEN1", Sub(f, c)
                                                                 f.txtCode.Text = c : f.txtLibl.Text = "Paramètre " & c : f.cboProdMG.SelectedIndex = 0
                                                             End Sub, "PARGEN", "PARAGENE", 8012, "paramètre")
    End Sub

    <Fact>
    Public Sub FMESSA01_CreatesMessagesAndRefusesATakenNumber()
        CreatesTwoThenRefusesOne(Of FMESSA01)("FMESSA01", Sub(f, c)
                                                                 ' Messages are keyed by a number: ZA maps to 9901
                                                                 ' and ZB to 9902, so the taken attempt repeats 9901
                                                                 ' and must be refused with 8032. The row count finds
                                                                 ' the two saved messages by LIBL, where the typed
                                                                 ' text c is expected to land.
                                                                 f.txtMESS.Value = If(c = "ZA", 9901, 9902) : f.cboType.SelectedIndex = 0
                                                                 f.txtMess0.Text = c : f.txtMess1.Text = c : f.cboProdMG.SelectedIndex = 0
                                                             End Sub, "MESERR", "LIBL", 8032)
    End Sub

    <Fact>
    Public Sub FOUTILS1_CreatesToolsAndRefusesATakenCode()
        CreatesTwoThenRefusesOne(Of FOUTILS1)("FOUTILS1", Sub(f, c)
                                                                 ' With iRowsEach 2, each saved tool must leave two
                                                                 ' OUTILS rows under its CODEOUTI, so 4 rows for ZA
                                                                 ' and ZB.
                                                                 f.txtFene.Text = c : f.txtLibl.Text = "Outil " & c : f.cboProdMG.SelectedIndex = 0
                                                             End Sub, "OUTILS", "CODEOUTI", 8048, iRowsEach:=2)
    End Sub

    <Fact>
    Public Sub FLOCK010_DeletesTheCheckedLocksOnly()
        TestSession.Start()
        ' Three locks are inserted, one per table name, each owned by the current user and
        ' pointing at User.ID as the locked row.
        For Each sTable As String In {"ACTEUR", "PROFIL", "OUTILS"}
            db_Exec(0, $"insert into LOCKED(ID,ID_ACTR,TABL_A,ID_TABL_A,MODE) values ({db_NextID("LOCKED")},{User.ID},'{sTable}',{User.ID},1)")
        Next
        db_Commit(0)
        Dim f = Assert.IsType(Of FLOCK010)(TestSession.OpenScreen("FLOCK010"))
        Dim oSheet = f.sprdLock.ActiveSheet
        Assert.Equal(3, oSheet.RowCount)
        ' Nothing checked: nothing is asked and nothing deleted.
        TestSession.Dialogs.Clear()
        Click(f.btnSuppOccu)
        Assert.Empty(TestSession.Dialogs)
        ' The filter on TABL_A counts rows that name a table, such as the three inserted above.
        Assert.Equal(3, db_SelectCount(0, "LOCKED where TABL_A is not null"))
        ' Column 0 holds the check box. Rows 0 and 2 are checked and row 1 is left alone.
        oSheet.SetValue(0, 0, 1) : oSheet.SetValue(2, 0, 1)
        Click(f.btnSuppOccu)
        Assert.Contains(ErrApp(8034), TestSession.Dialogs)
        Assert.Equal(1, f.sprdLock.ActiveSheet.RowCount)
        ' Only PROFIL must remain. This holds when the grid lists the locks in insertion order, so
        ' rows 0 and 2 are ACTEUR and OUTILS.
        Assert.Equal("PROFIL", db_Select(0, "select TABL_A from LOCKED where TABL_A is not null"))
    End Sub

    <Fact>
    Public Sub FXDA0002_ListsTheRunsAndTheLogOfTheFirst()
        TestSession.Start()
        For Each sRun As String In {"1", "2"}
            ' Each pass sets a fresh XDALOG ID as the current execution before logging two lines.
            ' The screen must then list two runs in sprdExec and the two lines of the first run in
            ' sprdLog.
            InfoMG.XDA.ID_Execution = db_NextID("XDALOG")
            XDA_Log("", "", 0, "Début " & sRun, "")
            XDA_Log("", "", 900, "Fin " & sRun, "OK")
        Next
        db_Commit(0)
        Dim f = Assert.IsType(Of FXDA0002)(TestSession.OpenScreen("FXDA0002"))
        Assert.Equal(2, f.sprdExec.ActiveSheet.RowCount)
        Assert.Equal(2, f.sprdLog.ActiveSheet.RowCount)
    End Sub

    <Fact>
    Public Sub FGENES04_ExecutesAScriptAndStopsOnAFaultyStatement()
        TestSession.Start()
        ' The code dispatched is FGENES06, yet the screen that opens must be an FGENES04.
        Dim f = Assert.IsType(Of FGENES04)(TestSession.OpenScreen("FGENES06"))
        f.txtRequ.Text = $"insert into TYPOLO(ID,TYPO,LIBL) values ({db_NextID("TYPOLO")},'ZA','A');" & vbCrLf &
                         $"insert into TYPOLO(ID,TYPO,LIBL) values ({db_NextID("TYPOLO")},'ZB','B');" & vbCrLf & "commit;"
        Click(f.btnExecScript)
        ' The table is read only after btnExecScript is enabled again, which the test takes as the
        ' end of the run.
        WaitFor(Function() f.btnExecScript.Enabled)
        Assert.Equal(2, db_SelectCount(0, "TYPOLO where TYPO in ('ZA','ZB')"))
        ' The first statement names a table that does not exist, and the ZC insert comes after it.
        f.txtRequ.Text = "insert into NOTABLE(ID) values ('1');" & vbCrLf & $"insert into TYPOLO(ID,TYPO,LIBL) values ({db_NextID("TYPOLO")},'ZC','C');" & vbCrLf & "commit;"
        Click(f.btnExecScript)
        WaitFor(Function() f.btnExecScript.Enabled)
        ' A message must be recorded, and ZC must be absent. Either the run stopped before the
        ' second insert or its work was not kept.
        Assert.NotEmpty(TestSession.Dialogs)
        Assert.Equal(0, db_SelectCount(0, "TYPOLO where TYPO='ZC'"))
    End Sub

    <Fact>
    Public Sub FTRAD003_SavesTheGermanLabelsTypedInTheList()
        TestSession.Start()
        Dim f = Assert.IsType(Of FTRAD003)(TestSession.OpenScreen("FTRAD003"))
        Dim oSheet = f.sprdOnglet0.ActiveSheet
        ' The grid must hold every TRALBL row, with the French label in column 0 and the German
        ' one in column 1.
        Assert.Equal(db_SelectCount(0, "TRALBL"), oSheet.RowCount)
        ' The same button first switches the tab to modification and, clicked again, saves the
        ' grid. The French labels of rows 0 and 1 are kept as keys to find those rows in the table
        ' afterwards.
        Click(f.btnOngletModifier0)
        Dim sFran() As String = {oSheet.GetText(0, 0), oSheet.GetText(1, 0)}
        oSheet.SetText(0, 1, "Eins") : oSheet.SetText(1, 1, "Zwei")
        Click(f.btnOngletModifier0)
        Assert.Equal("Eins", db_Select(0, "select LIBLDEUT from TRALBL where LIBLFRAN=" & db_Format(sFran(0))))
        Assert.Equal("Zwei", db_Select(0, "select LIBLDEUT from TRALBL where LIBLFRAN=" & db_Format(sFran(1))))
    End Sub

    <Fact>
    Public Sub FTRAD002_SavesTheWindowsTranslationsAndRefusesAnEmptyControlName()
        TestSession.Start()
        For Each sCtrl As String In {"lbl_Code", "lbl_Nom"}
            db_Exec(0, $"insert into TRAFEN(ID,NOM_FENE,NOM_CTRL,LIBLFRAN) values ({db_NextID("TRAFEN")},'FACTEUR1','{sCtrl}','{sCtrl}')")
        Next
        db_Commit(0)
        Dim f = Assert.IsType(Of FTRAD002)(TestSession.OpenScreen("FTRAD002"))
        Dim oSheet = f.sprdOnglet0.ActiveSheet
        Assert.Equal(2, oSheet.RowCount)
        Click(f.btnOngletModifier0)
        ' Column 3 takes the German text and column 1 the control name. Emptying row 1's name must
        ' make the whole save fail, so row 0's German text is not written either.
        oSheet.SetText(0, 3, "Code") : oSheet.SetText(1, 3, "Name") : oSheet.SetText(1, 1, "")
        TestSession.Dialogs.Clear()
        Click(f.btnOngletModifier0)
        Assert.NotEmpty(TestSession.Dialogs)
        Assert.Equal(0, db_SelectCount(0, "TRAFEN where LIBLDEUT is not null"))
        ' With the name restored, the same edits must save on the next click.
        oSheet.SetText(1, 1, "lbl_Nom")
        Click(f.btnOngletModifier0)
        Assert.Equal("Code", db_Select(0, "select LIBLDEUT from TRAFEN where NOM_CTRL='lbl_Code'"))
        Assert.Equal("Name", db_Select(0, "select LIBLDEUT from TRAFEN where NOM_CTRL='lbl_Nom'"))
    End Sub

    <Fact>
    Public Sub FGENES05_GeneratesTheScriptOfTheChosenRows()
        TestSession.Start()
        For Each sCode As String In {"ZA", "ZB", "YC"}
            db_Exec(0, $"insert into PROFIL(ID,CODE,LIBL,PROD_MG) values ({db_NextID("PROFIL")},'{sCode}','Profil {sCode}','ADMINGEN')")
        Next
        db_Commit(0)
        Dim f = Assert.IsType(Of FGENES05)(TestSession.OpenScreen("FGENES05"))
        ' The first item whose shown text starts with "PROFIL " is picked. The trailing space
        ' skips any table whose name merely begins with PROFIL.
        f.cboTabl.SelectedIndex = Enumerable.Range(0, f.cboTabl.Items.Count).First(Function(i) f.cboTabl.GetItemText(f.cboTabl.Items(i)).StartsWith("PROFIL "))
        f.sciWhere.Text = "CODE like 'Z%'"
        Click(f.btnExecRequ)
        ' Only ZA and ZB match the filter; YC is left out of the grid.
        Assert.Equal(2, f.sprdOnglet0.ActiveSheet.RowCount)
        ' With optActionSQL1 checked, the script must hold a delete from PROFIL and the values of
        ' the two listed rows only.
        f.optActionSQL1.Checked = True
        Click(f.btnCreeScri)
        Assert.Contains("delete from PROFIL", f.sciScript.Text)
        Assert.Contains("'Profil ZA'", f.sciScript.Text)
        Assert.Contains("'Profil ZB'", f.sciScript.Text)
        Assert.DoesNotContain("'Profil YC'", f.sciScript.Text)
        ' A restriction naming no column of the table is refused with the database's message.
        f.sciWhere.Text = "NOCOLUMN='Z'"
        TestSession.Dialogs.Clear()
        Click(f.btnExecRequ)
        ' The recorded error must name the unknown column.
        Assert.Contains(TestSession.Dialogs, Function(d) d.Contains("NOCOLUMN"))
    End Sub

    <Fact>
    Public Sub FTABLE01_EditsTheRowsOfTheChosenTable()
        TestSession.Start()
        For Each sCode As String In {"ZA", "ZB"}
            db_Exec(0, $"insert into ACTEUR(ID,CODE,NOM,PREN,PROD_MG) values ({db_NextID("ACTEUR")},'{sCode}','Nom {sCode}','Jean','ADMINGEN')")
        Next
        db_Commit(0)
        ' The search window selects the first table, ACTEUR.
        Dim f = Assert.IsType(Of FTABLE01)(TestSession.OpenScreen("FTABLE01"))
        ' Three rows are expected: the seed's ADMIN actor plus the two inserted.
        Dim oSheet = f.sprdOnglet0.ActiveSheet
        Assert.Equal(3, oSheet.RowCount)
        ' Columns are located by header text, so the test does not depend on their order in the
        ' grid.
        Dim iNom As Integer = Enumerable.Range(0, oSheet.ColumnCount).First(Function(c) oSheet.ColumnHeader.Cells(0, c).Text = "NOM")
        Dim iCode As Integer = Enumerable.Range(0, oSheet.ColumnCount).First(Function(c) oSheet.ColumnHeader.Cells(0, c).Text = "CODE")
        Click(f.btnOngletModifier0)
        For r As Integer = 0 To oSheet.RowCount - 1
            If oSheet.GetText(r, iCode).StartsWith("Z") Then oSheet.SetText(r, iNom, "Neu " & oSheet.GetText(r, iCode))
        Next
        Click(f.btnOngletModifier0)
        Assert.Equal(2, db_SelectCount(0, "ACTEUR where NOM like 'Neu Z%'"))
        ' The seed actor's code does not start with Z, so its name must be unchanged.
        Assert.Equal("Administrateur", db_Select(0, "select NOM from ACTEUR where CODE='ADMIN'"))
    End Sub

    <Fact>
    Public Sub FNOMENC1_AddsCodesToATypologyAndRefusesATakenOne()
        TestSession.Start()
        Dim fTypo = Assert.IsType(Of FNOMENC2)(TestSession.OpenScreen("FNOMENC2"))
        ' The typology is whichever one the search window selected, and its code scopes every
        ' NOMENC count below.
        Dim sTypo As String = fTypo.txtCode.Text
        ' The codes' tab, as when the user selects it.
        Assert.True(W_OngletCharger(Main.Branche, 0))
        Dim iCount As Integer = db_SelectCount(0, $"NOMENC where TYPO='{sTypo}'")
        ' ZA comes twice: its second pass must be refused, so two codes are added in all.
        For Each sCode As String In {"ZA", "ZB", "ZA"}
            Click(fTypo.btnOngletAjouter0)
            ' After Ajouter, the current branch's form must be an FNOMENC1 in creation mode.
            ' Fermer then closes it before the next pass.
            Dim f = Assert.IsType(Of FNOMENC1)(fDescG(Main.Branche).Frm)
            Assert.True(E_Mode.MODE_CREATION = fDescG(Main.Branche).Mode, String.Join("|", TestSession.Dialogs))
            f.txtCode.Text = sCode : f.txtLibl.Text = "Code " & sCode : f.txtLiblDEUT.Text = "Kode " & sCode
            ' The expectation is read from the table before saving: a code not yet under this
            ' typology must save, and one already there must be refused with ErrApp(8012,
            ' "nomenclature", code).
            If db_SelectCount(0, $"NOMENC where TYPO='{sTypo}' and NOME='{sCode}'") = 0 Then
                Assert.True(Save(f), String.Join("|", TestSession.Dialogs))
            Else
                Assert.False(Save(f))
                Assert.Contains(ErrApp(8012, "nomenclature", sCode), TestSession.Dialogs)
                Click(f.btnGestionAnnuler)
            End If
            Click(f.btnGestionFermer)
        Next
        Assert.Equal(iCount + 2, db_SelectCount(0, $"NOMENC where TYPO='{sTypo}'"))
    End Sub

    <Fact>
    Public Sub FGENES02_SavesAScriptsStepsAndRefusesAStepBeforeTableA()
        TestSession.Start()
        Dim f = OpenNew(Of FGENES02)("FGENES02")
        f.txtLibl.Text = "Copie des profils" : f.txtLiblDEUT.Text = "Profile kopieren" : f.cboProdMG.SelectedIndex = 0
        Assert.True(Save(f), String.Join("|", TestSession.Dialogs))
        ' The saved script's first tab is loaded as if the user had selected it, so its grid can
        ' be edited.
        Assert.True(W_OngletCharger(Main.Branche, 0))
        Click(f.btnOngletModifier0)
        Dim oSheet = f.sprdOnglet0.ActiveSheet
        Dim r As Integer = -1
        For Each sTable As String In {"PROFIL", "ACTPRO"}
            r += 1
            ' A row is added through the grid's key handler, as an Insert press, only when the
            ' sheet has no row at index r yet.
            If oSheet.RowCount <= r Then W_SS_KeyDown(Main.Branche, 0, Keys.Insert, Keys.None)
            oSheet.SetText(r, 3, sTable) : oSheet.SetText(r, 4, "Etape " & sTable) : oSheet.SetValue(r, 5, "V") : oSheet.SetText(r, 6, "ID")
            oSheet.SetValue(r, 8, "M") : oSheet.SetValue(r, 9, "O") : oSheet.SetText(r, 11, "*")
        Next
        ' Table A must come first, one space deep: the steps are refused.
        TestSession.Dialogs.Clear()
        Click(f.btnOngletModifier0)
        ' With no leading space, PROFIL is named in message 8149 and no COUREC row is written.
        Assert.Contains(ErrApp(8149, "PROFIL"), TestSession.Dialogs)
        Assert.Equal(0, db_SelectCount(0, "COUREC"))
        ' The leading spaces give the depth: PROFIL one space deep, ACTPRO two. The save must then
        ' write both steps, 2 COUREC rows.
        oSheet.SetText(0, 3, " PROFIL") : oSheet.SetText(1, 3, "  ACTPRO")
        TestSession.Dialogs.Clear()
        Click(f.btnOngletModifier0)
        Assert.True(2 = db_SelectCount(0, "COUREC"), String.Join("|", TestSession.Dialogs))
    End Sub

    <Fact>
    Public Sub FEDIT001_CreatesSpreadEditionsAndRefusesAContextJokerWithoutContext()
        TestSession.Start()
        ' What an earlier run saved in the program's Editions folder goes first: a new edition may not take a taken file.
        For Each sCode As String In {"ZA", "ZB"}
            ' For example, ZA's file is ZA.SP7 in InfoMG.CheminEditions.
            IO.File.Delete(IO.Path.Combine(InfoMG.CheminEditions, sCode & ".SP7"))
        Next
        Dim f = OpenNew(Of FEDIT001)("FEDIT001")
        For Each sCode As String In {"ZA", "ZB", "ZC"}
            If fDescG(Main.Branche).Mode <> E_Mode.MODE_CREATION Then Click(f.btnGestionCreer)
            f.txtLibl.Text = "Edition " & sCode : f.txtLiblDEUT.Text = "Bericht " & sCode : f.txtFich.Text = sCode
            f.chkContext.Checked = False : f.cboProdMG.SelectedIndex = 0
            ' Only ZC's query uses %ID% while Context is unchecked, and it must be refused with
            ' 8036. ZA and ZB must save and write their .SP7 files.
            f.txtRequ.Text = If(sCode = "ZC", "select NOM from ACTEUR where ID=%ID%", "select NOM from ACTEUR")
            If sCode = "ZC" Then
                Assert.False(Save(f))
                Assert.Contains(ErrApp(8036), TestSession.Dialogs)
                Click(f.btnGestionAnnuler)
            Else
                Assert.True(Save(f), String.Join("|", TestSession.Dialogs))
                Assert.True(IO.File.Exists(IO.Path.Combine(InfoMG.CheminEditions, sCode & ".SP7")))
            End If
        Next
        ' ZA and ZB are in COURRI; the refused ZC is not.
        Assert.Equal(2, db_SelectCount(0, "COURRI where FICH like 'Z%'"))
    End Sub

    <Fact>
    Public Sub FXDA0001_DuplicatesAListAndRefusesAnEmptyLabel()
        TestSession.Start()
        Dim sCour As String = db_NextID("COURRI"), sXDA As String = db_NextID("XDA")
        db_Exec(0, $"insert into COURRI(ID,LIBL,LIBLDEUT,TYPE,FICH,PROD_MG) values ({sCour},'Edition','Bericht','S','E1','ADMINGEN')")
        db_Exec(0, $"insert into XDA(ID,LIBL,LIBLDEUT,ID_COUR,TYPE,DATEDEBU,CODEBASE,FREQ,FICH,FICHTYPE,TIMESTMP,TIMESTMPCOPY,TIMESTMPFTP,ZIP_MAIL,ZIP_COPY,ZIP_FTP,FICHRESUID,MAIL,CRC,FTP,COPY,PROD_MG) " &
                   $"values ({sXDA},'Liste A','Liste A','{db_FormatID(sCour).Trim("'"c)}','S','2026-01-01 00:00:00','PRD',0,'L1','P','O','O','O','D','D','D','1','N','N','N','N','ADMINGEN')")
        db_Commit(0)
        Dim f = Assert.IsType(Of FXDA0001)(TestSession.OpenScreen("FXDA0001"))
        Assert.Equal("Liste A", f.txtLibl.Text)
        ' Duplicating asks for confirmation, then copies the list, renamed and pushed to the maximal date.
        TestSession.Dialogs.Clear()
        ' Message 6502 must be shown for confirmation. The copy must be named DUPLICATA:Liste A
        ' and have one XDAEXE row, while the list inserted above has none.
        Click(f.btnGestionDupliquer)
        Assert.Contains(ErrApp(6502), TestSession.Dialogs)
        ' The pattern '%Liste A' matches both the original and its prefixed copy.
        Assert.Equal(2, db_SelectCount(0, "XDA where LIBL like '%Liste A'"))
        Assert.Equal(1, db_SelectCount(0, "XDA X,XDAEXE E where E.ID_XDA=X.ID and X.LIBL='DUPLICATA:Liste A'"))
        Click(f.btnGestionModifier)
        ' An empty label must be refused, and after Annuler no XDA row may have an empty or null
        ' label.
        f.txtLibl.Text = ""
        Assert.False(Save(f))
        Assert.NotEmpty(TestSession.Dialogs)
        Click(f.btnGestionAnnuler)
        Assert.Equal(0, db_SelectCount(0, "XDA where LIBL is null or LIBL=''"))
    End Sub

    <Fact>
    Public Sub FXDA0001_ANewListReachesTheGridOfATabHiddenInCreation()
        TestSession.Start()
        Dim f = OpenNew(Of FXDA0001)("FXDA0001")
        ' The grid is asked for while the new list is still in creation. Checked after Annuler, it
        ' must be the form's own sprdOnglet2.
        Dim oGrid = GetSprdOnglet(Main.Branche, 2)
        Click(f.btnGestionAnnuler)
        Assert.Same(f.sprdOnglet2, oGrid)
    End Sub

    <Fact>
    Public Sub FTRAD001_ExtractsAWindowsTextsAndSavesThem()
        TestSession.Start()
        ' The folder name carries the process ID, so separate test runs on one machine do not
        ' share files.
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "AdMinGenNet.Tests.Trad." & Process.GetCurrentProcess().Id)
        IO.Directory.CreateDirectory(sDir)
        IO.File.WriteAllText(IO.Path.Combine(sDir, "FTEST01.vb"), "Public Class FTEST01" & vbCrLf & "End Class" & vbCrLf)
        ' The Designer file sets texts on two controls and on the form itself: three texts, the
        ' three rows expected after extraction.
        IO.File.WriteAllLines(IO.Path.Combine(sDir, "FTEST01.Designer.vb"), {
            "Partial Class FTEST01", "    Private Sub InitializeComponent()",
            "        Me.lblNom = New System.Windows.Forms.Label()", "        Me.btnOk = New System.Windows.Forms.Button()", "        Me.SuspendLayout()",
            "        'lblNom", "        Me.lblNom.Text = ""Nom""", "        'btnOk", "        Me.btnOk.Text = ""Valider""",
            "        'FTEST01", "        Me.Text = ""Fenêtre de test""", "    End Sub", "End Class"})
        IO.File.WriteAllText(IO.Path.Combine(sDir, "FTEST02.vb"), "Public Class FTEST02" & vbCrLf & "End Class" & vbCrLf)
        Dim f = Assert.IsType(Of FTRAD001)(TestSession.OpenScreen("FTRAD001"))
        ' The drop handler is not public, so it is called through reflection with a DragEventArgs
        ' carrying one path as a FileDrop.
        Dim oDrop = GetType(FTRAD001).GetMethod("txtWinFormPath_DragDrop", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim Drop = Sub(sFile As String) oDrop.Invoke(f, {f.txtWinFormPath, New DragEventArgs(New DataObject(DataFormats.FileDrop, {IO.Path.Combine(sDir, sFile)}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
        ' A window without its Designer file has no controls to extract.
        Drop("FTEST02.vb")
        ' FTEST02 has no Designer file beside it, so extraction must stay disabled.
        Assert.False(f.btnExtrTrafen.Enabled)
        Drop("FTEST01.vb")
        Click(f.btnExtrTrafen)
        Dim oSheet = f.sprdOnglet0.ActiveSheet
        Assert.Equal(3, oSheet.RowCount)
        For r As Integer = 0 To oSheet.RowCount - 1
            ' Every extracted row is checked, so all three are saved.
            oSheet.Cells(r, 0).Value = True
        Next
        Click(f.btnSaveTrafen)
        Assert.Equal(3, db_SelectCount(0, "TRAFEN where NOM_FENE='FTEST01'"))
        Assert.Equal("Valider", db_Select(0, "select LIBLFRAN from TRAFEN where NOM_FENE='FTEST01' and NOM_CTRL='btnOk'"))
    End Sub

    <Fact>
    Public Sub FGENES05_WritesAnInsertScriptAfterOneWhoseFilterMatchesNothing()
        TestSession.Start()
        Dim f = Assert.IsType(Of FGENES05)(TestSession.OpenScreen("FGENES05"))
        ' FindString gives the index of the first item starting with TYPOLO.
        f.cboTabl.SelectedIndex = f.cboTabl.FindString("TYPOLO")
        f.optActionSQL1.Checked = True
        ' The first filter matches no row: its script holds the header only.
        For Each sWhere As String In {"1=0", ""}
            f.sciWhere.Text = sWhere
            Click(f.btnCreeScri)
        Next
        Assert.Contains("insert into TYPOLO", f.sciScript.Text)
    End Sub

End Class
