' Stand-in for FarPoint Spread (not served by any registry): FarPoint.Win.Serializer, which writes a sheet
' (sizes, headers, styles, cell types, values and formulas) as XML and reads it back.
Imports System.Globalization
Imports System.Reflection
Imports System.Xml.Linq
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win

    Public NotInheritable Class Serializer

        Private Sub New()
        End Sub

        Public Shared Function GetObjectXml(value As Object, name As String) As String
            ' Passing any object other than a SheetView throws an InvalidCastException here,
            ' whereas FarPoint's Serializer also writes other serializable Spread objects.
            Dim sheet = CType(value, SheetView)
            Dim root As New XElement(name)
            WriteProperties(root, sheet)
            root.Add(WriteObject("DefaultStyle", sheet.DefaultStyle))
            For Each area In {("Data", sheet.Cells.Area), ("ColumnHeader", sheet.ColumnHeader.Area), ("RowHeader", sheet.RowHeader.Area), ("SheetCorner", sheet.SheetCorner.Area)}
                Dim el As New XElement(area.Item1, New XAttribute("RowCount", area.Item2.Rows.Count), New XAttribute("ColumnCount", area.Item2.Columns.Count))
                For Each c In area.Item2.Columns.Items
                    el.Add(WriteObject("Column", c))
                Next
                For Each r In area.Item2.Rows.Items
                    Dim rowElement = WriteObject("Row", r)
                    For Each kv In r.Data
                        Dim cellElement = WriteObject("Cell", kv.Value)
                        cellElement.SetAttributeValue("Column", area.Item2.Columns.Items.IndexOf(kv.Key))
                        If kv.Key.Owner IsNot area.Item2.Columns Then Continue For
                        If kv.Value.Value IsNot Nothing Then
                            cellElement.SetAttributeValue("ValueType", kv.Value.Value.GetType().FullName)
                            cellElement.Add(New XElement("Value", ToText(kv.Value.Value)))
                        End If
                        For Each f In {("Formula", kv.Value.Formula), ("Tag", TryCast(kv.Value.Tag, String))}
                            If f.Item2 IsNot Nothing Then cellElement.SetAttributeValue(f.Item1, f.Item2)
                        Next
                        cellElement.SetAttributeValue("RowSpan", kv.Value.RowSpan)
                        cellElement.SetAttributeValue("ColumnSpan", kv.Value.ColumnSpan)
                        rowElement.Add(cellElement)
                    Next
                    el.Add(rowElement)
                Next
                root.Add(el)
            Next
            Return root.ToString()
        End Function

        Public Shared Function LoadObjectXml(type As Type, xml As String, name As String) As Object
            ' The type argument is ignored and a new SheetView is always returned, unlike
            ' FarPoint, which builds an object of the type it is given.
            Dim sheet As New SheetView
            LoadInto(sheet, xml, name)
            Return sheet
        End Function

        Friend Shared Sub LoadInto(sheet As SheetView, xml As String, name As String)
            Dim root = XElement.Parse(xml)
            For Each area In {("Data", sheet.Cells.Area), ("ColumnHeader", sheet.ColumnHeader.Area), ("RowHeader", sheet.RowHeader.Area), ("SheetCorner", sheet.SheetCorner.Area)}
                Dim el = root.Element(area.Item1)
                If el Is Nothing Then Continue For
                area.Item2.Rows.SetCount(0) : area.Item2.Columns.SetCount(0)
                area.Item2.Rows.SetCount(CInt(el.Attribute("RowCount"))) : area.Item2.Columns.SetCount(CInt(el.Attribute("ColumnCount")))
            Next
            ReadProperties(root, sheet)
            ' The file's default style takes the place of the sheet's, as its cells take the place of the old ones.
            sheet.DefaultStyle = Nothing
            ReadProperties(root.Element("DefaultStyle"), sheet.DefaultStyle)
            For Each area In {("Data", sheet.Cells.Area), ("ColumnHeader", sheet.ColumnHeader.Area), ("RowHeader", sheet.RowHeader.Area), ("SheetCorner", sheet.SheetCorner.Area)}
                Dim el = root.Element(area.Item1)
                If el Is Nothing Then Continue For
                Dim i = 0
                For Each c In el.Elements("Column")
                    ReadProperties(c, area.Item2.Columns(i)) : i += 1
                Next
                i = 0
                For Each r In el.Elements("Row")
                    ReadProperties(r, area.Item2.Rows(i))
                    For Each cellElement In r.Elements("Cell")
                        Dim d = area.Item2.GetData(i, CInt(cellElement.Attribute("Column")), True)
                        ReadProperties(cellElement, d)
                        Dim valueType = CStr(cellElement.Attribute("ValueType"))
                        If valueType IsNot Nothing Then d.Value = FromText(cellElement.Element("Value").Value, Type.GetType(valueType))
                        d.Formula = CStr(cellElement.Attribute("Formula"))
                        If d.Formula IsNot Nothing Then sheet.HasFormulas = True
                        d.Tag = CStr(cellElement.Attribute("Tag"))
                        d.RowSpan = CInt(cellElement.Attribute("RowSpan"))
                        d.ColumnSpan = CInt(cellElement.Attribute("ColumnSpan"))
                    Next
                    i += 1
                Next
            Next
        End Sub

        ''' <summary>Writes an object's simple read/write properties (text, numbers, enums, colours, fonts, cell type).</summary>
        Private Shared Function WriteObject(name As String, value As Object) As XElement
            Dim el As New XElement(name)
            WriteProperties(el, value)
            Return el
        End Function

        Private Shared Sub WriteProperties(el As XElement, value As Object)
            el.SetAttributeValue("Type", value.GetType().FullName)
            For Each p In value.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If Not p.CanRead OrElse Not p.CanWrite OrElse p.GetIndexParameters().Length > 0 Then Continue For
                Dim v = p.GetValue(value)
                If v Is Nothing Then Continue For
                If TypeOf v Is ICellType Then
                    el.Add(WriteObject(p.Name, v))
                ElseIf TypeOf v Is String() Then
                    el.Add(New XElement(p.Name, CType(v, String()).Select(Function(s) New XElement("Item", s))))
                ElseIf TypeOf v Is Color Then
                    If Not CType(v, Color).IsEmpty Then el.SetAttributeValue(p.Name, CType(v, Color).ToArgb())
                ElseIf TypeOf v Is Font Then
                    el.SetAttributeValue(p.Name, New FontConverter().ConvertToInvariantString(v))
                ElseIf IsSimple(p.PropertyType) Then
                    el.SetAttributeValue(p.Name, ToText(v))
                End If
            Next
        End Sub

        Private Shared Sub ReadProperties(el As XElement, value As Object)
            If el Is Nothing Then Return
            For Each p In value.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If Not p.CanRead OrElse Not p.CanWrite OrElse p.GetIndexParameters().Length > 0 Then Continue For
                Dim a = el.Attribute(p.Name)
                Dim child = el.Element(p.Name)
                Try
                    If child IsNot Nothing AndAlso GetType(ICellType).IsAssignableFrom(p.PropertyType) Then
                        Dim cellType = Activator.CreateInstance(Type.GetType(CStr(child.Attribute("Type"))))
                        ReadProperties(child, cellType)
                        p.SetValue(value, cellType)
                    ElseIf child IsNot Nothing AndAlso p.PropertyType Is GetType(String()) Then
                        p.SetValue(value, child.Elements("Item").Select(Function(i) i.Value).ToArray())
                    ElseIf a Is Nothing Then
                    ElseIf p.PropertyType Is GetType(Color) Then
                        p.SetValue(value, Color.FromArgb(CInt(a.Value)))
                    ElseIf p.PropertyType Is GetType(Font) Then
                        p.SetValue(value, New FontConverter().ConvertFromInvariantString(a.Value))
                    ElseIf IsSimple(p.PropertyType) Then
                        p.SetValue(value, FromText(a.Value, p.PropertyType))
                    End If
                Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is TargetInvocationException
                End Try
            Next
        End Sub

        Private Shared Function IsSimple(t As Type) As Boolean
            Return t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Date) OrElse t Is GetType(Decimal)
        End Function

        Private Shared Function ToText(value As Object) As String
            If TypeOf value Is Date Then Return CDate(value).ToString("o", CultureInfo.InvariantCulture)
            Return Convert.ToString(value, CultureInfo.InvariantCulture)
        End Function

        Private Shared Function FromText(text As String, t As Type) As Object
            If t Is Nothing OrElse t Is GetType(String) Then Return text
            If t.IsEnum Then Return [Enum].Parse(t, text)
            If t Is GetType(Date) Then Return Date.Parse(text, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
            Try
                Return Convert.ChangeType(text, t, CultureInfo.InvariantCulture)
            Catch ex As FormatException
                Return text
            End Try
        End Function

    End Class

End Namespace
