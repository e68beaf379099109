' Stand-in for FarPoint Spread's calculation engine (FarPoint.CalcEngine): not served by any registry.
' It evaluates the cells' A1-style formulas: numbers, "text", TRUE/FALSE, cell references and ranges,
' + - * / ^ & = <> < > <= >=, and the common worksheet functions.
Imports System.Globalization
Imports FarPoint.Win.Spread

Namespace FarPoint.CalcEngine

    Friend Module Formulas

        ''' <summary>Evaluates every formula of the sheet into its cell's value; a failing formula gives "#VALUE!".</summary>
        Friend Sub Recalculate(sheet As SheetView)
            Dim done As New HashSet(Of CellData)
            For r = 0 To sheet.RowCount - 1
                For c = 0 To sheet.ColumnCount - 1
                    Dim d = sheet.Cells.Area.GetData(r, c, False)
                    If d IsNot Nothing AndAlso Not String.IsNullOrEmpty(d.Formula) Then CellValue(sheet, r, c, done, New HashSet(Of CellData))
                Next
            Next
        End Sub

        Private Function CellValue(sheet As SheetView, row As Integer, column As Integer, done As HashSet(Of CellData), busy As HashSet(Of CellData)) As Object
            Dim d = sheet.Cells.Area.GetData(row, column, False)
            If d Is Nothing Then Return Nothing
            If String.IsNullOrEmpty(d.Formula) OrElse done.Contains(d) Then Return d.Value
            If Not busy.Add(d) Then Return "#REF!"
            Try
                d.Value = New Parser(d.Formula, Function(r, c) CellValue(sheet, r, c, done, busy)).Parse()
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is IndexOutOfRangeException
                d.Value = "#VALUE!"
            End Try
            busy.Remove(d)
            done.Add(d)
            Return d.Value
        End Function

        ''' <summary>A block of cells named in a formula (A1:D5).</summary>
        Private Class Range
            Public Values As New List(Of Object)
        End Class

        Private Class Parser
            Private ReadOnly text As String
            Private ReadOnly valueOf As Func(Of Integer, Integer, Object)
            Private pos As Integer

            Public Sub New(formula As String, valueOf As Func(Of Integer, Integer, Object))
                text = formula.TrimStart("="c)
                Me.valueOf = valueOf
            End Sub

            Public Function Parse() As Object
                Dim result = Comparison()
                SkipSpaces()
                If pos < text.Length Then Throw New FormatException(text)
                Return If(TypeOf result Is Range, CType(result, Range).Values.FirstOrDefault(), result)
            End Function

            Private Sub SkipSpaces()
                While pos < text.Length AndAlso Char.IsWhiteSpace(text(pos))
                    pos += 1
                End While
            End Sub

            Private Function Accept(token As String) As Boolean
                SkipSpaces()
                If String.Compare(text, pos, token, 0, token.Length, StringComparison.OrdinalIgnoreCase) = 0 Then
                    pos += token.Length
                    Return True
                End If
                Return False
            End Function

            Private Function Comparison() As Object
                Dim left = Concatenation()
                For Each op In {"<>", "<=", ">=", "=", "<", ">"}
                    If Accept(op) Then Return Compare(left, Concatenation(), op)
                Next
                Return left
            End Function

            Private Function Concatenation() As Object
                Dim left = Additive()
                While Accept("&")
                    left = AsText(left) & AsText(Additive())
                End While
                Return left
            End Function

            Private Function Additive() As Object
                Dim left = Multiplicative()
                Do
                    If Accept("+") Then
                        left = AsNumber(left) + AsNumber(Multiplicative())
                    ElseIf Accept("-") Then
                        left = AsNumber(left) - AsNumber(Multiplicative())
                    Else
                        Return left
                    End If
                Loop
            End Function

            Private Function Multiplicative() As Object
                Dim left = Power()
                Do
                    If Accept("*") Then
                        left = AsNumber(left) * AsNumber(Power())
                    ElseIf Accept("/") Then
                        Dim divisor = AsNumber(Power())
                        left = If(divisor = 0, CObj("#DIV/0!"), AsNumber(left) / divisor)
                    Else
                        Return left
                    End If
                Loop
            End Function

            Private Function Power() As Object
                Dim left = Unary()
                While Accept("^")
                    left = Math.Pow(AsNumber(left), AsNumber(Unary()))
                End While
                Return left
            End Function

            Private Function Unary() As Object
                If Accept("-") Then Return -AsNumber(Unary())
                If Accept("+") Then Return AsNumber(Unary())
                Dim value = Primary()
                If Accept("%") Then Return AsNumber(value) / 100
                Return value
            End Function

            Private Function Primary() As Object
                SkipSpaces()
                If pos >= text.Length Then Throw New FormatException(text)
                Dim ch = text(pos)
                If ch = "("c Then
                    pos += 1
                    Dim inner = Comparison()
                    If Not Accept(")") Then Throw New FormatException(text)
                    Return inner
                End If
                If ch = """"c Then
                    Dim sb As New System.Text.StringBuilder
                    pos += 1
                    Do
                        If pos >= text.Length Then Throw New FormatException(text)
                        If text(pos) = """"c Then
                            If pos + 1 < text.Length AndAlso text(pos + 1) = """"c Then sb.Append(""""c) : pos += 2 : Continue Do
                            pos += 1
                            Exit Do
                        End If
                        sb.Append(text(pos)) : pos += 1
                    Loop
                    Return sb.ToString()
                End If
                If Char.IsDigit(ch) OrElse ch = "."c Then
                    Dim start = pos
                    While pos < text.Length AndAlso (Char.IsDigit(text(pos)) OrElse text(pos) = "."c OrElse
                          ((text(pos) = "E"c OrElse text(pos) = "e"c) AndAlso pos + 1 < text.Length AndAlso (Char.IsDigit(text(pos + 1)) OrElse text(pos + 1) = "-"c OrElse text(pos + 1) = "+"c)))
                        pos += If(text(pos) = "E"c OrElse text(pos) = "e"c, 2, 1)
                    End While
                    Return Double.Parse(text.Substring(start, pos - start), CultureInfo.InvariantCulture)
                End If
                Dim nameStart = pos
                While pos < text.Length AndAlso (Char.IsLetterOrDigit(text(pos)) OrElse text(pos) = "$"c OrElse text(pos) = "_"c OrElse text(pos) = "."c)
                    pos += 1
                End While
                Dim name = text.Substring(nameStart, pos - nameStart).ToUpperInvariant()
                If name = "" Then Throw New FormatException(text)
                If Accept("(") Then Return CallFunction(name, Arguments())
                If name = "TRUE" Then Return True
                If name = "FALSE" Then Return False
                Dim row1, column1 As Integer
                If Not ParseReference(name, row1, column1) Then Throw New FormatException(name)
                If Accept(":") Then
                    Dim endStart = pos
                    While pos < text.Length AndAlso (Char.IsLetterOrDigit(text(pos)) OrElse text(pos) = "$"c)
                        pos += 1
                    End While
                    Dim row2, column2 As Integer
                    If Not ParseReference(text.Substring(endStart, pos - endStart).ToUpperInvariant(), row2, column2) Then Throw New FormatException(text)
                    Dim range As New Range
                    For r = Math.Min(row1, row2) To Math.Max(row1, row2)
                        For c = Math.Min(column1, column2) To Math.Max(column1, column2)
                            range.Values.Add(valueOf(r, c))
                        Next
                    Next
                    Return range
                End If
                Return valueOf(row1, column1)
            End Function

            Private Shared Function ParseReference(name As String, ByRef row As Integer, ByRef column As Integer) As Boolean
                Dim m = System.Text.RegularExpressions.Regex.Match(name, "^\$?([A-Z]{1,3})\$?([0-9]+)$")
                If Not m.Success Then Return False
                column = 0
                For Each ch In m.Groups(1).Value
                    column = column * 26 + (AscW(ch) - AscW("A"c) + 1)
                Next
                column -= 1
                row = Integer.Parse(m.Groups(2).Value) - 1
                Return True
            End Function

            Private Function Arguments() As List(Of Object)
                Dim args As New List(Of Object)
                If Accept(")") Then Return args
                Do
                    args.Add(Comparison())
                    If Accept(")") Then Return args
                    If Not Accept(",") AndAlso Not Accept(";") Then Throw New FormatException(text)
                Loop
            End Function

            ''' <summary>The values of the arguments, ranges opened out.</summary>
            Private Shared Function Flatten(args As List(Of Object)) As List(Of Object)
                Dim result As New List(Of Object)
                For Each a In args
                    If TypeOf a Is Range Then result.AddRange(CType(a, Range).Values) Else result.Add(a)
                Next
                Return result
            End Function

            Private Shared Function Numbers(args As List(Of Object)) As IEnumerable(Of Double)
                Return Flatten(args).Where(Function(v) IsNumber(v)).Select(Function(v) AsNumber(v))
            End Function

            Private Function CallFunction(name As String, args As List(Of Object)) As Object
                Dim arg = Function(i As Integer) If(i < args.Count, If(TypeOf args(i) Is Range, CType(args(i), Range).Values.FirstOrDefault(), args(i)), Nothing)
                Select Case name
                    Case "SUM" : Return Numbers(args).Sum()
                    Case "MIN" : Return If(Numbers(args).Any(), Numbers(args).Min(), 0.0)
                    Case "MAX" : Return If(Numbers(args).Any(), Numbers(args).Max(), 0.0)
                    Case "AVERAGE" : Return Numbers(args).Average()
                    Case "COUNT" : Return CDbl(Numbers(args).Count())
                    Case "COUNTA" : Return CDbl(Flatten(args).Where(Function(v) Not IsBlank(v)).Count())
                    ' The criterion is compared by Matches alone, so * and ? count as plain
                    ' characters here, whereas Spread's COUNTIF and SUMIF read them as wildcards.
                    Case "COUNTIF" : Return CDbl(Flatten(args.Take(1).ToList()).Where(Function(v) Matches(v, arg(1))).Count())
                    ' Any third argument, the range to sum, is ignored, and the matching numbers
                    ' of the first range are summed instead. Spread's SUMIF sums the cells of the
                    ' third range that sit beside the matches.
                    Case "SUMIF" : Return Flatten(args.Take(1).ToList()).Where(Function(v) Matches(v, arg(1))).Where(Function(v) IsNumber(v)).Sum(Function(v) AsNumber(v))
                    Case "IF" : Return If(AsBoolean(arg(0)), arg(1), If(args.Count > 2, arg(2), CObj(False)))
                    Case "AND" : Return Flatten(args).All(Function(v) AsBoolean(v))
                    Case "OR" : Return Flatten(args).Any(Function(v) AsBoolean(v))
                    Case "NOT" : Return Not AsBoolean(arg(0))
                    Case "ISBLANK" : Return IsBlank(arg(0))
                    Case "ISNUMBER" : Return IsNumber(arg(0))
                    Case "ABS" : Return Math.Abs(AsNumber(arg(0)))
                    Case "INT" : Return Math.Floor(AsNumber(arg(0)))
                    Case "ROUND" : Return Math.Round(AsNumber(arg(0)), CInt(AsNumber(arg(1))), MidpointRounding.AwayFromZero)
                    ' With a zero divisor this gives NaN rather than the #DIV/0! error of Spread's
                    ' MOD. For example, MOD(5, 0) works out as 5 - 0 * Floor(Infinity), and 0
                    ' times infinity is NaN.
                    Case "MOD" : Return AsNumber(arg(0)) - AsNumber(arg(1)) * Math.Floor(AsNumber(arg(0)) / AsNumber(arg(1)))
                    Case "LEN" : Return CDbl(AsText(arg(0)).Length)
                    Case "TRIM" : Return String.Join(" ", AsText(arg(0)).Split({" "c}, StringSplitOptions.RemoveEmptyEntries))
                    Case "UPPER" : Return AsText(arg(0)).ToUpper()
                    Case "LOWER" : Return AsText(arg(0)).ToLower()
                    Case "LEFT" : Return Strings.Left(AsText(arg(0)), If(args.Count > 1, CInt(AsNumber(arg(1))), 1))
                    Case "RIGHT" : Return Strings.Right(AsText(arg(0)), If(args.Count > 1, CInt(AsNumber(arg(1))), 1))
                    Case "MID" : Return Strings.Mid(AsText(arg(0)), CInt(AsNumber(arg(1))), CInt(AsNumber(arg(2))))
                    ' Text that is not found gives 0 here, from IndexOf's -1 plus 1, where
                    ' Spread's FIND returns the #VALUE! error.
                    Case "FIND" : Return CDbl(AsText(arg(1)).IndexOf(AsText(arg(0)), If(args.Count > 2, CInt(AsNumber(arg(2))) - 1, 0), StringComparison.Ordinal) + 1)
                    Case "SUBSTITUTE" : Return AsText(arg(0)).Replace(AsText(arg(1)), AsText(arg(2)))
                    Case "CONCATENATE" : Return String.Concat(Flatten(args).Select(Function(v) AsText(v)))
                    Case "VALUE" : Return AsNumber(arg(0))
                    ' The format is read as a .NET numeric format string, with every comma turned
                    ' into a point, and not as one of Spread's number-format codes.
                    Case "TEXT" : Return AsNumber(arg(0)).ToString(AsText(arg(1)).Replace(",", "."), CultureInfo.CurrentCulture)
                    Case "TODAY" : Return Date.Today
                    Case "NOW" : Return Date.Now
                    Case "DATE" : Return New Date(CInt(AsNumber(arg(0))), CInt(AsNumber(arg(1))), CInt(AsNumber(arg(2))))
                    Case "YEAR" : Return CDbl(AsDate(arg(0)).Year)
                    Case "MONTH" : Return CDbl(AsDate(arg(0)).Month)
                    Case "DAY" : Return CDbl(AsDate(arg(0)).Day)
                    ' Any second argument, the numbering type, is ignored: Sunday is always 1 and
                    ' Saturday 7, as DayOfWeek plus 1 gives, whereas Spread's WEEKDAY honours that
                    ' argument.
                    Case "WEEKDAY" : Return CDbl(AsDate(arg(0)).DayOfWeek + 1)
                End Select
                Throw New FormatException(name)
            End Function

            ''' <summary>COUNTIF's criterion: "=5", "&gt;3", "text" or a value.</summary>
            Private Shared Function Matches(value As Object, criterion As Object) As Boolean
                Dim c = AsText(criterion)
                For Each op In {"<>", "<=", ">=", "=", "<", ">"}
                    If c.StartsWith(op) Then
                        Dim operand = c.Substring(op.Length)
                        Dim n As Double
                        Return AsBoolean(Compare(value, If(Double.TryParse(operand, NumberStyles.Float, CultureInfo.InvariantCulture, n), CObj(n), operand), op))
                    End If
                Next
                Return AsBoolean(Compare(value, criterion, "="))
            End Function

            Private Shared Function Compare(a As Object, b As Object, op As String) As Object
                Dim result As Integer
                If IsNumber(a) AndAlso IsNumber(b) Then
                    result = AsNumber(a).CompareTo(AsNumber(b))
                ElseIf TypeOf a Is Date OrElse TypeOf b Is Date Then
                    result = AsDate(a).CompareTo(AsDate(b))
                Else
                    result = String.Compare(AsText(a), AsText(b), StringComparison.CurrentCultureIgnoreCase)
                End If
                Select Case op
                    Case "=" : Return result = 0
                    Case "<>" : Return result <> 0
                    Case "<" : Return result < 0
                    Case ">" : Return result > 0
                    Case "<=" : Return result <= 0
                    Case Else : Return result >= 0
                End Select
            End Function

            Private Shared Function IsBlank(v As Object) As Boolean
                Return v Is Nothing OrElse IsDBNull(v) OrElse (TypeOf v Is String AndAlso CStr(v) = "")
            End Function

            Private Shared Function IsNumber(v As Object) As Boolean
                Return v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is Boolean AndAlso Not TypeOf v Is Date AndAlso Not IsDBNull(v) AndAlso IsNumeric(v)
            End Function

            Private Shared Function AsNumber(v As Object) As Double
                If TypeOf v Is Range Then v = CType(v, Range).Values.FirstOrDefault()
                If IsBlank(v) Then Return 0
                If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
                If TypeOf v Is Date Then Return CDate(v).ToOADate()
                If TypeOf v Is String Then Return Double.Parse(CStr(v), NumberStyles.Float, CultureInfo.CurrentCulture)
                Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
            End Function

            Private Shared Function AsDate(v As Object) As Date
                If TypeOf v Is Date Then Return CDate(v)
                If TypeOf v Is String Then Return Date.Parse(CStr(v), CultureInfo.CurrentCulture)
                Return Date.FromOADate(AsNumber(v))
            End Function

            Private Shared Function AsText(v As Object) As String
                If TypeOf v Is Range Then v = CType(v, Range).Values.FirstOrDefault()
                If IsBlank(v) Then Return ""
                If TypeOf v Is Boolean Then Return If(CBool(v), "TRUE", "FALSE")
                Return Convert.ToString(v, CultureInfo.CurrentCulture)
            End Function

            Private Shared Function AsBoolean(v As Object) As Boolean
                If TypeOf v Is Range Then v = CType(v, Range).Values.FirstOrDefault()
                If TypeOf v Is Boolean Then Return CBool(v)
                If IsBlank(v) Then Return False
                If TypeOf v Is String Then
                    Dim b As Boolean
                    If Boolean.TryParse(CStr(v), b) Then Return b
                End If
                Return AsNumber(v) <> 0
            End Function
        End Class

    End Module

End Namespace
