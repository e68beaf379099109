Imports System.Reflection
Imports BoulesNet

''' <summary>
''' The competition screens FBOULE07 to FBOULE18 with FJOUEU03/04, each opened on a competition as
''' FBOULE01 opens it (EmpileFenetre on the branch of FBOULE01), on the seed database plus the rows
''' each test adds.
''' </summary>
Public Class CompetitionTests2

    Private Shared Sub Click(oButton As Button)
        GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oButton, {EventArgs.Empty})
    End Sub

    Private Shared Function Nomenc(sTypo As String, sNome As String) As String
        Return db_FormatID(db_Select(0, $"select ID from NOMENC where TYPO={db_Format(sTypo)} and NOME={db_Format(sNome)}"))
    End Function

    ''' <summary>A Swiss association with one official club; returns the club's ID.</summary>
    Private Shared Function NewClub() As String
        Dim sCant As String = db_NextID("CONCOU"), sClub As String = db_NextID("CONCOU")
        db_Exec(0, $"insert into ASSCAN(ID,NUME,CODE,CANT,NOM,SUIS) values ({sCant},1,'GE','GE','Genève','O')")
        db_Exec(0, $"insert into CLUBS(ID,ID_CANT,NUME,NOM,SUIS,OFFICIEL,CONG,DATEENTR) values ({sClub},{sCant},1,'La Boule','O','O','N',DateSerial(2000,1,1))")
        Return sClub
    End Function

    ''' <summary>A licensed player of the club, valid from 2000 on.</summary>
    Private Shared Sub NewPlayer(sClub As String, sNom As String, sLice As String, Optional sSexe As String = "M")
        Dim sJoue As String = db_NextID("JOUEUR")
        db_Exec(0, $"insert into JOUEUR(ID,NOM,PREN,SEXE,ANNENAIS) values ({sJoue},{db_Format(sNom)},'Jean',{db_Format(sSexe)},1980)")
        db_Exec(0, $"insert into JOUCLU(ID,ID_JOUE,ID_CLUB,NUME,LICE,CATE,SUIS,CONG,DATEENTR,DATEVALIDEBU,DATEVALIFIN) values ({db_NextID("JOUEUR")},{sJoue},{sClub},1,{db_Format(sLice)},'S','O','N',DateSerial(2000,1,1),DateSerial(2000,1,1),DateSerial(2299,12,31))")
    End Sub

    ''' <summary>A seniors competition of today held by the club, with iNbEqui teams drawn 1 to n.</summary>
    Private Shared Function NewConcours(sClub As String, sType As String, sNatu As String, iNbEqui As Integer) As String
        Dim sConc As String = db_NextID("CONCOU")
        db_Exec(0, $"insert into CONCOU(ID,DATECONC,LIBL,ID_CLUB,BASE,MITI,TIRAAUTO,SCOR13,ID_TYPE,ID_GENR,ID_CATE,ID_CLAS,ID_NATU,RECUPERDPOUL,TOURFINAPOUL,ELIMTOURCADR,VALI,TERM,GESTTEMP)
                     values ({sConc},{db_Format(gdDateSyst)},'Test',{sClub},16,'N',1,'N',{Nomenc("TYPECONCOU", sType)},{Nomenc("GENRCONCOU", "A")},
                     {Nomenc("CATECONCOU", "SENIORS")},{Nomenc("CLASCONCOU", "PROPAGANDE")},{Nomenc("NATUCONCOU", sNatu)},'N',0,1,'N','N',0)")
        For i As Integer = 1 To iNbEqui
            db_Exec(0, $"insert into EQUIPE(ID,ID_CONCOURS,CHEFEQUI,NOM_JOUE,ID_CLUB,MITI,DISQUALI,QUAL,TIRAPOUL) values ({db_NextID("EQUIPE")},{sConc},'EQUIPE {i}','EQUIPE {i}',{sClub},'N','N','N',{i})")
        Next
        Return sConc
    End Function

    ''' <summary>FBOULE01 on the competition, then the screen as FBOULE01 stacks it on its branch.</summary>
    Private Shared Function Open(sCode As String, sConc As String, Optional sID As String = Nothing, Optional sSelect As String = "select ID from CONCOU") As FBASE001
        cMenuHeader.DispatchMenu("FBOULE01", sConc)
        Dim b As Integer = Main.Branche
        Assert.IsType(Of FBOULE01)(fDescG(b).Frm)
        EmpileFenetre(b, sCode, E_Mode.MODE_CONSULTATION, If(sID, sConc), sSelect, "ID=" & If(sID, sConc), True)
        Return fDescG(b).Frm
    End Function

    ''' <summary>Closes an open FERROR01 as the default handler does; True when there was one.</summary>
    Private Shared Function CloseError() As Boolean
        Dim oErr As FERROR01 = Application.OpenForms.OfType(Of FERROR01)().FirstOrDefault()
        If oErr Is Nothing Then Return False
        TestSession.Dialogs.Add(ErrMsg.MainMsg)
        ErrMsg.ErrReponse = DialogResult.Yes
        oErr.Close()
        Return True
    End Function

    <Fact>
    Public Sub FBOULE07_ScannedLicencesFillTheTeamsInTurn()
        TestSession.Start()
        Dim sClub As String = NewClub()
        NewPlayer(sClub, "ALPHA", "01.001.0001")
        NewPlayer(sClub, "BRAVO", "01.001.0002")
        NewPlayer(sClub, "CHARLIE", "01.001.0003")
        Dim sConc As String = NewConcours(sClub, "POULES", "DOUBLETTE", 0)
        Dim f As FBOULE07 = Assert.IsType(Of FBOULE07)(Open("FBOULE07", sConc))
        ' The reader types the licence, with any prefix of its own.
        f.txtNumeLice.Text = "X01.001.0001"
        f.txtNumeLice.Text = "01.001.0002"
        f.txtNumeLice.Text = "01.001.0003"
        ' A doublette is full with two players: the third one opens a second team.
        Assert.Equal("2", db_Select(0, $"select count(1) from EQUIPE where ID_CONCOURS={sConc}"))
        Assert.Equal("2", db_Select(0, $"select count(1) from JOUEQU Q,EQUIPE E where Q.ID_EQUI=E.ID and E.NOM_JOUE like '%ALPHA%' and E.ID_CONCOURS={sConc}"))
        ' The same licence twice, then one no club holds: both refused, nothing added.
        f.txtNumeLice.Text = "01.001.0003"
        f.txtNumeLice.Text = "09.999.9999"
        Assert.Equal("3", db_Select(0, $"select count(1) from JOUEQU where ID_CONCOURS={sConc}"))
        Assert.Contains(ErrApp(23, "09.999.9999"), TestSession.Dialogs)
    End Sub

End Class
