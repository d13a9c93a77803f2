' Stands in for SQL Server: the TDS 7.4 conversation with a SqlClient connection (prelogin, login, batches, RPC, results).
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Public Class Buf
  Public M As New MemoryStream
  Sub B(x As Integer)
    M.WriteByte(CByte(x And &HFF))
  End Sub
  Sub U16(x As Integer)
    B(x) : B(x >> 8)
  End Sub
  Sub I32(x As Integer)
    M.Write(BitConverter.GetBytes(x), 0, 4)
  End Sub
  Sub I64(x As Long)
    M.Write(BitConverter.GetBytes(x), 0, 8)
  End Sub
  Sub Raw(x As Byte())
    M.Write(x, 0, x.Length)
  End Sub
  Sub BStr(s As String)
    B(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
  End Sub
  Sub UsStr(s As String)
    U16(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
  End Sub
End Class

Public Class Session
  Shared ReadOnly Coll As Byte() = {&H9, &H4, &HD0, &H0, &H34}
  ReadOnly S As NetworkStream, Cl As TcpClient
  Dim D As Db, P() As Byte, Pos As Integer

  Sub New(c As TcpClient)
    Cl = c : S = c.GetStream
  End Sub

  Sub Run()
    Try
      While True
        Dim typ As Integer, msg = ReadMessage(typ)
        If msg Is Nothing Then Exit While
        P = msg : Pos = 0
        Select Case typ
          Case &H12 : Prelogin()
          Case &H10 : Login()
          Case &H1, &H3
            SyncLock Server.Lock
              Dim o As New Buf
              If typ = 1 Then Batch(o) Else Rpc(o)
              Send(o)
            End SyncLock
          Case Else
            Dim o As New Buf
            Done(o, &HFD, If(typ = 6, &H20, 0), 0, 0)
            Send(o)
        End Select
      End While
    Catch ex As IOException
    Catch ex As SocketException
    Catch ex As Exception
      Console.Error.WriteLine(ex.ToString)
    End Try
    Cl.Close()
  End Sub

  Function ReadMessage(ByRef typ As Integer) As Byte()
    Dim m As New MemoryStream, h(7) As Byte
    Do
      If Not Fill(h) Then Return Nothing
      typ = h(0)
      Dim body(h(2) * 256 + h(3) - 9) As Byte
      If Not Fill(body) Then Return Nothing
      m.Write(body, 0, body.Length)
      If (h(1) And 1) = 1 Then Return m.ToArray
    Loop
  End Function

  Function Fill(b As Byte()) As Boolean
    Dim n = 0
    While n < b.Length
      Dim k = S.Read(b, n, b.Length - n)
      If k <= 0 Then Return False
      n += k
    End While
    Return True
  End Function

  Sub Send(o As Buf, Optional typ As Integer = 4)
    Dim d = o.M.ToArray, off = 0, id = 1
    Do
      Dim n = Math.Min(4088, d.Length - off), last = off + n >= d.Length
      Dim h As Byte() = {CByte(typ), If(last, 1, 0), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 52, CByte(id And 255), 0}
      S.Write(h, 0, 8) : S.Write(d, off, n)
      off += n : id += 1
      If last Then Exit Do
    Loop
  End Sub

  Sub Prelogin()
    Dim o As New Buf, data As Byte()() = {New Byte() {11, 0, 12, 56, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
    Dim off = data.Length * 5 + 1
    For ix = 0 To data.Length - 1
      o.B(ix) : o.B(off >> 8) : o.B(off) : o.B(0) : o.B(data(ix).Length)
      off += data(ix).Length
    Next
    o.B(&HFF)
    For Each x In data : o.Raw(x) : Next
    Send(o)
  End Sub

  Sub Login()
    ' Only the database name is read from the login packet; user name and password are ignored, so
    ' any credentials succeed, unlike SQL Server, which authenticates them.
    Dim o As New Buf, ib = BitConverter.ToUInt16(P, 68), cch = BitConverter.ToUInt16(P, 70)
    Dim name = Encoding.Unicode.GetString(P, ib, cch * 2)
    ' An empty database name picks the first script database, where SQL Server would use the
    ' login's default database.
    If name = "" Then name = Server.Scripts.Keys.First
    Try
      SyncLock Server.Lock
        D = Server.GetDb(name)
      End SyncLock
    Catch ex As Exception
      Err(o, ex) : Done(o, &HFD, 2, 0, 0) : Send(o) : Return
    End Try
    Env(o, 1, D.Name, "master")
    Dim e As New Buf
    e.B(7) : e.B(5) : e.Raw(Coll) : e.B(0)
    o.B(&HE3) : o.U16(CInt(e.M.Length)) : o.Raw(e.M.ToArray)
    Dim a As New Buf
    a.B(1) : a.Raw({&H74, 0, 0, 4}) : a.BStr("Microsoft SQL Server") : a.Raw({11, 0, 12, 56})
    o.B(&HAD) : o.U16(CInt(a.M.Length)) : o.Raw(a.M.ToArray)
    ' The packet size is fixed at 4096 whatever the client asked for, whereas SQL Server normally
    ' accepts the requested size.
    Env(o, 4, "4096", "4096")
    Done(o, &HFD, 0, 0, 0)
    Send(o)
  End Sub

  Sub Env(o As Buf, typ As Integer, nv As String, ov As String)
    o.B(&HE3) : o.U16(3 + 2 * (nv.Length + ov.Length)) : o.B(typ) : o.BStr(nv) : o.BStr(ov)
  End Sub

  Shared Sub Done(o As Buf, tok As Integer, status As Integer, cmd As Integer, count As Long)
    o.B(tok) : o.U16(status) : o.U16(cmd) : o.I64(count)
  End Sub

  Sub Err(o As Buf, ex As Exception)
    Dim n = If(TypeOf ex Is SqlErr, CType(ex, SqlErr).Number, 50000), m = ex.Message
    If TypeOf ex Is Microsoft.Data.Sqlite.SqliteException Then m = CType(ex, Microsoft.Data.Sqlite.SqliteException).Message
    If Not TypeOf ex Is SqlErr AndAlso Not TypeOf ex Is Microsoft.Data.Sqlite.SqliteException Then Console.Error.WriteLine(ex.ToString)
    Dim e As New Buf
    e.I32(n) : e.B(1) : e.B(16) : e.UsStr(m) : e.BStr("127.0.0.1") : e.BStr("") : e.I32(1)
    o.B(&HAA) : o.U16(CInt(e.M.Length)) : o.Raw(e.M.ToArray)
  End Sub

  Function SkipHeaders() As Integer
    Return BitConverter.ToInt32(P, 0)
  End Function

  Sub Batch(o As Buf)
    Dim h = SkipHeaders(), sql = Encoding.Unicode.GetString(P, h, P.Length - h), out As New List(Of Object)
    Try
      D.RunBatch(sql, New Frame, out)
      Results(o, out, False)
      Done(o, &HFD, 0, 0, 0)
    Catch ex As Exception
      Console.Error.WriteLine("batch failed: " & ex.Message & vbLf & sql)
      Results(o, out, False) : Err(o, ex) : Done(o, &HFD, 2, 0, 0)
    End Try
  End Sub

  Sub Rpc(o As Buf)
    Pos = SkipHeaders()
    While Pos < P.Length
      Dim nl = U16(), name As String
      If nl = &HFFFF Then
        ' Of the numbered system procedures only sp_executesql is recognised; the others, which
        ' SQL Server supports, get the name "?".
        name = If(U16() = 10, "sp_executesql", "?")
      Else
        name = Encoding.Unicode.GetString(P, Pos, nl * 2) : Pos += nl * 2
      End If
      Pos += 2
      Dim args As New List(Of Arg)
      While Pos < P.Length AndAlso P(Pos) <> &H80 AndAlso P(Pos) <> &HFF
        Dim a As New Arg, n = P(Pos)
        a.Name = Encoding.Unicode.GetString(P, Pos + 1, n * 2) : Pos += 1 + n * 2
        If a.Name = "" Then a.Name = Nothing
        a.Out = (P(Pos) And 1) = 1 : Pos += 1
        a.Value = ReadValue(a.Type)
        args.Add(a)
      End While
      Dim out As New List(Of Object)
      Try
        Dim status = 0
        Dim nm = name.Split("."c).Last.Trim("["c, "]"c)
        Dim names = args.Select(Function(a) a.Name).ToList
        If nm.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
          Dim f As New Frame With {.InProc = True}
          For Each a In args.Skip(2)
            f.Vars(a.Name.ToLowerInvariant) = New Var(a.Type, Conv(a.Value, a.Type))
          Next
          D.RunBatch(CStr(args(0).Value), f, out)
          ' OUTPUT parameters of parameterised text return the values the batch left in them.
          For Each a In args.Skip(2)
            a.Value = f.Vars(a.Name.ToLowerInvariant).V
          Next
        Else
          For Each a In args
            If a.Name IsNot Nothing Then a.Name = a.Name.ToLowerInvariant
          Next
          Dim fr = D.CallProc(nm, args, out)
          status = CInt(Conv(If(fr.Ret, 0), "int"))
        End If
        Results(o, out, True) : out.Clear()
        o.B(&H79) : o.I32(status)
        For ix = 0 To args.Count - 1
          If Not args(ix).Out Then Continue For
          Dim k = Kind(args(ix).Type)
          If k = Nothing Then k = "S"c
          o.B(&HAC) : o.U16(ix) : o.BStr(If(names(ix), "")) : o.B(1) : o.I32(0) : o.U16(1)
          Dim v = Db.ToClr(args(ix).Value, k), lp = TypeOf v Is String AndAlso CStr(v).Length > 4000
          Meta(o, k, lp) : Value(o, k, lp, v)
        Next
        Done(o, &HFE, If(Pos < P.Length, 1, 0), 0, 0)
      Catch ex As Exception
        Console.Error.WriteLine("rpc " & name & " failed: " & ex.Message)
        Results(o, out, True) : Err(o, ex) : Done(o, &HFE, If(Pos < P.Length, 3, 2), 0, 0)
      End Try
      If Pos < P.Length Then Pos += 1
    End While
  End Sub

  ' ---------- reading parameter values ----------
  Function U16() As Integer
    Pos += 2 : Return BitConverter.ToUInt16(P, Pos - 2)
  End Function
  Function Bt() As Integer
    Pos += 1 : Return P(Pos - 1)
  End Function
  Function Bytes(n As Integer) As Byte()
    Dim r(n - 1) As Byte
    Array.Copy(P, Pos, r, 0, n) : Pos += n
    Return r
  End Function
  Function Plp() As Byte()
    Dim total = BitConverter.ToUInt64(P, Pos) : Pos += 8
    If total = UInt64.MaxValue Then Return Nothing
    Dim m As New MemoryStream
    Do
      Dim n = BitConverter.ToInt32(P, Pos) : Pos += 4
      If n = 0 Then Exit Do
      m.Write(P, Pos, n) : Pos += n
    Loop
    Return m.ToArray
  End Function

  Shared Function Days(n As Integer, b As Byte()) As Date
    Return New Date(1, 1, 1).AddDays(CInt(b(0)) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16))
  End Function

  Function TimeOf(scale As Integer, b As Byte()) As TimeSpan
    Dim v As Long = 0
    For ix = b.Length - 1 To 0 Step -1 : v = (v << 8) Or b(ix) : Next
    Return TimeSpan.FromTicks(CLng(v * Math.Pow(10, 7 - scale)))
  End Function

  ' A TYPE_INFO and its value: the value in the stand-in's stored form, and a T-SQL type name.
  Function ReadValue(ByRef typ As String) As Object
    Dim t = Bt()
    Select Case t
      Case &H26, &H68, &H6D, &H6E, &H6F, &H24, &H30, &H34, &H38, &H7F, &H32, &H3B, &H3E, &H3C, &H7A, &H3D, &H3A
        Dim fixedLen = 0
        Select Case t
          Case &H30, &H32 : fixedLen = 1
          Case &H34 : fixedLen = 2
          Case &H38, &H3B, &H7A, &H3A : fixedLen = 4
          Case &H7F, &H3E, &H3C, &H3D : fixedLen = 8
          Case Else : Bt()
        End Select
        Dim n = If(fixedLen > 0, fixedLen, Bt())
        Dim k = t
        Select Case t
          Case &H30, &H34, &H38, &H7F : k = &H26
          Case &H32 : k = &H68
          Case &H3B, &H3E : k = &H6D
          Case &H3C, &H7A : k = &H6E
          Case &H3D, &H3A : k = &H6F
        End Select
        typ = Choose(Array.IndexOf({&H26, &H68, &H6D, &H6E, &H6F, &H24}, k) + 1, "int", "bit", "float", "money", "datetime", "uniqueidentifier")
        If n = 0 Then Return DBNull.Value
        Dim b = Bytes(n)
        Select Case k
          Case &H26 : Return If(n = 1, CLng(b(0)), If(n = 2, CLng(BitConverter.ToInt16(b, 0)), If(n = 4, CLng(BitConverter.ToInt32(b, 0)), BitConverter.ToInt64(b, 0))))
          Case &H68 : Return If(b(0) <> 0, 1L, 0L)
          Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
          Case &H6E
            If n = 4 Then Return BitConverter.ToInt32(b, 0) / 10000.0
            Return ((CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000.0
          Case &H6F
            If n = 4 Then Return Canon(New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2)))
            Return Canon(New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3)))
          Case Else : Return New Guid(b).ToString
        End Select
      Case &H6A, &H6C
        Bt() : Bt() : Dim sc = Bt(), n = Bt()
        typ = "decimal"
        If n = 0 Then Return DBNull.Value
        Dim sign = Bt(), b = Bytes(n - 1), mag(15) As Byte
        Array.Copy(b, mag, Math.Min(b.Length, 12))
        Dim v = New Decimal(BitConverter.ToInt32(mag, 0), BitConverter.ToInt32(mag, 4), BitConverter.ToInt32(mag, 8), sign = 0, CByte(sc))
        ' Decimal parameters come back as Double, so digits beyond double precision are lost,
        ' whereas SQL Server keeps decimal values exact.
        Return CDbl(v)
      Case &H28
        typ = "date"
        Dim n = Bt()
        Return If(n = 0, DBNull.Value, CObj(Canon(Days(0, Bytes(3)))))
      Case &H29, &H2A, &H2B
        Dim sc = Bt(), n = Bt()
        typ = If(t = &H29, "time", "datetime2")
        If n = 0 Then Return DBNull.Value
        Dim tl = If(sc <= 2, 3, If(sc <= 4, 4, 5)), tm = TimeOf(sc, Bytes(tl))
        If t = &H29 Then Return Canon(New Date(1900, 1, 1).Add(tm))
        Dim d = Days(0, Bytes(3)).Add(tm)
        ' The datetimeoffset offset is skipped, so the value keeps its UTC time and loses the
        ' offset that SQL Server would store.
        If t = &H2B Then Pos += 2
        Return Canon(d)
      Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
        Dim max = U16()
        If t <> &HA5 AndAlso t <> &HAD Then Pos += 5
        typ = If(t = &HA5 OrElse t = &HAD, "varbinary", If(t = &HE7 OrElse t = &HEF, "nvarchar", "varchar"))
        Dim b As Byte()
        If max = &HFFFF Then
          b = Plp()
        Else
          Dim n = U16()
          b = If(n = &HFFFF, Nothing, Bytes(n))
        End If
        If b Is Nothing Then Return DBNull.Value
        If typ = "varbinary" Then Return b
        ' varchar bytes are decoded as Latin-1 and the collation bytes skipped above are ignored,
        ' whereas SQL Server decodes with the collation's code page.
        Return If(typ = "nvarchar", Encoding.Unicode.GetString(b), Encoding.Latin1.GetString(b))
      Case &H63, &H23, &H22
        Pos += 4
        If t <> &H22 Then Pos += 5
        typ = If(t = &H22, "varbinary", "nvarchar")
        Dim tp = Bt()
        If tp = 0 Then Return DBNull.Value
        Pos += tp + 8
        Dim n = BitConverter.ToInt32(P, Pos) : Pos += 4
        Dim b = Bytes(n)
        Return If(t = &H63, Encoding.Unicode.GetString(b), If(t = &H23, Encoding.Latin1.GetString(b), CObj(b)))
      Case &H1F
        typ = "int" : Return DBNull.Value
    End Select
    ' Parameter types not handled above, such as xml, are refused here, though SQL Server accepts
    ' them.
    Throw New SqlErr("Parameter type 0x" & t.ToString("X2") & " is not supported here.")
  End Function

  ' ---------- writing results ----------
  Sub Results(o As Buf, out As List(Of Object), rpc As Boolean)
    For Each x In out
      If TypeOf x Is ResultSet Then
        Dim rs = CType(x, ResultSet), n = rs.Names.Count
        Dim plp(n - 1) As Boolean
        For ix = 0 To n - 1
          Dim c = ix
          plp(ix) = (rs.Kinds(ix) = "S"c OrElse rs.Kinds(ix) = "X"c) AndAlso rs.Rows.Any(Function(r) (TypeOf r(c) Is String AndAlso CStr(r(c)).Length > 4000) OrElse (TypeOf r(c) Is Byte() AndAlso CType(r(c), Byte()).Length > 8000))
        Next
        o.B(&H81) : o.U16(n)
        For ix = 0 To n - 1
          o.I32(0) : o.U16(1) : Meta(o, rs.Kinds(ix), plp(ix)) : o.BStr(rs.Names(ix))
        Next
        For Each r In rs.Rows
          o.B(&HD1)
          For ix = 0 To n - 1 : Value(o, rs.Kinds(ix), plp(ix), r(ix)) : Next
        Next
      Else
        Dim d = CType(x, Done)
        Done(o, If(rpc OrElse d.InProc, &HFF, &HFD), 1 Or If(d.HasCount, &H10, 0), d.Cmd, d.Count)
      End If
    Next
  End Sub

  Shared Sub Meta(o As Buf, k As Char, plp As Boolean)
    Select Case k
      Case "I"c : o.B(&H26) : o.B(4)
      Case "L"c : o.B(&H26) : o.B(8)
      Case "B"c : o.B(&H68) : o.B(1)
      Case "M"c : o.B(&H6E) : o.B(8)
      Case "F"c : o.B(&H6D) : o.B(8)
      Case "D"c : o.B(&H6F) : o.B(8)
      Case "E"c : o.B(&H2A) : o.B(0)
      Case "X"c : o.B(&HA5) : o.U16(If(plp, &HFFFF, 8000))
      ' Columns of any other kind go out as nvarchar of 4000 characters or max, so clients see
      ' nvarchar where SQL Server would report the column's declared type.
      Case Else : o.B(&HE7) : o.U16(If(plp, &HFFFF, 8000)) : o.Raw(Coll)
    End Select
  End Sub

  Shared Sub Value(o As Buf, k As Char, plp As Boolean, v As Object)
    Dim nul = v Is Nothing OrElse IsDBNull(v)
    Select Case k
      Case "I"c, "L"c, "B"c, "M"c, "F"c, "D"c, "E"c
        If nul Then o.B(0) : Return
        Select Case k
          Case "I"c : o.B(4) : o.I32(CInt(v))
          Case "L"c : o.B(8) : o.I64(CLng(v))
          Case "B"c : o.B(1) : o.B(If(CBool(v), 1, 0))
          Case "M"c
            Dim m = CLng(Math.Round(CDec(v) * 10000D))
            o.B(8) : o.I32(CInt(m >> 32)) : o.Raw(BitConverter.GetBytes(CUInt(m And &HFFFFFFFFL)))
          Case "F"c : o.B(8) : o.Raw(BitConverter.GetBytes(CDbl(v)))
          Case "D"c
            Dim d = CDate(v)
            If d < New Date(1753, 1, 1) Then d = New Date(1753, 1, 1)
            Dim tk = Math.Min(CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)), 25919999L)
            o.B(8) : o.I32((d.Date - New Date(1900, 1, 1)).Days) : o.I32(CInt(tk))
          Case "E"c
            ' The E kind goes out as datetime2 with scale 0, so fractional seconds are cut off,
            ' where SQL Server sends the column's own scale.
            Dim d = CDate(v), sec = CInt(d.TimeOfDay.TotalSeconds), dy = (d.Date - New Date(1, 1, 1)).Days
            o.B(6) : o.B(sec) : o.B(sec >> 8) : o.B(sec >> 16) : o.B(dy) : o.B(dy >> 8) : o.B(dy >> 16)
        End Select
      Case Else
        Dim b As Byte() = Nothing
        If Not nul Then b = If(k = "X"c, CType(v, Byte()), Encoding.Unicode.GetBytes(CStr(v)))
        If plp Then
          If nul Then o.I64(-1) : Return
          o.I64(b.Length)
          If b.Length > 0 Then o.I32(b.Length) : o.Raw(b)
          o.I32(0)
        ElseIf nul Then
          o.U16(&HFFFF)
        Else
          o.U16(b.Length) : o.Raw(b)
        End If
    End Select
  End Sub
End Class
