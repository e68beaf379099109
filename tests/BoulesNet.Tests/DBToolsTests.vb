Imports System.IO
Imports BoulesNet

''' <summary>
''' mdlDBTools against the SQLite file of TestSession, through the OleDb stand-in (stubs/OleDb): the
''' program's Jet SQL, its transactions, its date conditions, its sequences and its error path.
''' </summary>
Public Class DBToolsTests

    Public Sub New()
        TestSession.Start()
        db_Exec(0, "create table TDBTOOLS(ID VARCHAR(22), NOM VARCHAR(40), DATEDEBU DATETIME, DATEFIN DATETIME)")
    End Sub

    <Fact>
    Public Sub Select_ReadsEachForm()
        db_Exec(0, "insert into TDBTOOLS(ID,NOM,DATEDEBU) values ('1','Ann'," & db_Format(Format(New Date(2020, 1, 31), MASQUE_DATE) & " 14:30:00") & ")")
        db_Exec(0, "insert into TDBTOOLS(ID,NOM,DATEDEBU) values ('2',NULL,DateSerial(2021,2,1))")

        Assert.Equal(New Date(2021, 2, 1).ToShortDateString, db_Select(0, "select DATEDEBU from TDBTOOLS where ID='2'"))
        Dim sRow() As String = Nothing
        Assert.Equal(1, db_Select(0, "select NOM & '-' & ID, DATEDEBU from TDBTOOLS where ID='1'", sRow))
        Assert.Equal({"Ann-1", New Date(2020, 1, 31, 14, 30, 0).ToString}, sRow)
        Dim sRows(,) As String = Nothing, sColo() As String = Nothing
        Assert.Equal(2, db_Select(0, "select ID, NOM & '-' as NOMT from TDBTOOLS order by ID", sRows))
        ' Jet's & takes a Null as an empty text.
        Assert.Equal("-", sRows(1, 1))
        Assert.Equal(0, db_Select(0, "select * from TDBTOOLS where 1=2", sRows, sColo))
        Assert.Equal({"ID", "NOM", "DATEDEBU", "DATEFIN"}, sColo)
    End Sub

    <Fact>
    Public Sub Rollback_UndoesInsert_CommitKeepsIt()
        Assert.True(db_ConnXCreate(1, "BoulesNet", TestSession.DatabasePath, "Ÿ™‘’" & Chr(148), "´´²¾¼ª" & ChrW(173) & "£"))

        db_Exec(1, "insert into TDBTOOLS(ID) values ('R')")
        Assert.Equal(1, db_SelectCount(1, "TDBTOOLS where ID='R'"))
        db_Rollback(1)
        Assert.Equal(0, db_SelectCount(1, "TDBTOOLS"))

        db_Exec(1, "insert into TDBTOOLS(ID) values ('C')")
        db_Commit(1)
        db_ConnXClose(1)
        Assert.Equal(1, db_SelectCount(0, "select count(1) from TDBTOOLS where ID='C'"))
    End Sub

    <Fact>
    Public Sub ValiditeDate_ChoosesTheRowsValidOnTheDay()
        db_Exec(0, "insert into TDBTOOLS(ID,DATEDEBU,DATEFIN) values ('in',DateSerial(2020,1,1),DateSerial(2020,6,15)+TimeSerial(8,0,0))")
        db_Exec(0, "insert into TDBTOOLS(ID,DATEDEBU,DATEFIN) values ('open',NULL,NULL)")
        db_Exec(0, "insert into TDBTOOLS(ID,DATEDEBU,DATEFIN) values ('later',DateSerial(2020,6,16),NULL)")
        db_Exec(0, "insert into TDBTOOLS(ID,DATEDEBU,DATEFIN) values ('ended',NULL,DateSerial(2020,6,14))")
        Dim sDay As String = db_Format(Format(New Date(2020, 6, 15), MASQUE_DATE))

        Dim sIDs(,) As String = Nothing
        Assert.Equal(2, db_Select(0, "select ID from TDBTOOLS where" & db_ValiditeDate("DATEDEBU", "DATEFIN", "", "", sDay) & "order by ID", sIDs))
        Assert.Equal({"in", "open"}, {sIDs(0, 0), sIDs(0, 1)})
        ' A start that may not be Null leaves out the rows without one.
        Assert.Equal(1, db_SelectCount(0, "TDBTOOLS where" & db_ValiditeDate("DATEDEBU", "DATEFIN", "", "", sDay, False, True)))
    End Sub

    <Fact>
    Public Sub NextID_HandsOutDistinctIDsBelowTheCounter()
        Dim iCach As Integer = Math.Max(1, Math.Min(1000, CInt(db_Select(0, "select CACH from SEQUEN where SEQU='MINGEN'"))))

        ' One more than a cache block, so that the last ones come from a block read in this file.
        Dim sIDs As List(Of String) = Enumerable.Range(0, iCach + 1).Select(Function(i) db_NextID()).ToList
        Assert.Equal(iCach + 1, sIDs.Distinct.Count)
        Assert.All(sIDs, Sub(sID) Assert.True(IsID(sID), sID))
        Assert.True(CLng(db_Select(0, "select NEXT_ID from SEQUEN where SEQU='MINGEN'")) > CLng(sIDs.Last.Substring(16, 7)))
        ' Without its row, MINGEN ends in the error path once its block is spent.
        db_Exec(0, "update SEQUEN set SEQU='MINGEN0' where SEQU='MINGEN'")
        Try
            Assert.Throws(Of ApplicationException)(Sub() Enumerable.Range(0, iCach + 1).Select(Function(i) db_NextID()).ToList())
        Finally
            db_Exec(0, "update SEQUEN set SEQU='MINGEN' where SEQU='MINGEN0'")
        End Try
    End Sub

    <Fact>
    Public Sub Merge_UpdatesTheRowItFinds()
        db_Exec(0, "insert into TDBTOOLS(ID,NOM) values ('m','Ann')")
        ' The column list ends with ID, which is not updated.
        db_Exec(0, "merge into TDBTOOLS (ID='m') set (NOM,ID) values ('Bob','m')")
        Assert.Equal("Bob", db_Select(0, "select NOM from TDBTOOLS where ID='m'"))
    End Sub

    <Fact>
    Public Sub Exec_WrongStatement_EndsInTheErrorPath()
        Dim ex As ApplicationException = Assert.Throws(Of ApplicationException)(Function() db_Exec(0, "insert into TDBTOOLS(NOCOLUMN) values ('x')"))

        Assert.Equal("OleDbException", ex.InnerException.GetType.Name)
        Assert.Contains("SQLErr,1:insert into TDBTOOLS(NOCOLUMN)", File.ReadAllText(InfoMG.LogFile))
    End Sub

    <Fact>
    Public Sub LanguageMenu_ReadsTheButtonCaptionsInOneStatement()
        ' TradBtnMG joins 22 captions with & in one select over 22 tables.
        Try
            cMenuHeader.MnuMG_MnuFindSubMenu(0, "kLangDEUT").PerformClick()
            Assert.Equal(db_Select(0, "select LIBLDEUT from TRALBL where LIBLFRAN='Fermer'"), InfoMG.TradBtnMG.BTN_CAP_FERMER)
        Finally
            cMenuHeader.MnuMG_MnuFindSubMenu(0, "kLangFRAN").PerformClick()
        End Try
    End Sub

End Class
