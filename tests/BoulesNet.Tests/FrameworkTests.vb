Imports System.IO
Imports System.Reflection
Imports BoulesNet

''' <summary>
''' The MiniGene framework's jobs, each reached as the main window reaches it (menus and tool bars of
''' clsMainHeader, FMAIN001.Action, mdlFenetres), on the seed database.
''' </summary>
Public Class FrameworkTests

    ''' <summary>A button's Click as the user raises it, also on a window that is not shown.</summary>
    Private Shared Sub Click(oButton As Button)
        GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oButton, {EventArgs.Empty})
    End Sub

    Private Shared Sub ClickMenu(sKey As String)
        cMenuHeader.MnuMG_MnuFindSubMenu(0, sKey).PerformClick()
    End Sub

    Private Shared Function OpenBranch(sCode As String) As Integer
        Assert.NotNull(TestSession.OpenScreen(sCode))
        Return Main.Branche
    End Function

    Private Shared Sub WaitFor(bDone As Func(Of Boolean))
        Dim dEnd As Date = Now.AddSeconds(30)
        Do Until bDone() OrElse Now > dEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(bDone())
    End Sub

    <Fact>
    Public Sub MainMenusAndToolBarAreBuiltFromTheSeed()
        TestSession.Start()
        Dim oBar As MenuStrip = cMenuHeader(0)
        Assert.True(oBar.Items.ContainsKey("kCommandes"))
        Assert.True(oBar.Items.ContainsKey("kWindows"))
        ' Menus of the seed (MENUMG) stand between Commandes and Fenêtres, with their tools.
        Assert.True(oBar.Items.Count > 2)
        Assert.NotNull(cMenuHeader.MnuMG_MnuFindSubMenu(0, "FBOULE01"))
        Assert.NotNull(cMenuHeader.MnuMG_MnuFindSubMenu(0, "kEditionB"))
        Assert.True(cMenuHeader.GetToolBar(0).Items.ContainsKey("kVerrouiller"))
        ' A branch's bar is a copy whose items still answer their clicks.
        Dim b As Integer = OpenBranch("FEDIT005")
        Assert.NotNull(cMenuHeader.MnuMG_MnuFindSubMenu(b, "FBOULE01"))
        cMenuHeader.MnuMG_MnuFindSubMenu(b, "kVerrouiller").PerformClick()
        Assert.True(gbVerr)
        Locker(False)
    End Sub

    <Fact>
    Public Sub LoginWithTheShippedDataEndsInTheExpiryMessage()
        TestSession.Start()
        Using f As New FCONNX01()
            f.Show()
            f.cboDSNList.DataSource = New ArrayList From {New clsComboValue(TestSession.DatabasePath, "BoulesNet")}
            f.cboDSNList.DisplayMember = "LIBL"
            f.cboDSNList.ValueMember = "ID"
            f.txtUser.Text = User.Code
            f.txtPW.Text = "X"
            Click(f.btnOK)
            Assert.Contains(BoulesNet.My.Resources.ID554, TestSession.Dialogs)
            Assert.False(db_Connected(0))
        End Using
    End Sub

    <Fact>
    Public Sub ChangePasswordStoresTheNewKey()
        TestSession.Start()
        Using f As New FPASSW01(0)
            f.Show()
            f.txtPW0.Text = "NOUVEAU"
            f.txtPW1.Text = "NOUVEAU"
            Click(f.btnPW)
        End Using
        Dim sExpected As Integer = CRC(cd2PW(User.Code, New TextBox With {.Text = "NOUVEAU"}))
        Assert.Equal(sExpected.ToString(), db_Select(0, "select CRC from ACTEUR where ID=" & User.ID))
    End Sub

    <Fact>
    Public Sub ConnectionConfigurationIsWrittenToTheRegistry()
        TestSession.Start()
        TestSession.DialogHandler = Sub(f)
                                        Dim c = DirectCast(f, FCONNX02)
                                        c.txtReg.Text = "[Recherche]" & vbCrLf & "NbreOccuRech=2500" & vbCrLf
                                        Click(c.btnSave)
                                        f.Close()
                                    End Sub
        Using f As New FCONNX01()
            PopupM = New Dictionary(Of Integer, T_PopupMenu) From {{0, New T_PopupMenu(0, "", "config")}}
            f.PopupMResult()
        End Using
        Assert.Equal("2500", W_RegGetValue(InfoMG.CleRegistre, "Recherche", "NbreOccuRech"))
    End Sub

    <Fact>
    Public Sub LanguagesMenuRebuildsTheMenusInTheChosenLanguage()
        TestSession.Start()
        Dim sFirst As String = InfoMG.LangueActu
        Dim oOther As ToolStripMenuItem = cMenuHeader.MnuMG_MnuFindSubMenu(0, "kLangues").DropDownItems.OfType(Of ToolStripMenuItem).First(Function(m) Not m.Checked)
        Dim oBar As MenuStrip = cMenuHeader(0)
        oOther.PerformClick()
        Assert.Equal(oOther.Name.Substring(5), InfoMG.LangueActu)
        Assert.NotSame(oBar, cMenuHeader(0))
        Assert.True(cMenuHeader.MnuMG_MnuFindSubMenu(0, oOther.Name).Checked)
        Assert.Equal(InfoMG.LangueActu, W_RegGetValue(InfoMG.CleRegistre, "Langues", "Langue"))
        cMenuHeader.MnuMG_MnuFindSubMenu(0, "kLang" & sFirst).PerformClick()
        Assert.Equal(sFirst, InfoMG.LangueActu)
    End Sub

    <Fact>
    Public Sub LockHidesTheWindowsUntilTheUserUnlocks()
        TestSession.Start()
        Dim b As Integer = OpenBranch("FEDIT005")
        ClickMenu("kVerrouiller")
        Assert.True(gbVerr)
        Assert.False(fDescG(b).Frm.Visible)
        User.CRC = CRC(cd2PW(User.Code, New TextBox With {.Text = "SECRET"}))
        Main.txtUser.Text = User.Code
        Main.txtPW.Text = "FAUX"
        Click(Main.btnUnlock)
        Assert.True(gbVerr)
        Main.txtUser.Text = User.Code
        Main.txtPW.Text = "SECRET"
        Click(Main.btnUnlock)
        Assert.False(gbVerr)
        Assert.True(fDescG(b).Frm.Visible)
    End Sub

    <Fact>
    Public Sub CloseAllClosesEveryBranch()
        TestSession.Start()
        Dim b1 As Integer = OpenBranch("FEDIT005")
        Dim b2 As Integer = OpenBranch("FGENES06")
        Main.Action(E_Action.MAIN_FERMERTOUT)
        Assert.False(fDescGOpenTree(b1))
        Assert.False(fDescGOpenTree(b2))
        Assert.False(fDescGOpenTree)
    End Sub

    <Fact>
    Public Sub CloseAllButThisBranchKeepsTheActiveOne()
        TestSession.Start()
        Dim b1 As Integer = OpenBranch("FEDIT005")
        Dim b2 As Integer = OpenBranch("FGENES06")
        ClickMenu("kFermerToutSauf")
        Assert.False(fDescGOpenTree(b1))
        Assert.True(fDescGOpenTree(b2))
    End Sub

    <Fact>
    Public Sub CloseBranchClosesOnlyTheActiveOne()
        TestSession.Start()
        Dim b1 As Integer = OpenBranch("FEDIT005")
        Dim b2 As Integer = OpenBranch("FGENES06")
        ClickMenu("kFermerBranche")
        Assert.True(fDescGOpenTree(b1))
        Assert.False(fDescGOpenTree(b2))
    End Sub

    <Fact>
    Public Sub EditionsKeyOpensTheEditionsWindow()
        TestSession.Start()
        Main.Action(E_Action.MAIN_BRANCHE, 0)
        ClickMenu("kEditionB")
        Assert.IsType(Of FEDIT005)(fDescG(Main.Branche).Frm)
    End Sub

    <Fact>
    Public Sub ExcelExportOfTheCurrentSheetAsksForTheFile()
        TestSession.Start()
        OpenBranch("FGENES06")
        Main.Action(E_Action.MAIN_EXPORTEXCEL)
        Assert.Contains(Trad("Exporter le Spread sous Excel"), TestSession.Dialogs)
    End Sub

    <Fact>
    Public Sub ScriptsMenuExecutesALegitimateScript()
        TestSession.Start()
        ClickMenu("FGENES04")
        Dim f = Assert.IsType(Of FGENES04)(fDescG(Main.Branche).Frm)
        Dim sScript As String = Path.Combine(Path.GetTempPath(), "BoulesNet.Tests.script.sql")
        File.WriteAllText(sScript, $"update ACTEUR set BOUTCOUL='3' where ID={User.ID};" & vbCrLf & "commit;" & vbCrLf)
        File.WriteAllText(sScript & ".crc", cd(ChecksumSHA256(sScript).ToString()))
        GetType(FGENES04).GetMethod("ChargFich", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {New String() {sScript}})
        Click(f.btnExecScript)
        WaitFor(Function() f.btnExecScript.Enabled)
        Assert.Equal("3", db_Select(0, "select BOUTCOUL from ACTEUR where ID=" & User.ID))
    End Sub

    <Fact>
    Public Sub CopyScriptOpensAboveTheScreen()
        TestSession.Start()
        Dim b As Integer = OpenBranch("FEDIT005")
        W_IntercepteTouche(b, New KeyEventArgs(Keys.F5 Or Keys.Control))
        Assert.IsType(Of FGENES03)(fDescG(b).Frm)
        Assert.Equal(2, fDescGNiveau(b))
    End Sub

    <Fact>
    Public Sub ErrorWindowShowsTheMessage()
        TestSession.Start()
        ErrBox("Message de test", E_IconErreur.ICON_INFORMATION)
        Assert.Contains(TestSession.Dialogs, Function(s) s.Contains("Message de test"))
    End Sub

    <Fact>
    Public Sub AboutWindowOpensFromTheMenu()
        TestSession.Start()
        Dim bSeen As Boolean
        TestSession.DialogHandler = Sub(f)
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
        Dim b As Integer = OpenBranch("FEDIT005")
        W_IntercepteTouche(b, New KeyEventArgs(Keys.F12 Or Keys.Control))
        Assert.True(bSeen)
    End Sub

End Class
