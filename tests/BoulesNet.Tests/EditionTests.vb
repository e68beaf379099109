Imports System.IO
Imports BoulesNet

''' <summary>Editions (FEDIT005): an edition's preview, and its exports raised by the preview's own buttons.</summary>
Public Class EditionTests

    <Fact>
    Public Sub EditionPreviewExportsTheClubsToPdfExcelAndText()
        TestSession.Start()
        Dim sClubs() As String = {"Boule d'Or Genève", "Pétanque Carouge"}
        For Each sNom As String In sClubs
            db_Exec(0, $"insert into CLUBS(ID,NOM) values ({db_NextID()},{db_Format(sNom)})")
        Next
        ' The edition as AdMinGenNet's FEDIT001 saves it: its COURRI row (jokers of 3 and 2 digits), the
        ' template's second line repeated for each club (COUREP), the login's profile's right (PROCOU), and
        ' its template saved by the grid.
        Dim sCour As String = db_NextID()
        db_Exec(0, $"insert into COURRI(ID,LIBL,LIBLDEUT,TYPE,CONTEXTU,REQU2,FICH,FORMJOKE,PROD_MG) values ({sCour},'Liste des clubs','Klubliste','S','N',{db_Format("select 1,NOM from CLUBS order by NOM")},'LISTCLUBS','32','BOULES')")
        db_Exec(0, $"insert into COUREP(ID,ID_COUR,REPE,LIG1,LIG2) values ({db_NextID()},{sCour},1,'2','2')")
        db_Exec(0, $"insert into PROCOU(ID,ID_COUR,ID_PROF) select {db_NextID()},{sCour},ID_PROF from ACTPRO where ID_ACTR={User.ID}")
        db_Commit(0)
        Dim oTemplate As New FarPoint.Win.Spread.FpSpread
        oTemplate.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.RowCount = 2, .ColumnCount = 1})
        oTemplate.ActiveSheet.Columns(0).Width = 250
        oTemplate.ActiveSheet.SetText(0, 0, "Clubs")
        oTemplate.ActiveSheet.SetText(1, 0, "%00102%")
        oTemplate.Save(Path.Combine(InfoMG.CheminEditions, "LISTCLUBS.SP7"), False)
        InfoMG.LastDirUsed = Path.Combine(Path.GetTempPath(), "BoulesNet.Tests.editions")
        If Directory.Exists(InfoMG.LastDirUsed) Then Directory.Delete(InfoMG.LastDirUsed, True)
        Directory.CreateDirectory(InfoMG.LastDirUsed)

        ' The editions' search chooses the edition; its preview's buttons are clicked in turn, each export's
        ' file saved as proposed.
        Dim oPreview As CoolPrintPreviewDialog = Nothing
        Dim oDefault As Action(Of Form) = TestSession.DialogHandler
        TestSession.DialogHandler = Sub(d)
                                        If TypeOf d Is CoolPrintPreviewDialog Then
                                            ' Clicked from the preview's own message loop, where each export's file dialog is seen in turn.
                                            oPreview = DirectCast(d, CoolPrintPreviewDialog)
                                            d.BeginInvoke(Sub()
                                                              For Each oItem As ToolStripItem In oPreview.tsEdition.Items
                                                                  oItem.PerformClick()
                                                              Next
                                                              d.Close()
                                                          End Sub)
                                        ElseIf TypeOf d Is FSERVIC1 OrElse TypeOf d Is FERROR01 OrElse d.AcceptButton Is Nothing Then
                                            oDefault(d)
                                        Else
                                            DirectCast(d.AcceptButton, Button).PerformClick()
                                        End If
                                    End Sub
        cMenuHeader.MnuMG_MnuFindSubMenu(0, "kEditionB").PerformClick()
        Assert.Equal("Liste des clubs", oPreview?.Text)

        Dim sPdf As String
        Using oPdf = UglyToad.PdfPig.PdfDocument.Open(Path.Combine(InfoMG.LastDirUsed, "Liste des clubs.pdf"))
            sPdf = String.Join(" ", oPdf.GetPages().Select(Function(p) p.Text))
        End Using
        Dim sXls As String = String.Join(" ", MiniExcelLibs.MiniExcel.Query(Path.Combine(InfoMG.LastDirUsed, "Liste des clubs.xls"), excelType:=MiniExcelLibs.ExcelType.XLSX).Cast(Of IDictionary(Of String, Object)).SelectMany(Function(r) r.Values))
        Dim sTxt As String = File.ReadAllText(Path.Combine(InfoMG.LastDirUsed, "Liste des clubs.txt"))
        For Each sNom As String In sClubs
            Assert.Contains(sNom, sPdf)
            Assert.Contains(sNom, sXls)
            Assert.Contains(sNom, sTxt)
        Next
        ' The SQL button shows the edition's query.
        Assert.Contains(TestSession.Dialogs, Function(s) s.Contains("1,NOM") AndAlso s.Contains("CLUBS"))
    End Sub

End Class
