Imports AdMinGenNet

''' <summary>
''' A time typed in an XDA list's execution hour, opened from the main window through mdlMG.Forms_Add, on the
''' seed database plus the rows each test adds.
''' </summary>
Public Class ParamTimeTests

    <Fact>
    Public Sub FXDA0001_SavesAnExecutionHourTypedAfterAClick()
        TestSession.Start()
        Dim sCour As String = db_NextID("COURRI"), sXDA As String = db_NextID("XDA")
        db_Exec(0, $"insert into COURRI(ID,LIBL,LIBLDEUT,TYPE,FICH,PROD_MG) values ({sCour},'Edition','Bericht','S','E1','ADMINGEN')")
        db_Exec(0, $"insert into XDA(ID,LIBL,LIBLDEUT,ID_COUR,TYPE,DATEDEBU,CODEBASE,FREQ,HEUREXEC,INTRVALL,FICH,FICHTYPE,TIMESTMP,TIMESTMPCOPY,TIMESTMPFTP,ZIP_MAIL,ZIP_COPY,ZIP_FTP,FICHRESUID,MAIL,CRC,FTP,COPY,PROD_MG) " &
                   $"values ({sXDA},'Liste A','Liste A','{db_FormatID(sCour).Trim("'"c)}','S','2026-01-01 00:00:00','PRD',0,'01:00',0,'L1','P','O','O','O','D','D','D','1','N','N','N','N','ADMINGEN')")
        db_Exec(0, $"insert into XDAEXE(ID,ID_XDA,NEXTEXEC) values ({db_NextID("XDAEXE")},'{db_FormatID(sXDA).Trim("'"c)}','2299-12-31 01:00:00')")
        db_Commit(0)
        Dim f = Assert.IsType(Of FXDA0001)(TestSession.OpenScreen("FXDA0001"))
        Click(f.btnGestionModifier)
        Assert.Equal("01:00", f.mskHeurExec.Text)
        ' The user clicks into the hour, between its digits, and types a new one.
        Dim oBox As Control = f.mskHeurExec.Controls(0)
        TestSession.Send(oBox, &H201, 1, 8 Or (8 << 16))
        TestSession.Send(oBox, &H202, 0, 8 Or (8 << 16))
        Application.DoEvents()
        For Each c As Char In "1430"
            TestSession.Send(oBox, &H102, AscW(c), 0)
        Next
        Assert.Equal("14:30", f.mskHeurExec.Text)
        TestSession.Dialogs.Clear()
        Click(f.btnGestionEnregistrer)
        Assert.True(E_Mode.MODE_CONSULTATION = fDescG(Main.Branche).Mode, String.Join("|", TestSession.Dialogs))
        Assert.Equal("14:30", db_Select(0, "select HEUREXEC from XDA where LIBL='Liste A'"))
    End Sub

End Class
