' Stands in for SQL Server: each database is a SQLite file; runs T-SQL batches, stored procedures and scalar functions on it.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Public Class Var
  Public T As String, V As Object
  Sub New(t As String, v As Object)
    Me.T = t : Me.V = v
  End Sub
End Class

Public Class ResultSet
  Public Names As New List(Of String), Kinds As New List(Of Char), Rows As New List(Of Object())
End Class

Public Class Done
  Public Cmd As Integer, Count As Long, HasCount As Boolean, InProc As Boolean
End Class

Public Class Stmt
  Public K As String, T As List(Of Tok), Body As List(Of Stmt), Els As Stmt
End Class

Public Class PDef
  Public Name As String, Type As String, Def As List(Of Tok), Out As Boolean
End Class

Public Class Proc
  Public Name As String, Func As Boolean, Ps As New List(Of PDef), Ret As String, Body As List(Of Stmt)
End Class

Public Class Frame
  Public Vars As New Dictionary(Of String, Var)
  Public Ret As Object, Returned As Boolean, Brk As Boolean, Cont As Boolean, RowCount As Long, InProc As Boolean
End Class

Public Class Arg
  Public Name As String, Value As Object, Out As Boolean, Target As String, IsDefault As Boolean, Type As String
End Class

Public Class Ctx
  Implements ICtx
  Public D As Db, F As Frame
  Sub New(d As Db, f As Frame)
    Me.D = d : Me.F = f
  End Sub
  Function ColType(name As String) As String Implements ICtx.ColType
    Dim r As String = Nothing
    If D.Cols.TryGetValue(name, r) Then Return r
    For Each a In D.Attached
      If Server.Dbs(a).Cols.TryGetValue(name, r) Then Return r
    Next
    Return Nothing
  End Function
  Function TableCols(table As String) As List(Of String()) Implements ICtx.TableCols
    Dim r As List(Of String()) = Nothing
    If D.Tables.TryGetValue(table, r) Then Return r
    For Each a In D.Attached
      If Server.Dbs(a).Tables.TryGetValue(table, r) Then Return r
    Next
    Return Nothing
  End Function
  Function VarType(name As String) As String Implements ICtx.VarType
    Dim v As Var = Nothing
    Return If(F IsNot Nothing AndAlso F.Vars.TryGetValue(name, v), v.T, Nothing)
  End Function
  Function DbRef(name As String) As String Implements ICtx.DbRef
    If String.Equals(name, D.Name, StringComparison.OrdinalIgnoreCase) Then Return Nothing
    D.Attach(name)
    Return name
  End Function
  Function IsSchema(name As String) As Boolean Implements ICtx.IsSchema
    Return D.Schemas.Contains(name)
  End Function
  Function FnType(name As String) As String Implements ICtx.FnType
    Dim p = D.GetProc(name)
    Return If(p IsNot Nothing AndAlso p.Func, p.Ret, Nothing)
  End Function
End Class

Public Class Db
  Public Name As String, Path As String, Con As SqliteConnection
  Public Cols As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
  Public Tables As New Dictionary(Of String, List(Of String()))(StringComparer.OrdinalIgnoreCase)
  Public Schemas As New HashSet(Of String)({"dbo", "pritaza_admin", "developer", "sys"}, StringComparer.OrdinalIgnoreCase)
  Public Attached As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
  ReadOnly Procs As New Dictionary(Of String, Proc)(StringComparer.OrdinalIgnoreCase)
  Shared ReadOnly Starts As String() = {"SELECT", "INSERT", "UPDATE", "DELETE", "EXEC", "EXECUTE", "TRUNCATE", "DECLARE", "SET", "IF", "ELSE", "BEGIN", "END", "RETURN", "CREATE", "ALTER", "DROP", "PRINT", "RAISERROR", "WHILE", "USE", "BREAK", "CONTINUE", "COMMIT", "ROLLBACK", "THROW", "GRANT", "DENY", "REVOKE"}

  Sub New(name As String, path As String)
    Me.Name = name : Me.Path = path
  End Sub

  Sub Init(scripts As String)
    Dim fresh = Not File.Exists(Path)
    Con = New SqliteConnection("Data Source=" & Path)
    Con.Open()
    ' Writes here are not synced to disk, so a crash can lose data, unlike SQL Server, which makes
    ' each committed transaction durable.
    NonQuery("PRAGMA synchronous=OFF")
    NonQuery("CREATE TABLE IF NOT EXISTS __proc (name TEXT PRIMARY KEY COLLATE NOCASE, kind TEXT, body TEXT)")
    Builtins()
    Using c = Con.CreateCommand
      c.CommandText = "SELECT name, kind FROM __proc"
      Using r = c.ExecuteReader
        While r.Read
          If r.GetString(1) = "S" Then Schemas.Add(r.GetString(0))
          If r.GetString(1) = "F" Then RegisterFunc(r.GetString(0))
        End While
      End Using
    End Using
    LoadMeta()
    If fresh AndAlso scripts IsNot Nothing Then
      For Each f In Directory.GetFiles(scripts, "*.sql").OrderBy(Function(x) x, StringComparer.Ordinal)
        For Each b In Regex.Split(File.ReadAllText(f), "^[ \t]*GO[ \t]*\r?$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
          If b.Trim = "" Then Continue For
          Try
            RunBatch(b, New Frame, New List(Of Object))
          Catch ex As Exception
            Console.Error.WriteLine(IO.Path.GetFileName(f) & ": " & ex.Message & vbLf & b.Trim)
          End Try
        Next
      Next
    End If
  End Sub

  Sub NonQuery(sql As String)
    Using c = Con.CreateCommand
      c.CommandText = sql : c.ExecuteNonQuery()
    End Using
  End Sub

  Sub LoadMeta()
    Cols.Clear() : Tables.Clear()
    Dim names As New List(Of String)
    Using c = Con.CreateCommand
      c.CommandText = "SELECT name FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%' AND name <> '__proc'"
      Using r = c.ExecuteReader
        While r.Read : names.Add(r.GetString(0)) : End While
      End Using
    End Using
    For Each n In names
      Dim l As New List(Of String())
      Using c = Con.CreateCommand
        c.CommandText = "PRAGMA table_info([" & n & "])"
        Using r = c.ExecuteReader
          While r.Read
            Dim ty = If(r.IsDBNull(2), "", r.GetString(2))
            l.Add({r.GetString(1), ty, If(r.GetInt32(5) = 1 AndAlso ty = "INTEGER", "id", Nothing)})
            If Not Cols.ContainsKey(r.GetString(1)) OrElse IsDateT(ty) Then Cols(r.GetString(1)) = ty
          End While
        End Using
      End Using
      Tables(n) = l
    Next
  End Sub

  Public Sub Attach(n As String)
    If Attached.Contains(n) Then Return
    Dim o = Server.GetDb(n)
    NonQuery("ATTACH DATABASE '" & o.Path.Replace("'", "''") & "' AS [" & o.Name & "]")
    Attached.Add(o.Name)
  End Sub

  ' ---------- built-in functions ----------
  Shared Function Sqlv(x As Object) As Object
    If x Is Nothing Then Return DBNull.Value
    If TypeOf x Is Decimal OrElse TypeOf x Is Single Then Return CDbl(x)
    If TypeOf x Is Integer OrElse TypeOf x Is Short Then Return CLng(x)
    If TypeOf x Is Boolean Then Return If(CBool(x), 1L, 0L)
    If TypeOf x Is Date Then Return Canon(CDate(x))
    Return x
  End Function

  Sub Fn(n As String, f As Func(Of Object(), Object))
    Con.CreateFunction(Of Object)(n, Function(a As Object()) Sqlv(f(a)), False)
  End Sub

  Shared Function Nul(a As Object()) As Boolean
    Return a.Any(Function(x) x Is Nothing OrElse IsDBNull(x))
  End Function

  Sub Builtins()
    Fn("getdate", Function(a) Canon(Now))
    Fn("datename", Function(a) DateName(a(0), a(1)))
    Fn("datepart", Function(a) DatePart(a(0), a(1)))
    Fn("dateadd", Function(a) DateAdd(a(0), a(1), a(2)))
    Fn("datediff", Function(a) DateDiff(a(0), a(1), a(2)))
    Fn("year", Function(a) DatePart("y", a(0)))
    Fn("month", Function(a) DatePart("m", a(0)))
    Fn("day", Function(a) DatePart("d", a(0)))
    Fn("tsconvert", Function(a) TsConvert(a(0), a(1), If(a.Length > 2, a(2), Nothing)))
    Fn("tsleft", Function(a) If(Nul(a), DBNull.Value, Strings.Left(Convert.ToString(a(0), Inv), CInt(a(1)))))
    Fn("tsright", Function(a) If(Nul(a), DBNull.Value, Strings.Right(Convert.ToString(a(0), Inv), CInt(a(1)))))
    ' Trailing tabs, line breaks and other whitespace are dropped before counting here, while SQL
    ' Server's LEN ignores only trailing spaces.
    Fn("len", Function(a) If(Nul(a), DBNull.Value, CLng(Convert.ToString(a(0), Inv).TrimEnd.Length)))
    ' The search here always ignores case, while SQL Server's CHARINDEX follows the collation of
    ' its inputs, so under a case-sensitive collation 'A' is not found in 'abc'.
    Fn("charindex", Function(a) If(Nul(a), DBNull.Value, CLng(CStr(a(1)).IndexOf(CStr(a(0)), If(a.Length > 2, Math.Max(CInt(a(2)) - 1, 0), 0), StringComparison.OrdinalIgnoreCase) + 1)))
    Fn("ceiling", Function(a) If(Nul(a), DBNull.Value, Math.Ceiling(CDbl(Num(a(0))))))
    Fn("floor", Function(a) If(Nul(a), DBNull.Value, Math.Floor(CDbl(Num(a(0))))))
    Fn("newid", Function(a) Guid.NewGuid.ToString)
    ' A negative count makes this call fail here, while SQL Server's REPLICATE returns NULL for a
    ' negative count.
    Fn("replicate", Function(a) If(Nul(a), DBNull.Value, String.Concat(Enumerable.Repeat(CStr(a(0)), CInt(a(1))))))
    ' A negative length makes this call fail here, while SQL Server's SPACE returns NULL for a
    ' negative length.
    Fn("space", Function(a) If(Nul(a), DBNull.Value, New String(" "c, CInt(a(0)))))
    ' Here only text that parses as a floating-point number counts, while SQL Server's ISNUMERIC
    ' also returns 1 for some non-numbers, such as a lone currency symbol like '$'.
    Fn("isnumeric", Function(a) If(Not Nul(a) AndAlso Double.TryParse(Convert.ToString(a(0), Inv), Globalization.NumberStyles.Float, Inv, Nothing), 1L, 0L))
  End Sub

  Sub RegisterFunc(n As String)
    Fn(n, Function(a) RunFunc(n, a))
  End Sub

  Function RunFunc(n As String, a As Object()) As Object
    Dim p = GetProc(n), fr As New Frame With {.InProc = True}
    For ix = 0 To p.Ps.Count - 1
      Dim v = If(ix < a.Length, a(ix), If(p.Ps(ix).Def Is Nothing, DBNull.Value, Eval(p.Ps(ix).Def, New Frame)))
      fr.Vars(p.Ps(ix).Name) = New Var(p.Ps(ix).Type, Conv(v, p.Ps(ix).Type))
    Next
    RunList(p.Body, fr, New List(Of Object))
    Return Conv(fr.Ret, p.Ret)
  End Function

  ' ---------- parsing ----------
  Shared Function Scan(t As List(Of Tok), ByRef i As Integer, expr As Boolean) As List(Of Tok)
    Dim st = i, kind = If(expr, "", t(i).Text.ToUpperInvariant), d = 0, cd = 0, seenSet = False, seenSel = False
    Dim j = If(expr, i, i + 1)
    While j < t.Count
      Dim x = t(j)
      If x.IsOp("(") Then
        d += 1
      ElseIf x.IsOp(")") Then
        d -= 1
      ElseIf d = 0 Then
        If x.IsOp(";") Then Exit While
        If x.Iss("CASE") Then
          cd += 1
        ElseIf x.Iss("END") AndAlso cd > 0 Then
          cd -= 1
        ElseIf cd = 0 AndAlso x.Iss(Starts) Then
          If x.Iss("SELECT") AndAlso Not expr AndAlso ((kind = "INSERT" AndAlso Not seenSel) OrElse t(j - 1).Iss("UNION", "ALL", "EXCEPT", "INTERSECT")) Then
            seenSel = True
          ElseIf x.Iss("SET") AndAlso kind = "UPDATE" AndAlso Not seenSet Then
            seenSet = True
          Else
            Exit While
          End If
        ElseIf x.Iss("VALUES") Then
          seenSel = True
        End If
      End If
      j += 1
    End While
    Dim r = t.GetRange(st, j - st)
    i = j
    Return r
  End Function

  Shared Function ParseBlock(t As List(Of Tok), ByRef i As Integer, untilEnd As Boolean) As List(Of Stmt)
    Dim r As New List(Of Stmt)
    While i < t.Count
      If t(i).IsOp(";") Then i += 1 : Continue While
      If untilEnd AndAlso t(i).Iss("END") Then i += 1 : Return r
      r.Add(ParseStmt(t, i))
    End While
    If untilEnd Then Throw New SqlErr("Incorrect syntax near the end of the batch: missing END.", 102)
    Return r
  End Function

  Shared Function ParseStmt(t As List(Of Tok), ByRef i As Integer) As Stmt
    If i >= t.Count Then Throw New SqlErr("Incorrect syntax near the end of the batch.", 102)
    Dim k = t(i), s As New Stmt With {.K = k.Text.ToUpperInvariant}
    If k.Iss("BEGIN") AndAlso Not (i + 1 < t.Count AndAlso t(i + 1).Iss("TRAN", "TRANSACTION", "DISTRIBUTED")) Then
      i += 1 : s.K = "BLOCK" : s.Body = ParseBlock(t, i, True) : Return s
    End If
    If k.Iss("IF", "WHILE") Then
      i += 1 : s.T = Scan(t, i, True)
      s.Body = New List(Of Stmt) From {ParseStmt(t, i)}
      Dim j = i
      While j < t.Count AndAlso t(j).IsOp(";") : j += 1 : End While
      If k.Iss("IF") AndAlso j < t.Count AndAlso t(j).Iss("ELSE") Then i = j + 1 : s.Els = ParseStmt(t, i)
      Return s
    End If
    If k.Iss("RETURN") Then
      i += 1
      s.T = If(i < t.Count AndAlso Not t(i).IsOp(";") AndAlso Not t(i).Iss(Starts), Scan(t, i, True), New List(Of Tok))
      Return s
    End If
    s.T = Scan(t, i, False)
    If i < t.Count AndAlso t(i).IsOp(";") Then i += 1
    Return s
  End Function

  Function TypeAt(t As List(Of Tok), ByRef j As Integer) As String
    Dim s = t(j).Text.ToLowerInvariant : j += 1
    If j < t.Count AndAlso t(j).IsOp("(") Then
      Dim e = Close(t, j)
      s &= "(" & Regex.Replace(Emit(t.GetRange(j + 1, e - j - 1)).Replace(" ", ""), "(?i)max", "-1") & ")"
      j = e + 1
    End If
    Return s
  End Function

  Function ParseRoutine(text As String) As Proc
    Dim t = Lex(text), i = 0, p As New Proc
    If t(i).Iss("CREATE") Then i += 1
    If t(i).Iss("OR") Then i += 2
    If t(i).Iss("ALTER") Then i += 1
    p.Func = t(i).Iss("FUNCTION") : i += 1
    While t(i + 1).IsOp(".") : i += 2 : End While
    p.Name = t(i).Text : i += 1
    Dim a = i, b As Integer
    If t(i).IsOp("(") Then
      b = Close(t, i) : a = i + 1 : i = b + 1
    Else
      b = i
      While b < t.Count AndAlso Not (t(b).Iss("AS", "WITH") AndAlso t(b - 1).Kind <> TK.Var) : b += 1 : End While
      i = b
    End If
    For Each it In SplitCommas(t, a, b)
      If it.Count = 0 Then Continue For
      Dim pd As New PDef With {.Name = it(0).Text}, j = 1
      If it(j).Iss("AS") Then j += 1
      pd.Type = TypeAt(it, j)
      If j < it.Count AndAlso it(j).IsOp("=") Then
        Dim e = j + 1
        While e < it.Count AndAlso Not it(e).Iss("OUTPUT", "OUT", "READONLY") : e += 1 : End While
        pd.Def = it.GetRange(j + 1, e - j - 1) : j = e
      End If
      If j < it.Count AndAlso it(j).Iss("OUTPUT", "OUT") Then pd.Out = True
      p.Ps.Add(pd)
    Next
    If p.Func Then
      While Not t(i).Iss("RETURNS") : i += 1 : End While
      i += 1 : p.Ret = TypeAt(t, i)
    End If
    While Not t(i).Iss("AS") : i += 1 : End While
    i += 1
    p.Body = ParseBlock(t, i, False)
    Return p
  End Function

  Function GetProc(n As String) As Proc
    Dim p As Proc = Nothing
    If Procs.TryGetValue(n, p) Then Return p
    Using c = Con.CreateCommand
      c.CommandText = "SELECT body FROM __proc WHERE name = @n AND kind <> 'S'"
      c.Parameters.AddWithValue("@n", n)
      Dim b = c.ExecuteScalar
      If b Is Nothing Then Return Nothing
      p = ParseRoutine(CStr(b))
    End Using
    Procs(n) = p
    Return p
  End Function

  ' ---------- running ----------
  Public Sub RunBatch(sql As String, f As Frame, out As List(Of Object))
    Dim t = Lex(sql), i = 0
    If t.Count = 0 Then Return
    While i < t.Count AndAlso t(i).Iss("CREATE", "ALTER", "OR") : i += 1 : End While
    If i > 0 AndAlso i < t.Count AndAlso t(i).Iss("PROC", "PROCEDURE", "FUNCTION", "TRIGGER") Then
      Dim fn = t(i).Iss("FUNCTION"), j = i + 1
      ' CREATE TRIGGER is accepted but nothing is stored, so no trigger ever fires, unlike in SQL
      ' Server.
      If t(i).Iss("TRIGGER") Then Return
      While t(j + 1).IsOp(".") : j += 2 : End While
      Using c = Con.CreateCommand
        c.CommandText = "INSERT OR REPLACE INTO __proc VALUES (@n, @k, @b)"
        c.Parameters.AddWithValue("@n", t(j).Text) : c.Parameters.AddWithValue("@k", If(fn, "F", "P")) : c.Parameters.AddWithValue("@b", sql)
        c.ExecuteNonQuery()
      End Using
      Procs.Remove(t(j).Text)
      ParseRoutine(sql)
      If fn Then RegisterFunc(t(j).Text)
      Return
    End If
    i = 0
    RunList(ParseBlock(t, i, False), f, out)
  End Sub

  Sub RunList(l As List(Of Stmt), f As Frame, out As List(Of Object))
    For Each s In l
      RunStmt(s, f, out)
      If f.Returned OrElse f.Brk OrElse f.Cont Then Exit For
    Next
  End Sub

  Sub RunStmt(s As Stmt, f As Frame, out As List(Of Object))
    Select Case s.K
      Case "BLOCK" : RunList(s.Body, f, out)
      Case "IF"
        If EvalBool(s.T, f) Then
          RunList(s.Body, f, out)
        ElseIf s.Els IsNot Nothing Then
          RunStmt(s.Els, f, out)
        End If
      Case "WHILE"
        Dim n = 0
        While Not f.Returned AndAlso EvalBool(s.T, f)
          RunList(s.Body, f, out) : f.Cont = False
          If f.Brk Then f.Brk = False : Exit While
          ' Here a loop that runs more than a million times stops with an error, while SQL Server
          ' puts no limit on WHILE iterations.
          n += 1 : If n > 1000000 Then Throw New SqlErr("WHILE loop ran too long.")
        End While
      Case "BREAK" : f.Brk = True
      Case "CONTINUE" : f.Cont = True
      Case "RETURN"
        If s.T.Count > 0 Then f.Ret = Eval(s.T, f)
        f.Returned = True
      Case "DECLARE"
        For Each it In SplitCommas(s.T, 1, s.T.Count)
          Dim j = 1
          If it(j).Iss("AS") Then j += 1
          ' Declaring a table variable or a cursor fails here, though SQL Server supports both.
          If it(j).Iss("TABLE", "CURSOR") Then Throw New SqlErr("Table variables and cursors are not supported here.")
          Dim ty = TypeAt(it, j), v As Object = DBNull.Value
          If j < it.Count AndAlso it(j).IsOp("=") Then v = Conv(Eval(it.GetRange(j + 1, it.Count - j - 1), f), ty)
          f.Vars(it(0).Text) = New Var(ty, v)
        Next
      Case "SET"
        If s.T.Count > 2 AndAlso s.T(1).Kind = TK.Var Then
          Dim e = s.T.GetRange(3, s.T.Count - 3)
          If s.T(2).Text.Length = 2 Then
            e = New List(Of Tok) From {s.T(1), New Tok(TK.Op, s.T(2).Text.Substring(0, 1)), New Tok(TK.Op, "(")}.Concat(e).Concat({New Tok(TK.Op, ")")}).ToList
          End If
          Assign(s.T(1).Text, Eval(e, f), f)
        End If
      Case "EXEC", "EXECUTE" : DoExec(s.T, f, out)
      ' These statements do nothing here: PRINT sends no message, USE does not switch the
      ' database, ROLLBACK undoes no work, and GRANT, DENY and REVOKE keep no permissions, unlike
      ' in SQL Server.
      Case "PRINT", "USE", "COMMIT", "ROLLBACK", "BEGIN", "GRANT", "DENY", "REVOKE"
      Case "RAISERROR", "THROW"
        ' RAISERROR and THROW always end the batch with an error that carries only the message
        ' text, and severity, state and format arguments are ignored; SQL Server treats RAISERROR
        ' with severity 10 or lower as an informational message that does not stop execution.
        Dim a = SplitCommas(s.T, If(s.T.Count > 1 AndAlso s.T(1).IsOp("("), 2, 1), s.T.Count)
        Dim m = If(a.Count > 1 AndAlso s.K = "THROW", a(1), a(0))
        Throw New SqlErr(Convert.ToString(Eval(m.Where(Function(x) Not x.IsOp(")")).ToList, f), Inv))
      Case Else : RunSql(s.T, f, out)
    End Select
  End Sub

  Sub Assign(n As String, v As Object, f As Frame)
    Dim x As Var = Nothing
    If Not f.Vars.TryGetValue(n, x) Then Throw New SqlErr("Must declare the scalar variable """ & n & """.", 137)
    x.V = Conv(v, x.T)
  End Sub

  Function Cmd(sql As String, vars As List(Of String), f As Frame) As SqliteCommand
    Dim c = Con.CreateCommand
    c.CommandText = sql
    For Each v In vars
      Dim x As Var = Nothing
      If v = "@_rowcount" Then
        c.Parameters.AddWithValue(v, f.RowCount)
      ElseIf f.Vars.TryGetValue(v, x) Then
        c.Parameters.AddWithValue(v, If(x.V, DBNull.Value))
      Else
        Throw New SqlErr("Must declare the scalar variable """ & v & """.", 137)
      End If
    Next
    Return c
  End Function

  Public Function Eval(e As List(Of Tok), f As Frame) As Object
    Dim t As New List(Of Tok) From {New Tok(TK.Word, "SELECT")}
    t.AddRange(e)
    Dim r = Translate(t, New Ctx(Me, f))
    Using c = Cmd(r.Sql, r.Vars, f)
      Using rd = c.ExecuteReader
        Return If(rd.Read, rd.GetValue(0), DBNull.Value)
      End Using
    End Using
  End Function

  Function EvalBool(e As List(Of Tok), f As Frame) As Boolean
    Dim t As New List(Of Tok) From {New Tok(TK.Word, "CASE"), New Tok(TK.Word, "WHEN")}
    t.AddRange(e)
    t.AddRange({New Tok(TK.Word, "THEN"), New Tok(TK.Num, "1"), New Tok(TK.Word, "ELSE"), New Tok(TK.Num, "0"), New Tok(TK.Word, "END")})
    Return CLng(Eval(t, f)) = 1
  End Function

  Sub DoExec(t As List(Of Tok), f As Frame, out As List(Of Object))
    Dim i = 1, rv As String = Nothing
    If i + 1 < t.Count AndAlso t(i).Kind = TK.Var AndAlso t(i + 1).IsOp("=") Then rv = t(i).Text : i += 2
    If t(i).IsOp("(") OrElse t(i).Kind = TK.Var Then
      Dim e = If(t(i).IsOp("("), Close(t, i), i)
      RunBatch(CStr(Eval(t.GetRange(i, e - i + 1), f)), New Frame With {.InProc = True}, out)
      Return
    End If
    While i + 1 < t.Count AndAlso t(i + 1).IsOp(".") : i += 2 : End While
    Dim name = t(i).Text, args As New List(Of Arg)
    For Each a In SplitCommas(t, i + 1, t.Count)
      If a.Count = 0 Then Continue For
      Dim g As New Arg
      If a.Count > 2 AndAlso a(0).Kind = TK.Var AndAlso a(1).IsOp("=") Then g.Name = a(0).Text : a = a.GetRange(2, a.Count - 2)
      If a.Count > 1 AndAlso a(a.Count - 1).Iss("OUTPUT", "OUT") Then g.Out = True : a.RemoveAt(a.Count - 1)
      If a.Count = 1 AndAlso a(0).Iss("DEFAULT") Then
        g.IsDefault = True
      ElseIf a.Count = 1 AndAlso a(0).Kind = TK.Word AndAlso Not a(0).Iss("NULL") Then
        g.Value = a(0).Text
      Else
        g.Value = Eval(a, f)
      End If
      If g.Out AndAlso a.Count = 1 AndAlso a(0).Kind = TK.Var Then g.Target = a(0).Text
      args.Add(g)
    Next
    Dim fr = CallProc(name, args, out)
    For Each g In args
      If g.Target IsNot Nothing Then Assign(g.Target, g.Value, f)
    Next
    If rv IsNot Nothing Then Assign(rv, If(fr.Ret, 0L), f)
  End Sub

  Public Function CallProc(name As String, args As List(Of Arg), out As List(Of Object)) As Frame
    Dim p = GetProc(name)
    If p Is Nothing OrElse p.Func Then Throw New SqlErr("Could not find stored procedure '" & name & "'.", 2812)
    Dim fr As New Frame With {.InProc = True}, pos = args.Where(Function(a) a.Name Is Nothing).ToList
    If pos.Count > p.Ps.Count Then Throw New SqlErr("Procedure or function " & p.Name & " has too many arguments specified.", 8144)
    Dim bound As New Dictionary(Of Arg, PDef)
    For ix = 0 To p.Ps.Count - 1
      Dim pd = p.Ps(ix), a = args.FirstOrDefault(Function(x) x.Name IsNot Nothing AndAlso String.Equals(x.Name, pd.Name, StringComparison.OrdinalIgnoreCase))
      If a Is Nothing AndAlso ix < pos.Count Then a = pos(ix)
      Dim v As Object
      If a IsNot Nothing AndAlso Not a.IsDefault Then
        v = a.Value
      ElseIf pd.Def IsNot Nothing Then
        v = Eval(pd.Def, New Frame)
      ElseIf pd.Out OrElse (a IsNot Nothing AndAlso a.Out) Then
        v = DBNull.Value
      Else
        Throw New SqlErr("Procedure or function '" & p.Name & "' expects parameter '" & pd.Name & "', which was not supplied.", 201)
      End If
      fr.Vars(pd.Name) = New Var(pd.Type, Conv(v, pd.Type))
      If a IsNot Nothing Then bound(a) = pd
    Next
    For Each a In args
      If a.Name IsNot Nothing AndAlso Not bound.ContainsKey(a) Then Throw New SqlErr(a.Name & " is not a parameter for procedure " & p.Name & ".", 8145)
    Next
    RunList(p.Body, fr, out)
    For Each kv In bound
      kv.Key.Type = kv.Value.Type
      If kv.Key.Out Then kv.Key.Value = fr.Vars(kv.Value.Name).V
    Next
    Return fr
  End Function

  Sub RunSql(t As List(Of Tok), f As Frame, out As List(Of Object))
    If t.Count = 0 Then Return
    If t(0).Iss("CREATE", "ALTER", "DROP") Then Ddl(t, f) : Return
    If t(0).Iss("SELECT") Then
      Dim b = 1
      If t(b).Iss("DISTINCT") Then b += 1
      If t(b).Iss("TOP") Then b = If(t(b + 1).IsOp("("), Close(t, b + 1) + 1, b + 2)
      If b + 1 < t.Count AndAlso t(b).Kind = TK.Var AndAlso t(b + 1).IsOp("=") Then
        Dim e = TopIdx(t, b, "FROM", "WHERE", "GROUP", "ORDER", "UNION")
        If e < 0 Then e = t.Count
        Dim nt = t.GetRange(0, b), targets As New List(Of String)
        For Each it In SplitCommas(t, b, e)
          targets.Add(it(0).Text)
          If targets.Count > 1 Then nt.Add(New Tok(TK.Op, ","))
          nt.AddRange(it.Skip(2))
        Next
        nt.AddRange(t.Skip(e))
        Dim q = Translate(nt, New Ctx(Me, f)), n = 0
        Using c = Cmd(q.Sql, q.Vars, f)
          Using rd = c.ExecuteReader
            While rd.Read
              For ix = 0 To targets.Count - 1 : Assign(targets(ix), rd.GetValue(ix), f) : Next
              n += 1
            End While
          End Using
        End Using
        f.RowCount = n
        Return
      End If
    End If
    Dim r = Translate(New List(Of Tok)(t), New Ctx(Me, f))
    Dim code = If(t(0).Iss("INSERT"), &HC3, If(t(0).Iss("UPDATE"), &HC5, If(t(0).Iss("DELETE", "TRUNCATE"), &HC4, &HC1)))
    Dim cnt As Long
    Using c = Cmd(r.Sql, r.Vars, f)
      If r.UpdTable IsNot Nothing Then
        Dim rows As New List(Of Object())
        Using rd = c.ExecuteReader
          While rd.Read
            Dim v(rd.FieldCount - 1) As Object
            rd.GetValues(v) : rows.Add(v)
          End While
        End Using
        Dim done As New HashSet(Of Long)
        For Each v In rows
          If Not done.Add(CLng(v(0))) Then Continue For
          Using u = Con.CreateCommand
            u.CommandText = "UPDATE [" & r.UpdTable & "] SET " & String.Join(", ", r.UpdCols.Select(Function(x, ix) "[" & x & "] = @p" & ix)) & " WHERE rowid = @r"
            For ix = 0 To r.UpdCols.Count - 1 : u.Parameters.AddWithValue("@p" & ix, v(ix + 1)) : Next
            u.Parameters.AddWithValue("@r", v(0))
            cnt += u.ExecuteNonQuery
          End Using
        Next
      ElseIf code = &HC1 Then
        Dim rs = ReadRs(c, r)
        out.Add(rs) : cnt = rs.Rows.Count
      Else
        cnt = c.ExecuteNonQuery
      End If
    End Using
    f.RowCount = cnt
    out.Add(New Done With {.Cmd = code, .Count = cnt, .HasCount = True, .InProc = f.InProc})
  End Sub

  Shared ReadOnly RxCanon As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")

  Function ReadRs(c As SqliteCommand, r As TSql) As ResultSet
    Dim rs As New ResultSet, decl As New List(Of String)
    Using rd = c.ExecuteReader
      Dim n = rd.FieldCount
      While rd.Read
        Dim v(n - 1) As Object
        rd.GetValues(v) : rs.Rows.Add(v)
        If rs.Rows.Count = 1 Then
          For ix = 0 To n - 1 : decl.Add(rd.GetDataTypeName(ix)) : Next
        End If
      End While
      For ix = 0 To n - 1
        rs.Names.Add(If(r.Named IsNot Nothing AndAlso ix < r.Named.Count AndAlso Not r.Named(ix), "", rd.GetName(ix)))
        If decl.Count <= ix Then
          Try
            decl.Add(rd.GetDataTypeName(ix))
          Catch
            decl.Add(Nothing)
          End Try
        End If
      Next
    End Using
    For ix = 0 To rs.Names.Count - 1
      Dim hint = If(r.Hints IsNot Nothing AndAlso ix < r.Hints.Count, r.Hints(ix), Nothing)
      Dim k As Char = Nothing, d = decl(ix)
      If d IsNot Nothing AndAlso Not {"INTEGER", "REAL", "TEXT", "BLOB"}.Contains(d) Then k = Kind(d)
      Dim cx = ix
      If k = Nothing Then k = Infer(rs.Rows.Select(Function(x) x(cx)).ToList, hint, d)
      rs.Kinds.Add(k)
      For Each row In rs.Rows : row(ix) = ToClr(row(ix), k) : Next
    Next
    Return rs
  End Function

  Shared Function Infer(vals As List(Of Object), hint As String, d As String) As Char
    Dim hk = Kind(hint), nn = vals.Where(Function(v) Not IsDBNull(v) AndAlso v IsNot Nothing).ToList
    If nn.Count = 0 Then Return If(hk <> Nothing, hk, If(d = "INTEGER", "I"c, If(d = "REAL", "F"c, "S"c)))
    If nn.Any(Function(v) TypeOf v Is Byte()) Then Return "X"c
    If nn.Any(Function(v) TypeOf v Is String) Then
      If hk <> "S"c AndAlso nn.All(Function(v) TypeOf v Is String AndAlso RxCanon.IsMatch(CStr(v))) Then Return If(hk = "E"c, "E"c, "D"c)
      Return "S"c
    End If
    If nn.Any(Function(v) TypeOf v Is Double) Then Return If(hk = "M"c, "M"c, "F"c)
    If hk = "M"c OrElse hk = "F"c Then Return hk
    If hk = "B"c AndAlso nn.All(Function(v) CLng(v) = 0 OrElse CLng(v) = 1) Then Return "B"c
    If hk = "L"c OrElse nn.Any(Function(v) CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue) Then Return "L"c
    Return "I"c
  End Function

  Public Shared Function ToClr(v As Object, k As Char) As Object
    If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
    Select Case k
      Case "I"c : Return CInt(Conv(v, "int"))
      Case "L"c : Return CLng(Conv(v, "bigint"))
      Case "B"c : Return CLng(Conv(v, "bit")) <> 0
      Case "M"c : Return Math.Round(CDec(Num(v)), 4)
      Case "F"c : Return CDbl(Num(v))
      Case "D"c, "E"c
        Dim d = ParseDate(v)
        Return If(d Is Nothing, DBNull.Value, CObj(d.Value))
      Case "X"c : Return If(TypeOf v Is Byte(), v, Text.Encoding.UTF8.GetBytes(Convert.ToString(v, Inv)))
    End Select
    Return Conv(v, "nvarchar")
  End Function

  ' ---------- DDL ----------
  Sub Ddl(t As List(Of Tok), f As Frame)
    Dim i = 1
    If t(0).Iss("DROP") Then
      Dim what = t(1).Text.ToUpperInvariant : i = 2
      If t(i).Iss("IF") Then i += 2
      While i + 1 < t.Count AndAlso t(i + 1).IsOp(".") : i += 2 : End While
      ' DROP TABLE and DROP VIEW always run with IF EXISTS, and dropping an unknown routine
      ' deletes no row, so a missing object gives no error here, while SQL Server's DROP without
      ' IF EXISTS fails for an object that does not exist.
      If what = "TABLE" OrElse what = "VIEW" Then
        NonQuery("DROP " & what & " IF EXISTS [" & t(i).Text & "]") : LoadMeta()
      Else
        Using c = Con.CreateCommand
          c.CommandText = "DELETE FROM __proc WHERE name = @n" : c.Parameters.AddWithValue("@n", t(i).Text) : c.ExecuteNonQuery()
        End Using
        Procs.Remove(t(i).Text)
      End If
      Return
    End If
    ' Only ALTER TABLE ... ADD of columns takes effect here; added constraints, other ALTER TABLE
    ' changes and other ALTER statements that reach this point are ignored without error, while
    ' SQL Server applies them.
    If t(0).Iss("ALTER") Then
      If t(1).Iss("TABLE") AndAlso t.Any(Function(x) x.Iss("ADD")) Then
        Dim a = t.FindIndex(Function(x) x.Iss("ADD"))
        If Not t(a + 1).Iss("CONSTRAINT", "PRIMARY", "FOREIGN", "UNIQUE", "CHECK", "DEFAULT") Then
          Dim nm = t(a - 1).Text
          For Each it In SplitCommas(t, a + 1, t.Count)
            NonQuery("ALTER TABLE [" & nm & "] ADD COLUMN " & ColDef(it, Nothing, 0, f))
          Next
          LoadMeta()
        End If
      End If
      Return
    End If
    Dim uq = False
    While t(i).Iss("UNIQUE", "CLUSTERED", "NONCLUSTERED")
      If t(i).Iss("UNIQUE") Then uq = True
      i += 1
    End While
    Select Case t(i).Text.ToUpperInvariant
      Case "SCHEMA"
        Schemas.Add(t(i + 1).Text)
        Using c = Con.CreateCommand
          c.CommandText = "INSERT OR REPLACE INTO __proc VALUES (@n, 'S', '')" : c.Parameters.AddWithValue("@n", t(i + 1).Text) : c.ExecuteNonQuery()
        End Using
      Case "TABLE"
        i += 1
        While t(i + 1).IsOp(".") : i += 2 : End While
        Dim nm = t(i).Text, e = Close(t, i + 1), defs As New List(Of String), idCol As String = Nothing, seed = 1L
        For Each it In SplitCommas(t, i + 2, e)
          If it.Count = 0 Then Continue For
          ' Table-level CHECK, FOREIGN KEY and INDEX clauses are dropped here, and ColDef also
          ' skips column-level CHECK and REFERENCES, so none of the constraint checks SQL Server
          ' would enforce are kept.
          If it(0).Iss("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX") Then
            Dim j = If(it(0).Iss("CONSTRAINT"), 2, 0)
            If it(j).Iss("PRIMARY", "UNIQUE") Then
              Dim p = it.FindIndex(j, Function(x) x.IsOp("("))
              Dim cs = SplitCommas(it, p + 1, Close(it, p)).Select(Function(x) "[" & x(0).Text & "]").ToList
              Dim pk = it(j).Iss("PRIMARY")
              If pk AndAlso idCol IsNot Nothing AndAlso cs.Count = 1 AndAlso String.Equals(cs(0), "[" & idCol & "]", StringComparison.OrdinalIgnoreCase) Then Continue For
              defs.Add(If(pk AndAlso idCol Is Nothing, "PRIMARY KEY", "UNIQUE") & " (" & String.Join(",", cs) & ")")
            End If
            Continue For
          End If
          defs.Add(ColDef(it, idCol, seed, f))
        Next
        NonQuery("CREATE TABLE [" & nm & "] (" & String.Join(", ", defs) & ")")
        If idCol IsNot Nothing AndAlso seed <> 1 Then NonQuery("INSERT INTO sqlite_sequence (name, seq) VALUES ('" & nm & "', " & (seed - 1) & ")")
        LoadMeta()
      Case "INDEX"
        Dim p = t.FindIndex(Function(x) x.IsOp("("))
        Dim tb = t(p - 1).Text
        Dim cs = SplitCommas(t, p + 1, Close(t, p)).Select(Function(x) "[" & x(0).Text & "]")
        NonQuery("CREATE " & If(uq, "UNIQUE ", "") & "INDEX IF NOT EXISTS [" & tb & "_" & t(i + 1).Text & "] ON [" & tb & "] (" & String.Join(",", cs) & ")")
      Case "VIEW"
        Dim a = TopIdx(t, i, "AS")
        NonQuery("CREATE VIEW [" & t(a - 1).Text & "] AS " & Translate(t.GetRange(a + 1, t.Count - a - 1), New Ctx(Me, f)).Sql)
        LoadMeta()
      ' CREATE DATABASE, USER, LOGIN and ROLE are accepted and do nothing here, unlike in SQL
      ' Server.
      Case "DATABASE", "USER", "LOGIN", "ROLE"
      Case Else
        Throw New SqlErr("CREATE " & t(i).Text & " is not supported here.")
    End Select
  End Sub

  Function ColDef(it As List(Of Tok), ByRef idCol As String, ByRef seed As Long, f As Frame) As String
    Dim nm = it(0).Text
    If it(1).Iss("AS") Then
      Dim ex = it.Skip(2).Where(Function(x) Not x.Iss("PERSISTED")).ToList
      Rewrite(ex, New Ctx(Me, f))
      Dim h = ex.Where(Function(x) x.Kind = TK.Word).Select(Function(x) New Ctx(Me, f).ColType(x.Text)).FirstOrDefault(Function(x) x IsNot Nothing)
      Return "[" & nm & "] " & If(h, "") & " GENERATED ALWAYS AS (" & Emit(ex) & ") VIRTUAL"
    End If
    Dim j = 1, ty = TypeAt(it, j), parts As New List(Of String), ident = False, pk = False
    Dim kw = {"CONSTRAINT", "NOT", "NULL", "PRIMARY", "UNIQUE", "CHECK", "REFERENCES", "IDENTITY", "COLLATE", "DEFAULT"}
    While j < it.Count
      Dim x = it(j)
      If x.Iss("IDENTITY") Then
        ident = True : j += 1
        If j < it.Count AndAlso it(j).IsOp("(") Then seed = CLng(it(j + 1).Text) : j = Close(it, j) + 1
      ElseIf x.Iss("PRIMARY") Then
        pk = True : j += 2
      ElseIf x.Iss("NOT") Then
        parts.Add("NOT NULL") : j += 2
      ElseIf x.Iss("UNIQUE") Then
        parts.Add("UNIQUE") : j += 1
      ElseIf x.Iss("DEFAULT") Then
        Dim k = j + 2
        While k < it.Count AndAlso Not it(k).Iss(kw) : k += 1 : End While
        Dim ex = it.GetRange(j + 1, k - j - 1)
        Rewrite(ex, New Ctx(Me, f))
        parts.Add("DEFAULT (" & Emit(ex) & ")") : j = k
      ElseIf x.Iss("CHECK") Then
        j = Close(it, j + 1) + 1
      ElseIf x.Iss("REFERENCES") Then
        j += 2
        While j < it.Count AndAlso Not it(j).Iss(kw) : j += 1 : End While
      Else
        j += 1
      End If
    End While
    ' An IDENTITY column becomes an SQLite autoincrement integer key whatever its declared type,
    ' and only its seed is read, so an increment other than 1 is ignored here, while SQL Server
    ' steps by the declared increment.
    If ident Then idCol = nm : Return "[" & nm & "] INTEGER PRIMARY KEY AUTOINCREMENT"
    Return "[" & nm & "] " & ty & If(pk, " PRIMARY KEY ", " ") & String.Join(" ", parts) & If(Kind(ty) = "S"c, " COLLATE NOCASE", "")
  End Function
End Class
