Imports System.Reflection
Imports BoulesNet

''' <summary>What a screen's grid shows and where its keys go, as the user meets them.</summary>
Public Class GridViewTests

    ''' <summary>
    ''' Calls a protected FpSpread handler by name through reflection, as user input would. A name
    ''' not found gives Nothing, and Invoke then throws.
    ''' </summary>
    Private Shared Sub Raise(oSpread As FarPoint.Win.Spread.FpSpread, sMethod As String, oArgs As EventArgs)
        GetType(FarPoint.Win.Spread.FpSpread).GetMethod(sMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oSpread, {oArgs})
    End Sub

    <Fact>
    Public Sub FBOULE01_BackFromANewTeam_TheEquipesGridShowsItsFirstTeamAtTheTop()
        TestSession.Start()
        Dim sClub As String = NewClub(), sConc As String = db_NextID()
        ' The cross join of NOMENC picks one ID per nomenclature by its NOME, so a single row is
        ' inserted when each filter matches one entry.
        db_Exec(0, $"insert into CONCOU(ID,DATECONC,LIBL,ID_CLUB,BASE,MITI,TIRAAUTO,SCOR13,QUALBASE,ID_TYPE,ID_GENR,ID_CATE,ID_CLAS,ID_NATU,RECUPERDPOUL,TOURFINAPOUL,ELIMTOURCADR,VALI,TERM,GESTTEMP)
                     select {sConc},{db_Format(gdDateSyst)},'Test',{sClub},4,'O',0,'N','N',T.ID,G.ID,C.ID,K.ID,N.ID,'N',0,1,'N','N',0 from NOMENC T,NOMENC G,NOMENC C,NOMENC K,NOMENC N
                     where T.NOME='POULES' and G.NOME='A' and G.TYPO='GENRCONCOU' and C.NOME='SENIORS' and K.NOME='PROPAGANDE' and N.NOME='DOUBLETTE'")
        ' Three teams, so the grid's first row is the one the click at the end must reach.
        For i As Integer = 1 To 3
            db_Exec(0, $"insert into EQUIPE(ID,ID_CONCOURS,CHEFEQUI,NOM_JOUE,ID_CLUB,ID_CANT,MITI,DISQUALI,QUAL) select {db_NextID()},{sConc},'EQUIPE {i}','EQUIPE {i}',ID,ID_CANT,'N','N','N' from CLUBS where ID={sClub}")
        Next
        db_Exec(0, $"insert into JOUEUR(ID,NOM,PREN,SEXE,ANNENAIS) values ({db_NextID()},'ZULU','Jean','M',1980)")
        ' The select has no filter, so every player row in JOUEUR gets a JOUCLU licence in the
        ' club; ZULU among them.
        db_Exec(0, $"insert into JOUCLU(ID,ID_JOUE,ID_CLUB,NUME,LICE,CATE,SUIS,CONG,DATEENTR,DATEVALIDEBU,DATEVALIFIN)
                     select {db_NextID()},J.ID,{sClub},1,'01.001.0001','S','O','N',DateSerial(2000,1,1),DateSerial(2000,1,1),DateSerial(2299,12,31) from JOUEUR J")
        db_Commit(0)
        ' Every search window is answered by searching, selecting its first row and selecting;
        ' other windows are closed unchanged.
        TestSession.DialogHandler = Sub(d)
                                        Dim s As FSERVIC1 = TryCast(d, FSERVIC1)
                                        If s Is Nothing Then d.Close() : Exit Sub
                                        Click(s.btnRechercher)
                                        s.sprdListe.ActiveSheet.SetActiveCell(0, 0)
                                        s.sprdListe.ActiveSheet.AddSelection(0, -1, 1, -1)
                                        Click(s.btnSelectionner)
                                        ' The search that attaches a player stays open after its selection.
                                        If Not s.IsDisposed AndAlso s.Visible Then Click(s.btnFermer)
                                    End Sub
        cMenuHeader.DispatchMenu("FBOULE01", sConc)
        ' fDescG(Main.Branche).Frm is the screen currently shown on the branch.
        Dim f1 As FBOULE01 = Assert.IsType(Of FBOULE01)(fDescG(Main.Branche).Frm)
        ' The branch is kept because each screen opened on it replaces Frm; the same index then
        ' gives FBOULE02, then FBOULE01 again.
        Dim b As Integer = Main.Branche
        ' Tab 1 is the teams tab whose Ajouter button opens the team screen.
        f1.tabOnglet.SelectedIndex = 1
        ' A fourth team, with the licensed player, made in the team screen; back on the competition its row is the active one.
        Click(f1.btnOngletAjouter1)
        Dim f As FBOULE02 = Assert.IsType(Of FBOULE02)(fDescG(b).Frm)
        Click(f.btnOngletAjouter0)
        ClickPied(f, "btnGestionFermer")
        f1 = Assert.IsType(Of FBOULE01)(fDescG(b).Frm)
        Dim oSheet As FarPoint.Win.Spread.SheetView = f1.sprdOnglet1.ActiveSheet
        Assert.Equal(4, oSheet.RowCount)
        ' Row 3, the fourth row, is the new team: the one that comes back active.
        Assert.Equal(3, oSheet.ActiveRowIndex)
        ' The four rows fit in the grid: a click on its top row takes the first team.
        Raise(f1.sprdOnglet1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, CInt(oSheet.RowHeader.Columns(0).Width) + 20, CInt(oSheet.ColumnHeader.Rows(0).Height + oSheet.Rows(0).Height / 2), 0))
        ' The click must move the active row from 3 to 0, showing row 0 is visible and not
        ' scrolled off.
        Assert.Equal(0, oSheet.ActiveRowIndex)
    End Sub

    <Fact>
    Public Sub FSERVIC1_RightFromTheValueColumn_StaysOffTheHiddenColumn()
        TestSession.Start()
        Dim iColumn As Integer = -1
        TestSession.DialogHandler = Sub(d)
                                        Dim s As FSERVIC1 = TryCast(d, FSERVIC1)
                                        ' The guard runs the key once; the next windows are only
                                        ' closed.
                                        If s IsNot Nothing AndAlso iColumn < 0 Then
                                            ' The search window opens on the first criterion's value; Right has no shown column to go to.
                                            Raise(s.sprdCriteres, "OnKeyDown", New KeyEventArgs(Keys.Right))
                                            iColumn = s.sprdCriteres.ActiveSheet.ActiveColumnIndex
                                        End If
                                        d.Close()
                                    End Sub
        TestSession.OpenScreen("FCLUBS01")
        Assert.Equal(1, iColumn)
    End Sub

End Class
