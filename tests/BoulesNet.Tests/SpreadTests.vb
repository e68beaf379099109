Imports System.IO
Imports BoulesNet
Imports FarPoint.Win.Spread

''' <summary>
''' mdlSpread's grid loading (db_SelectInSpread, GetSprdOngletSheet) on the FarPoint stand-in, with
''' the SQLite file of TestSession: the rows read back, sorted, and written to a real workbook.
''' </summary>
Public Class SpreadTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own grid and
    ''' the rows loaded by the constructor.
    ''' </summary>
    Private ReadOnly mSprd As New FpSpread

    ''' <summary>
    ''' Runs before each test: Start makes a fresh SQLite file, so TSPREAD is created anew. Its
    ''' three rows go in as Bob, Zoe, Ann, which is not sorted, so the query's order by is what puts
    ''' Ann first.
    ''' </summary>
    Public Sub New()
        TestSession.Start()
        db_Exec(0, "create table TSPREAD(NOM VARCHAR(20), CLUB VARCHAR(20))")
        db_Exec(0, "insert into TSPREAD values ('Bob','Nyon')")
        db_Exec(0, "insert into TSPREAD values ('Zoe','Aigle')")
        db_Exec(0, "insert into TSPREAD values ('Ann','Bulle')")
        mSprd.Sheets.Add(New SheetView)
    End Sub

    <Fact>
    Public Sub SelectInSpread_FillsSheet_SortsAndExports()
        ' The returned value is the number of rows loaded: 3 here.
        Assert.Equal(3, db_SelectInSpread(0, "select NOM, CLUB from TSPREAD order by NOM", mSprd))
        Dim sheet As SheetView = GetSprdOngletSheet(mSprd)
        Assert.Equal(2, sheet.ColumnCount)
        Assert.Equal({"Ann", "Bob", "Zoe"}, {sheet.GetText(0, 0), sheet.GetText(1, 0), sheet.GetText(2, 0)})
        ' The first row is selected whole and active.
        Assert.Equal(-1, sheet.GetSelection(0).Column)
        Assert.Equal(0, sheet.ActiveRowIndex)

        ' Sorting on column 1 (CLUB) ascending gives Aigle, Bulle, Nyon, which moves Zoe to the
        ' top, then Ann, then Bob.
        sheet.SortRows(1, True, True)
        Assert.Equal({"Zoe", "Ann", "Bob"}, {sheet.GetText(0, 0), sheet.GetText(1, 0), sheet.GetText(2, 0)})
        Assert.Equal("Aigle", sheet.GetText(0, 1))

        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SpreadTests.xlsx")
        mSprd.SaveExcel(sFile)
        ' With useHeaderRow:=False, MiniExcel keys each row by column letter ("A", "B") and reads
        ' the first row as data. A count of 3 therefore shows the workbook holds no header row.
        Dim oRows = MiniExcelLibs.MiniExcel.Query(sFile, useHeaderRow:=False).Cast(Of IDictionary(Of String, Object)).ToList()
        Assert.Equal(3, oRows.Count)
        Assert.Equal({"Zoe", "Aigle"}, oRows(0).Values.Select(Function(v) CStr(v)).ToArray())
        ' The last exported row is Bob's, so the sorted order reached the file.
        Assert.Equal("Bob", CStr(oRows(2)("A")))
    End Sub

    <Fact>
    Public Sub SelectInSpread_NoRow_EmptiesSheet()
        ' The sheet is filled first, so the query that matches nothing must empty a loaded grid.
        ' It is not enough for the grid to stay empty.
        db_SelectInSpread(0, "select NOM, CLUB from TSPREAD", mSprd)
        Assert.Equal(0, db_SelectInSpread(0, "select NOM, CLUB from TSPREAD where NOM='None'", mSprd))
        Assert.Equal(0, GetSprdOngletSheet(mSprd).RowCount)
    End Sub

End Class
