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
        ' The reopened template takes typing: a word, and a formula that shows its result.
        For Each t In {(0, "Commentaire"), (1, "=1+2")}
            f.sprdOnglet1.ActiveSheet.SetActiveCell(0, t.Item1)
            f.sprdOnglet1.Focus()
            TestSession.TypeInto(f.sprdOnglet1, t.Item2.Substring(0, 1))
            TestSession.TypeInto(f.sprdOnglet1.Controls.OfType(Of TextBox).Single(), t.Item2.Substring(1))
            f.sprdOnglet1.EditMode = False
        Next
        Assert.Equal("3", f.sprdOnglet1.ActiveSheet.GetText(0, 1))
        TestSession.Dialogs.Clear()
        Click(f.btnGestionEnregistrer)
        Assert.Empty(TestSession.Dialogs)
        Assert.Equal(E_Mode.MODE_CONSULTATION, fDescG(Main.Branche).Mode)
        Assert.Equal("select NOM,PREN from ACTEUR where ID=%ID%", db_Select(0, "select REQU2 from COURRI where FICH='ACTLIST'"))
        Dim oSaved As New FarPoint.Win.Spread.SheetView
        oSaved.Open(File.OpenRead(sFile))
        Assert.Equal("Commentaire", oSaved.GetText(0, 0))
        Assert.Equal("1+2", oSaved.Cells(0, 1).Formula)
    End Sub

End Class
