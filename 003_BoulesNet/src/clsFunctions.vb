' Turns raw database field values, which may be DBNull, into typed values, and substitutes fixed
' sentinel values when a field is missing. It also normalises strings into uppercase without
' accents and offers digit and capitalisation checks. The helpers are independent; only vb_FmtDate
' delegates to vb_FormatDate. Option Compare Text makes the = comparisons, the Like test and the
' Select Case below case-insensitive.
Option Compare Text
Public Class clsFunctions
    Friend Const MASQUE_DATE As String = "dd.MM.yyyy"

    Public Function vb_FmtDate(ByVal vale As Object) As Date
        Return vb_FormatDate(vale)
    End Function
    Public Shared Function vb_FormatDate(ByVal vale As Object) As Date
        ' vale must not be Nothing, since .Equals is called on it. DBNull or "" gives the sentinel
        ' 1/1/1000, and anything else is implicitly converted to Date.
        If vale.Equals(DBNull.Value) OrElse vale.ToString = "" Then
            Return #1/1/1000#
        Else
            Return vale
        End If
    End Function
    Public Shared Function vb_FormatString(ByVal vale As Object) As String
        If vale.Equals(DBNull.Value) Then
            Return ""
        Else
            Return vale.ToString
        End If
    End Function
    Public Shared Function vb_FormatBoolean(ByVal vale As Object) As Boolean
        If vale.Equals(DBNull.Value) Then
            ' Only "O" counts as True, and because of Option Compare Text "o" does as well.
            Return False
        ElseIf vale.ToString = "O" Then 'Valeur O pour 'Oui'
            Return True
        End If
        Return False
    End Function
    Public Shared Function vb_FormatInteger(ByVal vale As Object) As Integer
        ' Val reads the leading number and converts it to Integer with banker's rounding, e.g.
        ' "12abc" → 12, "abc" → 0, "2.5" → 2.
        If vale.Equals(DBNull.Value) OrElse vale.ToString = "" Then
            Return -9999999
        Else
            Return Val(vale.ToString)
        End If
    End Function

    Public Shared Function vb_FormatFloat(ByVal vale As Object) As Single
        ' Missing values give -10000000, which callers can tell apart from a parsed 0.
        If vale.Equals(DBNull.Value) OrElse vale.ToString = "" Then
            Return -10000000
        Else
            Return Val(vale.ToString)
        End If
    End Function

    Public Shared Function MajusculeSansAccent(ByVal mot As String) As String
        Dim sNouv As String = ""
        Dim sCarTemp As String
        ' The per-character pass runs only when some character falls outside the Chr(0)–"~" range,
        ' and plain strings are just uppercased.
        If mot Like "*[!" & Chr(0) & "-~]*" Then
            For i As Integer = 0 To mot.Length - 1 'Traite chaque lettre de la chaine "mot" pour état accentué
                sCarTemp = mot.Substring(i, 1)
                ' Characters not listed are kept unchanged, e.g. "Façade" → "FACADE".
                Select Case sCarTemp
                    Case "â", "ä", "à", "á", "Â", "Ä", "À", "Á", "Ã", "Å", "ã", "å", "æ", "Æ"
                        sCarTemp = "A"
                    Case "ê", "ë", "è", "é", "Ê", "Ë", "È", "É"
                        sCarTemp = "E"
                    Case "î", "ï", "ì", "í", "Î", "Ï", "Ì", "Í"
                        sCarTemp = "I"
                    Case "Ò", "Ó", "Ô", "Õ", "Ö", "Ø", "ò", "ó", "ô", "õ", "ö"
                        sCarTemp = "O"
                    Case "û", "ü", "ú", "ù", "Û", "Ü", "Ù", "Ú"
                        sCarTemp = "U"
                    Case "ÿ", "ý", "Ý", "Ÿ"
                        sCarTemp = "Y"
                    Case "ç", "Ç"
                        sCarTemp = "C"
                    Case "ñ", "Ñ"
                        sCarTemp = "N"
                    Case "Š", "š"
                        sCarTemp = "S"
                End Select
                sNouv = sNouv & sCarTemp

            Next
            mot = sNouv
        End If
        Return mot.ToUpper
    End Function
    Public Shared Function ChaineContientChiffre(ByVal ps As String) As Boolean
        ' String.Contains compares ordinally, so Option Compare Text has no effect on it.
        If ps.Contains("0") OrElse ps.Contains("1") OrElse ps.Contains("2") OrElse ps.Contains("3") _
        OrElse ps.Contains("4") OrElse ps.Contains("5") OrElse ps.Contains("6") OrElse ps.Contains("7") _
        OrElse ps.Contains("8") OrElse ps.Contains("9") Then Return True
        Return False
    End Function
    Public Shared Function ChainePremierCarEnMaj(ByVal ps As String) As String
        If ps.Length > 0 Then
            ' Only the first character changes, e.g. "boules" → "Boules".
            Return ps.Substring(0, 1).ToUpper & ps.Substring(1, Len(ps) - 1)
        Else
            Return ""
        End If
    End Function


End Class
