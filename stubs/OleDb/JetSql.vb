' Stand-in for the Jet SQL parser behind System.Data.OleDb (the Access ACE engine can't be had here): only
' the Jet syntax that SQLite reads otherwise is rewritten before the statement goes to SQLite: "text" and
' #m/d/yyyy# literals, True/False, a bare now, Rnd(), distinctrow, left(), top n, update of several tables, an alias
' without "as" after update or delete from, an alias of the select list used further on in it, and the
' operators ^ + - / \ mod & (Jet's meaning on dates, texts and Nulls: see JetFunctions.vb).
Imports System.Globalization

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Enum TokenKind
            Text
            Number
            Name
            [Operator]
            Open
            Close
            Comma
            Other
        End Enum

        Private Class Token
            Public Kind As TokenKind
            Public Value As String
            Public Sub New(ByVal eKind As TokenKind, ByVal sValue As String)
                Kind = eKind
                Value = sValue
            End Sub
        End Class

        Private Shared ReadOnly KEYWORDS As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "select", "from", "where", "and", "or", "not", "on", "as", "by", "order", "group", "having", "between",
            "like", "in", "is", "case", "when", "then", "else", "end", "set", "values", "union", "all", "distinct",
            "join", "inner", "outer", "cross", "into", "insert", "update", "delete", "exists",
            "limit", "mod", "escape"}

        ' Binary operators by binding, tightest first, and the SQLite function each becomes.
        Private Shared ReadOnly LEVELS As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase) From {
            {"^", 6}, {"*", 5}, {"/", 5}, {"\", 4}, {"mod", 3}, {"+", 2}, {"-", 2}, {"&", 1}}
        Private Shared ReadOnly CALLS As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"^", "JETPOWER"}, {"/", "JETDIV"}, {"\", "JETINTDIV"}, {"mod", "JETMOD"}, {"+", "JETADD"}, {"-", "JETSUB"}, {"&", "JETCONCAT"}}

        Friend Shared Function IsQuery(ByVal sSql As String) As Boolean
            Dim s As String = sSql.TrimStart(" "c, "("c, vbCr(0), vbLf(0), vbTab(0))
            Return s.StartsWith("select", StringComparison.OrdinalIgnoreCase)
        End Function

        Friend Shared Function Rewrite(ByVal sSql As String) As String
            Dim t As List(Of Token) = Tokenize(sSql)
            For i As Integer = t.Count - 1 To 0 Step -1
                If t(i).Kind = TokenKind.Name Then
                    Select Case t(i).Value.ToLowerInvariant
                        Case "true" : t(i) = New Token(TokenKind.Number, "-1")
                        Case "false" : t(i) = New Token(TokenKind.Number, "0")
                        ' Jet's distinctrow drops rows that repeat over all fields of the
                        ' underlying tables, whereas distinct, which the stub puts in its place,
                        ' compares only the selected columns, so the two can keep different rows
                        ' when the select list leaves fields out.
                        Case "distinctrow" : t(i).Value = "distinct"
                        Case "left"
                            ' left is a keyword to SQLite (left join): the function goes by another name.
                            If i + 1 < t.Count AndAlso t(i + 1).Kind = TokenKind.Open Then t(i).Value = "JETLEFT"
                        Case "rnd"
                            ' Jet draws Rnd() without an argument once for the whole statement.
                            If i + 2 < t.Count AndAlso t(i + 1).Kind = TokenKind.Open AndAlso t(i + 2).Kind = TokenKind.Close Then
                                t.RemoveRange(i + 1, 2)
                                t(i) = New Token(TokenKind.Number, JetRnd.Draw.ToString("R", CultureInfo.InvariantCulture))
                            End If
                        Case "now"
                            If i + 1 >= t.Count OrElse t(i + 1).Kind <> TokenKind.Open Then
                                t.InsertRange(i + 1, {New Token(TokenKind.Open, "("), New Token(TokenKind.Close, ")")})
                            End If
                    End Select
                End If
            Next
            RewriteTop(t)
            RewriteAliases(t)
            RewriteUpdate(t)
            For iLevel As Integer = 6 To 1 Step -1
                RewriteOperators(t, iLevel)
            Next
            Return String.Join(" ", t.Select(Function(x) x.Value))
        End Function

        Private Shared Function Tokenize(ByVal s As String) As List(Of Token)
            Dim t As New List(Of Token), i As Integer = 0, j As Integer
            While i < s.Length
                Dim c As Char = s(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "'"c OrElse c = """"c Then
                    ' A "text" is a literal in Jet: it becomes a 'text'.
                    Dim sb As New Text.StringBuilder
                    j = i + 1
                    While j < s.Length
                        If s(j) = c Then
                            If j + 1 < s.Length AndAlso s(j + 1) = c Then
                                sb.Append(c) : j += 2 : Continue While
                            End If
                            Exit While
                        End If
                        sb.Append(s(j)) : j += 1
                    End While
                    t.Add(New Token(TokenKind.Text, "'" & sb.ToString.Replace("'", "''") & "'"))
                    i = j + 1
                ElseIf c = "#"c AndAlso s.IndexOf("#"c, i + 1) > i Then
                    ' #m/d/yyyy [h:n:s]# is a date in Jet, written in the US order.
                    j = s.IndexOf("#"c, i + 1)
                    Dim d As Date
                    If Date.TryParse(s.Substring(i + 1, j - i - 1), CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                        t.Add(New Token(TokenKind.Text, "'" & JetValue.FromDate(d) & "'"))
                        i = j + 1
                    Else
                        t.Add(New Token(TokenKind.Other, "#")) : i += 1
                    End If
                ElseIf c = "-"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "-"c Then
                    j = s.IndexOf(vbLf, i)
                    i = If(j < 0, s.Length, j + 1)
                ElseIf c = "/"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "*"c Then
                    j = s.IndexOf("*/", i + 2)
                    i = If(j < 0, s.Length, j + 2)
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "["c Then
                    ' A name takes its qualifiers with it: A.NOM, [T].[COL], A.*
                    j = i
                    Do
                        If j < s.Length AndAlso s(j) = "["c Then
                            Dim k As Integer = s.IndexOf("]"c, j)
                            j = If(k < 0, s.Length, k + 1)
                        Else
                            While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c)
                                j += 1
                            End While
                        End If
                        If j + 1 < s.Length AndAlso s(j) = "."c AndAlso (Char.IsLetter(s(j + 1)) OrElse s(j + 1) = "_"c OrElse s(j + 1) = "["c OrElse s(j + 1) = "*"c) Then
                            j += 1
                            If s(j) = "*"c Then j += 1 : Exit Do
                        Else
                            Exit Do
                        End If
                    Loop
                    t.Add(New Token(TokenKind.Name, s.Substring(i, j - i)))
                    i = j
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1))) Then
                    j = i
                    While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c)
                        j += 1
                    End While
                    If j + 1 < s.Length AndAlso (s(j) = "e"c OrElse s(j) = "E"c) AndAlso (Char.IsDigit(s(j + 1)) OrElse "+-".IndexOf(s(j + 1)) >= 0) Then
                        j += 2
                        While j < s.Length AndAlso Char.IsDigit(s(j))
                            j += 1
                        End While
                    End If
                    t.Add(New Token(TokenKind.Number, s.Substring(i, j - i)))
                    i = j
                ElseIf c = "("c Then
                    t.Add(New Token(TokenKind.Open, "(")) : i += 1
                ElseIf c = ")"c Then
                    t.Add(New Token(TokenKind.Close, ")")) : i += 1
                ElseIf c = ","c Then
                    t.Add(New Token(TokenKind.Comma, ",")) : i += 1
                ElseIf i + 1 < s.Length AndAlso {"<=", ">=", "<>", "!=", "||", "=="}.Contains(s.Substring(i, 2)) Then
                    t.Add(New Token(TokenKind.Operator, s.Substring(i, 2))) : i += 2
                ElseIf "+-*/\&=<>^".IndexOf(c) >= 0 Then
                    t.Add(New Token(TokenKind.Operator, c.ToString)) : i += 1
                Else
                    t.Add(New Token(TokenKind.Other, c.ToString)) : i += 1
                End If
            End While
            Return t
        End Function

        Private Shared Function IsWord(ByVal x As Token, ByVal sWord As String) As Boolean
            Return x.Kind = TokenKind.Name AndAlso String.Equals(x.Value, sWord, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Shared Function MatchClose(ByVal t As List(Of Token), ByVal iOpen As Integer) As Integer
            Dim iDepth As Integer = 0
            For i As Integer = iOpen To t.Count - 1
                If t(i).Kind = TokenKind.Open Then iDepth += 1
                If t(i).Kind = TokenKind.Close Then
                    iDepth -= 1
                    If iDepth = 0 Then Return i
                End If
            Next
            Return -1
        End Function

        Private Shared Function MatchOpen(ByVal t As List(Of Token), ByVal iClose As Integer) As Integer
            Dim iDepth As Integer = 0
            For i As Integer = iClose To 0 Step -1
                If t(i).Kind = TokenKind.Close Then iDepth += 1
                If t(i).Kind = TokenKind.Open Then
                    iDepth -= 1
                    If iDepth = 0 Then Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>select [distinct] top n ... becomes select [distinct] ... limit n; a member of a
        ''' union is wrapped, select * from (select ... limit n), so that n applies to it alone; the
        ''' order by after the last member stays outside: it sorts the whole union.</summary>
        Private Shared Sub RewriteTop(ByVal t As List(Of Token))
            For i As Integer = 0 To t.Count - 3
                If Not IsWord(t(i), "select") Then Continue For
                Dim k As Integer = i + 1
                If IsWord(t(k), "distinct") OrElse IsWord(t(k), "all") Then k += 1
                If k + 1 >= t.Count OrElse Not IsWord(t(k), "top") OrElse t(k + 1).Kind <> TokenKind.Number Then Continue For
                Dim sCount As String = t(k + 1).Value
                t.RemoveRange(k, 2)
                Dim iEnd As Integer = k, iDepth As Integer = 0, bUnion As Boolean = i > 0 AndAlso IsWord(t(i - 1), "union")
                While iEnd < t.Count
                    If t(iEnd).Kind = TokenKind.Open Then iDepth += 1
                    If t(iEnd).Kind = TokenKind.Close Then
                        If iDepth = 0 Then Exit While
                        iDepth -= 1
                    End If
                    If iDepth = 0 AndAlso IsWord(t(iEnd), "union") Then bUnion = True : Exit While
                    If iDepth = 0 AndAlso bUnion AndAlso IsWord(t(iEnd), "order") Then Exit While
                    iEnd += 1
                End While
                ' Here limit n gives at most n rows, whereas Jet's top n also returns every row
                ' tied with the last one on the order by columns. A Jet top n percent is not taken
                ' as a share of the rows: n becomes the row limit and the word percent is left in
                ' the select list.
                t.InsertRange(iEnd, {New Token(TokenKind.Name, "limit"), New Token(TokenKind.Number, sCount)})
                If bUnion Then
                    t.Insert(iEnd + 2, New Token(TokenKind.Close, ")"))
                    t.InsertRange(i, {New Token(TokenKind.Name, "select"), New Token(TokenKind.Name, "*"), New Token(TokenKind.Name, "from"), New Token(TokenKind.Open, "(")})
                End If
            Next
        End Sub

        ''' <summary>In Jet a later column of the select list may use the alias of an earlier one
        ''' (asc(N.NOME)-64 as ASCII, choose(ASCII,4,2,1) as UN): the alias becomes its expression.</summary>
        Private Shared Sub RewriteAliases(ByVal t As List(Of Token))
            For i As Integer = 0 To t.Count - 1
                If Not IsWord(t(i), "select") Then Continue For
                Dim aliases As New Dictionary(Of String, List(Of Token))(StringComparer.OrdinalIgnoreCase)
                Dim iItem As Integer = i + 1, iDepth As Integer = 0, j As Integer = i + 1
                While j < t.Count
                    If t(j).Kind = TokenKind.Open Then iDepth += 1
                    If t(j).Kind = TokenKind.Close Then iDepth -= 1
                    If iDepth < 0 OrElse (iDepth = 0 AndAlso (IsWord(t(j), "from") OrElse IsWord(t(j), "union"))) Then Exit While
                    If iDepth = 0 AndAlso t(j).Kind = TokenKind.Comma Then iItem = j + 1
                    If t(j).Kind = TokenKind.Name AndAlso aliases.ContainsKey(t(j).Value) AndAlso
                       Not (j + 1 < t.Count AndAlso t(j + 1).Kind = TokenKind.Open) AndAlso Not IsWord(t(j - 1), "as") Then
                        Dim expression As List(Of Token) = aliases(t(j).Value)
                        t.RemoveAt(j)
                        t.InsertRange(j, expression.Select(Function(x) New Token(x.Kind, x.Value)))
                        j += expression.Count - 1
                    ElseIf iDepth = 0 AndAlso IsWord(t(j), "as") AndAlso j + 1 < t.Count AndAlso t(j + 1).Kind = TokenKind.Name Then
                        ' An alias that names a column its own expression reads stays that column.
                        Dim expression As New List(Of Token) From {New Token(TokenKind.Open, "(")}
                        expression.AddRange(t.GetRange(iItem, j - iItem))
                        expression.Add(New Token(TokenKind.Close, ")"))
                        Dim sAlias As String = t(j + 1).Value
                        If Not expression.Any(Function(x) String.Equals(x.Value, sAlias, StringComparison.OrdinalIgnoreCase)) Then aliases(sAlias) = expression
                        j += 1
                    End If
                    j += 1
                End While
            Next
        End Sub

        ''' <summary>update T1 A, T2 B set A.X=B.Y where ... becomes SQLite's update T1 as A set X=B.Y
        ''' from T2 as B where ...: the table updated is the one the first column set names.
        ''' delete from T A takes its "as" as well.</summary>
        Private Shared Sub RewriteUpdate(ByVal t As List(Of Token))
            ' delete from T A where ...: SQLite wants the alias after "as".
            If t.Count > 3 AndAlso IsWord(t(0), "delete") AndAlso IsWord(t(1), "from") AndAlso t(3).Kind = TokenKind.Name AndAlso Not KEYWORDS.Contains(t(3).Value) Then
                t.Insert(3, New Token(TokenKind.Name, "as"))
            End If
            If t.Count < 4 OrElse Not IsWord(t(0), "update") Then Exit Sub
            Dim iSet As Integer = t.FindIndex(Function(x) IsWord(x, "set"))
            If iSet < 2 Then Exit Sub
            Dim tables As New List(Of List(Of Token)) From {New List(Of Token)}
            For i As Integer = 1 To iSet - 1
                If t(i).Kind = TokenKind.Comma Then
                    tables.Add(New List(Of Token))
                ElseIf Not IsWord(t(i), "as") Then
                    tables.Last.Add(t(i))
                End If
            Next
            ' The column set, up to the top level's where: each name right before a "=" loses its qualifier.
            Dim sTarget As String = "", iDepth As Integer = 0, iWhere As Integer = iSet + 1
            While iWhere < t.Count AndAlso Not (iDepth = 0 AndAlso IsWord(t(iWhere), "where"))
                If t(iWhere).Kind = TokenKind.Open Then iDepth += 1
                If t(iWhere).Kind = TokenKind.Close Then iDepth -= 1
                iWhere += 1
            End While
            iDepth = 0
            For i As Integer = iSet + 1 To iWhere - 1
                If t(i).Kind = TokenKind.Open Then iDepth += 1
                If t(i).Kind = TokenKind.Close Then iDepth -= 1
                If iDepth = 0 AndAlso t(i).Kind = TokenKind.Name AndAlso i + 1 < iWhere AndAlso t(i + 1).Value = "=" AndAlso
                   (i = iSet + 1 OrElse t(i - 1).Kind = TokenKind.Comma) AndAlso t(i).Value.Contains(".") Then
                    If sTarget.Length = 0 Then sTarget = t(i).Value.Substring(0, t(i).Value.LastIndexOf("."c))
                    t(i) = New Token(TokenKind.Name, t(i).Value.Substring(t(i).Value.LastIndexOf("."c) + 1))
                End If
            Next
            Dim target As List(Of Token) = tables.Find(Function(x) x.Any(Function(y) String.Equals(y.Value, sTarget, StringComparison.OrdinalIgnoreCase)))
            If target Is Nothing Then target = tables(0)
            tables.Remove(target)
            Dim head As New List(Of Token) From {t(0), target(0)}
            If target.Count > 1 Then head.AddRange({New Token(TokenKind.Name, "as"), target(1)})
            If tables.Count > 0 Then
                Dim from As New List(Of Token) From {New Token(TokenKind.Name, "from")}
                For Each table As List(Of Token) In tables
                    If from.Count > 1 Then from.Add(New Token(TokenKind.Comma, ","))
                    from.Add(table(0))
                    If table.Count > 1 Then from.AddRange({New Token(TokenKind.Name, "as"), table(1)})
                Next
                t.InsertRange(iWhere, from)
            End If
            t.RemoveRange(0, iSet)
            t.InsertRange(0, head)
        End Sub

        Private Shared Function IsBinary(ByVal t As List(Of Token), ByVal i As Integer) As Boolean
            If Not ((t(i).Kind = TokenKind.Operator AndAlso LEVELS.ContainsKey(t(i).Value)) OrElse IsWord(t(i), "mod")) Then Return False
            If t(i).Value <> "-" AndAlso t(i).Value <> "+" Then Return True
            ' + and - are signs after nothing, "(", ",", an operator or a keyword.
            If i = 0 Then Return False
            Dim p As Token = t(i - 1)
            Return Not (p.Kind = TokenKind.Open OrElse p.Kind = TokenKind.Comma OrElse p.Kind = TokenKind.Operator OrElse
                        (p.Kind = TokenKind.Name AndAlso KEYWORDS.Contains(p.Value)))
        End Function

        Private Shared Function IsSign(ByVal t As List(Of Token), ByVal i As Integer) As Boolean
            Return (t(i).Value = "-" OrElse t(i).Value = "+") AndAlso t(i).Kind = TokenKind.Operator AndAlso Not IsBinary(t, i)
        End Function

        Private Shared Function IsValue(ByVal x As Token) As Boolean
            Return x.Kind = TokenKind.Text OrElse x.Kind = TokenKind.Number OrElse
                   (x.Kind = TokenKind.Name AndAlso Not KEYWORDS.Contains(x.Value))
        End Function

        ''' <summary>Start of the operand that ends at iEnd, taking in its signs and tighter operators.</summary>
        Private Shared Function OperandStart(ByVal t As List(Of Token), ByVal iEnd As Integer, ByVal iLevel As Integer) As Integer
            Dim j As Integer = iEnd
            Do
                If j < 0 Then Return -1
                If t(j).Kind = TokenKind.Close Then
                    j = MatchOpen(t, j)
                    If j < 0 Then Return -1
                    If j > 0 AndAlso t(j - 1).Kind = TokenKind.Name AndAlso Not KEYWORDS.Contains(t(j - 1).Value) Then j -= 1
                ElseIf Not IsValue(t(j)) Then
                    Return -1
                End If
                ' -a^b is -(a^b): ^ takes no sign on its left.
                While j > 0 AndAlso IsSign(t, j - 1) AndAlso iLevel < 6
                    j -= 1
                End While
                If j > 1 AndAlso IsBinary(t, j - 1) AndAlso LEVELS(t(j - 1).Value) >= iLevel Then
                    j -= 2
                Else
                    Return j
                End If
            Loop
        End Function

        ''' <summary>End of the operand that starts at iStart, taking in its signs and tighter operators.</summary>
        Private Shared Function OperandEnd(ByVal t As List(Of Token), ByVal iStart As Integer, ByVal iLevel As Integer) As Integer
            Dim j As Integer = iStart
            Do
                While j < t.Count AndAlso t(j).Kind = TokenKind.Operator AndAlso (t(j).Value = "-" OrElse t(j).Value = "+")
                    j += 1
                End While
                If j >= t.Count Then Return -1
                If t(j).Kind = TokenKind.Open Then
                    j = MatchClose(t, j)
                ElseIf t(j).Kind = TokenKind.Name AndAlso j + 1 < t.Count AndAlso t(j + 1).Kind = TokenKind.Open AndAlso Not KEYWORDS.Contains(t(j).Value) Then
                    j = MatchClose(t, j + 1)
                ElseIf Not IsValue(t(j)) Then
                    Return -1
                End If
                If j < 0 Then Return -1
                If j + 1 < t.Count AndAlso IsBinary(t, j + 1) AndAlso LEVELS(t(j + 1).Value) > iLevel Then
                    j += 2
                Else
                    Return j
                End If
            Loop
        End Function

        ''' <summary>Each operator of the level, from the left, becomes a call: a + b gives JETADD(a,b).</summary>
        Private Shared Sub RewriteOperators(ByVal t As List(Of Token), ByVal iLevel As Integer)
            Dim i As Integer = 0
            While i < t.Count
                If IsBinary(t, i) AndAlso LEVELS(t(i).Value) = iLevel AndAlso CALLS.ContainsKey(t(i).Value) Then
                    Dim iStart As Integer = OperandStart(t, i - 1, iLevel), iEnd As Integer = OperandEnd(t, i + 1, iLevel)
                    If iStart >= 0 AndAlso iEnd >= 0 Then
                        Dim jetCall As New List(Of Token)
                        If t(i).Value = "&" AndAlso IsWord(t(iStart), CALLS("&")) AndAlso MatchClose(t, iStart + 1) = i - 1 Then
                            ' a & b & c is one call JETCONCAT(a,b,c): a long chain of nested calls overflows SQLite's parser stack.
                            jetCall.AddRange(t.GetRange(iStart, i - 1 - iStart))
                        Else
                            jetCall.AddRange({New Token(TokenKind.Name, CALLS(t(i).Value)), New Token(TokenKind.Open, "(")})
                            jetCall.AddRange(t.GetRange(iStart, i - iStart))
                        End If
                        jetCall.Add(New Token(TokenKind.Comma, ","))
                        jetCall.AddRange(t.GetRange(i + 1, iEnd - i))
                        jetCall.Add(New Token(TokenKind.Close, ")"))
                        t.RemoveRange(iStart, iEnd - iStart + 1)
                        t.InsertRange(iStart, jetCall)
                        i = iStart
                    End If
                End If
                i += 1
            End While
        End Sub

    End Class

End Namespace
