' Stand-in for FarPoint Spread's Excel export (FarPoint.Excel, FpSpread.SaveExcel): writes each sheet of the
' grid as a worksheet of a real .xlsx workbook through MiniExcel; custom headers are written when the flags ask.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports MiniExcelLibs

Namespace FarPoint.Excel
    Friend Module ExcelWriter

        Friend Sub Save(spread As FpSpread, fileName As String, flags As ExcelSaveFlags)
            Dim workbook As New Dictionary(Of String, Object)
            For Each sheet In spread.Sheets
                Dim name = If(String.IsNullOrEmpty(sheet.SheetName), "Sheet" & (workbook.Count + 1), sheet.SheetName)
                While workbook.ContainsKey(name)
                    name &= "_"
                End While
                workbook.Add(name, SheetRows(sheet, flags))
            Next
            ' The workbook always comes out as .xlsx and holds only values and shown texts.
            ' Spread's SaveExcel writes .xls unless UseOOXMLFormat is set, and it carries the
            ' cells' styles into the file.
            MiniExcel.SaveAs(fileName, workbook, printHeader:=False, excelType:=ExcelType.XLSX, overwriteFile:=True)
        End Sub

        ''' <summary>The sheet's rows, each a column-keyed dictionary: column headers first, row headers leading.</summary>
        Private Function SheetRows(sheet As SheetView, flags As ExcelSaveFlags) As List(Of Dictionary(Of String, Object))
            Dim withColumnHeaders = (flags And ExcelSaveFlags.SaveCustomColumnHeaders) <> 0 AndAlso sheet.ColumnHeader.Visible
            Dim withRowHeaders = (flags And ExcelSaveFlags.SaveCustomRowHeaders) <> 0 AndAlso sheet.RowHeader.Visible
            Dim rows As New List(Of Dictionary(Of String, Object))
            If withColumnHeaders Then
                For h = 0 To sheet.ColumnHeader.RowCount - 1
                    Dim line As New Dictionary(Of String, Object)
                    If withRowHeaders Then
                        For k = 0 To sheet.RowHeader.ColumnCount - 1
                            line.Add("H" & k, sheet.SheetCorner.Cells(h, k).Text)
                        Next
                    End If
                    For c = 0 To sheet.ColumnCount - 1
                        line.Add("C" & c, sheet.ColumnHeader.Cells(h, c).Text)
                    Next
                    rows.Add(line)
                Next
            End If
            For r = 0 To sheet.RowCount - 1
                Dim line As New Dictionary(Of String, Object)
                If withRowHeaders Then
                    For k = 0 To sheet.RowHeader.ColumnCount - 1
                        line.Add("H" & k, sheet.RowHeader.Cells(r, k).Text)
                    Next
                End If
                For c = 0 To sheet.ColumnCount - 1
                    line.Add("C" & c, CellValue(sheet, r, c))
                Next
                rows.Add(line)
            Next
            Return rows
        End Function

        ''' <summary>Numbers and dates keep their value; other cells give the text they show.</summary>
        Private Function CellValue(sheet As SheetView, row As Integer, column As Integer) As Object
            Dim value = sheet.GetValue(row, column)
            Dim cellType = sheet.GetCellType(row, column)
            If (TypeOf value Is Date OrElse (value IsNot Nothing AndAlso Not TypeOf value Is String AndAlso Not TypeOf value Is Boolean AndAlso IsNumeric(value))) AndAlso
               (TypeOf cellType Is GeneralCellType OrElse TypeOf cellType Is NumberCellType OrElse TypeOf cellType Is DateTimeCellType OrElse TypeOf cellType Is TextCellType) Then Return value
            Return sheet.GetText(row, column)
        End Function

    End Module
End Namespace
