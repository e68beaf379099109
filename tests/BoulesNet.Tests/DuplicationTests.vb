Imports System.Reflection
Imports BoulesNet

''' <summary>
''' FBOULE01's Dupliquer (framework copy, then FBOULE01's DupliquerApres) and FBOULE09's results file, each
''' reached from FBOULE01 opened through the main menu's dispatch, on the seed database plus the rows each test adds.
''' </summary>
Public Class DuplicationTests

    ''' <summary>A pool competition of today, genre sGenr, linked to sLiee (or NULL), with iNbEqui teams drawn 1 to n.</summary>
    Private Shared Function NewConcours(sGenr As String, sLiee As String, iNbEqui As Integer) As String
        ' The competition's ID is drawn before its insert so that the team rows below can point to
        ' it through ID_CONCOURS.
        Dim sClub As String = NewClub(), sConc As String = db_NextID()
        ' Type, genre, category, class and nature are looked up by Nomenc codes. sLiee goes into
        ' the SQL as it stands, so callers pass the text NULL or an ID already formatted. VALI and
        ' TERM are 'N', so the competition starts neither validated nor finished.
        db_Exec(0, $"insert into CONCOU(ID,DATECONC,LIBL,ID_CLUB,BASE,MITI,TIRAAUTO,SCOR13,QUALBASE,ID_TYPE,ID_GENR,ID_CATE,ID_CLAS,ID_NATU,RECUPERDPOUL,TOURFINAPOUL,ELIMTOURCADR,VALI,TERM,GESTTEMP,ID_CONCLIEA)
                     values ({sConc},{db_Format(gdDateSyst)},'Test {sGenr}',{sClub},4,'N',0,'N','N',{db_FormatID(Nomenc("TYPECONCOU", "POULES"))},{db_FormatID(Nomenc("GENRCONCOU", sGenr))},
                     {db_FormatID(Nomenc("CATECONCOU", "SENIORS"))},{db_FormatID(Nomenc("CLASCONCOU", "PROPAGANDE"))},{db_FormatID(Nomenc("NATUCONCOU", "DOUBLETTE"))},'N',0,1,'N','N',0,{sLiee})")
        ' Each insert selects from CLUBS, so a team takes the club's ID and canton. TIRAPOUL gets
        ' i, so with iNbEqui=4 the draws are 1,2,3,4. With iNbEqui=0 the loop does not run and the
        ' competition has no team.
        For i As Integer = 1 To iNbEqui
            db_Exec(0, $"insert into EQUIPE(ID,ID_CONCOURS,CHEFEQUI,NOM_JOUE,ID_CLUB,ID_CANT,MITI,DISQUALI,QUAL,TIRAPOUL) select {db_NextID()},{sConc},'EQUIPE {i}','EQUIPE {i}',ID,ID_CANT,'N','N','N',{i} from CLUBS where ID={sClub}")
        Next
        ' Callers put this ID straight into SQL and also compare it with db_FormatID's output.
        Return sConc
    End Function

    ''' <summary>
    ''' The form is read from the branch that the dispatch made active. IsType fails if that branch
    ''' holds any other window.
    ''' </summary>
    Private Shared Function Open(sConc As String) As FBOULE01
        cMenuHeader.DispatchMenu("FBOULE01", sConc)
        Return Assert.IsType(Of FBOULE01)(fDescG(Main.Branche).Frm)
    End Function

    <Fact>
    Public Sub FBOULE01_DuplicatesACompetitionWithItsTeamsAndShowsTheCopy()
        TestSession.Start()
        Dim sConc As String = NewConcours("A", "NULL", 4)
        Dim f As FBOULE01 = Open(sConc)
        Dim b As Integer = Main.Branche
        ' b was kept before the click because the copy is shown in the same branch, so
        ' fDescG(b).ID afterwards is the copy's ID.
        ClickPied(f, "btnGestionDupliquer")
        Dim sCopie As String = fDescG(b).ID
        ' If duplication did not happen, the branch still holds the original's ID. The failure
        ' message then lists every dialog seen.
        Assert.True(sConc <> sCopie, String.Join(" | ", TestSession.Dialogs))
        ' The copy keeps the label, is not validated and has four teams of its own.
        Assert.Equal("Test A|N|4", db_Select(0, $"select LIBL||'|'||VALI||'|'||(select count(1) from EQUIPE where ID_CONCOURS=C.ID) from CONCOU C where ID={sCopie}"))
        ' The original still has its four teams, so copying added rows and did not move any.
        Assert.Equal("4", db_Select(0, $"select count(1) from EQUIPE where ID_CONCOURS={sConc}"))
    End Sub

    <Fact>
    Public Sub FBOULE01_CopiesALinkedValidatedPairExactly()
        TestSession.Start()
        Dim sConc As String = NewConcours("A", "NULL", 8)
        Dim sLiee As String = NewConcours("B", sConc, 2)
        Dim f As FBOULE01 = Open(sConc)
        Dim b As Integer = Main.Branche
        ' Validating draws the eight teams into pools. "O|2" means validated with two pools.
        Click(f.btnValider)
        Assert.Equal("O|2", db_Select(0, $"select VALI||'|'||(select count(1) from POULES where ID_CONCOURS=C.ID) from CONCOU C where ID={sConc}"))
        ' Yes to both questions: duplicate, then "Copie exacte".
        ClickPied(f, "btnGestionDupliquer")
        Dim sCopie As String = fDescG(b).ID
        Assert.True(sConc <> sCopie, String.Join(" | ", TestSession.Dialogs))
        ' Four competitions: the two built here and their two copies. This passes only if the seed
        ' holds no competition.
        Assert.Equal("4", db_Select(0, "select count(1) from CONCOU"))
        ' The copy of the linked competition is linked to the copy, each with its own rows.
        Assert.Equal("Test B|2", db_Select(0, $"select LIBL||'|'||(select count(1) from EQUIPE where ID_CONCOURS=C.ID) from CONCOU C where ID_CONCLIEA={sCopie}"))
        ' The original linked competition still points to the original head, which the copy left
        ' untouched.
        Assert.Equal(sLiee, db_FormatID(db_Select(0, $"select ID from CONCOU where ID_CONCLIEA={sConc}")))
        ' Copy validated, 8 teams, 2 pools, 8 pool-team rows and 4 matches. Every join requires
        ' pool and teams to belong to the copy, so a row still pointing to an original team or
        ' pool is not counted.
        Assert.Equal("O|8|2|8|4", db_Select(0, $"select VALI||'|'||(select count(1) from EQUIPE where ID_CONCOURS=C.ID)||'|'||(select count(1) from POULES where ID_CONCOURS=C.ID)
                                                ||'|'||(select count(1) from POUEQU Q,POULES P,EQUIPE E where Q.ID_CONCOURS=C.ID and P.ID=Q.ID_POUL and P.ID_CONCOURS=C.ID and E.ID=Q.ID_EQUI and E.ID_CONCOURS=C.ID)
                                                ||'|'||(select count(1) from MATCHS M,EQUIPE E1,EQUIPE E2 where M.ID_CONCOURS=C.ID and E1.ID=M.ID_EQU1 and E1.ID_CONCOURS=C.ID and E2.ID=M.ID_EQU2 and E2.ID_CONCOURS=C.ID)
                                                from CONCOU C where ID={sCopie}"))
    End Sub

    <Fact>
    Public Sub FBOULE01_DuplicatesAValidatedLinkedCompetitionUnvalidatedInTheCopiedChain()
        TestSession.Start()
        ' The linked competition is "Test A": the search window takes the first row.
        Dim sLiee As String = NewConcours("A", "NULL", 8)
        Dim sConc As String = NewConcours("B", "NULL", 4)
        ' sConc becomes the head: the competition opened and duplicated below is the linked one,
        ' sLiee.
        db_Exec(0, $"update CONCOU set ID_CONCLIEA={sConc} where ID={sLiee}")
        Dim f As FBOULE01 = Open(sLiee)
        Dim b As Integer = Main.Branche
        Click(f.btnValider)
        ' Validation is checked first, because the question answered below is only asked for a
        ' validated competition.
        Assert.True("O" = db_Select(0, $"select VALI from CONCOU where ID={sLiee}"), String.Join(" | ", TestSession.Dialogs))
        ' Duplicate, then "Dévalider" (No) to the question on the validated competition.
        Dim oDefault As Action(Of Form) = TestSession.DialogHandler
        ' Only the FERROR01 whose message mentions "copie exacte" is answered No, and its message
        ' is recorded. Every other dialog, including the first duplicate question, goes to the
        ' previous handler kept in oDefault.
        TestSession.DialogHandler = Sub(oFrm)
                                        If TypeOf oFrm Is FERROR01 AndAlso ErrMsg.MainMsg.Contains("copie exacte") Then
                                            TestSession.Dialogs.Add(ErrMsg.MainMsg)
                                            ErrMsg.ErrReponse = DialogResult.No
                                            oFrm.Close()
                                        Else
                                            oDefault(oFrm)
                                        End If
                                    End Sub
        ClickPied(f, "btnGestionDupliquer")
        Dim sCopie As String = fDescG(b).ID
        Assert.True(sLiee <> sCopie, String.Join(" | ", TestSession.Dialogs))
        ' The copy is not validated and links to the copy of its head competition.
        Assert.Equal("N|Test B", db_Select(0, $"select C.VALI||'|'||L.LIBL from CONCOU C,CONCOU L where L.ID=C.ID_CONCLIEA and L.ID<>{sConc} and C.ID={sCopie}"))
    End Sub

    <Fact>
    Public Sub FBOULE09_ListsThePlacesOfAnUnfinishedCompetitionInOrder()
        TestSession.Start()
        Dim sConc As String = NewConcours("A", "NULL", 8)
        Dim f1 As FBOULE01 = Open(sConc)
        Dim b As Integer = Main.Branche
        ' Validation draws the eight teams into pools before the reports button is used.
        Click(f1.btnValider)
        ' btnRapp replaces the branch's window by FBOULE06, which is why b is read again for each
        ' window.
        Click(f1.btnRapp)
        Dim f6 As FBOULE06 = Assert.IsType(Of FBOULE06)(fDescG(b).Frm)
        ClickPied(f6, "btnGestionModifier")
        f6.txtLieu.Text = "Genève"
        ' The place is saved through FBOULE06's own Modifier and Enregistrer steps before the
        ' results window is opened from it.
        ClickPied(f6, "btnGestionEnregistrer")
        Click(f6.btnResuInet)
        Dim f As FBOULE09 = Assert.IsType(Of FBOULE09)(fDescG(b).Frm)
        Click(f.btnFTPGenerer)
        ' The button is disabled while the file is generated, so waiting for it to come back
        ' enabled waits for the text.
        WaitFor(Function() f.btnFTPGenerer.Enabled)
        ' Both CRLF and LF endings are split on, and empty lines are dropped.
        Dim sLines() As String = f.txtFichResu.Text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Takes the lines after the "[A]" header up to the next header, keeps the part before '='
        ' and only numeric keys.
        Dim sKeys As String = String.Join(",", sLines.SkipWhile(Function(s) s <> "[A]").Skip(1).TakeWhile(Function(s) Not s.StartsWith("[")) _
                                                     .Select(Function(s) s.Split("="c)(0)).Where(Function(s) IsNumeric(s)))
        ' Eight teams give places 1 to 8, listed in order even though the competition is not
        ' finished.
        Assert.Equal("1,2,3,4,5,6,7,8", sKeys)
    End Sub

End Class
