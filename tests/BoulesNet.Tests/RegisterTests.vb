Imports System.Reflection
Imports BoulesNet

''' <summary>
''' The register screens (players, clubs, associations, federation, terrains), each opened from the
''' main window through mdlMG.Forms_Add, on the seed database plus the rows each test adds.
''' </summary>
Public Class RegisterTests

    Private Shared Sub Click(oButton As Button)
        GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oButton, {EventArgs.Empty})
    End Sub

    ''' <summary>Answers each modal window: the search window through sAction, a message with Yes.</summary>
    Private Shared Sub Answer(Optional sAction As String = "Creer", Optional sCritere As String = "")
        TestSession.DialogHandler = Sub(d)
                                        If TypeOf d Is FSERVIC1 Then
                                            Dim s As FSERVIC1 = DirectCast(d, FSERVIC1)
                                            If sAction = "Creer" Then
                                                Click(s.btnCreer)
                                            Else
                                                s.sprdCriteres.ActiveSheet.SetText(0, 1, sCritere)
                                                Click(s.btnRechercher)
                                                Click(s.btnSelectionner)
                                            End If
                                            If s.Visible Then s.Close()
                                        Else
                                            TestSession.Dialogs.Add(If(TypeOf d Is FERROR01, ErrMsg.MainMsg, d.Text))
                                            ErrMsg.ErrReponse = DialogResult.Yes
                                            d.Close()
                                        End If
                                    End Sub
    End Sub

    Private Shared Sub Save(f As FBASE001)
        Click(f.btnGestionEnregistrer)
    End Sub

    <Fact>
    Public Sub Explore()
        TestSession.Start()
        Dim sCant As String = db_NextID("JOUEUR")
        db_Exec(0, $"insert into ASSCAN(ID,NUME,CODE,CANT,NOM,SUIS) values ({sCant},1,'GE','GE','Genève','O')")
        db_Commit(0)
        Answer()
        Dim f As FCLUBS01 = Assert.IsType(Of FCLUBS01)(TestSession.OpenScreen("FCLUBS01"))
        Console.WriteLine("mode " & fDescG(Main.Branche).Mode.ToString & " combo " & f.cboCant.Items.Count)
        f.txtLibelle.Text = "La Boule Test"
        f.cboCant.SelectedIndex = 0
        f.txtNume.Value = 7
        Save(f)
        Console.WriteLine("mode " & fDescG(Main.Branche).Mode.ToString & " id " & fDescG(Main.Branche).ID)
        Console.WriteLine(db_Select(0, "select count(1) from CLUBS where NOM='La Boule Test'"))
        Dim sID As String = fDescG(Main.Branche).ID
        Click(f.btnGestionModifier)
        Console.WriteLine("mode " & fDescG(Main.Branche).Mode.ToString)
        f.txtLibelle.Text = "La Boule Changée"
        Save(f)
        Console.WriteLine("mode " & fDescG(Main.Branche).Mode.ToString & " " & db_Select(0, "select NOM from CLUBS where ID=" & sID))
        Click(f.btnGestionFermer)
        Answer("Chercher", "La Boule Ch*")
        f = Assert.IsType(Of FCLUBS01)(TestSession.OpenScreen("FCLUBS01"))
        Console.WriteLine("found " & fDescG(Main.Branche).ID & " " & f.txtLibelle.Text)
        Click(f.btnGestionSupprimer)
        Console.WriteLine("after delete " & db_Select(0, "select count(1) from CLUBS where ID=" & sID))
        Answer()
        f = Assert.IsType(Of FCLUBS01)(TestSession.OpenScreen("FCLUBS01"))
        f.cboCant.SelectedIndex = 0
        f.txtNume.Value = 8
        Save(f)
        Console.WriteLine("refused: mode " & fDescG(Main.Branche).Mode.ToString & " " & db_Select(0, "select count(1) from CLUBS"))
        For Each s In TestSession.Dialogs
            Console.WriteLine(s)
        Next
    End Sub

End Class
