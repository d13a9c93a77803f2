' Stands in for SQL Server: reads T-SQL into tokens and turns it into SQLite's dialect; T-SQL types, dates and functions.
Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' Lexes T-SQL into tokens, rewrites the token list in place into a SQLite-like form, and converts
''' values to a canonical stored form through Kind, Num, Conv and ParseDate. Translate drops a
''' trailing semicolon and runs Rewrite. It then reshapes DELETE, UPDATE ... FROM and INSERT, and
''' fills TSql with the emitted SQL, the variables used and, for a SELECT, result-column type hints.
''' ICtx supplies column, variable, schema and function types throughout.
''' </summary>
Public Enum TK
  Word
  Var
  Num
  Str
  Op
End Enum

Public Class Tok
  Public Kind As TK, Text As String, Br As Boolean
  Sub New(k As TK, t As String, Optional b As Boolean = False)
    Kind = k : Text = t : Br = b
  End Sub
  Function Iss(ParamArray w() As String) As Boolean
    If Kind <> TK.Word OrElse Br Then Return False
    For Each s In w
      If String.Equals(s, Text, StringComparison.OrdinalIgnoreCase) Then Return True
    Next
    Return False
  End Function
  Function IsOp(ParamArray w() As String) As Boolean
    Return Kind = TK.Op AndAlso w.Contains(Text)
  End Function
  Function Emit() As String
    Select Case Kind
      Case TK.Str : Return "'" & Text.Replace("'", "''") & "'"
      Case TK.Word : Return If(Br, "[" & Text & "]", Text)
      Case Else : Return Text
    End Select
  End Function
End Class

Public Class SqlErr
  Inherits Exception
  Public Number As Integer
  Sub New(msg As String, Optional n As Integer = 50000)
    MyBase.New(msg)
    Number = n
  End Sub
End Class

' A translated statement; Upd* describe an UPDATE ... FROM run as a select then per-row updates.
Public Class TSql
  Public Sql As String, Vars As New List(Of String), Hints As New List(Of String), Named As New List(Of Boolean)
  Public UpdTable As String, UpdCols As List(Of String)
End Class

Public Interface ICtx
  Function ColType(name As String) As String
  Function TableCols(table As String) As List(Of String())
  Function VarType(name As String) As String
  Function DbRef(name As String) As String
  Function IsSchema(name As String) As Boolean
  Function FnType(name As String) As String
End Interface

Public Module Translator
  Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
  ReadOnly Ops2 As String() = {"<=", ">=", "<>", "!=", "!<", "!>", "||", "+=", "-=", "*=", "/="}
  ReadOnly Hints As String() = {"NOLOCK", "READUNCOMMITTED", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "TABLOCK", "TABLOCKX", "PAGLOCK", "NOWAIT", "XLOCK", "READCOMMITTED", "SERIALIZABLE"}
  ReadOnly TextFns As String() = {"ltrim", "rtrim", "trim", "lower", "upper", "datename", "tsleft", "tsright", "substr", "replace", "replicate", "space", "char", "nchar"}
  ReadOnly Cmp As String() = {"=", "<", ">", "<=", ">=", "<>", "!=", "!<", "!>"}

  Public Function Lex(s As String) As List(Of Tok)
    Dim r As New List(Of Tok), i = 0, n = s.Length
    While i < n
      Dim c = s(i)
      If Char.IsWhiteSpace(c) Then
        i += 1
      ElseIf c = "-"c AndAlso i + 1 < n AndAlso s(i + 1) = "-"c Then
        While i < n AndAlso s(i) <> vbLf : i += 1 : End While
      ElseIf c = "/"c AndAlso i + 1 < n AndAlso s(i + 1) = "*"c Then
        Dim e = s.IndexOf("*/", i + 2)
        i = If(e < 0, n, e + 2)
      ElseIf c = "'"c OrElse ((c = "N"c Or c = "n"c) AndAlso i + 1 < n AndAlso s(i + 1) = "'"c) Then
        If c <> "'"c Then i += 1
        Dim sb As New Text.StringBuilder : i += 1
        While i < n
          If s(i) = "'"c Then
            If i + 1 < n AndAlso s(i + 1) = "'"c Then sb.Append("'"c) : i += 2 : Continue While
            Exit While
          End If
          sb.Append(s(i)) : i += 1
        End While
        If i >= n Then Throw New SqlErr("Unclosed quotation mark after the character string '" & sb.ToString & "'.", 105)
        i += 1 : r.Add(New Tok(TK.Str, sb.ToString))
      ElseIf c = "["c OrElse c = """"c Then
        Dim cl = If(c = "["c, "]"c, """"c), sb As New Text.StringBuilder : i += 1
        While i < n
          If s(i) = cl Then
            If i + 1 < n AndAlso s(i + 1) = cl Then sb.Append(cl) : i += 2 : Continue While
            Exit While
          End If
          sb.Append(s(i)) : i += 1
        End While
        ' An unclosed bracket or double-quoted name runs to the end of input without error,
        ' whereas SQL Server rejects it.
        i += 1 : r.Add(New Tok(TK.Word, sb.ToString, True))
      ElseIf c = "@"c Then
        Dim j = i + 1
        While j < n AndAlso (Char.IsLetterOrDigit(s(j)) OrElse "_@#$".Contains(s(j))) : j += 1 : End While
        r.Add(New Tok(TK.Var, s.Substring(i, j - i).ToLowerInvariant)) : i = j
      ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(s(i + 1))) Then
        Dim j = i
        If c = "0"c AndAlso i + 1 < n AndAlso (s(i + 1) = "x"c Or s(i + 1) = "X"c) Then
          j += 2
          While j < n AndAlso Uri.IsHexDigit(s(j)) : j += 1 : End While
        Else
          While j < n AndAlso Char.IsDigit(s(j)) : j += 1 : End While
          If j < n AndAlso s(j) = "."c Then j += 1 : While j < n AndAlso Char.IsDigit(s(j)) : j += 1 : End While
          If j + 1 < n AndAlso (s(j) = "e"c Or s(j) = "E"c) AndAlso (Char.IsDigit(s(j + 1)) OrElse ((s(j + 1) = "-"c Or s(j + 1) = "+"c) AndAlso j + 2 < n AndAlso Char.IsDigit(s(j + 2)))) Then
            j += 2
            While j < n AndAlso Char.IsDigit(s(j)) : j += 1 : End While
          End If
        End If
        r.Add(New Tok(TK.Num, s.Substring(i, j - i))) : i = j
      ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
        Dim j = i
        While j < n AndAlso (Char.IsLetterOrDigit(s(j)) OrElse "_$#@".Contains(s(j))) : j += 1 : End While
        r.Add(New Tok(TK.Word, s.Substring(i, j - i))) : i = j
      Else
        If i + 1 < n AndAlso Ops2.Contains(s.Substring(i, 2)) Then
          r.Add(New Tok(TK.Op, s.Substring(i, 2))) : i += 2
        Else
          r.Add(New Tok(TK.Op, c.ToString)) : i += 1
        End If
      End If
    End While
    Return r
  End Function

  Public Function Emit(t As IEnumerable(Of Tok)) As String
    Dim sb As New Text.StringBuilder, prev As Tok = Nothing
    For Each k In t
      If prev IsNot Nothing AndAlso Not k.IsOp(".") AndAlso Not prev.IsOp(".") Then sb.Append(" "c)
      sb.Append(k.Emit) : prev = k
    Next
    Return sb.ToString
  End Function

  ' Index of the token closing the bracket that opens at i.
  Public Function Close(t As List(Of Tok), i As Integer) As Integer
    Dim d = 0
    For j = i To t.Count - 1
      If t(j).IsOp("(") Then d += 1
      If t(j).IsOp(")") Then d -= 1 : If d = 0 Then Return j
    Next
    Throw New SqlErr("Incorrect syntax: missing ')'.", 102)
  End Function

  Function Open(t As List(Of Tok), i As Integer) As Integer
    Dim d = 0
    For j = i To 0 Step -1
      If t(j).IsOp(")") Then d += 1
      If t(j).IsOp("(") Then d -= 1 : If d = 0 Then Return j
    Next
    Return 0
  End Function

  ' Splits t(a..b-1) on commas at depth 0.
  Public Function SplitCommas(t As List(Of Tok), a As Integer, b As Integer) As List(Of List(Of Tok))
    Dim r As New List(Of List(Of Tok)), cur As New List(Of Tok), d = 0
    For j = a To b - 1
      If t(j).IsOp("(") Then d += 1
      If t(j).IsOp(")") Then d -= 1
      If d = 0 AndAlso t(j).IsOp(",") Then r.Add(cur) : cur = New List(Of Tok) Else cur.Add(t(j))
    Next
    If cur.Count > 0 OrElse r.Count > 0 Then r.Add(cur)
    Return r
  End Function

  ' ---------- types ----------
  ' I int, L bigint, B bit, M money/decimal, F float, D datetime, E datetime2/date/time, S text, X binary
  Public Function Kind(typ As String) As Char
    If typ Is Nothing Then Return Nothing
    Dim t = typ.ToLowerInvariant.Trim
    Dim p = t.IndexOf("("c) : If p >= 0 Then t = t.Substring(0, p).Trim
    Select Case t
      Case "int", "integer", "smallint", "tinyint" : Return "I"c
      Case "bigint" : Return "L"c
      Case "bit" : Return "B"c
      Case "money", "smallmoney", "decimal", "numeric", "dec" : Return "M"c
      Case "float", "real", "double" : Return "F"c
      Case "datetime", "smalldatetime" : Return "D"c
      Case "datetime2", "date", "time", "datetimeoffset" : Return "E"c
      Case "varbinary", "binary", "image", "blob", "rowversion", "timestamp" : Return "X"c
      Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname", "uniqueidentifier", "xml", "sql_variant" : Return "S"c
    End Select
    Return Nothing
  End Function

  Public Function IsDateT(typ As String) As Boolean
    Dim k = Kind(typ)
    Return k = "D"c OrElse k = "E"c
  End Function

  Public Function Num(v As Object) As Object
    If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
    If TypeOf v Is Long OrElse TypeOf v Is Double Then Return v
    If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return CLng(v)
    If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
    If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CDbl(v)
    Dim s = CStr(v).Trim, l As Long, d As Double
    If Long.TryParse(s, NumberStyles.Integer, Inv, l) Then Return l
    If Double.TryParse(s, NumberStyles.Float, Inv, d) Then Return d
    Throw New SqlErr("Error converting data type varchar to numeric: '" & s & "'.", 8114)
  End Function

  ' A value converted to a T-SQL declared type, in the form the stand-in stores.
  Public Function Conv(v As Object, typ As String) As Object
    If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
    If TypeOf v Is Date Then v = Canon(CDate(v))
    Select Case Kind(typ)
      Case "I"c, "L"c
        Dim n = Num(v)
        ' A string such as '1.5' converted to an integer type is parsed as a double and truncated
        ' to 1 here, whereas SQL Server fails the conversion.
        Return If(TypeOf n Is Double, CLng(Math.Truncate(CDbl(n))), n)
      Case "B"c
        If TypeOf v Is String Then
          Dim s = CStr(v).Trim.ToLowerInvariant
          If s = "true" Then Return 1L
          If s = "false" Then Return 0L
        End If
        Return If(CDbl(Num(v)) <> 0, 1L, 0L)
      Case "M"c
        Dim n = Num(v)
        ' Decimal and money values are rounded to 4 places and held as Double whatever the
        ' declared scale, whereas SQL Server rounds decimal(10,2) to 2 places and keeps exact
        ' decimals.
        Return If(TypeOf n Is Long, n, Math.Round(CDbl(n), 4))
      Case "F"c : Return Num(v)
      Case "D"c, "E"c
        Dim d = ParseDate(v)
        If d Is Nothing Then Throw New SqlErr("Conversion failed when converting date and/or time from character string.", 241)
        If typ.ToLowerInvariant.StartsWith("date") AndAlso Not typ.ToLowerInvariant.StartsWith("datetime") Then d = d.Value.Date
        Return Canon(d.Value)
      Case "S"c
        If TypeOf v Is Double Then Return CDbl(v).ToString(Inv)
        If TypeOf v Is Byte() Then Return Text.Encoding.Unicode.GetString(CType(v, Byte()))
        Dim s = Convert.ToString(v, Inv)
        ' A string type written without a length is not cut here, whereas SQL Server's CAST and
        ' CONVERT cut it to 30 characters.
        Dim m = Regex.Match(typ, "\((\d+)\)")
        If m.Success AndAlso s.Length > CInt(m.Groups(1).Value) Then s = s.Substring(0, CInt(m.Groups(1).Value))
        Return s
    End Select
    Return v
  End Function

  ' ---------- dates ----------
  Public Function Canon(d As Date) As String
    ' Fractions of a second are dropped from every stored date, whereas SQL Server's datetime
    ' keeps about 3 ms precision and datetime2 keeps more.
    Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
  End Function

  ReadOnly RxIso As New Regex("^\d{4}-\d{1,2}-\d{1,2}(?: \d{1,2}:\d{1,2}(?::\d{1,2})?)?\s*$")
  ReadOnly RxYmd As New Regex("^(\d{1,4})[-/.](\d{1,2})[-/.](\d{1,2})(?:[ T]+(\d{1,2}):(\d{1,2})(?::(\d{1,2})(?:\.(\d+))?)?\s*(AM|PM)?)?$", RegexOptions.IgnoreCase)
  ReadOnly RxYMon As New Regex("^(\d{4})[- ]([A-Za-z]{3,9})[- ](\d{1,2})(?:\s+(\d{1,2}):(\d{1,2})(?::(\d{1,2})(?:\.\d+)?)?)?$")
  ReadOnly RxDMonY As New Regex("^(\d{1,2})[- ]([A-Za-z]{3,9})[- ,]+(\d{4})(?:\s+(\d{1,2}):(\d{1,2})(?::(\d{1,2})(?:\.\d+)?)?)?$")
  ReadOnly RxMonDY As New Regex("^([A-Za-z]{3,9})\s+(\d{1,2})\s+(\d{4})(?:\s+(\d{1,2}):(\d{1,2})(?::(\d{1,2}))?\s*(AM|PM)?)?$", RegexOptions.IgnoreCase)
  ReadOnly RxCompact As New Regex("^(\d{4})(\d{2})(\d{2})(?:\s+(\d{1,2}):(\d{1,2})(?::(\d{1,2}))?)?$")
  ReadOnly RxTime As New Regex("^(\d{1,2}):(\d{1,2})(?::(\d{1,2})(?:\.\d+)?)?\s*(AM|PM)?$", RegexOptions.IgnoreCase)
  ReadOnly RxMdy As New Regex("^(\d{1,2})/(\d{1,2})/(\d{4})(?:\s+(\d{1,2}):(\d{1,2})(?::(\d{1,2}))?\s*(AM|PM)?)?$", RegexOptions.IgnoreCase)

  Function Mon(s As String) As Integer
    s = s.Substring(0, 3).ToLowerInvariant
    Return Array.IndexOf({"jan", "feb", "mar", "apr", "may", "jun", "jul", "aug", "sep", "oct", "nov", "dec"}, s) + 1
  End Function

  Function Mk(y As Integer, m As Integer, d As Integer, g As GroupCollection, hi As Integer) As Date?
    Dim h = 0, mi = 0, se = 0
    If g(hi).Success Then h = CInt(g(hi).Value) : mi = CInt(g(hi + 1).Value)
    If g(hi + 2).Success Then se = CInt(g(hi + 2).Value)
    If g.Count > hi + 3 Then
      Dim ap = g(g.Count - 1).Value.ToUpperInvariant
      If ap = "PM" AndAlso h < 12 Then h += 12
      If ap = "AM" AndAlso h = 12 Then h = 0
    End If
    If m < 1 OrElse m > 12 OrElse d < 1 OrElse d > Date.DaysInMonth(Math.Max(y, 1), m) OrElse h > 23 OrElse mi > 59 OrElse se > 59 OrElse y < 1 Then Return Nothing
    Return New Date(y, m, d, h, mi, se)
  End Function

  ' The date a value stands for, from the forms the programs send; Nothing when it is none.
  Public Function ParseDate(v As Object) As Date?
    If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
    If TypeOf v Is Date Then Return CDate(v)
    ' An integer from 10000101 to 99991231 is read as yyyymmdd here, whereas SQL Server converts
    ' an int to datetime as a day count from 1900-01-01.
    If TypeOf v Is Long AndAlso CLng(v) >= 10000101 AndAlso CLng(v) <= 99991231 Then v = CLng(v).ToString
    If TypeOf v Is Long OrElse TypeOf v Is Double Then Return New Date(1900, 1, 1).AddDays(CDbl(v))
    Dim s = CStr(v).Trim, m As Match
    If s = "" Then Return New Date(1900, 1, 1)
    m = RxYmd.Match(s)
    If m.Success Then Return Mk(CInt(m.Groups(1).Value), CInt(m.Groups(2).Value), CInt(m.Groups(3).Value), m.Groups, 4)
    m = RxCompact.Match(s)
    If m.Success Then Return Mk(CInt(m.Groups(1).Value), CInt(m.Groups(2).Value), CInt(m.Groups(3).Value), m.Groups, 4)
    m = RxYMon.Match(s)
    If m.Success Then Return Mk(CInt(m.Groups(1).Value), Mon(m.Groups(2).Value), CInt(m.Groups(3).Value), m.Groups, 4)
    m = RxDMonY.Match(s)
    If m.Success Then Return Mk(CInt(m.Groups(3).Value), Mon(m.Groups(2).Value), CInt(m.Groups(1).Value), m.Groups, 4)
    m = RxMonDY.Match(s)
    If m.Success Then Return Mk(CInt(m.Groups(3).Value), Mon(m.Groups(1).Value), CInt(m.Groups(2).Value), m.Groups, 4)
    m = RxMdy.Match(s)
    If m.Success Then Return Mk(CInt(m.Groups(3).Value), CInt(m.Groups(1).Value), CInt(m.Groups(2).Value), m.Groups, 4)
    m = RxTime.Match(s)
    If m.Success Then
      Dim h = CInt(m.Groups(1).Value), ap = m.Groups(4).Value.ToUpperInvariant
      If ap = "PM" AndAlso h < 12 Then h += 12
      If ap = "AM" AndAlso h = 12 Then h = 0
      If h > 23 OrElse CInt(m.Groups(2).Value) > 59 Then Return Nothing
      Return New Date(1900, 1, 1, h, CInt(m.Groups(2).Value), If(m.Groups(3).Success, CInt(m.Groups(3).Value), 0))
    End If
    Return Nothing
  End Function

  Function Part(p As Object) As String
    Select Case CStr(p).ToLowerInvariant
      Case "yy", "yyyy", "year" : Return "y"
      Case "qq", "q", "quarter" : Return "q"
      Case "mm", "m", "month" : Return "m"
      Case "dy", "y", "dayofyear" : Return "dy"
      Case "dd", "d", "day" : Return "d"
      Case "wk", "ww", "week" : Return "wk"
      Case "dw", "w", "weekday" : Return "dw"
      Case "hh", "hour" : Return "h"
      Case "mi", "n", "minute" : Return "mi"
      Case "ss", "s", "second" : Return "s"
      Case "ms", "millisecond" : Return "ms"
    End Select
    Throw New SqlErr("'" & CStr(p) & "' is not a recognized datepart option.", 155)
  End Function

  Function NeedDate(v As Object) As Date
    Dim d = ParseDate(v)
    If d Is Nothing Then Throw New SqlErr("Conversion failed when converting date and/or time from character string.", 241)
    Return d.Value
  End Function

  Public Function DatePart(p As Object, v As Object) As Object
    If IsDBNull(v) OrElse v Is Nothing Then Return DBNull.Value
    Dim d = NeedDate(v)
    Select Case Part(p)
      Case "y" : Return CLng(d.Year)
      Case "q" : Return CLng((d.Month + 2) \ 3)
      Case "m" : Return CLng(d.Month)
      Case "dy" : Return CLng(d.DayOfYear)
      Case "d" : Return CLng(d.Day)
      Case "wk" : Return CLng((d.DayOfYear + CInt(New Date(d.Year, 1, 1).DayOfWeek) - 1) \ 7 + 1)
      ' Weekday numbering is fixed with Sunday as 1, whereas SQL Server follows SET DATEFIRST.
      Case "dw" : Return CLng(d.DayOfWeek) + 1
      Case "h" : Return CLng(d.Hour)
      Case "mi" : Return CLng(d.Minute)
      Case "s" : Return CLng(d.Second)
    End Select
    ' The millisecond part gives 0 here, whereas SQL Server returns the milliseconds.
    Return 0L
  End Function

  Public Function DateName(p As Object, v As Object) As Object
    If IsDBNull(v) OrElse v Is Nothing Then Return DBNull.Value
    Select Case Part(p)
      Case "dw" : Return NeedDate(v).DayOfWeek.ToString
      Case "m" : Return Inv.DateTimeFormat.GetMonthName(NeedDate(v).Month)
    End Select
    Return DatePart(p, v).ToString
  End Function

  Public Function DateAdd(p As Object, n As Object, v As Object) As Object
    If IsDBNull(v) OrElse IsDBNull(n) Then Return DBNull.Value
    Dim d = NeedDate(v), k = CDbl(Num(n)), i = CInt(Math.Truncate(k))
    ' A millisecond part leaves the date unchanged here, whereas SQL Server adds the milliseconds.
    Select Case Part(p)
      Case "y" : d = d.AddYears(i)
      Case "q" : d = d.AddMonths(3 * i)
      Case "m" : d = d.AddMonths(i)
      Case "d", "dy", "dw" : d = d.AddDays(i)
      Case "wk" : d = d.AddDays(7 * i)
      Case "h" : d = d.AddHours(i)
      Case "mi" : d = d.AddMinutes(i)
      Case "s" : d = d.AddSeconds(i)
    End Select
    Return Canon(d)
  End Function

  Public Function DateDiff(p As Object, a As Object, b As Object) As Object
    If IsDBNull(a) OrElse IsDBNull(b) Then Return DBNull.Value
    Dim x = NeedDate(a), y = NeedDate(b)
    Select Case Part(p)
      Case "y" : Return CLng(y.Year - x.Year)
      Case "q" : Return CLng((y.Year * 4 + (y.Month - 1) \ 3) - (x.Year * 4 + (x.Month - 1) \ 3))
      Case "m" : Return CLng((y.Year * 12 + y.Month) - (x.Year * 12 + x.Month))
      Case "wk" : Return CLng(Math.Floor((y.Date.AddDays(-CInt(y.DayOfWeek)) - x.Date.AddDays(-CInt(x.DayOfWeek))).TotalDays / 7))
      Case "h" : Return CLng(Math.Floor((y - x.Date.AddHours(x.Hour)).TotalHours))
      Case "mi" : Return CLng(Math.Floor((y - x.Date.AddHours(x.Hour).AddMinutes(x.Minute)).TotalMinutes))
      Case "s" : Return CLng(Math.Floor((y - x).TotalSeconds))
    End Select
    ' A millisecond part falls through to this day count, whereas SQL Server counts millisecond
    ' boundaries.
    Return CLng((y.Date - x.Date).TotalDays)
  End Function

  ' CONVERT(type, v, style) and CAST(v AS type).
  Public Function TsConvert(typ As Object, v As Object, style As Object) As Object
    If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
    Dim t = CStr(typ)
    If Kind(t) = "S"c AndAlso style IsNot Nothing AndAlso Not IsDBNull(style) AndAlso TypeOf v Is String AndAlso ParseDate(v) IsNot Nothing Then
      Dim d = ParseDate(v).Value, f As String
      Select Case CInt(Num(style))
        Case 112 : f = "yyyyMMdd"
        Case 111 : f = "yyyy/MM/dd"
        Case 101 : f = "MM/dd/yyyy"
        Case 103 : f = "dd/MM/yyyy"
        Case 104 : f = "dd.MM.yyyy"
        Case 105 : f = "dd-MM-yyyy"
        Case 106 : f = "dd MMM yyyy"
        Case 108 : f = "HH:mm:ss"
        Case 23 : f = "yyyy-MM-dd"
        Case 126 : f = "yyyy-MM-ddTHH:mm:ss"
        Case 121 : f = "yyyy-MM-dd HH:mm:ss.fff"
        Case 120 : f = "yyyy-MM-dd HH:mm:ss"
        Case Else : f = "MMM dd yyyy h:mmtt"
      End Select
      Return Conv(d.ToString(f, Inv), t)
    End If
    Try
      Return Conv(v, t)
    Catch ex As SqlErr
      ' Any conversion failure yields NULL here, as TRY_CONVERT does, whereas SQL Server's CAST
      ' and CONVERT raise the error.
      Return DBNull.Value
    End Try
  End Function

  ' ---------- translation ----------
  Function IsTextAt(t As List(Of Tok), i As Integer, fwd As Boolean, c As ICtx) As Boolean
    If i < 0 OrElse i >= t.Count Then Return False
    Dim k = t(i)
    Select Case k.Kind
      Case TK.Str : Return True
      Case TK.Var : Return Kind(c.VarType(k.Text)) = "S"c
      Case TK.Word
        If fwd AndAlso i + 1 < t.Count AndAlso t(i + 1).IsOp("(") Then Return FnText(t, i, Close(t, i + 1), c)
        If fwd AndAlso i + 2 < t.Count AndAlso t(i + 1).IsOp(".") Then Return IsTextAt(t, i + 2, True, c)
        If k.Iss("CASE") AndAlso fwd Then
          For j = i + 1 To t.Count - 1
            If t(j).Iss("THEN") Then Return IsTextAt(t, j + 1, True, c)
          Next
        End If
        If k.Iss("END") AndAlso Not fwd Then
          Dim d = 0
          For j = i To 0 Step -1
            If t(j).Iss("END") Then d += 1
            If t(j).Iss("CASE") Then d -= 1 : If d = 0 Then Return IsTextAt(t, j, True, c)
          Next
        End If
        Return Kind(c.ColType(k.Text)) = "S"c
      Case TK.Op
        If fwd AndAlso k.IsOp("(") Then Return IsTextAt(t, i + 1, True, c)
        If Not fwd AndAlso k.IsOp(")") Then
          Dim o = Open(t, i)
          If o > 0 AndAlso t(o - 1).Kind = TK.Word AndAlso Not t(o - 1).Iss("IN", "AND", "OR", "NOT", "WHERE", "ON", "SELECT", "THEN", "ELSE", "WHEN") Then Return FnText(t, o - 1, i, c)
          Return IsTextAt(t, i - 1, False, c)
        End If
    End Select
    Return False
  End Function

  ' Whether the call t(f)( ... t(cl) ) gives text.
  Function FnText(t As List(Of Tok), f As Integer, cl As Integer, c As ICtx) As Boolean
    Dim n = t(f).Text.ToLowerInvariant
    If TextFns.Contains(n) Then Return True
    If n = "tsconvert" Then Return Kind(t(f + 2).Text) = "S"c
    If n = "ifnull" OrElse n = "coalesce" OrElse n = "nullif" Then Return IsTextAt(t, f + 2, True, c)
    Return False
  End Function

  ' The date column that the value at i is compared with or assigned to, if any.
  Function DateColFor(t As List(Of Tok), i As Integer, c As ICtx) As String
    Dim j = i - 1
    While j >= 1 AndAlso t(j).IsOp(",") AndAlso (t(j - 1).Kind = TK.Str OrElse t(j - 1).Kind = TK.Var) : j -= 2 : End While
    If j >= 1 AndAlso t(j).IsOp("(") AndAlso t(j - 1).Iss("IN") Then j -= 1
    If j >= 2 AndAlso t(j).Iss("AND") AndAlso (t(j - 1).Kind = TK.Str OrElse t(j - 1).Kind = TK.Var) AndAlso t(j - 2).Iss("BETWEEN") Then j -= 2
    If j >= 1 AndAlso (t(j).Kind = TK.Op AndAlso Cmp.Contains(t(j).Text) OrElse t(j).Iss("BETWEEN", "IN")) AndAlso t(j - 1).Kind = TK.Word Then
      Dim ty = c.ColType(t(j - 1).Text)
      If IsDateT(ty) Then Return ty
    End If
    If j >= 1 AndAlso (t(j).Kind = TK.Op AndAlso Cmp.Contains(t(j).Text) OrElse t(j).Iss("BETWEEN", "IN")) AndAlso t(j - 1).IsOp(")") Then
      Dim o = Open(t, j - 1)
      If o > 0 AndAlso t(o - 1).Iss("tsconvert") AndAlso IsDateT(t(o + 1).Text) Then Return t(o + 1).Text
    End If
    If i + 2 < t.Count AndAlso t(i + 1).Kind = TK.Op AndAlso Cmp.Contains(t(i + 1).Text) AndAlso t(i + 2).Kind = TK.Word AndAlso Not (i + 3 < t.Count AndAlso t(i + 3).IsOp("(", ".")) Then
      Dim ty = c.ColType(t(i + 2).Text)
      If IsDateT(ty) Then Return ty
    End If
    If i + 4 < t.Count AndAlso t(i + 1).Kind = TK.Op AndAlso Cmp.Contains(t(i + 1).Text) AndAlso t(i + 3).IsOp(".") AndAlso Not (i + 5 < t.Count AndAlso t(i + 5).IsOp("(")) Then
      Dim ty = c.ColType(t(i + 4).Text)
      If IsDateT(ty) Then Return ty
    End If
    Return Nothing
  End Function

  ' Puts value i (a literal or a variable) into the stored date form.
  Sub DateValue(t As List(Of Tok), i As Integer, ty As String)
    If ty Is Nothing Then Return
    If t(i).Kind = TK.Str Then
      Try
        t(i) = New Tok(TK.Str, CStr(Conv(t(i).Text, ty)))
      Catch ex As SqlErr
      End Try
    ElseIf t(i).Kind = TK.Var AndAlso Not t(i).Text.StartsWith("@@") Then
      Dim v = t(i)
      t.RemoveAt(i)
      t.InsertRange(i, {New Tok(TK.Word, "tsconvert"), New Tok(TK.Op, "("), New Tok(TK.Str, ty), New Tok(TK.Op, ","), v, New Tok(TK.Op, ")")})
    End If
  End Sub

  Function W(s As String) As Tok
    Return New Tok(TK.Word, s)
  End Function
  Function O(s As String) As Tok
    Return New Tok(TK.Op, s)
  End Function

  ' Names, hints, functions, TOP, string + and date values, in place.
  Public Sub Rewrite(t As List(Of Tok), c As ICtx)
    Dim i = 0
    While i < t.Count
      Dim k = t(i)
      If k.IsOp("(") AndAlso i + 2 < t.Count AndAlso t(i + 1).Kind = TK.Word AndAlso Hints.Contains(t(i + 1).Text.ToUpperInvariant) Then
        Dim e = Close(t, i)
        Dim s = If(i > 0 AndAlso t(i - 1).Iss("WITH"), i - 1, i)
        ' Table hints such as NOLOCK are dropped along with their WITH and have no effect, whereas
        ' SQL Server applies the locking they ask for.
        t.RemoveRange(s, e - s + 1) : i = s : Continue While
      End If
      If k.Kind = TK.Word AndAlso i + 2 < t.Count AndAlso t(i + 1).IsOp(".") Then
        If t(i + 2).IsOp(".") OrElse (i + 4 < t.Count AndAlso c.IsSchema(t(i + 2).Text) AndAlso t(i + 3).IsOp(".") AndAlso t(i + 4).Kind = TK.Word) Then
          Dim e = If(t(i + 2).IsOp("."), i + 3, i + 4)
          Dim db = c.DbRef(k.Text)
          t.RemoveRange(i, e - i)
          If db IsNot Nothing Then t.InsertRange(i, {W(db), O(".")}) : i += 2
          Continue While
        End If
        If c.IsSchema(k.Text) AndAlso (i = 0 OrElse Not t(i - 1).IsOp(".")) Then t.RemoveRange(i, 2) : Continue While
      End If
      ' Every collation name becomes NOCASE, so a case-sensitive collation still compares without
      ' case, unlike in SQL Server.
      If k.Iss("COLLATE") AndAlso i + 1 < t.Count Then t(i + 1) = W("NOCASE") : i += 2 : Continue While
      If k.Iss("CURRENT_TIMESTAMP") Then t.RemoveAt(i) : t.InsertRange(i, {W("getdate"), O("("), O(")")}) : Continue While
      If k.Kind = TK.Var Then
        Select Case k.Text
          Case "@@identity" : t.RemoveAt(i) : t.InsertRange(i, {W("last_insert_rowid"), O("("), O(")")}) : Continue While
          Case "@@rowcount" : t(i) = New Tok(TK.Var, "@_rowcount")
          ' @@ERROR is always 0 here, whereas SQL Server gives the error number of the last
          ' statement.
          Case "@@error" : t(i) = New Tok(TK.Num, "0")
        End Select
      End If
      If k.Kind = TK.Word AndAlso Not k.Br AndAlso i + 1 < t.Count AndAlso t(i + 1).IsOp("(") Then
        Dim e = Close(t, i + 1)
        Select Case k.Text.ToUpperInvariant
          Case "ISNULL" : t(i) = W("ifnull")
          ' GETUTCDATE and SYSUTCDATETIME become the same call as GETDATE, whereas SQL Server
          ' returns UTC time for them.
          Case "GETDATE", "SYSDATETIME", "GETUTCDATE", "SYSUTCDATETIME" : t(i) = W("getdate")
          Case "LEFT" : t(i) = W("tsleft")
          Case "RIGHT" : t(i) = W("tsright")
          ' DATALENGTH becomes the same call as LEN, whereas SQL Server's DATALENGTH counts bytes
          ' (two per nvarchar character) and keeps trailing spaces.
          Case "DATALENGTH", "LEN" : t(i) = W("len")
          Case "SUBSTRING" : t(i) = W("substr")
          ' IDENT_CURRENT loses its table argument, so it gives the last inserted row id of
          ' whatever table was written last, whereas SQL Server gives the last identity of the
          ' named table.
          Case "SCOPE_IDENTITY", "IDENT_CURRENT" : t(i) = W("last_insert_rowid") : t.RemoveRange(i + 2, e - i - 2)
          Case "DATENAME", "DATEPART", "DATEADD", "DATEDIFF"
            If t(i + 2).Kind = TK.Word Then t(i + 2) = New Tok(TK.Str, t(i + 2).Text)
          Case "CONVERT"
            Dim parts = SplitCommas(t, i + 2, e)
            Dim ty = Emit(parts(0)).Replace(" ", "")
            t.RemoveRange(i + 2, parts(0).Count)
            t.Insert(i + 2, New Tok(TK.Str, ty)) : t(i) = W("tsconvert")
          Case "CAST"
            Dim a = -1, d = 0
            For j = i + 2 To e - 1
              If t(j).IsOp("(") Then d += 1
              If t(j).IsOp(")") Then d -= 1
              If d = 0 AndAlso t(j).Iss("AS") Then a = j
            Next
            If a > 0 Then
              Dim ty = Emit(t.GetRange(a + 1, e - a - 1)).Replace(" ", "")
              Dim v = t.GetRange(i + 2, a - i - 2)
              t.RemoveRange(i + 2, e - i - 2)
              t.InsertRange(i + 2, {New Tok(TK.Str, ty), O(",")})
              t.InsertRange(i + 4, v)
              t(i) = W("tsconvert")
            End If
        End Select
      End If
      i += 1
    End While
    ' TOP n -> LIMIT n, innermost last so that positions hold
    For i = t.Count - 1 To 0 Step -1
      If Not t(i).Iss("SELECT") Then Continue For
      Dim j = i + 1
      If j < t.Count AndAlso t(j).Iss("DISTINCT", "ALL") Then j += 1
      If j + 1 >= t.Count OrElse Not t(j).Iss("TOP") Then Continue For
      Dim n As List(Of Tok)
      If t(j + 1).IsOp("(") Then
        Dim e = Close(t, j + 1)
        n = t.GetRange(j + 2, e - j - 2) : t.RemoveRange(j, e - j + 1)
      Else
        n = {t(j + 1)}.ToList : t.RemoveRange(j, 2)
      End If
      ' PERCENT is dropped, so TOP 10 PERCENT becomes LIMIT 10 rows, whereas SQL Server returns
      ' that share of the rows.
      If j < t.Count AndAlso t(j).Iss("PERCENT") Then t.RemoveAt(j)
      ' WITH TIES is dropped, so rows that tie with the last row are left out, whereas SQL Server
      ' adds them.
      If j + 1 < t.Count AndAlso t(j).Iss("WITH") AndAlso t(j + 1).Iss("TIES") Then t.RemoveRange(j, 2)
      Dim d = 0, p = j
      While p < t.Count
        If t(p).IsOp("(") Then d += 1
        If t(p).IsOp(")") Then d -= 1 : If d < 0 Then Exit While
        If d = 0 AndAlso t(p).IsOp(";") Then Exit While
        p += 1
      End While
      t.Insert(p, W("LIMIT")) : t.InsertRange(p + 1, n)
    Next
    ' string + ; dates compared with date columns
    For i = 0 To t.Count - 1
      If t(i).IsOp("+") AndAlso i > 0 AndAlso Not (t(i - 1).Kind = TK.Op AndAlso Not t(i - 1).IsOp(")")) Then
        If IsTextAt(t, i - 1, False, c) OrElse IsTextAt(t, i + 1, True, c) Then t(i) = O("||")
      End If
    Next
    For i = t.Count - 1 To 0 Step -1
      If t(i).Kind = TK.Str OrElse t(i).Kind = TK.Var Then
        Dim ty = DateColFor(t, i, c)
        If ty Is Nothing AndAlso t(i).Kind = TK.Str AndAlso RxIso.IsMatch(t(i).Text) AndAlso Not (i > 0 AndAlso t(i - 1).Iss("LIKE")) Then ty = "datetime"
        DateValue(t, i, ty)
      End If
    Next
  End Sub

  ' Table name in t at i (after a possible INTO/FROM), its alias
  Function FindAlias(t As List(Of Tok), name As String) As String
    For j = 0 To t.Count - 2
      If t(j).Kind = TK.Word AndAlso Not (j > 0 AndAlso t(j - 1).IsOp(".")) Then
        Dim a = If(t(j + 1).Iss("AS") AndAlso j + 2 < t.Count, j + 2, j + 1)
        If t(a).Kind = TK.Word AndAlso String.Equals(t(a).Text, name, StringComparison.OrdinalIgnoreCase) AndAlso Not t(j).Iss("JOIN", "FROM", "ON", "AND", "OR", "WHERE", "AS", "INNER", "LEFT", "OUTER", "CROSS") Then Return t(j).Text
      End If
    Next
    Return name
  End Function

  ' The alias that a FROM clause gives table name, or the name.
  Function AliasOf(t As List(Of Tok), name As String) As String
    For j = 0 To t.Count - 2
      If t(j).Kind = TK.Word AndAlso String.Equals(t(j).Text, name, StringComparison.OrdinalIgnoreCase) AndAlso Not (j > 0 AndAlso t(j - 1).IsOp(".")) Then
        Dim a = If(t(j + 1).Iss("AS") AndAlso j + 2 < t.Count, j + 2, j + 1)
        If t(a).Kind = TK.Word AndAlso Not t(a).Iss("JOIN", "INNER", "LEFT", "RIGHT", "FULL", "CROSS", "OUTER", "WHERE", "ON", "GROUP", "ORDER") Then Return t(a).Text
      End If
    Next
    Return name
  End Function

  Function TopIdx(t As List(Of Tok), from As Integer, ParamArray w() As String) As Integer
    Dim d = 0
    For j = from To t.Count - 1
      If t(j).IsOp("(") Then d += 1
      If t(j).IsOp(")") Then d -= 1
      If d = 0 AndAlso t(j).Iss(w) Then Return j
    Next
    Return -1
  End Function

  ' One DML or SELECT statement, translated.
  Public Function Translate(t As List(Of Tok), c As ICtx) As TSql
    Dim r As New TSql
    If t.Count > 0 AndAlso t(t.Count - 1).IsOp(";") Then t.RemoveAt(t.Count - 1)
    ' TRUNCATE TABLE becomes a DELETE, which does not reset an identity seed as SQL Server's
    ' TRUNCATE does.
    If t.Count > 1 AndAlso t(0).Iss("TRUNCATE") AndAlso t(1).Iss("TABLE") Then t(0) = W("DELETE") : t(1) = W("FROM")
    Rewrite(t, c)
    If t(0).Iss("DELETE") Then
      If Not t(1).Iss("FROM") Then t.Insert(1, W("FROM"))
      Dim f = TopIdx(t, 3, "FROM")
      If f > 0 Then
        Dim tg = Emit(t.GetRange(2, f - 2)), rest = t.GetRange(f + 1, t.Count - f - 1)
        Dim real = FindAlias(rest, tg)
        t = {W("DELETE"), W("FROM")}.Concat(Lex(real)).Concat({W("WHERE"), W("rowid"), W("IN"), O("("), W("SELECT"), W(AliasOf(rest, tg)), O("."), W("rowid"), W("FROM")}).Concat(rest).Concat({O(")")}).ToList
      End If
    ElseIf t(0).Iss("UPDATE") Then
      Dim s = TopIdx(t, 1, "SET"), f = TopIdx(t, 1, "FROM")
      For Each a In SplitCommas(t, s + 1, If(f > 0, f, If(TopIdx(t, s, "WHERE") > 0, TopIdx(t, s, "WHERE"), t.Count)))
        If a.Count > 2 AndAlso a(1).IsOp(".") Then t.RemoveRange(t.IndexOf(a(0)), 2)
      Next
      f = TopIdx(t, 1, "FROM")
      If f > 0 Then
        s = TopIdx(t, 1, "SET")
        Dim tg = Emit(t.GetRange(1, s - 1)), wh = TopIdx(t, f, "WHERE")
        Dim rest = t.GetRange(f + 1, t.Count - f - 1)
        r.UpdTable = FindAlias(rest, tg) : r.UpdCols = New List(Of String)
        Dim sel As New List(Of Tok) From {W("SELECT"), W(AliasOf(rest, tg)), O("."), W("rowid")}
        For Each a In SplitCommas(t, s + 1, f)
          r.UpdCols.Add(a(0).Text) : sel.Add(O(",")) : sel.AddRange(a.Skip(2))
        Next
        sel.Add(W("FROM")) : sel.AddRange(rest)
        t = sel
      End If
    ElseIf t(0).Iss("INSERT") Then
      If Not t(1).Iss("INTO") Then t.Insert(1, W("INTO"))
      Dim p = 3
      While p < t.Count AndAlso t(p).IsOp(".") : p += 2 : End While
      Dim tbl = t(p - 1).Text, cols As New List(Of String), types As New List(Of String)
      Dim tc = c.TableCols(tbl)
      If p < t.Count AndAlso t(p).IsOp("(") Then
        Dim e = Close(t, p)
        For Each a In SplitCommas(t, p + 1, e)
          cols.Add(a(a.Count - 1).Text)
        Next
        p = e + 1
      ElseIf tc IsNot Nothing Then
        For Each x In tc
          If x(2) Is Nothing Then cols.Add(x(0))
        Next
        t.Insert(p, O("(")) : t.InsertRange(p + 1, Lex(String.Join(",", cols))) : t.Insert(p + 1 + cols.Count * 2 - 1, O(")"))
        p = Close(t, p) + 1
      End If
      For Each cn In cols
        Dim ty As String = Nothing
        If tc IsNot Nothing Then ty = tc.Where(Function(x) String.Equals(x(0), cn, StringComparison.OrdinalIgnoreCase)).Select(Function(x) x(1)).FirstOrDefault
        types.Add(ty)
      Next
      If p < t.Count AndAlso t(p).Iss("VALUES") Then
        Dim q = p + 1
        While q < t.Count AndAlso t(q).IsOp("(")
          Dim e = Close(t, q)
          Dim items = SplitCommas(t, q + 1, e)
          Dim pos = q + 1
          For ix = 0 To items.Count - 1
            If items(ix).Count = 1 AndAlso ix < types.Count AndAlso IsDateT(types(ix)) Then
              Dim before = t.Count
              DateValue(t, pos, types(ix))
              e += t.Count - before : pos += t.Count - before
            End If
            pos += items(ix).Count + 1
          Next
          q = e + 1
          If q < t.Count AndAlso t(q).IsOp(",") Then q += 1
        End While
      End If
    End If
    r.Sql = Emit(t)
    For Each k In t
      If k.Kind = TK.Var AndAlso Not r.Vars.Contains(k.Text) Then r.Vars.Add(k.Text)
    Next
    If t(0).Iss("SELECT") Then
      Dim f = TopIdx(t, 1, "FROM", "WHERE", "GROUP", "ORDER", "UNION", "LIMIT")
      Dim b = 1
      If t(b).Iss("DISTINCT", "ALL") Then b += 1
      For Each it In SplitCommas(t, b, If(f < 0, t.Count, f))
        If it.Count = 0 OrElse it(it.Count - 1).IsOp("*") Then r.Hints = Nothing : r.Named = Nothing : Exit For
        r.Named.Add(TopIdx(it, 0, "AS") >= 0 OrElse (it(it.Count - 1).Kind = TK.Word AndAlso Not it(it.Count - 1).Iss("END", "NULL")))
        Dim h As String = Nothing, j = 0, hs As New List(Of String)
        While j < it.Count
          If it(j).Iss("AS") Then Exit While
          If it(j).Iss("CASE", "WHEN") Then
            While j < it.Count AndAlso Not it(j).Iss("THEN") : j += 1 : End While
            Continue While
          End If
          If it(j).Iss("COUNT") AndAlso j + 1 < it.Count AndAlso it(j + 1).IsOp("(") Then j = Close(it, j + 1) + 1 : Continue While
          If it(j).Kind = TK.Word AndAlso j + 1 < it.Count AndAlso it(j + 1).IsOp("(") Then
            h = If(it(j).Iss("tsconvert"), it(j + 2).Text, c.FnType(it(j).Text))
            If h IsNot Nothing AndAlso hs.Count = 0 Then Exit While
          ElseIf it(j).Kind = TK.Var Then
            hs.Add(c.VarType(it(j).Text))
          ElseIf it(j).Kind = TK.Word AndAlso Not (j + 1 < it.Count AndAlso it(j + 1).IsOp(".")) Then
            hs.Add(c.ColType(it(j).Text))
          End If
          j += 1
        End While
        hs.RemoveAll(Function(x) x Is Nothing)
        If h Is Nothing OrElse hs.Count > 0 Then h = If(hs.FirstOrDefault(Function(x) Kind(x) = "M"c), If(hs.FirstOrDefault(Function(x) Kind(x) = "F"c), hs.FirstOrDefault))
        r.Hints.Add(h)
      Next
    End If
    Return r
  End Function
End Module
