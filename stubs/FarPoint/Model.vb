' Stand-in for FarPoint Spread (not served by any registry): styles, rows, columns and cells of a sheet.
' A cell's data lives in its Row, keyed by its Column object, so rows and columns move with their cells.
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    ''' <summary>Appearance shared by the sheet's default style, rows, columns and cells (unset: Empty, Nothing, General).
    ''' A style standing for a range of rows or columns (Members) writes to each of them and reads the first.</summary>
    Public Class StyleInfo
        Friend Members As List(Of StyleInfo)
        Friend Function Target() As StyleInfo
            Return If(Members Is Nothing, Me, Members(0))
        End Function
        Friend Sub SetAll(action As Action(Of StyleInfo))
            If Members Is Nothing Then action(Me) Else Members.ForEach(action)
        End Sub
        Private backColorValue As Color
        Public Property BackColor As Color
            Get
                Return Target().backColorValue
            End Get
            Set(value As Color)
                SetAll(Sub(s) s.backColorValue = value)
            End Set
        End Property
        Private foreColorValue As Color
        Public Property ForeColor As Color
            Get
                Return Target().foreColorValue
            End Get
            Set(value As Color)
                SetAll(Sub(s) s.foreColorValue = value)
            End Set
        End Property
        Private fontValue As Font
        Public Property Font As Font
            Get
                Return Target().fontValue
            End Get
            Set(value As Font)
                SetAll(Sub(s) s.fontValue = value)
            End Set
        End Property
        Private horizontalAlignmentValue As CellHorizontalAlignment
        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return Target().horizontalAlignmentValue
            End Get
            Set(value As CellHorizontalAlignment)
                SetAll(Sub(s) s.horizontalAlignmentValue = value)
            End Set
        End Property
        Private verticalAlignmentValue As CellVerticalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return Target().verticalAlignmentValue
            End Get
            Set(value As CellVerticalAlignment)
                SetAll(Sub(s) s.verticalAlignmentValue = value)
            End Set
        End Property
        Private cellTypeValue As ICellType
        Public Property CellType As ICellType
            Get
                Return Target().cellTypeValue
            End Get
            Set(value As ICellType)
                SetAll(Sub(s) s.cellTypeValue = value)
            End Set
        End Property
        Friend LockedValue As Boolean?
        Public Property Locked As Boolean
            Get
                Return Target().LockedValue.GetValueOrDefault()
            End Get
            Set(value As Boolean)
                SetAll(Sub(s) s.LockedValue = value)
            End Set
        End Property
        ''' <summary>
        ''' Unlike the properties above, these are plain values. On a range item from Rows(first,
        ''' last) or Columns(first, last), they stay on that item and reach none of its members.
        ''' Spread instead applies a setting made on a range to each row or column in it.
        ''' </summary>
        Public Property Border As FarPoint.Win.IBorder
        Public Property Renderer As Object
        Public Property NoteIndicatorColor As Color
        Public Property Parent As String
        Public Property TabStop As Boolean = True
        Public Property VisualStyles As FarPoint.Win.VisualStyles
        Public Property TextOrientation As FarPoint.Win.TextOrientation
        Public Property WordWrap As Boolean
        Public Property Name As String
    End Class

    ''' <summary>What one cell holds beyond its style.</summary>
    Friend Class CellData
        Inherits StyleInfo
        Public Value As Object
        Public Tag As Object
        Public Formula As String
        Public ColumnSpan As Integer = 1
        Public RowSpan As Integer = 1
        Public Function Copy() As CellData
            Return CType(MemberwiseClone(), CellData)
        End Function
    End Class

    Public Class Row
        Inherits StyleInfo
        Friend Owner As Rows
        Friend Data As New Dictionary(Of Column, CellData)
        Private labelText As String
        Private heightValue As Single = 20
        Public Property Height As Single
            Get
                Return CType(Target(), Row).heightValue
            End Get
            Set(value As Single)
                SetAll(Sub(s) CType(s, Row).heightValue = value)
            End Set
        End Property
        Private visibleValue As Boolean = True
        Public Property Visible As Boolean
            Get
                Return CType(Target(), Row).visibleValue
            End Get
            Set(value As Boolean)
                SetAll(Sub(s) CType(s, Row).visibleValue = value)
            End Set
        End Property
        ''' <summary>
        ''' As with Border and the others on StyleInfo, these are kept on this Row object only, so
        ''' setting them on a range row changes none of the rows it stands for, unlike Spread.
        ''' </summary>
        Public Property Tag As Object
        Public Property Resizable As Boolean = True
        Public Property MergePolicy As FarPoint.Win.Spread.Model.MergePolicy
        Public Property PageBreak As Boolean
        Public ReadOnly Property Index As Integer
            Get
                Return If(Owner Is Nothing, -1, Owner.Items.IndexOf(Target()))
            End Get
        End Property
        Public Sub Remove()
            Owner.Remove(Index, 1)
            Owner.Sheet?.Changed()
        End Sub
        Public Property Label As String
            Get
                If Owner IsNot Nothing AndAlso Owner.Sheet IsNot Nothing AndAlso Owner Is Owner.Sheet.Rows Then
                    Dim h = Owner.Sheet.RowHeader
                    If h.ColumnCount > 0 Then Return h.Cells(Index, h.ColumnCount - 1).Text
                End If
                Return labelText
            End Get
            Set(value As String)
                labelText = value
                If Owner IsNot Nothing AndAlso Owner.Sheet IsNot Nothing AndAlso Owner Is Owner.Sheet.Rows Then
                    Dim h = Owner.Sheet.RowHeader
                    If h.ColumnCount > 0 Then h.Cells(Index, h.ColumnCount - 1).Value = value
                End If
            End Set
        End Property
        Friend Function GetData(column As Column, create As Boolean) As CellData
            Dim d As CellData = Nothing
            If Not Data.TryGetValue(column, d) AndAlso create Then
                d = New CellData()
                Data(column) = d
            End If
            Return d
        End Function
    End Class

    Public Class Column
        Inherits StyleInfo
        Friend Owner As Columns
        Private labelText As String
        Private widthValue As Single = 60
        Public Property Width As Single
            Get
                Return CType(Target(), Column).widthValue
            End Get
            Set(value As Single)
                SetAll(Sub(s) CType(s, Column).widthValue = value)
            End Set
        End Property
        Private visibleValue As Boolean = True
        Public Property Visible As Boolean
            Get
                Return CType(Target(), Column).visibleValue
            End Get
            Set(value As Boolean)
                SetAll(Sub(s) CType(s, Column).visibleValue = value)
            End Set
        End Property
        Public Property Tag As Object
        Public Property Resizable As Boolean = True
        Public Property MergePolicy As FarPoint.Win.Spread.Model.MergePolicy
        ''' <summary>
        ''' The formula is only stored: no cell of the column gets it and nothing is computed,
        ''' unlike Spread, which applies a column's formula to the column's cells.
        ''' </summary>
        Public Property Formula As String
        Public ReadOnly Property Index As Integer
            Get
                Return If(Owner Is Nothing, -1, Owner.Items.IndexOf(Target()))
            End Get
        End Property
        Public Property Label As String
            Get
                If Owner IsNot Nothing AndAlso Owner.Sheet IsNot Nothing AndAlso Owner Is Owner.Sheet.Columns Then
                    Dim h = Owner.Sheet.ColumnHeader
                    If h.RowCount > 0 Then Return h.Cells(h.RowCount - 1, Index).Text
                End If
                Return labelText
            End Get
            Set(value As String)
                labelText = value
                If Owner IsNot Nothing AndAlso Owner.Sheet IsNot Nothing AndAlso Owner Is Owner.Sheet.Columns Then
                    Dim h = Owner.Sheet.ColumnHeader
                    If h.RowCount > 0 Then h.Cells(h.RowCount - 1, Index).Value = value
                End If
            End Set
        End Property
        Friend Function GetPreferredWidth() As Single
            Dim w As Single = 20
            If Owner IsNot Nothing AndAlso Owner.Sheet IsNot Nothing AndAlso Owner Is Owner.Sheet.Columns Then
                Dim f = If(Font, Owner.Sheet.DefaultFont)
                For r = 0 To Owner.Sheet.RowCount - 1
                    w = Math.Max(w, TextRenderer.MeasureText(Owner.Sheet.Cells(r, Index).Text, f).Width + 6)
                Next
            End If
            Return w
        End Function
    End Class


    ''' <summary>What Rows and Columns share: their items in order, counted, added, removed and sliced.</summary>
    Public MustInherit Class HeaderItems(Of T)
        Friend Items As New List(Of T)
        Friend Sheet As SheetView
        ''' <summary>A new item with the settings of Default.</summary>
        Protected MustOverride Function NewItem() As T
        ''' <summary>An item that sets each of the given ones.</summary>
        Protected MustOverride Function NewRange(members As List(Of StyleInfo)) As T
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return Items(index)
            End Get
        End Property
        Default Public ReadOnly Property Item(first As Integer, last As Integer) As T
            Get
                Return NewRange(Items.GetRange(first, last - first + 1).Cast(Of StyleInfo).ToList())
            End Get
        End Property
        Public Function [Get](index As Integer) As T
            Return Items(index)
        End Function
        Public Sub Add(index As Integer, count As Integer)
            For i = 1 To count
                Items.Insert(Math.Min(index, Items.Count), NewItem())
            Next
        End Sub
        Public Overridable Sub Remove(index As Integer, count As Integer)
            Items.RemoveRange(index, Math.Min(count, Items.Count - index))
        End Sub
        Friend Sub SetCount(value As Integer)
            If value > Items.Count Then Add(Items.Count, value - Items.Count) Else If value < Items.Count Then Remove(value, Items.Count - value)
        End Sub
    End Class

    Public Class Rows
        Inherits HeaderItems(Of Row)
        Public ReadOnly Property [Default] As New Row
        Friend Sub New(sheet As SheetView, count As Integer)
            Me.Sheet = sheet
            Add(0, count)
        End Sub
        Protected Overrides Function NewItem() As Row
            Return New Row With {.Owner = Me, .Height = [Default].Height, .Visible = [Default].Visible}
        End Function
        Protected Overrides Function NewRange(members As List(Of StyleInfo)) As Row
            Return New Row With {.Owner = Me, .Members = members}
        End Function
    End Class

    Public Class Columns
        Inherits HeaderItems(Of Column)
        Public ReadOnly Property [Default] As New Column
        Friend Sub New(sheet As SheetView, count As Integer)
            Me.Sheet = sheet
            Add(0, count)
        End Sub
        Protected Overrides Function NewItem() As Column
            Return New Column With {.Owner = Me, .Width = [Default].Width, .Visible = [Default].Visible}
        End Function
        Protected Overrides Function NewRange(members As List(Of StyleInfo)) As Column
            Return New Column With {.Owner = Me, .Members = members}
        End Function
        Public Overrides Sub Remove(index As Integer, count As Integer)
            For Each c In Items.GetRange(index, Math.Min(count, Items.Count - index))
                c.Owner = Nothing
            Next
            MyBase.Remove(index, count)
        End Sub
    End Class

    ''' <summary>A block of cells: the rows and columns of the data area, a header or the corner.</summary>
    Friend Class Area
        Public Sheet As SheetView
        Public Rows As Rows
        Public Columns As Columns
        Public StyleSource As Func(Of StyleInfo)
        ''' <summary>False where the rows (or columns) are the data area's: a header cell takes no style from them.</summary>
        Public InheritRows As Boolean = True
        Public InheritColumns As Boolean = True
        Public Sub New(sheet As SheetView, rows As Rows, columns As Columns)
            Me.Sheet = sheet : Me.Rows = rows : Me.Columns = columns
            StyleSource = Function() sheet.DefaultStyle
        End Sub
        Public ReadOnly Property DefaultStyle As StyleInfo
            Get
                Return StyleSource()
            End Get
        End Property
        Public Function GetData(row As Integer, column As Integer, create As Boolean) As CellData
            If row < 0 OrElse column < 0 OrElse row >= Rows.Count OrElse column >= Columns.Count Then
                If create Then Throw New ArgumentOutOfRangeException(NameOf(row))
                Return Nothing
            End If
            Return Rows.Items(row).GetData(Columns.Items(column), create)
        End Function
        ''' <summary>The cell type in force: the cell's, else its row's, column's, the sheet's default.</summary>
        Public Function CellTypeOf(row As Integer, column As Integer) As ICellType
            Dim d = GetData(row, column, False)
            If d IsNot Nothing AndAlso d.CellType IsNot Nothing Then Return d.CellType
            If InheritRows AndAlso row >= 0 AndAlso row < Rows.Count AndAlso Rows.Items(row).CellType IsNot Nothing Then Return Rows.Items(row).CellType
            If InheritColumns AndAlso column >= 0 AndAlso column < Columns.Count AndAlso Columns.Items(column).CellType IsNot Nothing Then Return Columns.Items(column).CellType
            If DefaultStyle.CellType IsNot Nothing Then Return DefaultStyle.CellType
            Return GeneralCellType.Shared
        End Function
        ''' <summary>A style value in force, looked up in the cell, its row, its column, the area's default.</summary>
        Public Function Resolve(Of T)(row As Integer, column As Integer, pick As Func(Of StyleInfo, T), isSet As Func(Of T, Boolean), areaDefault As StyleInfo) As T
            Dim d = GetData(row, column, False)
            If d IsNot Nothing AndAlso isSet(pick(d)) Then Return pick(d)
            If InheritRows AndAlso row >= 0 AndAlso row < Rows.Count AndAlso isSet(pick(Rows.Items(row))) Then Return pick(Rows.Items(row))
            If InheritColumns AndAlso column >= 0 AndAlso column < Columns.Count AndAlso isSet(pick(Columns.Items(column))) Then Return pick(Columns.Items(column))
            Return If(areaDefault Is Nothing, Nothing, pick(areaDefault))
        End Function
        Public Function IsLocked(row As Integer, column As Integer) As Boolean
            Dim d = GetData(row, column, False)
            If d IsNot Nothing AndAlso d.LockedValue.HasValue Then Return d.LockedValue.Value
            If row >= 0 AndAlso row < Rows.Count AndAlso Rows.Items(row).LockedValue.HasValue Then Return Rows.Items(row).LockedValue.Value
            If column >= 0 AndAlso column < Columns.Count AndAlso Columns.Items(column).LockedValue.HasValue Then Return Columns.Items(column).LockedValue.Value
            Return DefaultStyle.Locked
        End Function
    End Class

    ''' <summary>One cell or a block of cells of a sheet: reads come from the first cell, writes go to all.</summary>
    Public Class Cell
        Friend ReadOnly Area As Area
        Friend ReadOnly Row1, Column1, Row2, Column2 As Integer
        Friend Sub New(area As Area, row As Integer, column As Integer, row2 As Integer, column2 As Integer)
            Me.Area = area : Row1 = row : Column1 = column : Me.Row2 = row2 : Me.Column2 = column2
        End Sub
        Private Function Data() As CellData
            Return Area.GetData(Row1, Column1, False)
        End Function
        Private Sub SetAll(action As Action(Of CellData))
            For r = Row1 To Row2
                For c = Column1 To Column2
                    action(Area.GetData(r, c, True))
                Next
            Next
            Area.Sheet.Changed()
        End Sub
        Public ReadOnly Property Row As Row
            Get
                Return Area.Rows(Row1)
            End Get
        End Property
        Public ReadOnly Property Column As Column
            Get
                Return Area.Columns(Column1)
            End Get
        End Property
        Public Property Value As Object
            Get
                Return Data()?.Value
            End Get
            Set(v As Object)
                SetAll(Sub(d) d.Value = v)
            End Set
        End Property
        Public Property Text As String
            Get
                Return Area.CellTypeOf(Row1, Column1).Format(Value)
            End Get
            Set(v As String)
                For r = Row1 To Row2
                    For c = Column1 To Column2
                        Area.GetData(r, c, True).Value = Area.CellTypeOf(r, c).Parse(v)
                    Next
                Next
                Area.Sheet.Changed()
            End Set
        End Property
        Public Sub ResetText()
            Value = Nothing
        End Sub
        Public Property Tag As Object
            Get
                Return Data()?.Tag
            End Get
            Set(v As Object)
                SetAll(Sub(d) d.Tag = v)
            End Set
        End Property
        Public Property Formula As String
            Get
                Return Data()?.Formula
            End Get
            Set(v As String)
                ' The formula text is only stored, and Value is never computed from it, unlike
                ' Spread, which evaluates a cell's formula into the cell's value.
                If Not String.IsNullOrEmpty(v) Then Area.Sheet.HasFormulas = True
                SetAll(Sub(d) d.Formula = v)
            End Set
        End Property
        Public Property CellType As ICellType
            Get
                Return Data()?.CellType
            End Get
            Set(v As ICellType)
                SetAll(Sub(d) d.CellType = v)
            End Set
        End Property
        Public Property Locked As Boolean
            Get
                Return Area.IsLocked(Row1, Column1)
            End Get
            Set(v As Boolean)
                SetAll(Sub(d) d.LockedValue = v)
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return Area.Resolve(Row1, Column1, Function(s) s.BackColor, Function(c) Not c.IsEmpty, Area.DefaultStyle)
            End Get
            Set(v As Color)
                SetAll(Sub(d) d.BackColor = v)
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return Area.Resolve(Row1, Column1, Function(s) s.ForeColor, Function(c) Not c.IsEmpty, Area.DefaultStyle)
            End Get
            Set(v As Color)
                SetAll(Sub(d) d.ForeColor = v)
            End Set
        End Property
        Public Property Font As Font
            Get
                Return Area.Resolve(Row1, Column1, Function(s) s.Font, Function(f) f IsNot Nothing, Area.DefaultStyle)
            End Get
            Set(v As Font)
                SetAll(Sub(d) d.Font = v)
            End Set
        End Property
        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return Area.Resolve(Row1, Column1, Function(s) s.HorizontalAlignment, Function(a) a <> CellHorizontalAlignment.General, Area.DefaultStyle)
            End Get
            Set(v As CellHorizontalAlignment)
                SetAll(Sub(d) d.HorizontalAlignment = v)
            End Set
        End Property
        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return Area.Resolve(Row1, Column1, Function(s) s.VerticalAlignment, Function(a) a <> CellVerticalAlignment.General, Area.DefaultStyle)
            End Get
            Set(v As CellVerticalAlignment)
                SetAll(Sub(d) d.VerticalAlignment = v)
            End Set
        End Property
        Public Property Border As FarPoint.Win.IBorder
            Get
                Return Data()?.Border
            End Get
            Set(v As FarPoint.Win.IBorder)
                SetAll(Sub(d) d.Border = v)
            End Set
        End Property
        Public Property TextOrientation As FarPoint.Win.TextOrientation
            Get
                Return If(Data()?.TextOrientation, FarPoint.Win.TextOrientation.Horizontal)
            End Get
            Set(v As FarPoint.Win.TextOrientation)
                SetAll(Sub(d) d.TextOrientation = v)
            End Set
        End Property
        Public Property TabStop As Boolean
            Get
                Return If(Data()?.TabStop, True)
            End Get
            Set(v As Boolean)
                SetAll(Sub(d) d.TabStop = v)
            End Set
        End Property
    End Class

    Public Class Cells
        Friend ReadOnly Area As Area
        Friend Sub New(area As Area)
            Me.Area = area
        End Sub
        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(Area, row, column, row, column)
            End Get
        End Property
        Default Public ReadOnly Property Item(row As Integer, column As Integer, row2 As Integer, column2 As Integer) As Cell
            Get
                Return New Cell(Area, row, column, row2, column2)
            End Get
        End Property
        Public Function [Get](row As Integer, column As Integer) As Cell
            Return Item(row, column)
        End Function
    End Class

    ''' <summary>Column header, row header or sheet corner: a block of cells with its own rows or columns.</summary>
    Public Class Header
        Friend Area As Area
        Public Property Visible As Boolean = True
        Public Property AutoText As HeaderAutoText = HeaderAutoText.Letters
        Public ReadOnly Property DefaultStyle As New StyleInfo
        Friend Sub New(area As Area, autoText As HeaderAutoText)
            Me.Area = area : Me.AutoText = autoText
            area.StyleSource = Function() DefaultStyle
        End Sub
        Public ReadOnly Property Rows As Rows
            Get
                Return Area.Rows
            End Get
        End Property
        Public ReadOnly Property Columns As Columns
            Get
                Return Area.Columns
            End Get
        End Property
        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(Area)
            End Get
        End Property
        Public Property RowCount As Integer
            Get
                Return Area.Rows.Count
            End Get
            Set(value As Integer)
                Area.Rows.SetCount(value)
            End Set
        End Property
        Public Property ColumnCount As Integer
            Get
                Return Area.Columns.Count
            End Get
            Set(value As Integer)
                Area.Columns.SetCount(value)
            End Set
        End Property
        ''' <summary>The cells' values as text, a tab between cells and a line break between rows.</summary>
        Public Function GetClipValue(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer) As String
            Dim lines As New List(Of String)
            For r = row To row + rowCount - 1
                Dim rowIndex = r
                lines.Add(String.Join(vbTab, Enumerable.Range(column, columnCount).Select(Function(c) Convert.ToString(Area.GetData(rowIndex, c, False)?.Value))))
            Next
            Return String.Join(vbCrLf, lines) & vbCrLf
        End Function
    End Class

End Namespace
