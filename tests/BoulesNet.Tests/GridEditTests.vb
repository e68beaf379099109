Imports System.Reflection
Imports BoulesNet

''' <summary>A value typed into a grid cell, kept when the user leaves the cell for one of the screen's buttons.</summary>
Public Class GridEditTests

    ''' <summary>
    ''' Both clubs match a search on nothing, so a list holding only the Paquis club shows the typed
    ''' criterion was the one applied.
    ''' </summary>
    <Fact>
    Public Sub FSERVIC1_CriterionTypedThenRechercherClicked_FindsByIt()
        TestSession.Start()
        Dim sCant As String = db_NextID()
        db_Exec(0, $"insert into ASSCAN(ID,NUME,CODE,CANT,NOM,SUIS,DATEENTR) values ({sCant},1,'GE','GE','Canton GE','O',DateSerial(2000,1,1))")
        For Each sNom As String In {"Boule des Paquis", "Amis de Nyon"}
            db_Exec(0, $"insert into CLUBS(ID,ID_CANT,NUME,NOM,SUIS,OFFICIEL,CONG,DATEENTR) values ({db_NextID()},{sCant},12,'{sNom}','O','O','N',DateSerial(2000,1,1))")
        Next
        db_Commit(0)
        Dim sCritere As String = Nothing, sFound As New List(Of String)
        TestSession.DialogHandler = Sub(d)
                                        ' Guard: sCritere is set after the first pass, so the
                                        ' typing and search run once; any later window is just
                                        ' closed.
                                        Dim s As FSERVIC1 = TryCast(d, FSERVIC1)
                                        If s IsNot Nothing AndAlso sCritere Is Nothing Then
                                            ' "paquis" typed in the criteria grid: its first key opens the cell's editor, the rest goes
                                            ' into it; then Rechercher is clicked, which takes the focus.
                                            s.sprdCriteres.Focus()
                                            ' OnKeyPress is protected, so it is reached by
                                            ' reflection; this first key opens the cell's editor,
                                            ' a TextBox inside the grid.
                                            GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(s.sprdCriteres, {New KeyPressEventArgs("p"c)})
                                            ' Single() fails unless exactly one editor TextBox
                                            ' exists, which proves the key opened it; SelectedText
                                            ' appends the rest after the "p".
                                            s.sprdCriteres.Controls.OfType(Of TextBox).Single().SelectedText = "aquis"
                                            ' Moving the focus before the click is what makes the
                                            ' grid leave its cell; the test checks the typed text
                                            ' survives that.
                                            s.btnRechercher.Focus()
                                            GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(s.btnRechercher, {EventArgs.Empty})
                                            ' Row 0, column 1 is the first criterion's value cell;
                                            ' it must hold the whole word, "p" + "aquis".
                                            sCritere = s.sprdCriteres.ActiveSheet.GetText(0, 1)
                                            For r As Integer = 0 To s.sprdListe.ActiveSheet.RowCount - 1
                                                ' Column 2 of the result list holds the club name.
                                                sFound.Add(s.sprdListe.ActiveSheet.GetText(r, 2))
                                            Next
                                        End If
                                        d.Close()
                                    End Sub
        TestSession.OpenScreen("FCLUBS01")
        Assert.Equal("paquis", sCritere)
        Assert.Equal({"Boule des Paquis"}, sFound)
    End Sub

    <Fact>
    Public Sub FJOUEU02_CommentTypedFromItsAccessKeyLetter_LandsInTheCellAndOpensNoMenu()
        TestSession.Start()
        db_Exec(0, $"insert into RETLIC(ID,NOM,PREN,DATEDEBU) values ({db_NextID()},'BERNARD','Luc',DateSerial(2020,1,1))")
        db_Commit(0)
        Dim f As FJOUEU02 = Assert.IsType(Of FJOUEU02)(TestSession.OpenScreen("FJOUEU02"))
        Click(f.btnOngletModifier0)
        ' "Cotisation" typed in the comment cell with no editor open: C is the access key of Commandes.
        f.sprdOnglet0.ActiveSheet.SetActiveCell(0, 7)
        f.sprdOnglet0.Focus()
        ' The grid gets the "C" with no editor open; it must open the editor instead of letting
        ' the form treat it as an access key.
        TestSession.TypeInto(f.sprdOnglet0, "C")
        TestSession.TypeInto(f.sprdOnglet0.Controls.OfType(Of TextBox).Single(), "otisation")
        ' If the "C" had reached the menu, one of the header menus would have its drop-down shown.
        Assert.DoesNotContain(Main.pnlHeaderMenu.Controls.OfType(Of MenuStrip).SelectMany(Function(m) m.Items.OfType(Of ToolStripMenuItem)), Function(i) i.DropDown.Visible)
        ' The focus leaves the grid before the same button is clicked again to save, so the edited
        ' cell is committed first.
        f.btnOngletModifier0.Focus()
        Click(f.btnOngletModifier0)
        Assert.Equal("Cotisation", db_Select(0, "select COMM from RETLIC where NOM='BERNARD'"))
    End Sub

End Class
