Imports System.IO
Imports System.Reflection
Imports AdMinGenNet

''' <summary>FEDIT001, the editions' editor, opened from the main window through the program's dispatch.</summary>
Public Class EditorTests

    <Fact>
    Public Sub FEDIT001_SavesAContextualEditionThenReloadsAndModifiesItsQuery()
        TestSession.Start()
        Dim sFile As String = Path.Combine(InfoMG.ExeDir, "Editions", "ACTLIST.SP7")
        ' What an earlier run saved beside the program goes first: a new edition may not take a taken file.
        File.Delete(sFile)
        ' No edition yet: the search window finds none and asks for a new one.
        Dim f = Assert.IsType(Of FEDIT001)(TestSession.OpenScreen("FEDIT001"))
        Assert.Equal(E_Mode.MODE_CREATION, fDescG(Main.Branche).Mode)
        f.txtLibl.Text = "Liste des acteurs" : f.txtLiblDEUT.Text = "Akteure" : f.txtFich.Text = "ACTLIST"
        f.chkContext.Checked = True : f.cboProdMG.SelectedIndex = 0
        f.txtRequ.Text = "select NOM from ACTEUR where ID=%ID%"
        TestSession.Dialogs.Clear()
        Click(f.btnGestionEnregistrer)
        Assert.Empty(TestSession.Dialogs)
        Assert.Equal(E_Mode.MODE_CONSULTATION, fDescG(Main.Branche).Mode)
        Assert.True(File.Exists(sFile))
        Click(f.btnGestionFermer)
        ' Opened again, the search window selects the saved edition.
        f = Assert.IsType(Of FEDIT001)(TestSession.OpenScreen("FEDIT001"))
        Assert.Equal("ACTLIST", f.txtFich.Text)
        Assert.Equal("select NOM from ACTEUR where ID=%ID%", f.txtRequ.Text)
        Click(f.btnGestionModifier)
        f.txtRequ.Text = "select NOM,PREN from ACTEUR where ID=%ID%"
        TestSession.Dialogs.Clear()
        Click(f.btnGestionEnregistrer)
        Assert.Empty(TestSession.Dialogs)
        Assert.Equal(E_Mode.MODE_CONSULTATION, fDescG(Main.Branche).Mode)
        Assert.Equal("select NOM,PREN from ACTEUR where ID=%ID%", db_Select(0, "select REQU2 from COURRI where FICH='ACTLIST'"))
    End Sub

End Class
