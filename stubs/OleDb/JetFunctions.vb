' Stand-in for the Jet expression service behind System.Data.OleDb (the Access ACE engine can't be had
' here): the Jet functions and operators the program's SQL calls, registered as SQLite functions
' (Mono.Data.Sqlite) with Jet's meaning. Dates travel as text 'yyyy-MM-dd HH:mm:ss'.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Jet's conversions between the values SQLite hands over (Long, Double, String, DBNull) and the
    ''' Jet types: a date is the text STORED_DATE, and counts as Jet's number of days since 30/12/1899.
    ''' </summary>
    Friend MustInherit Class JetValue
        Inherits SqliteFunction

        Friend Const STORED_DATE As String = "yyyy-MM-dd HH:mm:ss"
        Private Shared ReadOnly RE_Stored As New Regex("^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}$")
        ' Like Jet, a text date that the locale can't read is tried day first.
        Private Shared ReadOnly DAY_FIRST() As String = {"d.M.yyyy", "d/M/yyyy", "d-M-yyyy", "d.M.yyyy H:m:s", "d/M/yyyy H:m:s", "d-M-yyyy H:m:s"}

        Friend Shared Function IsNull(ByVal v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function

        Friend Shared Function AnyNull(ByVal args() As Object) As Boolean
            Return args.Any(Function(a) IsNull(a))
        End Function

        Friend Shared Function IsDate(ByVal v As Object) As Boolean
            Return TypeOf v Is Date OrElse (TypeOf v Is String AndAlso RE_Stored.IsMatch(CStr(v)))
        End Function

        Friend Shared Function FromDate(ByVal d As Date) As String
            Return d.ToString(STORED_DATE, CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function TryToDate(ByVal v As Object, ByRef d As Date) As Boolean
            If TypeOf v Is Date Then
                d = CDate(v)
            ElseIf TypeOf v Is String Then
                Dim s As String = CStr(v).Trim
                If Not (Date.TryParseExact(s, STORED_DATE, CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
                        Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse
                        Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
                        Date.TryParseExact(s, DAY_FIRST, CultureInfo.InvariantCulture, DateTimeStyles.None, d)) Then Return False
            ElseIf TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Double Then
                d = Date.FromOADate(CDbl(v))
            Else
                Return False
            End If
            Return True
        End Function

        Friend Shared Function ToDate(ByVal v As Object) As Date
            Dim d As Date
            If Not TryToDate(v, d) Then Throw New InvalidCastException(String.Format("Data type mismatch: '{0}' is not a date.", v))
            Return d
        End Function

        ''' <summary>A Jet number: Long stays Long, a date gives its day count, text is read as a number.</summary>
        Friend Shared Function ToNumber(ByVal v As Object) As Object
            If TypeOf v Is Long OrElse TypeOf v Is Double Then Return v
            If TypeOf v Is Integer Then Return CLng(v)
            If TypeOf v Is Boolean Then Return If(CBool(v), -1L, 0L)
            If IsDate(v) Then Return ToDate(v).ToOADate
            Dim d As Double
            If Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.CurrentCulture, d) OrElse
               Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                If d = Math.Floor(d) AndAlso Math.Abs(d) < Long.MaxValue Then Return CLng(d)
                Return d
            End If
            Throw New InvalidCastException(String.Format("Data type mismatch: '{0}' is not a number.", v))
        End Function

        Friend Shared Function ToText(ByVal v As Object) As String
            If IsDate(v) Then Return CStr(ToDate(v))
            If TypeOf v Is Double Then Return CStr(CDbl(v))
            Return v.ToString
        End Function

        Friend Shared Function IsTrue(ByVal v As Object) As Boolean
            Return Not IsNull(v) AndAlso CDbl(ToNumber(v)) <> 0
        End Function

        ''' <summary>Jet's Format: a date format (d m y h n s) formats a date, otherwise a number format.</summary>
        Friend Shared Function Format(ByVal v As Object, ByVal sFormat As String) As Object
            If IsNull(v) Then Return DBNull.Value
            If String.IsNullOrEmpty(sFormat) Then Return ToText(v)
            Dim d As Date
            Select Case sFormat.ToLowerInvariant
                Case "general date" : If TryToDate(v, d) Then Return CStr(d)
                Case "long date" : If TryToDate(v, d) Then Return d.ToLongDateString
                Case "short date" : If TryToDate(v, d) Then Return d.ToShortDateString
                Case "long time" : If TryToDate(v, d) Then Return d.ToLongTimeString
                Case "short time" : If TryToDate(v, d) Then Return d.ToString("HH:mm")
                Case "general number" : Return CDbl(ToNumber(v)).ToString("G", CultureInfo.CurrentCulture)
                Case "fixed" : Return CDbl(ToNumber(v)).ToString("0.00", CultureInfo.CurrentCulture)
                Case "standard" : Return CDbl(ToNumber(v)).ToString("#,##0.00", CultureInfo.CurrentCulture)
                Case "percent" : Return CDbl(ToNumber(v)).ToString("0.00%", CultureInfo.CurrentCulture)
            End Select
            If Regex.IsMatch(Regex.Replace(sFormat, """[^""]*""|\\.", ""), "[dmyhnswqDMYHNSWQ]") Then
                If Not TryToDate(If(TypeOf v Is String, CObj(CStr(v)), ToNumber(v)), d) Then Return ToText(v)
                Dim sNet As String = DateFormat(sFormat)
                Return d.ToString(If(sNet.Length = 1, "%" & sNet, sNet), CultureInfo.CurrentCulture)
            End If
            Dim n As Object
            Try
                n = ToNumber(v)
            Catch ex As InvalidCastException
                Return ToText(v)
            End Try
            Return CDbl(n).ToString(sFormat, CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Jet's date format letters (any case; m after h or before s is minutes, n is
        ''' minutes) as a .NET custom format; anything else is copied as a literal.</summary>
        Private Shared Function DateFormat(ByVal sFormat As String) As String
            Dim sNet As New Text.StringBuilder, i As Integer = 0, bHour As Boolean = False
            Dim b12h As Boolean = Regex.IsMatch(sFormat, "am/pm|a/p", RegexOptions.IgnoreCase)
            While i < sFormat.Length
                Dim c As Char = Char.ToLowerInvariant(sFormat(i))
                Dim n As Integer = 1
                While i + n < sFormat.Length AndAlso Char.ToLowerInvariant(sFormat(i + n)) = c AndAlso "dmyhns".IndexOf(c) >= 0
                    n += 1
                End While
                Select Case c
                    Case "d"c
                        sNet.Append(If(n = 5, CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, If(n >= 6, CultureInfo.CurrentCulture.DateTimeFormat.LongDatePattern, New String("d"c, n))))
                    Case "m"c
                        Dim sNext As String = sFormat.Substring(i + n).TrimStart(":"c, " "c, "."c).ToLowerInvariant
                        If n <= 2 AndAlso (bHour OrElse sNext.StartsWith("s")) Then
                            sNet.Append(New String("m"c, n))
                        Else
                            sNet.Append(New String("M"c, n))
                        End If
                    Case "y"c : sNet.Append(If(n >= 3, "yyyy", "yy"))
                    Case "h"c : sNet.Append(New String(If(b12h, "h"c, "H"c), Math.Min(n, 2))) : bHour = True
                    Case "n"c : sNet.Append(New String("m"c, Math.Min(n, 2)))
                    Case "s"c : sNet.Append(New String("s"c, Math.Min(n, 2)))
                    Case "a"c
                        Dim m As Match = Regex.Match(sFormat.Substring(i), "^(am/pm|a/p)", RegexOptions.IgnoreCase)
                        If m.Success Then
                            sNet.Append("tt") : n = m.Length
                        Else
                            sNet.Append("'a'")
                        End If
                    Case """"c
                        Dim iEnd As Integer = sFormat.IndexOf(""""c, i + 1)
                        If iEnd < 0 Then iEnd = sFormat.Length
                        sNet.Append("'").Append(sFormat.Substring(i + 1, iEnd - i - 1)).Append("'")
                        n = iEnd - i + 1
                    Case "\"c
                        If i + 1 < sFormat.Length Then sNet.Append("\").Append(sFormat(i + 1))
                        n = 2
                    Case "/"c, ":"c, " "c, "."c, ","c, "-"c
                        sNet.Append(sFormat(i))
                    Case Else
                        sNet.Append("\").Append(sFormat(i))
                End Select
                i += n
            End While
            Return sNet.ToString
        End Function

        ''' <summary>A failure comes back to SQLite as the statement's error, not thrown through it.</summary>
        Public NotOverridable Overrides Function Invoke(ByVal args() As Object) As Object
            Try
                Return Calculate(args)
            Catch ex As Exception
                Return ex
            End Try
        End Function

        Protected MustOverride Function Calculate(ByVal args() As Object) As Object

        Friend Shared Sub RegisterFunctions()
            For Each t As Type In GetType(JetValue).Assembly.GetTypes
                If t.IsSubclassOf(GetType(JetValue)) AndAlso Not t.IsAbstract Then
                    SqliteFunction.RegisterFunction(t)
                End If
            Next
        End Sub

    End Class

#Region "Operators (JetSql rewrites ^ + - / \ mod & into these calls)"

    ''' <summary>+ : date plus days gives a date, two texts are joined, otherwise a sum.</summary>
    <SqliteFunction(Name:="JETADD", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetAdd
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            If IsDate(args(0)) OrElse IsDate(args(1)) Then
                Return FromDate(Date.FromOADate(CDbl(ToNumber(args(0))) + CDbl(ToNumber(args(1)))))
            End If
            If TypeOf args(0) Is String AndAlso TypeOf args(1) Is String Then Return CStr(args(0)) & CStr(args(1))
            Dim a As Object = ToNumber(args(0)), b As Object = ToNumber(args(1))
            If TypeOf a Is Long AndAlso TypeOf b Is Long Then Return CLng(a) + CLng(b)
            Return CDbl(a) + CDbl(b)
        End Function
    End Class

    ''' <summary>- : date minus days gives a date, date minus date the days between.</summary>
    <SqliteFunction(Name:="JETSUB", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetSub
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Dim a As Object = ToNumber(args(0)), b As Object = ToNumber(args(1))
            If IsDate(args(0)) AndAlso Not IsDate(args(1)) Then Return FromDate(Date.FromOADate(CDbl(a) - CDbl(b)))
            If TypeOf a Is Long AndAlso TypeOf b Is Long Then Return CLng(a) - CLng(b)
            Return CDbl(a) - CDbl(b)
        End Function
    End Class

    ''' <summary>^ : a power, always floating.</summary>
    <SqliteFunction(Name:="JETPOWER", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetPower
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return Math.Pow(CDbl(ToNumber(args(0))), CDbl(ToNumber(args(1))))
        End Function
    End Class

    ''' <summary>/ : always a floating division.</summary>
    <SqliteFunction(Name:="JETDIV", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDiv
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Dim b As Double = CDbl(ToNumber(args(1)))
            If b = 0 Then Throw New DivideByZeroException("Division by zero")
            Return CDbl(ToNumber(args(0))) / b
        End Function
    End Class

    ''' <summary>\ : both sides rounded to whole numbers, then divided without remainder.</summary>
    <SqliteFunction(Name:="JETINTDIV", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetIntDiv
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return CLng(ToNumber(args(0))) \ CLng(ToNumber(args(1)))
        End Function
    End Class

    ''' <summary>mod : both sides rounded to whole numbers; a date counts as its day number.</summary>
    <SqliteFunction(Name:="JETMOD", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetMod
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return CLng(ToNumber(args(0))) Mod CLng(ToNumber(args(1)))
        End Function
    End Class

    ''' <summary>&amp; : joins as text (a chain a &amp; b &amp; c in one call); Null counts as an empty text unless all are Null.</summary>
    <SqliteFunction(Name:="JETCONCAT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetConcat
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If args.All(Function(a) IsNull(a)) Then Return DBNull.Value
            Return String.Concat(args.Select(Function(a) If(IsNull(a), "", ToText(a))))
        End Function
    End Class

#End Region

#Region "Functions"

    <SqliteFunction(Name:="NOW", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetNow
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            Return FromDate(Now)
        End Function
    End Class

    <SqliteFunction(Name:="DATESERIAL", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDateSerial
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return FromDate(DateAndTime.DateSerial(CInt(ToNumber(args(0))), CInt(ToNumber(args(1))), CInt(ToNumber(args(2)))))
        End Function
    End Class

    ''' <summary>A time alone is Jet's day 0, 30/12/1899, at that time.</summary>
    <SqliteFunction(Name:="TIMESERIAL", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetTimeSerial
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return FromDate(New Date(1899, 12, 30).AddSeconds(CLng(ToNumber(args(0))) * 3600 + CLng(ToNumber(args(1))) * 60 + CLng(ToNumber(args(2)))))
        End Function
    End Class

    <SqliteFunction(Name:="DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDateAdd
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return FromDate(DateAndTime.DateAdd(CStr(args(0)), CDbl(ToNumber(args(1))), ToDate(args(2))))
        End Function
    End Class

    <SqliteFunction(Name:="DATEDIFF", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDateDiff
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            ' Any fourth or fifth argument is ignored, so DateDiff always uses its default first
            ' day of week and first week of year. Jet applies those optional arguments when it
            ' counts the "w" and "ww" intervals.
            Return DateAndTime.DateDiff(CStr(args(0)), ToDate(args(1)), ToDate(args(2)))
        End Function
    End Class

    <SqliteFunction(Name:="DATEVALUE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDateValue
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return FromDate(ToDate(args(0)).Date)
        End Function
    End Class

    <SqliteFunction(Name:="CDATE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetCDate
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return FromDate(ToDate(args(0)))
        End Function
    End Class

    <SqliteFunction(Name:="DAY", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDay
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return ToDate(args(0)).Day
        End Function
    End Class

    <SqliteFunction(Name:="MONTH", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetMonth
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return ToDate(args(0)).Month
        End Function
    End Class

    <SqliteFunction(Name:="YEAR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetYear
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return ToDate(args(0)).Year
        End Function
    End Class

    ''' <summary>
    ''' Only the value and the format text are used here. Jet's optional first-day-of-week and
    ''' first-week-of-year arguments are dropped. The letters q, w and ww also come back unchanged:
    ''' Format sends them to DateFormat, which copies them as literals. Jet would give the quarter,
    ''' the weekday number and the week number for these letters.
    ''' </summary>
    <SqliteFunction(Name:="FORMAT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetFormat
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            Return Format(args(0), If(args.Length > 1 AndAlso Not IsNull(args(1)), CStr(args(1)), ""))
        End Function
    End Class

    ''' <summary>Int: the whole part (rounded down); of a date, the day without its time.</summary>
    <SqliteFunction(Name:="INT", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetInt
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            If IsDate(args(0)) Then Return FromDate(ToDate(args(0)).Date)
            Dim n As Object = ToNumber(args(0))
            If TypeOf n Is Long Then Return n
            Return Math.Floor(CDbl(n))
        End Function
    End Class

    <SqliteFunction(Name:="CINT", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetCInt
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            ' Here the value is converted to a 32-bit Integer. Jet's Integer is 16 bits, so Jet
            ' reports an overflow for anything outside -32768 to 32767. This stub returns such
            ' values instead.
            Return CInt(ToNumber(args(0)))
        End Function
    End Class

    <SqliteFunction(Name:="CSTR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetCStr
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return ToText(args(0))
        End Function
    End Class

    <SqliteFunction(Name:="CVAR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetCVar
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            Return args(0)
        End Function
    End Class

    <SqliteFunction(Name:="VAL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetVal
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return Conversion.Val(ToText(args(0)))
        End Function
    End Class

    <SqliteFunction(Name:="JETLEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLeft
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return Strings.Left(ToText(args(0)), CInt(ToNumber(args(1))))
        End Function
    End Class

    <SqliteFunction(Name:="MID", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetMid
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            If args.Length > 2 Then Return Strings.Mid(ToText(args(0)), CInt(ToNumber(args(1))), CInt(ToNumber(args(2))))
            Return Strings.Mid(ToText(args(0)), CInt(ToNumber(args(1))))
        End Function
    End Class

    <SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLen
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return ToText(args(0)).Length
        End Function
    End Class

    <SqliteFunction(Name:="UCASE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetUCase
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return ToText(args(0)).ToUpper
        End Function
    End Class

    <SqliteFunction(Name:="SPACE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetSpace
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return Strings.Space(CInt(ToNumber(args(0))))
        End Function
    End Class

    <SqliteFunction(Name:="CHR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetChr
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            ' ChrW reads the number as a Unicode code point and accepts values up to 65535. Jet's
            ' Chr reads 128 to 255 through the ANSI code page, so the characters can differ in
            ' that range. Jet also raises an error above 255 on single-byte systems.
            Return CStr(ChrW(CInt(ToNumber(args(0)))))
        End Function
    End Class

    <SqliteFunction(Name:="ASC", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetAsc
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return Strings.Asc(ToText(args(0)))
        End Function
    End Class

    ''' <summary>Rnd(n): a random number from 0 up to 1, drawn anew on each row (JetSql draws Rnd() once a statement).</summary>
    <SqliteFunction(Name:="RND", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetRnd
        Inherits JetValue
        Private Shared ReadOnly oRandom As New Random
        Friend Shared Function Draw() As Double
            Return oRandom.NextDouble
        End Function
        ''' <summary>
        ''' The argument is ignored, so every call draws a new number. In Jet, Rnd(0) repeats the
        ''' number drawn last, and a negative argument gives the same number each time, seeded by
        ''' that argument.
        ''' </summary>
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            Return Draw()
        End Function
    End Class

    ''' <summary>Jet's Log is the natural logarithm (SQLite's own log is base 10).</summary>
    <SqliteFunction(Name:="LOG", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLog
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If AnyNull(args) Then Return DBNull.Value
            Return Math.Log(CDbl(ToNumber(args(0))))
        End Function
    End Class

    ''' <summary>StrComp(a, b[, compare]): -1, 0 or 1; compare 0 is binary, 1 ignores case.</summary>
    <SqliteFunction(Name:="STRCOMP", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetStrComp
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If IsNull(args(0)) OrElse IsNull(args(1)) Then Return DBNull.Value
            Dim eCompare As CompareMethod = If(args.Length > 2 AndAlso CLng(ToNumber(args(2))) = 1, CompareMethod.Text, CompareMethod.Binary)
            Return Strings.StrComp(ToText(args(0)), ToText(args(1)), eCompare)
        End Function
    End Class

    ''' <summary>Switch(cond1, value1, cond2, value2, ...): the value of the first true condition.</summary>
    <SqliteFunction(Name:="SWITCH", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetSwitch
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            ' If there is an odd number of arguments, the last one has no pair and is skipped
            ' here. Jet raises an error when Switch's parts are not properly paired.
            For i As Integer = 0 To args.Length - 2 Step 2
                If IsTrue(args(i)) Then Return args(i + 1)
            Next
            Return DBNull.Value
        End Function
    End Class

    ''' <summary>Choose(index, value1, value2, ...): the index-th value, Null out of range.</summary>
    <SqliteFunction(Name:="CHOOSE", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetChoose
        Inherits JetValue
        Protected Overrides Function Calculate(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Dim i As Long = CLng(Conversion.Fix(CDbl(ToNumber(args(0)))))
            If i < 1 OrElse i > args.Length - 1 Then Return DBNull.Value
            Return args(CInt(i))
        End Function
    End Class

#End Region

End Namespace
